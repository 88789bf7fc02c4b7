' Shows one invoice and cancels it with a chosen reason, optionally naming a replacement invoice,
' and can also query the tax authority's web service for the invoice's current status. The caller
' sets Id_Factura before the form loads; Load fills the fields and the grid of related vouchers
' from the business layer. Cancelling writes a parameter string to CancelarFactura.ini in the
' issuer's stamped-vouchers folder and hands that file path to DLL_Integradora. If that fails, the
' user may retry through a backup provider, which overwrites the same file. Reason 01 alone
' enables picking a replacement invoice, whose UUID goes into the cancellation request.
Imports Entidades
Imports Negocio
Public Class frmCancelarFactura
    ''' <summary>
    ''' Id of the invoice to show and cancel; it must be set before the form is shown, because Load
    ''' reads it at once.
    ''' </summary>
    Public Property Id_Factura As Integer

#Region "Inicializacion"
    Private Sub IniciarRadioButtoms()
        rb_01.Checked = False
        rb_02.Checked = False
        rb_03.Checked = False
        rb_04.Checked = False
    End Sub

    ''' <summary>
    ''' Turns on or off the controls for choosing a replacement invoice; they stay off unless reason
    ''' 01 is checked.
    ''' </summary>
    Private Sub HabilitarSeleccionDeFactura(blEstado As Boolean)
        Label8.Enabled = blEstado
        btSelfacturaSustitucion.Enabled = blEstado
        txtUUID_Sustitucion.Enabled = blEstado
    End Sub

    ''' <summary>
    ''' Clears all four reasons and disables replacement selection before loading data, so the form
    ''' always opens with no reason chosen.
    ''' </summary>
    Private Sub frmCancelarFactura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        IniciarRadioButtoms()
        HabilitarSeleccionDeFactura(False)

        MostrarDatos()
    End Sub

    Private Sub MostrarDatos()
        Dim n_Fact As New N_Facturas
        Dim n_Cte As New N_Clientes

        Dim cbe As Factura = n_Fact.Cargar(Id_Factura)
        Dim cte As Clientes = n_Cte.Cargar(cbe.Id_Cliente)

        With cbe
            txtComprobante.Text = .Comprobante
            txtFolio.Text = .Folio.ToString
            ' The Tag keeps the client id while the Text shows the name;
            ' btSelfacturaSustitucion_Click reads the id back from the Tag.
            txtId_Cliente.Tag = .Id_Cliente.ToString
            txtId_Cliente.Text = cte.Nombre
            txtRFCCliente.Text = cte.RFC

            txtSerie.Text = .Serie
            txtStatus.Text = .Status
            txtUUID.Text = .UUID
            txtFecha.Text = .Fecha

            txtFechaTimbrado.Text = .FechaTimbrado
            txtTotal.Text = .Total.ToString("c")
            ' The Tag keeps the plain total because the Text holds a currency-formatted string;
            ' the SAT status query reads its amount from this Tag.
            txtTotal.Tag = .Total.ToString

        End With

        MostrarComprobantesRelacionados()
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds the grid from scratch, so it can be called again to refresh it. It adds related
    ''' invoices first, then payment complements (REP), then credit notes (NC). Column 0 holds the
    ''' hidden id and column 1 the type label that btAbrir_Click matches.
    ''' </summary>
    Private Sub MostrarComprobantesRelacionados()
        Dim n_relaciones As New N_Facturas_Relaciones
        Dim n_Ft As New N_Facturas
        Dim n_cp As New N_ComplementosPagos
        Dim ft As Factura
        Dim cp As Complemento_Pago
        Dim nc As NotaDeCredito

        Dim Dt As DataTable = n_relaciones.Get_Lista_FacturasRelacionadas(Id_Factura)
        Dim Dt_cp As DataTable = n_relaciones.Get_Lista_REPs_Relacionadas(Id_Factura)

        DataGridView1.Rows.Clear()
        DataGridView1.Columns(0).Visible = False

        If Dt.Rows.Count > 0 Then

            For Each odr As DataRow In Dt.Rows
                ft = n_Ft.Cargar(CInt(odr("Id_Factura")))

                DataGridView1.Rows.Add(New Object() {ft.Id, "FACTURA", ft.Serie, ft.Folio, ft.FechaTimbrado, ft.Total, ft.Status})

            Next
        End If

        If Dt_cp.Rows.Count > 0 Then

            For Each odr As DataRow In Dt_cp.Rows
                cp = n_cp.Cargar(CInt(odr("Id")))

                DataGridView1.Rows.Add(New Object() {cp.Id, "REP", cp.Serie, cp.Folio, cp.FechaTimbrado, cp.Monto, cp.Status})

            Next
        End If

        Dim List_NC As List(Of NotaDeCredito) = n_Ft.Get_NC_Relacionadas(Id_Factura)

        If List_NC.Count > 0 Then

            For Each nc In List_NC
                DataGridView1.Rows.Add({nc.Id, "NC", nc.Serie, nc.Folio, nc.FechaTimbrado, nc.Total, nc.Status})
            Next

        End If

    End Sub

    ''' <summary>
    ''' Called by every reason button's CheckedChanged handler, so the replacement controls follow
    ''' whichever reason ends up checked.
    ''' </summary>
    Private Sub AnalizarOpcion()
        If rb_01.Checked Then
            HabilitarSeleccionDeFactura(True)
        Else
            HabilitarSeleccionDeFactura(False)
        End If
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmEditarFactura.Select()
        Me.Dispose()
    End Sub

    Private Sub rb_01_CheckedChanged(sender As Object, e As EventArgs) Handles rb_01.CheckedChanged
        AnalizarOpcion()
    End Sub

    Private Sub rb_02_CheckedChanged(sender As Object, e As EventArgs) Handles rb_02.CheckedChanged
        AnalizarOpcion()
    End Sub

    Private Sub rb_03_CheckedChanged(sender As Object, e As EventArgs) Handles rb_03.CheckedChanged
        AnalizarOpcion()
    End Sub

    Private Sub rb_04_CheckedChanged(sender As Object, e As EventArgs) Handles rb_04.CheckedChanged
        AnalizarOpcion()
    End Sub

    ''' <summary>
    ''' Runs the checks in order: a reason must be chosen, reason 01 needs a non-blank replacement
    ''' UUID, and the user must confirm. The first failure shows its message and returns False.
    ''' </summary>
    Private Function SePuedeCancelar()
        If rb_01.Checked = False And rb_02.Checked = False And rb_03.Checked = False And rb_04.Checked = False Then
            MsgBox("Debe seleccionar el motivo de cancelación.", MsgBoxStyle.Information, "Validación de datos.")
            Return False
        End If

        If rb_01.Checked And Trim(txtUUID_Sustitucion.Text) = "" Then
            MsgBox("Debe seleccionar el comprobante de sustitución.", MsgBoxStyle.Information, "Validación de datos.")
            Return False
        End If

        If MsgBox("¿Confirma cancelar la factura seleccionada?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmar operación.") = MsgBoxResult.No Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Expects at least five semicolon-separated fields and puts them, in order, into state,
    ''' cancellation status, cancellable flag, status code and EFOS validation. Any fields after the
    ''' fifth are ignored.
    ''' </summary>
    Private Sub MostrarStatusSAT(strStatus As String)
        Dim ss() As String
        Dim valor As String

        ss = Split(strStatus, ";")

        For i As Integer = 0 To 4

            valor = ss(i)
            Select Case i
                Case 0
                    txtEstado.Text = valor
                Case 1
                    txtEstatusCancelacion.Text = valor
                Case 2
                    txtEsCancelable.Text = valor
                Case 3
                    txtCodigoStatus.Text = valor
                Case 4
                    txtValidacionEFOS.Text = valor
            End Select
        Next
    End Sub
    ''' <summary>
    ''' A successful cancellation reloads the invoice, marks it CANCELADO, saves it and closes the
    ''' form.
    ''' </summary>
    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click

        If Not SePuedeCancelar() Then Exit Sub

        Dim dll As New DLL_Integradora
        Dim n_emp As New N_Emisor
        Dim emp As Emisor = n_emp.Cargar

        Dim ArchivoIni As String = emp.Path_Comprobantes_Timbrados & "\" & "CancelarFactura.ini"
        Dim Str_Para_cancelacion As String
        Dim Motivo As String

        Cursor.Current = Cursors.WaitCursor

        Motivo = Get_Motivo()
        ' The request carries the invoice UUID, the two-digit reason and the replacement UUID,
        ' which may be empty for reasons other than 01.
        Str_Para_cancelacion = dll.Armar_String_ArchivoIni_Cancelacion(txtUUID.Text, Motivo, txtUUID_Sustitucion.Text)

        dll.Grabar_Archivo_Ini(Str_Para_cancelacion, ArchivoIni)

        If dll.CancelarFactura(ArchivoIni) Then
            Dim n_fact As New N_Facturas
            Dim fact As Factura = n_fact.Cargar(Id_Factura)
            fact.Status = "CANCELADO"
            n_fact.Actualizar(fact, False)

            MsgBox("El comprobante ha sido cancelado por el PAC Ecodex.", MsgBoxStyle.Information, "Cancelación Ecodex")

            frmEditarFactura.Select()
            Me.Dispose()
        Else
            ' After a failure the error details are read back from the Parametros section of the
            ' same ini file, so the DLL is expected to write ErrorCad and ErrorExt there.
            Dim arch As New Archivos_INI(ArchivoIni)
            Dim ErrorCad As String = "Error Cad: " & arch.GetString("Parametros", "ErrorCad", "")
            Dim ErrorExt As String = "Error Ext: " & arch.GetString("Parametros", "ErrorExt", "")
            Dim Error_TXT As String = "No pudo cancelarse el comprobante." & vbCrLf & ErrorCad & vbCrLf & ErrorExt
            MsgBox(Error_TXT, MsgBoxStyle.Critical, "Error al cancelar comprobante")

            ' The wait cursor is reset only after the backup attempt has finished, if one is made.
            If MsgBox("¿Desea intentar cancelar el comprobante con el PAC de respaldo?.", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Intentar con PAC de respaldo.") = MsgBoxResult.Yes Then
                CancelarConPAC_RESPALDO()

            End If
        End If
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' The backup request also needs the receiver's RFC, the total and the voucher type. It writes
    ''' to the same ini path, replacing the primary request, and on failure only reports the errors.
    ''' </summary>
    Private Sub CancelarConPAC_RESPALDO()
        Dim dll As New DLL_Integradora
        Dim n_emp As New N_Emisor
        Dim emp As Emisor = n_emp.Cargar

        Dim ArchivoIni As String = emp.Path_Comprobantes_Timbrados & "\" & "CancelarFactura.ini"
        Dim RFC_Receptor As String = txtRFCCliente.Text
        Dim Total_Cbte As String = CDec(txtTotal.Text).ToString
        ' The voucher type is always sent as "I" here.
        Dim TipoComprobante As String = "I"
        Dim Timbre As String = txtUUID.Text
        Dim Str_Para_cancelacion As String
        Dim Motivo As String = Get_Motivo()

        Str_Para_cancelacion = dll.armar_String_ArchivoIni_CancelaPAC_SECUNDARIO(RFC_Receptor, Total_Cbte, TipoComprobante, Timbre, Motivo, txtUUID_Sustitucion.Text)

        dll.Grabar_Archivo_Ini(Str_Para_cancelacion, ArchivoIni)

        If dll.CancelarFactura(ArchivoIni) Then
            Dim n_fact As New N_Facturas
            Dim fact As Factura = n_fact.Cargar(Id_Factura)
            fact.Status = "CANCELADO"
            n_fact.Actualizar(fact, False)

            MsgBox("El comprobante ha sido cancelado por el PAC Comercio Digital.", MsgBoxStyle.Information, "Cancelación Comercio Digital")

            frmEditarFactura.Select()
            Me.Dispose()
        Else
            Dim arch As New Archivos_INI(ArchivoIni)
            Dim ErrorCad As String = "Error Cad: " & arch.GetString("Parametros", "ErrorCad", "")
            Dim ErrorExt As String = "Error Ext: " & arch.GetString("Parametros", "ErrorExt", "")
            Dim Error_TXT As String = "No pudo cancelarse el comprobante." & vbCrLf & ErrorCad & vbCrLf & ErrorExt
            MsgBox(Error_TXT, MsgBoxStyle.Critical, "Error al cancelar comprobante")
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Maps the checked reason to its code, for example rb_03 gives "03". It returns an empty
    ''' string when none is checked, but SePuedeCancelar has already rejected that case.
    ''' </summary>
    Private Function Get_Motivo() As String
        Dim Value As String = ""
        If rb_01.Checked Then Value = "01"
        If rb_02.Checked Then Value = "02"
        If rb_03.Checked Then Value = "03"
        If rb_04.Checked Then Value = "04"
        Return Value

    End Function

    ''' <summary>
    ''' Lists the same client's vouchers, passing both the client id from the Tag and this invoice's
    ''' id. gId_Seleccionado is read once the dialog closes, and a value of zero or less clears the
    ''' replacement field.
    ''' </summary>
    Private Sub btSelfacturaSustitucion_Click(sender As Object, e As EventArgs) Handles btSelfacturaSustitucion.Click
        Dim n_fact As New N_Facturas

        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = n_fact.Listar_Comprobantes_De_Clientes(Int(txtId_Cliente.Tag), Id_Factura)
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            MostrarUUID_Seleccionado(gId_Seleccionado)
        Else
            txtUUID_Sustitucion.Text = ""
            txtUUID_Sustitucion.Tag = ""
        End If

    End Sub

    ''' <summary>
    ''' Shows the chosen invoice's UUID and keeps its id in the Tag.
    ''' </summary>
    Private Sub MostrarUUID_Seleccionado(xId_FacturaSeleccionada As Integer)
        Dim n_fact As New N_Facturas

        Dim fact As Factura = n_fact.Cargar(xId_FacturaSeleccionada)

        With fact
            txtUUID_Sustitucion.Text = .UUID
            txtUUID_Sustitucion.Tag = xId_FacturaSeleccionada.ToString
        End With
    End Sub

    ''' <summary>
    ''' The label acts as a clickable caption for its radio button; checking the button raises
    ''' CheckedChanged, which updates the replacement controls.
    ''' </summary>
    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click
        rb_01.Checked = True
    End Sub

    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click
        rb_02.Checked = True
    End Sub

    Private Sub Label13_Click(sender As Object, e As EventArgs) Handles Label13.Click
        rb_03.Checked = True
    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click
        rb_04.Checked = True
    End Sub

    Private Sub btVerificarWS_SAT_Click(sender As Object, e As EventArgs) Handles btVerificarWS_SAT.Click

        Dim rfc_emisor As String
        Dim rfc_receptor As String
        Dim monto As Decimal
        Dim folio_fiscal As String
        Dim strStatus As String
        Dim n_emp As New N_Emisor
        Dim emp As Entidades.Emisor = n_emp.Cargar
        Dim ws As New WebServiceSAT

        rfc_emisor = emp.RFC
        rfc_receptor = txtRFCCliente.Text

        Cursor.Current = Cursors.WaitCursor
        ' Reads the unformatted total from the Tag and rounds it to two decimals before sending it
        ' as text, for example 1234.567 is sent as 1234.57.
        monto = txtTotal.Tag
        monto = Math.Round(monto, 2)

        folio_fiscal = txtUUID.Text

        ' The response is a semicolon-separated string that MostrarStatusSAT splits into the five
        ' status fields.
        strStatus = ws.ValidaCFDI(rfc_emisor, rfc_receptor, monto.ToString, folio_fiscal)

        MostrarStatusSAT(strStatus)

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btAbrir_Click(sender As Object, e As EventArgs) Handles btAbrir.Click
        If DataGridView1.Rows.Count = 0 Then
            MsgBox("No hay comprobantes relacionados que verificar registrados en bases de datos.", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "El CFDI no tiene comprobantes relacionados")
            Exit Sub
        End If

        ' The first two selected cells are taken as the id and the type, which matches the grid's
        ' column order when a whole row is selected.
        If IsNumeric(DataGridView1.SelectedCells(0).Value) Then
            Dim xId_Comprobante As Integer = DataGridView1.SelectedCells(0).Value
            Dim NumFila As Integer = DataGridView1.CurrentCell.RowIndex
            Dim TipoComprobante As String = DataGridView1.SelectedCells(1).Value ' tipo cbte ¿factura/notadecredito/complementodepago?

            ' The type is compared in lower case against the labels written by
            ' MostrarComprobantesRelacionados: FACTURA, REP and NC.
            If Trim(TipoComprobante.ToLower) = "factura" Then
                frmVerFactura.Id_Factura = xId_Comprobante
                frmVerFactura.ExportarPDF = False
                frmVerFactura.ShowDialog()
            End If

            If Trim(TipoComprobante.ToLower) = "rep" Then
                frmVerComplementoPago.Id_CP = xId_Comprobante
                frmVerComplementoPago.ShowDialog()
            End If
            If Trim(TipoComprobante.ToLower) = "nc" Then
                frmVerNotaDeCredito.Id_NotaCredito = xId_Comprobante
                frmVerNotaDeCredito.ShowDialog()
            End If

            ' Reloads the grid after the viewer closes, in case the voucher changed.
            MostrarComprobantesRelacionados()

            ' Restores the selection to the same row, using column 1 because column 0 is hidden.
            DataGridView1.CurrentCell = DataGridView1(1, NumFila)
        End If


    End Sub

    Private Sub frmCancelarFactura_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
    End Sub
End Class
