' Lists users in a grid, filters them from the search box, opens the shared edit form to create or
' change a user, and deletes a user after confirmation. Data comes from N_Usuarios: Listar and
' Buscar rebind the grid, then formato restyles it and the count label is refreshed. Each edit
' path sets frmEditarUsuario.Id_Entidad before showing it modally, with 0 for a new user, and
' reloads the grid afterwards. Column 0 holds the user id and is hidden.
Imports Negocio

Public Class frmCRUD_Usuarios
    ''' <summary>
    ''' Runs after every DataSource assignment. Indexing by column name throws if the returned data
    ''' lacks NombreCompleto or Usuario, and the caller's handler shows that message.
    ''' </summary>
    Private Sub formato()

        With dgvListado
            .Columns(0).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns("NombreCompleto").Width = 100
            .Columns("Usuario").Width = 100
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

        End With

    End Sub
    Private Sub Listar()
        Try
            Dim objtrabajo = New N_Usuarios
            dgvListado.DataSource = objtrabajo.Listar()
            ' This is late-bound, so it only works when Listar returns an object with a Rows
            ' collection, such as a DataTable. Otherwise the exception reaches the message box.
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub Buscar()
        Try
            Dim objtrabajo = New N_Usuarios
            ' Whitespace-only text such as "  " trims to "" and lists every user. The TextChanged
            ' handler only checks for exactly "", so it routes such text here.
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = objtrabajo.Listar()
            Else
                dgvListado.DataSource = objtrabajo.Buscar(txtBuscar.Text)
            End If
            formato()

            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        frmEditarUsuario.Id_Entidad = 0
        frmEditarUsuario.ShowDialog()
        Me.Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        ' The action is skipped when the first selected cell holds no number.
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells.Item(0).Value) Then
            ' Rebinding the grid resets the current cell, so the edited user is located again
            ' by id. Column 1 is used when reselecting because column 0 is hidden, and a hidden
            ' cell cannot be made current.
            Dim idUsuario As Integer = dgvListado.SelectedCells.Item(0).Value
            frmEditarUsuario.Id_Entidad = idUsuario
            frmEditarUsuario.ShowDialog()
            ' Buscar keeps the current search filter instead of resetting it as Listar would.
            Me.Buscar()

            'volver a dejar el registro seleccionado
            For Each fila As DataGridViewRow In dgvListado.Rows
                If Not fila.IsNewRow AndAlso IsNumeric(fila.Cells(0).Value) AndAlso CInt(fila.Cells(0).Value) = idUsuario Then
                    dgvListado.CurrentCell = fila.Cells(1)
                    Exit For
                End If
            Next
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
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells.Item(0).Value) Then
            Dim idUsuario As Integer = dgvListado.SelectedCells.Item(0).Value
            If MsgBox("¿Confirma borrar el usuario seleccionado?", MsgBoxStyle.Question + vbYesNo, "Confirmar operación.") = vbYes Then
                Dim ut As N_Usuarios = New N_Usuarios
                ' The grid is reloaded only when Eliminar returns True. A False result shows
                ' nothing.
                If (ut.Eliminar(idUsuario)) Then
                    MsgBox("Usuario Eliminado", MsgBoxStyle.Information, "Borrado de registro.")
                    Me.Listar()
                End If
            End If
        End If
    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' Double-clicking a header gives RowIndex -1, and a null or non-numeric id fails
            ' conversion. Both throw and are ignored by the empty Catch.
            Dim idUsuario As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value
            If idUsuario > 0 Then
                frmEditarUsuario.Id_Entidad = idUsuario
                frmEditarUsuario.ShowDialog()
                Me.Buscar()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmCRUD_Usuarios_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Listar()
    End Sub
End Class
