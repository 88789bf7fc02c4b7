<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCRUD_Emisor
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCRUD_Emisor))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRFC = New System.Windows.Forms.TextBox()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDomicilioFiscal = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCP = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPais = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTelefonos = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btvencimientoCER = New System.Windows.Forms.Button()
        Me.btSelArchivoKEY = New System.Windows.Forms.Button()
        Me.btSelArchivoCER = New System.Windows.Forms.Button()
        Me.txtClavePrivada = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtArchivo_KEY = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtArchivo_CER = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtId_RegimenFiscal = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.btCancelar = New System.Windows.Forms.Button()
        Me.btAceptar = New System.Windows.Forms.Button()
        Me.btEditar = New System.Windows.Forms.Button()
        Me.btSelRegimenFiscal = New System.Windows.Forms.Button()
        Me.txtLeyenda_Comercial = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtNombre_Comercial = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btSelPathXMLs = New System.Windows.Forms.Button()
        Me.txtPath_Comprobantes_Timbrados = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.btSelLogo = New System.Windows.Forms.Button()
        Me.txtLogo = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.txtFacAtrAdquierente = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btSelPeriodicidad = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtId_Periodicidad = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btVerDLL = New System.Windows.Forms.Button()
        Me.btTimbresDisponibles = New System.Windows.Forms.Button()
        Me.btVerMetadatos = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btVerificarClavePrivada = New System.Windows.Forms.Button()
        Me.chkMostrar = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btActivarLicencia = New System.Windows.Forms.Button()
        Me.btQuitarIcono = New System.Windows.Forms.Button()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(142, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "RFC"
        '
        'txtRFC
        '
        Me.txtRFC.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRFC.Location = New System.Drawing.Point(182, 27)
        Me.txtRFC.MaxLength = 13
        Me.txtRFC.Name = "txtRFC"
        Me.txtRFC.Size = New System.Drawing.Size(111, 20)
        Me.txtRFC.TabIndex = 1
        '
        'txtNombre
        '
        Me.txtNombre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNombre.Location = New System.Drawing.Point(182, 50)
        Me.txtNombre.MaxLength = 250
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(442, 20)
        Me.txtNombre.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(33, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nombre o Razón Social"
        '
        'txtDomicilioFiscal
        '
        Me.txtDomicilioFiscal.Location = New System.Drawing.Point(182, 96)
        Me.txtDomicilioFiscal.MaxLength = 250
        Me.txtDomicilioFiscal.Name = "txtDomicilioFiscal"
        Me.txtDomicilioFiscal.Size = New System.Drawing.Size(442, 20)
        Me.txtDomicilioFiscal.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(78, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Domicilio Fiscal"
        '
        'txtCP
        '
        Me.txtCP.Location = New System.Drawing.Point(182, 119)
        Me.txtCP.MaxLength = 50
        Me.txtCP.Name = "txtCP"
        Me.txtCP.Size = New System.Drawing.Size(111, 20)
        Me.txtCP.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(86, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "CP de emisión"
        '
        'txtPais
        '
        Me.txtPais.Location = New System.Drawing.Point(513, 119)
        Me.txtPais.MaxLength = 50
        Me.txtPais.Name = "txtPais"
        Me.txtPais.Size = New System.Drawing.Size(111, 20)
        Me.txtPais.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(474, 122)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "País"
        '
        'txtTelefonos
        '
        Me.txtTelefonos.Location = New System.Drawing.Point(182, 142)
        Me.txtTelefonos.MaxLength = 250
        Me.txtTelefonos.Name = "txtTelefonos"
        Me.txtTelefonos.Size = New System.Drawing.Size(442, 20)
        Me.txtTelefonos.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(116, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Teléfonos"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(182, 165)
        Me.txtEmail.MaxLength = 250
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(442, 20)
        Me.txtEmail.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(138, 168)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Email"
        '
        'btvencimientoCER
        '
        Me.btvencimientoCER.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btvencimientoCER.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btvencimientoCER.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btvencimientoCER.Location = New System.Drawing.Point(500, 47)
        Me.btvencimientoCER.Name = "btvencimientoCER"
        Me.btvencimientoCER.Size = New System.Drawing.Size(124, 23)
        Me.btvencimientoCER.TabIndex = 47
        Me.btvencimientoCER.Text = "Vencimiento del CSD"
        Me.btvencimientoCER.UseVisualStyleBackColor = True
        '
        'btSelArchivoKEY
        '
        Me.btSelArchivoKEY.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelArchivoKEY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelArchivoKEY.Image = CType(resources.GetObject("btSelArchivoKEY.Image"), System.Drawing.Image)
        Me.btSelArchivoKEY.Location = New System.Drawing.Point(91, 76)
        Me.btSelArchivoKEY.Name = "btSelArchivoKEY"
        Me.btSelArchivoKEY.Size = New System.Drawing.Size(25, 20)
        Me.btSelArchivoKEY.TabIndex = 46
        Me.btSelArchivoKEY.Tag = "NO"
        Me.btSelArchivoKEY.UseVisualStyleBackColor = True
        '
        'btSelArchivoCER
        '
        Me.btSelArchivoCER.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelArchivoCER.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelArchivoCER.Image = CType(resources.GetObject("btSelArchivoCER.Image"), System.Drawing.Image)
        Me.btSelArchivoCER.Location = New System.Drawing.Point(91, 50)
        Me.btSelArchivoCER.Name = "btSelArchivoCER"
        Me.btSelArchivoCER.Size = New System.Drawing.Size(25, 20)
        Me.btSelArchivoCER.TabIndex = 45
        Me.btSelArchivoCER.Tag = "NO"
        Me.btSelArchivoCER.UseVisualStyleBackColor = True
        '
        'txtClavePrivada
        '
        Me.txtClavePrivada.Location = New System.Drawing.Point(91, 102)
        Me.txtClavePrivada.MaxLength = 250
        Me.txtClavePrivada.Name = "txtClavePrivada"
        Me.txtClavePrivada.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtClavePrivada.Size = New System.Drawing.Size(403, 20)
        Me.txtClavePrivada.TabIndex = 17
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 108)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Clave Privada"
        '
        'txtArchivo_KEY
        '
        Me.txtArchivo_KEY.BackColor = System.Drawing.Color.Cornsilk
        Me.txtArchivo_KEY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArchivo_KEY.Location = New System.Drawing.Point(116, 76)
        Me.txtArchivo_KEY.Name = "txtArchivo_KEY"
        Me.txtArchivo_KEY.ReadOnly = True
        Me.txtArchivo_KEY.Size = New System.Drawing.Size(378, 20)
        Me.txtArchivo_KEY.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(18, 79)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Archivo KEY"
        '
        'txtArchivo_CER
        '
        Me.txtArchivo_CER.BackColor = System.Drawing.Color.Cornsilk
        Me.txtArchivo_CER.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArchivo_CER.Location = New System.Drawing.Point(116, 50)
        Me.txtArchivo_CER.Name = "txtArchivo_CER"
        Me.txtArchivo_CER.ReadOnly = True
        Me.txtArchivo_CER.Size = New System.Drawing.Size(378, 20)
        Me.txtArchivo_CER.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(17, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Archivo CER"
        '
        'txtId_RegimenFiscal
        '
        Me.txtId_RegimenFiscal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtId_RegimenFiscal.Location = New System.Drawing.Point(207, 73)
        Me.txtId_RegimenFiscal.Name = "txtId_RegimenFiscal"
        Me.txtId_RegimenFiscal.ReadOnly = True
        Me.txtId_RegimenFiscal.Size = New System.Drawing.Size(417, 20)
        Me.txtId_RegimenFiscal.TabIndex = 16
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(77, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(93, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Régimen Fiscal"
        '
        'btSalir
        '
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(593, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 43
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'btCancelar
        '
        Me.btCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancelar.Image = CType(resources.GetObject("btCancelar.Image"), System.Drawing.Image)
        Me.btCancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btCancelar.Location = New System.Drawing.Point(530, 12)
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Size = New System.Drawing.Size(60, 42)
        Me.btCancelar.TabIndex = 42
        Me.btCancelar.Tag = "NO"
        Me.btCancelar.Text = "Cancelar"
        Me.btCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btCancelar.UseVisualStyleBackColor = True
        '
        'btAceptar
        '
        Me.btAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAceptar.Image = CType(resources.GetObject("btAceptar.Image"), System.Drawing.Image)
        Me.btAceptar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btAceptar.Location = New System.Drawing.Point(466, 12)
        Me.btAceptar.Name = "btAceptar"
        Me.btAceptar.Size = New System.Drawing.Size(60, 42)
        Me.btAceptar.TabIndex = 41
        Me.btAceptar.Tag = "NO"
        Me.btAceptar.Text = "Aceptar"
        Me.btAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAceptar.UseVisualStyleBackColor = True
        '
        'btEditar
        '
        Me.btEditar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btEditar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEditar.Image = CType(resources.GetObject("btEditar.Image"), System.Drawing.Image)
        Me.btEditar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btEditar.Location = New System.Drawing.Point(19, 12)
        Me.btEditar.Name = "btEditar"
        Me.btEditar.Size = New System.Drawing.Size(60, 42)
        Me.btEditar.TabIndex = 40
        Me.btEditar.Tag = "NO"
        Me.btEditar.Text = "Editar"
        Me.btEditar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btEditar.UseVisualStyleBackColor = True
        '
        'btSelRegimenFiscal
        '
        Me.btSelRegimenFiscal.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelRegimenFiscal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelRegimenFiscal.Image = CType(resources.GetObject("btSelRegimenFiscal.Image"), System.Drawing.Image)
        Me.btSelRegimenFiscal.Location = New System.Drawing.Point(182, 73)
        Me.btSelRegimenFiscal.Name = "btSelRegimenFiscal"
        Me.btSelRegimenFiscal.Size = New System.Drawing.Size(25, 20)
        Me.btSelRegimenFiscal.TabIndex = 44
        Me.btSelRegimenFiscal.Tag = "NO"
        Me.btSelRegimenFiscal.UseVisualStyleBackColor = True
        '
        'txtLeyenda_Comercial
        '
        Me.txtLeyenda_Comercial.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeyenda_Comercial.Location = New System.Drawing.Point(12, 102)
        Me.txtLeyenda_Comercial.Name = "txtLeyenda_Comercial"
        Me.txtLeyenda_Comercial.Size = New System.Drawing.Size(450, 22)
        Me.txtLeyenda_Comercial.TabIndex = 19
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(9, 86)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Slogan:"
        '
        'txtNombre_Comercial
        '
        Me.txtNombre_Comercial.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNombre_Comercial.Location = New System.Drawing.Point(12, 35)
        Me.txtNombre_Comercial.Name = "txtNombre_Comercial"
        Me.txtNombre_Comercial.Size = New System.Drawing.Size(450, 22)
        Me.txtNombre_Comercial.TabIndex = 17
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Nombre Comercial:"
        '
        'btSelPathXMLs
        '
        Me.btSelPathXMLs.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelPathXMLs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelPathXMLs.Image = CType(resources.GetObject("btSelPathXMLs.Image"), System.Drawing.Image)
        Me.btSelPathXMLs.Location = New System.Drawing.Point(91, 163)
        Me.btSelPathXMLs.Name = "btSelPathXMLs"
        Me.btSelPathXMLs.Size = New System.Drawing.Size(25, 20)
        Me.btSelPathXMLs.TabIndex = 50
        Me.btSelPathXMLs.Tag = "NO"
        Me.btSelPathXMLs.UseVisualStyleBackColor = True
        '
        'txtPath_Comprobantes_Timbrados
        '
        Me.txtPath_Comprobantes_Timbrados.BackColor = System.Drawing.Color.Cornsilk
        Me.txtPath_Comprobantes_Timbrados.Location = New System.Drawing.Point(116, 163)
        Me.txtPath_Comprobantes_Timbrados.Name = "txtPath_Comprobantes_Timbrados"
        Me.txtPath_Comprobantes_Timbrados.ReadOnly = True
        Me.txtPath_Comprobantes_Timbrados.Size = New System.Drawing.Size(508, 20)
        Me.txtPath_Comprobantes_Timbrados.TabIndex = 49
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(9, 138)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(148, 13)
        Me.Label14.TabIndex = 48
        Me.Label14.Text = "Carpeta de XMLs y PDFs"
        '
        'btSelLogo
        '
        Me.btSelLogo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelLogo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelLogo.Image = CType(resources.GetObject("btSelLogo.Image"), System.Drawing.Image)
        Me.btSelLogo.Location = New System.Drawing.Point(166, 194)
        Me.btSelLogo.Name = "btSelLogo"
        Me.btSelLogo.Size = New System.Drawing.Size(25, 20)
        Me.btSelLogo.TabIndex = 53
        Me.btSelLogo.Tag = "NO"
        Me.btSelLogo.UseVisualStyleBackColor = True
        '
        'txtLogo
        '
        Me.txtLogo.BackColor = System.Drawing.Color.Cornsilk
        Me.txtLogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLogo.Location = New System.Drawing.Point(191, 194)
        Me.txtLogo.MaxLength = 250
        Me.txtLogo.Name = "txtLogo"
        Me.txtLogo.ReadOnly = True
        Me.txtLogo.Size = New System.Drawing.Size(391, 20)
        Me.txtLogo.TabIndex = 52
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(9, 198)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(151, 13)
        Me.Label15.TabIndex = 51
        Me.Label15.Text = "Imágen Logo (en formato JPG)"
        '
        'PicLogo
        '
        Me.PicLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicLogo.Location = New System.Drawing.Point(482, 35)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(132, 132)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 54
        Me.PicLogo.TabStop = False
        '
        'txtFacAtrAdquierente
        '
        Me.txtFacAtrAdquierente.Location = New System.Drawing.Point(513, 27)
        Me.txtFacAtrAdquierente.MaxLength = 250
        Me.txtFacAtrAdquierente.Name = "txtFacAtrAdquierente"
        Me.txtFacAtrAdquierente.Size = New System.Drawing.Size(111, 20)
        Me.txtFacAtrAdquierente.TabIndex = 56
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(396, 30)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(107, 13)
        Me.Label16.TabIndex = 55
        Me.Label16.Text = "Fac. Atr. Adquierente"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(19, 74)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(638, 262)
        Me.TabControl1.TabIndex = 57
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.btSelPeriodicidad)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.txtId_Periodicidad)
        Me.TabPage1.Controls.Add(Me.txtRFC)
        Me.TabPage1.Controls.Add(Me.txtFacAtrAdquierente)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtNombre)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtDomicilioFiscal)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtCP)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtPais)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.btSelRegimenFiscal)
        Me.TabPage1.Controls.Add(Me.txtTelefonos)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtEmail)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.txtId_RegimenFiscal)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(630, 236)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Datos Personales y Fiscales"
        '
        'btSelPeriodicidad
        '
        Me.btSelPeriodicidad.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelPeriodicidad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelPeriodicidad.Image = CType(resources.GetObject("btSelPeriodicidad.Image"), System.Drawing.Image)
        Me.btSelPeriodicidad.Location = New System.Drawing.Point(182, 188)
        Me.btSelPeriodicidad.Name = "btSelPeriodicidad"
        Me.btSelPeriodicidad.Size = New System.Drawing.Size(25, 20)
        Me.btSelPeriodicidad.TabIndex = 59
        Me.btSelPeriodicidad.Tag = "NO"
        Me.btSelPeriodicidad.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 191)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(164, 13)
        Me.Label17.TabIndex = 57
        Me.Label17.Text = "Periodicidad Factura Global"
        '
        'txtId_Periodicidad
        '
        Me.txtId_Periodicidad.BackColor = System.Drawing.Color.Cornsilk
        Me.txtId_Periodicidad.Location = New System.Drawing.Point(207, 188)
        Me.txtId_Periodicidad.Name = "txtId_Periodicidad"
        Me.txtId_Periodicidad.ReadOnly = True
        Me.txtId_Periodicidad.Size = New System.Drawing.Size(417, 20)
        Me.txtId_Periodicidad.TabIndex = 58
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.btVerDLL)
        Me.TabPage2.Controls.Add(Me.btTimbresDisponibles)
        Me.TabPage2.Controls.Add(Me.btVerMetadatos)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.btVerificarClavePrivada)
        Me.TabPage2.Controls.Add(Me.btvencimientoCER)
        Me.TabPage2.Controls.Add(Me.chkMostrar)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.btSelArchivoKEY)
        Me.TabPage2.Controls.Add(Me.txtPath_Comprobantes_Timbrados)
        Me.TabPage2.Controls.Add(Me.btSelArchivoCER)
        Me.TabPage2.Controls.Add(Me.btSelPathXMLs)
        Me.TabPage2.Controls.Add(Me.txtClavePrivada)
        Me.TabPage2.Controls.Add(Me.txtArchivo_CER)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.txtArchivo_KEY)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(630, 236)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Datos de Timbrado"
        '
        'btVerDLL
        '
        Me.btVerDLL.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btVerDLL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btVerDLL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btVerDLL.Location = New System.Drawing.Point(326, 207)
        Me.btVerDLL.Name = "btVerDLL"
        Me.btVerDLL.Size = New System.Drawing.Size(136, 23)
        Me.btVerDLL.TabIndex = 57
        Me.btVerDLL.Text = "Ver. Engine de Timbrado"
        Me.btVerDLL.UseVisualStyleBackColor = True
        '
        'btTimbresDisponibles
        '
        Me.btTimbresDisponibles.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btTimbresDisponibles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTimbresDisponibles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btTimbresDisponibles.Location = New System.Drawing.Point(166, 207)
        Me.btTimbresDisponibles.Name = "btTimbresDisponibles"
        Me.btTimbresDisponibles.Size = New System.Drawing.Size(124, 23)
        Me.btTimbresDisponibles.TabIndex = 56
        Me.btTimbresDisponibles.Text = "Timbres Disponibles"
        Me.btTimbresDisponibles.UseVisualStyleBackColor = True
        '
        'btVerMetadatos
        '
        Me.btVerMetadatos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btVerMetadatos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btVerMetadatos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btVerMetadatos.Location = New System.Drawing.Point(6, 207)
        Me.btVerMetadatos.Name = "btVerMetadatos"
        Me.btVerMetadatos.Size = New System.Drawing.Size(124, 23)
        Me.btVerMetadatos.TabIndex = 55
        Me.btVerMetadatos.Text = "Metadatos del CSD"
        Me.btVerMetadatos.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(41, 166)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 13)
        Me.Label19.TabIndex = 54
        Me.Label19.Text = "Carpeta"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(9, 25)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(183, 13)
        Me.Label18.TabIndex = 53
        Me.Label18.Text = "Certificados de Sellos Digitales"
        '
        'btVerificarClavePrivada
        '
        Me.btVerificarClavePrivada.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btVerificarClavePrivada.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btVerificarClavePrivada.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btVerificarClavePrivada.Location = New System.Drawing.Point(498, 207)
        Me.btVerificarClavePrivada.Name = "btVerificarClavePrivada"
        Me.btVerificarClavePrivada.Size = New System.Drawing.Size(124, 23)
        Me.btVerificarClavePrivada.TabIndex = 52
        Me.btVerificarClavePrivada.Text = "Verificar Clave Privada"
        Me.btVerificarClavePrivada.UseVisualStyleBackColor = True
        '
        'chkMostrar
        '
        Me.chkMostrar.AutoSize = True
        Me.chkMostrar.Location = New System.Drawing.Point(500, 103)
        Me.chkMostrar.Name = "chkMostrar"
        Me.chkMostrar.Size = New System.Drawing.Size(61, 17)
        Me.chkMostrar.TabIndex = 51
        Me.chkMostrar.Text = "Mostrar"
        Me.chkMostrar.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.btQuitarIcono)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.txtLeyenda_Comercial)
        Me.TabPage3.Controls.Add(Me.PicLogo)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.txtNombre_Comercial)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.btSelLogo)
        Me.TabPage3.Controls.Add(Me.txtLogo)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(630, 236)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Formato Facturas"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(479, 19)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 13)
        Me.Label20.TabIndex = 55
        Me.Label20.Text = "Logotipo"
        '
        'btActivarLicencia
        '
        Me.btActivarLicencia.FlatAppearance.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Me.btActivarLicencia.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btActivarLicencia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btActivarLicencia.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btActivarLicencia.Image = CType(resources.GetObject("btActivarLicencia.Image"), System.Drawing.Image)
        Me.btActivarLicencia.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btActivarLicencia.Location = New System.Drawing.Point(93, 12)
        Me.btActivarLicencia.Margin = New System.Windows.Forms.Padding(0)
        Me.btActivarLicencia.Name = "btActivarLicencia"
        Me.btActivarLicencia.Size = New System.Drawing.Size(137, 42)
        Me.btActivarLicencia.TabIndex = 58
        Me.btActivarLicencia.Text = "Licencia ElvaLin®"
        Me.btActivarLicencia.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btActivarLicencia.UseVisualStyleBackColor = True
        '
        'btQuitarIcono
        '
        Me.btQuitarIcono.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btQuitarIcono.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btQuitarIcono.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQuitarIcono.Image = CType(resources.GetObject("btQuitarIcono.Image"), System.Drawing.Image)
        Me.btQuitarIcono.Location = New System.Drawing.Point(588, 192)
        Me.btQuitarIcono.Name = "btQuitarIcono"
        Me.btQuitarIcono.Size = New System.Drawing.Size(26, 23)
        Me.btQuitarIcono.TabIndex = 57
        Me.btQuitarIcono.UseVisualStyleBackColor = True
        '
        'frmCRUD_Emisor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 348)
        Me.Controls.Add(Me.btActivarLicencia)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.btCancelar)
        Me.Controls.Add(Me.btAceptar)
        Me.Controls.Add(Me.btEditar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCRUD_Emisor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emisor de comprobantes CFDI 4.0"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRFC As System.Windows.Forms.TextBox
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDomicilioFiscal As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCP As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPais As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTelefonos As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtArchivo_KEY As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtArchivo_CER As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtClavePrivada As System.Windows.Forms.TextBox
    Friend WithEvents txtId_RegimenFiscal As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btSalir As System.Windows.Forms.Button
    Friend WithEvents btCancelar As System.Windows.Forms.Button
    Friend WithEvents btAceptar As System.Windows.Forms.Button
    Friend WithEvents btEditar As System.Windows.Forms.Button
    Friend WithEvents btSelArchivoKEY As System.Windows.Forms.Button
    Friend WithEvents btSelArchivoCER As System.Windows.Forms.Button
    Friend WithEvents btSelRegimenFiscal As System.Windows.Forms.Button
    Friend WithEvents txtLeyenda_Comercial As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtNombre_Comercial As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btSelPathXMLs As System.Windows.Forms.Button
    Friend WithEvents txtPath_Comprobantes_Timbrados As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btSelLogo As System.Windows.Forms.Button
    Friend WithEvents txtLogo As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents txtFacAtrAdquierente As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btvencimientoCER As System.Windows.Forms.Button
    Friend WithEvents chkMostrar As System.Windows.Forms.CheckBox
    Friend WithEvents btSelPeriodicidad As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtId_Periodicidad As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btVerificarClavePrivada As System.Windows.Forms.Button
    Friend WithEvents btActivarLicencia As System.Windows.Forms.Button
    Friend WithEvents btVerMetadatos As System.Windows.Forms.Button
    Friend WithEvents btTimbresDisponibles As System.Windows.Forms.Button
    Friend WithEvents btVerDLL As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btQuitarIcono As System.Windows.Forms.Button
End Class
