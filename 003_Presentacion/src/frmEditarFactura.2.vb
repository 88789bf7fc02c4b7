Imports Negocio
Imports Entidades
Imports System.Math
Partial Public Class frmEditarFactura
    Inherits System.Windows.Forms.Form

    Public Property Id_Entidad As Integer
#Region "Metodos de inicializacion de controles"


    ''' <summary>
    ''' Pone en blanco todos los controles tipo textbox.
    ''' </summary>
    Private Sub LimpiarPantalla()
        ' Only controls placed directly on the form are visited. TextBoxes inside panels or group
        ' boxes keep their text and Tag.
        For Each Ctl As Control In Me.Controls
            If TypeOf Ctl Is TextBox Then
                Ctl.Text = ""
                ' Tags are cleared as well because validation and LeerDatosCabeceraFactura read
                ' the selected ids from Tag, not from Text.
                Ctl.Tag = ""
            End If
        Next
        'Limpiamos el Grid
        GrillaFactura.DataSource = Nothing
    End Sub
    Private Sub Activacion_Controles_Timbrado()
        ' Only the text "FACTURA" locks the header and line-item controls and allows cancelling.
        ' Any other comprobante stays editable and can be stamped.
        If txtComprobante.Text = "FACTURA" Then
            btTimbrar.Enabled = False
            btCancelar.Enabled = True
            btRelacionar.Enabled = True
            dtFecha.Enabled = False
            btSelMoneda.Enabled = False
            btSelCliente.Enabled = False
            btSelUsoCFDI.Enabled = False
            txtCondicionesDePago.Enabled = False
            btSelConcepto.Enabled = False
            txtConceptoSeleccionado_Concepto.Enabled = False
            txtConceptoSeleccionado_PrecioUnitario.Enabled = False
            txtConceptoSeleccionado_Cantidad.Enabled = False
            btDescuento.Enabled = False
            btAgregar_a_Factura.Enabled = False
            btEditarConcepto.Enabled = False
            btQuitar_a_Factura.Enabled = False
            btSelMetodoDePago.Enabled = False
            btSelFormaDePago.Enabled = False

        Else
            btTimbrar.Enabled = True
            btCancelar.Enabled = False
            btRelacionar.Enabled = True
            dtFecha.Enabled = True
            btSelMoneda.Enabled = True
            btSelCliente.Enabled = True
            btSelUsoCFDI.Enabled = True
            txtCondicionesDePago.Enabled = True
            btSelConcepto.Enabled = True
            txtConceptoSeleccionado_Concepto.Enabled = True
            txtConceptoSeleccionado_PrecioUnitario.Enabled = True
            txtConceptoSeleccionado_Cantidad.Enabled = True
            btDescuento.Enabled = True
            btAgregar_a_Factura.Enabled = True
            btEditarConcepto.Enabled = True
            btQuitar_a_Factura.Enabled = True
            btSelMetodoDePago.Enabled = True
            btSelFormaDePago.Enabled = True
        End If
        ' This runs after the FACTURA block, so a cancelled invoice always ends with Cancelar and
        ' Aceptar disabled, whatever the first block set.
        If txtStatus.Text = "CANCELADO" Then
            txtStatus.BackColor = Color.Red
            txtStatus.ForeColor = Color.White
            btCancelar.Enabled = False
            btAceptar.Enabled = False
            btRecuperarAcuseCancelacion.Enabled = True
        Else
            btRecuperarAcuseCancelacion.Enabled = False
            txtStatus.BackColor = Color.Cornsilk
            txtStatus.ForeColor = Color.Black
        End If

    End Sub
#End Region

#Region "Métodos de traspaso de datos desde las clases a pantalla"
    Private Sub MostrarDatosCabeceraFactura()
        Dim xSegundo As String
        xSegundo = Date.Now.Second.ToString
        With oEntidad

            txtComprobante.Text = .Comprobante.ToUpper
            txtStatus.Text = .Status.ToUpper
            MostrarCliente(.Id_Cliente)
            MostrarFormaDePago(.FormaPago)
            MostrarMetodoDePago(.MetodoPago)
            MostrarUsoCFDI(.Uso_Del_CFDI)
            dtFecha.Value = .Fecha
            txtSerie.Text = .Serie
            txtFolio.Text = .Folio.ToString
            txtNotas.Text = .Notas

            txtCondicionesDePago.Text = .CondicionesDePago
            txtMoneda.Text = .Moneda
            txtCotizacion.Text = .Cotizacion.ToString("c")
            txtSaldo.Text = .Saldo.ToString("c")
            txtPagado.Text = .Pagado.ToString("c")

            txtSubTotal1.Text = .SubTotal1.ToString("c")
            txtDescuento.Text = .Descuento.ToString("c")
            txtSubTotalFinal.Text = .SubTotalFinal.ToString("c")
            txtIVA_Trasladado.Text = .IVA_Trasladado.ToString("c")
            txtIVA_Retenido.Text = .IVA_Retenido.ToString("c")
            txtISR_Retenido.Text = .ISR_Retenido.ToString("c")
            txtTotal.Text = .Total.ToString("c")
            txtUUID.Text = .UUID
            txtFechaTimbrado.Text = .FechaTimbrado
            txtRFCProvCertif.Text = .RFCProvCertif
            txtSelloCFD.Text = .SelloCFD
            txtNoCertificadoSAT.Text = .NoCertificadoSAT
            txtSelloSAT.Text = .SelloSAT
            txtCadenaOriginal.Text = .CadenaOriginal

        End With
        ' Called last because it reads txtComprobante and txtStatus, which are set just above.
        Activacion_Controles_Timbrado()
    End Sub
#End Region

#Region "Métodos de lectura de pantalla hacia objetos de clases"

    ''' <summary>
    ''' Traslada los datos de la cabecera de factura equivalentes desde la pantalla 
    ''' hacia las propiedades de la clase Factura instanciada en oEntidad
    ''' </summary>
    Private Sub LeerDatosCabeceraFactura()
        With oEntidad
            ' Int truncates before CInt, so a Tag of "12.7" gives 12. CInt alone would round it to
            ' 13. A missing or non-numeric Tag stores 0.
            If IsNumeric(txtId_Cliente.Tag) Then
                .Id_Cliente = CInt(Int(txtId_Cliente.Tag))
            Else
                .Id_Cliente = 0
            End If

            .Fecha = dtFecha.Value
            .Comprobante = txtComprobante.Text
            .Status = txtStatus.Text.ToUpper
            .Serie = txtSerie.Text
            .Folio = Int(txtFolio.Text)
            .SubTotal1 = txtSubTotal1.Text
            .Descuento = txtDescuento.Text
            .SubTotalFinal = txtSubTotalFinal.Text
            .IVA_Trasladado = txtIVA_Trasladado.Text
            .IVA_Retenido = txtIVA_Retenido.Text
            .ISR_Retenido = txtISR_Retenido.Text
            .Total = txtTotal.Text
            .Pagado = txtPagado.Text
            .Saldo = txtSaldo.Text

            .Notas = txtNotas.Text
            .FormaPago = txtFormaPago.Tag
            .MetodoPago = txtMetodoPago.Tag
            .Uso_Del_CFDI = txtUso_Del_CFDI.Tag
            .CondicionesDePago = txtCondicionesDePago.Text
            .Moneda = txtMoneda.Text
            ' When the text is not numeric, Cotizacion keeps the value oEntidad already held.
            If IsNumeric(txtCotizacion.Text) Then
                .Cotizacion = CDec(txtCotizacion.Text)
            End If
            .Archivo_txt = ""
        End With
    End Sub

#End Region

#Region "Métodos para la grilla de la factura"
    ''' <summary>
    ''' Carga el objeto DataTable con la lista de los Conceptos de la venta y muestra la grilla
    ''' </summary>
    Private Sub MostrarGrillaConFacturaDetalles()
        Dim oN_Facturas_Concepto As New N_Factura_Conceptos
        Dim DT As DataTable
        GrillaFactura.DataSource = Nothing
        GrillaFactura.Columns.Clear()
        DT = oN_Facturas_Concepto.Listar(Id_Entidad)
        GrillaFactura.DataSource = DT
        GrillaFactura.Refresh()
        ' Must run after binding because FormatoGrilla looks columns up by name. A name missing
        ' from the table raises an error.
        FormatoGrilla()
    End Sub
    Private Sub FormatoGrilla()
        With GrillaFactura
            .Columns("Id").Visible = False
            .Columns("Id_Factura").Visible = False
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

            'Formateando la grilla en general
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("Codigo").Width = 50
            .Columns("NoIdentificacion").Width = 60
            .Columns("ClaveProdServ").Width = 60
            .Columns("ClaveUnidad").Width = 50
            .Columns("UnidadMedida").Width = 80
            .Columns("Concepto").Width = 150
            .Columns("PrecioUnitario").Width = 80
            .Columns("Cantidad").Width = 60
            .Columns("SubTotal1").Width = 80
            .Columns("Descuento").Width = 60
            .Columns("SubTotalFinal").Width = 100
            .Columns("IVA_Trasladado").Width = 80
            .Columns("IVA_Retenido").Width = 80
            .Columns("ISR_Retenido").Width = 80
            .Columns("TotalFinal").Width = 90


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
            .Columns("SubTotal1").HeaderText = "Sub Tot.1"
            .Columns("Descuento").HeaderText = "Desc."
            .Columns("SubTotalFinal").HeaderText = "Sub Tot. Final"
            .Columns("TotalFinal").HeaderText = "T. Final"


            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub

    Private Sub TotalizarFactura()
        Dim xId_Factura_Detalle As Integer
        Dim xSubTotal1 As Decimal
        Dim xDescuento As Decimal
        Dim xSubTotalFinal As Decimal
        Dim xIVA_Traslado As Decimal
        Dim xIVA_Retenido As Decimal
        Dim xISR_Retenido As Decimal
        Dim xTotal As Decimal


        If GrillaFactura.Rows.Count > 0 Then
            For Each Row As System.Windows.Forms.DataGridViewRow In GrillaFactura.Rows
                ' Cells are read by position (11 to 17), so this depends on the column order of
                ' the table that Listar returns. Hiding columns does not shift these indexes.
                xId_Factura_Detalle = Row.Cells(0).Value
                ' Each line is rounded to 2 decimals before adding, using banker's rounding: 2.345
                ' becomes 2.34 and 2.355 becomes 2.36. The sums can therefore differ from rounding
                ' the raw total once.
                xSubTotal1 = xSubTotal1 + Math.Round(Row.Cells(11).Value, 2, MidpointRounding.ToEven)
                xDescuento = xDescuento + Math.Round(Row.Cells(12).Value, 2, MidpointRounding.ToEven)
                xSubTotalFinal = xSubTotalFinal + Math.Round(Row.Cells(13).Value, 2, MidpointRounding.ToEven)
                xIVA_Traslado = xIVA_Traslado + Math.Round(Row.Cells(14).Value, 2, MidpointRounding.ToEven)
                xIVA_Retenido = xIVA_Retenido + Math.Round(Row.Cells(15).Value, 2, MidpointRounding.ToEven)
                xISR_Retenido = xISR_Retenido + Math.Round(Row.Cells(16).Value, 2, MidpointRounding.ToEven)
                xTotal = xTotal + Math.Round(Row.Cells(17).Value, 2, MidpointRounding.ToEven)
            Next
        End If

        ' The total is rebuilt from the summed columns, which replaces the sum of column 17. For
        ' example, 1000 - 100 + 144 - 0 - 0 = 1044.
        xTotal = xSubTotal1 - xDescuento + xIVA_Traslado - xIVA_Retenido - xISR_Retenido

        txtSubTotal1.Text = xSubTotal1.ToString("c")
        txtDescuento.Text = xDescuento.ToString("c")
        txtSubTotalFinal.Text = xSubTotalFinal.ToString("c")
        txtIVA_Trasladado.Text = xIVA_Traslado.ToString("c")
        txtIVA_Retenido.Text = xIVA_Retenido.ToString("c")
        txtISR_Retenido.Text = xISR_Retenido.ToString("c")
        txtTotal.Text = xTotal.ToString("c")
        CalcularCxC()

    End Sub
    Private Sub CalcularCxC()
        'Actualizamos las variables de cuentas por cobrar cxc 

        If oEntidad.Id > 0 Then
            txtPagado.Text = oEntidad.Pagado.ToString("C")
            txtSaldo.Text = oEntidad.Saldo.ToString("C")
        Else
            ' For PUE the whole total counts as paid and the balance is 0. Any other method leaves
            ' the whole total outstanding.
            If txtMetodoPago.Tag = "PUE" Then
                txtPagado.Text = txtTotal.Text
                txtSaldo.Text = 0.ToString("c")
            Else
                txtPagado.Text = 0.ToString("c")
                txtSaldo.Text = txtTotal.Text
            End If
        End If
    End Sub
