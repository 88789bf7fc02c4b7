''' <summary>
''' Data record for a credit note, tied to an invoice only through the Id_Factura number. It holds
''' no logic: subtotal, discount, tax, total, paid and balance amounts are stored as assigned and
''' never computed or checked against each other here. Fecha takes Date.Now each time an instance is
''' created, while FechaTimbrado is a plain string. The stamp fields are free text, including UUID,
''' seals, certificate number, original string and QR string.
''' </summary>
Public Class NotaDeCredito
    Property Id As Integer = 0
    Property Id_Factura As Integer = 0
    Property Tipo_Relacion As String = ""
    Property Fecha As Date = Date.Now

    Property Comprobante As String = ""
    Property Status As String = ""
    Property Serie As String = ""
    Property Folio As Integer = 0

    Property SubTotal1 As Decimal = 0
    Property Descuento As Decimal = 0
    Property SubTotalFinal As Decimal = 0
    Property IVA_Trasladado As Decimal = 0
    Property IVA_Retenido As Decimal = 0
    Property ISR_Retenido As Decimal = 0
    Property Total As Decimal = 0
    Property Pagado As Decimal = 0
    Property Saldo As Decimal = 0

    Property Notas As String = ""
    Property FormaPago As String = ""
    Property MetodoPago As String = ""
    Property Uso_Del_CFDI As String = ""
    Property CondicionesDePago As String = ""
    Property Moneda As String = ""
    Property Cotizacion As Decimal = 0

    Property Archivo_txt As String = ""
    Property UUID As String = ""
    Property FechaTimbrado As String = ""
    Property RFCProvCertif As String = ""
    Property Leyenda As String = ""
    Property SelloCFD As String = ""
    Property NoCertificadoSAT As String = ""
    Property SelloSAT As String = ""
    Property CadenaOriginal As String = ""
    Property Cadena_Imagen_QR_Code As String = ""

End Class
