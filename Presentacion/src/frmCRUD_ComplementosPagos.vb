''' <summary>
''' Shows payment complement records from Negocio.N_ComplementosPagos in a paged grid and launches
''' search, create, edit, delete, print and XML-view actions for the selected row. The shared fields
''' PaginaActual, CantPaginas and xCantRegistros hold the paging state, so CalcularPaginasTotales
''' must run before Listar for the page label and page bounds to match the current record count.
''' Actions that can add or remove records recalculate the count and then relist. Each rebind is
''' followed by formato, because column layout is applied to whatever columns the new data source
''' produced. Row actions read the id from the first selected cell and the status from the fifth.
''' </summary>
Public Class frmCRUD_ComplementosPagos
    Private CantPaginas As Integer
    Private PaginaActual As Integer = 1
    Private RegistrosPorPaginas As Integer = 100
    Private xCantRegistros As Integer

    Private Sub CalcularPaginasTotales()
        Dim objN As New Negocio.N_ComplementosPagos
        xCantRegistros = objN.GetCantidadREPs()
        ' Dividing with / gives a Double, and assigning it to an Integer rounds to the nearest
        ' value with ties to even. For example, 250 records gives 2.5, which rounds to 2; 260
        ' gives 2.6, which rounds to 3.
        CantPaginas = xCantRegistros / RegistrosPorPaginas
        ' This corrects a quotient that rounded down, so the result is a ceiling. For 250 records,
        ' 200 < 250 raises 2 to 3; for 260, 300 is not below 260, so it stays 3. Zero records
        ' gives 0 pages.
        If RegistrosPorPaginas * CantPaginas < xCantRegistros Then CantPaginas += 1
    End Sub

    Private Sub formato()
        With dgvListado
            ' Columns are hidden by position. Column 0 holds the numeric id that the double-click
            ' handler reads.
            .Columns(0).Visible = False
            .Columns(3).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("Nombre").Width = 350
            .Columns("Fecha").Width = 80
            .Columns("status").Width = 100
            .Columns("Serie").Width = 40
            .Columns("Folio").Width = 55

            .Columns("Nombre").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("status").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Serie").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Folio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Monto").DefaultCellStyle.Format = "C2"

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub

    Private Sub Listar()
        Try

            Dim Obj As New Negocio.N_ComplementosPagos()
            ' Only one page of rows is fetched. The label compares that page's row count with the
            ' total from the last CalcularPaginasTotales call, so the total goes stale if the
            ' count is not recalculated first.
            Dim Tabla As DataTable = Obj.Listar(PaginaActual, RegistrosPorPaginas)
            dgvListado.DataSource = Tabla
            lblPosicionAbsoluta.Text = "Página " & PaginaActual.ToString & " de " & CantPaginas.ToString &
                                       " (" & Tabla.Rows.Count.ToString & " registros de " & xCantRegistros.ToString & " en Base de Datos)"
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Buscar()
        Try
            Dim obj As New Negocio.N_ComplementosPagos

            ' Text made only of spaces falls back to the paged listing. In that case formato runs
            ' twice, once inside Listar and once below.
            If Trim(txtBuscar.Text) = "" Then
                Listar()
            Else
                ' Search results replace the grid without paging, and the page label keeps its
                ' previous text.
                dgvListado.DataSource = obj.Buscar(txtBuscar.Text)
            End If
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        ' Id 0 is passed instead of a row id. After the modal dialog closes, the count is
        ' refreshed, since a record may have been added.
        frmEditarComplementoPagos.Id_Entidad = 0
        frmEditarComplementoPagos.ShowDialog()
        CalcularPaginasTotales()
        Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        If dgvListado.Rows.Count = 0 Then Exit Sub

        Dim indice As Integer
        Dim xId As Integer
        If IsNumeric(dgvListado.SelectedCells(0).Value) Then
            ' The row position is saved so the cursor can return to it after relisting. The check
            ' below handles a list that has become shorter, and column 1 is used because column 0
            ' is hidden.
            indice = dgvListado.CurrentCell.RowIndex
            xId = CInt(dgvListado.SelectedCells(0).Value)

            frmEditarComplementoPagos.Id_Entidad = xId
            frmEditarComplementoPagos.ShowDialog()
            CalcularPaginasTotales()
            Listar()
            If indice < dgvListado.Rows.Count Then
                dgvListado.CurrentCell = dgvListado.Item(1, indice)
            End If
        End If
    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        ' An empty box lists directly, while whitespace-only text reaches the same listing through
        ' Buscar.
        If txtBuscar.Text = "" Then
            Listar()
        Else
            Buscar()
        End If
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click
        If dgvListado.Rows.Count = 0 Then Exit Sub

        Dim xId As Integer
        Dim Status As String

        If IsNumeric(dgvListado.SelectedCells(0).Value) Then
            xId = dgvListado.SelectedCells(0).Value
            ' The status is compared case-insensitively, and stamped ("timbrado") vouchers are
            ' refused before any confirmation is asked.
            Status = dgvListado.SelectedCells(4).Value
            If Status.ToLower = "timbrado" Then
                MsgBox("No puede borrarse un comprobante timbrado", vbOKCancel + vbInformation, "Validación de Datos.")
                Exit Sub
            End If
            If MsgBox("¿Confirma borrar el Complemento de Pago seleccionado?", vbQuestion + vbYesNo, "Confirmar operación.") = vbYes Then
                Dim Obj As New Negocio.N_ComplementosPagos
                If (Obj.Eliminar(xId)) Then
                    MsgBox("Comprobante eliminado", vbInformation, "Borrado de registro.")
                    CalcularPaginasTotales()
                    ' Deleting a record can remove the last page. For example, with 201 records on
                    ' page 3, one deletion leaves 200 records and 2 pages, so the page becomes 2.
                    ' When no records remain, the page is left unchanged.
                    If CantPaginas > 0 AndAlso PaginaActual > CantPaginas Then PaginaActual = CantPaginas
                    Listar()
                End If
            End If
        End If
    End Sub

    Private Sub frmCRUD_ComplementosPagos_Load(sender As Object, e As EventArgs) Handles Me.Load
        CalcularPaginasTotales()
        Listar()
    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        If dgvListado.Rows.Count = 0 Then Exit Sub

        Dim xId As Integer

        If IsNumeric(dgvListado.SelectedCells(0).Value) Then
            xId = dgvListado.SelectedCells(0).Value
            frmVerComplementoPago.Id_CP = xId
            frmVerComplementoPago.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' These four handlers have no Handles clause. Each one only reloads the current page and
    ''' applies no filter.
    ''' </summary>
    Private Sub rbTodas_CheckedChanged(sender As Object, e As EventArgs)
        Listar()
    End Sub

    Private Sub rbSoloHoy_CheckedChanged(sender As Object, e As EventArgs)
        Listar()
    End Sub

    Private Sub rbUltimaSemana_CheckedChanged(sender As Object, e As EventArgs)
        Listar()
    End Sub

    Private Sub rbUltimoMes_CheckedChanged(sender As Object, e As EventArgs)
        Listar()
    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' The id comes from the clicked row, not from the selection. A header double-click
            ' (row index -1) or a non-numeric value raises an exception, which the empty Catch
            ' ignores.
            Dim xId As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value
            If xId > 0 Then
                frmEditarComplementoPagos.Id_Entidad = xId
                frmEditarComplementoPagos.ShowDialog()
                CalcularPaginasTotales()
                Listar()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btVerXML_Click(sender As Object, e As EventArgs) Handles btVerXML.Click
        If dgvListado.Rows.Count = 0 Then Exit Sub

        Dim xId As Integer
        Dim Status As String

        If IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim archivo As String
            xId = dgvListado.SelectedCells(0).Value
            Status = dgvListado.SelectedCells(4).Value
            ' This is the reverse of the delete rule: only stamped vouchers have an XML to show.
            If Status.ToLower <> "timbrado" Then
                MsgBox("El comprobante debe estar timbrado", vbOKCancel + vbInformation, "Validación de Datos.")
                Exit Sub
            End If
            If xId > 0 Then
                ' The same fixed file under local application data is overwritten on every call.
                archivo = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\ElvaLin\archivo.xml"

                Dim objN As New Negocio.N_ComplementosPagos
                Dim Datos As Entidades.Complemento_Pago = objN.Cargar(xId)

                Dim objNE As New Negocio.N_Emisor
                Dim DatosEmi As Entidades.Emisor = objNE.Cargar

                Dim objNC As New Negocio.N_Clientes
                Dim DatosCliente As Entidades.Clientes = objNC.Cargar(Datos.Id_Cliente)

                ' The stored XML is written to that file before the viewer opens it.
                objN.Sacar_XML_Timbrado_De_BaseDeDatos(archivo, xId)

                frmVerXML.frmOrigen = Me
                frmVerXML.ArchivoXML = archivo
                frmVerXML.strUUID = Datos.UUID
                frmVerXML.RFC_Emisor = DatosEmi.RFC
                frmVerXML.RFC_Receptor = DatosCliente.RFC
                frmVerXML.strTotal = Datos.Monto.ToString
                ' The label joins series and folio with no separator; for example, series "A" and
                ' folio 12 give "REP A12 - Status: ...".
                frmVerXML.Comprobante = "REP " & Datos.Serie & Datos.Folio & " - Status: " & Datos.Status
                frmVerXML.Cliente = DatosCliente.Codigo & " - RFC: " & DatosCliente.RFC & " - " & DatosCliente.Nombre

                frmVerXML.ShowDialog()
            End If
        End If
    End Sub

    Private Sub btPrimerPagina_Click(sender As Object, e As EventArgs) Handles btPrimerPagina.Click
        PaginaActual = 1
        Listar()
    End Sub

    Private Sub btPaginaSiguiente_Click(sender As Object, e As EventArgs) Handles btPaginaSiguiente.Click
        ' Moving forward stops at CantPaginas, and the previous-page button stops at 1.
        If PaginaActual < CantPaginas Then
            PaginaActual += 1
            Listar()
        End If
    End Sub

    Private Sub btPaganterior_Click(sender As Object, e As EventArgs) Handles btPaganterior.Click
        If PaginaActual > 1 Then
            PaginaActual -= 1
            Listar()
        End If
    End Sub

    Private Sub btUltimaPagina_Click(sender As Object, e As EventArgs) Handles btUltimaPagina.Click
        ' When there are no records, CantPaginas is 0, so the page becomes 0 and the label reads
        ' "Página 0 de 0".
        PaginaActual = CantPaginas
        Listar()
    End Sub
End Class
