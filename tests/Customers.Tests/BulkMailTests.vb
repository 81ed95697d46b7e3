' Bulk e-mail from the customer list (ForGetCustomersList → ForSendEmail) through the BASP21
' stand-in, to an SMTP listener on 127.0.0.1.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>A small SMTP server on 127.0.0.1 that takes every message, refusing one recipient
''' address with 550, and keeps each accepted message's recipient and decoded body, and the message as sent.</summary>
Friend Class LocalSmtp
    ''' <summary>
    ''' Port 0 makes the system choose a free port, and the Port property reads that port after
    ''' Start.
    ''' </summary>
    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
    Private ReadOnly refused As String
    ''' <summary>
    ''' Each entry pairs the last RCPT TO address with the decoded body of the message that followed
    ''' it.
    ''' </summary>
    Public ReadOnly Messages As New List(Of KeyValuePair(Of String, String))
    Public ReadOnly Raw As New List(Of String)

    Public Sub New(ByVal refusedAddress As String)
        refused = refusedAddress
        listener.Start()
        ' The thread is a background thread, so a listener still blocked in Accept does not keep
        ' the test process alive.
        Dim t As New Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Public ReadOnly Property Port() As Integer
        Get
            Return CType(listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Sub [Stop]()
        ' Closing the listener makes the blocked AcceptTcpClient throw, and Serve's Catch clauses
        ' end the thread quietly.
        listener.Stop()
    End Sub

    ''' <summary>
    ''' Connections are served one at a time; each line gets one reply until QUIT or end of stream,
    ''' and then the next client is accepted.
    ''' </summary>
    Private Sub Serve()
        Try
            Do
                Using client As TcpClient = listener.AcceptTcpClient()
                    client.ReceiveTimeout = 10000
                    Dim ns As NetworkStream = client.GetStream()
                    Dim reader As New StreamReader(ns, Encoding.ASCII)
                    Dim reply As Action(Of String) = Sub(s)
                                                          Dim b As Byte() = Encoding.ASCII.GetBytes(s & vbCrLf)
                                                          ns.Write(b, 0, b.Length)
                                                      End Sub
                    reply("220 test")
                    ' data is Nothing outside a DATA section; while it is set, every line is body
                    ' text rather than a command.
                    Dim rcpt As String = "", data As StringBuilder = Nothing
                    Do
                        Dim line As String = reader.ReadLine()
                        If line Is Nothing Then Exit Do
                        If data IsNot Nothing Then
                            ' A lone "." ends the body; lines are kept as received, without
                            ' removing leading dots.
                            If line = "." Then
                                ' The lock keeps these two lists in step while this thread adds to
                                ' them.
                                SyncLock Messages
                                    Messages.Add(New KeyValuePair(Of String, String)(rcpt, Decode(data.ToString())))
                                    Raw.Add(data.ToString())
                                End SyncLock
                                data = Nothing
                                reply("250 queued")
                            Else
                                data.Append(line & vbCrLf)
                            End If
                        ElseIf line.StartsWith("RCPT TO:") Then
                            rcpt = line.Substring(8).Trim("<"c, ">"c, " "c)
                            reply(If(rcpt = refused, "550 no such user", "250 OK"))
                        ElseIf line.StartsWith("DATA") Then
                            data = New StringBuilder
                            reply("354 go on")
                        ElseIf line.StartsWith("QUIT") Then
                            reply("221 bye")
                            Exit Do
                        Else
                            ' Every other command (greeting, sender, authentication) is simply
                            ' accepted with 250.
                            reply("250 OK")
                        End If
                    Loop
                End Using
            Loop
        Catch ex As SocketException
            ' Stop closed the listener.
        Catch ex As ObjectDisposedException
        Catch ex As InvalidOperationException
        End Try
    End Sub

    ''' <summary>The body of a message whose text part is base64 (as System.Net.Mail sends UTF-8).</summary>
    Private Shared Function Decode(ByVal message As String) As String
        ' The headers end at the first blank line; splitting into at most two parts keeps any
        ' later blank lines inside the body.
        Dim parts As String() = message.Split(New String() {vbCrLf & vbCrLf}, 2, StringSplitOptions.None)
        ' The body is taken as one base64 block: its line breaks are removed before decoding it as
        ' UTF-8.
        Return Encoding.UTF8.GetString(Convert.FromBase64String(parts(1).Replace(vbCrLf, "")))
    End Function
End Class

