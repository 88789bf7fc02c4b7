' Edits or creates one ObjetoImp record through N_ObjetoImp. The caller sets Id_Entidad before the
' form loads. A value above zero makes Load fetch and show that record, while zero or less keeps a
' new, empty entity. Accept runs SePuedeGrabar, copies the boxes into the same entity, then calls
' Actualizar or Insertar by testing Id_Entidad again. Both buttons return focus to
' frmCRUD_ObjetoImponible and dispose this form.
Imports Entidades
Imports Negocio

Public Class frmEditarObjetoImponible

    Dim oNegocio As New N_ObjetoImp
    Dim oEntidad As New ObjetoImp        ' Entidad

    ' Propiedades
    Private _Id_Entidad As Integer
    ''' <summary>
    ''' Read in Load and again in btAceptar_Click. Set it before the form loads, because a later
    ''' change switches between update and insert without reloading oEntidad.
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
            txtDescripcion.Text = .Descripcion
            txtCodigo.Text = .Codigo
        End With
        txtDescripcion.Focus()
    End Sub

    Private Sub frmEditarObjetoImponible_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Carga la entidad a Editar (Id_Entidad > 0)
        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatos()
        End If
    End Sub

    ''' <summary>
    ''' Checks stop at the first failure, showing one message and focusing that box. The blank tests
    ''' use Trim, but the untrimmed text is what gets checked for duplicates and saved, so " A1"
    ''' passes and is stored with its leading space.
    ''' </summary>
    Private Function SePuedeGrabar() As Boolean
        If Trim(txtCodigo.Text) = "" Then
            MsgBox("El código es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtCodigo.Focus()
            Return False
        End If

        If Trim(txtDescripcion.Text) = "" Then
            MsgBox("La descripción es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtDescripcion.Focus()
            Return False
        End If
        ' Sends the entity's current Id along with the code. For a new record this is whatever Id
        ' the freshly constructed ObjetoImp holds.
        If oNegocio.ExisteCodigo(txtCodigo.Text, oEntidad.Id) = True Then
            MsgBox("El código ingresado ya existe en base de datos.", MsgBoxStyle.Information, "Validación de Datos.")
            txtCodigo.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        ' Validaciones de datos de ENtrada
        If Not SePuedeGrabar() Then Exit Sub

        ''''''''''''''''''''''''''''''''''''''''''''''
        ' Carga la entidad con datos ingresados al formulario
        ''''''''''''''''''''''''''''''''''''''''''''''
        With oEntidad           ' Entidad
            .Codigo = txtCodigo.Text
            .Descripcion = txtDescripcion.Text

        End With

        ''''''''''''''''''''''''''''''''''''''''''''''
        ' Graba o Actualizar Base
        ''''''''''''''''''''''''''''''''''''''''''''''
        If Id_Entidad > 0 Then
            If oNegocio.Actualizar(oEntidad) Then
                MsgBox("Registro actualizado", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("No se pudo actualizar el registro", MsgBoxStyle.Critical, "Error al actualizar datos.")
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

        ' Retorna al formulario cargador
        frmCRUD_ObjetoImponible.Select()
        ' The form closes only when the save succeeded; after a failure it stays open.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Leaves without saving, so any typed changes are discarded.
    ''' </summary>
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmCRUD_ObjetoImponible.Select()
        Me.Dispose()
    End Sub

End Class
