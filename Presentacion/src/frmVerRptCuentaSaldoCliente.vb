' Shows a local report of one client's account, with rows fetched for Id_Cliente and a Total
' passed in as a parameter alongside the issuer's logo path, trade name and slogan. Both
' properties must be set before the form loads, because Load calls CargarDatos right away; the
' display name is fixed, so every export is proposed under the same name.
Imports Microsoft.Reporting.WinForms

Public Class frmVerRptCuentaSaldoCliente

    Public Property Id_Cliente As Integer
    ''' <summary>
    ''' Not computed here; the caller supplies it and it reaches the report only as the Total
    ''' parameter, converted to text.
    ''' </summary>
    Public Property Total As Decimal
    Dim Reporte As New Negocio.N_Reportes

    Private Function dt_Grilla() As DataTable
        Return Reporte.Get_CuentaDeCliente(Id_Cliente)
    End Function

    Private Function GetNombreArchivo() As String

        Return "Saldo de Cliente"

    End Function

    Private Sub frmVerRptCuentaSaldoCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarDatos()
        Me.ReportViewer1.RefreshReport()
    End Sub

    Public Sub CargarDatos()
        ' Fetched before the Try, so a failing query escapes the message box below.
        Dim dt As DataTable = dt_Grilla()

        Dim ClsEmisor As New Negocio.N_Emisor
        Dim Emisor = ClsEmisor.Cargar()
        Dim PathLogo As String = Emisor.Logo
        Dim NombreComercial As String = Emisor.Nombre_Comercial
        Dim Slogan As String = Emisor.Leyenda_Comercial

        Dim NombreReporte = GetNombreArchivo()
        Try

            ReportViewer1.ProcessingMode = ProcessingMode.Local
            ReportViewer1.Visible = True
            ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)
            ' Clearing prevents duplicate DataSet1 sources if CargarDatos runs again.
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.EnableExternalImages = True

            'me pone como nombre del PDF, el nombre del reporte
            ReportViewer1.LocalReport.DisplayName = NombreReporte


            ' Four slots (upper bound 3); names must match the report's parameters or
            ' SetParameters throws into the Catch.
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

End Class
