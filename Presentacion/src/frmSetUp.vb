''' <summary>
''' Set-up hub. Each button opens one set-up screen as a child window of frmPrincipal, the same way
''' frmCatalogosSAT opens the SAT catalogues; those screens select this window again when they
''' close.
''' </summary>
Public Class frmSetUp
    Private Sub btEmisor_Click(sender As Object, e As EventArgs) Handles btEmisor.Click
        frmCRUD_Emisor.MdiParent = frmPrincipal
        frmCRUD_Emisor.Show()
    End Sub

    Private Sub btFolios_Click(sender As Object, e As EventArgs) Handles btFolios.Click
        frmCRUD_Folios.MdiParent = frmPrincipal
        frmCRUD_Folios.Show()
    End Sub

    Private Sub btTasasDefault_Click(sender As Object, e As EventArgs) Handles btTasasDefault.Click
        frmCRUD_TasasOCUotas_Default.MdiParent = frmPrincipal
        frmCRUD_TasasOCUotas_Default.Show()
    End Sub

    Private Sub btBasesDeDatos_Click(sender As Object, e As EventArgs) Handles btBasesDeDatos.Click
        frmBaseDatos.MdiParent = frmPrincipal
        frmBaseDatos.Show()
    End Sub

    Private Sub btUsuarios_Click(sender As Object, e As EventArgs) Handles btUsuarios.Click
        frmCRUD_Usuarios.MdiParent = frmPrincipal
        frmCRUD_Usuarios.Show()
    End Sub
End Class
