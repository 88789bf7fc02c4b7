' Shows a credit note (nota de crédito) as a local report, or writes it to a PDF file without
' showing it. The caller sets Id_NotaCredito, ExportarPDF, PathArchivoPDF and
' MostrarNotificaciones before the form loads. Load then calls Cargar, which loads the note,
' builds a one-row details record through Get_Detalles_NC, gets the note's concept lines and a
' file name from GetNombreArchivo, binds the three to the report's datasets, and then either
' refreshes the viewer or renders to PDF. The note record is loaded separately in Cargar,
' Get_Detalles_NC and GetNombreArchivo.
Imports System.IO
Imports Entidades
Imports Negocio

Public Class frmVerNotaDeCredito
    Public Property Id_NotaCredito As Integer
    Public Property ExportarPDF As Boolean
    Public Property PathArchivoPDF As String
    Public Property MostrarNotificaciones As Boolean

    Private Sub frmVerNotaDeCredito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This refresh runs before Cargar binds any data sources, and in view mode Cargar
        ' refreshes the viewer again.
        Me.ReportViewer1.RefreshReport()

        ' Export is only kept when a path is given; a path made only of spaces trims to nothing
        ' and switches the form to view mode.
        If ExportarPDF = True And Trim(Me.PathArchivoPDF) = "" Then
            ExportarPDF = False
        End If

        Cargar()
    End Sub

    ''' <summary>
    ''' Follows the links from the note to its invoice (Id_Factura) and from the invoice to the
    ''' client (Id_Cliente). The same N_RegimenFiscal instance loads both the issuer's and the
    ''' receiver's regime, and the payment form and method are looked up by the codes stored on the
    ''' note.
    ''' </summary>
    Private Function Get_Detalles_NC() As clsRPT_NotaDeCredito
        Dim Detalles As New clsRPT_NotaDeCredito
        Dim DN_NC As New Negocio.N_NotasDeCredito
        Dim DN_Emisor As New Negocio.N_Emisor
        Dim DN_RegimenFiscal As New Negocio.N_RegimenFiscal
        Dim DN_Factura As New Negocio.N_Facturas
        Dim DN_Cliente As New Negocio.N_Clientes
        Dim DN_FormaDePago As New Negocio.N_FormasDePago
        Dim DN_MetodoDePago As New Negocio.N_Metodos_de_Pago

        Dim ENC As Entidades.NotaDeCredito = DN_NC.Cargar(Me.Id_NotaCredito)
        Dim EEmisor As Entidades.Emisor = DN_Emisor.Cargar()
        Dim ERegimenFiscal As Regimen_Fiscal = DN_RegimenFiscal.Cargar(EEmisor.Id_RegimenFiscal)
        Dim EFactura As Entidades.Factura = DN_Factura.Cargar(ENC.Id_Factura)
        Dim ECliente As Entidades.Clientes = DN_Cliente.Cargar(EFactura.Id_Cliente)
        Dim ERegimenFiscalReceptor As Regimen_Fiscal = DN_RegimenFiscal.Cargar(ECliente.Id_RegimenFiscal)
        Dim EFormaDePago As Entidades.FormasDePago = DN_FormaDePago.CargarPorCodigo(ENC.FormaPago)
        Dim EMetodoDePago As Entidades.MetodosDePagos = DN_MetodoDePago.CargarPorCodigo(ENC.MetodoPago)

        Dim imgLogo As Byte() = Nothing
        ' The logo is read only if the issuer's Logo path names an existing file; otherwise
        ' ArrByteLogo stays Nothing. VB array bounds are upper indexes, so a 2048-byte file gives
        ' LogoArr(2047), which holds 2048 elements.
        If File.Exists(EEmisor.Logo) Then
            Dim fsLogo As FileStream = New FileStream(EEmisor.Logo, FileMode.Open, FileAccess.Read)
            Dim LogoArr(CInt(fsLogo.Length) - 1) As Byte
            fsLogo.Read(LogoArr, 0, CInt(fsLogo.Length))
            fsLogo.Close()
            fsLogo = Nothing
            imgLogo = LogoArr
        End If

        Dim DLL As New DLL_Integradora
        ' The QR image is built from the related invoice's QR string, not from data on the note.
        Dim imgCBB_DeFAC As Byte() = DLL.CrearCBB(EFactura.Cadena_Imagen_QR_Code)
        Dim EnLetras As String = mod_General.EnLetras(CStr(ENC.Total))
        ' For a foreign currency, the peso wording is stripped and " ," becomes ", ". The text is
        ' then prefixed with the currency name and code taken from N_Monedas and lowercased, for
        ' example "EN DÓLAR (USD) " followed by the amount text.
        If ENC.Cotizacion <> 1 Then
            Dim N_Moneda As New N_Monedas
            Dim EMoneda As Entidades.Moneda = N_Moneda.CargarxCodigo(ENC.Moneda)

            EnLetras = Replace(EnLetras, "PESOS", "")
            EnLetras = Replace(EnLetras, "M.N.", "")
            EnLetras = Replace(EnLetras, " ,", ", ")
            EnLetras = "EN " + EMoneda.Moneda.ToUpper + " (" + EMoneda.Codigo.ToUpper + ") " + EnLetras.ToLower
        End If

        With Detalles
            ' The folio is padded to eight digits: Serie "A" with Folio 123 gives "A - 00000123",
            ' and no series gives "00000123".
            If ENC.Serie <> "" Then
                .Folio = ENC.Serie + " - " + String.Format("{0:00000000}", ENC.Folio)
            Else
                .Folio = String.Format("{0:00000000}", ENC.Folio)
            End If
            .Emisor_Nombre = EEmisor.Nombre
            .Emisor_Domicilio = EEmisor.DomicilioFiscal + " CP: " + EEmisor.CP + " País: " + EEmisor.Pais
            .Emisor_DatosFiscales = "RFC: " + EEmisor.RFC + " - Régimen Fiscal: " + ERegimenFiscal.Codigo + " - " + ERegimenFiscal.Regimen
            .Receptor_Nombre = ECliente.Nombre
            .Receptor_Domicilio = ECliente.DomicilioFiscalReceptor + " CP: " + ECliente.CP_DomicilioFiscalReceptor + " - País: " + ECliente.Pais
            .Receptor_DatosFiscales = "RFC: " + ECliente.RFC + " - Régimen Fiscal: " + ERegimenFiscalReceptor.Codigo + " - " + ERegimenFiscalReceptor.Regimen
            .TotalEnLetrasNC = EnLetras
            .Forma_Pago = EFormaDePago.Codigo + " - " + EFormaDePago.FormaDePago
            .Metodo_Pago = EMetodoDePago.Codigo + " - " + EMetodoDePago.Metodo
            .Lugar_Expedicion = "Lugar de Expedición CP: " + EEmisor.CP
            .ArrByteLogo = imgLogo
            .ArrByteQR = imgCBB_DeFAC

            ' The invoice series and folio are joined with no separator, so "B" and 45 give
            ' "B00000045". The total uses the current culture's currency format.
            .DocRelacionado = "Documento Relacionado: Factura " + EFactura.Serie + String.Format("{0:00000000}", Int(EFactura.Folio)) + ", del " + CStr(EFactura.Fecha) + ", por un total de " + EFactura.Total.ToString("c") + ", UUID " + EFactura.UUID

            .LeyendaCFDI = "Este documento es la representación impresa  de un CFDI Ver. 4.0 - TIPO E (Nota de Crédito) - Timbrado el " + ENC.FechaTimbrado + " - RFC Prov. de Cert " + ENC.RFCProvCertif
            .LeyendaCFDI += " - Lugar de Expedición CP " + EEmisor.CP

            ' The four conditions cover each combination of phone and email being empty or filled,
            ' so exactly one of them sets Contacto.
            If EEmisor.Telefonos = "" And EEmisor.Email = "" Then
                .Contacto = ""
            End If
            If EEmisor.Telefonos = "" And EEmisor.Email <> "" Then
                .Contacto = "Email: " + EEmisor.Email
            End If
            If EEmisor.Telefonos <> "" And EEmisor.Email = "" Then
                .Contacto = "Teléfono: " + EEmisor.Telefonos
            End If
            If EEmisor.Telefonos <> "" And EEmisor.Email <> "" Then
                .Contacto = "Teléfono: " + EEmisor.Telefonos + " Email: " + EEmisor.Email
            End If
        End With

        Return Detalles
    End Function

    ''' <summary>
    ''' Builds a name such as "NOTA_DE_CREDITO_A00000123", with "_CANCELADO" added when the note's
    ''' Status is "CANCELADO". Cargar uses it as the report's DisplayName.
    ''' </summary>
    Private Function GetNombreArchivo() As String
        Dim DN_NC As New Negocio.N_NotasDeCredito
        Dim ENC As Entidades.NotaDeCredito = DN_NC.Cargar(Me.Id_NotaCredito)

        Dim strNombre As String = "NOTA_DE_CREDITO_" + ENC.Serie + String.Format("{0:00000000}", ENC.Folio)
        If ENC.Status = "CANCELADO" Then
            strNombre += "_CANCELADO"
        End If

        Return strNombre
    End Function
    Private Sub Cargar()
        ' Get_Detalles_NC, the concept list and GetNombreArchivo all run before the Try, so their
        ' exceptions propagate out of Cargar instead of reaching the message box below.
        Cursor.Current = Cursors.WaitCursor

        Dim DN_NC As New Negocio.N_NotasDeCredito
        Dim RegistroNC As Entidades.NotaDeCredito = DN_NC.Cargar(Me.Id_NotaCredito)
        ' The note and the details are each wrapped in a one-element array so that DataSet1 and
        ' DataSet2 each receive a single row.
        Dim arrNC(0) As NotaDeCredito
        arrNC(0) = RegistroNC

        Dim arrDetalles(0) As clsRPT_NotaDeCredito
        Dim Detalles As clsRPT_NotaDeCredito = Get_Detalles_NC()
        arrDetalles(0) = Detalles

        Dim ListaConceptos As List(Of Entidades.NotasDeCredito_Conceptos) = DN_NC.Get_Lista_Conceptos(Id_NotaCredito)

        Dim strNombre As String = GetNombreArchivo()

        Try
            ReportViewer1.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
            ReportViewer1.Visible = True
            ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.Normal)
            ' Clearing the data sources first keeps repeated loads from stacking duplicates. The
            ' names DataSet1 to DataSet3 must match the datasets defined in the report.
            Me.ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DisplayName = strNombre

            Dim rdsRegistros1 As New Microsoft.Reporting.WinForms.ReportDataSource("DataSet1", arrNC)
            Dim rdsRegistros2 As New Microsoft.Reporting.WinForms.ReportDataSource("DataSet2", arrDetalles)
            Dim rdsRegistros3 As New Microsoft.Reporting.WinForms.ReportDataSource("DataSet3", ListaConceptos)

            Me.ReportViewer1.LocalReport.DataSources.Add(rdsRegistros1)
            Me.ReportViewer1.LocalReport.DataSources.Add(rdsRegistros2)
            Me.ReportViewer1.LocalReport.DataSources.Add(rdsRegistros3)
            Cursor.Current = Cursors.Default

            If ExportarPDF = False Then
                Me.ReportViewer1.RefreshReport()
                Me.ReportViewer1.Focus()
            Else
                Try
                    Cursor.Current = Cursors.WaitCursor

                    ' The whole PDF is rendered in memory, and FileMode.Create overwrites any file
                    ' already at PathArchivoPDF.
                    Dim Bytes() As Byte = Me.ReportViewer1.LocalReport.Render("PDF", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                    Using Stream As New FileStream(Me.PathArchivoPDF, FileMode.Create)
                        Stream.Write(Bytes, 0, Bytes.Length)
                    End Using

                    Cursor.Current = Cursors.Default
                    ' The success message is optional, but a failed export always shows its error
                    ' message.
                    If MostrarNotificaciones = True Then MsgBox("Archivo " + Me.PathArchivoPDF + " creado con éxito.", MsgBoxStyle.Information, "Exportar a PDF")
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                ' In export mode the form disposes itself as soon as its dialog loop runs, whether
                ' or not the file was written (Mono's ShowDialog fails on a form disposed in Load).
                Me.BeginInvoke(New MethodInvoker(AddressOf Dispose))
            End If

        Catch ex As Exception
            ' Handles failures while setting up the viewer or refreshing it in view mode, and
            ' restores the cursor after the message.
            MsgBox(ex.Message)
            Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
