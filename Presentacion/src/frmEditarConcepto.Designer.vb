<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditarConcepto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditarConcepto))
        Me.btSalir = New System.Windows.Forms.Button()
        Me.btCancelar = New System.Windows.Forms.Button()
        Me.btAceptar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtClaveProdServ = New System.Windows.Forms.TextBox()
        Me.txtClaveUnidad = New System.Windows.Forms.TextBox()
        Me.txtUnidad = New System.Windows.Forms.TextBox()
        Me.txtTasaOCUota_TrasladoIVA = New System.Windows.Forms.TextBox()
        Me.chkTraslada_IVA = New System.Windows.Forms.CheckBox()
        Me.chkRetiene_IVA = New System.Windows.Forms.CheckBox()
        Me.chkRetiene_ISR = New System.Windows.Forms.CheckBox()
        Me.lblTasaOCUota_TrasladoIVA = New System.Windows.Forms.Label()
        Me.lblTasaOCUota_RetensionIVA = New System.Windows.Forms.Label()
        Me.txtTasaOCUota_RetensionIVA = New System.Windows.Forms.TextBox()
        Me.lblTasaOCUota_Retension_ISR = New System.Windows.Forms.Label()
        Me.txtTasaOCUota_Retension_ISR = New System.Windows.Forms.TextBox()
        Me.txtPrecioSinImpuestos = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtConcepto = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCuentaPredial = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btSelClaveProdServ = New System.Windows.Forms.Button()
        Me.btSelUnidadMedidaSAT = New System.Windows.Forms.Button()
        Me.btSelMedidas = New System.Windows.Forms.Button()
        Me.txtNoIdentificacion = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPrecioDeVenta = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblISRRetenido = New System.Windows.Forms.Label()
        Me.txtISR_Retenido = New System.Windows.Forms.TextBox()
        Me.lblIVAretenido = New System.Windows.Forms.Label()
        Me.txtIVA_Retenido = New System.Windows.Forms.TextBox()
        Me.lblIVA_Trasladado = New System.Windows.Forms.Label()
        Me.txtIVA_Trasladado = New System.Windows.Forms.TextBox()
        Me.txtObjImponible = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTipoFactor_Traslado_IVA = New System.Windows.Forms.Label()
        Me.txtTipoFactor_Traslado_IVA = New System.Windows.Forms.TextBox()
        Me.txtTipoFactor_Retencion_IVA = New System.Windows.Forms.TextBox()
        Me.lblTipoFactor_Retencion_IVA = New System.Windows.Forms.Label()
        Me.txtTipoFactor_Retencion_ISR = New System.Windows.Forms.TextBox()
        Me.lblTipoFactor_Retencion_ISR = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lbl_IVA_Excento = New System.Windows.Forms.Label()
        Me.btSelObjetoImponible = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btSalir
        '
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(740, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 5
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
        Me.btCancelar.Location = New System.Drawing.Point(677, 12)
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Size = New System.Drawing.Size(60, 42)
        Me.btCancelar.TabIndex = 4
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
        Me.btAceptar.Location = New System.Drawing.Point(613, 12)
        Me.btAceptar.Name = "btAceptar"
        Me.btAceptar.Size = New System.Drawing.Size(60, 42)
        Me.btAceptar.TabIndex = 3
        Me.btAceptar.Tag = "NO"
        Me.btAceptar.Text = "Aceptar"
        Me.btAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAceptar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(95, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Código"
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(141, 24)
        Me.txtCodigo.MaxLength = 15
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(127, 20)
        Me.txtCodigo.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Clave de Prod/Serv."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(88, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Unidad"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(503, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(164, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Clave de Unidad de Medida"
        '
        'txtClaveProdServ
        '
        Me.txtClaveProdServ.BackColor = System.Drawing.Color.Cornsilk
        Me.txtClaveProdServ.Location = New System.Drawing.Point(166, 75)
        Me.txtClaveProdServ.Name = "txtClaveProdServ"
        Me.txtClaveProdServ.ReadOnly = True
        Me.txtClaveProdServ.Size = New System.Drawing.Size(101, 20)
        Me.txtClaveProdServ.TabIndex = 15
        '
        'txtClaveUnidad
        '
        Me.txtClaveUnidad.BackColor = System.Drawing.Color.Cornsilk
        Me.txtClaveUnidad.Location = New System.Drawing.Point(698, 75)
        Me.txtClaveUnidad.Name = "txtClaveUnidad"
        Me.txtClaveUnidad.ReadOnly = True
        Me.txtClaveUnidad.Size = New System.Drawing.Size(101, 20)
        Me.txtClaveUnidad.TabIndex = 16
        '
        'txtUnidad
        '
        Me.txtUnidad.BackColor = System.Drawing.Color.Cornsilk
        Me.txtUnidad.Location = New System.Drawing.Point(166, 101)
        Me.txtUnidad.Name = "txtUnidad"
        Me.txtUnidad.ReadOnly = True
        Me.txtUnidad.Size = New System.Drawing.Size(101, 20)
        Me.txtUnidad.TabIndex = 17
        '
        'txtTasaOCUota_TrasladoIVA
        '
        Me.txtTasaOCUota_TrasladoIVA.Enabled = False
        Me.txtTasaOCUota_TrasladoIVA.Location = New System.Drawing.Point(269, 39)
        Me.txtTasaOCUota_TrasladoIVA.Name = "txtTasaOCUota_TrasladoIVA"
        Me.txtTasaOCUota_TrasladoIVA.Size = New System.Drawing.Size(84, 20)
        Me.txtTasaOCUota_TrasladoIVA.TabIndex = 18
        '
        'chkTraslada_IVA
        '
        Me.chkTraslada_IVA.AutoSize = True
        Me.chkTraslada_IVA.Location = New System.Drawing.Point(16, 42)
        Me.chkTraslada_IVA.Name = "chkTraslada_IVA"
        Me.chkTraslada_IVA.Size = New System.Drawing.Size(87, 17)
        Me.chkTraslada_IVA.TabIndex = 19
        Me.chkTraslada_IVA.Text = "Traslada IVA"
        Me.chkTraslada_IVA.UseVisualStyleBackColor = True
        '
        'chkRetiene_IVA
        '
        Me.chkRetiene_IVA.AutoSize = True
        Me.chkRetiene_IVA.Location = New System.Drawing.Point(16, 68)
        Me.chkRetiene_IVA.Name = "chkRetiene_IVA"
        Me.chkRetiene_IVA.Size = New System.Drawing.Size(83, 17)
        Me.chkRetiene_IVA.TabIndex = 21
        Me.chkRetiene_IVA.Text = "Retiene IVA"
        Me.chkRetiene_IVA.UseVisualStyleBackColor = True
        '
        'chkRetiene_ISR
        '
        Me.chkRetiene_ISR.AutoSize = True
        Me.chkRetiene_ISR.Location = New System.Drawing.Point(16, 94)
        Me.chkRetiene_ISR.Name = "chkRetiene_ISR"
        Me.chkRetiene_ISR.Size = New System.Drawing.Size(84, 17)
        Me.chkRetiene_ISR.TabIndex = 23
        Me.chkRetiene_ISR.Text = "Retiene ISR"
        Me.chkRetiene_ISR.UseVisualStyleBackColor = True
        '
        'lblTasaOCUota_TrasladoIVA
        '
        Me.lblTasaOCUota_TrasladoIVA.AutoSize = True
        Me.lblTasaOCUota_TrasladoIVA.Enabled = False
        Me.lblTasaOCUota_TrasladoIVA.Location = New System.Drawing.Point(128, 42)
        Me.lblTasaOCUota_TrasladoIVA.Name = "lblTasaOCUota_TrasladoIVA"
        Me.lblTasaOCUota_TrasladoIVA.Size = New System.Drawing.Size(135, 13)
        Me.lblTasaOCUota_TrasladoIVA.TabIndex = 24
        Me.lblTasaOCUota_TrasladoIVA.Text = "Tasa o Cuota Traslado IVA"
        '
        'lblTasaOCUota_RetensionIVA
        '
        Me.lblTasaOCUota_RetensionIVA.AutoSize = True
        Me.lblTasaOCUota_RetensionIVA.Enabled = False
        Me.lblTasaOCUota_RetensionIVA.Location = New System.Drawing.Point(120, 68)
        Me.lblTasaOCUota_RetensionIVA.Name = "lblTasaOCUota_RetensionIVA"
        Me.lblTasaOCUota_RetensionIVA.Size = New System.Drawing.Size(143, 13)
        Me.lblTasaOCUota_RetensionIVA.TabIndex = 28
        Me.lblTasaOCUota_RetensionIVA.Text = "Tasa o Cuota Retención IVA"
        '
        'txtTasaOCUota_RetensionIVA
        '
        Me.txtTasaOCUota_RetensionIVA.Enabled = False
        Me.txtTasaOCUota_RetensionIVA.Location = New System.Drawing.Point(269, 65)
        Me.txtTasaOCUota_RetensionIVA.Name = "txtTasaOCUota_RetensionIVA"
        Me.txtTasaOCUota_RetensionIVA.Size = New System.Drawing.Size(84, 20)
        Me.txtTasaOCUota_RetensionIVA.TabIndex = 27
        '
        'lblTasaOCUota_Retension_ISR
        '
        Me.lblTasaOCUota_Retension_ISR.AutoSize = True
        Me.lblTasaOCUota_Retension_ISR.Enabled = False
        Me.lblTasaOCUota_Retension_ISR.Location = New System.Drawing.Point(120, 94)
        Me.lblTasaOCUota_Retension_ISR.Name = "lblTasaOCUota_Retension_ISR"
        Me.lblTasaOCUota_Retension_ISR.Size = New System.Drawing.Size(144, 13)
        Me.lblTasaOCUota_Retension_ISR.TabIndex = 32
        Me.lblTasaOCUota_Retension_ISR.Text = "Tasa o Cuota Retención ISR"
        '
        'txtTasaOCUota_Retension_ISR
        '
        Me.txtTasaOCUota_Retension_ISR.Enabled = False
        Me.txtTasaOCUota_Retension_ISR.Location = New System.Drawing.Point(269, 91)
        Me.txtTasaOCUota_Retension_ISR.Name = "txtTasaOCUota_Retension_ISR"
        Me.txtTasaOCUota_Retension_ISR.Size = New System.Drawing.Size(84, 20)
        Me.txtTasaOCUota_Retension_ISR.TabIndex = 31
        '
        'txtPrecioSinImpuestos
        '
        Me.txtPrecioSinImpuestos.Location = New System.Drawing.Point(673, 14)
        Me.txtPrecioSinImpuestos.Name = "txtPrecioSinImpuestos"
        Me.txtPrecioSinImpuestos.Size = New System.Drawing.Size(100, 20)
        Me.txtPrecioSinImpuestos.TabIndex = 34
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(498, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(166, 13)
        Me.Label10.TabIndex = 33
        Me.Label10.Text = "Precio ANTES de impuestos"
        '
        'txtConcepto
        '
        Me.txtConcepto.Location = New System.Drawing.Point(141, 132)
        Me.txtConcepto.MaxLength = 1000
        Me.txtConcepto.Multiline = True
        Me.txtConcepto.Name = "txtConcepto"
        Me.txtConcepto.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtConcepto.Size = New System.Drawing.Size(658, 66)
        Me.txtConcepto.TabIndex = 36
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(74, 135)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 13)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "Concepto"
        '
        'txtCuentaPredial
        '
        Me.txtCuentaPredial.Location = New System.Drawing.Point(141, 204)
        Me.txtCuentaPredial.Name = "txtCuentaPredial"
        Me.txtCuentaPredial.Size = New System.Drawing.Size(127, 20)
        Me.txtCuentaPredial.TabIndex = 38
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(57, 207)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Cuenta Predial"
        '
        'btSelClaveProdServ
        '
        Me.btSelClaveProdServ.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelClaveProdServ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelClaveProdServ.Image = CType(resources.GetObject("btSelClaveProdServ.Image"), System.Drawing.Image)
        Me.btSelClaveProdServ.Location = New System.Drawing.Point(141, 75)
        Me.btSelClaveProdServ.Name = "btSelClaveProdServ"
        Me.btSelClaveProdServ.Size = New System.Drawing.Size(25, 20)
        Me.btSelClaveProdServ.TabIndex = 39
        Me.btSelClaveProdServ.Tag = "NO"
        Me.btSelClaveProdServ.UseVisualStyleBackColor = True
        '
        'btSelUnidadMedidaSAT
        '
        Me.btSelUnidadMedidaSAT.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelUnidadMedidaSAT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelUnidadMedidaSAT.Image = CType(resources.GetObject("btSelUnidadMedidaSAT.Image"), System.Drawing.Image)
        Me.btSelUnidadMedidaSAT.Location = New System.Drawing.Point(673, 75)
        Me.btSelUnidadMedidaSAT.Name = "btSelUnidadMedidaSAT"
        Me.btSelUnidadMedidaSAT.Size = New System.Drawing.Size(25, 20)
        Me.btSelUnidadMedidaSAT.TabIndex = 40
        Me.btSelUnidadMedidaSAT.Tag = "NO"
        Me.btSelUnidadMedidaSAT.UseVisualStyleBackColor = True
        '
        'btSelMedidas
        '
        Me.btSelMedidas.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelMedidas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelMedidas.Image = CType(resources.GetObject("btSelMedidas.Image"), System.Drawing.Image)
        Me.btSelMedidas.Location = New System.Drawing.Point(141, 101)
        Me.btSelMedidas.Name = "btSelMedidas"
        Me.btSelMedidas.Size = New System.Drawing.Size(25, 20)
        Me.btSelMedidas.TabIndex = 41
        Me.btSelMedidas.Tag = "NO"
        Me.btSelMedidas.UseVisualStyleBackColor = True
        '
        'txtNoIdentificacion
        '
        Me.txtNoIdentificacion.Location = New System.Drawing.Point(141, 49)
        Me.txtNoIdentificacion.MaxLength = 15
        Me.txtNoIdentificacion.Name = "txtNoIdentificacion"
        Me.txtNoIdentificacion.Size = New System.Drawing.Size(126, 20)
        Me.txtNoIdentificacion.TabIndex = 43
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(50, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Nº Identificacion"
        '
        'txtPrecioDeVenta
        '
        Me.txtPrecioDeVenta.BackColor = System.Drawing.Color.Cornsilk
        Me.txtPrecioDeVenta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrecioDeVenta.Location = New System.Drawing.Point(673, 117)
        Me.txtPrecioDeVenta.Name = "txtPrecioDeVenta"
        Me.txtPrecioDeVenta.Size = New System.Drawing.Size(100, 20)
        Me.txtPrecioDeVenta.TabIndex = 45
        Me.txtPrecioDeVenta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(546, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 13)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "PRECIO DE VENTA"
        '
        'lblISRRetenido
        '
        Me.lblISRRetenido.AutoSize = True
        Me.lblISRRetenido.Enabled = False
        Me.lblISRRetenido.Location = New System.Drawing.Point(596, 94)
        Me.lblISRRetenido.Name = "lblISRRetenido"
        Me.lblISRRetenido.Size = New System.Drawing.Size(71, 13)
        Me.lblISRRetenido.TabIndex = 55
        Me.lblISRRetenido.Text = "ISR Retenido"
        '
        'txtISR_Retenido
        '
        Me.txtISR_Retenido.BackColor = System.Drawing.Color.Cornsilk
        Me.txtISR_Retenido.Enabled = False
        Me.txtISR_Retenido.Location = New System.Drawing.Point(673, 91)
        Me.txtISR_Retenido.Name = "txtISR_Retenido"
        Me.txtISR_Retenido.ReadOnly = True
        Me.txtISR_Retenido.Size = New System.Drawing.Size(100, 20)
        Me.txtISR_Retenido.TabIndex = 54
        Me.txtISR_Retenido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIVAretenido
        '
        Me.lblIVAretenido.AutoSize = True
        Me.lblIVAretenido.Enabled = False
        Me.lblIVAretenido.Location = New System.Drawing.Point(597, 70)
        Me.lblIVAretenido.Name = "lblIVAretenido"
        Me.lblIVAretenido.Size = New System.Drawing.Size(70, 13)
        Me.lblIVAretenido.TabIndex = 51
        Me.lblIVAretenido.Text = "IVA Retenido"
        '
        'txtIVA_Retenido
        '
        Me.txtIVA_Retenido.BackColor = System.Drawing.Color.Cornsilk
        Me.txtIVA_Retenido.Enabled = False
        Me.txtIVA_Retenido.Location = New System.Drawing.Point(673, 65)
        Me.txtIVA_Retenido.Name = "txtIVA_Retenido"
        Me.txtIVA_Retenido.ReadOnly = True
        Me.txtIVA_Retenido.Size = New System.Drawing.Size(100, 20)
        Me.txtIVA_Retenido.TabIndex = 50
        Me.txtIVA_Retenido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIVA_Trasladado
        '
        Me.lblIVA_Trasladado.AutoSize = True
        Me.lblIVA_Trasladado.Enabled = False
        Me.lblIVA_Trasladado.Location = New System.Drawing.Point(589, 42)
        Me.lblIVA_Trasladado.Name = "lblIVA_Trasladado"
        Me.lblIVA_Trasladado.Size = New System.Drawing.Size(78, 13)
        Me.lblIVA_Trasladado.TabIndex = 47
        Me.lblIVA_Trasladado.Text = "Iva Trasladado"
        '
        'txtIVA_Trasladado
        '
        Me.txtIVA_Trasladado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtIVA_Trasladado.Enabled = False
        Me.txtIVA_Trasladado.Location = New System.Drawing.Point(673, 39)
        Me.txtIVA_Trasladado.Name = "txtIVA_Trasladado"
        Me.txtIVA_Trasladado.ReadOnly = True
        Me.txtIVA_Trasladado.Size = New System.Drawing.Size(100, 20)
        Me.txtIVA_Trasladado.TabIndex = 46
        Me.txtIVA_Trasladado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtObjImponible
        '
        Me.txtObjImponible.BackColor = System.Drawing.Color.Cornsilk
        Me.txtObjImponible.Location = New System.Drawing.Point(698, 100)
        Me.txtObjImponible.Name = "txtObjImponible"
        Me.txtObjImponible.ReadOnly = True
        Me.txtObjImponible.Size = New System.Drawing.Size(102, 20)
        Me.txtObjImponible.TabIndex = 58
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(518, 105)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(149, 13)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "Código de Obj. Imponible"
        '
        'lblTipoFactor_Traslado_IVA
        '
        Me.lblTipoFactor_Traslado_IVA.AutoSize = True
        Me.lblTipoFactor_Traslado_IVA.Enabled = False
        Me.lblTipoFactor_Traslado_IVA.Location = New System.Drawing.Point(375, 42)
        Me.lblTipoFactor_Traslado_IVA.Name = "lblTipoFactor_Traslado_IVA"
        Me.lblTipoFactor_Traslado_IVA.Size = New System.Drawing.Size(61, 13)
        Me.lblTipoFactor_Traslado_IVA.TabIndex = 59
        Me.lblTipoFactor_Traslado_IVA.Text = "Tipo Factor"
        '
        'txtTipoFactor_Traslado_IVA
        '
        Me.txtTipoFactor_Traslado_IVA.BackColor = System.Drawing.Color.Cornsilk
        Me.txtTipoFactor_Traslado_IVA.Enabled = False
        Me.txtTipoFactor_Traslado_IVA.Location = New System.Drawing.Point(441, 39)
        Me.txtTipoFactor_Traslado_IVA.Name = "txtTipoFactor_Traslado_IVA"
        Me.txtTipoFactor_Traslado_IVA.ReadOnly = True
        Me.txtTipoFactor_Traslado_IVA.Size = New System.Drawing.Size(83, 20)
        Me.txtTipoFactor_Traslado_IVA.TabIndex = 60
        '
        'txtTipoFactor_Retencion_IVA
        '
        Me.txtTipoFactor_Retencion_IVA.BackColor = System.Drawing.Color.Cornsilk
        Me.txtTipoFactor_Retencion_IVA.Enabled = False
        Me.txtTipoFactor_Retencion_IVA.Location = New System.Drawing.Point(441, 65)
        Me.txtTipoFactor_Retencion_IVA.Name = "txtTipoFactor_Retencion_IVA"
        Me.txtTipoFactor_Retencion_IVA.ReadOnly = True
        Me.txtTipoFactor_Retencion_IVA.Size = New System.Drawing.Size(83, 20)
        Me.txtTipoFactor_Retencion_IVA.TabIndex = 64
        '
        'lblTipoFactor_Retencion_IVA
        '
        Me.lblTipoFactor_Retencion_IVA.AutoSize = True
        Me.lblTipoFactor_Retencion_IVA.Enabled = False
        Me.lblTipoFactor_Retencion_IVA.Location = New System.Drawing.Point(375, 68)
        Me.lblTipoFactor_Retencion_IVA.Name = "lblTipoFactor_Retencion_IVA"
        Me.lblTipoFactor_Retencion_IVA.Size = New System.Drawing.Size(61, 13)
        Me.lblTipoFactor_Retencion_IVA.TabIndex = 63
        Me.lblTipoFactor_Retencion_IVA.Text = "Tipo Factor"
        '
        'txtTipoFactor_Retencion_ISR
        '
        Me.txtTipoFactor_Retencion_ISR.BackColor = System.Drawing.Color.Cornsilk
        Me.txtTipoFactor_Retencion_ISR.Enabled = False
        Me.txtTipoFactor_Retencion_ISR.Location = New System.Drawing.Point(441, 91)
        Me.txtTipoFactor_Retencion_ISR.Name = "txtTipoFactor_Retencion_ISR"
        Me.txtTipoFactor_Retencion_ISR.ReadOnly = True
        Me.txtTipoFactor_Retencion_ISR.Size = New System.Drawing.Size(83, 20)
        Me.txtTipoFactor_Retencion_ISR.TabIndex = 68
        '
        'lblTipoFactor_Retencion_ISR
        '
        Me.lblTipoFactor_Retencion_ISR.AutoSize = True
        Me.lblTipoFactor_Retencion_ISR.Enabled = False
        Me.lblTipoFactor_Retencion_ISR.Location = New System.Drawing.Point(375, 94)
        Me.lblTipoFactor_Retencion_ISR.Name = "lblTipoFactor_Retencion_ISR"
        Me.lblTipoFactor_Retencion_ISR.Size = New System.Drawing.Size(61, 13)
        Me.lblTipoFactor_Retencion_ISR.TabIndex = 67
        Me.lblTipoFactor_Retencion_ISR.Text = "Tipo Factor"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(15, 240)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(788, 178)
        Me.TabControl1.TabIndex = 72
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage1.Controls.Add(Me.lbl_IVA_Excento)
        Me.TabPage1.Controls.Add(Me.txtPrecioSinImpuestos)
        Me.TabPage1.Controls.Add(Me.txtTasaOCUota_TrasladoIVA)
        Me.TabPage1.Controls.Add(Me.chkTraslada_IVA)
        Me.TabPage1.Controls.Add(Me.txtTipoFactor_Retencion_ISR)
        Me.TabPage1.Controls.Add(Me.lblTipoFactor_Retencion_ISR)
        Me.TabPage1.Controls.Add(Me.chkRetiene_IVA)
        Me.TabPage1.Controls.Add(Me.txtTipoFactor_Retencion_IVA)
        Me.TabPage1.Controls.Add(Me.chkRetiene_ISR)
        Me.TabPage1.Controls.Add(Me.lblTipoFactor_Retencion_IVA)
        Me.TabPage1.Controls.Add(Me.lblTasaOCUota_TrasladoIVA)
        Me.TabPage1.Controls.Add(Me.txtTipoFactor_Traslado_IVA)
        Me.TabPage1.Controls.Add(Me.lblTipoFactor_Traslado_IVA)
        Me.TabPage1.Controls.Add(Me.txtTasaOCUota_RetensionIVA)
        Me.TabPage1.Controls.Add(Me.lblTasaOCUota_RetensionIVA)
        Me.TabPage1.Controls.Add(Me.lblISRRetenido)
        Me.TabPage1.Controls.Add(Me.txtISR_Retenido)
        Me.TabPage1.Controls.Add(Me.txtTasaOCUota_Retension_ISR)
        Me.TabPage1.Controls.Add(Me.lblTasaOCUota_Retension_ISR)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.lblIVAretenido)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtIVA_Retenido)
        Me.TabPage1.Controls.Add(Me.txtPrecioDeVenta)
        Me.TabPage1.Controls.Add(Me.txtIVA_Trasladado)
        Me.TabPage1.Controls.Add(Me.lblIVA_Trasladado)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(780, 152)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Impuestos del Concepto"
        '
        'lbl_IVA_Excento
        '
        Me.lbl_IVA_Excento.AutoSize = True
        Me.lbl_IVA_Excento.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lbl_IVA_Excento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_IVA_Excento.ForeColor = System.Drawing.Color.DarkCyan
        Me.lbl_IVA_Excento.Location = New System.Drawing.Point(13, 14)
        Me.lbl_IVA_Excento.Name = "lbl_IVA_Excento"
        Me.lbl_IVA_Excento.Size = New System.Drawing.Size(153, 13)
        Me.lbl_IVA_Excento.TabIndex = 74
        Me.lbl_IVA_Excento.Text = "Concepto Excento de IVA"
        Me.lbl_IVA_Excento.Visible = False
        '
        'btSelObjetoImponible
        '
        Me.btSelObjetoImponible.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelObjetoImponible.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelObjetoImponible.Image = CType(resources.GetObject("btSelObjetoImponible.Image"), System.Drawing.Image)
        Me.btSelObjetoImponible.Location = New System.Drawing.Point(673, 100)
        Me.btSelObjetoImponible.Name = "btSelObjetoImponible"
        Me.btSelObjetoImponible.Size = New System.Drawing.Size(25, 20)
        Me.btSelObjetoImponible.TabIndex = 73
        Me.btSelObjetoImponible.Tag = "NO"
        Me.btSelObjetoImponible.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label8.Location = New System.Drawing.Point(274, 27)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 13)
        Me.Label8.TabIndex = 74
        Me.Label8.Text = "(hasta 15 caracteres)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label12.Location = New System.Drawing.Point(274, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(105, 13)
        Me.Label12.TabIndex = 75
        Me.Label12.Text = "(hasta 15 caracteres)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(274, 207)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(363, 13)
        Me.Label13.TabIndex = 76
        Me.Label13.Text = "(Mencione la cuenta predial en el Concepto para la representación impresa)"
        '
        'frmEditarConcepto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(818, 432)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btSelObjetoImponible)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtObjImponible)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtNoIdentificacion)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btSelMedidas)
        Me.Controls.Add(Me.btSelUnidadMedidaSAT)
        Me.Controls.Add(Me.btSelClaveProdServ)
        Me.Controls.Add(Me.txtCuentaPredial)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtConcepto)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtUnidad)
        Me.Controls.Add(Me.txtClaveUnidad)
        Me.Controls.Add(Me.txtClaveProdServ)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.btCancelar)
        Me.Controls.Add(Me.btAceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEditarConcepto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Concepto"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btSalir As System.Windows.Forms.Button
    Friend WithEvents btCancelar As System.Windows.Forms.Button
    Friend WithEvents btAceptar As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtClaveProdServ As System.Windows.Forms.TextBox
    Friend WithEvents txtClaveUnidad As System.Windows.Forms.TextBox
    Friend WithEvents txtUnidad As System.Windows.Forms.TextBox
    Friend WithEvents txtTasaOCUota_TrasladoIVA As System.Windows.Forms.TextBox
    Friend WithEvents chkTraslada_IVA As System.Windows.Forms.CheckBox
    Friend WithEvents chkRetiene_IVA As System.Windows.Forms.CheckBox
    Friend WithEvents chkRetiene_ISR As System.Windows.Forms.CheckBox
    Friend WithEvents lblTasaOCUota_TrasladoIVA As System.Windows.Forms.Label
    Friend WithEvents lblTasaOCUota_RetensionIVA As System.Windows.Forms.Label
    Friend WithEvents txtTasaOCUota_RetensionIVA As System.Windows.Forms.TextBox
    Friend WithEvents lblTasaOCUota_Retension_ISR As System.Windows.Forms.Label
    Friend WithEvents txtTasaOCUota_Retension_ISR As System.Windows.Forms.TextBox
    Friend WithEvents txtPrecioSinImpuestos As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtConcepto As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCuentaPredial As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btSelClaveProdServ As System.Windows.Forms.Button
    Friend WithEvents btSelUnidadMedidaSAT As System.Windows.Forms.Button
    Friend WithEvents btSelMedidas As System.Windows.Forms.Button
    Friend WithEvents txtNoIdentificacion As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPrecioDeVenta As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblISRRetenido As System.Windows.Forms.Label
    Friend WithEvents txtISR_Retenido As System.Windows.Forms.TextBox
    Friend WithEvents lblIVAretenido As System.Windows.Forms.Label
    Friend WithEvents txtIVA_Retenido As System.Windows.Forms.TextBox
    Friend WithEvents lblIVA_Trasladado As System.Windows.Forms.Label
    Friend WithEvents txtIVA_Trasladado As System.Windows.Forms.TextBox
    Friend WithEvents txtObjImponible As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblTipoFactor_Traslado_IVA As System.Windows.Forms.Label
    Friend WithEvents txtTipoFactor_Traslado_IVA As System.Windows.Forms.TextBox
    Friend WithEvents txtTipoFactor_Retencion_IVA As System.Windows.Forms.TextBox
    Friend WithEvents lblTipoFactor_Retencion_IVA As System.Windows.Forms.Label
    Friend WithEvents txtTipoFactor_Retencion_ISR As System.Windows.Forms.TextBox
    Friend WithEvents lblTipoFactor_Retencion_ISR As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btSelObjetoImponible As System.Windows.Forms.Button
    Friend WithEvents lbl_IVA_Excento As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
