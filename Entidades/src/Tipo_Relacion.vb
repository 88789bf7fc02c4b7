''' <summary>
''' Holds a relation-type catalog entry: Id, code and relation text.
''' </summary>
Public Class Tipo_Relacion
    Public Property Id As Integer = 0
    Public Property Codigo As String = ""
    Public Property Relacion As String = ""

End Class
