''' <summary>
''' Holds one invoice as a plain data object with no behavior: its identifiers, the client reference
''' in Id_Cliente, series and folio, the amount fields from SubTotal1 down to Total, payment
''' progress in Pagado and Saldo, payment and currency terms, and stamp data such as UUID, seals and
''' the original chain. Every number starts at zero and every string empty, while Fecha takes the
''' clock time when an instance is created. No property derives from another, so keeping Total,
''' Pagado and Saldo consistent is left to whatever code sets them.
''' </summary>
Public Class Factura
    Public Property Id As Integer = 0
    Public Property Id_Cliente As Integer = 0

    Public Property Fecha As Date = Date.Now
    Public Property Comprobante As String = ""
    Public Property Status As String = ""

    Public Property Serie As String = ""
    Public Property Folio As String = ""

    Public Property SubTotal1 As Decimal = 0
    Public Property Descuento As Decimal = 0
    Public Property SubTotalFinal As Decimal = 0
    Public Property IVA_Trasladado As Decimal = 0
    Public Property IVA_Retenido As Decimal = 0
    Public Property ISR_Retenido As Decimal = 0
    Public Property Total As Decimal = 0

    Public Property Pagado As Decimal = 0
    Public Property Saldo As Decimal = 0

    Public Property Notas As String = ""
    Public Property FormaPago As String = ""
    Public Property MetodoPago As String = ""
    Public Property Uso_Del_CFDI As String = ""
    Public Property CondicionesDePago As String = ""
    Public Property Moneda As String = ""
    Public Property Cotizacion As Decimal = 0
    Public Property Archivo_txt As String = ""

    Public Property UUID As String = ""
    Public Property FechaTimbrado As String = ""
    Public Property RFCProvCertif As String = ""
    Public Property Leyenda As String = ""
    Public Property SelloCFD As String = ""
    Public Property NoCertificadoSAT As String = ""
    Public Property SelloSAT As String = ""
    Public Property CadenaOriginal As String = ""
    Public Property Cadena_Imagen_QR_Code As String = ""
End Class
