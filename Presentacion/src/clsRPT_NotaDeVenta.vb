''' <summary>
''' Data holder of String properties plus one Byte() member, bytesLogo, all auto-implemented and
''' Nothing until set; it has no QR array or related-document field, which the other two holders
''' carry.
''' </summary>
Public Class clsRPT_NotaDeVenta
    Public Property Folio As String
    Public Property EmisorNombre As String
    Public Property EmisorDomicilio As String
    Public Property EmisorDatosFiscales As String
    Public Property ReceptorNombre As String
    Public Property ReceptorDomicilio As String
    Public Property ReceptorDatosFiscales As String
    Public Property TotalEnLetras As String
    Public Property FormaDePago As String
    Public Property MetodoDePago As String
    Public Property bytesLogo As Byte()
    Public Property LeyendaCFDI As String
    Public Property Contacto As String
    Public Property NombreComercial As String
    Public Property Slogan As String
End Class
