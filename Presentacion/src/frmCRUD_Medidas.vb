''' <summary>
''' Lists units of measure from the Negocio layer in a grid and lets the user search, add, edit and
''' delete them. Listar and Buscar both rebind the grid, refresh the record count and reapply
''' formato, so formato must run after each rebind. Searching calls Buscar as the user types, while
''' an empty box brings back the full list. Adding, editing and double-clicking all open the
''' frmEditarMedidas dialog with an id in Id_Entidad and reload the grid once it closes.
''' </summary>
Public Class frmCRUD_Medidas

    Private Sub formato()

        With dgvListado
            ' Column 0 holds the id. It is hidden, but the delete, edit and double-click
            ' handlers still read it.
            .Columns(0).Visible = False ' Id
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With

    End Sub
    Private Sub Listar()
        Try
            Dim _N_UnidadesDeMedida As New Negocio.N_UnidadesDeMedida
            dgvListado.DataSource = _N_UnidadesDeMedida.Listar()
            ' The count is read late-bound from the grid's DataSource rows, after the new data is
            ' bound.
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub Buscar()
        Try
            Dim _N_UnidadesDeMedida As New Negocio.N_UnidadesDeMedida
            ' Text that is only spaces counts as empty here, so it lists every record instead of
            ' searching.
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = _N_UnidadesDeMedida.Listar
            Else
                dgvListado.DataSource = _N_UnidadesDeMedida.Buscar(txtBuscar.Text)
            End If
            formato()
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs)
        Buscar()
    End Sub

    Private Sub frmCRUD_Medidas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    ''' <summary>
    ''' A completely empty box goes straight to Listar; any other text goes through Buscar.
    ''' </summary>
    Private Sub txtBuscar_TextChanged_1(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        If txtBuscar.Text = "" Then
            Listar()
        Else
            Buscar()
        End If

    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        ' The id is set to 0 before the dialog opens, so no id left over from an earlier edit is
        ' passed in.
        My.Forms.frmEditarMedidas.Id_Entidad = 0
        My.Forms.frmEditarMedidas.ShowDialog()
        Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            ' The row index is kept because Buscar rebinds the grid. Column 1 is used since a
            ' hidden column cannot become the current cell.
            Dim Fila As Integer = dgvListado.CurrentCell.RowIndex
            Dim _Id As Integer = dgvListado.SelectedCells(0).Value
            My.Forms.frmEditarMedidas.Id_Entidad = _Id
            My.Forms.frmEditarMedidas.ShowDialog()
            ' Buscar keeps any active filter after the edit instead of reloading the full list.
            Buscar()
            ' The filtered list can have fewer rows after the edit, so the old row index is
            ' checked against the new row count.
            If Fila < dgvListado.Rows.Count Then
                dgvListado.CurrentCell = dgvListado.Item(1, Fila)
            End If
        End If
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim _Id As Integer = dgvListado.SelectedCells(0).Value
            Dim resp As Integer = MsgBox("¿Confirma borrar el registro seleccionado?", vbQuestion + vbYesNo, "Confirmar operación.")
            If resp = vbYes Then
                Dim _N_UnidadesDeMedida As New Negocio.N_UnidadesDeMedida
                ' The grid reloads only when Eliminar returns True; a False result shows no
                ' message.
                If _N_UnidadesDeMedida.Eliminar(_Id) = True Then
                    MsgBox("Registro eliminado", vbInformation + vbOKOnly, "Borrado de registro.")
                    Listar()
                End If
            End If
        End If
    End Sub


    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' Double-clicking a header gives row index -1, and the empty Catch swallows the
            ' exception that follows.
            Dim _Id As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value
            If _Id > 0 Then
                My.Forms.frmEditarMedidas.Id_Entidad = _Id
                My.Forms.frmEditarMedidas.ShowDialog()
                Listar()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
