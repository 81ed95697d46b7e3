' Stands in for the BASP21 mail component (COM class BASP21Lib.Basp21Class): SendMail hands the
' message on to System.Net.Mail.
Imports System.Net
Imports System.Net.Mail
Imports System.Text

Namespace Global.BASP21Lib

    Public Class Basp21Class

        ''' <summary>
        ''' Sends one mail. svname is "server:port" (25 when the port is empty). mailto holds the
        ''' recipient addresses separated by tabs; the keyword "reply-to" makes the next field the
        ''' Reply-To address (ignored when empty). from is "Name&lt;addr&gt;", optionally followed by a
        ''' tab and "user:password" for SMTP AUTH. Subject and body go out as UTF-8. files names
        ''' attachments; the caller passes none. Returns "" on success, the error text on failure.
        ''' </summary>
        Public Function SendMail(ByVal svname As String, ByVal mailto As String, ByVal from As String, _
                                 ByVal subject As String, ByVal body As String, ByVal files As String) As String
            Try
                Dim host As String = svname
                Dim port As Integer = 25
                Dim colon As Integer = svname.LastIndexOf(":"c)
                If colon >= 0 Then
                    host = svname.Substring(0, colon)
                    If svname.Substring(colon + 1).Trim <> "" Then
                        port = CInt(svname.Substring(colon + 1).Trim)
                    End If
                End If

                Using message As New MailMessage
                    Dim fromFields As String() = from.Split(ControlChars.Tab)
                    message.From = ParseAddress(fromFields(0))

                    Dim toFields As String() = mailto.Split(ControlChars.Tab)
                    Dim i As Integer = 0
                    While i < toFields.Length
                        If toFields(i).Trim.ToLower = "reply-to" Then
                            i += 1
                            If i < toFields.Length AndAlso toFields(i).Trim <> "" Then
                                message.ReplyToList.Add(ParseAddress(toFields(i)))
                            End If
                        ElseIf toFields(i).Trim <> "" Then
                            message.To.Add(ParseAddress(toFields(i)))
                        End If
                        i += 1
                    End While

                    message.SubjectEncoding = Encoding.UTF8
                    message.BodyEncoding = Encoding.UTF8
                    message.Subject = subject
                    message.Body = body

                    Using client As New SmtpClient(host, port)
                        If fromFields.Length > 1 AndAlso fromFields(1).Trim <> "" Then
                            Dim account As String = fromFields(1)
                            Dim sep As Integer = account.IndexOf(":"c)
                            If sep >= 0 Then
                                client.Credentials = New NetworkCredential(account.Substring(0, sep), account.Substring(sep + 1))
                            Else
                                client.Credentials = New NetworkCredential(account, "")
                            End If
                        End If
                        client.Send(message)
                    End Using
                End Using
                Return ""
            Catch ex As Exception
                If ex.InnerException IsNot Nothing Then
                    Return ex.Message & " " & ex.InnerException.Message
                End If
                Return ex.Message
            End Try
        End Function

        ''' <summary>
        ''' "Name&lt;addr&gt;" or a bare address.
        ''' </summary>
        Private Shared Function ParseAddress(ByVal text As String) As MailAddress
            Dim lt As Integer = text.IndexOf("<"c)
            Dim gt As Integer = text.LastIndexOf(">"c)
            If lt >= 0 AndAlso gt > lt Then
                Return New MailAddress(text.Substring(lt + 1, gt - lt - 1).Trim, text.Substring(0, lt).Trim, Encoding.UTF8)
            End If
            Return New MailAddress(text.Trim)
        End Function
    End Class

End Namespace
