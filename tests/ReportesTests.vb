Imports Datos
Imports Negocio

''' <summary>
''' Report queries written in Jet's SQL (&amp;, + and Format joining text, DISTINCTROW) over invoices
''' saved through the data layer.
''' </summary>
Public Class ReportesTests

    Public Sub New()
        BaseDeDatos.Nueva()
    End Sub

    Private Shared Function Factura(Folio As String, Fecha As Date, Total As Decimal, Saldo As Decimal) As Integer
        Return New D_Facturas().Insertar(New Entidades.Factura With {.Id_Cliente = 1, .Fecha = Fecha, .Comprobante = "FACTURA", .Status = "ACTIVO",
            .Serie = "A", .Folio = Folio, .SubTotalFinal = Total / 1.16D, .IVA_Trasladado = Total - Total / 1.16D, .Total = Total, .Saldo = Saldo,
            .FormaPago = "99", .MetodoPago = "PPD", .Uso_Del_CFDI = "G03", .Moneda = "MXN", .Cotizacion = 1})
    End Function

    <Fact>
    Public Sub SaldosDeClientes_YReporteDeImpuestos()
        Dim Id7 As Integer = Factura("7", #2025-03-10#, 116D, 116D)
        Factura("8", #2025-03-20#, 58D, 50D)
        Factura("9", #2025-04-02#, 58D, 0D)
        Call New D_Fact_ResumenImpuestos().Insertar(New Entidades.Fact_ResumenImpuestos With {.Id_Factura = Id7, .Impuesto = "IVA", .Tras_Ret = "TRAS", .Tasa = 0.16D, .Base = 100D, .Total_Impuestos = 16D})

        Dim N As New N_Reportes
        Dim Saldos As DataTable = N.Get_ClientesConSaldos()
        Dim Fila As DataRow = Assert.Single(Saldos.Rows.Cast(Of DataRow)())
        Assert.Equal("EMPRESA DEMO SA DE CV", Fila("Cliente"))
        Assert.Equal(2, Fila("CantFact"))
        Assert.Equal(166D, CDec(Fila("Saldo")))

        Dim Cuenta As DataTable = N.Get_CuentaDeCliente(1)
        Assert.Equal({"A00000007", "A00000008"}, Cuenta.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Folio"))).OrderBy(Function(s) s).ToArray())

        Assert.Equal(#2025-03-10#, N.Get_Fact_FechaMinima())
        Dim Impuestos As DataTable = New D_Reportes().Get_Reporte_Impuestos(#2025-03-01#, #2025-03-31#)
        Fila = Assert.Single(Impuestos.Rows.Cast(Of DataRow)())
        Assert.Equal("A00000007", Fila("Folio"))
        Assert.Equal(#2025-03-10#, Fila("Fecha"))
        Assert.Equal(16D, Fila("Total_Impuestos"))
        Assert.Equal(2, New D_Reportes().Get_Reporte_TodosLosComprobantes(#2025-03-01#, #2025-03-31#).Rows.Count)
    End Sub

End Class
