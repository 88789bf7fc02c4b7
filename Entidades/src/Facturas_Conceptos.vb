''' <summary>
''' Holds one invoice line, tied to an invoice through Id_Factura, with product and unit keys,
''' price, quantity and amounts from SubTotal1 through TotalFinal. For each of IVA transferred, IVA
''' withheld and ISR withheld it keeps a rate, a base, an amount and an on/off flag, plus
''' IVA_Exento. Nothing here computes or checks these values; numbers start at zero, text empty and
''' flags False, so an untouched line carries no taxes.
''' </summary>
Public Class Facturas_Conceptos
    Public Property Id As Integer = 0
    Public Property Id_Factura As Integer = 0

    Public Property Codigo As String = ""
    Public Property NoIdentificacion As String = ""
    Public Property ClaveProdServ As String = ""
    Public Property ClaveUnidad As String = ""
    Public Property UnidadMedida As String = ""
    Public Property Concepto As String = ""
    Public Property ObjImponible As String = ""
    Public Property PrecioUnitario As Decimal = 0
    Public Property Cantidad As Decimal = 0
    Public Property SubTotal1 As Decimal = 0
    Public Property Descuento As Decimal = 0
    Public Property SubTotalFinal As Decimal = 0
    Public Property IVA_Trasladado As Decimal = 0
    Public Property IVA_Retenido As Decimal = 0
    Public Property ISR_Retenido As Decimal = 0
    Public Property TotalFinal As Decimal = 0

    Public Property Tasa_IVA_Trasladado As Decimal = 0
    Public Property Tasa_IVA_Retenido As Decimal = 0
    Public Property Tasa_ISR_Retenido As Decimal = 0

    Public Property Base_IVA_Trasladado As Decimal = 0
    Public Property Base_IVA_Retenido As Decimal = 0
    Public Property Base_ISR_Retenido As Decimal = 0

    Public Property Traslada_IVA As Boolean = False
    Public Property Retiene_IVA As Boolean = False
    Public Property Retiene_ISR As Boolean = False
    Public Property IVA_Exento As Boolean = False
End Class
