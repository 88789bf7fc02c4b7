Imports Negocio
Imports Entidades
Imports System.Threading
Imports System.Globalization
Partial Public Class frmEditarFactura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one Facturas_Conceptos per grid row, reading cells by fixed index (0 to 27, as laid
    ''' out in SetearGrilla). Cell 1 is ignored and every item gets xId_Factura instead. An empty
    ''' grid returns an empty list, not Nothing.
    ''' </summary>
    Private Function ConceptosDeLaGrilla2List(ByVal xId_Factura As Integer) As List(Of Entidades.Facturas_Conceptos)
        ConceptosDeLaGrilla2List = New List(Of Entidades.Facturas_Conceptos)
        For Each fila As DataGridViewRow In GrillaFactura.Rows
            Dim c As New Entidades.Facturas_Conceptos
            With c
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
            ' This only releases the local reference. The list still holds the item.
            c = Nothing
        Next
    End Function

    ''' <summary>
    ''' Validates the line being added in the order shown, focusing the offending box where one
    ''' exists. btTimbrar is disabled even when validation fails. Header data is read only on
    ''' success.
    ''' </summary>
    Private Function SePuedeAgregar_a_la_Factura() As Boolean

        Me.btTimbrar.Enabled = False
        ' The Tag holds the selected concept's code. It is set to "" whenever the selection is
        ' cancelled or cleared.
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

        ' The final total can be zero or negative when the discount or the withholdings reach the
        ' subtotal. These checks reject such a line.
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

        LeerDatosCabeceraFactura()
        Return True
    End Function

    Private Sub btAgregar_a_Factura_Click(sender As Object, e As EventArgs) Handles btAgregar_a_Factura.Click
        If SePuedeAgregar_a_la_Factura() = False Then Exit Sub
        Dim oConceptoSeleccionado As New Entidades.Facturas_Conceptos
        With oConceptoSeleccionado
            .Id = 0
            ' This is 0 for an invoice that has not been stored yet.
            .Id_Factura = Int(oEntidad.Id)
            .Codigo = oConceptoDeVenta.Codigo
            .NoIdentificacion = oConceptoDeVenta.NoIdentificacion
            .ClaveProdServ = oConceptoDeVenta.ClaveProdServ
            .ClaveUnidad = oConceptoDeVenta.ClaveUnidad
            .UnidadMedida = oConceptoDeVenta.Unidad
            .Concepto = Me.txtConceptoSeleccionado_Concepto.Text
            .ObjImponible = Me.txtConceptoSeleccionado_ObjetoImponible.Text
            .PrecioUnitario = CDec(Me.txtConceptoSeleccionado_PrecioUnitario.Text)
            .Cantidad = CDec(Me.txtConceptoSeleccionado_Cantidad.Text)
            ' The discount is not validated. It relies on TotalizarConceptoSeleccionado having
            ' already rewritten the box as a formatted number.
            .Descuento = CDec(Me.txtConceptoSeleccionado_Descuento.Text)
            .SubTotal1 = CDec(Me.txtConceptoSeleccionado_SubTotal1.Text)
            .SubTotalFinal = CDec(Me.txtConceptoSeleccionado_SubTotalFinal.Text)
            .TotalFinal = CDec(Me.txtConceptoSeleccionado_TotalFinal.Text)

            If oConceptoDeVenta.Traslada_IVA = True Then
                .Traslada_IVA = True
                ' The stored tax amount is rounded to 2 decimals. The base and rate come from the
                ' concept and the subtotal boxes, not from the tax box.
                .IVA_Trasladado = Math.Round(CDec(Me.txtConceptoSeleccionado_IVA_Trasladado.Text), 2)
                ' The base is SubTotal1 minus the discount, for example 200 - 10 = 190, the same
                ' value shown as SubTotalFinal. The two withholding blocks below use the same
                ' base.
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

        ' An Id of 0 means the invoice has not been stored yet, so the line is held only in the
        ' grid. Otherwise it is inserted at once and the grid is reloaded from the stored details,
        ' which puts the new row's Id there.
        If oEntidad.Id = 0 Then
            With oConceptoSeleccionado
                ' This array's order must match the 28 columns defined in SetearGrilla, because
                ' rows are stored by position. ConceptosDeLaGrilla2List reads them back by the
                ' same indexes, so adding or moving a field means changing all three places
                ' together.
                Dim Reg As Object() = New Object() {.Id, .Id_Factura, .Codigo, .NoIdentificacion, .ClaveProdServ, .ClaveUnidad, .UnidadMedida, .Concepto, .ObjImponible, .PrecioUnitario, .Cantidad, .SubTotal1, .Descuento, .SubTotalFinal, .IVA_Trasladado, .IVA_Retenido, .ISR_Retenido, .TotalFinal, .Tasa_IVA_Trasladado, .Tasa_IVA_Retenido, .Tasa_ISR_Retenido, .Base_IVA_Trasladado, .Base_IVA_Retenido, .Base_ISR_Retenido, .Traslada_IVA, .Retiene_IVA, .Retiene_ISR, .IVA_Exento}
                GrillaFactura.Rows.Add(Reg)
                TotalizarFactura()
            End With
        Else
            Dim oNeg As New Negocio.N_Factura_Conceptos
            oNeg.Insertar(oConceptoSeleccionado)
            MostrarGrillaConFacturaDetalles()
            TotalizarFactura()
            LeerDatosCabeceraFactura() 'Para amarlo en el objeto Factura
        End If
        ' oConceptoDeVenta is cleared before the text boxes. Emptying the price, quantity and
        ' discount boxes fires TextChanged, which recalculates with no concept and so leaves all
        ' taxes at zero.
        oConceptoDeVenta = Nothing
        oConceptoSeleccionado = Nothing
        LimpiarTextBoxsDeSeleccionDeComprobante()
    End Sub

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

    Private Sub SetearGrilla()
        With Me.GrillaFactura
            ' The column count and index order here define the row layout shared with the Reg
            ' array and ConceptosDeLaGrilla2List.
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
            ' With no placeholder new row, every row in Rows is a real item, so the For Each in
            ' ConceptosDeLaGrilla2List never meets a row whose cells are all Nothing.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
        End With
    End Sub

    Private Sub TotalizarConceptoSeleccionado()

        Dim Cantidad, ValorUnitario, total, totaliva, Descuento As Decimal

        ' Empty or partly typed input counts as zero so that recalculating on every keystroke does
        ' not throw.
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

        ' Worked example: quantity 2 at price 100 with discount 10 gives total 200 and Subtotal
        ' 190. At a transferred VAT rate of 0.16 that is 30.40, and with an ISR withholding rate
        ' of 0.10 it is 19.00, so the final total is 190 + 30.40 - 19.00 = 201.40.
        total = Cantidad * ValorUnitario
        Dim Subtotal As Decimal = total - Descuento
        Dim TrasladoIVA, RetensionIVA, RetensionISR As Decimal
        TrasladoIVA = 0
        RetensionIVA = 0
        RetensionISR = 0

        ' With no concept selected, all three tax amounts stay zero and the exemption box is left
        ' as it was.
        If Not oConceptoDeVenta Is Nothing Then

            If oConceptoDeVenta.Traslada_IVA = True Then
                ' Taxes are not rounded here. They are rounded to 2 decimals only when the line is
                ' added to the invoice.
                TrasladoIVA = Subtotal * oConceptoDeVenta.TasaOCUota_TrasladoIVA
            Else
                TrasladoIVA = 0
            End If

            If oConceptoDeVenta.Retiene_IVA = True Then
                RetensionIVA = Subtotal * oConceptoDeVenta.TasaOCUota_RetensionIVA
            End If

            If oConceptoDeVenta.Retiene_ISR = True Then
                RetensionISR = Subtotal * oConceptoDeVenta.TasaOCUota_Retension_ISR
            End If

            If oConceptoDeVenta.IVA_Excento = True Then
                txtConceptoSeleccionado_IVA_Exento.Text = "SI"
            Else
                txtConceptoSeleccionado_IVA_Exento.Text = "NO"
            End If
        End If

        totaliva = Subtotal + TrasladoIVA - RetensionIVA - RetensionISR

        ' Every recalculation rewrites these boxes as currency text. Later CDec calls depend on
        ' that, and Descuento in particular is never checked on its own before being added.
        txtConceptoSeleccionado_Descuento.Text = Descuento.ToString("c")
        txtConceptoSeleccionado_SubTotal1.Text = total.ToString("c")
        txtConceptoSeleccionado_IVA_Trasladado.Text = TrasladoIVA.ToString("c")
        txtConceptoSeleccionado_IVA_Retenido.Text = RetensionIVA.ToString("c")
        txtConceptoSeleccionado_ISR_Retenido.Text = RetensionISR.ToString("c")
        txtConceptoSeleccionado_SubTotalFinal.Text = Subtotal.ToString("c")
        txtConceptoSeleccionado_TotalFinal.Text = totaliva.ToString("c")

    End Sub

    ''' <summary>
    ''' Amounts are written with ToString("c") and later read back with CDec on the same thread.
    ''' Fixing the currency separators to "." and "," keeps that round trip consistent. This must
    ''' run before any amount is formatted, which is why Load calls it first.
    ''' </summary>
    Private Sub IniciarCultura()
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("es-MX")
        Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern = "yyyy/MM/dd"
        Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = "."
        Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = ","
    End Sub

    Private Sub frmEditarFactura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        IniciarCultura()
        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatosCabeceraFactura()
            MostrarGrillaConFacturaDetalles()
            TotalizarFactura()
            btRelacionar.Enabled = True
            btImprimir.Enabled = True
        Else
            btImprimir.Enabled = False
            btRelacionar.Enabled = False
            SetearGrilla()
            FormatoGrilla()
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
        ' This accepts control keys, digits and at most one ".". Pasted text is not filtered here,
        ' which is why validation checks IsNumeric again.
        If Char.IsControl(e.KeyChar) = False AndAlso Char.IsDigit(e.KeyChar) = False AndAlso (CStr(e.KeyChar) <> "." Or txtConceptoSeleccionado_Cantidad.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub


    Private Sub txtConceptoSeleccionado_PrecioUnitario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConceptoSeleccionado_PrecioUnitario.KeyPress
        TotalizarConceptoSeleccionado()
        If Char.IsControl(e.KeyChar) = False AndAlso Char.IsDigit(e.KeyChar) = False AndAlso (CStr(e.KeyChar) <> "." Or txtConceptoSeleccionado_PrecioUnitario.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub

    Private Sub btSelCliente_Click(sender As Object, e As EventArgs) Handles btSelCliente.Click
        Dim N As New N_Clientes
        btTimbrar.Enabled = False
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = N.ListadoReducido
        frmBuscador.ShowDialog()
        ' A value of 0 or less means nothing was picked, so the client fields are emptied and the
        ' header is still reread.
        If gId_Seleccionado > 0 Then
            MostrarCliente(gId_Seleccionado)
        Else
            txtId_Cliente.Tag = ""
            txtId_Cliente.Text = ""
            txtEmail.Text = ""
        End If
        LeerDatosCabeceraFactura()

    End Sub

    Private Sub MostrarCliente(xId As Integer)
        Dim N As New Negocio.N_Clientes
        Dim C As Clientes = N.Cargar(xId)
        txtId_Cliente.Tag = xId.ToString
        txtId_Cliente.Text = C.Nombre & " " & C.RFC
        txtEmail.Text = C.Email
        ' When the client has no invoice use, the current one is left unchanged rather than
        ' cleared.
        If C.Id_Uso_CFDI > 0 Then
            Dim NC As New N_Uso_CFDI
            Dim CC As Uso_CFDI = NC.Cargar(C.Id_Uso_CFDI)
            txtUso_Del_CFDI.Text = CC.Codigo & " - " & CC.Uso
            txtUso_Del_CFDI.Tag = CC.Codigo
        End If

    End Sub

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
        CalcularCxC()
    End Sub

    Private Sub MostrarFormaDePago(codigo As String)
        Dim N As New N_FormasDePago
        Dim F As FormasDePago = N.CargarPorCodigo(codigo)
        txtFormaPago.Text = F.Codigo & " - " & F.FormaDePago
        txtFormaPago.Tag = F.Codigo
    End Sub

    ''' <summary>
    ''' The payment form is cleared first because choosing PPD fills in a preset one. Any other
    ''' method leaves it empty for the user to pick.
    ''' </summary>
    Private Sub btSelMetodoDePago_Click(sender As Object, e As EventArgs) Handles btSelMetodoDePago.Click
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
        CalcularCxC()
    End Sub

    Private Sub MostrarMetodoDePago(codigo As String)
        Dim N As New N_Metodos_de_Pago
        Dim M As MetodosDePagos = N.CargarPorCodigo(codigo)
        txtMetodoPago.Text = M.Codigo & " - " & M.Metodo
        txtMetodoPago.Tag = M.Codigo
        ' For PPD, the payment form comes from the id that N_FormasDePago provides. If that id is
        ' 0 or less, the payment form stays cleared.
        If M.Codigo = "PPD" Then
            Dim NF As New N_FormasDePago
            Dim Id_FormaDePago As Integer = NF.Id_FormaPago_Para_PPD
            If Id_FormaDePago > 0 Then
                Dim FP As FormasDePago = NF.Cargar(Id_FormaDePago)
                MostrarFormaDePago(FP.Codigo)
            End If
        End If
    End Sub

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

    Private Sub MostrarUsoCFDI(codigo As String)
        Dim N As New N_Uso_CFDI
        Dim U As Uso_CFDI = N.CargarPorCodigo(codigo)
        txtUso_Del_CFDI.Text = U.Codigo & " - " & U.Uso
        txtUso_Del_CFDI.Tag = U.Codigo
    End Sub

    Private Sub btSelConcepto_Click(sender As Object, e As EventArgs) Handles btSelConcepto.Click
        Dim N As New N_Conceptos
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = N.ListarConceptos
        frmBuscador.ShowDialog()
        ' Cancelling clears the selection and oConceptoDeVenta, so the next add fails the concept
        ' check and recalculated taxes drop to zero.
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

End Class
