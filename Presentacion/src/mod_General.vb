' Startup code and shared helpers for a Windows Forms invoicing program. Main stops if another
' copy is running, builds the window title from the executable's file version, creates the local
' data folders, and hands the INI connection string to the data layer. It then loads the
' configuration row into gConfig and picks demo or licensed mode before it runs the main form.
' gConfig must be loaded before EsLicenciaValida or VerificarCSD_Emisor read gConfig.Modo. The
' other functions are standalone helpers: an RFC format check, amount-in-words text, certificate
' serial extraction, a tax summary per concept, and saving a cancellation acknowledgement.
Imports System
Imports System.Configuration
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Module mod_General

    Public gNombrePrograma As String

    ''' <summary>
    ''' Starts at -1, and gStr_seleccionado starts as an empty string. Nothing in this module writes
    ''' either one, so they are slots shared with other code.
    ''' </summary>
    Public gId_Seleccionado As Integer = -1
    Public gStr_seleccionado As String = ""
    ''' <summary>
    ''' Created at startup so that code reading gConfig before LeerConfig_de_BD finds an object
    ''' instead of Nothing. LeerConfig_de_BD later replaces the whole object.
    ''' </summary>
    Public gConfig As Entidades.Config = New Entidades.Config()

    Public gStringConexion As String = ""
    ''' <summary>
    ''' Built from the executable's folder when the module initializes. Obtener_ListaDeBasesDeDatos
    ''' reads this file line by line.
    ''' </summary>
    Public gArchivoIni As String = Application.StartupPath & "\RentarexCBB4.ini"


    ''' <summary>
    ''' Demo certificate and key paths, next to the executable. EjecutarEnModoDemo points the issuer
    ''' at them. VerificarCSD_Emisor compares the issuer's paths with them to see whether a licensed
    ''' install still uses the demo files.
    ''' </summary>
    Public ArchivoCER_Demo As String = Application.StartupPath & "\CSD_Escuela_Kemper_Urgate_EKU9003173C9.cer"
    Public ArchivoKEY_Demo As String = Application.StartupPath & "\CSD_Escuela_Kemper_Urgate_EKU9003173C9.key"

    ''' <summary>
    ''' Both files must exist for True. If either one is missing, the result is False.
    ''' </summary>
    Private Function ExistenCertificadosDEMO() As Boolean
        Dim res As Boolean = True
        If (IO.File.Exists(ArchivoCER_Demo) = False) Then res = False
        If (IO.File.Exists(ArchivoKEY_Demo) = False) Then res = False
        Return res
    End Function

    ''' <summary>
    ''' Swaps the loaded configuration into gConfig. Main calls this only after
    ''' Datos.Conexion.CadenaDeConexion is set, because the Negocio layer needs the connection.
    ''' </summary>
    Public Sub LeerConfig_de_BD()  'Lee la configuracion de la BD
        Dim Neg As New Negocio.N_Config()
        gConfig = Neg.Cargar()
    End Sub

    ''' <summary>
    ''' Loads the stored issuer and overwrites its certificate, key, password and identity fields
    ''' with fixed demo values. It marks the stored config as DEMO and saves the issuer. gConfig is
    ''' not touched, so gConfig.Modo keeps the value Main read earlier.
    ''' </summary>
    Private Sub EjecutarEnModoDemo()
        Dim Neg_Emi As New Negocio.N_Emisor()
        Dim Emi As Entidades.Emisor = Neg_Emi.Cargar()

        Emi.Archivo_CER = ArchivoCER_Demo
        Emi.Archivo_KEY = ArchivoKEY_Demo
        Emi.Clave_Privada = "12345678a"
        Emi.Nombre = "ESCUELA KEMPER URGATE SA DE CV"
        Emi.RFC = "EKU9003173C9"
        Emi.Id_RegimenFiscal = 1
        Emi.CP = "26015"
        Emi.DomicilioFiscal = "AV. EJEMPLO Nº EXT. 100 - COLONIA CENTRO - CIUDAD EJEMPLO - ESTADO EJEMPLO."
        Emi.Pais = "MÉXICO"
        Emi.Telefonos = "(555) 000 000"

        ' The logo and output folder keep any value the user already set, and only blank ones get
        ' defaults. The logo test trims spaces but the folder test does not, so a folder made only
        ' of spaces is kept.
        If (Emi.Logo.Trim() = "") Then
            Emi.Logo = Application.StartupPath & "\LogoRentarexCBB.JPG"
        End If

        If (Emi.Path_Comprobantes_Timbrados = "") Then
            Emi.Path_Comprobantes_Timbrados = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End If

        ' The config row is loaded again here instead of taking gConfig, so Modo is the only field
        ' changed from what the database currently holds. Any earlier license string in Modo is
        ' overwritten with DEMO.
        Dim ConfigNeg As New Negocio.N_Config()
        Dim cfg As Entidades.Config = ConfigNeg.Cargar()
        cfg.Modo = "DEMO"
        ConfigNeg.Actualizar(cfg)

        ' The issuer is saved after the config update. If Grabar throws, the stored config already
        ' says DEMO.
        Neg_Emi.Grabar(Emi)
    End Sub

    ''' <summary>
    ''' Outside demo mode, gConfig.Modo holds an encrypted string instead of the word DEMO. The
    ''' license counts as valid only when that string, once decrypted with the fixed key, equals the
    ''' stored issuer's RFC.
    ''' </summary>
    Private Function EsLicenciaValida() As Boolean
        Dim LicEnBaseDatos As String = gConfig.Modo

        'Ver si la licencia que se registró en la BD es válida
        Dim enc As New clsAes256Base64Encrypter()
        Dim clavepara_desencriptar As String = "#~4\"

        Dim RFC_Desencriptado As String = enc.Desencriptar(LicEnBaseDatos, clavepara_desencriptar)

        Dim NeEmisor As New Negocio.N_Emisor()
        Dim Emi As Entidades.Emisor = NeEmisor.Cargar()

        If (Emi.RFC = RFC_Desencriptado) Then  'Si los RFC son iguales, es licencia
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only shows warnings and never stops startup. It reports a missing CER or KEY file, reminds a
    ''' licensed install that still uses the demo files, and then checks whether the certificate is
    ''' close to expiry.
    ''' </summary>
    Private Sub VerificarCSD_Emisor()
        Dim Neg_Emi As New Negocio.N_Emisor()
        Dim Emi As Entidades.Emisor = Neg_Emi.Cargar()

        If (IO.File.Exists(Emi.Archivo_CER) = False) Then
            MsgBox("El sistema no encuentra el archivo del CSD " & Emi.Archivo_CER)
        End If

        If (IO.File.Exists(Emi.Archivo_KEY) = False) Then
            MsgBox("El sistema no encuentra el archivo del CSD " & Emi.Archivo_KEY)
        End If

        ' Main calls this only when gConfig.Modo is not DEMO, so on that path this test always
        ' passes.
        If (gConfig.Modo <> "DEMO") Then
            'La msg de que no tiene configurado su propio CSD 
            If (Emi.Archivo_CER = mod_General.ArchivoCER_Demo) Then
                MsgBox("Debe configurar el archivo CER de su CSD desde la opción  Archivo/Emisor, pestaña Datos de Timbrado", MsgBoxStyle.Information, "Configurar su propio CSD.")
            End If

            If (Emi.Archivo_KEY = mod_General.ArchivoKEY_Demo) Then
                MsgBox("Debe configurar el archivo KEY de su CSD desde la opción  Archivo/Emisor, pestaña Datos de Timbrado", MsgBoxStyle.Information, "Configurar su propio CSD.")
            End If
        End If

        'Ve si está próximo a vencer el CSD
        If IO.File.Exists(Emi.Archivo_CER) Then
            ' The certificate is opened only when the file exists. A missing CER produces only the
            ' earlier message.
            Dim cert As System.Security.Cryptography.X509Certificates.X509Certificate = System.Security.Cryptography.X509Certificates.X509Certificate.CreateFromCertFile(Emi.Archivo_CER)
            Dim FecVenceCER As String = cert.GetExpirationDateString()

            ' DateDiff with "m" counts calendar-month boundaries, not elapsed days. For example,
            ' today 31 Jan with expiry 1 Feb gives 1, and a warning. Today 31 Jan with expiry 1
            ' Mar gives 2, and no warning. An expiry date already past gives a negative number,
            ' which also warns.
            Dim dias As Integer = DateDiff("m", Now, CDate(FecVenceCER))  'Nota: Por alguna razon no jala con dias

            If (dias <= 1) Then
                MsgBox("El certificado " & System.IO.Path.GetFileName(Emi.Archivo_CER) & " VENCE el día " & FecVenceCER)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Counts running processes with this process's name, and the current one is among them. Under
    ''' Mono it also counts other mono-sgen processes whose /proc command line contains this
    ''' executable's file name. The Id test keeps the current process from being counted twice.
    ''' </summary>
    Private Function YaExisteInstanciaEnEjecucion() As Boolean
        Dim numero As Integer = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length
        ' Under Mono another instance is listed as the mono runtime; its command line names this exe.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            numero += Process.GetProcessesByName("mono-sgen").Count(Function(p) p.Id <> Process.GetCurrentProcess.Id AndAlso IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains(IO.Path.GetFileName(Application.ExecutablePath)))
        End If

        ' More than one means some other copy exists besides the current process.
        If numero > 1 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Makes the folders in the local application data where stamped XML files are written out to
    ''' be viewed.
    ''' </summary>
    Private Sub SetearCarpetaDatosRentarex()
        ' CreateDirectory does nothing when the folder already exists, so this runs on every start
        ' without error. Sacar_XML_Factura_A_Temporal writes into the RentarexCBB folder made
        ' here.
        Dim Carpeta As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        IO.Directory.CreateDirectory(Carpeta & "\RentarexCBB")
        IO.Directory.CreateDirectory(Carpeta & "\ElvaLin")
    End Sub

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread for dialogs, the clipboard
    ''' and COM controls.
    ''' </summary>
    <STAThread()>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        ' End ends the process at once, before any configuration or database access.
        If YaExisteInstanciaEnEjecucion() Then
            MsgBox("Ya existe una instancia del programa en ejecución.", MsgBoxStyle.Information, "Validación de Datos.")
            End
        End If

        Dim version As String = FileVersionInfo.GetVersionInfo(Application.ExecutablePath).FileVersion
        gNombrePrograma = "Rentarex CBB - CFDI 4.0 - Ver. " & version

        SetearCarpetaDatosRentarex()

        ' The INI wrapper supplies the connection string. It must be in place before
        ' LeerConfig_de_BD, because every Negocio call below reaches the database through
        ' Datos.Conexion.
        Dim ArchivoIni As New Archivo_Rentarex_Ini()
        gStringConexion = ArchivoIni.StringDeConexion
        ' This is assigned before the first Negocio call in Main. AppSettings is read-only, so the
        ' string goes to the shared connection of the data layer.
        Datos.Conexion.CadenaDeConexion = gStringConexion

        LeerConfig_de_BD()

        ' There are four paths. In DEMO mode without the certificates, the program ends. In DEMO
        ' mode with them, the issuer is rewritten to demo data on every start. A valid license
        ' leads to the certificate warnings. An invalid license falls back to demo, which stores
        ' Modo as DEMO, so the next start takes the DEMO path.
        If (gConfig.Modo = "DEMO") Then
            If (ExistenCertificadosDEMO() = False) Then
                ' The buttons shown are OK and Cancel, but neither result is read. Both messages
                ' appear and then End runs regardless.
                MsgBox("No se econtraron los Certificados de Sello Digital para timbrar en modo DEMO.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Modo Demo")
                MsgBox("Reinstale el programa e inténtelo de nuevo.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Modo Demo")
                End
            Else
                EjecutarEnModoDemo()
            End If
        Else
            If EsLicenciaValida() Then
                VerificarCSD_Emisor()
            Else
                MsgBox("La licencia de usuario registrada no es válida.", MsgBoxStyle.Information, "Validación de Datos.")
                EjecutarEnModoDemo()
            End If
        End If

        ' Application.Run returns when the default instance of frmPrincipal closes, and then Main
        ' ends.
        Application.Run(My.Forms.frmPrincipal)
    End Sub

    ''' <summary>Obtiene el Nombre de la Base de Datos conectada.</summary>
    Function GetNombre_BaseDeDatos_Actual()
        ' No return type is declared, so callers get an Object holding a String. Removing the Jet
        ' provider prefix and the quotes leaves the data source. For example,
        ' Provider=Microsoft.Jet.OLEDB.4.0;Data Source="C:\a.mdb" gives C:\a.mdb. Any other format
        ' comes back with only its quotes removed.
        Dim strConex As String = gStringConexion
        strConex = Replace(strConex, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=", "")
        strConex = Replace(strConex, """", "")
        Return strConex
    End Function

    ''' <summary>Regresa la lista de Bases de Datos del archivo de configuración gArchivoIni
    ''' </summary>
    Function Obtener_ListaDeBasesDeDatos() As List(Of String)
        ' Each non-empty line becomes one entry, in file order. Lines made only of spaces are
        ' kept. A byte order mark in the file overrides Encoding.Default. If the INI file is
        ' missing, the exception reaches the caller.
        Dim listaBD As New List(Of String)

        Using ArchivoConfig As New StreamReader(gArchivoIni, System.Text.Encoding.Default, True)
            Do Until ArchivoConfig.Peek = -1
                Dim linea As String = ArchivoConfig.ReadLine

                If String.IsNullOrEmpty(linea) Then
                    Continue Do
                End If

                listaBD.Add(linea)
            Loop
            ArchivoConfig.Close()
        End Using

        Return listaBD
    End Function

    ''' <summary>
    ''' Keeps only the characters at even 1-based positions of the serial string, which the
    ''' certificate gives in hex. For example, "A1B2C3" gives "123". With an odd length, the last
    ''' character is dropped.
    ''' </summary>
    Function Get_Certificado_SerialNumer(pathCertificado As String) As String
        Dim numCertif As String = ""    'Número que se usa como parte del Sello Digital

        Using Certificado As New System.Security.Cryptography.X509Certificates.X509Certificate(pathCertificado)
            Dim sn As String = Certificado.GetSerialNumberString   'ESTE SI ME DA EL NUMERO        

            For i = 1 To sn.Length
                If (i Mod 2 = 0) Then  '(if X Is even)
                    numCertif = numCertif & Mid(sn, i, 1)
                End If
            Next
        End Using

        Return numCertif
    End Function

    ''' <summary>
    ''' An empty string is rejected first. Hyphens, spaces and underscores are then removed from the
    ''' local copy, so "ABC-010101-XY1" is checked as 12 characters.
    ''' </summary>
    Public Function ValidarRFC(RFC As String) As Boolean
        If (RFC.Length = 0) Then Return False

        RFC = Replace(RFC, "-", "")
        RFC = Replace(RFC, " ", "")
        RFC = Replace(RFC, "_", "")

        'El RFC de una pers. física tiene  = 13 caracteres.
        'El RFC de una pers. moral tiene   = 12 caracteres.
        Dim caracter As String
        Dim PermitidosRFC As String = "0123456789ABCDEFGHIJKLMNÑOPQRSTUVWXYZ&"
        Dim PermitidosLetras As String = "ABCDEFGHIJKLMNÑOPQRSTUVWXYZ&"
        Dim PermitidosNumeros As String = "0123456789"
        Dim estaCaracter As Boolean = False

        'Verificar los 13 carcateres
        For i = 1 To RFC.Length
            ' Each character must be in the allowed set. Contains compares ordinally and the set
            ' is uppercase, so lowercase letters fail here.
            caracter = Mid(RFC, i, 1)

            estaCaracter = PermitidosRFC.Contains(caracter)

            If (estaCaracter = False) Then
                Return False
            End If
        Next

        'Ahora veriicar el formato que es LLLNNNNNNXXXX (L=Letra,N=Numero,X=Homoclave)

        Select Case RFC.Length
            ' For 12 characters, positions 1 to 3 must be letters and 4 to 9 digits. Positions 10
            ' to 12 only had to pass the allowed-set loop. The year digits are not range-checked.
            Case 12   'ES PERSONA MORAL. 
                '3 letras
                '6 numeros (Dos para el año, dos para el mes, dos para el día).
                '3 X caracteres, sin patrón de inicio y termino en letra o numeros.

                For xletra = 1 To 3
                    caracter = Mid(RFC, xletra, 1)
                    estaCaracter = PermitidosLetras.Contains(caracter)
                    If (estaCaracter = False) Then
                        Return False
                    End If
                Next

                'El # Año (Con 1900 o 2000)
                For xnum = 4 To 9
                    caracter = Mid(RFC, xnum, 1)
                    estaCaracter = PermitidosNumeros.Contains(caracter)
                    If (estaCaracter = False) Then
                        Return False
                    End If
                Next

                'Checar el mes
                Dim mes As String = Mid(RFC, 6, 2)
                ' The digits are already verified, so Int cannot fail here. Only upper bounds
                ' apply: 00 for the month or day passes, and because the digits are non-negative,
                ' ndia < 0 is never true. For example, ABC991399XY1 fails on month 13.
                Dim nmes As Integer = Int(mes)
                If (nmes > 12) Then Return False

                'Checar el dia
                Dim dia As String = Mid(RFC, 8, 2)
                Dim ndia As Integer = Int(dia)
                If (ndia > 31 Or ndia < 0) Then Return False

            ' For 13 characters, the same checks apply shifted one place right: four letters,
            ' digits at 5 to 10, month at 7 to 8 and day at 9 to 10.
            Case 13   'ES PERSONA FíSICA
                '4 letras
                '6 numeros (Dos para el año, dos para el mes, dos para el día).
                '3 X caracteres, sin patrón de inicio y termino en letra o numeros.

                For xletra = 1 To 4
                    caracter = Mid(RFC, xletra, 1)
                    estaCaracter = PermitidosLetras.Contains(caracter)
                    If (estaCaracter = False) Then
                        Return False
                    End If
                Next

                'El # Año (Con 1900 o 2000)
                For xnum = 5 To 10
                    caracter = Mid(RFC, xnum, 1)
                    estaCaracter = PermitidosNumeros.Contains(caracter)
                    If (estaCaracter = False) Then
                        Return False
                    End If
                Next

                'Checar el mes
                Dim mes As String = Mid(RFC, 7, 2)
                Dim nmes As Integer = Int(mes)
                If (nmes > 12) Then Return False

                'Checar el dia
                Dim dia As String = Mid(RFC, 9, 2)
                Dim ndia As Integer = Int(dia)
                If (ndia > 31 Or ndia < 0) Then Return False

            Case Else
                Return False
        End Select

        Return True
    End Function

