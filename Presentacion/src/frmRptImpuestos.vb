' Shows a tax report in a grid for a date range picked on the form. On load the range starts at
' the earliest invoice date and ends one day later, and the grid is filled from the business
' layer's tax query. The refresh and all-dates buttons reload the grid from the date pickers, and
' printing hands the same range to frmVerRptImpuestos. All handlers share one N_Reportes instance.
Imports Negocio
Public Class frmRptImpuestos
    Private Reporte As New N_Reportes
    Private Sub FechasIniciales()
        Dim FechaInicial As Date = Reporte.Get_Fact_FechaMinima
        dtDesde.Value = FechaInicial
        ' The window spans the first invoice date and the next day: if the earliest date is the
        ' 5th, the To picker shows the 6th.
        dtHasta.Value = DateAdd("d", 1, FechaInicial)
    End Sub

    Private Sub btTodasLasFechas_Click(sender As Object, e As EventArgs) Handles btTodasLasFechas.Click
        ' Minimum and maximum are fetched in two separate calls before the grid is reloaded.
        dtDesde.Value = Reporte.Get_Fact_FechaMinima
        dtHasta.Value = Reporte.Get_Fact_FechaMaxima
        CargarGrilla()
    End Sub

    Private Sub CargarGrilla()
        Dim dt As DataTable = Reporte.Get_Reporte_Impuestos(dtDesde.Value, dtHasta.Value)
        With DataGridView1
            .DataSource = dt
            ' The first column is hidden by position, so this depends on the column order the
            ' query returns.
            .Columns(0).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            ' Each name looked up here must match a column in the returned table.
            .Columns("Fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Comprobante").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Folio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Status").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Moneda").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Impuesto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Tras_Ret").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Tasa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Base").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Total_Impuestos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' C2 shows currency with two decimals in the current culture.
            .Columns("Base").DefaultCellStyle.Format = "C2"
            .Columns("Total_Impuestos").DefaultCellStyle.Format = "C2"

            .Columns("Tras_Ret").HeaderText = "Tras/Ret"
            .Columns("Total_Impuestos").HeaderText = "$ Impuestos"

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Disposing the form closes it and releases it instead of hiding it.
        Dispose()
    End Sub

    Private Sub btActualizar_Click(sender As Object, e As EventArgs) Handles btActualizar.Click
        CargarGrilla()
    End Sub

    Private Sub frmRptImpuestos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The dates must be set first because CargarGrilla reads both pickers.
        FechasIniciales()
        CargarGrilla()
    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ' The range is set on the viewer form's fields before ShowDialog, which blocks until that
        ' form closes.
        frmVerRptImpuestos.fDesde = dtDesde.Value
        frmVerRptImpuestos.fHasta = dtHasta.Value
        frmVerRptImpuestos.ShowDialog()
    End Sub
End Class
