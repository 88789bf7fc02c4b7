Imports Datos
Imports Entidades

''' <summary>
''' Passes bank requests to D_Bancos. Every method here catches any exception, shows its message
''' in a blocking MsgBox and returns Nothing or False (ExisteCodigo returns True), so callers must
''' check the result before using it.
''' </summary>
Public Class N_Bancos

    Public Function Listar() As DataTable
        Try
            Dim D As New D_Bancos
            Return D.Listar
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Buscar(Valor As String) As DataTable
        Try
            Dim D As New D_Bancos
            Return D.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Insertar(Objeto As Bancos) As Boolean
        Try
            Dim D As New D_Bancos
            Return D.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(Objeto As Bancos) As Boolean
        Try
            Dim D As New D_Bancos
            Return D.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Try
            Dim D As New D_Bancos
            Return D.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Cargar(Id As Integer) As Bancos
        Try
            Dim D As New D_Bancos
            Return D.Cargar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A failure here shows its message and returns True, so the code is treated as already in
    ''' use. xid is passed on unchanged and is 0 when omitted.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional xid As Integer = 0) As Boolean
        Try
            Dim D As New D_Bancos
            Return D.ExisteCodigo(codigo, xid)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return True
        End Try
    End Function


End Class
