' Shows records from Negocio.N_Meses in a grid and lets the user search, add, edit and delete
' them. Each action creates its own N_Meses object, rebinds dgvListado, reapplies the grid layout
' and updates the record count label. Adding and editing open the shared frmEditarMeses instance
' modally with Id_Entidad set first, then refresh the grid once it closes. Errors from listing,
' searching and bulk deletion are shown in a message box.
Imports System.Windows.Forms

Public Class frmCRUD_Meses

    ''' <summary>
    ''' Runs after every rebinding so the new columns get this layout; it expects columns named
    ''' "Codigo" and "Descripcion" in the bound data.
    ''' </summary>
    Private Sub formato()
        With dgvListado
            .Columns(0).Visible = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill


            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Codigo").Width = 60
            .Columns("Codigo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Descripcion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

        End With
    End Sub

    Private Sub Listar()
        Try
            Dim objcN_Meses As New Negocio.N_Meses
            dgvListado.DataSource = objcN_Meses.Listar()
            ' The count is read late-bound from the data source, so that source must expose Rows.
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString

            formato()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Buscar()
        Try
            Dim objcN_Meses As New Negocio.N_Meses

            ' Blank or spaces-only text lists every record; otherwise the text, untrimmed, filters
            ' the list.
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = objcN_Meses.Listar()
            Else
                dgvListado.DataSource = objcN_Meses.Buscar(txtBuscar.Text)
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
        If MsgBox("¿Confirma eliminar los registros seleccionados?", vbQuestion + vbYesNo, "Confirmar eliminación de registros") = MsgBoxResult.Yes Then
            Try
                Dim obj_meses = New Negocio.N_Meses
                ' Deletes every row whose "Seleccionar" cell is true, by its "Id" value, and
                ' reloads the grid once at the end.
                For Each row As DataGridViewRow In dgvListado.Rows
                    Dim Seleccionar = Convert.ToBoolean(row.Cells("Seleccionar").Value)
                    If Seleccionar Then
                        Dim Id = Convert.ToInt32(row.Cells("Id").Value)
                        obj_meses.Eliminar(Id)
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

    Private Sub frmCRUD_Meses_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        ' Sets Id_Entidad to 0 rather than an existing id before the modal editor opens; the grid
        ' reloads after it closes.
        My.Forms.frmEditarMeses.Id_Entidad = 0
        My.Forms.frmEditarMeses.ShowDialog()
        Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        Dim CurrRow As Integer
        Dim Id_Mes As Integer

        'valida tabla vacia
        If dgvListado.Rows.Count = 0 Then
            Exit Sub
        End If

        'Editar
        If IsNumeric(dgvListado.SelectedCells(0).Value) Then
            ' The row index is saved before Buscar rebinds the grid, so the cursor can return to
            ' the same position.
            CurrRow = dgvListado.CurrentCell.RowIndex
            Id_Mes = dgvListado.SelectedCells(0).Value

            My.Forms.frmEditarMeses.Id_Entidad = Id_Mes
            My.Forms.frmEditarMeses.ShowDialog()

            Buscar()

            ' The saved position is restored only if the filtered grid still reaches it; for
            ' example, row 5 against 3 remaining rows is skipped. Column 1 is used because column
            ' 0 is hidden and cannot be the current cell.
            If CurrRow < dgvListado.Rows.Count Then
                dgvListado.CurrentCell = dgvListado(1, CurrRow)
            End If
        End If
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Disposing the form closes it.
        Dispose()
    End Sub

    Private Sub txtBuscar_TextChanged_1(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        ' An empty box reloads everything; spaces alone go to Buscar, which also lists everything
        ' after trimming.
        If txtBuscar.Text = "" Then
            Listar()
        Else
            Buscar()
        End If
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click
        Dim Id_Mes As Integer
        Dim objcN_Meses As Negocio.N_Meses

        'valida tabla vacia
        If dgvListado.SelectedCells.Count = 0 Then
            Exit Sub
        End If

        If IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Id_Mes = dgvListado.SelectedCells(0).Value

            If MsgBox("¿Confirma borrar el registro seleccionado?", vbQuestion + vbYesNo, "Confirmar operación.") = MsgBoxResult.Yes Then
                objcN_Meses = New Negocio.N_Meses
                ' The message and reload happen only when Eliminar returns True.
                If objcN_Meses.Eliminar(Id_Mes) Then
                    MsgBox("Registro eliminado", vbInformation, "Borrado de registro.")
                    Listar()
                End If
            End If
        End If
    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' Reads the id from hidden column 0; a header double-click (RowIndex -1) throws and
            ' the empty Catch ignores it.
            Dim ID As Integer = CInt(dgvListado.Rows(e.RowIndex).Cells.Item(0).Value)
            If ID > 0 Then
                My.Forms.frmEditarMeses.Id_Entidad = ID
                My.Forms.frmEditarMeses.ShowDialog()
                Buscar()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub dgvListado_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellContentClick

    End Sub
End Class
