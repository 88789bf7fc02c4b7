''' <summary>
''' Lists currencies in a grid and lets the user search, add, edit and delete them through the
''' Negocio.N_Monedas business class and the frmEditarMoneda dialog. Listar loads every record and
''' Buscar filters by the search text; both rebind the grid and then call formato, which needs the
''' freshly generated columns. The edit dialog receives the record Id through its Id_Entidad
''' property, and the grid is reloaded after it closes so changes show up.
''' </summary>
Public Class frmCRUD_Monedas

    Private Sub formato()
        With dgvListado
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            ' Columns are looked up by name, so the bound data must expose Id, Codigo, Moneda,
            ' Decimales, PorDefecto and Cotizacion; a missing one throws, and the caller's Catch
            ' shows the message.
            .Columns("Id").Visible = False
            .Columns("Codigo").Width = 50
            .Columns("Moneda").Width = 280
            .Columns("Decimales").Width = 80
            .Columns("PorDefecto").Width = 70
            .Columns("Cotizacion").Width = 60

            .Columns("Codigo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Moneda").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Decimales").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("PorDefecto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Cotizacion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Cotizacion").DefaultCellStyle.Format = "C4"
            .Columns("Decimales").HeaderText = "# Decimales"

            .RowsDefaultCellStyle.BackColor = Color.Bisque

            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub

    Private Sub Listar()
        Try
            Dim obj As New Negocio.N_Monedas
            dgvListado.DataSource = obj.Listar
            ' DataSource is typed Object, so rows.count is resolved late, at run time; the
            ' returned list must have a Rows collection.
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Buscar()
        Try
            Dim obj As New Negocio.N_Monedas

            ' Text made only of spaces still loads the full list instead of searching.
            If Trim(txtBuscar.Text) = "" Then

                dgvListado.DataSource = obj.Listar

            Else
                dgvListado.DataSource = obj.Buscar(txtBuscar.Text)
            End If
            formato()
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Disposing the form closes it.
        Me.Dispose()
    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        ' An Id of 0 is passed rather than a selected one. Listar then reloads without the search
        ' filter.
        frmEditarMoneda.Id_Entidad = 0
        frmEditarMoneda.ShowDialog()
        Call Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        ' The value of the first selected cell is taken as the Id. A cell that is not numeric
        ' makes the button do nothing.
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells.Item(0).Value) = True Then
            Dim fila As Integer = dgvListado.CurrentCell.RowIndex
            Dim Id_Moneda As Integer = dgvListado.SelectedCells.Item(0).Value
            frmEditarMoneda.Id_Entidad = Id_Moneda
            frmEditarMoneda.ShowDialog()
            ' Buscar keeps the current search filter.
            Call Buscar()
            ' Column 0 holds the hidden Id, and a hidden cell cannot become the current cell, so
            ' the cursor is restored on column 1. The row index is saved beforehand because Buscar
            ' rebinds the grid.
            If fila < dgvListado.RowCount Then
                dgvListado.CurrentCell = dgvListado.Item(1, fila)
            End If
        End If
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        ' Every keystroke queries the data again.
        If txtBuscar.Text = "" Then
            Call Listar()
        Else
            Call Buscar()
        End If
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells.Item(0).Value) = True Then
            Dim Id_Moneda As Integer = dgvListado.SelectedCells.Item(0).Value
            If MsgBox("¿Confirma borrar la moneda seleccionada?", vbQuestion + vbYesNo, "Confirmar operación.") = vbYes Then
                Dim obj As New Negocio.N_Monedas
                ' The grid is reloaded only when Eliminar returns True, and the reload drops any
                ' search filter.
                If obj.Eliminar(Id_Moneda) Then
                    MsgBox("Moneda eliminada", vbInformation + vbOKOnly, "Borrado de registro.")
                    Call Listar()
                End If
            End If
        End If
    End Sub

    Private Sub frmCRUD_Monedas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Listar()
    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' Column 0 is the hidden Id. A double-click on the header gives RowIndex -1, and an
            ' empty cell cannot convert; both throw and are silently ignored by the empty Catch.
            Dim Id_Moneda As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value
            ' Ids of 0 or less are ignored.
            If Id_Moneda > 0 Then
                frmEditarMoneda.Id_Entidad = Id_Moneda
                frmEditarMoneda.ShowDialog()
                Call Buscar()
            End If
        Catch ex As Exception
        End Try
    End Sub


End Class
