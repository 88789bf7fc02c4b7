''' <summary>
''' Shows the payments collected between two chosen dates in a grid, with the data coming from the
''' shared Reporte instance. On load, the range starts at the earliest invoice date and spans one
''' day, and the grid is then filled. Actualizar reloads the grid with the current range, and Todas
''' las fechas widens it to the earliest and latest dates first. Imprimir passes the range to the
''' report viewer form, which opens modally.
''' </summary>
Public Class frmRptCobrosRealizados
    Dim Reporte As New Negocio.N_Reportes
    Private Sub FechasIniciales()
        Dim FechaInicial As Date = Reporte.Get_Fact_FechaMinima
        dtDesde.Value = FechaInicial

        ' DateAdd with "d" adds one day, so an earliest date of 5 March gives a 5–6 March range.
        dtHasta.Value = DateAdd("d", 1, FechaInicial)

    End Sub
    Private Sub btTodasLasFechas_Click(sender As Object, e As EventArgs) Handles btTodasLasFechas.Click
        dtDesde.Value = Reporte.Get_Fact_FechaMinima
        dtHasta.Value = Reporte.Get_Fact_FechaMaxima
        CargarGrilla()
    End Sub

    Private Sub CargarGrilla()
        With DataGridView1
            Dim dtb As DataTable
            dtb = Reporte.Get_Reporte_CobrosRealizados(dtDesde.Value, dtHasta.Value)
            .DataSource = dtb
            ' The first column is hidden, and every column named below must exist in the returned
            ' table.
            .Columns(0).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns("Fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Comprobante").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Folio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Status").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' "C2" shows currency with two decimals in the current culture.
            .Columns("Total").DefaultCellStyle.Format = "C2"
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

        End With
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub btActualizar_Click(sender As Object, e As EventArgs) Handles btActualizar.Click
        CargarGrilla()
    End Sub

    Private Sub frmRptCobrosRealizados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FechasIniciales()
        CargarGrilla()

    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ' This uses the default form instance, whose dates are set before ShowDialog so they are
        ' in place when it opens.
        With frmVerRptCobrosRealizados
            .FechaDesde = dtDesde.Value
            .FechaHasta = dtHasta.Value
        End With

        frmVerRptCobrosRealizados.ShowDialog()

    End Sub
End Class
