' Shows relationship-type records from N_Tipo_Relacion in a grid, filters them as the search text
' changes, and opens the shared frmEditarTipoDeRelacion dialog to add or edit, reloading the grid
' when the dialog closes. Listar and Buscar both rebind dgvListado.DataSource, update the
' record-count label and call formato, so the column layout is reapplied after every rebind. The
' dialog is driven through its default instance: Id_Entidad is set before ShowDialog, with btNuevo
' passing 0. Deletion calls N_Tipo_Relacion.Eliminar with an id read from the grid.
Imports Negocio
Public Class frmCRUD_Tipo_Relacion
    Private Sub formato()
        With dgvListado
            ' Columns are looked up by the names Codigo and Relacion; if the data source lacks
            ' them this throws, which lands in the caller's Catch.
            .Columns(0).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns("Codigo").Width = 50
            .Columns("Codigo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("Relacion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub
    Private Sub Listar()
        Try
            Dim N As New N_Tipo_Relacion
            dgvListado.DataSource = N.Listar()
            ' DataSource is typed Object, so .rows.count is resolved late, at run time, against
            ' whatever N.Listar returned.
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub Buscar()
        Try
            Dim N As New N_Tipo_Relacion
            ' Whitespace-only text lists everything; any other text is passed to N.Buscar
            ' untrimmed.
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = N.Listar()
            Else
                dgvListado.DataSource = N.Buscar(txtBuscar.Text)
            End If
            formato()
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btBuscar_Click(sender As Object, e As EventArgs)
        Buscar()
    End Sub

    Private Sub btEliminar_Click(sender As Object, e As EventArgs)
        If MsgBox("¿Confirma eliminar los registros seleccionados?", vbQuestion + vbYesNo, "Confirmar eliminación de registros") = vbYes Then
            Try
                Dim N As New N_Tipo_Relacion

                ' Every row is checked for a ticked Seleccionar cell and deleted with its own
                ' Eliminar call; an exception stops the loop, leaves the remaining rows undeleted
                ' and skips the Listar refresh.
                For Each Fila As DataGridViewRow In dgvListado.Rows
                    Dim marcado As Boolean = Convert.ToBoolean(Fila.Cells("Seleccionar").Value)
                    If marcado Then
                        Dim id As Integer = Convert.ToInt32(Fila.Cells("Id").Value)
                        N.Eliminar(id)
                    End If
                Next
                Listar()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs)
        Buscar()
    End Sub

    Private Sub frmCRUD_Tipo_Relacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        frmEditarTipoDeRelacion.Id_Entidad = 0
        frmEditarTipoDeRelacion.ShowDialog()
        Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        ' Only a numeric value in the first selected cell is used as the id, so selecting a text
        ' cell such as Relacion makes the click do nothing.
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim row As Integer = dgvListado.CurrentCell.RowIndex
            Dim Ent As Integer = dgvListado.SelectedCells(0).Value
            frmEditarTipoDeRelacion.Id_Entidad = Ent
            frmEditarTipoDeRelacion.ShowDialog()
            Buscar()
            ' Column 1 is used because column 0 is hidden, and a hidden cell cannot become the
            ' current cell. The row index was taken before Buscar reloaded the grid.
            If row < dgvListado.Rows.Count Then
                dgvListado.CurrentCell = dgvListado.Item(1, row)
            End If
        End If
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Disposing the form closes it.
        Dispose()
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim Ent As Integer = dgvListado.SelectedCells(0).Value
            If MsgBox("¿Confirma borrar el registro seleccionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar operación.") = MsgBoxResult.Yes Then
                Dim fun As N_Tipo_Relacion = New N_Tipo_Relacion
                ' The message and reload happen only when Eliminar returns True; on False nothing
                ' is shown.
                If fun.Eliminar(Ent) Then
                    MsgBox("Registro eliminado.", MsgBoxStyle.Information, "Borrado de registro.")
                    Listar()
                End If
            End If
        End If
    End Sub

    Private Sub txtBuscar_TextChanged_1(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        ' Text of only spaces still goes to Buscar, where Trim reduces it to "" and the full list
        ' is loaded.
        If txtBuscar.Text <> "" Then
            Buscar()
        Else
            Listar()
        End If
    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            'editar cuando se hace doble click en el datagridview.
            Dim Entidad As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value
            If Entidad > 0 Then
                frmEditarTipoDeRelacion.Id_Entidad = Entidad
                frmEditarTipoDeRelacion.ShowDialog()
                Listar()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvListado_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellContentClick

    End Sub
End Class
