''' <summary>
''' Lists invoices and unstamped sales notes one page at a time in dgvListado, and opens the edit,
''' print and XML-viewing dialogs for the selected row. CalcularPaginasTotales fills the record and
''' page counts that Listar shows in the position label and that the paging buttons check
''' PaginaActual against, so it runs before Listar wherever the record count may change (load, new,
''' delete). Listar and Buscar both bind a DataTable and then call FormatoGrilla, which finds
''' columns by name and hides column 0, the ID that every action reads from the first selected cell.
''' A row whose third selected cell reads "nota de venta" is treated as unstamped: it can be deleted
''' and is printed as a sales note, while any other value is handled as a stamped invoice. Actions
''' that open a dialog reload the list when it closes.
''' </summary>
Public Class frmFacturas
    '*********************************************************************************
    'FORM DE FACTURAS
    'NOTA: También sirve para notas de venta, cuando todavia no están timbradas
    '*********************************************************************************

    Dim CantPaginas As Integer
    ''' <summary>
    ''' Current page, counting from 1. Only the paging buttons and the clamp after a delete change
    ''' it, and Listar and Buscar send it to the business layer together with RegistrosPorPaginas.
    ''' </summary>
    Dim PaginaActual As Integer = 1
    Dim RegistrosPorPaginas As Integer = 100
    ''' <summary>
    ''' Total record count as of the last CalcularPaginasTotales call. The label shows it, but
    ''' editing, printing and activation do not refresh it.
    ''' </summary>
    Dim xCantRegistros As Integer

    ''' <summary>
    ''' Refreshes xCantRegistros and CantPaginas from the business layer. It does not move
    ''' PaginaActual, so a caller that shrinks the total must clamp the page itself.
    ''' </summary>
    Private Sub CalcularPaginasTotales()
        Dim o As New Negocio.N_Facturas

        'Calcula cuantas páginas van a haber en total
        xCantRegistros = o.GetCantidadFacturas
        ' The division gives a Double, and the Integer assignment rounds it to even, so the result
        ' can be one short; the next line adds the missing page. 250 records gives 2.5, which
        ' rounds to 2, and 200 < 250 raises it to 3. 260 gives 2.6, which rounds to 3 and is kept.
        ' Zero records gives zero pages.
        CantPaginas = xCantRegistros / RegistrosPorPaginas
        If CantPaginas * RegistrosPorPaginas < xCantRegistros Then CantPaginas += 1

    End Sub

    ''' <summary>
    ''' Runs after each rebinding in Listar and Buscar and finds columns by the names in the
    ''' returned DataTable. If a name is missing, formatting stops with an error that the caller's
    ''' Catch shows in a message box.
    ''' </summary>
    Private Sub FormatoGrilla()

        With Me.dgvListado
            'Oculto la columna ID
            .Columns.Item(0).Visible = False

            'Centro los encabezados para todas las columnas
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            'Seteo el ancho de las columnas
            .Columns.Item("Fecha").Width = 70
            .Columns.Item("Comprobante").Width = 100
            .Columns.Item("Folio").Width = 50
            .Columns.Item("Total").Width = 80
            .Columns.Item("MetodoPago").Width = 50
            .Columns.Item("Saldo").Width = 100
            .Columns.Item("Status").Width = 80
            .Columns.Item("RFC").Width = 100
            .Columns.Item("Nombre").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill


            'Acomodo a las columnas la alineación del contenido
            .Columns.Item("Fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Item("Comprobante").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Item("Folio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Item("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Item("MetodoPago").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Item("Saldo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Item("Status").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Item("RFC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Item("Nombre").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' "C2" shows currency with two decimals in the current culture's format.
            .Columns.Item("Total").DefaultCellStyle.Format = "C2"
            .Columns.Item("Saldo").DefaultCellStyle.Format = "C2"

            'Cabeceras
            .Columns.Item("Nombre").HeaderText = "Cliente"
            .Columns.Item("MetodoPago").HeaderText = "MP"

            'Formato de filas alternando colores
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

        End With

    End Sub

    Private Sub Listar()
        Try
            Dim o As New Negocio.N_Facturas
            Dim dt As DataTable
            ' When the box held text, clearing it raises TextChanged. That handler sees an empty
            ' box and calls Listar again, so the page loads twice. Any search is also dropped on
            ' every reload, including the reloads from Activated.
            txtBuscar.Text = ""

            dt = o.Listar(PaginaActual, RegistrosPorPaginas)
            dgvListado.DataSource = dt
            ' Gives, for example, "Página 2 de 3 (100 registros de 250 en Base de Datos)": the
            ' first count is the rows on this page, the second the cached total.
            lblPosicionAbsoluta.Text = "Página " + PaginaActual.ToString + " de " + CantPaginas.ToString + " (" + dt.Rows.Count.ToString + " registros de " + xCantRegistros.ToString + " en Base de Datos)"

            FormatoGrilla()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Text that is blank after trimming shows the current page. Other text replaces the grid with
    ''' the results of o.Buscar, which are not paged and leave the position label unchanged.
    ''' </summary>
    Private Sub Buscar()
        Try
            Dim o As New Negocio.N_Facturas
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = o.Listar(PaginaActual, RegistrosPorPaginas)
            Else
                dgvListado.DataSource = o.Buscar(txtBuscar.Text)
            End If
            FormatoGrilla()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub frmFacturas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must come first so that the page count exists before Listar builds the label and before
        ' the paging buttons compare against it.
        CalcularPaginasTotales()
        Listar()
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click

        If Me.dgvListado.Rows.Count = 0 Then Exit Sub

        ' The first selected cell is taken as the record ID. A non-numeric value makes the button
        ' do nothing.
        If IsNumeric(Me.dgvListado.SelectedCells.Item(0).Value) Then

            Dim id_registro As Integer = Me.dgvListado.SelectedCells.Item(0).Value

            Dim fila_actual As Integer = Me.dgvListado.CurrentCell.RowIndex

            ' The dialog's default instance receives the ID before ShowDialog. btNuevo passes 0
            ' through the same property, while every edit path passes an ID from the grid.
            frmEditarFactura.Id_Entidad = id_registro
            frmEditarFactura.ShowDialog()

            Listar()
            ' Restores the row the user was on after the reload. Column 1 is used because column 0
            ' is hidden and cannot be the current cell. The row is restored only if its index still
            ' exists after the reload.
            If fila_actual < Me.dgvListado.Rows.Count Then
                Me.dgvListado.CurrentCell = Me.dgvListado(1, fila_actual)
            End If

        End If

    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        frmEditarFactura.Id_Entidad = 0
        frmEditarFactura.ShowDialog()

        ' Recounting after the dialog keeps the totals current if a record was added. PaginaActual
        ' stays as it was, so the next lines select the last row of the page still on screen.
        CalcularPaginasTotales()
        Listar()

        If Me.dgvListado.Rows.Count > 0 Then Me.dgvListado.CurrentCell = Me.dgvListado(1, Me.dgvListado.Rows.Count - 1)
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click

        If Me.dgvListado.Rows.Count = 0 Then Exit Sub

        If IsNumeric(Me.dgvListado.SelectedCells.Item(0).Value) Then

            Dim id_registro As Integer = Me.dgvListado.SelectedCells.Item(0).Value

            'Aquí controlo que no sea un comprobante timbrado, ya que 
            ' estos ya tienen número de folio fiscal. Una vez timbrada
            ' la factura no tiene sentido borrarla.
            Dim strComprobante As String = Me.dgvListado.SelectedCells(2).Value
            ' Only a comprobante whose text equals "nota de venta" after lowercasing and trimming
            ' can be deleted, so " Nota de Venta " passes and any other text is refused.
            If Trim(strComprobante.ToLower) = "nota de venta" Then


                If MsgBox("¿Confirma borrar el comprobante seleccionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar operación.") = MsgBoxResult.Yes Then
                    Dim oNeg As New Negocio.N_Facturas
                    If oNeg.Eliminar(id_registro) Then
                        MsgBox("Comprobante eliminado", MsgBoxStyle.Information, "Borrado de registro.")
                        CalcularPaginasTotales()
                        ' With 201 records on page 3, deleting one leaves 200, so CantPaginas is 2
                        ' and PaginaActual drops to 2. When the last record goes, CantPaginas is 0
                        ' and the page is left unchanged.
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

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        If txtBuscar.Text <> "" Then
            ' Runs a query on every keystroke. Emptying the box goes through Listar instead, which
            ' resets the paged view.
            Buscar()
        Else
            Listar()
        End If
    End Sub

    Private Sub rbTodas_CheckedChanged(sender As Object, e As EventArgs)
        ' Each of the four radio-button handlers only reloads the current page. Listar sends just
        ' the page number and page size, so the option chosen does not change what is fetched.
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

        If Me.dgvListado.Rows.Count = 0 Then Exit Sub

        If IsNumeric(Me.dgvListado.SelectedCells.Item(0).Value) Then

            Dim id_factura As Integer = Me.dgvListado.SelectedCells.Item(0).Value
            Dim fila_actual As Integer = Me.dgvListado.CurrentCell.RowIndex

            'Si el comprobante es una nota de venta debo llamar al form
            ' para imprimir una nota de venta normal. Si es la factura timbrada
            ' debo llamar al formulario que envia a la impresora local para 
            ' poder utilizar papelería prenumerada.
            Dim strComprobante As String = Me.dgvListado.SelectedCells(2).Value
            ' Uses the same test as deletion to choose between the sales-note viewer and the
            ' stamped-invoice viewer.
            If Trim(strComprobante.ToLower) = "nota de venta" Then

                'Entonces es nota de venta
                frmVerNotaDeVenta.Id_Factura = id_factura
                frmVerNotaDeVenta.ShowDialog()

            Else
                'Es factura timbrada
                frmVerFactura.Id_Factura = id_factura
                frmVerFactura.ShowDialog()


            End If

            Listar()
            Me.dgvListado.CurrentCell = Me.dgvListado(1, fila_actual)

        End If

    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            Dim xId As Integer
            ' A double-click on the header row gives RowIndex -1, which makes Rows() throw. The
            ' empty Catch drops that and any other error, including errors raised while the dialog
            ' is open. IDs of 0 or less open nothing.
            xId = Me.dgvListado.Rows(e.RowIndex).Cells(0).Value
            If xId > 0 Then
                frmEditarFactura.Id_Entidad = xId
                frmEditarFactura.ShowDialog()
                Listar()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btVerXML_Click(sender As Object, e As EventArgs) Handles btVerXML.Click
        If Me.dgvListado.Rows.Count = 0 Then Exit Sub


        'Si el comprobante es una nota de venta no debo llamar al form
        ' ver XML, porque no está timbrado y no tiene xml.
        Dim strComprobante As String = Me.dgvListado.SelectedCells(2).Value
        ' Uses the same text test as deletion. Any other comprobante text counts as stamped and
        ' goes on to the XML view.
        If Trim(strComprobante.ToLower) = "nota de venta" Then

            MsgBox("El comprobante debe estar timbrado", MsgBoxStyle.Information, gNombrePrograma)

        Else

            Dim xIdFactura As Integer
            If IsNumeric(Me.dgvListado.SelectedCells.Item(0).Value) Then

                xIdFactura = Me.dgvListado.SelectedCells.Item(0).Value

                If xIdFactura > 0 Then
                    ' Every invoice uses this same fixed path in the user's local application data
                    ' folder. The XML has to be written there before frmVerXML opens, because the
                    ' dialog receives only the path.
                    Dim ArchivoXML As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\ElvaLin\archivo.xml"

                    Dim oNegFact As New Negocio.N_Facturas
                    Dim oEntFact As Entidades.Factura = oNegFact.Cargar(xIdFactura)
                    Dim oNegEmisor As New Negocio.N_Emisor
                    Dim oEntEmisor As Entidades.Emisor = oNegEmisor.Cargar
                    Dim oNegclientes As New Negocio.N_Clientes
                    ' The client comes from the invoice's Id_Cliente, while the issuer is loaded
                    ' with no ID.
                    Dim oEntClientes As Entidades.Clientes = oNegclientes.Cargar(oEntFact.Id_Cliente)

                    'Saco el XML de la base de datos
                    oNegFact.Sacar_XML_Timbrado_De_BaseDeDatos(ArchivoXML, xIdFactura)

                    frmVerXML.frmOrigen = Me
                    frmVerXML.ArchivoXML = ArchivoXML
                    frmVerXML.strUUID = oEntFact.UUID
                    frmVerXML.RFC_Emisor = oEntEmisor.RFC
                    frmVerXML.RFC_Receptor = oEntClientes.RFC
                    frmVerXML.strTotal = oEntFact.Total.ToString
                    frmVerXML.Comprobante = "Factura " + oEntFact.Serie + oEntFact.Folio + " - Status: " + oEntFact.Status
                    frmVerXML.Cliente = oEntClientes.Codigo + " - RFC: " + oEntClientes.RFC + " - " + oEntClientes.Nombre
                    frmVerXML.ShowDialog()

                End If
            End If

        End If

    End Sub

    Private Sub btPrimerPagina_Click(sender As Object, e As EventArgs) Handles btPrimerPagina.Click
        PaginaActual = 1
        Listar()
    End Sub

    Private Sub btPaginaSiguiente_Click(sender As Object, e As EventArgs) Handles btPaginaSiguiente.Click
        ' Compares against the count from the last CalcularPaginasTotales call, so it cannot go
        ' past that last page.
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
        ' With no records CantPaginas is 0, so this sets PaginaActual to 0 and Listar asks for
        ' page 0.
        PaginaActual = CantPaginas
        Listar()
    End Sub

    Private Sub frmFacturas_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Reloads whenever the form becomes active, which also clears the search box through
        ' Listar. The page count is not recalculated here.
        Listar()
    End Sub

    Private Sub dgvListado_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellContentClick

    End Sub
End Class
