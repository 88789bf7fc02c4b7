' Stand-in for SAT's CFDI status service (ConsultaCFDIService.svc, operation Consulta), which
' cannot be reached here. It answers the SOAP query of WebServiceSAT.ValidaCFDI from the ledger
' that the stamping stand-in (stubs/native/cfdlib.c) keeps of what it stamped and cancelled.
' Run: mono SatService.exe [--ledger <path>] [--port 8085]; it listens on http://127.0.0.1:port/
Imports System.Globalization
Imports System.Net
Imports System.Xml

Module SatService
    Const OBTENIDO As String = "S - Comprobante obtenido satisfactoriamente."

    Sub Main(args As String())
        Dim Ledger As String = If(Environment.GetEnvironmentVariable("CFDLIB_LEDGER"), "cfdlib_ledger.txt")
        Dim Port As String = "8085"
        For i = 0 To args.Length - 2
            If args(i) = "--ledger" Then Ledger = args(i + 1)
            If args(i) = "--port" Then Port = args(i + 1)
        Next

        Dim Listener As New HttpListener()
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Listener.Start()
        Console.WriteLine("SatService: http://127.0.0.1:" & Port & "/ ledger " & Path.GetFullPath(Ledger))
        Do
            Dim Ctx As HttpListenerContext = Listener.GetContext()
            Dim Respuesta As String
            Try
                Dim Solicitud As New XmlDocument()
                Solicitud.Load(Ctx.Request.InputStream)
                Dim Expresion = Solicitud.GetElementsByTagName("expresionImpresa", "http://tempuri.org/")(0)
                Respuesta = Consulta(If(Expresion Is Nothing, "", Expresion.InnerText), Ledger)
            Catch ex As Exception
                Ctx.Response.StatusCode = 500
                Respuesta = (<s:Envelope xmlns:s="http://schemas.xmlsoap.org/soap/envelope/"><s:Body><s:Fault>
                                 <faultcode>s:Client</faultcode><faultstring><%= ex.Message %></faultstring>
                             </s:Fault></s:Body></s:Envelope>).ToString(SaveOptions.DisableFormatting)
            End Try
            Dim Bytes = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?>" & Respuesta)
            Ctx.Response.ContentType = "text/xml; charset=utf-8"
            Ctx.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
            Ctx.Response.Close()
        Loop
    End Sub

    ''' <summary>Finds the document by the id= part of the printed expression ("?re=..&amp;rr=..&amp;tt=..&amp;id=UUID").</summary>
    Function Consulta(Expresion As String, Ledger As String) As String
        Dim Id = Text.RegularExpressions.Regex.Match(Expresion, "[?&]id=([0-9A-Fa-f-]{36})")
        If Not Id.Success Then Return Resultado("N - 601: La expresión impresa proporcionada no es válida.", "", "No Encontrado", "")

        ' Fields: UUID|RfcEmisor|RfcReceptor|Total|Tipo|FechaTimbrado|Estatus|FechaCanc|Motivo|FolioSust|XML
        Dim Docs = If(File.Exists(Ledger), File.ReadAllLines(Ledger, Text.Encoding.UTF8), New String() {}) _
                   .Select(Function(l) l.Split(New Char() {"|"c}, 11)).Where(Function(c) c.Length = 11).ToList()
        Dim UUID = Id.Groups(1).Value.ToUpper()
        Dim Doc = Docs.FirstOrDefault(Function(c) c(0) = UUID)
        If Doc Is Nothing Then Return Resultado("N - 602: Comprobante no encontrado.", "", "No Encontrado", "")
        If Doc(6) = "Cancelado" Then Return Resultado(OBTENIDO, "No cancelable", "Cancelado", "Cancelado sin aceptación")

        ' Not cancellable while another current document relates to it (CfdiRelacionado, DoctoRelacionado),
        ' unless it does so as its substitute (TipoRelacion 04), which cancellation with motive 01 needs.
        Dim Relacionado = Docs.Any(Function(c) c(0) <> UUID AndAlso c(6) = "Vigente" AndAlso File.Exists(c(10)) AndAlso
                                       Text.RegularExpressions.Regex.Replace(File.ReadAllText(c(10)), "<cfdi:CfdiRelacionados TipoRelacion=""04"">.*?</cfdi:CfdiRelacionados>", "",
                                           Text.RegularExpressions.RegexOptions.Singleline).IndexOf(UUID, StringComparison.OrdinalIgnoreCase) >= 0)
        If Relacionado Then Return Resultado(OBTENIDO, "No cancelable", "Vigente", "")

        ' Cancelled without the receiver's acceptance: egress, transfer, payroll and payment documents,
        ' the generic RFCs, totals up to 1000, or within 24 hours of stamping.
        Dim Total As Decimal, Timbrado As Date
        Dim SinAceptacion = {"E", "T", "N", "P"}.Contains(Doc(4)) OrElse Doc(2) = "XAXX010101000" OrElse Doc(2) = "XEXX010101000" OrElse
            (Decimal.TryParse(Doc(3), NumberStyles.Number, CultureInfo.InvariantCulture, Total) AndAlso Total <= 1000) OrElse
            (Date.TryParseExact(Doc(5), "yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, Timbrado) AndAlso Now.Subtract(Timbrado).TotalHours <= 24)
        Return Resultado(OBTENIDO, If(SinAceptacion, "Cancelable sin aceptación", "Cancelable con aceptación"), "Vigente", "")
    End Function

    ''' <summary>The ConsultaResponse envelope as SAT's service sends it; WebServiceSAT reads the a: elements.</summary>
    Function Resultado(Codigo As String, EsCancelable As String, Estado As String, EstatusCancelacion As String) As String
        Return (<s:Envelope xmlns:s="http://schemas.xmlsoap.org/soap/envelope/">
                    <s:Body>
                        <ConsultaResponse xmlns="http://tempuri.org/">
                            <ConsultaResult xmlns:a="http://schemas.datacontract.org/2004/07/Sat.Cfdi.Negocio.ConsultaCfdi.Servicio" xmlns:i="http://www.w3.org/2001/XMLSchema-instance">
                                <a:CodigoEstatus><%= Codigo %></a:CodigoEstatus>
                                <a:EsCancelable><%= EsCancelable %></a:EsCancelable>
                                <a:Estado><%= Estado %></a:Estado>
                                <a:EstatusCancelacion><%= EstatusCancelacion %></a:EstatusCancelacion>
                                <a:ValidacionEFOS>200</a:ValidacionEFOS>
                            </ConsultaResult>
                        </ConsultaResponse>
                    </s:Body>
                </s:Envelope>).ToString(SaveOptions.DisableFormatting)
    End Function
End Module
