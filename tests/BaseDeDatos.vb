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

End Module
