' Runs a Windows Forms editor that creates, saves, stamps, cancels, prints, exports and emails a
' credit note tied to one invoice of one client. The user picks the client, then the invoice, then
' catalog codes and concepts through the shared modal search form, whose choice arrives in
' gId_Seleccionado; most picks also disable stamping until the note is saved again. For a new
' note, concept lines live only in GrillaNC until the first save; for a stored note, each added or
' removed line goes straight to the database. Totals are recomputed from the grid rows and kept as
' currency-formatted text, which LeerEntidad converts back into the entity. HabilitarBotones is
' rerun after load, save, stamp and cancel, and locks editing once a UUID is present.
Imports System.ComponentModel
Imports System.Net.Mail
Imports Entidades
Imports Microsoft.Reporting.WinForms
Imports Negocio
Imports System.Globalization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEditarNotaDeCredito
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label48 As Windows.Forms.Label
    Friend WithEvents Label49 As Windows.Forms.Label
    Friend WithEvents Label50 As Windows.Forms.Label
    Friend WithEvents Label51 As Windows.Forms.Label
    Friend WithEvents btCopyFiles As Windows.Forms.Button
    Friend WithEvents btEmail As Windows.Forms.Button
    ''' <summary>
    ''' Address list used by the email handlers; MostrarCliente overwrites it with the client's
    ''' stored email whenever a client is shown.
    ''' </summary>
    Friend WithEvents txtEmail As Windows.Forms.TextBox
    Friend WithEvents Label52 As Windows.Forms.Label
    Friend WithEvents btSelFolder As Windows.Forms.Button
    Friend WithEvents txtFolder As Windows.Forms.TextBox
    Friend WithEvents Label53 As Windows.Forms.Label
    Friend WithEvents Label54 As Windows.Forms.Label
    ''' <summary>
    ''' A non-empty value here is the signal HabilitarBotones uses to treat the note as stamped and
    ''' lock all editing.
    ''' </summary>
    Friend WithEvents txtUUID As Windows.Forms.TextBox
    ''' <summary>
    ''' Used by btSelFolder_Click so the user can choose where CopiarNotaDeCredito writes the PDF
    ''' and XML.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As Windows.Forms.FolderBrowserDialog

    ''' <summary>
    ''' Passed as the format provider to ToString("c", Cultura). While it is Nothing, formatting
    ''' follows the thread culture set by IniciarCultura, so 1234.5 shows as $1,234.50.
    ''' </summary>
    Dim Cultura As Globalization.CultureInfo
    ''' <summary>
    ''' Zero means a new, unsaved note, and the caller sets it before the form loads. On load it
    ''' chooses between NuevaNotaDeCredito and CargarNotaCredito. It also decides whether added
    ''' lines stay in the grid or are inserted at once, and it takes the new database Id after the
    ''' first save.
    ''' </summary>
    Public Property Id_NotaCredito As Integer
    ''' <summary>
    ''' Nothing until assigned. Reading it before a concept has been picked throws
    ''' instead of returning an empty concept.
    ''' </summary>
    Dim oConceptoDeVenta As Entidades.Conceptos
    ''' <summary>
    ''' An empty note until CargarNotaCredito puts the stored one here.
    ''' </summary>
    Dim oEntidad As New Entidades.NotaDeCredito

    ''' <summary>
    ''' Clears the client and invoice fields and sets their Tags to empty text, because the pickers
    ''' and SePuedeGrabar read an empty Tag as no selection.
    ''' </summary>
    Private Sub LimpiarCliente()
        Me.txtCliente.Text = ""
        Me.txtCliente.Tag = ""
        Me.txtId_Factura.Text = ""
        Me.txtId_Factura.Tag = ""
        Me.txtFacturaFolio.Text = ""
        Me.txtFacturaSerie.Text = ""
        Me.txtFacturaFechaTimbrado.Text = ""
        Me.txtFacturaTotal.Text = ""
        Me.txtFacturaFecha.Text = ""
        Me.txtFacturaFormaDePago.Text = ""
        Me.txtFacturaMetodoDePago.Text = ""
        Me.txtFacturaCobrado.Text = ""
        Me.txtFacturaSaldo.Text = ""
    End Sub

    ''' <summary>
    ''' Choosing a client starts over. The client and invoice fields are cleared and stamping is
    ''' disabled before the search dialog opens, and the fields are cleared again if nothing is
    ''' picked.
    ''' </summary>
    Private Sub btSelCliente_Click(sender As Object, e As EventArgs) Handles btSelCliente.Click

        LimpiarCliente()
        Me.btTimbrar.Enabled = False

        Dim nClientes As New N_Clientes
        ' frmBuscador is shown modally as a picker. After it closes, gId_Seleccionado above zero
        ' is read as the chosen row's Id, and zero or less as no choice. Every picker in this form
        ' uses the same pattern.
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = nClientes.ListadoReducido()
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            MostrarCliente(gId_Seleccionado)
        Else
            LimpiarCliente()
        End If
    End Sub

    ''' <summary>
    ''' Loads the client by Id, keeps the Id as text in the Tag, and copies the client's email into
    ''' txtEmail.
    ''' </summary>
    Private Sub MostrarCliente(xId As Integer)
        Dim nClientes As New N_Clientes
        Dim oCliente As Clientes = nClientes.Cargar(xId)
        Me.txtCliente.Tag = xId.ToString
        Me.txtCliente.Text = oCliente.Nombre & " " & oCliente.RFC
        Me.txtEmail.Text = oCliente.Email
    End Sub

    Private Sub btSelFacturaOriginal_Click(sender As Object, e As EventArgs) Handles btSelFacturaOriginal.Click
        ' An unset Tag compares equal to empty text in Visual Basic, so a form that never had a
        ' client also stops here.
        If Me.txtCliente.Tag = "" Then
            MsgBox("Primero debe seleccionar el  cliente.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim nClientes As New N_Clientes
        Me.btTimbrar.Enabled = False

        frmBuscador.FormularioSeleccionado = Me
        ' Only invoices of the selected client are listed; Int turns the Id kept as text in the
        ' Tag back into a number.
        frmBuscador.Grilla.DataSource = nClientes.ListarFacturasDeCliente(Int(Me.txtCliente.Tag))
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            '-------------------------------------------------------
            '   VERIFICO DUPLICIDAD DE NOTAS DE CREDITO POR FACTURA
            '-------------------------------------------------------
            Dim nNC As New N_NotasDeCredito
            ' The invoice is refused while it has an unstamped credit note or an unstamped payment
            ' complement (REP). In either case the handler exits and whatever invoice was shown
            ' before stays on the form.
            Dim ahora_Tiene As Boolean
            ahora_Tiene = nNC.ExistenNCSinTimbrarParaFactura(gId_Seleccionado)
            If ahora_Tiene = True Then
                MsgBox("La factura seleccionada tiene una NOTA DE CRÉDITO sin timbrar.", MsgBoxStyle.Information, gNombrePrograma)
                Exit Sub
            End If
            '------------------------------------------------------------------------------
            '       VERIFICO QUE LA FACTURA SELECCIONADA NO TENGA SIN TIMBRAR UN REP
            Dim fc_REP As New N_ComplementosPagos
            ahora_Tiene = fc_REP.ExisteFacturaEn_REP_SinTimbrar(gId_Seleccionado)
            If ahora_Tiene = True Then
                MsgBox("La factura seleccionada tiene un REP sin timbrar.", MsgBoxStyle.Information, gNombrePrograma)
                Exit Sub
            End If
            '-------------------------------------------------------
            MostrarFacturaOriginal(gId_Seleccionado)
        Else
            ' With no invoice picked, every invoice field is emptied, so the pickers that need
            ' txtId_Factura refuse to open.
            Me.txtId_Factura.Text = ""
            Me.txtId_Factura.Tag = ""
            Me.txtFacturaCobrado.Text = ""
            Me.txtFacturaFecha.Text = ""
            Me.txtFacturaFechaTimbrado.Text = ""
            Me.txtFacturaFolio.Text = ""
            Me.txtFacturaFormaDePago.Text = ""
            Me.txtFacturaMetodoDePago.Text = ""
            Me.txtFacturaSaldo.Text = ""
            Me.txtFacturaSerie.Text = ""
            Me.txtFacturaTotal.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows the chosen invoice. The visible text of txtId_Factura is its UUID, while the Tag keeps
    ''' the numeric Id that LeerEntidad and btTimbrar_Click convert back with Int. Amounts are
    ''' formatted as currency with the thread culture.
    ''' </summary>
    Private Sub MostrarFacturaOriginal(Id_Factura As Integer)
        Dim nFacturas As New N_Facturas
        Dim fc As Factura = nFacturas.Cargar(Id_Factura)
        With fc
            Me.txtId_Factura.Text = .UUID
            Me.txtId_Factura.Tag = Id_Factura.ToString
            Me.txtFacturaCobrado.Text = .Pagado.ToString("c")
            Me.txtFacturaFecha.Text = .Fecha
            Me.txtFacturaFechaTimbrado.Text = .FechaTimbrado
            Me.txtFacturaFolio.Text = .Folio.ToString
            Me.txtFacturaFormaDePago.Text = .FormaPago
            Me.txtFacturaMetodoDePago.Text = .MetodoPago
            Me.txtFacturaSaldo.Text = .Saldo.ToString("c")
            Me.txtFacturaSerie.Text = .Serie
            Me.txtFacturaTotal.Text = .Total.ToString("c")
        End With
    End Sub

    ''' <summary>
    ''' Like the other catalog pickers, this needs the invoice first. It picks a row by Id, then
    ''' redisplays it by code through MostrarFormaDePago, the same routine CargarNotaCredito uses
    ''' with the stored code.
    ''' </summary>
    Private Sub btSelFormaDePago_Click(sender As Object, e As EventArgs) Handles btSelFormaDePago.Click
        If Trim(Me.txtId_Factura.Text) = "" Then
            MsgBox("Primero debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim nFormasDePago As New N_FormasDePago
        Me.btTimbrar.Enabled = False
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = nFormasDePago.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            Dim fp As FormasDePago = nFormasDePago.Cargar(gId_Seleccionado)
            MostrarFormaDePago(fp.Codigo)
        Else
            Me.txtFormaPago.Text = ""
            Me.txtFormaPago.Tag = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows code and description but keeps only the bare code in the Tag, which SePuedeGrabar
    ''' checks and LeerEntidad saves as FormaPago; for a code C the box reads "C - description".
    ''' </summary>
    Private Sub MostrarFormaDePago(xCodigo As String)
        Dim nFormasDePago As New N_FormasDePago
        Dim fp As FormasDePago = nFormasDePago.CargarPorCodigo(xCodigo)
        Me.txtFormaPago.Text = fp.Codigo & " - " & fp.FormaDePago
        Me.txtFormaPago.Tag = fp.Codigo
    End Sub

    Private Sub btSelMetodoDePago_Click(sender As Object, e As EventArgs) Handles btSelMetodoDePago.Click
        If Trim(Me.txtId_Factura.Text) = "" Then
            MsgBox("Primero debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim nMetodoDePago As New N_Metodos_de_Pago
        Me.btTimbrar.Enabled = False
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = nMetodoDePago.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            Dim mp As MetodosDePagos = nMetodoDePago.Cargar(gId_Seleccionado)
            MostrarMetodoDePago(mp.Codigo)
        Else
            Me.txtMetodoPago.Text = ""
            Me.txtMetodoPago.Tag = ""
        End If
    End Sub

    ''' <summary>
    ''' Same display rule as the payment form: the text is code plus method, and the Tag is the bare
    ''' code that is saved as MetodoPago.
    ''' </summary>
    Private Sub MostrarMetodoDePago(xCodigo As String)
        Dim nMetodoDePago As New N_Metodos_de_Pago
        Dim mp As MetodosDePagos = nMetodoDePago.CargarPorCodigo(xCodigo)
        Me.txtMetodoPago.Text = mp.Codigo & " - " & mp.Metodo
        Me.txtMetodoPago.Tag = mp.Codigo
    End Sub

    Private Sub btSelUsoCFDI_Click(sender As Object, e As EventArgs) Handles btSelUsoCFDI.Click
        If Trim(Me.txtId_Factura.Text) = "" Then
            MsgBox("Primero debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim nCFDI As New N_Uso_CFDI
        Me.btTimbrar.Enabled = False
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = nCFDI.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            Dim cfdi As Uso_CFDI = nCFDI.Cargar(gId_Seleccionado)
            MostrarUsoCFDI(cfdi.Codigo)
        Else
            Me.txtUso_Del_CFDI.Text = ""
            Me.txtUso_Del_CFDI.Tag = ""
        End If
    End Sub

    ''' <summary>
    ''' The text is code plus usage description; the Tag keeps the code that is stored as
    ''' Uso_Del_CFDI.
    ''' </summary>
    Private Sub MostrarUsoCFDI(xCodigo As String)
        Dim nCFDI As New N_Uso_CFDI
        Dim cfdi As Uso_CFDI = nCFDI.CargarPorCodigo(xCodigo)
        Me.txtUso_Del_CFDI.Text = cfdi.Codigo & " - " & cfdi.Uso
        Me.txtUso_Del_CFDI.Tag = cfdi.Codigo
    End Sub

    Private Sub btSelTipoRelacion_Click(sender As Object, e As EventArgs) Handles btSelTipoRelacion.Click
        If Trim(Me.txtId_Factura.Text) = "" Then
            MsgBox("Primero debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim nTipoRelacion As New N_Tipo_Relacion
        Me.btTimbrar.Enabled = False
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = nTipoRelacion.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            Dim tr As Tipo_Relacion = nTipoRelacion.Cargar(gId_Seleccionado)
            MostrarTipoDeRelacion(tr.Codigo)
        Else
            Me.txtTipoRelacion.Tag = ""
            Me.txtTipoRelacion.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The Tag is set from the code passed in, not from the loaded record, and is the value saved
    ''' as Tipo_Relacion.
    ''' </summary>
    Private Sub MostrarTipoDeRelacion(Codigo_TipoRel As String)
        Dim nTipoRelacion As New N_Tipo_Relacion
        Dim tr As Tipo_Relacion = nTipoRelacion.CargarPorCodigo(Codigo_TipoRel)
        Me.txtTipoRelacion.Tag = Codigo_TipoRel
        Me.txtTipoRelacion.Text = tr.Codigo & " - " & tr.Relacion
    End Sub

    ''' <summary>
    ''' Neither the currency code nor the rate is kept in a Tag; LeerEntidad reads both from the
    ''' visible text, and on no choice both boxes are emptied.
    ''' </summary>
    Private Sub btSelMoneda_Click(sender As Object, e As EventArgs) Handles btSelMoneda.Click
        If Trim(Me.txtId_Factura.Text) = "" Then
            MsgBox("Primero debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim nMonedas As New N_Monedas
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = nMonedas.Listar()
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            MostrarMoneda(gId_Seleccionado)
        Else
            Me.txtMoneda.Tag = ""
            Me.txtMoneda.Text = ""
            Me.txtCotizacion.Text = ""
            Me.txtCotizacion.Tag = ""
        End If
    End Sub

    Private Sub MostrarMoneda(xid_moneda As Integer)
        Dim nMonedas As New N_Monedas
        Dim oMoneda As Moneda = nMonedas.Cargar(xid_moneda)
        Me.txtMoneda.Text = oMoneda.Codigo
        ' The rate is shown as currency text, so a rate of 17.25 appears as $17.25, and
        ' LeerEntidad later converts that text back into Cotizacion.
        Me.txtCotizacion.Text = oMoneda.Cotizacion.ToString("c", Cultura)
    End Sub

    ''' <summary>
    ''' Works in three states. A UUID means the note is stamped: all editing is locked and only
    ''' print stays open, plus cancel unless the status is CANCELADO. Without a UUID, a saved note
    ''' can be stamped and printed, while a new note (Id zero) can do neither until it is saved.
    ''' </summary>
    Private Sub HabilitarBotones()
        If Me.txtUUID.Text <> "" Then
            Me.btTimbrar.Enabled = False
            ' Enabled here and then decided again by the status check below.
            Me.btCancelar.Enabled = True
            Me.btImprimir.Enabled = True
            Me.btSelFormaDePago.Enabled = False
            Me.btSelMetodoDePago.Enabled = False
            Me.btSelTipoRelacion.Enabled = False
            Me.btSelUsoCFDI.Enabled = False
            Me.btSelCliente.Enabled = False
            Me.btSelFacturaOriginal.Enabled = False
            Me.btSelConcepto.Enabled = False
            Me.btDescuento.Enabled = False
            Me.btAgregar_a_Factura.Enabled = False
            Me.btQuitar_a_Factura.Enabled = False
            If Me.txtStatus.Text = "CANCELADO" Then
                Me.btCancelar.Enabled = False
            Else
                Me.btCancelar.Enabled = True
            End If
        Else
            If Me.Id_NotaCredito = 0 Then
                Me.btTimbrar.Enabled = False
                Me.btImprimir.Enabled = False
            Else
                Me.btTimbrar.Enabled = True
                Me.btImprimir.Enabled = True
            End If
            Me.btCancelar.Enabled = False
            Me.btSelFormaDePago.Enabled = True
            Me.btSelMetodoDePago.Enabled = True
            Me.btSelTipoRelacion.Enabled = True
            Me.btSelUsoCFDI.Enabled = True
            Me.btSelCliente.Enabled = True
            Me.btSelFacturaOriginal.Enabled = True
            Me.btSelConcepto.Enabled = True
            Me.btDescuento.Enabled = True
            Me.btAgregar_a_Factura.Enabled = True
            Me.btQuitar_a_Factura.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the culture of the whole UI thread, not just this form. It uses es-MX with yyyy/MM/dd
    ''' short dates, '.' as the decimal separator and ',' as the group separator, for both numbers
    ''' and currency. It runs first on load so every later format and conversion uses these rules.
    ''' </summary>
    Private Sub IniciarCultura()
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("es-MX")
        Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "yyyy/MM/dd"
        Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = "."
        Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = ","
        Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = ","
    End Sub

    ''' <summary>
    ''' Order matters: culture first, then either a fresh header or the stored note, and only then
    ''' the button states. Those states depend on Id_NotaCredito and on the UUID that
    ''' CargarNotaCredito fills in.
    ''' </summary>
    Private Sub frmEditarNotaDeCredito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        IniciarCultura()
        If Me.Id_NotaCredito = 0 Then
            NuevaNotaDeCredito()
        Else
            CargarNotaCredito()
            ' The concept entry boxes are cleared after loading so a stored note opens with no
            ' line half-entered.
            LimpiarTextBoxsDeSeleccionDeComprobante()
        End If
        HabilitarBotones()
    End Sub

    ''' <summary>
    ''' Shows the next folio and series for a new note. The folio counter itself is advanced by
    ''' ActualizarFolioNotadeCredito in btAceptar_Click, after the note has been inserted.
    ''' </summary>
    Private Sub NuevaNotaDeCredito()
        Dim nFolios As New N_Folios
        Me.txtFolio.Text = nFolios.SiguienteNotadeCredito
        Me.txtSerie.Text = nFolios.Get_Serie_NotasDeCredito
        Me.dtFecha.Value = Date.Now
        Me.txtMoneda.Text = "MXN"
        ' Default rate of one, formatted as currency by the thread culture, paired with MXN above.
        Me.txtCotizacion.Text = FormatCurrency(1, -1, TriState.UseDefault, TriState.True, TriState.True)
        Me.txtStatus.Text = "SIN TIMBRAR"
    End Sub

    Private Sub btSelConcepto_Click(sender As Object, e As EventArgs) Handles btSelConcepto.Click
        ' Stamping is disabled before the invoice check, so a click without an invoice still
        ' disables it.
        Me.btTimbrar.Enabled = False
        If Trim(Me.txtId_Factura.Text) = "" Then
            MsgBox("Primero debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim nConceptos As New N_Conceptos
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = nConceptos.ListarConceptos()
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            ' The concept is loaded before totalizing so TotalizarConceptoSeleccionado has its tax
            ' flags and rates. On no choice oConceptoDeVenta is set to Nothing, which
            ' TotalizarConceptoSeleccionado checks before using it.
            MostrarConceptoSeleccionado(gId_Seleccionado)
            TotalizarConceptoSeleccionado()
        Else
            Me.txtConceptoSeleccionado_Codigo.Tag = ""
            Me.txtConceptoSeleccionado_Codigo.Text = ""
            Me.txtConceptoSeleccionado_Cantidad.Text = ""
            Me.txtConceptoSeleccionado_Concepto.Text = ""
            Me.txtConceptoSeleccionado_PrecioUnitario.Text = ""
            Me.txtConceptoSeleccionado_IVA_Trasladado.Text = ""
            Me.txtConceptoSeleccionado_IVA_Retenido.Text = ""
            Me.txtConceptoSeleccionado_ISR_Retenido.Text = ""
            Me.txtConceptoSeleccionado_ObjetoImponible.Text = ""
            oConceptoDeVenta = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Setting Cantidad to 1 and then the price fires both TextChanged handlers, so the line totals
    ''' are recomputed as each box changes. The price shown is the concept's price without taxes.
    ''' </summary>
    Private Sub MostrarConceptoSeleccionado(xId As Integer)
        Dim nConceptos As New N_Conceptos
        oConceptoDeVenta = nConceptos.Cargar(xId)
        Me.txtConceptoSeleccionado_Codigo.Text = oConceptoDeVenta.Codigo
        Me.txtConceptoSeleccionado_Codigo.Tag = xId.ToString
        Me.txtConceptoSeleccionado_Cantidad.Text = 1
        Me.txtConceptoSeleccionado_Concepto.Text = oConceptoDeVenta.Concepto
        Me.txtConceptoSeleccionado_PrecioUnitario.Text = oConceptoDeVenta.PrecioSinImpuestos.ToString("c", Cultura)
        Me.txtConceptoSeleccionado_ObjetoImponible.Text = oConceptoDeVenta.ObjetoImp
    End Sub

    Private Function SePuedeAgregar() As Boolean
        Dim TotalFacOriginal As Decimal = CDec(Me.txtFacturaTotal.Text)
        Dim TotalConcepto As Decimal = CDec(Me.txtConceptoSeleccionado_TotalFinal.Text)
        Dim Total As Decimal
        ' An empty total box means no lines yet, so the running total starts at zero.
        If Me.txtTotal.Text = "" Then
            Total = 0
        Else
            Total = CDec(Me.txtTotal.Text)
        End If
        Total += TotalConcepto
        If Total > TotalFacOriginal Then
            MsgBox("La nota de crédito no puede ser mayor que el importe de la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds one credit-note line from oConceptoDeVenta and the computed entry boxes. For a new
    ''' note it keeps the line in the grid; for a stored note it inserts the line at once.
    ''' oConceptoDeVenta must already be set by MostrarConceptoSeleccionado, since its fields are
    ''' read directly.
    ''' </summary>
    Private Sub btAgregar_a_Factura_Click(sender As Object, e As EventArgs) Handles btAgregar_a_Factura.Click

        If Not SePuedeAgregar() Then Exit Sub                                           'Controla lo impresindible y obligatorio.
        If Trim(txtConceptoSeleccionado_Codigo.Text) = "" Then Exit Sub

        btTimbrar.Enabled = False
        Dim xNotaDeCreditoConcepto As New NotasDeCredito_Conceptos()
        With xNotaDeCreditoConcepto
            .Id = 0                                                                      'Se está agregando un item nuevo a la nota de crédito
            .Id_NotaDeCredito = Id_NotaCredito                                           'ID de la nota de crédito que estoy editando, si es 0 es una nota de crédito nueva
            .Codigo = oConceptoDeVenta.Codigo
            .NoIdentificacion = oConceptoDeVenta.NoIdentificacion
            .ClaveProdServ = "84111506 "                                                 'Se usa siempre este Código para los conceptos de NC, descuentos y bonificaciones. (No esta en concepto de venta)
            .ClaveUnidad = "ACT"                                                         'Se usa siempre "ACT" para los conceptos de NC, descuentos y bonificaciones. (No esta en concepto de venta)
            .UnidadMedida = oConceptoDeVenta.Unidad
            .Concepto = txtConceptoSeleccionado_Concepto.Text
            .ObjImponible = txtConceptoSeleccionado_ObjetoImponible.Text
            ' Price and quantity come from the boxes, so a user edit of either is kept instead of
            ' the catalog values; the text is converted implicitly into the entity's types.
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
                ' The box holds an unformatted decimal such as 28.8 written by
                ' TotalizarConceptoSeleccionado, so it is rounded to two places here.
                .IVA_Trasladado = Math.Round(CDec(txtConceptoSeleccionado_IVA_Trasladado.Text), 2)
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
                .IVA_Retenido = Math.Round(CDec(txtConceptoSeleccionado_IVA_Retenido.Text), 2)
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
                .ISR_Retenido = Math.Round(CDec(txtConceptoSeleccionado_ISR_Retenido.Text), 2)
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
        ' A new note has no Id yet, so the line is added directly to the unbound grid, in the
        ' column order that TotalizarNotaCredito and ConceptosDeLaGrilla2List read by position. It
        ' reaches the database only in btAceptar_Click.
        If Id_NotaCredito = 0 Then                                                          'Es una nota de crédito nueva, la está editando antes de grabar el ID, el ID es provisorio
            With xNotaDeCreditoConcepto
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
            ' A stored note gets the line saved immediately, and the grid is then rebound from the
            ' database so the new row carries its real Id. The note's header totals are saved only
            ' by btAceptar_Click.
            Dim dbConceptos = New N_NotasDeCredito_Conceptos()
            dbConceptos.Insertar(xNotaDeCreditoConcepto)                                    'Agrega el concepto de la nota de crédito a la base de datos.
            MostrarGrillaConNotaCreditoDetalles()
            TotalizarNotaCredito()
        End If
        LimpiarTextBoxsDeSeleccionDeComprobante()

    End Sub

    ''' <summary>
    ''' Empties every concept entry box, computed ones included, so the next line starts blank;
    ''' oConceptoDeVenta keeps its last value.
    ''' </summary>
    Private Sub LimpiarTextBoxsDeSeleccionDeComprobante()
        txtConceptoSeleccionado_Codigo.Text = ""
        txtConceptoSeleccionado_Codigo.Tag = ""
        txtConceptoSeleccionado_Concepto.Text = ""
        txtConceptoSeleccionado_IVA_Exento.Text = ""
        txtConceptoSeleccionado_PrecioUnitario.Text = ""
        txtConceptoSeleccionado_Cantidad.Text = ""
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
        Dim xSubTotal1 As Decimal
        Dim xDescuento As Decimal
        Dim xSubTotalFinal As Decimal
        Dim xIVA_Trasladado As Decimal
        Dim xIVA_Retenido As Decimal
        Dim xISR_Retenido As Decimal
        Dim xTotalFinal As Decimal
        ' With no rows all sums stay zero and every total box shows zero in currency format.
        If GrillaNC.Rows.Count > 0 Then
            Dim oRow As DataGridViewRow
            For Each oRow In GrillaNC.Rows
                ' Cells 0 to 27 follow the order of the Rows.Add call when a note is adding items.
                ' This method and ConceptosDeLaGrilla2List both read cells by position, so any
                ' column reordering must be made in all three places. The DataTable from Listar
                ' must also keep that order.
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
        ' The summed TotalFinal column is discarded here and the total is rebuilt from the other
        ' sums. For example, SubTotal1 200, discount 20, IVA trasladado 28.80 and no retentions
        ' give 208.80.
        xTotalFinal = (xSubTotal1 - xDescuento) + xIVA_Trasladado - xIVA_Retenido - xISR_Retenido

        ' txtTotal written here is what SePuedeAgregar reads as the running total and what
        ' LeerEntidad saves as Total.
        txtSubTotal1.Text = xSubTotal1.ToString("c", Cultura)
        txtDescuento.Text = xDescuento.ToString("c", Cultura)
        txtSubTotalFinal.Text = xSubTotalFinal.ToString("c", Cultura)

        txtIVA_Trasladado.Text = xIVA_Trasladado.ToString("c", Cultura)
        txtIVA_Retenido.Text = xIVA_Retenido.ToString("c", Cultura)
        txtISR_Retenido.Text = xISR_Retenido.ToString("c", Cultura)
        txtTotal.Text = xTotalFinal.ToString("c", Cultura)
    End Sub

    ''' <summary>
    ''' Any change to the price box, typed or set by code, recomputes the selected line.
    ''' </summary>
    Private Sub txtConceptoSeleccionado_PrecioUnitario_TextChanged(sender As Object, e As EventArgs) Handles txtConceptoSeleccionado_PrecioUnitario.TextChanged
        TotalizarConceptoSeleccionado()
    End Sub

    ''' <summary>
    ''' Recomputes the selected line: SubTotal1 is quantity times price, SubTotalFinal is SubTotal1
    ''' minus discount, and each tax is SubTotalFinal times the concept's rate when its flag is on.
    ''' TotalFinal adds the transferred IVA and subtracts both retentions. Non-numeric boxes count
    ''' as zero. For example, 2 x 100 with discount 20 and IVA 0.16 gives 200, 180, 28.8 and 208.8.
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
        ' Without a selected concept all taxes stay zero and the exemption box is left as it was.
        If Not oConceptoDeVenta Is Nothing Then
            If oConceptoDeVenta.Traslada_IVA = True Then
                xIVA_Trasladado = xSubTotalFinal * oConceptoDeVenta.TasaOCUota_TrasladoIVA
            Else
                xIVA_Trasladado = 0
            End If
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
        ' Tax amounts are written with plain ToString, not currency format, and
        ' btAgregar_a_Factura_Click rounds them to two decimals when building the line.
        txtConceptoSeleccionado_IVA_Trasladado.Text = xIVA_Trasladado.ToString
        txtConceptoSeleccionado_IVA_Retenido.Text = xIVA_Retenido.ToString
        txtConceptoSeleccionado_ISR_Retenido.Text = xISR_Retenido.ToString
        txtConceptoSeleccionado_SubTotalFinal.Text = xSubTotalFinal.ToString("c", Cultura)
        txtConceptoSeleccionado_TotalFinal.Text = xTotalFinal.ToString("c", Cultura)

    End Sub

    ''' <summary>
    ''' The discount is an amount, not a percent, above zero and below the line subtotal, as on
    ''' the invoice.
    ''' </summary>
    Private Sub btDescuento_Click(sender As Object, e As EventArgs) Handles btDescuento.Click
        ' Needs a computed SubTotal1 above zero, which means a concept with quantity and price has
        ' been entered.
        If Trim(txtConceptoSeleccionado_SubTotal1.Text) = "" Then Exit Sub
        If CDec(txtConceptoSeleccionado_SubTotal1.Text) = 0 Then Exit Sub
        Dim xSubTotal1 As Decimal = txtConceptoSeleccionado_SubTotal1.Text
        Dim x As String = InputBox("Ingrese el descuento que desea efectuar.", "Aplicar descuento a concepto", 0)

        ' Entries that are not numeric, zero, negative, or equal to or above SubTotal1 clear the
        ' discount box. Anything else is stored as currency text and the line is recomputed. For
        ' example, with SubTotal1 200, an entry of 200 is refused and 50 is accepted.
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
            txtConceptoSeleccionado_Descuento.Text = CDec(x).ToString("c", Cultura)
            TotalizarConceptoSeleccionado()
        End If
    End Sub

    ''' <summary>
    ''' Quantity edits recompute the line the same way price edits do.
    ''' </summary>
    Private Sub txtConceptoSeleccionado_Cantidad_TextChanged(sender As Object, e As EventArgs) Handles txtConceptoSeleccionado_Cantidad.TextChanged
        TotalizarConceptoSeleccionado()
    End Sub

    ''' <summary>
    ''' Lets through control keys such as Backspace, digits, and a single '.'; a second '.' is
    ''' rejected because the box already contains one. Text set by code is not filtered here.
    ''' </summary>
    Private Sub txtConceptoSeleccionado_PrecioUnitario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConceptoSeleccionado_PrecioUnitario.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso (e.KeyChar <> "." Or txtConceptoSeleccionado_PrecioUnitario.Text.Contains(".")) Then
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Same filter as the price box, so fractional quantities such as 1.5 are allowed.
    ''' </summary>
    Private Sub txtConceptoSeleccionado_Cantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConceptoSeleccionado_Cantidad.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso (e.KeyChar <> "." Or txtConceptoSeleccionado_Cantidad.Text.Contains(".")) Then
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Brings the credit-note list form forward and disposes this instance, so the grid lines of a
    ''' new, unsaved note are dropped.
    ''' </summary>
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmCRUD_NotasDeCredito.Select()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Validates in form order: client, invoice, payment form, payment method, CFDI use, relation
    ''' type, then at least one line. The first failure shows a message, focuses the matching picker
    ''' and returns False. Each check reads a Tag, so only a picked code counts, not typed text.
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
        ' Passing every check still requires the user's confirmation; answering No returns False
        ' and nothing is saved.
        If MsgBox("¿Confirma grabar la NC?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar Operación") = MsgBoxResult.No Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Saves the note: LeerEntidad fills oEntidad from the form. A new note is then inserted with
    ''' its lines; a stored note has only its header updated, because its lines were saved as they
    ''' were added.
    ''' </summary>
    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If Not SePuedeGrabar() Then Exit Sub
        LeerEntidad()

        Dim xResultado As Boolean = True                'true afirmativo y false negativo
        Dim dbNC = New N_NotasDeCredito                                                   'Esta es la base de datos de NotasDeCredito
        Dim dbNC_Conceptos = New N_NotasDeCredito_Conceptos                                     'Esta es la base de datos de conceptos de la NC.
        Dim dbFolios = New N_Folios

        If Id_NotaCredito = 0 Then
            Dim xId_NotaCredito As Integer
            ' The header is inserted first because the lines need its returned Id, which
            ' ConceptosDeLaGrilla2List writes into each line.
            xId_NotaCredito = dbNC.Insertar(oEntidad)                                         'Inserta la NC y retorna el Id de la NC.

            Dim xListaConceptos As List(Of NotasDeCredito_Conceptos)
            xListaConceptos = ConceptosDeLaGrilla2List(xId_NotaCredito)                     'Convierte la grilla en una Lista de Entidades NotasDeCredito_Conceptos
            For Each xItem As NotasDeCredito_Conceptos In xListaConceptos
                dbNC_Conceptos.Insertar(xItem)                                                  'Agrega CADA Concepto de la grilla a la tabla NotasDeCredito_Conceptos
            Next
            ' Only after the lines are stored does the form adopt the new Id and advance the folio
            ' counter.
            Id_NotaCredito = xId_NotaCredito
            dbFolios.ActualizarFolioNotadeCredito()
        Else
            If dbNC.Actualizar(oEntidad, False) = True Then
                btImprimir.Enabled = True

            Else
                xResultado = False
                MsgBox("Error al grabar el comprobante en base de datos.", MsgBoxStyle.Information, "Validación de Datos.")
            End If
        End If
        ' Reloading from the database rebinds the grid and recomputes totals, and HabilitarBotones
        ' then enables stamping now that the Id is nonzero. The success message appears for every
        ' new note and for updates that returned True.
        CargarNotaCredito()
        HabilitarBotones()
        If xResultado = True Then
            MsgBox("Nota de Crédito Actualizada", MsgBoxStyle.Information, "Comprobante actualizado.")
        End If
    End Sub

    ''' <summary>
    ''' Devuelve una lista de Entidades NotasDeCredito_Conceptos a partir de los datos de la grilla de conceptos
    ''' </summary>
    Private Function ConceptosDeLaGrilla2List(xId_NotaDeCredito As Integer) As List(Of NotasDeCredito_Conceptos)
        ' Reads the 28 cells of each grid row by position. Cell 0 keeps the row's own Id, which is
        ' 0 for lines added before the first save. Id_NotaDeCredito is taken from the argument
        ' instead of cell 1, because cell 1 holds 0 for those lines.
        Dim xListaConceptos As New List(Of NotasDeCredito_Conceptos)
        For Each row As DataGridViewRow In GrillaNC.Rows
            Dim xConcepto As New NotasDeCredito_Conceptos

            With xConcepto
                .Id = row.Cells(0).Value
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
    ''' Loads the stored note and then its invoice by the note's Id_Factura; the client is taken
    ''' from that invoice, not from the note.
    ''' </summary>
    Private Sub CargarNotaCredito()

        Dim dbNotasDeCredito = New N_NotasDeCredito()
        Dim dbFacturas = New N_Facturas

        oEntidad = dbNotasDeCredito.Cargar(Id_NotaCredito)                                            'Id_NotaCredito = 0 cuando se está creando una nueva

        Dim oFactura = dbFacturas.Cargar(oEntidad.Id_Factura)

        TabControl1.TabIndex = 0

        ' MostrarCliente also sets txtEmail, so any address typed earlier is replaced by the
        ' client's stored one.
        MostrarCliente(oFactura.Id_Cliente)
        txtId_Factura.Text = oFactura.UUID
        txtId_Factura.Tag = oFactura.Id.ToString
        txtFacturaFolio.Text = oFactura.Folio.ToString
        txtFacturaSerie.Text = oFactura.Serie
        txtFacturaFecha.Text = oFactura.Fecha
        txtFacturaFechaTimbrado.Text = oFactura.FechaTimbrado
        txtFacturaFormaDePago.Text = oFactura.FormaPago
        txtFacturaMetodoDePago.Text = oFactura.MetodoPago
        txtFacturaTotal.Text = oFactura.Total.ToString("c")
        txtFacturaCobrado.Text = oFactura.Pagado.ToString("c")
        txtFacturaSaldo.Text = oFactura.Saldo.ToString("c")

        ' The catalog codes go through the Mostrar routines so the Tags hold the codes again and
        ' SePuedeGrabar passes on a later save. The txtUUID filled here is what HabilitarBotones
        ' uses to decide whether the note is stamped.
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

        ' The total boxes are rebuilt from the reloaded lines, not copied from the header totals
        ' stored with the note.
        MostrarGrillaConNotaCreditoDetalles()
        TotalizarNotaCredito()
    End Sub

    ''' <summary>
    ''' Unbinds and clears all columns before binding, so the columns are regenerated from the lines
    ''' of the current Id_NotaCredito and FormatoGrilla can find them by name.
    ''' </summary>
    Private Sub MostrarGrillaConNotaCreditoDetalles()

        Dim dbNotasDeCredito_Conceptos = New N_NotasDeCredito_Conceptos

        GrillaNC.DataSource = Nothing
        GrillaNC.Columns.Clear()
        Dim xdt As DataTable = dbNotasDeCredito_Conceptos.Listar(Id_NotaCredito)
        GrillaNC.DataSource = xdt
        GrillaNC.Refresh()
        FormatoGrilla()
    End Sub

    ''' <summary>
    ''' Looks up columns by name, so the bound table must contain every name used here. Tax amounts,
    ''' rates, bases and flags are hidden but stay in the rows for the totals and the reads by
    ''' position.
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
    ''' Copies the form into oEntidad. Codes come from the picker Tags, amounts from the
    ''' currency-formatted total boxes converted implicitly, and folio and invoice Id through Int.
    ''' The stamp fields are copied back from their boxes, so a save keeps whatever the last load
    ''' put there.
    ''' </summary>
    Private Sub LeerEntidad()
        With oEntidad
            .Id = Id_NotaCredito
            .Id_Factura = Int(txtId_Factura.Tag)
            .Tipo_Relacion = txtTipoRelacion.Tag
            .Fecha = dtFecha.Value()
            .Comprobante = "NOTA DE CREDITO"
            ' The status shown is kept, so saving a stamped note leaves it stamped. Pagado, Saldo
            ' and Notas are reset.
            .Status = txtStatus.Text
            .Serie = txtSerie.Text
            .Folio = Int(txtFolio.Text)
            .SubTotal1 = txtSubTotal1.Text
            .Descuento = txtDescuento.Text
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
        ' Hands the current Id to the viewer form's default instance and shows it modally.
        frmVerNotaDeCredito.ShowDialog()
    End Sub

    ''' <summary>
    ''' Returns False on an empty grid or when the user answers No, and nothing is removed in either
    ''' case.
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

    ''' <summary>
    ''' The first selected cell is read as the line's Id, and removal depends on where the line
    ''' lives. Above zero, the line is deleted in the database and the grid is reloaded. Zero means
    ''' the line exists only in the grid of a new note, so the current row is removed from the grid
    ''' alone.
    ''' </summary>
    Private Sub btQuitar_a_Factura_Click(sender As Object, e As EventArgs) Handles btQuitar_a_Factura.Click
        ' Quitar un concepto de la Grilla de la Nota de Crédito
        If SePuedeQuitarConcepto() = False Then Exit Sub

        btTimbrar.Enabled = False

        Dim IdNotaCreditoConcepto As Int32

        ' If the first selected cell is not numeric, the click does nothing after the
        ' confirmation.
        If IsNumeric(GrillaNC.SelectedCells(0).Value) Then

            IdNotaCreditoConcepto = GrillaNC.SelectedCells(0).Value

            If IdNotaCreditoConcepto > 0 Then
                Dim oNC As New Negocio.N_NotasDeCredito_Conceptos
                If oNC.Eliminar(IdNotaCreditoConcepto) = True Then
                    MostrarGrillaConNotaCreditoDetalles()
                    TotalizarNotaCredito()
                    btTimbrar.Enabled = False
                End If
            Else
                'IdNotaCreditoConcepto = 0: quiere decir que el dato no fue guardado en la base de datos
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
    ''' Stamps the saved note through DLL_Integradora by its Id. On success the note is reloaded so
    ''' the UUID and stamp fields appear, the related invoice's balance is updated, and a text
    ''' naming this note is added to the invoice's notes.
    ''' </summary>
    Private Sub btTimbrar_Click(sender As Object, e As EventArgs) Handles btTimbrar.Click
        ' Confirmar - Timbrar Nota de Crédito
        Dim oDll As New Negocio.DLL_Integradora

        Cursor.Current = Cursors.WaitCursor
        Dim Resultado As Boolean = oDll.TimbrarNotaDeCredito(Id_NotaCredito)
        If Resultado = True Then
            'OK, se ha podido timbrar la nota de crédito
            CargarNotaCredito()

            'Actualiza el saldo y las notas de la factura relacionada
            Dim NotaFactura As String
            ' The invoice Id is read after the reload, from the Tag that CargarNotaCredito
            ' refilled.
            Dim IdFactura As Integer = Int(txtId_Factura.Tag)
            Dim oSaldos As New Negocio.N_GestionSaldosCFDI
            oSaldos.ActualizarSaldoFactura(IdFactura)
            ' The folio is padded to eight digits. For series A, folio 42 and total $500.00 the
            ' text is "Nota de Crédito relacionada Serie A Folio 00000042 Total $500.00"; without
            ' a series the Serie part is left out.
            If Trim(txtSerie.Text) <> "" Then
                NotaFactura = "Nota de Crédito relacionada Serie " & txtSerie.Text & " Folio " & String.Format("{0:00000000}", Int(txtFolio.Text)) & " Total " & txtTotal.Text
            Else
                NotaFactura = "Nota de Crédito relacionada Folio " & String.Format("{0:00000000}", Int(txtFolio.Text)) & " Total " & txtTotal.Text
            End If
            oSaldos.AgregarNotas_a_Factura(IdFactura, NotaFactura)

            ' With the UUID now set, HabilitarBotones locks editing and leaves print and cancel
            ' available.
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

    ''' <summary>
    ''' Only fills txtFolder; the copy itself happens in btCopyFiles_Click.
    ''' </summary>
    Private Sub btSelFolder_Click(sender As Object, e As EventArgs) Handles btSelFolder.Click
        '   Abre dialogo para seleccionar carpeta donde copiará los archivos XML/PDF del comprobante

        FolderBrowserDialog1.Description = "Seleccione la carpeta donde quiera copiar el archivo XML y PDF del comprobante."
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Checks that a folder is chosen and exists, and asks for confirmation, before
    ''' CopiarNotaDeCredito runs. Only full success shows a message here, because
    ''' CopiarNotaDeCredito reports its own failures.
    ''' </summary>
    Private Sub btCopyFiles_Click(sender As Object, e As EventArgs) Handles btCopyFiles.Click
        ' Copiar la NC timbrada a la carpeta seleccionada por el usuario

        Dim Rta As Integer

        If Trim(txtFolder.Text) = "" Then
            MsgBox("Debe seleccionar la carpeta donde quiere realizar la copia.", vbInformation, "Validación de Datos.")
            Exit Sub
        End If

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
    ''' Writes NotaDeCredito plus series plus folio as .PDF and .XML into the chosen folder; for
    ''' series A and folio 15 the files are NotaDeCreditoA15.PDF and NotaDeCreditoA15.XML. Existing
    ''' files are deleted first, so the File.Exists checks afterwards show whether this run produced
    ''' them.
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

            If System.IO.File.Exists(Archivo) Then
                System.IO.File.Delete(Archivo)
            End If

            ' The viewer form produces the PDF in export mode with notifications off, writing to
            ' PathArchivoPDF; success is judged only by the file existing afterwards.
            frmVerNotaDeCredito.Id_NotaCredito = Id_NotaCredito
            frmVerNotaDeCredito.ExportarPDF = True
            frmVerNotaDeCredito.MostrarNotificaciones = False
            frmVerNotaDeCredito.PathArchivoPDF = Archivo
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

            Dim oNC As New Negocio.N_NotasDeCredito
            ' The XML comes from the stamped document stored in the database, not from the viewer.
            Archivo_XML_Copiado = oNC.Sacar_XML_Timbrado_De_BaseDeDatos(NArchivo, Id_NotaCredito)

        End If

        ' Each of the four outcomes is checked. Only when both files are present does the function
        ' return True; each partial outcome names the file that is missing.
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

    ''' <summary>
    ''' Validates the addresses, builds the files and sends them; the success message appears only
    ''' when EnviarNC returns True.
    ''' </summary>
    Private Sub btEmail_Click(sender As Object, e As EventArgs) Handles btEmail.Click
        ' Enviar por correo electrónico Nota de Crédito timbrada
        Dim Ok As Boolean

        If SePuedeEnviarCorreo() = False Then Exit Sub

        Ok = EnviarNC()
        If Ok = True Then
            MsgBox("La Nota de Crédito ha sido enviada", vbInformation, "Envio de email.")
        End If
    End Sub

    ''' <summary>
    ''' Requires a non-empty address list, then checks each address and asks the user to confirm.
    ''' The first address that fails stops the send and is reported.
    ''' </summary>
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

        ' ';' is turned into ',' before splitting, so a list separated by either sign is checked
        ' address by address, each trimmed, through clsEmail.EsMailValido.
        correo = Replace(correo, ";", ",")
        Dim div() As String = correo.Split(CChar(","))

        For Each cadena In div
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

    ''' <summary>
    ''' Builds the same PDF and XML as CopiarNotaDeCredito, but in the temp folder, and emails both
    ''' only when both exist. A missing file shows which part failed and returns False.
    ''' </summary>
    Private Function EnviarNC() As Boolean
        ' Enviar por Correo la Nota de Crédito timbrada
        Dim Ok As Boolean = False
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
        Dim oNC As New Negocio.N_NotasDeCredito
        Archivo_XML_Copiado = oNC.Sacar_XML_Timbrado_De_BaseDeDatos(ArchivoXML, Id_NotaCredito)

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

        If Archivo_PDF_Copiado = True And Archivo_XML_Copiado = True Then
            ' Bien ambos archivos han sido creados
            ' Enviar archivos al correo de email
            Dim OkMail As Boolean
            Dim oMail As New clsEmail
            ' The address text goes to EnviarCorreo as typed; the ';' to ',' replacement in
            ' SePuedeEnviarCorreo was only used for checking.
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

    ''' <summary>
    ''' Cancellation happens in frmCancelarNotaCredito. Afterwards the note is reloaded and the
    ''' buttons are re-evaluated whatever the outcome, so a CANCELADO status disables the cancel
    ''' button.
    ''' </summary>
    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        frmCancelarNotaCredito.Id_NC = Id_NotaCredito
        frmCancelarNotaCredito.ShowDialog()
        CargarNotaCredito()
        HabilitarBotones()
    End Sub
End Class
