''' <summary>
''' Data record for one payment method, defaulting to zero, empty or False.
''' </summary>
Public Class MetodosDePagos
    Public Property Id As Integer = 0
    Public Property Codigo As String = ""
    Public Property Metodo As String = ""
    Public Property Genera_CxC As Boolean = False
End Class
