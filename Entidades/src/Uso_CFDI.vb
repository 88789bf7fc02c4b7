''' <summary>
''' A CFDI usage entry whose P_Fisica and P_Moral flags default to False, with Regimen_Receptor
''' empty.
''' </summary>
Public Class Uso_CFDI

    Public Property Id As Integer = 0
    Public Property Codigo As String = ""
    Public Property Uso As String = ""
    Public Property P_Fisica As Boolean = False
    Public Property P_Moral As Boolean = False
    Public Property Regimen_Receptor As String = ""

End Class
