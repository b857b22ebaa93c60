' Stand-in for the mail component the vendor's Config library sends with (Config.Cfg.SendEASendMail):
' builds a System.Net.Mail message from the parameter arrays the parts fill and sends it to the SMTP
' server they name.
Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.Net.Mime

Namespace Config

    Friend NotInheritable Class MailSender

        Private Sub New()
        End Sub

        Private Shared Function Param(ByVal values() As String, ByVal index As Integer) As String
            If values Is Nothing OrElse index >= values.Length OrElse values(index) Is Nothing Then Return ""
            Return values(index)
        End Function

        ''' <summary>Sends the mail; "" when the server took it, else the error text.</summary>
        Public Shared Function Send(ByVal mailParam() As String, ByVal smtpParam() As String, ByVal files() As String) As String
            Try
                Dim sender As String = Param(mailParam, 0).Trim()
                Dim recipients As String = Param(mailParam, 1)
                Dim subject As String = Param(mailParam, 2)
                Dim body As String = Param(mailParam, 3)
                Dim signature As String = Param(mailParam, 4)
                Dim server As String = Param(smtpParam, 0).Trim()
                Dim user As String = Param(smtpParam, 1)
                Dim password As String = Param(smtpParam, 2)
                Dim sslMode As String = Param(smtpParam, 4).Trim()
                Dim readReceipt As Boolean = Param(smtpParam, 5) = "1"
                Dim isHtml As Boolean = Param(smtpParam, 6) = "1"
                Dim port As Integer
                If Not Integer.TryParse(Param(smtpParam, 3).Trim(), port) OrElse port <= 0 Then port = 25

                If sender = "" Then Return "No sender address"
                If server = "" Then Return "No SMTP server"

                Using msg As New MailMessage()
                    msg.From = New MailAddress(sender)
                    For Each r As String In recipients.Split(New Char() {";"c, ","c})
                        If r.Trim() <> "" Then msg.To.Add(New MailAddress(r.Trim()))
                    Next
                    If msg.To.Count = 0 Then Return "No recipient address"
                    msg.Subject = subject
                    msg.SubjectEncoding = Text.Encoding.UTF8
                    msg.BodyEncoding = New Text.UTF8Encoding(False)

                    If isHtml Then
                        ' The HTML body shows the signature image by its Content-ID; the image goes
                        ' with the mail as an inline part (Mono's SmtpClient writes alternate views
                        ' beside attachments without their MIME headers, so none are used).
                        Dim html As String = "<html><body>" & body
                        If signature <> "" AndAlso File.Exists(signature) Then
                            Dim image As New Attachment(signature, If(signature.EndsWith(".png", StringComparison.OrdinalIgnoreCase), "image/png", MediaTypeNames.Image.Jpeg))
                            image.ContentId = "signature"
                            image.ContentDisposition.Inline = True
                            msg.Attachments.Add(image)
                            html &= "<p><img src=""cid:signature""></p>"
                        End If
                        msg.Body = html & "</body></html>"
                        msg.IsBodyHtml = True
                    Else
                        msg.Body = body
                        msg.IsBodyHtml = False
                    End If

                    If files IsNot Nothing Then
                        For Each f As String In files
                            If String.IsNullOrEmpty(f) Then Continue For
                            If Not File.Exists(f) Then Return "Attachment not found: " & f
                            msg.Attachments.Add(New Attachment(f))
                        Next
                    End If

                    If readReceipt Then msg.Headers.Add("Disposition-Notification-To", sender)

                    Using client As New SmtpClient(server, port)
                        client.DeliveryMethod = SmtpDeliveryMethod.Network
                        client.Timeout = 30000
                        ' System.Net.Mail speaks TLS only as STARTTLS, so every mode but None asks for it
                        ' (Auto only on the usual TLS ports).
                        Select Case sslMode.ToUpperInvariant()
                            Case "", "NONE" : client.EnableSsl = False
                            Case "AUTO" : client.EnableSsl = (port = 465 OrElse port = 587)
                            Case Else : client.EnableSsl = True
                        End Select
                        If user <> "" Then client.Credentials = New NetworkCredential(user, password)
                        client.Send(msg)
                    End Using
                End Using
                Return ""
            Catch ex As Exception
                If ex.InnerException IsNot Nothing Then Return ex.Message & " (" & ex.InnerException.Message & ")"
                Return ex.Message
            End Try
        End Function

    End Class

End Namespace
