' Attached files, driven through the main window's files tab.
Public Class AttachedFileTests

    Private Function OpenMain() As ForMain
        Dim m As New ForMain
        Assert.True(m.SetForm())
        m.Show()
        m.lab_C_ID.Text = "1"
        m.tbc_second.SelectedTab = m.tp_files
        Return m
    End Function

    <Fact>
    Public Sub File_AttachEditMemoDelete_MovesCopyToBackup()
        ' Customer 1 attaches a file and the test checks the list row and the copy on disk, then
        ' edits the memo, then deletes the file and checks that the copy has moved to
        ' BackupFolder. Three dialog handlers are each registered just before the event that opens
        ' their modal window.
        Dim folder As String = TestDb.Fresh()
        Dim source As String = Path.Combine(folder, "見積依頼.txt")
        ' The file holds 1500 one-byte characters, and the test expects the size column to read
        ' "2" for it.
        File.WriteAllText(source, New String("x"c, 1500))
        Dim m As ForMain = OpenMain()
        Dim captions As New List(Of String)

        ' Attach, with the copy into the customer's folder in FileFolder.
        TestDb.OnNextDialog(Sub(f)
                                ' The handler runs once ForEditFiles is shown modally, so it must
                                ' finish by clicking a button that closes the window; otherwise
                                ' Fire would not return.
                                Dim d As ForEditFiles = CType(f, ForEditFiles)
                                d.txt_PATH.Text = source
                                d.txt_BIKOU.Text = "初回"
                                ' This is registered before btn_Edit, because the message box that
                                ' Edit raises is the next dialog, and its caption goes into
                                ' captions.
                                AnswerOK(captions)
                                d.btn_Edit.PerformClick()
                            End Sub)
        ' The copy is expected in FileFolder\1 because OpenMain set lab_C_ID to "1".
        TestDb.Fire(m.btn_add_files, "Click")
        Assert.Equal(1, m.FilesView.Items.Count)
        Dim item As ListViewItem = m.FilesView.Items(0)
        Assert.Equal("見積依頼.txt", item.SubItems(1).Text)
        Assert.Equal("2", item.SubItems(2).Text)
        Assert.Equal("TXT ファイル", item.SubItems(3).Text)
        Assert.True(File.Exists(Path.Combine(folder, "FileFolder", "1", "見積依頼.txt")))

        ' Edit the memo.
        item.Selected = True
        TestDb.OnNextDialog(Sub(f)
                                Dim d As ForEditFiles = CType(f, ForEditFiles)
                                d.txt_BIKOU.Text = "改訂版"
                                AnswerOK(captions)
                                d.btn_Edit.PerformClick()
                            End Sub)
        ' Double-clicking the selected item reopens ForEditFiles for that row, which is why the
        ' item is selected first.
        TestDb.Fire(m.FilesView, "DoubleClick")
        Assert.Equal("改訂版", m.FilesView.Items(0).SubItems(5).Text)

        ' Delete: the copy moves to BackupFolder.
        m.FilesView.Items(0).Selected = True
        TestDb.OnNextDialog(Sub(f)
                                ' The confirmation is opened by btn_del inside the outer dialog,
                                ' so its handler has to be queued from within the outer handler,
                                ' before the click.
                                TestDb.OnNextDialog(Sub(confirm)
                                                        AnswerOK(captions)
                                                        confirm.DialogResult = DialogResult.OK
                                                    End Sub)
                                CType(f, ForEditFiles).btn_del.PerformClick()
                            End Sub)
        TestDb.Fire(m.FilesView, "DoubleClick")
        Assert.Equal(0, m.FilesView.Items.Count)
        Assert.False(File.Exists(Path.Combine(folder, "FileFolder", "1", "見積依頼.txt")))
        Assert.True(File.Exists(Path.Combine(folder, "BackupFolder", "見積依頼.txt")))
        ' Deleting removes the T_FILES row as well as moving the copy.
        Assert.Equal(0L, CLng(TestDb.Scalar("select count(*) from T_FILES")))
        ' One "資料ファイル" message is expected for each of attach, edit and delete.
        Assert.Equal(New String() {"資料ファイル", "資料ファイル", "資料ファイル"}, captions.ToArray())
        m.Dispose()
    End Sub

    <Fact>
    Public Sub File_RegisterWithoutFile_IsRefused()
        TestDb.Fresh()
        Dim m As ForMain = OpenMain()
        Dim captions As New List(Of String)
        Dim stayed As Boolean
        TestDb.OnNextDialog(Sub(f)
                                Dim d As ForEditFiles = CType(f, ForEditFiles)
                                AnswerOK(captions)
                                d.btn_Edit.PerformClick()
                                ' With no path entered, Edit is expected to show a message and
                                ' leave the window open, so Visible is read here, before the
                                ' window is cancelled.
                                stayed = d.Visible
                                ' Cancel closes the still-modal window so that the Fire call below
                                ' can return.
                                d.btn_cancel.PerformClick()
                            End Sub)
        TestDb.Fire(m.btn_add_files, "Click")
        Assert.True(stayed)
        Assert.Equal(New String() {"資料ファイル"}, captions.ToArray())
        Assert.Equal(0L, CLng(TestDb.Scalar("select count(*) from T_FILES")))
        m.Dispose()
    End Sub

    ' Two customers attach files of the same name: each keeps its own copy.
    <Fact>
    Public Sub File_SameNameForTwoCustomers_KeepsEachCopy()
        Dim folder As String = TestDb.Fresh()
        Dim captions As New List(Of String)
        Dim m As ForMain = OpenMain()
        For Each c As String In New String() {"1", "2"}
            ' Each source sits in its own subfolder, so the two files can share a name while their
            ' contents differ.
            Dim source As String = Path.Combine(folder, c, "見積書.txt")
            Directory.CreateDirectory(Path.GetDirectoryName(source))
            File.WriteAllText(source, "顧客" & c)
            ' The customer id is switched before each attach, so each copy goes to its own
            ' customer's folder.
            m.lab_C_ID.Text = c
            TestDb.OnNextDialog(Sub(f)
                                    CType(f, ForEditFiles).txt_PATH.Text = source
                                    AnswerOK(captions)
                                    CType(f, ForEditFiles).btn_Edit.PerformClick()
                                End Sub)
            TestDb.Fire(m.btn_add_files, "Click")
        Next
        ' The search is recursive across FileFolder, and the texts are sorted, so the check holds
        ' whatever order the folders are listed in.
        Dim copies As String() = Directory.GetFiles(Path.Combine(folder, "FileFolder"), "見積書.txt", SearchOption.AllDirectories)
        Assert.Equal(New String() {"顧客1", "顧客2"}, copies.Select(Function(f) File.ReadAllText(f)).OrderBy(Function(t) t).ToArray())
        m.Dispose()
    End Sub

End Class
