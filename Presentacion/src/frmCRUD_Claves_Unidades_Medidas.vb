Imports Negocio

''' <summary>
''' SAT unit-of-measure key catalogue: list, search, new, edit and delete through
''' N_Claves_Unidades_Medidas, editing in frmEditarClaves_Unidades_Medidas.
''' </summary>
Public Class frmCRUD_Claves_Unidades_Medidas
    ''' <summary>
    ''' Run this after every DataSource assignment, since rebinding rebuilds the columns. It looks
    ''' up Clave, Nombre and Descripcion by name, and a missing column throws inside the caller's
    ''' Try, where it is shown in a message box.
    ''' </summary>
    Private Sub formato()
        With dgvListado
            ' Column 0 holds the id that the edit, delete and double-click handlers read.
            .Columns(0).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns("Clave").Width = 80
            .Columns("Clave").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Nombre").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Descripcion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Descripcion").HeaderText = "Descripción"
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub

    ''' <summary>
    ''' Always shows the whole catalogue, even while the search box has text. DataSource is read
    ''' late-bound, so Rows is resolved at run time; a Nothing result from the business layer makes
    ''' that call throw, and the Catch shows it.
    ''' </summary>
    Private Sub Listar()
        Try
            Dim Objeto As New N_Claves_Unidades_Medidas
            dgvListado.DataSource = Objeto.Listar()
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString()
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Text made only of spaces falls back to the full list. Other text is sent untrimmed, so a
    ''' leading or trailing space in the box reaches N_Claves_Unidades_Medidas.Buscar as typed.
    ''' </summary>
    Private Sub Buscar()
        Try
            Dim Objeto As New N_Claves_Unidades_Medidas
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

    Private Sub frmCRUD_Claves_Unidades_Medidas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The editor's default instance is reused, and Id_Entidad 0 is the value this button sends for
    ''' a new key. ShowDialog blocks, so Listar runs only after the editor closes and then includes
    ''' any row just added.
    ''' </summary>
    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        With frmEditarClaves_Unidades_Medidas
            .Id_Entidad = 0
            .ShowDialog()
        End With
        Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        ' IsNumeric keeps the implicit conversion below from throwing on an empty or text cell.
        ' The row index is captured before the dialog because rebinding moves the current cell.
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim NoRenglon As Integer = dgvListado.CurrentCell.RowIndex
            Dim Entidad_ID As Integer = dgvListado.SelectedCells(0).Value
            With frmEditarClaves_Unidades_Medidas
                .Id_Entidad = Entidad_ID
                .ShowDialog()
            End With
            ' Buscar keeps the current filter after the edit, unlike the new, delete and
            ' double-click paths, which call Listar.
            Buscar()
            ' Column 0 is hidden, so column 1 of the same row becomes current again.
            If NoRenglon < dgvListado.Rows.Count Then
                dgvListado.CurrentCell = dgvListado(1, NoRenglon)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only an exactly empty box calls Listar. Spaces go to Buscar, which then shows the full list
    ''' itself.
    ''' </summary>
    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        If txtBuscar.Text = "" Then
            Listar()
        Else
            Buscar()
        End If
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim Entidad_ID As Integer = dgvListado.SelectedCells(0).Value
            If MsgBox("¿Confirma borrar la CLAVE DE UNIDAD seleccionada?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar operación.") = MsgBoxResult.Yes Then
                Dim Objeto As New N_Claves_Unidades_Medidas
                ' The grid is reloaded only when Eliminar answers True. A False result, including
                ' one after the business layer's own message, leaves the deleted row visible.
                If Objeto.Eliminar(Entidad_ID) Then
                    MsgBox("CLAVE DE UNIDAD eliminada", vbInformation, "Borrado de registro.")
                    Listar()
                End If
            End If
        End If
    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' A header double-click gives RowIndex -1; the exception it raises is ignored.
            Dim Entidad_ID As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value
            ' An id of 0 or less opens nothing. A cell that cannot convert to Integer throws, and
            ' the empty Catch ends the handler.
            If Entidad_ID > 0 Then
                With frmEditarClaves_Unidades_Medidas
                    .Id_Entidad = Entidad_ID
                    .ShowDialog()
                End With
                Listar()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
