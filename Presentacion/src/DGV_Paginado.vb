''' <summary>
''' Shows a DataTable in DGV_Vista one page at a time, with buttons to move between pages.
''' CargarDatosDePaginado keeps the whole table, counts its rows and pages, and binds the first
''' page. Each button changes _Pagina and rebinds the grid through ObtenerPagina, which also
''' refreshes the label and the button states. Items_Por_Paginas is set to 25 in Load when unset.
''' </summary>
Public Class DGV_Paginado
    Private _DT_Todos_Los_Datos As DataTable = New DataTable()
    Private _Total As Integer = 0
    Private _Pagina As Integer = 0
    Private _Maximo_Paginas As Integer = 0
    Public Property Items_Por_Paginas As Integer


    Public Sub CargarDatosDePaginado(dt As DataTable)
        _DT_Todos_Los_Datos = dt
        _Total = dt.Rows.Count
        _Pagina = 0
        ' The page count rounds up: 60 rows at 25 per page gives 3 pages, and 0 rows gives 0
        ' pages.
        _Maximo_Paginas = CInt(Math.Ceiling(CDbl(_Total) / CDbl(Items_Por_Paginas)))

        DGV_Vista.DataSource = ObtenerPagina(_DT_Todos_Los_Datos)
        DGV_Vista.Columns(0).Visible = False
        HabilitarBotonesDePaginado()
    End Sub

    Private Function ObtenerPagina(dt As DataTable) As DataTable
        Dim cartel = "Pág. " & (_Pagina + 1).ToString & " de " & _Maximo_Paginas.ToString & " - " & _Total.ToString & " registros"
        lblCartel.Text = cartel

        HabilitarBotonesDePaginado()

        ' Page index k skips k times the page size, so index 1 at 25 per page takes rows 26 to 50.
        Dim filas = dt.
                Select.
                Skip(Items_Por_Paginas * _Pagina).
                Take(Items_Por_Paginas)
        ' CopyToDataTable throws on an empty sequence, so an empty page returns a clone that has
        ' only the columns.
        If Not filas.Any() Then
            Return dt.Clone()
        End If
        Return filas.CopyToDataTable()
    End Function

    Private Sub HabilitarBotonesDePaginado()
        If _Pagina = 0 Then
            btPrevio.Enabled = False
        Else
            btPrevio.Enabled = True
        End If
        ' With 0 pages this compares 0 against -1, so Next is disabled too.
        If _Pagina >= (_Maximo_Paginas - 1) Then
            btSiguiente.Enabled = False
        Else
            btSiguiente.Enabled = True
        End If
    End Sub

    Private Sub btPrimero_Click(sender As Object, e As EventArgs) Handles btPrimero.Click
        _Pagina = 0
        DGV_Vista.DataSource = ObtenerPagina(_DT_Todos_Los_Datos)
    End Sub

    Private Sub btPrevio_Click(sender As Object, e As EventArgs) Handles btPrevio.Click
        _Pagina -= 1
        DGV_Vista.DataSource = ObtenerPagina(_DT_Todos_Los_Datos)
    End Sub

    Private Sub btSiguiente_Click(sender As Object, e As EventArgs) Handles btSiguiente.Click
        _Pagina += 1
        DGV_Vista.DataSource = ObtenerPagina(_DT_Todos_Los_Datos)
    End Sub

    Private Sub btUltimo_Click(sender As Object, e As EventArgs) Handles btUltimo.Click
        ' Math.Max keeps the index at 0 when there are no pages.
        _Pagina = Math.Max(_Maximo_Paginas - 1, 0)
        DGV_Vista.DataSource = ObtenerPagina(_DT_Todos_Los_Datos)
    End Sub

    Private Sub DGV_Paginado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' An Integer compared with Nothing is compared with 0, so both an unset value and 0 become
        ' 25.
        If Items_Por_Paginas = Nothing Then
            Items_Por_Paginas = 25
        End If


    End Sub
End Class
