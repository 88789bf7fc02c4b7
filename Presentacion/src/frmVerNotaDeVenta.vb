' Shows a sales note for one invoice as a local ReportViewer report, or writes it straight to a
' PDF file. The caller sets Id_Factura, and for export also ExportarPDF and PathArchivoPDF, before
' the form loads; Load then calls Cargar. Cargar feeds the report three datasets: one header row
' built by Get_Detallitos_NotaDeVenta, the invoice itself, and its concept lines. It takes the
' report title from GetNombreArchivo, and each of these helpers reloads the invoice by Id_Factura.
Imports System.IO
Public Class frmVerNotaDeVenta

    Public Property ExportarPDF As Boolean
    Public Property PathArchivoPDF As String
    Public Property MostrarNotificaciones As Boolean
    Public Property Id_Factura As Integer

    Private Sub frmVerNotaDeVenta_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.repView_NotaVenta.RefreshReport()

        ' Export needs a target path, so a blank or whitespace-only path turns export off and the
        ' form falls back to showing the report on screen.
        If Me.ExportarPDF = True And Trim(Me.PathArchivoPDF) = "" Then
            Me.ExportarPDF = False
        End If

        Call Cargar()
    End Sub

    ''' <summary>
    ''' Gathers every header value the report prints into one clsRPT_NotaDeVenta, resolving each
    ''' catalog entry from ids or codes stored on the invoice, its client and the issuer.
    ''' </summary>
    Private Function Get_Detallitos_NotaDeVenta() As clsRPT_NotaDeVenta
        Dim Detalles As clsRPT_NotaDeVenta

        Dim N_Emisor As New Negocio.N_Emisor
        Dim N_Factura As New Negocio.N_Facturas
        Dim N_Clientes As New Negocio.N_Clientes
        Dim N_RegimenFiscal As New Negocio.N_RegimenFiscal
        Dim N_Metodo_Pago As New Negocio.N_Metodos_de_Pago
        Dim N_FormaDePago As New Negocio.N_FormasDePago

        Dim oFactura As Entidades.Factura = N_Factura.Cargar(Id_Factura)
        ' The issuer is loaded without an id, so every note uses the same issuer record.
        Dim oEmisor As Entidades.Emisor = N_Emisor.Cargar

        Dim oCliente As Entidades.Clientes = N_Clientes.Cargar(oFactura.Id_Cliente)
        Dim oRegimenFiscalEmisor As Entidades.Regimen_Fiscal = N_RegimenFiscal.Cargar(oEmisor.Id_RegimenFiscal)
        Dim oRegimenFiscalCliente As Entidades.Regimen_Fiscal = N_RegimenFiscal.Cargar(oCliente.Id_RegimenFiscal)

        Dim oFormaDePago As Entidades.FormasDePago = N_FormaDePago.CargarPorCodigo(oFactura.FormaPago)
        Dim oMetodoPago As Entidades.MetodosDePagos = N_Metodo_Pago.CargarPorCodigo(oFactura.MetodoPago)

        ' graba el logo
        Dim bytesLogo As Byte() = Nothing
        ' If the logo path does not point to an existing file, bytesLogo stays Nothing and the
        ' report gets no image.
        If File.Exists(oEmisor.Logo) Then
            Dim Fs As FileStream = New FileStream(oEmisor.Logo, FileMode.Open, FileAccess.Read)
            ' VB array bounds are inclusive, so Length - 1 gives exactly Length bytes.
            Dim data(Fs.Length - 1) As Byte
            Fs.Read(data, 0, Fs.Length)
            Fs.Close()
            Fs = Nothing
            bytesLogo = data
        End If
        Dim sEnLetras As String = Mod_General.EnLetras(oFactura.Total)


        ' A rate other than 1 is treated as a non-peso currency. The peso words are stripped out,
        ' and " ," is re-spaced where a removed word left a gap.
        If oFactura.Cotizacion <> 1 Then
            Dim N_Moneda As New Negocio.N_Monedas
            Dim oMoneda As Entidades.Moneda = N_Moneda.CargarxCodigo(oFactura.Moneda)

            sEnLetras = Replace(sEnLetras, "PESOS", "")
            sEnLetras = Replace(sEnLetras, "M.N.", "")
            sEnLetras = Replace(sEnLetras, " ,", ", ")

            ' For example, a currency "Dólar" with code "usd" gives "EN DÓLAR (USD) " followed by
            ' the amount in lowercase words.
            sEnLetras = "EN " + oMoneda.Moneda.ToUpper() + " (" & oMoneda.Codigo.ToUpper() & ") " + sEnLetras.ToLower()
        End If

        Detalles = New clsRPT_NotaDeVenta
        With Detalles
            ' Folio is zero-padded to eight digits, so serie "A" with folio 123 gives "A -
            ' 00000123", and a note with no serie shows only "00000123".
            If oFactura.Serie <> "" Then
                .Folio = oFactura.Serie + " - " + String.Format("{0:00000000}", Int(oFactura.Folio))
            Else
                .Folio = String.Format("{0:00000000}", Int(oFactura.Folio))
            End If
            .EmisorNombre = oEmisor.Nombre
            .EmisorDomicilio = oEmisor.DomicilioFiscal + " CP: " + oEmisor.CP + " País: " + oEmisor.Pais

            .EmisorDatosFiscales = "RFC: " + oEmisor.RFC + " - Régimen Fiscal: " + oRegimenFiscalEmisor.Codigo + " - " + oRegimenFiscalEmisor.Regimen

            .ReceptorNombre = oCliente.Nombre
            .ReceptorDomicilio = oCliente.DomicilioFiscalReceptor + " CP: " + oCliente.CP_DomicilioFiscalReceptor + " - País: " + oCliente.Pais

            .ReceptorDatosFiscales = "RFC: " + oCliente.RFC + " - Régimen Fiscal: " + oRegimenFiscalCliente.Codigo + " - " + oRegimenFiscalCliente.Regimen

            .TotalEnLetras = sEnLetras

            .FormaDePago = oFormaDePago.Codigo + " - " + oFormaDePago.FormaDePago
            .MetodoDePago = oMetodoPago.Codigo + " - " + oMetodoPago.Metodo

            .bytesLogo = bytesLogo

            ' The four conditions cover every mix of empty and filled phone and email, so Contacto
            ' is always assigned exactly once.
            If oEmisor.Telefonos = "" And oEmisor.Email = "" Then .Contacto = ""
            If oEmisor.Telefonos = "" And oEmisor.Email <> "" Then .Contacto = "Email: " + oEmisor.Email
            If oEmisor.Telefonos <> "" And oEmisor.Email = "" Then .Contacto = "Teléfono: " + oEmisor.Telefonos
            If oEmisor.Telefonos <> "" And oEmisor.Email <> "" Then .Contacto = "Teléfono: " + oEmisor.Telefonos + " Email: " + oEmisor.Email
            .NombreComercial = oEmisor.Nombre_Comercial
            .Slogan = oEmisor.Leyenda_Comercial
        End With
        Return Detalles

    End Function

    Private Function GetNombreArchivo()

        Dim N_Factura As New Negocio.N_Facturas
        Dim oFactura As Entidades.Factura = N_Factura.Cargar(Id_Factura)

        ' Unlike the on-report folio, the serie here is joined with no separator, so serie "A" and
        ' folio 123 give "NOTA_DE_VENTA_A00000123".
        Return "NOTA_DE_VENTA_" + oFactura.Serie + String.Format("{0:00000000}", Int(oFactura.Folio))
    End Function

    Private Sub Cargar()
        Cursor.Current = Cursors.WaitCursor

        Dim N_Factura As New Negocio.N_Facturas
        Dim oFactura As Entidades.Factura = N_Factura.Cargar(Id_Factura)

        ' The report sources take collections, so the invoice and the header are each wrapped in a
        ' one-element array, giving one row per dataset.
        Dim oFacturas(0) As Entidades.Factura
        oFacturas(0) = oFactura

        Dim detalles(0) As clsRPT_NotaDeVenta
        Dim detalle As clsRPT_NotaDeVenta = Me.Get_Detallitos_NotaDeVenta()

        detalles(0) = detalle

        Dim N_Factura_Conceptos As New Negocio.N_Factura_Conceptos
        Dim DT_Conceptos As DataTable = N_Factura_Conceptos.Listar(Id_Factura)

        ' When enabled, the tax summary for each concept is appended on a new line to the Concepto
        ' text in the table that is handed to the report.
        If gConfig.Habilitar_Resumen_Impuestos_Conceptos Then
            For Each row As DataRow In DT_Conceptos.Rows
                Dim Id_Concepto As Integer = CInt(row("Id"))
                row("Concepto") = row("Concepto") & vbCrLf & Get_Resumen_ImpuestosDelConcepto(Id_Concepto)
            Next
        End If

        Dim sTitulo As String = GetNombreArchivo()

        Try
            Me.repView_NotaVenta.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
            Me.repView_NotaVenta.Visible = True
            Me.repView_NotaVenta.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.Normal)

            ' Clearing the sources first leaves exactly the three below, whose names must match
            ' the dataset names defined in the report.
            Me.repView_NotaVenta.LocalReport.DataSources.Clear()

            Dim reportdatasource As New Microsoft.Reporting.WinForms.ReportDataSource("DataSet1", detalles)
            Dim reportdatasource2 As New Microsoft.Reporting.WinForms.ReportDataSource("DataSet2", oFacturas)
            Dim reportdatasource3 As New Microsoft.Reporting.WinForms.ReportDataSource("DataSet3", DT_Conceptos)

            Me.repView_NotaVenta.LocalReport.DataSources.Add(reportdatasource)
            Me.repView_NotaVenta.LocalReport.DataSources.Add(reportdatasource2)
            Me.repView_NotaVenta.LocalReport.DataSources.Add(reportdatasource3)
            Me.repView_NotaVenta.LocalReport.DisplayName = sTitulo
            Cursor.Current = Cursors.Default


            If Me.ExportarPDF = False Then
                Me.repView_NotaVenta.RefreshReport()
                Me.repView_NotaVenta.Focus()
            Else
                Try
                    ' Renders the whole report to PDF bytes without displaying it, passing Nothing
                    ' for all the optional rendering arguments.
                    Dim bytes As Byte() = Me.repView_NotaVenta.LocalReport.Render("PDF", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                    ' FileMode.Create overwrites any existing file at the path.
                    Using Fs As New FileStream(Me.PathArchivoPDF, FileMode.Create)
                        Fs.Write(bytes, 0, bytes.Length)
                    End Using

                    If MostrarNotificaciones = True Then
                        MsgBox("Archivo " + Me.PathArchivoPDF + " creado con éxito.", MsgBoxStyle.Information, "Exportar a PDF")
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                ' The form is disposed as soon as its dialog loop runs, whether or not the write
                ' succeeded, so in export mode it is never left open (Mono's ShowDialog fails on a
                ' form disposed in Load).
                Me.BeginInvoke(New MethodInvoker(AddressOf Dispose))
            End If


        Catch ex As Exception
            ' The cursor is reset here as well because a failure before the reset inside the Try
            ' would otherwise leave the wait cursor showing.
            MsgBox(ex.Message)
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub repView_NotaVenta_Load(sender As Object, e As EventArgs) Handles repView_NotaVenta.Load

    End Sub
End Class
