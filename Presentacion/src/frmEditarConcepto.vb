' Form for creating or editing one concept record: its code, catalog keys, unit, base price and
' three tax flags with their rates, plus a live sale price built from them. Id_Entidad must be set
' before the form loads. Load then reads the default rates into oAlicuotas and, for a positive Id,
' fills the controls from oEntidad. Checkbox changes go through HabilitarImpuestos, which sets up
' each tax group and calls CalcularPreciodeVenta; rate edits call CalcularPreciodeVenta directly.
' Accept runs SePuedeGrabar, copies the controls into oEntidad and inserts or updates it through
' oNegocio, while the picker buttons fill catalog fields through frmBuscador.
Imports Negocio
Imports Entidades

Public Class frmEditarConcepto
    ''' <summary>
    ''' Every ToString("c") below passes this culture, so amounts use the es-MX currency format
    ''' whatever the machine's regional settings are.
    ''' </summary>
    Dim Cultura As New System.Globalization.CultureInfo("es-MX") 'para formato currency
    ''' <summary>
    ''' Used to load the record, to check for duplicate codes and to insert or update.
    ''' </summary>
    Dim oNegocio As New N_Conceptos
    ''' <summary>
    ''' Holds the record loaded in Load when editing; btAceptar overwrites its fields before saving,
    ''' and its Id is passed to the duplicate-code check.
    ''' </summary>
    Dim oEntidad As New Conceptos
    ''' <summary>
    ''' Replaced in Load by the result of N_TasasOCUotas_Default.Cargar; HabilitarImpuestos copies
    ''' its rates into the rate boxes.
    ''' </summary>
    Dim oAlicuotas As New TasasOCUotas_Default
    ''' <summary>
    ''' Zero or less means a new record and a positive value means edit; Load and btAceptar both
    ''' branch on it.
    ''' </summary>
    Dim _Id_Entidad As Integer
    ''' <summary>
    ''' Re-entry guard used only by HabilitarImpuestos while it unchecks the boxes.
    ''' </summary>
    Dim _Desmarcando As Boolean

    ''' <summary>
    ''' Has to be assigned before the form is shown, because Load reads it to decide whether a
    ''' record is loaded.
    ''' </summary>
    Public Property Id_Entidad As Integer
        Get
            Return _Id_Entidad
        End Get
        Set(value As Integer)
            _Id_Entidad = value
        End Set
    End Property

    ''' <summary>
    ''' Visits only TextBoxes that sit directly in Me.Controls; boxes inside containers are not
    ''' reached. The boxes are cleared first, so unchecking a checked box afterwards reaches
    ''' HabilitarImpuestos with a blank price and shows its price prompt.
    ''' </summary>
    Private Sub LimpiarPantalla()
        Dim oControl As Control
        For Each oControl In Me.Controls
            If TypeOf oControl Is TextBox Then
                oControl.Text = ""
                oControl.Tag = ""
            End If
        Next

        chkRetiene_ISR.Checked = False
        chkRetiene_IVA.Checked = False
        chkTraslada_IVA.Checked = False
    End Sub
    ''' <summary>
    ''' The base price is written before any checkbox is set, so the CheckedChanged handlers fired
    ''' below find a price and do not run the blank-price branch of HabilitarImpuestos.
    ''' </summary>
    Private Sub MostrarDatos()
        With oEntidad
            txtCodigo.Text = .Codigo
            txtClaveProdServ.Text = .ClaveProdServ
            txtClaveUnidad.Text = .ClaveUnidad
            txtUnidad.Text = .Unidad
            txtNoIdentificacion.Text = .NoIdentificacion
            txtConcepto.Text = .Concepto
            txtObjImponible.Text = .ObjetoImp
            txtCuentaPredial.Text = .CuentaPredial
            txtPrecioSinImpuestos.Text = .PrecioSinImpuestos

            ' Checked raises CheckedChanged only when the value really changes; HabilitarImpuestos
            ' then loads the default rate into the newly enabled box, and the next line replaces
            ' it with the stored rate.
            chkTraslada_IVA.Checked = .Traslada_IVA
            If .Traslada_IVA = True Then
                txtTasaOCUota_TrasladoIVA.Text = .TasaOCUota_TrasladoIVA
                txtTipoFactor_Traslado_IVA.Text = "Tasa"
                lbl_IVA_Excento.Visible = False
            Else
                ' Same display HabilitarImpuestos gives an unchecked Traslado IVA: an empty rate,
                ' the factor shown as "Excento" and the exempt label visible.
                txtTasaOCUota_TrasladoIVA.Text = ""
                txtTipoFactor_Traslado_IVA.Text = "Excento"
                lbl_IVA_Excento.Visible = True
            End If

            ' This change also runs HabilitarImpuestos, which loads a default rate only into a box
            ' that is newly enabled or empty, so the stored Traslado IVA rate is kept.
            chkRetiene_IVA.Checked = .Retiene_IVA
            ' Same pattern for retained IVA: the stored rate replaces any default loaded by the
            ' event, and an unchecked flag leaves both boxes empty.
            If .Retiene_IVA = True Then
                txtTasaOCUota_RetensionIVA.Text = .TasaOCUota_RetensionIVA
                txtTipoFactor_Retencion_IVA.Text = "Tasa"
            Else
                txtTasaOCUota_RetensionIVA.Text = ""
                txtTipoFactor_Retencion_IVA.Text = ""
            End If

            chkRetiene_ISR.Checked = .Retiene_ISR
            If .Retiene_ISR = True Then
                txtTasaOCUota_Retension_ISR.Text = .TasaOCUota_Retension_ISR
                txtTipoFactor_Retencion_ISR.Text = "Tasa"
            Else
                txtTasaOCUota_Retension_ISR.Text = ""
                txtTipoFactor_Retencion_ISR.Text = ""
            End If

        End With

        ' If all three flags are False, no CheckedChanged fires, so this call is what fills the
        ' tax amounts and txtPrecioDeVenta for the loaded record.
        CalcularPreciodeVenta()


    End Sub

    ''' <summary>
    ''' Sets the enabled state and contents of the three tax groups from the checkboxes, then
    ''' recalculates. For example, checking Traslada IVA with a blank price sets the guard, unchecks
    ''' all three boxes, shows the prompt once and leaves the tax fields as they were.
    ''' </summary>
    Private Sub HabilitarImpuestos()
        ' Unchecking the boxes here raises CheckedChanged again, which re-enters this method while
        ' the price is still blank; the re-entered call returns at once.
        If Trim(txtPrecioSinImpuestos.Text) = "" Then
            If _Desmarcando Then Exit Sub
            _Desmarcando = True
            chkRetiene_ISR.Checked = False
            chkRetiene_IVA.Checked = False
            chkTraslada_IVA.Checked = False
            _Desmarcando = False
            MsgBox("Primero debe ingresar el precio SIN impuestos.", MsgBoxStyle.Information, "Validación de datos")
            Exit Sub
        End If
        ' Each checkbox change reprocesses all three taxes. A checked box gets its default rate
        ' from oAlicuotas only when it is newly enabled or empty, so a rate typed earlier is kept.
        If chkTraslada_IVA.Checked = True Then
            ' Example: a disabled box still holding old text gets the default rate, while an
            ' enabled box where the user typed 0.08 keeps 0.08.
            If Not txtTasaOCUota_TrasladoIVA.Enabled OrElse Trim(txtTasaOCUota_TrasladoIVA.Text) = "" Then
                txtTasaOCUota_TrasladoIVA.Text = oAlicuotas.Traslado_IVA
            End If
            txtTasaOCUota_TrasladoIVA.Enabled = True
            lblIVA_Trasladado.Enabled = True
            txtIVA_Trasladado.Enabled = True
            lblTipoFactor_Traslado_IVA.Enabled = True
            txtTipoFactor_Traslado_IVA.Enabled = True
            txtTipoFactor_Traslado_IVA.Text = "Tasa"
            lbl_IVA_Excento.Visible = False
        Else
            txtTasaOCUota_TrasladoIVA.Enabled = False
            ' Clearing the rate raises TextChanged, which calls CalcularPreciodeVenta before this
            ' group is fully updated; the call at the end recomputes with the final state.
            txtTasaOCUota_TrasladoIVA.Text = ""
            lblIVA_Trasladado.Enabled = False
            txtIVA_Trasladado.Enabled = False
            ' Unlike the two retention groups, the factor box stays enabled when unchecked so that
            ' it can show "Excento".
            lblTipoFactor_Traslado_IVA.Enabled = True
            txtTipoFactor_Traslado_IVA.Enabled = True
            txtTipoFactor_Traslado_IVA.Text = "Excento"
            lbl_IVA_Excento.Visible = True
        End If

        If chkRetiene_IVA.Checked = True Then
            lblTasaOCUota_RetensionIVA.Enabled = True
            If Not txtTasaOCUota_RetensionIVA.Enabled OrElse Trim(txtTasaOCUota_RetensionIVA.Text) = "" Then
                txtTasaOCUota_RetensionIVA.Text = oAlicuotas.Retension_IVA
            End If
            txtTasaOCUota_RetensionIVA.Enabled = True
            lblIVAretenido.Enabled = True
            txtIVA_Retenido.Enabled = True
            lblTipoFactor_Retencion_IVA.Enabled = True
            txtTipoFactor_Retencion_IVA.Enabled = True
            txtTipoFactor_Retencion_IVA.Text = "Tasa"
        Else
            lblTasaOCUota_RetensionIVA.Enabled = False
            txtTasaOCUota_RetensionIVA.Enabled = False
            txtTasaOCUota_RetensionIVA.Text = ""
            lblIVAretenido.Enabled = False
            txtIVA_Retenido.Enabled = False
            ' The computed amount is cleared here because CalcularPreciodeVenta leaves the boxes
            ' of unchecked retentions untouched.
            txtIVA_Retenido.Text = ""
            lblTipoFactor_Retencion_IVA.Enabled = False
            txtTipoFactor_Retencion_IVA.Enabled = False
            txtTipoFactor_Retencion_IVA.Text = ""
        End If

        If chkRetiene_ISR.Checked = True Then
            lblTasaOCUota_Retension_ISR.Enabled = True
            If Not txtTasaOCUota_Retension_ISR.Enabled OrElse Trim(txtTasaOCUota_Retension_ISR.Text) = "" Then
                txtTasaOCUota_Retension_ISR.Text = oAlicuotas.Retension_ISR
            End If
            txtTasaOCUota_Retension_ISR.Enabled = True
            lblISRRetenido.Enabled = True
            txtISR_Retenido.Enabled = True
            lblTipoFactor_Retencion_ISR.Enabled = True
            txtTipoFactor_Retencion_ISR.Enabled = True
            txtTipoFactor_Retencion_ISR.Text = "Tasa"
        Else
            lblTasaOCUota_Retension_ISR.Enabled = False
            txtTasaOCUota_Retension_ISR.Enabled = False
            txtTasaOCUota_Retension_ISR.Text = ""
            lblISRRetenido.Enabled = False
            txtISR_Retenido.Enabled = False
            txtISR_Retenido.Text = ""
            lblTipoFactor_Retencion_ISR.Enabled = False
            txtTipoFactor_Retencion_ISR.Enabled = False
            txtTipoFactor_Retencion_ISR.Text = ""
        End If
        CalcularPreciodeVenta()
    End Sub

    ''' <summary>
    ''' Sale price = base + base×Traslado rate − base×retained IVA rate − base×retained ISR rate,
    ''' counting only checked taxes and treating a non-numeric rate as 0. Example: base 100 with
    ''' 0.16, 0.10 and 0.10 gives 100 + 16 − 10 − 10 = 96, shown as $96.00.
    ''' </summary>
    Private Sub CalcularPreciodeVenta()
        Dim PrecioSinImpues, TasaTrasladoIVA, TasaRetencionIVA As Decimal
        Dim TasaRetencionISR, IVATrasladado, IVARetenido, ISRRetenido, PrecioVenta As Decimal

        ' With no numeric base price, the totals shown earlier are left as they were.
        If Trim(txtPrecioSinImpuestos.Text) = "" OrElse Not IsNumeric(txtPrecioSinImpuestos.Text) Then Exit Sub
        PrecioSinImpues = CDec(txtPrecioSinImpuestos.Text)

        If chkTraslada_IVA.Checked Then
            If Not IsNumeric(txtTasaOCUota_TrasladoIVA.Text) Then
                TasaTrasladoIVA = 0
            Else
                TasaTrasladoIVA = Convert.ToDecimal(txtTasaOCUota_TrasladoIVA.Text)
            End If
            ' The rate is applied as a plain multiplier, so 0.16 on a base of 100 gives 16.00;
            ' typing 16 would give 1600.00.
            IVATrasladado = PrecioSinImpues * TasaTrasladoIVA
            txtIVA_Trasladado.Text = IVATrasladado.ToString("c", Cultura)

            If TasaTrasladoIVA = 0 Then txtTipoFactor_Traslado_IVA.Text = "Tasa"

        Else
            ' Decimal locals start at 0, so an unchecked tax adds nothing to the total on the
            ' final line.
            txtTipoFactor_Traslado_IVA.Text = "Excento"
            IVATrasladado = 0
            txtIVA_Trasladado.Text = ""
        End If

        If chkRetiene_IVA.Checked Then
            If Not IsNumeric(txtTasaOCUota_RetensionIVA.Text) Then
                TasaRetencionIVA = 0
            Else
                TasaRetencionIVA = Convert.ToDecimal(txtTasaOCUota_RetensionIVA.Text)
            End If
            IVARetenido = PrecioSinImpues * TasaRetencionIVA
            txtIVA_Retenido.Text = IVARetenido.ToString("c", Cultura)

            ' This test is on the computed amount, not the rate, so a zero base with a nonzero
            ' rate also sets "Tasa".
            If IVARetenido = 0 Then txtTipoFactor_Retencion_IVA.Text = "Tasa"

        End If

        If chkRetiene_ISR.Checked Then
            If Not IsNumeric(txtTasaOCUota_Retension_ISR.Text) Then
                TasaRetencionISR = 0
            Else
                TasaRetencionISR = Convert.ToDecimal(txtTasaOCUota_Retension_ISR.Text)
            End If
            ISRRetenido = PrecioSinImpues * TasaRetencionISR
            txtISR_Retenido.Text = ISRRetenido.ToString("c", Cultura)
            If TasaRetencionISR = 0 Then txtTipoFactor_Retencion_ISR.Text = "Tasa"

        End If

        PrecioVenta = PrecioSinImpues + IVATrasladado - IVARetenido - ISRRetenido
        txtPrecioDeVenta.Text = PrecioVenta.ToString("c", Cultura)


    End Sub

    ''' <summary>
    ''' All three checkboxes route here. The handlers also run when MostrarDatos or
    ''' HabilitarImpuestos set Checked in code.
    ''' </summary>
    Private Sub chkTraslada_IVA_CheckedChanged(sender As Object, e As EventArgs) Handles chkTraslada_IVA.CheckedChanged
        HabilitarImpuestos()
    End Sub

    Private Sub chkRetiene_IVA_CheckedChanged(sender As Object, e As EventArgs) Handles chkRetiene_IVA.CheckedChanged
        HabilitarImpuestos()
    End Sub

    Private Sub chkRetiene_ISR_CheckedChanged(sender As Object, e As EventArgs) Handles chkRetiene_ISR.CheckedChanged
        HabilitarImpuestos()
    End Sub

    ''' <summary>
    ''' Brings the frmCRUD_Conceptos default instance forward and disposes this form without saving
    ''' anything.
    ''' </summary>
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmCRUD_Conceptos.Select()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The defaults are loaded first because the checkbox events raised inside MostrarDatos read
    ''' oAlicuotas. A new record only shows the exempt label, since no box is checked yet.
    ''' </summary>
    Private Sub frmEditarConcepto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim oNegocioTasas As New N_TasasOCUotas_Default
        oAlicuotas = oNegocioTasas.Cargar
        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatos()
        Else
            lbl_IVA_Excento.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Lets through control keys, digits and a single '.'. With "0.1" in the box, another '.' is
    ''' rejected. Ctrl+V arrives as a control character and passes, so pasted text is not filtered;
    ''' the IsNumeric checks in CalcularPreciodeVenta cover that case.
    ''' </summary>
    Private Sub txtTasaOCUota_TrasladoIVA_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTasaOCUota_TrasladoIVA.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso (e.KeyChar <> "." Or txtTasaOCUota_TrasladoIVA.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the Traslado IVA rate box.
    ''' </summary>
    Private Sub txtTasaOCUota_RetensionIVA_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTasaOCUota_RetensionIVA.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso (e.KeyChar <> "." Or txtTasaOCUota_RetensionIVA.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as the Traslado IVA rate box.
    ''' </summary>
    Private Sub txtTasaOCUota_Retension_ISR_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTasaOCUota_Retension_ISR.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso (e.KeyChar <> "." Or txtTasaOCUota_Retension_ISR.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter for the base price; a minus sign can't be typed, so a negative price cannot be
    ''' entered from the keyboard.
    ''' </summary>
    Private Sub txtPrecioSinImpuestos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrecioSinImpuestos.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso (e.KeyChar <> "." Or txtPrecioSinImpuestos.Text.Contains(".")) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change, including the programmatic sets made by HabilitarImpuestos,
    ''' MostrarDatos and SePuedeGrabar.
    ''' </summary>
    Private Sub txtTasaOCUota_TrasladoIVA_TextChanged(sender As Object, e As EventArgs) Handles txtTasaOCUota_TrasladoIVA.TextChanged
        CalcularPreciodeVenta()
    End Sub

    Private Sub txtTasaOCUota_RetensionIVA_TextChanged(sender As Object, e As EventArgs) Handles txtTasaOCUota_RetensionIVA.TextChanged
        CalcularPreciodeVenta()
    End Sub

    Private Sub txtTasaOCUota_Retension_ISR_TextChanged(sender As Object, e As EventArgs) Handles txtTasaOCUota_Retension_ISR.TextChanged
        CalcularPreciodeVenta()
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message and moves focus to
    ''' the field or to its selector button. Fields filled from catalogs get focus on their button,
    ''' because they are filled through frmBuscador. On success, blank rate boxes are left holding
    ''' "0".
    ''' </summary>
    Private Function SePuedeGrabar() As Boolean

        If Trim(txtCodigo.Text) = "" Then
            MsgBox("El código es un dato obligatorio.", MsgBoxStyle.Information, "Validación de datos.")
            txtCodigo.Focus()
            Return False
        End If

        If Trim(txtConcepto.Text) = "" Then
            MsgBox("El nombre del concepto es un dato obligatorio.", MsgBoxStyle.Information, "Validación de datos.")
            txtConcepto.Focus()
            Return False
        End If
        If Trim(txtClaveProdServ.Text) = "" Then
            MsgBox("La clave de producto o servicio es un dato obligatorio del catálogo de SAT.", MsgBoxStyle.Information, "Validación de datos.")
            btSelClaveProdServ.Focus()
            Return False
        End If

        If Trim(txtClaveUnidad.Text) = "" Then
            MsgBox("La clave de unidad de medida es un dato obligatorio del catálogo de SAT.", MsgBoxStyle.Information, "Validación de datos.")
            btSelUnidadMedidaSAT.Focus()
            Return False
        End If

        If Trim(txtUnidad.Text) = "" Then
            MsgBox("La unidad de medida de uso es un dato obligatorio.", MsgBoxStyle.Information, "Validación de datos.")
            btSelMedidas.Focus()
            Return False
        End If

        If Trim(txtObjImponible.Text) = "" Then
            MsgBox("El código para OBJETO IMPONIBLE es un dato obligatorio.", MsgBoxStyle.Information, "Validación de datos.")
            btSelObjetoImponible.Focus()
            Return False
        End If

        If Trim(txtPrecioSinImpuestos.Text) = "" Then
            MsgBox("El precio base (antes de impuestos) es un dato obligatorio.", MsgBoxStyle.Information, "Validación de datos.")
            txtPrecioSinImpuestos.Focus()
            Return False
        End If

        ' The "0" lets the Convert.ToDecimal and CDec calls in btAceptar parse the rates. Each
        ' assignment raises TextChanged and triggers a recalculation.
        If Trim(txtTasaOCUota_TrasladoIVA.Text) = "" Then txtTasaOCUota_TrasladoIVA.Text = "0"
        If Trim(txtTasaOCUota_RetensionIVA.Text) = "" Then txtTasaOCUota_RetensionIVA.Text = "0"
        If Trim(txtTasaOCUota_Retension_ISR.Text) = "" Then txtTasaOCUota_Retension_ISR.Text = "0"


        ' Both the typed code and oEntidad.Id are passed in; a True result blocks the save.
        If oNegocio.ExisteCodigo(txtCodigo.Text, oEntidad.Id) Then
            MsgBox("El código ingresado ya existe en base de datos.", MsgBoxStyle.Information, "Validación de datos.")
            txtCodigo.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The save is attempted only after SePuedeGrabar passes. The record is then filled from the
    ''' controls and inserted or updated depending on Id_Entidad. The form stays open after either
    ''' outcome.
    ''' </summary>
    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click

        If Not SePuedeGrabar() Then Exit Sub

        Try
            'grabar en memoria
            With oEntidad
                ' For a new record this copies Id_Entidad as it stands, so the record goes to
                ' Insertar with a non-positive Id.
                .Id = Id_Entidad
                .Codigo = txtCodigo.Text
                .NoIdentificacion = txtNoIdentificacion.Text
                .ClaveProdServ = txtClaveProdServ.Text
                .ClaveUnidad = txtClaveUnidad.Text
                .Unidad = txtUnidad.Text
                .Concepto = txtConcepto.Text
                .ObjetoImp = txtObjImponible.Text
                .CuentaPredial = txtCuentaPredial.Text

                ' A price that IsNumeric would reject, such as "." alone, throws here and is
                ' reported by the Catch below.
                .PrecioSinImpuestos = Convert.ToDecimal(txtPrecioSinImpuestos.Text)

                If chkTraslada_IVA.Checked = True Then
                    .IVA_Excento = False
                    .Traslada_IVA = True
                    .TasaOCUota_TrasladoIVA = CDec(txtTasaOCUota_TrasladoIVA.Text)
                Else
                    ' IVA_Excento is always set as the opposite of Traslada_IVA.
                    .IVA_Excento = True
                    .Traslada_IVA = False
                    .TasaOCUota_TrasladoIVA = 0
                End If

                If chkRetiene_IVA.Checked = True Then
                    .Retiene_IVA = True
                    .TasaOCUota_RetensionIVA = Convert.ToDecimal(txtTasaOCUota_RetensionIVA.Text)
                Else
                    .Retiene_IVA = False
                    .TasaOCUota_RetensionIVA = Nothing
                End If

                If chkRetiene_ISR.Checked = True Then
                    .Retiene_ISR = True
                    .TasaOCUota_Retension_ISR = Convert.ToDecimal(txtTasaOCUota_Retension_ISR.Text)
                Else
                    .Retiene_ISR = False
                    .TasaOCUota_Retension_ISR = Nothing
                End If

                ' Same formula as CalcularPreciodeVenta, rebuilt from the stored rates. Example:
                ' base 100 with Traslado 0.16 and both retention rates 0.10 gives 100 + 16 − 10 −
                ' 10 = 96.
                .PrecioUnitarioDeVenta = .PrecioSinImpuestos + (.PrecioSinImpuestos * .TasaOCUota_TrasladoIVA) - (.PrecioSinImpuestos * .TasaOCUota_RetensionIVA) - (.PrecioSinImpuestos * .TasaOCUota_Retension_ISR)


            End With

            'Actualizar/guardar en base de datos
            If Id_Entidad > 0 Then
                ' On a False result only the error message is shown; oEntidad keeps the values
                ' copied above.
                If oNegocio.Actualizar(oEntidad) Then
                    MsgBox("Concepto actualizado.", MsgBoxStyle.Information, "Actualizar datos.")
                Else
                    MsgBox("Hubo un error al actualizar la base de datos de conceptos.", MsgBoxStyle.Critical, "Actualizar datos.")
                End If
            Else
                If oNegocio.Insertar(oEntidad) Then
                    MsgBox("Concepto registrado.", MsgBoxStyle.Information, "Agregar nuevos datos.")
                Else
                    MsgBox("Hubo un error al insertar el concepto en base de datos.", MsgBoxStyle.Critical, "Actualizar datos.")
                End If
            End If
        Catch ex As Exception
            ' The message is shown and the form stays open.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error al escribir base de datos.")
        End Try

    End Sub

    ''' <summary>
    ''' The local oNegocio and oEntidad shadow the form's fields, so the record being edited is not
    ''' touched. frmBuscador is shown modally and leaves its choice in gId_Seleccionado. Any value
    ''' of zero or less clears the box, including a previously chosen key.
    ''' </summary>
    Private Sub btSelClaveProdServ_Click(sender As Object, e As EventArgs) Handles btSelClaveProdServ.Click
        Dim oNegocio As New N_Claves_Productos_Servicios

        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = oNegocio.Listar
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            Dim oEntidad As Entidades.Claves_Productos_Servicios = oNegocio.Cargar(gId_Seleccionado)
            txtClaveProdServ.Text = oEntidad.Clave
        Else
            txtClaveProdServ.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same picker flow as above; it fills the unit key from the chosen row's Clave.
    ''' </summary>
    Private Sub btSelUnidadMedidaSAT_Click(sender As Object, e As EventArgs) Handles btSelUnidadMedidaSAT.Click
        Dim oNegocio As New N_Claves_Unidades_Medidas

        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = oNegocio.Listar
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            Dim oEntidad As Entidades.Claves_Unidades_Medidas = oNegocio.Cargar(gId_Seleccionado)
            txtClaveUnidad.Text = oEntidad.Clave
        Else
            txtClaveUnidad.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same picker flow as above; it copies the Unidad field into txtUnidad.
    ''' </summary>
    Private Sub btSelMedidas_Click(sender As Object, e As EventArgs) Handles btSelMedidas.Click
        Dim oNegocio As New N_UnidadesDeMedida

        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = oNegocio.Listar
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            Dim oEntidad As Entidades.UnidadesDeMedida = oNegocio.Cargar(gId_Seleccionado)
            txtUnidad.Text = oEntidad.Unidad
        Else
            txtUnidad.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same picker flow as above; it copies the chosen row's Codigo into txtObjImponible.
    ''' </summary>
    Private Sub btSelObjetoImponible_Click(sender As Object, e As EventArgs) Handles btSelObjetoImponible.Click
        Dim oNegocio As New N_ObjetoImp

        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = oNegocio.Listar
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            Dim oEntidad As Entidades.ObjetoImp = oNegocio.Cargar(gId_Seleccionado)
            txtObjImponible.Text = oEntidad.Codigo
        Else
            txtObjImponible.Text = ""
        End If
    End Sub

End Class
