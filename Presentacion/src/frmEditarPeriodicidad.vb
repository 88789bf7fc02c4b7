' Edits one periodicity record through the code and description text boxes. On load, a positive
' Id_Entidad fetches the record through N_Periodicidad and shows it; otherwise the form starts
' blank. Accept validates the boxes, copies them into oEntidad and then calls either Actualizar or
' Insertar on the same positive-Id test, so Id_Entidad must be set before the form loads.
Imports Entidades
Imports Negocio

Public Class frmEditarPeriodicidad
    ''' <summary>
    ''' Holds the record being edited: a fresh instance for a new record, or the object returned by
    ''' Cargar, which keeps any fields the form does not show when it is saved.
    ''' </summary>
    Dim oEntidad As New Periodicidad
    Dim oNegocio As New N_Periodicidad
    ''' <summary>
    ''' Defaults to zero, which is what makes the form create a new record instead of editing one.
    ''' </summary>
    Private _Id_Entidad As Integer
    Public Property Id_Entidad() As Integer
        Get
            Return _Id_Entidad
        End Get
        Set(ByVal value As Integer)
            _Id_Entidad = value
        End Set
    End Property
    ''' <summary>
    ''' Called only after Cargar, so the boxes show the stored values; focus goes to the code box.
    ''' </summary>
    Private Sub MostrarDatos()
        With oEntidad
            txtPeriodicidad.Text = .Periodicidad
            txtDescripcion.Text = .Descripcion
        End With
        txtPeriodicidad.Focus()
    End Sub
    Private Sub frmEditarPeriodicidad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' For example, Id_Entidad 7 loads record 7 and later updates it, while 0 leaves the boxes
        ' empty and later inserts.
        If Me.Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Me.Id_Entidad)
            MostrarDatos()
        End If
    End Sub
    Private Function SePuedeGrabar() As Boolean
        ' Trim makes a box with only spaces count as empty, but the untrimmed text is what gets
        ' saved.
        If Trim(txtPeriodicidad.Text) = "" Then
            MsgBox("El código de periodicidad es un dato obligatorio.", vbInformation, "Validación de Datos.")
            txtPeriodicidad.Focus()
            Return False
        End If
        If Trim(txtDescripcion.Text) = "" Then
            MsgBox("La descripción un dato obligatorio.", vbInformation, "Validación de Datos.")
            txtDescripcion.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        ' Validation happens before oEntidad is touched, so a rejected attempt leaves the entity
        ' as it was.
        If SePuedeGrabar() = False Then Return
        With oEntidad
            .Periodicidad = txtPeriodicidad.Text
            .Descripcion = txtDescripcion.Text

        End With

        ' Same rule as on load; the window is disposed only when the save succeeds.
        If Me.Id_Entidad > 0 Then
            If oNegocio.Actualizar(oEntidad) Then
                MsgBox("Registro actualizado!!", vbInformation, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al actualizar el registro.", vbCritical, "Error al actualizar datos.")
                ' Leaving here keeps the window open with the typed values so the user can try
                ' again.
                Exit Sub
            End If
        Else
            If oNegocio.Insertar(oEntidad) Then
                MsgBox("Registro actualizado!!", vbInformation, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al añadir el registro.", vbCritical, "Error de basede datos.")
                Exit Sub
            End If
        End If
        frmCRUD_Uso_CFDI.Select()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Closes without saving; any typed changes are discarded.
    ''' </summary>
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmCRUD_Uso_CFDI.Select()
        Me.Dispose()
    End Sub

End Class
