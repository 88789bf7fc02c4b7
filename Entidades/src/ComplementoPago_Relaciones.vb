''' <summary>
''' Links a payment complement (Padre) to a cancelled one it replaces (Hijo).
''' </summary>
Public Class ComplementoPago_Relaciones
    Public Property Id As Integer
    Public Property Id_ComplementoPago_Padre As Integer
    Public Property Id_ComplementoPago_Hijo As Integer
End Class
