' Edit dialog for one month record with two fields, Codigo and Descripcion, working the same way
' as the unit-of-measure dialog. When Id_Entidad is positive, Load fetches the record through
' N_Meses and shows it. Accept validates the fields, writes them into oEntidad, and calls
' Actualizar or Insertar. On success it returns focus to frmCRUD_Meses and disposes itself.
Imports Entidades
Imports Negocio
Public Class frmEditarMeses

    ''' <summary>
    ''' Swapped for the loaded record on edit, so Actualizar receives the object Cargar produced.
    ''' </summary>
    Dim oEntidad As New Meses
    Dim oNegocio As New N_Meses

    Private _Id_Entidad As Integer
    Public Property Id_Entidad As Integer
        Get
            Return _Id_Entidad
        End Get
        Set(ByVal value As Integer)
            _Id_Entidad = value
        End Set
    End Property
    ''' <summary>
    ''' Called only after Cargar has replaced oEntidad.
    ''' </summary>
    Private Sub MostrarDatos()
        With oEntidad
            txtCodigo.Text = .Codigo
            txtDescripcion.Text = .Descripcion
        End With
    End Sub

    Private Sub frmEditarMeses_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Id_Entidad > 0 Then

            oEntidad = oNegocio.Cargar(Id_Entidad)
            Me.MostrarDatos()


        End If

    End Sub

    Private Function SePuedeGrabar() As Boolean
        ' Blank or whitespace-only fields fail, checked in order, and focus moves to the first bad
        ' one.
        If Trim(txtCodigo.Text) = "" Then
            MsgBox("El código es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtCodigo.Focus()
            Return False
        End If
        If Trim(txtDescripcion.Text) = "" Then
            MsgBox("La descripción un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtDescripcion.Focus()
            Return False
        End If
        Return True

    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If Me.SePuedeGrabar = False Then Exit Sub
        With oEntidad

            ' The raw text is copied, not trimmed.
            .Codigo = txtCodigo.Text
            .Descripcion = txtDescripcion.Text
        End With

        ' A positive id means update; zero or less inserts a new record.
        If Id_Entidad > 0 Then
            If oNegocio.Actualizar(oEntidad) = True Then
                MsgBox("Registro actualizado!!", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al actualizar el registro.", MsgBoxStyle.Critical, "Error al actualizar datos.")
                Exit Sub
            End If
        Else
            If oNegocio.Insertar(oEntidad) = True Then
                MsgBox("Registro actualizado!!", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al añadir el registro.", MsgBoxStyle.Critical, "Error de basede datos.")
                Exit Sub
            End If

        End If

        ' Runs only when the save succeeded.
        frmCRUD_Meses.Select()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Leaves without saving anything.
    ''' </summary>
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmCRUD_Meses.Select()
        Me.Dispose()
    End Sub
End Class