#End Region

#Region "Carga inicial del formulario"

    Private Sub ArmarPantallaDeNotaDeVenta()
        btTimbrar.Enabled = False
        btCancelar.Enabled = False
        btPDF.Enabled = False
        btRecuperarAcuseCancelacion.Enabled = False
        Dim o_Folios As New N_Folios
        '*** Cabecera de la factura
        txtComprobante.Text = "NOTA DE VENTA"
        dtFecha.Value = Now.Date
        txtSerie.Text = o_Folios.Get_Serie_NotasDeVentas
        ' The folio shown is only the next one in sequence. The counter advances in Grabar after a
        ' successful insert.
        txtFolio.Text = o_Folios.SiguienteNotaDeVenta.ToString
        txtStatus.Text = "ACTIVO"
        txtSaldo.Text = FormatCurrency(0)
        txtPagado.Text = FormatCurrency(0)
        txtCondicionesDePago.Text = ""
        txtSubTotal1.Text = FormatCurrency(0)
        txtDescuento.Text = FormatCurrency(0)
        txtSubTotalFinal.Text = FormatCurrency(0)
        txtISR_Retenido.Text = FormatCurrency(0)
        txtIVA_Retenido.Text = FormatCurrency(0)
        txtIVA_Trasladado.Text = FormatCurrency(0)
        txtTotal.Text = FormatCurrency(0)
        txtMoneda.Text = "MXN"
        ' For MXN the exchange rate is fixed at 1 and made read-only. The editable branch applies
        ' only if the currency text differs.
        txtCotizacion.Text = FormatCurrency(1)
        If txtMoneda.Text = "MXN" Then
            txtCotizacion.BackColor = Color.Cornsilk
            txtCotizacion.ReadOnly = True
        Else
            txtCotizacion.BackColor = Color.White
            txtCotizacion.ReadOnly = False
        End If
    End Sub

