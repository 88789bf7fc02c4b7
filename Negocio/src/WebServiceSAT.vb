' Checks a CFDI's status with SAT's public SOAP consulta service. ValidaCFDI builds a query string
' from the issuer RFC, receiver RFC, total and UUID. GetSoapXML wraps that string in an envelope,
' CreateWebRequest prepares the POST, and ProcesaResultado turns the reply into one
' semicolon-separated string. leerXML reads the four values from a CFDI XML file, and ValidarEnSAT
' chains it into ValidaCFDI. Failures at every step end as Nothing rather than as an exception.
Imports System.Net
Imports System.Xml

Public Class WebServiceSAT
    Public Const SERVICE_URL As String = "https://consultaqr.facturaelectronica.sat.gob.mx/ConsultaCFDIService.svc?wsdl"
    Public Const SOAPAction As String = "http://tempuri.org/IConsultaCFDIService/Consulta"

    ''' <summary>
    ''' Returns Nothing when anything throws, including when CreateWebRequest or GetSoapXML gave
    ''' Nothing and the next call on it fails. It also returns Nothing when the response body is
    ''' empty, because parsing is then skipped.
    ''' </summary>
    Public Function ValidaCFDI(rfcEmisor As String, rfcReceptor As String, Total As String, UUID As String) As String
        Try
            Dim resultado As String = Nothing
            Dim request As HttpWebRequest
            Dim soapEnvelopeXml As XmlDocument = Nothing
            Dim resultadoAsync As IAsyncResult
            Dim expresion As String
            Dim soapResult As String = Nothing

            'Crear request para el webservice
            request = CreateWebRequest()

            'Crear SOAP
            expresion = "?re=" & rfcEmisor & "&rr=" & rfcReceptor & "&tt=" & Total & "&id=" & UUID
            ' With emisor E1, receptor R1, total 100.00 and UUID U1 the expression is
            ' ?re=E1&rr=R1&tt=100.00&id=U1. The values are joined exactly as given, with no
            ' encoding.
            soapEnvelopeXml = GetSoapXML(expresion)

            'CArgar SOAP
            Using stream As IO.Stream = request.GetRequestStream()
                ' The envelope must be fully written, and the stream closed by Using, before the
                ' response is requested.
                soapEnvelopeXml.Save(stream)
            End Using

            'invocar el servicio
            resultadoAsync = request.BeginGetResponse(Nothing, Nothing)
            ' Blocking on the wait handle makes the Begin/End pair act as a synchronous call;
            ' WaitOne is given no timeout of its own.
            resultadoAsync.AsyncWaitHandle.WaitOne()

            'obtener respuesta
            Using webResponse As WebResponse = request.EndGetResponse(resultadoAsync)
                Using rd As New IO.StreamReader(webResponse.GetResponseStream())
                    soapResult = rd.ReadToEnd()
                End Using
            End Using
            If Not String.IsNullOrEmpty(soapResult) Then
                resultado = ProcesaResultado(soapResult)
            End If
            ValidaCFDI = resultado
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns Estado;EstatusCancelacion;EsCancelable;CodigoEstatus;ValidacionEFOS, which is not
    ''' the order the values are read in. If any element is absent, item (0) is Nothing, reading
    ''' InnerXml throws, and the result is Nothing.
    ''' </summary>
    Private Shared Function ProcesaResultado(ByVal SoapResult As String) As String
        Try
            'Cargar cadena XML
            Dim doc As XmlDocument = New XmlDocument()
            Dim Codigo, Cancelable, Estado, EstatusCancelacion, ValidacionEfos As String
            doc.LoadXml(SoapResult)

            ' GetElementsByTagName matches the qualified name, so these lookups succeed only when
            ' the reply uses the prefix a.
            Codigo = doc.GetElementsByTagName("a:CodigoEstatus")(0).InnerXml
            Cancelable = doc.GetElementsByTagName("a:EsCancelable")(0).InnerXml
            Estado = doc.GetElementsByTagName("a:Estado")(0).InnerXml
            EstatusCancelacion = doc.GetElementsByTagName("a:EstatusCancelacion")(0).InnerXml
            ValidacionEfos = doc.GetElementsByTagName("a:ValidacionEFOS")(0).InnerXml

            Return Estado & ";" & EstatusCancelacion & ";" & Cancelable & ";" & Codigo & ";" & ValidacionEfos
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' On any failure it returns Nothing, which ValidaCFDI then meets when it asks for the request
    ''' stream.
    ''' </summary>
    Private Shared Function CreateWebRequest() As HttpWebRequest
        Try
            Dim soapRequest As HttpWebRequest = Nothing
            ' The config file's ConsultaCFDI_URL setting, when present, takes the place of SAT's address.
            soapRequest = DirectCast(WebRequest.Create(If(System.Configuration.ConfigurationManager.AppSettings("ConsultaCFDI_URL"), SERVICE_URL)), HttpWebRequest)
            soapRequest.Method = "POST"
            soapRequest.ContentType = "text/xml; charset=""utf-8"""
            soapRequest.Accept = "text/xml"
            soapRequest.Headers.Add("SOAPAction", SOAPAction)
            CreateWebRequest = soapRequest
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the envelope with LINQ to XML, declaring the soapenv and tem prefixes through xmlns
    ''' attributes. It then copies the result into an XmlDocument, the type ValidaCFDI saves to the
    ''' request stream.
    ''' </summary>
    Private Function GetSoapXML(ByVal Qr As String) As XmlDocument
        Try
            Dim soapEnvelop As XmlDocument = New XmlDocument()
            Dim tem As XNamespace = "http://tempuri.org/"
            Dim soapenv As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"

            Dim soapEnvelopeXDocument As XDocument = _
                                         New XDocument(New XDeclaration("1.0", "UTF-8", Nothing), _
                                             New XElement(XName.[Get]("Envelope", "http://schemas.xmlsoap.org/soap/envelope/"), _
                                                 New XAttribute(XName.[Get]("soapenv", "http://www.w3.org/2000/xmlns/"), "http://schemas.xmlsoap.org/soap/envelope/"), _
                                                 New XAttribute(XName.[Get]("tem", "http://www.w3.org/2000/xmlns/"), "http://tempuri.org/"), _
                                                     New XElement(XName.[Get]("Header", "http://schemas.xmlsoap.org/soap/envelope/")), _
                                                         New XElement(XName.[Get]("Body", "http://schemas.xmlsoap.org/soap/envelope/"), _
                                                             New XElement(XName.[Get]("Consulta", "http://tempuri.org/"), _
                                                                 New XComment("Optional:"), _
                                                                     New XElement(XName.[Get]("expresionImpresa", "http://tempuri.org/"), "")))))

            ' The expresionImpresa element, created empty above, is found again by following the
            ' same structure so its content can be replaced.
            Dim node As XElement = soapEnvelopeXDocument.Descendants(soapenv + "Envelope").Descendants(soapenv + "Body").Descendants(tem + "Consulta").Descendants(tem + "expresionImpresa").FirstOrDefault()
            ' CDATA keeps the query's & separators literal instead of writing them as &amp;
            ' entities.
            node.ReplaceNodes(New XCData(Qr))

            Using xmlReader As XmlReader = soapEnvelopeXDocument.CreateReader()
                soapEnvelop.Load(xmlReader)
            End Using
            GetSoapXML = soapEnvelop
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Opens miXML as a file path or URI and fills the ByRef values from attributes of
    ''' cfdi:Comprobante, cfdi:Emisor, cfdi:Receptor and tfd:TimbreFiscalDigital. A value that is
    ''' not found keeps what the caller passed in, and a later matching element overwrites an
    ''' earlier one.
    ''' </summary>
    Sub leerXML(miXML As String, ByRef emisor As String, ByRef receptor As String,
                     ByRef total As String, ByRef uuid As String)

        Dim reader As System.Xml.XmlTextReader = Nothing

        Try
            reader = New System.Xml.XmlTextReader(miXML)
            ' With no resolver, the reader does not fetch external DTDs or entities referenced by
            ' the file.
            reader.XmlResolver = Nothing
            reader.WhitespaceHandling = WhitespaceHandling.None
            While reader.Read()
                Select Case reader.NodeType
                    Case XmlNodeType.Element
                        ' Element names are compared with their prefixes as written, so a file
                        ' using other prefixes leaves the values unset.
                        If reader.Name = "cfdi:Comprobante" Then
                            Dim x As Integer
                            For x = 0 To reader.AttributeCount - 1
                                reader.MoveToAttribute(x)
                                If reader.Name = "Total" Then
                                    total = reader.Value
                                    Exit For
                                End If
                            Next
                        ElseIf reader.Name = "cfdi:Emisor" Then
                            Dim x As Integer
                            For x = 0 To reader.AttributeCount - 1
                                reader.MoveToAttribute(x)
                                If reader.Name = "Rfc" Then
                                    emisor = reader.Value
                                    Exit For
                                End If
                            Next
                        ElseIf reader.Name = "cfdi:Receptor" Then
                            Dim x As Integer
                            For x = 0 To reader.AttributeCount - 1
                                reader.MoveToAttribute(x)
                                If reader.Name = "Rfc" Then
                                    receptor = reader.Value
                                    Exit For
                                End If
                            Next
                        ElseIf reader.Name = "tfd:TimbreFiscalDigital" Then
                            Dim x As Integer
                            For x = 0 To reader.AttributeCount - 1
                                reader.MoveToAttribute(x)
                                If reader.Name = "UUID" Then
                                    uuid = reader.Value
                                    Exit For
                                End If
                            Next
                        End If
                End Select
            End While

        Catch ex As Exception
        Finally
            ' Also reached after a parse error, because the Catch above is empty; values read
            ' before the error stay in the ByRef arguments.
            If reader IsNot Nothing Then
                reader.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' When leerXML finds nothing, the query is still sent, with empty values.
    ''' </summary>
    Private Function ValidarEnSAT(strPathXML As String) As String

        Dim emisor As String = ""
        Dim receptor As String = ""
        Dim total As String = ""
        Dim uuid As String = ""
        leerXML(strPathXML, emisor, receptor, total, uuid)
        Return ValidaCFDI(emisor, receptor, total, uuid)

    End Function

End Class
