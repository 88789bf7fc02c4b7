Imports System.Configuration
Imports Negocio

''' <summary>
''' ValidaCFDI against the stand-in SAT service (stubs/SatService), started here on the address that
''' the ConsultaCFDI_URL setting of tests/App.config gives, over a ledger written here.
''' </summary>
Public Class WebServiceSATTests

    ''' <summary>
    ''' Message expected after each comprobante found in the ledger. The three found cases put it
    ''' just before the ";200" field.
    ''' </summary>
    Const OBTENIDO As String = "S - Comprobante obtenido satisfactoriamente."

    <Fact>
    Public Sub ValidaCFDI_DaElEstadoDeTimbradosCanceladosYDesconocidos()
        ' A GUID without dashes gives each run its own folder, so runs never share a ledger. The
        ' Finally block deletes the folder.
        Dim Carpeta = Path.Combine(Path.GetTempPath(), "satservice_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Carpeta)
        Dim Ledger = Path.Combine(Carpeta, "cfdlib_ledger.txt")
        Dim XmlPago = Path.Combine(Carpeta, "Pago_P1.xml")
        ' The payment relates invoice B, so B cannot be cancelled while the payment is current.
        File.WriteAllText(XmlPago, "<pago20:DoctoRelacionado IdDocumento=""bbbbbbbb-0000-4000-8000-000000000002"" />")
        ' Records are separated by vbLf. Record D's last field is XmlPago, whose related
        ' IdDocumento names B, so B is expected to be No cancelable.
        File.WriteAllText(Ledger,
            "AAAAAAAA-0000-4000-8000-000000000001|EKU9003173C9|XAXX010101000|116.00|I|2024-05-01T10:00:00|Vigente||||" & Path.Combine(Carpeta, "A.xml") & vbLf &
            "BBBBBBBB-0000-4000-8000-000000000002|EKU9003173C9|CACX7605101P8|5800.00|I|2024-05-01T10:00:00|Vigente||||" & Path.Combine(Carpeta, "B.xml") & vbLf &
            "CCCCCCCC-0000-4000-8000-000000000003|EKU9003173C9|CACX7605101P8|5800.00|I|2024-05-01T10:00:00|Cancelado|2024-05-02T10:00:00|02||" & Path.Combine(Carpeta, "C.xml") & vbLf &
            "DDDDDDDD-0000-4000-8000-000000000004|EKU9003173C9|CACX7605101P8|0.00|P|2024-05-03T10:00:00|Vigente||||" & XmlPago & vbLf)

        ' Only the port is taken from the setting, so the service listens where ConsultaCFDI_URL
        ' points.
        Dim Puerto = New Uri(ConfigurationManager.AppSettings("ConsultaCFDI_URL")).Port
        ' CodeBase is a file URI, so LocalPath turns it into a path. SatService.exe must sit
        ' beside the test assembly.
        Dim Exe = Path.Combine(Path.GetDirectoryName(New Uri(GetType(WebServiceSATTests).Assembly.CodeBase).LocalPath), "SatService.exe")
        Dim Servicio = Process.Start(New ProcessStartInfo("mono", """" & Exe & """ --ledger """ & Ledger & """ --port " & Puerto) With {
                                         .UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' Blocks until the first output line, so the calls below cannot reach the port before
            ' the service listens.
            Servicio.StandardOutput.ReadLine() ' its start line: listening from then on
            Dim ws As New WebServiceSAT
            ' A is queried in lower case and with total "116" where the ledger has "116.00", so
            ' the match is expected to tolerate both differences.
            Assert.Equal("Vigente;;Cancelable sin aceptación;" & OBTENIDO & ";200",
                         ws.ValidaCFDI("EKU9003173C9", "XAXX010101000", "116", "aaaaaaaa-0000-4000-8000-000000000001"))
            Assert.Equal("Vigente;;No cancelable;" & OBTENIDO & ";200",
                         ws.ValidaCFDI("EKU9003173C9", "CACX7605101P8", "5800", "BBBBBBBB-0000-4000-8000-000000000002"))
            Assert.Equal("Cancelado;Cancelado sin aceptación;No cancelable;" & OBTENIDO & ";200",
                         ws.ValidaCFDI("EKU9003173C9", "CACX7605101P8", "5800", "CCCCCCCC-0000-4000-8000-000000000003"))
            ' E is not in the ledger. Both cancellation fields stay empty and the status is still
            ' 200.
            Assert.Equal("No Encontrado;;;N - 602: Comprobante no encontrado.;200",
                         ws.ValidaCFDI("EKU9003173C9", "CACX7605101P8", "10", "EEEEEEEE-0000-4000-8000-000000000005"))
        Finally
            If Not Servicio.HasExited Then Servicio.Kill()
            ' Waiting for exit after Kill means the process has ended before its folder is
            ' deleted.
            Servicio.WaitForExit()
            Directory.Delete(Carpeta, True)
        End Try
    End Sub

End Class
