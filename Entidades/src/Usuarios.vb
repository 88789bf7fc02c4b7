''' <summary>
''' Holds a user's Id, full name, login and Clave, all initially unset.
''' </summary>
Public Class Usuarios

    Public Property Id As Integer
    Public Property NombreCompleto As String
    Public Property Usuario As String
    Public Property Clave As String

End Class
