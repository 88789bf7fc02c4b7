' Cancels a credit note's CFDI through an external integration library, with a backup PAC as a
' fallback. On load, MostrarDatos fills the fields from the note found by Id_NC, its invoice and
' that invoice's client, so Id_NC must be set before the form is shown. The user can ask the SAT
' web service for the current status, choose a cancellation reason with the radio buttons or their
' caption labels, and accept. Accepting validates the choice, writes an INI request file and runs
' the cancellation. On success the note is saved as CANCELADO and the invoice balance is
' recalculated; on failure the errors are read back from the INI file and the backup PAC can be
' tried.
Imports Negocio
Imports Entidades
Public Class frmCancelarNotaCredito
    ''' <summary>
    ''' Key of the credit note. It is read on Load, and again after a successful cancellation to
    ''' reload the record.
    ''' </summary>
    Private _Id_NC As Integer

    Public Property Id_NC() As Integer
        Get
            Return _Id_NC
        End Get
        Set(ByVal value As Integer)
            _Id_NC = value
        End Set
    End Property

    ''' <summary>
    ''' Clears all four reason options, which makes Get_Motivo return an empty string.
    ''' </summary>
    Private Sub IniciarRadioButtoms()
        rb_01.Checked = False
        rb_02.Checked = False
        rb_03.Checked = False
        rb_04.Checked = False
    End Sub

    Private Sub frmCancelarNotaCredito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MostrarDatos()
    End Sub

    Private Sub btVerificarWS_SAT_Click(sender As Object, e As EventArgs) Handles btVerificarWS_SAT.Click

        Dim objEmisor As New N_Emisor
        Dim objE As Entidades.Emisor
        objE = objEmisor.Cargar
        Dim strEmisorRFC As String = objE.RFC
        Dim strStatus As String
        ' The total is shown in currency format, so it is turned back into a plain decimal string
        ' before sending. For example, "$1,234.50" becomes "1234.50".
        Dim strTotal As String = CDec(txtTotal.Text).ToString

        Dim objWS As New WebServiceSAT

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The call blocks the UI thread, so the wait cursor is set just before it and reset once
        ' the status fields are filled.
        strStatus = objWS.ValidaCFDI(strEmisorRFC, txtRFCCliente.Text, strTotal, txtUUID.Text)
        MostrarStatusSAT(strStatus)
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Expects a semicolon-separated reply with at least five fields, placed in order into estado,
    ''' estatus de cancelación, es cancelable, código de estatus and validación EFOS. For example,
    ''' "A;B;C;D;E" puts A in txtEstado and E in txtValidacionEFOS. Any extra fields are ignored.
    ''' </summary>
    Private Sub MostrarStatusSAT(strStatus As String)

        Dim strResult As String() = Split(strStatus, ";")
        Dim sValor As String
        For intIndice = 0 To 4
            sValor = strResult(intIndice)
            Select Case intIndice
                Case 0
                    txtEstado.Text = sValor
                Case 1
                    txtEstatusCancelacion.Text = sValor
                Case 2
                    txtEsCancelable.Text = sValor
                Case 3
                    txtCodigoStatus.Text = sValor
                Case 4
                    txtValidacionEFOS.Text = sValor
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Chains three lookups: the note by Id_NC, its invoice by Id_Factura, and the client by the
    ''' invoice's Id_Cliente. The client RFC shown here is what the SAT query and the backup
    ''' cancellation send.
    ''' </summary>
    Private Sub MostrarDatos()
        Dim objNC As New Negocio.N_NotasDeCredito
        Dim objF As New Negocio.N_Facturas
        Dim objCte As New N_Clientes, objCliente As Entidades.Clientes
        Dim ObjFactura As Entidades.Factura
        Dim objNotaCredito As Entidades.NotaDeCredito
        objNotaCredito = objNC.Cargar(Id_NC)
        ObjFactura = objF.Cargar(objNotaCredito.Id_Factura)
        objCliente = objCte.Cargar(ObjFactura.Id_Cliente)
        With objNotaCredito
            txtComprobante.Text = .Comprobante

            txtFolio.Text = .Folio.ToString
            ' Tag keeps the client key while Text shows the name.
            txtId_Cliente.Tag = objCliente.Id
            txtId_Cliente.Text = objCliente.Nombre
            txtRFCCliente.Text = objCliente.RFC
            txtSerie.Text = .Serie
            txtStatus.Text = .Status
            txtUUID.Text = .UUID
            txtFecha.Text = .Fecha
            txtFechaTimbrado.Text = .FechaTimbrado
            txtTotal.Text = .Total.ToString("c")
        End With
        ' Reasons 01 and 04 start disabled, together with the substitution UUID controls that
        ' AnalizarOpcion toggles for rb_01.
        rb_01.Enabled = False
        rb_04.Enabled = False
        Label9.Enabled = False
        Label12.Enabled = False
        btSelNCSustitucion.Enabled = False
        txtUUID_Sustitucion.Enabled = False
    End Sub

    Private Sub rb_01_CheckedChanged(sender As Object, e As EventArgs) Handles rb_01.CheckedChanged
        AnalizarOpcion()
    End Sub

    ''' <summary>
    ''' All four CheckedChanged handlers share this method, so the substitution controls are enabled
    ''' only while rb_01 is checked.
    ''' </summary>
    Private Sub AnalizarOpcion()
        If rb_01.Checked = True Then
            'Se debe seleccionar el comprobante de sustitucion
            HabilitarSeleccionDeNC(True)
        Else
            HabilitarSeleccionDeNC(False)
        End If
    End Sub

    Private Sub HabilitarSeleccionDeNC(blEstado As Boolean)
        Label8.Enabled = blEstado
        btSelNCSustitucion.Enabled = blEstado
        txtUUID_Sustitucion.Enabled = blEstado
        ' Turning the controls off also clears the substitution UUID and its tag. This stops a
        ' UUID chosen under reason 01 from being sent with another reason.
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
    ''' Clicking a caption label checks its radio button, which runs the same CheckedChanged path.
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
        btSelNCSustitucion.Enabled = blEstado
        txtUUID_Sustitucion.Enabled = blEstado
    End Sub

    ''' <summary>
    ''' Gate for btAceptar. It requires a reason, requires a substitution UUID for reason 01, and
    ''' then asks for confirmation. Any refusal returns False before any file is written.
    ''' </summary>
    Private Function SePuedeCancelarNC() As Boolean

        If rb_01.Checked = False And rb_02.Checked = False And rb_03.Checked = False And rb_04.Checked = False Then
            'No se ha seleccionado ninguna opcion
            MsgBox("Debe seleccionar el motivo de cancelación", MsgBoxStyle.Information, "Validación de Datos.")
            Return False
        End If

        If rb_01.Checked = True And txtUUID_Sustitucion.Text = "" Then
            'UUID de Sustitucion
            MsgBox("Debe seleccionar el comprobante de sustitución.", MsgBoxStyle.Information, "Validación de Datos.")
            Return False
        End If
        Dim intResp As Integer
        intResp = MsgBox("¿Confirma cancelar la nota de crédito actual?", vbQuestion + vbYesNo, "Confirmar Operación.")
        If intResp = vbNo Then
            Return False
        End If
        Return True
    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click

        If SePuedeCancelarNC() = False Then
            Exit Sub
        End If

        Dim objD As New Negocio.DLL_Integradora

        Dim strPath_Archivo_Ini As String
        Dim strContenidoIni As String

        Dim strMotivo As String
        Dim objEmisor As New N_Emisor
        Dim objE As Entidades.Emisor
        objE = objEmisor.Cargar

        ' The primary request goes to CancelarNotaCredito.ini in the emisor's
        ' Path_Comprobantes_Timbrados folder; the backup attempt uses CancelarFactura.ini in the
        ' same folder.
        strPath_Archivo_Ini = objE.Path_Comprobantes_Timbrados & "\CancelarNotaCredito.ini"
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '====== Cancelar con el PAC principal ============
        strMotivo = Get_Motivo()
        ' The substitution UUID is empty unless reason 01 is checked, because
        ' HabilitarSeleccionDeNC clears it for every other choice.
        strContenidoIni = objD.Armar_String_ArchivoIni_Cancelacion(txtUUID.Text, strMotivo, txtUUID_Sustitucion.Text)

        objD.Grabar_Archivo_Ini(strContenidoIni, strPath_Archivo_Ini)
        ' On True, the note is reloaded, set to CANCELADO and saved, and only then is the invoice
        ' balance recalculated.
        If objD.CancelarFactura(strPath_Archivo_Ini) Then
            Dim objNC As New Negocio.N_NotasDeCredito
            Dim objENC As Entidades.NotaDeCredito
            objENC = objNC.Cargar(Id_NC)
            objENC.Status = "CANCELADO"
            objNC.Actualizar(objENC, False)
            ActualizarSaldosFacturas()
            MsgBox("El comprobante ha sido cancelado.", MsgBoxStyle.Information, "Cancelación de CFDI")
            ' Brings the note editor's default instance forward and releases this form.
            frmEditarNotaDeCredito.Select()
            Me.Dispose()
        Else

            Dim hArchivo As Archivos_INI = New Archivos_INI(strPath_Archivo_Ini)
            ' On failure, the error texts are read back from the same INI path, under section
            ' Parametros with keys ErrorCad and ErrorExt. Each is empty when absent.
            Dim strErrrorCad = hArchivo.GetString("Parametros", "ErrorCad", "")
            Dim strErroExt = hArchivo.GetString("Parametros", "ErrorExt", "")
            Dim strMsg = "El comprobante no pudo cancelarse." + vbCrLf + strErrrorCad + vbCrLf + strErroExt
            MsgBox(strMsg, vbCritical, "Error al cancelar comprobante")
            Dim strResp = MsgBox("¿Quiere intentar la cancelación con el PAC de respaldo?", vbQuestion + vbYesNo, "Intantar cancelar con Comercio Digital")

            ' Only an explicit Yes tries the backup PAC, and the wait cursor stays set during that
            ' attempt.
            If strResp = vbYes Then
                'Cancelar con Comercio digital
                Cancela_PAC_Respaldo()
            End If
        End If


        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub




