''' <summary>
''' Holds a fiscal regime catalog entry: Id, code and regime name.
''' </summary>
Public Class Regimen_Fiscal

    Public Property Id As Integer = 0
    Public Property Codigo As String = ""
    Public Property Regimen As String = ""

End Class
