''' <summary>
''' Flat property bag with no logic that puts record-level fields (Id, Fecha, Comprobante, Folio,
''' Status, Moneda, Total) beside per-tax fields (Impuesto, Tras_Ret, Tasa, Base, Total_Impuestos)
''' in a single object.
''' </summary>
Public Class clsImpuestos
    Public Property Id As Integer
    Public Property Fecha As Date
    Public Property Comprobante As String
    Public Property Folio As String
    Public Property Status As String
    Public Property Moneda As String
    Public Property Total As Decimal
    Public Property Impuesto As String
    Public Property Tras_Ret As String
    Public Property Tasa As Decimal
    Public Property Base As Decimal
    Public Property Total_Impuestos As Decimal
End Class
