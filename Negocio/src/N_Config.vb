''' <summary>
''' Loads and saves the Config entity through a new Datos.D_Config on each call, with no message on
''' error: Cargar gives Nothing and Actualizar gives False.
''' </summary>
Public Class N_Config
    Public Function Actualizar(Obj As Entidades.Config) As Boolean
        Try
            Dim obj2 As New Datos.D_Config
            Return obj2.Actualizar(Obj)
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function Cargar() As Entidades.Config
        Try
            Dim obj2 As New Datos.D_Config
            Return obj2.Cargar()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
