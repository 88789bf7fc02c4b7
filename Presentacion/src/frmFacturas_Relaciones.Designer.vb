<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFacturas_Relaciones
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFacturas_Relaciones))
        Me.txtFolio = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSerie = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtComprobante = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtId_Cliente = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.btSelRelacion = New System.Windows.Forms.Button()
        Me.btQuitar = New System.Windows.Forms.Button()
        Me.btVerificarSiEsLaCorrecta = New System.Windows.Forms.Button()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btAgregarFactura = New System.Windows.Forms.Button()
        Me.btAceptar = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CFDI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Serie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Folio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btAbrirRep_or_NC = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtFolio
        '
        Me.txtFolio.BackColor = System.Drawing.Color.Cornsilk
        Me.txtFolio.Location = New System.Drawing.Point(251, 52)
        Me.txtFolio.Name = "txtFolio"
        Me.txtFolio.ReadOnly = True
        Me.txtFolio.Size = New System.Drawing.Size(108, 20)
        Me.txtFolio.TabIndex = 67
        Me.txtFolio.TabStop = False
        Me.txtFolio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(216, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Folio"
        '
        'txtSerie
        '
        Me.txtSerie.BackColor = System.Drawing.Color.Cornsilk
        Me.txtSerie.Location = New System.Drawing.Point(86, 52)
        Me.txtSerie.Name = "txtSerie"
        Me.txtSerie.ReadOnly = True
        Me.txtSerie.Size = New System.Drawing.Size(98, 20)
        Me.txtSerie.TabIndex = 65
        Me.txtSerie.TabStop = False
        Me.txtSerie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(54, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "Serie"
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.Color.Cornsilk
        Me.txtStatus.Location = New System.Drawing.Point(251, 30)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(108, 20)
        Me.txtStatus.TabIndex = 63
        Me.txtStatus.TabStop = False
        Me.txtStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(208, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 62
        Me.Label3.Text = "Status"
        '
        'txtComprobante
        '
        Me.txtComprobante.BackColor = System.Drawing.Color.Cornsilk
        Me.txtComprobante.Location = New System.Drawing.Point(86, 30)
        Me.txtComprobante.Name = "txtComprobante"
        Me.txtComprobante.ReadOnly = True
        Me.txtComprobante.Size = New System.Drawing.Size(98, 20)
        Me.txtComprobante.TabIndex = 61
        Me.txtComprobante.TabStop = False
        Me.txtComprobante.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 60
        Me.Label2.Text = "Comprobante"
        '
        'txtId_Cliente
        '
        Me.txtId_Cliente.BackColor = System.Drawing.Color.Cornsilk
        Me.txtId_Cliente.Location = New System.Drawing.Point(86, 74)
        Me.txtId_Cliente.Name = "txtId_Cliente"
        Me.txtId_Cliente.ReadOnly = True
        Me.txtId_Cliente.Size = New System.Drawing.Size(691, 20)
        Me.txtId_Cliente.TabIndex = 59
        Me.txtId_Cliente.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(46, 77)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 13)
        Me.Label11.TabIndex = 58
        Me.Label11.Text = "Cliente"
        '
        'btSalir
        '
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(717, 30)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 92
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'btSelRelacion
        '
        Me.btSelRelacion.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelRelacion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelRelacion.Image = CType(resources.GetObject("btSelRelacion.Image"), System.Drawing.Image)
        Me.btSelRelacion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSelRelacion.Location = New System.Drawing.Point(20, 109)
        Me.btSelRelacion.Name = "btSelRelacion"
        Me.btSelRelacion.Size = New System.Drawing.Size(178, 31)
        Me.btSelRelacion.TabIndex = 116
        Me.btSelRelacion.Tag = "NO"
        Me.btSelRelacion.Text = "Agregar Relación"
        Me.btSelRelacion.UseVisualStyleBackColor = True
        '
        'btQuitar
        '
        Me.btQuitar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btQuitar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btQuitar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQuitar.Image = CType(resources.GetObject("btQuitar.Image"), System.Drawing.Image)
        Me.btQuitar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btQuitar.Location = New System.Drawing.Point(406, 109)
        Me.btQuitar.Name = "btQuitar"
        Me.btQuitar.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btQuitar.Size = New System.Drawing.Size(178, 31)
        Me.btQuitar.TabIndex = 121
        Me.btQuitar.Text = "Borrar"
        Me.btQuitar.UseVisualStyleBackColor = True
        '
        'btVerificarSiEsLaCorrecta
        '
        Me.btVerificarSiEsLaCorrecta.Enabled = False
        Me.btVerificarSiEsLaCorrecta.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btVerificarSiEsLaCorrecta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btVerificarSiEsLaCorrecta.Image = CType(resources.GetObject("btVerificarSiEsLaCorrecta.Image"), System.Drawing.Image)
        Me.btVerificarSiEsLaCorrecta.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btVerificarSiEsLaCorrecta.Location = New System.Drawing.Point(599, 109)
        Me.btVerificarSiEsLaCorrecta.Name = "btVerificarSiEsLaCorrecta"
        Me.btVerificarSiEsLaCorrecta.Size = New System.Drawing.Size(178, 31)
        Me.btVerificarSiEsLaCorrecta.TabIndex = 122
        Me.btVerificarSiEsLaCorrecta.Tag = "NO"
        Me.btVerificarSiEsLaCorrecta.Text = "Verificar si es la correcta"
        Me.btVerificarSiEsLaCorrecta.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(18, 146)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.ShowNodeToolTips = True
        Me.TreeView1.Size = New System.Drawing.Size(759, 167)
        Me.TreeView1.TabIndex = 123
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        ' The two tree icons (adjuntar-20.png, Timbrar-20.png) are missing art: the .resx holds no
        ' ImageStream, so the list stays empty and there are no keys to name.
        '
        'btAgregarFactura
        '
        Me.btAgregarFactura.Enabled = False
        Me.btAgregarFactura.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btAgregarFactura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAgregarFactura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAgregarFactura.Image = CType(resources.GetObject("btAgregarFactura.Image"), System.Drawing.Image)
        Me.btAgregarFactura.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAgregarFactura.Location = New System.Drawing.Point(213, 109)
        Me.btAgregarFactura.Name = "btAgregarFactura"
        Me.btAgregarFactura.Size = New System.Drawing.Size(178, 31)
        Me.btAgregarFactura.TabIndex = 124
        Me.btAgregarFactura.Text = "Agregar Factura a la relación"
        Me.btAgregarFactura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btAgregarFactura.UseVisualStyleBackColor = True
        '
        'btAceptar
        '
        Me.btAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAceptar.Image = CType(resources.GetObject("btAceptar.Image"), System.Drawing.Image)
        Me.btAceptar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btAceptar.Location = New System.Drawing.Point(651, 30)
        Me.btAceptar.Name = "btAceptar"
        Me.btAceptar.Size = New System.Drawing.Size(60, 41)
        Me.btAceptar.TabIndex = 125
        Me.btAceptar.Tag = "NO"
        Me.btAceptar.Text = "Aceptar"
        Me.btAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAceptar.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(473, 13)
        Me.Label6.TabIndex = 126
        Me.Label6.Text = "FACTURAS RELACIONADAS: Complemento ""CFDIRelacionados"" del comprobante"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 333)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(151, 13)
        Me.Label1.TabIndex = 127
        Me.Label1.Text = "Otros CFDIs relacionados"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Id, Me.CFDI, Me.Serie, Me.Folio, Me.Fecha, Me.Total, Me.Status})
        Me.DataGridView1.Location = New System.Drawing.Point(20, 358)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(759, 111)
        Me.DataGridView1.TabIndex = 132
        '
        'Id
        '
        Me.Id.HeaderText = "Id"
        Me.Id.Name = "Id"
        Me.Id.ReadOnly = True
        '
        'CFDI
        '
        Me.CFDI.HeaderText = "CFDI"
        Me.CFDI.Name = "CFDI"
        Me.CFDI.ReadOnly = True
        '
        'Serie
        '
        Me.Serie.HeaderText = "Serie"
        Me.Serie.Name = "Serie"
        Me.Serie.ReadOnly = True
        '
        'Folio
        '
        Me.Folio.HeaderText = "Folio"
        Me.Folio.Name = "Folio"
        Me.Folio.ReadOnly = True
        '
        'Fecha
        '
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ReadOnly = True
        '
        'Total
        '
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        '
        'Status
        '
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        '
        'btAbrirRep_or_NC
        '
        Me.btAbrirRep_or_NC.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btAbrirRep_or_NC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAbrirRep_or_NC.Image = CType(resources.GetObject("btAbrirRep_or_NC.Image"), System.Drawing.Image)
        Me.btAbrirRep_or_NC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAbrirRep_or_NC.Location = New System.Drawing.Point(708, 323)
        Me.btAbrirRep_or_NC.Name = "btAbrirRep_or_NC"
        Me.btAbrirRep_or_NC.Size = New System.Drawing.Size(69, 29)
        Me.btAbrirRep_or_NC.TabIndex = 133
        Me.btAbrirRep_or_NC.Text = "Abrir"
        Me.btAbrirRep_or_NC.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btAbrirRep_or_NC.UseVisualStyleBackColor = True
        '
        'frmFacturas_Relaciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(795, 481)
        Me.Controls.Add(Me.btAbrirRep_or_NC)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btAceptar)
        Me.Controls.Add(Me.btAgregarFactura)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.btVerificarSiEsLaCorrecta)
        Me.Controls.Add(Me.btQuitar)
        Me.Controls.Add(Me.btSelRelacion)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.txtFolio)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtSerie)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtComprobante)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtId_Cliente)
        Me.Controls.Add(Me.Label11)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFacturas_Relaciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Documentos Relacionados"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtFolio As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtSerie As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtStatus As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtComprobante As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtId_Cliente As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents btSalir As Button
    Friend WithEvents btSelRelacion As Button
    Friend WithEvents btQuitar As Button
    Friend WithEvents btVerificarSiEsLaCorrecta As Button
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents btAgregarFactura As Button
    Friend WithEvents btAceptar As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents Label1 As Label
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Id As DataGridViewTextBoxColumn
    Friend WithEvents CFDI As DataGridViewTextBoxColumn
    Friend WithEvents Serie As DataGridViewTextBoxColumn
    Friend WithEvents Folio As DataGridViewTextBoxColumn
    Friend WithEvents Fecha As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents Status As DataGridViewTextBoxColumn
    Friend WithEvents btAbrirRep_or_NC As Button
End Class
