' A Windows Forms screen for countries: it shows the list returned by the business-layer N_Paises
' class in a grid, filters it as the user types, and deletes rows after confirmation. New and
' edited records go through the frmEditarPaises dialog. That dialog is opened modally after its
' Id_Entidad is set, and the grid is reloaded once it closes. Every reload replaces the
' DataSource, so formato must run again after it.
Imports Negocio
Public Class frmCRUD_Paises

    Private Sub formato()

        ' Rebinding regenerates the columns, so this styling is lost on every reload. The grid
        ' must have columns named Pais, Descripcion and Agrupaciones, or this throws.
        With dgvListado
            .Columns(0).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns("Pais").Width = 60
            .Columns("Descripcion").Width = 180
            .Columns("Pais").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Descripcion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Agrupaciones").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub


    Private Sub Listar()

        Try

            Dim Paises As New N_Paises()
            dgvListado.DataSource = Paises.Listar()
            ' The DataSource is read late-bound, so the count only works if the bound object
            ' exposes Rows.
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString
            formato()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Buscar()

        Try

            Dim Paises As New N_Paises()

            ' Text that is only spaces trims to empty, so it shows the full list rather than
            ' searching.
            If Trim(txtBuscar.Text) = "" Then

                dgvListado.DataSource = Paises.Listar()
            Else

                dgvListado.DataSource = Paises.Buscar(txtBuscar.Text)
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

        ' 0 is passed in place of an existing row id.
        frmEditarPaises.Id_Entidad = 0
        frmEditarPaises.ShowDialog()
        Listar()
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged

        ' Only a truly empty box goes to Listar; a box of spaces goes through Buscar.
        If txtBuscar.Text = "" Then

            Listar()
        Else
            Buscar()
        End If
    End Sub

    Private Sub frmCRUD_Paises_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Listar()
    End Sub


    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click

        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then

            ' The row index is saved so the selection can be restored after the grid is rebound.
            Dim Pos As Integer = dgvListado.CurrentCell.RowIndex
            Dim id As Integer = dgvListado.SelectedCells(0).Value

            frmEditarPaises.Id_Entidad = id
            frmEditarPaises.ShowDialog()
            Buscar()
            ' For example, if row 5 was current and the refreshed list has 5 rows, the index is
            ' out of range and the selection is left as is.
            If Pos < dgvListado.Rows.Count Then
                ' Column 1 is used because column 0 is hidden.
                dgvListado.CurrentCell = dgvListado(1, Pos)
            End If

        End If

    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click

        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then

            Dim id As Integer = dgvListado.SelectedCells(0).Value

            If MsgBox("¿Confirma borrar el país seleccionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar operación.") = MsgBoxResult.Yes Then

                Dim borra As New N_Paises

                ' The list is refreshed and the message shown only when Eliminar returns True.
                If borra.Eliminar(id) Then

                    Listar()
                    MsgBox("País eliminado", MsgBoxStyle.Information, "Borrado de registro.")
                End If
            End If
        End If
    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick

        Try
            ' A double-click on the header row gives RowIndex -1, which throws here and is
            ' swallowed by the empty Catch.
            Dim id As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value

            If id > 0 Then

                frmEditarPaises.Id_Entidad = id
                frmEditarPaises.ShowDialog()
                Listar()

            End If

        Catch ex As Exception

        End Try
    End Sub


End Class
