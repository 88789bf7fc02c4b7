<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNuevaBD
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNuevaBD))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btSelCarpeta = New System.Windows.Forms.Button()
        Me.txtCarpeta = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBaseDeDatos = New System.Windows.Forms.TextBox()
        Me.CrearBD = New System.Windows.Forms.Button()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Carpeta: "
        '
        'btSelCarpeta
        '
        Me.btSelCarpeta.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelCarpeta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelCarpeta.Image = CType(resources.GetObject("btSelCarpeta.Image"), System.Drawing.Image)
        Me.btSelCarpeta.Location = New System.Drawing.Point(15, 67)
        Me.btSelCarpeta.Name = "btSelCarpeta"
        Me.btSelCarpeta.Size = New System.Drawing.Size(25, 20)
        Me.btSelCarpeta.TabIndex = 205
        Me.btSelCarpeta.Tag = "NO"
        Me.btSelCarpeta.UseVisualStyleBackColor = True
        '
        'txtCarpeta
        '
        Me.txtCarpeta.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCarpeta.Location = New System.Drawing.Point(40, 67)
        Me.txtCarpeta.Name = "txtCarpeta"
        Me.txtCarpeta.ReadOnly = True
        Me.txtCarpeta.Size = New System.Drawing.Size(472, 20)
        Me.txtCarpeta.TabIndex = 204
        Me.txtCarpeta.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 139)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, 13)
        Me.Label2.TabIndex = 206
        Me.Label2.Text = "Nombre de la Base de Datos:"
        '
        'txtBaseDeDatos
        '
        Me.txtBaseDeDatos.Location = New System.Drawing.Point(12, 155)
        Me.txtBaseDeDatos.Name = "txtBaseDeDatos"
        Me.txtBaseDeDatos.Size = New System.Drawing.Size(497, 20)
        Me.txtBaseDeDatos.TabIndex = 207
        '
        'CrearBD
        '
        Me.CrearBD.FlatAppearance.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.CrearBD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CrearBD.Image = CType(resources.GetObject("CrearBD.Image"), System.Drawing.Image)
        Me.CrearBD.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CrearBD.Location = New System.Drawing.Point(515, 133)
        Me.CrearBD.Name = "CrearBD"
        Me.CrearBD.Size = New System.Drawing.Size(60, 42)
        Me.CrearBD.TabIndex = 208
        Me.CrearBD.Text = "Agregar"
        Me.CrearBD.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CrearBD.UseVisualStyleBackColor = True
        '
        'btSalir
        '
        Me.btSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(516, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 209
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 13)
        Me.Label3.TabIndex = 210
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkCyan
        Me.Label5.Location = New System.Drawing.Point(12, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(276, 13)
        Me.Label5.TabIndex = 211
        Me.Label5.Text = "PASO 1:  Seleccione la carpeta para nueva BD"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkCyan
        Me.Label4.Location = New System.Drawing.Point(12, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(333, 13)
        Me.Label4.TabIndex = 212
        Me.Label4.Text = "PASO 2:  Ingrese el nombre del archivo de base de datos"
        '
        'frmNuevaBD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(588, 197)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.CrearBD)
        Me.Controls.Add(Me.txtBaseDeDatos)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btSelCarpeta)
        Me.Controls.Add(Me.txtCarpeta)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmNuevaBD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nueva Base de Datos para nuevo  emisor"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btSelCarpeta As System.Windows.Forms.Button
    Friend WithEvents txtCarpeta As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBaseDeDatos As System.Windows.Forms.TextBox
    Friend WithEvents CrearBD As System.Windows.Forms.Button
    Friend WithEvents btSalir As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
