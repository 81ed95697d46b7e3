' The logo on the main window's 基本情報 tab opens the vendor's site in the browser.
Public Class LogoTests

    <Fact>
    Public Sub LogoClickHandsTheAddressToXdgOpen()
        Dim folder As String = TestDb.Fresh()
        Dim m As New ForMain
        Assert.True(m.SetForm())
        m.Show()
        Dim errors As New List(Of String)
        TestDb.AnswerOK(errors)
        Dim opened As String = TestDb.XdgOpened(folder, Sub() TestDb.Fire(m.pb_china, "Click"))
        m.Dispose()
        Assert.Equal("http://www.vendor.example", opened)
        Assert.Empty(errors)
    End Sub

End Class
