' Shows CFDI usage records from N_Uso_CFDI in a grid, filters them as the user types, and opens
' frmEditarUso_CFDI as a modal dialog to create or edit a record, reloading the grid once the
' dialog closes. Deletion asks for confirmation and reloads only when Eliminar returns True. Each
' reload calls formato after rebinding DataSource so the styling applies to the newly bound
' columns.
Imports Negocio

Public Class frmCRUD_Uso_CFDI
    Private Sub formato()
        With dgvListado
            ' The first column holds the numeric record id that the double-click handler reads
            ' with Cells(0); it is hidden but still present.
            .Columns(0).Visible = False

            ' FORMATO Texto Centro
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            ' Indexing by name requires the bound table to contain Codigo and Uso columns,
            ' otherwise an exception reaches the caller's Catch.
            .Columns("Codigo").Width = 100
            .Columns("Codigo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Uso").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' COLOR de las FILAS
            .RowsDefaultCellStyle.BackColor = Color.Bisque

            ' estableciendo colores en las celdas manera alternada
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub

    Private Sub Listar()
        Try
            Dim Objeto As New Negocio.N_Uso_CFDI
            dgvListado.DataSource = Objeto.Listar()

            ' DataSource is accessed late-bound through rows, so Listar must return an object with
            ' a Rows collection, such as a DataTable.
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString()

            formato()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Buscar()
        Try
            Dim Objeto As New N_Uso_CFDI
            ' Whitespace-only text counts as empty and shows the full list instead of searching.
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = Objeto.Listar()
            Else
                dgvListado.DataSource = Objeto.Buscar(Me.txtBuscar.Text)
            End If
            formato()
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmCRUD_Uso_CFDI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        With frmEditarUso_CFDI
            ' Id 0 is the value for a new record here; the double-click handler only opens ids
            ' above 0.
            .Id_Entidad = 0
            .ShowDialog()
        End With
        Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            ' The row index is saved before the dialog so the cursor can be put back after Buscar
            ' rebinds, keeping the current filter.
            Dim NoRenglon As Integer = dgvListado.CurrentCell.RowIndex
            Dim Entidad_ID As Integer = dgvListado.SelectedCells(0).Value
            With frmEditarUso_CFDI
                .Id_Entidad = Entidad_ID
                .ShowDialog()
            End With
            Buscar()
            ' If row 3 was edited but the filter now returns 3 rows, index 3 is out of range and
            ' the selection is not restored.
            If NoRenglon < dgvListado.Rows.Count Then
                ' Column 1 is used because column 0 is hidden and cannot be the current cell.
                dgvListado.CurrentCell = dgvListado(1, NoRenglon)
            End If
        End If
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        ' TextChanged fires on every keystroke, so each character typed runs a new query.
        If txtBuscar.Text = "" Then
            Listar()
        Else
            Buscar()
        End If
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim Entidad_ID As Integer = dgvListado.SelectedCells(0).Value
            If MsgBox("¿Confirma borrar el USO DE CFDI seleccionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar operación.") = MsgBoxResult.Yes Then
                Dim Objeto As New N_Uso_CFDI
                If Objeto.Eliminar(Entidad_ID) Then
                    MsgBox("USO DE CFDI eliminado", vbInformation, "Borrado de registro.")
                    Listar()
                End If
            End If
        End If
    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' Double-clicking the header gives RowIndex -1, which throws; the empty Catch silently
            ' ignores that and non-numeric values.
            Dim Entidad_ID As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value
            If Entidad_ID > 0 Then
                With frmEditarUso_CFDI
                    .Id_Entidad = Entidad_ID
                    .ShowDialog()
                End With
                ' Listar reloads every record, so unlike btEditar any search filter is no longer
                ' applied.
                Listar()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
