''' <summary>
''' Lists the clients with balances returned by Reporte.Get_ClientesConSaldos in a grid and sums
''' their Saldo values into the Total field, which both the label and the print form use. Loading
''' the form fills the grid. The print button passes Total to frmVerRptCxC. The detail button opens
''' frmRptSaldosDeCliente as an MDI child for the client id read from the selected cell.
''' </summary>
Public Class frmRptCxC
    Dim Reporte As New Negocio.N_Reportes
    Dim Total As Decimal


    Private Sub frmRptCxC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarGrilla()
    End Sub

    Private Sub CargarGrilla()
        Dim Dt As DataTable = Reporte.Get_ClientesConSaldos
        With DataGridView1
            .DataSource = Dt
            .Columns(0).Visible = False

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("Cliente").Width = 600
            .Columns("CantFact").Width = 70

            .Columns("Cliente").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Saldo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("CantFact").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("Saldo").DefaultCellStyle.Format = "C2"
            .Columns("CantFact").HeaderText = "# Fact."

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

        End With

        ' Total is only added to here, and CargarGrilla runs only from Load, so the sum covers one
        ' filling of the grid.
        For Each DRow As DataRow In Dt.Rows
            Total += DRow("Saldo")
        Next

        ' Zero or negative totals show the fixed "$0" text. For example, balances 150.50 and -200
        ' give -49.50, which displays as "$0". A positive total is formatted with the current
        ' culture's currency format.
        If Total > 0 Then
            Me.lblSaldoTotal.Text = "Saldo Total: " & Total.ToString("c")
        Else
            Me.lblSaldoTotal.Text = "Saldo Total: $0"
        End If

    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ' Total is set before ShowDialog so the printed report shows the same sum as the label.
        frmVerRptCxC.Total = Total
        frmVerRptCxC.ShowDialog()
    End Sub

    Private Sub btVerDetalle_Click(sender As Object, e As EventArgs) Handles btVerDetalle.Click
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        ' Only a numeric first selected cell is used as the id, so the conversion on the next line
        ' cannot fail.
        If IsNumeric(DataGridView1.SelectedCells(0).Value) Then

            Dim idcliente As Integer = DataGridView1.SelectedCells(0).Value
            frmRptSaldosDeCliente.Dispose() ' the grid loads on Load only: an open one would keep the last client
            frmRptSaldosDeCliente.MdiParent = frmPrincipal
            frmRptSaldosDeCliente.Id_Cliente = idcliente
            frmRptSaldosDeCliente.Show()

        End If
    End Sub
End Class
