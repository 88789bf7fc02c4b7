''' <summary>
''' Data record for one payment form, defaulting to zero, empty or False.
''' </summary>
Public Class FormasDePago
    Property Id As Integer = 0
    Property Codigo As String = ""
    Property FormaDePago As String = ""
    Property Bancarizado As Boolean = False
    Property Para_PPD As Boolean = False
End Class
