' Displays a sales summary for FechaDesde to FechaHasta, which must be set before the form is
' shown. The data is bound when ReportViewer1 raises its own Load event, not when the form loads.
' dt_Grilla fetches the rows from N_Reportes and shortens them in place: two document types become
' abbreviations and client names are cut to 32 characters. CargarDatos then passes the table and
' five header parameters to the local report under a fixed display name.
Imports Entidades
Imports Negocio
Imports Microsoft.Reporting.WinForms
Public Class frmVerRptVentas

    Public Property FechaDesde As Date
    Public Property FechaHasta As Date


    ''' <summary>
    ''' Created together with the form and reused by every call to dt_Grilla.
    ''' </summary>
    Dim Reporte As New N_Reportes
    Private Function dt_Grilla() As DataTable
        Dim dt As DataTable
        dt = Reporte.Get_ResumenDeVentas(FechaDesde, FechaHasta)

        ' Rows are changed in the returned table itself, so the report shows the shortened values.
        ' Document types other than the two matched are left as they are.
        For Each row As DataRow In dt.Rows
            If row("Comprobante") = "NOTA DE VENTA" Then
                row("Comprobante") = "NOTA"
            End If
            If row("Comprobante") = "FACTURA" Then
                row("Comprobante") = "FAC."
            End If
            Dim Cliente As String = row("Cliente")
            ' Mid is 1-based, so a 40-character name keeps characters 1 to 32. Names of 32
            ' characters or fewer are left unchanged.
            If Cliente.Length > 32 Then
                Cliente = Mid(Cliente, 1, 32)
                row("Cliente") = Cliente
            End If
        Next

        Return dt
    End Function
    ''' <summary>
    ''' Returns a constant with no timestamp, so every export offers the same default file name.
    ''' </summary>
    Private Function GetNombreArchivo()
        Return "Resumen de Ventas"
    End Function

    Sub CargarDatos()
        Dim TablaDetalle As DataTable = dt_Grilla()
        Dim N_Emisor As New N_Emisor
        Dim Emisor As Emisor = N_Emisor.Cargar
        Dim PathLogo As String = Emisor.Logo
        Dim NombreComercial As String = Emisor.Nombre_Comercial
        Dim Slogan As String = Emisor.Leyenda_Comercial
        Dim NomArchivo As String = GetNombreArchivo()

        Try
            'Programacion para el rptdocumento(Proceso para mandar los datos al reporte)
            ReportViewer1.ProcessingMode = ProcessingMode.Local
            Me.ReportViewer1.Visible = True
            Me.ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
            ' Clearing first means each call replaces the data source instead of adding another
            ' "DataSet1".
            Me.ReportViewer1.LocalReport.DataSources.Clear()
            ' Required for the report to load the logo from the file path in PathLogo.
            Me.ReportViewer1.LocalReport.EnableExternalImages = True
            ReportViewer1.LocalReport.DisplayName = NomArchivo
            ' ReportParameter se usa cuando los parametros a enviar son unicos
            Dim AParametros(4) As ReportParameter
            ' Parameter names must match those defined in the report, and the dates are converted
            ' to text for the string-valued constructor.
            AParametros(0) = New ReportParameter("FechaDesde", FechaDesde)
            AParametros(1) = New ReportParameter("FechaHasta", FechaHasta)
            AParametros(2) = New ReportParameter("PathLogo", PathLogo)
            AParametros(3) = New ReportParameter("NombreComercial", NombreComercial)
            AParametros(4) = New ReportParameter("Slogan", Slogan)
            Dim rdatasource As ReportDataSource
            rdatasource = New ReportDataSource("DataSet1", TablaDetalle)
            Me.ReportViewer1.LocalReport.DataSources.Add(rdatasource) 'Agrega datasource al reportviewer
            Me.ReportViewer1.LocalReport.SetParameters(AParametros)
            Me.ReportViewer1.RefreshReport()
            Me.ReportViewer1.Focus()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub frmVerRptVentas_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' No data is bound here; that happens in ReportViewer1_Load.
        Me.ReportViewer1.RefreshReport()
    End Sub
    ''' <summary>
    ''' Calls CargarDatos each time the viewer raises Load, which happens while the form is being
    ''' shown.
    ''' </summary>
    Private Sub ReportViewer1_Load(sender As Object, e As EventArgs) Handles ReportViewer1.Load
        CargarDatos()
    End Sub

End Class
