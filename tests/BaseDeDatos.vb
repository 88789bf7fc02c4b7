' The data layer keeps one shared connection (Datos.Conexion), so tests that use the database
' must not run at the same time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives each test a fresh copy of the template database that the build puts beside the test
''' assembly, and points the data layer at it with the connection string the program builds.
''' </summary>
Public Module BaseDeDatos

    Private _Anterior As String

    Public Function Nueva() As String
        If _Anterior IsNot Nothing Then File.Delete(_Anterior)
        Dim Archivo As String = Path.Combine(Path.GetTempPath(), "prueba_" & Guid.NewGuid().ToString("N") & ".mdb")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RentarexCBB_CFDI4_Template.mdb"), Archivo)
        Datos.Conexion.CadenaDeConexion = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & Path.GetDirectoryName(Archivo) & "\" & Path.GetFileName(Archivo) & """"
        _Anterior = Archivo
        Return Archivo
    End Function

    ''' <summary>The emitter signs with the demo CSD beside the tests and writes its stamped files to Carpeta.</summary>
    Public Sub EmisorDemo(Carpeta As String)
        Dim N As New Negocio.N_Emisor, E As Entidades.Emisor = N.Cargar()
        E.Archivo_CER = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CSD_Escuela_Kemper_Urgate_EKU9003173C9.cer")
        E.Archivo_KEY = Path.ChangeExtension(E.Archivo_CER, ".key")
        E.Clave_Privada = "12345678a"
        E.Path_Comprobantes_Timbrados = Carpeta
        N.Grabar(E)
    End Sub

End Module
