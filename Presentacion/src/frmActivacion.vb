''' <summary>
''' Stores the licence text the user types in the settings row (Config.Modo) and then clears the demo
''' documents with N_ReiniciarBD. The text is stored as typed; mod_General checks it at the next
''' start, so gConfig is not reloaded here.
''' </summary>
Public Class frmActivacion
    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        Dim Licencia As String = Trim(txtLicencia.Text)
        If Licencia = "" Then
            MsgBox("Escriba la licencia de usuario.", MsgBoxStyle.Information, "Validación de Datos.")
            txtLicencia.Focus()
            Exit Sub
        End If

        If MsgBox("Al activar la licencia se borrarán las facturas, notas de crédito, complementos de pago y clientes de demostración." & vbNewLine &
                  "¿Confirma la activación?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Activación de Licencia") <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        Dim NegConfig As New Negocio.N_Config
        Dim cfg As Entidades.Config = NegConfig.Cargar()
        If cfg Is Nothing Then
            MsgBox("No se pudo leer la configuración de la base de datos.", MsgBoxStyle.Critical, "Activación de Licencia")
            Exit Sub
        End If

        cfg.Modo = Licencia
        If NegConfig.Actualizar(cfg) = False Then
            MsgBox("No se pudo registrar la licencia en la base de datos.", MsgBoxStyle.Critical, "Activación de Licencia")
            Exit Sub
        End If

        Dim NegReiniciar As New Negocio.N_ReiniciarBD
        NegReiniciar.ReiniciarBD_Post_Activacion()

        MsgBox("Licencia registrada. Reinicie el programa para que se verifique.", MsgBoxStyle.Information, "Activación de Licencia")
        Me.Dispose()
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub
End Class
