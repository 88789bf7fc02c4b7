''' <summary>
''' Holds a measurement unit entry: Id, unit key and its name.
''' </summary>
Public Class UnidadesDeMedida
    Public Property Id As Integer = 0
    Public Property Unidad As String = ""
    Public Property Medida As String = ""

End Class
