Imports Datos
Imports Entidades

''' <summary>
''' Passes requests on the invoices paid by a payment complement to D_ComplementoPago_Detalles.
''' Errors are shown in a MsgBox and answered with Nothing or False.
''' </summary>
Public Class N_ComplementoPago_Detalles

    Public Function Insertar(Objeto As ComplementoPago_Detalles) As Boolean
        Try
            Dim D As New D_ComplementoPago_Detalles
            Return D.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Try
            Dim D As New D_ComplementoPago_Detalles
            Return D.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Listar(Id_ComplementoPago As Integer) As DataTable
        Try
            Dim D As New D_ComplementoPago_Detalles
            Return D.Listar(Id_ComplementoPago)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

End Class
