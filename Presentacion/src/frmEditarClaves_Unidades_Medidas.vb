Imports Negocio

''' <summary>
''' Edit window for one unit-of-measure key. An Id_Entidad above zero edits that record; otherwise a
''' new one is added.
''' </summary>
Public Class frmEditarClaves_Unidades_Medidas
    Dim oNegocio As New N_Claves_Unidades_Medidas
    Dim oEntidad As New Entidades.Claves_Unidades_Medidas
    Private _Id_Entidad As Integer
    ''' <summary>
    ''' Set this before the window loads, since Load reads it only once.
    ''' </summary>
    Public Property Id_Entidad() As Integer
        Get
            Return _Id_Entidad
        End Get
        Set(ByVal value As Integer)
            _Id_Entidad = value
        End Set
    End Property
    ''' <summary>
    ''' Closing without saving brings the list window forward first, then releases this one.
    ''' </summary>
    Private Sub btSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalir.Click
        frmCRUD_Claves_Unidades_Medidas.Select()
        Me.Dispose()
    End Sub
    Private Sub MostrarDatos()
        With oEntidad
            txtClave.Text = .Clave
            txtNombre.Text = .Nombre
            txtDescripcion.Text = .Descripcion
        End With
    End Sub
    Private Sub frmEditarClaves_Unidades_Medidas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When adding, oEntidad stays as the new, unloaded instance created with the field, and
        ' the boxes keep their designer values.
        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatos()
        End If
    End Sub
    Private Function SePuedeGrabar() As Boolean
        ' Trim makes blank-only input count as empty, so "   " is rejected like "".
        If Trim(txtClave.Text) = "" Then
            MsgBox("La clave es un dato obligatorio.", MsgBoxStyle.Information, "Validación de datos.")
            txtClave.Focus()
            Return False
        End If
        If Trim(txtNombre.Text) = "" Then
            MsgBox("El nombre es un dato obligatorio.", MsgBoxStyle.Information, "Validación de datos.")
            txtNombre.Focus()
            Return False
        End If
        ' The key check runs only after both required fields pass. It also receives oEntidad's own
        ' Id, which is the loaded record's when editing and the unloaded instance's when adding.
        If oNegocio.ExisteCodigo(txtClave.Text, oEntidad.Id) Then
            MsgBox("La clave ingresada ya existe en base de datos.", MsgBoxStyle.Information, "Validación de datos.")
            txtClave.Focus()
            Return False
        Else
            Return True
        End If
    End Function
    Private Sub btAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAceptar.Click
        Dim bExito As Boolean
        If SePuedeGrabar() = False Then Exit Sub

        ' Only these three properties are overwritten, so when editing, oEntidad keeps the Id and
        ' any other values loaded by Cargar.
        With oEntidad
            .Clave = txtClave.Text
            .Nombre = txtNombre.Text
            .Descripcion = txtDescripcion.Text
        End With

        ' Update versus insert is chosen by Id_Entidad, the value set before loading, not by
        ' oEntidad's Id.
        If Id_Entidad > 0 Then
            bExito = oNegocio.Actualizar(oEntidad)
            If bExito = True Then
                MsgBox("Clave de unidad de medida actualizada.", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al actualizar el catálogo de claves de unidades de medida.", MsgBoxStyle.Critical, "Actualización de datos.")
                ' Leaving here keeps the window open with the typed values, so the user can try
                ' again.
                Exit Sub
            End If
        Else
            bExito = oNegocio.Insertar(oEntidad)
            If bExito = True Then
                MsgBox("Clave de unidad de medida agregada a base de datos.", MsgBoxStyle.Information, "Añadir datos.")
            Else
                MsgBox("Hubo un error al actualizar el catálogo de claves de unidades de medida.", MsgBoxStyle.Critical, "Error al añadir datos.")
                Exit Sub
            End If
        End If
        ' Only a successful save reaches this point and returns to the list window.
        frmCRUD_Claves_Unidades_Medidas.Select()
        Me.Dispose()
    End Sub

End Class
