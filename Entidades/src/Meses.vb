''' <summary>
''' Holds a month record: an integer Id, plus Codigo and Descripcion declared without a type.
''' </summary>
Public Class Meses

    Public Property Id As Integer = 0
    Public Property Codigo = ""
    Public Property Descripcion = ""

End Class
