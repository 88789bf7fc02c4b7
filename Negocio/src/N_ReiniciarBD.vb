' Passes a post-activation database reset on to D_ReiniciarBD, showing any error message and
' returning False.
Imports Datos
Public Class N_ReiniciarBD

    Public Function ReiniciarBD_Post_Activacion() As Boolean
        Try
            Dim d As New D_ReiniciarBD
            Return d.ReiniciarBD_Post_Activacion()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
End Class
