Public Class Fact_ResumenImpuestos
    Public Property Id As Integer = 0
    Public Property Id_Factura As Integer = 0
    Public Property Impuesto As String = "" ' "IVA" or "ISR", as D_Fact_ResumenImpuestos stores it
    Public Property Tras_Ret As String = "" ' "TRAS", "RET" or, for exempt IVA, "EXENTO"
    ''' <summary>
    ''' Tasa, Base and Total_Impuestos are separate Decimals; nothing here derives one from another.
    ''' </summary>
    Public Property Tasa As Decimal = 0
    Public Property Base As Decimal = 0
    Public Property Total_Impuestos As Decimal = 0
End Class
