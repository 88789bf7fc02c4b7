Imports Datos
Imports Entidades

''' <summary>
''' Each catalogue through its D_ class on a database made from the schema: list, insert, search,
''' load, update and delete, plus the catalogue's own look-ups on the seed rows.
''' </summary>
Public Class CatalogosTests

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so every test starts on its own copy of the
    ''' template database, and Nueva deletes the previous test's copy; inserts left behind by one
    ''' test never change the counts another test sees.
    ''' </summary>
    Public Sub New()
        BaseDeDatos.Nueva()
    End Sub

    ''' <summary>
    ''' Nuevo is inserted and found alone by Busqueda; Cambiado then replaces it. Campo is the
    ''' property compared after each load.
    ''' </summary>
    Private Shared Sub Recorrer(D As Object, Nuevo As Object, Busqueda As String, Cambiado As Object, Campo As String)
        ' D is typed Object, so Listar and every other member used below is bound late at run
        ' time; a D_ class lacking one fails with MissingMemberException when the test runs, not
        ' when it compiles.
        Dim Listar As Func(Of DataTable) = Function() D.Listar()
        ' For D_Conceptos the count comes from ListarConceptos. The lambda is swapped before the
        ' first count, so all three counts go through the same method.
        If TypeOf D Is D_Conceptos Then Listar = Function() D.ListarConceptos()
        Dim Antes As Integer = Listar().Rows.Count
        ' Each catalogue must already hold seed rows from the template, so an empty table fails
        ' here before anything is inserted.
        Assert.True(Antes > 0)
        Assert.True(D.Insertar(Nuevo))
        ' Busqueda must match exactly one row, the new one, because Assert.Single fails on zero or
        ' several. That is why each test searches for a text such as "prueba" or "99999" that no
        ' seed row may also match.
        Dim Fila As DataRow = Assert.Single(CType(D.Buscar(Busqueda), DataTable).Rows.Cast(Of DataRow)())
        ' Fila("Id") is an Object converted to Integer, so the search result must carry an Id
        ' column.
        Dim Id As Integer = Fila("Id")
        ' CallByName reads the property named by Campo from the entity as given and from the one
        ' loaded back, so a single string picks the field that the round trip checks. For example,
        ' "Banco" compares "BANCO PRUEBA" with what Cargar returns.
        Assert.Equal(CallByName(Nuevo, Campo, CallType.Get), CallByName(D.Cargar(Id), Campo, CallType.Get))
        Assert.Equal(Antes + 1, Listar().Rows.Count)
        ' Cambiado is built without an Id and takes the inserted row's Id, so the update and the
        ' check after it aim at that row.
        Cambiado.Id = Id
        Assert.True(D.Actualizar(Cambiado))
        Assert.Equal(CallByName(Cambiado, Campo, CallType.Get), CallByName(D.Cargar(Id), Campo, CallType.Get))
        ' After the delete the count must equal the one taken before the insert, which leaves the
        ' seed rows as they were.
        Assert.True(D.Eliminar(Id))
        Assert.Equal(Antes, Listar().Rows.Count)
    End Sub

    <Fact>
    Public Sub Bancos()
        ' The search text "prueba" is lower case while the name is "BANCO PRUEBA", so Buscar is
        ' expected to match regardless of case. The code also changes, from 999 to 998.
        Recorrer(New D_Bancos, New Bancos With {.Codigo = "999", .Banco = "BANCO PRUEBA"}, "prueba",
                 New Bancos With {.Codigo = "998", .Banco = "BANCO CAMBIADO"}, "Banco")
        Assert.True(New D_Bancos().ExisteCodigo("072"))
    End Sub

    <Fact>
    Public Sub CodigosPostales()
        ' Campo is "CP", so here the field compared is the key itself, changed from 99999 to
        ' 99998.
        Recorrer(New D_CP, New CP With {.CP = "99999", .Estado = "ZAC"}, "99999", New CP With {.CP = "99998", .Estado = "ZAC"}, "CP")
        Assert.True(New D_CP().ExisteCodigo("26015"))
    End Sub

    <Fact>
    Public Sub ClavesDeProductosYServicios()
        Recorrer(New D_Claves_Productos_Servicios, New Claves_Productos_Servicios With {.Clave = "99999999", .Descripcion = "Clave de prueba"}, "99999999",
                 New Claves_Productos_Servicios With {.Clave = "99999998", .Descripcion = "Clave cambiada"}, "Descripcion")
    End Sub

    <Fact>
    Public Sub ClavesDeUnidades()
        Recorrer(New D_Claves_Unidades_Medidas, New Claves_Unidades_Medidas With {.Clave = "ZZZ", .Nombre = "Prueba", .Descripcion = "Unidad de prueba"}, "ZZZ",
                 New Claves_Unidades_Medidas With {.Clave = "ZZY", .Nombre = "Cambiada", .Descripcion = "Unidad cambiada"}, "Nombre")
    End Sub

    <Fact>
    Public Sub FormasDePago()
        Dim D As New D_FormasDePago
        ' The template is expected to hold a form of payment flagged for PPD with code 99, and one
        ' with code 03 that is marked as banked.
        Assert.Equal("99", D.Cargar(D.Id_FormaPago_Para_PPD()).Codigo)
        Assert.True(D.CargarPorCodigo("03").Bancarizado)
        Recorrer(D, New FormasDePago With {.Codigo = "98", .FormaDePago = "Forma de prueba", .Bancarizado = True}, "de prueba",
                 New FormasDePago With {.Codigo = "98", .FormaDePago = "Forma cambiada", .Para_PPD = True}, "FormaDePago")
    End Sub

    <Fact>
    Public Sub Meses()
        Recorrer(New D_Meses, New Meses With {.Codigo = "19", .Descripcion = "Mes de prueba"}, "de prueba",
                 New Meses With {.Codigo = "19", .Descripcion = "Mes cambiado"}, "Descripcion")
    End Sub

    <Fact>
    Public Sub MetodosDePago()
        Dim D As New D_MetodosDePagos
        Assert.True(D.CargarPorCodigo("PPD").Genera_CxC)
        Assert.False(D.CargarPorCodigo("PUE").Genera_CxC)
        ' Nuevo leaves Genera_CxC at False and Cambiado sets it True, so the update must change a
        ' Boolean column.
        Recorrer(D, New MetodosDePagos With {.Codigo = "PRU", .Metodo = "Metodo de prueba"}, "PRU",
                 New MetodosDePagos With {.Codigo = "PRV", .Metodo = "Metodo cambiado", .Genera_CxC = True}, "Genera_CxC")
    End Sub

    <Fact>
    Public Sub Monedas()
        Dim D As New D_Monedas
        Dim MXN As Moneda = D.CargarxCodigo("MXN")
        ' MXN is expected to be the seed default currency, with 2 decimals.
        Assert.Equal(MXN.Id, D.Get_Id_Moneda_Default())
        Assert.Equal(2, D.get_CantDecimales(MXN.Id))
        Recorrer(D, New Moneda With {.Codigo = "JPY", .Moneda = "Yen", .Decimales = 0, .Cotizacion = 0.12D}, "Yen",
                 New Moneda With {.Codigo = "JPY", .Moneda = "Yen japones", .Decimales = 0, .Cotizacion = 0.13D}, "Cotizacion")
        ' The JPY rows had PorDefecto False, so the default must still be MXN after Recorrer.
        Assert.Equal(MXN.Id, D.Get_Id_Moneda_Default())
        ' A new default currency takes the flag from the old one.
        D.Insertar(New Moneda With {.Codigo = "GBP", .Moneda = "Libra", .Decimales = 2, .PorDefecto = True, .Cotizacion = 22D})
        Assert.Equal(D.CargarxCodigo("GBP").Id, D.Get_Id_Moneda_Default())
        ' MXN loaded again must have lost its flag, rather than both currencies carrying it.
        Assert.False(D.Cargar(MXN.Id).PorDefecto)
    End Sub

    <Fact>
    Public Sub ObjetoImpuesto()
        Recorrer(New D_ObjetoImp, New ObjetoImp With {.Codigo = "09", .Descripcion = "Objeto de prueba"}, "de prueba",
                 New ObjetoImp With {.Codigo = "09", .Descripcion = "Objeto cambiado"}, "Descripcion")
    End Sub

    <Fact>
    Public Sub Paises()
        Recorrer(New D_Paises, New Paises With {.Pais = "JPN", .Descripcion = "Japon", .Agrupaciones = ""}, "JPN",
                 New Paises With {.Pais = "JPN", .Descripcion = "Japon (el)", .Agrupaciones = "APEC"}, "Agrupaciones")
    End Sub

    <Fact>
    Public Sub Periodicidad()
        ' Campo "Periodicidad" is the code itself, changed from 09 to 08.
        Recorrer(New D_Periodicidad, New Periodicidad With {.Periodicidad = "09", .Descripcion = "Periodo de prueba"}, "de prueba",
                 New Periodicidad With {.Periodicidad = "08", .Descripcion = "Periodo cambiado"}, "Periodicidad")
    End Sub

    <Fact>
    Public Sub RegimenFiscal()
        Recorrer(New D_Regimen_Fiscal, New Regimen_Fiscal With {.Codigo = "699", .Regimen = "Regimen de prueba"}, "699",
                 New Regimen_Fiscal With {.Codigo = "698", .Regimen = "Regimen cambiado"}, "Codigo")
    End Sub

    <Fact>
    Public Sub TipoDeRelacion()
        Dim D As New D_Tipo_Relacion
        ' The seed description must match exactly, accented letter included.
        Assert.Equal("Sustitución de los CFDI previos", D.CargarPorCodigo("04").Relacion)
        Recorrer(D, New Tipo_Relacion With {.Codigo = "09", .Relacion = "Relacion de prueba"}, "de prueba",
                 New Tipo_Relacion With {.Codigo = "09", .Relacion = "Relacion cambiada"}, "Relacion")
    End Sub

    <Fact>
    Public Sub UnidadesDeMedida()
        Recorrer(New D_Unidades_Medidas, New UnidadesDeMedida With {.Unidad = "PRU", .Medida = "Medida de prueba"}, "de prueba",
                 New UnidadesDeMedida With {.Unidad = "PRV", .Medida = "Medida cambiada"}, "Medida")
    End Sub

    <Fact>
    Public Sub UsoCFDI()
        Dim D As New D_Uso_CFDI
        Assert.True(D.CargarPorCodigo("G03").P_Moral)
        Assert.False(D.CargarPorCodigo("D01").P_Moral)
        ' Regimen_Receptor holds several regimes as one text, "601, 603", and that text is what
        ' the round trip compares.
        Recorrer(D, New Uso_CFDI With {.Codigo = "Z01", .Uso = "Uso de prueba", .P_Fisica = True, .Regimen_Receptor = "601"}, "Z01",
                 New Uso_CFDI With {.Codigo = "Z01", .Uso = "Uso cambiado", .P_Moral = True, .Regimen_Receptor = "601, 603"}, "Regimen_Receptor")
    End Sub

    <Fact>
    Public Sub Usuarios()
        Dim D As New D_Usuarios
        ' With only the seed users, no password is asked for, and admin/admin is expected to log
        ' in.
        Assert.False(D.PedirPassword())
        Assert.Equal("admin", D.ValidarUsuario("admin", "admin").Usuario)
        Recorrer(D, New Usuarios With {.NombreCompleto = "Usuario de prueba", .Usuario = "prueba", .Clave = "secreta"}, "prueba",
                 New Usuarios With {.NombreCompleto = "Usuario cambiado", .Usuario = "prueba", .Clave = "otra"}, "Clave")
        ' This user is not deleted, and once it is added PedirPassword is expected to turn True.
        D.Insertar(New Usuarios With {.NombreCompleto = "Ana", .Usuario = "ana", .Clave = "x1"})
        Assert.True(D.PedirPassword())
        ' A wrong password gives a Usuarios with Id 0 rather than Nothing; reading .Id on Nothing
        ' would throw instead.
        Assert.Equal(0, D.ValidarUsuario("ana", "mala").Id)
    End Sub

    <Fact>
    Public Sub Clientes()
        Dim Nuevo As New Clientes With {.Codigo = "C900", .Nombre = "CLIENTE DE PRUEBA", .RFC = "PRU010101AA1", .NumRegIdTrib = "", .ResidenciaFiscal = "",
            .DomicilioFiscalReceptor = "CALLE 1", .CP_DomicilioFiscalReceptor = "64000", .Pais = "MEX", .Telefono = "", .Celular = "", .Email = "a@b.mx",
            .Notas = "", .Contacto = "", .Id_Uso_CFDI = 3, .Id_RegimenFiscal = 1}
        Dim Cambiado As New Clientes With {.Codigo = "C900", .Nombre = "CLIENTE CAMBIADO", .RFC = "PRU010101AA1", .NumRegIdTrib = "", .ResidenciaFiscal = "",
            .DomicilioFiscalReceptor = "CALLE 2", .CP_DomicilioFiscalReceptor = "44100", .Pais = "MEX", .Telefono = "", .Celular = "", .Email = "a@b.mx",
            .Notas = "", .Contacto = "", .Id_Uso_CFDI = 3, .Id_RegimenFiscal = 1}
        ' Clients are found by RFC, and the field compared is the postal code, changed from 64000
        ' to 44100.
        Recorrer(New D_Clientes, Nuevo, "PRU010101AA1", Cambiado, "CP_DomicilioFiscalReceptor")
        ' Recorrer has deleted its client by now, so the 3 is the reduced list's count on the
        ' template's own clients.
        Assert.Equal(3, New D_Clientes().ListadoReducido().Rows.Count)
    End Sub

    <Fact>
    Public Sub Conceptos()
        Dim D As New D_Conceptos
        ' The prices are consistent with the 16% rate, since 10 × 1.16 = 11.6 and 20 × 1.16 =
        ' 23.2. Campo checks that the changed sale price of 23.2 is what Cargar returns.
        Recorrer(D, New Conceptos With {.Codigo = "PRU01", .NoIdentificacion = "", .ClaveProdServ = "01010101", .ClaveUnidad = "H87", .Unidad = "Pieza",
                     .Concepto = "Concepto de prueba", .CuentaPredial = "", .ObjetoImp = "02", .PrecioSinImpuestos = 10D, .Traslada_IVA = True,
                     .TasaOCUota_TrasladoIVA = 0.16D, .PrecioUnitarioDeVenta = 11.6D}, "PRU01",
                 New Conceptos With {.Codigo = "PRU01", .NoIdentificacion = "", .ClaveProdServ = "01010101", .ClaveUnidad = "H87", .Unidad = "Pieza",
                     .Concepto = "Concepto cambiado", .CuentaPredial = "", .ObjetoImp = "02", .PrecioSinImpuestos = 20D, .Traslada_IVA = True,
                     .TasaOCUota_TrasladoIVA = 0.16D, .PrecioUnitarioDeVenta = 23.2D}, "PrecioUnitarioDeVenta")
        ' Listar is called here with two arguments, and its first row is expected to be the seed
        ' concept SERV01, which carries IVA.
        Assert.Equal("SERV01", D.Listar(1, 10).Rows(0)("Codigo"))
        Assert.True(D.CargarPorCodigo("SERV01").Traslada_IVA)
    End Sub

End Class
