' Shows or exports a payment complement (REP) identified by Id_CP. The form's Load handler calls
' Cargar. Cargar gathers a header object from GetDetallesDelREP, the complement record itself and
' its detail table, then binds them to the local report as DataSet1, DataSet2 and DataSet3.
' Depending on ExportarPDF, the report is either displayed in the viewer or rendered to PDF at
' PathArchivoPDF, after which the form disposes itself. Callers must set the public properties
' before the form loads, because every lookup keys on Id_CP.
Imports Negocio
Imports System.IO
Imports Entidades
Public Class frmVerComplementoPago

    ''' <summary>
    ''' When True, Cargar writes a PDF instead of showing the report; Load resets it to False if
    ''' PathArchivoPDF is blank.
    ''' </summary>
    Public Property ExportarPDF As Boolean
    Public Property PathArchivoPDF As String
    Public Property MostrarNotificaciones As Boolean
    ''' <summary>
    ''' Key of the payment complement; all business-layer lookups in this form use it.
    ''' </summary>
    Public Property Id_CP As Integer

    Private Sub frmVerComplementoPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.ReportViewer1.RefreshReport()

        ' Trim returns an empty string for Nothing, so a missing path also falls back to on-screen
        ' display rather than trying to write a file.
        If ExportarPDF And Trim(PathArchivoPDF) = "" Then
            ExportarPDF = False
        End If

        Cargar()
    End Sub

    ''' <summary>
    ''' Builds one text line per related cancelled REP returned for Id_CP, each prefixed with the 04
    ''' substitution relation; with no rows it returns an empty string, so the report field stays
    ''' blank.
    ''' </summary>
    Private Function GetREPsRelacionados() As String
        Dim N As New N_ComplementoPago_Relaciones
        Dim Dt As DataTable

        Dt = N.Get_Listado_REPs_RelacionadosCancelados(Id_CP)

        Dim S As String
        Dim Info As String = ""

        For Each R As DataRow In Dt.Rows
            S = "REP Serie:" & R("Serie") & ", Folio:" & R("Folio") & ", Status:" & R("status").ToString.ToUpper & ", Forma de Pago:" & R("FormaDePago") & ", Fecha:" & R("Fecha") & ", Timbrado el " & R("FechaTimbrado") & ", Importe:" & R("Monto").ToString
            Info = Info & "Con Relación 04-Sustitución de los CFDI previos, " & S & ControlChars.NewLine
        Next

        Return Info
    End Function

    ''' <summary>
    ''' Loads the complement, issuer, client, payment method and both fiscal regimes, and flattens
    ''' them into ready-to-print strings on a single report object that becomes the only row of
    ''' DataSet1.
    ''' </summary>
    Private Function GetDetallesDelREP() As clsRPT_ComplementoPago
        Dim N_Complemento As New N_ComplementosPagos
        Dim N_Emisor As New N_Emisor
        Dim N_FPago As New N_FormasDePago
        Dim n_RFiscal As New N_RegimenFiscal
        Dim N_Cliente As New N_Clientes

        Dim Reg As Complemento_Pago
        Dim RegEmisor As Emisor
        Dim RegCliente As Clientes
        Dim RegFPago As FormasDePago
        Dim RegRegimen_Fiscal_Emisor As Regimen_Fiscal
        Dim RegRegimen_Fiscal_Cliente As Regimen_Fiscal

        Reg = N_Complemento.Cargar(Id_CP)
        RegEmisor = N_Emisor.Cargar
        ' Order matters: the client and payment-method ids come from Reg, and both regime lookups
        ' need the issuer and client already loaded.
        RegCliente = N_Cliente.Cargar(Reg.Id_Cliente)
        RegFPago = N_FPago.Cargar(Reg.Id_FormaDePago)
        RegRegimen_Fiscal_Emisor = n_RFiscal.Cargar(RegEmisor.Id_RegimenFiscal)
        RegRegimen_Fiscal_Cliente = n_RFiscal.Cargar(RegCliente.Id_RegimenFiscal)

        ' Logo de la empresa emisora
        Dim byteArr() As Byte = Nothing
        ' The logo is read only when the stored path names an existing file; otherwise byteArrLogo
        ' is Nothing and the report gets no image bytes.
        If File.Exists(RegEmisor.Logo) Then
            Dim fs As FileStream = New FileStream(RegEmisor.Logo, FileMode.Open, FileAccess.Read)
            ' The upper bound is Length - 1, so the array holds exactly Length bytes; a 2048-byte
            ' file gives indexes 0 to 2047.
            Dim buffer() As Byte = New Byte(CInt(fs.Length) - 1) {}
            fs.Read(buffer, 0, CInt(fs.Length))
            fs.Close()
            fs = Nothing
            byteArr = buffer
        End If
        ' Crear código bidimensional
        Dim DLL As New DLL_Integradora
        ' The QR image bytes are generated from the text stored on the complement, not from the
        ' fields printed above.
        Dim QR_Arr() As Byte = DLL.CrearCBB(Reg.Cadena_Imagen_QR_Code)

        Dim o_complemento As New clsRPT_ComplementoPago
        With o_complemento
            If Reg.Serie <> "" Then
                ' The folio is zero-padded to 8 digits, e.g. series "A" and folio 123 give
                ' "Serie y Folio: A 00000123".
                .Folio = "Serie y Folio: " & Reg.Serie & " " & String.Format("{0:00000000}", Reg.Folio)
            Else
                ' With no series, folio 45 prints as "Folio: 00000045".
                .Folio = "Folio: " & String.Format("{0:00000000}", Reg.Folio)
            End If
            .EmisorNombre = RegEmisor.Nombre.ToUpper
            .EmisorDomicilio = "DOMICILIO: " & RegEmisor.DomicilioFiscal.ToUpper & " - CP LUGAR DE EMISIÓN: " & RegEmisor.CP
            .EmisorDatosFiscales = "RFC: " & RegEmisor.RFC & " - REGIMEN FISCAL: " & RegRegimen_Fiscal_Emisor.Codigo & " - " & RegRegimen_Fiscal_Emisor.Regimen.ToUpper
            .ReceptorNombre = RegCliente.Nombre.ToUpper
            .ReceptorDomicilio = "DOMICILIO: " & RegCliente.DomicilioFiscalReceptor.ToUpper & " - CP: " & RegCliente.CP_DomicilioFiscalReceptor & " - " & RegCliente.Pais.ToUpper
            .ReceptorDatosFiscales = "RFC: " & RegCliente.RFC & " - Régimen Fiscal: " & RegRegimen_Fiscal_Cliente.Codigo & " - " & RegRegimen_Fiscal_Cliente.Regimen.ToUpper
            .FormaDePago = RegFPago.Codigo & " - " & RegFPago.FormaDePago.ToUpper
            .byteArrLogo = byteArr
            .byteArrQR = QR_Arr
            .CFDI_Relacionados = GetREPsRelacionados() ' Cadena donde se vaciaran las REP que se estan sustituyendo

            ' Timbres
            .LeyendaCFDI = "Este documento es la representación impresa  de un CFDI Ver. 4.0 - TIPO P (con Complemento Pago) - Timbrado el " & Reg.FechaTimbrado & " - RFC Prov. de Cert " & Reg.RFCProvCertif
            .LeyendaCFDI &= " - Lugar de Expedición CP " & RegEmisor.CP
            ' Together the four conditions cover each combination of empty and filled phone and
            ' email, so exactly one assignment to Contacto runs.
            If RegEmisor.Telefonos = "" And RegEmisor.Email = "" Then
                .Contacto = ""
            End If
            If RegEmisor.Telefonos = "" And RegEmisor.Email <> "" Then
                .Contacto = "Email: " & RegEmisor.Email
            End If
            If RegEmisor.Telefonos <> "" And RegEmisor.Email = "" Then
                .Contacto = "Teléfono: " & RegEmisor.Telefonos
            End If
            If RegEmisor.Telefonos <> "" And RegEmisor.Email <> "" Then
                .Contacto = "Teléfono: " & RegEmisor.Telefonos & " Email: " & RegEmisor.Email
            End If

            .NombreComercial = RegEmisor.Nombre_Comercial
            .Slogan = RegEmisor.Leyenda_Comercial
        End With

        ' Only o_complemento leaves this method; the business objects and records are dropped
        ' here.
        N_Emisor = Nothing
        N_Complemento = Nothing
        N_FPago = Nothing
        n_RFiscal = Nothing
        N_Cliente = Nothing
        RegEmisor = Nothing
        Reg = Nothing
        RegFPago = Nothing
        RegRegimen_Fiscal_Emisor = Nothing
        RegCliente = Nothing
        RegRegimen_Fiscal_Cliente = Nothing

        Return o_complemento
    End Function

    ''' <summary>
    ''' Builds the report's display name: "REP", then the series, then the 8-digit folio, with
    ''' "_CANCELADO" appended when the status is exactly "CANCELADO". For example, series "B", folio
    ''' 7 and a cancelled status give "REPB00000007_CANCELADO".
    ''' </summary>
    Private Function GetNombreArchivo() As String
        Dim N_Comp As New N_ComplementosPagos
        Dim R_Comp As Entidades.Complemento_Pago
        Dim ReportName As String

        R_Comp = N_Comp.Cargar(Me.Id_CP)
        ReportName = "REP" & R_Comp.Serie & String.Format("{0:00000000}", R_Comp.Folio)
        If R_Comp.Status = "CANCELADO" Then
            ReportName = ReportName & "_CANCELADO"
        End If
        Return ReportName
    End Function

    ' PRINCIPAL
    Private Sub Cargar()
        ' The three lookups and GetNombreArchivo run before the Try, so an exception from them
        ' propagates to the Load handler instead of reaching the message boxes below.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' -----------------------------------------------------------
        '   Master
        ' -----------------------------------------------------------
        Dim master(0) As clsRPT_ComplementoPago
        Dim o_Master As clsRPT_ComplementoPago

        ' The header is wrapped in a one-element array because ReportDataSource binds to a
        ' collection.
        o_Master = GetDetallesDelREP()
        master(0) = o_Master

        ' ----------------------------------------------------------------
        ' Children
        ' ----------------------------------------------------------------
        Dim N_Complemento As New N_ComplementosPagos
        Dim R_Complemento As Complemento_Pago
        Dim ListaComplementos(0) As Complemento_Pago  ' Debe ser tipo array
        ' The complement is fetched again here, and this copy is the single row given to DataSet2.
        R_Complemento = N_Complemento.Cargar(Id_CP)
        ListaComplementos(0) = R_Complemento

        ' -----------------------------
        ' Detalles del REP
        ' -----------------------------
        Dim N_DetComp As New N_ComplementoPago_Detalles
        ' Detail rows of the complement, bound as DataSet3.
        Dim dt_ComplementoPago_Detalle As DataTable = N_DetComp.Listar(Id_CP)

        ' ----------------------------------------------------------------
        '   Data Sources
        ' ----------------------------------------------------------------
        Dim rds As Microsoft.Reporting.WinForms.ReportDataSource
        ' Su origen de datos se llama DataSet2 porque así lo espera rptREP.rdlc
        Dim rds2 As Microsoft.Reporting.WinForms.ReportDataSource
        Dim rds3 As Microsoft.Reporting.WinForms.ReportDataSource

        Dim ReportName As String = GetNombreArchivo()

        Try
            ReportViewer1.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
            ReportViewer1.Visible = True
            ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.Normal)

            ' Clearing first keeps DataSet1 to DataSet3 from being added twice if Cargar runs
            ' again on the same viewer.
            ReportViewer1.LocalReport.DataSources.Clear()

            ' ----------------------------------------------------------------
            ' Asignacion
            ' ----------------------------------------------------------------
            rds = New Microsoft.Reporting.WinForms.ReportDataSource("DataSet1", master)
            ' Each name passed here must match a dataset name declared in the report definition;
            ' otherwise that data is not bound.
            rds2 = New Microsoft.Reporting.WinForms.ReportDataSource("DataSet2", ListaComplementos)
            rds3 = New Microsoft.Reporting.WinForms.ReportDataSource("DataSet3", dt_ComplementoPago_Detalle)

            Me.ReportViewer1.LocalReport.DataSources.Add(rds)
            Me.ReportViewer1.LocalReport.DataSources.Add(rds2)
            Me.ReportViewer1.LocalReport.DataSources.Add(rds3)

            ' The name built by GetNombreArchivo is the report's display name.
            Me.ReportViewer1.LocalReport.DisplayName = ReportName

            'Esta propiedad evalua si queremos exportar a pdf
            If ExportarPDF = False Then
                'Cursor del mouse
                System.Windows.Forms.Cursor.Current = Cursors.Default
                System.Windows.Forms.Cursor.Current = Cursors.Default

                ' The viewer renders only on RefreshReport, so data sources and the display name
                ' must be set before this call.
                Me.ReportViewer1.RefreshReport()
                ReportViewer1.Focus()
            Else
                Try
                    Dim pdf As Byte()
                    Dim mimeType As String = Nothing
                    Dim encoding As String = Nothing
                    Dim extension As String = Nothing
                    Dim streamids As String() = Nothing
                    Dim warnings As Microsoft.Reporting.WinForms.Warning() = Nothing
                    ' LocalReport.Render returns the complete PDF as one byte array; the out
                    ' parameters are collected but not used afterwards.
                    pdf = ReportViewer1.LocalReport.Render("PDF", Nothing, mimeType, encoding, extension, streamids, warnings)
                    ' FileMode.Create overwrites an existing file at the same path.
                    Using archivonuevo As New System.IO.FileStream(PathArchivoPDF, IO.FileMode.Create)
                        archivonuevo.Write(pdf, 0, pdf.Length) 'se escribe lo que tiene pdf en el archivo nuevo
                    End Using

                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    ' The success message is optional, but a failure always shows its message,
                    ' whatever MostrarNotificaciones says.
                    If MostrarNotificaciones Then
                        MsgBox("Archivo " & PathArchivoPDF & " creado con éxito.", MsgBoxStyle.Information, "Exportar a PDF")
                    End If
                Catch ex As Exception
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    MsgBox(ex.Message)
                End Try

                ' Runs after both a successful write and a failed one, so in export mode the
                ' window is disposed, once its dialog loop runs, instead of staying open (Mono's
                ' ShowDialog fails on a form disposed in Load).
                Me.BeginInvoke(New MethodInvoker(AddressOf Dispose))
            End If

            ' ----------------------------------------------------------------------------------------------------------

        Catch ex As Exception
            ' Catches failures from binding, refreshing or the dispose call; export errors are
            ' handled by the inner Try.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(ex.Message)
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The viewer's Load event is wired here but does nothing; all setup runs from the form's Load
    ''' through Cargar.
    ''' </summary>
    Private Sub ReportViewer1_Load(sender As Object, e As EventArgs) Handles ReportViewer1.Load

    End Sub
End Class
