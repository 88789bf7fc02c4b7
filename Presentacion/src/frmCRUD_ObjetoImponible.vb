' Lists taxable-object records in a grid, filters them from the search box, and deletes or opens a
' shared edit dialog for them, reloading the grid afterwards. Each load uses a new N_ObjetoImp
' instance, and formato runs after every DataSource assignment because the column layout follows
' the bound source. Before ShowDialog, the dialog receives the record id through Id_Entidad; the
' New button passes zero.
Imports Negocio

Public Class frmCRUD_ObjetoImponible

#Region "Métodos"
    Private Sub formato()
        With dgvListado

            ' Column 0 holds the numeric id that the edit, delete and double-click handlers read.
            ' It is hidden from view but its value can still be read.
            .Columns(0).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            .Columns("Codigo").Width = 60
            .Columns("Codigo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("Descripcion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

        End With
    End Sub
    Private Sub Listar()
        Try
            Dim oN_ObjetoImp As New N_ObjetoImp
            dgvListado.DataSource = oN_ObjetoImp.Listar()
            ' DataSource is late-bound here, so the returned object must expose Rows.Count, as a
            ' DataTable does.
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.tostring()
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Buscar()
        Try
            Dim oN_ObjetoImp As New N_ObjetoImp
            ' Blank or whitespace-only text falls back to the full list, so "  " shows every
            ' record.
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = oN_ObjetoImp.Listar()
            Else
                dgvListado.DataSource = (oN_ObjetoImp.Buscar(txtBuscar.Text))
            End If
            formato()
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.tostring()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        MyBase.Dispose()
    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        frmEditarObjetoImponible.Id_Entidad = 0
        frmEditarObjetoImponible.ShowDialog()
        Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            ' The row index is saved so the cursor can be restored after the refresh. For example,
            ' after editing row 5, row 5 is selected again if at least 6 rows remain.
            Dim IndexFila As Integer = dgvListado.CurrentCell.RowIndex
            Dim IndexId As Integer = CInt(dgvListado.SelectedCells(0).Value)

            frmEditarObjetoImponible.Id_Entidad = IndexId
            frmEditarObjetoImponible.ShowDialog()
            Buscar()
            If IndexFila < dgvListado.Rows.Count Then
                ' Column 1 is used because a hidden column cannot become the current cell.
                dgvListado.CurrentCell = dgvListado.Item(1, IndexFila)
            End If
        End If
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        If txtBuscar.Text = "" Then Listar() Else Buscar()
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim Id As Integer = CInt(dgvListado.SelectedCells(0).Value)
            Dim Resultado As MsgBoxResult
            Resultado = MsgBox("¿Confirma borrar el registro seleccionado?", MsgBoxStyle.Question + vbYesNo, "Confirmar operación.")

            If Resultado = MsgBoxResult.Yes Then

                Dim oN_ObjetoImp As New N_ObjetoImp

                ' The grid reloads and the confirmation appears only when Eliminar returns True. A
                ' False result changes nothing and shows no message.
                If oN_ObjetoImp.Eliminar(Id) Then
                    Listar()
                    MsgBox("Registro eliminado", MsgBoxStyle.Information, "Borrado de registro.")
                End If
            End If
        End If
    End Sub

    Private Sub frmCRUD_ObjetoImponible_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' Any error here is swallowed silently, such as a header double-click that gives
            ' RowIndex -1.
            Dim Id_Entidad As Integer = CInt(dgvListado.Rows(e.RowIndex).Cells(0).Value)
            If Id_Entidad > 0 Then
                frmEditarObjetoImponible.Id_Entidad = Id_Entidad
                frmEditarObjetoImponible.ShowDialog()
                Listar()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
