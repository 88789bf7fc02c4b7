' Shows one invoice as a local report, or writes it straight to a PDF file, using data loaded by
' Id_Factura. On Load the form turns off export when no path is given and calls Cargar. Cargar
' loads the invoice and builds a summary row through Get_Detallitos_Factura, which in turn calls
' GetRelacionados. It then lists the invoice lines, names the report with GetNombreArchivo and
' binds three data sources. Finally it either displays the report or renders the PDF and disposes
' the form. The public properties must be set before the form loads.
Imports System.ComponentModel
Imports System.IO
'Librerias de los reportes
Imports Microsoft.Reporting.WinForms

Public Class frmVerFactura
    ''' <summary>
    ''' When true, Cargar renders a PDF to PathArchivoPDF instead of showing the report, and the
    ''' form then closes itself.
    ''' </summary>
    Public Property ExportarPDF As Boolean
    Public Property PathArchivoPDF As String
    ''' <summary>
    ''' Only gates the success message after a PDF is written; error messages are shown either way.
    ''' </summary>
    Public Property MostrarNotificaciones As Boolean
    ''' <summary>
    ''' Read by every loader in the form, so it must be set before Load runs.
    ''' </summary>
    Public Property Id_Factura As Integer

    Private Sub frmVerFactura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ReportViewerFactura.RefreshReport()

        ' A path made only of spaces counts as blank, so the form falls back to showing the report
        ' on screen instead of exporting.
        If ExportarPDF And Trim(PathArchivoPDF) = "" Then ExportarPDF = False

        Call Cargar()
    End Sub

    ''' <summary>
    ''' Builds one text line per related invoice, grouped under each relation and prefixed with the
    ''' relation type's code and description; returns an empty string when the invoice has no
    ''' relations.
    ''' </summary>
    Private Function GetRelacionados() As String
        Dim _N_Fac_Relaciones As New Negocio.N_Facturas_Relaciones
        Dim _N_Facturas As New Negocio.N_Facturas
        Dim _N_TipoRelacion As New Negocio.N_Tipo_Relacion
        Dim Info As String
        Dim Encabezado As String = ""
        Dim dtRelaciones As DataTable = _N_Fac_Relaciones.Get_ListaDeRelacionesDeFactura(Id_Factura)
        For Each rw As DataRow In dtRelaciones.Rows
            Dim _TipoRelacion As Entidades.Tipo_Relacion = _N_TipoRelacion.CargarPorCodigo(CStr(rw("TipoRelacion")))

            ' The relation row's Id gives the ids of the related invoices, and each one is loaded
            ' in full to describe it.
            Dim dtCfdiRelacionados As DataTable = _N_Fac_Relaciones.Lista_Ids_FacturasRelacionadas(CInt(rw("Id")))
            For Each rw2 As DataRow In dtCfdiRelacionados.Rows
                Dim _Factura As Entidades.Factura = _N_Facturas.Cargar(CInt(rw2("Id_Factura")))
                Info = "Factura " + _Factura.Serie + _Factura.Folio.ToString + ", Total:" + _Factura.Total.ToString("c") + ", Timbrado el:" + _Factura.FechaTimbrado + ", MetPago:" + _
                    _Factura.MetodoPago + ", FormPago:" + _Factura.FormaPago + ", Status:" + _Factura.Status.ToUpper

                ' Every line, including the last, ends with vbNewLine, so a non-empty result ends
                ' in a line break.
                Encabezado = Encabezado + "Con relación " + _TipoRelacion.Codigo + ", " + _TipoRelacion.Relacion.ToUpper + " con comprobante " + Info + vbNewLine
            Next
        Next

        Return Encabezado
    End Function
    ''' <summary>
    ''' Collects issuer, client, both tax regimes, payment form and method, amount in words, logo
    ''' and QR into the single clsRPT_Factura row bound as DataSet3.
    ''' </summary>
    Private Function Get_Detallitos_Factura() As clsRPT_Factura
        Dim _Datos As New clsRPT_Factura
        Dim _N_Emisor As New Negocio.N_Emisor
        Dim _N_Facturas As New Negocio.N_Facturas
        Dim _N_Clientes As New Negocio.N_Clientes
        Dim _N_RegimenFiscal As New Negocio.N_RegimenFiscal
        Dim _N_FormasPago As New Negocio.N_FormasDePago
        Dim _N_MetodoPago As New Negocio.N_Metodos_de_Pago

        Dim _Factura As Entidades.Factura = _N_Facturas.Cargar(Id_Factura)
        Dim _Emisor As Entidades.Emisor = _N_Emisor.Cargar
        Dim _Cliente As Entidades.Clientes = _N_Clientes.Cargar(_Factura.Id_Cliente)
        Dim _RFiscalRF As Entidades.Regimen_Fiscal = _N_RegimenFiscal.Cargar(_Cliente.Id_RegimenFiscal)
        Dim _RFiscalEM As Entidades.Regimen_Fiscal = _N_RegimenFiscal.Cargar(_Emisor.Id_RegimenFiscal)
        Dim _FormaDePago As Entidades.FormasDePago = _N_FormasPago.CargarPorCodigo(_Factura.FormaPago)
        Dim _MetodoDePago As Entidades.MetodosDePagos = _N_MetodoPago.CargarPorCodigo(_Factura.MetodoPago)
        Dim TotalEnLetras As String = EnLetras(CStr(_Factura.Total))

        ' An exchange rate other than 1 means a non-peso invoice. The amount in words is then
        ' lowercased behind an uppercase "EN name (code)" prefix, so the lowercase peso
        ' replacements hit its body. After uppercasing, any remaining "M.N." becomes the currency
        ' code.
        If _Factura.Cotizacion <> 1 Then
            Dim _N_Monedas As New Negocio.N_Monedas
            Dim _Moneda As Entidades.Moneda = _N_Monedas.CargarxCodigo(_Factura.Moneda)

            TotalEnLetras = "EN " + _Moneda.Moneda.ToUpper + " (" + _Moneda.Codigo.ToUpper + ") " + TotalEnLetras.ToLower
            TotalEnLetras = Replace(TotalEnLetras, "pesos m.n", "")
            TotalEnLetras = Replace(TotalEnLetras, "PESOS M.N.", "")
            TotalEnLetras = Replace(TotalEnLetras, "PESOS", "")
            TotalEnLetras = Replace(TotalEnLetras, "pesos", "")
            TotalEnLetras = Trim(TotalEnLetras).ToUpper
            TotalEnLetras = Replace(TotalEnLetras, "M.N.", _Moneda.Codigo)

            ' The double-space case is replaced first, so the single-space pass only sees what
            ' remains before each comma.
            TotalEnLetras = Replace(TotalEnLetras, "  ,", ",")
            TotalEnLetras = Replace(TotalEnLetras, " ,", ",")
        End If

        ' The logo stays Nothing when the configured file does not exist, and the report then gets
        ' no image.
        Dim byteArrLogo() As Byte = Nothing
        If IO.File.Exists(_Emisor.Logo) Then
            Dim fs As New FileStream(_Emisor.Logo, FileMode.Open, FileAccess.Read)
            Dim arrImagen(CInt(fs.Length) - 1) As Byte
            fs.Read(arrImagen, 0, CInt(fs.Length))
            fs.Close()
            fs = Nothing

            byteArrLogo = arrImagen
        End If

        Dim _ClsDLL As New Negocio.DLL_Integradora
        ' The QR image bytes are produced from the invoice's stored QR text.
        Dim byteArrQR() As Byte = _ClsDLL.CrearCBB(_Factura.Cadena_Imagen_QR_Code)

        With _Datos
            .EmisorNombre = _Emisor.Nombre.ToUpper
            .EmisorDomicilio = "DOMICILIO: " + _Emisor.DomicilioFiscal.ToUpper + " CP " + _Emisor.CP + " " + _Emisor.Pais.ToUpper
            .EmisorDatosFiscales = "RFC: " + _Emisor.RFC + " REGIMEN FISCAL: " + _RFiscalEM.Codigo + " - " + _RFiscalEM.Regimen.ToUpper

            .ReceptorNombre = _Cliente.Nombre.ToUpper
            .ReceptorDomicilio = "DOMICILIO: " + _Cliente.DomicilioFiscalReceptor.ToUpper + " CP: " + _Cliente.CP_DomicilioFiscalReceptor.ToUpper
            .ReceptorDatosFiscales = "RFC: " + _Cliente.RFC + " REGIMEN FISCAL: " + _RFiscalRF.Codigo + " - " + _RFiscalRF.Regimen.ToUpper

            ' The folio is zero-padded to eight digits: serie "A" with folio 123 gives "Serie y
            ' Folio: A - 00000123"; with an empty serie it gives "Folio: 00000123".
            If _Factura.Serie <> "" Then
                .Folio = "Serie y Folio: " + _Factura.Serie + " - " + String.Format("{0:00000000}", Int(_Factura.Folio))
            Else
                .Folio = "Folio: " + String.Format("{0:00000000}", Int(_Factura.Folio))
            End If

            .FormaDePago = "Forma de Pago: " + _FormaDePago.Codigo + " - " + _FormaDePago.FormaDePago
            .MetodoDePago = "Método de Pago: " + _MetodoDePago.Codigo + " - " + _MetodoDePago.Metodo
            .LugarDeExpedicion = "CP: " + _Emisor.CP

            .TotalEnLetras = TotalEnLetras
            .byteArrLogo = byteArrLogo
            .byteArrQR = byteArrQR
            .CFDI_Relacionados = GetRelacionados()

            .LeyendaCFDI = "Este documento es la representación impresa  de un CFDI Ver. 4.0 - TIPO I - Timbrado el " + _Factura.FechaTimbrado + " - RFC Prov. de Cert " + _Factura.RFCProvCertif + " - Uso de CFDI " + _
                _Factura.Uso_Del_CFDI + " - Lugar de Expedición CP " + _Emisor.CP

            ' The four conditions cover every combination of empty or filled phone and email, so
            ' exactly one assignment applies.
            If _Emisor.Telefonos = "" And _Emisor.Email = "" Then .Contacto = ""
            If _Emisor.Telefonos = "" And _Emisor.Email <> "" Then .Contacto = "Email: " + _Emisor.Email
            If _Emisor.Telefonos <> "" And _Emisor.Email = "" Then .Contacto = "Teléfono: " + _Emisor.Telefonos
            If _Emisor.Telefonos <> "" And _Emisor.Email <> "" Then .Contacto = "Teléfono: " + _Emisor.Telefonos + " Email: " + _Emisor.Email

            ' The rate is formatted with the current culture's currency format, like the total in
            ' GetRelacionados.
            .Moneda = "Moneda: " + _Factura.Moneda + ", Cotización: " + _Factura.Cotizacion.ToString("c")

            .NombreComercial = _Emisor.Nombre_Comercial
            .Slogan = _Emisor.Leyenda_Comercial
        End With

        Return _Datos
    End Function

    ''' <summary>
    ''' Builds "FACTURA_" plus serie plus the eight-digit folio. For example, serie "B" with folio
    ''' 45 gives FACTURA_B00000045, and a status exactly "CANCELADO" adds "_CANCELADA".
    ''' </summary>
    Private Function GetNombreArchivo() As String
        Dim _N_Facturas As New Negocio.N_Facturas
        Dim _Factura As Entidades.Factura = _N_Facturas.Cargar(Id_Factura)
        Dim Nom_Archivo As String

        Nom_Archivo = "FACTURA_" + _Factura.Serie + String.Format("{0:00000000}", Int(_Factura.Folio))
        If _Factura.Status = "CANCELADO" Then Nom_Archivo = Nom_Archivo + "_CANCELADA"

        Return Nom_Archivo
    End Function
    ''' <summary>
    ''' Loads everything the report needs before touching the viewer. This matters because
    ''' Get_Detallitos_Factura and GetNombreArchivo each reload the same invoice by Id_Factura.
    ''' </summary>
    Private Sub Cargar()
        Cursor.Current = Cursors.WaitCursor
        Dim _Factura As Entidades.Factura
        Dim _N_Facturas As New Negocio.N_Facturas

        _Factura = _N_Facturas.Cargar(Id_Factura)

        ' The invoice and the summary row are wrapped in one-element arrays so each can be bound
        ' as a one-row collection data source.
        Dim DtsFactura(0) As Entidades.Factura
        DtsFactura(0) = _Factura

        Dim arrDatos(0) As clsRPT_Factura
        Dim Datos As clsRPT_Factura = Get_Detallitos_Factura()
        arrDatos(0) = Datos

        Dim _N_Factura_Conceptos As New Negocio.N_Factura_Conceptos
        Dim dtConceptos As DataTable = _N_Factura_Conceptos.Listar(Id_Factura)
        ' When the setting is on, each line's Concepto text gets its tax summary appended on a new
        ' line. The DataTable is changed in memory before it is bound.
        If gConfig.Habilitar_Resumen_Impuestos_Conceptos Then
            For Each rw As DataRow In dtConceptos.Rows
                Dim Id_DetalleFactura As Integer = CInt(rw("Id"))
                rw("Concepto") = rw("Concepto") & vbNewLine & Get_Resumen_ImpuestosDelConcepto(Id_DetalleFactura)
            Next
        End If

        Dim Nom_Archivo As String = GetNombreArchivo()

        Try
            ReportViewerFactura.ProcessingMode = ProcessingMode.Local
            ReportViewerFactura.Visible = True
            ReportViewerFactura.SetDisplayMode(DisplayMode.Normal)

            'Limpiamos los reportes antes de generar el nuevo
            ReportViewerFactura.LocalReport.DataSources.Clear()

            ' The display name becomes the viewer's default file name when the user exports from
            ' its toolbar.
            ReportViewerFactura.LocalReport.DisplayName = Nom_Archivo
            'Datasource con datos de factura y emisor
            Dim rdsDs1 As New ReportDataSource("DataSet1", DtsFactura)
            Dim rdsDs2 As New ReportDataSource("DataSet2", dtConceptos)
            Dim rdsDs3 As New ReportDataSource("DataSet3", arrDatos)

            ' Added after the clear, so only these three sources are bound; their names must match
            ' the datasets in the report definition.
            ReportViewerFactura.LocalReport.DataSources.Add(rdsDs1)
            ReportViewerFactura.LocalReport.DataSources.Add(rdsDs2)
            ReportViewerFactura.LocalReport.DataSources.Add(rdsDs3)

            ' The cursor is restored here because both the display and the export branches follow.
            Cursor.Current = Cursors.Default

            If Not ExportarPDF Then
                ReportViewerFactura.RefreshReport()
                ReportViewerFactura.Focus()
            Else
                Dim bytes() As Byte
                Try
                    ' Renders the whole PDF into memory with default settings; FileMode.Create
                    ' then overwrites any existing file at the path.
                    bytes = ReportViewerFactura.LocalReport.Render("PDF", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Using fs As New FileStream(PathArchivoPDF, FileMode.Create)

                        fs.Write(bytes, 0, bytes.Length)
                    End Using

                    If MostrarNotificaciones Then MsgBox("Archivo " + PathArchivoPDF + " creado con éxito.", MsgBoxStyle.Information, "Exportar a PDF")
                Catch ex As Exception
                    ' Render or write errors are always shown, and the form still disposes itself
                    ' afterwards.
                    MsgBox(ex.Message)
                End Try

                ' In export mode the form disposes itself as soon as its dialog loop runs, after
                ' writing or failing, so it is never left on screen (Mono's ShowDialog fails on a
                ' form disposed in Load).
                Me.BeginInvoke(New MethodInvoker(AddressOf Dispose))
            End If
        Catch ex As Exception
            ' Covers failures while setting up the viewer, where the earlier cursor reset has not
            ' run yet.
            MsgBox(ex.Message)
            Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
