<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCatalogosSAT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCatalogosSAT))
        Me.btBancos = New System.Windows.Forms.Button()
        Me.btClavesUnidadesMedida = New System.Windows.Forms.Button()
        Me.btClavesProductosServicios = New System.Windows.Forms.Button()
        Me.btMetodosDePagos = New System.Windows.Forms.Button()
        Me.btCodigosPostales = New System.Windows.Forms.Button()
        Me.btRegimenesFiscales = New System.Windows.Forms.Button()
        Me.btUsoCFDI = New System.Windows.Forms.Button()
        Me.btFormasDePagos = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btTipoRelacion = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btBancos
        '
        Me.btBancos.Dock = System.Windows.Forms.DockStyle.Top
        Me.btBancos.FlatAppearance.BorderSize = 0
        Me.btBancos.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btBancos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBancos.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btBancos.Image = CType(resources.GetObject("btBancos.Image"), System.Drawing.Image)
        Me.btBancos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBancos.Location = New System.Drawing.Point(0, 0)
        Me.btBancos.Name = "btBancos"
        Me.btBancos.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btBancos.Size = New System.Drawing.Size(246, 30)
        Me.btBancos.TabIndex = 13
        Me.btBancos.Text = "          Bancos"
        Me.btBancos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBancos.UseVisualStyleBackColor = True
        '
        'btClavesUnidadesMedida
        '
        Me.btClavesUnidadesMedida.Dock = System.Windows.Forms.DockStyle.Top
        Me.btClavesUnidadesMedida.FlatAppearance.BorderSize = 0
        Me.btClavesUnidadesMedida.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btClavesUnidadesMedida.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btClavesUnidadesMedida.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btClavesUnidadesMedida.Image = CType(resources.GetObject("btClavesUnidadesMedida.Image"), System.Drawing.Image)
        Me.btClavesUnidadesMedida.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btClavesUnidadesMedida.Location = New System.Drawing.Point(0, 60)
        Me.btClavesUnidadesMedida.Name = "btClavesUnidadesMedida"
        Me.btClavesUnidadesMedida.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btClavesUnidadesMedida.Size = New System.Drawing.Size(246, 30)
        Me.btClavesUnidadesMedida.TabIndex = 25
        Me.btClavesUnidadesMedida.Text = "          Claves de Unidades de Medida"
        Me.btClavesUnidadesMedida.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btClavesUnidadesMedida.UseVisualStyleBackColor = True
        '
        'btClavesProductosServicios
        '
        Me.btClavesProductosServicios.Dock = System.Windows.Forms.DockStyle.Top
        Me.btClavesProductosServicios.FlatAppearance.BorderSize = 0
        Me.btClavesProductosServicios.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btClavesProductosServicios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btClavesProductosServicios.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btClavesProductosServicios.Image = CType(resources.GetObject("btClavesProductosServicios.Image"), System.Drawing.Image)
        Me.btClavesProductosServicios.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btClavesProductosServicios.Location = New System.Drawing.Point(0, 30)
        Me.btClavesProductosServicios.Name = "btClavesProductosServicios"
        Me.btClavesProductosServicios.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btClavesProductosServicios.Size = New System.Drawing.Size(246, 30)
        Me.btClavesProductosServicios.TabIndex = 24
        Me.btClavesProductosServicios.Text = "          Claves de Productos o Servicios"
        Me.btClavesProductosServicios.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btClavesProductosServicios.UseVisualStyleBackColor = True
        '
        'btMetodosDePagos
        '
        Me.btMetodosDePagos.Dock = System.Windows.Forms.DockStyle.Top
        Me.btMetodosDePagos.FlatAppearance.BorderSize = 0
        Me.btMetodosDePagos.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btMetodosDePagos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btMetodosDePagos.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btMetodosDePagos.Image = CType(resources.GetObject("btMetodosDePagos.Image"), System.Drawing.Image)
        Me.btMetodosDePagos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btMetodosDePagos.Location = New System.Drawing.Point(0, 300)
        Me.btMetodosDePagos.Name = "btMetodosDePagos"
        Me.btMetodosDePagos.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btMetodosDePagos.Size = New System.Drawing.Size(246, 30)
        Me.btMetodosDePagos.TabIndex = 35
        Me.btMetodosDePagos.Text = "          Métodos de Pagos"
        Me.btMetodosDePagos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btMetodosDePagos.UseVisualStyleBackColor = True
        '
        'btCodigosPostales
        '
        Me.btCodigosPostales.Dock = System.Windows.Forms.DockStyle.Top
        Me.btCodigosPostales.FlatAppearance.BorderSize = 0
        Me.btCodigosPostales.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btCodigosPostales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCodigosPostales.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btCodigosPostales.Image = CType(resources.GetObject("btCodigosPostales.Image"), System.Drawing.Image)
        Me.btCodigosPostales.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCodigosPostales.Location = New System.Drawing.Point(0, 270)
        Me.btCodigosPostales.Name = "btCodigosPostales"
        Me.btCodigosPostales.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btCodigosPostales.Size = New System.Drawing.Size(246, 30)
        Me.btCodigosPostales.TabIndex = 34
        Me.btCodigosPostales.Text = "          Códigos Postales"
        Me.btCodigosPostales.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btCodigosPostales.UseVisualStyleBackColor = True
        '
        'btRegimenesFiscales
        '
        Me.btRegimenesFiscales.Dock = System.Windows.Forms.DockStyle.Top
        Me.btRegimenesFiscales.FlatAppearance.BorderSize = 0
        Me.btRegimenesFiscales.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btRegimenesFiscales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btRegimenesFiscales.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btRegimenesFiscales.Image = CType(resources.GetObject("btRegimenesFiscales.Image"), System.Drawing.Image)
        Me.btRegimenesFiscales.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btRegimenesFiscales.Location = New System.Drawing.Point(0, 240)
        Me.btRegimenesFiscales.Name = "btRegimenesFiscales"
        Me.btRegimenesFiscales.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btRegimenesFiscales.Size = New System.Drawing.Size(246, 30)
        Me.btRegimenesFiscales.TabIndex = 33
        Me.btRegimenesFiscales.Text = "          Regímenes Fiscales"
        Me.btRegimenesFiscales.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btRegimenesFiscales.UseVisualStyleBackColor = True
        '
        'btUsoCFDI
        '
        Me.btUsoCFDI.Dock = System.Windows.Forms.DockStyle.Top
        Me.btUsoCFDI.FlatAppearance.BorderSize = 0
        Me.btUsoCFDI.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btUsoCFDI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btUsoCFDI.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btUsoCFDI.Image = CType(resources.GetObject("btUsoCFDI.Image"), System.Drawing.Image)
        Me.btUsoCFDI.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btUsoCFDI.Location = New System.Drawing.Point(0, 210)
        Me.btUsoCFDI.Name = "btUsoCFDI"
        Me.btUsoCFDI.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btUsoCFDI.Size = New System.Drawing.Size(246, 30)
        Me.btUsoCFDI.TabIndex = 32
        Me.btUsoCFDI.Text = "          Uso de CFDI"
        Me.btUsoCFDI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btUsoCFDI.UseVisualStyleBackColor = True
        '
        'btFormasDePagos
        '
        Me.btFormasDePagos.Dock = System.Windows.Forms.DockStyle.Top
        Me.btFormasDePagos.FlatAppearance.BorderSize = 0
        Me.btFormasDePagos.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btFormasDePagos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btFormasDePagos.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btFormasDePagos.Image = CType(resources.GetObject("btFormasDePagos.Image"), System.Drawing.Image)
        Me.btFormasDePagos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFormasDePagos.Location = New System.Drawing.Point(0, 180)
        Me.btFormasDePagos.Name = "btFormasDePagos"
        Me.btFormasDePagos.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btFormasDePagos.Size = New System.Drawing.Size(246, 30)
        Me.btFormasDePagos.TabIndex = 31
        Me.btFormasDePagos.Text = "          Formas de Pagos"
        Me.btFormasDePagos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFormasDePagos.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(0, 150)
        Me.Button2.Name = "Button2"
        Me.Button2.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.Button2.Size = New System.Drawing.Size(246, 30)
        Me.Button2.TabIndex = 28
        Me.Button2.Text = "          Monedas"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(0, 120)
        Me.Button1.Name = "Button1"
        Me.Button1.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.Button1.Size = New System.Drawing.Size(246, 30)
        Me.Button1.TabIndex = 27
        Me.Button1.Text = "          Países"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btTipoRelacion
        '
        Me.btTipoRelacion.Dock = System.Windows.Forms.DockStyle.Top
        Me.btTipoRelacion.FlatAppearance.BorderSize = 0
        Me.btTipoRelacion.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btTipoRelacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTipoRelacion.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btTipoRelacion.Image = CType(resources.GetObject("btTipoRelacion.Image"), System.Drawing.Image)
        Me.btTipoRelacion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTipoRelacion.Location = New System.Drawing.Point(0, 90)
        Me.btTipoRelacion.Name = "btTipoRelacion"
        Me.btTipoRelacion.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btTipoRelacion.Size = New System.Drawing.Size(246, 30)
        Me.btTipoRelacion.TabIndex = 26
        Me.btTipoRelacion.Text = "          Tipo de Relación entre comprobantes"
        Me.btTipoRelacion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTipoRelacion.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(0, 330)
        Me.Button3.Name = "Button3"
        Me.Button3.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.Button3.Size = New System.Drawing.Size(246, 30)
        Me.Button3.TabIndex = 36
        Me.Button3.Text = "          Meses"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(0, 360)
        Me.Button4.Name = "Button4"
        Me.Button4.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.Button4.Size = New System.Drawing.Size(246, 30)
        Me.Button4.TabIndex = 37
        Me.Button4.Text = "          Periodicidad"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(0, 390)
        Me.Button5.Name = "Button5"
        Me.Button5.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.Button5.Size = New System.Drawing.Size(246, 30)
        Me.Button5.TabIndex = 38
        Me.Button5.Text = "          Objetos Imponibles"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.UseVisualStyleBackColor = True
        '
        'frmCatalogosSAT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(246, 426)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.btMetodosDePagos)
        Me.Controls.Add(Me.btCodigosPostales)
        Me.Controls.Add(Me.btRegimenesFiscales)
        Me.Controls.Add(Me.btUsoCFDI)
        Me.Controls.Add(Me.btFormasDePagos)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btTipoRelacion)
        Me.Controls.Add(Me.btClavesUnidadesMedida)
        Me.Controls.Add(Me.btClavesProductosServicios)
        Me.Controls.Add(Me.btBancos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximumSize = New System.Drawing.Size(262, 465)
        Me.Name = "frmCatalogosSAT"
        Me.Text = "Catálogos de SAT"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btBancos As Button
    Friend WithEvents btClavesUnidadesMedida As Button
    Friend WithEvents btClavesProductosServicios As Button
    Friend WithEvents btMetodosDePagos As Button
    Friend WithEvents btCodigosPostales As Button
    Friend WithEvents btRegimenesFiscales As Button
    Friend WithEvents btUsoCFDI As Button
    Friend WithEvents btFormasDePagos As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents btTipoRelacion As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
End Class
