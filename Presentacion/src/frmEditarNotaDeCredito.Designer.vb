Partial Class frmEditarNotaDeCredito
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditarNotaDeCredito))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtFecha = New System.Windows.Forms.DateTimePicker()
        Me.txtSerie = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFolio = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtId_Factura = New System.Windows.Forms.TextBox()
        Me.txtCliente = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFacturaMetodoDePago = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFacturaFolio = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtFacturaFecha = New System.Windows.Forms.TextBox()
        Me.txtFacturaTotal = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btSelCliente = New System.Windows.Forms.Button()
        Me.btSelFacturaOriginal = New System.Windows.Forms.Button()
        Me.txtFacturaSerie = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtFacturaSaldo = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtFacturaFormaDePago = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFacturaCobrado = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFacturaFechaTimbrado = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btSelFormaDePago = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtFormaPago = New System.Windows.Forms.TextBox()
        Me.btSelMetodoDePago = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtMetodoPago = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_IVA_Exento = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_SubTotalFinal = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_Codigo = New System.Windows.Forms.TextBox()
        Me.txtConceptoSeleccionado_ObjetoImponible = New System.Windows.Forms.TextBox()
        Me.txtConceptoSeleccionado_Cantidad = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_IVA_Retenido = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_PrecioUnitario = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_Concepto = New System.Windows.Forms.TextBox()
        Me.txtConceptoSeleccionado_ISR_Retenido = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_IVA_Trasladado = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_SubTotal1 = New System.Windows.Forms.TextBox()
        Me.btSelConcepto = New System.Windows.Forms.Button()
        Me.txtConceptoSeleccionado_TotalFinal = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.btQuitar_a_Factura = New System.Windows.Forms.Button()
        Me.btAgregar_a_Factura = New System.Windows.Forms.Button()
        Me.GrillaNC = New System.Windows.Forms.DataGridView()
        Me.Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Id_Factura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NoIdentificacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClaveProdServ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClaveUnidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnidadMedida = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Concepto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ObjImponible = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrecioUnitario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cantidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubTotal1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descuento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SubTotalFinal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IVA_Trasladado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IVA_Retenido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ISR_Retenido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalFinal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tasa_IVA_Trasladado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tasa_IVA_Retenido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tasa_ISR_Retenido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Base_IVA_Trasladado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Base_IVA_Retenido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Base_ISR_Retenido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Traslada_IVA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Retiene_IVA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Retiene_ISR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IVA_Exento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtIVA_Retenido = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtISR_Retenido = New System.Windows.Forms.TextBox()
        Me.txtIVA_Trasladado = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtSubTotalFinal = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtSubTotal1 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.btSelUsoCFDI = New System.Windows.Forms.Button()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtUso_Del_CFDI = New System.Windows.Forms.TextBox()
        Me.btSelTipoRelacion = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtTipoRelacion = New System.Windows.Forms.TextBox()
        Me.txtConceptoSeleccionado_Descuento = New System.Windows.Forms.TextBox()
        Me.btDescuento = New System.Windows.Forms.Button()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.btAceptar = New System.Windows.Forms.Button()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtCotizacion = New System.Windows.Forms.TextBox()
        Me.btSelMoneda = New System.Windows.Forms.Button()
        Me.txtMoneda = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.txtDescuento = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.btCancelar = New System.Windows.Forms.Button()
        Me.btImprimir = New System.Windows.Forms.Button()
        Me.btTimbrar = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtUUID = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtCadenaOriginal = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSelloSAT = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNoCertificadoSAT = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtSelloCFD = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtRFCProvCertif = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtFechaTimbrado = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.btCopyFiles = New System.Windows.Forms.Button()
        Me.btEmail = New System.Windows.Forms.Button()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.btSelFolder = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.GrillaNC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(530, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 175
        Me.Label4.Text = "Fecha"
        '
        'dtFecha
        '
        Me.dtFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFecha.Location = New System.Drawing.Point(573, 19)
        Me.dtFecha.Name = "dtFecha"
        Me.dtFecha.Size = New System.Drawing.Size(95, 20)
        Me.dtFecha.TabIndex = 174
        '
        'txtSerie
        '
        Me.txtSerie.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSerie.Location = New System.Drawing.Point(331, 19)
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.ReadOnly = True
        Me.txtSerie.Size = New System.Drawing.Size(102, 20)
        Me.txtSerie.TabIndex = 173
        Me.txtSerie.TabStop = False
        Me.txtSerie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(294, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 172
        Me.Label3.Text = "Serie"
        '
        'txtFolio
        '
        Me.txtFolio.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFolio.Location = New System.Drawing.Point(82, 19)
        Me.txtFolio.Name = "txtFolio"
        Me.txtFolio.ReadOnly = True
        Me.txtFolio.Size = New System.Drawing.Size(103, 20)
        Me.txtFolio.TabIndex = 171
        Me.txtFolio.TabStop = False
        Me.txtFolio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(44, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 170
        Me.Label2.Text = "Forlio"
        '
        'txtId_Factura
        '
        Me.txtId_Factura.BackColor = System.Drawing.Color.Cornsilk
        Me.txtId_Factura.Location = New System.Drawing.Point(611, 69)
        Me.txtId_Factura.Name = "txtId_Factura"
        Me.txtId_Factura.ReadOnly = True
        Me.txtId_Factura.Size = New System.Drawing.Size(302, 20)
        Me.txtId_Factura.TabIndex = 168
        Me.txtId_Factura.TabStop = False
        '
        'txtCliente
        '
        Me.txtCliente.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCliente.Location = New System.Drawing.Point(123, 68)
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.ReadOnly = True
        Me.txtCliente.Size = New System.Drawing.Size(322, 20)
        Me.txtCliente.TabIndex = 165
        Me.txtCliente.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(44, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 164
        Me.Label8.Text = "Cliente"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(483, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 13)
        Me.Label6.TabIndex = 177
        Me.Label6.Text = "Factura Original"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(53, 117)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 183
        Me.Label7.Text = "Fecha"
        '
        'txtFacturaMetodoDePago
        '
        Me.txtFacturaMetodoDePago.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFacturaMetodoDePago.Location = New System.Drawing.Point(586, 113)
        Me.txtFacturaMetodoDePago.Name = "txtFacturaMetodoDePago"
        Me.txtFacturaMetodoDePago.ReadOnly = True
        Me.txtFacturaMetodoDePago.Size = New System.Drawing.Size(93, 20)
        Me.txtFacturaMetodoDePago.TabIndex = 181
        Me.txtFacturaMetodoDePago.TabStop = False
        Me.txtFacturaMetodoDePago.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(308, 94)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 13)
        Me.Label9.TabIndex = 180
        Me.Label9.Text = "Serie"
        '
        'txtFacturaFolio
        '
        Me.txtFacturaFolio.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFacturaFolio.Location = New System.Drawing.Point(98, 91)
        Me.txtFacturaFolio.Name = "txtFacturaFolio"
        Me.txtFacturaFolio.ReadOnly = True
        Me.txtFacturaFolio.Size = New System.Drawing.Size(103, 20)
        Me.txtFacturaFolio.TabIndex = 179
        Me.txtFacturaFolio.TabStop = False
        Me.txtFacturaFolio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(61, 95)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 178
        Me.Label10.Text = "Folio"
        '
        'txtFacturaFecha
        '
        Me.txtFacturaFecha.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFacturaFecha.Location = New System.Drawing.Point(98, 113)
        Me.txtFacturaFecha.Name = "txtFacturaFecha"
        Me.txtFacturaFecha.ReadOnly = True
        Me.txtFacturaFecha.Size = New System.Drawing.Size(103, 20)
        Me.txtFacturaFecha.TabIndex = 184
        Me.txtFacturaFecha.TabStop = False
        Me.txtFacturaFecha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFacturaTotal
        '
        Me.txtFacturaTotal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFacturaTotal.Location = New System.Drawing.Point(808, 91)
        Me.txtFacturaTotal.Name = "txtFacturaTotal"
        Me.txtFacturaTotal.ReadOnly = True
        Me.txtFacturaTotal.Size = New System.Drawing.Size(105, 20)
        Me.txtFacturaTotal.TabIndex = 186
        Me.txtFacturaTotal.TabStop = False
        Me.txtFacturaTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(772, 94)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 185
        Me.Label11.Text = "Total"
        '
        'btSelCliente
        '
        Me.btSelCliente.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelCliente.Image = CType(resources.GetObject("btSelCliente.Image"), System.Drawing.Image)
        Me.btSelCliente.Location = New System.Drawing.Point(98, 68)
        Me.btSelCliente.Name = "btSelCliente"
        Me.btSelCliente.Size = New System.Drawing.Size(25, 20)
        Me.btSelCliente.TabIndex = 0
        Me.btSelCliente.Tag = "NO"
        Me.btSelCliente.UseVisualStyleBackColor = True
        '
        'btSelFacturaOriginal
        '
        Me.btSelFacturaOriginal.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelFacturaOriginal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelFacturaOriginal.Image = CType(resources.GetObject("btSelFacturaOriginal.Image"), System.Drawing.Image)
        Me.btSelFacturaOriginal.Location = New System.Drawing.Point(586, 69)
        Me.btSelFacturaOriginal.Name = "btSelFacturaOriginal"
        Me.btSelFacturaOriginal.Size = New System.Drawing.Size(25, 20)
        Me.btSelFacturaOriginal.TabIndex = 1
        Me.btSelFacturaOriginal.Tag = "NO"
        Me.btSelFacturaOriginal.UseVisualStyleBackColor = True
        '
        'txtFacturaSerie
        '
        Me.txtFacturaSerie.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFacturaSerie.Location = New System.Drawing.Point(343, 91)
        Me.txtFacturaSerie.Name = "txtFacturaSerie"
        Me.txtFacturaSerie.ReadOnly = True
        Me.txtFacturaSerie.Size = New System.Drawing.Size(102, 20)
        Me.txtFacturaSerie.TabIndex = 196
        Me.txtFacturaSerie.TabStop = False
        Me.txtFacturaSerie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(756, 113)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 13)
        Me.Label14.TabIndex = 195
        Me.Label14.Text = "Cobrada"
        '
        'txtFacturaSaldo
        '
        Me.txtFacturaSaldo.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFacturaSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFacturaSaldo.Location = New System.Drawing.Point(808, 135)
        Me.txtFacturaSaldo.Name = "txtFacturaSaldo"
        Me.txtFacturaSaldo.ReadOnly = True
        Me.txtFacturaSaldo.Size = New System.Drawing.Size(105, 20)
        Me.txtFacturaSaldo.TabIndex = 198
        Me.txtFacturaSaldo.TabStop = False
        Me.txtFacturaSaldo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(764, 138)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(39, 13)
        Me.Label15.TabIndex = 197
        Me.Label15.Text = "Saldo"
        '
        'txtFacturaFormaDePago
        '
        Me.txtFacturaFormaDePago.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFacturaFormaDePago.Location = New System.Drawing.Point(343, 113)
        Me.txtFacturaFormaDePago.Name = "txtFacturaFormaDePago"
        Me.txtFacturaFormaDePago.ReadOnly = True
        Me.txtFacturaFormaDePago.Size = New System.Drawing.Size(102, 20)
        Me.txtFacturaFormaDePago.TabIndex = 200
        Me.txtFacturaFormaDePago.TabStop = False
        Me.txtFacturaFormaDePago.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(260, 116)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(79, 13)
        Me.Label16.TabIndex = 199
        Me.Label16.Text = "Forma de Pago"
        '
        'txtFacturaCobrado
        '
        Me.txtFacturaCobrado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFacturaCobrado.Location = New System.Drawing.Point(808, 113)
        Me.txtFacturaCobrado.Name = "txtFacturaCobrado"
        Me.txtFacturaCobrado.ReadOnly = True
        Me.txtFacturaCobrado.Size = New System.Drawing.Size(105, 20)
        Me.txtFacturaCobrado.TabIndex = 202
        Me.txtFacturaCobrado.TabStop = False
        Me.txtFacturaCobrado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(494, 120)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(86, 13)
        Me.Label17.TabIndex = 201
        Me.Label17.Text = "Metodo de Pago"
        '
        'txtFacturaFechaTimbrado
        '
        Me.txtFacturaFechaTimbrado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFacturaFechaTimbrado.Location = New System.Drawing.Point(586, 91)
        Me.txtFacturaFechaTimbrado.Name = "txtFacturaFechaTimbrado"
        Me.txtFacturaFechaTimbrado.ReadOnly = True
        Me.txtFacturaFechaTimbrado.Size = New System.Drawing.Size(93, 20)
        Me.txtFacturaFechaTimbrado.TabIndex = 204
        Me.txtFacturaFechaTimbrado.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(481, 98)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(99, 13)
        Me.Label18.TabIndex = 203
        Me.Label18.Text = "Fecha de Timbrado"
        '
        'btSelFormaDePago
        '
        Me.btSelFormaDePago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelFormaDePago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelFormaDePago.Image = CType(resources.GetObject("btSelFormaDePago.Image"), System.Drawing.Image)
        Me.btSelFormaDePago.Location = New System.Drawing.Point(82, 41)
        Me.btSelFormaDePago.Name = "btSelFormaDePago"
        Me.btSelFormaDePago.Size = New System.Drawing.Size(25, 20)
        Me.btSelFormaDePago.TabIndex = 2
        Me.btSelFormaDePago.Tag = "NO"
        Me.btSelFormaDePago.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(2, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(74, 13)
        Me.Label19.TabIndex = 206
        Me.Label19.Text = "Forma Pago"
        '
        'txtFormaPago
        '
        Me.txtFormaPago.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFormaPago.Location = New System.Drawing.Point(107, 41)
        Me.txtFormaPago.Name = "txtFormaPago"
        Me.txtFormaPago.ReadOnly = True
        Me.txtFormaPago.Size = New System.Drawing.Size(78, 20)
        Me.txtFormaPago.TabIndex = 205
        Me.txtFormaPago.TabStop = False
        '
        'btSelMetodoDePago
        '
        Me.btSelMetodoDePago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelMetodoDePago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelMetodoDePago.Image = CType(resources.GetObject("btSelMetodoDePago.Image"), System.Drawing.Image)
        Me.btSelMetodoDePago.Location = New System.Drawing.Point(332, 41)
        Me.btSelMetodoDePago.Name = "btSelMetodoDePago"
        Me.btSelMetodoDePago.Size = New System.Drawing.Size(25, 20)
        Me.btSelMetodoDePago.TabIndex = 3
        Me.btSelMetodoDePago.Tag = "NO"
        Me.btSelMetodoDePago.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(244, 44)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(82, 13)
        Me.Label20.TabIndex = 209
        Me.Label20.Text = "Método Pago"
        '
        'txtMetodoPago
        '
        Me.txtMetodoPago.BackColor = System.Drawing.Color.Cornsilk
        Me.txtMetodoPago.Location = New System.Drawing.Point(357, 41)
        Me.txtMetodoPago.Name = "txtMetodoPago"
        Me.txtMetodoPago.ReadOnly = True
        Me.txtMetodoPago.Size = New System.Drawing.Size(76, 20)
        Me.txtMetodoPago.TabIndex = 208
        Me.txtMetodoPago.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label22.Location = New System.Drawing.Point(15, 277)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(192, 13)
        Me.Label22.TabIndex = 214
        Me.Label22.Text = "Conceptos de la Nota de Crédito"
        '
        'txtConceptoSeleccionado_IVA_Exento
        '
        Me.txtConceptoSeleccionado_IVA_Exento.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_IVA_Exento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_IVA_Exento.Location = New System.Drawing.Point(592, 293)
        Me.txtConceptoSeleccionado_IVA_Exento.Name = "txtConceptoSeleccionado_IVA_Exento"
        Me.txtConceptoSeleccionado_IVA_Exento.ReadOnly = True
        Me.txtConceptoSeleccionado_IVA_Exento.Size = New System.Drawing.Size(93, 20)
        Me.txtConceptoSeleccionado_IVA_Exento.TabIndex = 248
        Me.txtConceptoSeleccionado_IVA_Exento.TabStop = False
        Me.txtConceptoSeleccionado_IVA_Exento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(525, 296)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(60, 13)
        Me.Label41.TabIndex = 247
        Me.Label41.Text = "IVA Exento"
        '
        'txtConceptoSeleccionado_SubTotalFinal
        '
        Me.txtConceptoSeleccionado_SubTotalFinal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_SubTotalFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_SubTotalFinal.Location = New System.Drawing.Point(592, 359)
        Me.txtConceptoSeleccionado_SubTotalFinal.Name = "txtConceptoSeleccionado_SubTotalFinal"
        Me.txtConceptoSeleccionado_SubTotalFinal.ReadOnly = True
        Me.txtConceptoSeleccionado_SubTotalFinal.Size = New System.Drawing.Size(93, 20)
        Me.txtConceptoSeleccionado_SubTotalFinal.TabIndex = 246
        Me.txtConceptoSeleccionado_SubTotalFinal.TabStop = False
        Me.txtConceptoSeleccionado_SubTotalFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(532, 361)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 13)
        Me.Label28.TabIndex = 245
        Me.Label28.Text = "Sub Total"
        '
        'txtConceptoSeleccionado_Codigo
        '
        Me.txtConceptoSeleccionado_Codigo.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_Codigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_Codigo.Location = New System.Drawing.Point(120, 293)
        Me.txtConceptoSeleccionado_Codigo.Name = "txtConceptoSeleccionado_Codigo"
        Me.txtConceptoSeleccionado_Codigo.ReadOnly = True
        Me.txtConceptoSeleccionado_Codigo.Size = New System.Drawing.Size(73, 20)
        Me.txtConceptoSeleccionado_Codigo.TabIndex = 232
        Me.txtConceptoSeleccionado_Codigo.TabStop = False
        '
        'txtConceptoSeleccionado_ObjetoImponible
        '
        Me.txtConceptoSeleccionado_ObjetoImponible.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_ObjetoImponible.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_ObjetoImponible.Location = New System.Drawing.Point(349, 293)
        Me.txtConceptoSeleccionado_ObjetoImponible.Name = "txtConceptoSeleccionado_ObjetoImponible"
        Me.txtConceptoSeleccionado_ObjetoImponible.ReadOnly = True
        Me.txtConceptoSeleccionado_ObjetoImponible.Size = New System.Drawing.Size(102, 20)
        Me.txtConceptoSeleccionado_ObjetoImponible.TabIndex = 244
        Me.txtConceptoSeleccionado_ObjetoImponible.TabStop = False
        Me.txtConceptoSeleccionado_ObjetoImponible.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConceptoSeleccionado_Cantidad
        '
        Me.txtConceptoSeleccionado_Cantidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_Cantidad.Location = New System.Drawing.Point(349, 337)
        Me.txtConceptoSeleccionado_Cantidad.Name = "txtConceptoSeleccionado_Cantidad"
        Me.txtConceptoSeleccionado_Cantidad.Size = New System.Drawing.Size(102, 20)
        Me.txtConceptoSeleccionado_Cantidad.TabIndex = 9
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(295, 296)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(49, 13)
        Me.Label33.TabIndex = 242
        Me.Label33.Text = "Obj. Imp."
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(294, 340)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(49, 13)
        Me.Label25.TabIndex = 225
        Me.Label25.Text = "Cantidad"
        '
        'txtConceptoSeleccionado_IVA_Retenido
        '
        Me.txtConceptoSeleccionado_IVA_Retenido.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_IVA_Retenido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_IVA_Retenido.Location = New System.Drawing.Point(592, 337)
        Me.txtConceptoSeleccionado_IVA_Retenido.Name = "txtConceptoSeleccionado_IVA_Retenido"
        Me.txtConceptoSeleccionado_IVA_Retenido.ReadOnly = True
        Me.txtConceptoSeleccionado_IVA_Retenido.Size = New System.Drawing.Size(93, 20)
        Me.txtConceptoSeleccionado_IVA_Retenido.TabIndex = 239
        Me.txtConceptoSeleccionado_IVA_Retenido.TabStop = False
        Me.txtConceptoSeleccionado_IVA_Retenido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(53, 340)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(37, 13)
        Me.Label26.TabIndex = 227
        Me.Label26.Text = "Precio"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(515, 340)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(70, 13)
        Me.Label30.TabIndex = 238
        Me.Label30.Text = "IVA Retenido"
        '
        'txtConceptoSeleccionado_PrecioUnitario
        '
        Me.txtConceptoSeleccionado_PrecioUnitario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_PrecioUnitario.Location = New System.Drawing.Point(95, 337)
        Me.txtConceptoSeleccionado_PrecioUnitario.Name = "txtConceptoSeleccionado_PrecioUnitario"
        Me.txtConceptoSeleccionado_PrecioUnitario.Size = New System.Drawing.Size(98, 20)
        Me.txtConceptoSeleccionado_PrecioUnitario.TabIndex = 8
        Me.txtConceptoSeleccionado_PrecioUnitario.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(732, 340)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(71, 13)
        Me.Label31.TabIndex = 240
        Me.Label31.Text = "ISR Retenido"
        '
        'txtConceptoSeleccionado_Concepto
        '
        Me.txtConceptoSeleccionado_Concepto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_Concepto.Location = New System.Drawing.Point(95, 315)
        Me.txtConceptoSeleccionado_Concepto.MaxLength = 1000
        Me.txtConceptoSeleccionado_Concepto.Name = "txtConceptoSeleccionado_Concepto"
        Me.txtConceptoSeleccionado_Concepto.Size = New System.Drawing.Size(822, 20)
        Me.txtConceptoSeleccionado_Concepto.TabIndex = 7
        Me.txtConceptoSeleccionado_Concepto.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtConceptoSeleccionado_ISR_Retenido
        '
        Me.txtConceptoSeleccionado_ISR_Retenido.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_ISR_Retenido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_ISR_Retenido.Location = New System.Drawing.Point(808, 337)
        Me.txtConceptoSeleccionado_ISR_Retenido.Name = "txtConceptoSeleccionado_ISR_Retenido"
        Me.txtConceptoSeleccionado_ISR_Retenido.ReadOnly = True
        Me.txtConceptoSeleccionado_ISR_Retenido.Size = New System.Drawing.Size(109, 20)
        Me.txtConceptoSeleccionado_ISR_Retenido.TabIndex = 241
        Me.txtConceptoSeleccionado_ISR_Retenido.TabStop = False
        Me.txtConceptoSeleccionado_ISR_Retenido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(28, 362)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(62, 13)
        Me.Label27.TabIndex = 229
        Me.Label27.Text = "Sub Total 1"
        '
        'txtConceptoSeleccionado_IVA_Trasladado
        '
        Me.txtConceptoSeleccionado_IVA_Trasladado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_IVA_Trasladado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_IVA_Trasladado.Location = New System.Drawing.Point(808, 293)
        Me.txtConceptoSeleccionado_IVA_Trasladado.Name = "txtConceptoSeleccionado_IVA_Trasladado"
        Me.txtConceptoSeleccionado_IVA_Trasladado.ReadOnly = True
        Me.txtConceptoSeleccionado_IVA_Trasladado.Size = New System.Drawing.Size(109, 20)
        Me.txtConceptoSeleccionado_IVA_Trasladado.TabIndex = 237
        Me.txtConceptoSeleccionado_IVA_Trasladado.TabStop = False
        Me.txtConceptoSeleccionado_IVA_Trasladado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(36, 318)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(53, 13)
        Me.Label29.TabIndex = 222
        Me.Label29.Text = "Concepto"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(779, 296)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(24, 13)
        Me.Label32.TabIndex = 236
        Me.Label32.Text = "IVA"
        '
        'txtConceptoSeleccionado_SubTotal1
        '
        Me.txtConceptoSeleccionado_SubTotal1.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_SubTotal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_SubTotal1.Location = New System.Drawing.Point(95, 359)
        Me.txtConceptoSeleccionado_SubTotal1.Name = "txtConceptoSeleccionado_SubTotal1"
        Me.txtConceptoSeleccionado_SubTotal1.ReadOnly = True
        Me.txtConceptoSeleccionado_SubTotal1.Size = New System.Drawing.Size(98, 20)
        Me.txtConceptoSeleccionado_SubTotal1.TabIndex = 230
        Me.txtConceptoSeleccionado_SubTotal1.TabStop = False
        Me.txtConceptoSeleccionado_SubTotal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btSelConcepto
        '
        Me.btSelConcepto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelConcepto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelConcepto.Image = CType(resources.GetObject("btSelConcepto.Image"), System.Drawing.Image)
        Me.btSelConcepto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSelConcepto.Location = New System.Drawing.Point(95, 293)
        Me.btSelConcepto.Name = "btSelConcepto"
        Me.btSelConcepto.Size = New System.Drawing.Size(25, 20)
        Me.btSelConcepto.TabIndex = 6
        Me.btSelConcepto.Tag = "NO"
        Me.btSelConcepto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btSelConcepto.UseVisualStyleBackColor = True
        '
        'txtConceptoSeleccionado_TotalFinal
        '
        Me.txtConceptoSeleccionado_TotalFinal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_TotalFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_TotalFinal.Location = New System.Drawing.Point(808, 359)
        Me.txtConceptoSeleccionado_TotalFinal.Name = "txtConceptoSeleccionado_TotalFinal"
        Me.txtConceptoSeleccionado_TotalFinal.ReadOnly = True
        Me.txtConceptoSeleccionado_TotalFinal.Size = New System.Drawing.Size(109, 20)
        Me.txtConceptoSeleccionado_TotalFinal.TabIndex = 235
        Me.txtConceptoSeleccionado_TotalFinal.TabStop = False
        Me.txtConceptoSeleccionado_TotalFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(47, 297)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(40, 13)
        Me.Label34.TabIndex = 231
        Me.Label34.Text = "Código"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(747, 362)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(56, 13)
        Me.Label35.TabIndex = 234
        Me.Label35.Text = "Total Final"
        '
        'btQuitar_a_Factura
        '
        Me.btQuitar_a_Factura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btQuitar_a_Factura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQuitar_a_Factura.Image = CType(resources.GetObject("btQuitar_a_Factura.Image"), System.Drawing.Image)
        Me.btQuitar_a_Factura.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btQuitar_a_Factura.Location = New System.Drawing.Point(851, 398)
        Me.btQuitar_a_Factura.Name = "btQuitar_a_Factura"
        Me.btQuitar_a_Factura.Size = New System.Drawing.Size(66, 23)
        Me.btQuitar_a_Factura.TabIndex = 11
        Me.btQuitar_a_Factura.Text = "Quitar"
        Me.btQuitar_a_Factura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btQuitar_a_Factura.UseVisualStyleBackColor = True
        '
        'btAgregar_a_Factura
        '
        Me.btAgregar_a_Factura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAgregar_a_Factura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAgregar_a_Factura.Image = CType(resources.GetObject("btAgregar_a_Factura.Image"), System.Drawing.Image)
        Me.btAgregar_a_Factura.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAgregar_a_Factura.Location = New System.Drawing.Point(18, 398)
        Me.btAgregar_a_Factura.Name = "btAgregar_a_Factura"
        Me.btAgregar_a_Factura.Size = New System.Drawing.Size(76, 23)
        Me.btAgregar_a_Factura.TabIndex = 10
        Me.btAgregar_a_Factura.Text = "Agregar"
        Me.btAgregar_a_Factura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btAgregar_a_Factura.UseVisualStyleBackColor = True
        '
        'GrillaNC
        '
        Me.GrillaNC.AllowUserToAddRows = False
        Me.GrillaNC.AllowUserToDeleteRows = False
        Me.GrillaNC.AllowUserToOrderColumns = True
        Me.GrillaNC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrillaNC.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Id, Me.Id_Factura, Me.Codigo, Me.NoIdentificacion, Me.ClaveProdServ, Me.ClaveUnidad, Me.UnidadMedida, Me.Concepto, Me.ObjImponible, Me.PrecioUnitario, Me.Cantidad, Me.SubTotal1, Me.Descuento, Me.SubTotalFinal, Me.IVA_Trasladado, Me.IVA_Retenido, Me.ISR_Retenido, Me.TotalFinal, Me.Tasa_IVA_Trasladado, Me.Tasa_IVA_Retenido, Me.Tasa_ISR_Retenido, Me.Base_IVA_Trasladado, Me.Base_IVA_Retenido, Me.Base_ISR_Retenido, Me.Traslada_IVA, Me.Retiene_IVA, Me.Retiene_ISR, Me.IVA_Exento})
        Me.GrillaNC.Location = New System.Drawing.Point(16, 427)
        Me.GrillaNC.MultiSelect = False
        Me.GrillaNC.Name = "GrillaNC"
        Me.GrillaNC.ReadOnly = True
        Me.GrillaNC.RowHeadersWidth = 25
        Me.GrillaNC.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GrillaNC.Size = New System.Drawing.Size(901, 119)
        Me.GrillaNC.TabIndex = 249
        '
        'Id
        '
        Me.Id.HeaderText = "Id"
        Me.Id.Name = "Id"
        Me.Id.ReadOnly = True
        Me.Id.Visible = False
        '
        'Id_Factura
        '
        Me.Id_Factura.HeaderText = "Id_NotaDeCredito"
        Me.Id_Factura.Name = "Id_Factura"
        Me.Id_Factura.ReadOnly = True
        Me.Id_Factura.Visible = False
        '
        'Codigo
        '
        Me.Codigo.HeaderText = "Codigo"
        Me.Codigo.Name = "Codigo"
        Me.Codigo.ReadOnly = True
        Me.Codigo.Width = 50
        '
        'NoIdentificacion
        '
        Me.NoIdentificacion.HeaderText = "Nº Ident."
        Me.NoIdentificacion.Name = "NoIdentificacion"
        Me.NoIdentificacion.ReadOnly = True
        Me.NoIdentificacion.Visible = False
        Me.NoIdentificacion.Width = 60
        '
        'ClaveProdServ
        '
        Me.ClaveProdServ.HeaderText = "Prod/Serv."
        Me.ClaveProdServ.Name = "ClaveProdServ"
        Me.ClaveProdServ.ReadOnly = True
        Me.ClaveProdServ.Width = 60
        '
        'ClaveUnidad
        '
        Me.ClaveUnidad.HeaderText = "Unidad"
        Me.ClaveUnidad.Name = "ClaveUnidad"
        Me.ClaveUnidad.ReadOnly = True
        Me.ClaveUnidad.Width = 50
        '
        'UnidadMedida
        '
        Me.UnidadMedida.HeaderText = "Medida"
        Me.UnidadMedida.Name = "UnidadMedida"
        Me.UnidadMedida.ReadOnly = True
        Me.UnidadMedida.Width = 80
        '
        'Concepto
        '
        Me.Concepto.HeaderText = "Concepto"
        Me.Concepto.Name = "Concepto"
        Me.Concepto.ReadOnly = True
        Me.Concepto.Width = 150
        '
        'ObjImponible
        '
        Me.ObjImponible.HeaderText = "ObjImponible"
        Me.ObjImponible.Name = "ObjImponible"
        Me.ObjImponible.ReadOnly = True
        Me.ObjImponible.Visible = False
        '
        'PrecioUnitario
        '
        Me.PrecioUnitario.HeaderText = "Precio"
        Me.PrecioUnitario.Name = "PrecioUnitario"
        Me.PrecioUnitario.ReadOnly = True
        Me.PrecioUnitario.Width = 80
        '
        'Cantidad
        '
        Me.Cantidad.HeaderText = "Cant."
        Me.Cantidad.Name = "Cantidad"
        Me.Cantidad.ReadOnly = True
        Me.Cantidad.Width = 40
        '
        'SubTotal1
        '
        Me.SubTotal1.HeaderText = "Sub T.1"
        Me.SubTotal1.Name = "SubTotal1"
        Me.SubTotal1.ReadOnly = True
        Me.SubTotal1.Width = 80
        '
        'Descuento
        '
        Me.Descuento.HeaderText = "Desc."
        Me.Descuento.Name = "Descuento"
        Me.Descuento.ReadOnly = True
        Me.Descuento.Width = 80
        '
        'SubTotalFinal
        '
        Me.SubTotalFinal.HeaderText = "Sub T. Final"
        Me.SubTotalFinal.Name = "SubTotalFinal"
        Me.SubTotalFinal.ReadOnly = True
        Me.SubTotalFinal.Width = 90
        '
        'IVA_Trasladado
        '
        Me.IVA_Trasladado.HeaderText = "IVA_Trasladado"
        Me.IVA_Trasladado.Name = "IVA_Trasladado"
        Me.IVA_Trasladado.ReadOnly = True
        Me.IVA_Trasladado.Visible = False
        Me.IVA_Trasladado.Width = 80
        '
        'IVA_Retenido
        '
        Me.IVA_Retenido.HeaderText = "IVA_Retenido"
        Me.IVA_Retenido.Name = "IVA_Retenido"
        Me.IVA_Retenido.ReadOnly = True
        Me.IVA_Retenido.Visible = False
        Me.IVA_Retenido.Width = 80
        '
        'ISR_Retenido
        '
        Me.ISR_Retenido.HeaderText = "ISR_Retenido"
        Me.ISR_Retenido.Name = "ISR_Retenido"
        Me.ISR_Retenido.ReadOnly = True
        Me.ISR_Retenido.Visible = False
        Me.ISR_Retenido.Width = 80
        '
        'TotalFinal
        '
        Me.TotalFinal.HeaderText = "T. Final"
        Me.TotalFinal.Name = "TotalFinal"
        Me.TotalFinal.ReadOnly = True
        Me.TotalFinal.Width = 80
        '
        'Tasa_IVA_Trasladado
        '
        Me.Tasa_IVA_Trasladado.HeaderText = "Tasa_IVA_Trasladado"
        Me.Tasa_IVA_Trasladado.Name = "Tasa_IVA_Trasladado"
        Me.Tasa_IVA_Trasladado.ReadOnly = True
        Me.Tasa_IVA_Trasladado.Visible = False
        Me.Tasa_IVA_Trasladado.Width = 80
        '
        'Tasa_IVA_Retenido
        '
        Me.Tasa_IVA_Retenido.HeaderText = "Tasa_IVA_Retenido"
        Me.Tasa_IVA_Retenido.Name = "Tasa_IVA_Retenido"
        Me.Tasa_IVA_Retenido.ReadOnly = True
        Me.Tasa_IVA_Retenido.Visible = False
        '
        'Tasa_ISR_Retenido
        '
        Me.Tasa_ISR_Retenido.HeaderText = "Tasa_ISR_Retenido"
        Me.Tasa_ISR_Retenido.Name = "Tasa_ISR_Retenido"
        Me.Tasa_ISR_Retenido.ReadOnly = True
        Me.Tasa_ISR_Retenido.Visible = False
        '
        'Base_IVA_Trasladado
        '
        Me.Base_IVA_Trasladado.HeaderText = "Base_IVA_Trasladado"
        Me.Base_IVA_Trasladado.Name = "Base_IVA_Trasladado"
        Me.Base_IVA_Trasladado.ReadOnly = True
        Me.Base_IVA_Trasladado.Visible = False
        '
        'Base_IVA_Retenido
        '
        Me.Base_IVA_Retenido.HeaderText = "Base_IVA_Retenido"
        Me.Base_IVA_Retenido.Name = "Base_IVA_Retenido"
        Me.Base_IVA_Retenido.ReadOnly = True
        Me.Base_IVA_Retenido.Visible = False
        '
        'Base_ISR_Retenido
        '
        Me.Base_ISR_Retenido.HeaderText = "Base_ISR_Retenido"
        Me.Base_ISR_Retenido.Name = "Base_ISR_Retenido"
        Me.Base_ISR_Retenido.ReadOnly = True
        Me.Base_ISR_Retenido.Visible = False
        '
        'Traslada_IVA
        '
        Me.Traslada_IVA.HeaderText = "Traslada_IVA"
        Me.Traslada_IVA.Name = "Traslada_IVA"
        Me.Traslada_IVA.ReadOnly = True
        Me.Traslada_IVA.Visible = False
        '
        'Retiene_IVA
        '
        Me.Retiene_IVA.HeaderText = "Retiene_IVA"
        Me.Retiene_IVA.Name = "Retiene_IVA"
        Me.Retiene_IVA.ReadOnly = True
        Me.Retiene_IVA.Visible = False
        '
        'Retiene_ISR
        '
        Me.Retiene_ISR.HeaderText = "Retiene_ISR"
        Me.Retiene_ISR.Name = "Retiene_ISR"
        Me.Retiene_ISR.ReadOnly = True
        Me.Retiene_ISR.Visible = False
        '
        'IVA_Exento
        '
        Me.IVA_Exento.HeaderText = "IVA_Exento"
        Me.IVA_Exento.Name = "IVA_Exento"
        Me.IVA_Exento.ReadOnly = True
        Me.IVA_Exento.Visible = False
        '
        'txtIVA_Retenido
        '
        Me.txtIVA_Retenido.BackColor = System.Drawing.Color.Cornsilk
        Me.txtIVA_Retenido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIVA_Retenido.Location = New System.Drawing.Point(592, 574)
        Me.txtIVA_Retenido.Name = "txtIVA_Retenido"
        Me.txtIVA_Retenido.ReadOnly = True
        Me.txtIVA_Retenido.Size = New System.Drawing.Size(92, 20)
        Me.txtIVA_Retenido.TabIndex = 264
        Me.txtIVA_Retenido.TabStop = False
        Me.txtIVA_Retenido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(511, 577)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(70, 13)
        Me.Label23.TabIndex = 263
        Me.Label23.Text = "IVA Retenido"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(512, 599)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(71, 13)
        Me.Label24.TabIndex = 265
        Me.Label24.Text = "ISR Retenido"
        '
        'txtISR_Retenido
        '
        Me.txtISR_Retenido.BackColor = System.Drawing.Color.Cornsilk
        Me.txtISR_Retenido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtISR_Retenido.Location = New System.Drawing.Point(592, 596)
        Me.txtISR_Retenido.Name = "txtISR_Retenido"
        Me.txtISR_Retenido.ReadOnly = True
        Me.txtISR_Retenido.Size = New System.Drawing.Size(92, 20)
        Me.txtISR_Retenido.TabIndex = 266
        Me.txtISR_Retenido.TabStop = False
        Me.txtISR_Retenido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIVA_Trasladado
        '
        Me.txtIVA_Trasladado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtIVA_Trasladado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIVA_Trasladado.Location = New System.Drawing.Point(592, 552)
        Me.txtIVA_Trasladado.Name = "txtIVA_Trasladado"
        Me.txtIVA_Trasladado.ReadOnly = True
        Me.txtIVA_Trasladado.Size = New System.Drawing.Size(92, 20)
        Me.txtIVA_Trasladado.TabIndex = 262
        Me.txtIVA_Trasladado.TabStop = False
        Me.txtIVA_Trasladado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(503, 555)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(80, 13)
        Me.Label36.TabIndex = 261
        Me.Label36.Text = "IVA Trasladado"
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(814, 618)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(103, 20)
        Me.txtTotal.TabIndex = 268
        Me.txtTotal.TabStop = False
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(649, 621)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(160, 13)
        Me.Label37.TabIndex = 267
        Me.Label37.Text = "Total Final Nota de Crédito"
        '
        'txtSubTotalFinal
        '
        Me.txtSubTotalFinal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSubTotalFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubTotalFinal.Location = New System.Drawing.Point(814, 596)
        Me.txtSubTotalFinal.Name = "txtSubTotalFinal"
        Me.txtSubTotalFinal.ReadOnly = True
        Me.txtSubTotalFinal.Size = New System.Drawing.Size(103, 20)
        Me.txtSubTotalFinal.TabIndex = 260
        Me.txtSubTotalFinal.TabStop = False
        Me.txtSubTotalFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(731, 599)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(78, 13)
        Me.Label38.TabIndex = 259
        Me.Label38.Text = "Sub Total Final"
        '
        'txtSubTotal1
        '
        Me.txtSubTotal1.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSubTotal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubTotal1.Location = New System.Drawing.Point(814, 552)
        Me.txtSubTotal1.Name = "txtSubTotal1"
        Me.txtSubTotal1.ReadOnly = True
        Me.txtSubTotal1.Size = New System.Drawing.Size(103, 20)
        Me.txtSubTotal1.TabIndex = 256
        Me.txtSubTotal1.TabStop = False
        Me.txtSubTotal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(756, 555)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(53, 13)
        Me.Label40.TabIndex = 255
        Me.Label40.Text = "Sub Total"
        '
        'btSelUsoCFDI
        '
        Me.btSelUsoCFDI.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelUsoCFDI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelUsoCFDI.Image = CType(resources.GetObject("btSelUsoCFDI.Image"), System.Drawing.Image)
        Me.btSelUsoCFDI.Location = New System.Drawing.Point(796, 41)
        Me.btSelUsoCFDI.Name = "btSelUsoCFDI"
        Me.btSelUsoCFDI.Size = New System.Drawing.Size(25, 20)
        Me.btSelUsoCFDI.TabIndex = 4
        Me.btSelUsoCFDI.Tag = "NO"
        Me.btSelUsoCFDI.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(707, 44)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(84, 13)
        Me.Label42.TabIndex = 270
        Me.Label42.Text = "Uso Del CFDI"
        '
        'txtUso_Del_CFDI
        '
        Me.txtUso_Del_CFDI.BackColor = System.Drawing.Color.Cornsilk
        Me.txtUso_Del_CFDI.Location = New System.Drawing.Point(821, 41)
        Me.txtUso_Del_CFDI.Name = "txtUso_Del_CFDI"
        Me.txtUso_Del_CFDI.ReadOnly = True
        Me.txtUso_Del_CFDI.Size = New System.Drawing.Size(69, 20)
        Me.txtUso_Del_CFDI.TabIndex = 269
        Me.txtUso_Del_CFDI.TabStop = False
        '
        'btSelTipoRelacion
        '
        Me.btSelTipoRelacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelTipoRelacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelTipoRelacion.Image = CType(resources.GetObject("btSelTipoRelacion.Image"), System.Drawing.Image)
        Me.btSelTipoRelacion.Location = New System.Drawing.Point(573, 41)
        Me.btSelTipoRelacion.Name = "btSelTipoRelacion"
        Me.btSelTipoRelacion.Size = New System.Drawing.Size(25, 20)
        Me.btSelTipoRelacion.TabIndex = 5
        Me.btSelTipoRelacion.Tag = "NO"
        Me.btSelTipoRelacion.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(463, 44)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(104, 13)
        Me.Label43.TabIndex = 274
        Me.Label43.Text = "Tipo de Relación"
        '
        'txtTipoRelacion
        '
        Me.txtTipoRelacion.BackColor = System.Drawing.Color.Cornsilk
        Me.txtTipoRelacion.Location = New System.Drawing.Point(598, 41)
        Me.txtTipoRelacion.Name = "txtTipoRelacion"
        Me.txtTipoRelacion.ReadOnly = True
        Me.txtTipoRelacion.Size = New System.Drawing.Size(69, 20)
        Me.txtTipoRelacion.TabIndex = 273
        Me.txtTipoRelacion.TabStop = False
        '
        'txtConceptoSeleccionado_Descuento
        '
        Me.txtConceptoSeleccionado_Descuento.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_Descuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_Descuento.Location = New System.Drawing.Point(349, 359)
        Me.txtConceptoSeleccionado_Descuento.Name = "txtConceptoSeleccionado_Descuento"
        Me.txtConceptoSeleccionado_Descuento.ReadOnly = True
        Me.txtConceptoSeleccionado_Descuento.Size = New System.Drawing.Size(102, 20)
        Me.txtConceptoSeleccionado_Descuento.TabIndex = 233
        Me.txtConceptoSeleccionado_Descuento.TabStop = False
        '
        'btDescuento
        '
        Me.btDescuento.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btDescuento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDescuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDescuento.Location = New System.Drawing.Point(275, 361)
        Me.btDescuento.Name = "btDescuento"
        Me.btDescuento.Size = New System.Drawing.Size(69, 23)
        Me.btDescuento.TabIndex = 243
        Me.btDescuento.Text = "Descuento"
        Me.btDescuento.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btDescuento.UseVisualStyleBackColor = True
        '
        'btSalir
        '
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(853, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 13
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'btAceptar
        '
        Me.btAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAceptar.Image = CType(resources.GetObject("btAceptar.Image"), System.Drawing.Image)
        Me.btAceptar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btAceptar.Location = New System.Drawing.Point(787, 12)
        Me.btAceptar.Name = "btAceptar"
        Me.btAceptar.Size = New System.Drawing.Size(60, 42)
        Me.btAceptar.TabIndex = 12
        Me.btAceptar.Tag = "NO"
        Me.btAceptar.Text = "Aceptar"
        Me.btAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAceptar.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(274, 66)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(56, 13)
        Me.Label44.TabIndex = 279
        Me.Label44.Text = "Cotización"
        '
        'txtCotizacion
        '
        Me.txtCotizacion.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCotizacion.Location = New System.Drawing.Point(331, 63)
        Me.txtCotizacion.Name = "txtCotizacion"
        Me.txtCotizacion.Size = New System.Drawing.Size(102, 20)
        Me.txtCotizacion.TabIndex = 278
        '
        'btSelMoneda
        '
        Me.btSelMoneda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelMoneda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelMoneda.Image = CType(resources.GetObject("btSelMoneda.Image"), System.Drawing.Image)
        Me.btSelMoneda.Location = New System.Drawing.Point(82, 63)
        Me.btSelMoneda.Name = "btSelMoneda"
        Me.btSelMoneda.Size = New System.Drawing.Size(25, 20)
        Me.btSelMoneda.TabIndex = 277
        Me.btSelMoneda.Tag = "NO"
        Me.btSelMoneda.UseVisualStyleBackColor = True
        '
        'txtMoneda
        '
        Me.txtMoneda.BackColor = System.Drawing.Color.Cornsilk
        Me.txtMoneda.Location = New System.Drawing.Point(107, 63)
        Me.txtMoneda.Name = "txtMoneda"
        Me.txtMoneda.ReadOnly = True
        Me.txtMoneda.Size = New System.Drawing.Size(78, 20)
        Me.txtMoneda.TabIndex = 276
        Me.txtMoneda.TabStop = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(24, 66)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(52, 13)
        Me.Label45.TabIndex = 275
        Me.Label45.Text = "Moneda"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(756, 22)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(37, 13)
        Me.Label46.TabIndex = 281
        Me.Label46.Text = "Status"
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.Color.Cornsilk
        Me.txtStatus.Location = New System.Drawing.Point(796, 19)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(94, 20)
        Me.txtStatus.TabIndex = 280
        Me.txtStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDescuento
        '
        Me.txtDescuento.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDescuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescuento.Location = New System.Drawing.Point(814, 574)
        Me.txtDescuento.Name = "txtDescuento"
        Me.txtDescuento.ReadOnly = True
        Me.txtDescuento.Size = New System.Drawing.Size(103, 20)
        Me.txtDescuento.TabIndex = 258
        Me.txtDescuento.TabStop = False
        Me.txtDescuento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(750, 577)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(59, 13)
        Me.Label39.TabIndex = 257
        Me.Label39.Text = "Descuento"
        '
        'btCancelar
        '
        Me.btCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancelar.Image = CType(resources.GetObject("btCancelar.Image"), System.Drawing.Image)
        Me.btCancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btCancelar.Location = New System.Drawing.Point(144, 12)
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Size = New System.Drawing.Size(60, 42)
        Me.btCancelar.TabIndex = 284
        Me.btCancelar.Tag = "NO"
        Me.btCancelar.Text = "Cancelar"
        Me.btCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btCancelar.UseVisualStyleBackColor = True
        '
        'btImprimir
        '
        Me.btImprimir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btImprimir.Image = CType(resources.GetObject("btImprimir.Image"), System.Drawing.Image)
        Me.btImprimir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btImprimir.Location = New System.Drawing.Point(12, 12)
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(60, 42)
        Me.btImprimir.TabIndex = 283
        Me.btImprimir.Tag = "NO"
        Me.btImprimir.Text = "Imprimir"
        Me.btImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btImprimir.UseVisualStyleBackColor = True
        '
        'btTimbrar
        '
        Me.btTimbrar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btTimbrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTimbrar.Image = CType(resources.GetObject("btTimbrar.Image"), System.Drawing.Image)
        Me.btTimbrar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btTimbrar.Location = New System.Drawing.Point(78, 12)
        Me.btTimbrar.Name = "btTimbrar"
        Me.btTimbrar.Size = New System.Drawing.Size(60, 42)
        Me.btTimbrar.TabIndex = 282
        Me.btTimbrar.Tag = "NO"
        Me.btTimbrar.Text = "Timbrar"
        Me.btTimbrar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btTimbrar.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(16, 138)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(901, 135)
        Me.TabControl1.TabIndex = 285
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage1.Controls.Add(Me.txtMoneda)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label54)
        Me.TabPage1.Controls.Add(Me.txtFolio)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtUUID)
        Me.TabPage1.Controls.Add(Me.txtSerie)
        Me.TabPage1.Controls.Add(Me.dtFecha)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtFormaPago)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.btSelFormaDePago)
        Me.TabPage1.Controls.Add(Me.txtMetodoPago)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.btSelMetodoDePago)
        Me.TabPage1.Controls.Add(Me.txtUso_Del_CFDI)
        Me.TabPage1.Controls.Add(Me.Label46)
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.btSelUsoCFDI)
        Me.TabPage1.Controls.Add(Me.txtStatus)
        Me.TabPage1.Controls.Add(Me.txtTipoRelacion)
        Me.TabPage1.Controls.Add(Me.Label43)
        Me.TabPage1.Controls.Add(Me.Label44)
        Me.TabPage1.Controls.Add(Me.btSelTipoRelacion)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.txtCotizacion)
        Me.TabPage1.Controls.Add(Me.btSelMoneda)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(893, 109)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Nota de Crédito"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(515, 66)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(52, 13)
        Me.Label54.TabIndex = 287
        Me.Label54.Text = "UUID NC"
        '
        'txtUUID
        '
        Me.txtUUID.BackColor = System.Drawing.Color.Cornsilk
        Me.txtUUID.Location = New System.Drawing.Point(573, 63)
        Me.txtUUID.Name = "txtUUID"
        Me.txtUUID.Size = New System.Drawing.Size(317, 20)
        Me.txtUUID.TabIndex = 286
        Me.txtUUID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage2.Controls.Add(Me.txtCadenaOriginal)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.txtSelloSAT)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.txtNoCertificadoSAT)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.txtSelloCFD)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.txtRFCProvCertif)
        Me.TabPage2.Controls.Add(Me.Label47)
        Me.TabPage2.Controls.Add(Me.txtFechaTimbrado)
        Me.TabPage2.Controls.Add(Me.Label48)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(893, 109)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "CFDI"
        '
        'txtCadenaOriginal
        '
        Me.txtCadenaOriginal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCadenaOriginal.Location = New System.Drawing.Point(138, 78)
        Me.txtCadenaOriginal.Name = "txtCadenaOriginal"
        Me.txtCadenaOriginal.ReadOnly = True
        Me.txtCadenaOriginal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCadenaOriginal.Size = New System.Drawing.Size(729, 20)
        Me.txtCadenaOriginal.TabIndex = 141
        Me.txtCadenaOriginal.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(49, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 140
        Me.Label1.Text = "Cadena Original"
        '
        'txtSelloSAT
        '
        Me.txtSelloSAT.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSelloSAT.Location = New System.Drawing.Point(138, 55)
        Me.txtSelloSAT.Name = "txtSelloSAT"
        Me.txtSelloSAT.ReadOnly = True
        Me.txtSelloSAT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelloSAT.Size = New System.Drawing.Size(729, 20)
        Me.txtSelloSAT.TabIndex = 139
        Me.txtSelloSAT.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(78, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 138
        Me.Label12.Text = "Sello SAT"
        '
        'txtNoCertificadoSAT
        '
        Me.txtNoCertificadoSAT.BackColor = System.Drawing.Color.Cornsilk
        Me.txtNoCertificadoSAT.Location = New System.Drawing.Point(725, 9)
        Me.txtNoCertificadoSAT.Name = "txtNoCertificadoSAT"
        Me.txtNoCertificadoSAT.ReadOnly = True
        Me.txtNoCertificadoSAT.Size = New System.Drawing.Size(143, 20)
        Me.txtNoCertificadoSAT.TabIndex = 137
        Me.txtNoCertificadoSAT.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(623, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 13)
        Me.Label13.TabIndex = 136
        Me.Label13.Text = "Nº Certificado SAT"
        '
        'txtSelloCFD
        '
        Me.txtSelloCFD.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSelloCFD.Location = New System.Drawing.Point(138, 32)
        Me.txtSelloCFD.Name = "txtSelloCFD"
        Me.txtSelloCFD.ReadOnly = True
        Me.txtSelloCFD.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelloCFD.Size = New System.Drawing.Size(729, 20)
        Me.txtSelloCFD.TabIndex = 135
        Me.txtSelloCFD.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(78, 35)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(54, 13)
        Me.Label21.TabIndex = 134
        Me.Label21.Text = "Sello CFD"
        '
        'txtRFCProvCertif
        '
        Me.txtRFCProvCertif.BackColor = System.Drawing.Color.Cornsilk
        Me.txtRFCProvCertif.Location = New System.Drawing.Point(428, 9)
        Me.txtRFCProvCertif.Name = "txtRFCProvCertif"
        Me.txtRFCProvCertif.ReadOnly = True
        Me.txtRFCProvCertif.Size = New System.Drawing.Size(175, 20)
        Me.txtRFCProvCertif.TabIndex = 133
        Me.txtRFCProvCertif.TabStop = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(336, 12)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(86, 13)
        Me.Label47.TabIndex = 132
        Me.Label47.Text = "RFC Prov. Certif."
        '
        'txtFechaTimbrado
        '
        Me.txtFechaTimbrado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFechaTimbrado.Location = New System.Drawing.Point(138, 9)
        Me.txtFechaTimbrado.Name = "txtFechaTimbrado"
        Me.txtFechaTimbrado.ReadOnly = True
        Me.txtFechaTimbrado.Size = New System.Drawing.Size(175, 20)
        Me.txtFechaTimbrado.TabIndex = 131
        Me.txtFechaTimbrado.TabStop = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(32, 16)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(99, 13)
        Me.Label48.TabIndex = 130
        Me.Label48.Text = "Fecha de Timbrado"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage3.Controls.Add(Me.Label49)
        Me.TabPage3.Controls.Add(Me.Label50)
        Me.TabPage3.Controls.Add(Me.Label51)
        Me.TabPage3.Controls.Add(Me.btCopyFiles)
        Me.TabPage3.Controls.Add(Me.btEmail)
        Me.TabPage3.Controls.Add(Me.txtEmail)
        Me.TabPage3.Controls.Add(Me.Label52)
        Me.TabPage3.Controls.Add(Me.btSelFolder)
        Me.TabPage3.Controls.Add(Me.txtFolder)
        Me.TabPage3.Controls.Add(Me.Label53)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(893, 109)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Archivos CFDI"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(616, 72)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(139, 13)
        Me.Label49.TabIndex = 134
        Me.Label49.Text = "(separar cuentas con coma)"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(7, 49)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(99, 13)
        Me.Label50.TabIndex = 133
        Me.Label50.Text = "Enviar por Email"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(4, 29)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(81, 13)
        Me.Label51.TabIndex = 132
        Me.Label51.Text = "Carpeta destino"
        '
        'btCopyFiles
        '
        Me.btCopyFiles.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btCopyFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCopyFiles.Image = CType(resources.GetObject("btCopyFiles.Image"), System.Drawing.Image)
        Me.btCopyFiles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCopyFiles.Location = New System.Drawing.Point(766, 10)
        Me.btCopyFiles.Name = "btCopyFiles"
        Me.btCopyFiles.Size = New System.Drawing.Size(114, 42)
        Me.btCopyFiles.TabIndex = 131
        Me.btCopyFiles.Tag = "NO"
        Me.btCopyFiles.Text = "Copiar Archivos"
        Me.btCopyFiles.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btCopyFiles.UseVisualStyleBackColor = True
        '
        'btEmail
        '
        Me.btEmail.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEmail.Image = CType(resources.GetObject("btEmail.Image"), System.Drawing.Image)
        Me.btEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btEmail.Location = New System.Drawing.Point(766, 58)
        Me.btEmail.Name = "btEmail"
        Me.btEmail.Size = New System.Drawing.Size(114, 42)
        Me.btEmail.TabIndex = 130
        Me.btEmail.Tag = "NO"
        Me.btEmail.Text = "Enviar por Email"
        Me.btEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btEmail.UseVisualStyleBackColor = True
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.Location = New System.Drawing.Point(93, 69)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(523, 20)
        Me.txtEmail.TabIndex = 129
        Me.txtEmail.TabStop = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(47, 73)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(32, 13)
        Me.Label52.TabIndex = 128
        Me.Label52.Text = "Email"
        '
        'btSelFolder
        '
        Me.btSelFolder.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelFolder.Image = CType(resources.GetObject("btSelFolder.Image"), System.Drawing.Image)
        Me.btSelFolder.Location = New System.Drawing.Point(93, 26)
        Me.btSelFolder.Name = "btSelFolder"
        Me.btSelFolder.Size = New System.Drawing.Size(25, 20)
        Me.btSelFolder.TabIndex = 127
        Me.btSelFolder.Tag = "NO"
        Me.btSelFolder.UseVisualStyleBackColor = True
        '
        'txtFolder
        '
        Me.txtFolder.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFolder.Location = New System.Drawing.Point(118, 26)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(645, 20)
        Me.txtFolder.TabIndex = 126
        Me.txtFolder.TabStop = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(7, 10)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(156, 13)
        Me.Label53.TabIndex = 125
        Me.Label53.Text = "Copiar archivo PDF y XML"
        '
        'frmEditarNotaDeCredito
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(928, 653)
        Me.Controls.Add(Me.txtCliente)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtId_Factura)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.btCancelar)
        Me.Controls.Add(Me.txtFacturaFolio)
        Me.Controls.Add(Me.btImprimir)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btTimbrar)
        Me.Controls.Add(Me.txtFacturaMetodoDePago)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtFacturaFecha)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtFacturaTotal)
        Me.Controls.Add(Me.btSelCliente)
        Me.Controls.Add(Me.btSelFacturaOriginal)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.txtFacturaSerie)
        Me.Controls.Add(Me.btAceptar)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtFacturaSaldo)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtFacturaFormaDePago)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtFacturaCobrado)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtIVA_Retenido)
        Me.Controls.Add(Me.txtFacturaFechaTimbrado)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txtISR_Retenido)
        Me.Controls.Add(Me.txtIVA_Trasladado)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.txtSubTotalFinal)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.txtDescuento)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.txtSubTotal1)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.btQuitar_a_Factura)
        Me.Controls.Add(Me.btAgregar_a_Factura)
        Me.Controls.Add(Me.GrillaNC)
        Me.Controls.Add(Me.txtConceptoSeleccionado_IVA_Exento)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.txtConceptoSeleccionado_SubTotalFinal)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.btDescuento)
        Me.Controls.Add(Me.txtConceptoSeleccionado_Codigo)
        Me.Controls.Add(Me.txtConceptoSeleccionado_ObjetoImponible)
        Me.Controls.Add(Me.txtConceptoSeleccionado_Cantidad)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txtConceptoSeleccionado_IVA_Retenido)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.txtConceptoSeleccionado_PrecioUnitario)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.txtConceptoSeleccionado_Concepto)
        Me.Controls.Add(Me.txtConceptoSeleccionado_ISR_Retenido)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.txtConceptoSeleccionado_IVA_Trasladado)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.txtConceptoSeleccionado_SubTotal1)
        Me.Controls.Add(Me.btSelConcepto)
        Me.Controls.Add(Me.txtConceptoSeleccionado_TotalFinal)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.txtConceptoSeleccionado_Descuento)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEditarNotaDeCredito"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nota de Crédito"
        CType(Me.GrillaNC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label4 As Label
    Friend WithEvents dtFecha As DateTimePicker
    Friend WithEvents txtSerie As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtFolio As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtId_Factura As TextBox
    Friend WithEvents txtCliente As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtFacturaMetodoDePago As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtFacturaFolio As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtFacturaFecha As TextBox
    Friend WithEvents txtFacturaTotal As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents btSelCliente As Button
    Friend WithEvents btSelFacturaOriginal As Button
    Friend WithEvents txtFacturaSerie As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtFacturaSaldo As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtFacturaFormaDePago As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents txtFacturaCobrado As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents txtFacturaFechaTimbrado As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents btSelFormaDePago As Button
    Friend WithEvents Label19 As Label
    Friend WithEvents txtFormaPago As TextBox
    Friend WithEvents btSelMetodoDePago As Button
    Friend WithEvents Label20 As Label
    Friend WithEvents txtMetodoPago As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents txtConceptoSeleccionado_IVA_Exento As TextBox
    Friend WithEvents Label41 As Label
    Friend WithEvents txtConceptoSeleccionado_SubTotalFinal As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents txtConceptoSeleccionado_Codigo As TextBox
    Friend WithEvents txtConceptoSeleccionado_ObjetoImponible As TextBox
    Friend WithEvents txtConceptoSeleccionado_Cantidad As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents txtConceptoSeleccionado_IVA_Retenido As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents txtConceptoSeleccionado_PrecioUnitario As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents txtConceptoSeleccionado_Concepto As TextBox
    Friend WithEvents txtConceptoSeleccionado_ISR_Retenido As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents txtConceptoSeleccionado_IVA_Trasladado As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents txtConceptoSeleccionado_SubTotal1 As TextBox
    Friend WithEvents btSelConcepto As Button
    Friend WithEvents txtConceptoSeleccionado_TotalFinal As TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents btQuitar_a_Factura As Button
    Friend WithEvents btAgregar_a_Factura As Button
    Friend WithEvents GrillaNC As DataGridView
    Friend WithEvents txtIVA_Retenido As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents txtISR_Retenido As TextBox
    Friend WithEvents txtIVA_Trasladado As TextBox

    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtSubTotalFinal As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtSubTotal1 As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents btSelUsoCFDI As System.Windows.Forms.Button
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtUso_Del_CFDI As System.Windows.Forms.TextBox
    Friend WithEvents btSelTipoRelacion As System.Windows.Forms.Button
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtTipoRelacion As System.Windows.Forms.TextBox
    Friend WithEvents txtConceptoSeleccionado_Descuento As System.Windows.Forms.TextBox
    Friend WithEvents btDescuento As System.Windows.Forms.Button
    Friend WithEvents Id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Id_Factura As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NoIdentificacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClaveProdServ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClaveUnidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnidadMedida As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Concepto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ObjImponible As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrecioUnitario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cantidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SubTotal1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descuento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SubTotalFinal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IVA_Trasladado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IVA_Retenido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ISR_Retenido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalFinal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tasa_IVA_Trasladado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tasa_IVA_Retenido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tasa_ISR_Retenido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Base_IVA_Trasladado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Base_IVA_Retenido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Base_ISR_Retenido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Traslada_IVA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Retiene_IVA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Retiene_ISR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IVA_Exento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btSalir As System.Windows.Forms.Button
    Friend WithEvents btAceptar As System.Windows.Forms.Button
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtCotizacion As System.Windows.Forms.TextBox
    Friend WithEvents btSelMoneda As System.Windows.Forms.Button
    Friend WithEvents txtMoneda As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtDescuento As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents btCancelar As System.Windows.Forms.Button
    Friend WithEvents btImprimir As System.Windows.Forms.Button
    Friend WithEvents btTimbrar As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtCadenaOriginal As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSelloSAT As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNoCertificadoSAT As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtSelloCFD As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtRFCProvCertif As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtFechaTimbrado As System.Windows.Forms.TextBox
End Class
