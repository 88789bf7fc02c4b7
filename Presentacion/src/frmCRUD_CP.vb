' Shows the records returned by Negocio.N_CP in a grid and filters them as the search box changes.
' It opens frmEditarCP as a modal dialog after setting its Id_Entidad, with 0 for a new record.
' After every dialog or deletion, the grid is reloaded through Listar or Buscar, and both then
' reapply formato. The hidden first column holds the numeric id that the edit, delete and
' double-click handlers read.
Imports Negocio

Public Class frmCRUD_CP
    Private Sub formato()
        With dgvListado

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            ' This only works once DataSource is set, because the "CP" column and column 0 exist
            ' only then. A missing "CP" column throws, and the caller's Try catches it.
            .Columns("CP").Width = 50

            .Columns(0).Visible = False

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With

    End Sub
    Private Sub Listar()
        Try
            Dim l As New Negocio.N_CP
            dgvListado.DataSource = l.Listar
            ' The row count is read late-bound through DataSource.rows, so the object returned by
            ' Listar must expose a Rows collection, as a DataTable does.
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub Buscar()
        Try
            Dim l As New Negocio.N_CP
            ' Text made only of spaces lists every row here, while txtBuscar_TextChanged sends
            ' only exactly "" to Listar.
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = l.Listar
            Else
                dgvListado.DataSource = l.Buscar(txtBuscar.Text)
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
        ' An Id_Entidad of 0 means a new record, while the double-click handler passes only ids
        ' greater than 0.
        frmEditarCP.Id_Entidad = 0
        frmEditarCP.ShowDialog()
        Listar()
    End Sub
    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim Id_CP As Integer = CInt(dgvListado.SelectedCells(0).Value)

            frmEditarCP.Id_Entidad = Id_CP
            frmEditarCP.ShowDialog()

            ' Reloads with the current filter and then makes column 1 of the row with the matching
            ' id current, so the edited record stays selected; column 1 is used because column 0
            ' is hidden.
            Buscar()
            For Each fila As DataGridViewRow In dgvListado.Rows
                If IsNumeric(fila.Cells(0).Value) AndAlso CInt(fila.Cells(0).Value) = Id_CP Then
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
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim Id_CP As Integer = CInt(dgvListado.SelectedCells(0).Value)

            If MsgBox("¿Confirma borrar el registro seleccionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar operación.") = MsgBoxResult.Yes Then
                Dim l As New Negocio.N_CP
                Dim res As Boolean
                res = l.Eliminar(Id_CP)
                ' When Eliminar returns False, no message is shown and the grid is not reloaded.
                If res = True Then
                    MsgBox("Registro eliminado", MsgBoxStyle.Information, "Borrado de registro.")
                    ' Listar reloads the grid unfiltered even if search text remains in txtBuscar.
                    Listar()
                End If

            End If
        End If
    End Sub
    Private Sub frmCRUD_CP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub
    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' A header double-click gives a RowIndex of -1, so Rows throws and the empty Catch
            ' ends the handler quietly.
            Dim Id_CP As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value
            If Id_CP > 0 Then
                frmEditarCP.Id_Entidad = Id_CP
                frmEditarCP.ShowDialog()
                Buscar()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub dgvListado_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellContentClick

    End Sub
End Class
