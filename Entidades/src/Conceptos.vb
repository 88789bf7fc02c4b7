''' <summary>
''' Plain record of one billable concept. It holds catalog keys, a description, a price without
''' taxes, flags for IVA exemption, IVA transfer and IVA and ISR withholding, the matching rates,
''' and a sale unit price. The class only stores these values. Nothing here derives
''' PrecioUnitarioDeVenta from PrecioSinImpuestos and the rates, so callers must keep them
''' consistent.
''' </summary>
Public Class Conceptos
    Public Property Id As Integer
    Public Property Codigo As String
    Public Property NoIdentificacion As String
    Public Property ClaveProdServ As String
    Public Property ClaveUnidad As String
    Public Property Unidad As String
    Public Property Concepto As String
    Public Property CuentaPredial As String
    Public Property ObjetoImp As String
    Public Property PrecioSinImpuestos As Decimal
    Public Property IVA_Excento As Boolean
    Public Property Traslada_IVA As Boolean
    Public Property Retiene_IVA As Boolean
    Public Property Retiene_ISR As Boolean
    Public Property TasaOCUota_TrasladoIVA As Decimal
    Public Property TasaOCUota_RetensionIVA As Decimal
    Public Property TasaOCUota_Retension_ISR As Decimal
    Public Property PrecioUnitarioDeVenta As Decimal

    Public Sub New()
        Id = 0
        Codigo = ""
        NoIdentificacion = ""
        ClaveProdServ = ""
        ClaveUnidad = ""
        Unidad = ""
        Concepto = ""
        CuentaPredial = ""
        ObjetoImp = ""
        PrecioSinImpuestos = 0.0
        ' With every tax flag False and every rate 0, a new concept carries no taxes until they
        ' are configured.
        IVA_Excento = False
        Traslada_IVA = False
        Retiene_IVA = False
        Retiene_ISR = False
        TasaOCUota_TrasladoIVA = 0.0
        TasaOCUota_RetensionIVA = 0.0
        TasaOCUota_Retension_ISR = 0.0
        PrecioUnitarioDeVenta = 0.0
    End Sub

End Class
