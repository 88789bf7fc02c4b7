''' <summary>
''' Plain data holder with only auto-implemented properties and no logic; every String and Byte()
''' member starts as Nothing until a caller sets it.
''' </summary>
Public Class clsRPT_Factura
    Public Property Folio As String
    Public Property EmisorNombre As String
    Public Property EmisorDomicilio As String
    Public Property EmisorDatosFiscales As String
    Public Property ReceptorNombre As String
    Public Property ReceptorDomicilio As String
    Public Property ReceptorDatosFiscales As String
    Public Property MetodoDePago As String
    Public Property FormaDePago As String
    Public Property LugarDeExpedicion As String
    ''' <summary>
    ''' Both Byte() properties store the array reference as given, so later changes to the caller's
    ''' array show through here.
    ''' </summary>
    Public Property byteArrLogo As Byte()
    Public Property byteArrQR As Byte()
    Public Property TotalEnLetras As String
    Public Property CFDI_Relacionados As String
    Public Property LeyendaCFDI As String
    Public Property Contacto As String
    Public Property Moneda As String
    Public Property NombreComercial As String
    Public Property Slogan As String
End Class
