' Stands in for the ChangeKana kana-reading component (COM interface Ckana, class CkanaClass):
' GetConversion gives the kana reading of a name through Debian's kakasi.
Imports System.Text

Namespace Global.ChangeKana

    Public Interface Ckana
        Function GetConversion(ByVal name As String, ByVal hwnd As Integer) As String
    End Interface

    Public Class CkanaClass
        Implements Ckana

        ''' <summary>
        ''' The reading of name in hiragana and katakana. A name with no kanji comes back as it is;
        ''' otherwise kakasi turns its kanji and katakana into hiragana. hwnd is not needed.
        ''' </summary>
        Public Function GetConversion(ByVal name As String, ByVal hwnd As Integer) As String Implements Ckana.GetConversion
            Dim hasKanji As Boolean = False
            For Each c As Char In name
                If (c >= ChrW(&H4E00) AndAlso c <= ChrW(&H9FFF)) OrElse (c >= ChrW(&H3400) AndAlso c <= ChrW(&H4DBF)) _
                   OrElse (c >= ChrW(&HF900) AndAlso c <= ChrW(&HFAFF)) OrElse c = "々"c OrElse c = "〆"c Then
                    hasKanji = True
                    Exit For
                End If
            Next
            If Not hasKanji Then
                Return name
            End If

            Dim info As New ProcessStartInfo("kakasi", "-i utf8 -o utf8 -JH -KH")
            info.UseShellExecute = False
            info.RedirectStandardInput = True
            info.RedirectStandardOutput = True
            info.StandardOutputEncoding = Encoding.UTF8
            Using proc As Process = Process.Start(info)
                Dim input As New IO.StreamWriter(proc.StandardInput.BaseStream, New UTF8Encoding(False))
                input.Write(name)
                input.Close()
                Dim reading As String = proc.StandardOutput.ReadToEnd()
                proc.WaitForExit()
                Return reading.TrimEnd(ControlChars.Cr, ControlChars.Lf)
            End Using
        End Function
    End Class

End Namespace
