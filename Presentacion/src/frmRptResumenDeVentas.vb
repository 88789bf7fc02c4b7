' Shows a sales summary for a date range in a grid and hands the same range to a print viewer. On
' load, the pickers are set to the earliest invoice date through the following day, and the grid
' is filled from the N_Reportes instance. The refresh button reloads the grid with the range in
' the pickers, the all-dates button widens the range to the earliest and latest invoice dates
' first, and the print button passes the current pickers on.
Imports Negocio

Public Class frmRptResumenDeVentas
    ''' <summary>
    ''' One report object, created with the form, serves every query the form makes.
    ''' </summary>
    Private Reporte As New N_Reportes


    Private Sub FechasIniciales()
        Dim fechaMin As Date = Reporte.Get_Fact_FechaMinima()
        dtDesde.Value = fechaMin
        ' DateAdd with "d" adds one calendar day, so an earliest date of day D gives a default
        ' range of D to D+1.
        dtHasta.Value = DateAdd("d", 1, fechaMin)
    End Sub

    Private Sub btTodasLasFechas_Click(sender As Object, e As EventArgs) Handles btTodasLasFechas.Click
        dtDesde.Value = Reporte.Get_Fact_FechaMinima()
        dtHasta.Value = Reporte.Get_Fact_FechaMaxima()
        Call CargarGrilla()
    End Sub
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub btActualizar_Click(sender As Object, e As EventArgs) Handles btActualizar.Click
        Call CargarGrilla()
    End Sub

    ''' <summary>
    ''' Each call rebinds the grid to a fresh table and then reapplies the layout, which relies on
    ''' the returned table having every column named below.
    ''' </summary>
    Private Sub CargarGrilla()
        Dim tabla As DataTable = Reporte.Get_ResumenDeVentas(dtDesde.Value, dtHasta.Value)
        With DataGridView1
            .DataSource = tabla
            ' Column 0 is hidden whatever its name.
            .Columns(0).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            .Columns("Fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Cliente").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("RFC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Comprobante").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Folio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("SubTotal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("IVA").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("IVA_RET").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ISR_RET").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("FP").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("MP").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Status").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' C2 shows the amounts as currency with two decimals, in the current culture.
            .Columns("SubTotal").DefaultCellStyle.Format = "C2"
            .Columns("IVA").DefaultCellStyle.Format = "C2"
            .Columns("IVA_RET").DefaultCellStyle.Format = "C2"
            .Columns("ISR_RET").DefaultCellStyle.Format = "C2"
            .Columns("Total").DefaultCellStyle.Format = "C2"

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub
    Private Sub frmRptResumenDeVentas_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The dates must be set first, because CargarGrilla reads the pickers.
        Call FechasIniciales()
        Call CargarGrilla()
    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ' The range is assigned before ShowDialog, so the viewer has it when it opens and shows
        ' the same dates as the pickers.
        frmVerRptVentas.FechaDesde = dtDesde.Value
        frmVerRptVentas.FechaHasta = dtHasta.Value
        frmVerRptVentas.ShowDialog()
    End Sub


End Class
