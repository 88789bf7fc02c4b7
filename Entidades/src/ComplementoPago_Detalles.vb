''' <summary>
''' One invoice paid by a payment complement (table ComplementoPagos_Detalles).
''' </summary>
Public Class ComplementoPago_Detalles
    Public Property Id As Integer
    ''' <summary>
    ''' Key of the owning payment complement; N_ComplementoPago_Detalles.Listar takes this value to
    ''' fetch every row of one complement.
    ''' </summary>
    Public Property Id_ComplementoPago As Integer
    ''' <summary>
    ''' Key of the paid invoice, the kind of id that N_GestionSaldosCFDI.ActualizarSaldoFactura
    ''' takes to recompute an invoice's balance.
    ''' </summary>
    Public Property Id_Factura As Integer
    Public Property NumParcialidad As Integer
    Public Property UUID As String
    Public Property Serie As String
    Public Property Folio As Integer
    Public Property Fecha As Date
    Public Property Total As Decimal
    Public Property Moneda As String
    Public Property Cot As Decimal
    Public Property SaldoAnterior As Decimal
    Public Property SaldoPagado As Decimal
    Public Property SaldoInsoluto As Decimal
    Public Property ImporteCobrado As Decimal
End Class