Public Class BulkMailTests

    Private Shared Sub AddCustomer(ByVal name As String, ByVal email As String)
        Dim c As New CustmoerInfo
        With c
            ' The name is stored jp2code-encoded, as it is in M_CUSTOMER.
            .ProC_NAME = Module1.jp2code(name)
            .ProC_EMAIL = email
            .ProC_SHOW = 1
            .ProC_CANEMAIL = 0
            .ProC_REGDATE = Now
            .ProC_DELDATE = Now
            .ProC_UPDATE = Now
            .ProWORDTYPE = 1
        End With
        Dim da As New SqlCustomer
        da.InsertItem(c)
    End Sub

    ''' <summary>送信 on the e-mail window with a subject and a body that names the customer; the
    ''' result message is closed. Returns the 結果 column by customer name.</summary>
    Private Shared Function Send(ByVal f As ForSendEmail) As Dictionary(Of String, String)
        f.txt_subject.Text = "春のご案内"
        ' The body opens with this token, and the tests expect each sent body to begin with that
        ' customer's name.
        f.txt_body.Text = "$$$KOKYAKUMEI_KEISYO$$$" & vbCrLf & "春の展示会のご案内です。"
        Dim caption As String = Nothing
        ' The result message that 送信 shows is closed here, and its caption is recorded.
        TestDb.OnNextDialog(Sub(m)
                                caption = m.Text
                                m.Close()
                            End Sub)
        TestDb.Fire(f.btn_send, "Click")
        Assert.Equal("メール一括送信", caption)
        Dim result As New Dictionary(Of String, String)
        ' The outcome is read from the grid's bound DataView: SENDSUCCESS for each row, keyed by
        ' C_NAME.
        For Each r As DataRowView In CType(f.dg_customer.DataSource, DataView)
            result(CStr(r("C_NAME"))) = CStr(r("SENDSUCCESS"))
        Next
        Return result
    End Function

    <Fact>
    Public Sub ListedCustomersEachGetTheirOwnMailAndAnActionRow()
        TestDb.Fresh()
        AddCustomer("山田商店", "yamada@example.com")
        AddCustomer("佐藤工業", "sato@example.com")
        ' An empty refused address means no real recipient gets 550.
        Dim smtp As New LocalSmtp("")
        Dim list As New ForGetCustomersList
        Assert.True(list.SetForm())
        list.Show()

        ' メール一括送信 → the e-mail window: 送信サーバ設定 (the settings window's e-mail tab) to the
        ' listener, then 送信.
        Dim result As Dictionary(Of String, String) = Nothing
        ' Handlers are nested in the order the windows open: the e-mail window, then its server
        ' settings, then the message raised by btn_smtp.
        TestDb.OnNextDialog(Sub(f)
                                Dim mail = CType(f, ForSendEmail)
                                TestDb.OnNextDialog(Sub(s)
                                                        Dim st = CType(s, ForSet)
                                                        st.txt_server.Text = "127.0.0.1"
                                                        st.txt_port.Text = CStr(smtp.Port)
                                                        st.txt_email.Text = "shop@example.com"
                                                        st.txt_pwd.Text = "secret"
                                                        st.txt_dispaly_name.Text = "Shop"
                                                        st.txt_re_email.Text = "info@example.com"
                                                        TestDb.OnNextDialog(Sub(m) m.Close())
                                                        TestDb.Fire(st.btn_smtp, "Click")
                                                        ' The settings are closed before sending, so that
                                                        ' Send's handler catches the result message rather
                                                        ' than a settings window.
                                                        st.Close()
                                                    End Sub)
                                TestDb.Fire(mail.btn_stmpset, "Click")
                                result = Send(mail)
                                mail.Close()
                            End Sub)
        ' Fire returns only after the whole nested chain has closed its windows.
        TestDb.Fire(list.btn_email, "Click")
        smtp.Stop()
        list.Dispose()

        Assert.Equal("成功", result("山田商店"))
        Assert.Equal("成功", result("佐藤工業"))
        Assert.Equal(2, smtp.Messages.Count)
        For Each m In smtp.Messages
            Dim name As String = If(m.Key = "yamada@example.com", "山田商店", "佐藤工業")
            ' The decoded body must start with the customer's own name, so the token was filled in
            ' for each recipient.
            Assert.StartsWith(name, m.Value)
            Dim id As Object = TestDb.Scalar("select C_ID from M_CUSTOMER where C_EMAIL='" & m.Key & "'")
            ' The T_ACTION memo logged for the customer equals the body that arrived.
            Assert.Equal(m.Value, CStr(TestDb.Scalar("select MEMOS from T_ACTION where C_ID=" & CStr(id))))
        Next
        Assert.Equal(2L, CLng(TestDb.Scalar("select count(*) from T_ACTION")))
    End Sub

    <Fact>
    Public Sub RefusedAddressIsMarkedFailedAndNotLogged()
        TestDb.Fresh()
        AddCustomer("山田商店", "yamada@example.com")
        AddCustomer("佐藤工業", "nobody@example.com")
        Dim smtp As New LocalSmtp("nobody@example.com")
        Dim db As New SqlBasic
        ' This test skips the settings window: the server, port and sender are written straight
        ' into M_SYSTEM.
        db.execute("update M_SYSTEM set SYSTEM_VALUE='127.0.0.1' where SYSTE_ID='system_email_server'")
        db.execute("update M_SYSTEM set SYSTEM_VALUE='" & smtp.Port & "' where SYSTE_ID='system_email_port'")
        db.execute("update M_SYSTEM set SYSTEM_VALUE='shop@example.com' where SYSTE_ID='system_email_uid'")
        Dim customers As New DataSet
        ' The DataSet has the shape the list window hands over, with a constant C_SHOW_NAME
        ' column.
        db.GetItems("select C_ID,C_NAME,C_EMAIL,C_CANEMAIL,'様' as C_SHOW_NAME from M_CUSTOMER order by C_ID", customers, "table")
        For Each r As DataRow In customers.Tables(0).Rows
            ' Names are decoded so that the result grid can be looked up by plain names.
            r("C_NAME") = Module1.code2jp(r("C_NAME"))
        Next
        Dim f As New ForSendEmail
        f.SetMdst = customers
        Assert.True(f.SetForm())
        f.Show()

        Dim result = Send(f)
        smtp.Stop()
        f.Dispose()

        Assert.Equal("成功", result("山田商店"))
        Assert.Equal("失敗", result("佐藤工業"))
        Assert.Equal(1L, CLng(TestDb.Scalar("select count(*) from T_ACTION")))
        ' Only C_ID 1 (山田商店, inserted first) is logged, because the refused recipient gets no
        ' T_ACTION row.
        Assert.Equal(1L, CLng(TestDb.Scalar("select count(*) from T_ACTION where C_ID=1")))
    End Sub

End Class
