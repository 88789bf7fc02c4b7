''' <summary>
''' Holds one line item of a credit note: identifiers, catalog keys, quantity and price, amounts,
''' rates, bases and tax flags.
''' </summary>
Public Class NotasDeCredito_Conceptos

    Public Property Id As Integer = 0
    ''' <summary>
    ''' Links the line to its parent credit note by Id, and stays 0 until a caller assigns it.
    ''' </summary>
    Public Property Id_NotaDeCredito As Integer = 0
    Public Property Codigo As String = ""
    Public Property NoIdentificacion As String = ""
    Public Property ClaveProdServ As String = ""
    Public Property ClaveUnidad As String = ""
    Public Property UnidadMedida As String = ""
    Public Property Concepto As String = ""
    Public Property ObjImponible As String = ""
    Public Property PrecioUnitario As Decimal = 0.00
    Public Property Cantidad As Decimal = 0.00
    ''' <summary>
    ''' Nothing in the class derives one amount from another, so SubTotal1, SubTotalFinal and
    ''' TotalFinal hold only what callers assign.
    ''' </summary>
    Public Property SubTotal1 As Decimal = 0.00
    Public Property Descuento As Decimal = 0.00
    Public Property SubTotalFinal As Decimal = 0.00
    Public Property IVA_Trasladado As Decimal = 0.00
    Public Property IVA_Retenido As Decimal = 0.00
    Public Property ISR_Retenido As Decimal = 0.00
    Public Property TotalFinal As Decimal = 0.00

    Public Property Tasa_IVA_Trasladado As Decimal = 0.00
    Public Property Tasa_IVA_Retenido As Decimal = 0.00
    Public Property Tasa_ISR_Retenido As Decimal = 0.00
    Public Property Base_IVA_Trasladado As Decimal = 0.00
    Public Property Base_IVA_Retenido As Decimal = 0.00
    Public Property Base_ISR_Retenido As Decimal = 0.00
    ''' <summary>
    ''' The 0 initializers convert to False, so every tax flag starts off.
    ''' </summary>
    Public Property Traslada_IVA As Boolean = 0
    Public Property Retiene_IVA As Boolean = 0
    Public Property Retiene_ISR As Boolean = 0
    Public Property IVA_Exento As Boolean = 0

End Class
