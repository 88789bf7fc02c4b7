' A Windows Forms screen lists credit notes one page at a time from N_NotasDeCredito and lets the
' user create, edit, delete, print or view the stamped XML of the selected note. Paging state is
' kept in four form fields. CalcularPaginasTotales must run before Listar whenever the record
' count may have changed, because Listar's label and the page buttons read CantPaginas and
' xCantRegistros. Every action that opens a dialog reloads the grid with Listar afterwards, and
' Listar reapplies formato after each bind.
Imports Entidades
Imports Negocio

Public Class frmCRUD_NotasDeCredito

    ''' <summary>
    ''' Page count from the last CalcularPaginasTotales; PaginaActual is 1-based and
    ''' RegistrosPorPaginas is the page size sent to Listar.
    ''' </summary>
    Dim CantPaginas As Integer
    Dim PaginaActual As Integer = 1
    Dim RegistrosPorPaginas As Integer = 100
    ''' <summary>
    ''' Total record count in the database, shown in the page label.
    ''' </summary>
    Dim xCantRegistros As Integer

    Private Sub CalcularPaginasTotales()
        Dim OBJ_Datos As New N_NotasDeCredito

        xCantRegistros = OBJ_Datos.GetCantidadNCs
        ' The "/" gives a Double that is rounded on assignment to Integer, so it may round down or
        ' up. With 250 records, 2.5 rounds to 2, then 200 < 250 adds one page, giving 3. With 260,
        ' 2.6 rounds to 3 and the check leaves it at 3. With 0 records there are 0 pages.
        CantPaginas = xCantRegistros / RegistrosPorPaginas
        If RegistrosPorPaginas * CantPaginas < xCantRegistros Then
            CantPaginas += 1
        End If
    End Sub

    Private Sub formato()

        With dgvListado
            ' Columns are addressed by name, so the DataTable from Listar or Buscar must contain
            ' these names. Column 0 is hidden, and the double-click handler reads the note's id
            ' from it.
            .Columns(0).Visible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Fecha").Width = 80
            .Columns("Folio").Width = 60
            .Columns("Total").Width = 80
            .Columns("RFC").Width = 100
            .Columns("Nombre").Width = 350
            .Columns("Status").AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.Fill

            .Columns("Total").DefaultCellStyle.Format = "C2"
            .Columns("Fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Folio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("RFC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Nombre").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Status").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With

    End Sub

    Private Sub Listar()
        Try
            Dim OBJ_Datos As New N_NotasDeCredito
            Dim DTListarDatos As DataTable

            'Cargar datos
            DTListarDatos = OBJ_Datos.Listar(PaginaActual, RegistrosPorPaginas)
            dgvListado.DataSource = DTListarDatos
            ' Shows the rows on this page next to the database total, for example "Página 3 de 3
            ' (50 registros de 250 en Base de Datos)".
            lblPosicionAbsoluta.Text = "Página " + PaginaActual.ToString + " de " + CantPaginas.ToString + " (" + DTListarDatos.Rows.Count.ToString + " registros de " & xCantRegistros.ToString & " en Base de Datos)"

            ' Styling runs after the bind so it applies to the columns of the new DataSource. Any
            ' failure here is caught and shown by the message box below.
            formato()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Buscar()

        Try
            Dim OBJ_Datos As New N_NotasDeCredito
            ' A blank or whitespace-only search falls back to the current page. A search replaces
            ' the grid with its results but does not update the page label or page fields.
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = OBJ_Datos.Listar(PaginaActual, RegistrosPorPaginas)
            Else
                dgvListado.DataSource = OBJ_Datos.Buscar(txtBuscar.Text)
            End If
            formato()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        ' An id of 0 is passed instead of a row's id. Pages are recomputed afterwards because the
        ' record count may have grown.
        frmEditarNotaDeCredito.Id_NotaCredito = 0
        frmEditarNotaDeCredito.ShowDialog()
        CalcularPaginasTotales()
        Listar()

    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub frmCRUD_NotasDeCredito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalcularPaginasTotales()
        Listar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        If dgvListado.Rows.Count = 0 Then Exit Sub

        ' The id is taken from the first selected cell. If that cell is not numeric, the button
        ' does nothing.
        If IsNumeric(dgvListado.SelectedCells(0).Value) Then
            ' The row index is saved before Listar rebinds the grid, so the selection can be put
            ' back after the edit.
            Dim x As Integer = dgvListado.CurrentCell.RowIndex

            Dim Id_NotaCredito As Integer = CType(dgvListado.SelectedCells(0).Value, Integer)
            frmEditarNotaDeCredito.Id_NotaCredito = Id_NotaCredito
            frmEditarNotaDeCredito.ShowDialog()
            Listar()
            ' This restores the row selected before the reload, using column 1 because column 0 is
            ' hidden. Row x is restored only if it still exists in the reloaded page.
            If x < dgvListado.Rows.Count Then
                dgvListado.CurrentCell = dgvListado(1, x)
            End If
        End If

    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click
        If dgvListado.Rows.Count = 0 Then Exit Sub

        If IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim Id_NotaCredito As Integer = CType(dgvListado.SelectedCells(0).Value, Integer)
            ' The seventh selected cell is read as the status, which matches the grid's column
            ' order only when a whole row is selected.
            Dim Status As String = CType(dgvListado.SelectedCells(6).Value, String)

            ' The status is trimmed and compared in upper case. Only notes that are "SIN TIMBRAR"
            ' may be deleted, and any other status gets the refusal message.
            If Trim(Status.ToUpper) = "SIN TIMBRAR" Then
                If MsgBox("¿Confirma borrar la nota de crédito seleccionada?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmar operación.") = MsgBoxResult.Yes Then

                    Dim OBJ_Datos As New N_NotasDeCredito
                    If OBJ_Datos.Eliminar(Id_NotaCredito) = True Then
                        MsgBox("Comprobante eliminado.", MsgBoxStyle.Information, "Borrado de registro.")
                        CalcularPaginasTotales()
                        ' After a deletion empties the last page, the current page is moved back.
                        ' For example, with 201 records on page 3, deleting one leaves 200 records
                        ' and 2 pages, so page 2 is shown. The CantPaginas > 0 test keeps the page
                        ' at 1 or more when the table becomes empty.
                        If PaginaActual > CantPaginas AndAlso CantPaginas > 0 Then
                            PaginaActual = CantPaginas
                        End If
                        Listar()
                    End If
                End If
            Else
                MsgBox("No se puede borrar un comprobante timbrado.", MsgBoxStyle.Information, "Protección de información.")
            End If

        End If

    End Sub

    ''' <summary>
    ''' These four handlers have no Handles clause, and each one only reloads the current page.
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

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        If dgvListado.Rows.Count = 0 Then Exit Sub

        If IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim Id_NotaCredito As Integer = CType(dgvListado.SelectedCells(0).Value, Integer)

            frmVerNotaDeCredito.Id_NotaCredito = Id_NotaCredito
            frmVerNotaDeCredito.ShowDialog()

        End If

    End Sub

    Private Sub dgvListado_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellContentClick

    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' Double-clicking a header gives RowIndex -1, and the exception that follows is
            ' swallowed by the empty Catch. Rows whose id is 0 or less are ignored.
            Dim Id_NotaCredito As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value
            If Id_NotaCredito > 0 Then
                frmEditarNotaDeCredito.Id_NotaCredito = Id_NotaCredito
                frmEditarNotaDeCredito.ShowDialog()
                Listar()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btVerXML_Click(sender As Object, e As EventArgs) Handles btVerXML.Click
        If dgvListado.Rows.Count = 0 Then Exit Sub

        Dim archivoXML As String
        If IsNumeric(dgvListado.SelectedCells(0).Value) Then

            Dim Id_NotaCredito As Integer = CType(dgvListado.SelectedCells(0).Value, Integer)

            Dim Status As String = CType(dgvListado.SelectedCells(6).Value, String)

            ' Only stamped notes have an XML to show, so unstamped ones are stopped here.
            If Trim(Status.ToUpper) = "SIN TIMBRAR" Then
                MsgBox("El comprobante debe estar timbrado", MsgBoxStyle.Information, gNombrePrograma)
                Exit Sub
            End If

            If Id_NotaCredito > 0 Then
                ' The same file path under the local application data folder is used for every
                ' view.
                archivoXML = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\RentarexCBB\archivo.xml"

                Dim ObjN_NotaDeCredito As New Negocio.N_NotasDeCredito
                Dim ObjE_NotaDeCredito As Entidades.NotaDeCredito

                ' The note leads to its invoice and the invoice to its client. The emitter is
                ' loaded as well, so the viewer gets both RFCs along with the UUID and total.
                ObjE_NotaDeCredito = ObjN_NotaDeCredito.Cargar(Id_NotaCredito)
                Dim ObjN_Emisor As New Negocio.N_Emisor
                Dim ObjE_Emisor As Entidades.Emisor
                ObjE_Emisor = ObjN_Emisor.Cargar

                Dim ObjN_Facturas As New Negocio.N_Facturas
                Dim ObjE_Factura As Entidades.Factura
                ObjE_Factura = ObjN_Facturas.Cargar(ObjE_NotaDeCredito.Id_Factura)

                Dim ObjN_Cliente As New Negocio.N_Clientes
                Dim ObjE_Cliente As Entidades.Clientes
                ObjE_Cliente = ObjN_Cliente.Cargar(ObjE_Factura.Id_Cliente)

                ' The stamped XML stored for this note is extracted to archivoXML before the
                ' viewer opens it.
                ObjN_NotaDeCredito.Sacar_XML_Timbrado_De_BaseDeDatos(archivoXML, Id_NotaCredito)

                ' The viewer's properties must be set before ShowDialog, because the viewer gets
                ' all its data through them.
                frmVerXML.frmOrigen = Me
                frmVerXML.ArchivoXML = archivoXML
                frmVerXML.strUUID = ObjE_NotaDeCredito.UUID
                frmVerXML.RFC_Emisor = ObjE_Emisor.RFC
                frmVerXML.RFC_Receptor = ObjE_Cliente.RFC
                frmVerXML.strTotal = ObjE_NotaDeCredito.Total.ToString
                ' Builds a caption made of the series and folio joined without a separator,
                ' followed by the status.
                frmVerXML.Comprobante = "NC " + ObjE_NotaDeCredito.Serie + CStr(ObjE_NotaDeCredito.Folio) + " - Status: " + ObjE_NotaDeCredito.Status
                frmVerXML.Cliente = ObjE_Cliente.Codigo + " - RFC: " + ObjE_Cliente.RFC + " - " + ObjE_Cliente.Nombre
                frmVerXML.ShowDialog()


            End If

        End If
    End Sub

    Private Sub btPrimerPagina_Click(sender As Object, e As EventArgs) Handles btPrimerPagina.Click
        PaginaActual = 1
        Listar()
    End Sub

    Private Sub btPaginaSiguiente_Click(sender As Object, e As EventArgs) Handles btPaginaSiguiente.Click
        ' Next page stops at CantPaginas, and previous page stops at 1. The grid is reloaded only
        ' when the page actually changes.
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
        ' Unlike next and previous, the first and last page buttons always reload the grid. When
        ' CantPaginas is 0, page 0 is requested.
        PaginaActual = CantPaginas
        Listar()
    End Sub
End Class
