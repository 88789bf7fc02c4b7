Partial Public Class frmEditarFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads a catalog concept into the selection panel and keeps it in oConceptoDeVenta. The
    ''' catalog id is kept as text in the code box Tag, and quantity defaults to 1.
    ''' </summary>
    Private Sub MostrarConceptoSeleccionado(xId As Integer)
        Dim Neg_Concepto As New Negocio.N_Conceptos
        Dim c As Entidades.Conceptos = Neg_Concepto.Cargar(xId)
        oConceptoDeVenta = c
        txtConceptoSeleccionado_Codigo.Text = c.Codigo
        txtConceptoSeleccionado_Codigo.Tag = xId.ToString
        txtConceptoSeleccionado_Cantidad.Text = 1
        txtConceptoSeleccionado_Concepto.Text = c.Concepto
        ' The price box then holds a currency-formatted string under the current culture, not a
        ' plain number.
        txtConceptoSeleccionado_PrecioUnitario.Text = c.PrecioSinImpuestos.ToString("c")
        txtConceptoSeleccionado_ObjetoImponible.Text = c.ObjetoImp
    End Sub

    ''' <summary>
    ''' The search form is modal, so gId_Seleccionado is read only after it closes. Zero or less
    ''' counts as no choice and clears both currency and exchange rate.
    ''' </summary>
    Private Sub btSelMoneda_Click(sender As Object, e As EventArgs) Handles btSelMoneda.Click
        With New Negocio.N_Monedas
            frmBuscador.FormularioSeleccionado = Me
            frmBuscador.Grilla.DataSource = .Listar()
            frmBuscador.ShowDialog()
        End With
        If gId_Seleccionado > 0 Then
            MostrarMoneda(gId_Seleccionado)
        Else
            txtMoneda.Tag = ""
            txtMoneda.Text = ""
            txtCotizacion.Text = ""
            txtCotizacion.Tag = ""
        End If

        ' Runs in both branches, so a cleared currency is read back as well.
        LeerDatosCabeceraFactura()
    End Sub

    Private Sub MostrarMoneda(xid_moneda As Integer)

        With New Negocio.N_Monedas
            Dim m As Entidades.Moneda = .Cargar(xid_moneda)

            txtMoneda.Text = m.Codigo
            ' The exchange rate is shown in currency format as well.
            txtCotizacion.Text = m.Cotizacion.ToString("c")
        End With
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' The list form is selected before this form is disposed. Nothing on Me may be used after
        ' Dispose.
        frmFacturas.Select()
        Me.Dispose()
    End Sub

    Private Sub btQuitar_a_Factura_Click(sender As Object, e As EventArgs) Handles btQuitar_a_Factura.Click
        If GrillaFactura.Rows.Count = 0 Then
            Exit Sub
        End If

        ' A selection whose first cell is not numeric is ignored without a message.
        If IsNumeric(GrillaFactura.SelectedCells(0).Value) Then
            Dim id_renglon As Integer = GrillaFactura.SelectedCells(0).Value
            ' Stamping is turned off before the confirmation, so even answering No requires a new
            ' save before stamping.
            btTimbrar.Enabled = False
            If MsgBox("¿Confirma borrar el concepto seleccionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar operación.") = MsgBoxResult.Yes Then
                ' A positive id is a stored row, deleted in the database and then reloaded into
                ' the grid. Zero or less is a row only on screen, removed from the grid alone.
                If id_renglon > 0 Then
                    Dim nfc As New Negocio.N_Factura_Conceptos
                    If nfc.Eliminar(id_renglon) = True Then
                        MostrarGrillaConFacturaDetalles()
                        TotalizarFactura()
                    End If
                Else
                    'el registro no está grabado, puedo simplemente quitarlo de pantalla
                    Dim idx As Integer = GrillaFactura.CurrentRow.Index
                    GrillaFactura.Rows.Remove(GrillaFactura.Rows(idx))
                    TotalizarFactura()
                End If
            End If
        End If
    End Sub

    Private Sub btTimbrar_Click(sender As Object, e As EventArgs) Handles btTimbrar.Click
        'Verificar que el comprobante no tenga conceptos inactivos
        If SePuedenGrabarLosCambios() = False Then Exit Sub

        'preguntar por confirmación
        If MsgBox("¿Confirma timbrar la Nota de Venta?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar timbrado de factura.") = MsgBoxResult.No Then
            Exit Sub
        End If

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Dim n As New Negocio.DLL_Integradora
        ' Order matters. The folio advances only after a successful stamp, the entity is then
        ' reloaded so the header shows what stamping stored, and the tax summary is built on that
        ' reloaded record.
        If n.TimbrarFactura(oEntidad.Id) Then
            btTimbrar.Enabled = False

            Dim oNegFolio As New Negocio.N_Folios
            oNegFolio.ActualizarFolioFactura()
            oEntidad = oNegocio.Cargar(Me.Id_Entidad)

            Dim NegResumenImpuestos As New Negocio.N_Fact_ResumenImpuestos
            Dim ok As Boolean = NegResumenImpuestos.Hacer_ResumenImpuestos(oEntidad.Id)
            MostrarDatosCabeceraFactura()

            ' The cursor is reset on both outcomes before any message box is shown.
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

            'hago visible el botón de imprimir
            btImprimir.Enabled = True


            MsgBox("Comprobante timbrado.", MsgBoxStyle.Information, gNombrePrograma)
        Else
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            MsgBox("Error al timbrar el comprobante", MsgBoxStyle.Critical, gNombrePrograma)
        End If
    End Sub

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If SePuedenGrabarLosCambios() = False Then
            Exit Sub
        End If
        If MsgBox("¿Confirma grabar los cambios realizados?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar actualización.") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The header is read just before Grabar so that what is on screen is what gets saved.
        LeerDatosCabeceraFactura()

        If Grabar() Then
            ' Stamping, relating, printing and PDF are enabled only while there is no UUID. A
            ' stamped document keeps its current button state after saving.
            If Trim(txtUUID.Text) = "" Then
                btTimbrar.Enabled = True
                btRelacionar.Enabled = True

                btImprimir.Enabled = True
                btPDF.Enabled = True
            End If
            MsgBox("Datos actualizados", MsgBoxStyle.Information, gNombrePrograma)
        Else
            MsgBox("Se ha producido un error al grabar en base de datos", MsgBoxStyle.Critical, gNombrePrograma)
            ' A failed save leaves stamping off.
            btTimbrar.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The discount is an amount, not a percent. It must be above zero and below the line subtotal.
    ''' With a subtotal of 100, an entry of 100 is rejected and 99.99 is accepted.
    ''' </summary>
    Private Sub btDescuento_Click(sender As Object, e As EventArgs) Handles btDescuento.Click
        'Primer validación
        If Trim(txtConceptoSeleccionado_SubTotal1.Text) = "" Then Exit Sub
        ' A zero subtotal exits before the prompt, so no discount can be entered on an empty line.
        If CDec(txtConceptoSeleccionado_SubTotal1.Text) = 0 Then Exit Sub
        Dim tmpCantidad As Decimal = txtConceptoSeleccionado_SubTotal1.Text
        ' Cancelling the prompt returns an empty string, which fails IsNumeric and shows the
        ' invalid-number message.
        Dim x As String = InputBox("Ingrese el descuento que desea efectuar.", "Aplicar descuento a concepto", 0)

        'Segunda validación
        If Not IsNumeric(x) Then
            MsgBox("El descuento ingresado no es un número válido.", MsgBoxStyle.Information, "Validación de datos.")
            txtConceptoSeleccionado_Descuento.Text = ""

        ElseIf CDec(x) = 0 Then
            txtConceptoSeleccionado_Descuento.Text = ""
        ElseIf CDec(x) < 0 Then
            MsgBox("El importe del descuento debe ser maoyr que cero", MsgBoxStyle.Information, "Validación de datos.")
            txtConceptoSeleccionado_Descuento.Text = ""
        ElseIf CDec(x) >= tmpCantidad Then
            MsgBox("El importe del descuento no puede superar al total del concepto.", MsgBoxStyle.Information, "Validación de datos.")
            txtConceptoSeleccionado_Descuento.Text = ""
        Else
            'El descuento es mayor que cero
            txtConceptoSeleccionado_Descuento.Text = CDec(x).ToString("c")
            TotalizarConceptoSeleccionado()
        End If
    End Sub

    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        ' The entity is reloaded after the modal dialog closes so the header shows whatever
        ' cancellation stored.
        frmCancelarFactura.Id_Factura = Me.oEntidad.Id
        frmCancelarFactura.ShowDialog()
        Me.Refresh()
        oEntidad = Me.oNegocio.Cargar(Me.Id_Entidad)
        MostrarDatosCabeceraFactura()
    End Sub

    Private Sub btVer_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ' Only the text "factura" (trimmed, any case) opens the invoice report. Any other value
        ' opens the sales note report.
        If Trim(Me.txtComprobante.Text.ToLower) = "factura" Then
            frmVerFactura.Id_Factura = Me.Id_Entidad
            frmVerFactura.ExportarPDF = False
            frmVerFactura.ShowDialog()
        Else
            frmVerNotaDeVenta.Id_Factura = Me.Id_Entidad
            frmVerNotaDeVenta.ExportarPDF = False
            frmVerNotaDeVenta.ShowDialog()
        End If
    End Sub

