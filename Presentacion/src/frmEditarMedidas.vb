' Edit dialog for one unit-of-measure record with two fields, Unidad and Medida. When it loads
' with a positive Id_Entidad, it fetches the record through N_UnidadesDeMedida and fills the text
' boxes; otherwise it opens blank for a new record. Accept checks both fields, copies them into
' oEntidad, and then updates or inserts depending on Id_Entidad. Id_Entidad has to be set before
' the form loads, or the record is never fetched.
Imports Negocio
Imports Entidades

Public Class frmEditarMedidas
    Dim oNegocio As New N_UnidadesDeMedida
    ''' <summary>
    ''' For an edit, Load replaces this with the object returned by Cargar, so a save sends back
    ''' that loaded instance.
    ''' </summary>
    Dim oEntidad As New UnidadesDeMedida
    Private _Id_Entidad As Integer
    ''' <summary>
    ''' Zero or a negative value means a new record; any positive value means edit.
    ''' </summary>
    Public Property Id_Entidad As Integer
        Get
            Return _Id_Entidad
        End Get
        Set(ByVal value As Integer)
            _Id_Entidad = value
        End Set
    End Property

    Private Sub MostrarDatos()
        With oEntidad

            txtUnidad.Text = .Unidad
            txtMedida.Text = .Medida

        End With
    End Sub

    Private Function SePuedeGrabar() As Boolean
        ' Trim makes whitespace-only input count as empty. Checks run in order, so only the first
        ' missing field is reported and focused.
        If Trim(txtUnidad.Text) = "" Then
            MsgBox("La unidad es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtUnidad.Focus()
            Return False
        End If
        If Trim(txtMedida.Text) = "" Then
            MsgBox("La medida es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtMedida.Focus()
            Return False
        End If
        Return True

    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If SePuedeGrabar() = False Then Exit Sub
        With oEntidad
            ' The untrimmed text is stored, including any leading or trailing spaces.
            .Unidad = txtUnidad.Text
            .Medida = txtMedida.Text
        End With

        ' This is the same test Load uses, so a form opened for editing always updates and never
        ' inserts.
        If Id_Entidad > 0 Then

            If oNegocio.Actualizar(oEntidad) = True Then
                MsgBox("Registro actualizado", MsgBoxStyle.Information, "Actualización de datos.")

            Else
                MsgBox("No se pudo actualizar el registro", MsgBoxStyle.Critical, "Error al actualizar datos.")
                Exit Sub
            End If
        Else

            If oNegocio.Insertar(oEntidad) = True Then
                MsgBox("Registro añadido", MsgBoxStyle.Information, "Actualización de datos.")

            Else

                MsgBox("No se pudo añadir el registro", MsgBoxStyle.Critical, "Error al insertar datos.")
                Exit Sub
            End If

        End If
        ' Runs only when the save succeeded; a failed save keeps the dialog open.
        frmCRUD_Medidas.Select()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Closes without saving, discarding whatever was typed.
    ''' </summary>
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmCRUD_Medidas.Select()
        Me.Dispose()
    End Sub

    Private Sub frmEditarMedidas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            Me.MostrarDatos()
        End If

    End Sub
End Class
