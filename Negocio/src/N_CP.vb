Imports Datos
Imports Entidades

''' <summary>
''' Passes postal code catalogue requests to D_CP. Errors are shown in a MsgBox and answered with Nothing or False.
''' </summary>
Public Class N_CP

    ''' <summary>
    ''' Each method builds a fresh D_CP per call, so nothing is cached between calls; a Nothing
    ''' result means an exception was already shown.
    ''' </summary>
    Public Function Listar() As DataTable
        Try
            Dim D As New D_CP
            Return D.Listar
        Catch ex As Exception
            ' The message box blocks until it is closed, so this layer needs an interactive
            ' session.
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Valor goes to D_CP unchanged; this class adds no filtering of its own.
    ''' </summary>
    Public Function Buscar(Valor As String) As DataTable
        Try
            Dim D As New D_CP
            Return D.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' False covers both a failure reported by D_CP and an exception already shown, so callers
    ''' cannot tell them apart.
    ''' </summary>
    Public Function Insertar(Objeto As CP) As Boolean
        Try
            Dim D As New D_CP
            Return D.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(Objeto As CP) As Boolean
        Try
            Dim D As New D_CP
            Return D.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Try
            Dim D As New D_CP
            Return D.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' An exception yields Nothing after the message; otherwise the object comes straight from
    ''' D_CP.
    ''' </summary>
    Public Function Cargar(Id As Integer) As CP
        Try
            Dim D As New D_CP
            Return D.Cargar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

End Class
