Partial Class frmEditarComplementoPagos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditarComplementoPagos))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btSelCliente = New System.Windows.Forms.Button()
        Me.txtCP_Id_Cliente = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btSelFacturaOriginal = New System.Windows.Forms.Button()
        Me.txtDR_UUID = New System.Windows.Forms.TextBox()
        Me.txtCP_Folio = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCP_Serie = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtCP_Fecha = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDR_Serie = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDR_Folio = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCP_Id_FormaPago = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtCP_Id_Moneda = New System.Windows.Forms.TextBox()
        Me.txtCP_TipoCambio = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtCP_Total = New System.Windows.Forms.TextBox()
        Me.btSelFormaPago = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtCP_RFC_BancoEmisor = New System.Windows.Forms.TextBox()
        Me.txtCP_NombreBancoOrdenante = New System.Windows.Forms.TextBox()
        Me.txtCP_NumCuentaOrdenante = New System.Windows.Forms.TextBox()
        Me.txtCP_RFCBancoDestino = New System.Windows.Forms.TextBox()
        Me.txtCP_NumCuentaBeneficiario = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtCP_NumOperacion = New System.Windows.Forms.TextBox()
        Me.txtDR_Moneda = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDR_Equivalencia = New System.Windows.Forms.TextBox()
        Me.txtDR_NumParcialidad = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtDR_SaldoAnterior = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtDR_SaldoPagado = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtDR_SaldoInsoluto = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btSelMoneda = New System.Windows.Forms.Button()
        Me.txtCP_Status = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCP_FechaTimbrado = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Id_ComplementoPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Id_Factura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NumParcialidad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UUID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Serie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Folio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Moneda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cot = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SaldoAnterior = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SaldoPagado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SaldoInsoluto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImporteCobrado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btAgregar = New System.Windows.Forms.Button()
        Me.txtCP_Notas = New System.Windows.Forms.TextBox()
        Me.txtDR_ImporteCobrado = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btTotalImporte = New System.Windows.Forms.Button()
        Me.btQuitar = New System.Windows.Forms.Button()
        Me.txtDR_Fecha = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDR_Total = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.btAceptar = New System.Windows.Forms.Button()
        Me.chk_SPEI = New System.Windows.Forms.CheckBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtCP_TotalRetIVA = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtCP_TotalRetISR = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtCP_TotalTrasladoBaseIVA16 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtCP_TotalTrasladoBaseIVA8 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtCP_TotalTrasladoBaseIVA0 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtCP_TotalTrasladoBaseIVAExcento = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtCP_TotalTrasladosImpuestoIVA16 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtCP_TotalTrasladosImpuestoIVA8 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtCP_TotalTrasladosImpuestoIVA0 = New System.Windows.Forms.TextBox()
        Me.btTimbrar = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtSelloPago = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtCadPago = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtCertPago = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtNoCertificadoSAT = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtSelloSAT = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtSelloCFD = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtRFCProvCertif = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtCP_CadenaOriginal = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.btRecuperarAcuseCancelacion = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.btCopyFiles = New System.Windows.Forms.Button()
        Me.btEmail = New System.Windows.Forms.Button()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.btSelFolder = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtCP_UUID = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btImprimir = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.btCancelar = New System.Windows.Forms.Button()
        Me.btRelacionar = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'btSelCliente
        '
        Me.btSelCliente.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelCliente.Image = CType(resources.GetObject("btSelCliente.Image"), System.Drawing.Image)
        Me.btSelCliente.Location = New System.Drawing.Point(136, 124)
        Me.btSelCliente.Name = "btSelCliente"
        Me.btSelCliente.Size = New System.Drawing.Size(25, 20)
        Me.btSelCliente.TabIndex = 154
        Me.btSelCliente.Tag = "NO"
        Me.btSelCliente.UseVisualStyleBackColor = True
        '
        'txtCP_Id_Cliente
        '
        Me.txtCP_Id_Cliente.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_Id_Cliente.Location = New System.Drawing.Point(161, 124)
        Me.txtCP_Id_Cliente.Name = "txtCP_Id_Cliente"
        Me.txtCP_Id_Cliente.ReadOnly = True
        Me.txtCP_Id_Cliente.Size = New System.Drawing.Size(368, 20)
        Me.txtCP_Id_Cliente.TabIndex = 153
        Me.txtCP_Id_Cliente.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(84, 127)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 152
        Me.Label8.Text = "Cliente"
        '
        'btSelFacturaOriginal
        '
        Me.btSelFacturaOriginal.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelFacturaOriginal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelFacturaOriginal.Image = CType(resources.GetObject("btSelFacturaOriginal.Image"), System.Drawing.Image)
        Me.btSelFacturaOriginal.Location = New System.Drawing.Point(76, 23)
        Me.btSelFacturaOriginal.Name = "btSelFacturaOriginal"
        Me.btSelFacturaOriginal.Size = New System.Drawing.Size(25, 20)
        Me.btSelFacturaOriginal.TabIndex = 157
        Me.btSelFacturaOriginal.Tag = "NO"
        Me.btSelFacturaOriginal.UseVisualStyleBackColor = True
        '
        'txtDR_UUID
        '
        Me.txtDR_UUID.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDR_UUID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDR_UUID.Location = New System.Drawing.Point(101, 23)
        Me.txtDR_UUID.Name = "txtDR_UUID"
        Me.txtDR_UUID.ReadOnly = True
        Me.txtDR_UUID.Size = New System.Drawing.Size(235, 20)
        Me.txtDR_UUID.TabIndex = 156
        Me.txtDR_UUID.TabStop = False
        '
        'txtCP_Folio
        '
        Me.txtCP_Folio.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_Folio.Location = New System.Drawing.Point(282, 99)
        Me.txtCP_Folio.Name = "txtCP_Folio"
        Me.txtCP_Folio.ReadOnly = True
        Me.txtCP_Folio.Size = New System.Drawing.Size(68, 20)
        Me.txtCP_Folio.TabIndex = 159
        Me.txtCP_Folio.TabStop = False
        Me.txtCP_Folio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(242, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 158
        Me.Label2.Text = "Folio"
        '
        'txtCP_Serie
        '
        Me.txtCP_Serie.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_Serie.Location = New System.Drawing.Point(136, 99)
        Me.txtCP_Serie.Name = "txtCP_Serie"
        Me.txtCP_Serie.ReadOnly = True
        Me.txtCP_Serie.Size = New System.Drawing.Size(95, 20)
        Me.txtCP_Serie.TabIndex = 161
        Me.txtCP_Serie.TabStop = False
        Me.txtCP_Serie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(94, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 160
        Me.Label3.Text = "Serie"
        '
        'dtCP_Fecha
        '
        Me.dtCP_Fecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtCP_Fecha.Location = New System.Drawing.Point(642, 149)
        Me.dtCP_Fecha.Name = "dtCP_Fecha"
        Me.dtCP_Fecha.Size = New System.Drawing.Size(101, 20)
        Me.dtCP_Fecha.TabIndex = 162
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(555, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 163
        Me.Label4.Text = "Fecha de Pago"
        '
        'txtDR_Serie
        '
        Me.txtDR_Serie.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDR_Serie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDR_Serie.Location = New System.Drawing.Point(412, 23)
        Me.txtDR_Serie.Name = "txtDR_Serie"
        Me.txtDR_Serie.ReadOnly = True
        Me.txtDR_Serie.Size = New System.Drawing.Size(35, 20)
        Me.txtDR_Serie.TabIndex = 167
        Me.txtDR_Serie.TabStop = False
        Me.txtDR_Serie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(347, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 166
        Me.Label5.Text = "Serie y Folio"
        '
        'txtDR_Folio
        '
        Me.txtDR_Folio.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDR_Folio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDR_Folio.Location = New System.Drawing.Point(447, 23)
        Me.txtDR_Folio.Name = "txtDR_Folio"
        Me.txtDR_Folio.ReadOnly = True
        Me.txtDR_Folio.Size = New System.Drawing.Size(66, 20)
        Me.txtDR_Folio.TabIndex = 165
        Me.txtDR_Folio.TabStop = False
        Me.txtDR_Folio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(13, 81)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 15)
        Me.Label14.TabIndex = 180
        Me.Label14.Text = "Complemento de Pago"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(15, 26)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 13)
        Me.Label15.TabIndex = 181
        Me.Label15.Text = "UUID DR"
        '
        'txtCP_Id_FormaPago
        '
        Me.txtCP_Id_FormaPago.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_Id_FormaPago.Location = New System.Drawing.Point(161, 149)
        Me.txtCP_Id_FormaPago.Name = "txtCP_Id_FormaPago"
        Me.txtCP_Id_FormaPago.ReadOnly = True
        Me.txtCP_Id_FormaPago.Size = New System.Drawing.Size(189, 20)
        Me.txtCP_Id_FormaPago.TabIndex = 183
        Me.txtCP_Id_FormaPago.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(117, 141)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(0, 13)
        Me.Label16.TabIndex = 182
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(38, 152)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(92, 13)
        Me.Label17.TabIndex = 184
        Me.Label17.Text = "Forma de Pago"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(583, 127)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 13)
        Me.Label18.TabIndex = 186
        Me.Label18.Text = "Moneda"
        '
        'txtCP_Id_Moneda
        '
        Me.txtCP_Id_Moneda.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_Id_Moneda.Location = New System.Drawing.Point(667, 124)
        Me.txtCP_Id_Moneda.Name = "txtCP_Id_Moneda"
        Me.txtCP_Id_Moneda.ReadOnly = True
        Me.txtCP_Id_Moneda.Size = New System.Drawing.Size(70, 20)
        Me.txtCP_Id_Moneda.TabIndex = 185
        Me.txtCP_Id_Moneda.TabStop = False
        '
        'txtCP_TipoCambio
        '
        Me.txtCP_TipoCambio.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_TipoCambio.Location = New System.Drawing.Point(737, 124)
        Me.txtCP_TipoCambio.Name = "txtCP_TipoCambio"
        Me.txtCP_TipoCambio.ReadOnly = True
        Me.txtCP_TipoCambio.Size = New System.Drawing.Size(166, 20)
        Me.txtCP_TipoCambio.TabIndex = 187
        Me.txtCP_TipoCambio.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(384, 152)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 13)
        Me.Label20.TabIndex = 190
        Me.Label20.Text = "Total"
        '
        'txtCP_Total
        '
        Me.txtCP_Total.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCP_Total.Location = New System.Drawing.Point(428, 149)
        Me.txtCP_Total.Name = "txtCP_Total"
        Me.txtCP_Total.ReadOnly = True
        Me.txtCP_Total.Size = New System.Drawing.Size(101, 20)
        Me.txtCP_Total.TabIndex = 189
        Me.txtCP_Total.TabStop = False
        Me.txtCP_Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btSelFormaPago
        '
        Me.btSelFormaPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelFormaPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelFormaPago.Image = CType(resources.GetObject("btSelFormaPago.Image"), System.Drawing.Image)
        Me.btSelFormaPago.Location = New System.Drawing.Point(136, 149)
        Me.btSelFormaPago.Name = "btSelFormaPago"
        Me.btSelFormaPago.Size = New System.Drawing.Size(25, 20)
        Me.btSelFormaPago.TabIndex = 191
        Me.btSelFormaPago.Tag = "NO"
        Me.btSelFormaPago.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(14, 10)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 13)
        Me.Label21.TabIndex = 192
        Me.Label21.Text = "RFC Banco Emisor"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(3, 76)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(113, 13)
        Me.Label22.TabIndex = 194
        Me.Label22.Text = "Nom. Banco Ordenan."
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(18, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(94, 13)
        Me.Label23.TabIndex = 196
        Me.Label23.Text = "Nº Cta. Ordenante"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(9, 54)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(101, 13)
        Me.Label24.TabIndex = 198
        Me.Label24.Text = "RFC Banco Destino"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(13, 98)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(99, 13)
        Me.Label25.TabIndex = 200
        Me.Label25.Text = "Nº Cta. Beneficiario"
        '
        'txtCP_RFC_BancoEmisor
        '
        Me.txtCP_RFC_BancoEmisor.Location = New System.Drawing.Point(116, 7)
        Me.txtCP_RFC_BancoEmisor.Name = "txtCP_RFC_BancoEmisor"
        Me.txtCP_RFC_BancoEmisor.Size = New System.Drawing.Size(149, 20)
        Me.txtCP_RFC_BancoEmisor.TabIndex = 202
        '
        'txtCP_NombreBancoOrdenante
        '
        Me.txtCP_NombreBancoOrdenante.Location = New System.Drawing.Point(116, 73)
        Me.txtCP_NombreBancoOrdenante.Name = "txtCP_NombreBancoOrdenante"
        Me.txtCP_NombreBancoOrdenante.Size = New System.Drawing.Size(149, 20)
        Me.txtCP_NombreBancoOrdenante.TabIndex = 203
        '
        'txtCP_NumCuentaOrdenante
        '
        Me.txtCP_NumCuentaOrdenante.Location = New System.Drawing.Point(116, 29)
        Me.txtCP_NumCuentaOrdenante.Name = "txtCP_NumCuentaOrdenante"
        Me.txtCP_NumCuentaOrdenante.Size = New System.Drawing.Size(149, 20)
        Me.txtCP_NumCuentaOrdenante.TabIndex = 204
        '
        'txtCP_RFCBancoDestino
        '
        Me.txtCP_RFCBancoDestino.Location = New System.Drawing.Point(116, 51)
        Me.txtCP_RFCBancoDestino.Name = "txtCP_RFCBancoDestino"
        Me.txtCP_RFCBancoDestino.Size = New System.Drawing.Size(149, 20)
        Me.txtCP_RFCBancoDestino.TabIndex = 205
        '
        'txtCP_NumCuentaBeneficiario
        '
        Me.txtCP_NumCuentaBeneficiario.Location = New System.Drawing.Point(116, 95)
        Me.txtCP_NumCuentaBeneficiario.Name = "txtCP_NumCuentaBeneficiario"
        Me.txtCP_NumCuentaBeneficiario.Size = New System.Drawing.Size(149, 20)
        Me.txtCP_NumCuentaBeneficiario.TabIndex = 206
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(30, 120)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 13)
        Me.Label26.TabIndex = 208
        Me.Label26.Text = "Nº de Operción"
        '
        'txtCP_NumOperacion
        '
        Me.txtCP_NumOperacion.BackColor = System.Drawing.SystemColors.Window
        Me.txtCP_NumOperacion.Location = New System.Drawing.Point(116, 117)
        Me.txtCP_NumOperacion.Name = "txtCP_NumOperacion"
        Me.txtCP_NumOperacion.Size = New System.Drawing.Size(149, 20)
        Me.txtCP_NumOperacion.TabIndex = 207
        Me.txtCP_NumOperacion.TabStop = False
        '
        'txtDR_Moneda
        '
        Me.txtDR_Moneda.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDR_Moneda.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDR_Moneda.Location = New System.Drawing.Point(785, 23)
        Me.txtDR_Moneda.Name = "txtDR_Moneda"
        Me.txtDR_Moneda.ReadOnly = True
        Me.txtDR_Moneda.Size = New System.Drawing.Size(44, 20)
        Me.txtDR_Moneda.TabIndex = 213
        Me.txtDR_Moneda.TabStop = False
        Me.txtDR_Moneda.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(733, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 13)
        Me.Label7.TabIndex = 212
        Me.Label7.Text = "Moneda"
        '
        'txtDR_Equivalencia
        '
        Me.txtDR_Equivalencia.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDR_Equivalencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDR_Equivalencia.Location = New System.Drawing.Point(829, 23)
        Me.txtDR_Equivalencia.Name = "txtDR_Equivalencia"
        Me.txtDR_Equivalencia.ReadOnly = True
        Me.txtDR_Equivalencia.Size = New System.Drawing.Size(58, 20)
        Me.txtDR_Equivalencia.TabIndex = 215
        Me.txtDR_Equivalencia.TabStop = False
        Me.txtDR_Equivalencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDR_NumParcialidad
        '
        Me.txtDR_NumParcialidad.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDR_NumParcialidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDR_NumParcialidad.Location = New System.Drawing.Point(76, 45)
        Me.txtDR_NumParcialidad.Name = "txtDR_NumParcialidad"
        Me.txtDR_NumParcialidad.ReadOnly = True
        Me.txtDR_NumParcialidad.Size = New System.Drawing.Size(53, 20)
        Me.txtDR_NumParcialidad.TabIndex = 217
        Me.txtDR_NumParcialidad.TabStop = False
        Me.txtDR_NumParcialidad.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(1, 48)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(74, 13)
        Me.Label29.TabIndex = 216
        Me.Label29.Text = "Parcialidad Nº"
        '
        'txtDR_SaldoAnterior
        '
        Me.txtDR_SaldoAnterior.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDR_SaldoAnterior.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDR_SaldoAnterior.Location = New System.Drawing.Point(235, 45)
        Me.txtDR_SaldoAnterior.Name = "txtDR_SaldoAnterior"
        Me.txtDR_SaldoAnterior.ReadOnly = True
        Me.txtDR_SaldoAnterior.Size = New System.Drawing.Size(101, 20)
        Me.txtDR_SaldoAnterior.TabIndex = 219
        Me.txtDR_SaldoAnterior.TabStop = False
        Me.txtDR_SaldoAnterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(173, 48)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(56, 13)
        Me.Label30.TabIndex = 218
        Me.Label30.Text = "Saldo Ant."
        '
        'txtDR_SaldoPagado
        '
        Me.txtDR_SaldoPagado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDR_SaldoPagado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDR_SaldoPagado.Location = New System.Drawing.Point(412, 45)
        Me.txtDR_SaldoPagado.Name = "txtDR_SaldoPagado"
        Me.txtDR_SaldoPagado.ReadOnly = True
        Me.txtDR_SaldoPagado.Size = New System.Drawing.Size(101, 20)
        Me.txtDR_SaldoPagado.TabIndex = 221
        Me.txtDR_SaldoPagado.TabStop = False
        Me.txtDR_SaldoPagado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(337, 48)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(74, 13)
        Me.Label31.TabIndex = 220
        Me.Label31.Text = "Saldo Pagado"
        '
        'txtDR_SaldoInsoluto
        '
        Me.txtDR_SaldoInsoluto.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDR_SaldoInsoluto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDR_SaldoInsoluto.Location = New System.Drawing.Point(627, 45)
        Me.txtDR_SaldoInsoluto.Name = "txtDR_SaldoInsoluto"
        Me.txtDR_SaldoInsoluto.ReadOnly = True
        Me.txtDR_SaldoInsoluto.Size = New System.Drawing.Size(100, 20)
        Me.txtDR_SaldoInsoluto.TabIndex = 223
        Me.txtDR_SaldoInsoluto.TabStop = False
        Me.txtDR_SaldoInsoluto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(546, 48)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(74, 13)
        Me.Label32.TabIndex = 222
        Me.Label32.Text = "Saldo Insoluto"
        '
        'btSelMoneda
        '
        Me.btSelMoneda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelMoneda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelMoneda.Image = CType(resources.GetObject("btSelMoneda.Image"), System.Drawing.Image)
        Me.btSelMoneda.Location = New System.Drawing.Point(642, 124)
        Me.btSelMoneda.Name = "btSelMoneda"
        Me.btSelMoneda.Size = New System.Drawing.Size(25, 20)
        Me.btSelMoneda.TabIndex = 228
        Me.btSelMoneda.Tag = "NO"
        Me.btSelMoneda.UseVisualStyleBackColor = True
        '
        'txtCP_Status
        '
        Me.txtCP_Status.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_Status.Location = New System.Drawing.Point(428, 99)
        Me.txtCP_Status.Name = "txtCP_Status"
        Me.txtCP_Status.ReadOnly = True
        Me.txtCP_Status.Size = New System.Drawing.Size(101, 20)
        Me.txtCP_Status.TabIndex = 230
        Me.txtCP_Status.TabStop = False
        Me.txtCP_Status.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(377, 102)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 229
        Me.Label10.Text = "Status"
        '
        'txtCP_FechaTimbrado
        '
        Me.txtCP_FechaTimbrado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_FechaTimbrado.Location = New System.Drawing.Point(116, 6)
        Me.txtCP_FechaTimbrado.Name = "txtCP_FechaTimbrado"
        Me.txtCP_FechaTimbrado.ReadOnly = True
        Me.txtCP_FechaTimbrado.Size = New System.Drawing.Size(101, 20)
        Me.txtCP_FechaTimbrado.TabIndex = 232
        Me.txtCP_FechaTimbrado.TabStop = False
        Me.txtCP_FechaTimbrado.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(26, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 13)
        Me.Label11.TabIndex = 231
        Me.Label11.Text = "Fecha Timbrado"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Id, Me.Id_ComplementoPago, Me.Id_Factura, Me.NumParcialidad, Me.UUID, Me.Serie, Me.Folio, Me.Fecha, Me.Total, Me.Moneda, Me.Cot, Me.SaldoAnterior, Me.SaldoPagado, Me.SaldoInsoluto, Me.ImporteCobrado})
        Me.DataGridView1.Location = New System.Drawing.Point(16, 481)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(907, 167)
        Me.DataGridView1.TabIndex = 251
        '
        'Id
        '
        Me.Id.HeaderText = "Id"
        Me.Id.Name = "Id"
        Me.Id.ReadOnly = True
        Me.Id.Visible = False
        Me.Id.Width = 20
        '
        'Id_ComplementoPago
        '
        Me.Id_ComplementoPago.HeaderText = "Id_ComplementoPago"
        Me.Id_ComplementoPago.Name = "Id_ComplementoPago"
        Me.Id_ComplementoPago.ReadOnly = True
        Me.Id_ComplementoPago.Visible = False
        Me.Id_ComplementoPago.Width = 50
        '
        'Id_Factura
        '
        Me.Id_Factura.HeaderText = "Id_Factura"
        Me.Id_Factura.Name = "Id_Factura"
        Me.Id_Factura.ReadOnly = True
        Me.Id_Factura.Visible = False
        Me.Id_Factura.Width = 50
        '
        'NumParcialidad
        '
        Me.NumParcialidad.HeaderText = "Parc. Nº"
        Me.NumParcialidad.Name = "NumParcialidad"
        Me.NumParcialidad.ReadOnly = True
        Me.NumParcialidad.Width = 70
        '
        'UUID
        '
        Me.UUID.HeaderText = "UUID"
        Me.UUID.Name = "UUID"
        Me.UUID.ReadOnly = True
        Me.UUID.Width = 50
        '
        'Serie
        '
        Me.Serie.HeaderText = "Serie"
        Me.Serie.Name = "Serie"
        Me.Serie.ReadOnly = True
        Me.Serie.Width = 50
        '
        'Folio
        '
        Me.Folio.HeaderText = "Folio"
        Me.Folio.Name = "Folio"
        Me.Folio.ReadOnly = True
        Me.Folio.Width = 50
        '
        'Fecha
        '
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 50
        '
        'Total
        '
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        Me.Total.Width = 50
        '
        'Moneda
        '
        Me.Moneda.HeaderText = "Moneda"
        Me.Moneda.Name = "Moneda"
        Me.Moneda.ReadOnly = True
        Me.Moneda.Width = 50
        '
        'Cot
        '
        Me.Cot.HeaderText = "Cot"
        Me.Cot.Name = "Cot"
        Me.Cot.ReadOnly = True
        Me.Cot.Width = 50
        '
        'SaldoAnterior
        '
        Me.SaldoAnterior.HeaderText = "Saldo Anterior"
        Me.SaldoAnterior.Name = "SaldoAnterior"
        Me.SaldoAnterior.ReadOnly = True
        '
        'SaldoPagado
        '
        Me.SaldoPagado.HeaderText = "Saldo Pagado"
        Me.SaldoPagado.Name = "SaldoPagado"
        Me.SaldoPagado.ReadOnly = True
        '
        'SaldoInsoluto
        '
        Me.SaldoInsoluto.HeaderText = "Saldo Insoluto"
        Me.SaldoInsoluto.Name = "SaldoInsoluto"
        Me.SaldoInsoluto.ReadOnly = True
        '
        'ImporteCobrado
        '
        Me.ImporteCobrado.HeaderText = "Importe Cobrado"
        Me.ImporteCobrado.Name = "ImporteCobrado"
        Me.ImporteCobrado.ReadOnly = True
        Me.ImporteCobrado.Width = 120
        '
        'btAgregar
        '
        Me.btAgregar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btAgregar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAgregar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAgregar.Image = CType(resources.GetObject("btAgregar.Image"), System.Drawing.Image)
        Me.btAgregar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAgregar.Location = New System.Drawing.Point(235, 75)
        Me.btAgregar.Name = "btAgregar"
        Me.btAgregar.Size = New System.Drawing.Size(101, 26)
        Me.btAgregar.TabIndex = 252
        Me.btAgregar.Text = "Agregar"
        Me.btAgregar.UseVisualStyleBackColor = True
        '
        'txtCP_Notas
        '
        Me.txtCP_Notas.Location = New System.Drawing.Point(10, 2)
        Me.txtCP_Notas.Multiline = True
        Me.txtCP_Notas.Name = "txtCP_Notas"
        Me.txtCP_Notas.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCP_Notas.Size = New System.Drawing.Size(879, 151)
        Me.txtCP_Notas.TabIndex = 254
        '
        'txtDR_ImporteCobrado
        '
        Me.txtDR_ImporteCobrado.Location = New System.Drawing.Point(74, 74)
        Me.txtDR_ImporteCobrado.Name = "txtDR_ImporteCobrado"
        Me.txtDR_ImporteCobrado.Size = New System.Drawing.Size(101, 20)
        Me.txtDR_ImporteCobrado.TabIndex = 256
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(26, 77)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(42, 13)
        Me.Label41.TabIndex = 255
        Me.Label41.Text = "Monto"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btTotalImporte)
        Me.GroupBox1.Controls.Add(Me.btQuitar)
        Me.GroupBox1.Controls.Add(Me.txtDR_Fecha)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtDR_Total)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDR_UUID)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.btAgregar)
        Me.GroupBox1.Controls.Add(Me.txtDR_SaldoInsoluto)
        Me.GroupBox1.Controls.Add(Me.Label41)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.txtDR_ImporteCobrado)
        Me.GroupBox1.Controls.Add(Me.txtDR_SaldoPagado)
        Me.GroupBox1.Controls.Add(Me.txtDR_NumParcialidad)
        Me.GroupBox1.Controls.Add(Me.txtDR_SaldoAnterior)
        Me.GroupBox1.Controls.Add(Me.txtDR_Equivalencia)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.txtDR_Moneda)
        Me.GroupBox1.Controls.Add(Me.txtDR_Serie)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtDR_Folio)
        Me.GroupBox1.Controls.Add(Me.btSelFacturaOriginal)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(16, 372)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(907, 103)
        Me.GroupBox1.TabIndex = 275
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Documentos Relacionados (DR)"
        '
        'btTotalImporte
        '
        Me.btTotalImporte.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btTotalImporte.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTotalImporte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btTotalImporte.Image = CType(resources.GetObject("btTotalImporte.Image"), System.Drawing.Image)
        Me.btTotalImporte.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTotalImporte.Location = New System.Drawing.Point(176, 71)
        Me.btTotalImporte.Name = "btTotalImporte"
        Me.btTotalImporte.Size = New System.Drawing.Size(31, 26)
        Me.btTotalImporte.TabIndex = 262
        Me.btTotalImporte.UseVisualStyleBackColor = True
        '
        'btQuitar
        '
        Me.btQuitar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btQuitar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btQuitar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQuitar.Image = CType(resources.GetObject("btQuitar.Image"), System.Drawing.Image)
        Me.btQuitar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btQuitar.Location = New System.Drawing.Point(785, 72)
        Me.btQuitar.Name = "btQuitar"
        Me.btQuitar.Size = New System.Drawing.Size(101, 26)
        Me.btQuitar.TabIndex = 261
        Me.btQuitar.Text = "Quitar"
        Me.btQuitar.UseVisualStyleBackColor = True
        '
        'txtDR_Fecha
        '
        Me.txtDR_Fecha.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDR_Fecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDR_Fecha.Location = New System.Drawing.Point(785, 45)
        Me.txtDR_Fecha.Name = "txtDR_Fecha"
        Me.txtDR_Fecha.ReadOnly = True
        Me.txtDR_Fecha.Size = New System.Drawing.Size(102, 20)
        Me.txtDR_Fecha.TabIndex = 260
        Me.txtDR_Fecha.TabStop = False
        Me.txtDR_Fecha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(742, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 13)
        Me.Label9.TabIndex = 259
        Me.Label9.Text = "Fecha"
        '
        'txtDR_Total
        '
        Me.txtDR_Total.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDR_Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDR_Total.Location = New System.Drawing.Point(627, 23)
        Me.txtDR_Total.Name = "txtDR_Total"
        Me.txtDR_Total.ReadOnly = True
        Me.txtDR_Total.Size = New System.Drawing.Size(100, 20)
        Me.txtDR_Total.TabIndex = 258
        Me.txtDR_Total.TabStop = False
        Me.txtDR_Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(588, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 257
        Me.Label1.Text = "Total"
        '
        'btSalir
        '
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(863, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 277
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
        Me.btAceptar.Location = New System.Drawing.Point(797, 12)
        Me.btAceptar.Name = "btAceptar"
        Me.btAceptar.Size = New System.Drawing.Size(60, 42)
        Me.btAceptar.TabIndex = 276
        Me.btAceptar.Tag = "NO"
        Me.btAceptar.Text = "Aceptar"
        Me.btAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAceptar.UseVisualStyleBackColor = True
        '
        'chk_SPEI
        '
        Me.chk_SPEI.AutoSize = True
        Me.chk_SPEI.Location = New System.Drawing.Point(280, 7)
        Me.chk_SPEI.Name = "chk_SPEI"
        Me.chk_SPEI.Size = New System.Drawing.Size(50, 17)
        Me.chk_SPEI.TabIndex = 278
        Me.chk_SPEI.Text = "SPEI"
        Me.chk_SPEI.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(36, 19)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(74, 13)
        Me.Label43.TabIndex = 257
        Me.Label43.Text = "Total Ret. IVA"
        '
        'txtCP_TotalRetIVA
        '
        Me.txtCP_TotalRetIVA.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_TotalRetIVA.Location = New System.Drawing.Point(116, 16)
        Me.txtCP_TotalRetIVA.Name = "txtCP_TotalRetIVA"
        Me.txtCP_TotalRetIVA.ReadOnly = True
        Me.txtCP_TotalRetIVA.Size = New System.Drawing.Size(101, 20)
        Me.txtCP_TotalRetIVA.TabIndex = 258
        Me.txtCP_TotalRetIVA.TabStop = False
        Me.txtCP_TotalRetIVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(35, 44)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(75, 13)
        Me.Label42.TabIndex = 259
        Me.Label42.Text = "Total Ret. ISR"
        '
        'txtCP_TotalRetISR
        '
        Me.txtCP_TotalRetISR.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_TotalRetISR.Location = New System.Drawing.Point(116, 41)
        Me.txtCP_TotalRetISR.Name = "txtCP_TotalRetISR"
        Me.txtCP_TotalRetISR.ReadOnly = True
        Me.txtCP_TotalRetISR.Size = New System.Drawing.Size(101, 20)
        Me.txtCP_TotalRetISR.TabIndex = 260
        Me.txtCP_TotalRetISR.TabStop = False
        Me.txtCP_TotalRetISR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(326, 15)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(74, 13)
        Me.Label47.TabIndex = 261
        Me.Label47.Text = "Base IVA 16%"
        '
        'txtCP_TotalTrasladoBaseIVA16
        '
        Me.txtCP_TotalTrasladoBaseIVA16.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_TotalTrasladoBaseIVA16.Location = New System.Drawing.Point(407, 12)
        Me.txtCP_TotalTrasladoBaseIVA16.Name = "txtCP_TotalTrasladoBaseIVA16"
        Me.txtCP_TotalTrasladoBaseIVA16.ReadOnly = True
        Me.txtCP_TotalTrasladoBaseIVA16.Size = New System.Drawing.Size(101, 20)
        Me.txtCP_TotalTrasladoBaseIVA16.TabIndex = 262
        Me.txtCP_TotalTrasladoBaseIVA16.TabStop = False
        Me.txtCP_TotalTrasladoBaseIVA16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(332, 42)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(68, 13)
        Me.Label46.TabIndex = 263
        Me.Label46.Text = "Base IVA 8%"
        '
        'txtCP_TotalTrasladoBaseIVA8
        '
        Me.txtCP_TotalTrasladoBaseIVA8.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_TotalTrasladoBaseIVA8.Location = New System.Drawing.Point(407, 38)
        Me.txtCP_TotalTrasladoBaseIVA8.Name = "txtCP_TotalTrasladoBaseIVA8"
        Me.txtCP_TotalTrasladoBaseIVA8.ReadOnly = True
        Me.txtCP_TotalTrasladoBaseIVA8.Size = New System.Drawing.Size(101, 20)
        Me.txtCP_TotalTrasladoBaseIVA8.TabIndex = 264
        Me.txtCP_TotalTrasladoBaseIVA8.TabStop = False
        Me.txtCP_TotalTrasladoBaseIVA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(332, 68)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(68, 13)
        Me.Label45.TabIndex = 265
        Me.Label45.Text = "Base IVA 0%"
        '
        'txtCP_TotalTrasladoBaseIVA0
        '
        Me.txtCP_TotalTrasladoBaseIVA0.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_TotalTrasladoBaseIVA0.Location = New System.Drawing.Point(407, 64)
        Me.txtCP_TotalTrasladoBaseIVA0.Name = "txtCP_TotalTrasladoBaseIVA0"
        Me.txtCP_TotalTrasladoBaseIVA0.ReadOnly = True
        Me.txtCP_TotalTrasladoBaseIVA0.Size = New System.Drawing.Size(101, 20)
        Me.txtCP_TotalTrasladoBaseIVA0.TabIndex = 266
        Me.txtCP_TotalTrasladoBaseIVA0.TabStop = False
        Me.txtCP_TotalTrasladoBaseIVA0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(307, 93)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(93, 13)
        Me.Label44.TabIndex = 267
        Me.Label44.Text = "Base IVA Excento"
        '
        'txtCP_TotalTrasladoBaseIVAExcento
        '
        Me.txtCP_TotalTrasladoBaseIVAExcento.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_TotalTrasladoBaseIVAExcento.Location = New System.Drawing.Point(407, 90)
        Me.txtCP_TotalTrasladoBaseIVAExcento.Name = "txtCP_TotalTrasladoBaseIVAExcento"
        Me.txtCP_TotalTrasladoBaseIVAExcento.ReadOnly = True
        Me.txtCP_TotalTrasladoBaseIVAExcento.Size = New System.Drawing.Size(101, 20)
        Me.txtCP_TotalTrasladoBaseIVAExcento.TabIndex = 268
        Me.txtCP_TotalTrasladoBaseIVAExcento.TabStop = False
        Me.txtCP_TotalTrasladoBaseIVAExcento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(707, 19)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(71, 13)
        Me.Label50.TabIndex = 269
        Me.Label50.Text = "Total IVA16%"
        '
        'txtCP_TotalTrasladosImpuestoIVA16
        '
        Me.txtCP_TotalTrasladosImpuestoIVA16.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_TotalTrasladosImpuestoIVA16.Location = New System.Drawing.Point(781, 16)
        Me.txtCP_TotalTrasladosImpuestoIVA16.Name = "txtCP_TotalTrasladosImpuestoIVA16"
        Me.txtCP_TotalTrasladosImpuestoIVA16.ReadOnly = True
        Me.txtCP_TotalTrasladosImpuestoIVA16.Size = New System.Drawing.Size(101, 20)
        Me.txtCP_TotalTrasladosImpuestoIVA16.TabIndex = 270
        Me.txtCP_TotalTrasladosImpuestoIVA16.TabStop = False
        Me.txtCP_TotalTrasladosImpuestoIVA16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(710, 44)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(68, 13)
        Me.Label49.TabIndex = 271
        Me.Label49.Text = "Total IVA 8%"
        '
        'txtCP_TotalTrasladosImpuestoIVA8
        '
        Me.txtCP_TotalTrasladosImpuestoIVA8.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_TotalTrasladosImpuestoIVA8.Location = New System.Drawing.Point(781, 43)
        Me.txtCP_TotalTrasladosImpuestoIVA8.Name = "txtCP_TotalTrasladosImpuestoIVA8"
        Me.txtCP_TotalTrasladosImpuestoIVA8.ReadOnly = True
        Me.txtCP_TotalTrasladosImpuestoIVA8.Size = New System.Drawing.Size(101, 20)
        Me.txtCP_TotalTrasladosImpuestoIVA8.TabIndex = 272
        Me.txtCP_TotalTrasladosImpuestoIVA8.TabStop = False
        Me.txtCP_TotalTrasladosImpuestoIVA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(710, 72)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(68, 13)
        Me.Label48.TabIndex = 273
        Me.Label48.Text = "Total IVA 0%"
        '
        'txtCP_TotalTrasladosImpuestoIVA0
        '
        Me.txtCP_TotalTrasladosImpuestoIVA0.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_TotalTrasladosImpuestoIVA0.Location = New System.Drawing.Point(781, 69)
        Me.txtCP_TotalTrasladosImpuestoIVA0.Name = "txtCP_TotalTrasladosImpuestoIVA0"
        Me.txtCP_TotalTrasladosImpuestoIVA0.ReadOnly = True
        Me.txtCP_TotalTrasladosImpuestoIVA0.Size = New System.Drawing.Size(101, 20)
        Me.txtCP_TotalTrasladosImpuestoIVA0.TabIndex = 274
        Me.txtCP_TotalTrasladosImpuestoIVA0.TabStop = False
        Me.txtCP_TotalTrasladosImpuestoIVA0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btTimbrar
        '
        Me.btTimbrar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btTimbrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTimbrar.Image = CType(resources.GetObject("btTimbrar.Image"), System.Drawing.Image)
        Me.btTimbrar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btTimbrar.Location = New System.Drawing.Point(18, 12)
        Me.btTimbrar.Name = "btTimbrar"
        Me.btTimbrar.Size = New System.Drawing.Size(60, 42)
        Me.btTimbrar.TabIndex = 279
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
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(16, 179)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(907, 187)
        Me.TabControl1.TabIndex = 280
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.txtCP_TotalTrasladosImpuestoIVA8)
        Me.TabPage1.Controls.Add(Me.Label43)
        Me.TabPage1.Controls.Add(Me.txtCP_TotalRetIVA)
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.txtCP_TotalRetISR)
        Me.TabPage1.Controls.Add(Me.Label47)
        Me.TabPage1.Controls.Add(Me.txtCP_TotalTrasladosImpuestoIVA0)
        Me.TabPage1.Controls.Add(Me.txtCP_TotalTrasladoBaseIVA16)
        Me.TabPage1.Controls.Add(Me.Label46)
        Me.TabPage1.Controls.Add(Me.Label48)
        Me.TabPage1.Controls.Add(Me.txtCP_TotalTrasladoBaseIVA8)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.txtCP_TotalTrasladosImpuestoIVA16)
        Me.TabPage1.Controls.Add(Me.txtCP_TotalTrasladoBaseIVA0)
        Me.TabPage1.Controls.Add(Me.Label50)
        Me.TabPage1.Controls.Add(Me.Label49)
        Me.TabPage1.Controls.Add(Me.Label44)
        Me.TabPage1.Controls.Add(Me.txtCP_TotalTrasladoBaseIVAExcento)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(899, 161)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Impuestos"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage2.Controls.Add(Me.txtSelloPago)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.txtCadPago)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.txtCertPago)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.txtCP_RFC_BancoEmisor)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.chk_SPEI)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.txtCP_NombreBancoOrdenante)
        Me.TabPage2.Controls.Add(Me.txtCP_NumCuentaOrdenante)
        Me.TabPage2.Controls.Add(Me.txtCP_RFCBancoDestino)
        Me.TabPage2.Controls.Add(Me.txtCP_NumCuentaBeneficiario)
        Me.TabPage2.Controls.Add(Me.txtCP_NumOperacion)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(899, 161)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Información Bancarizada"
        '
        'txtSelloPago
        '
        Me.txtSelloPago.BackColor = System.Drawing.SystemColors.Window
        Me.txtSelloPago.Location = New System.Drawing.Point(409, 97)
        Me.txtSelloPago.Multiline = True
        Me.txtSelloPago.Name = "txtSelloPago"
        Me.txtSelloPago.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelloPago.Size = New System.Drawing.Size(474, 40)
        Me.txtSelloPago.TabIndex = 283
        Me.txtSelloPago.TabStop = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(342, 114)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(58, 13)
        Me.Label27.TabIndex = 284
        Me.Label27.Text = "Sello Pago"
        '
        'txtCadPago
        '
        Me.txtCadPago.BackColor = System.Drawing.SystemColors.Window
        Me.txtCadPago.Location = New System.Drawing.Point(408, 7)
        Me.txtCadPago.Multiline = True
        Me.txtCadPago.Name = "txtCadPago"
        Me.txtCadPago.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCadPago.Size = New System.Drawing.Size(474, 40)
        Me.txtCadPago.TabIndex = 281
        Me.txtCadPago.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(343, 10)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(57, 13)
        Me.Label19.TabIndex = 282
        Me.Label19.Text = "Cad. Pago"
        '
        'txtCertPago
        '
        Me.txtCertPago.BackColor = System.Drawing.SystemColors.Window
        Me.txtCertPago.Location = New System.Drawing.Point(409, 52)
        Me.txtCertPago.Multiline = True
        Me.txtCertPago.Name = "txtCertPago"
        Me.txtCertPago.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCertPago.Size = New System.Drawing.Size(474, 40)
        Me.txtCertPago.TabIndex = 279
        Me.txtCertPago.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(343, 62)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 13)
        Me.Label13.TabIndex = 280
        Me.Label13.Text = "Cert. Pago"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage3.Controls.Add(Me.txtCP_Notas)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(899, 161)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Notas"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage4.Controls.Add(Me.txtNoCertificadoSAT)
        Me.TabPage4.Controls.Add(Me.Label38)
        Me.TabPage4.Controls.Add(Me.txtSelloSAT)
        Me.TabPage4.Controls.Add(Me.Label39)
        Me.TabPage4.Controls.Add(Me.txtSelloCFD)
        Me.TabPage4.Controls.Add(Me.Label37)
        Me.TabPage4.Controls.Add(Me.txtRFCProvCertif)
        Me.TabPage4.Controls.Add(Me.Label36)
        Me.TabPage4.Controls.Add(Me.txtCP_CadenaOriginal)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.txtCP_FechaTimbrado)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(899, 161)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "CFDI"
        '
        'txtNoCertificadoSAT
        '
        Me.txtNoCertificadoSAT.BackColor = System.Drawing.Color.Cornsilk
        Me.txtNoCertificadoSAT.Location = New System.Drawing.Point(623, 6)
        Me.txtNoCertificadoSAT.Name = "txtNoCertificadoSAT"
        Me.txtNoCertificadoSAT.ReadOnly = True
        Me.txtNoCertificadoSAT.Size = New System.Drawing.Size(94, 20)
        Me.txtNoCertificadoSAT.TabIndex = 286
        Me.txtNoCertificadoSAT.TabStop = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(516, 9)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(96, 13)
        Me.Label38.TabIndex = 285
        Me.Label38.Text = "Nº Certificado SAT"
        '
        'txtSelloSAT
        '
        Me.txtSelloSAT.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSelloSAT.Location = New System.Drawing.Point(116, 102)
        Me.txtSelloSAT.Multiline = True
        Me.txtSelloSAT.Name = "txtSelloSAT"
        Me.txtSelloSAT.ReadOnly = True
        Me.txtSelloSAT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelloSAT.Size = New System.Drawing.Size(775, 35)
        Me.txtSelloSAT.TabIndex = 284
        Me.txtSelloSAT.TabStop = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(56, 105)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(54, 13)
        Me.Label39.TabIndex = 283
        Me.Label39.Text = "Sello SAT"
        '
        'txtSelloCFD
        '
        Me.txtSelloCFD.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSelloCFD.Location = New System.Drawing.Point(116, 65)
        Me.txtSelloCFD.Multiline = True
        Me.txtSelloCFD.Name = "txtSelloCFD"
        Me.txtSelloCFD.ReadOnly = True
        Me.txtSelloCFD.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelloCFD.Size = New System.Drawing.Size(775, 35)
        Me.txtSelloCFD.TabIndex = 284
        Me.txtSelloCFD.TabStop = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(56, 68)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(54, 13)
        Me.Label37.TabIndex = 283
        Me.Label37.Text = "Sello CFD"
        '
        'txtRFCProvCertif
        '
        Me.txtRFCProvCertif.BackColor = System.Drawing.Color.Cornsilk
        Me.txtRFCProvCertif.Location = New System.Drawing.Point(408, 6)
        Me.txtRFCProvCertif.Name = "txtRFCProvCertif"
        Me.txtRFCProvCertif.ReadOnly = True
        Me.txtRFCProvCertif.Size = New System.Drawing.Size(101, 20)
        Me.txtRFCProvCertif.TabIndex = 284
        Me.txtRFCProvCertif.TabStop = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(314, 9)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(86, 13)
        Me.Label36.TabIndex = 283
        Me.Label36.Text = "RFC Prov. Certif."
        '
        'txtCP_CadenaOriginal
        '
        Me.txtCP_CadenaOriginal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_CadenaOriginal.Location = New System.Drawing.Point(116, 28)
        Me.txtCP_CadenaOriginal.Multiline = True
        Me.txtCP_CadenaOriginal.Name = "txtCP_CadenaOriginal"
        Me.txtCP_CadenaOriginal.ReadOnly = True
        Me.txtCP_CadenaOriginal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCP_CadenaOriginal.Size = New System.Drawing.Size(775, 35)
        Me.txtCP_CadenaOriginal.TabIndex = 282
        Me.txtCP_CadenaOriginal.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(28, 31)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 13)
        Me.Label12.TabIndex = 281
        Me.Label12.Text = "Cadena Original"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage5.Controls.Add(Me.btRecuperarAcuseCancelacion)
        Me.TabPage5.Controls.Add(Me.Label28)
        Me.TabPage5.Controls.Add(Me.Label33)
        Me.TabPage5.Controls.Add(Me.btCopyFiles)
        Me.TabPage5.Controls.Add(Me.btEmail)
        Me.TabPage5.Controls.Add(Me.txtEmail)
        Me.TabPage5.Controls.Add(Me.btSelFolder)
        Me.TabPage5.Controls.Add(Me.txtFolder)
        Me.TabPage5.Controls.Add(Me.Label51)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(899, 161)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Archivos CFDI"
        '
        'btRecuperarAcuseCancelacion
        '
        Me.btRecuperarAcuseCancelacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRecuperarAcuseCancelacion.Image = CType(resources.GetObject("btRecuperarAcuseCancelacion.Image"), System.Drawing.Image)
        Me.btRecuperarAcuseCancelacion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btRecuperarAcuseCancelacion.Location = New System.Drawing.Point(668, 108)
        Me.btRecuperarAcuseCancelacion.Name = "btRecuperarAcuseCancelacion"
        Me.btRecuperarAcuseCancelacion.Size = New System.Drawing.Size(225, 47)
        Me.btRecuperarAcuseCancelacion.TabIndex = 135
        Me.btRecuperarAcuseCancelacion.Text = "Recuperar Acuse de Cancelación"
        Me.btRecuperarAcuseCancelacion.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(177, 86)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(139, 13)
        Me.Label28.TabIndex = 134
        Me.Label28.Text = "(separar cuentas con coma)"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(67, 66)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(99, 13)
        Me.Label33.TabIndex = 133
        Me.Label33.Text = "Enviar por Email"
        '
        'btCopyFiles
        '
        Me.btCopyFiles.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btCopyFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCopyFiles.Image = CType(resources.GetObject("btCopyFiles.Image"), System.Drawing.Image)
        Me.btCopyFiles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCopyFiles.Location = New System.Drawing.Point(779, 9)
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
        Me.btEmail.Location = New System.Drawing.Point(779, 57)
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
        Me.txtEmail.Location = New System.Drawing.Point(180, 63)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(593, 20)
        Me.txtEmail.TabIndex = 129
        Me.txtEmail.TabStop = False
        '
        'btSelFolder
        '
        Me.btSelFolder.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelFolder.Image = CType(resources.GetObject("btSelFolder.Image"), System.Drawing.Image)
        Me.btSelFolder.Location = New System.Drawing.Point(180, 25)
        Me.btSelFolder.Name = "btSelFolder"
        Me.btSelFolder.Size = New System.Drawing.Size(25, 20)
        Me.btSelFolder.TabIndex = 127
        Me.btSelFolder.Tag = "NO"
        Me.btSelFolder.UseVisualStyleBackColor = True
        '
        'txtFolder
        '
        Me.txtFolder.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFolder.Location = New System.Drawing.Point(205, 25)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(568, 20)
        Me.txtFolder.TabIndex = 126
        Me.txtFolder.TabStop = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(15, 29)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(156, 13)
        Me.Label51.TabIndex = 125
        Me.Label51.Text = "Copiar archivo PDF y XML"
        '
        'txtCP_UUID
        '
        Me.txtCP_UUID.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCP_UUID.Location = New System.Drawing.Point(643, 99)
        Me.txtCP_UUID.Name = "txtCP_UUID"
        Me.txtCP_UUID.ReadOnly = True
        Me.txtCP_UUID.Size = New System.Drawing.Size(260, 20)
        Me.txtCP_UUID.TabIndex = 282
        Me.txtCP_UUID.TabStop = False
        Me.txtCP_UUID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(601, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 281
        Me.Label6.Text = "UUID"
        '
        'btImprimir
        '
        Me.btImprimir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btImprimir.Image = CType(resources.GetObject("btImprimir.Image"), System.Drawing.Image)
        Me.btImprimir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btImprimir.Location = New System.Drawing.Point(84, 12)
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(60, 42)
        Me.btImprimir.TabIndex = 283
        Me.btImprimir.Tag = "NO"
        Me.btImprimir.Text = "Imprimir"
        Me.btImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btImprimir.UseVisualStyleBackColor = True
        '
        'btCancelar
        '
        Me.btCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancelar.Image = CType(resources.GetObject("btCancelar.Image"), System.Drawing.Image)
        Me.btCancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btCancelar.Location = New System.Drawing.Point(150, 12)
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Size = New System.Drawing.Size(60, 42)
        Me.btCancelar.TabIndex = 284
        Me.btCancelar.Tag = "NO"
        Me.btCancelar.Text = "Cancelar"
        Me.btCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btCancelar.UseVisualStyleBackColor = True
        '
        'btRelacionar
        '
        Me.btRelacionar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btRelacionar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRelacionar.Image = CType(resources.GetObject("btRelacionar.Image"), System.Drawing.Image)
        Me.btRelacionar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btRelacionar.Location = New System.Drawing.Point(216, 12)
        Me.btRelacionar.Name = "btRelacionar"
        Me.btRelacionar.Size = New System.Drawing.Size(176, 42)
        Me.btRelacionar.TabIndex = 285
        Me.btRelacionar.Tag = "NO"
        Me.btRelacionar.Text = "Relacionar con REP cancelado"
        Me.btRelacionar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btRelacionar.UseVisualStyleBackColor = True
        '
        'frmEditarComplementoPagos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(937, 659)
        Me.Controls.Add(Me.btRelacionar)
        Me.Controls.Add(Me.btCancelar)
        Me.Controls.Add(Me.btImprimir)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btTimbrar)
        Me.Controls.Add(Me.txtCP_UUID)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.btAceptar)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.txtCP_Status)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.btSelMoneda)
        Me.Controls.Add(Me.btSelFormaPago)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtCP_Total)
        Me.Controls.Add(Me.txtCP_TipoCambio)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtCP_Id_Moneda)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtCP_Id_FormaPago)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtCP_Fecha)
        Me.Controls.Add(Me.txtCP_Serie)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCP_Folio)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btSelCliente)
        Me.Controls.Add(Me.txtCP_Id_Cliente)
        Me.Controls.Add(Me.Label8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEditarComplementoPagos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Recibo Electrónico de Pago (REP)"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btSelCliente As System.Windows.Forms.Button
    Friend WithEvents txtCP_Id_Cliente As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btSelFacturaOriginal As System.Windows.Forms.Button
    Friend WithEvents txtDR_UUID As System.Windows.Forms.TextBox
    Friend WithEvents txtCP_Folio As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCP_Serie As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtCP_Fecha As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDR_Serie As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDR_Folio As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtCP_Id_FormaPago As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtCP_Id_Moneda As System.Windows.Forms.TextBox
    Friend WithEvents txtCP_TipoCambio As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtCP_Total As System.Windows.Forms.TextBox
    Friend WithEvents btSelFormaPago As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtCP_RFC_BancoEmisor As System.Windows.Forms.TextBox
    Friend WithEvents txtCP_NombreBancoOrdenante As System.Windows.Forms.TextBox
    Friend WithEvents txtCP_NumCuentaOrdenante As System.Windows.Forms.TextBox
    Friend WithEvents txtCP_RFCBancoDestino As System.Windows.Forms.TextBox
    Friend WithEvents txtCP_NumCuentaBeneficiario As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtCP_NumOperacion As System.Windows.Forms.TextBox
    Friend WithEvents txtDR_Moneda As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtDR_Equivalencia As TextBox
    Friend WithEvents txtDR_NumParcialidad As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents txtDR_SaldoAnterior As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents txtDR_SaldoPagado As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents txtDR_SaldoInsoluto As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents btSelMoneda As Button
    Friend WithEvents txtCP_Status As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtCP_FechaTimbrado As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents btAgregar As Button
    Friend WithEvents txtCP_Notas As TextBox
    Friend WithEvents txtDR_ImporteCobrado As TextBox
    Friend WithEvents Label41 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtDR_Total As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btSalir As Button
    Friend WithEvents btAceptar As Button
    Friend WithEvents chk_SPEI As CheckBox
    Friend WithEvents Label43 As Label
    Friend WithEvents txtCP_TotalRetIVA As TextBox
    Friend WithEvents Label42 As Label
    Friend WithEvents txtCP_TotalRetISR As TextBox
    Friend WithEvents Label47 As Label
    Friend WithEvents txtCP_TotalTrasladoBaseIVA16 As TextBox
    Friend WithEvents Label46 As Label
    Friend WithEvents txtCP_TotalTrasladoBaseIVA8 As TextBox
    Friend WithEvents Label45 As Label
End Class
