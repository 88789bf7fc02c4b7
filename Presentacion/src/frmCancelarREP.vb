' Cancels the REP record identified by Id_REP and shows its stored data when the form loads. The
' user can query the SAT web service for the document's current status, choose one of four reason
' buttons and, for rb_01 only, pick a substitute record through frmBuscador. On acceptance, the
' reason code and UUIDs are written to an ini file that DLL_Integradora reads to perform the
' cancellation. Success marks the record CANCELADO and recalculates the balance of each related
' invoice. Failure shows the errors read back from the same ini file and offers a second attempt
' through a backup path with its own ini file.
Imports Entidades
Imports Negocio
Public Class frmCancelarREP
    ''' <summary>
    ''' Key of the record to cancel. It is read on Load, by the substitute search and by both
    ''' success paths, so it has to be assigned before the form is shown.
    ''' </summary>
    Property Id_REP As Integer

    ''' <summary>
    ''' Clears all four reason buttons so none starts preselected; SePuedeCancelarREP then refuses
    ''' to continue until one is checked.
    ''' </summary>
    Private Sub IniciarRadioButtoms()

        rb_01.Checked = False
        rb_02.Checked = False
        rb_03.Checked = False
        rb_04.Checked = False

    End Sub
    Private Sub frmCancelarREP_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        IniciarRadioButtoms()

        ' No reason is chosen yet, so the substitute controls start disabled and empty.
        HabilitarSeleccionDeREP(False)

        MostrarDatos()
    End Sub

    Private Sub MostrarDatos()

        ' Loads the record and its client, fills the read-only fields, and then locks the reason
        ' choices that the form does not offer.
        Dim obj_Complementos As New N_ComplementosPagos
        Dim obj_Clientes As New N_Clientes

        Dim ComplementosPagos = obj_Complementos.Cargar(Id_REP)
        Dim Cliente = obj_Clientes.Cargar(ComplementosPagos.Id_Cliente)

        With ComplementosPagos
            txtComprobante.Text = .Comprobante
            txtFolio.Text = .Folio.ToString
            ' The Tag keeps the client id while the Text shows the client name;
            ' btSelREPSustitucion_Click reads this Tag to filter the candidate list.
            txtId_Cliente.Tag = .Id_Cliente.ToString
            txtId_Cliente.Text = Cliente.Nombre
            txtRFCCliente.Text = Cliente.RFC
            txtSerie.Text = .Serie
            txtStatus.Text = .Status
            txtUUID.Text = .UUID
            txtFecha.Text = .Fecha
            txtFechaTimbrado.Text = .FechaTimbrado
            ' Text shows the amount in the current culture's currency format, for example 1500 may
            ' appear as $1,500.00, while Tag keeps the plain number.
            txtTotal.Text = .Monto.ToString("c")
            txtTotal.Tag = .Monto.ToString
        End With

        ' With rb_01, rb_04 and their labels Label9 and Label12 disabled, only rb_02 or rb_03 can
        ' be picked through the form, so the substitute controls stay off.
        rb_01.Enabled = False
        rb_04.Enabled = False

        Label9.Enabled = False
        Label12.Enabled = False

        Label8.Enabled = False
        btSelREPSustitucion.Enabled = False
        txtUUID_Sustitucion.Enabled = False
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click

        ' Returns focus to the editing form before this one is released.
        frmEditarComplementoPagos.Select()
        Me.Dispose()

    End Sub

    Private Sub btVerificarWS_SAT_Click(sender As Object, e As EventArgs) Handles btVerificarWS_SAT.Click

        Dim obj_Empresa As New N_Emisor
        Dim Empresa = obj_Empresa.Cargar
        Dim RFCEmisor = Empresa.RFC

        Dim strStatus As String
        Dim obj_WebServiceSAT As New WebServiceSAT
        ' The wait cursor covers the blocking web service call and is reset after the result is
        ' shown.
        Cursor.Current = Cursors.WaitCursor
        ' Passes the issuer RFC from the stored emitter, the client RFC and the UUID; the reply is
        ' a semicolon-separated string that MostrarStatusSAT splits.
        strStatus = obj_WebServiceSAT.ValidaCFDI(RFCEmisor, txtRFCCliente.Text, "0", txtUUID.Text)
        MostrarStatusSAT(strStatus)
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub MostrarStatusSAT(strStatus As String)

        ' Expects at least five fields in the order matched below. Extra fields are ignored, and
        ' fewer would make astatus(i) raise an index error.
        Dim astatus() As String = Split(strStatus, ";")
        Dim cad_aux As String
        Dim i As Integer

        For i = 0 To 4
            cad_aux = astatus(i)

            Select Case i
                Case 0 '{1}Estado 
                    txtEstado.Text = cad_aux
                Case 1 '{2}Estatus Cancelación
                    txtEstatusCancelacion.Text = cad_aux
                Case 2 '{3}Es Cancelable 
                    txtEsCancelable.Text = cad_aux
                Case 3 '{4}CodigoStatus 
                    txtCodigoStatus.Text = cad_aux
                Case 4 '{5}Validación EFOS 
                    txtValidacionEFOS.Text = cad_aux
            End Select
        Next

    End Sub

    Private Sub rb_01_CheckedChanged(sender As Object, e As EventArgs) Handles rb_01.CheckedChanged
        AnalizarOpcion()
    End Sub

    ''' <summary>
    ''' Shared by all four CheckedChanged handlers. The substitute selection is enabled only while
    ''' rb_01 is checked; any other choice disables it and clears it.
    ''' </summary>
    Private Sub AnalizarOpcion()
        If rb_01.Checked Then
            HabilitarSeleccionDeREP(True)
        Else
            HabilitarSeleccionDeREP(False)
        End If

    End Sub

    Private Sub HabilitarSeleccionDeREP(blEstado As Boolean)

        Label8.Enabled = blEstado
        btSelREPSustitucion.Enabled = blEstado
        txtUUID_Sustitucion.Enabled = blEstado

        ' Clearing both Text and Tag stops an earlier substitute from travelling with another
        ' reason, since both cancel paths pass txtUUID_Sustitucion.Text whatever the reason is.
        If blEstado = False Then
            txtUUID_Sustitucion.Text = ""
            txtUUID_Sustitucion.Tag = ""
        End If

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
    ''' The labels act as clickable captions; setting Checked raises the matching CheckedChanged
    ''' handler, which calls AnalizarOpcion.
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
    Private Sub HabilitarSeleccionDeFactura(blEstado As Boolean)

        Label8.Enabled = blEstado
        btSelREPSustitucion.Enabled = blEstado
        txtUUID_Sustitucion.Enabled = blEstado

    End Sub

    Private Sub btSelREPSustitucion_Click(sender As Object, e As EventArgs) Handles btSelREPSustitucion.Click
        Dim obj_RecepcionPagos As New N_ComplementosPagos
        frmBuscador.FormularioSeleccionado = Me
        ' The client id comes from the Tag set in MostrarDatos, and Id_REP is passed along with it
        ' to the list query.
        frmBuscador.Grilla.DataSource = obj_RecepcionPagos.Get_Lista_REPs_Para_Cancelacion(Int(txtId_Cliente.Tag), Id_REP)
        frmBuscador.ShowDialog()


        ' gId_Seleccionado is read after the modal dialog closes. A value above zero loads that
        ' record, keeping its UUID in Text and its id in Tag; otherwise both are cleared.
        If gId_Seleccionado > 0 Then
            Dim obj_ComplementoPago As New N_ComplementosPagos
            Dim Doc_Sustituto As Entidades.Complemento_Pago = obj_ComplementoPago.Cargar(gId_Seleccionado)
            txtUUID_Sustitucion.Text = Doc_Sustituto.UUID
            txtUUID_Sustitucion.Tag = gId_Seleccionado
        Else
            txtUUID_Sustitucion.Text = ""
            txtUUID_Sustitucion.Tag = ""
        End If

    End Sub
    Private Function SePuedeCancelarREP() As Boolean

        ' Checks run in order: a reason is chosen, then the substitute is present for rb_01, then
        ' the user confirms. Any False stops btAceptar before any ini file is written.
        If rb_01.Checked = False And rb_02.Checked = False And rb_03.Checked = False And rb_04.Checked = False Then
            MsgBox("Debe seleccionar el motivo de cancelación", vbInformation, "Validación de Datos.")
            Return False
        End If

        If rb_01.Checked = True And txtUUID_Sustitucion.Text = "" Then
            MsgBox("Debe seleccionar el comprobante de sustitución.", vbInformation, "Validación de Datos.")
            Return False
        End If

        Dim intResp As MsgBoxResult
        intResp = MsgBox("¿Confirma cancelar el REP actual?", vbQuestion + vbYesNo, "Confirmar Operación.")

        If intResp = vbNo Then
            Return False
        End If

        Return True
    End Function
    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click

        If SePuedeCancelarREP() = False Then
            Exit Sub
        End If

        Dim obj_dll As New DLL_Integradora

        Dim obj_N_Empresa As New N_Emisor
        Dim Empresa = obj_N_Empresa.Cargar()
        ' The request file lives in the emitter's stamped-documents folder. On failure, the same
        ' file is read back for error details.
        Dim strPath_ArchivoIni As String = Empresa.Path_Comprobantes_Timbrados & "\CancelarREP.ini"

        'Procedimiento de cancelación del comprobante.

        Cursor.Current = Cursors.WaitCursor


        Dim strMotivo As String
        strMotivo = Get_Motivo()
        ' The substitute UUID is empty unless rb_01 was chosen, because AnalizarOpcion clears it
        ' for every other reason.
        Dim strDatosCancelar = obj_dll.Armar_String_ArchivoIni_Cancelacion(txtUUID.Text, strMotivo, txtUUID_Sustitucion.Text)

        obj_dll.Grabar_Archivo_Ini(strDatosCancelar, strPath_ArchivoIni)
        Dim blnCancelo = obj_dll.CancelarFactura(strPath_ArchivoIni)

        If blnCancelo = True Then

            'Actualizar el estatus del REP a cancelado
            'Actualizar el saldo de las facturas relacionadas

            Dim obj_N_Complementos As New N_ComplementosPagos
            ' Reloads the record from storage and changes only Status, so no form field is written
            ' back.
            Dim obj_Complemento As Complemento_Pago = obj_N_Complementos.Cargar(Id_REP)
            obj_Complemento.Status = "CANCELADO"
            obj_N_Complementos.Actualizar(obj_Complemento)

            ' Runs after the new status has been saved.
            ActualizarSaldosFacturas()

            MsgBox("El comprobante ha sido cancelado.", vbInformation, "Cancelación de CFDI")

            frmEditarComplementoPagos.Select()
            Me.Dispose()

        Else

            'muestra el error
            'Leemos el archivo ini generado por la dll para mostrar el detalle del error

            Dim intResp As MsgBoxResult
            Dim objINI As New Archivos_INI(strPath_ArchivoIni)
            Dim cad_Errores1, cad_Errores2 As String
            Dim cad_Errores_Mostrar As String

            ' Error details come from the Parametros section; missing keys give empty strings,
            ' leaving only the fixed first line of the message.
            cad_Errores1 = objINI.GetString("Parametros", "ErrorCad", "")
            cad_Errores2 = objINI.GetString("Parametros", "ErrorExt", "")

            cad_Errores_Mostrar = "El comprobante no pudo cancelarse." & vbCrLf & cad_Errores1 & vbCrLf & cad_Errores2

            MsgBox(cad_Errores_Mostrar, vbCritical, "Error al cancelar comprobante")

            intResp = MsgBox("¿Quiere intentar la cancelación con el PAC de respaldo?", vbYesNo + vbQuestion, "Intantar cancelar con Comercio Digital")

            If intResp = vbYes Then
                ' The backup attempt runs while the wait cursor is still set; it is reset once
                ' control returns here.
                Cancela_PAC_Respaldo()
            End If

        End If

        Cursor.Current = Cursors.Default


    End Sub
    Private Sub Cancela_PAC_Respaldo()

        Dim obj_dll As New DLL_Integradora

        Dim obj_N_Empresa As New N_Emisor
        Dim Empresa = obj_N_Empresa.Cargar()
        ' Uses a separate ini file, from which its own errors are read back.
        Dim strPath_ArchivoIni As String = Empresa.Path_Comprobantes_Timbrados & "\CancelarFactura.ini"

        'Procedimiento de cancelación del comprobante en el Pac de Comercio Digital.

        Dim strMotivo As String
        strMotivo = Get_Motivo()
        Dim cad_Total As String = CDec(txtTotal.Text).ToString

        'llena el archivo ini a enviar a la dll
        Dim cad_DatosCancelacion As String
        ' Besides the UUIDs and the reason code, the backup request carries the client RFC, the
        ' total and the literal "P".
        cad_DatosCancelacion = obj_dll.armar_String_ArchivoIni_CancelaPAC_SECUNDARIO(txtRFCCliente.Text, cad_Total, "P", txtUUID.Text, strMotivo, txtUUID_Sustitucion.Text)
        'graba el archivo ini a enviar para cancelar el comprobante
        obj_dll.Grabar_Archivo_Ini(cad_DatosCancelacion, strPath_ArchivoIni)

        Dim blnCancelo As Boolean = obj_dll.CancelarFactura(strPath_ArchivoIni)


        ' Same success steps as btAceptar: mark the record CANCELADO, recalculate the invoice
        ' balances, then close.
        If blnCancelo = True Then

            'Actualizar el estatus del REP a cancelado
            'Actualizar el saldo de las facturas relacionadas

            Dim obj_N_Complementos As New N_ComplementosPagos
            Dim obj_Complemento As Complemento_Pago = obj_N_Complementos.Cargar(Id_REP)
            obj_Complemento.Status = "CANCELADO"
            obj_N_Complementos.Actualizar(obj_Complemento)

            ActualizarSaldosFacturas()

            MsgBox("El comprobante ha sido cancelado.", vbInformation, "Cancelación de CFDI")

            frmEditarComplementoPagos.Select()

            Me.Dispose()
        Else
            'leemos el archivo ini generado por la dll para mostrar el detalle del error

            Dim objINI As New Archivos_INI(strPath_ArchivoIni)
            Dim cad_Errores1, cad_Errores2 As String
            Dim cad_Errores_Mostrar As String

            cad_Errores1 = objINI.GetString("Parametros", "ErrorCad", "")
            cad_Errores2 = objINI.GetString("Parametros", "ErrorExt", "")
            cad_Errores_Mostrar = "El comprobante no pudo cancelarse." & vbCrLf & cad_Errores1 & vbCrLf & cad_Errores2

            MsgBox(cad_Errores_Mostrar, vbCritical, "Error al cancelar comprobante")

        End If


    End Sub

    Private Sub ActualizarSaldosFacturas()

        Dim obj_Complementos As New N_ComplementosPagos
        ' Each detail line of this record names one invoice, and ActualizarSaldoFactura is called
        ' once per line. An empty list changes nothing, and an invoice listed twice is
        ' recalculated twice.
        Dim Complementos_Det As List(Of ComplementoPago_Detalles)
        Complementos_Det = obj_Complementos.Get_Lista_Detalles(Id_REP)

        Dim objGestionSaldosCFDI As New N_GestionSaldosCFDI
        For Each Item As ComplementoPago_Detalles In Complementos_Det
            objGestionSaldosCFDI.ActualizarSaldoFactura(Item.Id_Factura)
        Next

    End Sub

    Private Function Get_Motivo() As String
        ' Each check overwrites the previous one, so if several buttons were checked, the last one
        ' tested wins. An empty string is returned when none is checked, which SePuedeCancelarREP
        ' prevents before either cancel path calls this.
        Dim Motivo As String = ""

        If rb_01.Checked = True Then
            Motivo = "01"
        End If

        If rb_02.Checked = True Then
            Motivo = "02"
        End If

        If rb_03.Checked = True Then
            Motivo = "03"
        End If

        If rb_04.Checked = True Then
            Motivo = "04"
        End If

        Return Motivo
    End Function

End Class
