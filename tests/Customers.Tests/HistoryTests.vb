' The history dialogs, driven through the main window's own add buttons and grid
' double-clicks (the negotiation tab stands for the four, which share one path).
Public Class HistoryTests

    ''' <summary>The main window, shown, with customer 1 current.</summary>
    Private Function OpenMain() As ForMain
        Dim m As New ForMain
        Assert.True(m.SetForm())
        m.Show()
        m.lab_C_ID.Text = "1"
        Return m
    End Function

    ''' <summary>Fills every field of the open negotiation dialog with the first choices.</summary>
    Private Sub FillBusiness(ByVal d As ForEditBusiness, ByVal name As String)
        ' Index 0 takes the first entry of each list, so every choice the dialog checks is filled
        ' and the name alone decides whether an entry is accepted, which
        ' Business_EmptyName_IsRefused depends on.
        d.cmb_B_STATUS.SelectedIndex = 0
        d.txt_B_NAME.Text = name
        d.cmb_B_JUCHU.SelectedIndex = 0
        d.cmb_employee_business.SelectedIndex = 0
    End Sub

    Private Function GridRows(ByVal m As ForMain) As Integer
        ' The grid is bound to a DataView, so Count is the number of rows it shows; any other kind
        ' of source makes the cast throw.
        Return CType(m.dg_business.DataSource, DataView).Count
    End Function

    Private Function GridName(ByVal m As ForMain) As String
        ' Reads row 0 only, which is the entry itself in these tests because each keeps at most
        ' one row when it calls this.
        Return CStr(CType(m.dg_business.DataSource, DataView)(0)("B_NAME"))
    End Function

    <Fact>
    Public Sub Business_AddEditDelete_ShowsInGrid()
        ' Starting from a fresh database means T_BUSINESSLOG is empty, so the grid and table
        ' counts below start from zero.
        TestDb.Fresh()
        Dim m As ForMain = OpenMain()
        Dim captions As New List(Of String)

        ' Add
        TestDb.OnNextDialog(Sub(f)
                                FillBusiness(CType(f, ForEditBusiness), "新店舗の件")
                                ' This is queued before the click because the save's message box
                                ' opens while btn_Edit's handler is still running; its caption
                                ' goes into captions, as the last assertion checks.
                                AnswerOK(captions)
                                CType(f, ForEditBusiness).btn_Edit.PerformClick()
                            End Sub)
        ' The dialog opens modally inside this call, so the queued handler has saved and closed it
        ' by the time Fire returns and the grid is read.
        TestDb.Fire(m.btn_addbusiness, "Click")
        Assert.Equal(1, GridRows(m))
        Assert.Equal("新店舗の件", GridName(m))

        ' Edit: the dialog shows the stored entry, and the change reaches the grid.
        Dim shown As String = Nothing
        TestDb.OnNextDialog(Sub(f)
                                Dim d As ForEditBusiness = CType(f, ForEditBusiness)
                                ' The name is read before it is changed, so the assertion proves
                                ' the dialog was loaded from the stored row.
                                shown = d.txt_B_NAME.Text
                                d.txt_B_NAME.Text = "本店改装の件"
                                AnswerOK(captions)
                                d.btn_Edit.PerformClick()
                            End Sub)
        ' The grid holds a single row, so the double-click can only open that entry.
        TestDb.Fire(m.dg_business, "DoubleClick")
        Assert.Equal("新店舗の件", shown)
        Assert.Equal(1, GridRows(m))
        Assert.Equal("本店改装の件", GridName(m))

        ' Delete: confirmed, then gone from the grid and the table.
        TestDb.OnNextDialog(Sub(f)
                                ' The confirmation opens inside btn_del's click, so its answer has
                                ' to be queued within this handler and before PerformClick, not
                                ' beside the outer one.
                                TestDb.OnNextDialog(Sub(confirm)
                                                        AnswerOK(captions)
                                                        confirm.DialogResult = DialogResult.OK
                                                    End Sub)
                                CType(f, ForEditBusiness).btn_del.PerformClick()
                            End Sub)
        TestDb.Fire(m.dg_business, "DoubleClick")
        Assert.Equal(0, GridRows(m))
        ' The table is checked too, so a row that is only hidden from the view would still fail
        ' the test.
        Assert.Equal(0L, CLng(TestDb.Scalar("select count(*) from T_BUSINESSLOG")))
        ' There is one box for each of the three steps: the add, the edit and the delete
        ' confirmation.
        Assert.Equal(New String() {"交渉履歴", "交渉履歴", "交渉履歴"}, captions.ToArray())
        m.Dispose()
    End Sub

    <Fact>
    Public Sub Business_EmptyName_IsRefused()
        TestDb.Fresh()
        Dim m As ForMain = OpenMain()
        Dim captions As New List(Of String)
        Dim stayed As Boolean
        TestDb.OnNextDialog(Sub(f)
                                Dim d As ForEditBusiness = CType(f, ForEditBusiness)
                                ' A name of spaces only must count as empty, so blank text is
                                ' refused as well as no text.
                                FillBusiness(d, "   ")
                                AnswerOK(captions)
                                d.btn_Edit.PerformClick()
                                ' This is read straight after the click; a dialog that is still
                                ' visible means the save did not close it.
                                stayed = d.Visible
                                ' Cancelling closes the dialog, which ends its modal loop and lets
                                ' Fire return.
                                d.btn_cancel.PerformClick()
                            End Sub)
        TestDb.Fire(m.btn_addbusiness, "Click")
        Assert.True(stayed)
        ' Only the refusal box appeared, so no save confirmation followed it.
        Assert.Equal(New String() {"交渉履歴"}, captions.ToArray())
        Assert.Equal(0L, CLng(TestDb.Scalar("select count(*) from T_BUSINESSLOG")))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub Business_SixthEntry_IsRefusedInTrial()
        TestDb.Fresh()
        Dim m As ForMain = OpenMain()
        Dim captions As New List(Of String)
        For i As Integer = 1 To 6
            TestDb.OnNextDialog(Sub(f)
                                    ' The handler runs within this iteration's Fire, so i still
                                    ' holds this pass's number when the name is built.
                                    FillBusiness(CType(f, ForEditBusiness), "案件" & i)
                                    AnswerOK(captions)
                                    CType(f, ForEditBusiness).btn_Edit.PerformClick()
                                End Sub)
            TestDb.Fire(m.btn_addbusiness, "Click")
        Next
        ' Index 5 is the sixth box; the five before it are the save confirmations of the accepted
        ' entries.
        Assert.Equal("試用制限", captions(5))
        Assert.Equal(5, GridRows(m))
        Assert.Equal(5L, CLng(TestDb.Scalar("select count(*) from T_BUSINESSLOG")))
        m.Dispose()
    End Sub

End Class
