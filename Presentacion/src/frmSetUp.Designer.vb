<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetUp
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
        Me.btEmisor = New System.Windows.Forms.Button()
        Me.btFolios = New System.Windows.Forms.Button()
        Me.btTasasDefault = New System.Windows.Forms.Button()
        Me.btBasesDeDatos = New System.Windows.Forms.Button()
        Me.btUsuarios = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btEmisor
        '
        Me.btEmisor.Dock = System.Windows.Forms.DockStyle.Top
        Me.btEmisor.FlatAppearance.BorderSize = 0
        Me.btEmisor.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btEmisor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEmisor.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btEmisor.Location = New System.Drawing.Point(0, 0)
        Me.btEmisor.Name = "btEmisor"
        Me.btEmisor.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btEmisor.Size = New System.Drawing.Size(246, 30)
        Me.btEmisor.TabIndex = 0
        Me.btEmisor.Text = "          Emisor"
        Me.btEmisor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btEmisor.UseVisualStyleBackColor = True
        '
        'btFolios
        '
        Me.btFolios.Dock = System.Windows.Forms.DockStyle.Top
        Me.btFolios.FlatAppearance.BorderSize = 0
        Me.btFolios.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btFolios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btFolios.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btFolios.Location = New System.Drawing.Point(0, 30)
        Me.btFolios.Name = "btFolios"
        Me.btFolios.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btFolios.Size = New System.Drawing.Size(246, 30)
        Me.btFolios.TabIndex = 1
        Me.btFolios.Text = "          Series y Folios"
        Me.btFolios.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btFolios.UseVisualStyleBackColor = True
        '
        'btTasasDefault
        '
        Me.btTasasDefault.Dock = System.Windows.Forms.DockStyle.Top
        Me.btTasasDefault.FlatAppearance.BorderSize = 0
        Me.btTasasDefault.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btTasasDefault.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btTasasDefault.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btTasasDefault.Location = New System.Drawing.Point(0, 60)
        Me.btTasasDefault.Name = "btTasasDefault"
        Me.btTasasDefault.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btTasasDefault.Size = New System.Drawing.Size(246, 30)
        Me.btTasasDefault.TabIndex = 2
        Me.btTasasDefault.Text = "          Tasas o Cuotas por Defecto"
        Me.btTasasDefault.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTasasDefault.UseVisualStyleBackColor = True
        '
        'btBasesDeDatos
        '
        Me.btBasesDeDatos.Dock = System.Windows.Forms.DockStyle.Top
        Me.btBasesDeDatos.FlatAppearance.BorderSize = 0
        Me.btBasesDeDatos.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btBasesDeDatos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBasesDeDatos.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btBasesDeDatos.Location = New System.Drawing.Point(0, 90)
        Me.btBasesDeDatos.Name = "btBasesDeDatos"
        Me.btBasesDeDatos.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btBasesDeDatos.Size = New System.Drawing.Size(246, 30)
        Me.btBasesDeDatos.TabIndex = 3
        Me.btBasesDeDatos.Text = "          Bases de Datos"
        Me.btBasesDeDatos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBasesDeDatos.UseVisualStyleBackColor = True
        '
        'btUsuarios
        '
        Me.btUsuarios.Dock = System.Windows.Forms.DockStyle.Top
        Me.btUsuarios.FlatAppearance.BorderSize = 0
        Me.btUsuarios.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(196, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btUsuarios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btUsuarios.ForeColor = System.Drawing.SystemColors.GrayText
        Me.btUsuarios.Location = New System.Drawing.Point(0, 120)
        Me.btUsuarios.Name = "btUsuarios"
        Me.btUsuarios.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.btUsuarios.Size = New System.Drawing.Size(246, 30)
        Me.btUsuarios.TabIndex = 4
        Me.btUsuarios.Text = "          Usuarios"
        Me.btUsuarios.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btUsuarios.UseVisualStyleBackColor = True
        '
        'frmSetUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(246, 150)
        Me.Controls.Add(Me.btUsuarios)
        Me.Controls.Add(Me.btBasesDeDatos)
        Me.Controls.Add(Me.btTasasDefault)
        Me.Controls.Add(Me.btFolios)
        Me.Controls.Add(Me.btEmisor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSetUp"
        Me.Text = "Configuración"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btEmisor As Button
    Friend WithEvents btFolios As Button
    Friend WithEvents btTasasDefault As Button
    Friend WithEvents btBasesDeDatos As Button
    Friend WithEvents btUsuarios As Button
End Class
