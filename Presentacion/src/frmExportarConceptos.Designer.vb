<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmExportarConceptos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportarConceptos))
        Me.btSalir = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btSelBD = New System.Windows.Forms.Button()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Barra = New System.Windows.Forms.ProgressBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_IVA_Excento = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btMigrar = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblCartel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btSalir
        '
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(585, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 27
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(70, 166)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(301, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Seleccione la base de datos de Rentarex CBB® - Cuentas Claras"
        '
        'btSelBD
        '
        Me.btSelBD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSelBD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSelBD.Image = CType(resources.GetObject("btSelBD.Image"), System.Drawing.Image)
        Me.btSelBD.Location = New System.Drawing.Point(70, 182)
        Me.btSelBD.Name = "btSelBD"
        Me.btSelBD.Size = New System.Drawing.Size(25, 20)
        Me.btSelBD.TabIndex = 153
        Me.btSelBD.Tag = "NO"
        Me.btSelBD.UseVisualStyleBackColor = True
        '
        'txtPath
        '
        Me.txtPath.BackColor = System.Drawing.Color.Cornsilk
        Me.txtPath.Location = New System.Drawing.Point(95, 182)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(550, 20)
        Me.txtPath.TabIndex = 152
        Me.txtPath.TabStop = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Barra
        '
        Me.Barra.Location = New System.Drawing.Point(70, 291)
        Me.Barra.Name = "Barra"
        Me.Barra.Size = New System.Drawing.Size(575, 18)
        Me.Barra.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.Barra.TabIndex = 154
        Me.Barra.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(385, 17)
        Me.Label2.TabIndex = 155
        Me.Label2.Text = "Migrar Conceptos Rentarex CFDI 3.3 a Rentarex CBB® - CFDI 4.0"
        '
        'lbl_IVA_Excento
        '
        Me.lbl_IVA_Excento.AutoSize = True
        Me.lbl_IVA_Excento.BackColor = System.Drawing.Color.Transparent
        Me.lbl_IVA_Excento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_IVA_Excento.ForeColor = System.Drawing.Color.DarkCyan
        Me.lbl_IVA_Excento.Location = New System.Drawing.Point(12, 56)
        Me.lbl_IVA_Excento.Name = "lbl_IVA_Excento"
        Me.lbl_IVA_Excento.Size = New System.Drawing.Size(92, 13)
        Me.lbl_IVA_Excento.TabIndex = 157
        Me.lbl_IVA_Excento.Text = "IMPORTANTE:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(70, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(309, 13)
        Me.Label3.TabIndex = 158
        Me.Label3.Text = "Todos los conceptos se migran con 16% de IVA TRASLADADO"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(70, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(250, 13)
        Me.Label4.TabIndex = 159
        Me.Label4.Text = "A todos los conceptos se le asigna Obj. Imp. = ""02"""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DarkCyan
        Me.Label5.Location = New System.Drawing.Point(45, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 160
        Me.Label5.Text = "PASO 1: "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkCyan
        Me.Label6.Location = New System.Drawing.Point(45, 218)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 161
        Me.Label6.Text = "PASO 2: "
        '
        'btMigrar
        '
        Me.btMigrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btMigrar.Image = CType(resources.GetObject("btMigrar.Image"), System.Drawing.Image)
        Me.btMigrar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btMigrar.Location = New System.Drawing.Point(70, 248)
        Me.btMigrar.Name = "btMigrar"
        Me.btMigrar.Size = New System.Drawing.Size(123, 37)
        Me.btMigrar.TabIndex = 162
        Me.btMigrar.Text = "Migrar Conceptos"
        Me.btMigrar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btMigrar.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(70, 119)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(311, 13)
        Me.Label7.TabIndex = 163
        Me.Label7.Text = "El proceso de migración de datos puede demorar varios minutos."
        '
        'lblCartel
        '
        Me.lblCartel.AutoSize = True
        Me.lblCartel.Location = New System.Drawing.Point(199, 260)
        Me.lblCartel.Name = "lblCartel"
        Me.lblCartel.Size = New System.Drawing.Size(39, 13)
        Me.lblCartel.TabIndex = 164
        Me.lblCartel.Text = "Label8"
        Me.lblCartel.Visible = False
        '
        'frmExportarConceptos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(657, 323)
        Me.Controls.Add(Me.lblCartel)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btMigrar)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbl_IVA_Excento)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Barra)
        Me.Controls.Add(Me.btSelBD)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btSalir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmExportarConceptos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exportar Conceptos de Rentarex CBB® - Cuentas Claras"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btSalir As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btSelBD As System.Windows.Forms.Button
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Barra As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl_IVA_Excento As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btMigrar As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCartel As System.Windows.Forms.Label
End Class
