''' <summary>
''' Record linking one invoice, by Id_Factura, to a TipoRelacion string.
''' </summary>
Public Class Facturas_Relaciones
    Public Property Id As Integer = 0
    Public Property Id_Factura As Integer = 0
    Public Property TipoRelacion As String = ""
End Class
