' Shows a local ReportViewer report of the collections made between FechaDesde and FechaHasta,
' which the caller sets before opening the form. CargarDatos fetches the rows and the issuer's
' logo, trade name and slogan. It binds the rows as "DataSet1" and passes five parameters to the
' report. Load then refreshes the viewer again.
Imports Microsoft.Reporting.WinForms
Imports Negocio


Public Class frmVerRptCobrosRealizados
    Dim Reporte As New N_Reportes
    Public Property FechaDesde As DateTime
    Public Property FechaHasta As DateTime

    Private Sub frmVerRptCobrosRealizados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.CargarDatos()
        Me.ReportViewer1.RefreshReport()
    End Sub

    Private Function dt_Grilla() As DataTable
        Return Reporte.Get_Reporte_CobrosRealizados(FechaDesde, FechaHasta)
    End Function

    ''' <summary>
    ''' Has no declared return type, so it returns Object; the text becomes the report's
    ''' DisplayName.
    ''' </summary>
    Private Function GetNombreArchivo()
        Return "Reporte de Cobros Realizados"
    End Function

    Public Sub CargarDatos()


        Dim dt As DataTable = dt_Grilla()
        Dim N_Emi = New N_Emisor
        ' Runs outside the Try, so an exception while loading the issuer data is not handled by
        ' the message box below.
        Dim Emi = N_Emi.Cargar
        Dim PathLogo = Emi.Logo
        Dim NombreComercial = Emi.Nombre_Comercial
        Dim Slogan = Emi.Leyenda_Comercial
        ' This local variable hides the Reporte field for the rest of the method.
        Dim Reporte As String = GetNombreArchivo()
        Try

            With ReportViewer1
                .ProcessingMode = ProcessingMode.Local
                .Visible = True

                .SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.Normal)
                ' Clearing first avoids a second DataSet1 source if the public CargarDatos is
                ' called more than once.
                .LocalReport.DataSources.Clear()
                ' Lets the report load the logo from the file path in PathLogo.
                .LocalReport.EnableExternalImages = True

                .LocalReport.DisplayName = Reporte
            End With


            ' Bound 4 makes five slots. Each name must match a parameter in the report definition,
            ' or SetParameters throws into the Catch.
            Dim listParam = New ReportParameter(4) {}

            listParam(0) = New ReportParameter("Desde", FechaDesde)
            listParam(1) = New ReportParameter("Hasta", FechaHasta)
            listParam(2) = New ReportParameter("PathLogo", PathLogo)
            listParam(3) = New ReportParameter("NombreComercial", NombreComercial)
            listParam(4) = New ReportParameter("Slogan", Slogan)
            Dim rds = New ReportDataSource("DataSet1", dt)


            With Me.ReportViewer1
                .LocalReport.DataSources.Add(rds)
                .LocalReport.SetParameters(listParam)
                .RefreshReport()
                .Focus()
            End With

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
