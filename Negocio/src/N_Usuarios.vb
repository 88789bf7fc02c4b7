' Business-layer wrapper over D_Usuarios for listing, searching, editing, loading and validating
' users. Each function creates a fresh D_Usuarios, forwards the call and returns its result, so
' nothing is shared between calls. Exceptions are shown in a message box and replaced by a
' fallback. The fallback is Nothing for tables and objects, False for most Boolean operations, and
' True for ExisteUsuario.
Imports System.Data.SqlClient
Imports Entidades
Imports Datos

Public Class N_Usuarios

    Public Function Listar() As DataTable
        Try
            Dim objcd As New D_Usuarios
            Return objcd.Listar()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Buscar(ByVal valor As String) As DataTable
        Try
            Dim objcd As New D_Usuarios
            Return objcd.Buscar(valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Insertar(ByVal Obj As Usuarios) As Boolean
        Try
            Dim objcd As New D_Usuarios
            Return objcd.Insertar(Obj)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' The data layer's answer and a caught exception both can come back as False, and only
            ' the message box shows which one happened.
            Return False
        End Try
    End Function

    Public Function Actualizar(ByVal Obj As Usuarios) As Boolean
        Try
            Dim objcd As New D_Usuarios
            Return objcd.Actualizar(Obj)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function


    Public Function Eliminar(ByVal Id As Integer) As Boolean
        Try
            Dim objcd As New D_Usuarios
            Return objcd.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function


    Public Function Cargar(ByVal Id As Integer) As Usuarios
        Try
            Dim objcd As New D_Usuarios
            Return objcd.Cargar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' xid defaults to 0 and is passed to D_Usuarios unchanged, which decides how it affects the
    ''' check.
    ''' </summary>
    Public Function ExisteUsuario(ByVal Usuario As String, Optional ByVal xid As Integer = 0) As Boolean
        Try
            Dim objcd As New D_Usuarios
            Return objcd.ExisteUsuario(Usuario, xid)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' An exception yields True, so the name is treated as already taken.
            Return True
        End Try
    End Function

    Public Function PedirPassword() As Boolean
        Try
            Dim objcd As New D_Usuarios
            Return objcd.PedirPassword()
        Catch ex As Exception
            MsgBox(ex.Message)
            ' An exception returns False, the same value as an ordinary negative answer.
            Return False
        End Try
    End Function

    Public Function ValidarUsuario(ByVal strUsr As String, ByVal strPass As String) As Usuarios
        Try
            Dim objcd As New D_Usuarios
            Return objcd.ValidarUsuario(strUsr, strPass)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' An exception returns Nothing, so a caller that treats Nothing as a refused login
            ' also refuses it when the database fails.
            Return Nothing
        End Try
    End Function

End Class
