Imports Entidades
Imports Negocio
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO.Path
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEditarFactura
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btRecuperarAcuseCancelacion As Button
    Friend WithEvents btEditarConcepto As Button
    Friend WithEvents btPDF As Button

    ''' <summary>
    ''' This is Nothing until assigned, so any call through it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private oNegocio As Negocio.N_Facturas
    ''' <summary>
    ''' This is Nothing until assigned, so reading or writing a member before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private oEntidad As Entidades.Factura
    ''' <summary>
    ''' This is Nothing until assigned, like oEntidad.
    ''' </summary>
    Private oConceptoDeVenta As Entidades.Conceptos
End Class
