' Edits one sales note or invoice: it creates or changes the sales note, stamps it, and exports,
' copies or emails its PDF and XML. Load reads Id_Entidad. Above zero, it loads the stored record
' into oEntidad and shows its header and concept rows from the business layer. At zero, it builds
' an empty 28-column grid and fills a new sales-note header with the next series and folio.
' Concepts are picked through the shared search dialog and priced in the selection boxes, then
' added to the grid or straight to the database, and TotalizarFactura sums the rows into the
' header. LeerDatosCabeceraFactura copies the boxes into oEntidad before Grabar inserts or updates
' it, and grid cell positions 0 to 27 are the layout that totalling, saving and editing all share.
Imports Entidades
Imports Negocio
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO.Path
Imports System.Math
Imports System.Threading
Imports System.Globalization
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEditarFactura
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are declared WithEvents so the Handles clauses further down can attach the click
    ''' handlers for recovering the cancellation acknowledgment, editing a row and exporting a PDF.
    ''' </summary>
    Friend WithEvents btRecuperarAcuseCancelacion As Button
    Friend WithEvents btEditarConcepto As Button
    Friend WithEvents btPDF As Button

    ''' <summary>
    ''' This single business instance serves the whole life of the form. It loads, inserts and
    ''' updates the header record behind oEntidad.
    ''' </summary>
    Private oNegocio As New Negocio.N_Facturas
    ''' <summary>
    ''' An empty invoice (Id 0) until Load or Grabar puts the stored one here.
    ''' </summary>
    Private oEntidad As New Entidades.Factura
    ''' <summary>
    ''' This is Nothing until a concept is picked.
    ''' </summary>
    Private oConceptoDeVenta As Entidades.Conceptos

    ''' <summary>
    ''' This is the key of the record being edited. Zero means a new sales note that is not yet
    ''' stored. Grabar sets it to the key returned by the first insert, which turns later saves into
    ''' updates and lets relating, printing and exporting find the record.
    ''' </summary>
    Public Property Id_Entidad As Integer
#Region "Metodos de inicializacion de controles"


    ''' <summary>
    ''' Pone en blanco todos los controles tipo textbox.
    ''' </summary>
    Private Sub LimpiarPantalla()
        ' Me.Controls lists only the form's direct children, so text boxes placed inside panels or
        ' group boxes keep their Text and Tag here.
        For Each Ctl As Control In Me.Controls
            If TypeOf Ctl Is TextBox Then
                Ctl.Text = ""
                ' The Tag is cleared together with the text because several boxes keep the
                ' selected catalog code or id in Tag. The save checks look only at those Tags.
                Ctl.Tag = ""
            End If
        Next
        'Limpiamos el Grid
        GrillaFactura.DataSource = Nothing
    End Sub
    ''' <summary>
    ''' This must run after the comprobante and status boxes are filled, because it reads their
    ''' text. A comprobante of exactly "FACTURA" (uppercased when displayed) locks every control
    ''' that changes the content and leaves cancel and relate on. Any other type, such as "NOTA DE
    ''' VENTA", reopens editing and stamping.
    ''' </summary>
    Private Sub Activacion_Controles_Timbrado()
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
            ' The relate button ends up enabled in both branches, so only the status block below
            ' and other callers change it.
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
        ' This block runs after the type block, so a CANCELADO status overrides it. The cancel
        ' button goes off even on a FACTURA, and the save button is disabled. For any other status
        ' the save button is left in whatever state it already had.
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
    ''' <summary>
    ''' The boxes are filled from oEntidad, so callers reload it with oNegocio.Cargar first. Client,
    ''' payment form, payment method and CFDI use are each looked up again in their catalog by the
    ''' stored key. The order matters: MostrarCliente may write the client's default CFDI use, and
    ''' MostrarUsoCFDI then replaces it with the invoice's own.
    ''' </summary>
    Private Sub MostrarDatosCabeceraFactura()
        With oEntidad

            txtComprobante.Text = .Comprobante.ToUpper
            txtStatus.Text = .Status.ToUpper
            MostrarCliente(.Id_Cliente)
            MostrarFormaDePago(.FormaPago)
            ' This runs after the payment form is shown. A PPD method can therefore replace the
            ' displayed payment form with the one N_FormasDePago designates for PPD, and the box
            ' then differs from the stored FormaPago.
            MostrarMetodoDePago(.MetodoPago)
            MostrarUsoCFDI(.Uso_Del_CFDI)
            dtFecha.Value = .Fecha
            txtSerie.Text = .Serie
            txtFolio.Text = .Folio.ToString
            txtNotas.Text = .Notas

            txtCondicionesDePago.Text = .CondicionesDePago
            txtMoneda.Text = .Moneda
            ' Amounts are shown as currency text under the culture set by IniciarCultura.
            ' LeerDatosCabeceraFactura later converts these same strings back into numbers, so the
            ' display format and the conversion culture have to agree.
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
        ' This is called last, because it decides from the comprobante and status text just
        ' written which controls stay editable.
        Activacion_Controles_Timbrado()
    End Sub
#End Region

#Region "Métodos de lectura de pantalla hacia objetos de clases"

    ''' <summary>
    ''' Traslada los datos de la cabecera de factura equivalentes desde la pantalla 
    ''' hacia las propiedades de la clase Factura instanciada en oEntidad
    ''' </summary>
    Private Sub LeerDatosCabeceraFactura()
        ' The header fields are copied from the boxes into oEntidad in place. Ids and catalog
        ' codes come from Tags, and amounts come from the currency-formatted text.
        With oEntidad
            ' The client key is kept in the Tag as text. An empty or non-numeric Tag stores 0
            ' here, while the save check separately rejects a blank Tag.
            If IsNumeric(txtId_Cliente.Tag) Then
                ' Int truncates before CInt converts. A Tag of "12.7" therefore gives 12, not the
                ' 13 that CInt alone would round to.
                .Id_Cliente = CInt(Int(txtId_Cliente.Tag))
            Else
                .Id_Cliente = 0
            End If

            .Fecha = dtFecha.Value
            .Comprobante = txtComprobante.Text
            .Status = txtStatus.Text.ToUpper
            .Serie = txtSerie.Text
            ' Int needs numeric folio text. The folio box is filled either by
            ' ArmarPantallaDeNotaDeVenta or from the stored invoice.
            .Folio = Int(txtFolio.Text)
            ' These assignments convert currency text such as "$1,160.00" into numbers through
            ' Visual Basic's implicit string conversion under the current thread culture.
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
            ' Payment form, payment method and CFDI use are stored as the catalog code held in
            ' Tag, such as "PPD". The "code - description" text shown in the box is not stored.
            .FormaPago = txtFormaPago.Tag
            .MetodoPago = txtMetodoPago.Tag
            .Uso_Del_CFDI = txtUso_Del_CFDI.Tag
            .CondicionesDePago = txtCondicionesDePago.Text
            .Moneda = txtMoneda.Text
            ' If the rate box is blank or not numeric, for example after the currency selection is
            ' cancelled, the previous Cotizacion on oEntidad is kept.
            If IsNumeric(txtCotizacion.Text) Then
                .Cotizacion = CDec(txtCotizacion.Text)
            End If
            ' Each read resets Archivo_txt to an empty string, whatever the loaded record held.
            .Archivo_txt = ""
        End With
    End Sub

#End Region

