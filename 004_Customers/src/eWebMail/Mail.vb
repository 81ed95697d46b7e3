Imports System.Collections.Specialized

Namespace eWebMail
    ''' <summary>
    ''' One message for SmtpMail.send: the envelope sender and recipients, and ToString gives the
    ''' text sent after DATA. It is plain 7-bit text (the subject and body in UTF-8 Base64), so
    ''' no line of it can be a lone dot.
    ''' </summary>
    Public Class Mail

#Region " 変数 "
        Private mRecipient As New StringCollection
        Private mRecipientCC As New StringCollection
        Private mRecipientBCC As New StringCollection
        Private mFrom As String = ""
        Private mSubject As String = ""
        Private mBody As String = ""
#End Region

#Region " プロパティ "
        ''' <summary>To: addresses.</summary>
        Public ReadOnly Property Recipient() As StringCollection
            Get
                Return mRecipient
            End Get
        End Property

        ''' <summary>Cc: addresses.</summary>
        Public ReadOnly Property RecipientCC() As StringCollection
            Get
                Return mRecipientCC
            End Get
        End Property

        ''' <summary>Bcc: addresses, sent only as envelope recipients.</summary>
        Public ReadOnly Property RecipientBCC() As StringCollection
            Get
                Return mRecipientBCC
            End Get
        End Property

        ''' <summary>The sender's bare address.</summary>
        Public Property From() As String
            Get
                Return mFrom
            End Get
            Set(ByVal Value As String)
                mFrom = Value
            End Set
        End Property

        Public Property Subject() As String
            Get
                Return mSubject
            End Get
            Set(ByVal Value As String)
                mSubject = Value
            End Set
        End Property

        Public Property Body() As String
            Get
                Return mBody
            End Get
            Set(ByVal Value As String)
                mBody = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Headers, a blank line and the body, lines ending in CRLF.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder
            sb.Append("From: <" & mFrom & ">" & vbCrLf)
            If mRecipient.Count > 0 Then
                sb.Append("To: " & JoinAddresses(mRecipient) & vbCrLf)
            End If
            If mRecipientCC.Count > 0 Then
                sb.Append("Cc: " & JoinAddresses(mRecipientCC) & vbCrLf)
            End If
            sb.Append("Subject: =?UTF-8?B?" & Base64.Encode(mSubject) & "?=" & vbCrLf)
            sb.Append("Date: " & DateTime.UtcNow.ToString("r") & vbCrLf)
            sb.Append("MIME-Version: 1.0" & vbCrLf)
            sb.Append("Content-Type: text/plain; charset=UTF-8" & vbCrLf)
            sb.Append("Content-Transfer-Encoding: base64" & vbCrLf)
            sb.Append(vbCrLf)
            sb.Append(Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(mBody), Base64FormattingOptions.InsertLineBreaks))
            Return sb.ToString()
        End Function

        Private Shared Function JoinAddresses(ByVal addresses As StringCollection) As String
            Dim list As New List(Of String)
            For Each address As String In addresses
                list.Add("<" & address & ">")
            Next
            Return String.Join(", ", list.ToArray())
        End Function
    End Class
End Namespace
