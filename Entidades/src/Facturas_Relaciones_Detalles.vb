''' <summary>
''' Row tying an invoice Id to a parent record through Id_Facturas_Relaciones.
''' </summary>
Public Class Facturas_Relaciones_Detalles
    Public Property Id As Integer = 0
    Public Property Id_Facturas_Relaciones As Integer = 0
    Public Property Id_Factura As Integer = 0
End Class
