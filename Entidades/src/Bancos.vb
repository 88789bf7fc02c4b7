''' <summary>
''' A bank of the SAT catalogue c_Bancos.
''' </summary>
Public Class Bancos
    Public Property Id As Integer
    Public Property Codigo As String
    Public Property Banco As String
End Class
