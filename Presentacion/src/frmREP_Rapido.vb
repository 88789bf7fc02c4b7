' Issues a payment complement against one invoice in a single screen. On load the form reads the
' invoice, its client and its currency by Id_Factura and shows them read-only, with MXN and a rate
' of one as the default payment currency. Two lookup buttons open frmBuscador modally and read the
' choice back from the shared gId_Seleccionado. Timbrar runs the validation, then saves the
' complement header and its single detail row, stamps it, updates the invoice balance and opens
' the complement editor. Each step runs only if the one before it succeeded.
Imports Entidades
Imports Negocio
Imports System.Globalization

Public Class frmREP_Rapido
    ''' <summary>
    ''' Used only when showing the rate of a currency chosen in the lookup. The other amounts on the
    ''' form are formatted with the thread's current culture.
    ''' </summary>
    Dim Cultura As New CultureInfo("es-MX")

    ''' <summary>
    ''' Filled by MostrarDatos and read again by btTimbrar_Click for the client, the tax queries and
    ''' the detail row.
    ''' </summary>
    Dim Factura As New Factura
    ''' <summary>
    ''' Must be set before the form is shown, because Load passes it straight to N_Facturas.Cargar.
    ''' </summary>
    Public Property Id_Factura As Integer

    Private Sub frmREP_Rapido_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MostrarDatos()

        txtMoneda.Text = "MXN"
        ' The arguments are the value one, the locale's default number of decimals, the default
        ' leading-digit setting, parentheses for negatives and digit grouping.
        txtCotizacion.Text = FormatCurrency(1, -1, TriState.UseDefault, TriState.True, TriState.True)
        dtFecha.Value = Date.Now()
    End Sub

    Private Sub MostrarDatos()
        Dim nFact As New N_Facturas
        Dim nClie As New N_Clientes
        Dim nMon As New N_Monedas

        ' The client and currency lookups below depend on the Id_Cliente and Moneda codes of this
        ' loaded invoice.
        Factura = nFact.Cargar(Id_Factura)
        Dim cliente As [Clientes] = nClie.Cargar(Factura.Id_Cliente)
        Dim monedaFactura As [Moneda] = nMon.CargarxCodigo(Factura.Moneda)

        With Factura

            txtCompOriginal.Text = .Comprobante
            txtCompOriginalFolio.Text = .Folio.ToString
            txtCompOriginalCliente.Tag = .[Id_Cliente].ToString
            txtCompOriginalCliente.Text = cliente.[Nombre]
            txtCompOriginalRFCCliente.Text = cliente.[RFC]
            txtCompOriginalSerie.Text = .[Serie]
            txtCompOriginal_Status.Text = .[Status]
            txtCompOriginalUUID.Text = .[UUID]
            txtCompOriginal_Fecha.Text = .[Fecha]
            txtCompOriginal_FechaTimbrado.Text = .[FechaTimbrado]
            txtCompOriginalTotal.Text = .[Total].ToString("c")
            txtCompOriginalCobrado.Text = .[Pagado].ToString("c")
            txtCompOriginalSaldo.Text = .[Saldo].ToString("c")
            ' The Tag keeps the currency id while the Text shows its name.
            txtCompOriginalMoneda.Tag = monedaFactura.Id.ToString
            txtCompOriginalMoneda.Text = monedaFactura.Moneda
            txtCompOriginalCotizacion.Text = Factura.Cotizacion.ToString("c")
        End With

    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmEditarFactura.Select()
        Dispose()
    End Sub

    Private Sub btSelMoneda_Click(sender As Object, e As EventArgs) Handles btSelMoneda.Click
        Dim nMon As New N_Monedas
        ' frmBuscador puts the picked id into gId_Seleccionado, which is read after ShowDialog
        ' returns.
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = nMon.Listar()
        frmBuscador.ShowDialog()
        '         si el id seleccionado no es mayor a cero, el usuario
        '                   no selecciono ninguna moneda, asi que inicializo las propiedades
        If gId_Seleccionado > 0 Then
            '            el usuario selecciono una moneda
            MostrarMoneda(mod_General.gId_Seleccionado)
        Else
            '            el usuario no selecciono ninguna moneda
            txtMoneda.Tag = ""
            ' Clearing the rate text makes SePuedeTimbrar reject the form until a currency is
            ' picked again.
            txtMoneda.Text = ""
            txtCotizacion.Text = ""
            txtCotizacion.Tag = ""
        End If
    End Sub

    Private Sub MostrarMoneda(xid_moneda As Integer)
        Dim nMoneda As New N_Monedas
        Dim monedaSel As Moneda = nMoneda.Cargar(xid_moneda)

        txtMoneda.Text = monedaSel.Codigo
        ' Formats the stored rate with es-MX rules, whatever the machine's culture is.
        txtCotizacion.Text = monedaSel.Cotizacion.ToString("c", Cultura)

    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure. Each failure shows a message and
    ''' moves the focus to the control that must be fixed.
    ''' </summary>
    Private Function SePuedeTimbrar() As Boolean

        If Trim(txtImporteCobrado.Text) = "" Then
            MsgBox("Debe ingresar el importe cobrado.", vbInformation, "Validación de Datos.")
            txtImporteCobrado.Focus()
            Return False
        End If

        If Not IsNumeric(txtImporteCobrado.Text) Then
            MsgBox("El importe ingresado no es un número válido.", vbInformation, "Validación de Datos.")
            txtImporteCobrado.Focus()
            Return False
        End If

        ' Compares the entered amount with the saldo that MostrarDatos loaded from the invoice.
        ' For example, with a saldo of 1,000 an entry of 1,200 is rejected.
        If CDec(txtImporteCobrado.Text) > CDec(txtCompOriginalSaldo.Text) Then
            MsgBox("El importe cobrado no puede ser mayor al saldo de la factura.", vbInformation, "Validación de Datos.")
            txtImporteCobrado.Focus()
            Return False
        End If

        ' The Tag is set only by MostrarFormaDePago, so an empty Tag means no payment method was
        ' chosen.
        If Trim(txtId_FormaPago.Tag) = "" Then
            MsgBox("Debe seleccionar una forma de pago.", vbInformation, "Validación de Datos.")
            btSelFormaDePago.Focus()
            Return False
        End If

        ' The rate box is empty after a cancelled currency lookup, so this check fails in that
        ' case.
        If Not IsNumeric(txtCotizacion.Text) Then
            MsgBox("Debe seleccionar una moneda.", vbInformation, "Validación de Datos.")
            btSelMoneda.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub btTimbrar_Click(sender As Object, e As EventArgs) Handles btTimbrar.Click
        If Not SePuedeTimbrar() Then Exit Sub

        'Entidades
        Dim Com_Pago As New Complemento_Pago
        'Negocio
        Dim nComPago As New N_ComplementosPagos
        Dim nComPagoDet As New N_ComplementoPago_Detalles
        Dim nFactura As New N_Facturas
        Dim nFolio As New N_Folios
        Dim nImpuestos As New N_Fact_ResumenImpuestos

        'Armado de objeto
        Dim Imp_Pagado As Decimal = CDec(txtImporteCobrado.Text)
        ' Converts the payment to pesos. For example, 100 at a rate of 1 gives 100, and 100 at a
        ' rate of 17.5 gives 1,750. The tax bases below are worked from this amount.
        Dim Importe_MXN As Decimal = CDec(txtImporteCobrado.Text) * CDec(txtCotizacion.Text)
        Dim Base As Decimal = 0

        With Com_Pago
            'Complemento de Pago
            .Id = 0
            .Id_Cliente = Factura.Id_Cliente
            .Fecha = dtFecha.Value
            .Comprobante = "COMPLEMENTO PAGO"
            ' The folio is read here but only advanced after the header insert succeeds.
            .Serie = nFolio.Get_Serie_ComplementoPago
            .Folio = nFolio.SiguienteComplementoDePago
            .Notas = ""
            .Status = "SIN TIMBRAR"
            .Id_FormaDePago = Int(txtId_FormaPago.Tag)
            .Moneda = txtMoneda.Text
            .TipoDeCambio = txtCotizacion.Text
            .Monto = Imp_Pagado
            .NumOperacion = ""
            .Uso_Del_CFDI = "CP01"

            ' Each rate branch works out its own Base from Importe_MXN, so one that runs earlier
            ' does not affect the next. For example, 100 / 1.16 = 86.2068, which rounds to 86.21,
            ' and the tax is 86.21 * 0.16 = 13.7936, which is not rounded here.
            If nImpuestos.TrasladaIVA16(Factura.Id) = True Then

                Base = Importe_MXN / 1.16
                Base = Math.Round(Base, 2)
                .TotalTrasladosBaseIVA16 = Base
                .TotalTrasladosImpuestoIVA16 = Base * 0.16

            End If

            If nImpuestos.TrasladaIVA8(Factura.Id) = True Then
                Base = Importe_MXN / 1.08
                Base = Math.Round(Base, 2)
                .TotalTrasladosBaseIVA8 = Base
                .TotalTrasladosImpuestoIVA8 = Base * 0.08
            End If

            If nImpuestos.TrasladaIVA0(Factura.Id) = True Then
                ' At the zero rate the base is the full peso amount, rounded to cents.
                Base = Math.Round(Importe_MXN, 2)
                .TotalTrasladosBaseIVA0 = Base
                .TotalTrasladosImpuestoIVA0 = 0
            End If

            If nImpuestos.RetIVA(Factura.Id) = True Then
                ' The withheld amounts come from the business layer, which is given the invoice
                ' and the peso amount of this payment.
                .TotalRetencionesIVA = nImpuestos.Get_ImporteDR_IVA_Retenido(Factura.Id, Importe_MXN)
            End If

            If nImpuestos.RetISR(Factura.Id) = True Then
                .TotalRetencionesISR = nImpuestos.Get_ImporteDR_ISR_Retenido(Factura.Id, Importe_MXN)
            End If

            'Exentos
            Dim BaseExento As Decimal = nImpuestos.TotalTrasladosBaseIVA_Exento(Factura.Id)

            ' Trace with Importe_MXN 100, an inverse factor of 1.16 and an exempt base of 50: Base
            ' is 86.21, and the exempt total is (100 / 50) * 86.21 = 172.42.
            If BaseExento > 0 Then
                Dim p As Decimal = 100

                Dim Factor As Decimal = nImpuestos.Obtener_Factor_Inverso(Factura.Id)
                Base = Importe_MXN / Factor
                Base = Math.Round(Base, 2)
                .TotalTrasladosBaseIVAExento = (p / nImpuestos.TotalTrasladosBaseIVA_Exento(Factura.Id)) * Base
            Else
                .TotalTrasladosBaseIVAExento = 0
            End If

        End With

        'Insertar Complemento Pagos
        If nComPago.Insertar(Com_Pago) Then
            ' The folio counter moves forward only once the header row exists.
            nFolio.ActualizarFolioComplementoDePago()

            'Insertar Complemento Pago detalles
            Dim Id_Com_Pago As Integer = nComPago.Get_UltimoId
            Dim Com_PagoDet As New ComplementoPago_Detalles
            Dim nNumParcialidadACtual As Integer

            With Com_PagoDet
                .Id_ComplementoPago = Id_Com_Pago
                .Id_Factura = Factura.Id
                .UUID = Factura.UUID
                .Serie = Factura.Serie
                .Folio = Factura.Folio
                .Fecha = Factura.Fecha
                .Total = Factura.Total
                .Moneda = txtMoneda.Text
                .Cot = CDec(txtCotizacion.Text)

                nNumParcialidadACtual = nComPago.Get_Parcialidades_Registradas(Factura.Id)
                ' The number of instalments already registered for this invoice, plus one. Zero
                ' earlier payments gives instalment 1.
                .NumParcialidad = nNumParcialidadACtual + 1

                Dim nSaldoAnt As Decimal = 0
                Dim nSaldoPagado As Decimal = 0
                Dim nSaldoInsoluto As Decimal = 0

                'Si es la primera parcialidad, el saldo anterior es el total de la factura a pagar,
                'Caso contrario debemos saber cual es la parcialidad anterior y tomar el saldo anterior
                'de la parcialidad anterior.
                If nNumParcialidadACtual = 0 Then
                    ' The first instalment starts from the invoice's current Saldo. Later ones
                    ' take the previous balance from the stored instalments.
                    nSaldoAnt = Factura.Saldo
                Else
                    nSaldoAnt = nComPago.Get_SaldoAnterior(Factura.Id)
                End If

                'El saldo pagado es el acumulado de todas las parcialidades, porque saldo
                'anterior, solo puede ser uno, pero al pagado se le va sumando las parcialidades
                'anteriores mas la parcialidad acutal que estoy timbrando.
                nSaldoPagado = nComPago.Get_Saldo_Pagado(Factura.Id) + CDec(txtImporteCobrado.Text)
                nSaldoInsoluto = nSaldoAnt - CDec(txtImporteCobrado.Text)

                .SaldoAnterior = nSaldoAnt                      'Saldo sin pagar                 ------->  SaldoAnterior
                .SaldoPagado = nSaldoPagado                     'Total de pago Parcial o total   ------->  SaldoPagado
                .SaldoInsoluto = nSaldoInsoluto                 'Nuevo Saldo luego del pago      ------->  SaldoInsoluto

                .ImporteCobrado = CDec(txtImporteCobrado.Text)
            End With

            If nComPagoDet.Insertar(Com_PagoDet) Then

                Dim Timbrar As New DLL_Integradora
                ' Shows the wait cursor during the call to the stamping service.
                Cursor.Current = Cursors.WaitCursor

                If Timbrar.TimbrarComplementoPago(Id_Com_Pago) Then

                    ' Runs only after stamping succeeds, so a complement that fails to stamp stays
                    ' saved as SIN TIMBRAR and leaves the invoice balance unchanged.
                    If nFactura.ActualizarsaldoFacturaPPD(Id_Factura) Then
                        ' As in the REP editor: only stamped payments, and credit notes, count.
                        Call New N_GestionSaldosCFDI().ActualizarSaldoFactura(Id_Factura)
                        ' Opens the new complement in its editor by the header id.
                        frmEditarComplementoPagos.Id_Entidad = Id_Com_Pago
                        frmEditarComplementoPagos.ShowDialog()
                    Else
                        MsgBox("Error al actualizar el saldo de la factura")
                    End If

                Else
                    MsgBox("Error de timbrado")
                End If

            Else
                MsgBox("no inserto el detalle del complemento de pago en base de datos (tabla ComplementoPagos_Detalles)")
            End If

        Else
            MsgBox("no inserto el complemento de base en base de datos")
        End If

    End Sub

    Private Sub btSelFormaDePago_Click(sender As Object, e As EventArgs) Handles btSelFormaDePago.Click
        Dim nFORMA As New N_FormasDePago
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = nFORMA.Listar()
        frmBuscador.ShowDialog()
        '         si el id seleccionado no es mayor a cero, el usuario
        '                   no selecciono ninguna forma de pago
        If gId_Seleccionado > 0 Then
            '            el usuario selecciono una forma de pago
            MostrarFormaDePago(mod_General.gId_Seleccionado)
        Else
            '            el usuario no selecciono ninguna forma de pago
            txtId_FormaPago.Text = ""
            txtId_FormaPago.Tag = ""
        End If
    End Sub

    Private Sub MostrarFormaDePago(xIdFormaPago As Integer)
        Dim nForma As New N_FormasDePago
        Dim forma_pago As Entidades.FormasDePago = nForma.Cargar(xIdFormaPago)

        ' The Tag holds the numeric id that btTimbrar_Click turns into Id_FormaDePago. The Text
        ' holds only the code and description shown to the user.
        txtId_FormaPago.Tag = xIdFormaPago.ToString
        txtId_FormaPago.Text = forma_pago.Codigo + " - " + forma_pago.FormaDePago
    End Sub

End Class
