Imports Negocio

''' <summary>
''' SAT tax-regime catalogue: list, search, new, edit and delete through N_RegimenFiscal, editing in
''' frmEditarRegimenFiscal.
''' </summary>
Public Class frmCRUD_RegimenFiscal
    ''' <summary>
    ''' Call this after each rebinding, because new columns arrive with default settings. Codigo and
    ''' Regimen must exist by name, or the lookup throws inside the caller's Try.
    ''' </summary>
    Private Sub formato()
        With dgvListado
            ' Column 0 holds the id that the edit, delete and double-click handlers read.
            .Columns(0).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns("Codigo").Width = 100
            .Columns("Codigo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Regimen").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Regimen").HeaderText = "Régimen"
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub

    ''' <summary>
    ''' Loads every regime, whatever the search box holds. The late-bound Rows call throws if
    ''' N_RegimenFiscal.Listar returned Nothing, and the Catch reports it.
    ''' </summary>
    Private Sub Listar()
        Try
            Dim Objeto As New N_RegimenFiscal
            dgvListado.DataSource = Objeto.Listar()
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString()
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Text made only of spaces lists everything. Any other text is passed untrimmed to
    ''' N_RegimenFiscal.Buscar.
    ''' </summary>
    Private Sub Buscar()
        Try
            Dim Objeto As New N_RegimenFiscal
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = Objeto.Listar()
            Else
                dgvListado.DataSource = Objeto.Buscar(Me.txtBuscar.Text)
            End If
            formato()
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmCRUD_RegimenFiscal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The editor's default instance is shown with Id_Entidad 0 for a new regime. The modal call
    ''' returns only when the editor closes, so the reload sees any insert.
    ''' </summary>
    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        With frmEditarRegimenFiscal
            .Id_Entidad = 0
            .ShowDialog()
        End With
        Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        ' The first selected cell must convert to a number, which is taken as the regime id. The
        ' current row is remembered before the editor opens, because the refresh rebinds the grid.
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim NoRenglon As Integer = dgvListado.CurrentCell.RowIndex
            Dim Entidad_ID As Integer = dgvListado.SelectedCells(0).Value
            With frmEditarRegimenFiscal
                .Id_Entidad = Entidad_ID
                .ShowDialog()
            End With
            ' Refreshing through Buscar leaves an active filter in place. If the filtered list is
            ' now shorter, the check below skips restoring the row.
            Buscar()
            ' Column 0 is hidden, so column 1 of the same row becomes current again.
            If NoRenglon < dgvListado.Rows.Count Then
                dgvListado.CurrentCell = dgvListado(1, NoRenglon)
            End If
        End If
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        ' An exactly empty box lists all regimes. Any other text, spaces included, goes through
        ' Buscar.
        If txtBuscar.Text = "" Then
            Listar()
        Else
            Buscar()
        End If
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim Entidad_ID As Integer = dgvListado.SelectedCells(0).Value
            If MsgBox("¿Confirma borrar el RÉGIMEN FISCAL seleccionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar operación.") = MsgBoxResult.Yes Then
                Dim Objeto As New N_RegimenFiscal
                ' The list is reloaded only on True. A False result, after whatever message the
                ' business layer showed, leaves the grid unchanged.
                If Objeto.Eliminar(Entidad_ID) Then
                    MsgBox("RÉGIMEN FISCAL eliminado", vbInformation, "Borrado de registro.")
                    Listar()
                End If
            End If
        End If
    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' A header double-click gives RowIndex -1; the exception it raises is ignored.
            Dim Entidad_ID As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value
            If Entidad_ID > 0 Then
                With frmEditarRegimenFiscal
                    .Id_Entidad = Entidad_ID
                    .ShowDialog()
                End With
                ' Listar replaces a filtered view with the full list, although the search box
                ' keeps its text.
                Listar()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
