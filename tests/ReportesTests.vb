Imports Datos
Imports Negocio

''' <summary>
''' Report queries written in Jet's SQL (&amp;, + and Format joining text, DISTINCTROW) over invoices
''' saved through the data layer, and the rows each report viewer is handed for a period.
''' </summary>
Public Class ReportesTests

    ''' <summary>
    ''' Each test starts from a new database.
    ''' </summary>
    Public Sub New()
        BaseDeDatos.Nueva()
    End Sub

    ''' <summary>
    ''' Total includes 16% IVA: 1160 gives SubTotalFinal 1000 and IVA 160. Folio is converted from
    ''' text, and the reports show it after the series, padded to eight digits, as in A00000001.
    ''' </summary>
    Private Shared Function Factura(Folio As String, Fecha As Date, Total As Decimal, Saldo As Decimal, Optional Cliente As Integer = 1, Optional Status As String = "ACTIVO") As Integer
        Return New D_Facturas().Insertar(New Entidades.Factura With {.Id_Cliente = Cliente, .Fecha = Fecha, .Comprobante = "FACTURA", .Status = Status,
            .Serie = "A", .Folio = Folio, .SubTotalFinal = Total / 1.16D, .IVA_Trasladado = Total - Total / 1.16D, .Total = Total, .Saldo = Saldo,
            .FormaPago = "99", .MetodoPago = "PPD", .Uso_Del_CFDI = "G03", .Moneda = "MXN", .Cotizacion = 1})
    End Function

    ''' <summary>
    ''' March 2025, one a day: invoices A1 (1160, 660 owed), A2 (232, paid), A3 (348, cancelled) of
    ''' client 1 and A4 (580, paid) of client 2, credit note NC1 (116) on A1, payments P1 (580) and
    ''' P2 (500); in April invoice A5 and payment P3, outside the period.
    ''' </summary>
    Private Shared Sub Documentos()
        Dim A1 As Integer = Factura("1", #2025-03-10#, 1160D, 660D)
        Factura("2", #2025-03-11#, 232D, 0D)
        Factura("3", #2025-03-12#, 348D, 348D, Status:="CANCELADO")
        Factura("4", #2025-03-13#, 580D, 0D, Cliente:=2)
        Factura("5", #2025-04-02#, 116D, 116D)
        Sql("INSERT INTO NotasDeCredito (Id_Factura, Fecha, Comprobante, Status, Serie, Folio, Total, Moneda, Cotizacion) VALUES (?, ?, 'NOTA DE CREDITO', 'TIMBRADO', 'NC', 1, 116, 'MXN', 1)", A1, #2025-03-15#)
        ' Each array holds client, date, folio and amount in the order of the placeholders; being
        ' an Object array, it fills the ParamArray directly.
        For Each P In {({2, #2025-03-14#, 1, 580D}), ({1, #2025-03-20#, 2, 500D}), ({1, #2025-04-05#, 3, 100D})}
            Sql("INSERT INTO ComplementosPagos (Id_Cliente, Fecha, Comprobante, Serie, Folio, status, Moneda, TipoDeCambio, Monto) VALUES (?, ?, 'COMPLEMENTO PAGO', 'P', ?, 'TIMBRADO', 'MXN', 1, ?)", P)
        Next
    End Sub

    ' Datos.dll holds the OLE DB stand-in under the framework's type names, so the command is made
    ' from that assembly by name.
    Private Shared Sub Sql(Texto As String, ParamArray Valores() As Object)
        ' The command is late-bound, so Parameters and ExecuteNonQuery are resolved at run time;
        ' the shared connection is opened and closed around each statement.
        Dim Cn = Conexion.ConexionBase
        Dim Cmd As Object = Activator.CreateInstance(Cn.GetType().Assembly.GetType("System.Data.OleDb.OleDbCommand"), Texto, Cn)
        For Each V In Valores
            ' OLE DB parameters are positional: the "?" name is ignored and only the order of the
            ' values counts.
            Cmd.Parameters.AddWithValue("?", V)
        Next
        Cn.Open()
        Cmd.ExecuteNonQuery()
        Cn.Close()
    End Sub

    ''' <summary>The rows a report viewer was handed.</summary>
    Private Shared Function Filas(Visor As Microsoft.Reporting.WinForms.ReportViewer) As DataRow()
        ' Takes the table of the viewer's first data source.
        Return CType(Visor.LocalReport.DataSources(0).Value, DataTable).Rows.Cast(Of DataRow)().ToArray()
    End Function

    Private Shared Function Columna(Tabla As DataRow(), Nombre As String) As String()
        Return Tabla.Select(Function(r) CStr(r(Nombre))).ToArray()
    End Function

    <Fact>
    Public Sub SaldosDeClientes_YReporteDeImpuestos()
        ' Invoice 7 owes 116, 8 owes 50 and 9 nothing; only 7 gets a tax summary row.
        Dim Id7 As Integer = Factura("7", #2025-03-10#, 116D, 116D)
        Factura("8", #2025-03-20#, 58D, 50D)
        Factura("9", #2025-04-02#, 58D, 0D)
        Call New D_Fact_ResumenImpuestos().Insertar(New Entidades.Fact_ResumenImpuestos With {.Id_Factura = Id7, .Impuesto = "IVA", .Tras_Ret = "TRAS", .Tasa = 0.16D, .Base = 100D, .Total_Impuestos = 16D})

        Dim N As New N_Reportes
        Dim Saldos As DataTable = N.Get_ClientesConSaldos()
        Dim Fila As DataRow = Assert.Single(Saldos.Rows.Cast(Of DataRow)())
        Assert.Equal("EMPRESA DEMO SA DE CV", Fila("Cliente"))
        Assert.Equal(2, Fila("CantFact"))
        ' 116 + 50 = 166 over two invoices; invoice 9, fully paid, is not counted.
        Assert.Equal(166D, CDec(Fila("Saldo")))

        Dim Cuenta As DataTable = N.Get_CuentaDeCliente(1)
        ' Sorted here because the order of the query's rows is not part of the check.
        Assert.Equal({"A00000007", "A00000008"}, Cuenta.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Folio"))).OrderBy(Function(s) s).ToArray())

        Assert.Equal(#2025-03-10#, N.Get_Fact_FechaMinima())
        Dim Impuestos As DataTable = New D_Reportes().Get_Reporte_Impuestos(#2025-03-01#, #2025-03-31#)
        ' Only invoice 7 falls in March and has a summary row.
        Fila = Assert.Single(Impuestos.Rows.Cast(Of DataRow)())
        Assert.Equal("A00000007", Fila("Folio"))
        Assert.Equal(#2025-03-10#, Fila("Fecha"))
        Assert.Equal(16D, Fila("Total_Impuestos"))
    End Sub

    <Fact>
    Public Sub CobrosRealizados_DelPeriodo()
        Documentos()
        Dim Visor As New frmVerRptCobrosRealizados With {.FechaDesde = #2025-03-01#, .FechaHasta = #2025-03-31#}
        Visor.CargarDatos()
        Dim Cobros = Filas(Visor.ReportViewer1)
        Assert.Equal({"P1", "P2"}, Columna(Cobros, "Folio"))
        ' P1 580 + P2 500 = 1080; P3 is in April and left out.
        Assert.Equal(1080D, Cobros.Sum(Function(r) CDec(r("Total"))))
    End Sub

    <Fact>
    Public Sub ResumenDeVentas_DelPeriodo()
        Documentos()
        Dim Visor As New frmVerRptVentas With {.FechaDesde = #2025-03-01#, .FechaHasta = #2025-03-31#}
        Visor.CargarDatos()
        Dim Ventas = Filas(Visor.ReportViewer1)
        ' The cancelled A3 is included; A5, in April, is not.
        Assert.Equal({"A00000001", "A00000002", "A00000003", "A00000004"}, Columna(Ventas, "Folio"))
        Assert.Equal({"FAC."}, Columna(Ventas, "Comprobante").Distinct())
        Assert.Equal({"ACTIVO", "ACTIVO", "CANCELADO", "ACTIVO"}, Columna(Ventas, "Status"))
        Assert.Equal("JUAN PEREZ DEMO", Ventas(3)("Cliente"))
        ' 1000 + 200 + 300 + 500 = 2000 subtotal, 160 + 32 + 48 + 80 = 320 IVA, 2320 in all.
        Assert.Equal(2000D, Ventas.Sum(Function(r) CDec(r("SubTotal"))))
        Assert.Equal(320D, Ventas.Sum(Function(r) CDec(r("IVA"))))
        Assert.Equal(2320D, Ventas.Sum(Function(r) CDec(r("Total"))))
    End Sub

    <Fact>
    Public Sub ComprobantesEmitidos_DelPeriodo()
        Documentos()
        ' The upper bound carries a time of day up to the last second, so documents dated on the
        ' last day at any time fall inside it.
        Dim Visor As New frmVerRptComprobantesEmitidos With {.FechaDesde = #2025-03-01#, .FechaHasta = #2025-03-31 23:59:59#}
        Visor.CargarDatos()
        Dim Emitidos = Filas(Visor.ReportViewer1)
        ' Rows come in date order across kinds: the four invoices on their consecutive days, then
        ' P1, NC1 and P2 on theirs. Folios appear here without padding.
        Assert.Equal({"FACT.|A1|1160", "FACT.|A2|232", "FACT.|A3|348", "FACT.|A4|580", "R.E.P.|P1|580", "N.C.|NC1|116", "R.E.P.|P2|500"},
                     Emitidos.Select(Function(r) r("Comprobante") & "|" & r("Folio") & "|" & CDec(r("Total"))).ToArray())
        ' The third row is A3, the cancelled invoice.
        Assert.Equal("CANCELADO", Emitidos(2)("Status"))
    End Sub

End Class
