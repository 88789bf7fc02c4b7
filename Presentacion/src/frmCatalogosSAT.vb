''' <summary>
''' Serves as a launcher menu for the SAT catalog maintenance screens. Each wired button handler
''' sets the target form's MdiParent to frmPrincipal and then calls Show, so every catalog opens as
''' a child window inside the main window. The forms are reached through their Visual Basic default
''' instances, so no form objects are created or stored here.
''' </summary>
Public Class frmCatalogosSAT
    Private Sub btBancos_Click(sender As Object, e As EventArgs) Handles btBancos.Click
        ' MdiParent is set before Show so the form's first appearance is already inside
        ' frmPrincipal; frmPrincipal must be an MDI container, otherwise this assignment throws.
        frmCRUD_Bancos.MdiParent = frmPrincipal
        ' Repeated clicks reuse the same default instance instead of opening a second copy; once
        ' that form is closed, the next access creates a fresh instance.
        frmCRUD_Bancos.Show()
    End Sub

    Private Sub btClavesProductosServicios_Click(sender As Object, e As EventArgs)
        frmCRUD_Claves_Productos_Servicios.MdiParent = frmPrincipal
        frmCRUD_Claves_Productos_Servicios.Show()
    End Sub

    Private Sub btUsoCFDI_Click(sender As Object, e As EventArgs)
        frmCRUD_Uso_CFDI.MdiParent = frmPrincipal
        frmCRUD_Uso_CFDI.Show()
    End Sub

    Private Sub btClavesUnidadesMedida_Click(sender As Object, e As EventArgs)
        frmCRUD_Claves_Unidades_Medidas.MdiParent = frmPrincipal
        frmCRUD_Claves_Unidades_Medidas.Show()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        frmCRUD_Paises.MdiParent = frmPrincipal
        frmCRUD_Paises.Show()
    End Sub

    ''' <summary>
    ''' The handlers wired through Handles follow the same two-step pattern, so adding a catalog
    ''' means copying one of them and pointing it at the new form.
    ''' </summary>
    Private Sub btClavesProductosServicios_Click_1(sender As Object, e As EventArgs) Handles btClavesProductosServicios.Click
        frmCRUD_Claves_Productos_Servicios.MdiParent = frmPrincipal
        frmCRUD_Claves_Productos_Servicios.Show()
    End Sub

    Private Sub btClavesUnidadesMedida_Click_1(sender As Object, e As EventArgs) Handles btClavesUnidadesMedida.Click
        frmCRUD_Claves_Unidades_Medidas.MdiParent = frmPrincipal
        frmCRUD_Claves_Unidades_Medidas.Show()
    End Sub

    Private Sub btTipoRelacion_Click(sender As Object, e As EventArgs) Handles btTipoRelacion.Click
        frmCRUD_Tipo_Relacion.MdiParent = frmPrincipal
        frmCRUD_Tipo_Relacion.Show()
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        ' Button1 opens the countries form; the generic names Button2 to Button5 open the
        ' currency, month, periodicity and frmCRUD_ObjetoImponible forms.
        frmCRUD_Paises.MdiParent = frmPrincipal
        frmCRUD_Paises.Show()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        frmCRUD_Monedas.MdiParent = frmPrincipal
        frmCRUD_Monedas.Show()
    End Sub

    Private Sub btFormasDePagos_Click(sender As Object, e As EventArgs) Handles btFormasDePagos.Click
        frmCRUD_FormasDePago.MdiParent = frmPrincipal
        frmCRUD_FormasDePago.Show()

    End Sub

    Private Sub btUsoCFDI_Click_1(sender As Object, e As EventArgs) Handles btUsoCFDI.Click
        frmCRUD_Uso_CFDI.MdiParent = frmPrincipal
        frmCRUD_Uso_CFDI.Show()
    End Sub

    Private Sub btRegimenesFiscales_Click(sender As Object, e As EventArgs) Handles btRegimenesFiscales.Click
        frmCRUD_RegimenFiscal.MdiParent = frmPrincipal
        frmCRUD_RegimenFiscal.Show()
    End Sub

    Private Sub btMetodosDePagos_Click(sender As Object, e As EventArgs) Handles btMetodosDePagos.Click
        frmCRUD_MetodosDePago.MdiParent = frmPrincipal
        frmCRUD_MetodosDePago.Show()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        frmCRUD_Meses.MdiParent = frmPrincipal
        frmCRUD_Meses.Show()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        frmCRUD_Periodicidad.MdiParent = frmPrincipal
        frmCRUD_Periodicidad.Show()
    End Sub

    Private Sub btCodigosPostales_Click(sender As Object, e As EventArgs) Handles btCodigosPostales.Click
        ' The postal code catalog opens the same way, with no filtering or arguments passed to it.
        frmCRUD_CP.MdiParent = frmPrincipal
        frmCRUD_CP.Show()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Like every other handler here, it shows the form without checking what it loads or
        ' whether the load succeeds.
        frmCRUD_ObjetoImponible.MdiParent = frmPrincipal
        frmCRUD_ObjetoImponible.Show()
    End Sub
End Class
