''' <summary>
''' Lets the user view and edit the single issuer record (tax ID, name, address, digital-seal
''' certificate and key files, logo, stamped-document folder, tax regime and global-invoice
''' periodicity), and runs a few checks against the certificate and the stamping engine. On load,
''' the form is locked and MostrarDatos fills it from N_Emisor.Cargar. Editar unlocks the fields;
''' Cancelar relocks them and reloads the stored record; Aceptar runs SePuedeGrabar, builds an
''' Emisor from the controls and saves it with N_Emisor.Grabar. The regime and periodicity boxes
''' keep their chosen id as a string in Tag, which frmBuscador fills through the shared
''' gId_Seleccionado and which validation and saving read back.
''' </summary>
Public Class frmCRUD_Emisor
    ''' <summary>
    ''' Switches the form between read-only (False) and edit mode (True): the command buttons are
    ''' set opposite to the data fields, so Aceptar/Cancelar are usable only while editing and
    ''' Editar/Salir/Activar only while locked; the activation button is shown only when
    ''' gConfig.Modo is DEMO.
    ''' </summary>
    Private Sub HabilitarPantalla(ByVal blEstado As Boolean)
        'PANEL DE BOTONES DE COMANDO
        btAceptar.Enabled = blEstado
        btCancelar.Enabled = blEstado

        btEditar.Enabled = Not blEstado
        btSalir.Enabled = Not blEstado

        btActivarLicencia.Enabled = Not blEstado
        'PANEL DE DATOS
        txtArchivo_CER.Enabled = blEstado
        txtArchivo_KEY.Enabled = blEstado
        txtClavePrivada.Enabled = blEstado
        txtCP.Enabled = blEstado
        txtDomicilioFiscal.Enabled = blEstado
        txtEmail.Enabled = blEstado
        txtId_RegimenFiscal.Enabled = blEstado
        txtId_Periodicidad.Enabled = blEstado
        txtLeyenda_Comercial.Enabled = blEstado
        txtNombre.Enabled = blEstado
        txtNombre_Comercial.Enabled = blEstado
        txtPais.Enabled = blEstado
        txtPath_Comprobantes_Timbrados.Enabled = blEstado
        txtRFC.Enabled = blEstado
        txtTelefonos.Enabled = blEstado
        txtFacAtrAdquierente.Enabled = blEstado

        btSelArchivoCER.Enabled = blEstado
        btSelArchivoKEY.Enabled = blEstado
        btSelLogo.Enabled = blEstado
        btSelPathXMLs.Enabled = blEstado
        btSelRegimenFiscal.Enabled = blEstado
        btSelPeriodicidad.Enabled = blEstado

        If gConfig.Modo = "DEMO" Then
            btActivarLicencia.Visible = True
        Else
            btActivarLicencia.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Fills every control from the stored issuer record; regime and periodicity go through their
    ''' Mostrar helpers so that their Tag ids are restored along with the display text, and the
    ''' picture box shows the logo only when the saved path points to an existing file, otherwise it
    ''' is cleared.
    ''' </summary>
    Private Sub MostrarDatos()
        Dim NEmisor As New Negocio.N_Emisor
        Dim registro As Entidades.Emisor

        registro = NEmisor.Cargar

        With registro
            MostrarRegimenFiscal(.Id_RegimenFiscal)
            MostrarPeriodicidad(.Id_Periodicidad)
            txtNombre.Text = .Nombre
            txtRFC.Text = .RFC
            txtDomicilioFiscal.Text = .DomicilioFiscal
            txtPais.Text = .Pais
            txtCP.Text = .CP
            txtEmail.Text = .Email

            txtTelefonos.Text = .Telefonos
            txtArchivo_CER.Text = .Archivo_CER
            txtArchivo_KEY.Text = .Archivo_KEY
            txtClavePrivada.Text = .Clave_Privada
            txtLeyenda_Comercial.Text = .Leyenda_Comercial

            txtNombre_Comercial.Text = .Nombre_Comercial
            txtPath_Comprobantes_Timbrados.Text = .Path_Comprobantes_Timbrados
            txtFacAtrAdquierente.Text = .FacAtrAdquierente
            txtLogo.Text = .Logo
            If System.IO.File.Exists(.Logo) Then
                PicLogo.Image = Image.FromFile(.Logo)
            Else
                PicLogo.Image = Nothing
            End If


        End With
    End Sub
    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        HabilitarPantalla(True)
    End Sub

    ''' <summary>
    ''' Discards unsaved edits by relocking the form and reloading the stored record over whatever
    ''' was typed.
    ''' </summary>
    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        HabilitarPantalla(False)
        MostrarDatos()
    End Sub

    ''' <summary>
    ''' Checks the required fields in a fixed order and stops at the first failure, showing its
    ''' message and moving focus to the control to fix; email, phones, certificate files, key, logo
    ''' and folder are not required. Only when all pass does it ask for confirmation, and answering
    ''' No also returns False, so nothing is saved.
    ''' </summary>
    Private Function SePuedeGrabar() As Boolean
        If Trim(txtRFC.Text) = "" Then
            MsgBox("El RFC es un dato obligatorio", MsgBoxStyle.Information, "Validación de Datos.")
            txtRFC.Focus()
            Return False
        End If
        If Not ValidarRFC(txtRFC.Text) Then
            MsgBox("El RFC ingresado no tiene formato válido.", MsgBoxStyle.Information, "Validación de Datos.")
            txtRFC.Focus()
            Return False
        End If

        If Trim(txtNombre.Text) = "" Then
            MsgBox("El Nombre o Razón Social es un dato obligatorio", MsgBoxStyle.Information, "Validación de Datos.")
            txtNombre.Focus()
            Return False
        End If

        ' Regime and periodicity are checked through Tag rather than Text, because the Tag holds
        ' the selected id that btAceptar converts and saves.
        If Trim(txtId_RegimenFiscal.Tag) = "" Then
            MsgBox("El Régimen Fiscal es un dato obligatorio", MsgBoxStyle.Information, "Validación de Datos.")
            btSelRegimenFiscal.Focus()
            Return False
        End If

        If Trim(txtDomicilioFiscal.Text) = "" Then
            MsgBox("El Domicilio Fiscal es un dato obligatorio", MsgBoxStyle.Information, "Validación de Datos.")
            txtDomicilioFiscal.Focus()
            Return False
        End If

        If Trim(txtCP.Text) = "" Then
            MsgBox("El CP de emisio es un dato obligatorio.", MsgBoxStyle.Information, "Validación de Datos.")
            txtCP.Focus()
            Return False
        End If



        If Trim(txtId_Periodicidad.Tag) = "" Then
            MsgBox("Sebe ingresar la periodicidad para Factura Global acorde a su régimen fiscal.", MsgBoxStyle.Information, "Validación de Datos.")
            btSelPeriodicidad.Focus()
            Return False
        End If


        If MsgBox("¿Confirma actualizar los datos del emisor?", vbQuestion + vbYesNo, "Validación de Datos.") = vbNo Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Builds a fresh Emisor entirely from the controls, so every field is overwritten on save,
    ''' including empty ones.
    ''' </summary>
    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If SePuedeGrabar() = False Then Exit Sub

        Dim registro As New Entidades.Emisor
        Dim NEmisor As New Negocio.N_Emisor

        With registro
            ' Int turns the id string kept in Tag back into a number, e.g. a Tag of "3" saves
            ' Id_RegimenFiscal = 3; SePuedeGrabar has already rejected an empty Tag.
            .Id_RegimenFiscal = Int(txtId_RegimenFiscal.Tag)
            .Archivo_CER = txtArchivo_CER.Text
            .Archivo_KEY = txtArchivo_KEY.Text
            .Clave_Privada = txtClavePrivada.Text
            .CP = txtCP.Text
            .DomicilioFiscal = txtDomicilioFiscal.Text
            .Email = txtEmail.Text
            .Leyenda_Comercial = txtLeyenda_Comercial.Text
            .Nombre = txtNombre.Text
            .Nombre_Comercial = txtNombre_Comercial.Text
            .Pais = txtPais.Text
            .Path_Comprobantes_Timbrados = txtPath_Comprobantes_Timbrados.Text
            .RFC = txtRFC.Text
            .Telefonos = txtTelefonos.Text
            .Logo = txtLogo.Text
            .FacAtrAdquierente = txtFacAtrAdquierente.Text
            .Id_Periodicidad = Int(txtId_Periodicidad.Tag)

        End With

        ' On success the form returns to read-only and is reloaded from storage; on failure it
        ' stays in edit mode so the typed values are kept for another try.
        If NEmisor.Grabar(registro) Then
            MsgBox("Datos actualizados", MsgBoxStyle.Information, "Actualización de datos.")
            HabilitarPantalla(False)
            MostrarDatos()
        Else
            MsgBox("Hubo un error al actualizar la base de datos", MsgBoxStyle.Critical, "Actualización de datos.")
        End If

    End Sub

    ''' <summary>
    ''' Brings frmSetUp to the front and then releases this form.
    ''' </summary>
    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmSetUp.Select()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Hands this form and the regime list to frmBuscador, shows it modally, then reads the shared
    ''' gId_Seleccionado; a value above zero loads that regime, anything else clears both Tag and
    ''' Text so that saving is blocked until a regime is chosen.
    ''' </summary>
    Private Sub btSelRegimenFiscal_Click(sender As Object, e As EventArgs) Handles btSelRegimenFiscal.Click
        Dim NRegimenFiscal As New Negocio.N_RegimenFiscal
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = NRegimenFiscal.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            MostrarRegimenFiscal(gId_Seleccionado)
        Else
            txtId_RegimenFiscal.Tag = ""
            txtId_RegimenFiscal.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Stores the id in Tag as a string and shows the code and name joined by " - ", e.g. Codigo
    ''' 601 gives "601 - " followed by the Regimen text.
    ''' </summary>
    Private Sub MostrarRegimenFiscal(ByVal Id As Integer)
        Dim NRegimenFiscal As New Negocio.N_RegimenFiscal
        Dim registro As Entidades.Regimen_Fiscal
        registro = NRegimenFiscal.Cargar(Id)
        txtId_RegimenFiscal.Tag = Id.ToString
        txtId_RegimenFiscal.Text = registro.Codigo + " - " + registro.Regimen
    End Sub

    Private Sub btSelPathXMLs_Click(sender As Object, e As EventArgs) Handles btSelPathXMLs.Click
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then

            ' A folder path longer than 250 characters is refused and the current folder is left
            ' unchanged.
            If FolderBrowserDialog1.SelectedPath.Length > 250 Then
                MsgBox("Ubique la carpeta contenedora en un path mas cercano a su directorio raíz.", MsgBoxStyle.Information, "Validación de Datos")
                Exit Sub
            End If
            txtPath_Comprobantes_Timbrados.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btSelArchivoCER_Click(sender As Object, e As EventArgs) Handles btSelArchivoCER.Click
        ' In DEMO mode the certificate file cannot be changed, so the dialog is never opened.
        If gConfig.Modo = "DEMO" Then
            MsgBox("Debe registrar una licencia de usuario válida para poder cambiar sus CSDs.", MsgBoxStyle.Information, "Licencia de Usuario.")
            Exit Sub
        End If
        Dim xRuta As String
        Using OFD As New OpenFileDialog
            OFD.Filter = "Archivos de Certificado de Sello Digital (*.cer)|*.cer"
            OFD.Multiselect = False
            ' With CheckFileExists off, a typed name that does not exist is accepted. A cancelled
            ' dialog leaves FileName empty, which passes the length check and then fails the empty
            ' check, so the field keeps its current value.
            OFD.CheckFileExists = False
            OFD.Title = "Selección de archivo CER"
            OFD.ShowDialog()

            If OFD.FileName.Length > 250 Then
                MsgBox("Ubique su CSD en una carpeta mas cercana al directorio raíz de su equipo.", MsgBoxStyle.Information, "Validación de Datos")
                Exit Sub
            End If


            If OFD.FileName <> "" Then
                xRuta = OFD.FileName
                txtArchivo_CER.Text = xRuta
            End If
        End Using
    End Sub

    Private Sub btSelArchivoKEY_Click(sender As Object, e As EventArgs) Handles btSelArchivoKEY.Click
        ' Mirrors the certificate picker: blocked in DEMO mode, paths over 250 characters refused,
        ' and a cancelled dialog leaves the field as it was.
        If gConfig.Modo = "DEMO" Then
            MsgBox("Debe registrar una licencia de usuario válida para poder cambiar sus CSDs.", MsgBoxStyle.Information, "Licencia de Usuario.")
            Exit Sub
        End If

        Dim xRuta As String
        Using OFD As New OpenFileDialog
            OFD.Filter = "Archivos de Certificado de Sello Digital (*.key)|*.key"
            OFD.Multiselect = False
            OFD.CheckFileExists = False
            OFD.Title = "Selección de archivo KEY"
            OFD.ShowDialog()

            If OFD.FileName.Length > 250 Then
                MsgBox("Ubique los archivos de su CSD en una carpeta mas cercana al direcotio raíz", MsgBoxStyle.Information, "Validación de Datos")
                Exit Sub
            End If

            If OFD.FileName <> "" Then
                xRuta = OFD.FileName
                txtArchivo_KEY.Text = xRuta
            End If
        End Using
    End Sub

    Private Sub btSelLogo_Click(sender As Object, e As EventArgs) Handles btSelLogo.Click
        Dim xRuta As String
        Using OFD As New OpenFileDialog
            OFD.Filter = "Archivos de imágen(*.jpg)|*.jpg|All Files (*.*)|*.*"
            OFD.Multiselect = False
            OFD.CheckFileExists = False
            OFD.Title = "Seleccione su logotipo"
            OFD.ShowDialog()
            ' Paths over 250 characters are refused before any attempt is made to load the image.
            If OFD.FileName.Length > 250 Then
                MsgBox("No se puede obtener la imagen desde la carpeta seleccionada. Mueva el archivo a una carpeta mas cercana a la raíz y vuelva a intentarlo", MsgBoxStyle.Information, "Validación de Datos.")
                Exit Sub
            End If

            If OFD.FileName <> "" Then
                xRuta = OFD.FileName
                ' The path is written only once the image loads; the old image is released.
                Try
                    Dim Logo As Image = Image.FromFile(xRuta)
                    If PicLogo.Image IsNot Nothing Then PicLogo.Image.Dispose()
                    PicLogo.Image = Logo
                    txtLogo.Text = xRuta
                Catch ex As Exception
                    ' The previous image and path stay in place when the chosen file cannot be
                    ' loaded as an image.
                    MsgBox("No se pudo leer la imagen " & xRuta, MsgBoxStyle.Critical, "Error al leer logotipo.")
                End Try
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Shows the certificate's expiration date as the string the certificate class returns; a
    ''' missing file and a file that cannot be read as a certificate give the same error message.
    ''' </summary>
    Private Sub btvencimientoCER_Click(sender As Object, e As EventArgs) Handles btvencimientoCER.Click
        Dim archivoCER As String = txtArchivo_CER.Text

        If System.IO.File.Exists(archivoCER) = True Then
            Try
                ' The file is read as an X.509 certificate. A file that is not a certificate
                ' throws, and the read error is shown.
                Dim certificadoEmisor As System.Security.Cryptography.X509Certificates.X509Certificate = System.Security.Cryptography.X509Certificates.X509Certificate.CreateFromCertFile(archivoCER)

                Dim fechaVencimiento As String = certificadoEmisor.GetExpirationDateString()


                MsgBox("La fecha de vecimiento del CSD es " & fechaVencimiento, MsgBoxStyle.OkCancel + vbInformation, "Fecha de Vencimiento de tu CSD.")
            Catch ex As Exception
                MsgBox("Erro al leer el archivo " & archivoCER, MsgBoxStyle.Critical, "Error al leer CSD.")
            End Try
        Else
            MsgBox("Erro al leer el archivo " & archivoCER, MsgBoxStyle.Critical, "Error al leer CSD.")
        End If
    End Sub

    ''' <summary>
    ''' Unmasks the private-key password while the box is checked; the empty string converts to the
    ''' null character, which turns masking off, and "*" masks it again.
    ''' </summary>
    Private Sub chkMostrar_CheckedChanged(sender As Object, e As EventArgs) Handles chkMostrar.CheckedChanged
        If chkMostrar.Checked Then
            txtClavePrivada.PasswordChar = ""
        Else
            txtClavePrivada.PasswordChar = "*"
        End If
        txtClavePrivada.Refresh()
    End Sub

    ''' <summary>
    ''' Works like the regime selector: frmBuscador lists the periodicities, a returned id above
    ''' zero loads that entry, and anything else clears Tag and Text so that SePuedeGrabar rejects
    ''' the save.
    ''' </summary>
    Private Sub btSelPeriodicidad_Click(sender As Object, e As EventArgs) Handles btSelPeriodicidad.Click
        Dim NPeriodicidad As New Negocio.N_Periodicidad
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = NPeriodicidad.Listar
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            MostrarPeriodicidad(gId_Seleccionado)
        Else
            txtId_Periodicidad.Tag = ""
            txtId_Periodicidad.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Keeps the id as a string in Tag for validation and saving, and shows the periodicity and its
    ''' description separated by a space.
    ''' </summary>
    Private Sub MostrarPeriodicidad(xId_Periodicidad As Integer)
        Dim NPeriodicidad As New Negocio.N_Periodicidad

        Dim registro As Entidades.Periodicidad
        registro = NPeriodicidad.Cargar(xId_Periodicidad)
        txtId_Periodicidad.Tag = xId_Periodicidad.ToString
        txtId_Periodicidad.Text = registro.Periodicidad + " " + registro.Descripcion
    End Sub

    ''' <summary>
    ''' Starts locked so that nothing can be edited until Editar is pressed, then fills the fields
    ''' from storage.
    ''' </summary>
    Private Sub frmCRUD_Emisor_Load(sender As Object, e As EventArgs) Handles Me.Load
        HabilitarPantalla(False)
        MostrarDatos()
    End Sub

    ''' <summary>
    ''' An empty certificate path exits silently, while a path to a missing file shows a message;
    ''' otherwise the certificate's detailed text (subject, issuer, dates and the other fields of
    ''' the verbose form) is shown as is.
    ''' </summary>
    Private Sub btVerMetadatos_Click(sender As Object, e As EventArgs) Handles btVerMetadatos.Click
        If Trim(txtArchivo_CER.Text) = "" Then
            Exit Sub
        End If

        If Not System.IO.File.Exists(txtArchivo_CER.Text) Then
            MsgBox("Error al leer el archivo " & txtArchivo_CER.Text, MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If

        Dim archivoCer As String = txtArchivo_CER.Text
        Dim xMetaDatos As String

        Using x509 As New System.Security.Cryptography.X509Certificates.X509Certificate(archivoCer)
            xMetaDatos = x509.ToString(True)
            MsgBox(xMetaDatos)
        End Using
    End Sub

    ''' <summary>
    ''' The wait cursor covers the call to the stamping engine, and the text it returns for the
    ''' stamp balance is shown exactly as received.
    ''' </summary>
    Private Sub btTimbresDisponibles_Click(sender As Object, e As EventArgs) Handles btTimbresDisponibles.Click
        Dim engine As New Negocio.DLL_Integradora

        Dim retorno As String

        Me.Cursor = Cursors.WaitCursor

        retorno = engine.ConsultarSaldoTimbres

        Me.Cursor = Me.DefaultCursor

        MsgBox(retorno, MsgBoxStyle.Information, "Timbres disponibles.")

    End Sub

    ''' <summary>
    ''' Shows the version text reported by the stamping engine.
    ''' </summary>
    Private Sub btVerDLL_Click(sender As Object, e As EventArgs) Handles btVerDLL.Click
        Dim engine As New Negocio.DLL_Integradora
        Dim versionDLL As String

        versionDLL = engine.VersionEngineDeTimbrado

        MsgBox(versionDLL)
    End Sub

    ''' <summary>
    ''' Asks the engine to open the key file with the typed password; only the exact reply
    ''' "correcta" counts as success, and any other returned text is reported as a wrong password.
    ''' </summary>
    Private Sub btVerificarClavePrivada_Click(sender As Object, e As EventArgs) Handles btVerificarClavePrivada.Click
        Dim engine As New Negocio.DLL_Integradora

        Dim resultado As String

        Me.Cursor = Cursors.WaitCursor

        resultado = engine.ProbarClavePrivada(txtArchivo_KEY.Text, txtClavePrivada.Text)

        Me.Cursor = Me.DefaultCursor

        If resultado = "correcta" Then
            MsgBox("La clave privada es correcta", MsgBoxStyle.Information, "Verificación de Clave privadada de CSD.")
        Else
            MsgBox("ERROR. CLAVE PRIVADA INCORRECTA", MsgBoxStyle.Critical, "Verificación de Clave privadada de CSD.")
        End If
    End Sub

    ''' <summary>
    ''' Has no body; the RFC is checked only in SePuedeGrabar.
    ''' </summary>
    Private Sub txtRFC_TextChanged(sender As Object, e As EventArgs) Handles txtRFC.TextChanged

    End Sub

    ''' <summary>
    ''' Reloads the stored record after the activation dialog closes so that the form shows the data
    ''' as it now stands.
    ''' </summary>
    Private Sub btActivarLicencia_Click(sender As Object, e As EventArgs) Handles btActivarLicencia.Click
        frmActivacion.ShowDialog()
        MostrarDatos()
    End Sub

    ''' <summary>
    ''' Clears only the screen; the empty logo path reaches storage only if Aceptar is pressed
    ''' afterwards.
    ''' </summary>
    Private Sub btQuitarIcono_Click(sender As Object, e As EventArgs) Handles btQuitarIcono.Click
        txtLogo.Text = ""
        PicLogo.Image = Nothing
    End Sub
End Class
