' Shows periodicity records from the Negocio layer in a grid and lets the user search, add, edit
' and delete them. Listar and Buscar both rebind dgvListado to a result from N_Periodicidad, then
' reapply formato and refresh the record count label. The new, edit and double-click actions first
' set frmEditarPeriodicidad.Id_Entidad (0 for a new record), then open it modally and rebind once
' it closes. Column 0 holds the id: it is hidden, yet it is the value read by the edit, delete and
' double-click handlers.
Imports Negocio

Public Class frmCRUD_Periodicidad


    ''' <summary>
    ''' Called after every rebind, because a new DataSource regenerates the columns and drops their
    ''' styling; the returned table must contain Periodicidad and Descripcion columns or this throws
    ''' inside the caller's Try.
    ''' </summary>
    Private Sub formato()
        With dgvListado
            .Columns(0).Visible = False 'id

            'Macetas esto es todo lo que se requiere para mantener las celdas formateadas
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            .Columns("Periodicidad").Width = 100
            .Columns("Periodicidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Descripcion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub

    Private Sub Listar()
        Try
            Dim N_Periodicidad As N_Periodicidad = New N_Periodicidad

            dgvListado.DataSource = N_Periodicidad.Listar
            ' DataSource is read late-bound here, so this relies on Listar returning an object
            ' with a Rows collection, such as a DataTable.
            lblCantRegistros.Text = "# Registros: " + dgvListado.DataSource.rows.count.ToString

            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Buscar()
        Try
            Dim N_Periodicidad As N_Periodicidad = New N_Periodicidad
            ' Text made only of spaces counts as empty, so "   " lists every record instead of
            ' searching.
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = N_Periodicidad.Listar
            Else
                dgvListado.DataSource = N_Periodicidad.Buscar(txtBuscar.Text)
            End If

            formato()
            lblCantRegistros.Text = "# Registros: " + dgvListado.DataSource.rows.count.ToString

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btBuscar_Click(sender As Object, e As EventArgs)
        Buscar()
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs)
        Buscar()
    End Sub

    Private Sub frmCRUD_Periodicidad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        ' An Id_Entidad of 0 is used for a new record, matching the double-click handler, which
        ' only opens the editor for ids above 0.
        frmEditarPeriodicidad.Id_Entidad = 0
        frmEditarPeriodicidad.ShowDialog()

        'Actualizar datagrid
        Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        ' The first selected cell's value is taken as the id, so the edit only runs when that
        ' value is numeric.
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) = True Then

            Dim row As Integer
            ' Captured before Buscar, because rebinding resets the current cell.
            row = dgvListado.CurrentCell.RowIndex

            Dim ID As Integer

            ID = dgvListado.SelectedCells(0).Value
            frmEditarPeriodicidad.Id_Entidad = ID
            frmEditarPeriodicidad.ShowDialog()

            'Actualizar datagrid
            Buscar()
            ' The list may have shrunk after editing: with row 5 remembered and 3 rows left, 5 < 3
            ' fails and the selection stays where the rebind put it. Column 1 is used because the
            ' hidden id column cannot be the current cell.
            If row < dgvListado.Rows.Count Then
                dgvListado.CurrentCell = dgvListado(1, row)
            End If

        End If
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) = True Then
            Dim ID As Integer
            ID = dgvListado.SelectedCells(0).Value

            If MsgBox("¿Confirma borrar el registro seleccionado?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmar operación.") = MsgBoxResult.Yes Then
                Dim N_Periodicidad As N_Periodicidad = New N_Periodicidad
                ' The confirmation and the refresh happen only when Eliminar returns True; a False
                ' result shows nothing.
                If N_Periodicidad.Eliminar(ID) Then
                    MsgBox("Registro eliminado", MsgBoxStyle.Information, "Borrado de registro.")
                    'Actualizar datagrid
                    Listar()
                End If
            End If
        End If
    End Sub

    Private Sub txtBuscar_TextChanged_1(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        If txtBuscar.Text = "" Then
            Listar()
        Else
            Buscar()
        End If
    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            Dim ID As Integer
            ' Double-clicking the header row gives RowIndex -1, which throws here; that error,
            ' like any other in this handler, is swallowed by the empty Catch.
            ID = dgvListado.Rows(e.RowIndex).Cells(0).Value
            If ID > 0 Then
                frmEditarPeriodicidad.Id_Entidad = ID
                frmEditarPeriodicidad.ShowDialog()

                'Actualizar datagrid
                Listar()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
