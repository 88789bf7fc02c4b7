Imports Datos
Imports Entidades

''' <summary>
''' Passes tax object catalogue (c_ObjetoImp) requests to D_ObjetoImp. Errors are shown in a MsgBox and answered with Nothing or False (True in ExisteCodigo).
''' </summary>
Public Class N_ObjetoImp

    ''' <summary>
    ''' Each method creates its own D_ObjetoImp, so no connection or state is shared between calls.
    ''' A caller that binds this table should check for Nothing first, because that is what comes
    ''' back after the error message.
    ''' </summary>
    Public Function Listar() As DataTable
        Try
            Dim D As New D_ObjetoImp
            Return D.Listar
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Buscar(Valor As String) As DataTable
        Try
            Dim D As New D_ObjetoImp
            Return D.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A False result can come from the data layer itself or from a caught exception. In the second
    ''' case the user has already seen the error text.
    ''' </summary>
    Public Function Insertar(Objeto As ObjetoImp) As Boolean
        Try
            Dim D As New D_ObjetoImp
            Return D.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(Objeto As ObjetoImp) As Boolean
        Try
            Dim D As New D_ObjetoImp
            Return D.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Try
            Dim D As New D_ObjetoImp
            Return D.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' On failure the caller gets Nothing and must not read properties from it.
    ''' </summary>
    Public Function Cargar(Id As Integer) As ObjetoImp
        Try
            Dim D As New D_ObjetoImp
            Return D.Cargar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' xid is passed on unchanged and defaults to 0. Because the error path answers True, a caller
    ''' that refuses to save when a code exists also refuses when the check itself fails.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional xid As Integer = 0) As Boolean
        Try
            Dim D As New D_ObjetoImp
            Return D.ExisteCodigo(codigo, xid)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return True
        End Try
    End Function

End Class
