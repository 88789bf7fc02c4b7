''' <summary>
''' Plain record of an Id, Clave and Descripcion, which start as 0 and empty strings.
''' </summary>
Public Class Claves_Productos_Servicios
    Public Property Id As Integer
    Public Property Clave As String
    Public Property Descripcion As String
    Public Sub New()
        Id = 0
        Clave = ""
        Descripcion = ""
    End Sub

End Class
