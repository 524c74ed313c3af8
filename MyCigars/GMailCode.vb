' Builds one plain-text email and sends it through one of three fixed SMTP hosts, one public Sub
' per host. All three Subs follow the same steps. Each builds a MailMessage with a UTF-8 subject,
' body and display name, and adds an attachment only when a path is given. Each then hands the
' message to a new SmtpClient that logs in with the sender address and password and has EnableSsl
' set. Errors never reach the caller: each Sub shows them in a message box and writes the stack
' trace to debug output, so the caller cannot tell a failed send from a sent one.
Imports System.Net
Imports System.Net.Mail
Imports System.Text


Module GMailCode

    Dim mailSent As Boolean = False

    ''' <summary>
    ''' The SMTP login pairs SendFromEmail with GMailPassword, so the sender address doubles as the
    ''' account name.
    ''' </summary>
    Public Sub SendGMail(ByVal SenderBaseGMailAccount As String, ByVal GMailPassword As String, ByVal SendFromEmail As String, ByVal SendName As String, ByVal SendToEmail As String, ByVal SendBody As String, ByVal SendSubject As String, ByVal SendAttachment As String)
        Try
            Dim thisMessage As New MailMessage()
            ' To.Add parses the string, so an empty or malformed address throws here, before any
            ' connection is made, and the Catch reports it.
            thisMessage.To.Add(SendToEmail)
            thisMessage.From = New MailAddress(SendFromEmail, SendName, System.Text.Encoding.UTF8)

            thisMessage.Subject = SendSubject
            thisMessage.SubjectEncoding = System.Text.Encoding.UTF8


            thisMessage.Body = SendBody
            thisMessage.BodyEncoding = System.Text.Encoding.UTF8

            thisMessage.IsBodyHtml = False
            ' An empty string means no attachment. A non-empty value is opened as a file path, so
            ' a missing file throws and nothing is sent. Passing Nothing makes Length throw, which
            ' the Catch also reports.
            If SendAttachment.Length > 0 Then
                thisMessage.Attachments.Add(New Attachment(SendAttachment))
            End If

            thisMessage.Priority = MailPriority.Normal

            Dim smtp As New SmtpClient
            smtp.Credentials = New Net.NetworkCredential(SendFromEmail, GMailPassword)
            ' SmtpClient with EnableSsl connects in plain text and then upgrades with STARTTLS. It
            ' has no implicit-SSL mode, which is why the submission port is used rather than an
            ' implicit-SSL port.
            smtp.Port = 587
            smtp.Host = "smtp.gmail.com"
            smtp.EnableSsl = True
            ' Send is synchronous, so the calling UI thread waits for the server's reply.
            smtp.Send(thisMessage)
        Catch ex As Exception
            ' A Catch block also sets the VB Err object, so Err.Description holds the same text as
            ' ex.Message. The debug suffix names which Sub failed.
            MsgBox(Err.Description, MsgBoxStyle.Information)
            Debug.Print(ex.Message & vbNewLine & ex.StackTrace & " - SendGMail")
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as SendGMail; only the host and the password parameter differ.
    ''' </summary>
    Public Sub SendYahooMail(ByVal SenderBaseYahooAccount As String, ByVal YahooPassword As String, ByVal SendFromEmail As String, ByVal SendName As String, ByVal SendToEmail As String, ByVal SendBody As String, ByVal SendSubject As String, ByVal SendAttachment As String)
        Try
            Dim thisMessage As New MailMessage()
            thisMessage.To.Add(SendToEmail)
            thisMessage.From = New MailAddress(SendFromEmail, SendName, System.Text.Encoding.UTF8)


            thisMessage.Subject = SendSubject
            thisMessage.SubjectEncoding = System.Text.Encoding.UTF8

            thisMessage.Body = SendBody
            thisMessage.BodyEncoding = System.Text.Encoding.UTF8

            thisMessage.IsBodyHtml = False
            If SendAttachment.Length > 0 Then
                thisMessage.Attachments.Add(New Attachment(SendAttachment))
            End If

            thisMessage.Priority = MailPriority.Normal

            Dim smtp As New SmtpClient
            smtp.Credentials = New Net.NetworkCredential(SendFromEmail, YahooPassword)
            smtp.Port = 587
            smtp.Host = "smtp.mail.yahoo.com"
            smtp.EnableSsl = True
            smtp.Send(thisMessage)


        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Information)
            Debug.Print(ex.Message & vbNewLine & ex.StackTrace & " - SendYahooMail")
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as SendGMail, but against port 25 while still requesting SSL.
    ''' </summary>
    Public Sub SendHotmail(ByVal SenderBaseHotmailAccount As String, ByVal HotmailPassword As String, ByVal SendFromEmail As String, ByVal SendName As String, ByVal SendToEmail As String, ByVal SendBody As String, ByVal SendSubject As String, ByVal SendAttachment As String)
        Try
            'Msn
            Dim thisMessage As New MailMessage()
            thisMessage.To.Add(SendToEmail)
            thisMessage.From = New MailAddress(SendFromEmail, SendName, System.Text.Encoding.UTF8)

            thisMessage.Subject = SendSubject
            thisMessage.SubjectEncoding = System.Text.Encoding.UTF8

            thisMessage.Body = SendBody
            thisMessage.BodyEncoding = System.Text.Encoding.UTF8

            thisMessage.IsBodyHtml = False
            If SendAttachment.Length > 0 Then
                thisMessage.Attachments.Add(New Attachment(SendAttachment))
            End If

            thisMessage.Priority = MailPriority.Normal

            Dim smtp As New SmtpClient
            smtp.Credentials = New Net.NetworkCredential(SendFromEmail, HotmailPassword)
            ' With EnableSsl on port 25, the session must still upgrade through STARTTLS; if the
            ' server does not offer it, Send throws and the Catch reports it.
            smtp.Port = 25
            smtp.Host = "smtp.live.com"
            smtp.EnableSsl = True
            smtp.Send(thisMessage)


        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Information)
            Debug.Print(ex.Message & vbNewLine & ex.StackTrace & " - SendHotmail")
        End Try
    End Sub

End Module
