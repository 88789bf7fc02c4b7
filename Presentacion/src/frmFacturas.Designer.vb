<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFacturas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFacturas))
        Me.btSalir = New System.Windows.Forms.Button()
        Me.btBorrar = New System.Windows.Forms.Button()
        Me.btEditar = New System.Windows.Forms.Button()
        Me.btNuevo = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtBuscar = New System.Windows.Forms.TextBox()
        Me.btImprimir = New System.Windows.Forms.Button()
        Me.dgvListado = New System.Windows.Forms.DataGridView()
        Me.btVerXML = New System.Windows.Forms.Button()
        Me.btPaginaSiguiente = New System.Windows.Forms.Button()
        Me.btPaganterior = New System.Windows.Forms.Button()
        Me.btUltimaPagina = New System.Windows.Forms.Button()
        Me.btPrimerPagina = New System.Windows.Forms.Button()
        Me.lblPosicionAbsoluta = New System.Windows.Forms.Label()
        CType(Me.dgvListado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btSalir
        '
        Me.btSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Image = CType(resources.GetObject("btSalir.Image"), System.Drawing.Image)
        Me.btSalir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalir.Location = New System.Drawing.Point(947, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 68
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'btBorrar
        '
        Me.btBorrar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btBorrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBorrar.Image = CType(resources.GetObject("btBorrar.Image"), System.Drawing.Image)
        Me.btBorrar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btBorrar.Location = New System.Drawing.Point(138, 6)
        Me.btBorrar.Name = "btBorrar"
        Me.btBorrar.Size = New System.Drawing.Size(60, 42)
        Me.btBorrar.TabIndex = 67
        Me.btBorrar.Tag = "NO"
        Me.btBorrar.Text = "Borrar"
        Me.btBorrar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btBorrar.UseVisualStyleBackColor = True
        '
        'btEditar
        '
        Me.btEditar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btEditar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEditar.Image = CType(resources.GetObject("btEditar.Image"), System.Drawing.Image)
        Me.btEditar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btEditar.Location = New System.Drawing.Point(74, 6)
        Me.btEditar.Name = "btEditar"
        Me.btEditar.Size = New System.Drawing.Size(60, 42)
        Me.btEditar.TabIndex = 66
        Me.btEditar.Tag = "NO"
        Me.btEditar.Text = "Abrir"
        Me.btEditar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btEditar.UseVisualStyleBackColor = True
        '
        'btNuevo
        '
        Me.btNuevo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btNuevo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btNuevo.Image = CType(resources.GetObject("btNuevo.Image"), System.Drawing.Image)
        Me.btNuevo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btNuevo.Location = New System.Drawing.Point(10, 6)
        Me.btNuevo.Name = "btNuevo"
        Me.btNuevo.Size = New System.Drawing.Size(60, 42)
        Me.btNuevo.TabIndex = 65
        Me.btNuevo.Tag = "NO"
        Me.btNuevo.Text = "Nuevo"
        Me.btNuevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btNuevo.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "Buscar"
        '
        'txtBuscar
        '
        Me.txtBuscar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBuscar.Location = New System.Drawing.Point(57, 54)
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Size = New System.Drawing.Size(464, 20)
        Me.txtBuscar.TabIndex = 63
        '
        'btImprimir
        '
        Me.btImprimir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btImprimir.Image = CType(resources.GetObject("btImprimir.Image"), System.Drawing.Image)
        Me.btImprimir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btImprimir.Location = New System.Drawing.Point(202, 6)
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(60, 42)
        Me.btImprimir.TabIndex = 69
        Me.btImprimir.Tag = "NO"
        Me.btImprimir.Text = "Imprimir"
        Me.btImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btImprimir.UseVisualStyleBackColor = True
        '
        'dgvListado
        '
        Me.dgvListado.AllowUserToAddRows = False
        Me.dgvListado.AllowUserToDeleteRows = False
        Me.dgvListado.AllowUserToOrderColumns = True
        Me.dgvListado.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvListado.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvListado.Location = New System.Drawing.Point(14, 80)
        Me.dgvListado.Name = "dgvListado"
        Me.dgvListado.ReadOnly = True
        Me.dgvListado.RowHeadersVisible = False
        Me.dgvListado.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvListado.Size = New System.Drawing.Size(993, 484)
        Me.dgvListado.TabIndex = 74
        '
        'btVerXML
        '
        Me.btVerXML.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btVerXML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btVerXML.Image = CType(resources.GetObject("btVerXML.Image"), System.Drawing.Image)
        Me.btVerXML.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btVerXML.Location = New System.Drawing.Point(268, 6)
        Me.btVerXML.Name = "btVerXML"
        Me.btVerXML.Size = New System.Drawing.Size(60, 42)
        Me.btVerXML.TabIndex = 75
        Me.btVerXML.Tag = "NO"
        Me.btVerXML.Text = "Ver XML"
        Me.btVerXML.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btVerXML.UseVisualStyleBackColor = True
        '
        'btPaginaSiguiente
        '
        Me.btPaginaSiguiente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btPaginaSiguiente.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btPaginaSiguiente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPaginaSiguiente.Image = CType(resources.GetObject("btPaginaSiguiente.Image"), System.Drawing.Image)
        Me.btPaginaSiguiente.Location = New System.Drawing.Point(947, 570)
        Me.btPaginaSiguiente.Name = "btPaginaSiguiente"
        Me.btPaginaSiguiente.Size = New System.Drawing.Size(27, 25)
        Me.btPaginaSiguiente.TabIndex = 79
        Me.btPaginaSiguiente.UseVisualStyleBackColor = True
        '
        'btPaganterior
        '
        Me.btPaganterior.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btPaganterior.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btPaganterior.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPaganterior.Image = CType(resources.GetObject("btPaganterior.Image"), System.Drawing.Image)
        Me.btPaganterior.Location = New System.Drawing.Point(47, 572)
        Me.btPaganterior.Name = "btPaganterior"
        Me.btPaganterior.Size = New System.Drawing.Size(27, 25)
        Me.btPaganterior.TabIndex = 78
        Me.btPaganterior.UseVisualStyleBackColor = True
        '
        'btUltimaPagina
        '
        Me.btUltimaPagina.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btUltimaPagina.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btUltimaPagina.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btUltimaPagina.Image = CType(resources.GetObject("btUltimaPagina.Image"), System.Drawing.Image)
        Me.btUltimaPagina.Location = New System.Drawing.Point(980, 570)
        Me.btUltimaPagina.Name = "btUltimaPagina"
        Me.btUltimaPagina.Size = New System.Drawing.Size(27, 25)
        Me.btUltimaPagina.TabIndex = 77
        Me.btUltimaPagina.UseVisualStyleBackColor = True
        '
        'btPrimerPagina
        '
        Me.btPrimerPagina.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btPrimerPagina.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btPrimerPagina.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPrimerPagina.Image = CType(resources.GetObject("btPrimerPagina.Image"), System.Drawing.Image)
        Me.btPrimerPagina.Location = New System.Drawing.Point(14, 572)
        Me.btPrimerPagina.Name = "btPrimerPagina"
        Me.btPrimerPagina.Size = New System.Drawing.Size(27, 25)
        Me.btPrimerPagina.TabIndex = 76
        Me.btPrimerPagina.UseVisualStyleBackColor = True
        '
        'lblPosicionAbsoluta
        '
        Me.lblPosicionAbsoluta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPosicionAbsoluta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosicionAbsoluta.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblPosicionAbsoluta.Location = New System.Drawing.Point(80, 578)
        Me.lblPosicionAbsoluta.Name = "lblPosicionAbsoluta"
        Me.lblPosicionAbsoluta.Size = New System.Drawing.Size(861, 17)
        Me.lblPosicionAbsoluta.TabIndex = 80
        Me.lblPosicionAbsoluta.Text = "Label1"
        Me.lblPosicionAbsoluta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmFacturas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1019, 604)
        Me.Controls.Add(Me.btPaginaSiguiente)
        Me.Controls.Add(Me.btPaganterior)
        Me.Controls.Add(Me.btUltimaPagina)
        Me.Controls.Add(Me.btPrimerPagina)
        Me.Controls.Add(Me.lblPosicionAbsoluta)
        Me.Controls.Add(Me.btVerXML)
        Me.Controls.Add(Me.dgvListado)
        Me.Controls.Add(Me.btImprimir)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.btBorrar)
        Me.Controls.Add(Me.btEditar)
        Me.Controls.Add(Me.btNuevo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtBuscar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFacturas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Facturas"
        CType(Me.dgvListado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btSalir As Button
    Friend WithEvents btBorrar As Button
    Friend WithEvents btEditar As Button
    Friend WithEvents btNuevo As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents txtBuscar As TextBox
    Friend WithEvents btImprimir As Button
    Friend WithEvents dgvListado As DataGridView
    Friend WithEvents btVerXML As Button
    Friend WithEvents btPaginaSiguiente As Button
    Friend WithEvents btPaganterior As Button
    Friend WithEvents btUltimaPagina As Button
    Friend WithEvents btPrimerPagina As Button
    Friend WithEvents lblPosicionAbsoluta As Label
End Class
