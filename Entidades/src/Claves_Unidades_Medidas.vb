''' <summary>
''' Plain record of an Id, Clave, Nombre and Descripcion; the constructor sets 0 and empty strings.
''' </summary>
Public Class Claves_Unidades_Medidas
    Public Property Id As Integer
    Public Property Clave As String
    Public Property Nombre As String
    Public Property Descripcion As String

    Public Sub New()
        Id = 0
        Clave = ""
        Nombre = ""
        Descripcion = ""
    End Sub
End Class
