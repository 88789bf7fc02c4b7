' Shows a dialog that edits an existing user or adds a new one. The caller sets Id_Entidad before
' the form loads. A positive value makes Load fetch that record through N_Usuarios and show it;
' otherwise the fields start empty. On accept, the inputs are validated, copied into the same
' Usuarios object and sent to Actualizar or Insertar, with Id_Entidad again choosing which.
Imports Negocio
Imports Entidades

Public Class frmEditarUsuario
    Dim oNegocio As New N_Usuarios
    ''' <summary>
    ''' When editing, this is replaced by the loaded record, so an update carries that record's Id.
    ''' </summary>
    Dim oEntidad As New Usuarios

    Public Property Id_Entidad As Integer

    Private Sub MostrarDatos()
        With oEntidad
            txtUsuario.Text = .Usuario
            txtNombreCompleto.Text = .NombreCompleto
            txtClave.Text = .Clave
        End With
        txtUsuario.Focus()
    End Sub

    Private Function SePuedeGrabar() As Boolean
        ' Trim only tests for blank input; the untrimmed text is what gets saved.
        If Trim(txtNombreCompleto.Text) = "" Then
            MsgBox("El nombre del usuario es un dato obligatorio.", vbInformation, "Validación de Datos.")
            txtNombreCompleto.Focus()
            Return False
        End If
        If Trim(txtUsuario.Text) = "" Then
            MsgBox("El nombre de usuario es un dato obligatorio.", vbInformation, "Validación de Datos.")
            txtUsuario.Focus()
            Return False
        End If

        ' Passes the current record's Id along with the name; for a new user that is whatever a
        ' fresh Usuarios holds.
        If oNegocio.ExisteUsuario(txtUsuario.Text, oEntidad.Id) Then
            MsgBox("El nombre de usuario ingresado ya existe en base de datos.", vbInformation, "Validación de Datos.")
            txtUsuario.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If Not SePuedeGrabar() Then Exit Sub

        With oEntidad
            .NombreCompleto = txtNombreCompleto.Text
            .Usuario = txtUsuario.Text
            .Clave = txtClave.Text
        End With

        ' Id_Entidad, not oEntidad.Id, chooses between update (e.g. 5) and insert (0 or negative).
        If Id_Entidad > 0 Then
            If oNegocio.Actualizar(oEntidad) Then
                MsgBox("Registro actualizado", vbInformation, "Actualización de datos.")
            Else
                MsgBox("No se pudo actualizar el registro", vbCritical, "Error al actualizar datos.")
                Exit Sub
            End If
        Else
            If oNegocio.Insertar(oEntidad) Then
                MsgBox("Registro añadido", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("No se pudo añadir el registro", MsgBoxStyle.Critical, "Error al insertar datos.")
                Exit Sub
            End If
        End If

        ' Reached only when the save succeeded; a failed save keeps the dialog open with the input.
        frmCRUD_Usuarios.Select()
        Me.Dispose()
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Closes without saving, so any unsaved edits are discarded.
        frmCRUD_Usuarios.Select()
        Me.Dispose()
    End Sub

    Private Sub frmEditarUsuario_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Zero or negative means a new user, so nothing is loaded and the fields stay empty.
        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatos()
        End If
    End Sub
End Class
