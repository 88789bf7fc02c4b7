''' <summary>
''' Settings holder: two strings, Modo and ComprobantesPorListar, plus a flag defaulting False.
''' </summary>
Public Class Config
    Public Property Modo As String = ""
    Public Property ComprobantesPorListar As String = ""
    Public Property Habilitar_Resumen_Impuestos_Conceptos As Boolean = False
End Class
