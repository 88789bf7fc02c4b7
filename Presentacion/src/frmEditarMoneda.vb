' Lets the user create or edit one currency record. The caller sets Id_Entidad before showing the
' form. A positive id makes Load fetch the record through N_Monedas and fill the fields, while
' zero leaves a blank new Moneda. Accept validates the fields, copies them into the same oEntidad,
' and sends it to Actualizar or Insertar by the same id test. On success or on exit, focus returns
' to frmCRUD_Monedas and the form is disposed.
Imports Negocio
Imports Entidades

Public Class frmEditarMoneda

    Dim oEntidad As New Moneda
    Dim oNegocio As New N_Monedas
    ''' <summary>
    ''' Zero, the default, means a new record; it must be set before Load runs.
    ''' </summary>
    Public Property Id_Entidad As Integer


    Private Sub MostrarDatos()
        With oEntidad
            txtCodigo.Text = .Codigo
            txtMoneda.Text = .Moneda
            ' The rate shows with all its stored decimals, as it is saved back.
            txtCotizacion.Text = .Cotizacion.ToString
            chkPorDefecto.Checked = .PorDefecto
            txtDecimales.Text = .Decimales.ToString

        End With
        txtCodigo.Focus()
    End Sub

    Private Sub frmEditarMoneda_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Id_Entidad > 0 Then
            oEntidad = oNegocio.Cargar(Id_Entidad)
            MostrarDatos()
        End If
    End Sub

    Private Function SePuedeGrabar() As Boolean
        If Trim(txtCodigo.Text) = "" Then
            MsgBox("El código es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtCodigo.Focus()
            Return False
        End If
        If Trim(txtMoneda.Text) = "" Then
            MsgBox("El nombre de la moneda es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtMoneda.Focus()
            Return False
        End If
        ' Blank decimals and rate are filled with "0" before the numeric check, so they pass as
        ' zero instead of failing validation.
        If Trim(txtDecimales.Text) = "" Then
            txtDecimales.Text = "0"
        End If

        If Trim(txtCotizacion.Text) = "" Then
            txtCotizacion.Text = "0"
        End If
        If Not IsNumeric(txtDecimales.Text) Or Not IsNumeric(txtCotizacion.Text) Then
            MsgBox("La cotización y los decimales deben ser números.", MsgBoxStyle.Information, "Validación de Datos.")
            txtDecimales.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If SePuedeGrabar() = False Then
            Exit Sub
        End If
        'Mappeo.
        With oEntidad
            .Codigo = txtCodigo.Text
            .Moneda = txtMoneda.Text
            .Cotizacion = txtCotizacion.Text
            ' Int truncates downward, so "2.7" is stored as 2.
            .Decimales = Int(txtDecimales.Text)
            .PorDefecto = chkPorDefecto.Checked
        End With

        If Id_Entidad > 0 Then
            If oNegocio.Actualizar(oEntidad) Then
                MsgBox("Registro Actualizado !!.", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al actualizar el registro.", MsgBoxStyle.Critical, "Error al actualizar datos.")
                ' Leaving here on failure keeps the form open with the typed values for another
                ' try.
                Exit Sub
            End If
        Else
            If oNegocio.Insertar(oEntidad) Then
                MsgBox("Registro Actualizado !!.", MsgBoxStyle.Information, "Actualización de datos.")
            Else
                MsgBox("Hubo un error al añadir el registro.", MsgBoxStyle.Critical, "Error de basede datos.")
                Exit Sub
            End If


        End If

        frmCRUD_Monedas.Select()
        Me.Dispose()
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmCRUD_Monedas.Select()
        Me.Dispose()
    End Sub

    Private Sub txtCotizacion_TextChanged(sender As Object, e As EventArgs) Handles txtCotizacion.TextChanged

    End Sub

    Private Sub txtCotizacion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCotizacion.KeyPress
        ' AndAlso binds before Or, so a key is dropped when it is not a control key, not a digit
        ' and not ".", or when it is "." and the text already has one. For example, with "1.5"
        ' typed, "." is dropped but "3" and Backspace pass.
        If Not Char.IsControl(e.KeyChar) AndAlso
              Not Char.IsDigit(e.KeyChar) AndAlso
              e.KeyChar <> "." Or (e.KeyChar = "." AndAlso txtCotizacion.Text.Contains(".")) Then
            e.Handled = True
        End If

    End Sub
End Class
