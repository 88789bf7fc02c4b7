<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRelacionarREPconREP_Cancelado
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelacionarREPconREP_Cancelado))
        Me.btSelREPCancelado = New System.Windows.Forms.Button()
        Me.txtId_ComplementoPago_Hijo = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btAgregar = New System.Windows.Forms.Button()
        Me.btQuitar = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Serie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Folio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FormaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaPago = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaTimbrado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.txtId_Cliente = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btSelREPCancelado
        '
        Me.btSelREPCancelado.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelREPCancelado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelREPCancelado.Image = CType(resources.GetObject("btSelREPCancelado.Image"), System.Drawing.Image)
        Me.btSelREPCancelado.Location = New System.Drawing.Point(92, 33)
        Me.btSelREPCancelado.Name = "btSelREPCancelado"
        Me.btSelREPCancelado.Size = New System.Drawing.Size(25, 20)
        Me.btSelREPCancelado.TabIndex = 157
        Me.btSelREPCancelado.Tag = "NO"
        Me.btSelREPCancelado.UseVisualStyleBackColor = True
        '
        'txtId_ComplementoPago_Hijo
        '
        Me.txtId_ComplementoPago_Hijo.BackColor = System.Drawing.Color.Cornsilk
        Me.txtId_ComplementoPago_Hijo.Location = New System.Drawing.Point(117, 33)
        Me.txtId_ComplementoPago_Hijo.Name = "txtId_ComplementoPago_Hijo"
        Me.txtId_ComplementoPago_Hijo.ReadOnly = True
        Me.txtId_ComplementoPago_Hijo.Size = New System.Drawing.Size(504, 20)
        Me.txtId_ComplementoPago_Hijo.TabIndex = 156
        Me.txtId_ComplementoPago_Hijo.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 37)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 155
        Me.Label8.Text = "REP cancelado"
        '
        'btAgregar
        '
        Me.btAgregar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btAgregar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btAgregar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAgregar.Image = CType(resources.GetObject("btAgregar.Image"), System.Drawing.Image)
        Me.btAgregar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAgregar.Location = New System.Drawing.Point(16, 64)
        Me.btAgregar.Name = "btAgregar"
        Me.btAgregar.Size = New System.Drawing.Size(101, 26)
        Me.btAgregar.TabIndex = 253
        Me.btAgregar.Text = "Agregar"
        Me.btAgregar.UseVisualStyleBackColor = True
        '
        'btQuitar
        '
        Me.btQuitar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btQuitar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btQuitar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQuitar.Image = CType(resources.GetObject("btQuitar.Image"), System.Drawing.Image)
        Me.btQuitar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btQuitar.Location = New System.Drawing.Point(586, 64)
        Me.btQuitar.Name = "btQuitar"
        Me.btQuitar.Size = New System.Drawing.Size(101, 26)
        Me.btQuitar.TabIndex = 262
        Me.btQuitar.Text = "Quitar"
        Me.btQuitar.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Id, Me.Serie, Me.Folio, Me.Status, Me.FormaPago, Me.FechaPago, Me.FechaTimbrado, Me.Total})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 96)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(675, 150)
        Me.DataGridView1.TabIndex = 263
        '
        'Id
        '
        Me.Id.HeaderText = "Id"
        Me.Id.Name = "Id"
        Me.Id.ReadOnly = True
        Me.Id.Visible = False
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
        'Status
        '
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        Me.Status.Width = 60
        '
        'FormaPago
        '
        Me.FormaPago.HeaderText = "Forma de Pago"
        Me.FormaPago.Name = "FormaPago"
        Me.FormaPago.ReadOnly = True
        Me.FormaPago.Width = 120
        '
        'FechaPago
        '
        Me.FechaPago.HeaderText = "FechaPago"
        Me.FechaPago.Name = "FechaPago"
        Me.FechaPago.ReadOnly = True
        '
        'FechaTimbrado
        '
        Me.FechaTimbrado.HeaderText = "Fecha de Timbrado"
        Me.FechaTimbrado.Name = "FechaTimbrado"
        Me.FechaTimbrado.ReadOnly = True
        Me.FechaTimbrado.Width = 150
        '
        'Total
        '
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        Me.Total.ReadOnly = True
        '
        'btSalir
        '
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(627, 11)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 278
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'txtId_Cliente
        '
        Me.txtId_Cliente.BackColor = System.Drawing.Color.Cornsilk
        Me.txtId_Cliente.Location = New System.Drawing.Point(92, 11)
        Me.txtId_Cliente.Name = "txtId_Cliente"
        Me.txtId_Cliente.ReadOnly = True
        Me.txtId_Cliente.Size = New System.Drawing.Size(529, 20)
        Me.txtId_Cliente.TabIndex = 280
        Me.txtId_Cliente.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(52, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 279
        Me.Label1.Text = "Cliente"
        '
        'frmRelacionarREPconREP_Cancelado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(698, 255)
        Me.Controls.Add(Me.txtId_Cliente)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btQuitar)
        Me.Controls.Add(Me.btAgregar)
        Me.Controls.Add(Me.btSelREPCancelado)
        Me.Controls.Add(Me.txtId_ComplementoPago_Hijo)
        Me.Controls.Add(Me.Label8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRelacionarREPconREP_Cancelado"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relacionar Complemento Pago con REPs cancelados anteriores"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btSelREPCancelado As Button
    Friend WithEvents txtId_ComplementoPago_Hijo As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents btAgregar As Button
    Friend WithEvents btQuitar As Button
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Id As DataGridViewTextBoxColumn
    Friend WithEvents Serie As DataGridViewTextBoxColumn
    Friend WithEvents Folio As DataGridViewTextBoxColumn
    Friend WithEvents Status As DataGridViewTextBoxColumn
    Friend WithEvents FormaPago As DataGridViewTextBoxColumn
    Friend WithEvents FechaPago As DataGridViewTextBoxColumn
    Friend WithEvents FechaTimbrado As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents btSalir As Button
    Friend WithEvents txtId_Cliente As TextBox
    Friend WithEvents Label1 As Label
End Class