#Region "Cancelación con PAC de respaldo"

    ''' <summary>
    ''' Follows the same flow as the primary attempt, but the request also carries the client RFC,
    ''' the plain total and the literal "P". A failure here only shows the errors; no further
    ''' fallback follows.
    ''' </summary>
    Private Sub Cancela_PAC_Respaldo()
        Dim objD As New Negocio.DLL_Integradora
        Dim strPath_Archivo_Ini As String
        Dim strContenidoIni As String
        Dim strMotivo As String
        Dim objEmisor As New N_Emisor
        Dim objE As Entidades.Emisor
        Dim strTotal As String

        objE = objEmisor.Cargar

        strPath_Archivo_Ini = objE.Path_Comprobantes_Timbrados & "\CancelarFactura.ini"


        '====== Cancelar con COMERCIO DIGITAL ============
        strMotivo = Get_Motivo()
        strTotal = CDec(txtTotal.Text).ToString

        strContenidoIni = objD.armar_String_ArchivoIni_CancelaPAC_SECUNDARIO(txtRFCCliente.Text, strTotal, "P", txtUUID.Text, strMotivo, txtUUID_Sustitucion.Text)

        objD.Grabar_Archivo_Ini(strContenidoIni, strPath_Archivo_Ini)
        If objD.CancelarFactura(strPath_Archivo_Ini) Then
            Dim objNC As New Negocio.N_NotasDeCredito
            Dim objENC As Entidades.NotaDeCredito
            objENC = objNC.Cargar(Id_NC)
            objENC.Status = "CANCELADO"
            objNC.Actualizar(objENC, False)
            ActualizarSaldosFacturas()

            MsgBox("El comprobante ha sido cancelado.", MsgBoxStyle.Information, "Cancelación de CFDI")
            frmEditarNotaDeCredito.Select()
            Me.Dispose()
        Else

            Dim hArchivo As Archivos_INI = New Archivos_INI(strPath_Archivo_Ini)
            Dim strErrrorCad = hArchivo.GetString("Parametros", "ErrorCad", "")
            Dim strErroExt = hArchivo.GetString("Parametros", "ErrorExt", "")
            Dim strMsg = "El comprobante no pudo cancelarse." + vbCrLf + strErrrorCad + vbCrLf + strErroExt
            MsgBox(strMsg, vbCritical, "Error al cancelar comprobante")
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Reloads the note to get its Id_Factura and asks N_GestionSaldosCFDI to recompute that
    ''' invoice's balance. It is called only after the note has been saved as CANCELADO.
    ''' </summary>
    Private Sub ActualizarSaldosFacturas()

        Dim objGestionSaldosCFDI As New Negocio.N_GestionSaldosCFDI
        Dim objNotasDeCredito As New Negocio.N_NotasDeCredito
        Dim ObjENotasDeCredito As Entidades.NotaDeCredito
        ObjENotasDeCredito = objNotasDeCredito.Cargar(Id_NC)
        Dim intId_Factura As Integer

        intId_Factura = ObjENotasDeCredito.Id_Factura
        objGestionSaldosCFDI.ActualizarSaldoFactura(intId_Factura)

    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmEditarNotaDeCredito.Select()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Maps the checked option to its two-digit code. The checks run in order, so if several were
    ''' checked the last one would win. With none checked the result is an empty string, which
    ''' SePuedeCancelarNC rules out before any cancellation.
    ''' </summary>
    Private Function Get_Motivo() As String

        Dim strMotivo As String = ""
        If rb_01.Checked = True Then
            strMotivo = "01"
        End If
        If rb_02.Checked = True Then
            strMotivo = "02"
        End If
        If rb_03.Checked = True Then
            strMotivo = "03"
        End If
        If rb_04.Checked = True Then
            strMotivo = "04"
        End If

        Return strMotivo
    End Function

    Private Sub btSelNCSustitucion_Click(sender As Object, e As EventArgs) Handles btSelNCSustitucion.Click

    End Sub
End Class
