' Passes credit-note concept operations (list by note id, insert, update, delete and load by id)
' to a new D_NotasDeCredito_Conceptos on each call. Any exception shows its message in a modal box
' and gives Nothing or False, so callers must check results for those defaults.
Imports System.Data
Imports System.Data.SqlClient
Imports Datos
Imports Entidades
Public Class N_NotasDeCredito_Conceptos
    ''' <summary>
    ''' Gives Nothing on error rather than an empty table, so a grid bound to the result should
    ''' check it first.
    ''' </summary>
    Public Function Listar(Id_NotaCredito As Integer) As DataTable
        Try
            Dim d As New D_NotasDeCredito_Conceptos
            Return d.Listar(Id_NotaCredito)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' False covers both a data-layer refusal and an exception; only the message box tells them
    ''' apart.
    ''' </summary>
    Public Function Insertar(ByVal Obj As NotasDeCredito_Conceptos) As Boolean
        Try
            Dim d As New D_NotasDeCredito_Conceptos
            Return d.Insertar(Obj)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    Public Function Actualizar(ByVal Obj As NotasDeCredito_Conceptos) As Boolean
        Try
            Dim d As New D_NotasDeCredito_Conceptos
            Return d.Actualizar(Obj)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    Public Function Eliminar(ByVal Id As Integer) As Boolean
        Try
            Dim d As New D_NotasDeCredito_Conceptos
            Return d.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    Public Function Cargar(xId As Integer) As NotasDeCredito_Conceptos
        Try
            Dim d As New D_NotasDeCredito_Conceptos
            Return d.Cargar(xId)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
End Class
