' Lists one customer's account rows (client, date, invoice, total, paid, balance) in a grid and
' sums their balances. Id_Cliente must be set before the form is shown, because the Load handler
' queries with it. Total is computed once during load and then reused by the print button, so the
' report receives the total that was on screen. The hidden first grid column holds the id that the
' invoice viewer is opened with.
Imports Negocio

Public Class frmRptSaldosDeCliente
    Public Property Id_Cliente As Integer
    Dim Reporte As New N_Reportes
    Dim Total As Decimal

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub frmRptSaldosDeCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrilla()
    End Sub

    ''' <summary>
    ''' Columns are looked up by name, so the returned table must contain Nombre, Fecha, Folio,
    ''' Total, Pagado and Saldo, otherwise the lookups throw.
    ''' </summary>
    Private Sub CargarGrilla()
        Dim dt As DataTable = Reporte.Get_CuentaDeCliente(Id_Cliente)

        With DataGridView1
            .DataSource = dt
            .Columns(0).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Nombre").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Folio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Pagado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Saldo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Total").DefaultCellStyle.Format = "C2"
            .Columns("Pagado").DefaultCellStyle.Format = "C2"
            .Columns("Saldo").DefaultCellStyle.Format = "C2"
            .Columns("Nombre").HeaderText = "Cliente"
            .Columns("Folio").HeaderText = "Factura"
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With

        ' Reset before summing. For example, balances of 100.50 and 49.50 give 150.00, and the
        ' label shows it in the current culture's currency format.
        Total = 0
        For Each dw As DataRow In dt.Rows
            Total += dw("Saldo")
        Next

        ' When the sum is zero or negative, the label keeps whatever text it had before.
        If Total > 0 Then
            lblTotal.Text = "Saldo Total: " & Total.ToString("c")
        End If

    End Sub

    Private Sub btVerFactura_Click(sender As Object, e As EventArgs) Handles btVerFactura.Click
        ' With no rows, CurrentRow would be Nothing, so the click does nothing.
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        ' Passes the value of the hidden column 0 as the id of the invoice to open.
        frmEditarFactura.Id_Entidad = DataGridView1.CurrentRow.Cells(0).Value
        frmEditarFactura.ShowDialog()
    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ' Passes the Total summed in CargarGrilla, without recalculating it.
        frmVerRptCuentaSaldoCliente.Id_Cliente = Id_Cliente
        frmVerRptCuentaSaldoCliente.Total = Total
        frmVerRptCuentaSaldoCliente.ShowDialog()

    End Sub

End Class
