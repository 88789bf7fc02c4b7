''' <summary>
''' Edits a payment method record, made up of a code, a name and two flags shown as check boxes.
''' When Id_Entidad is above zero, Load fetches the record through Cargar and fills the controls,
''' and Accept updates it. When it is zero or below, the controls keep their defaults and Accept
''' inserts a new record. Exit always returns to the payment methods list and disposes this form,
''' while Accept does so only after a successful save.
''' </summary>
Public Class frmEditarFormaDePago
    Dim oEntidad As New Entidades.FormasDePago
    Dim oNegocio As New Negocio.N_FormasDePago
    Public Property Id_Entidad As Integer

    ''' <summary>
    ''' Along with the two text boxes, sets the check boxes from the entity's Boolean flags, then
    ''' puts focus on the code field.
    ''' </summary>
    Private Sub MostrarDatos()

        With oEntidad
            txtCodigo.Text = .Codigo
            txtFormaDePago.Text = .FormaDePago
            chkBancarizado.Checked = .Bancarizado
            chk_ParaPPD.Checked = .Para_PPD
        End With

        txtCodigo.Focus()

    End Sub

    Private Sub frmEditarFormaDePago_Load(sender As Object, e As EventArgs) Handles Me.Load

        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatos()
        End If

    End Sub


    ''' <summary>
    ''' Returns False at the first empty field after trimming spaces, showing a message and moving
    ''' focus there, so a field holding only spaces counts as empty.
    ''' </summary>
    Private Function SePuedeGrabar() As Boolean
        'El código es obligatorio
        If Trim(txtCodigo.Text) = "" Then
            MsgBox("El código es un dato obligatorio.", vbInformation, "Validación de Datos.")
            txtCodigo.Focus()
            Return False
        End If

        'La forma de pago es obligatorio
        If Trim(txtFormaDePago.Text) = "" Then
            MsgBox("La Forma de Pago es un dato obligatorio.", vbInformation, "Validación de Datos.")
            txtFormaDePago.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click

        If SePuedeGrabar() = False Then
            Exit Sub
        End If

        ' Copies the check box states directly, so an unchecked box stores False, and when
        ' editing, these assignments overwrite the loaded values before Actualizar runs.
        With oEntidad
            .Codigo = txtCodigo.Text
            .FormaDePago = txtFormaDePago.Text
            .Bancarizado = chkBancarizado.Checked
            .Para_PPD = chk_ParaPPD.Checked
        End With

        If Id_Entidad > 0 Then
            If oNegocio.Actualizar(oEntidad) Then
                MsgBox("Registro Actualizado !!.", vbInformation, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al actualizar el registro.", vbCritical, "Error al actualizar datos.")
                Exit Sub
            End If

        Else
            If oNegocio.Insertar(oEntidad) Then
                MsgBox("Registro Actualizado !!.", vbInformation, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al añadir el registro.", vbCritical, "Error de basede datos.")
                Exit Sub
            End If

        End If

        ' This runs only after a successful save; a failed save keeps the form open.
        frmCRUD_FormasDePago.Select()
        Me.Dispose()

    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmCRUD_FormasDePago.Select()
        Me.Dispose()
    End Sub


End Class
