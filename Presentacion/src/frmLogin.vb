''' <summary>
''' Log-in dialog shown by frmPrincipal at start when the Usuarios table holds real users. Returns
''' DialogResult.OK once N_Usuarios.ValidarUsuario finds the user and password; Cancel otherwise.
''' </summary>
Public Class frmLogin
    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        Dim Neg As New Negocio.N_Usuarios
        Dim Usr As Entidades.Usuarios = Neg.ValidarUsuario(txtUsuario.Text, txtClave.Text)

        ' A wrong user or password comes back as an empty Usuarios with Id 0; an error as Nothing.
        If Usr IsNot Nothing AndAlso Usr.Id > 0 Then
            Me.DialogResult = DialogResult.OK
        Else
            MsgBox("Usuario o password incorrectos.", MsgBoxStyle.Information, "Iniciar sesión")
            txtClave.Text = ""
            txtUsuario.Focus()
        End If
    End Sub

    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
