<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerComplementoPago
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
        Me.components = New System.ComponentModel.Container()
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerComplementoPago))
        Me.clsRPT_ComplementoPagoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.Complemento_PagoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ComplementoPago_DetallesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.clsRPT_ComplementoPagoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Complemento_PagoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComplementoPago_DetallesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'clsRPT_ComplementoPagoBindingSource
        '
        Me.clsRPT_ComplementoPagoBindingSource.DataSource = GetType(clsRPT_ComplementoPago)
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource1.Name = "DataSet1"
        ReportDataSource1.Value = Me.clsRPT_ComplementoPagoBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "Presentacion.rptREP.rdlc"
        Me.ReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.ServerReport.BearerToken = Nothing
        Me.ReportViewer1.Size = New System.Drawing.Size(799, 776)
        Me.ReportViewer1.TabIndex = 0
        '
        'Complemento_PagoBindingSource
        '
        Me.Complemento_PagoBindingSource.DataSource = GetType(Entidades.Complemento_Pago)
        '
        'ComplementoPago_DetallesBindingSource
        '
        Me.ComplementoPago_DetallesBindingSource.DataSource = GetType(Entidades.ComplementoPago_Detalles)
        '
        'frmVerComplementoPago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(799, 776)
        Me.Controls.Add(Me.ReportViewer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmVerComplementoPago"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Complemento Pago"
        CType(Me.clsRPT_ComplementoPagoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Complemento_PagoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComplementoPago_DetallesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents clsRPT_ComplementoPagoBindingSource As BindingSource
    Friend WithEvents Complemento_PagoBindingSource As BindingSource
    Friend WithEvents ComplementoPago_DetallesBindingSource As BindingSource
End Class
