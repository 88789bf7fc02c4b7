<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCancelarREP
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCancelarREP))
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtRFCCliente = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.txtFechaTimbrado = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtFecha = New System.Windows.Forms.TextBox()
        Me.txtUUID = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSerie = New System.Windows.Forms.TextBox()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtComprobante = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtId_Cliente = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btVerificarWS_SAT = New System.Windows.Forms.Button()
        Me.txtValidacionEFOS = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtCodigoStatus = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtEsCancelable = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtEstatusCancelacion = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtEstado = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFolio = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rb_04 = New System.Windows.Forms.RadioButton()
        Me.rb_03 = New System.Windows.Forms.RadioButton()
        Me.rb_02 = New System.Windows.Forms.RadioButton()
        Me.rb_01 = New System.Windows.Forms.RadioButton()
        Me.btAceptar = New System.Windows.Forms.Button()
        Me.btSelREPSustitucion = New System.Windows.Forms.Button()
        Me.txtUUID_Sustitucion = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(23, 50)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(101, 13)
        Me.Label22.TabIndex = 201
        Me.Label22.Text = "REP a Cancelar:"
        '
        'txtTotal
        '
        Me.txtTotal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(490, 163)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(108, 20)
        Me.txtTotal.TabIndex = 200
        Me.txtTotal.TabStop = False
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(453, 166)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 13)
        Me.Label15.TabIndex = 199
        Me.Label15.Text = "Total"
        '
        'txtRFCCliente
        '
        Me.txtRFCCliente.BackColor = System.Drawing.Color.Cornsilk
        Me.txtRFCCliente.Location = New System.Drawing.Point(490, 141)
        Me.txtRFCCliente.Name = "txtRFCCliente"
        Me.txtRFCCliente.ReadOnly = True
        Me.txtRFCCliente.Size = New System.Drawing.Size(108, 20)
        Me.txtRFCCliente.TabIndex = 198
        Me.txtRFCCliente.TabStop = False
        Me.txtRFCCliente.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(421, 144)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(63, 13)
        Me.Label14.TabIndex = 197
        Me.Label14.Text = "RFC Cliente"
        '
        'btSalir
        '
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(538, 21)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 196
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'txtFechaTimbrado
        '
        Me.txtFechaTimbrado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFechaTimbrado.Location = New System.Drawing.Point(136, 97)
        Me.txtFechaTimbrado.Name = "txtFechaTimbrado"
        Me.txtFechaTimbrado.ReadOnly = True
        Me.txtFechaTimbrado.Size = New System.Drawing.Size(163, 20)
        Me.txtFechaTimbrado.TabIndex = 195
        Me.txtFechaTimbrado.TabStop = False
        Me.txtFechaTimbrado.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(35, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 13)
        Me.Label6.TabIndex = 194
        Me.Label6.Text = "Fecha de timbrado"
        '
        'txtFecha
        '
        Me.txtFecha.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFecha.Location = New System.Drawing.Point(490, 97)
        Me.txtFecha.Name = "txtFecha"
        Me.txtFecha.ReadOnly = True
        Me.txtFecha.Size = New System.Drawing.Size(108, 20)
        Me.txtFecha.TabIndex = 193
        Me.txtFecha.TabStop = False
        Me.txtFecha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtUUID
        '
        Me.txtUUID.BackColor = System.Drawing.Color.Cornsilk
        Me.txtUUID.Location = New System.Drawing.Point(136, 141)
        Me.txtUUID.Name = "txtUUID"
        Me.txtUUID.ReadOnly = True
        Me.txtUUID.Size = New System.Drawing.Size(277, 20)
        Me.txtUUID.TabIndex = 192
        Me.txtUUID.TabStop = False
        Me.txtUUID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(96, 144)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(34, 13)
        Me.Label34.TabIndex = 191
        Me.Label34.Text = "UUID"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(305, 166)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 189
        Me.Label5.Text = "Folio"
        '
        'txtSerie
        '
        Me.txtSerie.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSerie.Location = New System.Drawing.Point(136, 163)
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.ReadOnly = True
        Me.txtSerie.Size = New System.Drawing.Size(163, 20)
        Me.txtSerie.TabIndex = 188
        Me.txtSerie.TabStop = False
        Me.txtSerie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.Color.Cornsilk
        Me.txtStatus.Location = New System.Drawing.Point(490, 75)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(108, 20)
        Me.txtStatus.TabIndex = 186
        Me.txtStatus.TabStop = False
        Me.txtStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(447, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 185
        Me.Label3.Text = "Status"
        '
        'txtComprobante
        '
        Me.txtComprobante.BackColor = System.Drawing.Color.Cornsilk
        Me.txtComprobante.Location = New System.Drawing.Point(136, 75)
        Me.txtComprobante.Name = "txtComprobante"
        Me.txtComprobante.ReadOnly = True
        Me.txtComprobante.Size = New System.Drawing.Size(163, 20)
        Me.txtComprobante.TabIndex = 184
        Me.txtComprobante.TabStop = False
        Me.txtComprobante.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(60, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 183
        Me.Label2.Text = "Comprobante"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(447, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 182
        Me.Label1.Text = "Fecha"
        '
        'txtId_Cliente
        '
        Me.txtId_Cliente.BackColor = System.Drawing.Color.Cornsilk
        Me.txtId_Cliente.Location = New System.Drawing.Point(136, 119)
        Me.txtId_Cliente.Name = "txtId_Cliente"
        Me.txtId_Cliente.ReadOnly = True
        Me.txtId_Cliente.Size = New System.Drawing.Size(462, 20)
        Me.txtId_Cliente.TabIndex = 181
        Me.txtId_Cliente.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(91, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 13)
        Me.Label11.TabIndex = 180
        Me.Label11.Text = "Cliente"
        '
        'btVerificarWS_SAT
        '
        Me.btVerificarWS_SAT.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btVerificarWS_SAT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btVerificarWS_SAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btVerificarWS_SAT.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btVerificarWS_SAT.Location = New System.Drawing.Point(26, 236)
        Me.btVerificarWS_SAT.Name = "btVerificarWS_SAT"
        Me.btVerificarWS_SAT.Size = New System.Drawing.Size(330, 32)
        Me.btVerificarWS_SAT.TabIndex = 202
        Me.btVerificarWS_SAT.Tag = "NO"
        Me.btVerificarWS_SAT.Text = "Verificar si es cancelable en Web Service de SAT"
        Me.btVerificarWS_SAT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btVerificarWS_SAT.UseVisualStyleBackColor = True
        '
        'txtValidacionEFOS
        '
        Me.txtValidacionEFOS.BackColor = System.Drawing.Color.Cornsilk
        Me.txtValidacionEFOS.Location = New System.Drawing.Point(490, 322)
        Me.txtValidacionEFOS.Name = "txtValidacionEFOS"
        Me.txtValidacionEFOS.ReadOnly = True
        Me.txtValidacionEFOS.Size = New System.Drawing.Size(108, 20)
        Me.txtValidacionEFOS.TabIndex = 212
        Me.txtValidacionEFOS.TabStop = False
        Me.txtValidacionEFOS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(397, 325)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(87, 13)
        Me.Label21.TabIndex = 211
        Me.Label21.Text = "Validación EFOS"
        '
        'txtCodigoStatus
        '
        Me.txtCodigoStatus.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCodigoStatus.Location = New System.Drawing.Point(136, 322)
        Me.txtCodigoStatus.Name = "txtCodigoStatus"
        Me.txtCodigoStatus.ReadOnly = True
        Me.txtCodigoStatus.Size = New System.Drawing.Size(220, 20)
        Me.txtCodigoStatus.TabIndex = 210
        Me.txtCodigoStatus.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(57, 325)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(73, 13)
        Me.Label20.TabIndex = 209
        Me.Label20.Text = "Código Status"
        '
        'txtEsCancelable
        '
        Me.txtEsCancelable.BackColor = System.Drawing.Color.Cornsilk
        Me.txtEsCancelable.Location = New System.Drawing.Point(136, 298)
        Me.txtEsCancelable.Name = "txtEsCancelable"
        Me.txtEsCancelable.ReadOnly = True
        Me.txtEsCancelable.Size = New System.Drawing.Size(462, 20)
        Me.txtEsCancelable.TabIndex = 208
        Me.txtEsCancelable.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(55, 301)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(75, 13)
        Me.Label19.TabIndex = 207
        Me.Label19.Text = "Es Cancelable"
        '
        'txtEstatusCancelacion
        '
        Me.txtEstatusCancelacion.BackColor = System.Drawing.Color.Cornsilk
        Me.txtEstatusCancelacion.Location = New System.Drawing.Point(490, 274)
        Me.txtEstatusCancelacion.Name = "txtEstatusCancelacion"
        Me.txtEstatusCancelacion.ReadOnly = True
        Me.txtEstatusCancelacion.Size = New System.Drawing.Size(108, 20)
        Me.txtEstatusCancelacion.TabIndex = 206
        Me.txtEstatusCancelacion.TabStop = False
        Me.txtEstatusCancelacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(385, 277)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(99, 13)
        Me.Label18.TabIndex = 205
        Me.Label18.Text = "Status Cancelación"
        '
        'txtEstado
        '
        Me.txtEstado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtEstado.Location = New System.Drawing.Point(136, 274)
        Me.txtEstado.Name = "txtEstado"
        Me.txtEstado.ReadOnly = True
        Me.txtEstado.Size = New System.Drawing.Size(220, 20)
        Me.txtEstado.TabIndex = 204
        Me.txtEstado.TabStop = False
        Me.txtEstado.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(90, 277)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 13)
        Me.Label17.TabIndex = 203
        Me.Label17.Text = "Estado"
        '
        'txtFolio
        '
        Me.txtFolio.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFolio.Location = New System.Drawing.Point(333, 163)
        Me.txtFolio.Name = "txtFolio"
        Me.txtFolio.ReadOnly = True
        Me.txtFolio.Size = New System.Drawing.Size(80, 20)
        Me.txtFolio.TabIndex = 190
        Me.txtFolio.TabStop = False
        Me.txtFolio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(99, 166)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 187
        Me.Label4.Text = "Serie"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(85, 454)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(157, 13)
        Me.Label13.TabIndex = 225
        Me.Label13.Text = "No se llevo a cabo la operacion"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(85, 477)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(271, 13)
        Me.Label12.TabIndex = 224
        Me.Label12.Text = "Operacion nominativa relacionada en una factura global"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(85, 431)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 13)
        Me.Label10.TabIndex = 223
        Me.Label10.Text = "Emitido con errores sin relacion"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(85, 408)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(161, 13)
        Me.Label9.TabIndex = 222
        Me.Label9.Text = "Emitido con errores con relacion "
        '
        'rb_04
        '
        Me.rb_04.AutoSize = True
        Me.rb_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_04.Location = New System.Drawing.Point(40, 475)
        Me.rb_04.Name = "rb_04"
        Me.rb_04.Size = New System.Drawing.Size(39, 17)
        Me.rb_04.TabIndex = 221
        Me.rb_04.TabStop = True
        Me.rb_04.Text = "04"
        Me.rb_04.UseVisualStyleBackColor = True
        '
        'rb_03
        '
        Me.rb_03.AutoSize = True
        Me.rb_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_03.Location = New System.Drawing.Point(40, 452)
        Me.rb_03.Name = "rb_03"
        Me.rb_03.Size = New System.Drawing.Size(39, 17)
        Me.rb_03.TabIndex = 220
        Me.rb_03.TabStop = True
        Me.rb_03.Text = "03"
        Me.rb_03.UseVisualStyleBackColor = True
        '
        'rb_02
        '
        Me.rb_02.AutoSize = True
        Me.rb_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_02.Location = New System.Drawing.Point(40, 429)
        Me.rb_02.Name = "rb_02"
        Me.rb_02.Size = New System.Drawing.Size(39, 17)
        Me.rb_02.TabIndex = 219
        Me.rb_02.TabStop = True
        Me.rb_02.Text = "02"
        Me.rb_02.UseVisualStyleBackColor = True
        '
        'rb_01
        '
        Me.rb_01.AutoSize = True
        Me.rb_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_01.Location = New System.Drawing.Point(40, 406)
        Me.rb_01.Name = "rb_01"
        Me.rb_01.Size = New System.Drawing.Size(39, 17)
        Me.rb_01.TabIndex = 218
        Me.rb_01.TabStop = True
        Me.rb_01.Text = "01"
        Me.rb_01.UseVisualStyleBackColor = True
        '
        'btAceptar
        '
        Me.btAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAceptar.Image = CType(resources.GetObject("btAceptar.Image"), System.Drawing.Image)
        Me.btAceptar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btAceptar.Location = New System.Drawing.Point(385, 454)
        Me.btAceptar.Name = "btAceptar"
        Me.btAceptar.Size = New System.Drawing.Size(213, 42)
        Me.btAceptar.TabIndex = 217
        Me.btAceptar.Tag = "NO"
        Me.btAceptar.Text = "Solicitar Cancelación de REP al PAC"
        Me.btAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAceptar.UseVisualStyleBackColor = True
        '
        'btSelREPSustitucion
        '
        Me.btSelREPSustitucion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelREPSustitucion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelREPSustitucion.Image = CType(resources.GetObject("btSelREPSustitucion.Image"), System.Drawing.Image)
        Me.btSelREPSustitucion.Location = New System.Drawing.Point(385, 405)
        Me.btSelREPSustitucion.Name = "btSelREPSustitucion"
        Me.btSelREPSustitucion.Size = New System.Drawing.Size(25, 20)
        Me.btSelREPSustitucion.TabIndex = 216
        Me.btSelREPSustitucion.Tag = "NO"
        Me.btSelREPSustitucion.UseVisualStyleBackColor = True
        '
        'txtUUID_Sustitucion
        '
        Me.txtUUID_Sustitucion.BackColor = System.Drawing.Color.Cornsilk
        Me.txtUUID_Sustitucion.Location = New System.Drawing.Point(410, 405)
        Me.txtUUID_Sustitucion.Name = "txtUUID_Sustitucion"
        Me.txtUUID_Sustitucion.ReadOnly = True
        Me.txtUUID_Sustitucion.Size = New System.Drawing.Size(188, 20)
        Me.txtUUID_Sustitucion.TabIndex = 215
        Me.txtUUID_Sustitucion.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(262, 408)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(117, 13)
        Me.Label8.TabIndex = 214
        Me.Label8.Text = "REP de Sustitución"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(25, 383)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(369, 13)
        Me.Label7.TabIndex = 213
        Me.Label7.Text = "Seleccionar Motivo de Cancelación y pedir cancelación al PAC:"
        '
        'frmCancelarREP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(611, 510)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.rb_04)
        Me.Controls.Add(Me.rb_03)
        Me.Controls.Add(Me.rb_02)
        Me.Controls.Add(Me.rb_01)
        Me.Controls.Add(Me.btAceptar)
        Me.Controls.Add(Me.btSelREPSustitucion)
        Me.Controls.Add(Me.txtUUID_Sustitucion)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtValidacionEFOS)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtCodigoStatus)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtEsCancelable)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtEstatusCancelacion)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtEstado)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.btVerificarWS_SAT)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtRFCCliente)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.txtFechaTimbrado)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtFecha)
        Me.Controls.Add(Me.txtUUID)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.txtFolio)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtSerie)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtComprobante)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtId_Cliente)
        Me.Controls.Add(Me.Label11)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCancelarREP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cancelar REP"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label22 As Label
    Friend WithEvents txtTotal As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtRFCCliente As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents btSalir As Button
    Friend WithEvents txtFechaTimbrado As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtFecha As TextBox
    Friend WithEvents txtUUID As TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtSerie As TextBox
    Friend WithEvents txtStatus As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtComprobante As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtId_Cliente As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents btVerificarWS_SAT As Button
    Friend WithEvents txtValidacionEFOS As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents txtCodigoStatus As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txtEsCancelable As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtEstatusCancelacion As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents txtEstado As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents txtFolio As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents rb_04 As RadioButton
    Friend WithEvents rb_03 As RadioButton
    Friend WithEvents rb_02 As RadioButton
    Friend WithEvents rb_01 As RadioButton
    Friend WithEvents btAceptar As Button
    Friend WithEvents btSelREPSustitucion As Button
    Friend WithEvents txtUUID_Sustitucion As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
End Class