#End Region

#Region "Métodos para guardar la entidad en la tabla SAP3"
    ''' <summary>
    ''' Checks run in this order, and the first failure shows its message and returns False, so
    ''' later checks are skipped.
    ''' </summary>
    Private Function SePuedenGrabarLosCambios() As Boolean
        Dim oN_Clientes As N_Clientes
        Dim oC_Clientes As Clientes
        If Trim(txtId_Cliente.Tag) = "" Then
            MessageBox.Show("Debe seleccionar el cliente.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btSelCliente.Focus()
            Return False
        End If

        If Trim(txtFormaPago.Tag) = "" Then
            MessageBox.Show("Debe seleccionar la forma de pago.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return False
        End If

        If Trim(txtMetodoPago.Tag) = "" Then
            MessageBox.Show("Debe seleccionar el método de pago.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return False
        End If

        If Trim(txtUso_Del_CFDI.Tag) = "" Then
            MessageBox.Show("Debe seleccionar el uso de CFDI.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return False
        End If


        If Trim(txtMoneda.Text) = "" Then
            MessageBox.Show("Debe seleccionar la moneda.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return False
        End If
        ' An invoice with no line items is rejected here, before the customer is loaded.
        If GrillaFactura.Rows.Count = 0 Then
            MessageBox.Show("Debe seleccionar un concepto a facturar.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return False
        End If

        oN_Clientes = New N_Clientes
        oC_Clientes = oN_Clientes.Cargar(CInt(Int(txtId_Cliente.Tag)))
        ' A customer with this RFC, which the message ties to the global invoice, must use PUE, so
        ' PPD is refused.
        If oC_Clientes.RFC = "XAXX010101000" And txtMetodoPago.Tag = "PPD" Then
            MessageBox.Show("El Método de Pago de la factura global debe ser PUE - Pago en una sola exhibición", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btSelMetodoDePago.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Graba la factura en la tabla base en status ACTIVO
    ''' </summary>
    ''' <returns></returns>
    Private Function Grabar() As Boolean
        Dim Resultado As Integer
        Dim o_Folios As N_Folios
        If Id_Entidad = 0 Then
            '*** PRIMERA GRABACIÓN
            Resultado = oNegocio.Insertar(oEntidad)
            If Resultado > 0 Then
                ' Line items are written against the new id before the folio counter moves.
                AñadirConceptos(Resultado)
                'Incrementamos el siguiente folio
                o_Folios = New N_Folios
                Call o_Folios.ActualizarFolioNotaDeVenta()
                Id_Entidad = Resultado
                ' The document is reloaded and redisplayed so the form shows the stored values and
                ' the saved line items, and later saves take the update path.
                oEntidad = oNegocio.Cargar(Id_Entidad)
                MostrarDatosCabeceraFactura()
                MostrarGrillaConFacturaDetalles()
                TotalizarFactura()
                Return True
            Else
                Return False
            End If
        Else
            '*** GRABACIÓN NORMAL: ACTUALIZA
            If Id_Entidad > 0 Then
                ' A stamped document (UUID present) is updated without re-adding line items. An
                ' unstamped one is updated with True, and its grid rows are inserted again.
                If txtUUID.Text <> "" Then
                    If oNegocio.Actualizar(oEntidad, False) Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    If oNegocio.Actualizar(oEntidad, True) Then
                        If AñadirConceptos(oEntidad.Id) Then Return True
                    Else
                        Return False
                    End If
                End If
            End If
            ' This is reached when Id_Entidad is negative, or when an unstamped update succeeds
            ' but adding line items fails.
            Return False
        End If
    End Function
#End Region


#Region "Método para añadir conceptos a la tabla de conceptos"
    Private Function AñadirConceptos(xId_Factura As Object) As Boolean
        Dim n_Factura_Concepto As N_Factura_Conceptos
        Dim Resultado As Boolean = True
        Dim Lista_Conceptos As List(Of Facturas_Conceptos)
        Try
            Lista_Conceptos = New List(Of Facturas_Conceptos)
            Lista_Conceptos = ConceptosDeLaGrilla2List(xId_Factura)

            n_Factura_Concepto = New N_Factura_Conceptos
            ' Stops at the first row that fails to insert. Rows inserted before it are not removed
            ' here.
            For Each Fila In Lista_Conceptos
                If Not n_Factura_Concepto.Insertar(Fila) = True Then
                    Resultado = False
                    Exit For
                End If
            Next
            Return Resultado
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

End Class