#Region "Función para Convertir un Número a Letras"

    ''' <summary>
    ''' Takes a numeric string with an optional minus and decimal point. It returns the integer part
    ''' in uppercase Spanish words followed by PESOS, with the cents as nn/100 when they are
    ''' non-zero. Values above 999,999,999 return an empty string.
    ''' </summary>
    Function EnLetras(ByVal numero As String) As String
        Dim NumeroTem As String = ""
        Dim Valor As String = ""
        Dim Centavos As String = ""
        Dim Deci As String = "N"

        ' A leading minus is removed and becomes the word "menos" at the start.
        If Mid$(numero, 1, 1) = "-" Then
            numero = Mid$(numero, 2, numero.Length - 1)
            NumeroTem = "menos "
        End If

        ' Removes leading zeros one at a time. If nothing remains, as with "-000", the "menos"
        ' prefix is cleared as well. For "0.50", the integer part ends up empty, so only the cents
        ' text follows.
        For i = 1 To numero.Length
            If Mid$(numero, 1, 1) = "0" Then
                numero = Trim$(Mid$(numero, 2, numero.Length))
                If numero.Length = 0 Then
                    NumeroTem = ""
                End If
            Else
                Exit For
            End If
        Next i

        Dim j As Integer
        Dim k As Integer

        ' Digits before the first dot go to Valor and every digit after it goes to Centavos.
        ' Further dots are skipped.
        For j = 1 To Len(numero)
            If Mid(numero, j, 1) = "." Then
                Deci = "S"
            Else
                If Deci = "N" Then
                    Valor = Valor & Mid(numero, j, 1)
                Else
                    Centavos = Centavos & Mid(numero, j, 1)
                End If
            End If
        Next j

        ' A single cent digit is padded on the right, so ".5" becomes 50 cents, not 5.
        If Len(Centavos) = 1 Then
            Centavos = Centavos & "0"
        End If

        Deci = "N"

        ' Val reads the whole string, including the decimals, to apply the upper limit.
        If Val(numero) <= 999999999 Then
            ' K is the digit's place counted from the right, and K and k are the same variable in
            ' VB. j is the digit's position from the left. Places 3, 6 and 9 give hundreds, places
            ' 2, 5 and 8 give tens, and places 1, 4 and 7 give units. Deci is reused here as a
            ' flag, set to S when the tens word already covers the unit digit.
            For K = Len(Valor) To 1 Step -1
                j = Len(Valor) - (K - 1)
                Select Case K
                    Case 3, 6, 9
                        Select Case Mid(Valor, j, 1)
                            Case "1"
                                If Mid(Valor, j + 1, 1) = "0" And Mid(Valor, j + 2, 1) = "0" Then
                                    NumeroTem = NumeroTem & "cien "
                                Else
                                    NumeroTem = NumeroTem & "ciento "
                                End If
                            Case "2"
                                NumeroTem = NumeroTem & "doscientos "
                            Case "3"
                                NumeroTem = NumeroTem & "trescientos "
                            Case "4"
                                NumeroTem = NumeroTem & "cuatrocientos "
                            Case "5"
                                NumeroTem = NumeroTem & "quinientos "
                            Case "6"
                                NumeroTem = NumeroTem & "seiscientos "
                            Case "7"
                                NumeroTem = NumeroTem & "setecientos "
                            Case "8"
                                NumeroTem = NumeroTem & "ochocientos "
                            Case "9"
                                NumeroTem = NumeroTem & "novecientos "
                        End Select
                    Case 2, 5, 8
                        Select Case Mid(Valor, j, 1)
                            ' A ten followed by 0 to 5 gives one word, from diez to quince, and
                            ' the unit is skipped. Digits 6 to 9 give "dieci", and the unit then
                            ' adds, for example, "siete", which yields "diecisiete".
                            Case "1"
                                If Mid(Valor, j + 1, 1) = "0" Then
                                    Deci = "S"
                                    NumeroTem = NumeroTem & "diez "
                                End If
                                If Mid(Valor, j + 1, 1) = "1" Then
                                    Deci = "S"
                                    NumeroTem = NumeroTem & "once "
                                End If
                                If Mid(Valor, j + 1, 1) = "2" Then
                                    Deci = "S"
                                    NumeroTem = NumeroTem & "doce "
                                End If
                                If Mid(Valor, j + 1, 1) = "3" Then
                                    Deci = "S"
                                    NumeroTem = NumeroTem & "trece "
                                End If
                                If Mid(Valor, j + 1, 1) = "4" Then
                                    Deci = "S"
                                    NumeroTem = NumeroTem & "catorce "
                                End If
                                If Mid(Valor, j + 1, 1) = "5" Then
                                    Deci = "S"
                                    NumeroTem = NumeroTem & "quince "
                                End If
                                If Mid(Valor, j + 1, 1) > "5" Then
                                    Deci = "N"
                                    NumeroTem = NumeroTem & "dieci"
                                End If
                            Case "2"
                                If Mid(Valor, j + 1, 1) = "0" Then
                                    NumeroTem = NumeroTem & "veinte "
                                    Deci = "S"
                                Else
                                    NumeroTem = NumeroTem & "veinti"
                                    Deci = "N"
                                End If
                            Case "3"
                                If Mid(Valor, j + 1, 1) = "0" Then
                                    NumeroTem = NumeroTem & "treinta "
                                    Deci = "S"
                                Else
                                    NumeroTem = NumeroTem & "treinta y "
                                    Deci = "N"
                                End If
                            Case "4"
                                If Mid(Valor, j + 1, 1) = "0" Then
                                    NumeroTem = NumeroTem & "cuarenta "
                                    Deci = "S"
                                Else
                                    NumeroTem = NumeroTem & "cuarenta y "
                                    Deci = "N"
                                End If
                            Case "5"
                                If Mid(Valor, j + 1, 1) = "0" Then
                                    NumeroTem = NumeroTem & "cincuenta "
                                    Deci = "S"
                                Else
                                    NumeroTem = NumeroTem & "cincuenta y "
                                    Deci = "N"
                                End If
                            Case "6"
                                If Mid(Valor, j + 1, 1) = "0" Then
                                    NumeroTem = NumeroTem & "sesenta "
                                    Deci = "S"
                                Else
                                    NumeroTem = NumeroTem & "sesenta y "
                                    Deci = "N"
                                End If
                            Case "7"
                                If Mid(Valor, j + 1, 1) = "0" Then
                                    NumeroTem = NumeroTem & "setenta "
                                    Deci = "S"
                                Else
                                    NumeroTem = NumeroTem & "setenta y "
                                    Deci = "N"
                                End If
                            Case "8"
                                If Mid(Valor, j + 1, 1) = "0" Then
                                    NumeroTem = NumeroTem & "ochenta "
                                    Deci = "S"
                                Else
                                    NumeroTem = NumeroTem & "ochenta y "
                                    Deci = "N"
                                End If
                            Case "9"
                                If Mid(Valor, j + 1, 1) = "0" Then
                                    NumeroTem = NumeroTem & "noventa "
                                    Deci = "S"
                                Else
                                    NumeroTem = NumeroTem & "noventa y "
                                    Deci = "N"
                                End If
                        End Select
                    Case 1, 4, 7
                        Select Case Mid(Valor, j, 1)
                            ' "uno" is used only in the last place. Before mil or millones the
                            ' form is "un", so 21000 builds "veintiun mil".
                            Case "1"
                                If Deci = "N" Then
                                    If K = 1 Then
                                        NumeroTem = NumeroTem & "uno "
                                    Else
                                        NumeroTem = NumeroTem & "un "
                                    End If
                                End If
                            Case "2"
                                If Deci = "N" Then
                                    NumeroTem = NumeroTem & "dos "
                                End If
                            Case "3"
                                If Deci = "N" Then
                                    NumeroTem = NumeroTem & "tres "
                                End If
                            Case "4"
                                If Deci = "N" Then
                                    NumeroTem = NumeroTem & "cuatro "
                                End If
                            Case "5"
                                If Deci = "N" Then
                                    NumeroTem = NumeroTem & "cinco "
                                End If
                            Case "6"
                                If Deci = "N" Then
                                    NumeroTem = NumeroTem & "seis "
                                End If
                            Case "7"
                                If Deci = "N" Then
                                    NumeroTem = NumeroTem & "siete "
                                End If
                            Case "8"
                                If Deci = "N" Then
                                    NumeroTem = NumeroTem & "ocho "
                                End If
                            Case "9"
                                If Deci = "N" Then
                                    NumeroTem = NumeroTem & "nueve "
                                End If
                        End Select
                End Select
                If K = 4 Then
                    ' With six or fewer integer digits, "mil" is always added at K = 4. Longer
                    ' values add it unless the thousands group is all "0".
                    If Len(Valor) <= 6 OrElse Mid(Valor, Len(Valor) - 5, 3) <> "000" Then
                        NumeroTem = NumeroTem & "mil "
                    End If
                End If
                ' "millón" is used only with exactly seven integer digits starting with 1, as in
                ' 1500000. Eight or nine digits always get "millones".
                If K = 7 Then
                    If Len(Valor) = 7 And Mid(Valor, 1, 1) = "1" Then
                        NumeroTem = NumeroTem & "millón "
                    Else
                        NumeroTem = NumeroTem & "millones "
                    End If
                End If
            Next K

            ' Removes a leading "un " before mil. For example, 1234 builds "un mil doscientos
            ' treinta y cuatro ". Mid from position 4 with length minus 4 drops those three
            ' characters and the trailing space, leaving "mil doscientos treinta y cuatro".
            If NumeroTem.Length > 3 And Mid(NumeroTem, 1, 7).ToLower = "un mil " Then
                NumeroTem = Mid(NumeroTem, 4, NumeroTem.Length - 4)
            End If
            NumeroTem = UCase(NumeroTem)
            ' Keeps only two cent digits with no rounding, so ".999" gives 99. Cents of 00, or no
            ' cents at all, produce the text without CON.
            Centavos = Left(Centavos & "00", 2)
            If Centavos = "00" Then Centavos = ""
            If Centavos <> "" Then
                If Int(Centavos) > 0 Then
                    Return NumeroTem & " PESOS, CON " & Centavos & "/100 M.N."
                End If
                Return NumeroTem & " PESOS M.N."
            Else
                Return NumeroTem & " PESOS M.N."
            End If
        End If
        Return ""
    End Function

#End Region

    ''' <summary>
    ''' Loads one invoice concept by id. It adds a line for each flag that is set: transferred IVA,
    ''' withheld ISR and withheld IVA. Each line gives the base, rate, amount and tax object, with
    ''' amounts formatted as currency in the current culture.
    ''' </summary>
    Function Get_Resumen_ImpuestosDelConcepto(xid_Facturas_Conceptos As Integer) As String
        Dim Neg As New Negocio.N_Factura_Conceptos()
        Dim c As Entidades.Facturas_Conceptos = Neg.Cargar(xid_Facturas_Conceptos)

        Dim msg As String = ""

        'Resumen por cada concepto
        With c
            If (.Traslada_IVA = True) Then

                msg = msg & "TRASLADO: 002 (IVA) - BASE: " & .Base_IVA_Trasladado.ToString("c") & " - " &
                            "TIPO FACTOR: Tasa = " & .Tasa_IVA_Trasladado.ToString() & " - IMPORTE: " & .IVA_Trasladado.ToString("c") & " - " &
                            "OBJ.IMP: " & .ObjImponible & vbNewLine
            End If

            If (.Retiene_ISR = True) Then
                msg = msg & "RETENCIÓN: 001 (ISR) - BASE: " & .Base_ISR_Retenido.ToString("c") & " - " &
                            "TIPO FACTOR: Tasa = " & .Tasa_ISR_Retenido.ToString() & " - IMPORTE: " & .ISR_Retenido.ToString("c") & " - " &
                            "OBJ.IMP: " & .ObjImponible & vbNewLine
            End If

            If (.Retiene_IVA = True) Then
                msg = msg & "RETENCIÓN: 002 (IVA) - BASE: " & .Base_IVA_Retenido.ToString("c") & " - " &
                            "TIPO FACTOR: Tasa = " & .Tasa_IVA_Retenido.ToString() & " - IMPORTE: " & .IVA_Retenido.ToString("c") & " - " &
                            "OBJ.IMP: " & .ObjImponible & vbNewLine
            End If

            If (.IVA_Exento = True) Then
                ' This line assigns instead of appending, so an exempt concept's summary replaces
                ' any lines built above.
                msg = "IVA EXENTO - OBJ.IMP: " & .ObjImponible & vbNewLine
            End If
        End With

        c = Nothing
        Neg = Nothing

        Return msg
    End Function


    ''' <summary>
    ''' Reads the whole INI text, cuts from the first "&lt;Acuse" through the first
    ''' "&lt;/Acuse&gt;", and shows the fragment. It then appends the fragment to the given XML
    ''' path. It returns False only when the folder is missing or the write throws. Errors in
    ''' reading or slicing are outside the Try and reach the caller.
    ''' </summary>
    Function GrabarAcuseDeCancelacion(Archivo_Ini As String, Archivo_AcuseXML As String) As Boolean
        'Regreso false si no pudo grabar
        'Abre el archivo INI, y lee el nodo del Acuse de Cancelación. Lo graba en el Path del archivo .XML que recibió

        Dim contenidoINI As String = My.Computer.FileSystem.ReadAllText(Archivo_Ini)
        Dim contenidoAcuse As String

        'Busca el nodo del Acuse de Cancelación 
        Dim inicioAcuse As Integer = InStr(contenidoINI, "<Acuse", CompareMethod.Binary)
        ' InStr is 1-based, while Substring is 0-based.
        inicioAcuse = inicioAcuse - 1
        Dim finAcuse As Integer = InStr(contenidoINI, "</Acuse>") + 8
        ' The slice ends at the closing tag. Example: in "x<Acuse>a</Acuse>" plus CRLF, start is
        ' 1, fin is 18 and the length is 16, which leaves out the CRLF. Substring throws if either
        ' tag is missing.
        Dim longAcuse As Integer = finAcuse - inicioAcuse - 1

        contenidoAcuse = contenidoINI.Substring(inicioAcuse, longAcuse)
        MsgBox(contenidoAcuse)

        'Grabar el contenido en el archivo XML
        Dim carpeta As String = System.IO.Path.GetDirectoryName(Archivo_AcuseXML)
        If (System.IO.Directory.Exists(carpeta) = False) Then
            MsgBox("No existe la carpeta " & carpeta, MsgBoxStyle.Critical, "Error de configuración")
            Return False
        End If

        Try
            Dim file As System.IO.StreamWriter

            ' AppendText creates the file if it does not exist and otherwise adds to its end. A
            ' second call with the same path therefore writes a second copy of the
            ' acknowledgement.
            file = System.IO.File.AppendText(Archivo_AcuseXML)
            file.Write(contenidoAcuse)
            file.Flush()
            file.Close()

            Return True

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Delegates entirely to N_Usuarios. The result is whatever its password prompt reports.
    ''' </summary>
    Function PedirPassword() As Boolean
        Dim Neg As New Negocio.N_Usuarios()
        Return Neg.PedirPassword()
    End Function

    ''' <summary> 
    ''' Saca el XML timbrado de la factura a un archivo temporal en la carpeta de datos locales de RentarexCBB.
    ''' </summary>
    Function Sacar_XML_Factura_A_Temporal(xId_Factura As Integer) As String
        ' The file always goes to the same path in the local application data, in the folder Main
        ' creates at startup. The function always returns an empty string rather than that path,
        ' so callers must build the path themselves.
        Dim Neg As New Negocio.N_Facturas()

        Dim ArchivoXMLTemporal As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ArchivoXMLTemporal = ArchivoXMLTemporal & "\RentarexCBB\fac_temporal.xml"

        Neg.Sacar_XML_Timbrado_De_BaseDeDatos(ArchivoXMLTemporal, xId_Factura)

        Return ""
    End Function

End Module
