' Issue 8: the program's own SMTP client, eWebMail.SmtpMail, against a listener on 127.0.0.1.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Public Class Issue8SmtpTests

    <Fact>
    Public Sub SmtpMail_sends_one_message_to_a_local_listener()
        TestDb.Fresh()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim received As New StringBuilder
        ' Answers one SMTP dialogue and writes down every line the client sends.
        Dim server As New Thread(Sub()
                                     Using client As TcpClient = listener.AcceptTcpClient()
                                         client.ReceiveTimeout = 10000
                                         Dim ns As NetworkStream = client.GetStream()
                                         Dim reader As New StreamReader(ns, Encoding.ASCII)
                                         Dim reply As Action(Of String) = Sub(s)
                                                                               Dim b As Byte() = Encoding.ASCII.GetBytes(s & vbCrLf)
                                                                               ns.Write(b, 0, b.Length)
                                                                           End Sub
                                         reply("220 test")
                                         Dim inData As Boolean = False
                                         Do
                                             Dim line As String = reader.ReadLine()
                                             If line Is Nothing Then Exit Do
                                             received.AppendLine(line)
                                             If inData Then
                                                 If line = "." Then inData = False : reply("250 queued")
                                             ElseIf line.StartsWith("DATA") Then
                                                 inData = True : reply("354 go on")
                                             ElseIf line.StartsWith("QUIT") Then
                                                 Exit Do
                                             Else
                                                 reply("250 OK")
                                             End If
                                         Loop
                                     End Using
                                 End Sub)
        server.Start()

        Dim smtp As New eWebMail.SmtpMail
        smtp.SmtpServer = "127.0.0.1"
        smtp.SmtpPort = CType(listener.LocalEndpoint, IPEndPoint).Port
        Dim mail As New eWebMail.Mail
        mail.From = "shop@example.com"
        mail.Recipient.Add("yamada@example.com")
        mail.Subject = "春のご案内"
        mail.Body = "山田様" & vbCrLf & "ご案内です。"
        Dim sent As Boolean = smtp.send(mail)
        server.Join(10000)
        listener.Stop()

        Assert.True(sent)
        Assert.Contains("RCPT TO:<yamada@example.com>", received.ToString())
        Dim subject As Match = Regex.Match(received.ToString(), "Subject: =\?UTF-8\?B\?(.*)\?=")
        Assert.Equal("春のご案内", Encoding.UTF8.GetString(Convert.FromBase64String(subject.Groups(1).Value)))
    End Sub

End Class
