<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBaseDatos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBaseDatos))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btNuevaBD = New System.Windows.Forms.Button()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.btBorrarBD = New System.Windows.Forms.Button()
        Me.btBuscar = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btExportarConceptos = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(197, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Bases de datos de Emisores del Sistema"
        '
        'btNuevaBD
        '
        Me.btNuevaBD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btNuevaBD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btNuevaBD.Image = CType(resources.GetObject("btNuevaBD.Image"), System.Drawing.Image)
        Me.btNuevaBD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btNuevaBD.Location = New System.Drawing.Point(12, 230)
        Me.btNuevaBD.Name = "btNuevaBD"
        Me.btNuevaBD.Size = New System.Drawing.Size(147, 43)
        Me.btNuevaBD.TabIndex = 2
        Me.btNuevaBD.Text = "Nueva Base de Datos"
        Me.btNuevaBD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btNuevaBD.UseVisualStyleBackColor = True
        '
        'btSalir
        '
        Me.btSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(773, 11)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 26
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(12, 59)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(821, 163)
        Me.ListView1.TabIndex = 41
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'btBorrarBD
        '
        Me.btBorrarBD.Enabled = False
        Me.btBorrarBD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btBorrarBD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBorrarBD.Image = CType(resources.GetObject("btBorrarBD.Image"), System.Drawing.Image)
        Me.btBorrarBD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBorrarBD.Location = New System.Drawing.Point(175, 230)
        Me.btBorrarBD.Name = "btBorrarBD"
        Me.btBorrarBD.Size = New System.Drawing.Size(147, 43)
        Me.btBorrarBD.TabIndex = 42
        Me.btBorrarBD.Text = "Quitar Base de Datos"
        Me.btBorrarBD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBorrarBD.UseVisualStyleBackColor = True
        '
        'btBuscar
        '
        Me.btBuscar.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.btBuscar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btBuscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBuscar.Image = CType(resources.GetObject("btBuscar.Image"), System.Drawing.Image)
        Me.btBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btBuscar.Location = New System.Drawing.Point(338, 230)
        Me.btBuscar.Name = "btBuscar"
        Me.btBuscar.Size = New System.Drawing.Size(147, 43)
        Me.btBuscar.TabIndex = 43
        Me.btBuscar.Text = "Buscar Base de Datos"
        Me.btBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btBuscar.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'btExportarConceptos
        '
        Me.btExportarConceptos.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.btExportarConceptos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btExportarConceptos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btExportarConceptos.Image = CType(resources.GetObject("btExportarConceptos.Image"), System.Drawing.Image)
        Me.btExportarConceptos.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btExportarConceptos.Location = New System.Drawing.Point(703, 230)
        Me.btExportarConceptos.Name = "btExportarConceptos"
        Me.btExportarConceptos.Size = New System.Drawing.Size(130, 43)
        Me.btExportarConceptos.TabIndex = 44
        Me.btExportarConceptos.Text = "Exportar conceptos"
        Me.btExportarConceptos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btExportarConceptos.UseVisualStyleBackColor = True
        '
        'frmBaseDatos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(845, 285)
        Me.Controls.Add(Me.btExportarConceptos)
        Me.Controls.Add(Me.btBuscar)
        Me.Controls.Add(Me.btBorrarBD)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.btNuevaBD)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmBaseDatos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bases de Datos de Emisores"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents btNuevaBD As Button
    Friend WithEvents btSalir As Button
    Friend WithEvents ListView1 As ListView
    Friend WithEvents btBorrarBD As Button
    Friend WithEvents btBuscar As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents btExportarConceptos As Button
End Class
