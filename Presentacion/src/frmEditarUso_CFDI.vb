' Creates or edits one Uso_CFDI record through N_Uso_CFDI. The caller sets Id_Entidad before the
' form loads, because Load reads it to choose the mode. In update mode, Load fetches the entity
' and copies it into the controls. btAceptar validates the input, copies the controls back into
' that same oEntidad, and calls Actualizar or Insertar. On success it returns to frmCRUD_Uso_CFDI
' and disposes this form.
Imports Negocio

Public Class frmEditarUso_CFDI
    ''' <summary>
    ''' Starts empty for inserts and is replaced by Cargar's result in update mode, so fields the
    ''' form never shows keep their loaded values when saved.
    ''' </summary>
    Dim oEntidad As New Entidades.Uso_CFDI
    Dim oNegocio As New N_Uso_CFDI
    ''' <summary>
    ''' A value of zero or less means insert mode; with 0, Load leaves the form blank.
    ''' </summary>
    Public Property Id_Entidad As Integer

    Private Sub MostrarDatos()
        With oEntidad
            txtCodigo.Text = .Codigo
            txtUsoCFDI.Text = .Uso
            txtRegimenReceptor.Text = .Regimen_Receptor
            chkP_Fisica.Checked = .P_Fisica
            chkP_Moral.Checked = .P_Moral
        End With

        txtCodigo.Focus()
    End Sub

    Private Sub frmEditarUso_CFDI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Id_Entidad > 0 Then      ' ACTUALIZAR
            oEntidad = oNegocio.Cargar(Id_Entidad)
            Call MostrarDatos()
        End If
    End Sub

    Private Function SePuedeGrabar() As Boolean

        ' Trim rejects whitespace-only input. Checks run in order and stop at the first failure,
        ' so only one message shows.
        If Trim(txtCodigo.Text) = "" Then
            MsgBox("El código es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtCodigo.Focus()
            Return False
        End If

        If Trim(txtUsoCFDI.Text) = "" Then
            MsgBox("El Uso de CFDI es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtUsoCFDI.Focus()
            Return False
        End If

        ' Either box or both may be checked; this failure does not move focus.
        If chkP_Fisica.Checked = False And chkP_Moral.Checked = False Then
            MsgBox("Debe indicar si aplica para persona física o moral.", MsgBoxStyle.Information, "Validación de Datos.")
            Return False
        End If

        Return True

    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If Not SePuedeGrabar() Then Exit Sub

        With oEntidad
            .Codigo = txtCodigo.Text
            .Uso = txtUsoCFDI.Text
            .P_Fisica = chkP_Fisica.Checked
            .P_Moral = chkP_Moral.Checked
            .Regimen_Receptor = txtRegimenReceptor.Text
        End With

        ' Uses the same Id_Entidad test as Load, so the mode cannot change between loading and
        ' saving.
        If Id_Entidad > 0 Then ' hay que actualizar
            If oNegocio.Actualizar(oEntidad) Then
                MsgBox("Registro Actualizado !!.", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al actualizar el registro.", MsgBoxStyle.Critical, "Error al actualizar datos.")
                Exit Sub
            End If
        Else ' hay que insertar
            If oNegocio.Insertar(oEntidad) Then
                MsgBox("Registro Actualizado !!.", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al añadir el registro.", MsgBoxStyle.Critical, "Error de basede datos.")
                Exit Sub
            End If
        End If

        ' Reached only when the save succeeded; a failed save keeps the window open.
        frmCRUD_Uso_CFDI.Select()
        Me.Dispose()
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Closes without saving, so edits are not written to oEntidad or the database.
        frmCRUD_Uso_CFDI.Select()
        Me.Dispose()

    End Sub
End Class
