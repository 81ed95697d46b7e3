' The settings window's テスト印刷 preview prints its test sheet with the preview's print button.
Public Class TestPrintTests

    <Fact>
    Public Sub TestPrintPreviewsPrintButtonPrintsOnTheDefaultPrinter()
        TestDb.Fresh()
        Dim pdf As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim start As DateTime = Now.AddSeconds(-1)
        Dim f As New ForSet
        Assert.True(f.SetForm())
        f.Show()
        f.rb_2.Checked = True
        f.TabControl2.SelectedTab = f.tp_printset
        f.cmb_PRINT_NAME.SelectedIndex = 0
        ' The preview's print button (the first button of Mono's preview ToolBar), then the preview closed.
        TestDb.OnNextDialog(Sub(d)
                                For Each ctl As Control In d.Controls
                                    If TypeOf ctl Is ToolBar Then TestDb.Fire(ctl, "ButtonClick", New ToolBarButtonClickEventArgs(CType(ctl, ToolBar).Buttons(0)))
                                Next
                                d.Close()
                            End Sub)
        TestDb.Fire(f.btn_print, "Click")
        ' cups-pdf writes the PDF after the job has gone to the queue.
        Dim printed As Boolean = False
        For i As Integer = 1 To 100
            printed = Directory.Exists(pdf) AndAlso Array.Exists(Directory.GetFiles(pdf, "*.pdf"), Function(p) File.GetLastWriteTime(p) > start)
            If printed Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.True(printed)
        f.Dispose()
    End Sub

End Class
