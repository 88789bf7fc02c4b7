Imports System.Text.RegularExpressions

''' <summary>
''' clsEmail (Presentacion/src/clsEmail.vb) through the local SMTP server
''' of stubs/smtp on port 2525 of the host that the SMTP_Host setting of tests/App.config gives, with
''' STARTTLS under a certificate for that host that Mono trusts (cert-sync), as the README says.
''' </summary>
Public Class EmailTests

    <Fact>
    Public Sub EsMailValido_AceptaLasBuenasYRechazaLasMalas()
        Dim Mail As New clsEmail
        ' The second Assert argument is the address itself, so a failure names the case that
        ' broke; valid cases cover dots, hyphens, digits and multi-level domains.
        For Each Buena In {"ventas@empresa.com.mx", "juan.perez-2@correo.example", "a1@b2.mx"}
            Assert.True(Mail.EsMailValido(Buena), Buena)
        Next
        ' Invalid cases cover empty input, a missing local part or domain, a domain without a dot,
        ' a one-letter top-level domain, a space, a leading dot, a doubled @ and two addresses
        ' joined by a semicolon.
        For Each Mala In {"", "sin-arroba.com", "@empresa.com", "ventas@", "ventas@empresa", "ventas@empresa.m",
                          "dos espacios@empresa.com", ".ventas@empresa.com", "ventas@@empresa.com", "a@b.com;c@d.com"}
            Assert.False(Mail.EsMailValido(Mala), Mala)
        Next
    End Sub

    <Fact>
    Public Sub EnviarCorreo_LlegaConElPDFyElXMLAdjuntos()
        ' Certificate for the host of the setting, made and trusted by Mono once, as the README says
        ' (cert-sync --user makes it the user's only Mono-trusted certificate).
        Dim Cert = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "facturacion_smtp", "localhost.crt")
        ' The private key sits next to the certificate under the same name with a .key extension;
        ' the SMTP script is given both.
        Dim Llave = Path.ChangeExtension(Cert, ".key")
        ' The certificate is made and registered with cert-sync only when the file is missing, so
        ' later runs reuse it; deleting the file makes the next run generate and register a new
        ' one.
        If Not File.Exists(Cert) Then
            Directory.CreateDirectory(Path.GetDirectoryName(Cert))
            ' -nodes writes the key unencrypted so the script can load it without a passphrase,
            ' and the subjectAltName matches localhost so host-name checking during STARTTLS
            ' passes.
            Ejecutar("openssl", "req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=localhost -addext subjectAltName=DNS:localhost -keyout """ & Llave & """ -out """ & Cert & """")
            Ejecutar("cert-sync", "--quiet --user """ & Cert & """")
        End If

        ' Each run gets its own folder under the temp path, so leftovers from earlier runs cannot
        ' be mistaken for this run's mail; the Finally block deletes it.
        Dim Carpeta = Path.Combine(Path.GetTempPath(), "smtp_" & Guid.NewGuid().ToString("N"))
        Dim Maildir = Path.Combine(Carpeta, "maildir")
        Directory.CreateDirectory(Carpeta)
        Dim Pdf = Path.Combine(Carpeta, "Factura_A1.pdf"), Xml = Path.Combine(Carpeta, "Factura_A1.xml")
        ' The PDF holds bytes above 127 and a zero byte, so the byte-for-byte comparison at the
        ' end passes only if the attachment arrives unaltered.
        File.WriteAllBytes(Pdf, Text.Encoding.ASCII.GetBytes("%PDF-1.4" & vbLf).Concat(New Byte() {&H25, &HE2, &HE3, &HCF, &HD3, &HA, 0}).ToArray())
        File.WriteAllText(Xml, "<?xml version=""1.0"" encoding=""UTF-8""?><cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" Total=""116.00"" />")

        Dim Script = Path.Combine(RaizDelRepositorio(), "stubs", "smtp", "servidor_smtp.py")
        ' Arguments are script, certificate, key, maildir, port 2525, then the two remaining
        ' values exactly as written; the server writes each received message into the maildir.
        Dim Servidor = Process.Start(New ProcessStartInfo("/usr/bin/python3",
            String.Format("""{0}"" ""{1}"" ""{2}"" ""{3}"" 2525 notificaciones@correo.example SMTP_PASSWORD", Script, Cert, Llave, Maildir)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' ReadLine blocks until the server prints its first line, so the send cannot race its
            ' start; it returns Nothing if the process ends without output, and the test then
            ' fails here.
            Assert.NotNull(Servidor.StandardOutput.ReadLine()) ' its start line: listening from then on
            ' On a thread of its own: a failure shows a message box, which must not hold the test up.
            Dim Enviado As Boolean
            ' The lambda captures Enviado, which the worker thread sets; the test reads it only
            ' after Join, so the value is complete by then.
            Dim Hilo As New Threading.Thread(Sub() Enviado = New clsEmail().EnviarCorreo("cliente@empresa.com.mx; pagos@empresa.com.mx", "Factura A1", "Se adjunta la factura A1.", Pdf, Xml)) With {.IsBackground = True}
            Hilo.Start()
            ' Join returns False after 60 seconds; since the thread is a background thread, a
            ' message box left open cannot keep the test process alive.
            Assert.True(Hilo.Join(60000), "EnviarCorreo did not return: it shows an error (is " & Cert & " trusted? README)")
            Assert.True(Enviado)

            ' Single fails when no message or more than one message reached maildir/new.
            Dim Mensaje = File.ReadAllText(Directory.GetFiles(Path.Combine(Maildir, "new")).Single())
            ' Both addresses in the semicolon-separated string must arrive as recipients; they
            ' appear joined by a comma and a space in the header that the server writes.
            Assert.Contains("X-RcptTo: cliente@empresa.com.mx, pagos@empresa.com.mx", Mensaje)
            Assert.Contains("Subject: Factura A1", Mensaje)
            Assert.Contains("Se adjunta la factura A1.", Mensaje)
            Dim Adjuntos = LeerAdjuntos(Mensaje)
            ' The file names are sorted, so the order of the MIME parts does not matter.
            Assert.Equal({"Factura_A1.pdf", "Factura_A1.xml"}, Adjuntos.Keys.OrderBy(Function(k) k).ToArray())
            Assert.Equal(File.ReadAllBytes(Pdf), Adjuntos("Factura_A1.pdf"))
            Assert.Equal(File.ReadAllBytes(Xml), Adjuntos("Factura_A1.xml"))
        Finally
            If Not Servidor.HasExited Then Servidor.Kill()
            ' Waiting for the server to exit before deleting the folder means its process no
            ' longer writes into the maildir.
            Servidor.WaitForExit()
            Directory.Delete(Carpeta, True)
        End Try
    End Sub

    ''' <summary>The base64 parts of a multipart message that name a file, by file name.</summary>
    Private Shared Function LeerAdjuntos(Mensaje As String) As Dictionary(Of String, Byte())
        ' The boundary is taken from the first boundary= parameter in the message, with or without
        ' quotes.
        Dim Frontera = Regex.Match(Mensaje, "boundary=""?([^"";\r\n]+)").Groups(1).Value
        Dim Adjuntos As New Dictionary(Of String, Byte())
        ' Splitting on "--" plus the boundary yields the preamble, each part and the closing tail;
        ' only parts whose header names a file are kept.
        For Each Parte In Mensaje.Split({"--" & Frontera}, StringSplitOptions.None)
            ' The header and body are split at the first blank line, with LF or CRLF endings;
            ' Singleline lets the second group take the whole rest of the part.
            Dim Cabecera = Regex.Match(Parte, "^(.*?)\r?\n\r?\n(.*)$", RegexOptions.Singleline)
            Dim Nombre = Regex.Match(Cabecera.Groups(1).Value, "filename=""?([^"";\r\n]+)", RegexOptions.IgnoreCase)
            If Nombre.Success Then
                Assert.Matches("(?i)content-transfer-encoding: base64", Cabecera.Groups(1).Value)
                ' Whitespace is removed because base64 bodies are wrapped over several lines; if a
                ' file name repeats, the last part with that name wins.
                Adjuntos(Nombre.Groups(1).Value) = Convert.FromBase64String(Regex.Replace(Cabecera.Groups(2).Value, "\s", ""))
            End If
        Next
        Return Adjuntos
    End Function

    Private Shared Sub Ejecutar(Programa As String, Argumentos As String)
        Dim p = Process.Start(New ProcessStartInfo(Programa, Argumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        p.StandardOutput.ReadToEnd()
        Dim Errores = p.StandardError.ReadToEnd()
        p.WaitForExit()
        ' A non-zero exit code fails the test, with the tool's standard error in the message.
        Assert.True(p.ExitCode = 0, Programa & ": " & Errores)
    End Sub

    Private Shared Function RaizDelRepositorio() As String
        ' CodeBase is a file URI for the test assembly; LocalPath turns it into a path, and the
        ' search starts from its folder.
        Dim Carpeta = Path.GetDirectoryName(New Uri(GetType(EmailTests).Assembly.CodeBase).LocalPath)
        ' The search walks up parent folders until one contains stubs; at the file-system root
        ' GetDirectoryName returns Nothing, and Path.Combine then throws.
        Do Until Directory.Exists(Path.Combine(Carpeta, "stubs"))
            Carpeta = Path.GetDirectoryName(Carpeta)
        Loop
        Return Carpeta
    End Function

End Class
