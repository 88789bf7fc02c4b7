<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditarUso_CFDI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditarUso_CFDI))
        Me.btSalir = New System.Windows.Forms.Button()
        Me.btAceptar = New System.Windows.Forms.Button()
        Me.txtRegimenReceptor = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkP_Moral = New System.Windows.Forms.CheckBox()
        Me.chkP_Fisica = New System.Windows.Forms.CheckBox()
        Me.txtUsoCFDI = New System.Windows.Forms.TextBox()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btSalir
        '
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(412, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 4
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
        Me.btAceptar.Location = New System.Drawing.Point(346, 12)
        Me.btAceptar.Name = "btAceptar"
        Me.btAceptar.Size = New System.Drawing.Size(60, 42)
        Me.btAceptar.TabIndex = 3
        Me.btAceptar.Tag = "NO"
        Me.btAceptar.Text = "Aceptar"
        Me.btAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAceptar.UseVisualStyleBackColor = True
        '
        'txtRegimenReceptor
        '
        Me.txtRegimenReceptor.Location = New System.Drawing.Point(17, 172)
        Me.txtRegimenReceptor.Multiline = True
        Me.txtRegimenReceptor.Name = "txtRegimenReceptor"
        Me.txtRegimenReceptor.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRegimenReceptor.Size = New System.Drawing.Size(455, 104)
        Me.txtRegimenReceptor.TabIndex = 19
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 156)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Régimen Fiscal Receptor"
        '
        'chkP_Moral
        '
        Me.chkP_Moral.AutoSize = True
        Me.chkP_Moral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkP_Moral.Location = New System.Drawing.Point(216, 121)
        Me.chkP_Moral.Name = "chkP_Moral"
        Me.chkP_Moral.Size = New System.Drawing.Size(107, 17)
        Me.chkP_Moral.TabIndex = 17
        Me.chkP_Moral.Text = "Persona Moral"
        Me.chkP_Moral.UseVisualStyleBackColor = True
        '
        'chkP_Fisica
        '
        Me.chkP_Fisica.AutoSize = True
        Me.chkP_Fisica.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkP_Fisica.Location = New System.Drawing.Point(99, 121)
        Me.chkP_Fisica.Name = "chkP_Fisica"
        Me.chkP_Fisica.Size = New System.Drawing.Size(111, 17)
        Me.chkP_Fisica.TabIndex = 16
        Me.chkP_Fisica.Text = "Persona Física"
        Me.chkP_Fisica.UseVisualStyleBackColor = True
        '
        'txtUsoCFDI
        '
        Me.txtUsoCFDI.Location = New System.Drawing.Point(99, 95)
        Me.txtUsoCFDI.Name = "txtUsoCFDI"
        Me.txtUsoCFDI.Size = New System.Drawing.Size(373, 20)
        Me.txtUsoCFDI.TabIndex = 15
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(99, 69)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(100, 20)
        Me.txtCodigo.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Uso de CFDI"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(42, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Código"
        '
        'frmEditarUso_CFDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 293)
        Me.Controls.Add(Me.txtRegimenReceptor)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkP_Moral)
        Me.Controls.Add(Me.chkP_Fisica)
        Me.Controls.Add(Me.txtUsoCFDI)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.btAceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEditarUso_CFDI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Uso de CFDI"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btSalir As Button
    Friend WithEvents btAceptar As Button
    Friend WithEvents txtRegimenReceptor As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents chkP_Moral As CheckBox
    Friend WithEvents chkP_Fisica As CheckBox
    Friend WithEvents txtUsoCFDI As TextBox
    Friend WithEvents txtCodigo As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
End Class
