Namespace eWebMail
    ''' <summary>
    ''' Base64 of a text's UTF-8 bytes, on one line (the user name and password of AUTH LOGIN).
    ''' </summary>
    Public Class Base64
        Public Shared Function Encode(ByVal value As String) As String
            Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(value))
        End Function
    End Class
End Namespace
