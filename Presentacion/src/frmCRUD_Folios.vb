' Shows and edits a series and a last folio number for each of four document kinds (sales note,
' invoice, credit note, payment complement). The stored values come from Negocio.N_Folios.Cargar,
' and edits are saved through N_Folios.Grabar as an Entidades.Folios object. ActivarPantalla
' switches the form between a read-only view and edit mode. Load starts read-only and fills the
' boxes, Editar unlocks them, Aceptar checks and saves them, and Cancelar reloads the stored
' values. Key filters keep typed characters in the folio boxes to digits and control keys, and
' Validating handlers mark empty folio boxes with ErrorIcono.
Imports Negocio
Imports Entidades
Public Class frmCRUD_Folios

    ''' <summary>
    ''' True enables the eight boxes with Aceptar and Cancelar and disables Editar and Salir, while
    ''' False does the reverse, so the two button pairs are never enabled at the same time.
    ''' </summary>
    Private Sub ActivarPantalla(ByVal blEstado As Boolean)

        btEditar.Enabled = Not blEstado
        btSalir.Enabled = Not blEstado
        btAceptar.Enabled = blEstado
        btCancelar.Enabled = blEstado

        txtUltimoFolioComplementoPago.Enabled = blEstado
        txtUltimoFolioFactura.Enabled = blEstado
        txtUltimoFolioNotaCredito.Enabled = blEstado
        txtUltimoFolioNotaVenta.Enabled = blEstado

        txtSerieComplementoPago.Enabled = blEstado
        txtSerieFactura.Enabled = blEstado
        txtSerieNotaCredito.Enabled = blEstado
        txtSerieNotaVenta.Enabled = blEstado

    End Sub

    ''' <summary>
    ''' Each call reads the stored record again and overwrites all eight boxes, which discards any
    ''' unsaved edits; Cancelar depends on this.
    ''' </summary>
    Private Sub MostrarDatos()

        Dim nFolios As New Negocio.N_Folios
        Dim objFolios As Entidades.Folios

        objFolios = nFolios.Cargar

        With objFolios

            txtSerieComplementoPago.Text = .SerieComplementoPago
            txtSerieFactura.Text = .SerieFactura
            txtSerieNotaCredito.Text = .SerieNotaCredito
            txtSerieNotaVenta.Text = .SerieNotaDeVenta

            txtUltimoFolioComplementoPago.Text = .UltimoFolioComplementoPago
            txtUltimoFolioFactura.Text = .UltimoFolioFactura
            txtUltimoFolioNotaCredito.Text = .UltimoFolioNotaCredito
            txtUltimoFolioNotaVenta.Text = .UltimoFolioNotaDeVenta

        End With

    End Sub


    ''' <summary>
    ''' Sets the error text when the box is empty and clears it otherwise. It never sets e.Cancel,
    ''' so focus can still leave the box. A box holding only spaces passes this length test.
    ''' </summary>
    Private Sub txtUltimoFolioNotaVenta_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles _
        txtUltimoFolioNotaVenta.Validating

        If DirectCast(sender, TextBox).Text.Length > 0 Then
            Me.ErrorIcono.SetError(sender, "")
        Else
            Me.ErrorIcono.SetError(sender, "El folio de notas de ventas un dato obligatorio.")
        End If

    End Sub

    ''' <summary>
    ''' Same rule as the sales note folio, for the invoice folio.
    ''' </summary>
    Private Sub txtUltimoFolioFactura_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles _
        txtUltimoFolioFactura.Validating

        If DirectCast(sender, TextBox).Text.Length > 0 Then
            Me.ErrorIcono.SetError(sender, "")
        Else
            Me.ErrorIcono.SetError(sender, "El folio de facturas es un dato obligatorio.")
        End If

    End Sub

    ''' <summary>
    ''' Same rule, for the credit note folio.
    ''' </summary>
    Private Sub txtUltimoFolioNotaCredito_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles _
        txtUltimoFolioNotaCredito.Validating

        If DirectCast(sender, TextBox).Text.Length > 0 Then
            Me.ErrorIcono.SetError(sender, "")
        Else
            Me.ErrorIcono.SetError(sender, "El folio de notas de crédito es un dato obligatorio.")
        End If

    End Sub

    ''' <summary>
    ''' Same rule, for the payment complement folio.
    ''' </summary>
    Private Sub txtUltimoFolioComplementoPago_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles _
        txtUltimoFolioComplementoPago.Validating

        If DirectCast(sender, TextBox).Text.Length > 0 Then
            Me.ErrorIcono.SetError(sender, "")
        Else
            Me.ErrorIcono.SetError(sender, "El folio de complementos de pagos es un dato obligatorio.")
        End If

    End Sub

    ''' <summary>
    ''' The boxes are locked before they are filled, so the loaded values first appear read-only.
    ''' </summary>
    Private Sub frmCRUD_Folios_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' Estado inicial sin editar
        ActivarPantalla(False)
        'Mostramos los datos de la pantalla
        MostrarDatos()

    End Sub
    ''' <summary>
    ''' Focus goes to the sales note folio, the first of the required boxes.
    ''' </summary>
    Private Sub btEditar_Click(sender As System.Object, e As System.EventArgs) Handles btEditar.Click

        'Activamos los objetos para ser editados
        ActivarPantalla(True)
        'Le ponemos el foco a un campo.
        txtUltimoFolioNotaVenta.Focus()

    End Sub

    Private Sub btAceptar_Click(sender As System.Object, e As System.EventArgs) Handles btAceptar.Click

        ' ValidateChildren refreshes the error icons. The Trim tests then reject folio boxes that
        ' are blank or hold only spaces, while the series boxes are not checked and may be saved
        ' empty. The non-short-circuit And evaluates every operand.
        If Me.ValidateChildren = True And Trim(txtUltimoFolioNotaVenta.Text) <> "" And _
        Trim(txtUltimoFolioFactura.Text) <> "" And _
        Trim(txtUltimoFolioNotaCredito.Text) <> "" And _
        Trim(txtUltimoFolioComplementoPago.Text) <> "" Then

            ' A new entity is built entirely from the screen, so every field is written from the
            ' current box text.
            Dim objFolios As New Entidades.Folios
            Dim nFolios As New Negocio.N_Folios

            'Traspasamos los valores desde la pantalla a la entidad
            With objFolios
                .UltimoFolioComplementoPago = txtUltimoFolioComplementoPago.Text
                .UltimoFolioFactura = txtUltimoFolioFactura.Text
                .UltimoFolioNotaCredito = txtUltimoFolioNotaCredito.Text
                .UltimoFolioNotaDeVenta = txtUltimoFolioNotaVenta.Text
                .SerieComplementoPago = txtSerieComplementoPago.Text
                .SerieFactura = txtSerieFactura.Text
                .SerieNotaCredito = txtSerieNotaCredito.Text
                .SerieNotaDeVenta = txtSerieNotaVenta.Text
            End With

            'Desactivamos los controles de la pantalla.
            ActivarPantalla(False)
            'llamamos al método Grabar de la capa negocio y si  graba ok 
            'Nos envia True y si da error False
            If nFolios.Grabar(objFolios) = True Then
                ' The form was already set read-only before Grabar, so this repeated call leaves
                ' the state unchanged.
                MsgBox("Datos actualizados", vbInformation + vbOKOnly, "Actualización de Datos")
                ActivarPantalla(False)
            Else
                ' On failure the form stays read-only but still shows the unsaved values; Editar
                ' unlocks them again, and Cancelar reloads the stored ones.
                MsgBox("Error al actualizar base de datos.", vbInformation + vbOKOnly, "Actualización de Datos")
            End If

        Else

            ' Reached whenever any folio box is empty after trimming.
            MsgBox("Los campos resaltados en BOLD son obligatorios")

        End If

    End Sub

    ''' <summary>
    ''' Brings frmSetUp to the front before this form is disposed.
    ''' </summary>
    Private Sub btSalir_Click(sender As System.Object, e As System.EventArgs) Handles btSalir.Click

        frmSetUp.Select()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Edits are thrown away by reloading from storage, not by restoring a local copy.
    ''' </summary>
    Private Sub btCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btCancelar.Click

        ActivarPantalla(False)
        MostrarDatos()

    End Sub

    Private Sub txtUltimoFolioNotaVenta_TextChanged(sender As Object, e As System.EventArgs) Handles txtUltimoFolioNotaVenta.TextChanged


    End Sub

    ''' <summary>
    ''' Digits and control characters such as Backspace pass through, and any other character is
    ''' marked handled so it is not inserted. For example, '7' is kept, while 'A' or '-' is dropped.
    ''' </summary>
    Private Sub txtUltimoFolioNotaVenta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtUltimoFolioNotaVenta.KeyPress

        If Char.IsDigit(e.KeyChar) = True Then
            e.Handled = False
        ElseIf Char.IsControl(e.KeyChar) = True Then
            e.Handled = False
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same digit and control-key filter, for the invoice folio.
    ''' </summary>
    Private Sub txtUltimoFolioFactura_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtUltimoFolioFactura.KeyPress


        If Char.IsDigit(e.KeyChar) = True Then
            e.Handled = False
        ElseIf Char.IsControl(e.KeyChar) = True Then
            e.Handled = False
        Else
            e.Handled = True
        End If


    End Sub

    ''' <summary>
    ''' Same filter, for the credit note folio.
    ''' </summary>
    Private Sub txtUltimoFolioNotaCredito_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtUltimoFolioNotaCredito.KeyPress


        If Char.IsDigit(e.KeyChar) = True Then
            e.Handled = False
        ElseIf Char.IsControl(e.KeyChar) = True Then
            e.Handled = False
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same filter, for the payment complement folio.
    ''' </summary>
    Private Sub txtUltimoFolioComplementoPago_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtUltimoFolioComplementoPago.KeyPress


        If Char.IsDigit(e.KeyChar) = True Then
            e.Handled = False
        ElseIf Char.IsControl(e.KeyChar) = True Then
            e.Handled = False
        Else
            e.Handled = True
        End If


    End Sub
End Class
