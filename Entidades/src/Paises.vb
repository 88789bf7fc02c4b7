''' <summary>
''' Holds a country catalog entry with text fields defaulting to empty strings.
''' </summary>
Public Class Paises

    Public Property Id As Integer = 0
    Public Property Pais As String = ""
    Public Property Descripcion As String = ""
    Public Property Agrupaciones As String = ""

End Class
