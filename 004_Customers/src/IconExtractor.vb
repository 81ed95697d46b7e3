''' <summary>
''' Icons for attached files, by extension. Mono has no shell icon lookup, so every extension gets
''' the system's application icon.
''' </summary>
Public Class IconExtractor
    Implements IDisposable

    Public Shared Function GetLargeIcon(ByVal extension As String) As Icon
        Return SystemIcons.WinLogo
    End Function

    ''' <summary>
    ''' Nothing is held, so nothing is released.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
