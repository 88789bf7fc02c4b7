' Edits one bank record. The caller sets Id_Entidad before the form loads. A positive Id loads the
' record through N_Bancos and shows its code and name, and 0 leaves the boxes blank for a new
' bank. On Aceptar the entries are validated, written into oEntidad and sent to Actualizar or
' Insertar, chosen by the same Id test.
Imports Negocio

Public Class frmEditarBanco
    Dim oNegocio As New N_Bancos
    ''' <summary>
    ''' Replaced on Load by the record Cargar returns, so an update sends that object back with only
    ''' Codigo and Banco overwritten.
    ''' </summary>
    Dim oEntidad As New Entidades.Bancos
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
    Private Sub MostrarDatos()
        With oEntidad
            txtBanco.Text = .Banco
            txtCodigo.Text = .Codigo
        End With
        txtBanco.Focus()
    End Sub
    Private Sub frmEditarBanco_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Read once at load: Id_Entidad = 5 loads record 5 and later routes Aceptar to Actualizar,
        ' while 0 or a negative value means insert.
        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatos()
        End If
    End Sub
    Private Function SePuedeGrabar() As Boolean
        ' Checks stop at the first failure and focus its box. Trim makes a spaces-only entry count
        ' as empty, though the untrimmed text is what gets saved.
        If Trim(txtCodigo.Text) = "" Then
            MsgBox("El código es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtCodigo.Focus()
            Return False
        End If
        If Trim(txtBanco.Text) = "" Then
            MsgBox("El nombre del banco es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtBanco.Focus()
            Return False
        End If
        ' The typed code goes with the Id of the record being edited, or of the fresh object when
        ' adding.
        If oNegocio.ExisteCodigo(txtCodigo.Text, oEntidad.Id) Then
            MsgBox("El código ingresado ya existe en base de datos.", MsgBoxStyle.Information, "Validación de Datos.")
            txtCodigo.Focus()
            Return False
        Else
            Return True
        End If
    End Function
    Private Sub btAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAceptar.Click
        Dim bExito As Boolean
        If SePuedeGrabar() = False Then Exit Sub

        With oEntidad
            .Codigo = txtCodigo.Text
            .Banco = txtBanco.Text
        End With

        If Id_Entidad > 0 Then
            bExito = oNegocio.Actualizar(oEntidad)
            If bExito = True Then
                MsgBox("Registro actualizado", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("No se pudo actualizar el registro", MsgBoxStyle.Critical, "Error al actualizar datos.")
                Exit Sub
            End If
        Else
            bExito = oNegocio.Insertar(oEntidad)
            If bExito = True Then
                MsgBox("Registro añadido", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("No se pudo añadir el registro", MsgBoxStyle.Critical, "Error al insertar datos.")
                Exit Sub
            End If
        End If
        ' The window is disposed only when the save worked; after a failure it stays open with the
        ' typed values.
        frmCRUD_Bancos.Select()
        Me.Dispose()
    End Sub
    Private Sub btSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalir.Click
        frmCRUD_Bancos.Select()
        Me.Dispose()
    End Sub
End Class
