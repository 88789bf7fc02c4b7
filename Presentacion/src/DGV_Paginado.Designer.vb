<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DGV_Paginado
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DGV_Paginado))
        Me.DGV_Vista = New System.Windows.Forms.DataGridView()
        Me.btPrimero = New System.Windows.Forms.Button()
        Me.btPrevio = New System.Windows.Forms.Button()
        Me.btSiguiente = New System.Windows.Forms.Button()
        Me.btUltimo = New System.Windows.Forms.Button()
        Me.lblCartel = New System.Windows.Forms.Label()
        CType(Me.DGV_Vista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_Vista
        '
        Me.DGV_Vista.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Vista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Vista.Location = New System.Drawing.Point(3, 3)
        Me.DGV_Vista.Name = "DGV_Vista"
        Me.DGV_Vista.Size = New System.Drawing.Size(501, 176)
        Me.DGV_Vista.TabIndex = 0
        '
        'btPrimero
        '
        Me.btPrimero.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btPrimero.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btPrimero.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btPrimero.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPrimero.Image = CType(resources.GetObject("btPrimero.Image"), System.Drawing.Image)
        Me.btPrimero.Location = New System.Drawing.Point(3, 185)
        Me.btPrimero.Name = "btPrimero"
        Me.btPrimero.Size = New System.Drawing.Size(25, 25)
        Me.btPrimero.TabIndex = 1
        Me.btPrimero.UseVisualStyleBackColor = True
        '
        'btPrevio
        '
        Me.btPrevio.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btPrevio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btPrevio.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btPrevio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPrevio.Image = CType(resources.GetObject("btPrevio.Image"), System.Drawing.Image)
        Me.btPrevio.Location = New System.Drawing.Point(34, 185)
        Me.btPrevio.Name = "btPrevio"
        Me.btPrevio.Size = New System.Drawing.Size(25, 25)
        Me.btPrevio.TabIndex = 2
        Me.btPrevio.UseVisualStyleBackColor = True
        '
        'btSiguiente
        '
        Me.btSiguiente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSiguiente.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSiguiente.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btSiguiente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSiguiente.Image = CType(resources.GetObject("btSiguiente.Image"), System.Drawing.Image)
        Me.btSiguiente.Location = New System.Drawing.Point(448, 185)
        Me.btSiguiente.Name = "btSiguiente"
        Me.btSiguiente.Size = New System.Drawing.Size(25, 25)
        Me.btSiguiente.TabIndex = 3
        Me.btSiguiente.UseVisualStyleBackColor = True
        '
        'btUltimo
        '
        Me.btUltimo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btUltimo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btUltimo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btUltimo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btUltimo.Image = CType(resources.GetObject("btUltimo.Image"), System.Drawing.Image)
        Me.btUltimo.Location = New System.Drawing.Point(479, 185)
        Me.btUltimo.Name = "btUltimo"
        Me.btUltimo.Size = New System.Drawing.Size(25, 25)
        Me.btUltimo.TabIndex = 4
        Me.btUltimo.UseVisualStyleBackColor = True
        '
        'lblCartel
        '
        Me.lblCartel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblCartel.AutoSize = True
        Me.lblCartel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCartel.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lblCartel.Location = New System.Drawing.Point(231, 190)
        Me.lblCartel.Name = "lblCartel"
        Me.lblCartel.Size = New System.Drawing.Size(45, 13)
        Me.lblCartel.TabIndex = 5
        Me.lblCartel.Text = "Label1"
        '
        'DGV_Paginado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblCartel)
        Me.Controls.Add(Me.btUltimo)
        Me.Controls.Add(Me.btSiguiente)
        Me.Controls.Add(Me.btPrevio)
        Me.Controls.Add(Me.btPrimero)
        Me.Controls.Add(Me.DGV_Vista)
        Me.Name = "DGV_Paginado"
        Me.Size = New System.Drawing.Size(507, 216)
        CType(Me.DGV_Vista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGV_Vista As DataGridView
    Friend WithEvents btPrimero As Button
    Friend WithEvents btPrevio As Button
    Friend WithEvents btSiguiente As Button
    Friend WithEvents btUltimo As Button
    Friend WithEvents lblCartel As Label
End Class
