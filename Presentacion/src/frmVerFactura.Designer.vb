<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerFactura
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
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.FacturaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ReportViewerFactura = New Microsoft.Reporting.WinForms.ReportViewer()
        CType(Me.FacturaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FacturaBindingSource
        '
        Me.FacturaBindingSource.DataSource = GetType(Entidades.Factura)
        '
        'ReportViewerFactura
        '
        Me.ReportViewerFactura.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource1.Name = "DataSet1"
        ReportDataSource1.Value = Me.FacturaBindingSource
        Me.ReportViewerFactura.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewerFactura.LocalReport.ReportEmbeddedResource = "Presentacion.rptFactura.rdlc"
        Me.ReportViewerFactura.Location = New System.Drawing.Point(0, 0)
        Me.ReportViewerFactura.Name = "ReportViewerFactura"
        Me.ReportViewerFactura.ServerReport.BearerToken = Nothing
        Me.ReportViewerFactura.Size = New System.Drawing.Size(778, 841)
        Me.ReportViewerFactura.TabIndex = 0
        '
        'frmVerFactura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 841)
        Me.Controls.Add(Me.ReportViewerFactura)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmVerFactura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Factura"
        CType(Me.FacturaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReportViewerFactura As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents FacturaBindingSource As System.Windows.Forms.BindingSource
End Class
