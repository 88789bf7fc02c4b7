Imports System.ComponentModel
Imports System.Net.Mail
Imports CapaNegocio
Imports Comprobante33
Imports Entidades
Imports Microsoft.Reporting.WinForms
Imports Negocio
Imports Negocio.FacturaTableAdapters

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEditarNotaDeCredito
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label48 As Windows.Forms.Label
    Friend WithEvents Label49 As Windows.Forms.Label
    Friend WithEvents Label50 As Windows.Forms.Label
    Friend WithEvents Label51 As Windows.Forms.Label
    Friend WithEvents btCopyFiles As Windows.Forms.Button
    Friend WithEvents btEmail As Windows.Forms.Button
    Friend WithEvents txtEmail As Windows.Forms.TextBox
    Friend WithEvents Label52 As Windows.Forms.Label
    Friend WithEvents btSelFolder As Windows.Forms.Button
    Friend WithEvents txtFolder As Windows.Forms.TextBox
    Friend WithEvents Label53 As Windows.Forms.Label
    Friend WithEvents Label54 As Windows.Forms.Label
    Friend WithEvents txtUUID As Windows.Forms.TextBox
    ''' <summary>
    ''' The dialog is a component, not a control, so it never appears on the form at run time. Only
    ''' ShowDialog displays it, and the chosen path stays in SelectedPath until it is changed again.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As Windows.Forms.FolderBrowserDialog

    ''' <summary>
    ''' Nothing until assigned. If it is passed as the format provider while still Nothing, .NET
    ''' falls back to the thread's current culture, so amounts would format and parse using the
    ''' machine's regional settings instead.
    ''' </summary>
    Dim Cultura As Globalization.CultureInfo
    ''' <summary>
    ''' Public so the caller can set it before the form is shown. As an Integer it is 0 until then,
    ''' not Nothing, so code reading it cannot tell "no credit note given" apart from an id of 0.
    ''' </summary>
    Public Property Id_NotaCredito As Integer
    ''' <summary>
    ''' Nothing until assigned, same as oEntidad. Reading it before a concept has been picked throws
    ''' instead of returning an empty concept.
    ''' </summary>
    Dim oConceptoDeVenta As Entidades.Conceptos
    ''' <summary>
    ''' Nothing until assigned. Any member access on it before then throws a NullReferenceException,
    ''' so code that runs before it is set must not touch it.
    ''' </summary>
    Dim oEntidad As Entidades.NotaDeCredito
End Class