#Region "Copiar Factura XML y PDF a carpeta deseada"

    Private Sub btSelFolder_Click(sender As Object, e As EventArgs) Handles btSelFolder.Click
        'Seleccionar la carpeta donde quiere copiarse el comprobante XML y PDF
        Me.FolderBrowserDialog1.Description = "Seleccione la carpeta donde quiera copiar el archivo XML y PDF del comprobante."

        'Si el usuario oprime OK en el cuadro de diálogo
        If (Me.FolderBrowserDialog1.ShowDialog() = DialogResult.OK) Then
            'Escribimos en el lugar donde hemos indicado cual esla ruta elegida            
            Me.txtFolder.Text = (Me.FolderBrowserDialog1.SelectedPath)
        End If
    End Sub

    Private Function SePuedeEnviarCorreo() As Boolean
        If Trim(Me.txtEmail.Text) = "" Then
            MessageBox.Show("Debe ingresar una dirección de email válida.", "Validación de datos.", MessageBoxButtons.OK)
            Me.txtEmail.Focus()
            Return False
        End If

        Dim oEmail As New clsEmail
        Dim tmp As String = Me.txtEmail.Text
        tmp = Replace(tmp, ";", ",")

        Dim arEmails() As String = tmp.Split(",")
        For Each s As String In arEmails
            If Not (oEmail.EsMailValido(Trim(s))) Then
                MessageBox.Show(s & " no es una dirección de email válida.", "Validación de datos.", MessageBoxButtons.OK)
                Return False
            End If
        Next

        Dim mensaje As String
        ' With no UUID the document is worded as a sales note, otherwise as an invoice.
        If Trim(txtUUID.Text) = "" Then
            mensaje = "¿Confirma enviar la Nota de Venta " & Me.txtSerie.Text & Me.txtFolio.Text & "?"
        Else
            mensaje = "¿Confirma enviar la factura " & Me.txtSerie.Text & Me.txtFolio.Text & "?"
        End If

        If MsgBox(mensaje, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar Operación") = MsgBoxResult.No Then
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Files are written to the temp folder as Factura plus serie plus folio. Serie "A" and folio
    ''' "15" give FacturaA15.PDF and FacturaA15.XML. The mail is sent only when both files exist.
    ''' </summary>
    Private Function EnviarFactura() As Boolean
        'Esta función solo puede usarse si la nota de venta está timbrada.
        Try
            Dim blnFinal As Boolean = False

            ' GetTempPath already ends with a separator, so the file name is appended directly.
            Dim strPath_PDF As String = System.IO.Path.GetTempPath & "Factura" & txtSerie.Text & txtFolio.Text & ".PDF"
            Dim strPath_XML As String = System.IO.Path.GetTempPath & "Factura" & txtSerie.Text & txtFolio.Text & ".XML"

            'si existe el archivo PDF, lo borro antes de crearlo
            If System.IO.File.Exists(strPath_PDF) = True Then System.IO.File.Delete(strPath_PDF)
            Dim blnExistePDFok As Boolean
            ' A separate export-mode instance with notifications off is used and disposed after it
            ' closes.
            With New frmVerFactura
                .Id_Factura = Me.Id_Entidad
                .ExportarPDF = True
                .MostrarNotificaciones = False
                .PathArchivoPDF = strPath_PDF
                .ShowDialog()
                .Dispose()
            End With
            If System.IO.File.Exists(strPath_PDF) = True Then
                blnExistePDFok = True
            End If

            Dim blnExisteXMLok As Boolean
            'si existe el archivo XML, lo borro antes de exportar el mismo
            If System.IO.File.Exists(strPath_XML) = True Then
                System.IO.File.Delete(strPath_XML)
            End If
            With New Negocio.N_Facturas
                blnExisteXMLok = .Sacar_XML_Timbrado_De_BaseDeDatos(strPath_XML, Me.Id_Entidad)
            End With

            If blnExistePDFok = False And blnExisteXMLok = False Then
                MessageBox.Show("Hubo un error al procesar los archivos PDF y XML de la factura.", "No pudo enviarse el correo", MessageBoxButtons.OK)
                blnFinal = False
            End If

            If blnExistePDFok = False And blnExisteXMLok = True Then
                MessageBox.Show("Hubo un error al procesar el archivo PDF de la factura.", "No pudo enviarse el correo", MessageBoxButtons.OK)
                blnFinal = False
            End If

            If blnExistePDFok = True And blnExisteXMLok = False Then
                MessageBox.Show("Hubo un error al procesar el archivo XML de la factura.", "No pudo enviarse el correo", MessageBoxButtons.OK)
                blnFinal = False
            End If

            If blnExistePDFok = True And blnExisteXMLok = True Then
                Dim resultado As Boolean
                With New clsEmail
                    Dim strDestinatarios As String = Me.txtEmail.Text
                    Dim strAsunto As String = "Servicio de envío de factura electrónica "
                    Dim strMensaje As String = "Adjunto se envían los archivos correspondientes a la factura electrónica " & Me.txtSerie.Text & Me.txtFolio.Text
                    resultado = .EnviarCorreo(strDestinatarios, strAsunto, strMensaje, strPath_PDF, strPath_XML)
                End With
                If resultado = True Then
                    blnFinal = True
                Else
                    MessageBox.Show("Hubo un error al enviar el correo a la cuenta " & Me.txtEmail.Text & ".", "Correo NO enviado", MessageBoxButtons.OK)
                    blnFinal = False
                End If
            End If

            Return blnFinal

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' A sales note has no stamped XML, so only the PDF is attached and an empty string is passed
    ''' for the XML. The body states that the file is not a fiscal document.
    ''' </summary>
    Private Function EnviarNotaDeVenta() As Boolean
        Dim BlnFinal As Boolean = False

        Dim strPath_PDF As String = System.IO.Path.GetTempPath & "\NotaDeVenta" & Me.txtSerie.Text & Me.txtFolio.Text & ".PDF"
        Dim bln_PDF As Boolean = False

        'si existe el archivo PDF, lo borro antes de crearlo
        If System.IO.File.Exists(strPath_PDF) = True Then
            System.IO.File.Delete(strPath_PDF)
        End If

        frmVerNotaDeVenta.Id_Factura = Me.Id_Entidad
        frmVerNotaDeVenta.ExportarPDF = True
        frmVerNotaDeVenta.MostrarNotificaciones = False
        frmVerNotaDeVenta.PathArchivoPDF = strPath_PDF

        frmVerNotaDeVenta.ShowDialog()

        If System.IO.File.Exists(strPath_PDF) = True Then
            bln_PDF = True
        End If

        If bln_PDF = False Then
            MessageBox.Show("Hubo un error al procesar el archivo PDF de la factura.", "No pudo enviarse el correo", MessageBoxButtons.OK)
            BlnFinal = False
        End If

        If bln_PDF = True Then
            Dim resultado As Boolean
            With New clsEmail
                Dim strDestinatarios As String = Me.txtEmail.Text
                Dim strAsunto As String = "Servicio de envío de Nota de Venta. "
                Dim strMensaje As String = "Adjunto se envía la Nota de Venta " & Me.txtSerie.Text & Me.txtFolio.Text & ". El archivo adjunto no es un documento fiscal válido."
                resultado = .EnviarCorreo(strDestinatarios, strAsunto, strMensaje, strPath_PDF, "")
            End With
            If resultado = True Then
                BlnFinal = True
            Else
                MessageBox.Show("Hubo un error al enviar el correo a la cuenta " & Me.txtEmail.Text & ".", "Correo NO enviado", MessageBoxButtons.OK)
                BlnFinal = False
            End If
        End If

        Return BlnFinal
    End Function

    Private Sub btEmail_Click(sender As Object, e As EventArgs) Handles btEmail.Click
        If SePuedeEnviarCorreo() = False Then
            Exit Sub
        End If

        ' A UUID is present only after stamping, so it decides between sending invoice files and
        ' sending the sales note PDF.
        If Trim(txtUUID.Text) <> "" Then
            'Es una factura timbrada con UUID
            If EnviarFactura() = True Then
                MessageBox.Show("La factura se ha enviado al correo " & Me.txtEmail.Text & ".", "Correo enviado", MessageBoxButtons.OK)
            End If
        Else
            'Es una Nota de Venta sin UUID
            If EnviarNotaDeVenta() = True Then
                MessageBox.Show("La Nota de Venta se ha enviado al correo " & Me.txtEmail.Text & ".", "Correo enviado", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    Private Sub btCopyFiles_Click(sender As Object, e As EventArgs) Handles btCopyFiles.Click
        ' The same UUID rule chooses between copying PDF and XML and copying the PDF only.
        If Trim(txtUUID.Text) <> "" Then
            'Es una factura timbrada con UUID
            If CopiarFactura() Then
                MsgBox("El archivo XML y PDF del comprobante se han copiado a la carpeta " & Me.txtFolder.Text, vbInformation, "Archivo XML y PDF copiados.")
            End If
        Else
            'Es una Nota de Venta sin UUID
            If CopiarNotaDeVenta() Then
                MsgBox("El archivo PDF de la nota de venta se ha copiado a la carpeta " & Me.txtFolder.Text, vbInformation, "Archivo PDF copiado.")
            End If
        End If

    End Sub

    Private Function CopiarNotaDeVenta() As Boolean
        Dim bln As Boolean = False

        ' Exit Function returns the default False, so a blank folder fails without a message.
        If Trim(Me.txtFolder.Text) = "" Then Exit Function

        Dim strNombreNotaPDF As String = Me.txtFolder.Text & "\NotaDeVenta" & Me.txtSerie.Text & Me.txtFolio.Text & ".PDF"

        If System.IO.File.Exists(strNombreNotaPDF) = True Then
            System.IO.File.Delete(strNombreNotaPDF)
        End If

        frmVerNotaDeVenta.Id_Factura = Me.Id_Entidad
        frmVerNotaDeVenta.ExportarPDF = True
        frmVerNotaDeVenta.MostrarNotificaciones = False
        frmVerNotaDeVenta.PathArchivoPDF = strNombreNotaPDF
        frmVerNotaDeVenta.ShowDialog()

        If System.IO.File.Exists(strNombreNotaPDF) Then
            bln = True
        End If

        Return bln
    End Function

    Private Function CopiarFactura() As Boolean
        Dim blnExistePDF As Boolean = False
        Dim blnExisteXML As Boolean = False
        Dim blnfinal As Boolean = False


        ' With a blank folder both flags stay False, which shows the message that neither file was
        ' copied.
        If Trim(Me.txtFolder.Text) <> "" Then

            Dim strNombreNotaPDF As String = Me.txtFolder.Text & "\Factura" & Me.txtSerie.Text & Me.txtFolio.Text & ".PDF"

            If System.IO.File.Exists(strNombreNotaPDF) = True Then
                System.IO.File.Delete(strNombreNotaPDF)
            End If

            frmVerFactura.Id_Factura = Me.Id_Entidad
            frmVerFactura.ExportarPDF = True
            frmVerFactura.MostrarNotificaciones = False
            frmVerFactura.PathArchivoPDF = strNombreNotaPDF
            frmVerFactura.ShowDialog()

            If System.IO.File.Exists(strNombreNotaPDF) Then
                blnExistePDF = True
            End If

            Dim strNombreNotaXML As String = Me.txtFolder.Text & "\Factura" & Me.txtSerie.Text & Me.txtFolio.Text & ".XML"

            If System.IO.File.Exists(strNombreNotaXML) Then System.IO.File.Delete(strNombreNotaXML)

            'Copiar el XML del comprobante solo si el mismo está timbrado
            Dim NegFact As New Negocio.N_Facturas
            blnExisteXML = NegFact.Sacar_XML_Timbrado_De_BaseDeDatos(strNombreNotaXML, Me.Id_Entidad)
        End If

        'agregué este mensaje de error en cada caso para que resulte claro para el usuario
        'lo que pasó y poder identificar un ERROR en el programa
        If blnExistePDF = False And blnExisteXML = False Then
            MsgBox("No se pudo copiar el archivo PDF ni el archivo XML del comprobante", MsgBoxStyle.Critical, "Error al copiar archivos PDF y XML")
            blnfinal = False
        End If

        If blnExistePDF = False And blnExisteXML = True Then
            MsgBox("No se pudo copiar el archivo PDF del comprobante", MsgBoxStyle.Critical, "Error al copiar archivo PDF.")
            blnfinal = False
        End If

        If blnExistePDF = True And blnExisteXML = False Then
            MsgBox("No se pudo copiar el archivo XML del comprobante", MsgBoxStyle.Critical, "Error al copiar archivo XML.")
            blnfinal = False
        End If

        If blnExistePDF = True And blnExisteXML = True Then
            blnfinal = True
        End If

        Return blnfinal
    End Function

    Private Sub btRelacionar_Click(sender As Object, e As EventArgs) Handles btRelacionar.Click
        ' An Id_Entidad of zero means the document has not been saved yet, so there is no record
        ' to relate.
        If Me.Id_Entidad = 0 Then
            MsgBox("Debe grabar la nota de venta antes de relacionar el comprobante con otros CFDI.", MsgBoxStyle.Information, "Validación de datos.")
        Else
            frmFacturas_Relaciones.Id_Factura = Me.Id_Entidad
            frmFacturas_Relaciones.ShowDialog()
        End If
    End Sub

    Private Sub btRecuperarAcuseCancelacion_Click(sender As Object, e As EventArgs) Handles btRecuperarAcuseCancelacion.Click
        Dim Neg_Emisor As New Negocio.N_Emisor
        Dim reg_Emisor As Entidades.Emisor = Neg_Emisor.Cargar

        ' This local oNegocio hides the form field of the same name within this method.
        Dim oNegocio As New Negocio.DLL_Integradora

        Dim ok As Boolean = oNegocio.ECODEX_RecuperarAcuseCancelacion(reg_Emisor.RFC, txtUUID.Text)

        If ok = False Then

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Editing a line means taking it off the document and loading its values back into the
    ''' selection panel to be added again. The grid cells are read by fixed position (0 id, 2 code,
    ''' 7 concept, 9 unit price, 10 quantity, 12 discount), so reordering grid columns breaks this
    ''' method.
    ''' </summary>
    Private Sub btEditarConcepto_Click(sender As Object, e As EventArgs) Handles btEditarConcepto.Click
        If GrillaFactura.Rows.Count = 0 Then
            Exit Sub
        End If

        If GrillaFactura.SelectedRows.Count = 0 Then Exit Sub

        ' Stamping stays off until the document is saved again, because btAceptar re-enables it
        ' only after a successful save of an unstamped document.
        btTimbrar.Enabled = False
        ' All values are captured before the row is removed, because removal or reloading the grid
        ' takes the row away.
        Dim id_renglon As Integer = CInt(GrillaFactura.SelectedCells(0).Value)
        Dim strCodigo As String = CStr(GrillaFactura.SelectedCells(2).Value)
        Dim strConcepto As String = CStr(GrillaFactura.SelectedCells(7).Value)
        Dim decCantidad As Decimal = CDec(GrillaFactura.SelectedCells(10).Value)
        Dim decPrecioUnit As Decimal = CDec(GrillaFactura.SelectedCells(9).Value)
        Dim decDescuento As Decimal = CDec(GrillaFactura.SelectedCells(12).Value)


        If id_renglon > 0 Then
            Dim nfc As New Negocio.N_Factura_Conceptos
            If nfc.Eliminar(id_renglon) = True Then
                MostrarGrillaConFacturaDetalles()
                TotalizarFactura()
            End If
        Else
            'el registro no está grabado, puedo simplemente quitarlo de pantalla
            Dim idx As Integer = GrillaFactura.CurrentRow.Index
            GrillaFactura.Rows.Remove(GrillaFactura.Rows(idx))
            TotalizarFactura()
        End If

        Dim ncc As New Negocio.N_Conceptos
        Dim entCon As Entidades.Conceptos = ncc.CargarPorcodigo(strCodigo)

        ' MostrarConceptoSeleccionado resets quantity to 1 and price to the catalog price, so the
        ' row's own values must be written after this call and not before.
        Me.MostrarConceptoSeleccionado(entCon.Id)
        Me.txtConceptoSeleccionado_Concepto.Text = strConcepto
        Me.txtConceptoSeleccionado_PrecioUnitario.Text = decPrecioUnit
        Me.txtConceptoSeleccionado_Descuento.Text = decDescuento
        Me.txtConceptoSeleccionado_Cantidad.Text = decCantidad

        ' Recomputes the line subtotal from the restored quantity, price and discount.
        Me.TotalizarConceptoSeleccionado()
    End Sub

    Private Sub btPDF_Click(sender As Object, e As EventArgs) Handles btPDF.Click
        'Crea un archivo PDF y lo deja en la carpeta definida desde “Configuraciones/Emisor”. Esto sucede para facturas timbradas y no timbradas

        Try
            'Creo un archivo PDF de la nota de venta
            Dim oNegEmisor As New Negocio.N_Emisor
            Dim oEntEmisor As Entidades.Emisor = oNegEmisor.Cargar
            Dim strNombre As String = ""

            ' The file prefix depends on the UUID, but the folder always comes from the issuer
            ' settings. Serie and folio are trimmed here, unlike in the other file names.
            If Trim(Me.txtUUID.Text) = "" Then
                'Es una nota de venta
                strNombre = oEntEmisor.Path_Comprobantes_Timbrados & "\NOTA_DE_VENTA_" & Me.txtSerie.Text.Trim & Me.txtFolio.Text.Trim & ".PDF"
            Else
                strNombre = oEntEmisor.Path_Comprobantes_Timbrados & "\FACTURA_" & Me.txtSerie.Text.Trim & Me.txtFolio.Text.Trim & ".PDF"
            End If
            ' An existing file with the same name is removed before export.
            If System.IO.File.Exists(strNombre) = True Then
                System.IO.File.Delete(strNombre)
            End If
            frmVerFactura.Id_Factura = Me.Id_Entidad
            frmVerFactura.ExportarPDF = True
            frmVerFactura.MostrarNotificaciones = False
            frmVerFactura.PathArchivoPDF = strNombre
            frmVerFactura.ShowDialog()
            frmVerFactura.Dispose()
            MessageBox.Show("Archivo " & strNombre & " creado con éxito", "Exportación a PDF", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al exportar documento a formato PDF", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
