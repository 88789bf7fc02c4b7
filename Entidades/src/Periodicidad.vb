''' <summary>
''' Holds a periodicity catalog entry: Id, code text and its description.
''' </summary>
Public Class Periodicidad
    Public Property Id As Integer = 0
    Public Property Periodicidad As String = ""
    Public Property Descripcion As String = ""

End Class