#Region "Métodos para la grilla de la factura"
    ''' <summary>
    ''' Carga el objeto DataTable con la lista de los Conceptos de la venta y muestra la grilla
    ''' </summary>
    Private Sub MostrarGrillaConFacturaDetalles()
        ' The rows stored for Id_Entidad are rebound, so rows that were only added on screen are
        ' dropped. The DataTable's own column order then sets the cell indexes that totalling,
        ' saving and editing read by position.
        Dim oN_Facturas_Concepto As New N_Factura_Conceptos
        Dim DT As DataTable
        GrillaFactura.DataSource = Nothing
        GrillaFactura.Columns.Clear()
        DT = oN_Facturas_Concepto.Listar(Id_Entidad)
        GrillaFactura.DataSource = DT
        GrillaFactura.Refresh()
        ' Formatting has to come after binding, because FormatoGrilla finds each column by name.
        FormatoGrilla()
    End Sub
    ''' <summary>
    ''' Every column is found by name, so each name listed must exist in the grid, whether it came
    ''' from SetearGrilla or from the bound DataTable. An absent name fails at its line. Hiding a
    ''' column keeps it in Cells, so reads by position still reach it.
    ''' </summary>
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


            ' The formats only change how values are displayed. Cell values stay numeric, which is
            ' what the totalling and saving code reads.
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


            ' Alternating row colors make adjacent concept lines easier to tell apart. This has no
            ' effect on the data.
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub

    ''' <summary>
    ''' The header totals and then the receivable fields are recomputed from the grid rows. This is
    ''' called after loading and after every add, edit or removal of a row.
    ''' </summary>
    Private Sub TotalizarFactura()
        Dim xSubTotal1 As Decimal
        Dim xDescuento As Decimal
        Dim xSubTotalFinal As Decimal
        Dim xIVA_Traslado As Decimal
        Dim xIVA_Retenido As Decimal
        Dim xISR_Retenido As Decimal
        Dim xTotal As Decimal


        ' With no rows every sum stays at its Decimal default of 0, so the header shows zero
        ' amounts and CalcularCxC works from a zero total.
        If GrillaFactura.Rows.Count > 0 Then
            For Each Row As System.Windows.Forms.DataGridViewRow In GrillaFactura.Rows
                ' Cells are read by position (11 to 17), so this depends on the column order of
                ' the table that Listar returns. Hiding columns does not shift these indexes.
                ' Each line is rounded to 2 decimals before adding, using banker's rounding: 2.345
                ' becomes 2.34 and 2.355 becomes 2.36. The sums can therefore differ from rounding
                ' the raw total once.
                xSubTotal1 = xSubTotal1 + Math.Round(Row.Cells(11).Value, 2, MidpointRounding.ToEven)
                xDescuento = xDescuento + Math.Round(Row.Cells(12).Value, 2, MidpointRounding.ToEven)
                xSubTotalFinal = xSubTotalFinal + Math.Round(Row.Cells(13).Value, 2, MidpointRounding.ToEven)
                xIVA_Traslado = xIVA_Traslado + Math.Round(Row.Cells(14).Value, 2, MidpointRounding.ToEven)
                xIVA_Retenido = xIVA_Retenido + Math.Round(Row.Cells(15).Value, 2, MidpointRounding.ToEven)
                xISR_Retenido = xISR_Retenido + Math.Round(Row.Cells(16).Value, 2, MidpointRounding.ToEven)
                ' This per-row total is summed, but the line below replaces it, so the header
                ' total does not come from the TotalFinal cells.
                xTotal = xTotal + Math.Round(Row.Cells(17).Value, 2, MidpointRounding.ToEven)
            Next
        End If

        ' Example: sums of 200 subtotal, 10 discount, 30.40 transferred VAT, 0 withheld VAT and
        ' 19.00 withheld ISR give 200 - 10 + 30.40 - 0 - 19.00 = 201.40. The discount is
        ' subtracted from SubTotal1 here, not taken from the SubTotalFinal sum.
        xTotal = xSubTotal1 - xDescuento + xIVA_Traslado - xIVA_Retenido - xISR_Retenido

        txtSubTotal1.Text = xSubTotal1.ToString("c")
        txtDescuento.Text = xDescuento.ToString("c")
        txtSubTotalFinal.Text = xSubTotalFinal.ToString("c")
        txtIVA_Trasladado.Text = xIVA_Traslado.ToString("c")
        txtIVA_Retenido.Text = xIVA_Retenido.ToString("c")
        txtISR_Retenido.Text = xISR_Retenido.ToString("c")
        txtTotal.Text = xTotal.ToString("c")
        ' CalcularCxC reads the total box, so it must run after that box is written.
        CalcularCxC()

    End Sub
    ''' <summary>
    ''' This sets the paid and balance boxes.
    ''' </summary>
    Private Sub CalcularCxC()
        'Actualizamos las variables de cuentas por cobrar cxc 

        ' Only a stamped invoice keeps the stored amounts, which its payments and credit notes
        ' move; an unsaved or unstamped one is worked out again from its current total.
        If oEntidad.Id > 0 And oEntidad.UUID <> "" Then
            txtPagado.Text = oEntidad.Pagado.ToString("C")
            txtSaldo.Text = oEntidad.Saldo.ToString("C")
        Else
            ' This branch compares the method code kept in Tag. PUE puts the whole total in paid,
            ' so a total of $1,160.00 shows paid $1,160.00 and balance $0.00. Any other method,
            ' including none, puts the whole total in the balance.
            If txtMetodoPago.Tag = "PUE" Then
                ' The formatted total text is copied as it is, with no numeric conversion.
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

    ''' <summary>
    ''' A new record always starts as a sales note dated today with status ACTIVO and zero amounts.
    ''' The folio shown is only read from N_Folios here. Grabar advances the counter only after the
    ''' first insert succeeds.
    ''' </summary>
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
        ' The exchange rate starts at 1, shown in currency format like the other amounts.
        txtCotizacion.Text = FormatCurrency(1)
        ' The currency was set to MXN just above, so this always makes the rate read-only. The
        ' other branch is never taken in this method.
        If txtMoneda.Text = "MXN" Then
            txtCotizacion.BackColor = Color.Cornsilk
            txtCotizacion.ReadOnly = True
        Else
            txtCotizacion.BackColor = Color.White
            txtCotizacion.ReadOnly = False
        End If
    End Sub

#End Region

