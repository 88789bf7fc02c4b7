<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCRUD_Clientes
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtBuscar = New System.Windows.Forms.TextBox()
        Me.dgvListado = New System.Windows.Forms.DataGridView()
        Me.btSalir = New System.Windows.Forms.Button()
        Me.btBorrar = New System.Windows.Forms.Button()
        Me.btEditar = New System.Windows.Forms.Button()
        Me.btNuevo = New System.Windows.Forms.Button()
        Me.btPrimerPagina = New System.Windows.Forms.Button()
        Me.btUltimaPagina = New System.Windows.Forms.Button()
        Me.btPaganterior = New System.Windows.Forms.Button()
        Me.btPaginaSiguiente = New System.Windows.Forms.Button()
        Me.lblPosicionAbsoluta = New System.Windows.Forms.Label()
        CType(Me.dgvListado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Buscar"
        '
        'txtBuscar
        '
        Me.txtBuscar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBuscar.Location = New System.Drawing.Point(57, 75)
        Me.txtBuscar.Name = "txtBuscar"
        Me.txtBuscar.Size = New System.Drawing.Size(889, 20)
        Me.txtBuscar.TabIndex = 58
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
        Me.dgvListado.Location = New System.Drawing.Point(14, 104)
        Me.dgvListado.MultiSelect = False
        Me.dgvListado.Name = "dgvListado"
        Me.dgvListado.ReadOnly = True
        Me.dgvListado.RowHeadersVisible = False
        Me.dgvListado.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvListado.Size = New System.Drawing.Size(932, 500)
        Me.dgvListado.TabIndex = 56
        '
        'btSalir
        '
        Me.btSalir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btSalir.Location = New System.Drawing.Point(886, 12)
        Me.btSalir.Name = "btSalir"
        Me.btSalir.Size = New System.Drawing.Size(60, 42)
        Me.btSalir.TabIndex = 55
        Me.btSalir.Tag = "NO"
        Me.btSalir.Text = "Salir"
        Me.btSalir.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btSalir.UseVisualStyleBackColor = True
        '
        'btBorrar
        '
        Me.btBorrar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btBorrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btBorrar.Location = New System.Drawing.Point(140, 12)
        Me.btBorrar.Name = "btBorrar"
        Me.btBorrar.Size = New System.Drawing.Size(60, 42)
        Me.btBorrar.TabIndex = 54
        Me.btBorrar.Tag = "NO"
        Me.btBorrar.Text = "Borrar"
        Me.btBorrar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btBorrar.UseVisualStyleBackColor = True
        '
        'btEditar
        '
        Me.btEditar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btEditar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btEditar.Location = New System.Drawing.Point(77, 12)
        Me.btEditar.Name = "btEditar"
        Me.btEditar.Size = New System.Drawing.Size(60, 42)
        Me.btEditar.TabIndex = 53
        Me.btEditar.Tag = "NO"
        Me.btEditar.Text = "Abrir"
        Me.btEditar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btEditar.UseVisualStyleBackColor = True
        '
        'btNuevo
        '
        Me.btNuevo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btNuevo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btNuevo.Location = New System.Drawing.Point(14, 12)
        Me.btNuevo.Name = "btNuevo"
        Me.btNuevo.Size = New System.Drawing.Size(60, 42)
        Me.btNuevo.TabIndex = 52
        Me.btNuevo.Tag = "NO"
        Me.btNuevo.Text = "Nuevo"
        Me.btNuevo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btNuevo.UseVisualStyleBackColor = True
        '
        'btPrimerPagina
        '
        Me.btPrimerPagina.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btPrimerPagina.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btPrimerPagina.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPrimerPagina.Location = New System.Drawing.Point(14, 611)
        Me.btPrimerPagina.Name = "btPrimerPagina"
        Me.btPrimerPagina.Size = New System.Drawing.Size(27, 25)
        Me.btPrimerPagina.TabIndex = 60
        Me.btPrimerPagina.Text = "<<"
        Me.btPrimerPagina.UseVisualStyleBackColor = True
        '
        'btUltimaPagina
        '
        Me.btUltimaPagina.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btUltimaPagina.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btUltimaPagina.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btUltimaPagina.Location = New System.Drawing.Point(919, 609)
        Me.btUltimaPagina.Name = "btUltimaPagina"
        Me.btUltimaPagina.Size = New System.Drawing.Size(27, 25)
        Me.btUltimaPagina.TabIndex = 61
        Me.btUltimaPagina.Text = ">>"
        Me.btUltimaPagina.UseVisualStyleBackColor = True
        '
        'btPaganterior
        '
        Me.btPaganterior.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btPaganterior.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btPaganterior.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPaganterior.Location = New System.Drawing.Point(47, 611)
        Me.btPaganterior.Name = "btPaganterior"
        Me.btPaganterior.Size = New System.Drawing.Size(27, 25)
        Me.btPaganterior.TabIndex = 62
        Me.btPaganterior.Text = "<"
        Me.btPaganterior.UseVisualStyleBackColor = True
        '
        'btPaginaSiguiente
        '
        Me.btPaginaSiguiente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btPaginaSiguiente.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btPaginaSiguiente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btPaginaSiguiente.Location = New System.Drawing.Point(886, 609)
        Me.btPaginaSiguiente.Name = "btPaginaSiguiente"
        Me.btPaginaSiguiente.Size = New System.Drawing.Size(27, 25)
        Me.btPaginaSiguiente.TabIndex = 63
        Me.btPaginaSiguiente.Text = ">"
        Me.btPaginaSiguiente.UseVisualStyleBackColor = True
        '
        'lblPosicionAbsoluta
        '
        Me.lblPosicionAbsoluta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPosicionAbsoluta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosicionAbsoluta.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblPosicionAbsoluta.Location = New System.Drawing.Point(80, 617)
        Me.lblPosicionAbsoluta.Name = "lblPosicionAbsoluta"
        Me.lblPosicionAbsoluta.Size = New System.Drawing.Size(800, 17)
        Me.lblPosicionAbsoluta.TabIndex = 64
        Me.lblPosicionAbsoluta.Text = ""
        Me.lblPosicionAbsoluta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmCRUD_Clientes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(958, 647)
        Me.Controls.Add(Me.btPaginaSiguiente)
        Me.Controls.Add(Me.btPaganterior)
        Me.Controls.Add(Me.btUltimaPagina)
        Me.Controls.Add(Me.btPrimerPagina)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtBuscar)
        Me.Controls.Add(Me.dgvListado)
        Me.Controls.Add(Me.btSalir)
        Me.Controls.Add(Me.btBorrar)
        Me.Controls.Add(Me.btEditar)
        Me.Controls.Add(Me.btNuevo)
        Me.Controls.Add(Me.lblPosicionAbsoluta)
        Me.Name = "frmCRUD_Clientes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Clientes"
        CType(Me.dgvListado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label3 As Label
    Friend WithEvents txtBuscar As TextBox
    Friend WithEvents dgvListado As DataGridView
    Friend WithEvents btSalir As Button
    Friend WithEvents btBorrar As Button
    Friend WithEvents btEditar As Button
    Friend WithEvents btNuevo As Button
    Friend WithEvents btPrimerPagina As Button
    Friend WithEvents btUltimaPagina As Button
    Friend WithEvents btPaganterior As Button
    Friend WithEvents btPaginaSiguiente As Button
    Friend WithEvents lblPosicionAbsoluta As Label
End Class
