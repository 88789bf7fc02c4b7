''' <summary>
''' Lets the user view and edit the related CFDI invoices of one invoice, chosen by Id_Factura, as a
''' tree. Top-level nodes are relation types, whose Tag holds the relation code, and child nodes are
''' invoices, whose Tag holds the UUID. Load reads the invoice, then MostrarDatos fills the header,
''' builds the tree from stored relations, sets the buttons by stamp status and lists related credit
''' notes and payment receipts in the grid. Edits only change the tree until Aceptar, which deletes
''' the invoice's stored relations and inserts one relation row per top-level node and one detail
''' row per child. Both pickers reuse frmBuscador and read the chosen id from gId_Seleccionado after
''' its modal dialog closes.
''' </summary>
Public Class frmFacturas_Relaciones

    ''' <summary>
    ''' Must be set by the caller before the form loads, since Load reads the invoice with it and
    ''' every query here is keyed on it.
    ''' </summary>
    Public Property Id_Factura As Integer
    Dim nFact As New Negocio.N_Facturas
    ''' <summary>
    ''' Filled in Load; HabilitarBotones and TreeView1_AfterSelect read its UUID, so both rely on
    ''' Load having run first.
    ''' </summary>
    Dim oFact As Entidades.Factura

    Private Sub SetearToolTips()
        ToolTip1.SetToolTip(btSelRelacion, "Click para seleccionar Tipo de Relación del catálogo de SAT")
        ToolTip1.SetToolTip(btAgregarFactura, "Click para seleccionar el CFDI que se quiere relacionar. Debe seleccionar la relación primero")
        ToolTip1.SetToolTip(btQuitar, "Borra el nodo seleccionado.")
        ToolTip1.SetToolTip(btVerificarSiEsLaCorrecta, "Muestra una vista previa de la factura seleccionada.")
        ToolTip1.IsBalloon = True
    End Sub

    Private Sub HabilitarBotones()
        ' All five editing buttons follow this one test, so a stamped invoice can only be viewed,
        ' previewed or closed.
        If oFact.UUID <> "" Then
            'Si existe el UUID la factura esta timbrada
            btSelRelacion.Enabled = False
            btAgregarFactura.Enabled = False
            btQuitar.Enabled = False
            btVerificarSiEsLaCorrecta.Enabled = False
            btAceptar.Enabled = False
        Else
            'Si NO existe el UUID la factura NO esta timbadra
            btSelRelacion.Enabled = True
            btAgregarFactura.Enabled = True
            btQuitar.Enabled = True
            btVerificarSiEsLaCorrecta.Enabled = True
            btAceptar.Enabled = True
        End If
    End Sub

    Private Sub MostrarEncabezadoFactura()
        txtComprobante.Text = oFact.Comprobante
        txtFolio.Text = oFact.Folio
        txtSerie.Text = oFact.Serie
        txtStatus.Text = oFact.Status

        Dim nClientes As New Negocio.N_Clientes
        Dim oClient As Entidades.Clientes = nClientes.Cargar(oFact.Id_Cliente)
        txtId_Cliente.Text = oClient.RFC & " - " & oClient.Nombre
        ' The client id is kept as text in Tag so btAgregarFactura_Click can offer only this
        ' client's invoices.
        txtId_Cliente.Tag = oFact.Id_Cliente.ToString
    End Sub

    Private Sub frmFacturas_Relaciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetearToolTips()
        ' The invoice must be loaded before MostrarDatos, because each of its steps reads oFact.
        oFact = nFact.Cargar(Id_Factura)
        MostrarDatos()
    End Sub

    Private Sub MostrarDatos()
        MostrarEncabezadoFactura()
        ArmarArbol()
        HabilitarBotones()
        MostrarRelaciones()
    End Sub

    Private Sub MostrarRelaciones()
        Dim ListaNC_Relacionadas As List(Of Entidades.NotaDeCredito) = nFact.Get_NC_Relacionadas(Id_Factura)
        Dim ListaREP_Relacionados As List(Of Entidades.Complemento_Pago) = nFact.Get_REPs_Relacionados(Id_Factura)

        ' Clearing first keeps repeated calls from duplicating rows; column 0 holds the record id,
        ' hidden but read back by btAbrirRep_or_NC_Click, and column 1 holds "NC" or "REP".
        DataGridView1.Rows.Clear()
        DataGridView1.Columns(0).Visible = False

        If ListaNC_Relacionadas.Count > 0 Then
            For Each nc As Entidades.NotaDeCredito In ListaNC_Relacionadas
                ' Folio is zero-padded to eight digits, e.g. 123 shows as "00000123".
                DataGridView1.Rows.Add(nc.Id, "NC", nc.Serie, String.Format("{0:00000000}", nc.Folio), nc.FechaTimbrado, nc.Total, nc.Status)
            Next
        End If

        If ListaREP_Relacionados.Count > 0 Then
            For Each rep As Entidades.Complemento_Pago In ListaREP_Relacionados
                ' REP rows put Monto in the same column where NC rows put Total.
                DataGridView1.Rows.Add(rep.Id, "REP", rep.Serie, String.Format("{0:00000000}", rep.Folio), rep.FechaTimbrado, rep.Monto, rep.Status)
            Next
        End If
    End Sub

    Private Sub ArmarArbol()
        Dim nFactRel As New Negocio.N_Facturas_Relaciones
        Dim nFact As New Negocio.N_Facturas
        Dim nTipoRel As New Negocio.N_Tipo_Relacion

        ' Each row is one stored relation of the invoice: its "TipoRelacion" code looks up the
        ' catalog text, and its "Id" selects the related invoices.
        Dim tablaRelaciones As DataTable = nFactRel.Get_ListaDeRelacionesDeFactura(Id_Factura)
        For Each rowRel As DataRow In tablaRelaciones.Rows
            Dim oTipoRel As Entidades.Tipo_Relacion = nTipoRel.CargarPorCodigo(rowRel("TipoRelacion"))

            Dim nodoRel As New TreeNode
            nodoRel.Text = oTipoRel.Codigo & " - " & oTipoRel.Relacion
            ' TreeView1_AfterSelect tells relation nodes from invoice nodes by this two-character
            ' code, and btAceptar_Click saves it as TipoRelacion.
            nodoRel.Tag = oTipoRel.Codigo
            nodoRel.ImageIndex = 0

            Dim tablaFacts As DataTable = nFactRel.Lista_Ids_FacturasRelacionadas(rowRel("Id"))
            For Each rowF As DataRow In tablaFacts.Rows
                Dim oFac As Entidades.Factura = nFact.Cargar(rowF("Id_Factura"))

                ' Example: Serie "A" and Folio 15 give "Factura A15, total: " followed by the
                ' total in current-culture currency format; the folio is not padded here.
                Dim detFac As String = "Factura " & oFac.Serie & oFac.Folio.ToString & ", total: " & oFac.Total.ToString("c") & ", del " & oFac.Fecha & ", MP: " & oFac.MetodoPago & ", FP: " & oFac.FormaPago
                ' The UUID, not the id, is kept in Tag; btAceptar_Click maps it back with
                ' Get_Id_Factura and btVerificarSiEsLaCorrecta_Click with Cargar_Por_UUID.
                Dim dataFact As String = oFac.UUID

                Dim nodoFac As New TreeNode
                nodoFac.Text = detFac
                nodoFac.Tag = dataFact
                ' Image 0 marks relation nodes and image 1 invoice nodes, matching the nodes built
                ' in the click handlers.
                nodoFac.ImageIndex = 1
                nodoRel.Nodes.Add(nodoFac)
            Next

            TreeView1.Nodes.Add(nodoRel)
        Next
        TreeView1.ExpandAll()
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Returns focus to the editing form before disposing this one; tree changes not saved with
        ' Aceptar are lost.
        frmEditarFactura.Select()
        Me.Dispose()
    End Sub

    Private Sub btSelRelacion_Click(sender As Object, e As EventArgs) Handles btSelRelacion.Click
        Dim nTipoRel As New Negocio.N_Tipo_Relacion

        ' frmBuscador shows whatever table is put in Grilla; after its modal dialog, a
        ' gId_Seleccionado of zero or less is taken as no selection.
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = nTipoRel.Listar
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            ' Here the type is loaded by id from the picker, while ArmarArbol loads it by code;
            ' both build the same node shape.
            Dim oTipoRel As Entidades.Tipo_Relacion = nTipoRel.Cargar(gId_Seleccionado)

            Dim nodoRel As New TreeNode
            nodoRel.Text = oTipoRel.Codigo & " - " & oTipoRel.Relacion
            nodoRel.Tag = oTipoRel.Codigo
            nodoRel.ImageIndex = 0
            ' The new relation has no invoices yet, so SePuedeGrabar rejects saving until one is
            ' added under it.
            TreeView1.Nodes.Add(nodoRel)
            TreeView1.ExpandAll()
        End If
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim nodo As TreeNode = TreeView1.SelectedNode

        If Not nodo Is Nothing Then
            Dim data As String = nodo.Tag

            ' Relation codes are two characters and UUIDs are longer, so the Tag length decides
            ' which kind of node is selected.
            If data.Length = 2 Then
                'Si es relacion
                btAgregarFactura.Enabled = (oFact.UUID = "")
                btVerificarSiEsLaCorrecta.Enabled = False
            Else
                'Si es UUID
                btAgregarFactura.Enabled = False
                btVerificarSiEsLaCorrecta.Enabled = True
            End If
        End If
    End Sub

    Private Sub btAgregarFactura_Click(sender As Object, e As EventArgs) Handles btAgregarFactura.Click
        Dim nodo As TreeNode = TreeView1.SelectedNode

        If nodo Is Nothing Then
            MsgBox("Primero debe seleccionar la relación.", MsgBoxStyle.Information, "Validación de Datos")
        Else
            Dim nFactRel As New Negocio.N_Facturas_Relaciones
            frmBuscador.FormularioSeleccionado = Me
            ' The client id comes back from the Tag set in MostrarEncabezadoFactura, and the
            ' current invoice id is passed along to the query.
            frmBuscador.Grilla.DataSource = nFactRel.Get_FacturasDeCliente(CInt(Int(txtId_Cliente.Tag)), Id_Factura)
            frmBuscador.ShowDialog()

            If gId_Seleccionado > 0 Then
                Dim nFact As New Negocio.N_Facturas
                Dim oFac As Entidades.Factura = nFact.Cargar(gId_Seleccionado)
                Dim detFac As String = "Factura " & oFac.Serie & oFac.Folio.ToString & ", total: " & oFac.Total.ToString("c") & ", del " & oFac.Fecha & ", MP: " & oFac.MetodoPago & ", FP: " & oFac.FormaPago
                Dim dataFact As String = oFac.UUID

                Dim nodoSelecc As TreeNode = TreeView1.SelectedNode
                If Not nodoSelecc Is Nothing Then

                    Dim nodoFac As New TreeNode
                    nodoFac.Text = detFac
                    nodoFac.Tag = dataFact
                    nodoFac.ImageIndex = 1
                    ' The invoice is added as a child of whichever node is selected.
                    nodoSelecc.Nodes.Add(nodoFac)
                    TreeView1.ExpandAll()
                End If
            End If
        End If
    End Sub

    Private Sub btQuitar_Click(sender As Object, e As EventArgs) Handles btQuitar.Click
        Dim nodo As TreeNode = TreeView1.SelectedNode
        If Not nodo Is Nothing Then
            ' Only the tree changes; the database is rewritten in btAceptar_Click.
            TreeView1.Nodes.Remove(TreeView1.SelectedNode)
        End If
    End Sub

    Private Function SePuedeGrabar() As Boolean
        ' Returning False here stops btAceptar_Click even when the delete succeeds, so no success
        ' message is shown for clearing all relations.
        If TreeView1.Nodes.Count = 0 Then

            'NO TIENE NOMBRES PARA GRABAR POR LO TANTO SE ELIMINARIAN LAS RELACIONES ACTUALES y relaciones detalles de la factura
            Dim nFactRel As New Negocio.N_Facturas_Relaciones
            Dim resp As Boolean = nFactRel.EliminarRelacionesDeLaFactura(Id_Factura)
            If resp = False Then
                MsgBox("Error de base de datos", MsgBoxStyle.Information, "Error en operacion con base de datos.")
            End If
            Return False
        Else
            'TIENE NOMBRES PARA GRABAR

            For Each nodo As TreeNode In TreeView1.Nodes
                ' Every relation must hold at least one invoice; the first empty one stops the
                ' save and its text is shown.
                If nodo.Level = 0 Then
                    If nodo.Nodes.Count = 0 Then
                        MsgBox("La relación " & nodo.Text & " NO TIENE COMPROBANTES RELACIONADOS.", MsgBoxStyle.Critical, "Validación de Datos")
                        Return False
                    End If
                End If
            Next

            ' Example: a tree with one relation and two invoices passes the check above and
            ' reaches this confirmation, where No cancels the save.
            If MsgBox("¿Confirma grabar las relaciones del comprobante?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmar operación") = MsgBoxResult.No Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If SePuedeGrabar() = False Then
            Exit Sub
        End If

        Dim cont As Integer = 0

        Dim nFact As New Negocio.N_Facturas
        Dim nFactDet As New Negocio.N_Facturas_Relaciones_Detalles

        Dim nFactRel As New Negocio.N_Facturas_Relaciones
        ' Saving is a full replace: stored relations are deleted first, and if the delete returns
        ' False nothing is inserted.
        Dim result As Boolean = nFactRel.EliminarRelacionesDeLaFactura(Id_Factura)
        If result = True Then
            'Grabar cada nodo que sea tipo relacion en facturas_relaciones (que nivel sea 0) y cada
            'nodo hijo en facturas_relaciones_detalles.
            For Each nodo As TreeNode In TreeView1.Nodes
                If nodo.Level = 0 Then


                    Dim oRel As New Entidades.Facturas_Relaciones
                    oRel.Id_Factura = Id_Factura
                    oRel.TipoRelacion = nodo.Tag

                    ' Insertar returns the new relation's id; a value above zero becomes the
                    ' parent key of each detail row.
                    Dim LastId_FacturasRelaciones As Integer = nFactRel.Insertar(oRel)
                    If LastId_FacturasRelaciones > 0 Then
                        'Ahora grabo cada uno de los nodos hijos. El tag de los nodos contiene el UUID de la factura a relacionar

                        For Each NodoHijo As TreeNode In nodo.Nodes

                            Dim oDetalle As New Entidades.Facturas_Relaciones_Detalles
                            oDetalle.Id_Facturas_Relaciones = LastId_FacturasRelaciones
                            oDetalle.Id_Factura = nFact.Get_Id_Factura(NodoHijo.Tag)  ''' si averiguo el id_Factura por cada UUID

                            Dim result2 As Boolean = nFactDet.Insertar(oDetalle)
                            If result2 = True Then
                                ' cont counts detail rows written; a failed detail shows a message
                                ' and the loop goes on with the rest.
                                cont = cont + 1
                            Else
                                MsgBox("Error al escribir en Facturas Relaciones Detalles.", MsgBoxStyle.Critical, "Validación de DAtos.")
                            End If
                        Next
                    Else
                        MsgBox("Error al grabar grafo en base de datos.", MsgBoxStyle.Critical, "Validación de Datos.")
                    End If
                End If
            Next
        End If

        ' Example: two relations with 2 and 1 invoices, all inserted, give cont 3 and one success
        ' message; if no detail insert succeeds, no message appears.
        If cont > 0 Then
            MsgBox("Relaciones guardadas en base de datos.", MsgBoxStyle.Information, "Actualización de Datos")
        End If
    End Sub

    Private Sub btVerificarSiEsLaCorrecta_Click(sender As Object, e As EventArgs) Handles btVerificarSiEsLaCorrecta.Click
        Dim nodo As TreeNode = TreeView1.SelectedNode

        If Not nodo Is Nothing Then
            Dim nFact As New Negocio.N_Facturas
            ' AfterSelect enables this button only for nodes whose Tag is not a two-character
            ' code, so the Tag is read as a UUID.
            Dim oFact As Entidades.Factura = nFact.Cargar_Por_UUID(nodo.Tag)

            Dim id_Fact As Integer = oFact.Id

            frmVerFactura.Id_Factura = id_Fact
            frmVerFactura.ExportarPDF = False
            ' Opens the invoice as a preview only, with PDF export off and no output path.
            frmVerFactura.PathArchivoPDF = ""
            frmVerFactura.ShowDialog()
        End If
    End Sub

    Private Sub btAbrirRep_or_NC_Click(sender As Object, e As EventArgs) Handles btAbrirRep_or_NC.Click
        If DataGridView1.Rows.Count = 0 Then
            MsgBox("No se encontraron en base de datos Notas de Crédito o Recibos Electrónicos de Pagos relacionados al comprobante", MsgBoxStyle.Information, "No hay comprobantes relacionados.")
            Exit Sub
        End If

        ' Column 0 of the selected row holds the record id and column 1 its type; the type is
        ' trimmed and lower-cased, so "NC" opens the credit note editor and "REP" the payment
        ' complement editor.
        If IsNumeric(DataGridView1.SelectedCells(0).Value) Then
            Dim Id_RepONC As Integer = DataGridView1.SelectedCells(0).Value
            Dim Tipo_Tabla As String = DataGridView1.SelectedCells(1).Value
            If Trim(Tipo_Tabla.ToLower) = "nc" Then
                frmEditarNotaDeCredito.Id_NotaCredito = Id_RepONC
                frmEditarNotaDeCredito.ShowDialog()
            End If
            If Trim(Tipo_Tabla.ToLower) = "rep" Then
                frmEditarComplementoPagos.Id_Entidad = Id_RepONC
                frmEditarComplementoPagos.ShowDialog()
            End If
        End If
    End Sub
End Class
