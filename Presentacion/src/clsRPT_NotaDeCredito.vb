''' <summary>
''' Data holder with only auto-implemented properties, Nothing until set; its names differ from the
''' invoice holder's (underscores, ArrByte prefix, TotalEnLetrasNC), so code filling or binding both
''' must use each class's own names.
''' </summary>
Public Class clsRPT_NotaDeCredito
    Public Property Folio As String
    Public Property Emisor_Nombre As String
    Public Property Emisor_Domicilio As String
    Public Property Emisor_DatosFiscales As String
    Public Property Receptor_Nombre As String
    Public Property Receptor_Domicilio As String
    Public Property Receptor_DatosFiscales As String
    Public Property Metodo_Pago As String
    Public Property Forma_Pago As String
    Public Property Lugar_Expedicion As String
    ''' <summary>
    ''' Arrays are held by reference, not copied on assignment.
    ''' </summary>
    Public Property ArrByteLogo As Byte()
    Public Property ArrByteQR As Byte()
    Public Property TotalEnLetrasNC As String
    Public Property DocRelacionado As String
    Public Property LeyendaCFDI As String
    Public Property Contacto As String
    Public Property NombreComercial As String
    Public Property Slogan As String
End Class
