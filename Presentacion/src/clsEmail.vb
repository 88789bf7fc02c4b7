' Sends a plain-text, high-priority message through an SMTP server on port 2525 with SSL, and
' checks address format with a regular expression. EnviarCorreo attaches up to two files and
' accepts a recipient list separated by commas or semicolons. It reports success as a Boolean and
' shows any error in a message box.
Imports System.Net.Mail
Imports System.IO

Public Class clsEmail

    Public Function EnviarCorreo(ByVal strTo As String, ByVal strSubject As String, ByVal strBody As String, ByVal strAttach1 As String, ByVal strAttach2 As String) As Boolean
        Dim BlnRet As Boolean = False

        Try
            Dim SMTP As New SmtpClient()
            Dim Correo As New MailMessage()
            Dim Adjunto1 As Attachment
            Dim Adjunto2 As Attachment

            With SMTP
                .Port = 2525
                ' The config file's SMTP_Host setting, when present, takes the place of this host.
                .Host = If(System.Configuration.ConfigurationManager.AppSettings("SMTP_Host"), "smtp.correo.example")
                .Credentials = New System.Net.NetworkCredential("notificaciones@correo.example", "SMTP_PASSWORD")
                .EnableSsl = True
            End With

            ' File.Exists returns False for an empty or Nothing path, so passing "" simply leaves
            ' out that attachment.
            If File.Exists(strAttach1) Then
                Adjunto1 = New Attachment(strAttach1)
                Correo.Attachments.Add(Adjunto1)
            End If

            If File.Exists(strAttach2) Then
                Adjunto2 = New Attachment(strAttach2)
                Correo.Attachments.Add(Adjunto2)
            End If

            With Correo
                .From = New MailAddress("notificaciones@correo.example", "Envios Rentarex CFDI 4.0", System.Text.Encoding.UTF8)

                Dim Destinatarios As String()

                strTo = Replace(strTo, ";", ",")
                Destinatarios = strTo.Split(", ")

                ' Entries are trimmed and blank ones skipped, so a trailing separator adds no
                ' recipient.
                For Each Destinatario As String In Destinatarios
                    If Trim(Destinatario) <> "" Then
                        .To.Add(Trim(Destinatario))
                    End If
                Next

                .Subject = strSubject
                .Body = strBody
                .IsBodyHtml = False
                .Priority = MailPriority.High
            End With

            ' The client and the message are disposed even when Send fails, which also releases
            ' the attachment files. The exception then reaches the outer Catch, and the method
            ' returns False.
            Try
                SMTP.Send(Correo)

                BlnRet = True
            Finally
                SMTP.Dispose()
                Correo.Dispose()
            End Try

            Adjunto1 = Nothing
            Adjunto2 = Nothing

        Catch ex As Exception
            BlnRet = False

            MessageBox.Show("Error: " & ex.Message, "Error al enviar correo", MessageBoxButtons.OK)
        End Try

        Return BlnRet
    End Function

    Public Function EsMailValido(ByVal email As String) As Boolean
        Dim expresion As String

        expresion = "^([0-9a-zA-Z]([-\.\w]*[0-9a-zA-Z])*@([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,9})$"

        If System.Text.RegularExpressions.Regex.IsMatch(email, expresion) Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
