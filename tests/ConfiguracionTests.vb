Imports Negocio

''' <summary>
''' The single-row settings tables, loaded and saved through the N_ classes as the set-up screens
''' do, on a database made from the schema.
''' </summary>
Public Class ConfiguracionTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts from a new database made from
    ''' the schema; the defaults asserted below (DEMO mode, series A, folio 1, 16% IVA) do not
    ''' depend on which tests ran before.
    ''' </summary>
    Public Sub New()
        BaseDeDatos.Nueva()
    End Sub

    <Fact>
    Public Sub Config_EmpiezaEnModoDemo_YSeGuarda()
        Dim N As New N_Config
        Dim C As Entidades.Config = N.Cargar()
        Assert.Equal("DEMO", C.Modo)
        Assert.False(C.Habilitar_Resumen_Impuestos_Conceptos)
        C.ComprobantesPorListar = "ACTIVOS"
        C.Habilitar_Resumen_Impuestos_Conceptos = True
        ' Actualizar returns True when the row is written; reloading then shows that the two
        ' changed fields persisted and that Modo, which the test never set, still reads DEMO.
        Assert.True(N.Actualizar(C))
        C = N.Cargar()
        Assert.Equal("DEMO", C.Modo)
        Assert.Equal("ACTIVOS", C.ComprobantesPorListar)
        Assert.True(C.Habilitar_Resumen_Impuestos_Conceptos)
    End Sub

    <Fact>
    Public Sub Emisor_SeCargaYSeGraba()
        Dim N As New N_Emisor
        Dim E As Entidades.Emisor = N.Cargar()
        Assert.Equal("EKU9003173C9", E.RFC)
        Assert.Equal("601", N.GetCodigo_RegimenFiscal())
        Assert.Equal("04", New N_Periodicidad().Cargar(E.Id_Periodicidad).Periodicidad)
        E.Nombre_Comercial = "MI NEGOCIO"
        E.Email = "ventas@ejemplo.mx"
        ' The regime's Id is found by its code in the DataTable that Listar returns, so the test
        ' does not depend on how the schema numbers the rows; indexing (0) throws if no row has
        ' code 626.
        E.Id_RegimenFiscal = New N_RegimenFiscal().Listar().Select("Codigo = '626'")(0)("Id")
        Assert.True(N.Grabar(E))
        E = N.Cargar()
        Assert.Equal("MI NEGOCIO", E.Nombre_Comercial)
        Assert.Equal("ventas@ejemplo.mx", E.Email)
        Assert.Equal("626", N.GetCodigo_RegimenFiscal())
    End Sub

    <Fact>
    Public Sub FoliosYTasas_SeCarganYSeGraban()
        Dim F As New N_Folios
        Assert.Equal("A", F.Get_Serie_Facturas())
        ' SiguienteFactura is the stored last folio plus one: the new database gives 1,
        ' ActualizarFolioFactura raises the stored folio, and the next call gives 2. Likewise, a
        ' stored UltimoFolioComplementoPago of 41 gives 42 below.
        Assert.Equal(1, F.SiguienteFactura())
        F.ActualizarFolioFactura()
        Assert.Equal(2, F.SiguienteFactura())
        Dim Folios As Entidades.Folios = F.Cargar()
        Folios.SerieFactura = "F"
        Folios.UltimoFolioComplementoPago = 41
        Assert.True(F.Grabar(Folios))
        Assert.Equal("F", F.Get_Serie_Facturas())
        Assert.Equal(42, F.SiguienteComplementoDePago())

        Dim T As New N_TasasOCUotas_Default
        Dim Tasas As Entidades.TasasOCUotas_Default = T.Cargar()
        Assert.Equal(0.16D, Tasas.Traslado_IVA)
        Tasas.Retension_ISR = 0.0125D
        Assert.True(T.Grabar(Tasas))
        Assert.Equal(0.0125D, T.Cargar().Retension_ISR)
    End Sub

End Class
