<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerNotaDeVenta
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
        Me.components = New System.ComponentModel.Container()
        Dim ReportDataSource2 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.repView_NotaVenta = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.clsRPT_FacturaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.clsRPT_FacturaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'repView_NotaVenta
        '
        Me.repView_NotaVenta.AutoScroll = True
        Me.repView_NotaVenta.AutoSize = True
        Me.repView_NotaVenta.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource2.Name = "DataSet1"
        ReportDataSource2.Value = Me.clsRPT_FacturaBindingSource
        Me.repView_NotaVenta.LocalReport.DataSources.Add(ReportDataSource2)
        Me.repView_NotaVenta.LocalReport.ReportEmbeddedResource = "Presentacion.rptNotaDeVenta.rdlc"
        Me.repView_NotaVenta.Location = New System.Drawing.Point(0, 0)
        Me.repView_NotaVenta.Name = "repView_NotaVenta"
        Me.repView_NotaVenta.ServerReport.BearerToken = Nothing
        Me.repView_NotaVenta.Size = New System.Drawing.Size(783, 688)
        Me.repView_NotaVenta.TabIndex = 0
        '
        'clsRPT_FacturaBindingSource
        '
        Me.clsRPT_FacturaBindingSource.DataSource = GetType(clsRPT_Factura)
        '
        'frmVerNotaDeVenta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(783, 688)
        Me.Controls.Add(Me.repView_NotaVenta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmVerNotaDeVenta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nota de Venta"
        CType(Me.clsRPT_FacturaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents repView_NotaVenta As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents clsRPT_FacturaBindingSource As BindingSource
End Class
