' Displays a tax report for the date range in fDesde and fHasta, which the caller must set before
' the form loads. On Load, Cargar fetches the tax rows from N_Reportes and the issuer's logo path,
' trade name and slogan from N_Emisor. It then binds them to ReportViewer1's local report as one
' data source and five parameters, under a timestamped display name. Exceptions raised while
' configuring the viewer are shown in a message box.
Imports Entidades
Imports Negocio
Imports Microsoft.Reporting.WinForms
Public Class frmVerRptImpuestos

    ''' <summary>
    ''' Read only inside Cargar, where each date feeds both the tax query and a report parameter, so
    ''' a value set after Load has no effect on what is shown.
    ''' </summary>
    Public Property fDesde As Date
    Public Property fHasta As Date


    Private Sub frmVerRptImpuestos_Load(sender As Object, e As EventArgs) Handles Me.Load
        Cargar()
        Me.ReportViewer1.RefreshReport()
    End Sub
    ''' <summary>
    ''' Date and time parts are not zero-padded, so day 5, month 3, hour 9, minute 7 and second 3
    ''' produce "Reporte de Impuestos_5-3-&lt;year&gt;_Hora_9_7_3".
    ''' </summary>
    Private Function GetNombreArchivo() As String

        Dim ahora As Date = Date.Now
        Dim dia As String = ahora.Day.ToString
        Dim mes As String = ahora.Month.ToString
        Dim anio As String = ahora.Year.ToString
        Dim hora As String = ahora.Hour.ToString
        Dim min As String = ahora.Minute.ToString
        Dim seg As String = ahora.Second.ToString

        Dim FechaYHora As String = dia & "-" & mes & "-" & anio & "_Hora_" & hora & "_" & min & "_" & seg
        Return "Reporte de Impuestos_" & FechaYHora

    End Function
    Private Function dt_Grilla() As DataTable
        Dim Reporte As New N_Reportes
        Return Reporte.Get_Reporte_Impuestos(fDesde, fHasta)
    End Function

    Private Sub Cargar()

        ' These queries run outside the Try, so an exception from them propagates out of Load
        ' instead of reaching the message box below.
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
            ' Clearing first means a repeated call replaces the data source rather than adding a
            ' second one.
            Me.ReportViewer1.LocalReport.DataSources.Clear()
            ' Lets the report load the logo from the file path passed in PathLogo.
            Me.ReportViewer1.LocalReport.EnableExternalImages = True
            ' The viewer offers this name by default when the report is exported.
            ReportViewer1.LocalReport.DisplayName = NomArchivo
            ' ReportParameter se usa cuando los parametros a enviar son unicos
            Dim AParametros(4) As ReportParameter
            ' The names passed here must match the parameters defined in the report, and each Date
            ' is converted to text for the string-valued constructor.
            AParametros(0) = New ReportParameter("FechaDesde", fDesde)
            AParametros(1) = New ReportParameter("FechaHasta", fHasta)
            AParametros(2) = New ReportParameter("PathLogo", PathLogo)
            AParametros(3) = New ReportParameter("NombreComercial", NombreComercial)
            AParametros(4) = New ReportParameter("Slogan", Slogan)
            Dim rdatasource As ReportDataSource
            ' "DataSet1" must match the dataset name declared in the report definition.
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
End Class
