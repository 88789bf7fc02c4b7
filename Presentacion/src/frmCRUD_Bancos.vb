' Shows banks from Negocio.N_Bancos in a grid, filters them by the search box, and opens
' frmEditarBanco to create or edit one. The edit form is driven by its shared Id_Entidad value,
' set just before ShowDialog: 0 means a new bank, any other value is the bank's id. After each
' dialog or delete the grid is reloaded. formato must run after each rebind because it styles
' columns by name.
Imports System.Windows.Forms

Public Class frmCRUD_Bancos

    ''' <summary>
    ''' Column 0 is hidden but still holds the id that the edit, delete and double-click handlers
    ''' read. The returned table must contain columns named Codigo and Banco.
    ''' </summary>
    Private Sub formato()
        With dgvListado
            .Columns(0).Visible = False

            'Centrado
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            .Columns("Codigo").Width = 100
            .Columns("Codigo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Banco").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige


        End With
    End Sub

    Private Sub Listar()
        Try

            Dim obj As New Negocio.N_Bancos

            dgvListado.DataSource = obj.Listar()

            ' DataSource is read late-bound, so this works only if Listar returns an object with a
            ' Rows collection.
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString()
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Buscar()
        Try

            Dim obj As New Negocio.N_Bancos

            ' Blank or whitespace-only text lists every bank. TextChanged sends text like "  "
            ' here, and Trim turns it into the full list.
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = obj.Listar()
            Else
                dgvListado.DataSource = obj.Buscar(txtBuscar.Text)
            End If

            formato()

            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Disposing closes the form and frees its controls.
        Me.Dispose()
    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        ' An id of 0 tells the edit form to create a new bank.
        frmEditarBanco.Id_Entidad = 0
        frmEditarBanco.ShowDialog()
        Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        ' The first selected cell must hold a number, which is then used as the bank id.
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            ' The row index is taken before Buscar rebinds the grid, so the selection can return
            ' to the same row.
            Dim fila As Integer = Me.dgvListado.CurrentCell.RowIndex
            Dim Id As Integer = dgvListado.SelectedCells(0).Value

            frmEditarBanco.Id_Entidad = Id
            frmEditarBanco.ShowDialog()
            Buscar()

            ' The guard is needed because the refreshed list may have fewer rows. Column 1 is used
            ' because a hidden column cannot hold the current cell.
            If fila < dgvListado.Rows.Count Then
                dgvListado.CurrentCell = dgvListado(1, fila)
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
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim Id As Integer = dgvListado.SelectedCells(0).Value

            ' The bank is deleted only if the user answers Yes, and the grid reloads only if
            ' Eliminar returns True.
            If MsgBox("¿Confirma borrar el banco seleccionado?", vbQuestion + vbYesNo, "Confirmar operación.") = MsgBoxResult.Yes Then
                Dim obj As New Negocio.N_Bancos

                If (obj.Eliminar(Id)) Then
                    MsgBox("Banco eliminado", vbInformation, "Borrado de registro.")
                    Listar()
                End If
            End If
        End If
    End Sub

    Private Sub frmCRUD_Bancos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub dgvListado_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellContentClick

    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' The id comes from hidden column 0. Double-clicking a header gives RowIndex -1, which
            ' throws, and the empty Catch ignores it.
            Dim Id As Integer = dgvListado.Item(0, e.RowIndex).Value
            If Id > 0 Then
                frmEditarBanco.Id_Entidad = Id
                frmEditarBanco.ShowDialog()
                Listar()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
