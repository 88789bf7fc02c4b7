Partial Public Class frmEditarComplementoPagos
    Inherits System.Windows.Forms.Form

    Private Sub TotalizarComprobante()
        ' DESCRIPCION: En este procedimiento se totaliza el REP, usando los pagos registrados
        Dim Importe As Decimal
        Dim TipoCambio As Decimal
        Dim Total As Decimal
        Dim Id_Factura As Integer
        Dim TotalRetIVA As Decimal = 0
        Dim TotalRetISR As Decimal = 0
        Dim TotalTrasladosBase_IVA16 As Decimal = 0
        Dim TotalTrasladosBase_IVA8 As Decimal = 0
        Dim TotalTrasladosBase_IVA0 As Decimal = 0
        Dim TotalTrasladosImpuesto_IVA16 As Decimal = 0
        Dim TotalTrasladosImpuesto_IVA8 As Decimal = 0
        Dim TotalTrasladosImpuesto_IVA0 As Decimal = 0
        Dim TotalTraslados_IVA_Exento As Decimal = 0
        Dim Cotizacion As Decimal = 0
        Dim Base As Decimal = 0
        Dim Total_MXN As Decimal = 0

        Total = 0

        ' The implicit String-to-Decimal conversion follows the thread culture set in
        ' IniciarCultura, so "20.50" reads as 20.5. An empty or non-numeric text throws here.
        TipoCambio = txtCP_TipoCambio.Text

        Dim oImpuestos As New Negocio.N_Fact_ResumenImpuestos

        For Each item As DataGridViewRow In DataGridView1.Rows
            Id_Factura = item.Cells(2).Value

            Importe = CDec(item.Cells(14).Value)
            Cotizacion = CDec(item.Cells(10).Value)
            ' Cell 10 holds the invoice's exchange rate (Cot), so Total is the collected amount in
            ' pesos. For example, 100.00 collected at 20.00 gives 2,000.00.
            Total = Importe * Cotizacion
            Total_MXN = Total_MXN + Total
            ' Capturo el factor y lo invierto, para calcular el monto de la base del impuesto trasladado

            Dim Factor As Decimal = oImpuestos.Obtener_Factor_Inverso(Id_Factura)

            If oImpuestos.TrasladaIVA16(Id_Factura) Then
                ' The base is the collected amount without tax. With a factor of 1.16, an amount
                ' of 116.00 gives a base of 100.00 and a tax of 16.00. The base is rounded first,
                ' so the tax is computed from the rounded base.
                Base = Importe / Factor

                Base = Math.Round(Base, 2)

                TotalTrasladosBase_IVA16 += Base
                TotalTrasladosImpuesto_IVA16 += CDec(Math.Round(Base * 0.16, 2))
            End If

            If oImpuestos.TrasladaIVA8(Id_Factura) Then
                ' This base comes from Importe, as in the 16% block: the totals are kept in the
                ' payment's currency. For example, 108.00 gives a base of 100.00 and a tax of 8.00.
                Base = Importe / 1.08
                Base = Math.Round(Base, 2)

                TotalTrasladosBase_IVA8 += Base
                TotalTrasladosImpuesto_IVA8 += CDec(Math.Round(Base * 0.08, 2))
            End If

            If oImpuestos.TrasladaIVA0(Id_Factura) Then
                ' At 0% the whole amount is the base and no tax is added.
                Base = Importe
                Base = Math.Round(Base, 2)

                TotalTrasladosBase_IVA0 += Math.Round(Base, 2)
                TotalTrasladosImpuesto_IVA0 += 0
            End If

            If oImpuestos.RetIVA(Id_Factura) Then
                ' Base here is the value left by the last traslado block that ran for this row.
                ' The order of the IVA16, IVA8 and IVA0 blocks above therefore decides which base
                ' the IVA retention is computed on.
                Dim Ret As Decimal = oImpuestos.Get_ImporteDR_IVA_Retenido(Id_Factura, Base)
                TotalRetIVA += Ret
            End If

            If oImpuestos.RetISR(Id_Factura) Then
                ' Like the IVA retention, the ISR retention takes the base left by the traslado
                ' blocks above, rounded to two decimals.
                Dim Ret As Decimal = oImpuestos.Get_ImporteDR_ISR_Retenido(Id_Factura, Math.Round(Base, 2))
                TotalRetISR += Ret
            End If

            If oImpuestos.TotalTrasladosBaseIVA_Exento(Id_Factura) > 0 Then
                Base = Importe / Factor
                Base = Math.Round(Base, 2)

                TotalTraslados_IVA_Exento += (100 / oImpuestos.TotalTrasladosBaseIVA_Exento(Id_Factura)) * Base
            End If
        Next

        Total = 0
        If Total_MXN > 0 And TipoCambio > 0 Then
            ' Converts the summed pesos back into the payment currency, so 2,000.00 at a payment
            ' rate of 20.00 gives 100.00. A zero total or zero rate leaves the total at zero
            ' instead of dividing.
            Total = Total_MXN / TipoCambio
        End If

        ' "c" uses the current culture's currency pattern with the separators set in
        ' IniciarCultura, so 1234.5 shows as $1,234.50. This formatted text is checked by
        ' SePuedeGrabar and written into the invoice notes.
        txtCP_Total.Text = Total.ToString("c")
        txtCP_TotalRetIVA.Text = TotalRetIVA.ToString("c")
        txtCP_TotalRetISR.Text = TotalRetISR.ToString("c")

        txtCP_TotalTrasladoBaseIVA16.Text = TotalTrasladosBase_IVA16.ToString("c")
        txtCP_TotalTrasladoBaseIVA8.Text = TotalTrasladosBase_IVA8.ToString("c")
        txtCP_TotalTrasladoBaseIVA0.Text = TotalTrasladosBase_IVA0.ToString("c")
        txtCP_TotalTrasladoBaseIVAExcento.Text = TotalTraslados_IVA_Exento.ToString("c")

        txtCP_TotalTrasladosImpuestoIVA16.Text = TotalTrasladosImpuesto_IVA16.ToString("c")
        txtCP_TotalTrasladosImpuestoIVA8.Text = TotalTrasladosImpuesto_IVA8.ToString("c")
        txtCP_TotalTrasladosImpuestoIVA0.Text = TotalTrasladosImpuesto_IVA0.ToString("c")
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Returns focus to the list form before this form is disposed.
        frmCRUD_ComplementosPagos.Select()
        Me.Dispose()
    End Sub

    Private Function SePuedeGrabar() As Boolean
        If Trim(txtCP_Id_Cliente.Tag) = "" Then
            MsgBox("Debe seleccionar el cliente.", MsgBoxStyle.Information, "Validación de datos.")
            btSelCliente.Focus()
            Return False
        End If

        If Trim(txtCP_Id_FormaPago.Tag) = "" Then
            MsgBox("Debe seleccionar la forma de pago.", MsgBoxStyle.Information, "Validación de datos.")
            btSelFormaPago.Focus()
            Return False
        End If

        If Trim(txtCP_Id_Moneda.Text) = "" Then
            MsgBox("Debe ingresar la moneda de pago.", MsgBoxStyle.Information, "Validación de datos.")
            btSelMoneda.Focus()
            Return False
        End If

        ' TotalizarComprobante always writes a formatted value, $0.00 when there are no rows. Once
        ' it has run, the row count decides whether a save is stopped.
        If Trim(txtCP_Total.Text) = "" Or DataGridView1.Rows.Count = 0 Then
            MsgBox("Debe seleccionar al menos una factura por cobrar.", MsgBoxStyle.Information, "Validación de datos.")
            Return False
        End If

        ' When SPEI is unchecked, this validation also blanks the three SPEI fields. btAceptar
        ' reads the entity after this call, so the blanked values are the ones saved.
        If chk_SPEI.Checked Then
            If Trim(txtCadPago.Text) = "" Or Trim(txtCertPago.Text) = "" Or Trim(txtSelloPago.Text) = "" Then
                MsgBox("Para SPEI, CADENA DE PAGO, CERTIFICADO DE PAGO Y SELLO DE PAGO son obligatorios.", MsgBoxStyle.Information, "Validación de datos.")
                Return False
            End If
        Else
            ' De lo contrario se elimina los datos del SPEI
            txtCadPago.Text = ""
            txtCertPago.Text = ""
            txtSelloPago.Text = ""
        End If

        Return True
    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If Not SePuedeGrabar() Then Exit Sub

        ' Must follow SePuedeGrabar, which may blank the SPEI fields that LeerEntidad reads.
        oEntidad = LeerEntidad()

        If Id_Entidad = 0 Then
            Try
                If oNegocio.Insertar(oEntidad) Then
                    Dim NewId_CP As Integer

                    ' The new header Id is the key every detail row saved next is attached to.
                    NewId_CP = oNegocio.Get_UltimoId()

                    ' The folio counter advances only after both the header and its details are
                    ' saved.
                    If GrabarCP_Detalles(NewId_CP) Then
                        ' Una vez grabada la factura se actualiza el folio en la tabla de folios
                        Dim oFolio As New Negocio.N_Folios

                        oFolio.ActualizarFolioComplementoDePago()

                        ' Si pudo grabar el detalle también, entonces actualizo el Id
                        Id_Entidad = NewId_CP
                        CargarComplementoPago()

                        MsgBox("Comprobante almacenado.", MsgBoxStyle.Information, "Grabar Datos.")

                        btRelacionar.Enabled = True
                    Else
                        ' The header inserted above goes again, so saving once more inserts one
                        ' header only; Id_Entidad stays 0 and the receipt is still new.
                        oNegocio.Eliminar(NewId_CP)
                        MsgBox("Se produjo un error de base de datos al grabar los conceptos del comprobante.", MsgBoxStyle.Critical, "Error al grabar comprobante en base de datos.")
                    End If
                Else
                    MsgBox("Se produjo un error de base de datos al grabar el  comprobante.", MsgBoxStyle.Critical, "Error al grabar comprobante en base de datos.")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error al grabar en base de datos.")
            End Try
        Else
            Try
                ' On update only the header is written. The detail rows are not saved again here.
                If oNegocio.Actualizar(oEntidad) Then

                    MsgBox("Comprobante almacenado.", MsgBoxStyle.Information, "Grabar Datos.")
                Else
                    MsgBox("Se produjo un error de base de datos al grabar los conceptos del comprobante.", MsgBoxStyle.Critical, "Error al grabar comprobante en base de datos.")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.Information, "Error de base de datos al actualizar el comprobante.")
            End Try
        End If

        HabilitarBotones()
    End Sub

    Private Function GrabarCP_Detalles(xId_CP As Integer) As Boolean
        Dim ResultadoOperacion As Boolean = True
        Dim listCP_Detalles As List(Of Entidades.ComplementoPago_Detalles)


        listCP_Detalles = New List(Of Entidades.ComplementoPago_Detalles)

        Dim oEntidadDetalle As Entidades.ComplementoPago_Detalles

        If DataGridView1.Rows.Count > 0 Then
            For Each Renglon As DataGridViewRow In DataGridView1.Rows
                ' Verificar si existe la partida en el documento

                oEntidadDetalle = New Entidades.ComplementoPago_Detalles
                With oEntidadDetalle
                    ' Id 0 marks each detail as a new record.
                    .Id = 0
                    .Id_ComplementoPago = xId_CP

                    ' These cell indexes follow the grid's column order. TotalizarComprobante and
                    ' ActualizarSaldosFacturas read the same positions: 2 is the invoice Id, 10
                    ' the rate and 14 the collected amount.
                    .Id_Factura = Int(Renglon.Cells(2).Value)
                    .NumParcialidad = Renglon.Cells(3).Value.ToString()
                    .UUID = Renglon.Cells(4).Value.ToString()
                    .Serie = Renglon.Cells(5).Value.ToString()
                    .Folio = Int(Renglon.Cells(6).Value)
                    .Fecha = Renglon.Cells(7).Value
                    .Total = Renglon.Cells(8).Value
                    .Moneda = Renglon.Cells(9).Value.ToString()
                    .Cot = Renglon.Cells(10).Value
                    .SaldoAnterior = Renglon.Cells(11).Value
                    .SaldoPagado = Renglon.Cells(12).Value
                    .SaldoInsoluto = Renglon.Cells(13).Value
                    .ImporteCobrado = Renglon.Cells(14).Value
                End With

                listCP_Detalles.Add(oEntidadDetalle)
                oEntidadDetalle = Nothing
            Next
        End If

        Dim oNegocioCP_DETALLE As New Negocio.N_ComplementoPago_Detalles

        For Each item As Entidades.ComplementoPago_Detalles In listCP_Detalles
            ' Inserting stops at the first failure. Rows inserted before it stay in the database.
            If Not oNegocioCP_DETALLE.Insertar(item) Then
                ResultadoOperacion = False
                Exit For ' De inmediato termina de recorrer la colección
            End If
        Next

        listCP_Detalles = Nothing
        Return ResultadoOperacion
    End Function

    Private Sub btTimbrar_Click(sender As Object, e As EventArgs) Handles btTimbrar.Click
        ' DESCRIPCION: Timbra el actual Complemento de Pagos
        If MsgBox("¿Confirma timbrar el documento actual?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Timbrar Complemento Pago") = MsgBoxResult.Yes Then
            Dim oDll As New Negocio.DLL_Integradora

            Cursor.Current = Cursors.WaitCursor

            ' Invoice balances and notes change only after stamping succeeds. The receipt is then
            ' reloaded so the buttons reflect its stamped state.
            If oDll.TimbrarComplementoPago(Me.Id_Entidad) Then
                ' Una vez timbrado el comprobante se deben actualizar los saldos de Facturas por cobrar.
                ActualizarSaldosFacturas()
                CargarComplementoPago()
                HabilitarBotones()
            End If

            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub ActualizarSaldosFacturas()
        ' DESCRIPCION: Registra el saldo pagado a las facturas relacionadas con el REP
        Dim Id_Factura As Integer
        Dim oNegocioFact As New Negocio.N_Facturas

        If DataGridView1.Rows.Count > 0 Then
            For Each item As DataGridViewRow In DataGridView1.Rows
                Id_Factura = item.Cells(2).Value

                ' Actualiza los saldos relacionados en la factura
                oNegocioFact.ActualizarsaldoFacturaPPD(Id_Factura)
                Dim oGestionSaldosCFDI = New Negocio.N_GestionSaldosCFDI
                oGestionSaldosCFDI.ActualizarSaldoFactura(Id_Factura)

                ' Agrega una nota a la factura, indicando el REP relacionado.
                Dim NotasFactura As String
                If Not txtCP_Serie.Text = "" Then
                    ' The folio is zero-padded to eight digits, so 123 becomes 00000123. Int
                    ' throws if the folio text is not numeric. The total is the currency-formatted
                    ' text from TotalizarComprobante.
                    NotasFactura = "REP relacionado Serie " & txtCP_Serie.Text & " Folio " & String.Format("{0:00000000}", Int(txtCP_Folio.Text)) & ", Total " & txtCP_Total.Text
                Else
                    NotasFactura = "REP relacionado Folio " & String.Format("{0:00000000}", Int(txtCP_Folio.Text)) & ", Total " & txtCP_Total.Text
                End If
                oGestionSaldosCFDI.AgregarNotas_a_Factura(Id_Factura, NotasFactura)
            Next
        End If
    End Sub

    Private Sub txtDR_ImporteCobrado_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDR_ImporteCobrado.KeyPress
        ' Accepts control keys, digits and a single decimal point. Once the text holds a ".",
        ' another one is rejected. Pasted text is not filtered here.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso (Not e.KeyChar = "." Or txtDR_ImporteCobrado.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub

    Private Sub btQuitar_Click(sender As Object, e As EventArgs) Handles btQuitar.Click
        ' DESCRIPCION: Quita el detalle registrado en el CP actual
        If DataGridView1.Rows.Count = 0 Then Exit Sub

        ' The first selected cell holds the detail Id. A value above zero means the row is saved
        ' in the database; zero means it exists only in the grid.
        If IsNumeric(DataGridView1.SelectedCells(0).Value) Then
            Dim xId_Detalle As Integer
            Dim PosElemento As Integer

            xId_Detalle = DataGridView1.SelectedCells(0).Value

            If MsgBox("¿Confirma quitar la factura seleccionada?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Confirmar operación.") = MsgBoxResult.Yes Then
                If xId_Detalle > 0 Then
                    ' Si el detalle ya está grabado en la BD, lo elimino físicamente.
                    Dim oBD As New Negocio.N_ComplementoPago_Detalles

                    ' After the database delete, the grid is reloaded from the database before the
                    ' totals are recomputed.
                    If oBD.Eliminar(xId_Detalle) Then
                        CargarComplementoPago()
                        TotalizarComprobante()

                        ' Como el documento ha sufrido alteraciones, descarto la posibilidad de timbrarlo.
                        btTimbrar.Enabled = False
                    End If
                Else
                    ' Si el detalle solo existe en la lista, entonces se procede a retirarlo de la lista
                    PosElemento = DataGridView1.CurrentRow.Index
                    DataGridView1.Rows.Remove(DataGridView1.Rows(PosElemento))

                    TotalizarComprobante()

                    ' Como el documento ha sufrido alteraciones, descarto la posibilidad de timbrarlo.
                    btTimbrar.Enabled = False

                End If
            End If
        End If
    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ' DESCRIPCION: Abre el formulario donde se le da ver e imprimir a la factura actual
        ' Se pasa el parámetro Id al formulario para que lo abra.
        Cursor.Current = Cursors.WaitCursor

        ' The viewer reads the receipt Id from its default instance, so it is set before
        ' ShowDialog.
        frmVerComplementoPago.Id_CP = Id_Entidad

        Cursor.Current = Cursors.Default

        frmVerComplementoPago.ShowDialog()
    End Sub

    Private Sub btSelFolder_Click(sender As Object, e As EventArgs) Handles btSelFolder.Click
        FolderBrowserDialog1.Description = "Seleccione la carpeta donde quiera copiar el archivo XML y PDF del comprobante."
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txtFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Function SePuedeCopiarArchivo() As Boolean
        If Trim(txtFolder.Text) = "" Then
            MsgBox("Debe seleccionar la carpeta donde quiere copiar los archivos del REP.", MsgBoxStyle.Information, "Validación de Datos")
            Return False
        End If

        If Not IO.Directory.Exists(txtFolder.Text) Then
            MsgBox("El directorio seleccionado no existe.", MsgBoxStyle.Information, "Validación de Datos")
            Return False
        End If


        If MsgBox("¿Confirma copiar el archivo XML y PDF del REP a la carpeta seleccionada?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirmar operación") = MsgBoxResult.No Then
            Return False
        End If
        Return True
    End Function

    Private Function SePuedeEnviarCorreo() As Boolean
        ' DESCRIPCION: Valida los datos del Email escrito para enviar un mensaje con el archivo XML y PDF adjuntos
        If Trim(txtEmail.Text) = "" Then
            MessageBox.Show("Debe ingresar una dirección de email válida.", "Validación de datos.", MessageBoxButtons.OK)
            txtEmail.Focus()
            Return False
        End If

        'validar correo
        Dim smtp As New clsEmail
        Dim ListaCorreos As String = txtEmail.Text
        Dim Txt As String
        Dim emails() As String

        ' Verificar que cada uno de los correos escritos en la línea sean válidos
        ListaCorreos = Replace(ListaCorreos, ";", ",")
        emails = ListaCorreos.Split(",")
        For Each Txt In emails
            If Not smtp.EsMailValido(Trim(Txt)) Then
                MessageBox.Show(Txt & " no es una dirección de email válida.", "Validación de datos.", MessageBoxButtons.OK)
                Return False
            End If
        Next

        Dim xMensaje As String

        xMensaje = "¿Confirma enviar el Recibo Electrónico de Pago (REP) " & txtCP_Serie.Text & txtCP_Folio.Text & "?"

        If MsgBox(xMensaje, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Confirmar Operación") = MsgBoxResult.No Then Return False


        Return True
    End Function

    Private Sub btEmail_Click(sender As Object, e As EventArgs) Handles btEmail.Click
        ' DESCRIPCION: Envía el archivo PDF y XML del REP por email
        If Not SePuedeEnviarCorreo() Then Exit Sub

        If EnviarREP() Then
            MessageBox.Show("El Recibo Electrónico de Pago (REP) se ha enviado al correo " & txtEmail.Text & ".", "Correo enviado", MessageBoxButtons.OK)
        End If
    End Sub

    Private Function EnviarREP() As Boolean
        ' DESCRIPCION: Envía el archivo PDF y XML del REP por email
        Dim ResultadoOperacion As Boolean = False
        Dim PathFilePDF, PathFileXML As String

        PathFilePDF = System.IO.Path.GetTempPath() & "\ReciboElectrónicoDePago" & txtCP_Serie.Text & txtCP_Folio.Text & ".PDF"
        PathFileXML = System.IO.Path.GetTempPath() & "\ReciboElectrónicoDePago" & txtCP_Serie.Text & txtCP_Folio.Text & ".XML"

        ' Si existe el archivo previamente, primero se borra el archivo.
        If IO.File.Exists(PathFilePDF) Then
            ' Deleting first means the File.Exists check after the export shows whether this
            ' export produced the file, rather than finding an older copy.
            IO.File.Delete(PathFilePDF)
        End If

        ' Preparar y visualizar la interface para exportar a PDF y depositarlo en la carpeta seleccionada
        frmVerComplementoPago.Id_CP = Me.Id_Entidad
        frmVerComplementoPago.ExportarPDF = True
        frmVerComplementoPago.MostrarNotificaciones = False
        frmVerComplementoPago.PathArchivoPDF = PathFilePDF
        ' The viewer exports the PDF to PathArchivoPDF while shown modally. Success is judged only
        ' by the file existing afterwards.
        frmVerComplementoPago.ShowDialog()


        Dim ArchivoPDF_Existe, ArchivoXML_Existe As Boolean

        ' Verifica si el archivo PDF se copió en la carpeta seleccionada
        If IO.File.Exists(PathFilePDF) Then ArchivoPDF_Existe = True

        ' Si existe el archivo previamente, primero se borra el archivo.
        If IO.File.Exists(PathFileXML) Then
            IO.File.Delete(PathFileXML)
        End If

        ' Lo mismo para el XML
        Dim oNegocioCFDI As New Negocio.N_ComplementosPagos
        ' Writes the stamped XML stored in the database to the given path and returns whether it
        ' did.
        ArchivoXML_Existe = oNegocioCFDI.Sacar_XML_Timbrado_De_BaseDeDatos(PathFileXML, Me.Id_Entidad)

        If Not ArchivoPDF_Existe And Not ArchivoXML_Existe Then
            MessageBox.Show("Hubo un error al procesar los archivos PDF y XML de la factura.", "No pudo enviarse el correo", MessageBoxButtons.OK)
            Return False
        End If

        If Not ArchivoPDF_Existe And ArchivoXML_Existe Then
            MessageBox.Show("Hubo un error al procesar el archivo PDF de la factura.", "No pudo enviarse el correo", MessageBoxButtons.OK)
            Return False
        End If

        If ArchivoPDF_Existe And Not ArchivoXML_Existe Then

            MessageBox.Show("Hubo un error al procesar el archivo XML de la factura.", "No pudo enviarse el correo", MessageBoxButtons.OK)
            Return False
        End If

        ' Si llegó hasta aquí es que tiene los archivos para enviar el correo
        If ArchivoPDF_Existe And ArchivoXML_Existe Then
            Dim EnvioOk As Boolean
            Dim smtp As New clsEmail
            Dim Destinatarios As String = txtEmail.Text
            Dim asunto As String = "Servicio de envío de Recibo Electrónico de Pagos (REP)"
            Dim mensaje As String = "Adjunto se envían los archivos correspondientes al REP " & txtCP_Serie.Text & txtCP_Folio.Text

            EnvioOk = smtp.EnviarCorreo(Destinatarios, asunto, mensaje, PathFilePDF, PathFileXML)

            If EnvioOk Then
                Return True
            Else
                MessageBox.Show("Hubo un error al enviar el correo a la cuenta " & txtEmail.Text & ".", "Correo NO enviado", MessageBoxButtons.OK)
                Return False
            End If
        End If

        Return ResultadoOperacion
    End Function

    Private Sub btCopyFiles_Click(sender As Object, e As EventArgs) Handles btCopyFiles.Click
        ' Copia archivos de PDF y XML a la carpeta seleccionada
        If Not SePuedeCopiarArchivo() Then Exit Sub

        Dim PathFilePDF, PathFileXML As String

        Dim ArchivoPDF_Existe, ArchivoXML_Existe As Boolean

        PathFilePDF = txtFolder.Text & "\ReciboElectrónicoDePago" & txtCP_Serie.Text & txtCP_Folio.Text & ".PDF"
        PathFileXML = txtFolder.Text & "\ReciboElectrónicoDePago" & txtCP_Serie.Text & txtCP_Folio.Text & ".XML"

        ' Si existe el archivo previamente, primero se borra el archivo.
        If IO.File.Exists(PathFilePDF) Then
            ' As in EnviarREP, stale files are removed so the existence checks below reflect this
            ' copy.
            IO.File.Delete(PathFilePDF)
        End If

        ' Si existe el archivo previamente, primero se borra el archivo.
        If IO.File.Exists(PathFileXML) Then
            IO.File.Delete(PathFileXML)
        End If

        ' Preparar y visualizar la interface para exportar a PDF y depositarlo en la carpeta seleccionada
        frmVerComplementoPago.Id_CP = Me.Id_Entidad
        frmVerComplementoPago.ExportarPDF = True
        frmVerComplementoPago.MostrarNotificaciones = False
        frmVerComplementoPago.PathArchivoPDF = PathFilePDF
        frmVerComplementoPago.ShowDialog()


        ' Verifica si el archivo PDF se copió en la carpeta seleccionada
        If IO.File.Exists(PathFilePDF) Then ArchivoPDF_Existe = True

        Dim oNegocioCP As New Negocio.N_ComplementosPagos
        ArchivoXML_Existe = oNegocioCP.Sacar_XML_Timbrado_De_BaseDeDatos(PathFileXML, Me.Id_Entidad)

        If Not ArchivoXML_Existe And Not ArchivoPDF_Existe Then
            MsgBox("Hubo un error al copiar el archivo XML y PDF a la carpeta " & txtFolder.Text, MsgBoxStyle.Information, "Error al copiar archivos.")
            Exit Sub
        End If

        If Not ArchivoXML_Existe And ArchivoPDF_Existe Then
            MsgBox("Hubo un error al copiar el archivo XML a la carpeta " & txtFolder.Text, MsgBoxStyle.Information, "Error al copiar archivos.")
            Exit Sub
        End If

        If ArchivoXML_Existe And Not ArchivoPDF_Existe Then
            MsgBox("Hubo un error al copiar el archivo PDF a la carpeta " & txtFolder.Text, MsgBoxStyle.Information, "Error al copiar archivos.")
            Exit Sub
        End If

        If ArchivoXML_Existe And ArchivoPDF_Existe Then
            MsgBox("Archivos copiados.", MsgBoxStyle.Information, "Error al copiar archivos.")
            Exit Sub
        End If
    End Sub

    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        ' DESCRIPCION: Abre el formulario que solicita la razón de cancelación del documento actual
        frmCancelarREP.Id_REP = Me.Id_Entidad
        frmCancelarREP.ShowDialog()

        ' Reloads after the cancel dialog closes so the status and buttons reflect any
        ' cancellation.
        CargarComplementoPago()
        HabilitarBotones()
    End Sub

    Private Sub IniciarCultura()
        ' DESCRIPCION: Se establece la cultura para leer y escribir los decimales y separadores de millares con puntos y comas, respectivamente
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("es-MX")

        'Identificar la separación de miles y decimales
        System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "yyyy/MM/dd"
        ' es-MX is overridden to use "." for decimals and "," for thousands, so parsing the text
        ' boxes and "c" formatting agree. This affects only the current thread.
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = "."
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = ","
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = ","
    End Sub

    Private Sub frmEditarComplementoPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' DESCRIPCION: Inicia variables y prepara vista para el alta o edición del complemento de Pago
        Me.IniciarCultura()

        ' The culture must be set before the grid is formatted and the receipt loaded, so values
        ' are read and shown with it.
        FormatoGrilla()

        If Id_Entidad = 0 Then
            ' Mostrar nuevo documento
            NuevoComplementoPago()
        Else
            ' Cargar el documento con el ID recibido
            CargarComplementoPago()
        End If

        HabilitarBotones()
    End Sub

    Private Sub btRelacionar_Click(sender As Object, e As EventArgs) Handles btRelacionar.Click
        ' DESCRIPCION: Abre los REP que han sido cancelados con acuse aún sin relación con alguno de cancelación
        If oEntidad.Id = 0 Then
            MsgBox("Debe grabar el comprobante antes de relacionarlo con REPs anteriores", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If

        frmRelacionarREPconREP_Cancelado.Id_Rep_Padre = oEntidad.Id
        frmRelacionarREPconREP_Cancelado.ShowDialog()
    End Sub

    Private Sub btRecuperarAcuseCancelacion_Click(sender As Object, e As EventArgs) Handles btRecuperarAcuseCancelacion.Click
        ' DESCRIPCION: Recupera el PDF de acuse de la cancelación que se haya realizdo del timbrado.

        ' Instanciar el emisor, pues siempre es el emisor general.
        Dim oNegocioEmisor As New Negocio.N_Emisor
        Dim oEEmisor As Entidades.Emisor

        oEEmisor = oNegocioEmisor.Cargar()

        Dim oDll As New Negocio.DLL_Integradora

        Dim RFC As String = oEEmisor.RFC
        Dim UUID As String = txtCP_UUID.Text

        ' Buscar recuperar el PDFy copiarlo al directorio del comprobante electrónico.
        If oDll.ECODEX_RecuperarAcuseCancelacion(RFC, UUID) Then

        End If
    End Sub

    Private Sub btTotalImporte_Click(sender As Object, e As EventArgs) Handles btTotalImporte.Click
        Try
            If Trim(txtDR_SaldoInsoluto.Text) = "" Then
                Exit Sub
            End If
            ' CDec throws on non-numeric text, and the empty Catch then leaves the collected
            ' amount unchanged.
            If Not IsNumeric(CDec(txtDR_SaldoInsoluto.Text)) Then
                Exit Sub
            End If
            txtDR_ImporteCobrado.Text = CDec(txtDR_SaldoInsoluto.Text)
        Catch ex As Exception

        End Try
    End Sub

End Class
