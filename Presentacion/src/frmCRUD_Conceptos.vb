Public Class frmCRUD_Conceptos
    ''' <summary>
    ''' Columns are found by name and indexed from the bound table. Both Listar and Buscar must
    ''' return these columns, and this must run after every DataSource change.
    ''' </summary>
    Private Sub formato()
        With dgvListado
            ' ESTE PROCEDIMIENTO ES PARA HACER LOS ANCHOS DE LAS COLUMNAS Y ASIGNAR FORMATO Y ALINEACIÓN A LOS CAMPOS
            .Columns(0).Visible = False ' SE OCULTA LA COLUMNA 0 PORQUE CONTIENE EL ID (O CLAVE)
            ' esta instrucción establece la alineación de la cabecera de las columnas
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Codigo").Width = 50
            .Columns("NoIdentificacion").Width = 50
            .Columns("ClaveProdServ").Width = 50
            .Columns("ClaveUnidad").Width = 50
            .Columns("Unidad").Width = 50
            .Columns("PrecioSinImpuestos").Width = 80
            .Columns("PrecioUnitarioDeVenta").Width = 80
            .Columns("Codigo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NoIdentificacion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("ClaveProdServ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("ClaveUnidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("Concepto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns("PrecioSinImpuestos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("PrecioUnitarioDeVenta").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' C2 shows two decimals with the currency symbol of the current culture.
            .Columns("PrecioSinImpuestos").DefaultCellStyle.Format = "C2"
            .Columns("PrecioUnitarioDeVenta").DefaultCellStyle.Format = "C2"

            .Columns("NoIdentificacion").HeaderText = "Nº Ident."
            .Columns("ClaveProdServ").HeaderText = "Prod/Serv"
            .Columns("PrecioSinImpuestos").HeaderText = "$ Sin Imp."
            .Columns("PrecioUnitarioDeVenta").HeaderText = "$ Venta"


            ' ESTABLECIENDO EL TEMA DE COLORES PARA LA MATRIZ
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

            ' ESTA INSTRUCCIÓN FORZA EL REDIBUJADO DE LA MATRIZ
            ' ES MUY IMPORTANTE CUANDO SE REALICE ALGUN CAMBIO DE FORMATOS AL ESTILO, AUN CUANDO SEA DESPUES DE MOSTRAR LA MATRIZ
            ' SI NO SE UTILIZA NO SE MUESTRAN LOS CAMBIOS QUE SE HAYAN HECHO O PUEDEN MOSTRALOS UNOS Y OTROS NO.
            .Refresh()
        End With
    End Sub

    Private Sub Listar()
        Try
            ' Negocios muestra todos los registros en el DataGridView llamado dgvListado
            Dim Tabla As DataTable
            Dim Objeto As New Negocio.N_Conceptos
            Tabla = Objeto.Listar(PaginaActual, RegistrosPorPaginas)
            dgvListado.DataSource = Tabla
            ' The page and record totals come from CalcularPaginasTotales, not from this query.
            ' Whatever changes the record count must call it before Listar.
            lblPosicionAbsoluta.Text = "Página " & PaginaActual.ToString & " de " & CantPaginas.ToString & " (" & Tabla.Rows.Count.ToString & " registros de " & xCantRegistros.ToString & " en Base de Datos)"
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub CalcularPaginasTotales()
        Dim Objeto As New Negocio.N_Conceptos
        ' Lista todos los registros de la tabla T_Conceptos, Calcula la cantidad de páginas necesarias a mostrar según el máximo número de regitros por página
        xCantRegistros = Objeto.GetCantidadConceptos()
        ' CInt rounds the division to the nearest even whole number, so 250 records give 2.5,
        ' which rounds to 2 pages. The check below adds the missing page, giving 3.
        CantPaginas = CInt(xCantRegistros / RegistrosPorPaginas)
        ' This covers the cases where rounding went down. 260 records give 2.6, which rounds to 3,
        ' and 300 is not below 260, so it stays 3. Zero records leave 0 pages.
        If RegistrosPorPaginas * CantPaginas < xCantRegistros Then
            CantPaginas += 1
        End If
    End Sub

    Private Sub btSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub btEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEditar.Click
        'Salvo el id del concepto en caso que exista
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells.Item(0).Value) Then
            Dim Id_Concepto As Integer = CInt(dgvListado.SelectedCells.Item(0).Value)
            ' El código del concepto está en la celda 0 de la fila seleccionada
            ' Recupero el id de la fila activa para poder regresar el cursor a ella al finalizar la edición
            Dim PosFilaActiva As Integer = dgvListado.CurrentCell.RowIndex
            Dim frmEditar As New frmEditarConcepto
            frmEditar.Id_Entidad = Id_Concepto
            frmEditar.ShowDialog()
            frmEditar.Dispose()
            Listar()
            ' Column 1 is used because column 0 is hidden, and the grid cannot make a hidden cell
            ' current. PosFilaActiva is read before Listar rebinds the grid.
            If PosFilaActiva < dgvListado.Rows.Count Then
                dgvListado.CurrentCell = Me.dgvListado.Item(1, PosFilaActiva) ' Nos situamos en la fila activa previa a la edición
            End If
        End If
    End Sub

    Private Sub btNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNuevo.Click
        Dim frmEditar As New frmEditarConcepto
        frmEditar.Id_Entidad = 0
        frmEditar.ShowDialog()
        frmEditar.Dispose()
        ' A new entry can add a page, so the count is refreshed before listing. Editing skips this
        ' because the count does not change.
        CalcularPaginasTotales()
        Listar()
    End Sub

    Private Sub btBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBorrar.Click
        Dim Id_Concepto As Integer
        ' Salvo el id del concepto en caso que exista
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells.Item(0).Value) Then
            Id_Concepto = CInt(dgvListado.SelectedCells.Item(0).Value)
            If MsgBox("¿Confirma borrar el concepto seleccionado?", _
                       MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                       "Confirmar operación.") = MsgBoxResult.Yes Then
                Dim Objeto As New Negocio.N_Conceptos
                If Objeto.Eliminar(Id_Concepto) Then
                    MsgBox("Concepto eliminado", MsgBoxStyle.OkOnly, gNombrePrograma)
                    CalcularPaginasTotales()
                    If PaginaActual > CantPaginas AndAlso CantPaginas > 0 Then
                        PaginaActual = CantPaginas
                    End If
                    Listar()
                End If
            End If
        End If
    End Sub

    Private Sub Buscar()
        Try
            ' SE PASA EL VALOR DEL CONTROL EDIT A LA PROCEDURE BUSCAR PARA QUE DEVUELVA UNA TABLA Y LA MUESTRE EN EL DATAGRIDVIEW

            Dim Objeto As New Negocio.N_Conceptos

            dgvListado.DataSource = Objeto.Buscar(txtBuscar.Text)
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub txtBuscar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBuscar.TextChanged

        ' An empty search box returns to the current page. Buscar does not update
        ' lblPosicionAbsoluta, and the paging buttons replace search results with a page.
        If txtBuscar.Text = "" Then
            Listar()
        Else
            Buscar()
        End If
    End Sub

    Dim CantPaginas As Integer
    Dim PaginaActual As Integer = 1
    Dim RegistrosPorPaginas As Integer = 100
    Dim xCantRegistros As Integer
    ''' <summary>
    ''' The totals are computed first because Listar prints them in the label.
    ''' </summary>
    Private Sub frmCRUD_Conceptos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CalcularPaginasTotales()
        Listar()
    End Sub

    Private Sub dgvListado_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        ' Double-clicking the header gives RowIndex -1, so Rows throws and the catch ignores the
        ' click.
        Try
            Dim xId_Concepto As Integer = CInt(dgvListado.Rows(e.RowIndex).Cells(0).Value)
            Dim PosFilaActiva As Integer = dgvListado.CurrentCell.RowIndex
            ' Id 0 is what btNuevo passes for a new entry, so only positive ids open here.
            If xId_Concepto > 0 Then
                ' This uses the default instance of frmEditarConcepto, whereas btEditar creates a
                ' new one.
                frmEditarConcepto.Id_Entidad = xId_Concepto
                frmEditarConcepto.ShowDialog()
                Listar()
                dgvListado.CurrentCell = Me.dgvListado.Item(1, PosFilaActiva) ' Nos situamos en la fila activa previa a la edición
            End If
        Catch ex As Exception
            'No hacer nada
        End Try
    End Sub
    Private Sub btPrimerPagina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrimerPagina.Click
        PaginaActual = 1
        Listar()
    End Sub

    Private Sub btPaginaSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPaginaSiguiente.Click
        ' Stops at CantPaginas so no page past the last is requested.
        If PaginaActual < CantPaginas Then
            PaginaActual += 1
            Listar()
        End If
    End Sub

    Private Sub btPaganterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPaganterior.Click
        If PaginaActual > 1 Then
            PaginaActual -= 1
            Listar()
        End If
    End Sub

    Private Sub btUltimaPagina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUltimaPagina.Click
        PaginaActual = CantPaginas
        Listar()
    End Sub

    Private Sub dgvListado_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvListado.CellContentClick

    End Sub
End Class
