Imports Datos
Imports Entidades

''' <summary>
''' Passes product and service key requests to D_Claves_Productos_Servicios. Any exception is
''' shown in a MsgBox and turned into Nothing or False (True in ExisteCodigo), so callers
''' must test for those before use.
''' </summary>
Public Class N_Claves_Productos_Servicios

    Public Function Listar() As DataTable
        Try
            Dim D As New D_Claves_Productos_Servicios
            Return D.Listar
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Buscar(Valor As String) As DataTable
        Try
            Dim D As New D_Claves_Productos_Servicios
            Return D.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Insertar(Objeto As Claves_Productos_Servicios) As Boolean
        Try
            Dim D As New D_Claves_Productos_Servicios
            Return D.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(Objeto As Claves_Productos_Servicios) As Boolean
        Try
            Dim D As New D_Claves_Productos_Servicios
            Return D.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Try
            Dim D As New D_Claves_Productos_Servicios
            Return D.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing after a failure, so a caller reading fields of the result must check it
    ''' first.
    ''' </summary>
    Public Function Cargar(Id As Integer) As Claves_Productos_Servicios
        Try
            Dim D As New D_Claves_Productos_Servicios
            Return D.Cargar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exceptions are shown in a MsgBox and give True, so a failed lookup never reads as a
    ''' free code. xid goes to the data layer as given, 0 by default.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional xid As Integer = 0) As Boolean
        Try
            Dim D As New D_Claves_Productos_Servicios
            Return D.ExisteCodigo(codigo, xid)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return True
        End Try
    End Function

End Class
