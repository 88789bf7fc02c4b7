' Edits one product-or-service key and its description, following the same steps as the bank
' editor. Id_Entidad must be set before the form loads. A positive value loads the record through
' N_Claves_Productos_Servicios into the two boxes, and 0 starts a blank entry. Aceptar validates,
' copies the boxes into oEntidad, calls Actualizar or Insertar by the same Id test, and then
' returns to frmCRUD_Claves_Productos_Servicios.
Imports Negocio

Public Class frmEditarClaves_Productos_Servicios
    Dim oNegocio As New N_Claves_Productos_Servicios
    Dim oEntidad As New Entidades.Claves_Productos_Servicios
    Private _Id_Entidad As Integer
    Sub New()
        InitializeComponent()
    End Sub
    Public Property Id_Entidad() As Integer
        Get
            Return _Id_Entidad
        End Get
        Set(ByVal value As Integer)
            _Id_Entidad = value
        End Set
    End Property
    Private Sub btSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalir.Click
        ' Leaves without saving, and any typed changes are dropped as the dialog is disposed.
        frmCRUD_Claves_Productos_Servicios.Select()
        Me.Dispose()
    End Sub
    Private Sub MostrarDatos()
        With oEntidad
            txtClave.Text = .Clave
            txtDescripcion.Text = .Descripcion
        End With
    End Sub
    Private Sub frmEditarClaves_Productos_Servicios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Id_Entidad > 0 Then
            ' Only a positive Id triggers Cargar. For example, Id_Entidad = 12 fills both boxes
            ' from record 12, and Aceptar will then update it instead of inserting.
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatos()
        End If
    End Sub
    Private Function SePuedeGrabar() As Boolean
        ' The key is checked before the description, and the duplicate lookup runs last, so the
        ' database is queried only when both boxes hold more than spaces.
        If Trim(txtClave.Text) = "" Then
            MsgBox("La clave es un dato obligatorio.", MsgBoxStyle.Information, "Validación de datos.")
            txtClave.Focus()
            Return False
        End If
        If Trim(txtDescripcion.Text) = "" Then
            MsgBox("La descripción es un dato obligatorio.", MsgBoxStyle.Information, "Validación de datos.")
            txtDescripcion.Focus()
            Return False
        End If
        ' Sends the typed key with the current record's Id, which is the fresh object's Id when
        ' adding.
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

        With oEntidad
            .Clave = txtClave.Text
            .Descripcion = txtDescripcion.Text
        End With

        ' The same Id test as on load picks Actualizar or Insertar. When bExito is False, a
        ' critical message is shown and the closing steps are skipped.
        If Id_Entidad > 0 Then
            bExito = oNegocio.Actualizar(oEntidad)
            If bExito = True Then
                MsgBox("Clave de producto o servicio actualizada.", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al actualizar el catálogo de claves de productos o servicios.", MsgBoxStyle.Critical, "Actualización de datos.")
                Exit Sub
            End If
        Else
            bExito = oNegocio.Insertar(oEntidad)
            If bExito = True Then
                MsgBox("Clave de producto o servicio agregada a base de datos.", MsgBoxStyle.Information, "Añadir datos.")
            Else
                MsgBox("Hubo un error al actualizar el catálogo de claves de productos o servicios.", MsgBoxStyle.Critical, "Error al añadir datos.")
                Exit Sub
            End If
        End If
        ' Disposed only after a successful save; a failed save keeps the typed values on screen.
        frmCRUD_Claves_Productos_Servicios.Select()
        Me.Dispose()
    End Sub

End Class
