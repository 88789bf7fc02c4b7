' Edits an existing relation-type record or creates a new one in a dialog. When Id_Entidad is
' positive, the load handler fetches the record through oNegocio and fills the text boxes;
' otherwise the form starts blank. On accept, the inputs are validated, copied into oEntidad, and
' passed to Actualizar or Insertar based on the same Id_Entidad test.
Imports Entidades
Imports Negocio

Public Class frmEditarTipoDeRelacion

    Private oEntidad As New Tipo_Relacion
    Private oNegocio As New N_Tipo_Relacion


    ''' <summary>
    ''' Zero or negative means insert mode. Callers must set this before Load runs, because both
    ''' Load and the accept handler branch on it.
    ''' </summary>
    Public Property Id_Entidad As Int32

    Private Sub MostrarDatos()
        With oEntidad
            txtCodigo.Text = .Codigo
            txtRelacion.Text = .Relacion
        End With
    End Sub

    Private Sub frmEditarTipoDeRelacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatos()
        End If
    End Sub

    ''' <summary>
    ''' Checks the code first, then the relation. Whitespace-only text counts as empty, and focus
    ''' moves to the first empty box.
    ''' </summary>
    Private Function SePuedeGrabar() As Boolean
        If Trim(Me.txtCodigo.Text) = "" Then
            MsgBox("El código es un dato obligatorio.", vbInformation, "Validación de Datos.")
            Me.txtCodigo.Focus()
            Return False
        ElseIf Trim(Me.txtRelacion.Text) = "" Then
            MsgBox("La relación es un dato obligatorio.", vbInformation, "Validación de Datos.")
            Me.txtRelacion.Focus()
            Return False
        Else
            Return True
        End If
    End Function


    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If SePuedeGrabar() = False Then Exit Sub

        ' Stores the untrimmed text, so leading and trailing spaces are saved as typed.
        With oEntidad
            .Codigo = Me.txtCodigo.Text
            .Relacion = Me.txtRelacion.Text

        End With

        If Id_Entidad > 0 Then '--------UPDATE
            If oNegocio.Actualizar(oEntidad) = True Then
                MsgBox("Registro actualizado!!", vbInformation, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al actualizar el registro.", vbCritical, "Error al actualizar datos.")
                Exit Sub
            End If
        Else '-------------INSERT
            If oNegocio.Insertar(oEntidad) = True Then
                MsgBox("Registro actualizado!!", vbInformation, "Actualización de datos.")

            Else
                MsgBox("Hubo un error al añadir el registro.", vbCritical, "Error de basede datos.")
                Exit Sub
            End If
        End If
        ' Runs only after success; a failed save keeps the dialog open with the typed values.
        frmCRUD_Tipo_Relacion.Select()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Closes without saving, discarding anything typed.
    ''' </summary>
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmCRUD_Tipo_Relacion.Select()
        Me.Dispose()
    End Sub
End Class
