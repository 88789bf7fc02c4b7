' Shows and edits five default tax values: IEPS, ISR and IVA retention, and IEPS and IVA transfer.
' On load the form is read-only and filled from N_TasasOCUotas_Default.Cargar. Edit unlocks the
' boxes. Accept validates them, saves them through Grabar, reloads the stored values and relocks
' the form. Cancel relocks the form and reloads, discarding edits. KeyPress filters limit typing
' to digits and one decimal point.
Imports Negocio
Imports Entidades

Public Class frmCRUD_TasasOCUotas_Default
    ''' <summary>
    ''' True enters edit mode: the five boxes and Accept/Cancel are enabled while Edit and Exit are
    ''' disabled. False reverses every one, so the two button groups are never enabled together.
    ''' </summary>
    Private Sub HabilitarPantalla(blEstado As Boolean)
        Me.btEditar.Enabled = Not blEstado
        Me.btSalir.Enabled = Not blEstado
        Me.btAceptar.Enabled = blEstado
        Me.btCancelar.Enabled = blEstado
        Me.txtRetension_IEPS.Enabled = blEstado
        Me.txtRetension_ISR.Enabled = blEstado
        Me.txtRetension_IVA.Enabled = blEstado
        Me.txtTraslado_IEPS.Enabled = blEstado
        Me.txtTraslado_IVA.Enabled = blEstado
    End Sub
    ''' <summary>
    ''' Copies each stored decimal into its text box. It runs after load, after cancel and after
    ''' every save attempt, so the boxes end up showing what Cargar returns rather than unsaved
    ''' input.
    ''' </summary>
    Private Sub MostrarDatos()
        Dim N_TOT As New N_TasasOCUotas_Default
        Dim BE_TOT As TasasOCUotas_Default
        BE_TOT = N_TOT.Cargar()

        With BE_TOT
            txtRetension_IEPS.Text = .Retension_IEPS
            txtRetension_ISR.Text = .Retension_ISR
            txtRetension_IVA.Text = .Retension_IVA
            txtTraslado_IEPS.Text = .Traslado_IEPS
            txtTraslado_IVA.Text = .Traslado_IVA
        End With
    End Sub
    ''' <summary>
    ''' Blank or whitespace-only boxes are first rewritten to "0", so an empty field saves as zero
    ''' instead of failing the numeric check below.
    ''' </summary>
    Private Function SePuedeGrabar() As Boolean
        If Trim(txtRetension_IEPS.Text) = "" Then
            txtRetension_IEPS.Text = "0"
        End If
        If Trim(txtRetension_ISR.Text) = "" Then
            txtRetension_ISR.Text = "0"
        End If
        If Trim(txtRetension_IVA.Text) = "" Then
            txtRetension_IVA.Text = "0"
        End If
        If Trim(txtTraslado_IEPS.Text) = "" Then
            txtTraslado_IEPS.Text = "0"
        End If
        If Trim(txtTraslado_IVA.Text) = "" Then
            txtTraslado_IVA.Text = "0"
        End If
        ' Fields are checked in a fixed order. The first non-numeric one gets a message and focus,
        ' and False is returned without checking the rest. Text that was not typed, such as a
        ' paste, can bypass the KeyPress filters, which is why this check is still needed.
        If Not IsNumeric(txtRetension_IEPS.Text) Then
            MsgBox("El valor para RETENSION IEPS no es un número válido")
            txtRetension_IEPS.Focus()
            Return False
        End If
        If Not IsNumeric(txtRetension_ISR.Text) Then
            MsgBox("El valor para RETENSION ISR no es un número válido")
            txtRetension_ISR.Focus()
            Return False
        End If
        If Not IsNumeric(txtRetension_IVA.Text) Then
            MsgBox("El valor para RETENSION IVA no es un número válido")
            txtRetension_IVA.Focus()
            Return False
        End If
        If Not IsNumeric(txtTraslado_IEPS.Text) Then
            MsgBox("El valor para TRASLADO IEPS no es un número válido")
            txtTraslado_IEPS.Focus()
            Return False
        End If
        If Not IsNumeric(txtTraslado_IVA.Text) Then
            MsgBox("El valor para TRASLADO IVA no es un número válido")
            txtTraslado_IVA.Focus()
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Validation repeats here, so the method does not depend on its caller. After the save,
    ''' success or failure only chooses the message. In both cases the form reloads from storage, so
    ''' a failed save shows the stored values, not the rejected ones.
    ''' </summary>
    Private Sub GrabarDatos()
        If Not SePuedeGrabar() Then
            Exit Sub
        End If

        Dim TOT As New TasasOCUotas_Default
        With TOT
            .Retension_IEPS = Convert.ToDecimal(txtRetension_IEPS.Text)
            .Retension_ISR = Convert.ToDecimal(txtRetension_ISR.Text)
            .Retension_IVA = Convert.ToDecimal(txtRetension_IVA.Text)
            .Traslado_IEPS = Convert.ToDecimal(txtTraslado_IEPS.Text)
            .Traslado_IVA = Convert.ToDecimal(txtTraslado_IVA.Text)
        End With
        Dim N_TOT As N_TasasOCUotas_Default = New N_TasasOCUotas_Default
        If N_TOT.Grabar(TOT) Then
            MsgBox("Los valores por defecto para impuestos han sido actualizados.", MsgBoxStyle.Information, "Actualización de Datos.")
            MostrarDatos()
        Else
            MsgBox("Hubo un error al actualizar los valores por defecto para impuestos.", MsgBoxStyle.Critical, "Actualización de Datos.")
            MostrarDatos()
        End If

    End Sub
    ''' <summary>
    ''' A key is swallowed unless it is a control key, a digit, or a "." when the box has none yet.
    ''' For example, with "1.5" in the box, typing "." is blocked because Contains(".") is true. "-"
    ''' and letters are always blocked, so a negative value cannot be typed. All five boxes share
    ''' this rule.
    ''' </summary>
    Private Sub txtRetension_IVA_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRetension_IVA.KeyPress
        If Not Char.IsControl(e.KeyChar) _
                    AndAlso Not Char.IsDigit(e.KeyChar) _
                    AndAlso (e.KeyChar <> "." _
                    Or txtRetension_IVA.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtRetension_IEPS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRetension_IEPS.KeyPress
        If Not Char.IsControl(e.KeyChar) _
                    AndAlso Not Char.IsDigit(e.KeyChar) _
                    AndAlso (e.KeyChar <> "." _
                    Or txtRetension_IEPS.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtRetension_ISR_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRetension_ISR.KeyPress
        If Not Char.IsControl(e.KeyChar) _
                    AndAlso Not Char.IsDigit(e.KeyChar) _
                    AndAlso (e.KeyChar <> "." _
                    Or txtRetension_ISR.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtTraslado_IVA_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTraslado_IVA.KeyPress
        If Not Char.IsControl(e.KeyChar) _
                    AndAlso Not Char.IsDigit(e.KeyChar) _
                    AndAlso (e.KeyChar <> "." _
                    Or txtTraslado_IVA.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtTraslado_IEPS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTraslado_IEPS.KeyPress
        If Not Char.IsControl(e.KeyChar) _
                    AndAlso Not Char.IsDigit(e.KeyChar) _
                    AndAlso (e.KeyChar <> "." _
                    Or txtTraslado_IEPS.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub
    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        HabilitarPantalla(True)
        ' The IVA retention box gets focus as the first field to edit.
        txtRetension_IVA.Focus()
    End Sub
    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        ' When a field is invalid, this early exit skips the HabilitarPantalla(False) below, so
        ' the form stays in edit mode for correction.
        If Not SePuedeGrabar() Then
            Exit Sub
        End If
        GrabarDatos()
        ' Once the fields are valid, edit mode ends whether or not the save went through.
        HabilitarPantalla(False)
    End Sub
    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        ' Leaving edit mode and reloading throws away whatever was typed since Edit was pressed.
        HabilitarPantalla(False)
        MostrarDatos()
    End Sub
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' frmSetUp is brought forward before this form is disposed.
        frmSetUp.Select()
        MyBase.Dispose()
    End Sub
    Private Sub frmCRUD_TasasOCUotas_Default_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form opens read-only, showing the current stored values.
        HabilitarPantalla(False)
        MostrarDatos()
    End Sub
    Private Sub frmCRUD_TasasOCUotas_Default_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing through the window's close box also brings frmSetUp forward, the same as Exit
        ' does.
        frmSetUp.Select()
    End Sub

    Private Sub txtRetension_IVA_TextChanged(sender As Object, e As EventArgs) Handles txtRetension_IVA.TextChanged

    End Sub
End Class
