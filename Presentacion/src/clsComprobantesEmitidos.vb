''' <summary>
''' Flat property bag with no logic, holding one record's Id and its Id_Cliente key, a Fecha date,
''' and the text fields Comprobante, Status, RFC, Nombre, Folio and Moneda, plus the Decimal amounts
''' Cotizacion and Total.
''' </summary>
Public Class clsComprobantesEmitidos
    Public Property Id As Integer
    Public Property Id_Cliente As Integer
    Public Property Fecha As Date
    Public Property Comprobante As String
    Public Property Status As String
    Public Property RFC As String
    Public Property Nombre As String
    Public Property Folio As String
    Public Property Moneda As String
    Public Property Cotizacion As Decimal
    Public Property Total As Decimal
End Class
