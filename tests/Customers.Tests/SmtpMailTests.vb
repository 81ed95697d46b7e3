' The program's own SMTP client, eWebMail.SmtpMail, against a listener on 127.0.0.1.
Imports System.Text
Imports System.Text.RegularExpressions

Public Class SmtpMailTests

    <Fact>
    Public Sub SmtpMail_sends_one_message_to_a_local_listener()
        TestDb.Fresh()
        Dim server As New LocalSmtp("")
        Dim smtp As New eWebMail.SmtpMail
        smtp.SmtpServer = "127.0.0.1"
        ' The listener picks its own port, and the client is pointed at that port on 127.0.0.1.
        smtp.SmtpPort = server.Port
        Dim mail As New eWebMail.Mail
        mail.From = "shop@example.com"
        mail.Recipient.Add("yamada@example.com")
        mail.Subject = "春のご案内"
        mail.Body = "山田様" & vbCrLf & "ご案内です。"
        Dim sent As Boolean = smtp.send(mail)
        server.Stop()

        Assert.True(sent)
        ' Messages(0).Key holds the recipient of the first message received.
        Assert.Equal("yamada@example.com", server.Messages(0).Key)
        ' The subject is sent as a UTF-8 Base64 encoded word; decoding the captured group must
        ' give back the original text.
        Dim subject As Match = Regex.Match(server.Raw(0), "Subject: =\?UTF-8\?B\?(.*)\?=")
        Assert.Equal("春のご案内", Encoding.UTF8.GetString(Convert.FromBase64String(subject.Groups(1).Value)))
    End Sub

End Class
