' Edits a payment complement: the user picks a client, currency and payment form through the
' shared search dialog frmBuscador, then picks the client's PPD invoices with a balance and adds
' each one as a detail row with its instalment number and balances. Each picker reads
' gId_Seleccionado after the modal dialog closes. A value above zero loads the chosen record into
' text boxes whose Tag holds the id as a string; otherwise the fields are cleared. Id_Entidad
' decides the mode: zero keeps details only in the grid, any other value saves each detail through
' the business layer and reloads the whole complement. LeerEntidad turns the controls back into a
' Complemento_Pago, so the Tags it parses must already be filled.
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
    ''' Dim at class level declares Private fields. oEntidad is Nothing until assigned, so any
    ''' member access before then throws NullReferenceException.
    ''' </summary>
    Dim oEntidad As Entidades.Complemento_Pago
    ''' <summary>
    ''' Business object shared by CargarComplementoPago and CargarGrilla, for loading the header and
    ''' listing its details by Id_Entidad.
    ''' </summary>
    Dim oNegocio As New Negocio.N_ComplementosPagos
    Private _id_entidad As Integer

    ''' <summary>
    ''' Zero means a complement not yet saved. HabilitarBotones, btAgregar_Click and LeerEntidad
    ''' branch on this, and CargarComplementoPago needs it set to a stored id before it runs.
    ''' </summary>
    Public Property Id_Entidad As Integer
        Get
            Return _id_entidad
        End Get
        Set(value As Integer)
            _id_entidad = value
        End Set
    End Property

    ''' <summary>
    ''' Lists only clients that have PPD invoices. A result of zero or less empties the client Tag,
    ''' and btSelFacturaOriginal_Click then refuses to list invoices.
    ''' </summary>
    Private Sub btSelCliente_Click(sender As Object, e As EventArgs) Handles btSelCliente.Click
        Dim N_Clientes As New Negocio.N_Clientes

        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = N_Clientes.Listar_Clientes_con_Facturas_PPD()
        frmBuscador.ShowDialog()

        If gId_Seleccionado > 0 Then
            MostrarCliente(gId_Seleccionado)
        Else
            txtCP_Id_Cliente.Tag = ""
            txtCP_Id_Cliente.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Stores the id as a string in the Tag and the name in Text. Get_SQL and LeerEntidad parse the
    ''' Tag back with CInt and Int, and txtEmail is refilled with the client's address each time.
    ''' </summary>
    Private Sub MostrarCliente(xId_Cliente As Integer)
        Dim N_Clientes As New Negocio.N_Clientes
        Dim elCliente As Entidades.Clientes

        elCliente = N_Clientes.Cargar(xId_Cliente)

        txtCP_Id_Cliente.Tag = xId_Cliente.ToString
        txtCP_Id_Cliente.Text = elCliente.Nombre

        txtEmail.Text = elCliente.Email
    End Sub

    ''' <summary>
    ''' Builds the invoice search query for the selected client: active PPD invoices with Saldo
    ''' above zero. When the grid has rows, it also leaves out invoices already added. It reads cell
    ''' index 2, which is Id_Factura in the column order used by btAgregar_Click. Example: rows with
    ''' Id_Factura 15 and 22 give "15,22," and then "Id NOT IN (15,22)".
    ''' </summary>
    Private Function Get_SQL() As String
        Dim s_ As String = ""
        Dim Ssql As String

        If DataGridView1.Rows.Count > 0 Then
            For Each fila As DataGridViewRow In DataGridView1.Rows
                s_ &= CInt(fila.Cells(2).Value).ToString & ","
            Next

            ' Drops the trailing comma. The Count check above guarantees at least one id, so the
            ' string has two or more characters here.
            s_ = Mid(s_, 1, s_.Length - 1)
            Ssql = "SELECT Id, Fecha, Status, MetodoPago, UUID, Folio, Serie, Total, Pagado AS Cobrado, Saldo" _
                & " FROM Facturas" _
                & " WHERE (Comprobante = 'FACTURA') And (Status = 'ACTIVO') And (MetodoPago = 'PPD')  AND (Saldo > 0)" _
                & " And (Id_Cliente = " & CInt(txtCP_Id_Cliente.Tag) & " )" _
                & " AND (Id NOT IN (" & s_ & "))"

        Else
            'No se verifica que no este en la grilla. [ (Status = 'ACTIVO') ] Tiene un valor fijo.
            Ssql = "SELECT Id, Fecha, Status, MetodoPago, UUID, Folio, Serie, Total, Pagado AS Cobrado, Saldo" _
                & " FROM Facturas" _
                & " WHERE (Comprobante = 'FACTURA') And (Status = 'ACTIVO') And (MetodoPago = 'PPD')" _
                & " And (Saldo > 0)" _
                & " AND (Id_Cliente = " & CInt(txtCP_Id_Cliente.Tag) & " )"


        End If

        Return Ssql
    End Function

    ''' <summary>
    ''' Needs a client first. A picked invoice fills the detail fields. Cancelling clears them,
    ''' including txtDR_UUID.Tag, so SePuedeAgregar rejects an add until another invoice is chosen.
    ''' </summary>
    Private Sub btSelFacturaOriginal_Click(sender As Object, e As EventArgs) Handles btSelFacturaOriginal.Click
        If txtCP_Id_Cliente.Tag = "" Then
            MsgBox("Primero debe seleccionar el cliente", vbInformation, "Validación de Datos")
            Exit Sub
        End If

        'Mostramos las Facturas PPD del Cliente
        Dim SSQL As String = Get_SQL()

        With New Negocio.N_Facturas
            frmBuscador.FormularioSeleccionado = Me
            frmBuscador.Grilla.DataSource = .Listar_Facturas_PPD_De_Cliente(SSQL)
            frmBuscador.ShowDialog()

            'Mostramos los datos Seleccionados 
            If gId_Seleccionado > 0 Then
                ' Fills the detail fields and works out the next instalment number and the
                ' balances for this invoice.
                MostrarFacturaSeleccionada(gId_Seleccionado)
            Else
                txtDR_UUID.Tag = ""
                txtDR_UUID.Text = ""
                txtDR_Serie.Text = ""
                txtDR_Folio.Text = ""
                txtDR_Equivalencia.Text = ""
                txtDR_Total.Text = ""
                txtDR_Folio.Text = ""

                txtDR_SaldoInsoluto.Text = ""
                txtDR_Moneda.Text = ""
                txtDR_NumParcialidad.Text = ""
                txtDR_SaldoAnterior.Text = ""
                txtDR_SaldoPagado.Text = ""

                txtDR_Serie.Text = ""
                txtDR_UUID.Text = ""
                txtDR_UUID.Tag = ""
                txtDR_Fecha.Text = ""
            End If

        End With
    End Sub


    ''' <summary>
    ''' Instalment number is the count of registered instalments plus one. Example: Total 1000, two
    ''' earlier instalments summing 300, credit notes 100. Saldo_Anterior is 1000-300-100=600,
    ''' SaldoPagado 300, SaldoInsoluto 600. The amount being collected now is subtracted only later,
    ''' in btAgregar_Click.
    ''' </summary>
    Private Sub MostrarFacturaSeleccionada(xId_Factura As Integer)

        Dim N_Facturas As New N_Facturas
        ' This local oEntidad hides the class-level field of the same name, so the loaded header
        ' is not replaced here.
        Dim oEntidad As Entidades.Factura = N_Facturas.Cargar(xId_Factura)

        With oEntidad
            txtDR_UUID.Tag = xId_Factura.ToString
            txtDR_UUID.Text = .UUID
            txtDR_Serie.Text = .Serie
            txtDR_Folio.Text = .Folio.ToString
            txtDR_Moneda.Text = .Moneda
            ' Amounts are shown with the "c" currency format. btAgregar_Click reads them back with
            ' CDec, so both ends use the current culture's currency format.
            txtDR_Equivalencia.Text = .Cotizacion.ToString("c")
            txtDR_Total.Text = .Total.ToString("c")

            '------------------------------------------------------------------
            ' cargar Numero de Parcialidad y Saldos
            '------------------------------------------------------------------
            txtDR_Fecha.Text = .Fecha.ToString
            Dim N_Complementos As New N_ComplementosPagos
            Dim Num_Parcialidades As Integer

            Num_Parcialidades = N_Complementos.Get_Parcialidades_Registradas(xId_Factura)
            ' The integer sum is converted implicitly to text. btAgregar_Click later reads it back
            ' with Int.
            txtDR_NumParcialidad.Text = Num_Parcialidades + 1
            Dim Saldo_Anterior As Decimal = 0D
            Dim Total_Pagado As Decimal = 0D
            Dim Saldo_Insoluto As Decimal = 0D

            Dim Total_NC As Decimal = N_Facturas.GetTotalEnNC(xId_Factura)


            ' The first instalment starts from the invoice's stored Saldo. Later instalments start
            ' from what is still owed: total less stamped payments and credit notes.
            If Num_Parcialidades = 0 Then
                Saldo_Anterior = .Saldo
            Else
                ' For later instalments the starting balance is rebuilt from the invoice total,
                ' not taken from the stored Saldo.
                Saldo_Anterior = .Total - N_Complementos.Get_Saldo_Pagado(xId_Factura) - Total_NC
            End If
            Total_Pagado = N_Complementos.Get_Saldo_Pagado(xId_Factura)
            ' Without an amount collected yet, this equals Saldo_Anterior whenever there are
            ' earlier instalments. It matches the stored Saldo only if that field already reflects
            ' payments and credit notes.
            Saldo_Insoluto = .Total - Total_Pagado - Total_NC

            txtDR_SaldoAnterior.Text = Saldo_Anterior.ToString("c")
            txtDR_SaldoPagado.Text = Total_Pagado.ToString("c")
            txtDR_SaldoInsoluto.Text = Saldo_Insoluto.ToString("c")


        End With
    End Sub


    ''' <summary>
    ''' Sets up a new complement: current date, the series and next folio from the folio service,
    ''' and status "SIN TIMBRAR". A default currency is loaded only when the service returns an id
    ''' above zero. The folio text is later parsed with Int in LeerEntidad.
    ''' </summary>
    Private Sub NuevoComplementoPago()
        dtCP_Fecha.Value = Date.Now
        Dim N_Folios As New Negocio.N_Folios
        txtCP_Serie.Text = N_Folios.Get_Serie_ComplementoPago
        txtCP_Folio.Text = N_Folios.SiguienteComplementoDePago
        txtCP_Status.Text = "SIN TIMBRAR"

        Dim N_Moneda As New N_Monedas
        Dim Id_Moneda As Integer = N_Moneda.Get_Id_Moneda_Default


        If Id_Moneda > 0 Then
            MostrarMoneda(Id_Moneda)

        End If

    End Sub

    ''' <summary>
    ''' Loads the stored complement for Id_Entidad into the class-level oEntidad and copies it into
    ''' the controls, then rebinds the detail grid. btAgregar_Click also calls it after saving a
    ''' detail to refresh everything.
    ''' </summary>
    Private Sub CargarComplementoPago()
        oEntidad = oNegocio.Cargar(Id_Entidad)

        With oEntidad
            MostrarCliente(.Id_Cliente)
            MostrarFormaDePago(.Id_FormaDePago)

            txtCP_UUID.Text = .UUID
            txtCP_Status.Text = .Status
            ' The same "CANCELADO" text later decides whether HabilitarBotones enables recovery of
            ' the cancellation acknowledgment.
            If .Status = "CANCELADO" Then
                txtCP_Status.ForeColor = Color.White
                txtCP_Status.BackColor = Color.Red
            Else
                txtCP_Status.ForeColor = Color.Black
                txtCP_Status.BackColor = Color.Cornsilk
            End If


            dtCP_Fecha.Value = .Fecha
            txtCP_Serie.Text = .Serie
            txtCP_Folio.Text = .Folio
            txtCP_Notas.Text = .Notas

            ' Only the currency code goes into Text here. txtCP_Id_Moneda.Tag is not set on this
            ' path.
            txtCP_Id_Moneda.Text = .Moneda
            txtCP_TipoCambio.Text = .TipoDeCambio.ToString("c")
            txtCP_Total.Text = .Monto.ToString("c")

            txtCP_NumOperacion.Text = .NumOperacion
            txtCP_RFC_BancoEmisor.Text = .RfcEmisorCtaOrd
            txtCP_NombreBancoOrdenante.Text = .NomBancoOrdExt

            txtCP_NumCuentaOrdenante.Text = .CtaOrdenante
            txtCP_RFCBancoDestino.Text = .RfcEmisorCtaBen
            txtCP_NumCuentaBeneficiario.Text = .CtaBeneficiario

            ' "01" marks an electronic transfer. It checks chk_SPEI and shows the payment
            ' certificate, chain and seal. Any other value clears those fields. LeerEntidad writes
            ' back "01" or "" from the checkbox, so the round trip keeps the same two states.
            If .TipoCadPago = "01" Then
                chk_SPEI.Checked = True

                txtCertPago.Text = .CertPago
                txtCadPago.Text = .CadPago
                txtSelloPago.Text = .SelloPago
            Else
                chk_SPEI.Checked = False

                txtCertPago.Text = ""
                txtCadPago.Text = ""
                txtSelloPago.Text = ""
            End If

            ' Set on the loaded entity, not on a control. LeerEntidad assigns the same "CP01" on
            ' the entity it builds.
            .Uso_Del_CFDI = "CP01"

            txtCP_FechaTimbrado.Text = .FechaTimbrado
            txtCP_CadenaOriginal.Text = .CadenaOriginal

            txtSelloCFD.Text = .SelloCFD
            txtRFCProvCertif.Text = .RFCProvCertif
            txtSelloSAT.Text = .SelloSAT
            txtNoCertificadoSAT.Text = .NumCertificadoSAT


            txtCP_TotalRetIVA.Text = .TotalRetencionesIVA.ToString("c")
            txtCP_TotalRetISR.Text = .TotalRetencionesISR.ToString("c")
            txtCP_TotalTrasladoBaseIVA16.Text = .TotalTrasladosBaseIVA16.ToString("c")
            txtCP_TotalTrasladoBaseIVA8.Text = .TotalTrasladosBaseIVA8.ToString("c")
            txtCP_TotalTrasladoBaseIVA0.Text = .TotalTrasladosBaseIVA0.ToString("c")
            txtCP_TotalTrasladoBaseIVAExcento.Text = .TotalTrasladosBaseIVAExento.ToString("c")
            txtCP_TotalTrasladosImpuestoIVA16.Text = .TotalTrasladosImpuestoIVA16.ToString("c")
            txtCP_TotalTrasladosImpuestoIVA8.Text = .TotalTrasladosImpuestoIVA8.ToString("c")
            txtCP_TotalTrasladosImpuestoIVA0.Text = .TotalTrasladosImpuestoIVA0.ToString("c")
            txtCP_Total.Text = .Monto.ToString("c")

        End With

        CargarGrilla()

    End Sub

    ''' <summary>
    ''' A non-empty UUID is treated as stamped. That locks client, currency, payment form, date and
    ''' detail editing, and enables cancel and print. The Id_Entidad block runs afterwards and has
    ''' the final say on print. Example: a saved, unstamped complement gets Timbrar and Imprimir
    ''' both enabled, while a new one has Imprimir and Relacionar off.
    ''' </summary>
    Private Sub HabilitarBotones()
        If txtCP_UUID.Text <> "" Then

            btTimbrar.Enabled = False
            btCancelar.Enabled = True
            btAceptar.Enabled = False
            btImprimir.Enabled = True

            btSelCliente.Enabled = False
            btSelMoneda.Enabled = False
            btSelFormaPago.Enabled = False
            dtCP_Fecha.Enabled = False

            btSelFacturaOriginal.Enabled = False
            btAgregar.Enabled = False
            btQuitar.Enabled = False

        Else
            btTimbrar.Enabled = True
            btCancelar.Enabled = False
            btAceptar.Enabled = True

            btSelCliente.Enabled = True
            btSelMoneda.Enabled = True
            btSelFormaPago.Enabled = True
            dtCP_Fecha.Enabled = True

            btSelFacturaOriginal.Enabled = True
            btAgregar.Enabled = True
            btQuitar.Enabled = True

        End If

        If Id_Entidad = 0 Then
            btRelacionar.Enabled = False
            btImprimir.Enabled = False
        Else
            btRelacionar.Enabled = True
            btImprimir.Enabled = True
        End If

        'Siempre estará deshabilitado [Recuperar Acuse]. Habilitar sólo si se requiere recuperar el acuse de cancelación
        btRecuperarAcuseCancelacion.Enabled = False
        ' Needs all three at once: saved, stamped and showing status "CANCELADO".
        If Id_Entidad > 0 And (txtCP_UUID.Text <> "") And txtCP_Status.Text = "CANCELADO" Then
            btRecuperarAcuseCancelacion.Enabled = True
        End If
    End Sub

    Private Sub CargarGrilla()

        DataGridView1.DataSource = Nothing
        DataGridView1.Columns.Clear()
        Dim t_ As DataTable = oNegocio.Listar_Detalles(Id_Entidad)
        DataGridView1.DataSource = t_
        DataGridView1.Refresh()

        FormatoGrilla()
    End Sub

    ''' <summary>
    ''' Looks up every column by name, so it serves both the bound table from CargarGrilla and the
    ''' rows added by hand in btAgregar_Click. Id, Id_ComplementoPago and Id_Factura stay in the
    ''' grid but are hidden, because Get_SQL still reads Id_Factura.
    ''' </summary>
    Private Sub FormatoGrilla()
        With DataGridView1
            .Columns("Id").Visible = False
            .Columns("Id_ComplementoPago").Visible = False
            .Columns("Id_Factura").Visible = False

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("NumParcialidad").Width = 50
            .Columns("UUID").Width = 200
            .Columns("Serie").Width = 40
            .Columns("Folio").Width = 40
            .Columns("Fecha").Width = 70
            .Columns("Total").Width = 80
            .Columns("Moneda").Width = 40
            .Columns("Cot").Width = 60

            .Columns("SaldoAnterior").Width = 80
            .Columns("SaldoPagado").Width = 80
            .Columns("SaldoInsoluto").Width = 80
            .Columns("ImporteCobrado").Width = 80

            .Columns("NumParcialidad").HeaderText = "Parc. Nº"
            .Columns("Moneda").HeaderText = "Mon."
            .Columns("Cot").HeaderText = "Cot."

            .Columns("SaldoAnterior").HeaderText = "Saldo Anterior"
            .Columns("SaldoPagado").HeaderText = "Saldo Cobrado"
            .Columns("SaldoInsoluto").HeaderText = "Saldo Insoluto"
            .Columns("ImporteCobrado").HeaderText = "Cobrado"

            .Columns("NumParcialidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Fecha").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("Total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Cot").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("SaldoAnterior").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("SaldoPagado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("SaldoInsoluto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ImporteCobrado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Cot uses the same "C2" currency format as the money columns.
            .Columns("Total").DefaultCellStyle.Format = "C2"
            .Columns("Cot").DefaultCellStyle.Format = "C2"
            .Columns("SaldoAnterior").DefaultCellStyle.Format = "C2"
            .Columns("SaldoPagado").DefaultCellStyle.Format = "C2"
            .Columns("SaldoInsoluto").DefaultCellStyle.Format = "C2"
            .Columns("ImporteCobrado").DefaultCellStyle.Format = "C2"


            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub

    ''' <summary>
    ''' A picked currency loads its code and rate. Cancelling clears code, rate and both Tags, which
    ''' leaves txtCP_TipoCambio empty for the CDec in LeerEntidad.
    ''' </summary>
    Private Sub btSelMoneda_Click(sender As Object, e As EventArgs) Handles btSelMoneda.Click
        Dim N_Moneda As New N_Monedas

        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = N_Moneda.Listar
        frmBuscador.ShowDialog()

        'Mostramos los datos Seleccionados 
        If gId_Seleccionado > 0 Then
            'CARGAR LA ENTIDAD MONEDA
            MostrarMoneda(gId_Seleccionado)
        Else
            txtCP_Id_Moneda.Tag = ""
            txtCP_Id_Moneda.Text = ""
            txtCP_TipoCambio.Text = ""
            txtCP_TipoCambio.Tag = ""
        End If
    End Sub

    ''' <summary>
    ''' Keeps the id in the Tag and shows the rate with the "c" format. LeerEntidad reads it back
    ''' with CDec under the same culture.
    ''' </summary>
    Private Sub MostrarMoneda(ByVal xid_moneda As Integer)

        'CARGAR LA ENTIDAD MONEDA
        Dim N_Moneda As New N_Monedas
        Dim oEntidad As Entidades.Moneda = N_Moneda.Cargar(xid_moneda)

        With oEntidad
            txtCP_Id_Moneda.Tag = xid_moneda.ToString
            txtCP_Id_Moneda.Text = .Codigo
            txtCP_TipoCambio.Text = .Cotizacion.ToString("c")
        End With
    End Sub

    ''' <summary>
    ''' A picked payment form is shown as code and name. Cancelling clears the Tag that LeerEntidad
    ''' parses with Int.
    ''' </summary>
    Private Sub btSelFormaPago_Click(sender As Object, e As EventArgs) Handles btSelFormaPago.Click
        Dim N_FormaDePago As New N_FormasDePago

        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = N_FormaDePago.Listar
        frmBuscador.ShowDialog()

        'Mostramos los datos Seleccionados 
        If gId_Seleccionado > 0 Then
            'CARGAR LA ENTIDAD 
            MostrarFormaDePago(gId_Seleccionado)
        Else
            txtCP_Id_FormaPago.Text = ""
            txtCP_Id_FormaPago.Tag = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows "code - name" in Text and keeps the numeric id in Tag, because the display text cannot
    ''' be parsed back.
    ''' </summary>
    Private Sub MostrarFormaDePago(ByVal xIdFormaPago As Integer)

        Dim N_FormasDePago As New N_FormasDePago
        Dim oEntidad As Entidades.FormasDePago = N_FormasDePago.Cargar(xIdFormaPago)

        With oEntidad
            txtCP_Id_FormaPago.Text = .Codigo & " - " & .FormaDePago
            txtCP_Id_FormaPago.Tag = xIdFormaPago.ToString
        End With
    End Sub

    ''' <summary>
    ''' Builds a new Complemento_Pago from the controls and does not change the class-level
    ''' oEntidad. Int on the client and payment-form Tags and on the folio needs those fields filled
    ''' with numbers. Int truncates toward negative infinity rather than rounding.
    ''' </summary>
    Private Function LeerEntidad() As Entidades.Complemento_Pago

        Dim oEntidad As New Entidades.Complemento_Pago
        With oEntidad

            .Id = Id_Entidad

            .Id_Cliente = Int(txtCP_Id_Cliente.Tag)
            .Fecha = dtCP_Fecha.Value
            .Comprobante = "COMPLEMENTO PAGO"

            .Serie = txtCP_Serie.Text
            .Folio = Int(txtCP_Folio.Text)
            .Notas = txtCP_Notas.Text
            .Status = txtCP_Status.Text

            .Id_FormaDePago = Int(txtCP_Id_FormaPago.Tag)
            .Moneda = txtCP_Id_Moneda.Text
            .TipoDeCambio = CDec(txtCP_TipoCambio.Text)
            ' Cleared first and then given the value of txtCP_Total further down.
            .Monto = 0

            '----------- Datos de la Trasferencia electrónica-----------------------

            .NumOperacion = txtCP_NumOperacion.Text
            .RfcEmisorCtaOrd = txtCP_RFC_BancoEmisor.Text
            .NomBancoOrdExt = txtCP_NombreBancoOrdenante.Text

            .CtaOrdenante = txtCP_NumCuentaOrdenante.Text
            .RfcEmisorCtaBen = txtCP_RFCBancoDestino.Text
            .CtaBeneficiario = txtCP_NumCuentaBeneficiario.Text

            ' Checkbox state maps back to the two TipoCadPago values that CargarComplementoPago
            ' recognises.
            If chk_SPEI.Checked = True Then
                .TipoCadPago = "01"
            Else
                .TipoCadPago = ""
            End If

            .CertPago = txtCertPago.Text
            .CadPago = txtCadPago.Text
            .SelloPago = txtSelloPago.Text

            .Uso_Del_CFDI = "CP01"
            '-------------------------------------------------------------------------

            '----------- Totales del Comprobante------------------------------------
            .TotalRetencionesIVA = txtCP_TotalRetIVA.Text
            ' The totals are currency-formatted text assigned straight to the entity properties,
            ' so they rely on implicit conversion from the displayed format.
            .TotalRetencionesISR = txtCP_TotalRetISR.Text
            .TotalTrasladosBaseIVA16 = txtCP_TotalTrasladoBaseIVA16.Text
            .TotalTrasladosBaseIVA8 = txtCP_TotalTrasladoBaseIVA8.Text
            .TotalTrasladosBaseIVA0 = txtCP_TotalTrasladoBaseIVA0.Text
            .TotalTrasladosBaseIVAExento = txtCP_TotalTrasladoBaseIVAExcento.Text
            .TotalTrasladosImpuestoIVA16 = txtCP_TotalTrasladosImpuestoIVA16.Text
            .TotalTrasladosImpuestoIVA8 = txtCP_TotalTrasladosImpuestoIVA8.Text
            .TotalTrasladosImpuestoIVA0 = txtCP_TotalTrasladosImpuestoIVA0.Text
            .Monto = txtCP_Total.Text
            '-------------------------------------------------------------------------
            If Id_Entidad = 0 Then
                .Cadena_Imagen_QR_Code = ""
            End If


        End With
        Return oEntidad
    End Function

    ''' <summary>
    ''' Runs the checks in order and stops at the first failure with a message. Example:
    ''' SaldoInsoluto $600.00 and importe 700 stops at the balance check, while 600 passes.
    ''' Duplicates within this grid are already excluded by the Get_SQL filter.
    ''' </summary>
    Private Function SePuedeAgregar() As Boolean
        'La validación de la factura en la grilla no pasará por aquí por que ya está definió en la consulta de la búsqueda

        If (Trim(txtDR_UUID.Tag) = "") Then
            MsgBox("Debe seleccionar una factura con saldo.", vbInformation, "validación de Datos")
            Return False
        End If

        If Trim(txtDR_ImporteCobrado.Text) = "" Then
            MsgBox("Debe ingresar el importe cobrado para la factura seleccionada.", vbInformation, "validación de Datos")
            Return False
        End If

        If Not IsNumeric(txtDR_ImporteCobrado.Text) Then
            MsgBox("El importe ingresado no es un número válido.", vbInformation, "validación de Datos")
            Return False
        End If

        ' IsNumeric has already passed, so CDec here converts a known number. Zero and negative
        ' amounts are rejected with the same message as non-numeric text.
        If CDec(txtDR_ImporteCobrado.Text) <= 0D Then
            MsgBox("El importe ingresado no es un número válido.", vbInformation, "validación de Datos")
            Return False
        End If

        If CDec(txtDR_SaldoInsoluto.Text) < CDec(txtDR_ImporteCobrado.Text) Then
            MsgBox("El importe no puede ser mayor al saldo de la factura original.", vbInformation, "validación de Datos")
            Return False
        End If

        'SI LA FACTURA SELECCIONADO SE ENCUENTRA YA ALGUN OTRO REP PENDIENTE DE TIMBRAR SALIR
        Dim N_ComplementosPagos As New N_ComplementosPagos
        Dim FacturaTieneUnREPSinTimbrar As Boolean

        ' The invoice id comes from the Tag set by MostrarFacturaSeleccionada. An invoice still
        ' sitting in another unstamped complement is refused.
        FacturaTieneUnREPSinTimbrar = N_ComplementosPagos.ExisteFacturaEn_REP_SinTimbrar(Int(txtDR_UUID.Tag))
        If FacturaTieneUnREPSinTimbrar Then
            MsgBox("La factura seleccionada forma parte de OTRO REP que aún no se ha enviado a timbrar.", vbInformation, "validación de Datos")
            Return False
        End If

        'SI LA FACTURA SELECCIONADO SE ENCUENTRA YA ALGUNA NC PENDIENTE DE TIMBRAR SALIR
        Dim N_NC As New N_NotasDeCredito
        Dim FacturaTieneUnaNCSinTimbrar As Boolean

        ' An invoice with a credit note not yet sent for stamping is refused, just like a pending
        ' complement.
        FacturaTieneUnaNCSinTimbrar = N_NC.ExistenNCSinTimbrarParaFactura(txtDR_UUID.Tag)
        If FacturaTieneUnaNCSinTimbrar Then
            MsgBox("La factura seleccionada tiene una NOTA DE CREDITO que aún no se ha enviado a timbrar.", vbInformation, "validación de Datos")
            Return False
        End If



        Return True
    End Function


    ''' <summary>
    ''' Turns the selected invoice plus the entered amount into a detail. Example: Saldo_Anterior
    ''' 600, SaldoPagado 300, SaldoInsoluto 600 and importe 250 give SaldoPagado 550, SaldoInsoluto
    ''' 350 and ImporteCobrado 250. Timbrar is disabled as soon as validation passes.
    ''' </summary>
    Private Sub btAgregar_Click(sender As Object, e As EventArgs) Handles btAgregar.Click

        If SePuedeAgregar() = False Then Exit Sub

        btTimbrar.Enabled = False
        Dim oEntidad As New Entidades.ComplementoPago_Detalles

        With oEntidad
            .Id = 0

            .Id_ComplementoPago = Id_Entidad
            .Id_Factura = Int(txtDR_UUID.Tag)
            .UUID = txtDR_UUID.Text

            .NumParcialidad = Int(txtDR_NumParcialidad.Text)
            .Serie = txtDR_Serie.Text
            .Folio = Int(txtDR_Folio.Text)
            .Fecha = Convert.ToDateTime(txtDR_Fecha.Text)
            .Total = CDec(txtDR_Total.Text)
            .Moneda = txtDR_Moneda.Text
            .Cot = CDec(txtDR_Equivalencia.Text)
            .SaldoAnterior = CDec(txtDR_SaldoAnterior.Text)
            .SaldoPagado = (CDec(txtDR_SaldoPagado.Text) + CDec(txtDR_ImporteCobrado.Text))


            .SaldoInsoluto = CDec(txtDR_SaldoInsoluto.Text) - CDec(txtDR_ImporteCobrado.Text)

            .ImporteCobrado = CDec(txtDR_ImporteCobrado.Text)

        End With


        'La factura ya debe estar previamente grabada
        If Id_Entidad = 0 Then
            With oEntidad
                ' Arguments follow the grid's column order: Id, Id_ComplementoPago, Id_Factura and
                ' on. Get_SQL depends on Id_Factura being at index 2.
                DataGridView1.Rows.Add(.Id, .Id_ComplementoPago, .Id_Factura, .NumParcialidad, .UUID,
                                   .Serie, .Folio, .Fecha, .Total, .Moneda, .Cot,
                                    .SaldoAnterior, .SaldoPagado, .SaldoInsoluto, .ImporteCobrado)

                FormatoGrilla()

            End With
        Else
            ' For a saved complement the detail is stored through the business layer, then
            ' CargarComplementoPago reloads header and grid from storage. An exception only shows
            ' its message.
            Try
                Dim N_ComplementoPagos_Detalles As New Negocio.N_ComplementoPago_Detalles
                N_ComplementoPagos_Detalles.Insertar(oEntidad)
                CargarComplementoPago()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        ' Totals are recalculated and the detail fields cleared whether or not the insert raised.
        ' An empty Tag then forces a new invoice selection before the next add.
        TotalizarComprobante()

        txtDR_UUID.Text = ""
        txtDR_UUID.Tag = ""
        txtDR_Total.Text = ""
        txtDR_Serie.Text = ""
        txtDR_Folio.Text = ""
        txtDR_Moneda.Text = ""
        txtDR_Equivalencia.Text = ""
        txtDR_NumParcialidad.Text = ""
        txtDR_SaldoAnterior.Text = ""
        txtDR_SaldoPagado.Text = ""
        txtDR_SaldoInsoluto.Text = ""
        txtDR_ImporteCobrado.Text = ""
        txtDR_Fecha.Text = ""

    End Sub
End Class
