' Edits one fiscal-regime record, its code and regime name, through two text boxes. Load fetches
' the record through N_RegimenFiscal when Id_Entidad is positive and shows it; otherwise the boxes
' start empty. Accept validates the boxes, writes them into oEntidad and updates or inserts on the
' same Id test, closing the window only when that call reports success.
Imports Entidades
Imports Negocio

Public Class frmEditarRegimenFiscal
    Dim oEntidad As New Regimen_Fiscal
    Dim oNegocio As New N_RegimenFiscal
    ''' <summary>
    ''' Zero by default, meaning a new record; the caller must assign it before Load runs.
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
    ''' Fills the two boxes from the loaded entity.
    ''' </summary>
    Private Sub MostrarDatos()
        With oEntidad
            txtCodigo.Text = .Codigo
            txtRegimen.Text = .Regimen
        End With

    End Sub
    Private Sub frmEditarRegimenFiscal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' For example, Id_Entidad 12 loads and later updates record 12, while 0 gives empty boxes
        ' and an insert.
        If Me.Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Me.Id_Entidad)
            MostrarDatos()
        End If
    End Sub
    Private Function SePuedeGrabar() As Boolean
        ' The code is checked before the regime, so with both boxes blank only the code message
        ' appears and the code box gets focus.
        If Trim(txtCodigo.Text) = "" Then
            MsgBox("El código es un dato obligatorio.", vbInformation, "Validación de Datos.")
            txtCodigo.Focus()
            Return False
        End If
        If Trim(txtRegimen.Text) = "" Then
            MsgBox("El régimen es un dato obligatorio.", vbInformation, "Validación de Datos.")
            txtRegimen.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If SePuedeGrabar() = False Then Return
        ' Only these two fields are overwritten; any others keep what Cargar loaded.
        With oEntidad
            .Codigo = txtCodigo.Text
            .Regimen = txtRegimen.Text
        End With

        If Me.Id_Entidad > 0 Then
            If oNegocio.Actualizar(oEntidad) Then
                MsgBox("Registro actualizado!!", vbInformation, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al actualizar el registro.", vbCritical, "Error al actualizar datos.")
                ' On failure the window stays open with the user's input intact.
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
        frmCRUD_RegimenFiscal.Select()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Discards edits without saving and closes the window.
    ''' </summary>
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmCRUD_RegimenFiscal.Select()
        Me.Dispose()
    End Sub

End Class
