Imports Entidades
Imports Negocio
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmEditarComplementoPagos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtCP_TotalTrasladoBaseIVA0 As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtCP_TotalTrasladoBaseIVAExcento As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtCP_TotalTrasladosImpuestoIVA16 As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtCP_TotalTrasladosImpuestoIVA8 As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtCP_TotalTrasladosImpuestoIVA0 As System.Windows.Forms.TextBox
    Friend WithEvents btTimbrar As System.Windows.Forms.Button
    Friend WithEvents txtDR_Fecha As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtCP_UUID As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCP_CadenaOriginal As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtRFCProvCertif As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtSelloCFD As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtSelloSAT As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtNoCertificadoSAT As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtCertPago As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCadPago As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtSelloPago As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents btQuitar As System.Windows.Forms.Button
    Friend WithEvents btImprimir As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents btCopyFiles As System.Windows.Forms.Button
    Friend WithEvents btEmail As System.Windows.Forms.Button
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents btSelFolder As System.Windows.Forms.Button
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    ''' <summary>
    ''' FolderBrowserDialog is a component, not a control. It is not in the form's Controls
    ''' collection and appears only when code calls ShowDialog.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btCancelar As Button
    Friend WithEvents Id As DataGridViewTextBoxColumn
    Friend WithEvents Id_ComplementoPago As DataGridViewTextBoxColumn
    Friend WithEvents Id_Factura As DataGridViewTextBoxColumn
    Friend WithEvents NumParcialidad As DataGridViewTextBoxColumn
    Friend WithEvents UUID As DataGridViewTextBoxColumn
    Friend WithEvents Serie As DataGridViewTextBoxColumn
    Friend WithEvents Folio As DataGridViewTextBoxColumn
    Friend WithEvents Fecha As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents Moneda As DataGridViewTextBoxColumn
    Friend WithEvents Cot As DataGridViewTextBoxColumn
    Friend WithEvents SaldoAnterior As DataGridViewTextBoxColumn
    Friend WithEvents SaldoPagado As DataGridViewTextBoxColumn
    Friend WithEvents SaldoInsoluto As DataGridViewTextBoxColumn
    Friend WithEvents ImporteCobrado As DataGridViewTextBoxColumn
    Friend WithEvents btRelacionar As Button
    Friend WithEvents btRecuperarAcuseCancelacion As Button
    Friend WithEvents btTotalImporte As Button

    ''' <summary>
    ''' Dim at class level declares Private fields. oEntidad and oNegocio are Nothing until
    ''' assigned, so any member access before then throws NullReferenceException.
    ''' </summary>
    Dim oEntidad As Entidades.Complemento_Pago
    Dim oNegocio As Negocio.N_ComplementosPagos
    ''' <summary>
    ''' As an Integer field, _id_entidad is 0 until code assigns it.
    ''' </summary>
    Private _id_entidad As Integer

End Class
