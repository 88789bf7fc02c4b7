''' <summary>
''' Edits or creates one Paises record through N_Paises. The caller sets Id_Entidad first, and Load
''' fetches and displays that record only when the value is above zero. Accept validates, copies the
''' three text boxes into oEntidad, and then updates or inserts by the same test. Only the country
''' code and name are required, Agrupaciones may be empty, and no duplicate check is made. Saving or
''' leaving returns focus to frmCRUD_Paises and disposes the form.
''' </summary>
Public Class frmEditarPaises

    ' Declarar
    Dim oEntidad As New Entidades.Paises
    Dim oNegocio As New Negocio.N_Paises

    ' Cargarle propiedades a entidad
    Private _Id_Entidad As Integer
    ''' <summary>
    ''' A value above zero means edit, and zero, the default, means insert. Set it before the form
    ''' loads, because both Load and btAceptar_Click branch on it.
    ''' </summary>
    Public Property Id_Entidad() As Integer
        Get
            Return _Id_Entidad
        End Get
        Set(ByVal value As Integer)
            _Id_Entidad = value
        End Set
    End Property

    ' Procedimientos
    Private Sub MostrarDatos()
        With oEntidad
            txtPais.Text = .Pais
            txtDescripcion.Text = .Descripcion
            txtAgrupaciones.Text = .Agrupaciones
        End With
    End Sub

    Private Sub frmEditarPaises_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatos()
        End If
    End Sub

    ''' <summary>
    ''' Stops at the first empty field, showing a message and focusing that box. The tests use Trim,
    ''' yet the untrimmed text is what gets saved.
    ''' </summary>
    Private Function SePuedeGrabar() As Boolean

        If Trim(txtPais.Text) = "" Then
            MsgBox("El código del País es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtPais.Focus()
            Return False
        End If

        If Trim(txtDescripcion.Text) = "" Then
            MsgBox("El nombre del país es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtDescripcion.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If Not SePuedeGrabar() Then
            Exit Sub
        End If

        ' Cargamos valores en la entidad
        With oEntidad
            .Pais = txtPais.Text
            .Descripcion = txtDescripcion.Text
            ' Copied as typed, an empty string included, because this field is never validated.
            .Agrupaciones = txtAgrupaciones.Text
        End With

        ' Ejecutamos acciones en Base de datos
        If Id_Entidad > 0 Then
            ' Entidad a ACTUALIZAR
            If oNegocio.Actualizar(oEntidad) Then
                MsgBox("Registro Actualizado !!.", vbInformation, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al actualizar el registro.", vbCritical, "Error al actualizar datos.")
                Exit Sub
            End If
        Else
            ' Entidad a CREAR
            If oNegocio.Insertar(oEntidad) Then
                MsgBox("Registro Actualizado !!.", vbInformation, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al añadir el registro.", vbCritical, "Error de basede datos.")
                Exit Sub
            End If
        End If
        ' Retorna al formulario cargador
        frmCRUD_Paises.Select()
        ' Disposed only after a successful save; a failed save keeps the form open.
        Me.Dispose()

    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Retorna al formulario cargador
        frmCRUD_Paises.Select()
        ' Leaves without saving, so edits stay only in the discarded form.
        Me.Dispose()
    End Sub
End Class
