''' <summary>
''' Plain record pairing an integer Id with CP and Estado strings.
''' </summary>
Public Class CP
    Public Property Id As Integer
    Public Property CP As String
    Public Property Estado As String
End Class
