Imports Datos
Imports Entidades

''' <summary>
''' Keeps an invoice's paid amount and balance in step with its stamped credit notes and payment
''' complements (D_GestionSaldoCFDI), and notes on the invoice which document touched it.
''' </summary>
Public Class N_GestionSaldosCFDI

    Public Function ActualizarSaldoFactura(Id_Factura As Integer) As Boolean
        Try
            Dim D As New D_GestionSaldoCFDI
            Return D.ActualizarSaldoFactura(Id_Factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds the text as a new line under the invoice's existing notes.
    ''' </summary>
    Public Function AgregarNotas_a_Factura(Id_Factura As Integer, Nota As String) As Boolean
        Try
            Dim D As New D_Facturas
            Dim F As Factura = D.Cargar(Id_Factura)
            F.Notas = If(F.Notas = "", Nota, F.Notas & vbCrLf & Nota)
            Return D.Actualizar(F, False)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

End Class
