' Lists product and service keys from Negocio.N_Claves_Productos_Servicios in dgvLista, filters
' them as txtBuscar changes, and opens frmEditarClaves_Productos_Servicios as a modal dialog to
' create or edit one. The editor is used through its default instance, with Id_Entidad set before
' ShowDialog. After a dialog closes or a delete succeeds, the grid is rebound, and formato runs
' again after each rebind.
Imports Negocio
Public Class frmCRUD_Claves_Productos_Servicios
    Private Sub formato()
        With dgvLista
            ' Column 0 holds the record id that the double-click handler reads, so it stays bound
            ' while hidden.
            .Columns(0).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns("Clave").Width = 100
            .Columns("Clave").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Descripcion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

        End With

    End Sub

    Private Sub Listar()
        Try
            Dim obj As New Negocio.N_Claves_Productos_Servicios
            dgvLista.DataSource = obj.Listar
            ' DataSource is typed Object, so this call is late-bound and needs the value from
            ' Listar to expose Rows.
            lblCantRegistros.Text = "# Registros: " & dgvLista.DataSource.rows.count.ToString

            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Buscar()
        Try
            Dim obj As New Negocio.N_Claves_Productos_Servicios
            ' Whitespace-only text lists every record here, while txtBuscar_TextChanged only
            ' checks for exactly "".
            If Trim(txtBuscar.Text) = "" Then
                dgvLista.DataSource = obj.Listar
            Else
                dgvLista.DataSource = obj.Buscar(txtBuscar.Text)
            End If

            formato()
            lblCantRegistros.Text = "# Registros: " & dgvLista.DataSource.rows.count.ToString

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Dispose closes the form and releases it, rather than just hiding it.
        Dispose()
    End Sub


    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        ' An Id_Entidad of 0 opens the editor for a new record.
        frmEditarClaves_Productos_Servicios.Id_Entidad = 0
        frmEditarClaves_Productos_Servicios.ShowDialog()
        Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        ' The IsNumeric check keeps CInt from throwing when the first selected cell holds no
        ' number.
        If dgvLista.SelectedCells.Count > 0 AndAlso IsNumeric(dgvLista.SelectedCells.Item(0).Value) Then
            Dim id As Integer = CInt(dgvLista.SelectedCells.Item(0).Value)
            ' Buscar rebinds the grid and loses the selection, so the row index is kept to restore
            ' it.
            Dim currRow As Integer = dgvLista.CurrentCell.RowIndex
            frmEditarClaves_Productos_Servicios.Id_Entidad = id
            frmEditarClaves_Productos_Servicios.ShowDialog()
            ' Buscar keeps the current filter, where Listar would drop it.
            Buscar()
            ' The edit may shrink the filtered list, so the saved index is checked against the new
            ' row count. Column 1 is used because the hidden column 0 cannot become the current
            ' cell.
            If currRow < dgvLista.Rows.Count Then
                dgvLista.CurrentCell = dgvLista.Item(1, currRow)
            End If
        End If
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        If txtBuscar.Text = "" Then
            Listar()
        Else
            Buscar()
        End If
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click
        If dgvLista.SelectedCells.Count > 0 AndAlso IsNumeric(dgvLista.SelectedCells.Item(0).Value) Then
            Dim id As Integer = CInt(dgvLista.SelectedCells.Item(0).Value)
            If MsgBox("¿Confirma borrar la clave de producto o servicio seleccionada?", vbQuestion + vbYesNo, "Confirmar operación.") = vbYes Then
                Dim obj As New Negocio.N_Claves_Productos_Servicios
                ' When Eliminar returns False, nothing is shown and the grid is not reloaded.
                If obj.Eliminar(id) Then
                    MsgBox("Clave eliminada", vbInformation + vbOKOnly, "Borrado de registro.")
                    Listar()
                End If
            End If
        End If
    End Sub

    Private Sub frmCRUD_Claves_Productos_Servicios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub dgvLista_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLista.CellContentClick

    End Sub

    Private Sub dgvLista_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLista.CellDoubleClick
        Try
            ' A header double-click gives RowIndex -1, and Rows(-1) throws. The empty Catch
            ' swallows that and any conversion error. Ids of 0 or less open nothing.
            Dim id As Integer = CInt(dgvLista.Rows(e.RowIndex).Cells(0).Value)
            If id > 0 Then
                frmEditarClaves_Productos_Servicios.Id_Entidad = id
                frmEditarClaves_Productos_Servicios.ShowDialog()
                Listar()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
