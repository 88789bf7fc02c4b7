Imports <xmlns:cfdi="http://www.sat.gob.mx/cfd/4">
Imports <xmlns:tfd="http://www.sat.gob.mx/TimbreFiscalDigitalv11">
Imports System.Configuration
Imports Entidades
Imports Negocio

''' <summary>
''' Invoices saved, stamped, related and cancelled through the classes as frmEditarFactura,
''' frmFacturas_Relaciones and frmCancelarFactura call them; the stamping stand-in (stubs/native)
''' keeps its ledger in the test's own folder.
''' </summary>
Public Class FacturasTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder, which holds the ledger, the INI files, the exported
    ''' PDFs and the XML read back, and Dispose deletes it.
    ''' </summary>
    Private ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "facturas_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The culture is captured at construction, before any form changes it, so Dispose can restore
    ''' it for later tests on this thread.
    ''' </summary>
    Private ReadOnly Cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Public Sub New()
        BaseDeDatos.Nueva()
        Directory.CreateDirectory(Carpeta)
        ' The ledger variable is set before any stamping call, so every stamp and cancellation in
        ' this test is recorded in this test's folder; Dispose clears it.
        Environment.SetEnvironmentVariable("CFDLIB_LEDGER", Path.Combine(Carpeta, "ledger.txt"))
        BaseDeDatos.EmisorDemo(Carpeta)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("CFDLIB_LEDGER", Nothing)
        Threading.Thread.CurrentThread.CurrentCulture = Cultura ' frmEditarFactura sets es-MX
        Directory.Delete(Carpeta, True)
    End Sub

    ''' <summary>Cantidad at Precio less Descuento, 16% IVA and, when Retiene, 10.6667% IVA and 10% ISR withheld, as the form works a line out.</summary>
    Friend Shared Function Linea(Cantidad As Decimal, Precio As Decimal, Descuento As Decimal, Retiene As Boolean) As Facturas_Conceptos
        ' For Linea(2, 1000, 150, True): Base = 2000 - 150 = 1850, IVA transferred 296, IVA
        ' withheld round(197.33395) = 197.33, ISR withheld 185, so TotalFinal = 1850 + 296 -
        ' 197.33 - 185 = 1763.67.
        Dim Base As Decimal = Cantidad * Precio - Descuento
        Dim L As New Facturas_Conceptos With {.Codigo = "SERV01", .NoIdentificacion = "SERV01", .ClaveProdServ = "84111506", .ClaveUnidad = "E48",
            .UnidadMedida = "Servicio", .Concepto = "Servicio de ejemplo", .ObjImponible = "02", .PrecioUnitario = Precio, .Cantidad = Cantidad,
            .SubTotal1 = Cantidad * Precio, .Descuento = Descuento, .SubTotalFinal = Base,
            .Traslada_IVA = True, .Tasa_IVA_Trasladado = 0.16D, .Base_IVA_Trasladado = Base, .IVA_Trasladado = Math.Round(Base * 0.16D, 2)}
        If Retiene Then
            L.Retiene_IVA = True : L.Tasa_IVA_Retenido = 0.106667D : L.Base_IVA_Retenido = Base : L.IVA_Retenido = Math.Round(Base * 0.106667D, 2)
            L.Retiene_ISR = True : L.Tasa_ISR_Retenido = 0.1D : L.Base_ISR_Retenido = Base : L.ISR_Retenido = Math.Round(Base * 0.1D, 2)
        End If
        L.TotalFinal = Base + L.IVA_Trasladado - L.IVA_Retenido - L.ISR_Retenido
        Return L
    End Function

    ''' <summary>A sales note saved as frmEditarFactura.Grabar saves a new one: header, lines, then the note's folio.</summary>
    Friend Shared Function NotaDeVenta(Cliente As Integer, Metodo As String, Moneda As String, Cotizacion As Decimal, ParamArray Lineas As Facturas_Conceptos()) As Integer
        Dim Fol As New N_Folios
        ' Serie and Folio come from the sales-note series; PUE takes payment form 03 and any other
        ' method 99; client 3 gets use S01, and the global-invoice test relies on this.
        Dim F As New Factura With {.Id_Cliente = Cliente, .Fecha = Date.Today, .Comprobante = "NOTA DE VENTA", .Status = "ACTIVO",
            .Serie = Fol.Get_Serie_NotasDeVentas, .Folio = Fol.SiguienteNotaDeVenta, .MetodoPago = Metodo, .FormaPago = If(Metodo = "PUE", "03", "99"),
            .Uso_Del_CFDI = If(Cliente = 3, "S01", "G03"), .Moneda = Moneda, .Cotizacion = Cotizacion}
        ' Header amounts are the sums of the lines; for Linea(2, 1000, 150, True) and Linea(3,
        ' 250, 0, False) that gives SubTotal1 2750, Descuento 150 and Total 1763.67 + 870 =
        ' 2633.67.
        For Each L In Lineas
            F.SubTotal1 += L.SubTotal1 : F.Descuento += L.Descuento : F.SubTotalFinal += L.SubTotalFinal
            F.IVA_Trasladado += L.IVA_Trasladado : F.IVA_Retenido += L.IVA_Retenido : F.ISR_Retenido += L.ISR_Retenido : F.Total += L.TotalFinal
        Next
        ' A PUE note counts as fully paid; any other method leaves the whole total as the balance.
        F.Pagado = If(Metodo = "PUE", F.Total, 0D) : F.Saldo = F.Total - F.Pagado
        ' The header is inserted first because each line needs the Id it returns.
        Dim Id As Integer = New N_Facturas().Insertar(F)
        For Each L In Lineas
            L.Id_Factura = Id
            Assert.True(New N_Factura_Conceptos().Insertar(L))
        Next
        ' The note folio advances only after its lines are stored, so the first note made in a
        ' test takes folio 1.
        Fol.ActualizarFolioNotaDeVenta()
        Return Id
    End Function

    ''' <summary>As frmEditarFactura.btTimbrar: stamp, take the folio, sum the taxes up.</summary>
    Friend Shared Function Timbrar(Id As Integer) As Factura
        ' Steps run in the order the form uses: stamp, advance the invoice folio, then build the
        ' tax summary from the stamped invoice, and finally reload it with its UUID, seals and QR
        ' text.
        Assert.True(New DLL_Integradora().TimbrarFactura(Id))
        Call New N_Folios().ActualizarFolioFactura()
        Call New N_Fact_ResumenImpuestos().Hacer_ResumenImpuestos(Id)
        Return New N_Facturas().Cargar(Id)
    End Function

    Private Function Xml(F As Factura) As XElement
        ' Every call overwrites the same leido.xml, so the returned element must be used before
        ' the next call.
        Dim Archivo = Path.Combine(Carpeta, "leido.xml")
        Assert.True(New N_Facturas().Sacar_XML_Timbrado_De_BaseDeDatos(Archivo, F.Id))
        Return XDocument.Load(Archivo).Root
    End Function

    ''' <summary>The text of every page of a PDF, in order.</summary>
    Private Shared Function TextoPDF(Archivo As String) As String
        Dim R As New iTextSharp.text.pdf.PdfReader(Archivo)
        ' PdfReader numbers pages from 1; the text of each page is joined with no separator.
        Dim Texto As String = String.Concat(Enumerable.Range(1, R.NumberOfPages).Select(
            Function(i) iTextSharp.text.pdf.parser.PdfTextExtractor.GetTextFromPage(R, i, New iTextSharp.text.pdf.parser.SimpleTextExtractionStrategy())))
        R.Close()
        Return Texto
    End Function

    ''' <summary>A relation saved as frmFacturas_Relaciones.btAceptar saves one node and its invoice.</summary>
    Private Shared Sub Relacionar(Id As Integer, Tipo As String, UUID As String)
        ' The relation row is inserted first to get its Id; the detail then links it to the
        ' invoice whose UUID is given, which must already be stamped and stored.
        Dim IdRel As Integer = New N_Facturas_Relaciones().Insertar(New Facturas_Relaciones With {.Id_Factura = Id, .TipoRelacion = Tipo})
        Assert.True(New N_Facturas_Relaciones_Detalles().Insertar(New Facturas_Relaciones_Detalles With {.Id_Facturas_Relaciones = IdRel, .Id_Factura = New N_Facturas().Get_Id_Factura(UUID)}))
    End Sub

    <Fact>
    Public Sub Factura_ConDescuentoYRetenciones_SeTimbraConFolioXMLSellosYQR()
        Dim Id As Integer = NotaDeVenta(1, "PPD", "MXN", 1D, Linea(2, 1000D, 150D, True), Linea(3, 250D, 0D, False))
        Dim F As Factura = Timbrar(Id)
        ' Stamping turns the sales note into invoice A-1; afterwards both the next invoice and the
        ' next note are 2.
        Assert.Equal({"FACTURA", "A", "1", "2", "2"}, {F.Comprobante, F.Serie, F.Folio.ToString, New N_Folios().SiguienteFactura.ToString, New N_Folios().SiguienteNotaDeVenta.ToString})
        Dim C As XElement = Xml(F)
        ' SubTotal 2000 + 750 = 2750, taxes transferred 296 + 120 = 416, taxes withheld 197.33 +
        ' 185 = 382.33, Total 2750 - 150 + 416 - 382.33 = 2633.67.
        Assert.Equal({"2750", "150", "2633.67", "416", "382.33"}, {C.@SubTotal, C.@Descuento, C.@Total, C.<cfdi:Impuestos>.@TotalImpuestosTrasladados, C.<cfdi:Impuestos>.@TotalImpuestosRetenidos})
        Assert.Equal({F.SelloCFD, F.UUID, F.SelloSAT}, {C.@Sello, C...<tfd:TimbreFiscalDigital>.@UUID, C...<tfd:TimbreFiscalDigital>.@SelloSAT})
        ' The QR text ends with the total and the last eight characters of the CFD seal.
        Assert.EndsWith("&tt=2633.67&fe=" & Right(F.SelloCFD, 8), F.Cadena_Imagen_QR_Code)
        Assert.Equal({"IVA TRAS 416.00", "IVA RET 197.33", "ISR RET 185.00"},
                     New N_Fact_ResumenImpuestos().Get_Lista_ResumenImpuestos(Id).Select(Function(x) x.Impuesto & " " & x.Tras_Ret & " " & x.Total_Impuestos.ToString("0.00")).ToArray())
        ' The ledger lives in this test's folder, so it shows exactly one stamp used.
        Assert.Contains("Usados: 1", New DLL_Integradora().ConsultarSaldoTimbres())

        ' Its PDF, exported as frmEditarFactura.EnviarFactura exports it, carries the QR code's text.
        Dim Pdf = Path.Combine(Carpeta, "FacturaA1.PDF")
        ' With ExportarPDF set, ShowDialog writes the report to PathArchivoPDF; turning
        ' notifications off keeps any extra dialog from waiting for input.
        Using V As New frmVerFactura With {.Id_Factura = Id, .ExportarPDF = True, .MostrarNotificaciones = False, .PathArchivoPDF = Pdf}
            V.ShowDialog()
        End Using
        ' Whitespace is removed from the extracted text because the QR string can be broken across
        ' lines in the PDF.
        Assert.Contains(F.Cadena_Imagen_QR_Code, Text.RegularExpressions.Regex.Replace(TextoPDF(Pdf), "\s", ""))
    End Sub

    ''' <summary>A line without IVA transferred that withholds IVA and ISR writes each rate as it is.</summary>
    <Fact>
    Public Sub Factura_SinIVATrasladadoConAmbasRetenciones_LlevaSusTasas()
        Dim L As Facturas_Conceptos = Linea(1, 1000D, 0D, True)
        ' Without IVA transferred, the line total is 1000 - 106.67 - 12.5 = 880.83, and each
        ' withholding keeps its own rate.
        L.Traslada_IVA = False : L.Tasa_IVA_Trasladado = 0D : L.Base_IVA_Trasladado = 0D : L.IVA_Trasladado = 0D
        L.Tasa_ISR_Retenido = 0.0125D : L.ISR_Retenido = 12.5D : L.TotalFinal = 1000D - L.IVA_Retenido - L.ISR_Retenido
        Dim R = Xml(Timbrar(NotaDeVenta(1, "PUE", "MXN", 1D, L))).<cfdi:Conceptos>...<cfdi:Retencion>
        Assert.Equal({"0.106667", "0.012500"}, R.Select(Function(x) x.@TasaOCuota).ToArray())
    End Sub

    ''' <summary>frmEditarFactura's PDF button exports an unstamped sales note with the sales note's report.</summary>
    <Fact>
    Public Sub NotaDeVenta_SeExportaAPDFConSuReporte()
        Dim Id As Integer = NotaDeVenta(1, "PUE", "MXN", 1D, Linea(1, 100D, 0D, False))
        Using Dialogos As New Usuario, F As New frmEditarFactura With {.Id_Entidad = Id}
            F.Show()
            Dialogos.Pulsa(F.btPDF)
        End Using
        ' The file name uses series NV and folio 1 unpadded, while the report text pads the folio
        ' to eight digits.
        Assert.StartsWith("NOTA_DE_VENTA_NV00000001", TextoPDF(Path.Combine(Carpeta, "NOTA_DE_VENTA_NV1.PDF")))
    End Sub

    <Fact>
    Public Sub ImporteEnLetras_MilesMillonesYCentavos()
        ' Double spaces in the output are collapsed before comparing; the cents read as 50/100 and
        ' 67/100, and a whole amount omits the ", CON" part.
        Assert.Equal({"MIL QUINIENTOS PESOS, CON 50/100 M.N.", "UN MILLÓN QUINIENTOS PESOS M.N.", "DOS MIL SEISCIENTOS TREINTA Y TRES PESOS, CON 67/100 M.N."},
                     {"1500.5", "1000500", "2633.6700"}.Select(Function(Total) mod_General.EnLetras(Total).Replace("  ", " ")).ToArray())
    End Sub

    <Fact>
    Public Sub Motor_ClaveEquivocadaNoTimbraNiGastaFolio_YElQRSeDibujaAunVacio()
        Dim Dll As New DLL_Integradora, N As New N_Emisor, E As Emisor = N.Cargar()
        ' The demo key opens with 12345678a; any other password is reported as incorrecta.
        Assert.Equal("correcta", Dll.ProbarClavePrivada(E.Archivo_KEY, "12345678a"))
        Assert.Equal("incorrecta", Dll.ProbarClavePrivada(E.Archivo_KEY, "otra"))
        ' Saving the wrong password makes the next stamping attempt fail.
        E.Clave_Privada = "otra"
        N.Grabar(E)
        Dim Id As Integer = NotaDeVenta(1, "PUE", "MXN", 1D, Linea(1, 100D, 0D, False))
        Using Dialogos As New Usuario
            Assert.False(New DLL_Integradora().TimbrarFactura(Id))
            Assert.Contains(Dialogos.Mensajes, Function(m) m.Contains("contraseña"))
            ' An unstamped invoice has no QR text; its PDF still gets a (blank) image.
            For Each Cadena In {"https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx?id=X", ""}
                ' CrearCBB returns bitmap data (signature BM) both for a verification URL and for
                ' an empty string.
                Assert.Equal("BM", Text.Encoding.ASCII.GetString(Dll.CrearCBB(Cadena), 0, 2))
            Next
        End Using
        ' The failed stamp leaves the note unchanged: still a sales note, with an empty UUID, and
        ' the invoice folio was not consumed, so the next is still 1.
        Assert.Equal({"NOTA DE VENTA", "", "1"}, {New N_Facturas().Cargar(Id).Comprobante, New N_Facturas().Cargar(Id).UUID, New N_Folios().SiguienteFactura.ToString})
    End Sub

    <Fact>
    Public Sub NotaDeVenta_ConUnConceptoMasTrasGrabarla_DebeElTotalNuevo()
        ' btAgregar_a_Factura stores a line added to a saved note at once; the screen must then owe the new total, which Aceptar saves.
        Dim Id As Integer = NotaDeVenta(1, "PPD", "MXN", 1D, Linea(1, 100D, 0D, False))
        ' A second 100 line is stored directly, so the saved header still shows the one-line total
        ' of 116.
        Dim L As Facturas_Conceptos = Linea(1, 100D, 0D, False)
        L.Id_Factura = Id
        Call New N_Factura_Conceptos().Insertar(L)
        Using F As New frmEditarFactura With {.Id_Entidad = Id}
            F.Show()
            ' Two lines at 116 each give 232; PPD records nothing paid, so the whole 232 is owed.
            Assert.Equal({232D, 0D, 232D}, {CDec(F.txtTotal.Text), CDec(F.txtPagado.Text), CDec(F.txtSaldo.Text)})
        End Using
    End Sub

    <Fact>
    Public Sub FacturaGlobal_LlevaPeriodicidadMesesYAnio()
        Dim C As XElement = Xml(Timbrar(NotaDeVenta(3, "PUE", "MXN", 1D, Linea(4, 100D, 0D, False), Linea(1, 250D, 0D, False))))
        Dim G As XElement = C.<cfdi:InformacionGlobal>.Single()
        Assert.Equal({"04", Date.Now.Month.ToString("00"), Date.Now.Year.ToString}, {G.@Periodicidad, G.@Meses, G.Attribute("Año").Value})
        Assert.Equal({"XAXX010101000", "616", "S01", "754.00"}, {C.<cfdi:Receptor>.@Rfc, C.<cfdi:Receptor>.@RegimenFiscalReceptor, C.<cfdi:Receptor>.@UsoCFDI, C.@Total})
    End Sub

    <Fact>
    Public Sub Relaciones_SeVenEnSuPantallaYLleganAlXML()
        Dim A As Factura = Timbrar(NotaDeVenta(1, "PPD", "MXN", 1D, Linea(1, 100D, 0D, False)))
        Dim IdB As Integer = NotaDeVenta(1, "PPD", "MXN", 1D, Linea(1, 100D, 0D, False))
        Relacionar(IdB, "04", A.UUID)
        Using F As New frmFacturas_Relaciones With {.Id_Factura = IdB}
            F.Show()
            ' The root node's text begins with the relation type followed by " - ", and its child
            ' node's Tag holds the related UUID.
            Assert.StartsWith("04 - ", F.TreeView1.Nodes(0).Text)
            Assert.Equal(A.UUID, F.TreeView1.Nodes(0).Nodes(0).Tag)
        End Using
        Dim R As XElement = Xml(Timbrar(IdB)).<cfdi:CfdiRelacionados>.Single()
        Assert.Equal({"04", A.UUID}, {R.@TipoRelacion, R.<cfdi:CfdiRelacionado>.@UUID})
    End Sub

    ''' <summary>As frmCancelarFactura.btAceptar: the INI for the motive, the call, then the invoice marked CANCELADO.</summary>
    Private Function Cancelar(F As Factura, Motivo As String, Sustituto As String) As Boolean
        ' The INI file is rewritten under the same name on each call.
        Dim Dll As New DLL_Integradora, Ini As String = Path.Combine(Carpeta, "CancelarFactura.ini")
        Dll.Grabar_Archivo_Ini(Dll.Armar_String_ArchivoIni_Cancelacion(F.UUID, Motivo, Sustituto), Ini)
        If Not Dll.CancelarFactura(Ini) Then Return False
        Dim N As New N_Facturas, X As Factura = N.Cargar(F.Id)
        X.Status = "CANCELADO"
        Return N.Actualizar(X, False)
    End Function

    <Fact>
    Public Sub Cancelacion_PorCadaMotivo_ConEstadoSATyAcuse()
        Dim A As Factura = Timbrar(NotaDeVenta(1, "PPD", "MXN", 1D, Linea(10, 100D, 0D, False)))
        Dim IdB As Integer = NotaDeVenta(1, "PPD", "MXN", 1D, Linea(10, 100D, 0D, False))
        Relacionar(IdB, "04", A.UUID) ' B substitutes A
        Dim B As Factura = Timbrar(IdB)
        ' Three more stamped invoices, the last for client 3, are cancelled below with motives 02,
        ' 03 and 04.
        Dim Otras = {Timbrar(NotaDeVenta(1, "PUE", "MXN", 1D, Linea(1, 100D, 0D, False))), Timbrar(NotaDeVenta(1, "PUE", "MXN", 1D, Linea(1, 100D, 0D, False))),
                     Timbrar(NotaDeVenta(3, "PUE", "MXN", 1D, Linea(1, 100D, 0D, False)))}

        ' The port comes from the same setting that WebServiceSAT reads, so its queries reach the
        ' local service started here.
        Dim Puerto = New Uri(ConfigurationManager.AppSettings("ConsultaCFDI_URL")).Port
        Dim Exe = Path.Combine(Path.GetDirectoryName(New Uri(GetType(FacturasTests).Assembly.CodeBase).LocalPath), "SatService.exe")
        Dim Servicio = Process.Start(New ProcessStartInfo("mono", """" & Exe & """ --ledger """ & Path.Combine(Carpeta, "ledger.txt") & """ --port " & Puerto) With {
                                         .UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            Servicio.StandardOutput.ReadLine() ' its start line: listening from then on
            ' As frmCancelarFactura.btVerificarWS_SAT asks.
            Dim Estado = Function(F As Factura) New WebServiceSAT().ValidaCFDI("EKU9003173C9", "EMP010101AB1", Math.Round(F.Total, 2).ToString, F.UUID)
            ' Before cancellation A is valid and cancellable, even though B names it as
            ' substituted.
            Assert.StartsWith("Vigente;;Cancelable", Estado(A)) ' its substitute does not hold it
            Using Dialogos As New Usuario
                ' Motive 01 fails without a substitute UUID and succeeds with B's; a second
                ' cancellation of A then fails under any motive.
                Assert.False(Cancelar(A, "01", "")) ' 01 needs the substitute's folio
                Assert.True(Cancelar(A, "01", B.UUID))
                Assert.False(Cancelar(A, "02", "")) ' only once
                For i = 0 To 2
                    ' i = 0, 1 and 2 give motives 02, 03 and 04.
                    Assert.True(Cancelar(Otras(i), "0" & (i + 2), ""))
                Next
                ' Retrieving the acknowledgement writes Acuse_de_Cancelacion_ plus the UUID into
                ' the test folder, where it is read back below.
                Assert.True(New DLL_Integradora().ECODEX_RecuperarAcuseCancelacion("EKU9003173C9", A.UUID))
            End Using
            Assert.StartsWith("Cancelado;", Estado(A))
            Assert.Contains(A.UUID, File.ReadAllText(Path.Combine(Carpeta, "Acuse_de_Cancelacion_" & A.UUID & ".XML")))
            Assert.Equal("CANCELADO", New N_Facturas().Cargar(A.Id).Status)
        Finally
            If Not Servicio.HasExited Then Servicio.Kill()
            Servicio.WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub Saldo_EnDolares_SigueAPagosYNotasDeCreditoTimbrados()
        ' 10 × 100 = 1000 plus 16% IVA = 1160 USD, at a rate of 17.5.
        Dim Id As Integer = Timbrar(NotaDeVenta(1, "PPD", "USD", 17.5D, Linea(10, 100D, 0D, False))).Id ' 1160 USD
        ' A stamped credit note of 116 USD and a stamped payment of 500 USD, as their forms keep them.
        Call New N_NotasDeCredito().Insertar(New NotaDeCredito With {.Id_Factura = Id, .Status = "TIMBRADO", .Total = 116D, .Moneda = "USD", .Cotizacion = 17.5D})
        Call New N_ComplementosPagos().Insertar(New Complemento_Pago With {.Id_Cliente = 1, .Status = "TIMBRADO", .Moneda = "USD", .TipoDeCambio = 17.5D, .Monto = 500D})
        Call New N_ComplementoPago_Detalles().Insertar(New ComplementoPago_Detalles With {.Id_ComplementoPago = New N_ComplementosPagos().Get_UltimoId, .Id_Factura = Id,
            .UUID = "", .Serie = "A", .Moneda = "USD", .Cot = 17.5D, .ImporteCobrado = 500D})
        ' All documents are in USD at the same rate, so Pagado = 116 + 500 = 616 and Saldo = 1160
        ' - 616 = 544.
        Assert.True(New N_GestionSaldosCFDI().ActualizarSaldoFactura(Id))
        Dim F As Factura = New N_Facturas().Cargar(Id)
        Assert.Equal({616D, 544D}, {F.Pagado, F.Saldo})
    End Sub

End Class
