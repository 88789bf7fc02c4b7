<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmREP_Rapido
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmREP_Rapido))
        Me.txtCompOriginalTotal = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCompOriginalRFCCliente = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.txtCompOriginal_FechaTimbrado = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCompOriginal_Fecha = New System.Windows.Forms.TextBox()
        Me.txtCompOriginalUUID = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtCompOriginalFolio = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCompOriginalSerie = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCompOriginal_Status = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCompOriginal = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCompOriginalCliente = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCompOriginalCobrado = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCompOriginalSaldo = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCompOriginalCotizacion = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCompOriginalMoneda = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtCotizacion = New System.Windows.Forms.TextBox()
        Me.btSelMoneda = New System.Windows.Forms.Button()
        Me.txtMoneda = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtImporteCobrado = New System.Windows.Forms.TextBox()
        Me.btSelFormaDePago = New System.Windows.Forms.Button()
        Me.txtId_FormaPago = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btTimbrar = New System.Windows.Forms.Button()
        Me.dtFecha = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtCompOriginalTotal
        '
        Me.txtCompOriginalTotal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginalTotal.Location = New System.Drawing.Point(117, 190)
        Me.txtCompOriginalTotal.Name = "txtCompOriginalTotal"
        Me.txtCompOriginalTotal.ReadOnly = True
        Me.txtCompOriginalTotal.Size = New System.Drawing.Size(108, 20)
        Me.txtCompOriginalTotal.TabIndex = 186
        Me.txtCompOriginalTotal.TabStop = False
        Me.txtCompOriginalTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(80, 193)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 13)
        Me.Label15.TabIndex = 185
        Me.Label15.Text = "Total"
        '
        'txtCompOriginalRFCCliente
        '
        Me.txtCompOriginalRFCCliente.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginalRFCCliente.Location = New System.Drawing.Point(471, 112)
        Me.txtCompOriginalRFCCliente.Name = "txtCompOriginalRFCCliente"
        Me.txtCompOriginalRFCCliente.ReadOnly = True
        Me.txtCompOriginalRFCCliente.Size = New System.Drawing.Size(108, 20)
        Me.txtCompOriginalRFCCliente.TabIndex = 184
        Me.txtCompOriginalRFCCliente.TabStop = False
        Me.txtCompOriginalRFCCliente.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(402, 115)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(63, 13)
        Me.Label14.TabIndex = 183
        Me.Label14.Text = "RFC Cliente"
        '
        'btSalir
        '
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(519, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 182
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'txtCompOriginal_FechaTimbrado
        '
        Me.txtCompOriginal_FechaTimbrado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginal_FechaTimbrado.Location = New System.Drawing.Point(117, 86)
        Me.txtCompOriginal_FechaTimbrado.Name = "txtCompOriginal_FechaTimbrado"
        Me.txtCompOriginal_FechaTimbrado.ReadOnly = True
        Me.txtCompOriginal_FechaTimbrado.Size = New System.Drawing.Size(108, 20)
        Me.txtCompOriginal_FechaTimbrado.TabIndex = 181
        Me.txtCompOriginal_FechaTimbrado.TabStop = False
        Me.txtCompOriginal_FechaTimbrado.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 89)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 13)
        Me.Label6.TabIndex = 180
        Me.Label6.Text = "Fecha de timbrado"
        '
        'txtCompOriginal_Fecha
        '
        Me.txtCompOriginal_Fecha.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginal_Fecha.Location = New System.Drawing.Point(471, 60)
        Me.txtCompOriginal_Fecha.Name = "txtCompOriginal_Fecha"
        Me.txtCompOriginal_Fecha.ReadOnly = True
        Me.txtCompOriginal_Fecha.Size = New System.Drawing.Size(108, 20)
        Me.txtCompOriginal_Fecha.TabIndex = 179
        Me.txtCompOriginal_Fecha.TabStop = False
        Me.txtCompOriginal_Fecha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCompOriginalUUID
        '
        Me.txtCompOriginalUUID.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginalUUID.Location = New System.Drawing.Point(286, 86)
        Me.txtCompOriginalUUID.Name = "txtCompOriginalUUID"
        Me.txtCompOriginalUUID.ReadOnly = True
        Me.txtCompOriginalUUID.Size = New System.Drawing.Size(293, 20)
        Me.txtCompOriginalUUID.TabIndex = 178
        Me.txtCompOriginalUUID.TabStop = False
        Me.txtCompOriginalUUID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(246, 89)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(34, 13)
        Me.Label34.TabIndex = 177
        Me.Label34.Text = "UUID"
        '
        'txtCompOriginalFolio
        '
        Me.txtCompOriginalFolio.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginalFolio.Location = New System.Drawing.Point(286, 112)
        Me.txtCompOriginalFolio.Name = "txtCompOriginalFolio"
        Me.txtCompOriginalFolio.ReadOnly = True
        Me.txtCompOriginalFolio.Size = New System.Drawing.Size(108, 20)
        Me.txtCompOriginalFolio.TabIndex = 176
        Me.txtCompOriginalFolio.TabStop = False
        Me.txtCompOriginalFolio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(251, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 175
        Me.Label5.Text = "Folio"
        '
        'txtCompOriginalSerie
        '
        Me.txtCompOriginalSerie.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginalSerie.Location = New System.Drawing.Point(117, 112)
        Me.txtCompOriginalSerie.Name = "txtCompOriginalSerie"
        Me.txtCompOriginalSerie.ReadOnly = True
        Me.txtCompOriginalSerie.Size = New System.Drawing.Size(108, 20)
        Me.txtCompOriginalSerie.TabIndex = 174
        Me.txtCompOriginalSerie.TabStop = False
        Me.txtCompOriginalSerie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(80, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 173
        Me.Label4.Text = "Serie"
        '
        'txtCompOriginal_Status
        '
        Me.txtCompOriginal_Status.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginal_Status.Location = New System.Drawing.Point(286, 59)
        Me.txtCompOriginal_Status.Name = "txtCompOriginal_Status"
        Me.txtCompOriginal_Status.ReadOnly = True
        Me.txtCompOriginal_Status.Size = New System.Drawing.Size(108, 20)
        Me.txtCompOriginal_Status.TabIndex = 172
        Me.txtCompOriginal_Status.TabStop = False
        Me.txtCompOriginal_Status.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(243, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 171
        Me.Label3.Text = "Status"
        '
        'txtCompOriginal
        '
        Me.txtCompOriginal.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginal.Location = New System.Drawing.Point(117, 60)
        Me.txtCompOriginal.Name = "txtCompOriginal"
        Me.txtCompOriginal.ReadOnly = True
        Me.txtCompOriginal.Size = New System.Drawing.Size(108, 20)
        Me.txtCompOriginal.TabIndex = 170
        Me.txtCompOriginal.TabStop = False
        Me.txtCompOriginal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(41, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 169
        Me.Label2.Text = "Comprobante"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(428, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 168
        Me.Label1.Text = "Fecha"
        '
        'txtCompOriginalCliente
        '
        Me.txtCompOriginalCliente.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginalCliente.Location = New System.Drawing.Point(117, 138)
        Me.txtCompOriginalCliente.Name = "txtCompOriginalCliente"
        Me.txtCompOriginalCliente.ReadOnly = True
        Me.txtCompOriginalCliente.Size = New System.Drawing.Size(462, 20)
        Me.txtCompOriginalCliente.TabIndex = 167
        Me.txtCompOriginalCliente.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(72, 141)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 13)
        Me.Label11.TabIndex = 166
        Me.Label11.Text = "Cliente"
        '
        'txtCompOriginalCobrado
        '
        Me.txtCompOriginalCobrado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginalCobrado.Location = New System.Drawing.Point(286, 190)
        Me.txtCompOriginalCobrado.Name = "txtCompOriginalCobrado"
        Me.txtCompOriginalCobrado.ReadOnly = True
        Me.txtCompOriginalCobrado.Size = New System.Drawing.Size(108, 20)
        Me.txtCompOriginalCobrado.TabIndex = 188
        Me.txtCompOriginalCobrado.TabStop = False
        Me.txtCompOriginalCobrado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(233, 193)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 187
        Me.Label7.Text = "Cobrado"
        '
        'txtCompOriginalSaldo
        '
        Me.txtCompOriginalSaldo.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginalSaldo.Location = New System.Drawing.Point(471, 190)
        Me.txtCompOriginalSaldo.Name = "txtCompOriginalSaldo"
        Me.txtCompOriginalSaldo.ReadOnly = True
        Me.txtCompOriginalSaldo.Size = New System.Drawing.Size(108, 20)
        Me.txtCompOriginalSaldo.TabIndex = 190
        Me.txtCompOriginalSaldo.TabStop = False
        Me.txtCompOriginalSaldo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(431, 193)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 189
        Me.Label8.Text = "Saldo"
        '
        'txtCompOriginalCotizacion
        '
        Me.txtCompOriginalCotizacion.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginalCotizacion.Location = New System.Drawing.Point(286, 164)
        Me.txtCompOriginalCotizacion.Name = "txtCompOriginalCotizacion"
        Me.txtCompOriginalCotizacion.ReadOnly = True
        Me.txtCompOriginalCotizacion.Size = New System.Drawing.Size(108, 20)
        Me.txtCompOriginalCotizacion.TabIndex = 194
        Me.txtCompOriginalCotizacion.TabStop = False
        Me.txtCompOriginalCotizacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(254, 167)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 13)
        Me.Label9.TabIndex = 193
        Me.Label9.Text = "Cot."
        '
        'txtCompOriginalMoneda
        '
        Me.txtCompOriginalMoneda.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCompOriginalMoneda.Location = New System.Drawing.Point(117, 164)
        Me.txtCompOriginalMoneda.Name = "txtCompOriginalMoneda"
        Me.txtCompOriginalMoneda.ReadOnly = True
        Me.txtCompOriginalMoneda.Size = New System.Drawing.Size(108, 20)
        Me.txtCompOriginalMoneda.TabIndex = 192
        Me.txtCompOriginalMoneda.TabStop = False
        Me.txtCompOriginalMoneda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(65, 167)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 13)
        Me.Label10.TabIndex = 191
        Me.Label10.Text = "Moneda"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(16, 36)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(97, 13)
        Me.Label12.TabIndex = 195
        Me.Label12.Text = "Factura Original"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(16, 223)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 13)
        Me.Label13.TabIndex = 196
        Me.Label13.Text = "Importe Cobrado"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(229, 251)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 13)
        Me.Label18.TabIndex = 205
        Me.Label18.Text = "Cotización"
        '
        'txtCotizacion
        '
        Me.txtCotizacion.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCotizacion.Location = New System.Drawing.Point(286, 248)
        Me.txtCotizacion.Name = "txtCotizacion"
        Me.txtCotizacion.Size = New System.Drawing.Size(108, 20)
        Me.txtCotizacion.TabIndex = 204
        '
        'btSelMoneda
        '
        Me.btSelMoneda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelMoneda.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelMoneda.Image = CType(resources.GetObject("btSelMoneda.Image"), System.Drawing.Image)
        Me.btSelMoneda.Location = New System.Drawing.Point(117, 247)
        Me.btSelMoneda.Name = "btSelMoneda"
        Me.btSelMoneda.Size = New System.Drawing.Size(25, 20)
        Me.btSelMoneda.TabIndex = 203
        Me.btSelMoneda.Tag = "NO"
        Me.btSelMoneda.UseVisualStyleBackColor = True
        '
        'txtMoneda
        '
        Me.txtMoneda.BackColor = System.Drawing.Color.Cornsilk
        Me.txtMoneda.Location = New System.Drawing.Point(142, 247)
        Me.txtMoneda.Name = "txtMoneda"
        Me.txtMoneda.ReadOnly = True
        Me.txtMoneda.Size = New System.Drawing.Size(83, 20)
        Me.txtMoneda.TabIndex = 202
        Me.txtMoneda.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(59, 250)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(52, 13)
        Me.Label19.TabIndex = 201
        Me.Label19.Text = "Moneda"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 276)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(99, 13)
        Me.Label16.TabIndex = 206
        Me.Label16.Text = "Importe cobrado"
        '
        'txtImporteCobrado
        '
        Me.txtImporteCobrado.Location = New System.Drawing.Point(117, 273)
        Me.txtImporteCobrado.Name = "txtImporteCobrado"
        Me.txtImporteCobrado.Size = New System.Drawing.Size(108, 20)
        Me.txtImporteCobrado.TabIndex = 207
        '
        'btSelFormaDePago
        '
        Me.btSelFormaDePago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelFormaDePago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelFormaDePago.Image = CType(resources.GetObject("btSelFormaDePago.Image"), System.Drawing.Image)
        Me.btSelFormaDePago.Location = New System.Drawing.Point(117, 299)
        Me.btSelFormaDePago.Name = "btSelFormaDePago"
        Me.btSelFormaDePago.Size = New System.Drawing.Size(25, 20)
        Me.btSelFormaDePago.TabIndex = 210
        Me.btSelFormaDePago.Tag = "NO"
        Me.btSelFormaDePago.UseVisualStyleBackColor = True
        '
        'txtId_FormaPago
        '
        Me.txtId_FormaPago.BackColor = System.Drawing.Color.Cornsilk
        Me.txtId_FormaPago.Location = New System.Drawing.Point(142, 299)
        Me.txtId_FormaPago.Name = "txtId_FormaPago"
        Me.txtId_FormaPago.ReadOnly = True
        Me.txtId_FormaPago.Size = New System.Drawing.Size(252, 20)
        Me.txtId_FormaPago.TabIndex = 209
        Me.txtId_FormaPago.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(19, 302)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(92, 13)
        Me.Label17.TabIndex = 208
        Me.Label17.Text = "Forma de Pago"
        '
        'btTimbrar
        '
        Me.btTimbrar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btTimbrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTimbrar.Image = CType(resources.GetObject("btTimbrar.Image"), System.Drawing.Image)
        Me.btTimbrar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btTimbrar.Location = New System.Drawing.Point(405, 279)
        Me.btTimbrar.Name = "btTimbrar"
        Me.btTimbrar.Size = New System.Drawing.Size(116, 42)
        Me.btTimbrar.TabIndex = 211
        Me.btTimbrar.Tag = "NO"
        Me.btTimbrar.Text = "Timbrar REP"
        Me.btTimbrar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btTimbrar.UseVisualStyleBackColor = True
        '
        'dtFecha
        '
        Me.dtFecha.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFecha.Location = New System.Drawing.Point(471, 248)
        Me.dtFecha.Name = "dtFecha"
        Me.dtFecha.Size = New System.Drawing.Size(98, 20)
        Me.dtFecha.TabIndex = 213
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(428, 251)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(37, 13)
        Me.Label20.TabIndex = 212
        Me.Label20.Text = "Fecha"
        '
        'frmREP_Rapido
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 450)
        Me.Controls.Add(Me.dtFecha)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.btTimbrar)
        Me.Controls.Add(Me.btSelFormaDePago)
        Me.Controls.Add(Me.txtId_FormaPago)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtImporteCobrado)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtCotizacion)
        Me.Controls.Add(Me.btSelMoneda)
        Me.Controls.Add(Me.txtMoneda)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtCompOriginalCotizacion)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtCompOriginalMoneda)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtCompOriginalSaldo)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtCompOriginalCobrado)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtCompOriginalTotal)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtCompOriginalRFCCliente)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.txtCompOriginal_FechaTimbrado)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtCompOriginal_Fecha)
        Me.Controls.Add(Me.txtCompOriginalUUID)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.txtCompOriginalFolio)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtCompOriginalSerie)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtCompOriginal_Status)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCompOriginal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCompOriginalCliente)
        Me.Controls.Add(Me.Label11)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmREP_Rapido"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "REP"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtCompOriginalTotal As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtCompOriginalRFCCliente As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents btSalir As Button
    Friend WithEvents txtCompOriginal_FechaTimbrado As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtCompOriginal_Fecha As TextBox
    Friend WithEvents txtCompOriginalUUID As TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents txtCompOriginalFolio As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtCompOriginalSerie As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtCompOriginal_Status As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtCompOriginal As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtCompOriginalCliente As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtCompOriginalCobrado As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtCompOriginalSaldo As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtCompOriginalCotizacion As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtCompOriginalMoneda As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents txtCotizacion As TextBox
    Friend WithEvents btSelMoneda As Button
    Friend WithEvents txtMoneda As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txtImporteCobrado As TextBox
    Friend WithEvents btSelFormaDePago As Button
    Friend WithEvents txtId_FormaPago As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents btTimbrar As Button
    Friend WithEvents dtFecha As DateTimePicker
    Friend WithEvents Label20 As Label
End Class
