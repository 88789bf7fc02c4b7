' Loads and saves the default tax rates through Datos.D_TasasOCUotas_Default, and errors show a
' modal message and return Nothing or False.
Imports Datos
Imports Entidades

Public Class N_TasasOCUotas_Default

    Public Function Cargar() As Entidades.TasasOCUotas_Default
        Try

            Dim objdatos As New Datos.D_TasasOCUotas_Default

            Return objdatos.Cargar()

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Grabar(Objeto As Entidades.TasasOCUotas_Default) As Boolean
        Try

            ' Only the five retention and transfer fields are copied into a fresh object, so other
            ' properties reach the data layer at their defaults, and a Nothing argument throws
            ' here and returns False.
            Dim Objeto_A_Salvar As New Entidades.TasasOCUotas_Default
            Dim objdatos As New Datos.D_TasasOCUotas_Default

            With Objeto_A_Salvar
                .Retension_IEPS = Objeto.Retension_IEPS
                .Retension_ISR = Objeto.Retension_ISR
                .Retension_IVA = Objeto.Retension_IVA
                .Traslado_IEPS = Objeto.Traslado_IEPS
                .Traslado_IVA = Objeto.Traslado_IVA

            End With

            Return objdatos.Actualizar(Objeto_A_Salvar)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

End Class
