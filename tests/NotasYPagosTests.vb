Imports Entidades
Imports Negocio

''' <summary>
''' Credit notes and payment complements (REP), driven through their forms as a user does, over
''' invoices stamped as frmEditarFactura stamps them; the local stamping stand-in does the stamping.
''' </summary>
Public Class NotasYPagosTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own uniquely named folder; it is handed to EmisorDemo, receives
    ''' the files btCopyFiles copies, and is removed with everything in it by Dispose.
    ''' </summary>
    Private ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "timbrados_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Captured before any form is shown, so Dispose can put back the culture the test started
    ''' with.
    ''' </summary>
    Private ReadOnly Cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    ''' <summary>
    ''' The timer inside Usuario starts when it is constructed, so dialogs are answered from the
    ''' first form on; Dispose stops it.
    ''' </summary>
    Private ReadOnly Usuario As New Usuario

    Public Sub New()
        ' A new database for each test; it must exist before EmisorDemo is called, and the folder
        ' is created before EmisorDemo receives it.
        BaseDeDatos.Nueva()
        Directory.CreateDirectory(Carpeta)
        BaseDeDatos.EmisorDemo(Carpeta)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Usuario.Dispose()
        Threading.Thread.CurrentThread.CurrentCulture = Cultura   ' the forms set es-MX
        ' The recursive delete also removes the XML and PDF files the tests copy into the folder.
        Directory.Delete(Carpeta, True)
    End Sub

    ''' <summary>A stamped invoice of client 1 for Cantidad units of 100 plus 16% IVA.</summary>
    Private Shared Function Factura(Cantidad As Integer, Metodo As String) As Integer
        ' For Cantidad 10: Sub1 = 1000, Total = 1160, so the IVA is 160.
        Dim Sub1 As Decimal = 100D * Cantidad, Total As Decimal = 116D * Cantidad
        ' A PUE invoice is inserted already paid (Pagado = Total, Saldo 0, FormaPago "03"); any
        ' other method is inserted unpaid with Saldo = Total and FormaPago "99".
        Dim Id As Integer = New N_Facturas().Insertar(New Factura With {.Id_Cliente = 1, .Fecha = Date.Today, .Comprobante = "NOTA DE VENTA",
            .Status = "ACTIVO", .Serie = "NV", .Folio = 1, .SubTotal1 = Sub1, .SubTotalFinal = Sub1, .IVA_Trasladado = Total - Sub1, .Total = Total,
            .Pagado = If(Metodo = "PUE", Total, 0D), .Saldo = If(Metodo = "PUE", 0D, Total), .FormaPago = If(Metodo = "PUE", "03", "99"),
            .MetodoPago = Metodo, .Uso_Del_CFDI = "G03", .Moneda = "MXN", .Cotizacion = 1})
        ' A single concept line whose amounts match the header, so the header and the tax summary
        ' built below agree.
        Call New N_Factura_Conceptos().Insertar(New Facturas_Conceptos With {.Id_Factura = Id, .Codigo = "SERV01", .NoIdentificacion = "SERV01",
            .ClaveProdServ = "84111506", .ClaveUnidad = "E48", .UnidadMedida = "Servicio", .Concepto = "Servicio de ejemplo", .ObjImponible = "02",
            .PrecioUnitario = 100D, .Cantidad = Cantidad, .SubTotal1 = Sub1, .SubTotalFinal = Sub1, .IVA_Trasladado = Total - Sub1, .TotalFinal = Total,
            .Tasa_IVA_Trasladado = 0.16D, .Base_IVA_Trasladado = Sub1, .Traslada_IVA = True})
        ' Stamping must succeed or the test fails here, before any note or payment is attempted.
        Assert.True(New DLL_Integradora().TimbrarFactura(Id))
        Call New N_Folios().ActualizarFolioFactura()
        ' Builds the tax summary rows of the invoice after it is stamped.
        Call New N_Fact_ResumenImpuestos().Hacer_ResumenImpuestos(Id)
        Return Id
    End Function

    ''' <summary>
    ''' Reads the balance from the database on each call, so it reflects whatever the forms have
    ''' saved since.
    ''' </summary>
    Private Shared Function Saldo(Id_Factura As Integer) As Decimal
        Return New N_Facturas().Cargar(Id_Factura).Saldo
    End Function

    ''' <summary>
    ''' The pickers work with row ids, so a payment form code is turned into its Id.
    ''' </summary>
    Private Shared Function Forma(Codigo As String) As Integer
        Return New N_FormasDePago().CargarPorCodigo(Codigo).Id
    End Function

    ''' <summary>
    ''' A credit note of Cantidad units on the invoice, made, saved and stamped in its form; each of
    ''' Descuentos is typed in turn into the line's Descuento prompt.
    ''' </summary>
    Private Function NotaDeCredito(Id_Factura As Integer, Cantidad As Integer, ParamArray Descuentos() As String) As frmEditarNotaDeCredito
        ' Starts at 0; after btAceptar the tests read the saved note's id from this same property.
        Dim F As New frmEditarNotaDeCredito With {.Id_NotaCredito = 0}
        F.Show()
        ' Each id is queued before the button, because the button opens a modal frmBuscador and
        ' Usuario's timer takes the next queued id while that dialog runs; the queue order must
        ' match the order in which pickers open.
        Usuario.Elige(1) : Usuario.Pulsa(F.btSelCliente)
        Usuario.Elige(Id_Factura) : Usuario.Pulsa(F.btSelFacturaOriginal)
        Usuario.Elige(Forma("03")) : Usuario.Pulsa(F.btSelFormaDePago)
        Usuario.Elige(New N_Metodos_de_Pago().CargarPorCodigo("PUE").Id) : Usuario.Pulsa(F.btSelMetodoDePago)
        Usuario.Elige(New N_Tipo_Relacion().CargarPorCodigo("01").Id) : Usuario.Pulsa(F.btSelTipoRelacion)
        Usuario.Elige(New N_Uso_CFDI().CargarPorCodigo("G02").Id) : Usuario.Pulsa(F.btSelUsoCFDI)
        Usuario.Elige(1) : Usuario.Pulsa(F.btSelConcepto)
        ' The quantity is typed into the text box directly; no picker is involved.
        F.txtConceptoSeleccionado_Cantidad.Text = Cantidad.ToString
        ' Each text answers the InputBox that btDescuento opens; a refused value is reported in a
        ' message box and the next text is tried.
        For Each Descuento As String In Descuentos
            Usuario.Escribe(Descuento) : Usuario.Pulsa(F.btDescuento)
        Next
        ' Order matters: the line is added, the note is saved, and only then stamped.
        Usuario.Pulsa(F.btAgregar_a_Factura)
        Usuario.Pulsa(F.btAceptar)
        Usuario.Pulsa(F.btTimbrar)
        Return F
    End Function

    <Fact>
    Public Sub NotaDeCredito_SeGrabaTimbraCopiaYDejaElSaldo()
        ' 10 units under PPD: total 1160, owed in full.
        Dim A As Integer = Factura(10, "PPD")
        Dim F As frmEditarNotaDeCredito = NotaDeCredito(A, 2, "200", "50")   ' the line's whole subtotal is refused
        Assert.Contains("El importe del descuento no puede superar al total del concepto.", Usuario.Mensajes)
        Assert.Equal("TIMBRADO", F.txtStatus.Text)
        ' 2 units give a subtotal of 200; less the 50 discount the base is 150, plus 16% IVA of
        ' 24, for a total of 174.
        Assert.Equal({"$50.00", "$174.00"}, {F.txtDescuento.Text, F.txtTotal.Text})
        ' 1160 - 174 = 986 left owing.
        Assert.Equal(1160D - 174D, Saldo(A))
        ' The note's folio appears padded to eight digits in the text added to the invoice's
        ' Notas.
        Assert.Contains("Nota de Crédito relacionada Serie NC Folio 00000001 Total $174.00", New N_Facturas().Cargar(A).Notas)
        Dim Lista As New frmCRUD_NotasDeCredito
        Lista.Show()
        ' The list's first row is this note, the only one in the database.
        Assert.Equal("TIMBRADO", Lista.dgvListado.Rows(0).Cells("Status").Value)
        Lista.Dispose()

        Usuario.Pulsa(F.btAceptar)   ' saving again keeps it stamped
        ' Read back from the database, not from the form.
        Assert.Equal("TIMBRADO", New N_NotasDeCredito().Cargar(F.Id_NotaCredito).Status)

        F.txtFolder.Text = Carpeta
        Usuario.Pulsa(F.btCopyFiles)
        ' The file is named from the series NC and folio 1, without padding.
        Dim Xml As String = File.ReadAllText(Path.Combine(Carpeta, "NotaDeCreditoNC1.XML"))
        Assert.Contains("TipoDeComprobante=""E""", Xml)
        ' Amounts are written without trailing zeros: 200, 50 and 174 rather than 200.00, 50.00
        ' and 174.00.
        Assert.Contains("SubTotal=""200"" Descuento=""50""", Xml)
        Assert.Contains("Total=""174""", Xml)
        Assert.Contains("Importe=""200"" Descuento=""50""", Xml)
        ' The tax base is the concept's 200 less its 50 discount.
        Assert.Contains("Base=""150""", Xml)
        ' The note is related to the stamped invoice through that invoice's UUID.
        Assert.Contains("UUID=""" & New N_Facturas().Cargar(A).UUID & """", Xml)
        ' Reading the PDF as text is enough to check its "%PDF" header.
        Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(Carpeta, "NotaDeCreditoNC1.PDF")))
        F.Dispose()
    End Sub

    <Fact>
    Public Sub NotaDeCredito_SeCancelaYLaFacturaRecuperaSuSaldo()
        Dim A As Integer = Factura(10, "PPD")
        ' A note of 2 units with no discount: 200 + 32 = 232, so the invoice owes 928 before the
        ' note is cancelled.
        Dim Id As Integer = NotaDeCredito(A, 2).Id_NotaCredito
        Dim C As New frmCancelarNotaCredito With {.Id_NC = Id}
        C.Show()
        ' Chooses a cancellation reason option before confirming.
        C.rb_02.Checked = True
        Usuario.Pulsa(C.btAceptar)
        Assert.Contains("El comprobante ha sido cancelado.", Usuario.Mensajes)
        Assert.Equal("CANCELADO", New N_NotasDeCredito().Cargar(Id).Status)
        ' Cancelling the note gives back the full 1160.
        Assert.Equal(1160D, Saldo(A))
    End Sub

    ''' <summary>
    ''' A REP of client 1 paid by transfer, saved in its form: pairs of invoice id and amount. The
    ''' invoices the first picker offered are kept in Pagables.
    ''' </summary>
    Private Function REP(ParamArray Pagos() As Decimal) As frmEditarComplementoPagos
        ' Starts at 0; after btAceptar it holds the saved REP's id, which Xml and frmCancelarREP
        ' rely on.
        Dim F As New frmEditarComplementoPagos With {.Id_Entidad = 0}
        F.Show()
        Usuario.Elige(1) : Usuario.Pulsa(F.btSelCliente)
        Usuario.Elige(Forma("03")) : Usuario.Pulsa(F.btSelFormaPago)
        ' Pagos alternates an invoice id and its amount, so it needs an even count; a trailing id
        ' with no amount would make Pagos(i + 1) throw IndexOutOfRangeException.
        For i As Integer = 0 To Pagos.Length - 1 Step 2
            Usuario.Elige(CInt(Pagos(i))) : Usuario.Pulsa(F.btSelFacturaOriginal)
            ' Ofrecidos is replaced each time a picker opens, so it is copied right after the
            ' first one.
            If i = 0 Then Pagables = Usuario.Ofrecidos
            ' Written with the invariant culture so the text does not depend on the thread culture
            ' the forms change.
            F.txtDR_ImporteCobrado.Text = Pagos(i + 1).ToString(Globalization.CultureInfo.InvariantCulture)
            Usuario.Pulsa(F.btAgregar)
        Next
        Usuario.Pulsa(F.btAceptar)
        Return F
    End Function
    ''' <summary>
    ''' Nothing until REP has run at least once in the test.
    ''' </summary>
    Private Pagables As List(Of Integer)

    Private Shared Function Xml(F As frmEditarComplementoPagos) As String
        Dim Archivo As String = Path.GetTempFileName()
        ' Fails the test if the stamped XML cannot be taken out of the database.
        Assert.True(New N_ComplementosPagos().Sacar_XML_Timbrado_De_BaseDeDatos(Archivo, F.Id_Entidad))
        Return File.ReadAllText(Archivo)
    End Function

    <Fact>
    Public Sub REP_DeVariasFacturasConPagosParciales()
        ' A owes 1160 and B 580; C is PUE and fully paid.
        Dim A As Integer = Factura(10, "PPD"), B As Integer = Factura(5, "PPD"), C As Integer = Factura(3, "PUE")
        ' A note of 1 unit (100 + 16) leaves A owing 1044.
        NotaDeCredito(A, 1).Dispose()
        Dim F As frmEditarComplementoPagos = REP(A, 500D, B, 200D)
        Assert.Equal({A, B}, Pagables)     ' PPD invoices with a balance only
        Usuario.Pulsa(F.btTimbrar)
        Assert.Equal("TIMBRADO", F.txtCP_Status.Text)
        ' 1044 - 500 = 544 and 580 - 200 = 380.
        Assert.Equal({544D, 380D}, {Saldo(A), Saldo(B)})
        Dim Lista As New frmCRUD_ComplementosPagos
        Lista.Show()
        ' The Monto column is shown in currency format with two decimals.
        Assert.Equal("C2", Lista.dgvListado.Columns("Monto").DefaultCellStyle.Format)
        Lista.Dispose()
        F.txtFolder.Text = Carpeta
        Usuario.Pulsa(F.btCopyFiles)
        Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(Carpeta, "ReciboElectrónicoDePagoP1.PDF")))
        Dim Texto As String = File.ReadAllText(Path.Combine(Carpeta, "ReciboElectrónicoDePagoP1.XML"))
        ' 500 + 200 = 700.
        Assert.Contains("MontoTotalPagos=""700""", Texto)
        Assert.Contains("NumParcialidad=""1"" ImpSaldoAnt=""1044"" ImpPagado=""500"" ImpSaldoInsoluto=""544""", Texto)
        Assert.Contains("NumParcialidad=""1"" ImpSaldoAnt=""580"" ImpPagado=""200"" ImpSaldoInsoluto=""380""", Texto)
        F.Dispose()

        ' A second REP on A is its second partiality: 544 - 300 = 244.
        F = REP(A, 300D)
        Usuario.Pulsa(F.btTimbrar)
        Assert.Contains("NumParcialidad=""2"" ImpSaldoAnt=""544"" ImpPagado=""300"" ImpSaldoInsoluto=""244""", Xml(F))
        Assert.Equal(244D, Saldo(A))
        F.Dispose()
    End Sub

    <Fact>
    Public Sub REPRapido_TimbraUnaParcialidadTrasOtra()
        Dim A As Integer = Factura(10, "PPD")
        NotaDeCredito(A, 1).Dispose()
        Dim SinMoneda As New frmREP_Rapido With {.Id_Factura = A}
        SinMoneda.Show()
        SinMoneda.txtImporteCobrado.Text = "500"
        Usuario.Elige(Forma("03")) : Usuario.Pulsa(SinMoneda.btSelFormaDePago)
        ' No picker row has id 0, so Usuario leaves the picker through btSalir and no currency is
        ' set.
        Usuario.Elige(0) : Usuario.Pulsa(SinMoneda.btSelMoneda)   ' left without a choice
        Usuario.Pulsa(SinMoneda.btTimbrar)
        Assert.Contains("Debe seleccionar una moneda.", Usuario.Mensajes)
        SinMoneda.Dispose()
        ' Two payments in a row on a balance of 1044: 1044 - 500 = 544, then 544 - 44 = 500.
        For Each Importe As Decimal In {500D, 44D}
            Dim R As New frmREP_Rapido With {.Id_Factura = A}
            R.Show()
            R.txtImporteCobrado.Text = Importe.ToString(Globalization.CultureInfo.InvariantCulture)
            Usuario.Elige(Forma("03")) : Usuario.Pulsa(R.btSelFormaDePago)
            Usuario.Pulsa(R.btTimbrar)     ' the REP editor it then opens is closed by the user
            R.Dispose()
        Next
        Dim N As New N_ComplementosPagos
        ' The refused attempt saved nothing, so the two stamped REPs are ids 1 and 2 with folios 1
        ' and 2.
        Assert.Equal({1, 2}, {N.Cargar(1).Folio, N.Cargar(2).Folio})
        Dim D1 = N.Get_Lista_Detalles(1).Single(), D2 = N.Get_Lista_Detalles(2).Single()
        ' The invoice total is still 1160, but the previous balance already has the 116 note taken
        ' off.
        Assert.Equal({1D, 1160D, 1044D, 500D, 544D}, {D1.NumParcialidad, D1.Total, D1.SaldoAnterior, D1.ImporteCobrado, D1.SaldoInsoluto})
        Assert.Equal({2D, 544D, 44D, 500D}, {D2.NumParcialidad, D2.SaldoAnterior, D2.ImporteCobrado, D2.SaldoInsoluto})
        Assert.Equal(500D, Saldo(A))
    End Sub

    ''' <summary>In a REP of two invoices that withhold IVA and ISR, each one's retentions come from what is paid on it.</summary>
    <Fact>
    Public Sub REP_LasRetencionesDeCadaFacturaSalenDeSuPago()
        ' Both invoices come from the FacturasTests helpers, 10 and 5 units, stamped before the
        ' REP is made.
        Dim A As Integer = FacturasTests.Timbrar(FacturasTests.NotaDeVenta(1, "PPD", "MXN", 1D, FacturasTests.Linea(10, 100D, 0D, True))).Id
        Dim B As Integer = FacturasTests.Timbrar(FacturasTests.NotaDeVenta(1, "PPD", "MXN", 1D, FacturasTests.Linea(5, 100D, 0D, True))).Id
        Dim F As frmEditarComplementoPagos = REP(A, 500D, B, 200D)
        Usuario.Pulsa(F.btTimbrar)
        Dim Texto As String = Xml(F)
        ' 524.475708 x 0.106667 = 55.944..., cut to cents as the IVA withheld is.
        Assert.Contains("BaseDR=""524.475708"" ImpuestoDR=""002"" TipoFactorDR=""Tasa"" TasaOCuotaDR=""0.106667"" ImporteDR=""55.94""", Texto)
        ' 209.790283 x 0.100000 = 20.979..., which appears as 20.98, rounded to cents rather than
        ' cut.
        Assert.Contains("BaseDR=""209.790283"" ImpuestoDR=""001"" TipoFactorDR=""Tasa"" TasaOCuotaDR=""0.100000"" ImporteDR=""20.98""", Texto)
        F.Dispose()
    End Sub

    <Fact>
    Public Sub REP_SeCancelaYOtroQueLoSustituyeLoRelaciona()
        Dim A As Integer = Factura(10, "PPD"), B As Integer = Factura(5, "PPD")
        Dim F As frmEditarComplementoPagos = REP(A, 500D)
        Usuario.Pulsa(F.btTimbrar)
        ' The id and UUID are taken before cancelling, for the relation checked at the end.
        Dim Cancelado As Integer = F.Id_Entidad
        Dim UUID As String = F.txtCP_UUID.Text
        Dim C As New frmCancelarREP With {.Id_REP = Cancelado}
        C.Show()
        C.rb_02.Checked = True
        Usuario.Pulsa(C.btAceptar)
        Assert.Equal("CANCELADO", New N_ComplementosPagos().Cargar(Cancelado).Status)
        ' Cancelling the REP gives back the full 1160.
        Assert.Equal(1160D, Saldo(A))
        Usuario.Pulsa(REP(B, 100D).btTimbrar)   ' a stamped REP is not offered for the relation

        ' A new REP for the same payment, saved but not yet stamped, becomes the parent of the
        ' relation.
        F = REP(A, 500D)
        Dim R As New frmRelacionarREPconREP_Cancelado With {.Id_Rep_Padre = F.Id_Entidad}
        R.Show()
        Usuario.Elige(Cancelado) : Usuario.Pulsa(R.btSelREPCancelado)
        ' Only the cancelled REP was offered; B's stamped REP was not.
        Assert.Equal({Cancelado}, Usuario.Ofrecidos)
        Usuario.Pulsa(R.btAgregar)
        Usuario.Pulsa(F.btTimbrar)
        Dim Texto As String = Xml(F)
        ' The relation element follows its container after a bare LF.
        Assert.Contains("<cfdi:CfdiRelacionados TipoRelacion=""04"">" & vbLf & "<cfdi:CfdiRelacionado UUID=""" & UUID & """", Texto)
        ' The cancelled REP no longer counts, so this is partiality 1 again and starts from 1160.
        Assert.Contains("NumParcialidad=""1"" ImpSaldoAnt=""1160"" ImpPagado=""500""", Texto)
        ' 1160 - 500 = 660.
        Assert.Equal(660D, Saldo(A))
    End Sub

    <Fact>
    Public Sub Reglas_UnREPSinTimbrarRetieneLaFacturaYNoSePagaDeMas()
        Dim A As Integer = Factura(10, "PPD")
        ' 2000 exceeds the 1160 owed, so adding the line is refused.
        Dim F As frmEditarComplementoPagos = REP(A, 2000D)
        Assert.Contains("El importe no puede ser mayor al saldo de la factura original.", Usuario.Mensajes)
        ' The invoice stays selected, so only the amount is retyped before adding again.
        F.txtDR_ImporteCobrado.Text = "100"
        Usuario.Pulsa(F.btAgregar)
        Usuario.Pulsa(F.btAceptar)                    ' saved, not stamped
        ' It has no XML to take out yet; the data calls after this one still find the connection closed.
        Assert.False(New N_ComplementosPagos().Sacar_XML_Timbrado_De_BaseDeDatos(Path.Combine(Carpeta, "REP.XML"), F.Id_Entidad))
        ' A REP that is saved but not stamped leaves the balance untouched.
        Assert.Equal(1160D, Saldo(A))
        ' The second REP on A is refused because of the first.
        REP(A, 100D).Dispose()
        Assert.Contains("La factura seleccionada forma parte de OTRO REP que aún no se ha enviado a timbrar.", Usuario.Mensajes)
        Dim N As New frmEditarNotaDeCredito With {.Id_NotaCredito = 0}
        N.Show()
        Usuario.Elige(1) : Usuario.Pulsa(N.btSelCliente)
        Usuario.Elige(A) : Usuario.Pulsa(N.btSelFacturaOriginal)
        Assert.Contains("La factura seleccionada tiene un REP sin timbrar.", Usuario.Mensajes)
        ' The refusal leaves the note without an invoice.
        Assert.Equal("", N.txtId_Factura.Text)
        Assert.Equal(1160D, Saldo(A))
    End Sub

End Class

''' <summary>
''' Plays the user while the code under test waits in a modal dialog: on the same thread, through
''' a timer that ticks inside the dialog's loop, it picks the chosen id in frmBuscador (noting the
''' ids offered), answers Yes to message boxes (noting their text) and closes any other dialog.
''' </summary>
Friend Class Usuario
    Implements IDisposable

    ''' <summary>
    ''' A Windows Forms timer ticks through the message loop, including the loop of a modal dialog,
    ''' so the handler runs while the code under test waits in ShowDialog.
    ''' </summary>
    Private WithEvents Reloj As New Timer With {.Interval = 20}
    ''' <summary>
    ''' One id is taken per frmBuscador that opens; taking one from an empty queue throws
    ''' InvalidOperationException inside the tick.
    ''' </summary>
    Private ReadOnly Elecciones As New Queue(Of Integer)
    Private ReadOnly Respuestas As New Queue(Of String)
    ''' <summary>
    ''' Collects every message box text for the whole test; nothing clears it, which is why the
    ''' tests check it with Contains.
    ''' </summary>
    Public ReadOnly Mensajes As New List(Of String)
    ''' <summary>
    ''' Replaced, not appended to, each time a picker opens, so it holds the ids of the most recent
    ''' picker.
    ''' </summary>
    Public Ofrecidos As New List(Of Integer)

    Public Sub New()
        Reloj.Start()
    End Sub

    Public Sub Elige(Id As Integer)
        Elecciones.Enqueue(Id)
    End Sub

    ''' <summary>The text typed into the next InputBox, which is then accepted.</summary>
    Public Sub Escribe(Texto As String)
        Respuestas.Enqueue(Texto)
    End Sub

    ''' <summary>
    ''' Clicks the button once the windows that a closed dialog left disabled under Mono are enabled
    ''' again, as frmPrincipal does when idle, and once the tab that holds it is showing.
    ''' </summary>
    Public Sub Pulsa(Boton As Button)
        For Each F As Form In Application.OpenForms
            F.Enabled = True
        Next
        Dim C As Control = Boton
        ' Walks up from the button and selects each enclosing TabPage, so a button inside nested
        ' tabs becomes visible before it is clicked.
        While C.Parent IsNot Nothing
            If TypeOf C Is TabPage Then CType(C.Parent, TabControl).SelectedTab = C
            C = C.Parent
        End While
        Boton.PerformClick()
    End Sub

    Private Sub Reloj_Tick(sender As Object, e As EventArgs) Handles Reloj.Tick
        ' A snapshot, because closing a form would change OpenForms during the loop.
        For Each F As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            ' Only visible modal dialogs are handled; the forms the tests open with Show are left
            ' alone.
            If Not F.Modal OrElse Not F.Visible Then Continue For
            If TypeOf F Is frmBuscador Then
                Dim B As frmBuscador = F
                ' The ids offered are read from the grid's first column.
                Ofrecidos = B.Grilla.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CInt(r.Cells(0).Value)).ToList()
                Dim Id As Integer = Elecciones.Dequeue()
                Dim Fila = B.Grilla.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CInt(r.Cells(0).Value) = Id)
                ' An id that is not offered closes the picker through btSalir, without a choice.
                If Fila Is Nothing Then B.btSalir.PerformClick() : Continue For
                B.Grilla.CurrentCell = Fila.Cells(1)
                B.btAceptar.PerformClick()
            ElseIf F.GetType().Name = "MessageBoxForm" Then
                Mensajes.Add(CStr(F.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(F)))
                ' Setting DialogResult closes the modal message box with Yes.
                F.DialogResult = DialogResult.Yes
            ElseIf F.GetType() Is GetType(Form) AndAlso Respuestas.Count > 0 Then   ' an InputBox
                F.Controls.OfType(Of TextBox)().First().Text = Respuestas.Dequeue()
                CType(F.AcceptButton, Button).PerformClick()
            Else
                ' Any other modal dialog, such as the REP editor that frmREP_Rapido opens, is
                ' closed unanswered.
                F.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reloj.Dispose()
    End Sub
End Class
