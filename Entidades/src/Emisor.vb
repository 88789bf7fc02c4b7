''' <summary>
''' Plain record of the issuing party: identity, fiscal domicile, contact details and display texts.
''' It also stores strings for Logo, Archivo_CER, Archivo_KEY and Path_Comprobantes_Timbrados, but
''' no file is opened or checked here, so after New these values are empty.
''' </summary>
Public Class Emisor
    Public Property Id As Integer
    Public Property Id_RegimenFiscal As Integer
    Public Property Nombre As String
    Public Property RFC As String
    Public Property DomicilioFiscal As String
    Public Property Pais As String
    Public Property CP As String
    Public Property Email As String
    Public Property Telefonos As String
    Public Property Logo As String
    Public Property Archivo_CER As String
    Public Property Archivo_KEY As String
    Public Property Clave_Privada As String
    Public Property Nombre_Comercial As String
    Public Property Leyenda_Comercial As String
    Public Property Path_Comprobantes_Timbrados As String
    Public Property FacAtrAdquierente As String
    ''' <summary>
    ''' Id_Periodicidad, like Id_RegimenFiscal, is an integer that starts at 0 after New.
    ''' </summary>
    Public Property Id_Periodicidad As Integer

    Public Sub New()
        Id = 0
        Id_RegimenFiscal = 0
        Nombre = ""
        RFC = ""
        DomicilioFiscal = ""
        Pais = ""
        CP = ""
        Email = ""
        Telefonos = ""
        Logo = ""
        Archivo_CER = ""
        Archivo_KEY = ""
        Clave_Privada = ""
        Nombre_Comercial = ""
        Path_Comprobantes_Timbrados = ""
        FacAtrAdquierente = ""
        Id_Periodicidad = 0
    End Sub

End Class
