Imports Negocio

Partial Public Class frmEditarComplementoPagos
    Inherits System.Windows.Forms.Form

    Public Property Id_Entidad As Integer
        Get
            Return _id_entidad
        End Get
        Set(value As Integer)
            _id_entidad = value
        End Set
    End Property

    Private Sub btSelCliente_Click(sender As Object, e As EventArgs) Handles btSelCliente.Click
        Dim N_Clientes As New Negocio.N_Clientes

        ' The calling form is registered on the search form before it is shown. ShowDialog blocks
        ' until the search form closes, so everything after it runs only once the user has
        ' finished choosing.
        frmBuscador.FormularioSeleccionado = Me
        ' The grid is filled from Listar_Clientes_con_Facturas_PPD, so only customers returned by
        ' that list can be picked here.
        frmBuscador.Grilla.DataSource = N_Clientes.Listar_Clientes_con_Facturas_PPD()
        frmBuscador.ShowDialog()

        ' gId_Seleccionado is read only after the dialog returns. Any value above zero counts as a
        ' chosen customer. Zero or a negative value clears the customer fields.
        If gId_Seleccionado > 0 Then
            MostrarCliente(gId_Seleccionado)
        Else
            ' Tag is reset to an empty string rather than Nothing, which matches the string form
            ' stored when a customer is shown.
            txtCP_Id_Cliente.Tag = ""
            txtCP_Id_Cliente.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Loads the customer by id and fills in the name, the hidden id and the e-mail.
    ''' </summary>
    Private Sub MostrarCliente(xId_Cliente As Integer)
        Dim N_Clientes As New Negocio.N_Clientes
        Dim elCliente As Entidades.Clientes

        elCliente = N_Clientes.Cargar(xId_Cliente)

        ' The customer id is kept in Tag as text, while Text holds the display name. Code that
        ' needs the id must read Tag and convert it back. An empty Tag means no customer is
        ' chosen.
        txtCP_Id_Cliente.Tag = xId_Cliente.ToString
        txtCP_Id_Cliente.Text = elCliente.Nombre

        ' The e-mail box is overwritten with the stored address each time a customer is shown,
        ' replacing anything typed into it before.
        txtEmail.Text = elCliente.Email
    End Sub

End Class
