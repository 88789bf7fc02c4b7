Imports System.Reflection
Imports Negocio
Imports PdfSharpCore.Drawing

''' <summary>
''' The set-up and catalogue jobs through the classes their screens call, and the
''' rules they rest on: RFC validation, unique codes, the default currency and PPD payment form
''' flags, folio numbering. The D_ level of each catalogue is in CatalogosTests.
''' </summary>
Public Class SetUpYCatalogosTests

    Private Shared ReadOnly Carpeta As String = AppDomain.CurrentDomain.BaseDirectory
    Private Shared ReadOnly Cer As String = Path.Combine(Carpeta, "CSD_Escuela_Kemper_Urgate_EKU9003173C9.cer")
    Private Shared ReadOnly Plantilla As String = Path.Combine(Carpeta, "RentarexCBB_CFDI4_Template.mdb")

    Public Sub New()
        BaseDeDatos.Nueva()
    End Sub

    ''' <summary>The buttons of the emitter screen's Datos de Timbrado tab.</summary>
    <Fact>
    Public Sub Emisor_ClavePrivadaMotorTimbresYNumeroDeCertificado()
        Dim Motor As New DLL_Integradora
        Dim Key = Path.ChangeExtension(Cer, ".key")
        Assert.Equal("correcta", Motor.ProbarClavePrivada(Key, "12345678a"))
        Assert.Equal("incorrecta", Motor.ProbarClavePrivada(Key, "12345678b"))
        Assert.StartsWith("CFDLib", Motor.VersionEngineDeTimbrado())
        Dim E = New N_Emisor().Cargar()
        E.Path_Comprobantes_Timbrados = Path.GetTempPath().TrimEnd("/"c)
        Assert.True(New N_Emisor().Grabar(E))
        Assert.Matches("Disponibles: \d+", Motor.ConsultarSaldoTimbres())
        ' Serial 0x3330303031... (ASCII digits, as SAT issues them) gives the certificate number.
        Assert.Equal("30001000000500003416", mod_General.Get_Certificado_SerialNumer(Cer))
        Using Dialogos As New Usuario, F As New frmCRUD_Emisor   ' its Vencimiento button, on the key chosen by mistake
            F.Show()
            F.txtArchivo_CER.Text = Key
            Dialogos.Pulsa(F.btvencimientoCER)
            Assert.Equal({"Erro al leer el archivo " & Key}, Dialogos.Mensajes)
        End Using
    End Sub

    ''' <summary>frmActivacion stores the text as typed, then N_ReiniciarBD clears the demo data.</summary>
    <Fact>
    Public Sub Activacion_GuardaElTextoYBorraLoDeDemostracion()
        Dim N As New N_Config
        Dim C = N.Cargar()
        C.Modo = "TEXTO-DE-LICENCIA"
        Assert.True(N.Actualizar(C))
        Assert.True(New N_Folios().ActualizarFolioFactura())
        Assert.True(New N_ReiniciarBD().ReiniciarBD_Post_Activacion())
        Assert.Equal("TEXTO-DE-LICENCIA", N.Cargar().Modo)
        Assert.Equal({"XAXX010101000"}, New N_Clientes().ListadoReducido().Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("RFC"))).ToArray())
        Assert.Equal(1, New N_Folios().SiguienteFactura())
    End Sub

    <Fact>
    Public Sub Folios_CadaSerieLlevaSuNumero()
        Dim F As New N_Folios
        Assert.True(F.ActualizarFolioNotaDeVenta())
        Assert.True(F.ActualizarFolioNotadeCredito())
        Assert.True(F.ActualizarFolioNotadeCredito())
        Assert.Equal({2, 1, 3, 1}, {F.SiguienteNotaDeVenta(), F.SiguienteFactura(), F.SiguienteNotadeCredito(), F.SiguienteComplementoDePago()})
        Assert.Equal({"NV", "NC", "P"}, {F.Get_Serie_NotasDeVentas(), F.Get_Serie_NotasDeCredito(), F.Get_Serie_ComplementoPago()})
    End Sub

    ''' <summary>
    ''' frmBaseDatos rewrites the list with WriteLine (a bare LF on Linux) and frmNuevaBD appends a
    ''' path and a blank line; the list skips blank lines and a single entry opens at start.
    ''' </summary>
    <Fact>
    Public Sub BasesDeDatos_ListaDelArchivoDeConfiguracion()
        Dim Anterior = gArchivoIni
        gArchivoIni = Path.GetTempFileName()
        Try
            File.WriteAllText(gArchivoIni, Plantilla & vbLf)
            Dim Conexion As String = Nothing
            ' A path it cannot open shows a message box, so on a thread of its own.
            EnVentana(Sub() Conexion = New Archivo_Rentarex_Ini().StringDeConexion)
            Assert.Equal("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & Path.GetDirectoryName(Plantilla) & "\RentarexCBB_CFDI4_Template.mdb""",
                         Conexion)
            File.AppendAllText(gArchivoIni, "/datos/otro.mdb" & vbNewLine & Environment.NewLine)
            Assert.Equal({Plantilla, "/datos/otro.mdb"}, mod_General.Obtener_ListaDeBasesDeDatos().ToArray())
        Finally
            File.Delete(gArchivoIni)
            gArchivoIni = Anterior
        End Try
    End Sub

    ''' <summary>
    ''' frmBaseDatos refuses to remove the database in use and removes another, also one that Mono's
    ''' file dialog listed with forward slashes.
    ''' </summary>
    <Fact>
    Public Sub BasesDeDatos_QuitarUnaDeLaLista()
        Dim Anterior = {gArchivoIni, gStringConexion}
        Dim EnUso = Path.GetDirectoryName(Plantilla) & "\RentarexCBB_CFDI4_Template.mdb"
        gArchivoIni = Path.GetTempFileName()
        gStringConexion = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & EnUso & """"
        File.WriteAllLines(gArchivoIni, {EnUso, "/datos/emisor2/otra.mdb"})
        Try
            EnVentana(Sub()
                          Dim frm As New frmBaseDatos
                          frm.Show()
                          For Each i In {0, 1}
                              frm.ListView1.SelectedItems.Clear()
                              frm.ListView1.Items(i).Selected = True
                              frm.btBorrarBD.PerformClick()
                          Next
                          frm.Dispose()
                      End Sub, AddressOf AceptarMensajes)
            Assert.Equal({EnUso}, File.ReadAllLines(gArchivoIni))
        Finally
            File.Delete(gArchivoIni)
            gArchivoIni = Anterior(0)
            gStringConexion = Anterior(1)
        End Try
    End Sub

    ''' <summary>frmExportarConceptos reads the articles of an older database file.</summary>
    <Fact>
    Public Sub ExportarConceptos_LeeLosArticulosDeUnaBaseAnterior()
        Dim Vieja = Path.Combine(Path.GetTempPath(), "anterior_" & Guid.NewGuid().ToString("N") & ".mdb")
        Dim Sql = "CREATE TABLE Articulos (Codigo TEXT, Articulo TEXT, ClaveProdServ TEXT, ClaveUnidad TEXT, Unidad TEXT, Precio CURRENCY);" &
                  " INSERT INTO Articulos VALUES ('B2', 'Renta', '80131500', 'E48', 'Servicio', 1000), ('A1', 'Tornillo', '31161500', 'H87', 'Pieza', 2.5);"
        Process.Start(New ProcessStartInfo("sqlite3", """" & Vieja & """ """ & Sql & """") With {.UseShellExecute = False}).WaitForExit()
        Try
            Dim N As New N_Conexion_CuentasClaras
            Dim Articulos As DataTable = N.Get_DT_Articulos(Vieja)
            Assert.Equal({"A1", "B2"}, Articulos.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Codigo"))).ToArray())
            Assert.Equal(2.5D, CDec(Articulos.Rows(0)("Precio")))
            Assert.Null(N.Get_DT_Articulos(Plantilla))
        Finally
            File.Delete(Vieja)
        End Try
    End Sub

    ''' <summary>The edit screens refuse a code in use by another row, and accept the row's own.</summary>
    <Fact>
    Public Sub CodigosUnicos_ElPropioRegistroNoCuenta()
        Assert.True(New N_Clientes().ExisteCodigo("C001"))
        Assert.False(New N_Clientes().ExisteCodigo("C001", 1))
        Assert.False(New N_Clientes().ExisteCodigo("C999"))
        Dim Serv01 As Integer = New N_Conceptos().Buscar("SERV01").Rows(0)("Id")
        Assert.True(New N_Conceptos().ExisteCodigo("SERV01"))
        Assert.False(New N_Conceptos().ExisteCodigo("SERV01", Serv01))
        Assert.True(New N_Usuarios().ExisteUsuario("admin"))
        Assert.False(New N_Usuarios().ExisteUsuario("admin", 1))
        Assert.True(New N_Claves_Unidades_Medidas().ExisteCodigo("H87"))
        Assert.True(New N_Claves_Productos_Servicios().ExisteCodigo("01010101"))
    End Sub

    <Fact>
    Public Sub ValidarRFC_PersonaMoralYFisica()
        For Each Bueno In {"EKU9003173C9", "PEGJ800101AB3", "XAXX010101000", "ÑAB-800101-AB1", "A&B 800101 AB1"}
            Assert.True(mod_General.ValidarRFC(Bueno), Bueno)
        Next
        For Each Malo In {"", "eku9003173c9", "EKU9003173C", "PEGJ800101AB34", "EK19003173C9", "EKU90O3173C9", "EKU901317AB1", "EKU900132AB1",
                          "PEG1800101AB3", "PEGJ8001O1AB3", "PEGJ801301AB3", "PEGJ800132AB3", "PEGJ800101AB!"}
            Assert.False(mod_General.ValidarRFC(Malo), Malo)
        Next
    End Sub

    ''' <summary>A new or edited row marked as the default takes the mark from the one that had it.</summary>
    <Fact>
    Public Sub Predeterminados_FormaDePagoParaPPDYMoneda()
        Dim F As New N_FormasDePago
        Assert.True(F.Insertar(New Entidades.FormasDePago With {.Codigo = "98", .FormaDePago = "Forma de prueba", .Para_PPD = True}))
        Assert.Equal("98", F.Cargar(F.Id_FormaPago_Para_PPD()).Codigo)
        Assert.False(F.CargarPorCodigo("99").Para_PPD)
        Dim M As New N_Monedas
        Dim USD = M.CargarxCodigo("USD")
        USD.PorDefecto = True
        Assert.True(M.Actualizar(USD))
        Assert.Equal(USD.Id, M.Get_Id_Moneda_Default())
        Assert.False(M.CargarxCodigo("MXN").PorDefecto)
    End Sub

    ''' <summary>The currency's edit window refuses decimals that are no number and saves the rate back with all its decimals.</summary>
    <Fact>
    Public Sub Moneda_LaVentanaDeEdicionConservaLaCotizacion()
        Dim M As New N_Monedas, USD = M.CargarxCodigo("USD")
        USD.Cotizacion = 17.1234D
        Assert.True(M.Actualizar(USD))
        Using Dialogos As New Usuario, F As New frmEditarMoneda With {.Id_Entidad = USD.Id}
            F.Show()
            F.txtDecimales.Text = "dos"
            Dialogos.Pulsa(F.btAceptar)
            Assert.Equal({"La cotización y los decimales deben ser números."}, Dialogos.Mensajes)
            F.txtDecimales.Text = "2"
            Dialogos.Pulsa(F.btAceptar)
        End Using
        Assert.Equal(17.1234D, M.CargarxCodigo("USD").Cotizacion)
    End Sub

    ''' <summary>The month catalogue's edit window saves through its Aceptar button.</summary>
    <Fact>
    Public Sub Meses_LaVentanaDeEdicionGuarda()
        EnVentana(Sub()
                      Dim frm As New frmEditarMeses
                      frm.Show()
                      frm.txtCodigo.Text = "19"
                      frm.txtDescripcion.Text = "Mes de prueba"
                      frm.btAceptar.PerformClick()
                      Assert.True(frm.IsDisposed)
                  End Sub, AddressOf AceptarMensajes)
        Assert.Equal("19", Assert.Single(New N_Meses().Buscar("Mes de prueba").Rows.Cast(Of DataRow)())("Codigo"))
    End Sub

    ''' <summary>
    ''' The concept's edit window keeps the rates the concept was saved with, also beside a
    ''' retention, and saves them back unchanged.
    ''' </summary>
    <Fact>
    Public Sub Concepto_LaVentanaDeEdicionConservaSusTasas()
        Dim N As New N_Conceptos
        Assert.True(N.Insertar(New Entidades.Conceptos With {.Codigo = "PRU08", .NoIdentificacion = "", .ClaveProdServ = "01010101", .ClaveUnidad = "H87",
            .Unidad = "Pieza", .Concepto = "Concepto al 8%", .CuentaPredial = "", .ObjetoImp = "02", .PrecioSinImpuestos = 100D, .Traslada_IVA = True,
            .TasaOCUota_TrasladoIVA = 0.08D, .Retiene_IVA = True, .TasaOCUota_RetensionIVA = 0.04D, .PrecioUnitarioDeVenta = 104D}))
        EnVentana(Sub()
                      Dim frm As New frmEditarConcepto With {.Id_Entidad = N.CargarPorcodigo("PRU08").Id}
                      frm.Show()
                      frm.btAceptar.PerformClick()
                  End Sub, AddressOf AceptarMensajes)
        Dim C As Entidades.Conceptos = N.CargarPorcodigo("PRU08")
        Assert.Equal({0.08D, 0.04D}, {C.TasaOCUota_TrasladoIVA, C.TasaOCUota_RetensionIVA})
    End Sub

    ''' <summary>
    ''' frmEditarCliente's Leer Constancia de SAT: a tax-status PDF chosen in its file dialog fills
    ''' RFC, name, postal code and address.
    ''' </summary>
    <Fact>
    Public Sub Cliente_LeeLaConstanciaDeSituacionFiscal()
        Dim Pdf = Path.Combine(Path.GetTempPath(), "constancia_" & Guid.NewGuid().ToString("N") & ".pdf")
        Dim Doc As New PdfSharpCore.Pdf.PdfDocument
        Dim G = XGraphics.FromPdfPage(Doc.AddPage())
        Dim Letra As New XFont("DejaVu Sans", 9, XFontStyle.Regular, New XPdfFontOptions(PdfSharpCore.Pdf.PdfFontEncoding.Unicode))
        Dim Lineas = {"CÉDULA DE IDENTIFICACIÓN FISCAL", "PEGJ800101AB3", "Registro Federal de Contribuyentes", "JUAN PEREZ GARCIA",
                      "Nombre, denominación o razón social", "idCIF: 12345678901", "Código Postal:64000", "Tipo de Vialidad: CALLE",
                      "Nombre de Vialidad: REFORMA", "Número Exterior: 10", "Número Interior:", "Nombre de la Colonia: CENTRO",
                      "Nombre de la Localidad: MONTERREY", "Nombre del Municipio o Demarcación Territorial: MONTERREY",
                      "Nombre de la Entidad Federativa: NUEVO LEON", "Entre Calle: JUAREZ"}
        For i = 0 To Lineas.Length - 1
            G.DrawString(Lineas(i), Letra, XBrushes.Black, 40, 40 + 14 * i)
        Next
        Doc.Save(Pdf)

        Dim frm As frmEditarCliente = Nothing, Leido As String() = Nothing, Elegido As Boolean
        ' The user's part in Mono's file dialog: the file name typed, then Open.
        Dim Campo = Function(Nombre As String) GetType(FileDialog).GetField(Nombre, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm.OpenFileDialog1)
        Try
            EnVentana(Sub()
                          frm = New frmEditarCliente
                          frm.Show()
                          frm.tbLeetConstanciaSAT.PerformClick()
                          Leido = {frm.txtRFC.Text, frm.txtNombre.Text, frm.txtCP_DomicilioFiscalReceptor.Text, frm.txtDomicilioFiscalReceptor.Text}
                          frm.Dispose()
                      End Sub,
                      Sub()
                          Dim Ventana As Form = If(frm Is Nothing, Nothing, Campo("form"))
                          If Elegido OrElse Ventana Is Nothing OrElse Not Ventana.Visible Then Exit Sub
                          Elegido = True
                          Ventana.Invoke(Sub()
                                             CType(Campo("fileNameComboBox"), ComboBox).Text = Pdf
                                             CType(Campo("openSaveButton"), Button).PerformClick()
                                         End Sub)
                      End Sub)
            Assert.Equal({"PEGJ800101AB3", "JUAN PEREZ GARCIA", "64000", "REFORMA N° 10 MONTERREY - NUEVO LEON"}, Leido)
        Finally
            File.Delete(Pdf)
        End Try
    End Sub

    ''' <summary>
    ''' Runs Accion on a thread of its own, as a screen with message boxes and dialogs needs, while
    ''' Responder answers them from this thread; an error in Accion fails the test here.
    ''' </summary>
    Private Shared Sub EnVentana(Accion As Action, Optional Responder As Action = Nothing)
        Dim Fallo As Exception = Nothing
        Dim Hilo As New Threading.Thread(Sub()
                                             Try
                                                 Accion()
                                             Catch ex As Exception
                                                 Fallo = ex
                                             End Try
                                         End Sub) With {.IsBackground = True}
        Hilo.SetApartmentState(Threading.ApartmentState.STA)
        Hilo.Start()
        Dim Limite = Date.Now.AddSeconds(60)
        Do Until Hilo.Join(200)
            Assert.True(Date.Now < Limite, "the screen did not finish: it waits on a message box or dialog")
            If Responder IsNot Nothing Then Responder()
        Loop
        If Fallo IsNot Nothing Then Throw New Exception(Fallo.Message, Fallo)
    End Sub

    ''' <summary>Answers the message boxes open (Mono shows them as forms) with their first button, OK or Yes.</summary>
    Private Shared Sub AceptarMensajes()
        Dim Abiertas As List(Of Form)
        Try
            Abiertas = Application.OpenForms.Cast(Of Form)().ToList()
        Catch ex As InvalidOperationException
            Exit Sub ' the other thread opened or closed one meanwhile
        End Try
        For Each f In Abiertas.Where(Function(v) v.GetType().Name = "MessageBoxForm" AndAlso v.IsHandleCreated)
            f.BeginInvoke(Sub() f.Controls.OfType(Of Button)().OrderBy(Function(b) b.Left).First().PerformClick())
        Next
    End Sub

End Class
