Partial Class frmEditarFactura
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditarFactura))
        Me.btSelCliente = New System.Windows.Forms.Button()
        Me.txtId_Cliente = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtComprobante = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSerie = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFolio = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSubTotal1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDescuento = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSubTotalFinal = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtIVA_Retenido = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtIVA_Trasladado = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtISR_Retenido = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtSaldo = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtPagado = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btSelFormaDePago = New System.Windows.Forms.Button()
        Me.txtFormaPago = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btSelMetodoDePago = New System.Windows.Forms.Button()
        Me.txtMetodoPago = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btSelUsoCFDI = New System.Windows.Forms.Button()
        Me.txtUso_Del_CFDI = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.btAceptar = New System.Windows.Forms.Button()
        Me.txtNotas = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtCondicionesDePago = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GrillaFactura = New System.Windows.Forms.DataGridView()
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
        Me.btSelConcepto = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_Concepto = New System.Windows.Forms.TextBox()
        Me.txtConceptoSeleccionado_Cantidad = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_PrecioUnitario = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_SubTotal1 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_ObjetoImponible = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_IVA_Retenido = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_ISR_Retenido = New System.Windows.Forms.TextBox()
        Me.txtConceptoSeleccionado_IVA_Trasladado = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btQuitar_a_Factura = New System.Windows.Forms.Button()
        Me.txtConceptoSeleccionado_TotalFinal = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_Descuento = New System.Windows.Forms.TextBox()
        Me.btAgregar_a_Factura = New System.Windows.Forms.Button()
        Me.txtConceptoSeleccionado_Codigo = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.dtFecha = New System.Windows.Forms.DateTimePicker()
        Me.btSelMoneda = New System.Windows.Forms.Button()
        Me.txtMoneda = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCotizacion = New System.Windows.Forms.TextBox()
        Me.btTimbrar = New System.Windows.Forms.Button()
        Me.btImprimir = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btEditarConcepto = New System.Windows.Forms.Button()
        Me.txtConceptoSeleccionado_IVA_Exento = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtConceptoSeleccionado_SubTotalFinal = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.btDescuento = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtCadenaOriginal = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtSelloSAT = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtNoCertificadoSAT = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtSelloCFD = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtRFCProvCertif = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtFechaTimbrado = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btRecuperarAcuseCancelacion = New System.Windows.Forms.Button()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.btCopyFiles = New System.Windows.Forms.Button()
        Me.btEmail = New System.Windows.Forms.Button()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.btSelFolder = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtUUID = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.btCancelar = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.btRelacionar = New System.Windows.Forms.Button()
        Me.btPDF = New System.Windows.Forms.Button()
        CType(Me.GrillaFactura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btSelCliente
        '
        Me.btSelCliente.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelCliente.Image = CType(resources.GetObject("btSelCliente.Image"), System.Drawing.Image)
        Me.btSelCliente.Location = New System.Drawing.Point(96, 113)
        Me.btSelCliente.Name = "btSelCliente"
        Me.btSelCliente.Size = New System.Drawing.Size(25, 20)
        Me.btSelCliente.TabIndex = 9
        Me.btSelCliente.Tag = "NO"
        Me.btSelCliente.UseVisualStyleBackColor = True
        '
        'txtId_Cliente
        '
        Me.txtId_Cliente.BackColor = System.Drawing.Color.Cornsilk
        Me.txtId_Cliente.Location = New System.Drawing.Point(121, 113)
        Me.txtId_Cliente.Name = "txtId_Cliente"
        Me.txtId_Cliente.ReadOnly = True
        Me.txtId_Cliente.Size = New System.Drawing.Size(796, 20)
        Me.txtId_Cliente.TabIndex = 46
        Me.txtId_Cliente.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(44, 116)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 13)
        Me.Label11.TabIndex = 45
        Me.Label11.Text = "Cliente"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(218, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Fecha"
        '
        'txtComprobante
        '
        Me.txtComprobante.BackColor = System.Drawing.Color.Cornsilk
        Me.txtComprobante.Location = New System.Drawing.Point(96, 69)
        Me.txtComprobante.Name = "txtComprobante"
        Me.txtComprobante.ReadOnly = True
        Me.txtComprobante.Size = New System.Drawing.Size(98, 20)
        Me.txtComprobante.TabIndex = 51
        Me.txtComprobante.TabStop = False
        Me.txtComprobante.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Comprobante"
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.Color.Cornsilk
        Me.txtStatus.Location = New System.Drawing.Point(809, 91)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(108, 20)
        Me.txtStatus.TabIndex = 53
        Me.txtStatus.TabStop = False
        Me.txtStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(766, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Status"
        '
        'txtSerie
        '
        Me.txtSerie.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSerie.Location = New System.Drawing.Point(96, 91)
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.ReadOnly = True
        Me.txtSerie.Size = New System.Drawing.Size(98, 20)
        Me.txtSerie.TabIndex = 55
        Me.txtSerie.TabStop = False
        Me.txtSerie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(64, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "Serie"
        '
        'txtFolio
        '
        Me.txtFolio.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFolio.Location = New System.Drawing.Point(261, 91)
        Me.txtFolio.Name = "txtFolio"
        Me.txtFolio.ReadOnly = True
        Me.txtFolio.Size = New System.Drawing.Size(98, 20)
        Me.txtFolio.TabIndex = 57
        Me.txtFolio.TabStop = False
        Me.txtFolio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(226, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "Folio"
        '
        'txtSubTotal1
        '
        Me.txtSubTotal1.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSubTotal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubTotal1.Location = New System.Drawing.Point(813, 468)
        Me.txtSubTotal1.Name = "txtSubTotal1"
        Me.txtSubTotal1.ReadOnly = True
        Me.txtSubTotal1.Size = New System.Drawing.Size(109, 20)
        Me.txtSubTotal1.TabIndex = 59
        Me.txtSubTotal1.TabStop = False
        Me.txtSubTotal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(754, 470)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Sub Total"
        '
        'txtDescuento
        '
        Me.txtDescuento.BackColor = System.Drawing.Color.Cornsilk
        Me.txtDescuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescuento.Location = New System.Drawing.Point(813, 489)
        Me.txtDescuento.Name = "txtDescuento"
        Me.txtDescuento.ReadOnly = True
        Me.txtDescuento.Size = New System.Drawing.Size(109, 20)
        Me.txtDescuento.TabIndex = 61
        Me.txtDescuento.TabStop = False
        Me.txtDescuento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(748, 491)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 13)
        Me.Label7.TabIndex = 60
        Me.Label7.Text = "Descuento"
        '
        'txtSubTotalFinal
        '
        Me.txtSubTotalFinal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSubTotalFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubTotalFinal.Location = New System.Drawing.Point(813, 510)
        Me.txtSubTotalFinal.Name = "txtSubTotalFinal"
        Me.txtSubTotalFinal.ReadOnly = True
        Me.txtSubTotalFinal.Size = New System.Drawing.Size(109, 20)
        Me.txtSubTotalFinal.TabIndex = 63
        Me.txtSubTotalFinal.TabStop = False
        Me.txtSubTotalFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(729, 512)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 13)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "Sub Total Final"
        '
        'txtIVA_Retenido
        '
        Me.txtIVA_Retenido.BackColor = System.Drawing.Color.Cornsilk
        Me.txtIVA_Retenido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIVA_Retenido.Location = New System.Drawing.Point(813, 552)
        Me.txtIVA_Retenido.Name = "txtIVA_Retenido"
        Me.txtIVA_Retenido.ReadOnly = True
        Me.txtIVA_Retenido.Size = New System.Drawing.Size(109, 20)
        Me.txtIVA_Retenido.TabIndex = 69
        Me.txtIVA_Retenido.TabStop = False
        Me.txtIVA_Retenido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(737, 554)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 13)
        Me.Label9.TabIndex = 68
        Me.Label9.Text = "IVA Retenido"
        '
        'txtIVA_Trasladado
        '
        Me.txtIVA_Trasladado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtIVA_Trasladado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIVA_Trasladado.Location = New System.Drawing.Point(813, 531)
        Me.txtIVA_Trasladado.Name = "txtIVA_Trasladado"
        Me.txtIVA_Trasladado.ReadOnly = True
        Me.txtIVA_Trasladado.Size = New System.Drawing.Size(109, 20)
        Me.txtIVA_Trasladado.TabIndex = 65
        Me.txtIVA_Trasladado.TabStop = False
        Me.txtIVA_Trasladado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(727, 533)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 13)
        Me.Label12.TabIndex = 64
        Me.Label12.Text = "IVA Trasladado"
        '
        'txtISR_Retenido
        '
        Me.txtISR_Retenido.BackColor = System.Drawing.Color.Cornsilk
        Me.txtISR_Retenido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtISR_Retenido.Location = New System.Drawing.Point(813, 573)
        Me.txtISR_Retenido.Name = "txtISR_Retenido"
        Me.txtISR_Retenido.ReadOnly = True
        Me.txtISR_Retenido.Size = New System.Drawing.Size(109, 20)
        Me.txtISR_Retenido.TabIndex = 73
        Me.txtISR_Retenido.TabStop = False
        Me.txtISR_Retenido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(736, 575)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 13)
        Me.Label14.TabIndex = 72
        Me.Label14.Text = "ISR Retenido"
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(813, 594)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(109, 20)
        Me.txtTotal.TabIndex = 75
        Me.txtTotal.TabStop = False
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(751, 596)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 74
        Me.Label15.Text = "Total Final"
        '
        'txtSaldo
        '
        Me.txtSaldo.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaldo.Location = New System.Drawing.Point(430, 491)
        Me.txtSaldo.Name = "txtSaldo"
        Me.txtSaldo.ReadOnly = True
        Me.txtSaldo.Size = New System.Drawing.Size(107, 20)
        Me.txtSaldo.TabIndex = 79
        Me.txtSaldo.TabStop = False
        Me.txtSaldo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(364, 492)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(57, 13)
        Me.Label16.TabIndex = 78
        Me.Label16.Text = "Por Cobrar"
        '
        'txtPagado
        '
        Me.txtPagado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtPagado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagado.Location = New System.Drawing.Point(430, 468)
        Me.txtPagado.Name = "txtPagado"
        Me.txtPagado.ReadOnly = True
        Me.txtPagado.Size = New System.Drawing.Size(107, 20)
        Me.txtPagado.TabIndex = 77
        Me.txtPagado.TabStop = False
        Me.txtPagado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(377, 471)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 13)
        Me.Label17.TabIndex = 76
        Me.Label17.Text = "Cobrado"
        '
        'btSelFormaDePago
        '
        Me.btSelFormaDePago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelFormaDePago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelFormaDePago.Image = CType(resources.GetObject("btSelFormaDePago.Image"), System.Drawing.Image)
        Me.btSelFormaDePago.Location = New System.Drawing.Point(119, 491)
        Me.btSelFormaDePago.Name = "btSelFormaDePago"
        Me.btSelFormaDePago.Size = New System.Drawing.Size(25, 20)
        Me.btSelFormaDePago.TabIndex = 20
        Me.btSelFormaDePago.Tag = "NO"
        Me.btSelFormaDePago.UseVisualStyleBackColor = True
        '
        'txtFormaPago
        '
        Me.txtFormaPago.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFormaPago.Location = New System.Drawing.Point(144, 491)
        Me.txtFormaPago.Name = "txtFormaPago"
        Me.txtFormaPago.ReadOnly = True
        Me.txtFormaPago.Size = New System.Drawing.Size(215, 20)
        Me.txtFormaPago.TabIndex = 81
        Me.txtFormaPago.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(21, 494)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(92, 13)
        Me.Label18.TabIndex = 80
        Me.Label18.Text = "Forma de Pago"
        '
        'btSelMetodoDePago
        '
        Me.btSelMetodoDePago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelMetodoDePago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelMetodoDePago.Image = CType(resources.GetObject("btSelMetodoDePago.Image"), System.Drawing.Image)
        Me.btSelMetodoDePago.Location = New System.Drawing.Point(119, 470)
        Me.btSelMetodoDePago.Name = "btSelMetodoDePago"
        Me.btSelMetodoDePago.Size = New System.Drawing.Size(25, 20)
        Me.btSelMetodoDePago.TabIndex = 19
        Me.btSelMetodoDePago.Tag = "NO"
        Me.btSelMetodoDePago.UseVisualStyleBackColor = True
        '
        'txtMetodoPago
        '
        Me.txtMetodoPago.BackColor = System.Drawing.Color.Cornsilk
        Me.txtMetodoPago.Location = New System.Drawing.Point(144, 470)
        Me.txtMetodoPago.Name = "txtMetodoPago"
        Me.txtMetodoPago.ReadOnly = True
        Me.txtMetodoPago.Size = New System.Drawing.Size(215, 20)
        Me.txtMetodoPago.TabIndex = 84
        Me.txtMetodoPago.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(20, 472)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(100, 13)
        Me.Label19.TabIndex = 83
        Me.Label19.Text = "Método de Pago"
        '
        'btSelUsoCFDI
        '
        Me.btSelUsoCFDI.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelUsoCFDI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelUsoCFDI.Image = CType(resources.GetObject("btSelUsoCFDI.Image"), System.Drawing.Image)
        Me.btSelUsoCFDI.Location = New System.Drawing.Point(96, 135)
        Me.btSelUsoCFDI.Name = "btSelUsoCFDI"
        Me.btSelUsoCFDI.Size = New System.Drawing.Size(25, 20)
        Me.btSelUsoCFDI.TabIndex = 10
        Me.btSelUsoCFDI.Tag = "NO"
        Me.btSelUsoCFDI.UseVisualStyleBackColor = True
        '
        'txtUso_Del_CFDI
        '
        Me.txtUso_Del_CFDI.BackColor = System.Drawing.Color.Cornsilk
        Me.txtUso_Del_CFDI.Location = New System.Drawing.Point(121, 135)
        Me.txtUso_Del_CFDI.Name = "txtUso_Del_CFDI"
        Me.txtUso_Del_CFDI.ReadOnly = True
        Me.txtUso_Del_CFDI.Size = New System.Drawing.Size(238, 20)
        Me.txtUso_Del_CFDI.TabIndex = 87
        Me.txtUso_Del_CFDI.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(11, 138)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(79, 13)
        Me.Label20.TabIndex = 86
        Me.Label20.Text = "Uso de CFDI"
        '
        'btSalir
        '
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(857, 8)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 6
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
        Me.btAceptar.Location = New System.Drawing.Point(791, 8)
        Me.btAceptar.Name = "btAceptar"
        Me.btAceptar.Size = New System.Drawing.Size(60, 42)
        Me.btAceptar.TabIndex = 5
        Me.btAceptar.Tag = "NO"
        Me.btAceptar.Text = "Aceptar"
        Me.btAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAceptar.UseVisualStyleBackColor = True
        '
        'txtNotas
        '
        Me.txtNotas.Location = New System.Drawing.Point(14, 554)
        Me.txtNotas.Multiline = True
        Me.txtNotas.Name = "txtNotas"
        Me.txtNotas.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotas.Size = New System.Drawing.Size(457, 62)
        Me.txtNotas.TabIndex = 21
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(14, 535)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 13)
        Me.Label21.TabIndex = 92
        Me.Label21.Text = "Notas"
        '
        'txtCondicionesDePago
        '
        Me.txtCondicionesDePago.Location = New System.Drawing.Point(441, 135)
        Me.txtCondicionesDePago.Name = "txtCondicionesDePago"
        Me.txtCondicionesDePago.Size = New System.Drawing.Size(476, 20)
        Me.txtCondicionesDePago.TabIndex = 11
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(362, 138)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(78, 13)
        Me.Label22.TabIndex = 94
        Me.Label22.Text = "Cond. de Pago"
        '
        'GrillaFactura
        '
        Me.GrillaFactura.AllowUserToAddRows = False
        Me.GrillaFactura.AllowUserToDeleteRows = False
        Me.GrillaFactura.AllowUserToOrderColumns = True
        Me.GrillaFactura.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrillaFactura.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Id, Me.Id_Factura, Me.Codigo, Me.NoIdentificacion, Me.ClaveProdServ, Me.ClaveUnidad, Me.UnidadMedida, Me.Concepto, Me.ObjImponible, Me.PrecioUnitario, Me.Cantidad, Me.SubTotal1, Me.Descuento, Me.SubTotalFinal, Me.IVA_Trasladado, Me.IVA_Retenido, Me.ISR_Retenido, Me.TotalFinal, Me.Tasa_IVA_Trasladado, Me.Tasa_IVA_Retenido, Me.Tasa_ISR_Retenido, Me.Base_IVA_Trasladado, Me.Base_IVA_Retenido, Me.Base_ISR_Retenido, Me.Traslada_IVA, Me.Retiene_IVA, Me.Retiene_ISR, Me.IVA_Exento})
        Me.GrillaFactura.Location = New System.Drawing.Point(7, 105)
        Me.GrillaFactura.MultiSelect = False
        Me.GrillaFactura.Name = "GrillaFactura"
        Me.GrillaFactura.ReadOnly = True
        Me.GrillaFactura.RowHeadersWidth = 25
        Me.GrillaFactura.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GrillaFactura.Size = New System.Drawing.Size(897, 166)
        Me.GrillaFactura.TabIndex = 95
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
        Me.Id_Factura.HeaderText = "Id_Factura"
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
        'btSelConcepto
        '
        Me.btSelConcepto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelConcepto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelConcepto.Image = CType(resources.GetObject("btSelConcepto.Image"), System.Drawing.Image)
        Me.btSelConcepto.Location = New System.Drawing.Point(66, 6)
        Me.btSelConcepto.Name = "btSelConcepto"
        Me.btSelConcepto.Size = New System.Drawing.Size(25, 20)
        Me.btSelConcepto.TabIndex = 12
        Me.btSelConcepto.Tag = "NO"
        Me.btSelConcepto.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(187, 9)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 13)
        Me.Label23.TabIndex = 96
        Me.Label23.Text = "Concepto"
        '
        'txtConceptoSeleccionado_Concepto
        '
        Me.txtConceptoSeleccionado_Concepto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_Concepto.Location = New System.Drawing.Point(246, 6)
        Me.txtConceptoSeleccionado_Concepto.MaxLength = 1000
        Me.txtConceptoSeleccionado_Concepto.Name = "txtConceptoSeleccionado_Concepto"
        Me.txtConceptoSeleccionado_Concepto.Size = New System.Drawing.Size(450, 20)
        Me.txtConceptoSeleccionado_Concepto.TabIndex = 13
        '
        'txtConceptoSeleccionado_Cantidad
        '
        Me.txtConceptoSeleccionado_Cantidad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_Cantidad.Location = New System.Drawing.Point(246, 28)
        Me.txtConceptoSeleccionado_Cantidad.Name = "txtConceptoSeleccionado_Cantidad"
        Me.txtConceptoSeleccionado_Cantidad.Size = New System.Drawing.Size(101, 20)
        Me.txtConceptoSeleccionado_Cantidad.TabIndex = 15
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(193, 31)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(49, 13)
        Me.Label24.TabIndex = 100
        Me.Label24.Text = "Cantidad"
        '
        'txtConceptoSeleccionado_PrecioUnitario
        '
        Me.txtConceptoSeleccionado_PrecioUnitario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_PrecioUnitario.Location = New System.Drawing.Point(66, 28)
        Me.txtConceptoSeleccionado_PrecioUnitario.Name = "txtConceptoSeleccionado_PrecioUnitario"
        Me.txtConceptoSeleccionado_PrecioUnitario.Size = New System.Drawing.Size(113, 20)
        Me.txtConceptoSeleccionado_PrecioUnitario.TabIndex = 14
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(23, 31)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 13)
        Me.Label25.TabIndex = 102
        Me.Label25.Text = "Precio"
        '
        'txtConceptoSeleccionado_SubTotal1
        '
        Me.txtConceptoSeleccionado_SubTotal1.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_SubTotal1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_SubTotal1.Location = New System.Drawing.Point(426, 28)
        Me.txtConceptoSeleccionado_SubTotal1.Name = "txtConceptoSeleccionado_SubTotal1"
        Me.txtConceptoSeleccionado_SubTotal1.ReadOnly = True
        Me.txtConceptoSeleccionado_SubTotal1.Size = New System.Drawing.Size(103, 20)
        Me.txtConceptoSeleccionado_SubTotal1.TabIndex = 105
        Me.txtConceptoSeleccionado_SubTotal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(362, 31)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(62, 13)
        Me.Label26.TabIndex = 104
        Me.Label26.Text = "Sub Total 1"
        '
        'txtConceptoSeleccionado_ObjetoImponible
        '
        Me.txtConceptoSeleccionado_ObjetoImponible.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_ObjetoImponible.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_ObjetoImponible.Location = New System.Drawing.Point(66, 50)
        Me.txtConceptoSeleccionado_ObjetoImponible.Name = "txtConceptoSeleccionado_ObjetoImponible"
        Me.txtConceptoSeleccionado_ObjetoImponible.ReadOnly = True
        Me.txtConceptoSeleccionado_ObjetoImponible.Size = New System.Drawing.Size(113, 20)
        Me.txtConceptoSeleccionado_ObjetoImponible.TabIndex = 120
        Me.txtConceptoSeleccionado_ObjetoImponible.TabStop = False
        Me.txtConceptoSeleccionado_ObjetoImponible.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(13, 53)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(49, 13)
        Me.Label33.TabIndex = 119
        Me.Label33.Text = "Obj. Imp."
        '
        'txtConceptoSeleccionado_IVA_Retenido
        '
        Me.txtConceptoSeleccionado_IVA_Retenido.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_IVA_Retenido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_IVA_Retenido.Location = New System.Drawing.Point(426, 50)
        Me.txtConceptoSeleccionado_IVA_Retenido.Name = "txtConceptoSeleccionado_IVA_Retenido"
        Me.txtConceptoSeleccionado_IVA_Retenido.ReadOnly = True
        Me.txtConceptoSeleccionado_IVA_Retenido.Size = New System.Drawing.Size(103, 20)
        Me.txtConceptoSeleccionado_IVA_Retenido.TabIndex = 116
        Me.txtConceptoSeleccionado_IVA_Retenido.TabStop = False
        Me.txtConceptoSeleccionado_IVA_Retenido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(355, 53)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(70, 13)
        Me.Label30.TabIndex = 115
        Me.Label30.Text = "IVA Retenido"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(528, 53)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(71, 13)
        Me.Label31.TabIndex = 117
        Me.Label31.Text = "ISR Retenido"
        '
        'txtConceptoSeleccionado_ISR_Retenido
        '
        Me.txtConceptoSeleccionado_ISR_Retenido.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_ISR_Retenido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_ISR_Retenido.Location = New System.Drawing.Point(600, 51)
        Me.txtConceptoSeleccionado_ISR_Retenido.Name = "txtConceptoSeleccionado_ISR_Retenido"
        Me.txtConceptoSeleccionado_ISR_Retenido.ReadOnly = True
        Me.txtConceptoSeleccionado_ISR_Retenido.Size = New System.Drawing.Size(96, 20)
        Me.txtConceptoSeleccionado_ISR_Retenido.TabIndex = 118
        Me.txtConceptoSeleccionado_ISR_Retenido.TabStop = False
        Me.txtConceptoSeleccionado_ISR_Retenido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConceptoSeleccionado_IVA_Trasladado
        '
        Me.txtConceptoSeleccionado_IVA_Trasladado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_IVA_Trasladado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_IVA_Trasladado.Location = New System.Drawing.Point(246, 50)
        Me.txtConceptoSeleccionado_IVA_Trasladado.Name = "txtConceptoSeleccionado_IVA_Trasladado"
        Me.txtConceptoSeleccionado_IVA_Trasladado.ReadOnly = True
        Me.txtConceptoSeleccionado_IVA_Trasladado.Size = New System.Drawing.Size(101, 20)
        Me.txtConceptoSeleccionado_IVA_Trasladado.TabIndex = 114
        Me.txtConceptoSeleccionado_IVA_Trasladado.TabStop = False
        Me.txtConceptoSeleccionado_IVA_Trasladado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(216, 53)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(24, 13)
        Me.Label32.TabIndex = 113
        Me.Label32.Text = "IVA"
        '
        'btQuitar_a_Factura
        '
        Me.btQuitar_a_Factura.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btQuitar_a_Factura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btQuitar_a_Factura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQuitar_a_Factura.Image = CType(resources.GetObject("btQuitar_a_Factura.Image"), System.Drawing.Image)
        Me.btQuitar_a_Factura.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btQuitar_a_Factura.Location = New System.Drawing.Point(824, 76)
        Me.btQuitar_a_Factura.Name = "btQuitar_a_Factura"
        Me.btQuitar_a_Factura.Size = New System.Drawing.Size(71, 23)
        Me.btQuitar_a_Factura.TabIndex = 18
        Me.btQuitar_a_Factura.Text = "Quitar"
        Me.btQuitar_a_Factura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btQuitar_a_Factura.UseVisualStyleBackColor = True
        '
        'txtConceptoSeleccionado_TotalFinal
        '
        Me.txtConceptoSeleccionado_TotalFinal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_TotalFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_TotalFinal.Location = New System.Drawing.Point(793, 50)
        Me.txtConceptoSeleccionado_TotalFinal.Name = "txtConceptoSeleccionado_TotalFinal"
        Me.txtConceptoSeleccionado_TotalFinal.ReadOnly = True
        Me.txtConceptoSeleccionado_TotalFinal.Size = New System.Drawing.Size(102, 20)
        Me.txtConceptoSeleccionado_TotalFinal.TabIndex = 111
        Me.txtConceptoSeleccionado_TotalFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(726, 53)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(56, 13)
        Me.Label29.TabIndex = 110
        Me.Label29.Text = "Total Final"
        '
        'txtConceptoSeleccionado_Descuento
        '
        Me.txtConceptoSeleccionado_Descuento.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_Descuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_Descuento.Location = New System.Drawing.Point(600, 28)
        Me.txtConceptoSeleccionado_Descuento.Name = "txtConceptoSeleccionado_Descuento"
        Me.txtConceptoSeleccionado_Descuento.ReadOnly = True
        Me.txtConceptoSeleccionado_Descuento.Size = New System.Drawing.Size(96, 20)
        Me.txtConceptoSeleccionado_Descuento.TabIndex = 109
        Me.txtConceptoSeleccionado_Descuento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btAgregar_a_Factura
        '
        Me.btAgregar_a_Factura.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btAgregar_a_Factura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAgregar_a_Factura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAgregar_a_Factura.Image = CType(resources.GetObject("btAgregar_a_Factura.Image"), System.Drawing.Image)
        Me.btAgregar_a_Factura.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAgregar_a_Factura.Location = New System.Drawing.Point(7, 76)
        Me.btAgregar_a_Factura.Name = "btAgregar_a_Factura"
        Me.btAgregar_a_Factura.Size = New System.Drawing.Size(73, 23)
        Me.btAgregar_a_Factura.TabIndex = 16
        Me.btAgregar_a_Factura.Text = "      Agregar"
        Me.btAgregar_a_Factura.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btAgregar_a_Factura.UseVisualStyleBackColor = True
        '
        'txtConceptoSeleccionado_Codigo
        '
        Me.txtConceptoSeleccionado_Codigo.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_Codigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_Codigo.Location = New System.Drawing.Point(91, 6)
        Me.txtConceptoSeleccionado_Codigo.Name = "txtConceptoSeleccionado_Codigo"
        Me.txtConceptoSeleccionado_Codigo.ReadOnly = True
        Me.txtConceptoSeleccionado_Codigo.Size = New System.Drawing.Size(88, 20)
        Me.txtConceptoSeleccionado_Codigo.TabIndex = 107
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(20, 9)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(40, 13)
        Me.Label27.TabIndex = 106
        Me.Label27.Text = "Código"
        '
        'dtFecha
        '
        Me.dtFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFecha.Location = New System.Drawing.Point(261, 69)
        Me.dtFecha.Name = "dtFecha"
        Me.dtFecha.Size = New System.Drawing.Size(98, 20)
        Me.dtFecha.TabIndex = 7
        '
        'btSelMoneda
        '
        Me.btSelMoneda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelMoneda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelMoneda.Image = CType(resources.GetObject("btSelMoneda.Image"), System.Drawing.Image)
        Me.btSelMoneda.Location = New System.Drawing.Point(441, 69)
        Me.btSelMoneda.Name = "btSelMoneda"
        Me.btSelMoneda.Size = New System.Drawing.Size(25, 20)
        Me.btSelMoneda.TabIndex = 8
        Me.btSelMoneda.Tag = "NO"
        Me.btSelMoneda.UseVisualStyleBackColor = True
        '
        'txtMoneda
        '
        Me.txtMoneda.BackColor = System.Drawing.Color.Cornsilk
        Me.txtMoneda.Location = New System.Drawing.Point(466, 69)
        Me.txtMoneda.Name = "txtMoneda"
        Me.txtMoneda.ReadOnly = True
        Me.txtMoneda.Size = New System.Drawing.Size(71, 20)
        Me.txtMoneda.TabIndex = 109
        Me.txtMoneda.TabStop = False
        Me.txtMoneda.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(383, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 13)
        Me.Label10.TabIndex = 108
        Me.Label10.Text = "Moneda"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(558, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 13)
        Me.Label13.TabIndex = 112
        Me.Label13.Text = "Cotización"
        '
        'txtCotizacion
        '
        Me.txtCotizacion.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCotizacion.Location = New System.Drawing.Point(615, 69)
        Me.txtCotizacion.Name = "txtCotizacion"
        Me.txtCotizacion.Size = New System.Drawing.Size(96, 20)
        Me.txtCotizacion.TabIndex = 111
        Me.txtCotizacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btTimbrar
        '
        Me.btTimbrar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btTimbrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTimbrar.Image = CType(resources.GetObject("btTimbrar.Image"), System.Drawing.Image)
        Me.btTimbrar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btTimbrar.Location = New System.Drawing.Point(77, 8)
        Me.btTimbrar.Name = "btTimbrar"
        Me.btTimbrar.Size = New System.Drawing.Size(60, 42)
        Me.btTimbrar.TabIndex = 2
        Me.btTimbrar.Tag = "NO"
        Me.btTimbrar.Text = "Timbrar"
        Me.btTimbrar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btTimbrar.UseVisualStyleBackColor = True
        '
        'btImprimir
        '
        Me.btImprimir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btImprimir.Image = CType(resources.GetObject("btImprimir.Image"), System.Drawing.Image)
        Me.btImprimir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btImprimir.Location = New System.Drawing.Point(12, 8)
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(60, 42)
        Me.btImprimir.TabIndex = 1
        Me.btImprimir.Tag = "NO"
        Me.btImprimir.Text = "Imprimir"
        Me.btImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btImprimir.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(11, 161)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(915, 303)
        Me.TabControl1.TabIndex = 115
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage1.Controls.Add(Me.btEditarConcepto)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_IVA_Exento)
        Me.TabPage1.Controls.Add(Me.Label41)
        Me.TabPage1.Controls.Add(Me.btQuitar_a_Factura)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_SubTotalFinal)
        Me.TabPage1.Controls.Add(Me.btAgregar_a_Factura)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.GrillaFactura)
        Me.TabPage1.Controls.Add(Me.btDescuento)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_Codigo)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_ObjetoImponible)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_Cantidad)
        Me.TabPage1.Controls.Add(Me.Label33)
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_IVA_Retenido)
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_PrecioUnitario)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_Concepto)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_ISR_Retenido)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_IVA_Trasladado)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_SubTotal1)
        Me.TabPage1.Controls.Add(Me.btSelConcepto)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_TotalFinal)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.txtConceptoSeleccionado_Descuento)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(907, 277)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Conceptos"
        '
        'btEditarConcepto
        '
        Me.btEditarConcepto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btEditarConcepto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEditarConcepto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEditarConcepto.Image = CType(resources.GetObject("btEditarConcepto.Image"), System.Drawing.Image)
        Me.btEditarConcepto.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btEditarConcepto.Location = New System.Drawing.Point(106, 76)
        Me.btEditarConcepto.Name = "btEditarConcepto"
        Me.btEditarConcepto.Size = New System.Drawing.Size(71, 23)
        Me.btEditarConcepto.TabIndex = 17
        Me.btEditarConcepto.Text = "Editar"
        Me.btEditarConcepto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btEditarConcepto.UseVisualStyleBackColor = True
        '
        'txtConceptoSeleccionado_IVA_Exento
        '
        Me.txtConceptoSeleccionado_IVA_Exento.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_IVA_Exento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_IVA_Exento.Location = New System.Drawing.Point(793, 7)
        Me.txtConceptoSeleccionado_IVA_Exento.Name = "txtConceptoSeleccionado_IVA_Exento"
        Me.txtConceptoSeleccionado_IVA_Exento.ReadOnly = True
        Me.txtConceptoSeleccionado_IVA_Exento.Size = New System.Drawing.Size(102, 20)
        Me.txtConceptoSeleccionado_IVA_Exento.TabIndex = 124
        Me.txtConceptoSeleccionado_IVA_Exento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(722, 9)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(60, 13)
        Me.Label41.TabIndex = 123
        Me.Label41.Text = "IVA Exento"
        '
        'txtConceptoSeleccionado_SubTotalFinal
        '
        Me.txtConceptoSeleccionado_SubTotalFinal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtConceptoSeleccionado_SubTotalFinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConceptoSeleccionado_SubTotalFinal.Location = New System.Drawing.Point(793, 28)
        Me.txtConceptoSeleccionado_SubTotalFinal.Name = "txtConceptoSeleccionado_SubTotalFinal"
        Me.txtConceptoSeleccionado_SubTotalFinal.ReadOnly = True
        Me.txtConceptoSeleccionado_SubTotalFinal.Size = New System.Drawing.Size(102, 20)
        Me.txtConceptoSeleccionado_SubTotalFinal.TabIndex = 122
        Me.txtConceptoSeleccionado_SubTotalFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(729, 31)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 13)
        Me.Label28.TabIndex = 121
        Me.Label28.Text = "Sub Total"
        '
        'btDescuento
        '
        Me.btDescuento.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btDescuento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDescuento.Location = New System.Drawing.Point(530, 28)
        Me.btDescuento.Name = "btDescuento"
        Me.btDescuento.Size = New System.Drawing.Size(69, 21)
        Me.btDescuento.TabIndex = 119
        Me.btDescuento.Text = "Descuento"
        Me.btDescuento.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btDescuento.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage2.Controls.Add(Me.txtCadenaOriginal)
        Me.TabPage2.Controls.Add(Me.Label40)
        Me.TabPage2.Controls.Add(Me.txtSelloSAT)
        Me.TabPage2.Controls.Add(Me.Label39)
        Me.TabPage2.Controls.Add(Me.txtNoCertificadoSAT)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Controls.Add(Me.txtSelloCFD)
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me.txtRFCProvCertif)
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(Me.txtFechaTimbrado)
        Me.TabPage2.Controls.Add(Me.Label35)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(907, 277)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "CFDI"
        '
        'txtCadenaOriginal
        '
        Me.txtCadenaOriginal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCadenaOriginal.Location = New System.Drawing.Point(6, 219)
        Me.txtCadenaOriginal.Multiline = True
        Me.txtCadenaOriginal.Name = "txtCadenaOriginal"
        Me.txtCadenaOriginal.ReadOnly = True
        Me.txtCadenaOriginal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCadenaOriginal.Size = New System.Drawing.Size(885, 47)
        Me.txtCadenaOriginal.TabIndex = 129
        Me.txtCadenaOriginal.TabStop = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(6, 200)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(82, 13)
        Me.Label40.TabIndex = 128
        Me.Label40.Text = "Cadena Original"
        '
        'txtSelloSAT
        '
        Me.txtSelloSAT.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSelloSAT.Location = New System.Drawing.Point(6, 143)
        Me.txtSelloSAT.Multiline = True
        Me.txtSelloSAT.Name = "txtSelloSAT"
        Me.txtSelloSAT.ReadOnly = True
        Me.txtSelloSAT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelloSAT.Size = New System.Drawing.Size(886, 47)
        Me.txtSelloSAT.TabIndex = 127
        Me.txtSelloSAT.TabStop = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(6, 127)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(54, 13)
        Me.Label39.TabIndex = 126
        Me.Label39.Text = "Sello SAT"
        '
        'txtNoCertificadoSAT
        '
        Me.txtNoCertificadoSAT.BackColor = System.Drawing.Color.Cornsilk
        Me.txtNoCertificadoSAT.Location = New System.Drawing.Point(715, 28)
        Me.txtNoCertificadoSAT.Name = "txtNoCertificadoSAT"
        Me.txtNoCertificadoSAT.ReadOnly = True
        Me.txtNoCertificadoSAT.Size = New System.Drawing.Size(175, 20)
        Me.txtNoCertificadoSAT.TabIndex = 125
        Me.txtNoCertificadoSAT.TabStop = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(599, 31)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(96, 13)
        Me.Label38.TabIndex = 124
        Me.Label38.Text = "Nº Certificado SAT"
        '
        'txtSelloCFD
        '
        Me.txtSelloCFD.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSelloCFD.Location = New System.Drawing.Point(6, 73)
        Me.txtSelloCFD.Multiline = True
        Me.txtSelloCFD.Name = "txtSelloCFD"
        Me.txtSelloCFD.ReadOnly = True
        Me.txtSelloCFD.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSelloCFD.Size = New System.Drawing.Size(885, 47)
        Me.txtSelloCFD.TabIndex = 123
        Me.txtSelloCFD.TabStop = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(6, 57)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(54, 13)
        Me.Label37.TabIndex = 122
        Me.Label37.Text = "Sello CFD"
        '
        'txtRFCProvCertif
        '
        Me.txtRFCProvCertif.BackColor = System.Drawing.Color.Cornsilk
        Me.txtRFCProvCertif.Location = New System.Drawing.Point(418, 28)
        Me.txtRFCProvCertif.Name = "txtRFCProvCertif"
        Me.txtRFCProvCertif.ReadOnly = True
        Me.txtRFCProvCertif.Size = New System.Drawing.Size(175, 20)
        Me.txtRFCProvCertif.TabIndex = 121
        Me.txtRFCProvCertif.TabStop = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(309, 31)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(86, 13)
        Me.Label36.TabIndex = 120
        Me.Label36.Text = "RFC Prov. Certif."
        '
        'txtFechaTimbrado
        '
        Me.txtFechaTimbrado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFechaTimbrado.Location = New System.Drawing.Point(128, 28)
        Me.txtFechaTimbrado.Name = "txtFechaTimbrado"
        Me.txtFechaTimbrado.ReadOnly = True
        Me.txtFechaTimbrado.Size = New System.Drawing.Size(175, 20)
        Me.txtFechaTimbrado.TabIndex = 119
        Me.txtFechaTimbrado.TabStop = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(6, 31)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(99, 13)
        Me.Label35.TabIndex = 118
        Me.Label35.Text = "Fecha de Timbrado"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage3.Controls.Add(Me.btRecuperarAcuseCancelacion)
        Me.TabPage3.Controls.Add(Me.Label46)
        Me.TabPage3.Controls.Add(Me.Label45)
        Me.TabPage3.Controls.Add(Me.btCopyFiles)
        Me.TabPage3.Controls.Add(Me.btEmail)
        Me.TabPage3.Controls.Add(Me.txtEmail)
        Me.TabPage3.Controls.Add(Me.btSelFolder)
        Me.TabPage3.Controls.Add(Me.txtFolder)
        Me.TabPage3.Controls.Add(Me.Label42)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(907, 277)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Archivos CFDI"
        '
        'btRecuperarAcuseCancelacion
        '
        Me.btRecuperarAcuseCancelacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRecuperarAcuseCancelacion.Image = CType(resources.GetObject("btRecuperarAcuseCancelacion.Image"), System.Drawing.Image)
        Me.btRecuperarAcuseCancelacion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btRecuperarAcuseCancelacion.Location = New System.Drawing.Point(32, 115)
        Me.btRecuperarAcuseCancelacion.Name = "btRecuperarAcuseCancelacion"
        Me.btRecuperarAcuseCancelacion.Size = New System.Drawing.Size(163, 62)
        Me.btRecuperarAcuseCancelacion.TabIndex = 130
        Me.btRecuperarAcuseCancelacion.Text = "Recuperar Acuse de Cancelación"
        Me.btRecuperarAcuseCancelacion.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(587, 52)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(197, 13)
        Me.Label46.TabIndex = 124
        Me.Label46.Text = "(separar direcciones de email con coma)"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(64, 69)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(86, 13)
        Me.Label45.TabIndex = 123
        Me.Label45.Text = "Enviar por Email "
        '
        'btCopyFiles
        '
        Me.btCopyFiles.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btCopyFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCopyFiles.Image = CType(resources.GetObject("btCopyFiles.Image"), System.Drawing.Image)
        Me.btCopyFiles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCopyFiles.Location = New System.Drawing.Point(790, 4)
        Me.btCopyFiles.Name = "btCopyFiles"
        Me.btCopyFiles.Size = New System.Drawing.Size(114, 42)
        Me.btCopyFiles.TabIndex = 24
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
        Me.btEmail.Location = New System.Drawing.Point(790, 52)
        Me.btEmail.Name = "btEmail"
        Me.btEmail.Size = New System.Drawing.Size(114, 42)
        Me.btEmail.TabIndex = 26
        Me.btEmail.Tag = "NO"
        Me.btEmail.Text = "Enviar por Email"
        Me.btEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btEmail.UseVisualStyleBackColor = True
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.Location = New System.Drawing.Point(156, 66)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(628, 20)
        Me.txtEmail.TabIndex = 25
        Me.txtEmail.TabStop = False
        '
        'btSelFolder
        '
        Me.btSelFolder.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelFolder.Image = CType(resources.GetObject("btSelFolder.Image"), System.Drawing.Image)
        Me.btSelFolder.Location = New System.Drawing.Point(156, 15)
        Me.btSelFolder.Name = "btSelFolder"
        Me.btSelFolder.Size = New System.Drawing.Size(25, 20)
        Me.btSelFolder.TabIndex = 23
        Me.btSelFolder.Tag = "NO"
        Me.btSelFolder.UseVisualStyleBackColor = True
        '
        'txtFolder
        '
        Me.txtFolder.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFolder.Location = New System.Drawing.Point(181, 15)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(603, 20)
        Me.txtFolder.TabIndex = 49
        Me.txtFolder.TabStop = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(18, 19)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(132, 13)
        Me.Label42.TabIndex = 48
        Me.Label42.Text = "Copiar archivo PDF y XML"
        '
        'txtUUID
        '
        Me.txtUUID.BackColor = System.Drawing.Color.Cornsilk
        Me.txtUUID.Location = New System.Drawing.Point(441, 91)
        Me.txtUUID.Name = "txtUUID"
        Me.txtUUID.ReadOnly = True
        Me.txtUUID.Size = New System.Drawing.Size(270, 20)
        Me.txtUUID.TabIndex = 117
        Me.txtUUID.TabStop = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(401, 94)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(34, 13)
        Me.Label34.TabIndex = 116
        Me.Label34.Text = "UUID"
        '
        'btCancelar
        '
        Me.btCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancelar.Image = CType(resources.GetObject("btCancelar.Image"), System.Drawing.Image)
        Me.btCancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btCancelar.Location = New System.Drawing.Point(142, 8)
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Size = New System.Drawing.Size(60, 42)
        Me.btCancelar.TabIndex = 3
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
        Me.btRelacionar.Location = New System.Drawing.Point(207, 8)
        Me.btRelacionar.Name = "btRelacionar"
        Me.btRelacionar.Size = New System.Drawing.Size(167, 42)
        Me.btRelacionar.TabIndex = 4
        Me.btRelacionar.Tag = "NO"
        Me.btRelacionar.Text = "Relaciones del Comprobante"
        Me.btRelacionar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btRelacionar.UseVisualStyleBackColor = True
        '
        'btPDF
        '
        Me.btPDF.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btPDF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPDF.Image = CType(resources.GetObject("btPDF.Image"), System.Drawing.Image)
        Me.btPDF.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btPDF.Location = New System.Drawing.Point(379, 8)
        Me.btPDF.Name = "btPDF"
        Me.btPDF.Size = New System.Drawing.Size(60, 42)
        Me.btPDF.TabIndex = 118
        Me.btPDF.Tag = "NO"
        Me.btPDF.Text = "PDF"
        Me.btPDF.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btPDF.UseVisualStyleBackColor = True
        '
        'frmEditarFactura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(938, 624)
        Me.Controls.Add(Me.btPDF)
        Me.Controls.Add(Me.btRelacionar)
        Me.Controls.Add(Me.btCancelar)
        Me.Controls.Add(Me.txtUUID)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btImprimir)
        Me.Controls.Add(Me.btTimbrar)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtCotizacion)
        Me.Controls.Add(Me.btSelMoneda)
        Me.Controls.Add(Me.txtMoneda)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.dtFecha)
        Me.Controls.Add(Me.txtIVA_Retenido)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txtCondicionesDePago)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtISR_Retenido)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.txtIVA_Trasladado)
        Me.Controls.Add(Me.btAceptar)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtNotas)
        Me.Controls.Add(Me.btSelUsoCFDI)
        Me.Controls.Add(Me.txtUso_Del_CFDI)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.btSelMetodoDePago)
        Me.Controls.Add(Me.txtMetodoPago)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.btSelFormaDePago)
        Me.Controls.Add(Me.txtFormaPago)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtSaldo)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtPagado)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtSubTotalFinal)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtDescuento)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtSubTotal1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtFolio)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtSerie)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtComprobante)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btSelCliente)
        Me.Controls.Add(Me.txtId_Cliente)
        Me.Controls.Add(Me.Label11)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEditarFactura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Factura"
        CType(Me.GrillaFactura, System.ComponentModel.ISupportInitialize).EndInit()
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

    Friend WithEvents btSelCliente As System.Windows.Forms.Button
    Friend WithEvents txtId_Cliente As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtComprobante As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSerie As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFolio As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSubTotal1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDescuento As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSubTotalFinal As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtIVA_Retenido As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtIVA_Trasladado As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtISR_Retenido As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSaldo As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtPagado As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btSelFormaDePago As System.Windows.Forms.Button
    Friend WithEvents txtFormaPago As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btSelMetodoDePago As System.Windows.Forms.Button
    Friend WithEvents txtMetodoPago As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btSelUsoCFDI As System.Windows.Forms.Button
    Friend WithEvents txtUso_Del_CFDI As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btSalir As System.Windows.Forms.Button
    Friend WithEvents btAceptar As System.Windows.Forms.Button
    Friend WithEvents txtNotas As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtCondicionesDePago As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GrillaFactura As System.Windows.Forms.DataGridView
    Friend WithEvents btSelConcepto As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtConceptoSeleccionado_Concepto As System.Windows.Forms.TextBox
    Friend WithEvents txtConceptoSeleccionado_Cantidad As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtConceptoSeleccionado_PrecioUnitario As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtConceptoSeleccionado_SubTotal1 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtConceptoSeleccionado_Codigo As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents btAgregar_a_Factura As System.Windows.Forms.Button
    Friend WithEvents txtConceptoSeleccionado_TotalFinal As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtConceptoSeleccionado_Descuento As System.Windows.Forms.TextBox
    Friend WithEvents btQuitar_a_Factura As System.Windows.Forms.Button
    Friend WithEvents dtFecha As DateTimePicker
    Friend WithEvents btSelMoneda As Button
    Friend WithEvents txtMoneda As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txtCotizacion As TextBox

    Friend WithEvents btTimbrar As System.Windows.Forms.Button
    Friend WithEvents btImprimir As System.Windows.Forms.Button
    Friend WithEvents txtConceptoSeleccionado_IVA_Retenido As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtConceptoSeleccionado_ISR_Retenido As System.Windows.Forms.TextBox
    Friend WithEvents txtConceptoSeleccionado_IVA_Trasladado As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtConceptoSeleccionado_ObjetoImponible As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtUUID As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtFechaTimbrado As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtCadenaOriginal As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtSelloSAT As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtNoCertificadoSAT As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtSelloCFD As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtRFCProvCertif As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents btCancelar As System.Windows.Forms.Button
    Friend WithEvents btDescuento As System.Windows.Forms.Button
    Friend WithEvents txtConceptoSeleccionado_SubTotalFinal As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtConceptoSeleccionado_IVA_Exento As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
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
    Friend WithEvents btEmail As System.Windows.Forms.Button
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents btSelFolder As System.Windows.Forms.Button
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btCopyFiles As System.Windows.Forms.Button
    Friend WithEvents Label45 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents btRelacionar As Button
End Class
