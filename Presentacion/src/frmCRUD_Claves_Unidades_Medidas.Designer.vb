<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCRUD_Claves_Unidades_Medidas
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblCantRegistros = New System.Windows.Forms.Label()
        Me.dgvListado = New System.Windows.Forms.DataGridView()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.btBorrar = New System.Windows.Forms.Button()
        Me.btEditar = New System.Windows.Forms.Button()
        Me.btNuevo = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtBuscar = New System.Windows.Forms.TextBox()
        CType(Me.dgvListado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCantRegistros
        '
        Me.lblCantRegistros.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCantRegistros.Location = New System.Drawing.Point(536, 637)
        Me.lblCantRegistros.Name = "lblCantRegistros"
        Me.lblCantRegistros.Size = New System.Drawing.Size(104, 23)
        Me.lblCantRegistros.TabIndex = 1
        Me.lblCantRegistros.Text = "# Registros: 0"
        Me.lblCantRegistros.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dgvListado
        '
        Me.dgvListado.AccessibleRole = System.Windows.Forms.AccessibleRole.ScrollBar
        Me.dgvListado.AllowUserToAddRows = False
        Me.dgvListado.AllowUserToDeleteRows = False
        Me.dgvListado.AllowUserToOrderColumns = True
        Me.dgvListado.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvListado.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvListado.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvListado.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvListado.Location = New System.Drawing.Point(21, 115)
        Me.dgvListado.Name = "dgvListado"
        Me.dgvListado.ReadOnly = True
        Me.dgvListado.RowHeadersVisible = False
        Me.dgvListado.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvListado.Size = New System.Drawing.Size(619, 519)
        Me.dgvListado.TabIndex = 0
        '
        'btSalir
        '
        Me.btSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Location = New System.Drawing.Point(580, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 63
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'btBorrar
        '
        Me.btBorrar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btBorrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBorrar.Location = New System.Drawing.Point(147, 12)
        Me.btBorrar.Name = "btBorrar"
        Me.btBorrar.Size = New System.Drawing.Size(60, 42)
        Me.btBorrar.TabIndex = 62
        Me.btBorrar.Tag = "NO"
        Me.btBorrar.Text = "Borrar"
        Me.btBorrar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btBorrar.UseVisualStyleBackColor = True
        '
        'btEditar
        '
        Me.btEditar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btEditar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEditar.Location = New System.Drawing.Point(84, 12)
        Me.btEditar.Name = "btEditar"
        Me.btEditar.Size = New System.Drawing.Size(60, 42)
        Me.btEditar.TabIndex = 61
        Me.btEditar.Tag = "NO"
        Me.btEditar.Text = "Abrir"
        Me.btEditar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btEditar.UseVisualStyleBackColor = True
        '
        'btNuevo
        '
        Me.btNuevo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btNuevo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btNuevo.Location = New System.Drawing.Point(21, 12)
        Me.btNuevo.Name = "btNuevo"
        Me.btNuevo.Size = New System.Drawing.Size(60, 42)
        Me.btNuevo.TabIndex = 60
        Me.btNuevo.Tag = "NO"
        Me.btNuevo.Text = "Nuevo"
        Me.btNuevo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btNuevo.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 65
        Me.Label3.Text = "Buscar"
        '
        'txtBuscar
        '
        Me.txtBuscar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBuscar.Location = New System.Drawing.Point(64, 86)
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Size = New System.Drawing.Size(576, 20)
        Me.txtBuscar.TabIndex = 64
        '
        'frmCRUD_Claves_Unidades_Medidas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(659, 669)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtBuscar)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.btBorrar)
        Me.Controls.Add(Me.btEditar)
        Me.Controls.Add(Me.btNuevo)
        Me.Controls.Add(Me.dgvListado)
        Me.Controls.Add(Me.lblCantRegistros)
        Me.Name = "frmCRUD_Claves_Unidades_Medidas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Catálogo SAT - Claves de Unidades de Medida"
        CType(Me.dgvListado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCantRegistros As Label
    Friend WithEvents dgvListado As DataGridView
    Friend WithEvents btSalir As Button
    Friend WithEvents btBorrar As Button
    Friend WithEvents btEditar As Button
    Friend WithEvents btNuevo As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents txtBuscar As TextBox
End Class