#Region "Métodos para guardar la entidad en la tabla Facturas"
    ''' <summary>
    ''' The checks run in a fixed order and stop at the first failure, each with its own warning.
    ''' Only the client and the global-invoice checks move focus. The last check loads the client
    ''' from the business layer to read its RFC.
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
        ' Rows counts only real concept rows, because SetearGrilla turns off the blank new-row
        ' line for the unbound grid.
        If GrillaFactura.Rows.Count = 0 Then
            MessageBox.Show("Debe seleccionar un concepto a facturar.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return False
        End If

        oN_Clientes = New N_Clientes
        oC_Clientes = oN_Clientes.Cargar(CInt(Int(txtId_Cliente.Tag)))
        ' A client with this fixed RFC cannot take the PPD method. The message tells the user that
        ' the global invoice must be PUE.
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
        ' oEntidad must already hold the screen values from LeerDatosCabeceraFactura. On a first
        ' save, Insertar returns the new key, and anything not above zero counts as failure. The
        ' grid rows are then saved under that key, the sales-note folio advances, and the stored
        ' record is reloaded and shown again, so the grid shows the rows with their database ids.
        If Id_Entidad = 0 Then
            '*** PRIMERA GRABACIÓN
            Resultado = oNegocio.Insertar(oEntidad)
            If Resultado > 0 Then
                ' The rows are saved while the grid still holds the unsaved screen rows, before
                ' MostrarGrillaConFacturaDetalles replaces them with the stored ones.
                AñadirConceptos(Resultado)
                'Incrementamos el siguiente folio
                o_Folios = New N_Folios
                ' The folio counter moves only after a successful insert, so a failed save leaves
                ' the same folio for the next attempt.
                Call o_Folios.ActualizarFolioNotaDeVenta()
                Id_Entidad = Resultado
                ' The record is reloaded so oEntidad takes the stored Id and values that the
                ' update path and stamping rely on later.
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
                ' A stamped record, one with a UUID, is updated with False and its rows are not
                ' written again. An unstamped one is updated with True and all its grid rows are
                ' then inserted.
                If txtUUID.Text <> "" Then
                    If oNegocio.Actualizar(oEntidad, False) Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    If oNegocio.Actualizar(oEntidad, True) Then
                        ' This returns True only when every row insert succeeds. If any insert
                        ' fails, control falls through to the final Return False.
                        If AñadirConceptos(oEntidad.Id) Then Return True
                    Else
                        Return False
                    End If
                End If
            End If
            ' This is also reached when Id_Entidad is negative, since neither branch above handles
            ' that.
            Return False
        End If
    End Function
#End Region


#Region "Método para añadir conceptos a la tabla de conceptos"
    ''' <summary>
    ''' The grid rows are inserted one at a time, stopping at the first insert that reports failure.
    ''' Rows already inserted stay stored. Any exception, such as a cell value that cannot convert,
    ''' returns False.
    ''' </summary>
    Private Function AñadirConceptos(xId_Factura As Object) As Boolean
        Dim n_Factura_Concepto As N_Factura_Conceptos
        Dim Resultado As Boolean = True
        Dim Lista_Conceptos As List(Of Facturas_Conceptos)
        Try
            Lista_Conceptos = ConceptosDeLaGrilla2List(xId_Factura)

            n_Factura_Concepto = New N_Factura_Conceptos
            For Each Fila In Lista_Conceptos
                ' This compares the Boolean result of Insertar. A False result sets the overall
                ' result and stops the loop.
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

    ''' <summary>
    ''' Each grid row is mapped to an entity by fixed cell position 0 to 27. This is the order that
    ''' SetearGrilla names and that the array in btAgregar_a_Factura_Click fills. Cell 1 is ignored,
    ''' and the invoice key given by the caller is used instead.
    ''' </summary>
    Private Function ConceptosDeLaGrilla2List(ByVal xId_Factura As Integer) As List(Of Entidades.Facturas_Conceptos)
        ConceptosDeLaGrilla2List = New List(Of Entidades.Facturas_Conceptos)
        For Each fila As DataGridViewRow In GrillaFactura.Rows
            Dim c As New Entidades.Facturas_Conceptos
            With c
                ' Cell 0 is the row's database Id, which is 0 for rows that were only added on
                ' screen.
                .Id = fila.Cells(0).Value
                .Id_Factura = xId_Factura
                .Codigo = fila.Cells(2).Value
                .NoIdentificacion = fila.Cells(3).Value
                .ClaveProdServ = fila.Cells(4).Value
                .ClaveUnidad = fila.Cells(5).Value
                .UnidadMedida = fila.Cells(6).Value
                .Concepto = fila.Cells(7).Value
                .ObjImponible = fila.Cells(8).Value
                .PrecioUnitario = fila.Cells(9).Value
                .Cantidad = fila.Cells(10).Value
                .SubTotal1 = fila.Cells(11).Value
                .Descuento = fila.Cells(12).Value
                .SubTotalFinal = fila.Cells(13).Value
                .IVA_Trasladado = fila.Cells(14).Value
                .IVA_Retenido = fila.Cells(15).Value
                .ISR_Retenido = fila.Cells(16).Value
                .TotalFinal = fila.Cells(17).Value
                .Tasa_IVA_Trasladado = fila.Cells(18).Value
                .Tasa_IVA_Retenido = fila.Cells(19).Value
                .Tasa_ISR_Retenido = fila.Cells(20).Value
                .Base_IVA_Trasladado = fila.Cells(21).Value
                .Base_IVA_Retenido = fila.Cells(22).Value
                .Base_ISR_Retenido = fila.Cells(23).Value
                .Traslada_IVA = fila.Cells(24).Value
                .Retiene_IVA = fila.Cells(25).Value
                .Retiene_ISR = fila.Cells(26).Value
                .IVA_Exento = fila.Cells(27).Value
            End With
            ConceptosDeLaGrilla2List.Add(c)
            c = Nothing
        Next
    End Function

    ''' <summary>
    ''' Stamping is disabled as soon as an add is attempted, even if validation fails. The concept
    ''' checks then run in order: selection, price, quantity, computed total and description. Each
    ''' check stops with a warning, and numbers must parse and be above zero.
    ''' </summary>
    Private Function SePuedeAgregar_a_la_Factura() As Boolean

        ' This forces a new save before stamping can be used again, since only a successful
        ' btAceptar re-enables the button for unstamped records.
        Me.btTimbrar.Enabled = False
        If Trim(Me.txtConceptoSeleccionado_Codigo.Tag) = "" Then
            MessageBox.Show("Debe seleccionar un concepto.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btSelConcepto.Focus()
            Return False
        End If

        If Trim(Me.txtConceptoSeleccionado_PrecioUnitario.Text) = "" Then
            MessageBox.Show("Debe ingresar el precio unitario.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtConceptoSeleccionado_PrecioUnitario.Focus()
            Return False
        End If

        If IsNumeric(Me.txtConceptoSeleccionado_PrecioUnitario.Text) = False Then
            MessageBox.Show("El precio unitario ingresado no es un número válido.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtConceptoSeleccionado_PrecioUnitario.Focus()
            Return False
        End If

        If CDec(Me.txtConceptoSeleccionado_PrecioUnitario.Text) <= 0 Then
            MessageBox.Show("El precio unitario debe ser mayor que cero.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtConceptoSeleccionado_PrecioUnitario.Focus()
            Return False
        End If

        If Trim(Me.txtConceptoSeleccionado_Cantidad.Text) = "" Then
            MessageBox.Show("Debe ingresar la cantidad.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtConceptoSeleccionado_Cantidad.Focus()
            Return False
        End If

        If IsNumeric(Me.txtConceptoSeleccionado_Cantidad.Text) = False Then
            MessageBox.Show("La cantidad ingresada no es un número válido.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtConceptoSeleccionado_Cantidad.Focus()
            Return False
        End If

        If CDec(Me.txtConceptoSeleccionado_Cantidad.Text) <= 0 Then
            MessageBox.Show("La cantidad debe ser mayor que cero.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtConceptoSeleccionado_Cantidad.Focus()
            Return False
        End If

        ' The total box is written only by TotalizarConceptoSeleccionado. An empty box means no
        ' calculation has happened since the boxes were cleared.
        If Trim(Me.txtConceptoSeleccionado_TotalFinal.Text) = "" Then
            MessageBox.Show("No se puede facturar un concepto con importe cero.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If IsNumeric(Me.txtConceptoSeleccionado_TotalFinal.Text) = False Then
            MessageBox.Show("El importe del concepto seleccionado no es un número válido.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If CDec(Me.txtConceptoSeleccionado_TotalFinal.Text) <= 0 Then
            MessageBox.Show("El importe del concepto debe ser mayor que cero.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If Trim(Me.txtConceptoSeleccionado_Concepto.Text) = "" Then
            MessageBox.Show("Debe ingresar la descripción del concepto.", "Validación de datos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtConceptoSeleccionado_Concepto.Focus()
            Return False
        End If

        ' The header is copied into oEntidad on success, so it matches the screen before the row
        ' is added.
        LeerDatosCabeceraFactura()
        Return True
    End Function

    ''' <summary>
    ''' The new row combines catalog data from oConceptoDeVenta with the amounts typed in the
    ''' selection boxes. The validation requires a code Tag, which MostrarConceptoSeleccionado sets
    ''' together with oConceptoDeVenta.
    ''' </summary>
    Private Sub btAgregar_a_Factura_Click(sender As Object, e As EventArgs) Handles btAgregar_a_Factura.Click
        If SePuedeAgregar_a_la_Factura() = False Then Exit Sub
        Dim oConceptoSeleccionado As New Entidades.Facturas_Conceptos
        With oConceptoSeleccionado
            .Id = 0
            .Id_Factura = oEntidad.Id
            .Codigo = oConceptoDeVenta.Codigo
            .NoIdentificacion = oConceptoDeVenta.NoIdentificacion
            .ClaveProdServ = oConceptoDeVenta.ClaveProdServ
            .ClaveUnidad = oConceptoDeVenta.ClaveUnidad
            .UnidadMedida = oConceptoDeVenta.Unidad
            .Concepto = Me.txtConceptoSeleccionado_Concepto.Text
            .ObjImponible = Me.txtConceptoSeleccionado_ObjetoImponible.Text
            .PrecioUnitario = CDec(Me.txtConceptoSeleccionado_PrecioUnitario.Text)
            .Cantidad = CDec(Me.txtConceptoSeleccionado_Cantidad.Text)
            ' TotalizarConceptoSeleccionado always rewrites the discount box as currency text, for
            ' example "$0.00", so this box normally holds a number here.
            .Descuento = CDec(Me.txtConceptoSeleccionado_Descuento.Text)
            .SubTotal1 = CDec(Me.txtConceptoSeleccionado_SubTotal1.Text)
            .SubTotalFinal = CDec(Me.txtConceptoSeleccionado_SubTotalFinal.Text)
            .TotalFinal = CDec(Me.txtConceptoSeleccionado_TotalFinal.Text)

            ' Each tax amount is taken from its box and rounded to 2 decimals with Math.Round's
            ' default banker's rounding, so 30.405 becomes 30.40. The rate and the on/off flag
            ' come from the catalog concept.
            If oConceptoDeVenta.Traslada_IVA = True Then
                .Traslada_IVA = True
                .IVA_Trasladado = Math.Round(CDec(Me.txtConceptoSeleccionado_IVA_Trasladado.Text), 2)
                ' The taxable base is subtotal minus discount. For 2 items at 100 with a discount
                ' of 10, the base is 200 - 10 = 190.
                .Base_IVA_Trasladado = CDec(Me.txtConceptoSeleccionado_SubTotal1.Text) - CDec(Me.txtConceptoSeleccionado_Descuento.Text)
                .Tasa_IVA_Trasladado = oConceptoDeVenta.TasaOCUota_TrasladoIVA
            Else
                .Traslada_IVA = False
                .IVA_Trasladado = 0
                .Base_IVA_Trasladado = 0
                .Tasa_IVA_Trasladado = 0
            End If

            If oConceptoDeVenta.Retiene_IVA = True Then
                .Retiene_IVA = True
                .IVA_Retenido = Math.Round(CDec(Me.txtConceptoSeleccionado_IVA_Retenido.Text), 2)
                .Base_IVA_Retenido = CDec(Me.txtConceptoSeleccionado_SubTotal1.Text) - CDec(Me.txtConceptoSeleccionado_Descuento.Text)
                .Tasa_IVA_Retenido = oConceptoDeVenta.TasaOCUota_RetensionIVA
            Else
                .Retiene_IVA = False
                .IVA_Retenido = 0
                .Base_IVA_Retenido = 0
                .Tasa_IVA_Retenido = 0
            End If

            If oConceptoDeVenta.Retiene_ISR = True Then
                .Retiene_ISR = True
                .ISR_Retenido = Math.Round(CDec(Me.txtConceptoSeleccionado_ISR_Retenido.Text), 2)
                .Tasa_ISR_Retenido = oConceptoDeVenta.TasaOCUota_Retension_ISR
                .Base_ISR_Retenido = CDec(Me.txtConceptoSeleccionado_SubTotal1.Text) - CDec(Me.txtConceptoSeleccionado_Descuento.Text)
            Else
                .Retiene_ISR = False
                .ISR_Retenido = 0
                .Base_ISR_Retenido = 0
                .Tasa_ISR_Retenido = 0
            End If

            If oConceptoDeVenta.IVA_Excento = True Then
                .IVA_Exento = True
            Else
                .IVA_Exento = False
            End If

        End With

        ' A record that is not yet stored only gets a screen row with Id 0, which the remove and
        ' edit buttons treat as unsaved. A stored record gets the row inserted in the database at
        ' once, and the grid is reloaded from there.
        If oEntidad.Id = 0 Then
            With oConceptoSeleccionado
                ' The array order has to match the column positions set by SetearGrilla, because
                ' every later read of these cells is by index.
                Dim Reg As Object() = New Object() {.Id, .Id_Factura, .Codigo, .NoIdentificacion, .ClaveProdServ, .ClaveUnidad, .UnidadMedida, .Concepto, .ObjImponible, .PrecioUnitario, .Cantidad, .SubTotal1, .Descuento, .SubTotalFinal, .IVA_Trasladado, .IVA_Retenido, .ISR_Retenido, .TotalFinal, .Tasa_IVA_Trasladado, .Tasa_IVA_Retenido, .Tasa_ISR_Retenido, .Base_IVA_Trasladado, .Base_IVA_Retenido, .Base_ISR_Retenido, .Traslada_IVA, .Retiene_IVA, .Retiene_ISR, .IVA_Exento}
                GrillaFactura.Rows.Add(Reg)
                TotalizarFactura()
            End With
        Else
            Dim oNeg As New Negocio.N_Factura_Conceptos
            ' The row is inserted with Id_Factura taken from oEntidad.Id, without waiting for the
            ' next header save.
            oNeg.Insertar(oConceptoSeleccionado)
            MostrarGrillaConFacturaDetalles()
            TotalizarFactura()
            ' The header is read back into oEntidad after the totals change, so the next save
            ' writes the new amounts.
            LeerDatosCabeceraFactura() 'Para amarlo en el objeto Factura
        End If
        ' Dropping the catalog concept means the next add needs a new selection. Until then,
        ' TotalizarConceptoSeleccionado computes no taxes.
        oConceptoDeVenta = Nothing
        oConceptoSeleccionado = Nothing
        ' Clearing the price, quantity and discount boxes fires their TextChanged handlers, which
        ' recalculate the line with no concept selected.
        LimpiarTextBoxsDeSeleccionDeComprobante()
    End Sub

    ''' <summary>
    ''' All the selection boxes are cleared, including the code Tag, so SePuedeAgregar_a_la_Factura
    ''' rejects another add until a concept is picked.
    ''' </summary>
    Private Sub LimpiarTextBoxsDeSeleccionDeComprobante()
        txtConceptoSeleccionado_Codigo.Text = ""
        txtConceptoSeleccionado_Codigo.Tag = ""
        txtConceptoSeleccionado_Concepto.Text = ""
        txtConceptoSeleccionado_IVA_Exento.Text = ""
        txtConceptoSeleccionado_PrecioUnitario.Text = ""
        txtConceptoSeleccionado_Cantidad.Text = ""
        txtConceptoSeleccionado_SubTotal1.Text = ""
        ' Clearing this box fires its TextChanged handler, which recalculates and writes the
        ' discount back as a zero currency amount. The boxes cleared after it stay empty.
        txtConceptoSeleccionado_Descuento.Text = ""
        txtConceptoSeleccionado_SubTotalFinal.Text = ""
        txtConceptoSeleccionado_ObjetoImponible.Text = ""
        txtConceptoSeleccionado_IVA_Trasladado.Text = ""
        txtConceptoSeleccionado_IVA_Retenido.Text = ""
        txtConceptoSeleccionado_ISR_Retenido.Text = ""
        txtConceptoSeleccionado_TotalFinal.Text = ""
    End Sub

    ''' <summary>
    ''' The unbound grid for a new record gets 28 columns named like the stored DataTable's columns,
    ''' so FormatoGrilla and the positional reads work the same before and after the first save.
    ''' </summary>
    Private Sub SetearGrilla()
        With Me.GrillaFactura
            .ColumnCount = 28
            .Columns(0).Name = "Id"
            .Columns(1).Name = "Id_Factura"
            .Columns(2).Name = "Codigo"
            .Columns(3).Name = "NoIdentificacion"
            .Columns(4).Name = "ClaveProdServ"
            .Columns(5).Name = "ClaveUnidad"
            .Columns(6).Name = "UnidadMedida"
            .Columns(7).Name = "Concepto"
            .Columns(8).Name = "ObjImponible"
            .Columns(9).Name = "PrecioUnitario"
            .Columns(10).Name = "Cantidad"
            .Columns(11).Name = "SubTotal1"
            .Columns(12).Name = "Descuento"
            .Columns(13).Name = "SubTotalFinal"
            .Columns(14).Name = "IVA_Trasladado"
            .Columns(15).Name = "IVA_Retenido"
            .Columns(16).Name = "ISR_Retenido"
            .Columns(17).Name = "TotalFinal"
            .Columns(18).Name = "Tasa_IVA_Trasladado"
            .Columns(19).Name = "Tasa_IVA_Retenido"
            .Columns(20).Name = "Tasa_ISR_Retenido"
            .Columns(21).Name = "Base_IVA_Trasladado"
            .Columns(22).Name = "Base_IVA_Retenido"
            .Columns(23).Name = "Base_ISR_Retenido"
            .Columns(24).Name = "Traslada_IVA"
            .Columns(25).Name = "Retiene_IVA"
            .Columns(26).Name = "Retiene_ISR"
            .Columns(27).Name = "IVA_Exento"
            ' Without the new-row line, Rows.Count and the loops over Rows only see real concepts
            ' and never a blank trailing row.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
        End With
    End Sub

    ''' <summary>
    ''' The line amounts are recomputed from the quantity, price and discount boxes, and text that
    ''' is not numeric counts as 0. Taxes apply only while a catalog concept is selected, using its
    ''' flags and rates. This runs from the TextChanged handlers, the price KeyPress handler and the
    ''' select, discount and edit buttons.
    ''' </summary>
    Private Sub TotalizarConceptoSeleccionado()

        Dim Cantidad, ValorUnitario, xSubTotal1, xTotalFinal, Descuento As Decimal

        If IsNumeric(Me.txtConceptoSeleccionado_Cantidad.Text) = True Then
            Cantidad = CDec(Me.txtConceptoSeleccionado_Cantidad.Text)
        Else
            Cantidad = 0
        End If

        If IsNumeric(Me.txtConceptoSeleccionado_PrecioUnitario.Text) = True Then
            ValorUnitario = CDec(Me.txtConceptoSeleccionado_PrecioUnitario.Text)
        Else
            ValorUnitario = 0
        End If

        If IsNumeric(Me.txtConceptoSeleccionado_Descuento.Text) = True Then
            Descuento = CDec(Me.txtConceptoSeleccionado_Descuento.Text)
        Else
            Descuento = 0
        End If

        ' Worked example: quantity 2 at price 100 with discount 10 gives xSubTotal1 200 and
        ' xSubTotalFinal 190. At a transferred VAT rate of 0.16 that is 30.40, and with an ISR
        ' withholding rate of 0.10 it is 19.00, so the final total is 190 + 30.40 - 19.00 = 201.40.
        xSubTotal1 = Cantidad * ValorUnitario
        Dim xSubTotalFinal As Decimal = xSubTotal1 - Descuento
        Dim TrasladoIVA, RetensionIVA, RetensionISR As Decimal
        TrasladoIVA = 0
        RetensionIVA = 0
        RetensionISR = 0

        If Not oConceptoDeVenta Is Nothing Then

            If oConceptoDeVenta.Traslada_IVA = True Then
                ' The tax is left unrounded here. Rounding to 2 decimals happens only when
                ' btAgregar_a_Factura_Click copies it into the row.
                TrasladoIVA = xSubTotalFinal * oConceptoDeVenta.TasaOCUota_TrasladoIVA
            Else
                TrasladoIVA = 0
            End If

            If oConceptoDeVenta.Retiene_IVA = True Then
                RetensionIVA = xSubTotalFinal * oConceptoDeVenta.TasaOCUota_RetensionIVA
            End If

            If oConceptoDeVenta.Retiene_ISR = True Then
                RetensionISR = xSubTotalFinal * oConceptoDeVenta.TasaOCUota_Retension_ISR
            End If

            ' The exempt flag is only displayed. It does not change any amount computed here.
            If oConceptoDeVenta.IVA_Excento = True Then
                txtConceptoSeleccionado_IVA_Exento.Text = "SI"
            Else
                txtConceptoSeleccionado_IVA_Exento.Text = "NO"
            End If
        End If

        ' Transferred VAT is added and both withholdings are subtracted from the subtotal after
        ' discount.
        xTotalFinal = xSubTotalFinal + TrasladoIVA - RetensionIVA - RetensionISR

        ' Writing the discount box fires its TextChanged handler and recalculates once more. The
        ' second pass writes the same text, so the repetition stops there.
        txtConceptoSeleccionado_Descuento.Text = Descuento.ToString("c")
        txtConceptoSeleccionado_SubTotal1.Text = xSubTotal1.ToString("c")
        txtConceptoSeleccionado_IVA_Trasladado.Text = TrasladoIVA.ToString("c")
        txtConceptoSeleccionado_IVA_Retenido.Text = RetensionIVA.ToString("c")
        txtConceptoSeleccionado_ISR_Retenido.Text = RetensionISR.ToString("c")
        txtConceptoSeleccionado_SubTotalFinal.Text = xSubTotalFinal.ToString("c")
        txtConceptoSeleccionado_TotalFinal.Text = xTotalFinal.ToString("c")

    End Sub

    ''' <summary>
    ''' The UI thread is set to es-MX with a period as the currency decimal separator and a comma as
    ''' the group separator. Currency formatting and the string-to-number conversions in this form
    ''' then use the same text. The setting applies to the whole thread, not only to this form.
    ''' </summary>
    Private Sub IniciarCultura()
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("es-MX")
        Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "yyyy/MM/dd"
        Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = "."
        Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = ","
    End Sub

    ''' <summary>
    ''' The culture is set before any amount is formatted.
    ''' </summary>
    Private Sub frmEditarFactura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        IniciarCultura()
        ' An existing record is loaded, shown, bound and totalled. A new one gets the manual grid,
        ' formatting, cleared boxes and a fresh sales-note header.
        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatosCabeceraFactura()
            MostrarGrillaConFacturaDetalles()
            ' This recomputes the header totals in the boxes from the stored rows, replacing the
            ' loaded totals on screen. For a stamped record, CalcularCxC keeps the stored paid and
            ' balance amounts.
            TotalizarFactura()
            btRelacionar.Enabled = True
            ' Print is enabled after MostrarDatosCabeceraFactura, so this overrides nothing set
            ' there. The relate button was already on.
            btImprimir.Enabled = True
        Else
            btImprimir.Enabled = False
            btRelacionar.Enabled = False
            SetearGrilla()
            FormatoGrilla()
            ' LimpiarPantalla sets DataSource to Nothing, which leaves the unbound columns just
            ' created by SetearGrilla in place.
            LimpiarPantalla()
            ArmarPantallaDeNotaDeVenta()
        End If
    End Sub

    Private Sub txtConceptoSeleccionado_PrecioUnitario_TextChanged(sender As Object, e As EventArgs) Handles txtConceptoSeleccionado_PrecioUnitario.TextChanged
        TotalizarConceptoSeleccionado()
    End Sub

    Private Sub txtConceptoSeleccionado_Cantidad_TextChanged(sender As Object, e As EventArgs) Handles txtConceptoSeleccionado_Cantidad.TextChanged
        TotalizarConceptoSeleccionado()
    End Sub

    Private Sub txtConceptoSeleccionado_Descuento_TextChanged(sender As Object, e As EventArgs) Handles txtConceptoSeleccionado_Descuento.TextChanged
        TotalizarConceptoSeleccionado()
    End Sub

    Private Sub txtConceptoSeleccionado_Cantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConceptoSeleccionado_Cantidad.KeyPress
        ' Only control keys, digits and a single period are accepted. In "1.5", a second "." is
        ' rejected because the text already contains one.
        If Char.IsControl(e.KeyChar) = False AndAlso Char.IsDigit(e.KeyChar) = False AndAlso (CStr(e.KeyChar) <> "." Or txtConceptoSeleccionado_Cantidad.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub


    Private Sub txtConceptoSeleccionado_PrecioUnitario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConceptoSeleccionado_PrecioUnitario.KeyPress
        ' This recalculation runs before the keystroke reaches the box. TextChanged then
        ' recalculates again with the new text.
        TotalizarConceptoSeleccionado()
        If Char.IsControl(e.KeyChar) = False AndAlso Char.IsDigit(e.KeyChar) = False AndAlso (CStr(e.KeyChar) <> "." Or txtConceptoSeleccionado_PrecioUnitario.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The shared search dialog reports its choice through the global gId_Seleccionado, and
    ''' anything not above zero means nothing was chosen. The header is read into oEntidad in both
    ''' cases.
    ''' </summary>
    Private Sub btSelCliente_Click(sender As Object, e As EventArgs) Handles btSelCliente.Click
        Dim N As New N_Clientes
        btTimbrar.Enabled = False
        ' The dialog is told which form opened it before it is shown modally.
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = N.ListadoReducido
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            MostrarCliente(gId_Seleccionado)
        Else
            txtId_Cliente.Tag = ""
            txtId_Cliente.Text = ""
            txtEmail.Text = ""
        End If
        LeerDatosCabeceraFactura()

    End Sub

    ''' <summary>
    ''' The client id is stored as text in Tag, and the box shows name and RFC. If the client has a
    ''' default CFDI use above zero, it replaces whatever use was selected before.
    ''' </summary>
    Private Sub MostrarCliente(xId As Integer)
        Dim N As New Negocio.N_Clientes
        Dim C As Clientes = N.Cargar(xId)
        txtId_Cliente.Tag = xId.ToString
        txtId_Cliente.Text = C.Nombre & " " & C.RFC
        txtEmail.Text = C.Email
        If C.Id_Uso_CFDI > 0 Then
            Dim NC As New N_Uso_CFDI
            Dim CC As Uso_CFDI = NC.Cargar(C.Id_Uso_CFDI)
            txtUso_Del_CFDI.Text = CC.Codigo & " - " & CC.Uso
            txtUso_Del_CFDI.Tag = CC.Codigo
        End If

    End Sub

    ''' <summary>
    ''' The dialog returns a catalog id. That id is loaded to get the code, and MostrarFormaDePago
    ''' looks the code up again to fill the box and its Tag.
    ''' </summary>
    Private Sub btSelFormaDePago_Click(sender As Object, e As EventArgs) Handles btSelFormaDePago.Click

        Dim N As New N_FormasDePago
        btTimbrar.Enabled = False
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = N.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            Dim oForma As FormasDePago = N.Cargar(gId_Seleccionado)
            MostrarFormaDePago(oForma.Codigo)
        Else
            txtFormaPago.Text = ""
            txtFormaPago.Tag = ""
        End If
        LeerDatosCabeceraFactura()
        ' Paid and balance are recalculated so they stay in step with the header just read.
        CalcularCxC()
    End Sub

    Private Sub MostrarFormaDePago(codigo As String)
        Dim N As New N_FormasDePago
        Dim F As FormasDePago = N.CargarPorCodigo(codigo)
        txtFormaPago.Text = F.Codigo & " - " & F.FormaDePago
        txtFormaPago.Tag = F.Codigo
    End Sub

    Private Sub btSelMetodoDePago_Click(sender As Object, e As EventArgs) Handles btSelMetodoDePago.Click
        ' The payment form is cleared before the method is chosen. Picking PPD may fill it with
        ' its designated form, and any other method leaves it empty for a new selection.
        txtFormaPago.Text = ""
        txtFormaPago.Tag = ""
        Dim N As New N_Metodos_de_Pago
        btTimbrar.Enabled = False
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = N.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            Dim oMetodo As MetodosDePagos = N.Cargar(gId_Seleccionado)
            MostrarMetodoDePago(oMetodo.Codigo)
        Else
            txtMetodoPago.Text = ""
            txtMetodoPago.Tag = ""
        End If
        LeerDatosCabeceraFactura()
        ' Changing the method moves the total between the two boxes. For example, switching an
        ' unstamped record from PUE to PPD moves it from paid to balance.
        CalcularCxC()
    End Sub

    ''' <summary>
    ''' PPD also fills the payment form with the one N_FormasDePago designates for it, but only when
    ''' that id is above zero.
    ''' </summary>
    Private Sub MostrarMetodoDePago(codigo As String)
        Dim N As New N_Metodos_de_Pago
        Dim M As MetodosDePagos = N.CargarPorCodigo(codigo)
        txtMetodoPago.Text = M.Codigo & " - " & M.Metodo
        txtMetodoPago.Tag = M.Codigo
        If M.Codigo = "PPD" Then
            Dim NF As New N_FormasDePago
            Dim Id_FormaDePago As Integer = NF.Id_FormaPago_Para_PPD
            If Id_FormaDePago > 0 Then
                Dim FP As FormasDePago = NF.Cargar(Id_FormaDePago)
                MostrarFormaDePago(FP.Codigo)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This follows the same search-dialog pattern: the chosen id is loaded, and the box is filled
    ''' by code.
    ''' </summary>
    Private Sub btSelUsoCFDI_Click(sender As Object, e As EventArgs) Handles btSelUsoCFDI.Click

        Dim N As New N_Uso_CFDI
        btTimbrar.Enabled = False
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = N.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            Dim oUso As Uso_CFDI = N.Cargar(gId_Seleccionado)
            MostrarUsoCFDI(oUso.Codigo)
        Else
            txtUso_Del_CFDI.Text = ""
            txtUso_Del_CFDI.Tag = ""
        End If
        LeerDatosCabeceraFactura()
    End Sub

    ''' <summary>
    ''' The box shows "code - description" and keeps only the code in Tag, which is what the header
    ''' stores.
    ''' </summary>
    Private Sub MostrarUsoCFDI(codigo As String)
        Dim N As New N_Uso_CFDI
        Dim U As Uso_CFDI = N.CargarPorCodigo(codigo)
        txtUso_Del_CFDI.Text = U.Codigo & " - " & U.Uso
        txtUso_Del_CFDI.Tag = U.Codigo
    End Sub

    ''' <summary>
    ''' On a choice, the catalog concept is shown and its line amounts are computed. On cancel, the
    ''' boxes and oConceptoDeVenta are cleared, so taxes stop applying.
    ''' </summary>
    Private Sub btSelConcepto_Click(sender As Object, e As EventArgs) Handles btSelConcepto.Click
        Dim N As New N_Conceptos
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = N.ListarConceptos
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            MostrarConceptoSeleccionado(gId_Seleccionado)
            TotalizarConceptoSeleccionado()
        Else
            txtConceptoSeleccionado_Codigo.Tag = ""
            txtConceptoSeleccionado_Codigo.Text = ""
            txtConceptoSeleccionado_Cantidad.Text = ""
            txtConceptoSeleccionado_Concepto.Text = ""
            txtConceptoSeleccionado_PrecioUnitario.Text = ""
            txtConceptoSeleccionado_IVA_Trasladado.Text = ""
            txtConceptoSeleccionado_IVA_Retenido.Text = ""
            txtConceptoSeleccionado_ISR_Retenido.Text = ""
            txtConceptoSeleccionado_ObjetoImponible.Text = ""
            oConceptoDeVenta = Nothing
        End If
    End Sub

    ''' <summary>
    ''' oConceptoDeVenta is set before the boxes, so the TextChanged handlers fired by the
    ''' assignments below already see the tax flags. The quantity defaults to 1 and the price comes
    ''' from PrecioSinImpuestos as currency text.
    ''' </summary>
    Private Sub MostrarConceptoSeleccionado(xId As Integer)
        Dim Neg_Concepto As New Negocio.N_Conceptos
        Dim c As Entidades.Conceptos = Neg_Concepto.Cargar(xId)
        oConceptoDeVenta = c
        txtConceptoSeleccionado_Codigo.Text = c.Codigo
        ' The Tag keeps the catalog id. SePuedeAgregar_a_la_Factura only checks that it is not
        ' blank.
        txtConceptoSeleccionado_Codigo.Tag = xId.ToString
        txtConceptoSeleccionado_Cantidad.Text = 1
        txtConceptoSeleccionado_Concepto.Text = c.Concepto
        txtConceptoSeleccionado_PrecioUnitario.Text = c.PrecioSinImpuestos.ToString("c")
        txtConceptoSeleccionado_ObjetoImponible.Text = c.ObjetoImp
    End Sub

    ''' <summary>
    ''' The currency list is shown in the search dialog. On cancel, the currency and rate are
    ''' cleared, and the header read then keeps the old rate because the rate text is not numeric.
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

        LeerDatosCabeceraFactura()
    End Sub

    ''' <summary>
    ''' Only the code and rate text are set. The rate box's read-only state stays as
    ''' ArmarPantallaDeNotaDeVenta left it.
    ''' </summary>
    Private Sub MostrarMoneda(xid_moneda As Integer)

        With New Negocio.N_Monedas
            Dim m As Entidades.Moneda = .Cargar(xid_moneda)

            txtMoneda.Text = m.Codigo
            txtCotizacion.Text = m.Cotizacion.ToString("c")
        End With
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' The list form is brought forward first, then this form is disposed instead of just being
        ' hidden.
        frmFacturas.Select()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Cell 0 of the selection is taken as the row Id. An Id above zero is deleted from the
    ''' database and the grid is rebound. Id 0 marks a row that exists only on screen, and that row
    ''' is simply removed. Both paths ask for confirmation and retotal.
    ''' </summary>
    Private Sub btQuitar_a_Factura_Click(sender As Object, e As EventArgs) Handles btQuitar_a_Factura.Click
        If GrillaFactura.Rows.Count = 0 Then
            Exit Sub
        End If

        If IsNumeric(GrillaFactura.SelectedCells(0).Value) Then
            Dim id_renglon As Integer = GrillaFactura.SelectedCells(0).Value
            ' Stamping is disabled as soon as a removal starts, so the record must be saved again
            ' before it can be stamped.
            btTimbrar.Enabled = False
            If MsgBox("¿Confirma borrar el concepto seleccionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar operación.") = MsgBoxResult.Yes Then
                If id_renglon > 0 Then
                    Dim nfc As New Negocio.N_Factura_Conceptos
                    If nfc.Eliminar(id_renglon) = True Then
                        MostrarGrillaConFacturaDetalles()
                        TotalizarFactura()
                    End If
                Else
                    'el registro no está grabado, puedo simplemente quitarlo de pantalla
                    Dim idx As Integer = GrillaFactura.CurrentRow.Index
                    ' An unsaved row is found through the current row, not through the selected
                    ' cell read above.
                    GrillaFactura.Rows.Remove(GrillaFactura.Rows(idx))
                    TotalizarFactura()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The record is stamped by oEntidad.Id, so it must already be stored; btAceptar is what
    ''' enables this button after a save. On success, the invoice folio advances, the record is
    ''' reloaded, its tax summary is built and the header is shown again, so the control locks
    ''' follow the stored type and status.
    ''' </summary>
    Private Sub btTimbrar_Click(sender As Object, e As EventArgs) Handles btTimbrar.Click
        'Verificar que el comprobante no tenga conceptos inactivos
        If SePuedenGrabarLosCambios() = False Then Exit Sub

        'preguntar por confirmación
        If MsgBox("¿Confirma timbrar la Nota de Venta?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar timbrado de factura.") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The wait cursor covers the stamping call and is reset on both outcomes.
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Dim n As New Negocio.DLL_Integradora
        If n.TimbrarFactura(oEntidad.Id) Then
            btTimbrar.Enabled = False

            Dim oNegFolio As New Negocio.N_Folios
            ' The invoice folio advances only after a successful stamp.
            oNegFolio.ActualizarFolioFactura()
            oEntidad = oNegocio.Cargar(Me.Id_Entidad)

            Dim NegResumenImpuestos As New Negocio.N_Fact_ResumenImpuestos
            ' The summary is built from the reloaded record's Id, after the stamp has been stored.
            NegResumenImpuestos.Hacer_ResumenImpuestos(oEntidad.Id)
            MostrarDatosCabeceraFactura()

            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

            'hago visible el botón de imprimir
            btImprimir.Enabled = True


            MsgBox("Comprobante timbrado.", MsgBoxStyle.Information, gNombrePrograma)
        Else
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            MsgBox("Error al timbrar el comprobante", MsgBoxStyle.Critical, gNombrePrograma)
        End If
    End Sub

    ''' <summary>
    ''' The checks and confirmation come first. The header is then copied into oEntidad, because
    ''' Grabar saves that object exactly as it is.
    ''' </summary>
    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If SePuedenGrabarLosCambios() = False Then
            Exit Sub
        End If
        If MsgBox("¿Confirma grabar los cambios realizados?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar actualización.") = MsgBoxResult.No Then
            Exit Sub
        End If

        LeerDatosCabeceraFactura()

        If Grabar() Then
            ' Only an unstamped record turns stamping, relating, printing and PDF export back on
            ' after a save.
            If Trim(txtUUID.Text) = "" Then
                btTimbrar.Enabled = True
                btRelacionar.Enabled = True

                btImprimir.Enabled = True
                btPDF.Enabled = True
            End If
            MsgBox("Datos actualizados", MsgBoxStyle.Information, gNombrePrograma)
        Else
            MsgBox("Se ha producido un error al grabar en base de datos", MsgBoxStyle.Critical, gNombrePrograma)
            ' A failed save leaves stamping off, so a stamp cannot follow an unsaved change.
            btTimbrar.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The discount is an absolute amount that must be above zero and below the line subtotal. With
    ''' a subtotal of $200.00, 200 is rejected and 199.99 is accepted. Any rejected or zero entry
    ''' clears the box, and its TextChanged handler then writes the discount back as zero.
    ''' </summary>
    Private Sub btDescuento_Click(sender As Object, e As EventArgs) Handles btDescuento.Click
        'Primer validación
        If Trim(txtConceptoSeleccionado_SubTotal1.Text) = "" Then Exit Sub
        ' The subtotal box holds currency text written by TotalizarConceptoSeleccionado. A zero
        ' subtotal means there is nothing to discount.
        If CDec(txtConceptoSeleccionado_SubTotal1.Text) = 0 Then Exit Sub
        Dim xSubTotal1 As Decimal = txtConceptoSeleccionado_SubTotal1.Text
        ' InputBox returns an empty string when cancelled, which fails the numeric check and shows
        ' the invalid-number message.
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
        ElseIf CDec(x) >= xSubTotal1 Then
            MsgBox("El importe del descuento no puede superar al total del concepto.", MsgBoxStyle.Information, "Validación de datos.")
            txtConceptoSeleccionado_Descuento.Text = ""
        Else
            'El descuento es mayor que cero
            txtConceptoSeleccionado_Descuento.Text = CDec(x).ToString("c")
            TotalizarConceptoSeleccionado()
        End If
    End Sub

    ''' <summary>
    ''' The cancellation form runs modally for this record's Id. The record is then reloaded and
    ''' shown again, so the status and button states reflect the outcome.
    ''' </summary>
    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        frmCancelarFactura.Id_Factura = Me.oEntidad.Id
        frmCancelarFactura.ShowDialog()
        Me.Refresh()
        oEntidad = Me.oNegocio.Cargar(Me.Id_Entidad)
        MostrarDatosCabeceraFactura()
    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ' Only a comprobante whose trimmed lowercase text is "factura" opens the invoice viewer.
        ' Every other type opens the sales-note viewer.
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

    ''' <summary>
    ''' Only an OK in the folder dialog changes the target folder that the two copy functions read.
    ''' </summary>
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
    ''' The PDF is built in the temp folder by a hidden export through the invoice viewer, and the
    ''' stamped XML is extracted from the database. Mail is sent only when both files exist. Each
    ''' missing-file combination gets its own message, and any exception is shown and returns False.
    ''' </summary>
    Private Function EnviarFactura() As Boolean
        'Esta función solo puede usarse si la nota de venta está timbrada.
        Try
            Dim blnFinal As Boolean = False

            ' GetTempPath returns a path that ends with a separator, so the file name is appended
            ' directly.
            Dim strPath_PDF As String = System.IO.Path.GetTempPath & "Factura" & txtSerie.Text & txtFolio.Text & ".PDF"
            Dim strPath_XML As String = System.IO.Path.GetTempPath & "Factura" & txtSerie.Text & txtFolio.Text & ".XML"

            'si existe el archivo PDF, lo borro antes de crearlo
            If System.IO.File.Exists(strPath_PDF) = True Then System.IO.File.Delete(strPath_PDF)
            Dim blnExistePDFok As Boolean
            ' A fresh viewer instance runs the export with notifications off and is disposed as
            ' soon as it closes.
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
                ' The result reports whether the stamped XML was written to the given path.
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
                    ' The recipient text is passed exactly as typed. The semicolon-to-comma change
                    ' in SePuedeEnviarCorreo only affected a copy.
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
    ''' Only a PDF is produced and sent, with an empty XML path. The body states that the attachment
    ''' is not a valid tax document. This method has no exception handler of its own.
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

        ' The default viewer instance is used and not disposed here, so the settings just assigned
        ' stay on it for its next use.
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

        ' The UUID decides the path: stamped records send PDF and XML, and unstamped sales notes
        ' send only the PDF.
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
        ' As with email, the UUID decides between copying both invoice files and copying only the
        ' sales-note PDF.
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

    ''' <summary>
    ''' A blank folder leaves the function through Exit Function, which returns the Boolean default
    ''' False with no message. Otherwise, success means the exported PDF exists afterwards.
    ''' </summary>
    Private Function CopiarNotaDeVenta() As Boolean
        Dim bln As Boolean = False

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

    ''' <summary>
    ''' A blank folder skips both exports, leaves both flags False, and leads to the message that
    ''' neither file could be copied.
    ''' </summary>
    Private Function CopiarFactura() As Boolean
        Dim blnExistePDF As Boolean = False
        Dim blnExisteXML As Boolean = False
        Dim blnfinal As Boolean = False


        If Trim(Me.txtFolder.Text) <> "" Then

            Dim strNombreFacturaPDF As String = Me.txtFolder.Text & "\Factura" & Me.txtSerie.Text & Me.txtFolio.Text & ".PDF"

            If System.IO.File.Exists(strNombreFacturaPDF) = True Then
                System.IO.File.Delete(strNombreFacturaPDF)
            End If

            frmVerFactura.Id_Factura = Me.Id_Entidad
            frmVerFactura.ExportarPDF = True
            frmVerFactura.MostrarNotificaciones = False
            frmVerFactura.PathArchivoPDF = strNombreFacturaPDF
            frmVerFactura.ShowDialog()

            If System.IO.File.Exists(strNombreFacturaPDF) Then
                blnExistePDF = True
            End If

            Dim strNombreFacturaXML As String = Me.txtFolder.Text & "\Factura" & Me.txtSerie.Text & Me.txtFolio.Text & ".XML"

            If System.IO.File.Exists(strNombreFacturaXML) Then System.IO.File.Delete(strNombreFacturaXML)

            'Copiar el XML del comprobante solo si el mismo está timbrado
            Dim NegFact As New Negocio.N_Facturas
            ' The XML is written only when the extraction succeeds, and its Boolean result is what
            ' the checks below use.
            blnExisteXML = NegFact.Sacar_XML_Timbrado_De_BaseDeDatos(strNombreFacturaXML, Me.Id_Entidad)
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

    ''' <summary>
    ''' Relating needs a stored key, so a record that has not been saved yet only gets a message.
    ''' </summary>
    Private Sub btRelacionar_Click(sender As Object, e As EventArgs) Handles btRelacionar.Click
        If Me.Id_Entidad = 0 Then
            MsgBox("Debe grabar la nota de venta antes de relacionar el comprobante con otros CFDI.", MsgBoxStyle.Information, "Validación de datos.")
        Else
            frmFacturas_Relaciones.Id_Factura = Me.Id_Entidad
            frmFacturas_Relaciones.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The issuer RFC is loaded and passed with this record's UUID to the integration layer, to
    ''' recover the cancellation acknowledgment. This button is enabled only for CANCELADO records.
    ''' </summary>
    Private Sub btRecuperarAcuseCancelacion_Click(sender As Object, e As EventArgs) Handles btRecuperarAcuseCancelacion.Click
        Dim Neg_Emisor As New Negocio.N_Emisor
        Dim reg_Emisor As Entidades.Emisor = Neg_Emisor.Cargar

        Dim oDll As New Negocio.DLL_Integradora

        Dim ok As Boolean = oDll.ECODEX_RecuperarAcuseCancelacion(reg_Emisor.RFC, txtUUID.Text)

        If ok = False Then

        End If
    End Sub

#End Region

    ''' <summary>
    ''' The selected row's code, description, price, quantity and discount are read by cell
    ''' position. The row is then removed, from the database when its Id is above zero, otherwise
    ''' only from the screen. The concept is reloaded into the selection boxes so it can be adjusted
    ''' and added again.
    ''' </summary>
    Private Sub btEditarConcepto_Click(sender As Object, e As EventArgs) Handles btEditarConcepto.Click
        If GrillaFactura.Rows.Count = 0 Then
            Exit Sub
        End If

        ' SelectedRows counts only whole-row selections, so selecting a single cell does nothing.
        If GrillaFactura.SelectedRows.Count = 0 Then Exit Sub

        btTimbrar.Enabled = False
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
        ' The catalog concept is found again by its code, to restore its tax flags and rates.
        Dim entCon As Entidades.Conceptos = ncc.CargarPorcodigo(strCodigo)

        ' MostrarConceptoSeleccionado first writes the catalog defaults. The row's own
        ' description, price, discount and quantity then overwrite them, and each overwrite fires
        ' a recalculation.
        Me.MostrarConceptoSeleccionado(entCon.Id)
        Me.txtConceptoSeleccionado_Concepto.Text = strConcepto
        ' The Decimal becomes plain text under the current culture, so 100 shows as "100" rather
        ' than as currency.
        Me.txtConceptoSeleccionado_PrecioUnitario.Text = decPrecioUnit
        Me.txtConceptoSeleccionado_Descuento.Text = decDescuento
        Me.txtConceptoSeleccionado_Cantidad.Text = decCantidad

        Me.TotalizarConceptoSeleccionado()
    End Sub

    ''' <summary>
    ''' The PDF goes into the issuer's stamped-documents folder for both stamped and unstamped
    ''' records. An existing file of the same name is deleted first. The chosen viewer's default
    ''' instance exports it and is then disposed.
    ''' </summary>
    Private Sub btPDF_Click(sender As Object, e As EventArgs) Handles btPDF.Click
        'Crea un archivo PDF y lo deja en la carpeta definida desde “Configuraciones/Emisor”. Esto sucede para facturas timbradas y no timbradas

        Try
            'Creo un archivo PDF de la nota de venta
            Dim oNegEmisor As New Negocio.N_Emisor
            Dim oEntEmisor As Entidades.Emisor = oNegEmisor.Cargar
            Dim strNombre As String = ""
            Dim Visor As Object

            ' The file prefix and the report depend on the UUID, but the folder always comes from
            ' the issuer settings. Serie and folio are trimmed here, unlike in the other file names.
            If Trim(Me.txtUUID.Text) = "" Then
                'Es una nota de venta
                strNombre = oEntEmisor.Path_Comprobantes_Timbrados & "\NOTA_DE_VENTA_" & Me.txtSerie.Text.Trim & Me.txtFolio.Text.Trim & ".PDF"
                ' Visor is typed as Object, so the property and method calls below are resolved at
                ' run time.
                Visor = frmVerNotaDeVenta
            Else
                strNombre = oEntEmisor.Path_Comprobantes_Timbrados & "\FACTURA_" & Me.txtSerie.Text.Trim & Me.txtFolio.Text.Trim & ".PDF"
                Visor = frmVerFactura
            End If
            If System.IO.File.Exists(strNombre) = True Then
                System.IO.File.Delete(strNombre)
            End If
            ' Both viewer forms need Id_Factura, ExportarPDF, MostrarNotificaciones and
            ' PathArchivoPDF members for these late-bound calls to succeed.
            Visor.Id_Factura = Me.Id_Entidad
            Visor.ExportarPDF = True
            Visor.MostrarNotificaciones = False
            Visor.PathArchivoPDF = strNombre
            Visor.ShowDialog()
            Visor.Dispose()
            MessageBox.Show("Archivo " & strNombre & " creado con éxito", "Exportación a PDF", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al exportar documento a formato PDF", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
