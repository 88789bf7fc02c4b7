<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditarTipoDeRelacion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditarTipoDeRelacion))
        Me.txtRelacion = New System.Windows.Forms.TextBox()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.btAceptar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtRelacion
        '
        Me.txtRelacion.Location = New System.Drawing.Point(70, 96)
        Me.txtRelacion.Name = "txtRelacion"
        Me.txtRelacion.Size = New System.Drawing.Size(417, 20)
        Me.txtRelacion.TabIndex = 34
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(70, 70)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(51, 20)
        Me.txtCodigo.TabIndex = 33
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 99)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Relación"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Código"
        '
        'btSalir
        '
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(427, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 30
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
        Me.btAceptar.Location = New System.Drawing.Point(361, 12)
        Me.btAceptar.Name = "btAceptar"
        Me.btAceptar.Size = New System.Drawing.Size(60, 42)
        Me.btAceptar.TabIndex = 29
        Me.btAceptar.Tag = "NO"
        Me.btAceptar.Text = "Aceptar"
        Me.btAceptar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAceptar.UseVisualStyleBackColor = True
        '
        'frmEditarTipoDeRelacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 135)
        Me.Controls.Add(Me.txtRelacion)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.btAceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEditarTipoDeRelacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tipo de Relación"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtRelacion As System.Windows.Forms.TextBox
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btSalir As System.Windows.Forms.Button
    Friend WithEvents btAceptar As System.Windows.Forms.Button
End Class
