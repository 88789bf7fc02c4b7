Imports System.Globalization
Imports Negocio
Imports Entidades

Partial Public Class frmEditarNotaDeCredito
    Inherits System.Windows.Forms.Form

    Public Property Id_NotaCredito As Integer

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

    Private Sub btSelCliente_Click(sender As Object, e As EventArgs) Handles btSelCliente.Click

        ' Clearing the client also clears the invoice, because an invoice is chosen only among
        ' that client's invoices.
        LimpiarCliente()
        ' Any change to the selection turns stamping off. In HabilitarBotones it comes back on
        ' only for a saved, unstamped note.
        Me.btTimbrar.Enabled = False

        Dim dtClientes As New N_Clientes
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = dtClientes.ListadoReducido()
        frmBuscador.ShowDialog()

        ' A value above zero is taken as a picked row. Anything else clears the client along with
        ' the invoice data that depends on it.
        If gId_Seleccionado > 0 Then
            MostrarCliente(gId_Seleccionado)
        Else
            LimpiarCliente()
        End If
    End Sub

    Private Sub MostrarCliente(xId As Integer)
        Dim dtClientes As New N_Clientes
        Dim oCliente As Clientes = dtClientes.Cargar(xId)
        ' The client id is kept as text in the Tag. An empty Tag means no client, and Int() turns
        ' it back into a number for the invoice list.
        Me.txtCliente.Tag = xId.ToString
        Me.txtCliente.Text = oCliente.Nombre & " " & oCliente.RFC
        Me.txtEmail.Text = oCliente.Email
    End Sub

    Private Sub btSelFacturaOriginal_Click(sender As Object, e As EventArgs) Handles btSelFacturaOriginal.Click
        If Me.txtCliente.Tag = "" Then
            MsgBox("Primero debe seleccionar el  cliente.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim dtClientes As New N_Clientes
        Me.btTimbrar.Enabled = False

        frmBuscador.FormularioSeleccionado = Me
        ' Only invoices of the selected client are offered.
        frmBuscador.Grilla.DataSource = dtClientes.ListarFacturasDeCliente(Int(Me.txtCliente.Tag))
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            '-------------------------------------------------------
            '   VERIFICO DUPLICIDAD DE NOTAS DE CREDITO POR FACTURA
            '-------------------------------------------------------
            Dim dtNC As New N_NotasDeCredito
            Dim ahora_Tiene As Boolean
            ' Only one unstamped credit note may exist per invoice. On refusal, whatever invoice
            ' was shown before stays on screen.
            ahora_Tiene = dtNC.ExistenNCSinTimbrarParaFactura(gId_Seleccionado)
            If ahora_Tiene = True Then
                MsgBox("La factura seleccionada tiene una NOTA DE CRÉDITO sin timbrar.", MsgBoxStyle.Information, gNombrePrograma)
                Exit Sub
            End If
            '------------------------------------------------------------------------------
            '       VERIFICO QUE LA FACTURA SELECCIONADA NO TENGA SIN TIMBRAR UN REP
            Dim fc_REP As New N_ComplementosPagos
            ' An invoice that sits in an unstamped REP is also refused. This check runs only after
            ' the credit note check passes.
            ahora_Tiene = fc_REP.ExisteFacturaEn_REP_SinTimbrar(gId_Seleccionado)
            If ahora_Tiene = True Then
                MsgBox("La factura seleccionada tiene un REP sin timbrar.", MsgBoxStyle.Information, gNombrePrograma)
                Exit Sub
            End If
            '-------------------------------------------------------
            MostrarFacturaOriginal(gId_Seleccionado)
        Else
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

    Private Sub MostrarFacturaOriginal(Id_Factura As Integer)
        Dim dtFacturas As New N_Facturas
        Dim fc As Factura = dtFacturas.Cargar(Id_Factura)
        With fc
            ' The text box shows the UUID while its Tag keeps the numeric invoice id. The other
            ' selectors test this Text to decide whether an invoice is chosen, so an invoice with
            ' an empty UUID counts as not selected.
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

    Private Sub btSelFormaDePago_Click(sender As Object, e As EventArgs) Handles btSelFormaDePago.Click
        If Trim(Me.txtId_Factura.Text) = "" Then
            MsgBox("Primero debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim dtFormasDePago As New N_FormasDePago
        Me.btTimbrar.Enabled = False
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = dtFormasDePago.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            ' The picker returns a row id, but the code is what gets kept. The Tag holds the code
            ' and the Text shows "code - description", as in the other catalog selectors.
            Dim fp As FormasDePago = dtFormasDePago.Cargar(gId_Seleccionado)
            MostrarFormaDePago(fp.Codigo)
        Else
            Me.txtFormaPago.Text = ""
            Me.txtFormaPago.Tag = ""
        End If
    End Sub

    Private Sub MostrarFormaDePago(xCodigo As String)
        Dim dtFormasDePago As New N_FormasDePago
        Dim fp As FormasDePago = dtFormasDePago.CargarPorCodigo(xCodigo)
        Me.txtFormaPago.Text = fp.Codigo & " - " & fp.FormaDePago
        Me.txtFormaPago.Tag = fp.Codigo
    End Sub

    Private Sub btSelMetodoDePago_Click(sender As Object, e As EventArgs) Handles btSelMetodoDePago.Click
        If Trim(Me.txtId_Factura.Text) = "" Then
            MsgBox("Primero debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim dtMetodoDePago As New N_Metodos_de_Pago
        Me.btTimbrar.Enabled = False
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = dtMetodoDePago.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            Dim fp As MetodosDePagos = dtMetodoDePago.Cargar(gId_Seleccionado)
            MostrarMetodoDePago(fp.Codigo)
        Else
            Me.txtMetodoPago.Text = ""
            Me.txtMetodoPago.Tag = ""
        End If
    End Sub

    Private Sub MostrarMetodoDePago(xCodigo As String)
        Dim dtMetodoDePago As New N_Metodos_de_Pago
        Dim fp As MetodosDePagos = dtMetodoDePago.CargarPorCodigo(xCodigo)
        Me.txtMetodoPago.Text = fp.Codigo & " - " & fp.Metodo
        Me.txtMetodoPago.Tag = fp.Codigo
    End Sub

    Private Sub btSelUsoCFDI_Click(sender As Object, e As EventArgs) Handles btSelUsoCFDI.Click
        If Trim(Me.txtId_Factura.Text) = "" Then
            MsgBox("Primero debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim dtCFDI As New N_Uso_CFDI
        Me.btTimbrar.Enabled = False
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = dtCFDI.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            Dim cfdi As Uso_CFDI = dtCFDI.Cargar(gId_Seleccionado)
            MostrarUsoCFDI(cfdi.Codigo)
        Else
            Me.txtUso_Del_CFDI.Text = ""
            Me.txtUso_Del_CFDI.Tag = ""
        End If
    End Sub

    Private Sub MostrarUsoCFDI(xCodigo As String)
        Dim dtCFDI As New N_Uso_CFDI
        Dim cfdi As Uso_CFDI = dtCFDI.CargarPorCodigo(xCodigo)
        Me.txtUso_Del_CFDI.Text = cfdi.Codigo & " - " & cfdi.Uso
        Me.txtUso_Del_CFDI.Tag = cfdi.Codigo
    End Sub

    Private Sub btSelTipoRelacion_Click(sender As Object, e As EventArgs) Handles btSelTipoRelacion.Click
        If Trim(Me.txtId_Factura.Text) = "" Then
            MsgBox("Primero debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim dtTipoRelacion As New N_Tipo_Relacion
        Me.btTimbrar.Enabled = False
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = dtTipoRelacion.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            Dim tr As Tipo_Relacion = dtTipoRelacion.Cargar(gId_Seleccionado)
            MostrarTipoDeRelacion(tr.Codigo)
        Else
            Me.txtTipoRelacion.Tag = ""
            Me.txtTipoRelacion.Text = ""
        End If
    End Sub

    Private Sub MostrarTipoDeRelacion(Codigo_TipoRel As String)
        Dim dtTipoRelacion As New N_Tipo_Relacion
        Dim tr As Tipo_Relacion = dtTipoRelacion.CargarPorCodigo(Codigo_TipoRel)
        Me.txtTipoRelacion.Tag = Codigo_TipoRel
        Me.txtTipoRelacion.Text = tr.Codigo & " - " & tr.Relacion
    End Sub

    Private Sub btSelMoneda_Click(sender As Object, e As EventArgs) Handles btSelMoneda.Click
        If Trim(Me.txtId_Factura.Text) = "" Then
            MsgBox("Primero debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim dtMonedas As New N_Monedas
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = dtMonedas.Listar()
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
        Dim dtMonedas As New N_Monedas
        Dim oMoneda As Moneda = dtMonedas.Cargar(xid_moneda)
        Me.txtMoneda.Text = oMoneda.Codigo
        ' The exchange rate is shown as currency text, in the same format as the default set for
        ' new notes.
        Me.txtCotizacion.Text = oMoneda.Cotizacion.ToString("c", Cultura)
    End Sub

    ''' <summary>
    ''' A note with a UUID is treated as stamped and locked: only print stays on, and cancel stays
    ''' on unless the status is CANCELADO. An unstamped note can be stamped or printed only once it
    ''' has an Id, that is, once it has been saved.
    ''' </summary>
    Private Sub HabilitarBotones()
        If Me.txtUUID.Text <> "" Then
            Me.btTimbrar.Enabled = False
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
    ''' Forces "." for decimals and "," for groups under es-MX, and sets the short date pattern to
    ''' yyyy/MM/dd. Every currency string this form writes and parses back depends on these
    ''' settings.
    ''' </summary>
    Private Sub IniciarCultura()
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("es-MX")
        Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "yyyy/MM/dd"
        Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = "."
        Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = ","
        Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = ","
    End Sub

    Private Sub frmEditarNotaDeCredito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The culture must be set before a new note is filled or a saved one is loaded, because
        ' both write formatted amounts and dates.
        IniciarCultura()
        If Me.Id_NotaCredito = 0 Then
            NuevaNotaDeCredito()
        Else
            CargarNotaCredito()
            ' After a saved note is loaded, the line entry boxes start empty.
            LimpiarTextBoxsDeSeleccionDeComprobante()
        End If
        ' Runs last because it reads txtUUID and Id_NotaCredito, which the branch above fills.
        HabilitarBotones()
    End Sub

    Private Sub NuevaNotaDeCredito()
        Dim dtFolios As New N_Folios
        ' Folio and series come from N_Folios and are filled when the form opens, not when the
        ' note is saved.
        Me.txtFolio.Text = dtFolios.SiguienteNotadeCredito
        Me.txtSerie.Text = dtFolios.Get_Serie_NotasDeCredito
        Me.dtFecha.Value = Date.Now
        Me.txtMoneda.Text = "MXN"
        ' The default currency is MXN with an exchange rate of 1. A digit count of -1 takes the
        ' culture default, so under the culture above this shows as "$1.00".
        Me.txtCotizacion.Text = FormatCurrency(1, -1, TriState.UseDefault, TriState.True, TriState.True)
        ' New notes start unstamped, and HabilitarBotones then keeps the Cancel button off.
        Me.txtStatus.Text = "SIN TIMBRAR"
    End Sub

    Private Sub btSelConcepto_Click(sender As Object, e As EventArgs) Handles btSelConcepto.Click
        ' Stamping is turned off even when the click is refused for lack of an invoice.
        Me.btTimbrar.Enabled = False
        If Trim(Me.txtId_Factura.Text) = "" Then
            MsgBox("Primero debe seleccionar la factura original.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If
        Dim dtConceptos As New N_Conceptos
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = dtConceptos.ListarConceptos()
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            MostrarConceptoSeleccionado(gId_Seleccionado)
            ' Totals are worked out only after the concept is shown, since they read the quantity
            ' and price boxes.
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
            ' Cancelling the picker drops the held concept, so Nothing here means no line is being
            ' prepared.
            oConceptoDeVenta = Nothing
        End If
    End Sub

    Private Sub MostrarConceptoSeleccionado(xId As Integer)
        Dim dtConceptos As New N_Conceptos
        oConceptoDeVenta = dtConceptos.Cargar(xId)
        Me.txtConceptoSeleccionado_Codigo.Text = oConceptoDeVenta.Codigo
        Me.txtConceptoSeleccionado_Codigo.Tag = xId.ToString
        ' The quantity starts at 1, so the line total equals the unit price until the user changes
        ' it.
        Me.txtConceptoSeleccionado_Cantidad.Text = 1
        Me.txtConceptoSeleccionado_Concepto.Text = oConceptoDeVenta.Concepto
        ' The price is shown without taxes; the tax boxes are filled by the totalization that
        ' follows.
        Me.txtConceptoSeleccionado_PrecioUnitario.Text = oConceptoDeVenta.PrecioSinImpuestos.ToString("c", Cultura)
        Me.txtConceptoSeleccionado_ObjetoImponible.Text = oConceptoDeVenta.ObjetoImp
    End Sub

    Private Function SePuedeAgregar() As Boolean
        ' These boxes hold currency text made with ToString("c"), so parsing relies on the
        ' separators fixed in IniciarCultura. Changing either side alone breaks the round trip.
        Dim TotalFacOriginal As Decimal = CDec(Me.txtFacturaTotal.Text)
        Dim TotalConcepto As Decimal = CDec(Me.txtConceptoSeleccionado_TotalFinal.Text)
        Dim Total As Decimal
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

End Class
