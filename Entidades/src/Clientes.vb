''' <summary>
''' Plain record of a client's identity, tax and contact fields, with no behavior beyond its
''' constructor. The constructor presets the fields it assigns, so reading them after New gives 0 or
''' an empty string rather than Nothing.
''' </summary>
Public Class Clientes
    Public Property Id As Integer
    Public Property Codigo As String
    Public Property Nombre As String
    Public Property RFC As String
    Public Property NumRegIdTrib As String
    Public Property ResidenciaFiscal As String
    Public Property DomicilioFiscalReceptor As String
    Public Property CP_DomicilioFiscalReceptor As String
    Public Property Pais As String
    Public Property Telefono As String
    Public Property Celular As String
    Public Property Email As String
    Public Property Notas As String
    Public Property Contacto As String
    ''' <summary>
    ''' Id_Uso_CFDI and Id_RegimenFiscal hold integer identifiers, not text codes; like Id, both
    ''' start at 0 after New.
    ''' </summary>
    Public Property Id_Uso_CFDI As Integer
    Public Property Id_RegimenFiscal As Integer

    Public Sub New()
        Id = 0
        Codigo = ""
        Nombre = ""
        RFC = ""
        NumRegIdTrib = ""
        ResidenciaFiscal = ""
        DomicilioFiscalReceptor = ""
        Pais = ""
        Telefono = ""
        Celular = ""
        Email = ""
        Notas = ""
        Contacto = ""

        Id_RegimenFiscal = 0
        Id_Uso_CFDI = 0
    End Sub

End Class
