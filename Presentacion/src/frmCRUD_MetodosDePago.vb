' Shows the payment methods from N_Metodos_de_Pago in a grid and lets the user filter, add, edit
' and delete them. Listar and Buscar rebind dgvListado, update the record count label and call
' formato, which must run after binding because it needs the Codigo, Metodo and Genera_CxC columns
' to exist. Add, edit and double-click set Id_Entidad on frmEditarMetodoDePago, open it modally
' and then call Buscar, so the current filter stays applied. The hidden first column holds the id.
Imports Negocio
Public Class frmCRUD_MetodosDePago

    Private Sub formato()
        With dgvListado
            ' Column 0 still carries the id that edit, delete and double-click read through
            ' Cells(0).
            .Columns(0).Visible = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Codigo").Width = 60
            .Columns("Metodo").Width = 400

            .Columns("Codigo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Metodo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Genera_CxC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Genera_CxC").HeaderText = "Genera CxC"

            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

        End With
    End Sub
    Private Sub Listar()
        Try
            Dim nMetodosDePago As New N_Metodos_de_Pago
            dgvListado.DataSource = nMetodosDePago.Listar
            ' DataSource is typed Object, so rows.count is resolved at run time, and an error
            ' there goes to the Catch.
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString
            formato()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub Buscar()
        Try
            Dim nMetodosDePago As New N_Metodos_de_Pago
            ' Text made only of spaces counts as empty here, so it shows the full list instead of
            ' searching.
            If Trim(txtBuscar.Text) = "" Then
                dgvListado.DataSource = nMetodosDePago.Listar
            Else
                dgvListado.DataSource = nMetodosDePago.Buscar(txtBuscar.Text)
            End If
            formato()
            lblCantRegistros.Text = "# Registros: " & dgvListado.DataSource.rows.count.ToString
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        Me.Dispose()
    End Sub

    Private Sub btNuevo_Click(sender As Object, e As EventArgs) Handles btNuevo.Click
        ' Id 0 is the value used for a new entry, while the edit paths pass the selected row's id.
        frmEditarMetodoDePago.Id_Entidad = 0
        frmEditarMetodoDePago.ShowDialog()
        ' Buscar is called instead of Listar so the text filter is kept after the dialog closes.
        Me.Buscar()
    End Sub

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        ' Nothing happens unless the first selected cell holds a numeric value.
        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim id As Integer = CInt(dgvListado.SelectedCells(0).Value)
            frmEditarMetodoDePago.Id_Entidad = id
            frmEditarMetodoDePago.ShowDialog()
            Me.Buscar()
            ' Column 1 is used because column 0 is hidden, and a hidden cell cannot become the
            ' current cell. After reloading, the row with the edited id is selected again.
            For Each fila As DataGridViewRow In dgvListado.Rows
                If Not fila.IsNewRow AndAlso IsNumeric(fila.Cells(0).Value) AndAlso CInt(fila.Cells(0).Value) = id Then
                    dgvListado.CurrentCell = fila.Cells(1)
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        ' Empty text goes straight to Listar, and text made only of spaces reaches Buscar, which
        ' also loads the full list.
        If txtBuscar.Text = "" Then
            Listar()
        Else
            Buscar()
        End If
    End Sub

    Private Sub btBorrar_Click(sender As Object, e As EventArgs) Handles btBorrar.Click


        If dgvListado.SelectedCells.Count > 0 AndAlso IsNumeric(dgvListado.SelectedCells(0).Value) Then
            Dim id As Integer = CInt(dgvListado.SelectedCells(0).Value)
            Dim R As MsgBoxResult
            ' Adding the MsgBoxStyle flags gives Yes/No buttons with a question icon.
            R = MsgBox("¿Confirma borrar el método de pago seleccionado?", _
                       MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmar operación.")
            If R = MsgBoxResult.Yes Then
                Dim nMetodosDePago As New N_Metodos_de_Pago
                ' The message and refresh happen only when Eliminar returns True; False leaves the
                ' grid as it was, without a message.
                If nMetodosDePago.Eliminar(id) Then
                    MsgBox("Método de pago eliminado", MsgBoxStyle.Information, "Borrado de registro.")
                    Buscar()
                End If
            End If
        End If
  
    End Sub

    Private Sub frmCRUD_MetodosDePago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Listar()
    End Sub

    Private Sub dgvListado_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvListado.CellDoubleClick
        Try
            ' Double-clicking the header gives e.RowIndex -1, so Rows(-1) throws and the empty
            ' Catch ignores it; the check below also skips ids of 0 or less.
            Dim Id As Integer = dgvListado.Rows(e.RowIndex).Cells(0).Value

            If Id > 0 Then
                frmEditarMetodoDePago.Id_Entidad = Id
                frmEditarMetodoDePago.ShowDialog()
                Buscar()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
