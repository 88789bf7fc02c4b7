''' <summary>
''' Dialog that creates or edits one payment method record. If Id_Entidad is set above zero before
''' the form loads, the record is fetched through oNegocio and shown; otherwise the fields start
''' blank. Accepting validates the two text fields, copies all three inputs into oEntidad, and then
''' updates or inserts depending on Id_Entidad. On success it selects frmCRUD_MetodosDePago and
''' disposes itself.
''' </summary>
Public Class frmEditarMetodoDePago

    ''' <summary>
    ''' When editing, this is replaced on load by the record from Cargar; for a new record it stays
    ''' the blank instance that Insertar receives.
    ''' </summary>
    Dim oEntidad As New Entidades.MetodosDePagos
    Dim oNegocio As New Negocio.N_Metodos_de_Pago

    ''' <summary>
    ''' Must be set before the form loads; zero or negative means a new record, and any positive
    ''' value means an existing one.
    ''' </summary>
    Public Property Id_Entidad As Integer

    Private Sub MostrarDatos()
        With oEntidad
            txtCodigo.Text = .Codigo
            txtMetodo.Text = .Metodo
            chkGenera_CxC.Checked = .Genera_CxC
        End With

        txtCodigo.Focus()
    End Sub

    Private Sub frmEditarMetodoDePago_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatos()
        End If

    End Sub

    Private Function SePuedeGrabar() As Boolean
        ' Code is checked before method, so at most one message shows per attempt. Whitespace-only
        ' text counts as blank.
        If Trim(txtCodigo.Text) = "" Then
            MsgBox("El código es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtCodigo.Focus()
            Return False
        End If

        If Trim(txtMetodo.Text) = "" Then
            MsgBox("El Método de Pago es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtMetodo.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click

        If SePuedeGrabar() = False Then Exit Sub

        With oEntidad
            .Codigo = txtCodigo.Text
            .Metodo = txtMetodo.Text
            .Genera_CxC = chkGenera_CxC.Checked
        End With

        ' This is the same test as in the Load handler, so the mode chosen at load also decides
        ' update versus insert.
        If Id_Entidad > 0 Then
            If oNegocio.Actualizar(oEntidad) = True Then
                MsgBox("Registro Actualizado !!.", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al actualizar el registro.", MsgBoxStyle.Critical, "Error al actualizar datos.")
                Exit Sub
            End If
        Else
            If oNegocio.Insertar(oEntidad) Then
                MsgBox("Registro Actualizado !!.", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al añadir el registro.", MsgBoxStyle.Critical, "Error de basede datos.")
                Exit Sub
            End If
        End If

        ' Reached only after success; a failed save keeps the dialog open.
        frmCRUD_MetodosDePago.Select()
        Me.Dispose()

    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click

        ' Closing here saves nothing; oEntidad is only filled from the controls in
        ' btAceptar_Click.
        frmCRUD_MetodosDePago.Select()
        Me.Dispose()

    End Sub

End Class
