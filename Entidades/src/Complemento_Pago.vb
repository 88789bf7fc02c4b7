''' <summary>
''' Holds one payment complement record as plain auto-properties with no behaviour of its own. Every
''' string starts empty and every number starts at zero, so a new instance never carries Nothing.
''' Fecha is set to the local date and time when each object is constructed. Alongside its
''' identifiers (Id, Id_Cliente, Serie, Folio), the record keeps the payment itself: Monto, Moneda,
''' TipoDeCambio, Id_FormaDePago and the ordering and beneficiary account data. It also keeps the
''' stamping results, with FechaTimbrado stored as text rather than Date, and decimal totals for IVA
''' transfers at 16, 8 and 0 percent, an exempt base, and IVA and ISR retentions.
''' </summary>
Public Class Complemento_Pago
    Public Property Id As Integer = 0
    Public Property Id_Cliente As Integer = 0
    Public Property Fecha As Date = Date.Now
    Public Property Comprobante As String = ""
    Public Property Serie As String = ""
    Public Property Folio As Integer = 0
    Public Property Notas As String = ""
    Public Property Status As String = "" ' Activa o cancelada
    Public Property Id_FormaDePago As Integer = 0
    Public Property Moneda As String = ""
    Public Property TipoDeCambio As Decimal = 0
    Public Property Monto As Decimal = 0
    Public Property NumOperacion As String = ""
    Public Property RfcEmisorCtaOrd As String = ""
    Public Property NomBancoOrdExt As String = ""
    Public Property CtaOrdenante As String = ""
    Public Property RfcEmisorCtaBen As String = ""
    Public Property CtaBeneficiario As String = ""
    Public Property TipoCadPago As String = ""
    Public Property CertPago As String = ""
    Public Property CadPago As String = ""
    Public Property SelloPago As String = ""
    Public Property Uso_Del_CFDI As String = ""
    Public Property Archivo_txt As String = "" ' se usa para leer una factura de texto.
    Public Property UUID As String = ""
    Public Property FechaTimbrado As String = ""
    Public Property CadenaOriginal As String = ""
    Public Property SelloCFD As String = ""
    Public Property RFCProvCertif As String = ""
    Public Property SelloSAT As String = ""
    Public Property NumCertificadoSAT As String = ""
    Public Property TotalRetencionesIVA As Decimal = 0
    Public Property TotalRetencionesISR As Decimal = 0
    Public Property TotalTrasladosBaseIVA16 As Decimal = 0
    Public Property TotalTrasladosImpuestoIVA16 As Decimal = 0
    Public Property TotalTrasladosBaseIVA8 As Decimal = 0
    Public Property TotalTrasladosImpuestoIVA8 As Decimal = 0
    Public Property TotalTrasladosBaseIVA0 As Decimal = 0
    Public Property TotalTrasladosImpuestoIVA0 As Decimal = 0
    Public Property TotalTrasladosBaseIVAExento As Decimal = 0
    Public Property Cadena_Imagen_QR_Code As String = ""
End Class
