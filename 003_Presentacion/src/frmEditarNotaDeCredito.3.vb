Imports Entidades
Imports Negocio
Partial Public Class frmEditarNotaDeCredito
    Inherits Form

    Private Sub btAgregar_a_Factura_Click(sender As Object, e As EventArgs) Handles btAgregar_a_Factura.Click

        If Not SePuedeAgregar() Then Exit Sub                                           'Controla lo impresindible y obligatorio.
        ' Nothing is added while no concept is selected.
        If Trim(txtConceptoSeleccionado_Codigo.Text) = "" Then Exit Sub

        ' Adding an item turns stamping off. In this file it is only reconsidered by
        ' HabilitarBotones after a save.
        btTimbrar.Enabled = False
        Dim xNotaDeCreditoConcepto As New NotasDeCredito_Conceptos()
        With xNotaDeCreditoConcepto
            .Id = 0                                                                      'Se está agregando un item nuevo a la factura
            .Id_NotaDeCredito = Int(Id_NotaCredito)                                      'ID de la factura que estoy editando, si es 0 es una factura nueva
            .Codigo = oConceptoDeVenta.Codigo
            .NoIdentificacion = oConceptoDeVenta.NoIdentificacion
            .ClaveProdServ = "84111506 "                                                 'Se usa siempre este Código para los conceptos de NC, descuentos y bonificaciones. (No esta en concepto de venta)
            .ClaveUnidad = "ACT"                                                         'Se usa siempre "ACT" para los conceptos de NC, descuentos y bonificaciones. (No esta en concepto de venta)
            .UnidadMedida = oConceptoDeVenta.Unidad
            .Concepto = txtConceptoSeleccionado_Concepto.Text
            .ObjImponible = txtConceptoSeleccionado_ObjetoImponible.Text
            .PrecioUnitario = txtConceptoSeleccionado_PrecioUnitario.Text
            .Cantidad = txtConceptoSeleccionado_Cantidad.Text
            '==============================================================================================================
            .Descuento = txtConceptoSeleccionado_Descuento.Text
            .SubTotal1 = txtConceptoSeleccionado_SubTotal1.Text
            .SubTotalFinal = txtConceptoSeleccionado_SubTotalFinal.Text
            .TotalFinal = txtConceptoSeleccionado_TotalFinal.Text
            '==============================================================================================================
            If oConceptoDeVenta.Traslada_IVA = True Then
                .Traslada_IVA = True
                .IVA_Trasladado = Math.Round(txtConceptoSeleccionado_IVA_Trasladado.Text, 2)
                ' The same base, subtotal minus discount, is used for all three taxes and equals
                ' SubTotalFinal.
                .Base_IVA_Trasladado = txtConceptoSeleccionado_SubTotal1.Text - txtConceptoSeleccionado_Descuento.Text
                .Tasa_IVA_Trasladado = oConceptoDeVenta.TasaOCUota_TrasladoIVA
            Else
                .Traslada_IVA = False
                .IVA_Trasladado = 0.0
                .Base_IVA_Trasladado = 0.0
                .Tasa_IVA_Trasladado = 0.0
            End If
            '==============================================================================================================
            If oConceptoDeVenta.Retiene_IVA = True Then
                .Retiene_IVA = True
                .IVA_Retenido = Math.Round(txtConceptoSeleccionado_IVA_Retenido.Text, 2)
                .Base_IVA_Retenido = txtConceptoSeleccionado_SubTotal1.Text - txtConceptoSeleccionado_Descuento.Text
                .Tasa_IVA_Retenido = oConceptoDeVenta.TasaOCUota_RetensionIVA
            Else
                .Retiene_IVA = False
                .IVA_Retenido = 0.0
                .Base_IVA_Retenido = 0.0
                .Tasa_IVA_Retenido = 0.0
            End If
            '==============================================================================================================
            If oConceptoDeVenta.Retiene_ISR = True Then
                .Retiene_ISR = True
                .ISR_Retenido = Math.Round(txtConceptoSeleccionado_ISR_Retenido.Text, 2)
                .Tasa_ISR_Retenido = oConceptoDeVenta.TasaOCUota_Retension_ISR
                .Base_ISR_Retenido = txtConceptoSeleccionado_SubTotal1.Text - txtConceptoSeleccionado_Descuento.Text
            Else
                .Retiene_ISR = False
                .ISR_Retenido = 0.0
                .Base_ISR_Retenido = 0.0
                .Tasa_ISR_Retenido = 0.0
            End If
            '==============================================================================================================
            If oConceptoDeVenta.IVA_Excento = True Then
                .IVA_Exento = True
            Else
                .IVA_Exento = False

            End If
        End With
        ' A note that has not been saved yet keeps its items only in the grid, and btAceptar
        ' writes them later. A saved note gets each item inserted at once, and then the grid is
        ' reloaded from the database. The insert must come first so the reload shows the new row,
        ' and totals must come after the reload.
        If Id_NotaCredito = 0 Then                                                          'Es una factura nueva, la está editando antes de grabar el ID, el ID es provisorio
            With xNotaDeCreditoConcepto
                ' The value order here sets the column positions that TotalizarNotaCredito and
                ' ConceptosDeLaGrilla2List read by index.
                GrillaNC.Rows.Add(New Object() {.Id, .Id_NotaDeCredito,
                    .Codigo, .NoIdentificacion, .ClaveProdServ, .ClaveUnidad, .UnidadMedida,
                    .Concepto, .ObjImponible, .PrecioUnitario, .Cantidad,
                    .SubTotal1, .Descuento, .SubTotalFinal,
                    .IVA_Trasladado, .IVA_Retenido, .ISR_Retenido, .TotalFinal,
                    .Tasa_IVA_Trasladado, .Tasa_IVA_Retenido, .Tasa_ISR_Retenido,
                    .Base_IVA_Trasladado, .Base_IVA_Retenido, .Base_ISR_Retenido,
                    .Traslada_IVA, .Retiene_IVA, .Retiene_ISR, .IVA_Exento})
                TotalizarNotaCredito()
            End With
        Else
            Dim dbConceptos = New N_NotasDeCredito_Conceptos()
            dbConceptos.Insertar(xNotaDeCreditoConcepto)                                    'Agrega la FacturaCOnceptos a la base de datos.
            MostrarGrillaConFacturaDetalles()
            TotalizarNotaCredito()
        End If
        LimpiarTextBoxsDeSeleccionDeComprobante()

    End Sub

    Private Sub LimpiarTextBoxsDeSeleccionDeComprobante()
        txtConceptoSeleccionado_Codigo.Text = ""
        txtConceptoSeleccionado_Codigo.Tag = ""
        txtConceptoSeleccionado_Concepto.Text = ""
        txtConceptoSeleccionado_IVA_Exento.Text = ""
        txtConceptoSeleccionado_PrecioUnitario.Text = ""
        txtConceptoSeleccionado_Cantidad.Text = ""
        ' Clearing price and quantity above fires their TextChanged handlers, which refill the
        ' computed boxes with formatted zeros. These lines must stay after those two to leave the
        ' boxes empty.
        txtConceptoSeleccionado_SubTotal1.Text = ""
        txtConceptoSeleccionado_Descuento.Text = ""
        txtConceptoSeleccionado_SubTotalFinal.Text = ""
        txtConceptoSeleccionado_ObjetoImponible.Text = ""
        txtConceptoSeleccionado_IVA_Trasladado.Text = ""
        txtConceptoSeleccionado_IVA_Retenido.Text = ""
        txtConceptoSeleccionado_ISR_Retenido.Text = ""
        txtConceptoSeleccionado_TotalFinal.Text = ""

    End Sub

    Private Sub TotalizarNotaCredito()
        Dim xId As Integer
        Dim xSubTotal1 As Decimal
        Dim xDescuento As Decimal
        Dim xSubTotalFinal As Decimal
        Dim xIVA_Trasladado As Decimal
        Dim xIVA_Retenido As Decimal
        Dim xISR_Retenido As Decimal
        Dim xTotalFinal As Decimal
        If GrillaNC.Rows.Count > 0 Then
            Dim oRow As DataGridViewRow
            For Each oRow In GrillaNC.Rows
                ' Cells 0 to 27 follow the order of the Rows.Add call when a note is adding items.
                ' This method and ConceptosDeLaGrilla2List both read cells by position, so any
                ' column reordering must be made in all three places. The DataTable from Listar
                ' must also keep that order.
                xId = oRow.Cells(0).Value
                ' Each row is rounded to two decimals with banker's rounding before it is added,
                ' so 2.345 counts as 2.34 and 2.355 counts as 2.36. The card totals can therefore
                ' differ by cents from rounding the raw sums.
                xSubTotal1 = xSubTotal1 + Math.Round(oRow.Cells(11).Value, 2, MidpointRounding.ToEven)
                xDescuento = xDescuento + Math.Round(oRow.Cells(12).Value, 2, MidpointRounding.ToEven)
                xSubTotalFinal = xSubTotalFinal + Math.Round(oRow.Cells(13).Value, 2, MidpointRounding.ToEven)
                xIVA_Trasladado = xIVA_Trasladado + Math.Round(oRow.Cells(14).Value, 2, MidpointRounding.ToEven)
                xIVA_Retenido = xIVA_Retenido + Math.Round(oRow.Cells(15).Value, 2, MidpointRounding.ToEven)
                xISR_Retenido = xISR_Retenido + Math.Round(oRow.Cells(16).Value, 2, MidpointRounding.ToEven)
                xTotalFinal = xTotalFinal + Math.Round(oRow.Cells(17).Value, 2, MidpointRounding.ToEven)
            Next
        End If
        ' The total is rebuilt from the rounded column sums rather than from the summed per-row
        ' TotalFinal values gathered above. Example: subtotal 100.00, discount 10.00, IVA
        ' transferred 14.40 and nothing withheld gives 104.40.
        xTotalFinal = (xSubTotal1 - xDescuento) + xIVA_Trasladado - xIVA_Retenido - xISR_Retenido

        txtSubTotal1.Text = xSubTotal1.ToString("c", Cultura)
        txtDescuento.Text = xDescuento.ToString("c", Cultura)
        txtSubTotalFinal.Text = xSubTotalFinal.ToString("c", Cultura)

        txtIVA_Trasladado.Text = xIVA_Trasladado.ToString("c", Cultura)
        txtIVA_Retenido.Text = xIVA_Retenido.ToString("c", Cultura)
        txtISR_Retenido.Text = xISR_Retenido.ToString("c", Cultura)
        txtTotal.Text = xTotalFinal.ToString("c", Cultura)
    End Sub

    Private Sub txtConceptoSeleccionado_PrecioUnitario_TextChanged(sender As Object, e As EventArgs) Handles txtConceptoSeleccionado_PrecioUnitario.TextChanged
        TotalizarConceptoSeleccionado()
    End Sub

    ''' <summary>
    ''' Quantity, price and discount that are not numeric count as 0. Taxes are computed on the
    ''' amount after discount. Example: 3 × 150.00 = 450.00, minus a 50.00 discount gives 400.00,
    ''' and 16% IVA on that is 64.00, for a total of 464.00 with no withholding.
    ''' </summary>
    Private Sub TotalizarConceptoSeleccionado()
        Dim xCantidad As Decimal
        If IsNumeric(txtConceptoSeleccionado_Cantidad.Text) Then
            xCantidad = txtConceptoSeleccionado_Cantidad.Text
        Else
            xCantidad = 0
        End If


        Dim xPrecioUnitario As Decimal
        If IsNumeric(txtConceptoSeleccionado_PrecioUnitario.Text) Then
            xPrecioUnitario = txtConceptoSeleccionado_PrecioUnitario.Text
        Else
            xPrecioUnitario = 0
        End If

        Dim xDescuento As Decimal
        If IsNumeric(txtConceptoSeleccionado_Descuento.Text) Then
            xDescuento = txtConceptoSeleccionado_Descuento.Text
        Else
            xDescuento = 0
        End If
        Dim xSubTotal1 As Decimal = xCantidad * xPrecioUnitario
        Dim xSubTotalFinal As Decimal = xSubTotal1 - xDescuento
        Dim xIVA_Trasladado As Decimal
        Dim xIVA_Retenido As Decimal
        Dim xISR_Retenido As Decimal
        Dim xTotalFinal As Decimal
        ' With no concept selected, all taxes stay 0 and the exempt box is left as it was.
        If Not oConceptoDeVenta Is Nothing Then
            If oConceptoDeVenta.Traslada_IVA = True Then
                xIVA_Trasladado = xSubTotalFinal * oConceptoDeVenta.TasaOCUota_TrasladoIVA
            Else
                xIVA_Trasladado = 0
            End If
            ' Without an Else the withheld amount keeps its Decimal default of 0.
            If oConceptoDeVenta.Retiene_IVA = True Then
                xIVA_Retenido = xSubTotalFinal * oConceptoDeVenta.TasaOCUota_RetensionIVA
            End If
            If oConceptoDeVenta.Retiene_ISR = True Then
                xISR_Retenido = xSubTotalFinal * oConceptoDeVenta.TasaOCUota_Retension_ISR
            End If
            If oConceptoDeVenta.IVA_Excento = True Then
                txtConceptoSeleccionado_IVA_Exento.Text = "SI"
            Else
                txtConceptoSeleccionado_IVA_Exento.Text = "NO"

            End If
        End If
        xTotalFinal = (xSubTotalFinal + xIVA_Trasladado) - xIVA_Retenido - xISR_Retenido

        txtConceptoSeleccionado_Descuento.Text = xDescuento.ToString("c", Cultura)                                              'c es formato moneda
        txtConceptoSeleccionado_SubTotal1.Text = xSubTotal1.ToString("c", Cultura)
        ' The tax amounts are written unformatted and unrounded; they are rounded to two decimals
        ' only when the item is added.
        txtConceptoSeleccionado_IVA_Trasladado.Text = xIVA_Trasladado.ToString
        txtConceptoSeleccionado_IVA_Retenido.Text = xIVA_Retenido.ToString
        txtConceptoSeleccionado_ISR_Retenido.Text = xISR_Retenido.ToString
        txtConceptoSeleccionado_SubTotalFinal.Text = xSubTotalFinal.ToString("c", Cultura)
        txtConceptoSeleccionado_TotalFinal.Text = xTotalFinal.ToString("c", Cultura)

    End Sub

    Private Sub txtConceptoSeleccionado_Cantidad_TextChanged(sender As Object, e As EventArgs) Handles txtConceptoSeleccionado_Cantidad.TextChanged
        TotalizarConceptoSeleccionado()
    End Sub

    Private Sub txtConceptoSeleccionado_PrecioUnitario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConceptoSeleccionado_PrecioUnitario.KeyPress
        ' Control keys and digits are let through, and a single decimal point is allowed. A minus
        ' sign or a second point is rejected, so typed values cannot be negative.
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso (e.KeyChar <> "." Or txtConceptoSeleccionado_PrecioUnitario.Text.Contains(".")) Then
            e.Handled = True

        End If

    End Sub

    Private Sub txtConceptoSeleccionado_Cantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConceptoSeleccionado_Cantidad.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso (e.KeyChar <> "." Or txtConceptoSeleccionado_Cantidad.Text.Contains(".")) Then
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' The list form is brought forward before this form is disposed.
    ''' </summary>
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmCRUD_NotasDeCredito.Select()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Checks read each Tag, which holds the selected key, not the visible text. The first missing
    ''' item stops the check and puts focus on its selector button. Answering No at the confirmation
    ''' saves nothing.
    ''' </summary>
    Private Function SePuedeGrabar() As Boolean
        If Trim(txtCliente.Tag) = "" Then
            MsgBox("Debe seleccionar el cliente.", MsgBoxStyle.Information, "Validación de  Datos.")
            btSelCliente.Focus()
            Return False
        End If

        If Trim(txtId_Factura.Tag) = "" Then
            MsgBox("Debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            btSelFacturaOriginal.Focus()
            Return False
        End If

        If Trim(txtFormaPago.Tag) = "" Then
            MsgBox("Debe seleccionar la forma de pago.", MsgBoxStyle.Information, "Validación de Datos.")
            btSelFormaDePago.Focus()
            Return False
        End If

        If Trim(txtMetodoPago.Tag) = "" Then
            MsgBox("Debe seleccionar el método de pago.", MsgBoxStyle.Information, "Validación de Datos.")
            btSelMetodoDePago.Focus()
            Return False
        End If
        If Trim(txtUso_Del_CFDI.Tag) = "" Then
            MsgBox("Debe seleccionar el Uso de CFDI.", MsgBoxStyle.Information, "Validación de Datos.")
            btSelUsoCFDI.Focus()
            Return False
        End If

        If Trim(txtTipoRelacion.Tag) = "" Then
            MsgBox("Debe seleccionar el Tipo de Relación entre la Nota de Crédito y la Factura Original.", MsgBoxStyle.Information, "Validación de Datos.")
            btSelTipoRelacion.Focus()
            Return False
        End If

        If GrillaNC.Rows.Count = 0 Then
            MsgBox("Debe ingresar al menos un concepto en la nota de crédito.", MsgBoxStyle.Information, "Validación de Datos.")
            Return False
        End If
        If MsgBox("¿Confirma grabar la NC?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar Operación") = MsgBoxResult.No Then Return False

        Return True
    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If Not SePuedeGrabar() Then Exit Sub
        LeerEntidad()

        Dim xResultado As Boolean = True                'true afirmativo y false negativo
        Dim dbNC = New N_NotasDeCredito                                                   'Esta es la base de datos de NotasDeCredito
        Dim dbNC_Conceptos = New N_NotasDeCredito_Conceptos                                     'Esta es la base de datos de conceptos de la NC.
        Dim dbFolios = New N_Folios

        If Id_NotaCredito = 0 Then
            Dim xId_NotaCredito As Integer
            ' A new note is saved header first, because its returned Id is what every item is
            ' stamped with.
            xId_NotaCredito = dbNC.Insertar(oEntidad)                                         'Inserta la NC y retorna el Id de la NC.

            Dim xListaConceptos As List(Of NotasDeCredito_Conceptos)
            xListaConceptos = ConceptosDeLaGrilla2List(xId_NotaCredito)                     'Convierte la grilla en una Lista de Entidades NotasDeCredito_Conceptos
            For Each xItem As NotasDeCredito_Conceptos In xListaConceptos
                dbNC_Conceptos.Insertar(xItem)                                                  'Agrega CADA Concepto de la grilla a la tabla NotasDeCredito_Conceptos
            Next
            ' Id_NotaCredito is set only after the items are stored, so CargarNotaCredito below
            ' reloads this note from the database.
            Id_NotaCredito = xId_NotaCredito
            ' The folio counter moves forward only when a new note is created.
            dbFolios.ActualizarFolioNotadeCredito()
        Else
            ' For a saved note only the header is updated here, since its items were already
            ' inserted one by one when they were added.
            If dbNC.Actualizar(oEntidad, False) = True Then
                btImprimir.Enabled = True

            Else
                xResultado = False
                MsgBox("Error al grabar el comprobante en base de datos.", MsgBoxStyle.Information, "Validación de Datos.")
            End If
        End If
        CargarNotaCredito()
        HabilitarBotones()
        ' The message shows unless Actualizar returned False.
        If xResultado = True Then
            MsgBox("Nota de Crédito Actualizada", MsgBoxStyle.Information, "Comprobante actualizado.")
        End If
    End Sub

    ''' <summary>
    ''' Devuelve una lista de Entidades NotasDeCredito_Conceptos a partir de los datos de la grilla de conceptos
    ''' </summary>
    Private Function ConceptosDeLaGrilla2List(xId_NotaDeCredito As Integer) As List(Of NotasDeCredito_Conceptos)
        Dim xListaConceptos As New List(Of NotasDeCredito_Conceptos)
        For Each row As DataGridViewRow In GrillaNC.Rows
            Dim xConcepto As New NotasDeCredito_Conceptos

            With xConcepto
                ' Rows added before the note was saved have Id 0.
                .Id = row.Cells(0).Value
                ' The Id comes from the parameter and not from the row, because rows added before
                ' saving carry 0 as their note Id.
                .Id_NotaDeCredito = xId_NotaDeCredito                                   'Id de la Nota de Crédito que se está editando
                .Codigo = row.Cells(2).Value
                .NoIdentificacion = row.Cells(3).Value
                .ClaveProdServ = row.Cells(4).Value
                .ClaveUnidad = row.Cells(5).Value
                .UnidadMedida = row.Cells(6).Value
                .Concepto = row.Cells(7).Value
                .ObjImponible = row.Cells(8).Value
                .PrecioUnitario = row.Cells(9).Value
                .Cantidad = row.Cells(10).Value
                .SubTotal1 = row.Cells(11).Value
                .Descuento = row.Cells(12).Value
                .SubTotalFinal = row.Cells(13).Value
                .IVA_Trasladado = row.Cells(14).Value
                .IVA_Retenido = row.Cells(15).Value
                .ISR_Retenido = row.Cells(16).Value
                .TotalFinal = row.Cells(17).Value
                .Tasa_IVA_Trasladado = row.Cells(18).Value
                .Tasa_IVA_Retenido = row.Cells(19).Value
                .Tasa_ISR_Retenido = row.Cells(20).Value
                .Base_IVA_Trasladado = row.Cells(21).Value
                .Base_IVA_Retenido = row.Cells(22).Value
                .Base_ISR_Retenido = row.Cells(23).Value
                .Traslada_IVA = row.Cells(24).Value
                .Retiene_IVA = row.Cells(25).Value
                .Retiene_ISR = row.Cells(26).Value
                .IVA_Exento = row.Cells(27).Value
            End With
            xListaConceptos.Add(xConcepto)
            xConcepto = Nothing
        Next
        Return xListaConceptos
    End Function

    ''' <summary>
    ''' The note is loaded first because the invoice shown is found through its Id_Factura.
    ''' </summary>
    Private Sub CargarNotaCredito()

        Dim dbNotasDeCredito = New N_NotasDeCredito()
        Dim dbFacturas = New N_Facturas

        oEntidad = dbNotasDeCredito.Cargar(Id_NotaCredito)                                            'Id_NotaCredito = 0 cuando se está creando una nueva

        Dim oFactura = dbFacturas.Cargar(oEntidad.Id_Factura)

        TabControl1.TabIndex = 0

        MostrarCliente(oFactura.Id_Cliente)
        txtId_Factura.Text = oFactura.UUID
        txtId_Factura.Tag = oFactura.Id.ToString
        txtFacturaFolio.Text = oFactura.Folio.ToString
        txtFacturaSerie.Text = oFactura.Serie
        txtFacturaFecha.Text = oFactura.Fecha
        txtFacturaFechaTimbrado.Text = oFactura.FechaTimbrado
        txtFacturaFormaDePago.Text = oFactura.FormaPago
        txtFacturaMetodoDePago.Text = oFactura.MetodoPago
        ' Invoice amounts are formatted with the current culture, while the note totals use
        ' Cultura.
        txtFacturaTotal.Text = oFactura.Total.ToString("c")
        txtFacturaCobrado.Text = oFactura.Pagado.ToString("c")
        txtFacturaSaldo.Text = oFactura.Saldo.ToString("c")

        With oEntidad
            txtFolio.Text = .Folio
            txtSerie.Text = .Serie
            dtFecha.Value = .Fecha
            txtMoneda.Text = .Moneda
            txtCotizacion.Text = .Cotizacion.ToString("c")
            txtUUID.Text = .UUID
            MostrarFormaDePago(.FormaPago)
            MostrarMetodoDePago(.MetodoPago)
            MostrarUsoCFDI(.Uso_Del_CFDI)
            MostrarTipoDeRelacion(.Tipo_Relacion)
            txtFechaTimbrado.Text = .FechaTimbrado
            txtRFCProvCertif.Text = .RFCProvCertif
            txtNoCertificadoSAT.Text = .NoCertificadoSAT
            txtSelloCFD.Text = .SelloCFD
            txtSelloSAT.Text = .SelloSAT
            txtCadenaOriginal.Text = .CadenaOriginal
            txtStatus.Text = .Status

        End With

        ' The grid is reloaded from the database before totalling, so the totals match what is
        ' stored.
        MostrarGrillaConFacturaDetalles()
        TotalizarNotaCredito()
    End Sub

    ''' <summary>
    ''' The grid is switched from unbound rows to rows bound to the saved items. Dropping the old
    ''' source and columns first lets the new table's columns be generated fresh.
    ''' </summary>
    Private Sub MostrarGrillaConFacturaDetalles()

        Dim dbNotasDeCredito_Conceptos = New N_NotasDeCredito_Conceptos

        GrillaNC.DataSource = Nothing
        GrillaNC.Columns.Clear()
        Dim xdt As DataTable = dbNotasDeCredito_Conceptos.Listar(Id_NotaCredito)
        GrillaNC.DataSource = xdt
        GrillaNC.Refresh()
        ' Formatting runs after binding so it applies to the regenerated columns.
        FormatoGrilla()
    End Sub

End Class
