''' <summary>
''' Edits a postal code record and its state name in a dialog. When Id_Entidad is above zero, the
''' Load handler fetches the record through the business object and shows it; otherwise the fields
''' start empty for a new record. Accepting validates both text boxes, copies them into the entity,
''' and then calls Actualizar or Insertar using the same Id_Entidad test. The caller must therefore
''' set Id_Entidad before the form loads.
''' </summary>
Public Class frmEditarCP
    Dim oNegocio As New Negocio.N_CP
    Dim oEntidad As New Entidades.CP
    Public Property Id_Entidad As Integer

    ''' <summary>
    ''' Copies the loaded entity into the text boxes, and is called only from Load after Cargar has
    ''' replaced oEntidad.
    ''' </summary>
    Private Sub MostrarDatos()
        With oEntidad
            txtEstado.Text = .Estado
            txtCP.Text = .CP
        End With

        txtEstado.Focus()
    End Sub

    ''' <summary>
    ''' Checks the CP before the state, so when both are blank only the CP message appears and focus
    ''' goes to the CP box.
    ''' </summary>
    Private Function SePuedeGrabar() As Boolean

        'El CP es obligatorio
        If Trim(txtCP.Text) = "" Then
            MsgBox("El CP es un dato obligatorio.", vbInformation, "Validación de Datos.")
            txtCP.Focus()
            Return False
        End If

        'El estado es obligatorio
        If Trim(txtEstado.Text) = "" Then
            MsgBox("El nombre del estado es un dato obligatorio.", vbInformation, "Validación de Datos.")
            txtEstado.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click

        If SePuedeGrabar() = False Then
            Exit Sub
        End If

        With oEntidad
            .CP = txtCP.Text
            .Estado = txtEstado.Text
        End With

        ' Uses the same test as Load, so a record loaded for editing is updated in place, while
        ' Id_Entidad of zero or below adds a new one.
        If Id_Entidad > 0 Then
            If oNegocio.Actualizar(oEntidad) Then
                MsgBox("Registro actualizado", vbInformation, "Actualización de datos.")
            Else
                MsgBox("No se pudo actualizar el registro", vbCritical, "Error al actualizar datos.")
                Exit Sub
            End If

        Else
            If oNegocio.Insertar(oEntidad) Then
                MsgBox("Registro añadido", vbInformation, "Actualización de datos.")
            Else
                MsgBox("No se pudo añadir el registro", vbCritical, "Error al insertar datos.")
                Exit Sub
            End If

        End If

        ' This runs only after a successful save; a failed save keeps the form open.
        frmCRUD_Bancos.Select()
        Me.Dispose()

    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmCRUD_Bancos.Select()
        Me.Dispose()
    End Sub

    Private Sub frmEditarCP_Load(sender As Object, e As EventArgs) Handles Me.Load

        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatos()
        End If

    End Sub
End Class
