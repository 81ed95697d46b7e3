' Carries on an SMTP conversation over a raw TcpClient to deliver one message. The
' address-collecting send overloads reduce their input to an ArrayList of recipients. The
' ArrayList overload connects and checks the greeting. It then greets with HELO, or with EHLO plus
' AUTH LOGIN, and sends MAIL FROM, one RCPT TO per address, DATA, the dot-stuffed body and QUIT.
' Each step goes through Dialog, which writes with SendCommand, reads one chunk with RecvResponse
' and passes only if the chunk's first three characters are a key of the shared RghCodeHT table.
' Any failed step returns False.
Imports System.Net.Sockets
Imports System.Threading

Namespace eWebMail
    Public Class SmtpMail

        '= SMTP服务器=============================
        Public SmtpServer As String = ""
        Public SmtpPort As Integer = 25
        ''' <summary>
        ''' Chooses the greeting: True sends EHLO and logs in with smtpUserName and smtpPassWord
        ''' through SmtpAuth, while False sends a plain HELO and the credentials are not used.
        ''' </summary>
        Public chkSmtp As Boolean = False
        Public smtpUserName As String = ""
        Public smtpPassWord As String = ""

        ' ====================================

        '= SMTP服务返回代码=======================
        Protected Shared ErrCodeHT As New Hashtable
        ''' <summary>
        ''' Reply codes counted as success; 354 after DATA and 334 during AUTH LOGIN must be here
        ''' for those steps to pass, since any code missing from this table fails the step.
        ''' </summary>
        Protected Shared RghCodeHT As New Hashtable

        ''' <summary>
        ''' Runs once before the class is first used; Hashtable.Add throws on a duplicate key, so
        ''' each code may appear only once per table.
        ''' </summary>
        Shared Sub New()
            '#500# 邮箱地址错误
            ErrCodeHT.Add("500", "邮箱地址错误")
            ErrCodeHT.Add("501", "参数格式错误")
            ErrCodeHT.Add("502", "命令不可实现")
            ErrCodeHT.Add("503", "服务器需要SMTP验证")
            ErrCodeHT.Add("504", "命令参数不可实现")
            ErrCodeHT.Add("421", "服务未就绪，关闭传输信道")
            ErrCodeHT.Add("450", "要求的邮件操作未完成，邮箱不可用（例如，邮箱忙）")
            ErrCodeHT.Add("550", "要求的邮件操作未完成，邮箱不可用（例如，邮箱未找到，或不可访问）")
            ErrCodeHT.Add("451", "放弃要求的操作；处理过程中出错")
            ErrCodeHT.Add("551", "用户非本地，请尝试<forward-path>")
            ErrCodeHT.Add("452", "系统存储不足，要求的操作未执行")
            ErrCodeHT.Add("552", "过量的存储分配，要求的操作未执行")
            ErrCodeHT.Add("553", "邮箱名不可用，要求的操作未执行（例如邮箱格式错误）")
            ErrCodeHT.Add("432", "需要一个密码转换")
            ErrCodeHT.Add("534", "认证机制过于简单")
            ErrCodeHT.Add("538", "当前请求的认证机制需要加密")
            ErrCodeHT.Add("454", "临时认证失败")
            ErrCodeHT.Add("530", "需要认证")

            '#200# 成功回馈
            RghCodeHT.Add("220", "服务就绪")
            RghCodeHT.Add("250", "要求的邮件操作完成")
            RghCodeHT.Add("251", "用户非本地，将转发向<forward-path>")
            RghCodeHT.Add("354", "开始邮件输入，以<CRLF>.<CRLF>结束")
            RghCodeHT.Add("221", "服务关闭传输信道")
            RghCodeHT.Add("334", "服务器响应验证Base64字符串")
            RghCodeHT.Add("235", "验证成功")

        End Sub 'New


        '= 发送服务 =============================

        '向一个地址发送 EMail
        Public Function send(ByVal strMailTo As String, ByVal MailFrom As String, _
        ByVal strMail As String) As Boolean
            '将收件人的E-Mail转换成ArrayList
            Dim MailToArr As New ArrayList
            Dim MailTo As String = strMailTo
            Dim address As String
            ' For "a@x, ,b@y" the pieces "a@x", " " and "b@y" become "a@x" and "b@y" after
            ' trimming, and the blank piece is dropped; if nothing is left, False is returned
            ' without connecting.
            Dim address0 As String() = MailTo.Split(","c)

            For Each address In address0
                If address.Trim() <> "" Then
                    MailToArr.Add(address.Trim())
                End If
            Next
            If MailToArr.Count = 0 Then
                Return False
            End If
            Return send(MailToArr, MailFrom, strMail)
        End Function 'Send

        '向一组地址发送 EMail
        Public Function send(ByVal strMailTo As ArrayList, ByVal MailFrom As String, _
        ByVal strMail As String) As Boolean
            ' An empty list, or a CR or LF in the sender or any address, fails before connecting,
            ' so no value can add an extra command line to the conversation.
            If strMailTo.Count = 0 Then
                Return False
            End If
            If HasLineBreak(MailFrom) Then
                Return False
            End If
            For Each address As String In strMailTo
                If HasLineBreak(address) Then
                    Return False
                End If
            Next
            Dim tcpSmtp As TcpClient

            ' A refused or unresolvable connection is reported as False rather than thrown.
            Try
                tcpSmtp = New TcpClient(SmtpServer, SmtpPort)
            Catch e As Exception
                '连接SMTP (TcpClient)指定服务器|'端口
                Return False
            End Try

            Dim ns As NetworkStream = tcpSmtp.GetStream

            ' The Finally block runs on every Return below, including early failures, so the
            ' stream and client are closed however the conversation ends.
            Try

                Try
                    ' The server speaks first and its greeting must be a success code; an empty
                    ' read makes Substring throw, which the Catch turns into False.
                    Dim Code As String = RecvResponse(ns).Substring(0, 3)
                    Dim temp As Object = RghCodeHT(Code)
                    If temp Is Nothing Then
                        Return False
                    End If
                Catch e As Exception
                    Return False
                End Try
                Dim sendArr As New ArrayList
                Dim strsend As String

                If chkSmtp Then
                    If Not SmtpAuth(ns) Then
                        Return False
                    End If
                Else
                    strsend = "HELO " & SmtpServer & vbCrLf
                    If Not Dialog(strsend, ns) Then
                        Return False
                    End If
                End If
                strsend = "MAIL FROM:<" & MailFrom & ">" & vbCrLf
                If Not Dialog(strsend, ns) Then
                    Return False
                End If

                sendArr.Clear()
                ' In VB, Nothing compares equal to "", so both empty and Nothing entries are
                ' skipped here; lists from the other overloads arrive untrimmed.
                For Each address As String In strMailTo
                    If address <> "" Then
                        sendArr.Add("RCPT TO:<" & address & ">" & vbCrLf)
                    End If
                Next
                ' Recipients are sent one at a time, and the first rejected address stops the
                ' whole send.
                If Not Dialog(sendArr, ns) Then
                    Return False
                End If

                strsend = "DATA" & vbCrLf
                If Not Dialog(strsend, ns) Then
                    Return False
                End If

                ' Dot-stuffing keeps body lines from being read as the end marker: "a" & vbCrLf &
                ' ".b" becomes "a" & vbCrLf & "..b". The first line has no preceding CRLF, hence
                ' the separate StartsWith check.
                strsend = strMail.Replace(vbCrLf & ".", vbCrLf & "..")
                If strsend.StartsWith(".") Then
                    strsend = "." & strsend
                End If
                ' CRLF.CRLF ends the data, and the reply to it is what confirms the message was
                ' accepted.
                strsend = strsend & vbCrLf & "." & vbCrLf
                If Not Dialog(strsend, ns) Then
                    Return False
                End If
                strsend = "QUIT" & vbCrLf
                ' QUIT is only written, and no reply is read before the Finally block closes the
                ' socket.
                If Not SendCommand(strsend, ns) Then
                    Return False
                End If
                Return True
            Finally
                    ns.Close()
                    tcpSmtp.Close()
            End Try
        End Function 'Send

        '向一组地址发送 EMail
        Public Function send(ByVal eMail As Mail) As Boolean
            '将收件人的E-Mail转换成ArrayList
            Dim MailToArr As New ArrayList
            Dim address As String
            ' Recipient, RecipientCC and RecipientBCC are merged, in that order, into one envelope
            ' list, while the message text comes from eMail.ToString().
            For Each address In eMail.Recipient
                MailToArr.Add(address)
            Next
            For Each address In eMail.RecipientCC
                MailToArr.Add(address)
            Next
            For Each address In eMail.RecipientBCC
                MailToArr.Add(address)
            Next

            Return send(MailToArr, eMail.From, eMail.ToString())
        End Function 'Send

        '地址中不能含有换行符
        Private Shared Function HasLineBreak(ByVal value As String) As Boolean
            ' Nothing counts as having no line break.
            If value Is Nothing Then
                Return False
            End If
            Return value.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf}) >= 0
        End Function

        '判断应答块是否以最后一行结束
        Private Shared Function IsFinalReply(ByVal rs As String) As Boolean
            ' Multi-line replies repeat the code with a hyphen and end on a line with a space or
            ' the bare code. After trailing CR/LF are trimmed, the text after the last LF is
            ' checked. "250-X" & vbCrLf & "250 OK" & vbCrLf gives "250 OK", so the reply is final.
            ' With no LF, LastIndexOf gives -1 and the whole text is checked.
            Dim text As String = rs.TrimEnd(ControlChars.Cr, ControlChars.Lf)
            Dim lastLine As String = text.Substring(text.LastIndexOf(ControlChars.Lf) + 1)
            Return lastLine.Length = 3 OrElse (lastLine.Length >= 4 AndAlso lastLine.Chars(3) = " "c)
        End Function

        '向NetworkStream发送单挑命令
        Protected Function SendCommand(ByVal Command As String, ByRef ns As NetworkStream) As Boolean
            ' Whitespace-only commands are treated as already sent.
            If Command.Trim() = "" Then
                Return True
            End If

            ' Encoding.Default is also used by RecvResponse to decode replies.
            Dim byteCmd As Byte() = System.Text.Encoding.Default.GetBytes(Command)
            Try
                ns.Write(byteCmd, 0, byteCmd.Length)
            Catch e As Exception
                Return False
            End Try
            Return True
        End Function  '向NetworkStream发送单挑命令

        '向NetworkStream发送一行命令然后等待直到收到应答
        Protected Function Dialog(ByVal Command As String, ByRef ns As NetworkStream) As Boolean
            If Command.Trim() = "" Then
                Return True
            End If

            '-------------------------------
            If SendCommand(Command, ns) Then
                ' RecvResponse returns the text "false" when Read throws, which is what this
                ' compares against.
                Dim rs As String = RecvResponse(ns)
                If rs = "false" Then
                    Return False
                Else
                    Try
                        ' An empty reply, meaning the connection closed, makes Substring throw,
                        ' and the Catch returns False.
                        Dim temp As Object = RghCodeHT(rs.Substring(0, 3))
                        If temp Is Nothing Then
                            Return False
                        Else
                            Return True

                        End If
                    Catch e As Exception
                        Return False
                    End Try
                End If
            Else
                Return False
            End If
        End Function '向NetworkStream发送一行命令然后等待直到收到应答

        '向NetwordStream发送一组命令，然后返回
        Protected Function Dialog(ByVal Command As ArrayList, ByRef ns As NetworkStream) As Boolean
            ' Stops at the first command whose reply is not a success code, so later commands are
            ' not sent.
            For Each tmpCmd As String In Command
                If Not Dialog(tmpCmd, ns) Then
                    Return False
                End If
            Next
            Return True
        End Function '向NetwordStream发送一组命令，然后返回

        '验证服务器
        Protected Function SmtpAuth(ByRef ns As NetworkStream) As Boolean
            Dim s1 As New ArrayList
            Dim temp1 As String = "EHLO " & SmtpServer & vbCrLf

            Dim Code As String
            ' The EHLO capability list can arrive over several reads, so this loop reads until
            ' IsFinalReply is true instead of taking the single chunk Dialog reads.
            If SendCommand(temp1, ns) Then
                Dim count As Integer = 0
                Dim hasAuth As Boolean = False
                ' Reads EHLO reply chunks until the final line, and one of them must contain "AUTH".
                ' Any chunk whose code is not a success code aborts the login.
                While True
                    ' Polls every 50 ms. The counter is never reset when data arrives, so 61 empty
                    ' polls in total, about three seconds of waiting, end the login with False.
                    If ns.DataAvailable Then
                        Dim rs As String = RecvResponse(ns)
                        If rs = "false" Then
                            Return False
                        Else
                            Code = rs.Substring(0, 3)
                            If (Not (RghCodeHT(Code) Is Nothing)) Then
                                ' AUTH may appear in any chunk, so hasAuth keeps that result until
                                ' the final line. A server that never advertises AUTH fails the
                                ' login.
                                If Not (rs.IndexOf("AUTH") = -1) Then
                                    hasAuth = True
                                End If
                                If IsFinalReply(rs) Then
                                    If Not hasAuth Then
                                        Return False
                                    End If
                                    Exit While
                                End If
                            Else
                                Return False
                            End If

                        End If
                    Else
                        Thread.Sleep(50)
                        count = count + 1
                        If count > 60 Then
                            Return False
                        End If
                    End If
                End While
            Else
                Return False
            End If

            ' AUTH LOGIN is sent as three lines: the command, then the user name and the password,
            ' each passed through Base64.Encode. Dialog requires a success code, such as 334 or
            ' 235, after each line.
            s1.Add("AUTH LOGIN" & vbCrLf)
            s1.Add(Base64.Encode(smtpUserName) & vbCrLf)
            s1.Add(Base64.Encode(smtpPassWord) & vbCrLf)
            Return Dialog(s1, ns)
        End Function

        ' Smtp  接收服务器返回
        Protected Function RecvResponse(ByRef ns As NetworkStream) As String
            Dim ns2 As String = ""
            ' One Read returns at most 1024 bytes, so a longer reply is split over further reads.
            Dim recvBytes() As Byte = New [Byte](1023) {}
            Dim bytes As Integer
            Try
                bytes = ns.Read(recvBytes, 0, 1024)
            Catch e As Exception
                Return "false"
            End Try

            ' Zero bytes means the server closed the connection; callers then fail on Substring(0,
            ' 3).
            If (bytes = 0) Then
                Return ""
            Else
                ns2 = System.Text.Encoding.Default.GetString(recvBytes)
                ns2 = ns2.Substring(0, bytes)
                Return ns2
            End If
        End Function ' Smtp  接收服务器返回
    End Class
End Namespace
