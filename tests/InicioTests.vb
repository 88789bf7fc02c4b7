Imports System.Diagnostics
Imports System.Threading

''' <summary>
''' The start of the program (Sub Main in mod_General): settings file, database, demo mode, the
''' choice of database and the log-in rule.
''' </summary>
Public Class InicioTests

    <Fact>
    Public Sub Arranque_CreaElIni_AbreLaBase_YEscribeElModoDemo()
        ' The whole build output is copied to a new folder with no INI file, so the program starts
        ' as on a first run and creates its files there.
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "inicio_" & Guid.NewGuid().ToString("N"))
        Dim Origen As String = AppDomain.CurrentDomain.BaseDirectory
        Directory.CreateDirectory(Carpeta)
        For Each Archivo As String In Directory.GetFiles(Origen)
            File.Copy(Archivo, Path.Combine(Carpeta, Path.GetFileName(Archivo)))
        Next
        Dim Inicio As New ProcessStartInfo("mono", "Presentacion.exe") With {.WorkingDirectory = Carpeta, .UseShellExecute = False}
        ' MONO_IOMAP=all lets Mono resolve the program's backslash paths inside the copied folder.
        Inicio.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim Programa As Process = Process.Start(Inicio)
        Try
            ' The connection points at the database that the program creates in that folder,
            ' written with a backslash as the program writes it.
            Datos.Conexion.CadenaDeConexion = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & Carpeta & "\RentarexCBB_CFDI4.mdb"""
            Dim Emi As Entidades.Emisor = Nothing
            ' The loop polls every half second, up to 30 seconds, until the INI exists and the
            ' demo issuer's password has been written; if that never happens, Emi may be Nothing
            ' and the assertions fail.
            For i = 1 To 60
                Thread.Sleep(500)
                If File.Exists(Path.Combine(Carpeta, "RentarexCBB4.ini")) Then
                    Emi = New Datos.D_Emisor().Cargar()
                    If Emi.Clave_Privada = "12345678a" Then Exit For
                End If
            Next
            Assert.Equal(Carpeta & "\RentarexCBB_CFDI4.mdb", File.ReadAllText(Path.Combine(Carpeta, "RentarexCBB4.ini")).Trim())
            Assert.Equal(Carpeta & "\CSD_Escuela_Kemper_Urgate_EKU9003173C9.cer", Emi.Archivo_CER)
            Assert.Equal("DEMO", New Datos.D_Config().Cargar().Modo)
            ' The program must still be running, which shows that start-up did not end with an
            ' error.
            Assert.False(Programa.HasExited)
        Finally
            If Not Programa.HasExited Then Programa.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub ConVariasBases_SeUsaLaQueElUsuarioElige()
        Dim Primera As String = BaseDeDatos.Nueva()
        Dim Segunda As String = Path.ChangeExtension(Primera, ".2.mdb")
        File.Copy(Primera, Segunda)
        gArchivoIni = Path.GetTempFileName()
        ' The INI lists two databases, one per line, which makes the program show the database
        ' chooser.
        File.WriteAllText(gArchivoIni, Primera & vbCrLf & Segunda & vbCrLf)
        Dim Cadena As String = Nothing
        Dim Hilo As New Thread(
            Sub()
                ' The Idle handler is attached on the worker thread before the chooser's message
                ' loop runs; it picks the second entry once both entries are listed.
                AddHandler Application.Idle,
                    Sub()
                        Dim f As frmElegirBD = Presentacion.My.MyProject.Forms.frmElegirBD
                        If f.Visible AndAlso f.ListView1.Items.Count = 2 Then
                            f.ListView1.Items(1).Selected = True
                            f.btIniciarSesion.PerformClick()
                        End If
                    End Sub
                Cadena = New Archivo_Rentarex_Ini().StringDeConexion
            End Sub)
        ' WinForms windows need a single-threaded apartment, so the chooser runs on its own STA
        ' thread.
        Hilo.SetApartmentState(ApartmentState.STA)
        Hilo.Start()
        Assert.True(Hilo.Join(30000))
        Assert.Equal("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & Path.GetDirectoryName(Segunda) & "\" & Path.GetFileName(Segunda) & """", Cadena)
        File.Delete(Segunda)
    End Sub

    <Fact>
    Public Sub SePideUsuarioSoloCuandoHayUsuariosReales()
        BaseDeDatos.Nueva()
        Dim D As New Datos.D_Usuarios
        ' A new database holds no real users, so no log-in is asked for.
        Assert.False(mod_General.PedirPassword())
        D.Insertar(New Entidades.Usuarios With {.NombreCompleto = "Ana", .Usuario = "ana", .Clave = "x1"})
        Dim Admin As Entidades.Usuarios = D.ValidarUsuario("admin", "admin")
        ' Deleting and reinserting admin places it after Ana, so the check must not stop at the
        ' default account.
        D.Eliminar(Admin.Id)
        D.Insertar(Admin)
        ' admin/admin read last must not hide Ana.
        Assert.True(mod_General.PedirPassword())
    End Sub

End Class
