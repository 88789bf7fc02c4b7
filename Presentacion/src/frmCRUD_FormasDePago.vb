''' <summary>
''' Windows Forms screen that lists payment methods from Negocio.N_FormasDePago in a grid, filters
''' them as the search box changes, and opens frmEditarFormaDePago to add or edit a row before
''' rebinding the grid. Each rebind calls formato again to reapply the layout, because the grid's
''' columns are rebuilt from the new data source.
''' </summary>
Public Class frmCRUD_FormasDePago
    Private Sub formato()

        ' ******************************************************
        '   Encabezados
        ' ******************************************************
        With dgvListado

            ' Ocultar la columna de "Id_Entidad"
            .Columns(0).Visible = False

            ' Centrar títulos de columnas
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Autoajuste de las columnas
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            ' Anchos específicos
            .Columns("Codigo").Width = 50
            ' These column names must match the names of the columns returned by Listar and
            ' Buscar; a missing name throws, and the caller shows the error in a message box.
            .Columns("FormaDePago").Width = 350

            ' Alineación de contenido
            .Columns("Codigo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("FormaDePago").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Bancarizado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Para_PPD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Colores de la tabla
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

        End With

    End Sub


    Private Sub Listar()

        Try

            Dim Objeto As New Negocio.N_FormasDePago

            dgvListado.DataSource = Objeto.Listar
            ' Late-bound access to rows.count relies on the data source exposing a Rows
            ' collection, as a DataTable does.
            lblCantRegistros.Text = "# Registros: " + dgvListado.DataSource.rows.count.ToString

            ' Formatear listado
            formato()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Buscar()

        Try

            Dim Objeto As New Negocio.N_FormasDePago

            ' Search text made only of spaces is trimmed to empty and falls back to the full list.
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = Objeto.Listar
            Else
                dgvListado.DataSource = Objeto.Buscar(txtBuscar.Text)
            End If

            ' Formatear listado
            formato()

            lblCantRegistros.Text = "# Registros: " + dgvListado.DataSource.rows.count.ToString


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btSalir_Click(sender As System.Object, e As System.EventArgs) Handles btSalir.Click
        ' Disposing the form also closes it.
        Me.Dispose()
    End Sub

    Private Sub btNuevo_Click(sender As System.Object, e As System.EventArgs) Handles btNuevo.Click

        ' Carga del formulario de edición
        frmEditarFormaDePago.Id_Entidad = 0
        ' An id of 0 is what this button passes, while the edit buttons pass the id of an existing
        ' row.
        frmEditarFormaDePago.ShowDialog()

        ' Listar reloads every record and ignores any text still in the search box.
        Listar()

    End Sub

    Private Sub btEditar_Click(sender As System.Object, e As System.EventArgs) Handles btEditar.Click

        ' The edit runs only when the first selected cell holds a numeric value, which is taken as
        ' the record's id.
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then

            ' Row index is saved so the selection can be restored after Buscar rebinds the grid.
            Dim miRow As Integer = dgvListado.CurrentCell.RowIndex
            Dim Id_Entidad As Integer = CInt(dgvListado.SelectedCells(0).Value)

            ' Carga del formulario de edición
            frmEditarFormaDePago.Id_Entidad = Id_Entidad
            frmEditarFormaDePago.ShowDialog()

            Buscar()

            ' The list can shrink after the edit, so the saved index is checked against the row
            ' count. Column 1 is used because column 0 is hidden, and a hidden cell cannot become
            ' the current cell.
            If miRow < dgvListado.Rows.Count Then dgvListado.CurrentCell = dgvListado.Item(1, miRow)

        End If

    End Sub

    Private Sub txtBuscar_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtBuscar.TextChanged
        If txtBuscar.Text = "" Then
            ' Fires on every keystroke; Buscar also covers input made only of spaces.
            Listar()
        Else
            Buscar()
        End If
    End Sub

    Private Sub frmCRUD_FormasDePago_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub btBorrar_Click(sender As System.Object, e As System.EventArgs) Handles btBorrar.Click

        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then

            Dim Id_Entidad As Integer = CInt(dgvListado.SelectedCells(0).Value)
            Dim resultado As Integer

            resultado = MsgBox("¿Confirma borrar el registro seleccionado?", vbQuestion + vbYesNo, "Confirmar operación.")

            ' ¿Esta seguro de querer eliminar?
            If resultado = vbYes Then

                Dim Objeto As New Negocio.N_FormasDePago

                ' The grid is refreshed only when Eliminar returns True; on False no message is
                ' shown.
                If Objeto.Eliminar(Id_Entidad) = True Then
                    MsgBox("Registro eliminado", vbInformation, "Borrado de registro.")
                    Listar()
                End If

            End If

        End If

    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' Double-clicking a header gives a RowIndex of -1, and a non-numeric id fails the
            ' implicit conversion. In both cases the exception is caught and ignored below.
            Dim Id_Entidad As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value

            ' Ids of 0 or less never open the editor.
            If Id_Entidad > 0 Then

                ' Carga del formulario de edición
                frmEditarFormaDePago.Id_Entidad = Id_Entidad
                frmEditarFormaDePago.ShowDialog()
                Buscar()
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
