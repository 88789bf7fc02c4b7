''' <summary>
''' Client list: search, page, new, edit and delete through Negocio.N_Clientes, editing in
''' frmEditarCliente. N_Clientes has no paged query, so the page is cut here from the full list.
''' </summary>
Public Class frmCRUD_Clientes
    ''' <summary>
    ''' Set by each Listar call and read by the page buttons between calls, so they always reflect
    ''' the last full load.
    ''' </summary>
    Dim CantPaginas As Integer
    Dim PaginaActual As Integer = 1
    ''' <summary>
    ''' Page size. It drives both the page count and which rows Listar copies.
    ''' </summary>
    Dim RegistrosPorPaginas As Integer = 100
    Dim xCantRegistros As Integer

    ''' <summary>
    ''' ListadoReducido and Buscar return the same columns, so one format serves both.
    ''' </summary>
    Private Sub formato()
        With dgvListado
            .Columns(0).Visible = False ' Id
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns("Codigo").Width = 60
            .Columns("RFC").Width = 100
            .Columns("Codigo").HeaderText = "Código"
            .Columns("Codigo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("RFC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Nombre").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Email").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Reads every client, recomputes the page count and shows the rows of PaginaActual.
    ''' </summary>
    Private Sub Listar()
        Try
            Dim Objeto As New Negocio.N_Clientes
            ' Every client is read on each call. Paging happens only in memory below.
            Dim Todos As DataTable = Objeto.ListadoReducido()
            If Todos Is Nothing Then Exit Sub

            xCantRegistros = Todos.Rows.Count
            ' For example, 250 clients give 250 / 100 = 2.5, which rounds up to 3 pages. With no
            ' clients CantPaginas is 0, so the next line sets PaginaActual to 0 and the one after
            ' lifts it back to 1.
            CantPaginas = CInt(Math.Ceiling(xCantRegistros / RegistrosPorPaginas))
            If PaginaActual > CantPaginas Then PaginaActual = CantPaginas
            If PaginaActual < 1 Then PaginaActual = 1

            ' Clone copies only the schema, so the page table has the columns formato looks up,
            ' with no rows yet.
            Dim Tabla As DataTable = Todos.Clone()
            ' This is the last row index of the page. On page 3 of 250, Min(300, 250) - 1 = 249,
            ' so the loop copies rows 200 to 249, which is 50 rows. With no clients Hasta is -1
            ' and the loop from 0 does not run.
            Dim Hasta As Integer = Math.Min(PaginaActual * RegistrosPorPaginas, xCantRegistros) - 1
            For i As Integer = (PaginaActual - 1) * RegistrosPorPaginas To Hasta
                Tabla.ImportRow(Todos.Rows(i))
            Next

            dgvListado.DataSource = Tabla
            lblPosicionAbsoluta.Text = "Página " & PaginaActual.ToString & " de " & CantPaginas.ToString & " (" & Tabla.Rows.Count.ToString & " registros de " & xCantRegistros.ToString & " en Base de Datos)"
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Buscar()
        Try
            Dim Objeto As New Negocio.N_Clientes
            ' Search results are not paged; every match is bound at once. The page label is
            ' replaced by a match count, while PaginaActual keeps its value for the next Listar.
            Dim Tabla As DataTable = Objeto.Buscar(txtBuscar.Text)
            If Tabla Is Nothing Then Exit Sub
            dgvListado.DataSource = Tabla
            lblPosicionAbsoluta.Text = Tabla.Rows.Count.ToString & " registros encontrados"
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the grid after an edit and puts the cursor back on the row it was on.
    ''' </summary>
    Private Sub AbrirCliente(xId_Cliente As Integer)
        ' The row index is saved before the dialog because reloading rebinds the grid. Each call
        ' creates a new editor instance, and an id of 0 is what btNuevo sends.
        Dim PosFilaActiva As Integer = 0
        If dgvListado.CurrentCell IsNot Nothing Then PosFilaActiva = dgvListado.CurrentCell.RowIndex
        Dim frmEditar As New frmEditarCliente
        frmEditar.Id_Parametro = xId_Cliente
        frmEditar.ShowDialog()
        ' The reload follows the search box, so a filtered view stays filtered after the edit.
        If txtBuscar.Text = "" Then
            Listar()
        Else
            Buscar()
        End If
        ' Column 1 is used because column 0 is hidden and cannot be the current cell.
        If xId_Cliente > 0 AndAlso PosFilaActiva < dgvListado.Rows.Count Then
            dgvListado.CurrentCell = dgvListado.Item(1, PosFilaActiva)
        End If
    End Sub

    Private Sub frmCRUD_Clientes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub btSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub btNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNuevo.Click
        AbrirCliente(0)
    End Sub

    Private Sub btEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEditar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells.Item(0).Value) Then
            ' CInt is safe here because IsNumeric has just accepted the value.
            AbrirCliente(CInt(dgvListado.SelectedCells.Item(0).Value))
        End If
    End Sub

    Private Sub dgvListado_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        ' A header double-click gives RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        Dim xId_Cliente As Integer = CInt(dgvListado.Rows(e.RowIndex).Cells(0).Value)
        If xId_Cliente > 0 Then AbrirCliente(xId_Cliente)
    End Sub

    Private Sub btBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBorrar.Click
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells.Item(0).Value) Then
            Dim Id_Cliente As Integer = CInt(dgvListado.SelectedCells.Item(0).Value)
            If MsgBox("¿Confirma borrar el cliente seleccionado?",
                       MsgBoxStyle.YesNo Or MsgBoxStyle.Question,
                       "Confirmar operación.") = MsgBoxResult.Yes Then
                Dim Objeto As New Negocio.N_Clientes
                ' On success the grid reloads through the same list or search path as after an
                ' edit. On False it is left as it was.
                If Objeto.Eliminar(Id_Cliente) Then
                    MsgBox("Cliente eliminado", MsgBoxStyle.OkOnly, gNombrePrograma)
                    If txtBuscar.Text = "" Then
                        Listar()
                    Else
                        Buscar()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtBuscar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBuscar.TextChanged
        If txtBuscar.Text = "" Then
            Listar()
        Else
            Buscar()
        End If
    End Sub

    Private Sub btPrimerPagina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrimerPagina.Click
        ' Clearing the box raises TextChanged if it held text, and that runs Listar with the old
        ' page. The explicit Listar after the page change then shows page 1.
        txtBuscar.Text = ""
        PaginaActual = 1
        Listar()
    End Sub

    Private Sub btPaginaSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPaginaSiguiente.Click
        ' CantPaginas comes from the last Listar. Pressing this while a search is shown still
        ' moves from PaginaActual as the list left it.
        If PaginaActual < CantPaginas Then
            txtBuscar.Text = ""
            PaginaActual += 1
            Listar()
        End If
    End Sub

    Private Sub btPaganterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPaganterior.Click
        If PaginaActual > 1 Then
            txtBuscar.Text = ""
            PaginaActual -= 1
            Listar()
        End If
    End Sub

    Private Sub btUltimaPagina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUltimaPagina.Click
        txtBuscar.Text = ""
        ' If there are no clients CantPaginas is 0. Listar then clamps PaginaActual back to 1.
        PaginaActual = CantPaginas
        Listar()
    End Sub
End Class
