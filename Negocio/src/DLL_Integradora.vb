' Turns stored invoices, credit notes and payment receipts into INI text, writes that text to disk
' and passes the file path to the native CFDLib.dll. The library signs, stamps, cancels or
' queries, and writes its results back into the same INI. Each Timbrar method runs the same order:
' build the string, save it with Grabar_Archivo_Ini, call GeneraCFD with the key password, call
' TimbrarCFD, then read the [Timbre] keys back and persist them. ConfigSistema, loaded in the
' constructor, decides in every builder whether the test or production service is requested.
' Errors reach the user through MsgBox, and callers get only True, False or text.
Imports System
Imports System.Runtime.InteropServices
Imports System.Text
Imports Datos
Imports Entidades
Imports System.IO

''' <summary>
''' The only state kept between calls is ConfigSistema. Every method loads the records it needs
''' through the N_ classes, so each result reflects the database at the moment of the call.
''' </summary>
Public Class DLL_Integradora
    ''' <summary>
    ''' Read by every INI builder. Modo equal to "DEMO" (exact, case-sensitive) writes
    ''' Servicio=Prueba, and any other value writes Servicio=Produccion. The setter is public, so a
    ''' caller may replace it after construction, and later builds follow the new value.
    ''' </summary>
    Public Property ConfigSistema As Config '--> Almacena las opciones del sistema, tales como Demo o Producciòn
    ''' <summary>
    ''' Mirrors the status byte the native functions return. Only OK is tested by name: every caller
    ''' treats any other value as a failure without telling the codes apart. The Byte base makes the
    ''' enum match the one-byte return value read from the library.
    ''' </summary>
    Private Enum TError As Byte
        OK = 0
        Arch_No_Encontrado = 1
        Dato_Obligatorio = 2
        Problemas_Certificado = 3
        Vigencia_Certificado = 4
        LlavePrivada = 5
        Version_CFD_Invalida = 6
        ErrorGeneral = 7
    End Enum
    ''' <summary>
    ''' Passed by value to FullQRCode. The members take implicit values from zero in declaration
    ''' order, so reordering them changes the number the native side receives.
    ''' </summary>
    Private Enum TQRCodeECLevel
        LEVEL_L
        LEVEL_M
        LEVEL_Q
        LEVEL_H
    End Enum
    ''' <summary>
    ''' Also passed by value to FullQRCode with implicit values from zero, so the declaration order
    ''' is part of the contract with the native library.
    ''' </summary>
    Private Enum TQRCodeEncoding
        ceALPHA
        ceBYTE
        ceNUMERIC
        ceKANJI
        ceAUTO
    End Enum
    ''' <summary>
    ''' Declare statements that name none of Ansi, Unicode or Auto marshal String arguments as ANSI.
    ''' INI paths and the key password therefore reach the library in the system code page. The
    ''' TError return is read directly as the status byte.
    ''' </summary>
    Private Declare Function GeneraCFD Lib "CFDLib.dll" (ByVal IniFileName As String, ByVal ClaveLlavePrivada As String) As TError
    Private Declare Function GeneraCFD2 Lib "CFDLib.dll" (ByVal IniFileName As String, ByVal ClaveLlavePrivada As String) As TError
    ''' <summary>
    ''' Takes only the INI path. After a successful call, the callers read the stamp data (UUID,
    ''' seals, certificate number, original chain) from the [Timbre] section of that same file.
    ''' </summary>
    Private Declare Function TimbrarCFD Lib "CFDLib.dll" (ByVal IniFileName As String) As TError
    Private Declare Function CancelarCFD Lib "CFDLib.dll" (ByVal IniFileName As String) As TError
    Private Declare Function RecuperaAcuseCancelacion Lib "CFDLib.dll" (ByVal IniFileName As String) As TError
    Private Declare Function ConsultaSaldo Lib "CFDLib.dll" (ByVal IniFileName As String) As TError
    Private Declare Function RecuperarCFD Lib "CFDLib.dll" (ByVal IniFileName As String) As TError
    ''' <summary>
    ''' Returns a plain Byte rather than TError. ProbarClavePrivada treats exactly 1 as a correct
    ''' password and every other value as wrong.
    ''' </summary>
    Private Declare Function PruebaClaveDeLlavePrivada Lib "CFDLib.dll" (ByVal IniFileName As String, ByVal ClaveLlavePrivada As String) As Byte
    ''' <summary>
    ''' Declared as IntPtr so VersionEngineDeTimbrado can copy the text with
    ''' Marshal.PtrToStringAnsi. With an IntPtr return, the marshaler neither takes ownership of nor
    ''' frees the native buffer.
    ''' </summary>
    Private Declare Function CFDLibVersion Lib "CFDLib.dll" () As IntPtr
    Private Declare Function CadenaOriginal Lib "CFDLib.dll" () As String
    Private Declare Function SelloDigital Lib "CFDLib.dll" () As String
    Private Declare Function GetError Lib "CFDLib.dll" () As String
    Private Declare Function GetErrorExt Lib "CFDLib.dll" () As String
    ''' <summary>
    ''' Writes a QR image for the given text to the given file path. CrearCBB reads that file back
    ''' as soon as this call returns, so the image must be complete on return.
    ''' </summary>
    Private Declare Sub FastQRCode Lib "QRCodeLib.dll" (ByVal subTextoCBB As String, ByVal subFileNameCBB As String)
    Private Declare Function FullQRCode Lib "QRCodeLib.dll" (ByVal autoConfigurate As Boolean, ByVal AutoFit As Boolean, ByVal backColor As System.Int64, ByVal barColor As System.Int64, ByVal Texto As String, ByVal correctionLevel As TQRCodeECLevel, ByVal encoding As TQRCodeEncoding, ByVal marginpixels As System.Int32, ByVal moduleWidth As System.Int32, ByVal Height As System.Int32, ByVal Width As System.Int32, ByVal FileName As String)
    Private Declare Function QRCodeLibVer Lib "QRCodeLib.dll" () As String

    ''' <summary>
    ''' Loads the system configuration once through N_Config. Builders read ConfigSistema.Modo
    ''' later, so a configuration change saved after construction is not seen unless ConfigSistema
    ''' is reassigned or a new instance is made.
    ''' </summary>
    Sub New()
        Dim NegocioConfiguracion As New N_Config
        ConfigSistema = NegocioConfiguracion.Cargar
    End Sub

    ''' <summary>
    ''' Checks a key file and its password through the native library and answers with the words
    ''' "correcta" or "incorrecta", which callers compare as text. A missing key file shows a
    ''' message and also yields "incorrecta", so the return value alone cannot tell a missing file
    ''' from a wrong password.
    ''' </summary>
    Public Function ProbarClavePrivada(ByVal ArchivoKey As String, ByVal clavePrivada As String) As String
        If IO.File.Exists(ArchivoKey) = False Then
            MsgBox("No se encuentra el archivo " & ArchivoKey, MsgBoxStyle.Critical, "Error en CSD")
            Return "incorrecta"
        End If
        Dim x As Byte

        x = PruebaClaveDeLlavePrivada(ArchivoKey, clavePrivada)
        If x = 1 Then
            Return "correcta"
        Else
            Return "incorrecta"
        End If
    End Function
    ''' <summary>
    ''' Copies the ANSI text at the pointer the library returns. PtrToStringAnsi gives Nothing for a
    ''' null pointer, so this relies on the library always returning a valid string pointer before
    ''' ToString is applied.
    ''' </summary>
    Public Function VersionEngineDeTimbrado() As String
        Return System.Runtime.InteropServices.Marshal.PtrToStringAnsi(CFDLibVersion()).ToString
    End Function

    ''' <summary>
    ''' Produces QR image bytes for a text: the native library writes a BMP into the temp folder,
    ''' the file is read into memory and then deleted. The name ends in the current second (0 to
    ''' 59), so calls in the same second share one name. Any existing file with that name is removed
    ''' first, so an older image is never read back. Any exception shows its message and returns
    ''' Nothing.
    ''' </summary>
    Public Function CrearCBB(ByVal Cadena As String) As Byte()
        Dim subSegundo As String = DateTime.Now.Second.ToString
        Try
            Dim subNombreArchivoCBB As String = System.IO.Path.GetTempPath & "RentarexCBB_QR_Code" & subSegundo & ".BMP"
            If (System.IO.File.Exists(subNombreArchivoCBB)) Then
                System.IO.File.Delete(subNombreArchivoCBB)
            End If
            FastQRCode(Cadena, subNombreArchivoCBB)
            Dim reader As System.IO.FileStream
            reader = New System.IO.FileStream(subNombreArchivoCBB, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim imgData(CInt(reader.Length)) As Byte
            reader.Read(imgData, 0, CInt(reader.Length))
            ' The stream is closed before the delete below, because an open handle would make
            ' File.Delete fail on the image.
            reader.Close()
            reader = Nothing
            If (System.IO.File.Exists(subNombreArchivoCBB)) Then
                System.IO.File.Delete(subNombreArchivoCBB)
            End If
            Return imgData
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes INI text to a path, replacing any existing file, and reports success as a Boolean.
    ''' The folder is never created: a missing folder shows a message and returns False. The writer
    ''' uses Encoding.Default rather than an encoding with a byte-order mark, so no BOM precedes the
    ''' first section header the library reads.
    ''' </summary>
    Public Function Grabar_Archivo_Ini(ByVal CadenaDeContenidoDelArchivo As String, ByVal strPath_FileName_Destino As String) As Boolean
        Dim strNombreDirectorio As String = System.IO.Path.GetDirectoryName(strPath_FileName_Destino)
        If System.IO.Directory.Exists(strNombreDirectorio) = False Then
            MsgBox("No existe la carpeta " & strNombreDirectorio, MsgBoxStyle.Critical, "Error de configuración")
            Return False
        End If
        ' The old file is removed before the Try block. If that delete throws, for example because
        ' another process holds the file, the exception reaches the caller instead of the message
        ' box below.
        If System.IO.File.Exists(strPath_FileName_Destino) Then
            System.IO.File.Delete(strPath_FileName_Destino)
        End If
        Try
            Dim myStreamWriter As New IO.StreamWriter(strPath_FileName_Destino, False, System.Text.Encoding.Default)
            myStreamWriter.Write(CadenaDeContenidoDelArchivo)
            myStreamWriter.Flush()
            myStreamWriter.Close()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            If (System.IO.File.Exists(strPath_FileName_Destino)) Then
                System.IO.File.Delete(strPath_FileName_Destino)
            End If
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Asks the library for the stamp balance and returns display text. The request INI goes to
    ''' ConsultaSaldo.ini in the emitter's stamped-documents folder, and the library answers in the
    ''' [Saldo] section of that same file. Saldo/Datos equal to "OK" means the counters are present;
    ''' any other value is returned as the message itself. The INI is left on disk afterwards.
    ''' </summary>
    Public Function ConsultarSaldoTimbres() As String
        Dim N_Em As New N_Emisor
        Dim Dt_Em As Emisor = N_Em.Cargar
        Dim strNombreArchIni As String = Dt_Em.Path_Comprobantes_Timbrados & "\ConsultaSaldo.ini"
        Dim strStringArchIni As String = Armar_String_ArchivoIni_SaldoTimbres()
        Grabar_Archivo_Ini(strStringArchIni, strNombreArchIni)


        Dim intErrCode As TError
        ' ConsultaSaldo reads the request from the file just written and writes its answer into
        ' the same file. The status byte returned here only says whether the exchange worked.
        intErrCode = ConsultaSaldo(strNombreArchIni)

        Dim Res As String

        ' A non-OK status gives a fixed connection message, and the [Saldo] section is not read at
        ' all.
        If intErrCode = TError.OK Then
            Dim obj_Archivo_De_Salida As New Archivos_INI(strNombreArchIni)
            ' GetString returns the default "" for an absent key. A reply without Datos therefore
            ' takes the Else branch and returns an empty message.
            If obj_Archivo_De_Salida.GetString("Saldo", "Datos", "") = "OK" Then
                Dim TimbresAsignados As String = obj_Archivo_De_Salida.GetString("Saldo", "Timbres_Asignados", "")
                Dim TimbresUsados As String = obj_Archivo_De_Salida.GetString("Saldo", "Timbres_Usados", "")
                Dim TimbresDisponibles As String = obj_Archivo_De_Salida.GetString("Saldo", "Timbres_Disponibles", "")
                Dim TimbresResp As String = obj_Archivo_De_Salida.GetString("Saldo", "Timbres_Disponibles_(PAC_de_Respaldo)", "")

                ' Example: Timbres_Asignados=100, Timbres_Usados=40 and Timbres_Disponibles=60
                ' give "Timbres asignados: 100", "Usados: 40" and "Disponibles: 60" on separate
                ' lines, followed by the backup value, each line ending in vbNewLine.
                Res = "Timbres asignados: " & TimbresAsignados & vbNewLine
                Res += "Usados: " & TimbresUsados & vbNewLine
                Res += "Disponibles: " & TimbresDisponibles & vbNewLine
                Res += "En el PAC de Respaldo: " & TimbresResp & vbNewLine
            Else
                Res = obj_Archivo_De_Salida.GetString("Saldo", "Datos", "")
            End If
        Else
            Res = "Se produjo un error en la conexion con el PAC para la consulta de Saldo."
        End If

        Return Res

    End Function
    ''' <summary>
    ''' Builds the balance-query INI; only the emitter RFC and, by Modo, the service vary. No
    ''' return type is declared, so the result is an Object that the caller uses as a String.
    ''' </summary>
    Private Function Armar_String_ArchivoIni_SaldoTimbres()
        Dim strCadena As String = ""
        Dim N_Em As New N_Emisor
        Dim Dt_Em As Emisor = N_Em.Cargar
        'String para Facturar (archivo ini)
        'Datos del emisor
        strCadena += "[Parametros]" & vbNewLine
        strCadena += "PAC=ECODEX" & vbNewLine
        strCadena += "Bitacora=" & vbNewLine
        strCadena += "[ECODEX]" & vbNewLine
        If ConfigSistema.Modo = "DEMO" Then
            strCadena += "Servicio=Prueba" & vbNewLine
        Else
            strCadena += "Servicio=Produccion" & vbNewLine
        End If
        strCadena += "RFC=" & Dt_Em.RFC & vbNewLine
        Return strCadena
    End Function
    ''' <summary>
    ''' Loads the emitter record afresh on each call and returns only its Nombre. The global invoice
    ''' and payment builders use it for the [Emisor] Nombre key.
    ''' </summary>
    Private Function GetNombreEmisor() As String
        Dim N_Em As New N_Emisor
        Dim Dt_Em As Emisor = N_Em.Cargar
        Return Dt_Em.Nombre
    End Function
    ''' <summary>
    ''' Checks, in order: the CER and KEY paths are set, both files exist, the key password is not
    ''' blank, and the stamped-documents folder exists. The first failure shows a message and
    ''' returns False. The boxes offer OK and Cancel, but the answer is not read, so both buttons
    ''' just stop the stamping. TimbrarFactura and TimbrarNotaDeCredito call this before building
    ''' the INI; TimbrarComplementoPago does not.
    ''' </summary>
    Private Function Se_Puede_Timbrar() As Boolean
        Dim N_Em As New N_Emisor
        Dim Dt_Em As Emisor = N_Em.Cargar
        ' VB compares Nothing as equal to "", so an unset path fails here the same way as an empty
        ' one.
        If Dt_Em.Archivo_CER = "" Or Dt_Em.Archivo_KEY = "" Then
            MsgBox("Debe registrar los CSD del emisor", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Validación para timbrar.")
            Return False
        End If
        If IO.File.Exists(Dt_Em.Archivo_CER) = False Then
            MsgBox("No se encuentra el archivo de CSD " & Dt_Em.Archivo_CER, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Validación para timbrar.")
            Return False
        End If
        If IO.File.Exists(Dt_Em.Archivo_KEY) = False Then
            MsgBox("No se encuentra el archivo de CSD " & Dt_Em.Archivo_KEY, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Validación para timbrar.")
            Return False
        End If


        ' Trim makes a password made only of spaces count as missing. Without it, such a password
        ' would reach GeneraCFD and fail there instead.
        If Trim(Dt_Em.Clave_Privada) = "" Then
            MsgBox("No se encuentra la clave privada de los CSD para timbrar.", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Validación para timbrar.")
            Return False
        End If
        If IO.Directory.Exists(Dt_Em.Path_Comprobantes_Timbrados) = False Then
            MsgBox("No se puede acceder a la carpeta seleccionada para almacenar comprobantes timbrados." & vbNewLine & "Error en  el path " & Dt_Em.Path_Comprobantes_Timbrados, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Validación para timbrar.")
            Return False
        End If
        If ConfigSistema.Modo <> "DEMO" Then
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds the INI for fetching a cancellation acknowledgement. [Parametros] holds the
    ''' destination XML path and the empty ErrorCad and ErrorExt keys. The provider section holds
    ''' the service mode, the RFC passed in and the UUID to look up.
    ''' </summary>
    Private Function Armar_String_ArchivoIni_ECODEX_RecuperaAcuseCancelacion(ByVal strRFC_Emisor As String, ByVal strUUID As String, ByVal strNombreArch_XML As String) As String
        Dim strCadena As String = "[Parametros]" & vbNewLine
        ' The destination is the full path the caller built: Acuse_de_Cancelacion_<UUID>.XML in
        ' the stamped-documents folder.
        strCadena += "XMLDestino=" & strNombreArch_XML & vbNewLine
        strCadena += "PAC=ECODEX" & vbNewLine
        strCadena += "Bitacora=" & vbNewLine
        strCadena += "ErrorCad=" & vbNewLine
        strCadena += "ErrorExt=" & vbNewLine
        strCadena += vbNewLine
        strCadena += "[ECODEX]" & vbNewLine

        If ConfigSistema.Modo = "DEMO" Then
            strCadena += "Servicio=Prueba" & vbNewLine
        Else
            strCadena += "Servicio=Produccion" & vbNewLine
        End If

        strCadena += "RFC=" & strRFC_Emisor & vbNewLine
        strCadena += "UUID=" & strUUID & vbNewLine

        Return strCadena
    End Function
    ''' <summary>
    ''' Writes the request INI to a fixed name in the stamped-documents folder, so two calls at once
    ''' would write the same file. The library is asked to save the acknowledgement as
    ''' Acuse_de_Cancelacion_&lt;UUID&gt;.XML beside it. The strRFC argument, not the loaded
    ''' emitter, supplies the RFC. Success and each failure show a message, and the INI is not
    ''' deleted.
    ''' </summary>
    Public Function ECODEX_RecuperarAcuseCancelacion(ByVal strRFC As String, ByVal strUUID As String) As Boolean
        Dim N_Em As New N_Emisor
        Dim Dt_Em As Emisor = N_Em.Cargar

        Dim strNombreArchIni As String = Dt_Em.Path_Comprobantes_Timbrados & "\Acuse_Cancelacion_ECODEX.ini"

        Dim strNombreArchResp As String = Dt_Em.Path_Comprobantes_Timbrados & "\Acuse_de_Cancelacion_" & strUUID & ".XML"


        Dim strStringArchIni As String = Armar_String_ArchivoIni_ECODEX_RecuperaAcuseCancelacion(strRFC, strUUID, strNombreArchResp)
        If Grabar_Archivo_Ini(strStringArchIni, strNombreArchIni) Then
            ' Any status other than OK, whatever its code, gets the same generic download message.
            If RecuperaAcuseCancelacion(strNombreArchIni) = TError.OK Then
                MsgBox("El Acuse de Cancelación del PAC ECODEX ha sido descargado en el archivo " & strNombreArchResp, MsgBoxStyle.Information, "Acuse de Cancelación registrado!")
                Return True
            Else
                MsgBox("Error al descargar el Acuse de Cancelacion con el PAC Ecodex")
                Return False
            End If
        Else
            MsgBox("error al crear el archivo ini")
            Return False
        End If
    End Function


    ''' <summary>
    ''' Builds the full INI for a credit note (TipoDeComprobante=E) from the note, its invoice, that
    ''' invoice's client, the emitter and both fiscal regimes. It writes CalcularImportes=NO, and
    ''' every amount, per concept and in [Impuestos], is computed in this method. The invoice's UUID
    ''' becomes the single related CFDI, with the note's Tipo_Relacion. Sections follow a fixed
    ''' order: parameters, provider, comprobante, emitter, receptor, concepts, taxes.
    ''' </summary>
    Public Function Armar_String_ArchivoIni_NotaDeCredito(ByVal xId_NC As Integer) As String
        Dim strCadena As String

        Dim N_Nc As New N_NotasDeCredito
        Dim N_Fact As New N_Facturas
        Dim N_Cli As New N_Clientes
        Dim N_Em As New N_Emisor
        Dim N_RegF As New N_RegimenFiscal

        ' The loads form a chain: the note, its invoice through Id_Factura, then the client
        ' through the invoice's Id_Cliente. The receptor therefore always comes from the invoice's
        ' client.
        Dim Dt_Nc As NotaDeCredito = N_Nc.Cargar(xId_NC)
        Dim Dt_Fact As Factura = N_Fact.Cargar(Dt_Nc.Id_Factura)
        Dim Dt_Cli As Clientes = N_Cli.Cargar(Dt_Fact.Id_Cliente)
        Dim Dt_Em As Emisor = N_Em.Cargar
        Dim Dt_RegFEm As Regimen_Fiscal = N_RegF.Cargar(Dt_Em.Id_RegimenFiscal)
        Dim Dt_RegFReceptor As Regimen_Fiscal = N_RegF.Cargar(Dt_Cli.Id_RegimenFiscal)

        'Datos necesarios para armar el ini
        Dim strPathDestino As String = Dt_Em.Path_Comprobantes_Timbrados
        ' The related invoice must already carry its UUID. An empty one is still written, as an
        ' empty CfdiRelacionado value.
        Dim strUUID_FacturaRelacionada As String = Dt_Fact.UUID
        Dim strNombreArchRespuesta As String
        ' Example: Serie "NC" and Folio 15 give <folder>\NotaDeCredito_NC15.xml. The library
        ' writes the XML there, and TimbrarNotaDeCredito reads the name back from XMLDestino to
        ' store the file.
        strNombreArchRespuesta = strPathDestino & "\" & "NotaDeCredito_" & Dt_Nc.Serie & Dt_Nc.Folio.ToString & ".xml"

        ' Only the paths of the certificate and key go into the INI. The library opens those files
        ' itself, which is why Se_Puede_Timbrar checks that they exist before this builder runs.
        Dim strNombreCertificado As String = Dt_Em.Archivo_CER
        Dim strNombreKey As String = Dt_Em.Archivo_KEY

        strCadena = "[Parametros]" & vbNewLine
        strCadena += "Certificado=" & strNombreCertificado & vbNewLine
        strCadena += "LlavePrivada=" & strNombreKey & vbNewLine
        strCadena += "XMLDestino=" & strNombreArchRespuesta & vbNewLine
        strCadena += vbNewLine
        strCadena += "PAC=ECODEX" & vbNewLine
        strCadena += "Bitacora=" & vbNewLine
        strCadena += "ErrorCad=" & vbNewLine
        strCadena += "CalcularImportes=NO" & vbNewLine
        strCadena += vbNewLine
        strCadena += "[ECODEX]" & vbNewLine
        If ConfigSistema.Modo = "DEMO" Then
            strCadena += "Servicio=Prueba" & vbNewLine
        Else
            strCadena += "Servicio=Produccion" & vbNewLine
        End If
        ' TransaccionID carries the note's database Id, so each note sends its own transaction
        ' number. The invoice and payment builders use their own record Id the same way.
        strCadena += "TransaccionID=" & Dt_Nc.Id.ToString & vbNewLine
        strCadena += vbNewLine
        strCadena += "[Comprobante]" & vbNewLine
        strCadena += "Version=4.0" & vbNewLine
        ' Serie and Folio come from the note record itself. The invoice builders take theirs from
        ' N_Folios instead.
        strCadena += "Serie=" & Dt_Nc.Serie & vbNewLine
        strCadena += "Folio=" & Dt_Nc.Folio.ToString & vbNewLine
        strCadena += "Fecha=" & vbNewLine
        strCadena += "FormaPago=" & Dt_Nc.FormaPago & vbNewLine
        ' Math.Round with two digits and no mode rounds a midpoint to the even cent: 2.125 becomes
        ' 2.12 and 2.375 becomes 2.38. The & operator then turns the number into text with the
        ' current culture, so the decimal separator follows the machine's regional settings.
        strCadena += "SubTotal=" & Math.Round(Dt_Nc.SubTotal1, 2) & vbNewLine
        ' Descuento appears only when positive. A zero or negative discount leaves the key out
        ' entirely.
        If Dt_Nc.Descuento > 0 Then
            strCadena += "Descuento=" & Math.Round(Dt_Nc.Descuento, 2) & vbNewLine
        End If
        ' Only the exact text "MXN" writes TipoCambio=1. Any other currency writes the note's
        ' Cotizacion as stored, without rounding.
        If Dt_Nc.Moneda = "MXN" Then
            strCadena += "Moneda=MXN" & vbNewLine
            strCadena += "TipoCambio=1" & vbNewLine
        Else
            strCadena += "Moneda=" & Dt_Nc.Moneda & vbNewLine
            strCadena += "TipoCambio=" & Dt_Nc.Cotizacion & vbNewLine
        End If
        strCadena += "Total=" & Math.Round(Dt_Nc.Total, 2) & vbNewLine
        ' The document type E and Exportacion 01 are fixed for every note.
        strCadena += "TipoDeComprobante=E" & vbNewLine
        strCadena += "Exportacion=01" & vbNewLine
        strCadena += "MetodoPago=" & Dt_Nc.MetodoPago & vbNewLine
        strCadena += "LugarExpedicion=" & Dt_Em.CP & vbNewLine
        strCadena += "Confirmacion=" & vbNewLine
        ' Exactly one related document is written, under CFDIRelacionados1: the invoice the note
        ' belongs to.
        strCadena += "CFDIRelacionados1TipoRelacion=" & Dt_Nc.Tipo_Relacion & vbNewLine
        strCadena += "CFDIRelacionados1CfdiRelacionado1=" & strUUID_FacturaRelacionada & vbNewLine
        strCadena += vbNewLine

        strCadena += "[Emisor]" & vbNewLine
        strCadena += "Rfc=" & Dt_Em.RFC & vbNewLine
        strCadena += "Nombre=" & Dt_Em.Nombre & vbNewLine
        ' The regime code comes from the Regimen_Fiscal record linked through Id_RegimenFiscal;
        ' the same lookup serves the receptor below.
        strCadena += "RegimenFiscal=" & Dt_RegFEm.Codigo & vbNewLine
        strCadena += "FacAtrAdquirente=" & vbNewLine

        strCadena += vbNewLine
        strCadena += "[Receptor]" & vbNewLine
        strCadena += "Rfc=" & Dt_Cli.RFC & vbNewLine
        strCadena += "Nombre=" & Dt_Cli.Nombre & vbNewLine
        strCadena += "DomicilioFiscalReceptor=" & Dt_Cli.CP_DomicilioFiscalReceptor & vbNewLine
        strCadena += "ResidenciaFiscal=" & vbNewLine
        ' NumRegIdTrib is left out when empty, while ResidenciaFiscal is always written, even
        ' blank.
        If Dt_Cli.NumRegIdTrib <> "" Then
            strCadena += "NumRegIdTrib=" & Dt_Cli.NumRegIdTrib & vbNewLine
        End If
        strCadena += "RegimenFiscalReceptor=" & Dt_RegFReceptor.Codigo & vbNewLine
        ' UsoCFDI comes from the note itself, not from the related invoice.
        strCadena += "UsoCFDI=" & Dt_Nc.Uso_Del_CFDI & vbNewLine

        strCadena += vbNewLine
        ' Running totals for the [Impuestos] summary: retained IVA and ISR, and transferred IVA
        ' split by rate (16%, 8% and 0%) with a base for each rate. Decimals start at zero, so an
        ' empty concept list leaves every total at 0, and the summary then has a header but no
        ' amounts.
        Dim contador As Integer
        Dim IVA_Retenido_Total As Decimal
        Dim ISR_Retenido_Total As Decimal
        Dim IVA_Trasladado_16 As Decimal
        Dim IVA_Trasladado_16_Base As Decimal
        Dim IVA_Trasladado_8 As Decimal
        Dim IVA_Trasladado_8_Base As Decimal
        Dim IVA_Trasladado_0 As Decimal
        Dim IVA_Trasladado_0_Base As Decimal

        ' Each concept becomes a [ConceptoN] section, numbered 1, 2, 3 in the order
        ' Get_Lista_Conceptos returns them.
        For Each cr As NotasDeCredito_Conceptos In N_Nc.Get_Lista_Conceptos(xId_NC)
            contador = contador + 1
            strCadena += "[Concepto" & contador.ToString & "]" & vbNewLine
            strCadena += "ClaveProdServ=" & cr.ClaveProdServ & vbNewLine
            strCadena += "NoIdentificacion=" & cr.NoIdentificacion & vbNewLine
            strCadena += "Cantidad=" & cr.Cantidad.ToString & vbNewLine
            strCadena += "ClaveUnidad=" & cr.ClaveUnidad & vbNewLine
            strCadena += "Unidad=" & cr.UnidadMedida & vbNewLine
            strCadena += "Descripcion=" & cr.Concepto & vbNewLine
            strCadena += "ValorUnitario=" & cr.PrecioUnitario.ToString & vbNewLine
            ' Importe is rounded to cents, while Cantidad and ValorUnitario are written with their
            ' stored precision through ToString.
            strCadena += "Importe=" & Math.Round(cr.SubTotal1, 2) & vbNewLine
            If cr.Descuento > 0 Then
                strCadena += "Descuento=" & Math.Round(cr.Descuento, 2) & vbNewLine
            End If
            strCadena += "ObjetoImp=" & cr.ObjImponible & vbNewLine
            strCadena += vbNewLine
            ' ObjImponible "01" writes no tax lines and adds nothing to the totals. Otherwise the
            ' flags Traslada_IVA, Retiene_ISR and Retiene_IVA select one of seven blocks below;
            ' all three False writes nothing. Retention lines pair impuesto 002 with the IVA
            ' fields and 001 with the ISR fields.
            If cr.ObjImponible <> "01" Then
                If cr.Traslada_IVA = False And cr.Retiene_ISR = False And cr.Retiene_IVA = True Then
                    strCadena += "RetencionBase1=" & cr.Base_IVA_Retenido.ToString & vbNewLine
                    strCadena += "RetencionImpuesto1=002" & vbNewLine
                    strCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                    strCadena += "RetencionTasaOCuota1=" & cr.Tasa_IVA_Retenido & vbNewLine
                    strCadena += "RetencionImporte1=" & cr.IVA_Retenido & vbNewLine
                    strCadena += vbNewLine
                    ' The retained IVA is rounded to cents before it is added, so the summary
                    ' equals the sum of the rounded line amounts. Example: two lines of 1.234 add
                    ' 1.23 + 1.23 = 2.46, not round(2.468) = 2.47.
                    IVA_Retenido_Total += Math.Round(cr.IVA_Retenido, 2)
                End If
                ' ISR retention only: the single retention entry uses impuesto 001 with the ISR
                ' base, rate and amount as stored.
                If cr.Traslada_IVA = False And cr.Retiene_ISR = True And cr.Retiene_IVA = False Then
                    strCadena += "RetencionBase1=" & cr.Base_ISR_Retenido.ToString & vbNewLine
                    strCadena += "RetencionImpuesto1=001" & vbNewLine
                    strCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                    strCadena += "RetencionTasaOCuota1=" & cr.Tasa_ISR_Retenido & vbNewLine
                    strCadena += "RetencionImporte1=" & cr.ISR_Retenido & vbNewLine
                    strCadena += vbNewLine
                    ISR_Retenido_Total += Math.Round(cr.ISR_Retenido, 2)

                End If
                ' With both retentions and no transfer, ISR is retention 1 and IVA retention 2.
                ' The summary at the end uses the same order.
                If cr.Traslada_IVA = False And cr.Retiene_ISR = True And cr.Retiene_IVA = True Then
                    strCadena += "RetencionBase1=" & cr.Base_ISR_Retenido.ToString & vbNewLine
                    strCadena += "RetencionImpuesto1=001" & vbNewLine
                    strCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                    strCadena += "RetencionTasaOCuota1=" & cr.Tasa_ISR_Retenido & vbNewLine
                    strCadena += "RetencionImporte1=" & cr.ISR_Retenido & vbNewLine
                    strCadena += vbNewLine

                    strCadena += "RetencionBase2=" & cr.Base_IVA_Retenido.ToString & vbNewLine
                    strCadena += "RetencionImpuesto2=002" & vbNewLine
                    strCadena += "RetencionTipoFactor2=Tasa" & vbNewLine
                    strCadena += "RetencionTasaOCuota2=" & cr.Tasa_IVA_Retenido & vbNewLine
                    strCadena += "RetencionImporte2=" & cr.IVA_Retenido & vbNewLine
                    strCadena += vbNewLine
                    ' These two totals take the amounts as stored rather than rounded, so any
                    ' digits past the cent carry into the single rounding done in the summary.
                    IVA_Retenido_Total += cr.IVA_Retenido

                    ISR_Retenido_Total += cr.ISR_Retenido
                End If
                ' Transferred IVA only. The line shows the stored base and rate and the amount
                ' rounded to cents. Select Case then routes the rounded base and amount into the
                ' 16%, 8% or 0% totals by exact match. A rate outside these three is written on
                ' the concept but reaches no summary total.
                If cr.Traslada_IVA = True And cr.Retiene_ISR = False And cr.Retiene_IVA = False Then
                    strCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado & vbNewLine
                    strCadena += "TrasladoImpuesto1=002" & vbNewLine
                    strCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    strCadena += "TrasladoTasaOCuota1=" & cr.Tasa_IVA_Trasladado & vbNewLine
                    strCadena += "TrasladoImporte1=" & Math.Round(cr.IVA_Trasladado, 2) & vbNewLine
                    strCadena += vbNewLine
                    ' Case Is = tests numeric equality, so a stored 0.160000 matches 0.16, but a
                    ' rate such as 0.1600001 falls through every case.
                    Select Case cr.Tasa_IVA_Trasladado
                        Case Is = 0.16
                            IVA_Trasladado_16_Base += Math.Round(cr.Base_IVA_Trasladado, 2)
                            IVA_Trasladado_16 += Math.Round(cr.IVA_Trasladado, 2)
                        Case Is = 0.08
                            IVA_Trasladado_8_Base += Math.Round(cr.Base_IVA_Trasladado, 2)
                            IVA_Trasladado_8 += Math.Round(cr.IVA_Trasladado, 2)
                        Case Is = 0
                            IVA_Trasladado_0_Base += Math.Round(cr.Base_IVA_Trasladado, 2)
                            IVA_Trasladado_0 += Math.Round(cr.IVA_Trasladado, 2)
                    End Select

                End If
                ' Transfer plus IVA retention: the traslado entry is written first, then the IVA
                ' retention as RetencionBase1 through RetencionImporte1 with the amount rounded to
                ' cents.
                If cr.Traslada_IVA = True And cr.Retiene_ISR = False And cr.Retiene_IVA = True Then
                    strCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado & vbNewLine
                    strCadena += "TrasladoImpuesto1=002" & vbNewLine
                    strCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    strCadena += "TrasladoTasaOCuota1=" & cr.Tasa_IVA_Trasladado & vbNewLine
                    strCadena += "TrasladoImporte1=" & Math.Round(cr.IVA_Trasladado, 2) & vbNewLine
                    strCadena += vbNewLine
                    Select Case cr.Tasa_IVA_Trasladado
                        Case Is = 0.16
                            IVA_Trasladado_16_Base += Math.Round(cr.Base_IVA_Trasladado, 2)
                            IVA_Trasladado_16 += Math.Round(cr.IVA_Trasladado, 2)
                        Case Is = 0.08
                            IVA_Trasladado_8_Base += Math.Round(cr.Base_IVA_Trasladado, 2)
                            IVA_Trasladado_8 += Math.Round(cr.IVA_Trasladado, 2)
                        Case Is = 0
                            IVA_Trasladado_0_Base += Math.Round(cr.Base_IVA_Trasladado, 2)
                            IVA_Trasladado_0 += Math.Round(cr.IVA_Trasladado, 2)
                    End Select

                    strCadena += vbNewLine
                    strCadena += "RetencionBase1=" & cr.Base_IVA_Retenido.ToString & vbNewLine
                    strCadena += "RetencionImpuesto1=002" & vbNewLine
                    strCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                    strCadena += "RetencionTasaOCuota1=" & cr.Tasa_IVA_Retenido & vbNewLine
                    strCadena += "RetencionImporte1=" & Math.Round(cr.IVA_Retenido, 2) & vbNewLine
                    strCadena += vbNewLine
                    IVA_Retenido_Total += cr.IVA_Retenido
                End If
                ' Transfer plus ISR retention: traslado entry 1, then retention entry 1 with
                ' impuesto 001. The ISR amount is rounded to cents both in the line and in the
                ' running total.
                If cr.Traslada_IVA = True And cr.Retiene_ISR = True And cr.Retiene_IVA = False Then
                    strCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado & vbNewLine
                    strCadena += "TrasladoImpuesto1=002" & vbNewLine
                    strCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    strCadena += "TrasladoTasaOCuota1=" & cr.Tasa_IVA_Trasladado & vbNewLine
                    strCadena += "TrasladoImporte1=" & Math.Round(cr.IVA_Trasladado, 2) & vbNewLine
                    strCadena += vbNewLine

                    Select Case cr.Tasa_IVA_Trasladado
                        Case Is = 0.16
                            IVA_Trasladado_16_Base += Math.Round(cr.Base_IVA_Trasladado, 2)
                            IVA_Trasladado_16 += Math.Round(cr.IVA_Trasladado, 2)
                        Case Is = 0.08
                            IVA_Trasladado_8_Base += Math.Round(cr.Base_IVA_Trasladado, 2)
                            IVA_Trasladado_8 += Math.Round(cr.IVA_Trasladado, 2)
                        Case Is = 0
                            IVA_Trasladado_0_Base += Math.Round(cr.Base_IVA_Trasladado, 2)
                            IVA_Trasladado_0 += Math.Round(cr.IVA_Trasladado, 2)
                    End Select

                    strCadena += "RetencionBase1=" & cr.Base_ISR_Retenido.ToString & vbNewLine
                    strCadena += "RetencionImpuesto1=001" & vbNewLine
                    strCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                    strCadena += "RetencionTasaOCuota1=" & cr.Tasa_ISR_Retenido & vbNewLine
                    strCadena += "RetencionImporte1=" & Math.Round(cr.ISR_Retenido, 2) & vbNewLine
                    strCadena += vbNewLine
                    ISR_Retenido_Total += Math.Round(cr.ISR_Retenido, 2)
                End If
                ' All three taxes: traslado 1, then ISR as retention 1 and IVA as retention 2.
                ' Each amount is rounded to cents before it is written and summed.
                If cr.Traslada_IVA = True And cr.Retiene_ISR = True And cr.Retiene_IVA = True Then
                    strCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado & vbNewLine
                    strCadena += "TrasladoImpuesto1=002" & vbNewLine
                    strCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    strCadena += "TrasladoTasaOCuota1=" & cr.Tasa_IVA_Trasladado & vbNewLine
                    strCadena += "TrasladoImporte1=" & Math.Round(cr.IVA_Trasladado, 2) & vbNewLine
                    strCadena += vbNewLine
                    Select Case cr.Tasa_IVA_Trasladado
                        Case Is = 0.16
                            IVA_Trasladado_16_Base += Math.Round(cr.Base_IVA_Trasladado, 2)
                            IVA_Trasladado_16 += Math.Round(cr.IVA_Trasladado, 2)
                        Case Is = 0.08
                            IVA_Trasladado_8_Base += Math.Round(cr.Base_IVA_Trasladado, 2)
                            IVA_Trasladado_8 += Math.Round(cr.IVA_Trasladado, 2)
                        Case Is = 0
                            IVA_Trasladado_0_Base += Math.Round(cr.Base_IVA_Trasladado, 2)
                            IVA_Trasladado_0 += Math.Round(cr.IVA_Trasladado, 2)
                    End Select

                    strCadena += vbNewLine
                    strCadena += "RetencionBase1=" & cr.Base_ISR_Retenido.ToString & vbNewLine
                    strCadena += "RetencionImpuesto1=001" & vbNewLine
                    strCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                    strCadena += "RetencionTasaOCuota1=" & cr.Tasa_ISR_Retenido & vbNewLine
                    strCadena += "RetencionImporte1=" & Math.Round(cr.ISR_Retenido, 2) & vbNewLine
                    strCadena += vbNewLine


                    strCadena += "RetencionBase2=" & cr.Base_IVA_Retenido.ToString & vbNewLine
                    strCadena += "RetencionImpuesto2=002" & vbNewLine
                    strCadena += "RetencionTipoFactor2=Tasa" & vbNewLine
                    strCadena += "RetencionTasaOCuota2=" & cr.Tasa_IVA_Retenido & vbNewLine
                    strCadena += "RetencionImporte2=" & Math.Round(cr.IVA_Retenido, 2) & vbNewLine
                    strCadena += vbNewLine

                    IVA_Retenido_Total += Math.Round(cr.IVA_Retenido, 2)
                    ISR_Retenido_Total += Math.Round(cr.ISR_Retenido, 2)
                End If
            End If


        Next
        strCadena += vbNewLine
        ' [Impuestos] is always written. When every total is zero, it stays an empty section.
        strCadena += "[Impuestos]" & vbNewLine

        ' TotalImpuestosRetenidos appears only when the retained sum is positive. Example: ISR
        ' 10.00 plus IVA 10.67 gives 20.67.
        If (IVA_Retenido_Total + ISR_Retenido_Total > 0) Then
            strCadena += "TotalImpuestosRetenidos=" & Math.Round(IVA_Retenido_Total + ISR_Retenido_Total, 2) & vbNewLine
        End If

        ' TotalImpuestosTrasladados adds the three per-rate amounts. Example: 16.00 at 16% plus
        ' 4.00 at 8% gives 20.00. A note whose transferred amounts are all zero omits the key.
        If (IVA_Trasladado_16 + IVA_Trasladado_8 + IVA_Trasladado_0 > 0) Then
            strCadena += "TotalImpuestosTrasladados=" & Math.Round(IVA_Trasladado_16 + IVA_Trasladado_8 + IVA_Trasladado_0, 2) & vbNewLine
        End If
        ' The retention summary uses one of three layouts, chosen by which totals are positive.
        ' When both are, ISR is entry 1 and IVA entry 2, matching the concept order. Only impuesto
        ' and amount are written at this level, with no base, factor or rate.
        If IVA_Retenido_Total = 0 And ISR_Retenido_Total > 0 Then
            strCadena += "RetencionImpuesto1=001" & vbNewLine
            strCadena += "RetencionImporte1=" & Math.Round(ISR_Retenido_Total, 2) & vbNewLine

        End If
        If IVA_Retenido_Total > 0 And ISR_Retenido_Total = 0 Then
            strCadena += "RetencionImpuesto1=002" & vbNewLine
            strCadena += "RetencionImporte1=" & Math.Round(IVA_Retenido_Total, 2) & vbNewLine
        End If
        If IVA_Retenido_Total > 0 And ISR_Retenido_Total > 0 Then
            strCadena += "RetencionImpuesto1=001" & vbNewLine
            strCadena += "RetencionImporte1=" & Math.Round(ISR_Retenido_Total, 2) & vbNewLine
            strCadena += "RetencionImpuesto2=002" & vbNewLine
            strCadena += "RetencionImporte2=" & Math.Round(IVA_Retenido_Total, 2) & vbNewLine
        End If

        ' The traslado summary uses one of seven layouts, chosen by which of the three rate
        ' amounts are positive. Entries always run 16% before 8% before 0%, numbered from 1. The
        ' test looks at tax amounts, not bases. Bases and amounts are written as accumulated, and
        ' rates as fixed six-decimal text.
        strCadena += vbNewLine
        If IVA_Trasladado_16 = 0 And IVA_Trasladado_8 = 0 And IVA_Trasladado_0 > 0 Then
            strCadena += "TrasladoBase1=" & IVA_Trasladado_0_Base & vbNewLine
            strCadena += "TrasladoImpuesto1=002" & vbNewLine
            strCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
            strCadena += "TrasladoTasaOCuota1=0" & vbNewLine
            strCadena += "TrasladoImporte1=" & IVA_Trasladado_0 & vbNewLine
        End If
        If IVA_Trasladado_16 = 0 And IVA_Trasladado_8 > 0 And IVA_Trasladado_0 = 0 Then
            strCadena += "TrasladoBase1=" & IVA_Trasladado_8_Base & vbNewLine
            strCadena += "TrasladoImpuesto1=002" & vbNewLine
            strCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
            strCadena += "TrasladoTasaOCuota1=0.080000" & vbNewLine
            strCadena += "TrasladoImporte1=" & IVA_Trasladado_8 & vbNewLine
        End If
        If IVA_Trasladado_16 = 0 And IVA_Trasladado_8 > 0 And IVA_Trasladado_0 > 0 Then
            strCadena += "TrasladoBase1=" & IVA_Trasladado_8_Base & vbNewLine
            strCadena += "TrasladoImpuesto1=002" & vbNewLine
            strCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
            strCadena += "TrasladoTasaOCuota1=0.080000" & vbNewLine
            strCadena += "TrasladoImporte1=" & IVA_Trasladado_8 & vbNewLine
            strCadena += vbNewLine

            strCadena += "TrasladoBase2=" & IVA_Trasladado_0_Base & vbNewLine
            strCadena += "TrasladoImpuesto2=002" & vbNewLine
            strCadena += "TrasladoTipoFactor2=Tasa" & vbNewLine
            strCadena += "TrasladoTasaOCuota2=0" & vbNewLine
            strCadena += "TrasladoImporte2=" & IVA_Trasladado_0 & vbNewLine
        End If
        If IVA_Trasladado_16 > 0 And IVA_Trasladado_8 = 0 And IVA_Trasladado_0 = 0 Then
            strCadena += "TrasladoBase1=" & IVA_Trasladado_16_Base & vbNewLine
            strCadena += "TrasladoImpuesto1=002" & vbNewLine
            strCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
            strCadena += "TrasladoTasaOCuota1=0.160000" & vbNewLine
            strCadena += "TrasladoImporte1=" & IVA_Trasladado_16 & vbNewLine
        End If
        If IVA_Trasladado_16 > 0 And IVA_Trasladado_8 = 0 And IVA_Trasladado_0 > 0 Then
            strCadena += "TrasladoBase1=" & IVA_Trasladado_16_Base & vbNewLine
            strCadena += "TrasladoImpuesto1=002" & vbNewLine
            strCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
            strCadena += "TrasladoTasaOCuota1=0.160000" & vbNewLine
            strCadena += "TrasladoImporte1=" & IVA_Trasladado_16 & vbNewLine
            strCadena += vbNewLine

            strCadena += "TrasladoBase2=" & IVA_Trasladado_0_Base & vbNewLine
            strCadena += "TrasladoImpuesto2=002" & vbNewLine
            strCadena += "TrasladoTipoFactor2=Tasa" & vbNewLine
            strCadena += "TrasladoTasaOCuota2=0" & vbNewLine
            strCadena += "TrasladoImporte2=" & IVA_Trasladado_0 & vbNewLine
        End If
        If IVA_Trasladado_16 > 0 And IVA_Trasladado_8 > 0 And IVA_Trasladado_0 = 0 Then
            strCadena += "TrasladoBase1=" & IVA_Trasladado_16_Base & vbNewLine
            strCadena += "TrasladoImpuesto1=002" & vbNewLine
            strCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
            strCadena += "TrasladoTasaOCuota1=0.160000" & vbNewLine
            strCadena += "TrasladoImporte1=" & IVA_Trasladado_16 & vbNewLine
            strCadena += vbNewLine

            strCadena += "TrasladoBase2=" & IVA_Trasladado_8_Base & vbNewLine
            strCadena += "TrasladoImpuesto2=002" & vbNewLine
            strCadena += "TrasladoTipoFactor2=Tasa" & vbNewLine
            strCadena += "TrasladoTasaOCuota2=0.080000" & vbNewLine
            strCadena += "TrasladoImporte2=" & IVA_Trasladado_8 & vbNewLine
        End If
        If IVA_Trasladado_16 > 0 And IVA_Trasladado_8 > 0 And IVA_Trasladado_0 > 0 Then
            strCadena += "TrasladoBase1=" & IVA_Trasladado_16_Base & vbNewLine
            strCadena += "TrasladoImpuesto1=002" & vbNewLine
            strCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
            strCadena += "TrasladoTasaOCuota1=0.160000" & vbNewLine
            strCadena += "TrasladoImporte1=" & IVA_Trasladado_16 & vbNewLine
            strCadena += vbNewLine

            strCadena += "TrasladoBase2=" & IVA_Trasladado_8_Base & vbNewLine
            strCadena += "TrasladoImpuesto2=002" & vbNewLine
            strCadena += "TrasladoTipoFactor2=Tasa" & vbNewLine
            strCadena += "TrasladoTasaOCuota2=0.080000" & vbNewLine
            strCadena += "TrasladoImporte2=" & IVA_Trasladado_8 & vbNewLine
            strCadena += vbNewLine

            strCadena += "TrasladoBase3=" & IVA_Trasladado_0_Base & vbNewLine
            strCadena += "TrasladoImpuesto3=002" & vbNewLine
            strCadena += "TrasladoTipoFactor3=Tasa" & vbNewLine
            strCadena += "TrasladoTasaOCuota3=0" & vbNewLine
            strCadena += "TrasladoImporte3=" & IVA_Trasladado_0 & vbNewLine

        End If
        Return strCadena

    End Function
    ''' <summary>
    ''' Stamps a credit note end to end and returns the result of saving its header. The steps must
    ''' run in this order: validation, INI text, INI file, GeneraCFD with the key password,
    ''' TimbrarCFD, reading [Timbre] back, storing the XML, then updating the record. Each failure
    ''' shows a message, deletes the INI and returns False. Total is captured unrounded from the
    ''' record before any change, for the QR text.
    ''' </summary>
    Public Function TimbrarNotaDeCredito(ByVal xIdNotaCredito As Integer) As Boolean
        If Me.Se_Puede_Timbrar = False Then
            Return False
        End If
        Dim N_Nc As New N_NotasDeCredito
        Dim N_Em As New N_Emisor
        Dim N_Cli As New N_Clientes
        Dim N_Fact As New N_Facturas

        Dim Dt_Em As Emisor = N_Em.Cargar
        Dim Dt_Nc As NotaDeCredito = N_Nc.Cargar(xIdNotaCredito)
        Dim Total As String = Dt_Nc.Total.ToString
        Dim Dt_Fact As Factura = N_Fact.Cargar(Dt_Nc.Id_Factura)
        Dim Dt_Cli As Clientes = N_Cli.Cargar(Dt_Fact.Id_Cliente)
        Dim Rfc_Cliente As String = Dt_Cli.RFC
        Dim strClavePrivada = Dt_Em.Clave_Privada
        Dim strNombreArchIni As String
        Dim strStringArchIni As String

        strStringArchIni = Armar_String_ArchivoIni_NotaDeCredito(xIdNotaCredito)
        strNombreArchIni = Dt_Em.Path_Comprobantes_Timbrados & "\ArchivoIniNotaDeCredito.ini"

        ' Archivos_INI is bound to the path before the file exists. GetString is called on it only
        ' after the native calls have written their results into that file.
        Dim Ar_Ini As New Archivos_INI(strNombreArchIni)
        Dim intErrCode As Integer
        If Grabar_Archivo_Ini(strStringArchIni, strNombreArchIni) Then
            'Se crea el XML
            intErrCode = GeneraCFD(strNombreArchIni, strClavePrivada)

            If intErrCode = TError.OK Then
                'Si se crea bien el XML se firma
                intErrCode = TimbrarCFD(strNombreArchIni)
                ' Both native calls must return OK. After TimbrarCFD succeeds, the INI holds a
                ' [Timbre] section that supplies every stamp field set below.
                If intErrCode = TError.OK Then
                    With Dt_Nc
                        .Comprobante = "NOTA DE CREDITO"
                        .Status = "TIMBRADO"
                        .Serie = Ar_Ini.GetString("Comprobante", "Serie", "")
                        ' Int converts the Folio text through a number, so the key must hold
                        ' digits. An empty value raises a conversion error.
                        .Folio = Int(Ar_Ini.GetString("Comprobante", "Folio", ""))
                        ' Archivo_txt keeps the exact INI text that was written and sent to the
                        ' library.
                        .Archivo_txt = strStringArchIni
                        .UUID = Ar_Ini.GetString("Timbre", "UUID", "")
                        .FechaTimbrado = Ar_Ini.GetString("Timbre", "FechaTimbrado", "")
                        .RFCProvCertif = Ar_Ini.GetString("Timbre", "RFCProvCertif", "")
                        .Leyenda = Ar_Ini.GetString("Timbre", "Leyenda", "")
                        .SelloCFD = Ar_Ini.GetString("Timbre", "SelloCFD", "")
                        .NoCertificadoSAT = Ar_Ini.GetString("Timbre", "NoCertificadoSAT", "")
                        .SelloSAT = Ar_Ini.GetString("Timbre", "SelloSAT", "")
                        .CadenaOriginal = Ar_Ini.GetString("Timbre", "CadenaOriginal", "")

                        Dim strNombreArchTimbrado As String = Ar_Ini.GetString("Parametros", "XMLDestino", "")

                        ' The XML path is the XMLDestino value from the INI, that is, the file
                        ' name the note builder chose. It is stored against the note's Id before
                        ' the header update below.
                        N_Nc.Poner_XML_Timbrado_En_BaseDeDatos(strNombreArchTimbrado, .Id)

                        'esta puede ser una cadena para iniciar el sistema de busqueda del sat en internet
                        Dim StrQRCode = "https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx?id=" & .UUID & _
                                                                     "&re=" & Dt_Em.RFC & _
                                                                     "&rr=" & Rfc_Cliente & _
                                                                     "&tt=" & Total & _
                                                                     "&fe=" & Mid(.SelloCFD, .SelloCFD.Length - 7, 8)

                        ' The verification text joins the UUID, the emitter RFC, the receptor RFC,
                        ' the unrounded total and the last eight characters of SelloCFD. Mid is
                        ' 1-based, so a start of Length-7 with length 8 ends on the final
                        ' character: a 344-character seal gives characters 337 to 344. SelloCFD
                        ' must hold at least eight characters, because a start below 1 makes Mid
                        ' raise.
                        .Cadena_Imagen_QR_Code = StrQRCode


                    End With

                    ' The INI is deleted only after every stamp field has been read from it, since
                    ' the record is filled from that file.
                    If System.IO.File.Exists(strNombreArchIni) Then
                        System.IO.File.Delete(strNombreArchIni)
                    End If

                    ' Its result becomes this method's result. A note stamped by the provider
                    ' whose local save fails therefore still returns False.
                    Return N_Nc.Actualizar(Dt_Nc, False) 'solo actualizo los datos del encabezado de la factura.
                Else
                    Dim stErrorAlFirmar_Cad As String
                    Dim stErrorAlFirmar_Ext As String
                    ' On a stamping failure, the library's messages are read from ErrorCad and
                    ' ErrorExt in [Parametros]. Each non-empty one is shown in its own box, and
                    ' empty ones are skipped.
                    stErrorAlFirmar_Cad = Ar_Ini.GetString("Parametros", "ErrorCad", "")
                    stErrorAlFirmar_Ext = Ar_Ini.GetString("Parametros", "ErrorExt", "")
                    If stErrorAlFirmar_Cad.Length > 0 Then
                        MsgBox(stErrorAlFirmar_Cad, MsgBoxStyle.Critical, "Error al timbrar.")
                    End If
                    If stErrorAlFirmar_Ext.Length > 0 Then
                        MsgBox(stErrorAlFirmar_Ext, MsgBoxStyle.Critical, "Error al timbrar.")
                    End If
                    If IO.File.Exists(strNombreArchIni) Then
                        IO.File.Delete(strNombreArchIni)
                    End If
                    Return False
                End If
            Else
                If IO.File.Exists(strNombreArchIni) Then
                    IO.File.Delete(strNombreArchIni)
                End If
                ' A GeneraCFD failure shows a fixed message. Unlike the stamping branch, ErrorCad
                ' and ErrorExt are not read here.
                MsgBox("Error al firmar el archivo XML, ANTES de enviarlo a timbrar", MsgBoxStyle.Critical, "Error local al timbrar")
                Return False
            End If
        Else
            If IO.File.Exists(strNombreArchIni) Then
                IO.File.Delete(strNombreArchIni)
            End If
            MsgBox("Error al crear el archivo de datos, ANTES de crear el XML", MsgBoxStyle.Critical, "Error local al timbrar")
            Return False
        End If
    End Function
    ''' <summary>
    ''' Stamps an invoice. It uses the global public builder when the client's RFC is XAXX010101000
    ''' and the client builder otherwise, then follows the same GeneraCFD, TimbrarCFD, read
    ''' [Timbre], store XML and update order as the credit-note path. The invoice and client are
    ''' loaded before Se_Puede_Timbrar runs. On the signing and stamping failure paths the INI stays
    ''' on disk, and the library's ErrorCad and ErrorExt texts are shown.
    ''' </summary>
    Public Function TimbrarFactura(ByVal xId_Factura As Integer) As Boolean
        Dim strStringArchIni As String = ""
        Dim intErrCode As Integer = 0
        Dim esGlobal As Boolean = False
        'Recupero el RFC de la factura, para saber si es a público en general
        Dim N_Fact As New N_Facturas
        Dim Dt_Fact As Factura = N_Fact.Cargar(xId_Factura)
        Dim N_Clientes As New N_Clientes
        Dim Dt_Clientes As Clientes = N_Clientes.Cargar(Dt_Fact.Id_Cliente)
        Dim RFC_Original = Dt_Clientes.RFC
        ' Exact, case-sensitive match. The same RFC is the fixed receptor the global builder
        ' writes, so the rr value in the QR text matches the stamped receptor in both cases.
        If RFC_Original = "XAXX010101000" Then
            esGlobal = True
        End If


        If Me.Se_Puede_Timbrar = False Then Return False

        Dim N_Em As New N_Emisor
        Dim Dt_Em As Emisor = N_Em.Cargar

        Dim Total As String = Dt_Fact.Total.ToString
        Dim strClavePrivada = Dt_Em.Clave_Privada


        If esGlobal Then
            strStringArchIni = Armar_String_ArchivoIni_Factura_GLOBAL(xId_Factura)
        Else
            strStringArchIni = Armar_String_ArchivoIni_Factura_A_CLIENTE(xId_Factura)
        End If
        ' Fixed file name in the stamped-documents folder, so two invoices stamped at once would
        ' write the same INI.
        Dim strNombreArchIni = Dt_Em.Path_Comprobantes_Timbrados & "\ArchivoIniFactura.ini"
        Dim Ar_Ini As New Archivos_INI(strNombreArchIni)
        ' When the write fails, Grabar_Archivo_Ini has already shown its message, so this branch
        ' just returns False at the end.
        If Grabar_Archivo_Ini(strStringArchIni, strNombreArchIni) Then
            'Se crea el XML
            intErrCode = GeneraCFD(strNombreArchIni, strClavePrivada)

            If intErrCode = TError.OK Then
                'Si se crea bien el XML se firma
                intErrCode = TimbrarCFD(strNombreArchIni)
                If intErrCode = TError.OK Then
                    '----------------------Datos principales A GRABAR EN LA TABLA DE COMPROBANTES
                    With Dt_Fact
                        .Comprobante = "FACTURA"
                        ' Serie and Folio are read back from the INI, where the builder wrote
                        ' N_Folios' series and next folio. The record thus gets the folio that was
                        ' actually stamped.
                        .Serie = Ar_Ini.GetString("Comprobante", "Serie", "")
                        .Folio = Int(Ar_Ini.GetString("Comprobante", "Folio", ""))
                        .Archivo_txt = strStringArchIni

                        .UUID = Ar_Ini.GetString("Timbre", "UUID", "")
                        .FechaTimbrado = Ar_Ini.GetString("Timbre", "FechaTimbrado", "")
                        .RFCProvCertif = Ar_Ini.GetString("Timbre", "RFCProvCertif", "")
                        .Leyenda = Ar_Ini.GetString("Timbre", "Leyenda", "")

                        .SelloCFD = Ar_Ini.GetString("Timbre", "SelloCFD", "")
                        .NoCertificadoSAT = Ar_Ini.GetString("Timbre", "NoCertificadoSAT", "")

                        .SelloSAT = Ar_Ini.GetString("Timbre", "SelloSAT", "")
                        .CadenaOriginal = Ar_Ini.GetString("Timbre", "CadenaOriginal", "")

                        Dim strNombreArchTimbrado As String = Ar_Ini.GetString("Parametros", "XMLDestino", "")

                        ' Stores the XML file named by XMLDestino against the invoice Id, before
                        ' the QR text and the header update.
                        N_Fact.Poner_XML_Timbrado_En_BaseDeDatos(strNombreArchTimbrado, .Id)

                        Dim StrQRCode = "https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx?id=" & .UUID & _
                                                                     "&re=" & Dt_Em.RFC & _
                                                                     "&rr=" & RFC_Original & _
                                                                     "&tt=" & Total & _
                                                                     "&fe=" & Mid(.SelloCFD, .SelloCFD.Length - 7, 8)

                        ' Same verification text as for credit notes. rr is the client RFC read at
                        ' the start, and tt is the unrounded invoice Total taken before the build.
                        .Cadena_Imagen_QR_Code = StrQRCode
                    End With
                    If System.IO.File.Exists(strNombreArchIni) Then
                        System.IO.File.Delete(strNombreArchIni)
                    End If
                    ' Returns the save result, so a stamped invoice whose header update fails
                    ' returns False.
                    Return N_Fact.Actualizar(Dt_Fact, False) 'solo actualizo los datos del encabezado de la factura.
                Else
                    Dim stErrorAlFirmar_Cad As String = Ar_Ini.GetString("Parametros", "ErrorCad", "")
                    Dim stErrorAlFirmar_Ext As String = Ar_Ini.GetString("Parametros", "ErrorExt", "")
                    If stErrorAlFirmar_Cad.Length > 0 Then
                        MsgBox(stErrorAlFirmar_Cad, MsgBoxStyle.Critical, "Error al timbrar.")
                    End If
                    If stErrorAlFirmar_Ext.Length > 0 Then
                        MsgBox(stErrorAlFirmar_Ext, MsgBoxStyle.Critical, "Error al timbrar.")
                    End If
                    Return False
                End If
            Else
                ' The first box shows the INI path with OK and Cancel buttons, and the answer is
                ' not read. The library's ErrorCad and ErrorExt texts follow when present.
                MsgBox(strNombreArchIni, MsgBoxStyle.OkCancel, "Error al CREAR el XML")
                Dim stErrorAlCrear_Cad As String = Ar_Ini.GetString("Parametros", "ErrorCad", "")
                Dim stErrorAlCrear_Ext As String = Ar_Ini.GetString("Parametros", "ErrorExt", "")
                If stErrorAlCrear_Cad.Length > 0 Then
                    MsgBox(stErrorAlCrear_Cad, MsgBoxStyle.Critical, "Error al timbrar.")
                End If
                If stErrorAlCrear_Ext.Length > 0 Then
                    MsgBox(stErrorAlCrear_Ext, MsgBoxStyle.Critical, "Error al timbrar.")
                End If
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Builds the INI for a global invoice to the general public (TipoDeComprobante=I) with
    ''' CalcularImportes=SI. It writes a fixed receptor and replaces each line's product, unit and
    ''' description with fixed values, keeping only its amounts and tax flags. The [Impuestos]
    ''' summary takes its rates from TasasOCUotas_Default instead of from the lines, so it relies on
    ''' every line sharing those default rates.
    ''' </summary>
    Public Function Armar_String_ArchivoIni_Factura_GLOBAL(ByVal xId_Factura As Integer) As String
        Dim N_Fact As New N_Facturas
        Dim N_Em As New N_Emisor
        Dim N_RegF As New N_RegimenFiscal
        Dim Dt_Fact As Factura = N_Fact.Cargar(xId_Factura)
        Dim Dt_Em As Emisor = N_Em.Cargar
        Dim Dt_RegFEm As Regimen_Fiscal = N_RegF.Cargar(Dt_Em.Id_RegimenFiscal)

        'Datos necesarios para armar el ini
        Dim N_Fol As New N_Folios
        Dim strPathDestino As String = Dt_Em.Path_Comprobantes_Timbrados

        Dim strNombreArchRespuesta As String
        ' Example: series "A" and next folio 120 give <folder>\Factura_A120.xml. SiguienteFactura
        ' is called again for Folio and for every NoIdentificacion, so the file name, folio and
        ' identifiers agree only if it returns the same number throughout one build.
        strNombreArchRespuesta = strPathDestino & "\" & "Factura_" & N_Fol.Get_Serie_Facturas & N_Fol.SiguienteFactura.ToString & ".xml"

        Dim Total_Impuestos_Retenidos As Decimal = 0
        Dim Total_Iva_Trasladado As Decimal = 0
        Dim Total_Iva_Trasladado_Base As Decimal = 0
        Dim Total_ISR_Retenido_Base As Decimal = 0
        Dim Total_Iva_Retenido_Base As Decimal = 0
        Dim Importe_Iva_Retenido As Decimal = 0
        Dim Total_ISR_Retenido As Decimal = 0

        Dim Contador As Integer = 0
        ' Default rates used only in the summary section. Each concept still writes its own stored
        ' rate on its lines.
        Dim N_tcou As New N_TasasOCUotas_Default
        Dim Dt_tcou As TasasOCUotas_Default = N_tcou.Cargar


        Dim stCadena As String = ""

        stCadena += "[Parametros] " & vbNewLine
        stCadena += "Certificado=" & Dt_Em.Archivo_CER & vbNewLine
        stCadena += "LlavePrivada=" & Dt_Em.Archivo_KEY & vbNewLine
        stCadena += "XMLDestino=" & strNombreArchRespuesta & vbNewLine
        stCadena += "PAC=ECODEX " & vbNewLine
        stCadena += "Bitacora=" & vbNewLine
        stCadena += "ErrorCad= " & vbNewLine
        stCadena += "ErrorExt= " & vbNewLine
        stCadena += "CalcularImportes=SI" & vbNewLine

        stCadena += vbNewLine
        stCadena += "[ECODEX] " & vbNewLine
        If ConfigSistema.Modo = "DEMO" Then
            stCadena += "Servicio=Prueba" & vbNewLine
        Else
            stCadena += "Servicio=Produccion" & vbNewLine
        End If
        stCadena += "TransaccionID=" & Dt_Fact.Id.ToString & vbNewLine
        stCadena += vbNewLine
        stCadena += "[Comprobante]" & vbNewLine
        stCadena += "Version=4.0" & vbNewLine
        stCadena += "Serie=" & N_Fol.Get_Serie_Facturas & vbNewLine
        stCadena += "Folio=" & N_Fol.SiguienteFactura.ToString & vbNewLine
        stCadena += "Fecha=" & vbNewLine
        stCadena += "FormaPago=" & Dt_Fact.FormaPago & vbNewLine
        ' The explicit ToEven gives the same result as the plain Math.Round used for Descuento,
        ' because the two-argument Math.Round already rounds a midpoint to the even digit.
        stCadena += "SubTotal=" & Math.Round(Dt_Fact.SubTotal1, 2, MidpointRounding.ToEven).ToString & vbNewLine
        If Dt_Fact.Descuento > 0 Then
            stCadena += "Descuento=" & Math.Round(Dt_Fact.Descuento, 2).ToString & vbNewLine
        End If
        If Dt_Fact.Moneda = "MXN" Then
            stCadena += "Moneda=MXN" & vbNewLine
            stCadena += "TipoCambio=1" & vbNewLine
        Else
            stCadena += "Moneda=" & Dt_Fact.Moneda & vbNewLine
            ' TipoCambio is rounded to two decimals here, while the credit-note builder writes
            ' Cotizacion unrounded.
            stCadena += "TipoCambio= " & Math.Round(Dt_Fact.Cotizacion, 2, MidpointRounding.ToEven) & vbNewLine
        End If
        stCadena += "Total=" & Math.Round(Dt_Fact.Total, 2, MidpointRounding.ToEven) & vbNewLine
        stCadena += "TipoDeComprobante=I" & vbNewLine
        stCadena += "Exportacion=01" & vbNewLine
        stCadena += "MetodoPago=" & Dt_Fact.MetodoPago & vbNewLine
        stCadena += "LugarExpedicion=" & Dt_Em.CP & vbNewLine
        stCadena += "Confirmacion= " & vbNewLine
        stCadena += vbNewLine
        ' Period code, months and year for the global information come from a new
        ' Periodicidad_FactGlobal instance at build time.
        Dim InstPeriodicidad As New Periodicidad_FactGlobal
        stCadena += "GlobalPeriodicidad=" & InstPeriodicidad.Periodicidad & vbNewLine
        stCadena += "GlobalMeses=" & InstPeriodicidad.Meses & vbNewLine
        stCadena += "GlobalAno=" & InstPeriodicidad.Año & vbNewLine
        stCadena += vbNewLine
        stCadena += "[Emisor]" & vbNewLine
        stCadena += "Rfc=" & Dt_Em.RFC & vbNewLine
        stCadena += "Nombre=" & GetNombreEmisor() & vbNewLine
        stCadena += "RegimenFiscal=" & Dt_RegFEm.Codigo & vbNewLine

        stCadena += vbNewLine
        stCadena += "[Receptor] " & vbNewLine
        ' Fixed receptor: the generic RFC (written with a space after the equals sign), the name
        ' PUBLICO EN GENERAL, the emitter's own postal code as fiscal domicile, regime 616 and use
        ' S01.
        stCadena += "Rfc= XAXX010101000" & vbNewLine
        stCadena += "Nombre=PUBLICO EN GENERAL" & vbNewLine
        stCadena += "DomicilioFiscalReceptor=" & Dt_Em.CP & vbNewLine
        stCadena += "RegimenFiscalReceptor=616" & vbNewLine
        stCadena += "UsoCFDI=S01" & vbNewLine
        stCadena += vbNewLine


        ' One concept per invoice line. Each has Cantidad 1, and both ValorUnitario and Importe
        ' equal the line's unrounded SubTotal1: a line with SubTotal1 of 150 becomes Cantidad=1,
        ' ValorUnitario=150, Importe=150.
        For Each cr As Facturas_Conceptos In N_Fact.Get_ListaConceptos(Dt_Fact.Id)
            Contador = Contador + 1
            stCadena += "[Concepto" & Contador.ToString & "]" & vbNewLine
            ' Every concept gets the same NoIdentificacion: the invoice's next folio.
            stCadena += "NoIdentificacion=" & N_Fol.SiguienteFactura.ToString & vbNewLine
            stCadena += "Cantidad=1" & vbNewLine
            stCadena += "ClaveProdServ=01010101" & vbNewLine
            stCadena += "ClaveUnidad=ACT" & vbNewLine
            stCadena += "Descripcion=Venta" & vbNewLine
            stCadena += "ValorUnitario=" & cr.SubTotal1.ToString & vbNewLine
            stCadena += "Importe=" & cr.SubTotal1.ToString & vbNewLine

            If cr.Descuento > 0 Then
                stCadena += "Descuento=" & cr.Descuento.ToString & vbNewLine
            End If
            ' Unlike the credit-note builder, there is no ObjImponible test here. The three flags
            ' alone decide which tax lines are written.
            stCadena += "ObjetoImp=" & cr.ObjImponible & vbNewLine
            stCadena += vbNewLine
            ' The seven flag blocks mirror the other builders, testing Traslada_IVA, Retiene_IVA
            ' and Retiene_ISR in that order; all three False writes nothing. Bases, rates and
            ' amounts are written with ToString, unrounded, and each block also grows the matching
            ' base and amount totals.
            If cr.Traslada_IVA = False And cr.Retiene_IVA = False And cr.Retiene_ISR = True Then
                stCadena += "RetencionBase1= " & cr.Base_ISR_Retenido.ToString & vbNewLine
                Total_ISR_Retenido_Base += cr.Base_ISR_Retenido
                stCadena += "RetencionImpuesto1=001" & vbNewLine
                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & cr.Tasa_ISR_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte1= " & cr.ISR_Retenido.ToString & vbNewLine
                Total_ISR_Retenido += cr.ISR_Retenido
                stCadena += vbNewLine

                ' Total_Impuestos_Retenidos collects every retained amount, IVA and ISR alike,
                ' and becomes TotalImpuestosRetenidos below.
                Total_Impuestos_Retenidos += cr.ISR_Retenido
            End If
            If cr.Traslada_IVA = False And cr.Retiene_IVA = True And cr.Retiene_ISR = False Then
                stCadena += "RetencionBase1=" & cr.Base_IVA_Retenido.ToString & vbNewLine
                Total_Iva_Retenido_Base += cr.Base_IVA_Retenido
                stCadena += "RetencionImpuesto1=002" & vbNewLine
                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & cr.Tasa_IVA_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte1= " & cr.IVA_Retenido.ToString & vbNewLine
                Importe_Iva_Retenido += cr.IVA_Retenido
                stCadena += vbNewLine
                Total_Impuestos_Retenidos += cr.IVA_Retenido
            End If
            ' With both retentions, IVA is retention 1 and ISR retention 2, the reverse of the
            ' credit-note order. The summary below follows this order.
            If cr.Traslada_IVA = False And cr.Retiene_IVA = True And cr.Retiene_ISR = True Then
                stCadena += "RetencionBase1= " & cr.Base_IVA_Retenido.ToString & vbNewLine
                Total_Iva_Retenido_Base += cr.Base_IVA_Retenido
                stCadena += "RetencionImpuesto1=002" & vbNewLine
                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & cr.Tasa_IVA_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte1= " & cr.IVA_Retenido.ToString & vbNewLine
                Importe_Iva_Retenido += cr.IVA_Retenido
                stCadena += vbNewLine
                stCadena += "RetencionBase2= " & cr.Base_ISR_Retenido.ToString & vbNewLine
                Total_ISR_Retenido_Base += cr.Base_ISR_Retenido
                stCadena += "RetencionImpuesto2=001" & vbNewLine
                stCadena += "RetencionTipoFactor2=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota2=" & cr.Tasa_ISR_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte2= " & cr.ISR_Retenido.ToString & vbNewLine
                Total_ISR_Retenido += cr.ISR_Retenido
                stCadena += vbNewLine
                Total_Impuestos_Retenidos += cr.IVA_Retenido + cr.ISR_Retenido
            End If
            If cr.Traslada_IVA = True And cr.Retiene_IVA = False And cr.Retiene_ISR = False Then
                stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                ' Total_Iva_Trasladado_Base adds the traslado base, not the tax, whatever the
                ' concept's rate. The tax goes to Total_Iva_Trasladado.
                Total_Iva_Trasladado_Base += cr.Base_IVA_Trasladado
                stCadena += "TrasladoImpuesto1=002" & vbNewLine
                stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota1=" & cr.Tasa_IVA_Trasladado.ToString & vbNewLine
                stCadena += "TrasladoImporte1=" & cr.IVA_Trasladado.ToString & vbNewLine
                stCadena += vbNewLine
                ' Total_Iva_Trasladado adds line amounts of any rate. The summary writes the sum
                ' under the single default rate from Dt_tcou.
                Total_Iva_Trasladado += cr.IVA_Trasladado
            End If
            If cr.Traslada_IVA = True And cr.Retiene_IVA = False And cr.Retiene_ISR = True Then
                stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                Total_Iva_Trasladado_Base += cr.Base_IVA_Trasladado
                stCadena += "TrasladoImpuesto1=002" & vbNewLine
                stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota1=" & cr.Tasa_IVA_Trasladado.ToString & vbNewLine
                stCadena += "TrasladoImporte1=" & cr.IVA_Trasladado.ToString & vbNewLine
                stCadena += vbNewLine
                stCadena += "RetencionBase1= " & cr.Base_ISR_Retenido.ToString & vbNewLine
                Total_ISR_Retenido_Base += cr.Base_ISR_Retenido
                stCadena += "RetencionImpuesto1=001" & vbNewLine
                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & cr.Tasa_ISR_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte1= " & cr.ISR_Retenido.ToString & vbNewLine
                Total_ISR_Retenido += cr.ISR_Retenido
                stCadena += vbNewLine
                Total_Impuestos_Retenidos += cr.ISR_Retenido
                Total_Iva_Trasladado += cr.IVA_Trasladado
            End If
            If cr.Traslada_IVA = True And cr.Retiene_IVA = True And cr.Retiene_ISR = False Then
                stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                Total_Iva_Trasladado_Base += cr.Base_IVA_Trasladado
                stCadena += "TrasladoImpuesto1=002" & vbNewLine
                stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota1=" & cr.Tasa_IVA_Trasladado.ToString & vbNewLine
                stCadena += "TrasladoImporte1=" & cr.IVA_Trasladado.ToString & vbNewLine
                stCadena += vbNewLine
                stCadena += "RetencionBase1= " & cr.Base_IVA_Retenido.ToString & vbNewLine
                Total_Iva_Retenido_Base += cr.Base_IVA_Retenido
                stCadena += "RetencionImpuesto1=002" & vbNewLine
                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & cr.Tasa_IVA_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte1= " & cr.IVA_Retenido.ToString & vbNewLine
                Importe_Iva_Retenido += cr.IVA_Retenido
                stCadena += vbNewLine
                Total_Impuestos_Retenidos += cr.IVA_Retenido
                Total_Iva_Trasladado += cr.IVA_Trasladado
            End If
            If cr.Traslada_IVA = True And cr.Retiene_IVA = True And cr.Retiene_ISR = True Then
                stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                Total_Iva_Trasladado_Base += cr.Base_IVA_Trasladado
                stCadena += "TrasladoImpuesto1=002" & vbNewLine
                stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota1=" & cr.Tasa_IVA_Trasladado.ToString & vbNewLine
                stCadena += "TrasladoImporte1=" & cr.IVA_Trasladado.ToString & vbNewLine
                stCadena += vbNewLine
                stCadena += "RetencionBase1= " & cr.Base_IVA_Retenido.ToString & vbNewLine
                Total_Iva_Retenido_Base += cr.Base_IVA_Retenido
                stCadena += "RetencionImpuesto1=002" & vbNewLine
                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & cr.Tasa_IVA_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte1= " & cr.IVA_Retenido.ToString & vbNewLine
                Importe_Iva_Retenido += cr.IVA_Retenido
                stCadena += vbNewLine
                stCadena += "RetencionBase2= " & cr.Base_ISR_Retenido.ToString & vbNewLine
                Total_ISR_Retenido_Base += cr.Base_ISR_Retenido
                stCadena += "RetencionImpuesto2=001" & vbNewLine
                stCadena += "RetencionTipoFactor2=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota2=" & cr.Tasa_ISR_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte2= " & cr.ISR_Retenido.ToString & vbNewLine
                Total_ISR_Retenido += cr.ISR_Retenido
                stCadena += vbNewLine
                Total_Impuestos_Retenidos += cr.IVA_Retenido + cr.ISR_Retenido
                Total_Iva_Trasladado += cr.IVA_Trasladado
            End If
        Next


        ' The summary uses one of eight layouts, chosen by which of the three base totals is
        ' positive. Rates at this level come from the Dt_tcou defaults, not from the lines.
        ' All-zero bases give an empty [Impuestos] header.
        If Total_Iva_Trasladado_Base = 0 And Total_Iva_Retenido_Base = 0 And Total_ISR_Retenido_Base = 0 Then
            stCadena += "[Impuestos] " & vbNewLine
            stCadena += vbNewLine
        End If
        If Total_Iva_Trasladado_Base = 0 And Total_Iva_Retenido_Base = 0 And Total_ISR_Retenido_Base > 0 Then
            stCadena += "[Impuestos] " & vbNewLine
            ' Example: ISR amounts of 10.00 and 5.005 make Total_Impuestos_Retenidos 15.005,
            ' written as 15.00 because the midpoint rounds to the even cent.
            stCadena += "TotalImpuestosRetenidos=" & Math.Round(Total_Impuestos_Retenidos, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            stCadena += "RetencionBase1=" & Math.Round(Total_ISR_Retenido_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "RetencionImpuesto1=001" & vbNewLine

            stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
            stCadena += "RetencionTasaOCuota1=" & Dt_tcou.Retension_ISR.ToString & vbNewLine
            stCadena += "RetencionImporte1=" & Math.Round(Total_ISR_Retenido, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

        End If
        ' IVA retention only: one summary retention with impuesto 002, the accumulated base and
        ' amount, and the default IVA retention rate.
        If Total_Iva_Trasladado_Base = 0 And Total_Iva_Retenido_Base > 0 And Total_ISR_Retenido_Base = 0 Then
            stCadena += "[Impuestos] " & vbNewLine
            stCadena += "TotalImpuestosRetenidos=" & Math.Round(Total_Impuestos_Retenidos, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            stCadena += "RetencionBase1=" & Math.Round(Total_Iva_Retenido_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "RetencionImpuesto1=002" & vbNewLine
            stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
            stCadena += "RetencionTasaOCuota1=" & Dt_tcou.Retension_IVA.ToString & vbNewLine
            stCadena += "RetencionImporte1=" & Math.Round(Importe_Iva_Retenido, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

        End If
        ' Both retentions, no transfer: IVA is entry 1 and ISR entry 2, each with its default rate
        ' and amounts rounded half to even.
        If Total_Iva_Trasladado_Base = 0 And Total_Iva_Retenido_Base > 0 And Total_ISR_Retenido_Base > 0 Then
            stCadena += "[Impuestos] " & vbNewLine
            stCadena += "TotalImpuestosRetenidos=" & Math.Round(Total_Impuestos_Retenidos, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            stCadena += "RetencionBase1=" & Math.Round(Total_Iva_Retenido_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "RetencionImpuesto1=002" & vbNewLine
            stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
            stCadena += "RetencionTasaOCuota1=" & Dt_tcou.Retension_IVA.ToString & vbNewLine
            stCadena += "RetencionImporte1=" & Math.Round(Importe_Iva_Retenido, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            stCadena += "RetencionBase2=" & Math.Round(Total_ISR_Retenido_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "RetencionImpuesto2=001" & vbNewLine
            stCadena += "RetencionTipoFactor2=Tasa" & vbNewLine
            stCadena += "RetencionTasaOCuota2=" & Dt_tcou.Retension_ISR.ToString & vbNewLine
            stCadena += "RetencionImporte2=" & Math.Round(Total_ISR_Retenido, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine
        End If
        ' Transferred IVA only: one summary entry with the accumulated base and amount. Example:
        ' bases 100 and 200 with taxes 16 and 32 give a base of 300 and an amount of 48 under the
        ' default transfer rate.
        If Total_Iva_Trasladado_Base > 0 And Total_Iva_Retenido_Base = 0 And Total_ISR_Retenido_Base = 0 Then
            stCadena += "[Impuestos] " & vbNewLine
            stCadena += "TotalImpuestosTrasladados=" & Math.Round(Total_Iva_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            stCadena += "TrasladoBase1=" & Math.Round(Total_Iva_Trasladado_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "TrasladoImpuesto1=002" & vbNewLine
            stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
            stCadena += "TrasladoTasaOCuota1=" & Dt_tcou.Traslado_IVA.ToString & vbNewLine
            stCadena += "TrasladoImporte1=" & Math.Round(Total_Iva_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine
        End If
        ' Transfer plus ISR retention: both totals are written first, then traslado 1, then
        ' retention 1 with impuesto 001.
        If Total_Iva_Trasladado_Base > 0 And Total_Iva_Retenido_Base = 0 And Total_ISR_Retenido_Base > 0 Then
            stCadena += "[Impuestos] " & vbNewLine
            stCadena += "TotalImpuestosTrasladados=" & Math.Round(Total_Iva_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "TotalImpuestosRetenidos=" & Math.Round(Total_Impuestos_Retenidos, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            stCadena += "TrasladoBase1=" & Math.Round(Total_Iva_Trasladado_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "TrasladoImpuesto1=002" & vbNewLine
            stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
            stCadena += "TrasladoTasaOCuota1=" & Dt_tcou.Traslado_IVA.ToString & vbNewLine
            stCadena += "TrasladoImporte1=" & Math.Round(Total_Iva_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            stCadena += "RetencionBase1=" & Math.Round(Total_ISR_Retenido_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "RetencionImpuesto1=001" & vbNewLine
            stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
            stCadena += "RetencionTasaOCuota1=" & Dt_tcou.Retension_ISR.ToString & vbNewLine
            stCadena += "RetencionImporte1=" & Math.Round(Total_ISR_Retenido, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

        End If
        ' Transfer plus IVA retention: traslado 1, then IVA as retention 1 with the default IVA
        ' retention rate.
        If Total_Iva_Trasladado_Base > 0 And Total_Iva_Retenido_Base > 0 And Total_ISR_Retenido_Base = 0 Then
            stCadena += "[Impuestos] " & vbNewLine
            stCadena += "TotalImpuestosTrasladados=" & Math.Round(Total_Iva_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "TotalImpuestosRetenidos=" & Math.Round(Total_Impuestos_Retenidos, 2).ToString & vbNewLine
            stCadena += vbNewLine

            stCadena += "TrasladoBase1=" & Math.Round(Total_Iva_Trasladado_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "TrasladoImpuesto1=002" & vbNewLine
            stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
            stCadena += "TrasladoTasaOCuota1=" & Dt_tcou.Traslado_IVA.ToString & vbNewLine
            stCadena += "TrasladoImporte1=" & Math.Round(Total_Iva_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            stCadena += "RetencionBase1=" & Math.Round(Total_Iva_Retenido_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "RetencionImpuesto1=002" & vbNewLine
            stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
            stCadena += "RetencionTasaOCuota1=" & Dt_tcou.Retension_IVA.ToString & vbNewLine
            stCadena += "RetencionImporte1=" & Math.Round(Importe_Iva_Retenido, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

        End If
        ' All three: traslado 1, IVA retention 1, ISR retention 2, the same order as on the
        ' concept lines.
        If Total_Iva_Trasladado_Base > 0 And Total_Iva_Retenido_Base > 0 And Total_ISR_Retenido_Base > 0 Then
            stCadena += "[Impuestos] " & vbNewLine
            stCadena += "TotalImpuestosTrasladados=" & Math.Round(Total_Iva_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "TotalImpuestosRetenidos=" & Math.Round(Total_Impuestos_Retenidos, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            stCadena += "TrasladoBase1=" & Math.Round(Total_Iva_Trasladado_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "TrasladoImpuesto1=002" & vbNewLine
            stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
            stCadena += "TrasladoTasaOCuota1=" & Dt_tcou.Traslado_IVA.ToString & vbNewLine
            stCadena += "TrasladoImporte1=" & Math.Round(Total_Iva_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            stCadena += "RetencionBase1=" & Math.Round(Total_Iva_Retenido_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "RetencionImpuesto1=002" & vbNewLine
            stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
            stCadena += "RetencionTasaOCuota1=" & Dt_tcou.Retension_IVA.ToString & vbNewLine
            stCadena += "RetencionImporte1=" & Math.Round(Importe_Iva_Retenido, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            stCadena += "RetencionBase2=" & Math.Round(Total_ISR_Retenido_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += "RetencionImpuesto2=001" & vbNewLine
            stCadena += "RetencionTipoFactor2=Tasa" & vbNewLine
            stCadena += "RetencionTasaOCuota2=" & Dt_tcou.Retension_ISR.ToString & vbNewLine
            stCadena += "RetencionImporte2=" & Math.Round(Total_ISR_Retenido, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine
        End If
        Return stCadena

    End Function
    ''' <summary>
    ''' Builds the INI for an ordinary invoice to a registered client, with CalcularImportes=NO, so
    ''' every amount written here is final. Compared with the global builder, it adds payment
    ''' conditions, related CFDI groups from N_Facturas_Relaciones, the client's own receptor data,
    ''' real product data per concept and an optional Predial1 per concept. Transferred IVA is split
    ''' by the fixed rates 16%, 8% and 0%, both on the lines and in the summary. Retention rates in
    ''' the summary come from TasasOCUotas_Default.
    ''' </summary>
    Public Function Armar_String_ArchivoIni_Factura_A_CLIENTE(ByVal xId_Factura As Integer) As String
        Dim N_Fact As New N_Facturas
        Dim N_Em As New N_Emisor
        Dim N_Rec As New N_Clientes
        Dim N_RegF As New N_RegimenFiscal
        Dim N_Fol As New N_Folios
        Dim N_Conc As New N_Conceptos
        Dim Dt_Fact As Factura = N_Fact.Cargar(xId_Factura)
        Dim Dt_Em As Emisor = N_Em.Cargar
        Dim Dt_Rec As Clientes = N_Rec.Cargar(Dt_Fact.Id_Cliente)

        Dim Dt_RegFEm As Regimen_Fiscal = N_RegF.Cargar(Dt_Em.Id_RegimenFiscal)
        Dim Dt_RegFReceptor As Regimen_Fiscal = N_RegF.Cargar(Dt_Rec.Id_RegimenFiscal)


        Dim strPathDestino As String = Dt_Em.Path_Comprobantes_Timbrados

        Dim strNombreArchRespuesta As String
        ' Same naming as the global builder: Factura_<series><next folio>.xml. The Folio key below
        ' calls SiguienteFactura again and must get the same number.
        strNombreArchRespuesta = strPathDestino & "\" & "Factura_" & N_Fol.Get_Serie_Facturas & N_Fol.SiguienteFactura.ToString & ".xml"

        ' Running totals for the summary: per-rate transferred bases (16, 8, 0) and amounts (16,
        ' 8), retention bases and amounts for IVA and ISR, the overall transferred amount, and the
        ' combined retained amount.
        Dim Total_Impuestos_Retenidos As Decimal = 0
        Dim Total_Iva_Trasladado As Decimal = 0
        Dim Base_Iva_16_Trasladado As Decimal = 0
        Dim Base_Iva_8_Trasladado As Decimal = 0
        Dim Base_Iva_0_Trasladado As Decimal = 0
        Dim Importe_Iva_16_Trasladado As Decimal = 0
        Dim Importe_Iva_8_Trasladado As Decimal = 0
        Dim TotalIsrRetenido_Base As Decimal = 0
        Dim Iva_Retenido_Base As Decimal = 0
        Dim Importe_Iva_Retenido As Decimal = 0
        Dim TotalIsrRetenido As Decimal = 0


        Dim Contador As Integer = 0
        Dim N_tcou As New N_TasasOCUotas_Default
        Dim Dt_tcou As TasasOCUotas_Default = N_tcou.Cargar


        Dim stCadena As String = ""

        stCadena += "[Parametros] " & vbNewLine
        stCadena += "Certificado=" & Dt_Em.Archivo_CER & vbNewLine
        stCadena += "LlavePrivada=" & Dt_Em.Archivo_KEY & vbNewLine
        stCadena += "XMLDestino=" & strNombreArchRespuesta & vbNewLine
        stCadena += "PAC=ECODEX " & vbNewLine
        stCadena += "Bitacora=" & vbNewLine
        stCadena += "ErrorCad= " & vbNewLine
        stCadena += "ErrorExt= " & vbNewLine
        stCadena += "CalcularImportes=NO" & vbNewLine

        stCadena += vbNewLine
        stCadena += "[ECODEX] " & vbNewLine
        If ConfigSistema.Modo = "DEMO" Then
            stCadena += "Servicio=Prueba" & vbNewLine
        Else
            stCadena += "Servicio=Produccion" & vbNewLine
        End If
        stCadena += "TransaccionID=" & Dt_Fact.Id.ToString & vbNewLine
        stCadena += vbNewLine
        stCadena += "[Comprobante]" & vbNewLine
        stCadena += "Version=4.0" & vbNewLine
        stCadena += "Serie=" & N_Fol.Get_Serie_Facturas & vbNewLine
        stCadena += "Folio=" & N_Fol.SiguienteFactura.ToString & vbNewLine
        stCadena += "Fecha=" & vbNewLine
        stCadena += "FormaPago=" & Dt_Fact.FormaPago & vbNewLine
        ' CondicionesDePago is written with a space after the equals sign. Among the [Comprobante]
        ' keys, it is the one this builder adds beyond the global builder's.
        stCadena += "CondicionesDePago= " & Dt_Fact.CondicionesDePago & vbNewLine
        stCadena += "SubTotal=" & Math.Round(Dt_Fact.SubTotal1, 2, MidpointRounding.ToEven).ToString & vbNewLine
        If Dt_Fact.Descuento > 0 Then
            stCadena += "Descuento=" & Math.Round(Dt_Fact.Descuento, 2).ToString & vbNewLine
        End If
        If Dt_Fact.Moneda = "MXN" Then
            stCadena += "Moneda=MXN" & vbNewLine
            stCadena += "TipoCambio=1" & vbNewLine
        Else
            stCadena += "Moneda=" & Dt_Fact.Moneda & vbNewLine
            stCadena += "TipoCambio=" & Math.Round(Dt_Fact.Cotizacion, 2, MidpointRounding.ToEven) & vbNewLine
        End If
        stCadena += "Total=" & Math.Round(Dt_Fact.Total, 2, MidpointRounding.ToEven) & vbNewLine
        stCadena += "TipoDeComprobante=I" & vbNewLine
        stCadena += "Exportacion=01" & vbNewLine
        stCadena += "MetodoPago=" & Dt_Fact.MetodoPago & vbNewLine
        stCadena += "LugarExpedicion=" & Dt_Em.CP & vbNewLine
        stCadena += "Confirmacion= " & vbNewLine

        'SECCION DE RELACIONES (Tipos de relacion y UUIDs)
        stCadena += vbNewLine
        'OBTENEMOS UNA LISTA DE TODAS LAS RELACIONES QUE TIENE LA FACTURA....Y PARA CADA UNA SE ARMA UNA SECION
        Dim N_Relaciones As New N_Facturas_Relaciones
        ' Each relation row becomes one CFDIRelacionados<n>TipoRelacion key, and its UUIDs become
        ' CFDIRelacionados<n>CfdiRelacionado<m>, with both counters starting at 1. Example: a
        ' first relation with two UUIDs and a second with one give …1CfdiRelacionado1,
        ' …1CfdiRelacionado2 and …2CfdiRelacionado1. An invoice without relations writes none of
        ' these keys.
        Dim dtRela As DataTable = N_Relaciones.Get_ListaDeRelacionesDeFactura(xId_Factura)
        Dim contador_de_relaciones As Integer = 0
        For Each dr As DataRow In dtRela.Rows
            contador_de_relaciones += 1

            stCadena += "CFDIRelacionados" & contador_de_relaciones.ToString & "TipoRelacion=" & dr("TipoRelacion") & vbNewLine
            'Aqui itero sobre el DataTable de UUIDs de cada relacion...
            Dim dt As DataTable = N_Relaciones.Get_UUIDsDeUnaRelacion(dr("Id"))
            Dim contador_de_uuids As Integer = 0
            For Each drUUID As DataRow In dt.Rows
                contador_de_uuids += 1

                stCadena += "CFDIRelacionados" & contador_de_relaciones.ToString & "CfdiRelacionado" & contador_de_uuids.ToString & "=" & drUUID("UUID") & vbNewLine
            Next


            ' A blank line closes each relation group. Without relations, [Emisor] follows the
            ' earlier blank line directly.
            stCadena += vbNewLine

        Next

        stCadena += "[Emisor]" & vbNewLine
        stCadena += "Rfc=" & Dt_Em.RFC & vbNewLine
        stCadena += "Nombre=" & Dt_Em.Nombre & vbNewLine
        stCadena += "RegimenFiscal=" & Dt_RegFEm.Codigo & vbNewLine

        stCadena += vbNewLine
        'Preparo el nomb`re del receptor para soportar comillas dobles si las hubiere
        Dim NomReceptor As String = Dt_Rec.Nombre
        ' Each double quote is doubled, so a name like ABC "Norte" is written as ABC ""Norte"".
        ' The emitter name above gets no such treatment.
        If NomReceptor.Contains("""") Then
            NomReceptor = Replace(NomReceptor, """", """""")
        End If
        stCadena += "[Receptor] " & vbNewLine
        stCadena += "Rfc=" & Dt_Rec.RFC & vbNewLine
        stCadena += "Nombre=" & NomReceptor & vbNewLine
        stCadena += "DomicilioFiscalReceptor=" & Dt_Rec.CP_DomicilioFiscalReceptor & vbNewLine
        ' ResidenciaFiscal and NumRegIdTrib are written blank whatever the client holds. The
        ' payment builder writes the client's values when set.
        stCadena += "ResidenciaFiscal= " & vbNewLine
        stCadena += "NumRegIdTrib=" & vbNewLine
        stCadena += "RegimenFiscalReceptor=" & Dt_RegFReceptor.Codigo & vbNewLine
        stCadena += "UsoCFDI=" & Dt_Fact.Uso_Del_CFDI & vbNewLine
        stCadena += vbNewLine

        For Each cr As Facturas_Conceptos In N_Fact.Get_ListaConceptos(Dt_Fact.Id)
            Contador = Contador + 1
            stCadena += "[Concepto" & Contador.ToString & "]" & vbNewLine
            ' Concept data comes straight from the line: product and unit keys, description,
            ' quantity, unit and unit price as stored. Only Importe and Descuento are rounded to
            ' cents.
            stCadena += "NoIdentificacion=" & cr.NoIdentificacion & vbNewLine
            stCadena += "ClaveProdServ=" & cr.ClaveProdServ & vbNewLine
            stCadena += "ClaveUnidad=" & cr.ClaveUnidad & vbNewLine
            stCadena += "Descripcion=" & cr.Concepto & vbNewLine
            stCadena += "Cantidad=" & cr.Cantidad.ToString & vbNewLine
            stCadena += "Unidad=" & cr.UnidadMedida & vbNewLine
            stCadena += "ValorUnitario=" & cr.PrecioUnitario.ToString & vbNewLine
            stCadena += "Importe=" & Math.Round(cr.SubTotal1, 2) & vbNewLine
            If cr.Descuento > 0 Then
                stCadena += "Descuento=" & Math.Round(cr.Descuento, 2) & vbNewLine
            End If
            stCadena += "ObjetoImp=" & cr.ObjImponible & vbNewLine
            stCadena += vbNewLine
            ' The flag split is the same as in the other builders. Inside each traslado branch the
            ' lines are further split by rate; 0% lines write a fixed zero amount and add only
            ' their base to Base_Iva_0_Trasladado.
            If cr.Traslada_IVA = False And cr.Retiene_IVA = False And cr.Retiene_ISR = True Then
                stCadena += "RetencionBase1= " & cr.Base_ISR_Retenido.ToString & vbNewLine
                stCadena += "RetencionImpuesto1=001" & vbNewLine

                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & cr.Tasa_ISR_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte1= " & Math.Round(cr.ISR_Retenido, 2) & vbNewLine
                stCadena += vbNewLine
                TotalIsrRetenido_Base += cr.Base_ISR_Retenido
                TotalIsrRetenido += cr.ISR_Retenido
                ' Total_Impuestos_Retenidos collects both IVA and ISR retentions and feeds
                ' TotalImpuestosRetenidos.
                Total_Impuestos_Retenidos += cr.ISR_Retenido
            End If
            If cr.Traslada_IVA = False And cr.Retiene_IVA = True And cr.Retiene_ISR = False Then
                stCadena += "RetencionBase1=" & cr.Base_IVA_Retenido.ToString & vbNewLine
                stCadena += "RetencionImpuesto1=002" & vbNewLine

                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & cr.Tasa_IVA_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte1= " & Math.Round(cr.IVA_Retenido, 2) & vbNewLine
                stCadena += vbNewLine
                Importe_Iva_Retenido += cr.IVA_Retenido
                Iva_Retenido_Base += cr.Base_IVA_Retenido
                Total_Impuestos_Retenidos += cr.IVA_Retenido
            End If
            ' Both retentions, no transfer: IVA is retention 1 and ISR retention 2. Both bases and
            ' amounts also grow the retention totals used in the summary.
            If cr.Traslada_IVA = False And cr.Retiene_IVA = True And cr.Retiene_ISR = True Then
                stCadena += "RetencionBase1= " & cr.Base_IVA_Retenido.ToString & vbNewLine
                stCadena += "RetencionImpuesto1=002" & vbNewLine

                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & cr.Tasa_IVA_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte1= " & Math.Round(cr.IVA_Retenido, 2) & vbNewLine
                stCadena += vbNewLine
                Iva_Retenido_Base += cr.Base_IVA_Retenido
                Importe_Iva_Retenido += cr.IVA_Retenido
                stCadena += "RetencionBase2= " & cr.Base_ISR_Retenido.ToString & vbNewLine
                stCadena += "RetencionImpuesto2=001" & vbNewLine

                stCadena += "RetencionTipoFactor2=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota2=" & cr.Tasa_ISR_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte2= " & cr.ISR_Retenido.ToString & vbNewLine
                stCadena += vbNewLine
                TotalIsrRetenido_Base += cr.Base_ISR_Retenido
                TotalIsrRetenido += cr.ISR_Retenido
                Total_Impuestos_Retenidos += cr.IVA_Retenido + cr.ISR_Retenido
            End If
            If cr.Traslada_IVA = True And cr.Retiene_IVA = False And cr.Retiene_ISR = False Then
                ' The rate text is fixed at six decimals rather than the stored value. A rate
                ' other than 0.16, 0.08 or 0 writes no traslado lines for the concept, but its
                ' amount still joins Total_Iva_Trasladado below.
                If cr.Tasa_IVA_Trasladado = 0.16 Then
                    stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                    stCadena += "TrasladoImpuesto1=002" & vbNewLine
                    stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    stCadena += "TrasladoTasaOCuota1=" & "0.160000" & vbNewLine
                    stCadena += "TrasladoImporte1=" & Math.Round(cr.IVA_Trasladado, 2) & vbNewLine
                    stCadena += vbNewLine
                    Base_Iva_16_Trasladado += cr.Base_IVA_Trasladado
                    Importe_Iva_16_Trasladado += cr.IVA_Trasladado
                End If

                If cr.Tasa_IVA_Trasladado = 0.08 Then
                    stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                    stCadena += "TrasladoImpuesto1=002" & vbNewLine
                    stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    stCadena += "TrasladoTasaOCuota1=" & "0.080000" & vbNewLine
                    stCadena += "TrasladoImporte1=" & Math.Round(cr.IVA_Trasladado, 2) & vbNewLine
                    stCadena += vbNewLine
                    Base_Iva_8_Trasladado += cr.Base_IVA_Trasladado
                    Importe_Iva_8_Trasladado += cr.IVA_Trasladado
                End If
                If cr.Tasa_IVA_Trasladado = 0 Then
                    stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                    stCadena += "TrasladoImpuesto1=002" & vbNewLine
                    stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    stCadena += "TrasladoTasaOCuota1=" & "0.000000" & vbNewLine
                    stCadena += "TrasladoImporte1=0" & vbNewLine
                    stCadena += vbNewLine
                    Base_Iva_0_Trasladado += cr.Base_IVA_Trasladado
                End If
                ' Total_Iva_Trasladado adds the stored amount once per concept, whatever the rate.
                ' It later decides whether the traslado summary or the zero-rate fallback is
                ' written.
                Total_Iva_Trasladado += cr.IVA_Trasladado
            End If
            If cr.Traslada_IVA = True And cr.Retiene_IVA = False And cr.Retiene_ISR = True Then
                If cr.Tasa_IVA_Trasladado = 0.16 Then
                    stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                    stCadena += "TrasladoImpuesto1=002" & vbNewLine
                    stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    stCadena += "TrasladoTasaOCuota1=" & "0.160000" & vbNewLine
                    stCadena += "TrasladoImporte1=" & Math.Round(cr.IVA_Trasladado, 2) & vbNewLine
                    stCadena += vbNewLine
                    Base_Iva_16_Trasladado += cr.Base_IVA_Trasladado
                    Importe_Iva_16_Trasladado += cr.IVA_Trasladado
                End If

                If cr.Tasa_IVA_Trasladado = 0.08 Then
                    stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                    stCadena += "TrasladoImpuesto1=002" & vbNewLine
                    stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    stCadena += "TrasladoTasaOCuota1=" & "0.080000" & vbNewLine
                    stCadena += "TrasladoImporte1=" & Math.Round(cr.IVA_Trasladado, 2) & vbNewLine
                    stCadena += vbNewLine
                    Base_Iva_8_Trasladado += cr.Base_IVA_Trasladado
                    Importe_Iva_8_Trasladado += cr.IVA_Trasladado
                End If

                If cr.Tasa_IVA_Trasladado = 0 Then
                    stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                    stCadena += "TrasladoImpuesto1=002" & vbNewLine
                    stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    stCadena += "TrasladoTasaOCuota1=" & "0.0000" & vbNewLine
                    stCadena += "TrasladoImporte1=0" & vbNewLine
                    stCadena += vbNewLine
                    Base_Iva_0_Trasladado += cr.Base_IVA_Trasladado
                End If
                Total_Iva_Trasladado += cr.IVA_Trasladado


                ' The ISR retention follows the traslado as entry 1, since this branch has no IVA
                ' retention.
                stCadena += "RetencionBase1= " & cr.Base_ISR_Retenido.ToString & vbNewLine
                stCadena += "RetencionImpuesto1=001" & vbNewLine
                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & cr.Tasa_ISR_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte1= " & Math.Round(cr.ISR_Retenido, 2) & vbNewLine
                stCadena += vbNewLine
                TotalIsrRetenido_Base += cr.Base_ISR_Retenido
                TotalIsrRetenido += cr.ISR_Retenido
                Total_Impuestos_Retenidos += cr.ISR_Retenido
            End If
            ' Transfer plus IVA retention: the per-rate traslado entry, then the IVA retention as
            ' entry 1. The IVA totals and Total_Iva_Trasladado grow after both are written.
            If cr.Traslada_IVA = True And cr.Retiene_IVA = True And cr.Retiene_ISR = False Then
                If cr.Tasa_IVA_Trasladado = 0.16 Then
                    stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                    stCadena += "TrasladoImpuesto1=002" & vbNewLine
                    stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    stCadena += "TrasladoTasaOCuota1=" & "0.160000" & vbNewLine
                    stCadena += "TrasladoImporte1=" & Math.Round(cr.IVA_Trasladado, 2) & vbNewLine
                    stCadena += vbNewLine
                    Base_Iva_16_Trasladado += cr.Base_IVA_Trasladado
                    Importe_Iva_16_Trasladado += cr.IVA_Trasladado
                End If

                If cr.Tasa_IVA_Trasladado = 0.08 Then
                    stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                    stCadena += "TrasladoImpuesto1=002" & vbNewLine
                    stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    stCadena += "TrasladoTasaOCuota1=" & "0.080000" & vbNewLine
                    stCadena += "TrasladoImporte1=" & Math.Round(cr.IVA_Trasladado, 2) & vbNewLine
                    stCadena += vbNewLine
                    Base_Iva_8_Trasladado += cr.Base_IVA_Trasladado
                    Importe_Iva_8_Trasladado += cr.IVA_Trasladado
                End If
                If cr.Tasa_IVA_Trasladado = 0 Then
                    stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                    stCadena += "TrasladoImpuesto1=002" & vbNewLine
                    stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    stCadena += "TrasladoTasaOCuota1=" & "0.000000" & vbNewLine
                    stCadena += "TrasladoImporte1=0" & vbNewLine
                    stCadena += vbNewLine
                    Base_Iva_0_Trasladado += cr.Base_IVA_Trasladado
                End If
                stCadena += "RetencionBase1= " & cr.Base_IVA_Retenido.ToString & vbNewLine
                stCadena += "RetencionImpuesto1=002" & vbNewLine

                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & cr.Tasa_IVA_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte1= " & Math.Round(cr.IVA_Retenido, 2) & vbNewLine
                stCadena += vbNewLine

                Total_Impuestos_Retenidos += cr.IVA_Retenido
                Total_Iva_Trasladado += cr.IVA_Trasladado
                Iva_Retenido_Base += cr.Base_IVA_Retenido
                Importe_Iva_Retenido += cr.IVA_Retenido
            End If
            ' All three taxes: the per-rate traslado entry, then IVA retention 1 and ISR retention
            ' 2, matching the summary order further down.
            If cr.Traslada_IVA = True And cr.Retiene_IVA = True And cr.Retiene_ISR = True Then
                If cr.Tasa_IVA_Trasladado = 0.16 Then
                    stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                    stCadena += "TrasladoImpuesto1=002" & vbNewLine
                    stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    stCadena += "TrasladoTasaOCuota1=" & "0.160000" & vbNewLine
                    stCadena += "TrasladoImporte1=" & Math.Round(cr.IVA_Trasladado, 2) & vbNewLine
                    stCadena += vbNewLine
                    Base_Iva_16_Trasladado += cr.Base_IVA_Trasladado
                    Importe_Iva_16_Trasladado += cr.IVA_Trasladado
                End If

                If cr.Tasa_IVA_Trasladado = 0.08 Then
                    stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                    stCadena += "TrasladoImpuesto1=002" & vbNewLine
                    stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    stCadena += "TrasladoTasaOCuota1=" & "0.080000" & vbNewLine
                    stCadena += "TrasladoImporte1=" & Math.Round(cr.IVA_Trasladado, 2) & vbNewLine
                    stCadena += vbNewLine
                    Base_Iva_8_Trasladado += cr.Base_IVA_Trasladado
                    Importe_Iva_8_Trasladado += cr.IVA_Trasladado
                End If
                If cr.Tasa_IVA_Trasladado = 0 Then
                    stCadena += "TrasladoBase1=" & cr.Base_IVA_Trasladado.ToString & vbNewLine
                    stCadena += "TrasladoImpuesto1=002" & vbNewLine
                    stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                    stCadena += "TrasladoTasaOCuota1=" & "0.000000" & vbNewLine
                    stCadena += "TrasladoImporte1=0" & vbNewLine
                    stCadena += vbNewLine
                    Base_Iva_0_Trasladado += cr.Base_IVA_Trasladado
                End If
                stCadena += "RetencionBase1= " & cr.Base_IVA_Retenido.ToString & vbNewLine
                stCadena += "RetencionImpuesto1=002" & vbNewLine

                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & cr.Tasa_IVA_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte1= " & Math.Round(cr.IVA_Retenido, 2) & vbNewLine
                Importe_Iva_Retenido += cr.IVA_Retenido
                Iva_Retenido_Base += cr.Base_IVA_Retenido
                stCadena += vbNewLine
                stCadena += "RetencionBase2= " & cr.Base_ISR_Retenido.ToString & vbNewLine
                stCadena += "RetencionImpuesto2=001" & vbNewLine

                stCadena += "RetencionTipoFactor2=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota2=" & cr.Tasa_ISR_Retenido.ToString & vbNewLine
                stCadena += "RetencionImporte2= " & Math.Round(cr.ISR_Retenido, 2) & vbNewLine
                stCadena += vbNewLine
                TotalIsrRetenido_Base += cr.Base_ISR_Retenido
                TotalIsrRetenido += cr.ISR_Retenido
                Total_Impuestos_Retenidos += cr.IVA_Retenido + cr.ISR_Retenido
                Total_Iva_Trasladado += cr.IVA_Trasladado
            End If
            If cr.IVA_Exento = True And cr.Retiene_ISR = True Then
                MsgBox("ACA")
            End If

            'Busco sihubiere un predial en el concepto...
            Dim predial As String = N_Conc.GetPredial(cr.Codigo)
            ' GetPredial is looked up by the concept's Codigo. A non-empty value adds one Predial1
            ' line after that concept's tax lines; an empty string adds nothing.
            If predial <> "" Then
                stCadena += "Predial1=" & predial & vbNewLine
                stCadena += vbNewLine
            End If
        Next
        ' Tracks whether [Impuestos] is already open, so the Else branch below writes the header
        ' only when neither traslados nor retentions opened it. Example: retentions of 10 with no
        ' transferred IVA open it here, and the Else branch skips its own header.
        Dim Secc_impuestos_ya_escrito As Boolean = False
        If Total_Iva_Trasladado + Total_Impuestos_Retenidos > 0 Then
            stCadena += "[Impuestos] " & vbNewLine
            Secc_impuestos_ya_escrito = True
        End If
        ' Seven layouts chosen by which per-rate bases are positive, always 16% then 8% then 0%,
        ' numbered from 1. Bases and amounts come from the per-rate totals rounded half to even.
        ' Example: a base of 1000 at 16% and 500 at 0% give TrasladoBase1=1000 with 160, then
        ' TrasladoBase2=500 with a zero amount.
        If Total_Iva_Trasladado > 0 Then '------------------------------------Escribo totales de impuestos trasladados y datos de la seccion de traslados
            stCadena += "TotalImpuestosTrasladados=" & Math.Round(Total_Iva_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            If Base_Iva_16_Trasladado = 0 And Base_Iva_8_Trasladado = 0 And Base_Iva_0_Trasladado > 0 Then
                stCadena += "TrasladoBase1=" & Math.Round(Base_Iva_0_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto1=002" & vbNewLine
                stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota1=" & "0.000000" & vbNewLine
                stCadena += "TrasladoImporte1=0" & vbNewLine
                stCadena += vbNewLine
            End If
            If Base_Iva_16_Trasladado = 0 And Base_Iva_8_Trasladado > 0 And Base_Iva_0_Trasladado = 0 Then
                stCadena += "TrasladoBase1=" & Math.Round(Base_Iva_8_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto1=002" & vbNewLine
                stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota1=" & "0.080000" & vbNewLine
                stCadena += "TrasladoImporte1=" & Math.Round(Importe_Iva_8_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += vbNewLine
            End If
            If Base_Iva_16_Trasladado = 0 And Base_Iva_8_Trasladado > 0 And Base_Iva_0_Trasladado > 0 Then
                stCadena += "TrasladoBase1=" & Math.Round(Base_Iva_8_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto1=002" & vbNewLine
                stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota1=" & "0.080000" & vbNewLine
                stCadena += "TrasladoImporte1=" & Math.Round(Importe_Iva_8_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += vbNewLine

                stCadena += "TrasladoBase2=" & Math.Round(Base_Iva_0_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto2=002" & vbNewLine
                stCadena += "TrasladoTipoFactor2=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota2=" & "0.000000" & vbNewLine
                stCadena += "TrasladoImporte2=0" & vbNewLine
                stCadena += vbNewLine
            End If
            If Base_Iva_16_Trasladado > 0 And Base_Iva_8_Trasladado = 0 And Base_Iva_0_Trasladado = 0 Then
                stCadena += "TrasladoBase1=" & Math.Round(Base_Iva_16_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto1=002" & vbNewLine
                stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota1=" & "0.160000" & vbNewLine
                stCadena += "TrasladoImporte1=" & Math.Round(Importe_Iva_16_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += vbNewLine
            End If
            If Base_Iva_16_Trasladado > 0 And Base_Iva_8_Trasladado = 0 And Base_Iva_0_Trasladado > 0 Then
                stCadena += "TrasladoBase1=" & Math.Round(Base_Iva_16_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto1=002" & vbNewLine
                stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota1=" & "0.160000" & vbNewLine
                stCadena += "TrasladoImporte1=" & Math.Round(Importe_Iva_16_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += vbNewLine

                stCadena += "TrasladoBase2=" & Math.Round(Base_Iva_0_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto2=002" & vbNewLine
                stCadena += "TrasladoTipoFactor2=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota2=" & "0.000000" & vbNewLine
                stCadena += "TrasladoImporte2=" & "00" & vbNewLine
                stCadena += vbNewLine
            End If
            If Base_Iva_16_Trasladado > 0 And Base_Iva_8_Trasladado > 0 And Base_Iva_0_Trasladado = 0 Then
                stCadena += "TrasladoBase1=" & Math.Round(Base_Iva_16_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto1=002" & vbNewLine
                stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota1=" & "0.160000" & vbNewLine
                stCadena += "TrasladoImporte1=" & Math.Round(Importe_Iva_16_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += vbNewLine

                stCadena += "TrasladoBase2=" & Math.Round(Base_Iva_8_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto2=002" & vbNewLine
                stCadena += "TrasladoTipoFactor2=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota2=" & "0.080000" & vbNewLine
                stCadena += "TrasladoImporte2=" & Math.Round(Importe_Iva_8_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += vbNewLine
            End If
            If Base_Iva_16_Trasladado > 0 And Base_Iva_8_Trasladado > 0 And Base_Iva_0_Trasladado > 0 Then
                stCadena += "TrasladoBase1=" & Math.Round(Base_Iva_16_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto1=002" & vbNewLine
                stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota1=" & "0.160000" & vbNewLine
                stCadena += "TrasladoImporte1=" & Math.Round(Importe_Iva_16_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += vbNewLine

                stCadena += "TrasladoBase2=" & Math.Round(Base_Iva_8_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto2=002" & vbNewLine
                stCadena += "TrasladoTipoFactor2=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota2=" & "0.080000" & vbNewLine
                stCadena += "TrasladoImporte2=" & Math.Round(Importe_Iva_8_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += vbNewLine

                stCadena += "TrasladoBase3=" & Math.Round(Base_Iva_0_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto3=002" & vbNewLine
                stCadena += "TrasladoTipoFactor3=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota3=" & "0.000000" & vbNewLine
                stCadena += "TrasladoImporte3=" & "0" & vbNewLine
                stCadena += vbNewLine
            End If
        Else
            ' No transferred IVA amount. If there are 0% bases, the section still gets
            ' TotalImpuestosTrasladados=0 and one 0% entry; otherwise only the header is added,
            ' and only if it is not already written.
            If Not Secc_impuestos_ya_escrito Then
                stCadena += "[Impuestos] " & vbNewLine
            End If
            If Base_Iva_0_Trasladado > 0 Then
                stCadena += "TotalImpuestosTrasladados=0" & vbNewLine
                stCadena += vbNewLine
                stCadena += "TrasladoBase1=" & Math.Round(Base_Iva_0_Trasladado, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "TrasladoImpuesto1=002" & vbNewLine
                stCadena += "TrasladoTipoFactor1=Tasa" & vbNewLine
                stCadena += "TrasladoTasaOCuota1=" & "0.000000" & vbNewLine
                stCadena += "TrasladoImporte1=0.00" & vbNewLine
                stCadena += vbNewLine
            End If
        End If
        ' The retention summary follows the traslados: TotalImpuestosRetenidos from the combined
        ' retained amount, then IVA as entry 1 and ISR as entry 2 when both bases are positive,
        ' each with its default rate. Example: IVA 106.67 and ISR 100 retained give
        ' TotalImpuestosRetenidos=206.67.
        If Total_Impuestos_Retenidos > 0 Then ' --------------------------------Aqui se escriben los datos totalizados de impuestos retenidos y la seccion de los mismos
            stCadena += "TotalImpuestosRetenidos=" & Math.Round(Total_Impuestos_Retenidos, 2, MidpointRounding.ToEven).ToString & vbNewLine
            stCadena += vbNewLine

            If Iva_Retenido_Base = 0 And TotalIsrRetenido_Base > 0 Then
                stCadena += "RetencionBase1=" & Math.Round(TotalIsrRetenido_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "RetencionImpuesto1=001" & vbNewLine
                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & Dt_tcou.Retension_ISR.ToString & vbNewLine
                stCadena += "RetencionImporte1=" & Math.Round(TotalIsrRetenido, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += vbNewLine
            End If
            If Iva_Retenido_Base > 0 And TotalIsrRetenido_Base = 0 Then
                stCadena += "RetencionBase1=" & Math.Round(Iva_Retenido_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "RetencionImpuesto1=002" & vbNewLine
                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & Dt_tcou.Retension_IVA.ToString & vbNewLine
                stCadena += "RetencionImporte1=" & Math.Round(Importe_Iva_Retenido, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += vbNewLine
            End If
            If Iva_Retenido_Base > 0 And TotalIsrRetenido_Base > 0 Then
                stCadena += "RetencionBase1=" & Math.Round(Iva_Retenido_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "RetencionImpuesto1=002" & vbNewLine
                stCadena += "RetencionTipoFactor1=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota1=" & Dt_tcou.Retension_IVA.ToString & vbNewLine
                stCadena += "RetencionImporte1=" & Math.Round(Importe_Iva_Retenido, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += vbNewLine

                stCadena += "RetencionBase2=" & Math.Round(TotalIsrRetenido_Base, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += "RetencionImpuesto2=001" & vbNewLine
                stCadena += "RetencionTipoFactor2=Tasa" & vbNewLine
                stCadena += "RetencionTasaOCuota2=" & Dt_tcou.Retension_ISR.ToString & vbNewLine
                stCadena += "RetencionImporte2=" & Math.Round(TotalIsrRetenido, 2, MidpointRounding.ToEven).ToString & vbNewLine
                stCadena += vbNewLine
            End If
        End If

        Return stCadena

    End Function



    ''' <summary>
    ''' Builds a cancellation INI for the secondary provider. Apart from the emitter's certificate,
    ''' key, password and RFC, every value comes from the arguments and is written as given:
    ''' receptor RFC, total text, document type, UUID, reason and substitution folio. ClaveLlave
    ''' carries the key password in the file text, and FolioSustitucion is always written, even when
    ''' empty.
    ''' </summary>
    Public Function armar_String_ArchivoIni_CancelaPAC_SECUNDARIO(ByVal strRFCReceptor As String, ByVal strTotal As String, ByVal strTipoComprobante As String, ByVal strUUID As String, ByVal strMotivo As String, ByVal strFolioSustitucion As String) As String

        Dim strCadena As String = ""
        Dim N_Em As New N_Emisor
        Dim Dt_em As Emisor = N_Em.Cargar

        Dim strNombreCertificado As String = Dt_em.Archivo_CER
        Dim strNombreKey As String = Dt_em.Archivo_KEY
        Dim strClaveLlavePrivada As String = Dt_em.Clave_Privada


        strCadena += "[Parametros]" & vbNewLine
        strCadena += "Certificado=" & strNombreCertificado & vbNewLine
        strCadena += "LlavePrivada=" & strNombreKey & vbNewLine
        strCadena += "ClaveLlave=" & strClaveLlavePrivada & vbNewLine
        strCadena += "PAC=COMERCIODIGITAL" & vbNewLine
        strCadena += "Bitacora=" & vbNewLine
        strCadena += "ErrorCad=" & vbNewLine
        strCadena += "ErrorExt=" & vbNewLine
        strCadena += vbNewLine
        strCadena += "[COMERCIODIGITAL]" & vbNewLine
        If ConfigSistema.Modo = "DEMO" Then
            strCadena += "Servicio=Prueba" & vbNewLine
        Else
            strCadena += "Servicio=Produccion" & vbNewLine
        End If
        strCadena += "RFCEmisor=" & Dt_em.RFC & vbNewLine
        strCadena += "RFCReceptor=" & strRFCReceptor & vbNewLine
        strCadena += "Total=" & strTotal & vbNewLine
        strCadena += "TipoComprobante=" & strTipoComprobante & vbNewLine
        strCadena += "UUID=" & strUUID & vbNewLine
        strCadena += "Motivo=" & strMotivo & vbNewLine
        strCadena += "FolioSustitucion=" & strFolioSustitucion & vbNewLine

        Return strCadena
    End Function
    ''' <summary>
    ''' Builds the cancellation INI for the primary provider from the emitter's certificate, key,
    ''' key password and RFC, plus the UUID and the reason. The key password goes into ClaveLlave as
    ''' plain text. CancelarFactura takes the path of a file holding such text.
    ''' </summary>
    Public Function Armar_String_ArchivoIni_Cancelacion(ByVal strUUID_a_Cancelar As String, ByVal strMotivo As String, ByVal StrFolio_Sustitucion As String) As String
        'Armo el string para crear el archivo ini
        Dim N_Em As New N_Emisor
        Dim Dt_em As Emisor = N_Em.Cargar

        Dim strNombreCertificado As String = Dt_em.Archivo_CER
        Dim strNombreKey As String = Dt_em.Archivo_KEY
        Dim strClaveLlavePrivada As String = Dt_em.Clave_Privada
        Dim strRFCemisor As String = Dt_em.RFC


        Dim sArchivoCancelaXML As String = ""

        sArchivoCancelaXML += "[Parametros]" & vbNewLine
        sArchivoCancelaXML += "Certificado= " & strNombreCertificado & vbNewLine
        sArchivoCancelaXML += "LlavePrivada= " & strNombreKey & vbNewLine
        sArchivoCancelaXML += "ClaveLlave=" & strClaveLlavePrivada & vbNewLine
        sArchivoCancelaXML += "PAC=ECODEX" & vbNewLine
        sArchivoCancelaXML += "Bitacora=" & vbNewLine
        sArchivoCancelaXML += "ErrorCad=" & vbNewLine
        sArchivoCancelaXML += "ErrorExt=" & vbNewLine
        sArchivoCancelaXML += vbNewLine
        sArchivoCancelaXML += "[ECODEX]" & vbNewLine
        If ConfigSistema.Modo = "DEMO" Then
            sArchivoCancelaXML += "Servicio=Prueba" & vbNewLine
        Else
            sArchivoCancelaXML += "Servicio=Produccion" & vbNewLine
        End If
        sArchivoCancelaXML += "RFC=" & strRFCemisor & vbNewLine
        sArchivoCancelaXML += "UUID=" & strUUID_a_Cancelar & vbNewLine
        sArchivoCancelaXML += "Motivo=" & strMotivo & vbNewLine

        ' Trim returns "" for Nothing as well as for blanks, so an absent, empty or space-only
        ' folio leaves the key out.
        If Trim(StrFolio_Sustitucion) <> "" Then
            sArchivoCancelaXML += "FolioSustitucion=" & StrFolio_Sustitucion & vbNewLine
        End If
        Return sArchivoCancelaXML

    End Function

    ''' <summary>
    ''' Runs the native cancellation on an INI that must already exist at the given path. Only the
    ''' status byte is checked, and any failure shows one fixed message without reading ErrorCad or
    ''' ErrorExt.
    ''' </summary>
    Public Function CancelarFactura(ByVal PathArchivoPlano As String) As Boolean
        Dim Err As TError = CancelarCFD(PathArchivoPlano)
        If Err = TError.OK Then
            Return True
        Else
            MsgBox("Error al cancelar comprobante", MsgBoxStyle.Critical, "Error en proceso de cancelación")
            Return False
        End If
    End Function
    ''' <summary>
    ''' Stamps a payment receipt in the same order (INI, GeneraCFD, TimbrarCFD, read [Timbre]), but
    ''' updates the record before storing the XML and also shows a message on success. Unlike the
    ''' invoice and credit-note paths, it does not call Se_Puede_Timbrar. Every exit deletes the
    ''' INI; each failure after stamping is reported as a local database error.
    ''' </summary>
    Public Function TimbrarComplementoPago(ByVal xId_ComplementoPago As Integer) As Boolean
        Dim N_Em As New N_Emisor
        Dim Dt_Em As Emisor = N_Em.Cargar

        Dim intErrCode As Integer = 0
        '--------------------Clave privada
        Dim strClavePrivada As String = Dt_Em.Clave_Privada
        '--------------------Archivos necesarios para firmar y timbrar
        Dim strStringArchIni As String

        strStringArchIni = Armar_String_ArchivoIni_ComplementoPago(xId_ComplementoPago)

        Dim strNombreArchIni As String = Dt_Em.Path_Comprobantes_Timbrados & "\ArchivoIniComplementoPago.ini"
        Dim Ar_Ini As New Archivos_INI(strNombreArchIni)

        'Guardo primero  el archivo ini para luego enviarlo a firmar y timbrar
        Dim Rfc_Receptor As String = ""
        Dim Total_Pagos As String = ""
        If Grabar_Archivo_Ini(strStringArchIni, strNombreArchIni) Then
            'Se crea el XML
            intErrCode = GeneraCFD(strNombreArchIni, strClavePrivada)

            If intErrCode = TError.OK Then
                'Si se crea bien el XML se firma
                intErrCode = TimbrarCFD(strNombreArchIni)
                If intErrCode = TError.OK Then
                    '----------------------Datos principales A GRABAR EN LA TABLA DE COMPROBANTES
                    Dim N_Cp As New N_ComplementosPagos
                    ' The record is loaded only after stamping succeeds and is then filled from
                    ' [Timbre], with Status set to TIMBRADO.
                    Dim Dt_cp As Complemento_Pago = N_Cp.Cargar(xId_ComplementoPago)
                    With Dt_cp
                        .Serie = Ar_Ini.GetString("Comprobante", "Serie", "")
                        .Folio = Int(Ar_Ini.GetString("Comprobante", "Folio", ""))
                        .Archivo_txt = strStringArchIni
                        .FechaTimbrado = Ar_Ini.GetString("Timbre", "FechaTimbrado", "")
                        .CadenaOriginal = Ar_Ini.GetString("Timbre", "CadenaOriginal", "")
                        .UUID = Ar_Ini.GetString("Timbre", "UUID", "")
                        .SelloCFD = Ar_Ini.GetString("Timbre", "SelloCFD", "")
                        .SelloSAT = Ar_Ini.GetString("Timbre", "SelloSAT", "")
                        .NumCertificadoSAT = Ar_Ini.GetString("Timbre", "NoCertificadoSAT", "")
                        .Status = "TIMBRADO"
                        .RFCProvCertif = Ar_Ini.GetString("Timbre", "RFCProvCertif", "")

                        ' The receptor RFC and the total for the QR text are read back from the
                        ' INI, not from the record. MontoTotalPagos was already multiplied by
                        ' TipoDeCambio and rounded to cents by the builder.
                        Rfc_Receptor = Ar_Ini.GetString("Receptor", "Rfc", "")
                        Total_Pagos = Ar_Ini.GetString("RecepcionDePagos", "MontoTotalPagos", "")

                        Dim StrQRCode = "https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx?id=" & Dt_cp.UUID & _
                                                                   "&re=" & Dt_Em.RFC & _
                                                                   "&rr=" & Rfc_Receptor & _
                                                                   "&tt=" & Total_Pagos & _
                                                                   "&fe=" & Mid(Dt_cp.SelloCFD, Dt_cp.SelloCFD.Length - 7, 8)
                        .Cadena_Imagen_QR_Code = StrQRCode
                    End With
                    ' Update first, then XML storage: a failed update skips storing the XML.
                    ' Either failure leaves the document stamped at the provider while this method
                    ' returns False.
                    If N_Cp.Actualizar(Dt_cp) Then
                        'Aquí recupero el archivo XML para guardarlo en la base de datos
                        Dim strNombreArchTimbrado As String = Ar_Ini.GetString("Parametros", "XMLDestino", "")
                        If N_Cp.Poner_XML_Timbrado_En_BaseDeDatos(strNombreArchTimbrado, xId_ComplementoPago) Then
                            If IO.File.Exists(strNombreArchIni) Then
                                IO.File.Delete(strNombreArchIni)
                            End If
                            MsgBox("El Recibo Electrónico de Pagose ha timbrado correctamente", MsgBoxStyle.Information, "Timbrado exitoso")


                            Return True
                        Else
                            If IO.File.Exists(strNombreArchIni) Then
                                IO.File.Delete(strNombreArchIni)
                            End If
                            MsgBox("Comprobante timbrado, pero  se produjo un error al grabar el XML en la base de datos.", MsgBoxStyle.Critical, "Error local DESPUÉS de timbrar")
                            Return False
                        End If
                    Else
                        If IO.File.Exists(strNombreArchIni) Then
                            IO.File.Delete(strNombreArchIni)
                        End If
                        MsgBox("REP Timbrado, pero hubo error al actualizar el registro de base de datos (UUID, SELLO SAT y todos los datos de timbrado)", MsgBoxStyle.Critical, "Error local de base de datos DESPUÉS de timbrar")
                        Return False
                    End If
                Else
                    ' Only ErrorExt is shown on a stamping failure here, and the box appears even
                    ' when that text is empty.
                    Dim stErrorAlCrear_Ext As String = Ar_Ini.GetString("Parametros", "ErrorExt", "")
                    MsgBox(stErrorAlCrear_Ext, MsgBoxStyle.Critical, "Error al timbrar Complemento Pago")
                    If IO.File.Exists(strNombreArchIni) Then
                        IO.File.Delete(strNombreArchIni)
                    End If
                    Return False
                End If
            Else
                MsgBox("Error al armar el XML para timbrado de complemento pago", MsgBoxStyle.Critical, "Error de timbrado")
                If IO.File.Exists(strNombreArchIni) Then
                    IO.File.Delete(strNombreArchIni)
                End If
                Return False
            End If
        Else
            If IO.File.Exists(strNombreArchIni) Then
                IO.File.Delete(strNombreArchIni)
            End If
            MsgBox("Error al grabar el archivo ini de complemento de pago", MsgBoxStyle.Critical, "Error local ANTES de timbrar")
            Return False
        End If
    End Function
    ''' <summary>
    ''' Builds the payment receipt INI (TipoDeComprobante=P): zero SubTotal and Total, currency XXX,
    ''' one fixed concept, the [RecepcionDePagos] totals, the single payment [RecepcionDePagos1],
    ''' and one DocumentoRelacionado&lt;n&gt; block per paid invoice. Per-document tax bases are
    ''' derived from the amount paid, and the payment-level traslado amounts are sums of those
    ''' values. Payment-level retentions and the choice of traslado layout come from totals stored
    ''' on the record.
    ''' </summary>
    Public Function Armar_String_ArchivoIni_ComplementoPago(ByVal xId_CP As Integer) As String
        Dim strCadena As String = ""
        Dim N_CP As New N_ComplementosPagos
        Dim N_Em As New N_Emisor
        Dim N_Cli As New N_Clientes
        Dim N_RegF As New N_RegimenFiscal
        Dim N_Fp As New N_FormasDePago
        Dim N_Cp_Rel As New N_ComplementoPago_Relaciones

        Dim Dt_Cp As Complemento_Pago = N_CP.Cargar(xId_CP)
        Dim Dt_Em As Emisor = N_Em.Cargar
        Dim Dt_Cli As Clientes = N_Cli.Cargar(Dt_Cp.Id_Cliente)
        Dim Dt_RegF As Regimen_Fiscal = N_RegF.Cargar(Dt_Cli.Id_RegimenFiscal)
        ' The payment method code comes from the FormasDePago record linked by Id_FormaDePago, not
        ' from a code stored on the receipt.
        Dim Dt_Fp As FormasDePago = N_Fp.Cargar(Dt_Cp.Id_FormaDePago)

        Dim Dt_RegFEm As Regimen_Fiscal = N_RegF.Cargar(Dt_Em.Id_RegimenFiscal)

        Dim MontoTotal As Decimal = Dt_Cp.Monto

        'Aqui cargo los UUIDS de CP cancelados que se relacionan con este ReP
        Dim datos_de_REP_Relacionados As DataTable = N_Cp_Rel.Get_UUIDs_REPS_Cancelados_Relacionados(xId_CP)

        'Datos necesarios para armar el ini
        Dim strPathDestino As String = Dt_Em.Path_Comprobantes_Timbrados
        Dim strNombreArchRespuesta As String
        ' Example: Serie "P" and Folio 7 give <folder>\Complemento_Pago_P7.XML. Unlike invoices,
        ' the folio comes from the stored record, not from N_Folios.
        strNombreArchRespuesta = strPathDestino & "\" & "Complemento_Pago_" & Dt_Cp.Serie & Dt_Cp.Folio.ToString & ".XML"
        ' Payment-level traslado sums built in the document loop: bases for 16%, 8% and 0%, and
        ' amounts for 16% and 8%. The 0% rate needs no amount total.
        Dim Total_IVA_16_Base As Decimal = 0
        Dim Total_IVA_8_Base As Decimal = 0
        Dim Total_IVA_0_Base As Decimal = 0


        'Cuando las traslación y retención son del método 'INVERSO, se crean las siguientes variables
        Dim Total_IVA_16_Importe As Decimal = 0
        Dim Total_IVA_8_Importe As Decimal = 0
        '--------------------------------------------------Comienzo de la cadena
        strCadena += "[Parametros]" & vbNewLine
        strCadena += "Certificado=" & Dt_Em.Archivo_CER & vbNewLine
        strCadena += "LlavePrivada=" & Dt_Em.Archivo_KEY & vbNewLine
        strCadena += "XMLDestino=" & strNombreArchRespuesta & vbNewLine
        ' CalcularImportes=SI is written here, as in the global invoice builder.
        strCadena += "CalcularImportes=SI" & vbNewLine
        strCadena += "PAC=ECODEX" & vbNewLine
        strCadena += "Bitacora=" & vbNewLine
        strCadena += "ErrorCad=" & vbNewLine
        strCadena += "ErrorExt=" & vbNewLine
        strCadena += "[ECODEX]" & vbNewLine
        If ConfigSistema.Modo = "DEMO" Then
            strCadena += "Servicio=Prueba" & vbNewLine
        Else
            strCadena += "Servicio=Produccion" & vbNewLine
        End If
        strCadena += "TransaccionID=" & Dt_Cp.Id.ToString & vbNewLine
        strCadena += vbNewLine
        strCadena += "[Comprobante]" & vbNewLine
        strCadena += "Version=4.0" & vbNewLine
        strCadena += "Serie=" & Dt_Cp.Serie & vbNewLine
        strCadena += "Folio=" & Dt_Cp.Folio.ToString & vbNewLine
        strCadena += "Fecha=" & vbNewLine
        ' The comprobante itself carries zero amounts and currency XXX; the money appears only in
        ' the payment sections below.
        strCadena += "SubTotal=0" & vbNewLine
        strCadena += "Moneda=XXX" & vbNewLine
        strCadena += "Total=0" & vbNewLine
        strCadena += "TipoDeComprobante=P" & vbNewLine
        strCadena += "Exportacion=01" & vbNewLine
        strCadena += "LugarExpedicion=" & Dt_Em.CP & vbNewLine
        strCadena += vbNewLine

        'Aqui ingreso la RELACION Y LOS UUID a TODOS LOS REPS cancelacos que son sustituidos por este nuevo REP
        If datos_de_REP_Relacionados.Rows.Count > 0 Then
            Dim contador_de_uuid As Integer = 0
            strCadena += "CFDIRelacionados1TipoRelacion=04" & vbNewLine
            For Each dr As DataRow In datos_de_REP_Relacionados.Rows
                contador_de_uuid += 1
                strCadena += "CFDIRelacionados1CfdiRelacionado" & contador_de_uuid.ToString & "=" & dr("UUID") & vbNewLine
            Next

        End If

        '--------------------------------------------------SECCION DE DATOS DEL EMISOR
        strCadena += vbNewLine
        strCadena += "[Emisor]" & vbNewLine
        strCadena += "Rfc=" & Dt_Em.RFC & vbNewLine
        strCadena += "Nombre=" & GetNombreEmisor() & vbNewLine
        strCadena += "RegimenFiscal=" & Dt_RegFEm.Codigo & vbNewLine
        strCadena += "FacAtrAdquirente=" & vbNewLine
        '--------------------------------------------------SECCION DE DATOS DEL RECEPTOR
        strCadena += vbNewLine

        'Preparo el nomb`re del receptor para soportar comillas dobles si las hubiere
        Dim NomReceptor As String = Dt_Cli.Nombre
        If NomReceptor.Contains("""") Then
            NomReceptor = Replace(NomReceptor, """", """""")
        End If


        strCadena += "[Receptor]" & vbNewLine
        strCadena += "Rfc=" & Dt_Cli.RFC & vbNewLine
        strCadena += "Nombre=" & NomReceptor & vbNewLine
        strCadena += "DomicilioFiscalReceptor=" & Dt_Cli.CP_DomicilioFiscalReceptor & vbNewLine
        ' ResidenciaFiscal and NumRegIdTrib are written only when the client has them, and the
        ' receptor use is fixed at CP01.
        If Dt_Cli.ResidenciaFiscal <> "" Then
            strCadena += "ResidenciaFiscal=" & Dt_Cli.ResidenciaFiscal & vbNewLine
        End If
        If Dt_Cli.NumRegIdTrib <> "" Then
            strCadena += "NumRegIdTrib=" & Dt_Cli.NumRegIdTrib & vbNewLine
        End If
        strCadena += "RegimenFiscalReceptor=" & Dt_RegF.Codigo & vbNewLine
        strCadena += "UsoCFDI=CP01" & vbNewLine
        strCadena += vbNewLine


        ' The single fixed concept has zero amounts and ObjetoImp 01, so no tax lines belong to
        ' it.
        strCadena += "[Concepto1]" & vbNewLine
        strCadena += "ClaveProdServ=84111506" & vbNewLine
        strCadena += "Cantidad=1" & vbNewLine
        strCadena += "ClaveUnidad=ACT" & vbNewLine
        strCadena += "Descripcion=Pago" & vbNewLine
        strCadena += "ValorUnitario=0" & vbNewLine
        strCadena += "Importe=0" & vbNewLine
        strCadena += "ObjetoImp=01" & vbNewLine


        strCadena += vbNewLine

        strCadena += "[RecepcionDePagos]" & vbNewLine
        ' Payment-level totals are written only when positive. Each is multiplied by TipoDeCambio
        ' and rounded to cents. Example: TotalTrasladosBaseIVA16 of 100 with TipoDeCambio 17.5
        ' gives 1750.
        If Dt_Cp.TotalRetencionesIVA > 0 Then
            strCadena += "TotalRetencionesIVA=" & Math.Round(Dt_Cp.TotalRetencionesIVA * Dt_Cp.TipoDeCambio, 2) & vbNewLine
        End If
        If Dt_Cp.TotalRetencionesISR > 0 Then
            strCadena += "TotalRetencionesISR=" & Math.Round(Dt_Cp.TotalRetencionesISR * Dt_Cp.TipoDeCambio, 2) & vbNewLine
        End If
        If Dt_Cp.TotalTrasladosBaseIVA16 > 0 Then
            strCadena += "TotalTrasladosBaseIVA16=" & Math.Round(Dt_Cp.TotalTrasladosBaseIVA16 * Dt_Cp.TipoDeCambio, 2) & vbNewLine
        End If
        If Dt_Cp.TotalTrasladosImpuestoIVA16 > 0 Then
            strCadena += "TotalTrasladosImpuestoIVA16=" & Math.Round(Dt_Cp.TotalTrasladosImpuestoIVA16 * Dt_Cp.TipoDeCambio, 2) & vbNewLine
        End If
        If Dt_Cp.TotalTrasladosBaseIVA8 > 0 Then
            strCadena += "TotalTrasladosBaseIVA8=" & Math.Round(Dt_Cp.TotalTrasladosBaseIVA8 * Dt_Cp.TipoDeCambio, 2) & vbNewLine
        End If
        If Dt_Cp.TotalTrasladosImpuestoIVA8 > 0 Then
            strCadena += "TotalTrasladosImpuestoIVA8=" & Math.Round(Dt_Cp.TotalTrasladosImpuestoIVA8 * Dt_Cp.TipoDeCambio, 2) & vbNewLine
        End If
        If Dt_Cp.TotalTrasladosBaseIVA0 > 0 Then
            strCadena += "TotalTrasladosBaseIVA0=" & Math.Round(Dt_Cp.TotalTrasladosBaseIVA0 * Dt_Cp.TipoDeCambio, 2) & vbNewLine
        End If
        If Dt_Cp.TotalTrasladosImpuestoIVA0 > 0 Then
            strCadena += "TotalTrasladosImpuestoIVA0=" & Math.Round(Dt_Cp.TotalTrasladosImpuestoIVA0 * Dt_Cp.TipoDeCambio, 2) & vbNewLine
        End If
        ' MontoTotalPagos is always written, converted the same way. TimbrarComplementoPago later
        ' reads it back as the QR total.
        strCadena += "MontoTotalPagos=" & Math.Round(MontoTotal * Dt_Cp.TipoDeCambio, 2) & vbNewLine


        strCadena += vbNewLine
        strCadena += "[RecepcionDePagos1]" & vbNewLine
        ' Only the day of the stored date is kept, and the time is always T12:00:00, so the stored
        ' time of day never reaches the INI.
        Dim fecha As String = Dt_Cp.Fecha.ToString("yyyy-MM-dd") & "T12:00:00"
        strCadena += "FechaPago=" & fecha & vbNewLine
        strCadena += "FormaDePagoP=" & Dt_Fp.Codigo & vbNewLine
        ' For MXN, TipoCambioP is 1; otherwise the record's TipoDeCambio is written unrounded.
        ' Monto stays in the payment's own currency, rounded to cents.
        If Dt_Cp.Moneda = "MXN" Then
            strCadena += "MonedaP=MXN" & vbNewLine
            strCadena += "TipoCambioP=1" & vbNewLine
        Else
            strCadena += "MonedaP=" & Dt_Cp.Moneda & vbNewLine
            strCadena += "TipoCambioP=" & Dt_Cp.TipoDeCambio & vbNewLine
        End If
        strCadena += "Monto=" & Math.Round(Dt_Cp.Monto, 2) & vbNewLine

        ' The bank and payment-chain fields are always written, even when empty.
        strCadena += "NumOperacion=" & Dt_Cp.NumOperacion & vbNewLine
        strCadena += "RfcEmisorCtaOrd=" & Dt_Cp.RfcEmisorCtaOrd & vbNewLine
        strCadena += "NomBancoOrdExt=" & Dt_Cp.NomBancoOrdExt & vbNewLine
        strCadena += "CtaOrdenante=" & Dt_Cp.CtaOrdenante & vbNewLine
        strCadena += "RfcEmisorCtaBen=" & Dt_Cp.RfcEmisorCtaBen & vbNewLine
        strCadena += "CtaBeneficiario=" & Dt_Cp.CtaBeneficiario & vbNewLine
        strCadena += "TipoCadPago=" & Dt_Cp.TipoCadPago & vbNewLine
        strCadena += "CertPago=" & Dt_Cp.CertPago & vbNewLine
        strCadena += "CadPago=" & Dt_Cp.CadPago & vbNewLine
        strCadena += "SelloPago=" & Dt_Cp.SelloPago & vbNewLine
        '----------------------------------------SECCION DE DOCUMENTOS RELACIONADOS
        strCadena += vbNewLine

        'Primero inicio un recorrido de los documentos relacionados de este Complemento de pago 
        Dim N_FrIm As New N_Fact_ResumenImpuestos
        Dim contador_ As Integer = 0

        ' Per-invoice tax totals reloaded for every detail. ImporteISRRet and ImporteIVARET choose
        ' the retention blocks, and the four base totals decide whether traslado blocks are
        ' written.
        Dim ImporteISRRet As Decimal
        Dim ImporteIVARET As Decimal
        Dim BaseIVATRA16 As Decimal
        Dim BaseIVATRA08 As Decimal
        Dim BaseIVATRA0 As Decimal
        Dim BaseIVATRAExe As Decimal

        ' One DocumentoRelacionado<n> block per payment detail, with n starting at 1. For each,
        ' the invoice's stored tax totals decide which retention and traslado entries follow. The
        ' per-rate bases derived here also accumulate into Total_IVA_* for the payment-level
        ' summary.
        For Each Dr As ComplementoPago_Detalles In N_CP.Get_Lista_Detalles(xId_CP)
            contador_ += 1
            ImporteISRRet = N_FrIm.TotalRetencionesISR(Dr.Id_Factura)
            ImporteIVARET = N_FrIm.TotalRetencionesIVA(Dr.Id_Factura)
            BaseIVATRA16 = N_FrIm.TotalTrasladosBaseIVA16(Dr.Id_Factura)
            BaseIVATRA08 = N_FrIm.TotalTrasladosBaseIVA8(Dr.Id_Factura)
            BaseIVATRA0 = N_FrIm.TotalTrasladosBaseIVA0(Dr.Id_Factura)
            BaseIVATRAExe = N_FrIm.TotalTrasladosBaseIVA_Excento(Dr.Id_Factura)
            Dim ImporteImpuestoIVA16 As Decimal = N_FrIm.TotalTrasladosImpuestoIVA16(Dr.Id_Factura)
            Dim ImporteImpuestoIVA8 As Decimal = N_FrIm.TotalTrasladosImpuestoIVA8(Dr.Id_Factura)


            strCadena += "DocumentoRelacionado" & contador_.ToString & "IdDocumento=" & Dr.UUID & vbNewLine
            strCadena += "DocumentoRelacionado" & contador_.ToString & "Serie=" & Dr.Serie & vbNewLine
            strCadena += "DocumentoRelacionado" & contador_.ToString & "Folio=" & Dr.Folio.ToString & vbNewLine
            strCadena += "DocumentoRelacionado" & contador_.ToString & "MonedaDR=" & Dr.Moneda & vbNewLine
            ' EquivalenciaDR is 1 when the invoice and payment currencies match, ignoring case and
            ' surrounding spaces. Otherwise it is 1 / Cot rounded to ten decimals: a Cot of 20
            ' gives 0.05, and 18 gives 0.0555555556.
            If Dr.Moneda.Trim.ToUpper = Dt_Cp.Moneda.Trim.ToUpper Then
                strCadena += "DocumentoRelacionado" & contador_.ToString & "EquivalenciaDR=" & "1" & vbNewLine
            Else
                strCadena += "DocumentoRelacionado" & contador_.ToString & "EquivalenciaDR=" & Math.Round(1 / Dr.Cot, 10) & vbNewLine
            End If
            strCadena += "DocumentoRelacionado" & contador_.ToString & "NumParcialidad=" & Dr.NumParcialidad.ToString & vbNewLine
            ' ImpSaldoAnt, ImpPagado and ImpSaldoInsoluto come from the detail, each rounded to
            ' cents. Example: a previous balance of 1000 with 400 paid leaves 600.
            strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpSaldoAnt=" & Math.Round(Dr.SaldoAnterior, 2) & vbNewLine
            strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpPagado=" & Math.Round(Dr.ImporteCobrado, 2) & vbNewLine
            strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpSaldoInsoluto=" & Math.Round(Dr.SaldoInsoluto, 2) & vbNewLine

            ' ObjetoImpDR is 01 for an invoice that Es_Factura_Sin_Impuesto reports as tax-free,
            ' and 02 otherwise.
            If N_FrIm.Es_Factura_Sin_Impuesto(Dr.Id_Factura) Then
                strCadena += "DocumentoRelacionado" & contador_.ToString & "ObjetoImpDR=" & "01" & vbNewLine
            Else
                strCadena += "DocumentoRelacionado" & contador_.ToString & "ObjetoImpDR=" & "02" & vbNewLine
            End If
            strCadena += vbNewLine

            ' The retention and traslado counters restart for each document, so every block
            ' numbers its tax entries from 1.
            Dim contador_IRet As Integer = 0
            Dim contador_ITras As Integer = 0
            Dim ImporteAPagar As Decimal
            Dim BaseDR As Decimal

            ' Row lists for this invoice: IVA and ISR retention rows with a Tasa column, and
            ' traslado rows with Tras_Ret and Tasa columns.
            Dim dtIRET As DataTable = N_FrIm.GetListaRetencionesIVA(Dr.Id_Factura)
            Dim dtISR As DataTable = N_FrIm.GetListaRetencionesISR(Dr.Id_Factura)
            Dim dtITCE As DataTable = N_FrIm.GetListaTrasladosIVA(Dr.Id_Factura)
            ' Factor_ITCE is the divisor that turns the amount paid back into a base for ISR
            ' retentions, combined retentions and 16% traslados. Its value comes from
            ' Obtener_Factor_Inverso for this invoice.
            Dim Factor_ITCE As Decimal = N_FrIm.Obtener_Factor_Inverso(Dr.Id_Factura)
            'Recorrido para Retenciones de IVA
            Dim ImporteRedondeado As Double
            Dim centesima As Double
            Dim String_CorregirBuggRedondeo As String

            Dim ImporteImpuestoAPagar As Decimal

            ' ImporteAPagar is the amount collected, rounded to cents. It feeds every retention
            ' base, while the traslado bases further down divide the unrounded ImporteCobrado.
            ImporteAPagar = Math.Round(Dr.ImporteCobrado, 2)

            ' IVA retention only: each row's base is the rounded payment divided by (1 + that
            ' row's rate), kept to six decimals, and the amount is base times rate rounded to
            ' cents. Example: 1000 paid at a rate of 0.04 gives a base of 961.538462 and an amount
            ' of 38.46.
            If ImporteISRRet = 0 And ImporteIVARET > 0 Then
                For Each Ri As DataRow In dtIRET.Rows 'Aqui se inician los atributos de declaracion de importes a la factura.
                    contador_IRet += 1
                    BaseDR = ImporteAPagar / (1 + CDec(Ri("Tasa")))
                    BaseDR = Math.Round(BaseDR, 6)
                    ImporteImpuestoAPagar = BaseDR * CDec(Ri("Tasa"))
                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "BaseDR=" & BaseDR.ToString & vbNewLine
                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "ImpuestoDR=" & "002" & vbNewLine
                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "TipoFactorDR=" & "Tasa" & vbNewLine
                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "TasaOCuotaDR=" & Ri("Tasa") & vbNewLine


                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "ImporteDR=" & Math.Round(ImporteImpuestoAPagar, 2) & vbNewLine
                    strCadena += vbNewLine
                Next
            End If

            ' ISR retention only: base is the rounded payment divided by Factor_ITCE, kept to six
            ' decimals; amount is base times the ISR rate, rounded to cents. Example: 1060 paid
            ' with a factor of 1.06 gives a base of 1000, and a rate of 0.10 gives 100.00.
            If ImporteISRRet > 0 And ImporteIVARET = 0 Then
                For Each RISR As DataRow In dtISR.Rows
                    contador_IRet += 1
                    BaseDR = ImporteAPagar / Factor_ITCE
                    BaseDR = Math.Round(BaseDR, 6)
                    ImporteImpuestoAPagar = (BaseDR * CDec(RISR("Tasa")))


                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "BaseDR=" & BaseDR.ToString & vbNewLine
                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "ImpuestoDR=" & "001" & vbNewLine
                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "TipoFactorDR=" & "Tasa" & vbNewLine
                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "TasaOCuotaDR=" & RISR("Tasa") & vbNewLine


                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "ImporteDR=" & Math.Round(ImporteImpuestoAPagar, 2) & vbNewLine
                    strCadena += vbNewLine


                Next
            End If

            ' Both retentions: IVA rows first, then ISR rows, sharing one counter so the numbering
            ' continues. One IVA row and one ISR row become RetencionesDR1 and RetencionesDR2.
            ' Both bases use Factor_ITCE.
            If ImporteISRRet > 0 And ImporteIVARET > 0 Then


                For Each Ri As DataRow In dtIRET.Rows 'Aqui se inician los atributos de declaracion de importes a la factura.
                    contador_IRet += 1
                    BaseDR = ImporteAPagar / Factor_ITCE
                    BaseDR = Math.Round(BaseDR, 6)


                    ImporteImpuestoAPagar = BaseDR * CDec(Ri("Tasa"))

                    'HABRÀ QUE TRUNCAR A 2 DECIMALES DEBIDO A UN BUG DEL PROG VB.NET / 

                    ImporteRedondeado = Math.Round(ImporteImpuestoAPagar, 2)
                    ' The IVA amount is cut down to whole cents: Math.Round gives the nearest
                    ' cent, and when that is above the exact value, one cent is taken off.
                    ' Example: 106.6667 rounds to 106.67, which is above it, so 106.66 is written;
                    ' 106.664 rounds to 106.66 and stays. F2 then fixes two decimals using the
                    ' current culture.
                    centesima = 0.01
                    If ImporteRedondeado > ImporteImpuestoAPagar Then
                        ImporteRedondeado = ImporteRedondeado - centesima
                    End If
                    String_CorregirBuggRedondeo = String.Format("{0:F2}", ImporteRedondeado)

                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "BaseDR=" & BaseDR.ToString & vbNewLine
                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "ImpuestoDR=" & "002" & vbNewLine
                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "TipoFactorDR=" & "Tasa" & vbNewLine
                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "TasaOCuotaDR=" & Ri("Tasa") & vbNewLine


                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "ImporteDR=" & String_CorregirBuggRedondeo & vbNewLine
                    strCadena += vbNewLine
                Next
                For Each RISR As DataRow In dtISR.Rows
                    contador_IRet += 1
                    BaseDR = ImporteAPagar / Factor_ITCE
                    BaseDR = Math.Round(BaseDR, 6)
                    ImporteImpuestoAPagar = (BaseDR * CDec(RISR("Tasa")))

                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "BaseDR=" & BaseDR.ToString & vbNewLine


                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "ImpuestoDR=" & "001" & vbNewLine
                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "TipoFactorDR=" & "Tasa" & vbNewLine
                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "TasaOCuotaDR=" & RISR("Tasa") & vbNewLine


                    strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRRetencionesDR" & contador_IRet.ToString & "ImporteDR=" & Math.Round(ImporteImpuestoAPagar, 2) & vbNewLine
                    strCadena += vbNewLine
                Next
            End If
            ' Traslado entries are written only when the invoice has some transferred base, the
            ' exempt base included. Each row of GetListaTrasladosIVA marked TRAS gets one
            ' TrasladosDR entry whose base depends on its rate.
            If (BaseIVATRA16 + BaseIVATRA08 + BaseIVATRA0 + BaseIVATRAExe) > 0 Then
                contador_ITras = 0

                For Each Ri As DataRow In dtITCE.Rows 'Aqui se inician los atributos de declaracion de importes a la factura.
                    contador_ITras += 1
                    If Ri("Tras_Ret") = "TRAS" Then
                        ' 16%: the base is the amount paid divided by Factor_ITCE, rounded to
                        ' cents, and the tax is base times 0.16, rounded. Example: 1160 paid with
                        ' a factor of 1.16 gives 1000.00 and 160.00, and both also add to the
                        ' payment-level 16% totals.
                        If Ri("Tasa") = 0.16 Then
                            'Aqui obtengo la base del tipo de impuesto, dividiendo el Importe Cobrado entre el factor inverso de la factura
                            BaseDR = (Dr.ImporteCobrado / Factor_ITCE)
                            BaseDR = Math.Round(BaseDR, 2)
                            Total_IVA_16_Base += BaseDR
                            Total_IVA_16_Importe += (Math.Round(BaseDR * 0.16, 2))
                        End If

                        ' 8% divides by the fixed 1.08 instead of Factor_ITCE. Example: 540 paid
                        ' gives a base of 500.00 and a tax of 40.00.
                        If Ri("Tasa") = 0.08 Then
                            BaseDR = Dr.ImporteCobrado / 1.08
                            BaseDR = Math.Round(BaseDR, 2)
                            Total_IVA_8_Base += BaseDR
                            Total_IVA_8_Importe += (Math.Round(BaseDR * 0.08, 2))
                        End If
                        ' 0%: the whole amount paid, rounded to cents, is the base, and no tax
                        ' total grows.
                        If Ri("Tasa") = 0 Then
                            BaseDR = Dr.ImporteCobrado
                            BaseDR = Math.Round(BaseDR, 2)
                            Total_IVA_0_Base += BaseDR
                        End If
                        ' ImporteDR is recomputed from the base and the row's own rate. For 16%
                        ' and 8% it equals the amount added to the totals above, and for 0% it is
                        ' 0.
                        ImporteImpuestoAPagar = BaseDR * CDec(Ri("Tasa"))
                        strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRTrasladosDR" & contador_ITras.ToString & "BaseDR=" & Math.Round(BaseDR, 2) & vbNewLine
                        strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRTrasladosDR" & contador_ITras.ToString & "ImpuestoDR=" & "002" & vbNewLine
                        strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRTrasladosDR" & contador_ITras.ToString & "TipoFactorDR=" & "Tasa" & vbNewLine
                        strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRTrasladosDR" & contador_ITras.ToString & "TasaOCuotaDR=" & Ri("Tasa").ToString & vbNewLine
                        strCadena += "DocumentoRelacionado" & contador_.ToString & "ImpuestosDRTrasladosDR" & contador_ITras.ToString & "ImporteDR=" & Math.Round(ImporteImpuestoAPagar, 2) & vbNewLine
                        strCadena += vbNewLine
                    End If
                Next
            End If
        Next

        ' Payment-level retentions use the record's stored totals in the payment currency, unlike
        ' the [RecepcionDePagos] totals, which were multiplied by TipoDeCambio. When both are
        ' present, IVA is entry 1 and ISR entry 2.
        If Dt_Cp.TotalRetencionesIVA > 0 And Dt_Cp.TotalRetencionesISR = 0 Then
            strCadena += "ImpuestosPRetencionesP1ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPRetencionesP1ImporteP=" & Math.Round(Dt_Cp.TotalRetencionesIVA, 2) & vbNewLine
            strCadena += vbNewLine
        End If
        If Dt_Cp.TotalRetencionesISR > 0 And Dt_Cp.TotalRetencionesIVA = 0 Then
            strCadena += "ImpuestosPRetencionesP1ImpuestoP=001" & vbNewLine
            strCadena += "ImpuestosPRetencionesP1ImporteP=" & Math.Round(Dt_Cp.TotalRetencionesISR, 2) & vbNewLine
            strCadena += vbNewLine

        End If
        If Dt_Cp.TotalRetencionesIVA > 0 And Dt_Cp.TotalRetencionesISR > 0 Then
            strCadena += "ImpuestosPRetencionesP1ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPRetencionesP1ImporteP=" & Math.Round(Dt_Cp.TotalRetencionesIVA, 2) & vbNewLine
            strCadena += vbNewLine

            strCadena += "ImpuestosPRetencionesP2ImpuestoP=001" & vbNewLine
            strCadena += "ImpuestosPRetencionesP2ImporteP=" & Math.Round(Dt_Cp.TotalRetencionesISR, 2) & vbNewLine
            strCadena += vbNewLine
        End If


        ' Seven layouts chosen by the record's stored base totals, always 16% then 8% then 0% from
        ' entry 1. The bases and amounts written, however, are the per-document values summed in
        ' the loop, and 0% entries carry 0.00. With all stored bases zero, no traslado entry is
        ' written. Example: derived 16% bases of 1000 and 500 give ImpuestosPTrasladosP1BaseP=1500
        ' and an amount of 240.
        If Dt_Cp.TotalTrasladosBaseIVA16 = 0 And Dt_Cp.TotalTrasladosBaseIVA8 = 0 And Dt_Cp.TotalTrasladosBaseIVA0 > 0 Then
            strCadena += "ImpuestosPTrasladosP1BaseP=" & Math.Round(Total_IVA_0_Base, 2) & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TipoFactorP=Tasa" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TasaOCuotaP=0.000000" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImporteP=0.00" & vbNewLine
            strCadena += vbNewLine
        End If
        If Dt_Cp.TotalTrasladosBaseIVA16 = 0 And Dt_Cp.TotalTrasladosBaseIVA8 > 0 And Dt_Cp.TotalTrasladosBaseIVA0 = 0 Then
            strCadena += "ImpuestosPTrasladosP1BaseP=" & Math.Round(Total_IVA_8_Base, 2) & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TipoFactorP=Tasa" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TasaOCuotaP=0.080000" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImporteP=" & Math.Round(Total_IVA_8_Importe, 2) & vbNewLine
            strCadena += vbNewLine

        End If
        If Dt_Cp.TotalTrasladosBaseIVA16 = 0 And Dt_Cp.TotalTrasladosBaseIVA8 > 0 And Dt_Cp.TotalTrasladosBaseIVA0 > 0 Then
            strCadena += "ImpuestosPTrasladosP1BaseP=" & Math.Round(Total_IVA_8_Base, 2) & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TipoFactorP=Tasa" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TasaOCuotaP=0.080000" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImporteP=" & Math.Round(Total_IVA_8_Importe, 2) & vbNewLine
            strCadena += vbNewLine

            strCadena += "ImpuestosPTrasladosP2BaseP=" & Math.Round(Total_IVA_0_Base, 2) & vbNewLine
            strCadena += "ImpuestosPTrasladosP2ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPTrasladosP2TipoFactorP=Tasa" & vbNewLine
            strCadena += "ImpuestosPTrasladosP2TasaOCuotaP=0.000000" & vbNewLine
            strCadena += "ImpuestosPTrasladosP2ImporteP=0.00" & vbNewLine
            strCadena += vbNewLine
        End If
        If Dt_Cp.TotalTrasladosBaseIVA16 > 0 And Dt_Cp.TotalTrasladosBaseIVA8 = 0 And Dt_Cp.TotalTrasladosBaseIVA0 = 0 Then
            strCadena += "ImpuestosPTrasladosP1BaseP=" & Math.Round(Total_IVA_16_Base, 2) & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TipoFactorP=Tasa" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TasaOCuotaP=0.160000" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImporteP=" & Math.Round(Total_IVA_16_Importe, 2) & vbNewLine
            strCadena += vbNewLine
        End If
        If Dt_Cp.TotalTrasladosBaseIVA16 > 0 And Dt_Cp.TotalTrasladosBaseIVA8 = 0 And Dt_Cp.TotalTrasladosBaseIVA0 > 0 Then
            strCadena += "ImpuestosPTrasladosP1BaseP=" & Math.Round(Total_IVA_16_Base, 2) & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TipoFactorP=Tasa" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TasaOCuotaP=0.160000" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImporteP=" & Math.Round(Total_IVA_16_Importe, 2) & vbNewLine
            strCadena += vbNewLine

            strCadena += "ImpuestosPTrasladosP2BaseP=" & Math.Round(Total_IVA_0_Base, 2) & vbNewLine
            strCadena += "ImpuestosPTrasladosP2ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPTrasladosP2TipoFactorP=Tasa" & vbNewLine
            strCadena += "ImpuestosPTrasladosP2TasaOCuotaP=0.000000" & vbNewLine
            strCadena += "ImpuestosPTrasladosP2ImporteP=0.00" & vbNewLine
            strCadena += vbNewLine
        End If
        If Dt_Cp.TotalTrasladosBaseIVA16 > 0 And Dt_Cp.TotalTrasladosBaseIVA8 > 0 And Dt_Cp.TotalTrasladosBaseIVA0 = 0 Then
            strCadena += "ImpuestosPTrasladosP1BaseP=" & Math.Round(Total_IVA_16_Base, 2) & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TipoFactorP=Tasa" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TasaOCuotaP=0.160000" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImporteP=" & Math.Round(Total_IVA_16_Importe, 2) & vbNewLine
            strCadena += vbNewLine

            strCadena += "ImpuestosPTrasladosP2BaseP=" & Math.Round(Total_IVA_8_Base, 2) & vbNewLine
            strCadena += "ImpuestosPTrasladosP2ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPTrasladosP2TipoFactorP=Tasa" & vbNewLine
            strCadena += "ImpuestosPTrasladosP2TasaOCuotaP=0.080000" & vbNewLine
            strCadena += "ImpuestosPTrasladosP2ImporteP=" & Math.Round(Total_IVA_8_Importe, 2) & vbNewLine
            strCadena += vbNewLine
        End If
        If Dt_Cp.TotalTrasladosBaseIVA16 > 0 And Dt_Cp.TotalTrasladosBaseIVA8 > 0 And Dt_Cp.TotalTrasladosBaseIVA0 > 0 Then
            strCadena += "ImpuestosPTrasladosP1BaseP=" & Math.Round(Total_IVA_16_Base, 2) & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TipoFactorP=Tasa" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1TasaOCuotaP=0.160000" & vbNewLine
            strCadena += "ImpuestosPTrasladosP1ImporteP=" & Math.Round(Total_IVA_16_Importe, 2) & vbNewLine
            strCadena += vbNewLine

            strCadena += "ImpuestosPTrasladosP2BaseP=" & Math.Round(Total_IVA_8_Base, 2) & vbNewLine
            strCadena += "ImpuestosPTrasladosP2ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPTrasladosP2TipoFactorP=Tasa" & vbNewLine
            strCadena += "ImpuestosPTrasladosP2TasaOCuotaP=0.080000" & vbNewLine
            strCadena += "ImpuestosPTrasladosP2ImporteP=" & Math.Round(Total_IVA_8_Importe, 2) & vbNewLine
            strCadena += vbNewLine

            strCadena += "ImpuestosPTrasladosP3BaseP=" & Math.Round(Total_IVA_0_Base, 2) & vbNewLine
            strCadena += "ImpuestosPTrasladosP3ImpuestoP=002" & vbNewLine
            strCadena += "ImpuestosPTrasladosP3TipoFactorP=Tasa" & vbNewLine
            strCadena += "ImpuestosPTrasladosP3TasaOCuotaP=0.000000" & vbNewLine
            strCadena += "ImpuestosPTrasladosP3ImporteP=0.00" & vbNewLine
            strCadena += vbNewLine
        End If
        Return strCadena
    End Function

End Class
