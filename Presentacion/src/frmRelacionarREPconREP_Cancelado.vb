' Links a payment complement (REP), given by Id_Rep_Padre, to earlier cancelled REPs of the same
' client. On load, MostrarDatos reads the parent REP and its client, keeps the client id in
' txtId_Cliente.Tag, locks the buttons once the parent has a UUID, and fills the grid with
' existing relations. Selecting opens frmBuscador with candidate REPs; the chosen id comes back
' through gId_Seleccionado and is kept in txtId_ComplementoPago_Hijo.Tag. Adding and removing
' insert or delete a relation, then reload through MostrarDatos.
Imports Entidades
Imports Negocio

Public Class frmRelacionarREPconREP_Cancelado
    ''' <summary>
    ''' Must be set before the form loads, since MostrarDatos loads the parent REP with it and every
    ''' relation query uses it.
    ''' </summary>
    Public Property Id_Rep_Padre As Integer

    Private Sub btSelREPCancelado_Click(sender As Object, e As EventArgs) Handles btSelREPCancelado.Click
        Dim oN_ComplementoPago_Relaciones As New N_ComplementoPago_Relaciones
        frmBuscador.FormularioSeleccionado = Me
        ' txtId_Cliente.Tag was filled by MostrarDatos on load, so the candidates are limited to
        ' the parent's client and to this parent REP.
        frmBuscador.Grilla.DataSource = oN_ComplementoPago_Relaciones.Get_DT_PosiblesREPs2Relacionar(Int(txtId_Cliente.Tag), Me.Id_Rep_Padre)
        frmBuscador.ShowDialog()

        ' gId_Seleccionado is read after the dialog closes; zero or less clears the fields, so an
        ' earlier selection can't be added by mistake.
        If gId_Seleccionado > 0 Then
            MostrarRepSeleccionado(gId_Seleccionado)
        Else
            txtId_ComplementoPago_Hijo.Tag = ""
            txtId_ComplementoPago_Hijo.Text = ""
        End If
    End Sub
    Private Sub MostrarRepSeleccionado(xIdRep As Integer)
        Dim oN_ComplementoPago As New N_ComplementosPagos
        Dim oComplemento_Pago As Complemento_Pago = oN_ComplementoPago.Cargar(xIdRep)

        Dim xRep As String
        ' With an empty Serie the text starts at Folio; Monto is formatted as currency under the
        ' current culture.
        If oComplemento_Pago.Serie = "" Then
            xRep = "Folio " & oComplemento_Pago.Folio & "; Fecha de Pago " & oComplemento_Pago.Fecha & "; Timbrado el " & oComplemento_Pago.FechaTimbrado & "; por un total de " & oComplemento_Pago.Monto.ToString("c")
        Else
            xRep = "Serie " & oComplemento_Pago.Serie & "; Folio " & oComplemento_Pago.Folio & "; Fecha de Pago " & oComplemento_Pago.Fecha & "; Timbrado el " & oComplemento_Pago.FechaTimbrado & "; por un total de " & oComplemento_Pago.Monto.ToString("c")
        End If

        ' Tag holds the id that SePuedeAgregar checks and btAgregar converts with Int; Text is
        ' only for display.
        txtId_ComplementoPago_Hijo.Tag = xIdRep
        txtId_ComplementoPago_Hijo.Text = xRep
    End Sub

    Private Function SePuedeAgregar() As Boolean
        ' An empty Tag means no REP was chosen, which also keeps btAgregar from converting an
        ' empty value.
        If Trim(txtId_ComplementoPago_Hijo.Tag) = "" Then
            MsgBox("Debe seleccionar el REP cancelado anterior a relacionar", vbOKOnly + vbExclamation, "Validación de Datos.")
            Return False
        End If
        MsgBox("verificar que no seleccionen dos veces el mismo comprobante???")
        Return True

    End Function

    Private Sub btAgregar_Click(sender As Object, e As EventArgs) Handles btAgregar.Click
        If Not SePuedeAgregar() Then Exit Sub
        Dim oN_ComplementoPago_Relaciones As New N_ComplementoPago_Relaciones
        Dim oComplementoPago_Relaciones As New Entidades.ComplementoPago_Relaciones

        oComplementoPago_Relaciones.Id_ComplementoPago_Padre = Me.Id_Rep_Padre
        oComplementoPago_Relaciones.Id_ComplementoPago_Hijo = Int(txtId_ComplementoPago_Hijo.Tag)

        oN_ComplementoPago_Relaciones.Insertar(oComplementoPago_Relaciones)

        ' Clearing both forces a new selection before the next add.
        txtId_ComplementoPago_Hijo.Text = ""
        txtId_ComplementoPago_Hijo.Tag = ""

        MostrarDatos()

    End Sub

    Private Sub frmRelacionarREPconREP_Cancelado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MostrarDatos()
    End Sub
    Private Sub MostrarDatos()
        Dim oN_ComplementosPagos As New N_ComplementosPagos
        Dim oN_Cliente As New N_Clientes

        Dim oComplemento_Pago As Complemento_Pago = oN_ComplementosPagos.Cargar(Me.Id_Rep_Padre)
        Dim oCliente As Clientes = oN_Cliente.Cargar(oComplemento_Pago.Id_Cliente)

        txtId_Cliente.Tag = oComplemento_Pago.Id_Cliente
        txtId_Cliente.Text = "RFC: " & oCliente.RFC & " - " & oCliente.Nombre

        ' Once the parent REP has a UUID, all three buttons are disabled so its relations become
        ' read-only; nothing here enables them again.
        If oComplemento_Pago.UUID <> "" Then
            btAgregar.Enabled = False
            btQuitar.Enabled = False
            btSelREPCancelado.Enabled = False
        End If

        '-------------
        '   Carga el grilla 
        '-------------
        Dim oN_ComplementoPago_Relaciones As New N_ComplementoPago_Relaciones
        Dim dtREPs As DataTable = oN_ComplementoPago_Relaciones.Get_Listado_REPs_RelacionadosCancelados(Me.Id_Rep_Padre)

        ' Unbinding and clearing the columns makes the grid rebuild them from the new table, so
        ' the two hidden columns are found again on each reload.
        DataGridView1.DataSource = Nothing
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = dtREPs
        DataGridView1.Columns("Id_ComplementoPago_Relaciones").Visible = False
        DataGridView1.Columns("Id_CP").Visible = False
        DataGridView1.Refresh()

        DataGridView1.RowsDefaultCellStyle.BackColor = Color.Bisque
        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmEditarComplementoPagos.Select()
        Me.Dispose()
    End Sub

    Private Sub btQuitar_Click(sender As Object, e As EventArgs) Handles btQuitar.Click

        If DataGridView1.Rows.Count = 0 Then Exit Sub
        ' The value of the first selected cell is taken as the relation id; a non-numeric value
        ' ends the handler before any prompt.
        If Not IsNumeric(DataGridView1.SelectedCells.Item(0).Value) Then Exit Sub
        Dim xIdRel As Integer = DataGridView1.SelectedCells.Item(0).Value
        If MsgBox("¿Confirma quitar el REP seleccionado?", vbQuestion + vbYesNo, "Confirmar operación.") = vbYes Then
            If xIdRel <= 0 Then Exit Sub
            Dim oN_ComplementoPago_Relaciones As New N_ComplementoPago_Relaciones
            ' The grid is reloaded only when Eliminar returns True.
            If oN_ComplementoPago_Relaciones.Eliminar(xIdRel) Then
                MostrarDatos()
            End If
        End If

    End Sub
End Class
