<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerXML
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
        Me.btConsultarSAT = New System.Windows.Forms.Button()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.lblComprobante = New System.Windows.Forms.Label()
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.lblUUID = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEstado = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEstatusCancelacion = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtEsCancelable = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtValidacionEFOS = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCodigoStatus = New System.Windows.Forms.TextBox()
        Me.txtXML = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btConsultarSAT
        '
        Me.btConsultarSAT.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btConsultarSAT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btConsultarSAT.Location = New System.Drawing.Point(12, 12)
        Me.btConsultarSAT.Name = "btConsultarSAT"
        Me.btConsultarSAT.Size = New System.Drawing.Size(90, 42)
        Me.btConsultarSAT.TabIndex = 0
        Me.btConsultarSAT.Tag = "NO"
        Me.btConsultarSAT.Text = "Estado SAT"
        Me.btConsultarSAT.UseVisualStyleBackColor = True
        '
        'btSalir
        '
        Me.btSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Location = New System.Drawing.Point(688, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 1
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'lblComprobante
        '
        Me.lblComprobante.AutoSize = True
        Me.lblComprobante.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComprobante.Location = New System.Drawing.Point(114, 14)
        Me.lblComprobante.Name = "lblComprobante"
        Me.lblComprobante.Size = New System.Drawing.Size(80, 13)
        Me.lblComprobante.TabIndex = 2
        Me.lblComprobante.Text = "Comprobante"
        '
        'lblCliente
        '
        Me.lblCliente.AutoSize = True
        Me.lblCliente.Location = New System.Drawing.Point(114, 30)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(40, 13)
        Me.lblCliente.TabIndex = 3
        Me.lblCliente.Text = "Cliente"
        '
        'lblUUID
        '
        Me.lblUUID.AutoSize = True
        Me.lblUUID.Location = New System.Drawing.Point(114, 46)
        Me.lblUUID.Name = "lblUUID"
        Me.lblUUID.Size = New System.Drawing.Size(35, 13)
        Me.lblUUID.TabIndex = 4
        Me.lblUUID.Text = "UUID"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Estado"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEstado
        '
        Me.txtEstado.BackColor = System.Drawing.Color.Cornsilk
        Me.txtEstado.Location = New System.Drawing.Point(100, 70)
        Me.txtEstado.Name = "txtEstado"
        Me.txtEstado.ReadOnly = True
        Me.txtEstado.Size = New System.Drawing.Size(220, 20)
        Me.txtEstado.TabIndex = 6
        Me.txtEstado.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(330, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 20)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Status Cancelación"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEstatusCancelacion
        '
        Me.txtEstatusCancelacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEstatusCancelacion.BackColor = System.Drawing.Color.Cornsilk
        Me.txtEstatusCancelacion.Location = New System.Drawing.Point(460, 70)
        Me.txtEstatusCancelacion.Name = "txtEstatusCancelacion"
        Me.txtEstatusCancelacion.ReadOnly = True
        Me.txtEstatusCancelacion.Size = New System.Drawing.Size(288, 20)
        Me.txtEstatusCancelacion.TabIndex = 8
        Me.txtEstatusCancelacion.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 20)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Es Cancelable"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEsCancelable
        '
        Me.txtEsCancelable.BackColor = System.Drawing.Color.Cornsilk
        Me.txtEsCancelable.Location = New System.Drawing.Point(100, 94)
        Me.txtEsCancelable.Name = "txtEsCancelable"
        Me.txtEsCancelable.ReadOnly = True
        Me.txtEsCancelable.Size = New System.Drawing.Size(220, 20)
        Me.txtEsCancelable.TabIndex = 10
        Me.txtEsCancelable.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(330, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(124, 20)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Validación EFOS"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtValidacionEFOS
        '
        Me.txtValidacionEFOS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtValidacionEFOS.BackColor = System.Drawing.Color.Cornsilk
        Me.txtValidacionEFOS.Location = New System.Drawing.Point(460, 94)
        Me.txtValidacionEFOS.Name = "txtValidacionEFOS"
        Me.txtValidacionEFOS.ReadOnly = True
        Me.txtValidacionEFOS.Size = New System.Drawing.Size(288, 20)
        Me.txtValidacionEFOS.TabIndex = 12
        Me.txtValidacionEFOS.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 118)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 20)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Código Status"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCodigoStatus
        '
        Me.txtCodigoStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoStatus.BackColor = System.Drawing.Color.Cornsilk
        Me.txtCodigoStatus.Location = New System.Drawing.Point(100, 118)
        Me.txtCodigoStatus.Name = "txtCodigoStatus"
        Me.txtCodigoStatus.ReadOnly = True
        Me.txtCodigoStatus.Size = New System.Drawing.Size(648, 20)
        Me.txtCodigoStatus.TabIndex = 14
        Me.txtCodigoStatus.TabStop = False
        '
        'txtXML
        '
        Me.txtXML.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtXML.Location = New System.Drawing.Point(12, 148)
        Me.txtXML.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXML.Multiline = True
        Me.txtXML.Name = "txtXML"
        Me.txtXML.ReadOnly = True
        Me.txtXML.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtXML.WordWrap = False
        Me.txtXML.Size = New System.Drawing.Size(736, 400)
        Me.txtXML.TabIndex = 15
        '
        'frmVerXML
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 560)
        Me.Controls.Add(Me.txtXML)
        Me.Controls.Add(Me.txtCodigoStatus)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtValidacionEFOS)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtEsCancelable)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtEstatusCancelacion)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtEstado)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblUUID)
        Me.Controls.Add(Me.lblCliente)
        Me.Controls.Add(Me.lblComprobante)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.btConsultarSAT)
        Me.Name = "frmVerXML"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "XML del Comprobante"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btConsultarSAT As Button
    Friend WithEvents btSalir As Button
    Friend WithEvents lblComprobante As Label
    Friend WithEvents lblCliente As Label
    Friend WithEvents lblUUID As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtEstado As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtEstatusCancelacion As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtEsCancelable As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtValidacionEFOS As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtCodigoStatus As TextBox
    Friend WithEvents txtXML As TextBox
End Class
