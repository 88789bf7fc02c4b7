' Shows a local report listing clients with balances, taking the rows from Get_ClientesConSaldos
' with no filter and a caller-supplied Total as a parameter next to the issuer's logo path, trade
' name and slogan. Load runs CargarDatos and then refreshes the viewer again; Total must be set
' before the form is shown.
Imports Microsoft.Reporting.WinForms

Public Class frmVerRptCxC
    Public Property Total As Decimal
    Dim Reporte As New Negocio.N_Reportes

    Private Function dt_Grilla() As DataTable
        Return Reporte.Get_ClientesConSaldos()
    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns Object; CargarDatos converts it to String when
    ''' assigning NombreReporte.
    ''' </summary>
    Private Function GetNombreArchivo()
        Return "Clientes con Cuenta por Cobrar"

    End Function

    Public Sub CargarDatos()
        Dim dt As DataTable = dt_Grilla()

        Dim ClsEmisor As New Negocio.N_Emisor
        Dim Emisor = ClsEmisor.Cargar()
        Dim PathLogo As String = Emisor.Logo
        Dim NombreComercial As String = Emisor.Nombre_Comercial
        Dim Slogan As String = Emisor.Leyenda_Comercial

        Dim NombreReporte As String = GetNombreArchivo()
        Try

            ReportViewer1.ProcessingMode = ProcessingMode.Local
            ReportViewer1.Visible = True
            ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
            ReportViewer1.LocalReport.DataSources.Clear()
            ' Lets the report fetch the logo from the path in PathLogo.
            ReportViewer1.LocalReport.EnableExternalImages = True

            'me pone como nombre del PDF, el nombre del reporte
            ReportViewer1.LocalReport.DisplayName = NombreReporte


            ' Parameter names and the 'DataSet1' source name must match the report definition; a
            ' mismatch throws into the Catch, which shows the message and leaves the viewer
            ' without data.
            Dim Parametros(3) As Microsoft.Reporting.WinForms.ReportParameter
            Parametros(0) = New Microsoft.Reporting.WinForms.ReportParameter("PathLogo", PathLogo)
            Parametros(1) = New Microsoft.Reporting.WinForms.ReportParameter("NombreComercial", NombreComercial)
            Parametros(2) = New Microsoft.Reporting.WinForms.ReportParameter("Slogan", Slogan)
            Parametros(3) = New Microsoft.Reporting.WinForms.ReportParameter("Total", Total)

            Dim Origen As Microsoft.Reporting.WinForms.ReportDataSource
            Origen = New Microsoft.Reporting.WinForms.ReportDataSource("DataSet1", dt)

            ReportViewer1.LocalReport.DataSources.Add(Origen)
            ReportViewer1.LocalReport.SetParameters(Parametros)
            ReportViewer1.RefreshReport()
            ReportViewer1.Focus()

        Catch ex As Exception

            System.Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(ex.Message)
            Exit Sub

        End Try
    End Sub

    Private Sub frmVerRptCxC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarDatos()
        Me.ReportViewer1.RefreshReport()
    End Sub
End Class
