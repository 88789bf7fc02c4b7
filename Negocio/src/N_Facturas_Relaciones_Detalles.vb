''' <summary>
''' Forwards insertion of a Facturas_Relaciones_Detalles entity to the data layer; an exception
''' shows a message and returns False.
''' </summary>
Public Class N_Facturas_Relaciones_Detalles
    Public Function Insertar(Obj As Entidades.Facturas_Relaciones_Detalles) As Boolean
        Try
            Dim obj2 As New Datos.D_Facturas_Relaciones_Detalles
            Return obj2.Insertar(Obj)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
End Class
