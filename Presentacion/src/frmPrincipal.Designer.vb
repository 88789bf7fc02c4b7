<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuArchivo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEmisor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCatalogosSAT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSalir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCatalogos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClientes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConceptos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMedidas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComprobantes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFacturas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNotasDeCredito = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComplementosPagos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuREP_Rapido = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCxC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptSaldosDeCliente = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptCobrosRealizados = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptImpuestos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptResumenDeVentas = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRptComprobantesEmitidos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArchivo, Me.mnuCatalogos, Me.mnuComprobantes, Me.mnuReportes})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuArchivo
        '
        Me.mnuArchivo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetUp, Me.mnuEmisor, Me.mnuCatalogosSAT, Me.ToolStripSeparator1, Me.mnuSalir})
        Me.mnuArchivo.Name = "mnuArchivo"
        Me.mnuArchivo.Text = "&Archivo"
        '
        'mnuSetUp
        '
        Me.mnuSetUp.Name = "mnuSetUp"
        Me.mnuSetUp.Text = "Configuración"
        '
        'mnuEmisor
        '
        Me.mnuEmisor.Name = "mnuEmisor"
        Me.mnuEmisor.Text = "Emisor"
        '
        'mnuCatalogosSAT
        '
        Me.mnuCatalogosSAT.Name = "mnuCatalogosSAT"
        Me.mnuCatalogosSAT.Text = "Catálogos del SAT"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'mnuSalir
        '
        Me.mnuSalir.Name = "mnuSalir"
        Me.mnuSalir.Text = "Salir"
        '
        'mnuCatalogos
        '
        Me.mnuCatalogos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClientes, Me.mnuConceptos, Me.mnuMedidas})
        Me.mnuCatalogos.Name = "mnuCatalogos"
        Me.mnuCatalogos.Text = "&Catálogos"
        '
        'mnuClientes
        '
        Me.mnuClientes.Name = "mnuClientes"
        Me.mnuClientes.Text = "Clientes"
        '
        'mnuConceptos
        '
        Me.mnuConceptos.Name = "mnuConceptos"
        Me.mnuConceptos.Text = "Conceptos"
        '
        'mnuMedidas
        '
        Me.mnuMedidas.Name = "mnuMedidas"
        Me.mnuMedidas.Text = "Unidades de Medida"
        '
        'mnuComprobantes
        '
        Me.mnuComprobantes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFacturas, Me.mnuNotasDeCredito, Me.mnuComplementosPagos, Me.mnuREP_Rapido})
        Me.mnuComprobantes.Name = "mnuComprobantes"
        Me.mnuComprobantes.Text = "C&omprobantes"
        '
        'mnuFacturas
        '
        Me.mnuFacturas.Name = "mnuFacturas"
        Me.mnuFacturas.Text = "Facturas"
        '
        'mnuNotasDeCredito
        '
        Me.mnuNotasDeCredito.Name = "mnuNotasDeCredito"
        Me.mnuNotasDeCredito.Text = "Notas de Crédito"
        '
        'mnuComplementosPagos
        '
        Me.mnuComplementosPagos.Name = "mnuComplementosPagos"
        Me.mnuComplementosPagos.Text = "Complementos de Pago (REP)"
        '
        'mnuREP_Rapido
        '
        Me.mnuREP_Rapido.Name = "mnuREP_Rapido"
        Me.mnuREP_Rapido.Text = "REP Rápido"
        '
        'mnuReportes
        '
        Me.mnuReportes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRptCxC, Me.mnuRptSaldosDeCliente, Me.mnuRptCobrosRealizados, Me.mnuRptImpuestos, Me.mnuRptResumenDeVentas, Me.mnuRptComprobantesEmitidos})
        Me.mnuReportes.Name = "mnuReportes"
        Me.mnuReportes.Text = "&Reportes"
        '
        'mnuRptCxC
        '
        Me.mnuRptCxC.Name = "mnuRptCxC"
        Me.mnuRptCxC.Text = "Cuentas por Cobrar"
        '
        'mnuRptSaldosDeCliente
        '
        Me.mnuRptSaldosDeCliente.Name = "mnuRptSaldosDeCliente"
        Me.mnuRptSaldosDeCliente.Text = "Saldos de Cliente"
        '
        'mnuRptCobrosRealizados
        '
        Me.mnuRptCobrosRealizados.Name = "mnuRptCobrosRealizados"
        Me.mnuRptCobrosRealizados.Text = "Cobros Realizados"
        '
        'mnuRptImpuestos
        '
        Me.mnuRptImpuestos.Name = "mnuRptImpuestos"
        Me.mnuRptImpuestos.Text = "Impuestos"
        '
        'mnuRptResumenDeVentas
        '
        Me.mnuRptResumenDeVentas.Name = "mnuRptResumenDeVentas"
        Me.mnuRptResumenDeVentas.Text = "Resumen de Ventas"
        '
        'mnuRptComprobantesEmitidos
        '
        Me.mnuRptComprobantesEmitidos.Name = "mnuRptComprobantesEmitidos"
        Me.mnuRptComprobantesEmitidos.Text = "Comprobantes Emitidos"
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 700)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPrincipal"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents mnuArchivo As ToolStripMenuItem
    Friend WithEvents mnuSetUp As ToolStripMenuItem
    Friend WithEvents mnuEmisor As ToolStripMenuItem
    Friend WithEvents mnuCatalogosSAT As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents mnuSalir As ToolStripMenuItem
    Friend WithEvents mnuCatalogos As ToolStripMenuItem
    Friend WithEvents mnuClientes As ToolStripMenuItem
    Friend WithEvents mnuConceptos As ToolStripMenuItem
    Friend WithEvents mnuMedidas As ToolStripMenuItem
    Friend WithEvents mnuComprobantes As ToolStripMenuItem
    Friend WithEvents mnuFacturas As ToolStripMenuItem
    Friend WithEvents mnuNotasDeCredito As ToolStripMenuItem
    Friend WithEvents mnuComplementosPagos As ToolStripMenuItem
    Friend WithEvents mnuREP_Rapido As ToolStripMenuItem
    Friend WithEvents mnuReportes As ToolStripMenuItem
    Friend WithEvents mnuRptCxC As ToolStripMenuItem
    Friend WithEvents mnuRptSaldosDeCliente As ToolStripMenuItem
    Friend WithEvents mnuRptCobrosRealizados As ToolStripMenuItem
    Friend WithEvents mnuRptImpuestos As ToolStripMenuItem
    Friend WithEvents mnuRptResumenDeVentas As ToolStripMenuItem
    Friend WithEvents mnuRptComprobantesEmitidos As ToolStripMenuItem
End Class
