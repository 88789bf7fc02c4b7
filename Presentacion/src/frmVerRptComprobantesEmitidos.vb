' Shows a local report of the vouchers returned for the range FechaDesde to FechaHasta. On load,
' CargarDatos takes the rows from dt_Grilla, which shortens voucher type names and receptor names,
' then adds the issuer's logo path, trade name and slogan as parameters and binds everything to
' ReportViewer1 under a timestamped display name. The date properties must be set before the form
' is shown, because Load reads them immediately.
Imports Microsoft.Reporting.WinForms

Public Class frmVerRptComprobantesEmitidos

    ''' <summary>
    ''' Both range bounds are read only at load; they go to the data query and, converted to text,
    ''' to the report parameters.
    ''' </summary>
    Public Property FechaDesde As DateTime
    Public Property FechaHasta As DateTime
    Dim Reporte As New Negocio.N_Reportes

    Private Sub frmVerRptComprobantesEmitidos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarDatos()
        Me.ReportViewer1.RefreshReport()
    End Sub

    ''' <summary>
    ''' Fetches the rows for the range and rewrites them in place before binding, so the report sees
    ''' short codes and capped names rather than the stored values.
    ''' </summary>
    Private Function dt_Grilla() As DataTable
        Dim dt As DataTable = Reporte.Get_Reporte_TodosLosComprobantes(FechaDesde, FechaHasta)

        Dim NombreReceptor As String
        For Each fila As DataRow In dt.Rows
            ' Each test compares after changing case, so matching ignores case: 'Factura' lowers
            ' to 'factura' and becomes 'FACT.'; values matching none of the four stay as they are.
            If fila.Item("Comprobante").ToString.ToLower = "complemento pago" Then
                fila.Item("Comprobante") = "R.E.P."
            End If

            If fila.Item("Comprobante").ToString.ToLower = "factura" Then
                fila.Item("Comprobante") = "FACT."
            End If

            If fila.Item("Comprobante").ToString.ToUpper = "NOTA DE CREDITO" Then
                fila.Item("Comprobante") = "N.C."
            End If
            If fila.Item("Comprobante").ToString.ToUpper = "NOTA DE VENTA" Then
                fila.Item("Comprobante") = "NOTA"
            End If


            'recorto la receptor cuando son más de 30 caracteres para que no se desconfigure el reporte
            NombreReceptor = fila.Item("Nombre")
            ' Strings.Mid from position 1 with length 30 keeps the first 30 characters, so a
            ' 45-character name is stored as its first 30; names of 30 or fewer are untouched.
            If NombreReceptor.Length > 30 Then

                'recorte la cadena a 30 caracteres
                fila.Item("Nombre") = Strings.Mid(NombreReceptor, 1, 30)

            End If


        Next

        Return dt
    End Function

    Private Function GetNombreArchivo() As String

        ' Reads the clock once so all parts come from the same instant. Parts are not zero-padded,
        ' so 9:07:03 yields Hora_9_7_3, and two exports within the same second get the same name.
        Dim ahora As Date = Date.Now
        Dim dia As String = ahora.Day.ToString
        Dim mes As String = ahora.Month.ToString
        Dim ano As String = ahora.Year.ToString
        Dim hora As String = ahora.Hour.ToString
        Dim minuto As String = ahora.Minute.ToString
        Dim segundo As String = ahora.Second.ToString

        Dim FechaTexto = dia & "-" & mes & "-" & ano & "_Hora_" & hora & "_" & minuto & "_" & segundo

        Dim NombreReporte = "Comprobantes_Emitidos_" & FechaTexto
        Return NombreReporte

    End Function

    Public Sub CargarDatos()
        ' Called outside the Try, so a failure loading or reshaping the rows is not caught by the
        ' message box below.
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
            ' Clearing first keeps a repeated call of this public method from binding a second
            ' data source.
            ReportViewer1.LocalReport.DataSources.Clear()
            ' Needed for the report to load the logo from the file path sent as PathLogo.
            ReportViewer1.LocalReport.EnableExternalImages = True

            'me pone como nombre del PDF, el nombre del reporte
            ReportViewer1.LocalReport.DisplayName = NombreReporte


            ' Upper bound 4 gives five slots, one per parameter below; names must match the report
            ' definition or SetParameters throws into the Catch. Dates are passed as text.
            Dim Parametros(4) As Microsoft.Reporting.WinForms.ReportParameter
            Parametros(0) = New Microsoft.Reporting.WinForms.ReportParameter("FechaDesde", FechaDesde)
            Parametros(1) = New Microsoft.Reporting.WinForms.ReportParameter("FechaHasta", FechaHasta)
            Parametros(2) = New Microsoft.Reporting.WinForms.ReportParameter("PathLogo", PathLogo)
            Parametros(3) = New Microsoft.Reporting.WinForms.ReportParameter("NombreComercial", NombreComercial)
            Parametros(4) = New Microsoft.Reporting.WinForms.ReportParameter("Slogan", Slogan)

            Dim Origen As Microsoft.Reporting.WinForms.ReportDataSource
            ' 'DataSet1' must be the dataset name the report expects.
            Origen = New Microsoft.Reporting.WinForms.ReportDataSource("DataSet1", dt)

            ReportViewer1.LocalReport.DataSources.Add(Origen)
            ReportViewer1.LocalReport.SetParameters(Parametros)
            ReportViewer1.RefreshReport()
            ReportViewer1.Focus()

        Catch ex As Exception

            ' Restores the default cursor, shows the error and leaves; Load still refreshes the
            ' viewer afterwards.
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(ex.Message)
            Exit Sub

        End Try
    End Sub

    Private Sub ReportViewer1_Load(sender As System.Object, e As System.EventArgs) Handles ReportViewer1.Load
    End Sub

End Class
