Imports Negocio

''' <summary>
''' Shows a stamped document's XML and its data, and asks SAT for its status. The caller sets every
''' property and writes the XML to ArchivoXML before ShowDialog.
''' </summary>
Public Class frmVerXML
    Public Property frmOrigen As Form
    Public Property ArchivoXML As String = ""
    Public Property strUUID As String = ""
    Public Property RFC_Emisor As String = ""
    Public Property RFC_Receptor As String = ""
    Public Property strTotal As String = ""
    Public Property Comprobante As String = ""
    Public Property Cliente As String = ""

    ''' <summary>
    ''' Runs each time the dialog is shown, because a default instance closed with the window's X is
    ''' only hidden and keeps its controls; the properties may have changed in between.
    ''' </summary>
    Private Sub frmVerXML_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        lblComprobante.Text = Comprobante
        lblCliente.Text = Cliente
        lblUUID.Text = "UUID: " & strUUID
        For Each txt As TextBox In {txtEstado, txtEstatusCancelacion, txtEsCancelable, txtValidacionEFOS, txtCodigoStatus}
            txt.Text = ""
        Next
        txtXML.Text = LeerXML()
    End Sub

    ''' <summary>
    ''' The stamped XML usually comes on one line, so it is shown indented when it parses.
    ''' </summary>
    Private Function LeerXML() As String
        If Not IO.File.Exists(ArchivoXML) Then
            Return "No se encontró el archivo " & ArchivoXML
        End If
        Dim texto As String = IO.File.ReadAllText(ArchivoXML)
        Try
            Return XDocument.Parse(texto).ToString()
        Catch ex As Exception
            Return texto
        End Try
    End Function

    Private Sub MostrarStatusSAT(strStatus As String)
        ' Fixed order returned by ValidaCFDI: Estado;EstatusCancelacion;EsCancelable;CodigoEstatus;ValidacionEFOS
        Dim ss() As String = Split(strStatus, ";")
        If ss.Length < 5 Then Exit Sub
        txtEstado.Text = ss(0)
        txtEstatusCancelacion.Text = ss(1)
        txtEsCancelable.Text = ss(2)
        txtCodigoStatus.Text = ss(3)
        txtValidacionEFOS.Text = ss(4)
    End Sub

    Private Sub btConsultarSAT_Click(sender As Object, e As EventArgs) Handles btConsultarSAT.Click
        Dim ws As New WebServiceSAT
        Dim monto As String = strTotal
        ' Same rounding as the cancellation screen: two decimals.
        If IsNumeric(strTotal) Then monto = Math.Round(CDec(strTotal), 2).ToString

        Cursor.Current = Cursors.WaitCursor
        Dim strStatus As String = ws.ValidaCFDI(RFC_Emisor, RFC_Receptor, monto, strUUID)
        Cursor.Current = Cursors.Default

        If String.IsNullOrEmpty(strStatus) Then
            MsgBox("No se obtuvo respuesta del servicio de consulta del SAT.", MsgBoxStyle.Information, "Consulta de estado en el SAT")
        Else
            MostrarStatusSAT(strStatus)
        End If
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        If frmOrigen IsNot Nothing Then frmOrigen.Select()
        Me.Dispose()
    End Sub
End Class
