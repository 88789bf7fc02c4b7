''' <summary>
''' Plain data holder with no behaviour: each instance carries an Id, a Fecha date, Comprobante,
''' Folio and Status text, and a Decimal Total.
''' </summary>
Public Class clsCobrosRealizados
    Public Property Id As Integer
    Public Property Fecha As Date
    Public Property Comprobante As String
    Public Property Folio As String
    Public Property Status As String
    Public Property Total As Decimal

End Class
