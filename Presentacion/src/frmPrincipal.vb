''' <summary>
''' Main MDI window run by Sub Main. Its menu opens every screen that no other screen opens; each
''' opens as a child window, or as a dialog where the screen needs a document or client chosen
''' first. The title shows the program and the database in use.
''' </summary>
Public Class frmPrincipal

    ''' <summary>
    ''' Asks for user and password before the window appears when the Usuarios table holds real
    ''' users; a failed or cancelled log-in ends the program.
    ''' </summary>
    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = gNombrePrograma & " - " & GetNombre_BaseDeDatos_Actual()

        If mod_General.PedirPassword() Then
            Dim frm As New frmLogin
            If frm.ShowDialog() <> DialogResult.OK Then
                End
            End If
            frm.Dispose()
        End If
        AddHandler Application.Idle, AddressOf ReactivarTrasDialogo
    End Sub

    Private Sub frmPrincipal_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        RemoveHandler Application.Idle, AddressOf ReactivarTrasDialogo
    End Sub

    ''' <summary>
    ''' Mono leaves the windows below a modal dialog disabled when the dialog ends with Dispose()
    ''' instead of Close(), as this program's dialogs do. Once the dialog is gone, the topmost
    ''' dialog still open is enabled again, or, when none is, every open window.
    ''' </summary>
    Private Sub ReactivarTrasDialogo(sender As Object, e As EventArgs)
        Dim Arriba As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible Then Arriba = f
        Next
        If Arriba IsNot Nothing Then
            If Not Arriba.Enabled Then Arriba.Enabled = True
        Else
            For Each f As Form In Application.OpenForms
                If Not f.Enabled Then f.Enabled = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' A screen already open is brought to the front instead of opening a second one, because the
    ''' default instance is reused until it is disposed.
    ''' </summary>
    Private Sub AbrirHijo(frm As Form)
        frm.MdiParent = Me
        frm.Show()
        frm.Activate()
    End Sub

    Private Sub mnuSetUp_Click(sender As Object, e As EventArgs) Handles mnuSetUp.Click
        AbrirHijo(frmSetUp)
    End Sub

    Private Sub mnuEmisor_Click(sender As Object, e As EventArgs) Handles mnuEmisor.Click
        AbrirHijo(frmCRUD_Emisor)
    End Sub

    Private Sub mnuCatalogosSAT_Click(sender As Object, e As EventArgs) Handles mnuCatalogosSAT.Click
        AbrirHijo(frmCatalogosSAT)
    End Sub

    Private Sub mnuSalir_Click(sender As Object, e As EventArgs) Handles mnuSalir.Click
        Me.Close()
    End Sub

    Private Sub mnuClientes_Click(sender As Object, e As EventArgs) Handles mnuClientes.Click
        AbrirHijo(frmCRUD_Clientes)
    End Sub

    Private Sub mnuConceptos_Click(sender As Object, e As EventArgs) Handles mnuConceptos.Click
        AbrirHijo(frmCRUD_Conceptos)
    End Sub

    Private Sub mnuMedidas_Click(sender As Object, e As EventArgs) Handles mnuMedidas.Click
        AbrirHijo(frmCRUD_Medidas)
    End Sub

    Private Sub mnuFacturas_Click(sender As Object, e As EventArgs) Handles mnuFacturas.Click
        AbrirHijo(frmFacturas)
    End Sub

    Private Sub mnuNotasDeCredito_Click(sender As Object, e As EventArgs) Handles mnuNotasDeCredito.Click
        AbrirHijo(frmCRUD_NotasDeCredito)
    End Sub

    Private Sub mnuComplementosPagos_Click(sender As Object, e As EventArgs) Handles mnuComplementosPagos.Click
        AbrirHijo(frmCRUD_ComplementosPagos)
    End Sub

    ''' <summary>
    ''' frmREP_Rapido works on one invoice, so a stamped PPD invoice with a balance is chosen first.
    ''' The filter runs on the rows Buscar returns; no query of its own.
    ''' </summary>
    Private Sub mnuREP_Rapido_Click(sender As Object, e As EventArgs) Handles mnuREP_Rapido.Click
        Dim Neg As New Negocio.N_Facturas
        Dim dt As DataTable = Neg.Buscar("")
        If dt Is Nothing Then Exit Sub
        dt.DefaultView.RowFilter = "Comprobante = 'FACTURA' AND Status = 'ACTIVO' AND MetodoPago = 'PPD' AND Saldo > 0"
        If dt.DefaultView.Count = 0 Then
            MsgBox("No hay facturas PPD con saldo pendiente.", MsgBoxStyle.Information, "REP Rápido")
            Exit Sub
        End If

        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = dt.DefaultView.ToTable()
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            frmREP_Rapido.Id_Factura = gId_Seleccionado
            frmREP_Rapido.ShowDialog()
        End If
    End Sub

    Private Sub mnuRptCxC_Click(sender As Object, e As EventArgs) Handles mnuRptCxC.Click
        AbrirHijo(frmRptCxC)
    End Sub

    ''' <summary>
    ''' The client balance report needs a client, chosen here as frmRptCxC's detail button does.
    ''' </summary>
    Private Sub mnuRptSaldosDeCliente_Click(sender As Object, e As EventArgs) Handles mnuRptSaldosDeCliente.Click
        Dim Neg As New Negocio.N_Clientes
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = Neg.ListadoReducido()
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            frmRptSaldosDeCliente.Dispose() ' the grid loads on Load only: an open one would keep the last client
            frmRptSaldosDeCliente.Id_Cliente = gId_Seleccionado
            AbrirHijo(frmRptSaldosDeCliente)
        End If
    End Sub

    Private Sub mnuRptCobrosRealizados_Click(sender As Object, e As EventArgs) Handles mnuRptCobrosRealizados.Click
        AbrirHijo(frmRptCobrosRealizados)
    End Sub

    Private Sub mnuRptImpuestos_Click(sender As Object, e As EventArgs) Handles mnuRptImpuestos.Click
        AbrirHijo(frmRptImpuestos)
    End Sub

    Private Sub mnuRptResumenDeVentas_Click(sender As Object, e As EventArgs) Handles mnuRptResumenDeVentas.Click
        AbrirHijo(frmRptResumenDeVentas)
    End Sub

    ''' <summary>
    ''' The documents-issued viewer has no picker form, so the period is asked for here. The last
    ''' day counts whole.
    ''' </summary>
    Private Sub mnuRptComprobantesEmitidos_Click(sender As Object, e As EventArgs) Handles mnuRptComprobantesEmitidos.Click
        Dim Hoy As Date = Date.Today
        Dim sDesde As String = InputBox("Fecha inicial:", "Comprobantes Emitidos", New Date(Hoy.Year, Hoy.Month, 1).ToShortDateString())
        If sDesde = "" Then Exit Sub
        Dim sHasta As String = InputBox("Fecha final:", "Comprobantes Emitidos", Hoy.ToShortDateString())
        If sHasta = "" Then Exit Sub
        If Not IsDate(sDesde) OrElse Not IsDate(sHasta) Then
            MsgBox("Escriba fechas válidas.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If

        frmVerRptComprobantesEmitidos.FechaDesde = CDate(sDesde).Date
        frmVerRptComprobantesEmitidos.FechaHasta = CDate(sHasta).Date.AddDays(1).AddSeconds(-1)
        frmVerRptComprobantesEmitidos.ShowDialog()
    End Sub
End Class
