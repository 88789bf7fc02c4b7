Public Class Fact_ResumenImpuestos
    Public Property Id As Integer = 0
    Public Property Id_Factura As Integer = 0
    Public Property Impuesto As String = "" ' 001 ISR,  002 IVA,   003 IEPS
    Public Property Tras_Ret As String = "" 'TRASLADO                    RETENCION
    ''' <summary>
    ''' Tasa, Base and Total_Impuestos are separate Decimals; nothing here derives one from another.
    ''' </summary>
    Public Property Tasa As Decimal = 0
    Public Property Base As Decimal = 0
    Public Property Total_Impuestos As Decimal = 0
End Class
