Partial Public Class frmEditarNotaDeCredito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key of the credit note used for printing, stamping, copying, emailing and cancelling; it
    ''' must be set before the form is used.
    ''' </summary>
    Public Property Id_NotaCredito As Integer

    ''' <summary>
    ''' Columns are looked up by name, so renaming a grid column makes this throw at runtime. Rates,
    ''' bases and tax flags stay in the grid, only hidden.
    ''' </summary>
    Private Sub FormatoGrilla()
        With GrillaNC
            .Columns("Id").Visible = False
            .Columns("Id_NotaDeCredito").Visible = False
            .Columns("NoIdentificacion").Visible = False
            .Columns("ObjImponible").Visible = False
            .Columns("IVA_Trasladado").Visible = False
            .Columns("IVA_Retenido").Visible = False
            .Columns("ISR_Retenido").Visible = False
            .Columns("Tasa_IVA_Trasladado").Visible = False
            .Columns("Tasa_IVA_Retenido").Visible = False
            .Columns("Tasa_ISR_Retenido").Visible = False
            .Columns("Base_IVA_Trasladado").Visible = False
            .Columns("Base_IVA_Retenido").Visible = False
            .Columns("Base_ISR_Retenido").Visible = False
            .Columns("Traslada_IVA").Visible = False
            .Columns("Retiene_IVA").Visible = False
            .Columns("Retiene_ISR").Visible = False
            .Columns("IVA_Exento").Visible = False

            .Columns("Codigo").Width = 50
            .Columns("NoIdentificacion").Width = 60
            .Columns("ClaveProdServ").Width = 60
            .Columns("ClaveUnidad").Width = 50
            .Columns("UnidadMedida").Width = 80
            .Columns("Concepto").Width = 150
            .Columns("PrecioUnitario").Width = 80
            .Columns("Cantidad").Width = 40
            .Columns("SubTotal1").Width = 80
            .Columns("Descuento").Width = 80
            .Columns("SubTotalFinal").Width = 90
            .Columns("IVA_Trasladado").Width = 80
            .Columns("IVA_Retenido").Width = 80
            .Columns("ISR_Retenido").Width = 80
            .Columns("TotalFinal").Width = 80

            ' "C2" shows the current culture's currency symbol with two decimals.
            .Columns("PrecioUnitario").DefaultCellStyle.Format = "C2"
            .Columns("SubTotal1").DefaultCellStyle.Format = "C2"
            .Columns("Descuento").DefaultCellStyle.Format = "C2"
            .Columns("SubTotalFinal").DefaultCellStyle.Format = "C2"
            .Columns("IVA_Trasladado").DefaultCellStyle.Format = "C2"
            .Columns("IVA_Retenido").DefaultCellStyle.Format = "C2"
            .Columns("TotalFinal").DefaultCellStyle.Format = "C2"

            .Columns("PrecioUnitario").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("SubTotal1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Descuento").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("SubTotalFinal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("IVA_Trasladado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("IVA_Retenido").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("TotalFinal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("NoIdentificacion").HeaderText = "Nº Ident."
            .Columns("ClaveProdServ").HeaderText = "Prod/Serv."
            .Columns("ClaveUnidad").HeaderText = "Unidad"
            .Columns("UnidadMedida").HeaderText = "Medida"
            .Columns("PrecioUnitario").HeaderText = "Precio"
            .Columns("Cantidad").HeaderText = "Cant."
            .Columns("SubTotal1").HeaderText = "Sub T.1"
            .Columns("Descuento").HeaderText = "Desc."
            .Columns("SubTotalFinal").HeaderText = "Sub T. Final"
            .Columns("TotalFinal").HeaderText = "T. Final"

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub

    ''' <summary>
    ''' Copies the form into oEntidad; the Id comes from Id_NotaCredito, not from any box.
    ''' </summary>
    Private Sub LeerEntidad()
        With oEntidad
            .Id = Id_NotaCredito
            ' These boxes keep the key value in Tag and show a label in Text; Int fails if the Tag
            ' is not numeric.
            .Id_Factura = Int(txtId_Factura.Tag)
            .Tipo_Relacion = txtTipoRelacion.Tag
            .Fecha = dtFecha.Value()
            .Comprobante = "NOTA DE CREDITO"
            ' Every read marks the note as unstamped and resets Descuento, Pagado, Saldo and
            ' Notas, whatever the stamp fields below contain.
            .Status = "SIN TIMBRAR"
            .Serie = txtSerie.Text
            .Folio = Int(txtFolio.Text)
            ' Amounts are converted implicitly from the box text, so text that is not a number
            ' throws here.
            .SubTotal1 = txtSubTotal1.Text
            .Descuento = 0
            .SubTotalFinal = txtSubTotalFinal.Text
            .IVA_Trasladado = txtIVA_Trasladado.Text
            .IVA_Retenido = txtIVA_Retenido.Text
            .ISR_Retenido = txtISR_Retenido.Text
            .Total = txtTotal.Text
            .Pagado = 0
            .Saldo = 0
            .Notas = ""
            .FormaPago = txtFormaPago.Tag
            .MetodoPago = txtMetodoPago.Tag
            .Uso_Del_CFDI = txtUso_Del_CFDI.Tag
            .CondicionesDePago = ""
            .Moneda = txtMoneda.Text
            .Cotizacion = txtCotizacion.Text
            .UUID = txtUUID.Text
            .FechaTimbrado = txtFechaTimbrado.Text
            .RFCProvCertif = txtRFCProvCertif.Text
            .Leyenda = ""
            .SelloCFD = txtSelloCFD.Text
            .NoCertificadoSAT = txtNoCertificadoSAT.Text
            .SelloSAT = txtSelloSAT.Text
            .CadenaOriginal = txtCadenaOriginal.Text
        End With
    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ' Ver - Imprimir Nota de Crédito
        frmVerNotaDeCredito.Id_NotaCredito = Id_NotaCredito
        frmVerNotaDeCredito.ShowDialog()
    End Sub

    ''' <summary>
    ''' An empty grid returns False without asking, since there is nothing to remove.
    ''' </summary>
    Private Function SePuedeQuitarConcepto() As Boolean
        '  Confirmar que quiere quitar un concepto de la Grilla de Nota de Crédito

        If GrillaNC.Rows.Count = 0 Then
            Return False
        End If

        Dim Rta As Integer = MsgBox("¿Confirma quitar el concepto seleccionado de la Nota de Crédito?", vbQuestion + vbYesNo, "Confirmar Operación")
        If Rta = vbNo Then Return False

        Return True
    End Function

    Private Sub btQuitar_a_Factura_Click(sender As Object, e As EventArgs) Handles btQuitar_a_Factura.Click
        ' Quitar un concepto de la Grilla de la Nota de Crédito
        If SePuedeQuitarConcepto() = False Then Exit Sub

        ' Stamping is disabled as soon as the removal is confirmed, even when nothing ends up
        ' removed, and stays so until the buttons are enabled again.
        btTimbrar.Enabled = False

        Dim IdFacturaConcepto As Int32

        ' The first selected cell is read as the concept Id; a non-numeric value leaves the grid
        ' untouched.
        If IsNumeric(GrillaNC.SelectedCells(0).Value) Then

            IdFacturaConcepto = GrillaNC.SelectedCells(0).Value

            ' A positive Id means the concept is stored, so it is deleted in the database and the
            ' grid reloaded. Zero means the row exists only in the grid and is removed there.
            If IdFacturaConcepto > 0 Then
                Dim oNC As New Negocio.N_NotasDeCredito_Conceptos
                If oNC.Eliminar(IdFacturaConcepto) = True Then
                    ' The grid is reloaded before totals are recalculated so the totals match the
                    ' rows that remain stored.
                    MostrarGrillaConFacturaDetalles()
                    TotalizarNotaCredito()
                    btTimbrar.Enabled = False
                End If
            Else
                'IdFacturaConcepto = 0: quiere decir que el dato no fue guardado en la base de datos
                'y no hace falta eliminarlo físicamente
                Dim n As Int32
                n = GrillaNC.CurrentRow.Index
                GrillaNC.Rows.Remove(GrillaNC.Rows(n))
                TotalizarNotaCredito()
                btTimbrar.Enabled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' On failure only a message is shown; the form, the invoice and the buttons are left as they
    ''' were.
    ''' </summary>
    Private Sub btTimbrar_Click(sender As Object, e As EventArgs) Handles btTimbrar.Click
        ' Confirmar - Timbrar Nota de Crédito
        Dim oNC As New Negocio.DLL_Integradora

        Cursor.Current = Cursors.WaitCursor
        Dim Resultado As Boolean = oNC.TimbrarNotaDeCredito(Id_NotaCredito)
        If Resultado = True Then
            'OK, se ha podido timbrar la nota de crédito
            CargarNotaCredito()

            'Actualiza el saldo y las notas de la factura relacionada
            Dim NotaFactura As String
            ' CargarNotaCredito has just reloaded the form, so the invoice id, serie, folio and
            ' total read here are the stamped values from the database, not what the user had
            ' typed.
            Dim IdFactura As Integer = Int(txtId_Factura.Tag)
            Dim oSaldos As New Negocio.N_GestionSaldosCFDI
            ' The invoice balance is recalculated before the note text is added; both run only
            ' after a successful stamp, so a failed stamp never changes the invoice.
            oSaldos.ActualizarSaldoFactura(IdFactura)
            ' A blank or whitespace-only serie drops the "Serie" part, so the note never reads
            ' "Serie  Folio".
            If Trim(txtSerie.Text) <> "" Then
                ' The folio is padded to eight digits: serie "A", folio "125" and total "1160.00"
                ' give "Nota de Crédito relacionada Serie A Folio 00000125 Total 1160.00". Int
                ' throws if the folio text is not numeric.
                NotaFactura = "Nota de Crédito relacionada Serie " & txtSerie.Text & " Folio " & String.Format("{0:00000000}", Int(txtFolio.Text)) & " Total " & txtTotal.Text
            Else
                NotaFactura = "Nota de Crédito relacionada Folio " & String.Format("{0:00000000}", Int(txtFolio.Text)) & " Total " & txtTotal.Text
            End If
            oSaldos.AgregarNotas_a_Factura(IdFactura, NotaFactura)

            HabilitarBotones()
            Cursor.Current = Cursors.Default
            MsgBox("Comprobante timbrado correctamente", vbInformation, "Comprobante Timbrado")
        Else
            'Mostrar algún mensajes de error.
            MsgBox("Se produjo un error y no se pudo timbrar el comprobante.", vbCritical, "Error de Timbrado")
        End If
    End Sub

    Private Sub txtCotizacion_TextChanged(sender As Object, e As EventArgs) Handles txtCotizacion.TextChanged

    End Sub

    Private Sub btSelFolder_Click(sender As Object, e As EventArgs) Handles btSelFolder.Click
        '   Abre dialogo para seleccionar carpeta donde copiará los archivos XML/PDF del comprobante

        FolderBrowserDialog1.Description = "Seleccione la carpeta donde quiera copiar el archivo XML y PDF del comprobante."
        ' Cancelling the dialog keeps the previously chosen folder.
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btCopyFiles_Click(sender As Object, e As EventArgs) Handles btCopyFiles.Click
        ' Copiar la NC timbrada a la carpeta seleccionada por el usuario

        Dim Rta As Integer

        If Trim(txtFolder.Text) = "" Then
            MsgBox("Debe seleccionar la carpeta donde quiere realizar la copia.", vbInformation, "Validación de Datos.")
            Exit Sub
        End If

        ' The folder's existence is checked only here; CopiarNotaDeCredito checks just that the
        ' text is not blank.
        If IO.Directory.Exists(txtFolder.Text) = False Then
            MsgBox("No se pudo encontrar la carpeta " & txtFolder.Text, vbInformation, "Validación de Datos.")
            Exit Sub
        End If

        ' Confirmar Operación
        Rta = MsgBox("¿Confirma copiar el comprobante a la carpeta seleccionada?", vbYesNo + vbQuestion, "Confirmar operación.")
        If Rta = vbNo Then Exit Sub

        Dim Ok As Boolean
        Ok = CopiarNotaDeCredito()
        If Ok = True Then
            MsgBox("El comprobante se ha copiado correctamente a la carpeta " & txtFolder.Text, vbInformation, "Archivos Copiados.")
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when both the PDF and the XML end up in the folder. A blank folder text
    ''' skips both steps and is reported as both files failing.
    ''' </summary>
    Private Function CopiarNotaDeCredito() As Boolean
        ' Copia los archivos XML/PDF de la NC timbrada a la carpeta que el usuario seleccione

        Dim Archivo As String
        Dim Archivo_PDF_Copiado As Boolean = False
        Dim Archivo_XML_Copiado As Boolean = False
        Dim Resultado As Boolean = False

        If Trim(txtFolder.Text) <> "" Then

            ' Nombre de archivo de la NC a exportar en PDF 
            Archivo = txtFolder.Text & "\NotaDeCredito" & txtSerie.Text & txtFolio.Text & ".PDF"

            ' Deleting first means the Exists check after the export proves a new PDF was written,
            ' not that an old one was found.
            If System.IO.File.Exists(Archivo) Then
                System.IO.File.Delete(Archivo)
            End If

            frmVerNotaDeCredito.Id_NotaCredito = Id_NotaCredito
            frmVerNotaDeCredito.ExportarPDF = True
            frmVerNotaDeCredito.MostrarNotificaciones = False
            frmVerNotaDeCredito.PathArchivoPDF = Archivo
            ' ShowDialog blocks until the viewer closes, so the export has to finish inside that
            ' dialog before the file check below.
            frmVerNotaDeCredito.ShowDialog()

            'Verifica si se genero el PDF
            If System.IO.File.Exists(Archivo) Then
                Archivo_PDF_Copiado = True
            End If

            'Ahora copia el archivo XML
            Dim NArchivo As String

            ' Copia el Archivo XML de la NC timbrado a la carpeta seleccionada
            NArchivo = txtFolder.Text & "\NotaDeCredito" & txtSerie.Text & txtFolio.Text & ".XML"

            If System.IO.File.Exists(NArchivo) Then
                System.IO.File.Delete(NArchivo)
            End If

            Dim oFact As New Negocio.N_NotasDeCredito
            ' The XML comes from the stamped copy kept in the database, not rebuilt from the form.
            Archivo_XML_Copiado = oFact.Sacar_XML_Timbrado_De_BaseDeDatos(NArchivo, Id_NotaCredito)

        End If

        ' Exactly one of these four branches runs; Resultado is True only when both files were
        ' produced, and each partial failure gets its own message.
        If Archivo_PDF_Copiado = False And Archivo_XML_Copiado = False Then
            MsgBox("No se pudo copiar el archivo PDF ni el archivo XML del comprobante", vbCritical, "Error al copiar archivos PDF y XML")
            Resultado = False
        End If

        If Archivo_PDF_Copiado = False And Archivo_XML_Copiado = True Then
            MsgBox("No se pudo copiar el archivo PDF del comprobante", vbCritical, "Error al copiar archivo PDF.")
            Resultado = False
        End If

        If Archivo_PDF_Copiado = True And Archivo_XML_Copiado = False Then
            MsgBox("No se pudo copiar el archivo XML del comprobante", vbCritical, "Error al copiar archivo XML.")
            Resultado = False
        End If

        If Archivo_PDF_Copiado = True And Archivo_XML_Copiado = True Then
            Resultado = True
        End If

        Return Resultado
    End Function

    Private Sub btEmail_Click(sender As Object, e As EventArgs) Handles btEmail.Click
        ' Enviar por correo electrónico Nota de Crédito timbrada
        Dim Ok As Boolean

        If SePuedeEnviarCorreo() = False Then Exit Sub

        Ok = EnviarNC()
        If Ok = True Then
            MsgBox("La Nota de Crédito ha sido enviada", vbInformation, "Envio de email.")
        End If
    End Sub

    Private Function SePuedeEnviarCorreo() As Boolean
        ' Validaciones de campos para poder enviar el correo con la NC timbrada
        If (Trim(txtEmail.Text)) = "" Then
            MessageBox.Show("Debe ingresar una dirección de email válida.", "Validación de datos.", MessageBoxButtons.OK)
            txtEmail.Focus()
            Return False
        End If

        Dim oMail As New clsEmail
        Dim correo As String = txtEmail.Text
        Dim cadena As String
        Dim Rta As Integer

        correo = Replace(correo, ";", ",")
        Dim div() As String = correo.Split(CChar(","))

        For Each cadena In div
            ' One invalid address stops the send before the confirmation question is asked.
            If oMail.EsMailValido(Trim(cadena)) = False Then
                MessageBox.Show(cadena & " no es una dirección de email válida.", "Validación de datos.", MessageBoxButtons.OK)
                Return False
            End If
        Next

        ' Confirmar Operación de envio de correo
        Dim Msg As String
        Msg = "¿Confirma enviar la Nota de Crédito " & txtSerie.Text & txtFolio.Text & "?"
        Rta = MsgBox(Msg, vbQuestion + vbYesNo, "Confirmar Operación")
        If Rta = vbNo Then Return False

        Return True
    End Function

    Private Function EnviarNC() As Boolean
        ' Enviar por Correo la Nota de Crédito timbrada
        Dim Ok As Boolean = False
        ' The temp files use the same name pattern as the folder copy, so each send replaces the
        ' previous temp files.
        Dim ArchivoPDF As String = IO.Path.GetTempPath & "\NotaDeCredito" & txtSerie.Text & txtFolio.Text & ".PDF"
        Dim ArchivoXML As String = IO.Path.GetTempPath & "\NotaDeCredito" & txtSerie.Text & txtFolio.Text & ".XML"

        ' Si ya existe el archivo PDF de la NC lo borra y lo genera de nuevo a partir de la DB
        If System.IO.File.Exists(ArchivoPDF) Then
            System.IO.File.Delete(ArchivoPDF)
        End If

        frmVerNotaDeCredito.Id_NotaCredito = Id_NotaCredito
        frmVerNotaDeCredito.ExportarPDF = True
        frmVerNotaDeCredito.MostrarNotificaciones = False
        frmVerNotaDeCredito.PathArchivoPDF = ArchivoPDF
        frmVerNotaDeCredito.ShowDialog()

        'Verifica si se genero el PDF
        Dim Archivo_PDF_Copiado As Boolean
        If System.IO.File.Exists(ArchivoPDF) Then
            Archivo_PDF_Copiado = True
        End If

        ' Copia el Archivo XML de la NC timbrado a la carpeta temporal  
        If System.IO.File.Exists(ArchivoXML) Then
            System.IO.File.Delete(ArchivoXML)
        End If

        Dim Archivo_XML_Copiado As Boolean
        Dim oFact As New Negocio.N_Facturas
        Archivo_XML_Copiado = oFact.Sacar_XML_Timbrado_De_BaseDeDatos(ArchivoXML, Id_NotaCredito)

        If Archivo_PDF_Copiado = False And Archivo_XML_Copiado = False Then
            MessageBox.Show("Hubo un error al procesar los archivos PDF y XML de la nota de crédito.", "No pudo enviarse el correo", MessageBoxButtons.OK)
            Ok = False
        End If

        If Archivo_PDF_Copiado = False And Archivo_XML_Copiado = True Then
            MessageBox.Show("Hubo un error al procesar el archivo PDF de la nota de crédito.", "No pudo enviarse el correo", MessageBoxButtons.OK)
            Ok = False
        End If

        If Archivo_PDF_Copiado = True And Archivo_XML_Copiado = False Then
            MessageBox.Show("Hubo un error al procesar el archivo XML de la nota de crédito.", "No pudo enviarse el correo", MessageBoxButtons.OK)
            Ok = False
        End If

        ' Mail is sent only when both attachments exist; Ok stays False on every other path.
        If Archivo_PDF_Copiado = True And Archivo_XML_Copiado = True Then
            ' Bien ambos archivos han sido creados
            ' Enviar archivos al correo de email
            Dim OkMail As Boolean
            Dim oMail As New clsEmail
            Dim correo As String = txtEmail.Text
            Dim Asunto As String
            Dim Mensaje As String

            Asunto = "Servicio de envío de nota de crédito."
            Mensaje = "Adjunto se envían los archivos correspondientes a la nota de crédito " & txtSerie.Text & txtFolio.Text

            OkMail = oMail.EnviarCorreo(correo, Asunto, Mensaje, ArchivoPDF, ArchivoXML)
            If OkMail = True Then
                Ok = True
            Else
                MessageBox.Show("Hubo un error al enviar el correo a la cuenta " & txtEmail.Text & ".", "Correo NO enviado", MessageBoxButtons.OK)
                Ok = False
            End If

        End If

        Return Ok
    End Function

    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        frmCancelarNotaCredito.Id_NC = Id_NotaCredito
        frmCancelarNotaCredito.ShowDialog()
        ' Reloaded after the dialog whether or not the cancellation went through, so status and
        ' buttons follow what the database now holds.
        CargarNotaCredito()
        HabilitarBotones()
    End Sub

End Class
