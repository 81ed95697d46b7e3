' The main window's customer jobs and the customer dialog's address help.
Public Class CustomerTests

    ' Answers a message box with its OK button.
    Private Shared ReadOnly OK As Action(Of Form) = Sub(box) box.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()

    ''' <summary>
    ''' Shows the main window only after SetForm has returned True, so a form that fails to load
    ''' stops the test here rather than later at a list count or a label.
    ''' </summary>
    Private Shared Function OpenMain() As ForMain
        Dim m As New ForMain
        Assert.True(m.SetForm())
        m.Show()
        Return m
    End Function

    ' Opens the customer dialog with the button (or list double-click), lets fill act on it, then
    ' answers each message box that follows with OK.
    Private Shared Sub InDialog(ByVal start As Action, ByVal fill As Action(Of ForEditCustomer), ByVal boxes As Integer)
        ' The message-box chain is registered before fill runs, because the boxes appear during
        ' fill's own button click while the dialog is still open; registering it after fill would
        ' leave the first box without a handler.
        TestDb.OnNextDialog(Sub(d)
                                Chain(boxes)
                                fill(DirectCast(d, ForEditCustomer))
                            End Sub)
        ' start has to come last: the dialog opens inside this call, so its handler must already
        ' be waiting.
        start()
    End Sub

    ''' <summary>
    ''' Each handler queues the next one before pressing OK, so a handler is already in place when
    ''' the dialog code goes on to its following box. With boxes = 2, the first handler calls
    ''' Chain(1) and answers; the second calls Chain(0), which registers nothing, and answers.
    ''' </summary>
    Private Shared Sub Chain(ByVal boxes As Integer)
        If boxes = 0 Then Return
        TestDb.OnNextDialog(Sub(box)
                                Chain(boxes - 1)
                                OK(box)
                            End Sub)
    End Sub

    ''' <summary>
    ''' Saving a new customer is expected to raise exactly one message box, answered with OK.
    ''' </summary>
    Private Shared Sub AddThroughDialog(ByVal m As ForMain, ByVal name As String, ByVal kana As String)
        InDialog(Sub() TestDb.Fire(m.btn_addcustomer, "Click"),
                 Sub(d)
                     d.txt_NAME.Text = name
                     d.txt_NAME_KANA.Text = kana
                     d.btn_Edit.PerformClick()
                 End Sub, 1)
    End Sub

    <Fact>
    Public Sub Added_customer_is_listed_under_its_kana_tab_and_found_by_keyword()
        TestDb.Fresh()
        Dim m = OpenMain()
        AddThroughDialog(m, "山田商店", "やまだしょうてん")
        ' The save in the dialog makes the new customer current on the main window.
        Assert.Equal("山田商店", m.lab_name.Text)
        ' The list is reloaded by firing the tab's Click after the index is set; tab 8 is expected
        ' to list the new customer and tab 1 none.
        m.tbc_first.SelectedIndex = 8
        TestDb.Fire(m.tbc_first, "Click")
        Assert.Equal(1, m.lb_customers.Items.Count)
        m.tbc_first.SelectedIndex = 1
        TestDb.Fire(m.tbc_first, "Click")
        Assert.Equal(0, m.lb_customers.Items.Count)
        m.tbc_first.SelectedIndex = 0
        ' The keyword is the end of the name, so the search is not limited to a prefix match.
        m.txt_go.Text = "商店"
        TestDb.Fire(m.btn_go, "Click")
        Assert.Equal(1, m.lb_customers.Items.Count)
        Assert.Equal("山田商店", m.lab_name.Text)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub Edit_opens_filled_then_hide_and_delete_take_the_history_with_them()
        TestDb.Fresh()
        Dim id = LoginTests.AddCustomer("加藤商事", "かとうしょうじ")
        Dim m = OpenMain()
        m.txt_go.Text = "加藤"
        TestDb.Fire(m.btn_go, "Click")
        ' Captured inside fill and checked after the dialog has closed, this shows that the edit
        ' dialog opens already filled with the stored customer.
        Dim shownName As String = Nothing
        InDialog(Sub() TestDb.Fire(m.btn_edit, "Click"),
                 Sub(d)
                     shownName = d.txt_NAME.Text
                     d.txt_PHONE.Text = "03-1111-2222"
                     d.btn_Edit.PerformClick()
                 End Sub, 1)
        Assert.Equal("加藤商事", shownName)
        ' The phone is read back from M_CUSTOMER by the id that AddCustomer returned, so the check
        ' covers the stored row rather than the dialog.
        Assert.Equal("03-1111-2222", CStr(TestDb.Scalar("select C_PHONE from M_CUSTOMER where C_ID=" & id)))
        ' The stored kana is compared through code2jp, which is expected to give back the text
        ' given to AddCustomer.
        Assert.Equal("かとうしょうじ", code2jp(CStr(TestDb.Scalar("select C_NAME_KANA from M_CUSTOMER where C_ID=" & id))))

        ' Hiding raises two message boxes and leaves the row in place with C_DELETE set to 1
        ' rather than removing it.
        InDialog(Sub() TestDb.Fire(m.btn_edit, "Click"), Sub(d) d.btn_v_false.PerformClick(), 2)
        Assert.Equal(1D, CDec(TestDb.Scalar("select C_DELETE from M_CUSTOMER where C_ID=" & id)))

        ' A T_ACTION row for this customer is stored directly so the delete below has history to
        ' take with it; a count of 0 afterwards shows that the row went with the customer.
        Call New SqlBasic().execute("insert into T_ACTION (C_ID,SALES_ACT,EVENT_ID,ACT_DATE,RESPONSE,EMPLOYEE) values (" & id & ",1,0,'2026-01-05 00:00:00',0,1)")
        InDialog(Sub() TestDb.Fire(m.btn_edit, "Click"), Sub(d) d.btn_del.PerformClick(), 2)
        Assert.Null(TestDb.Scalar("select C_ID from M_CUSTOMER where C_ID=" & id))
        Assert.Equal(0L, CLng(TestDb.Scalar("select count(*) from T_ACTION")))
        ' After the delete, the list shown for the keyword 加藤 is empty.
        Assert.Equal(0, m.lb_customers.Items.Count)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub Double_click_views_the_customer_read_only()
        TestDb.Fresh()
        LoginTests.AddCustomer("佐藤工業", "さとうこうぎょう")
        Dim m = OpenMain()
        m.tbc_first.SelectedIndex = 3
        TestDb.Fire(m.tbc_first, "Click")
        ' canDelete starts True, so the assertion fails if the dialog never opens and fill never
        ' runs.
        Dim name As String = Nothing, canDelete As Boolean = True
        InDialog(Sub() TestDb.Fire(m.lb_customers, "DoubleClick"),
                 Sub(d)
                     name = d.txt_NAME.Text
                     canDelete = d.btn_del.Visible
                     ' Cancel raises no message box, hence a chain of 0.
                     d.btn_cancel.PerformClick()
                 End Sub, 0)
        Assert.Equal("佐藤工業", name)
        Assert.False(canDelete)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub Empty_name_and_unknown_postal_code_are_refused()
        TestDb.Fresh()
        ' The dialog is built directly in Insert mode, without the main window, and SetForm must
        ' succeed before it is shown.
        Dim d As New ForEditCustomer
        d.FormMode = ForEditCustomer.EnumFormMode.Insert
        Assert.True(d.SetForm())
        d.Show()
        Dim captions As New List(Of String)
        ' The first save, with the name still empty, must raise one box; each handler is
        ' registered just before the click that it answers.
        TestDb.OnNextDialog(Sub(box)
                                captions.Add(box.Text)
                                OK(box)
                            End Sub)
        d.btn_Edit.PerformClick()
        d.txt_NAME.Text = "田中商会"
        ' With a name given, the second save is still refused, this time on the postal code. Two
        ' captions and a FormState still at Cancel show that neither attempt saved.
        d.txt_POSTAL_CODE.Text = "9999999"
        TestDb.OnNextDialog(Sub(box)
                                captions.Add(box.Text)
                                OK(box)
                            End Sub)
        d.btn_Edit.PerformClick()
        Assert.Equal(2, captions.Count)
        Assert.Equal(ForEditCustomer.EnumFormEnd.Cancel, d.FormState)
        d.Dispose()
    End Sub

    <Fact>
    Public Sub Address_comes_from_the_prefecture_lists_the_postal_code_and_its_search()
        TestDb.Fresh()
        Dim db As New SqlBasic
        ' M_PREF is emptied and given one row, so every list and search below has only that row to
        ' offer, and the expected texts follow from it.
        db.execute("delete from M_PREF")
        db.execute("insert into M_PREF values ('1500001','東京都','渋谷区','神宮前','ﾄｳｷｮｳﾄ','ｼﾌﾞﾔｸ','ｼﾞﾝｸﾞｳﾏｴ','2026-01-01 00:00:00')")
        Dim d As New ForEditCustomer
        d.FormMode = ForEditCustomer.EnumFormMode.Insert
        Assert.True(d.SetForm())
        d.Show()
        ' Prefecture, city and town lists.
        TestDb.OnNextDialog(Sub(p) DirectCast(p, ForSetPref).btn_ok.PerformClick())
        TestDb.Fire(d.bnt_selectaddress, "Click")
        Assert.Equal("1500001", d.txt_POSTAL_CODE.Text)
        ' The address is prefecture, city and town joined with no separator: 東京都 + 渋谷区 + 神宮前.
        Assert.Equal("東京都渋谷区神宮前", d.txt_ADDR.Text)
        ' The postal code fills the address when the field is left.
        d.txt_ADDR.Text = ""
        ' LostFocus is fired by hand after the address was emptied, so the fill-in comes from the
        ' postal code alone.
        TestDb.Fire(d.txt_POSTAL_CODE, "LostFocus")
        Assert.Equal("東京都渋谷区神宮前", d.txt_ADDR.Text)
        ' The postal code is searched from the address.
        d.txt_POSTAL_CODE.Text = ""
        d.txt_ADDR.Text = "渋谷"
        ' The search runs on the partial address 渋谷 before OK takes the result.
        TestDb.OnNextDialog(Sub(p)
                                Dim s = DirectCast(p, ForSelectPostCode)
                                s.btn_Search.PerformClick()
                                s.btn_ok.PerformClick()
                            End Sub)
        TestDb.Fire(d.btn_select_postcode, "Click")
        Assert.Equal("1500001", d.txt_POSTAL_CODE.Text)
        ' The kana address is joined in the same way from the row's three kana columns.
        Assert.Equal("ﾄｳｷｮｳﾄｼﾌﾞﾔｸｼﾞﾝｸﾞｳﾏｴ", d.txt_ADDR_KANA.Text)
        d.Dispose()
    End Sub

    <Fact>
    Public Sub The_trial_version_refuses_the_eleventh_customer()
        TestDb.Fresh()
        ' Ten customers are stored directly, so the eleventh, added through the dialog, reaches
        ' the trial limit.
        For i As Integer = 1 To 10
            LoginTests.AddCustomer("顧客" & i, "あ" & i)
        Next
        Dim m = OpenMain()
        Dim caption As String = Nothing
        ' The chain is 0 because the refusal box is answered by the handler registered inside
        ' fill, which also keeps its caption.
        InDialog(Sub() TestDb.Fire(m.btn_addcustomer, "Click"),
                 Sub(d)
                     d.txt_NAME.Text = "十一番目"
                     TestDb.OnNextDialog(Sub(box)
                                             caption = box.Text
                                             OK(box)
                                         End Sub)
                     d.btn_Edit.PerformClick()
                 End Sub, 0)
        Assert.Equal("試用制限", caption)
        ' The count stays at 10, so the refused customer was not stored.
        Assert.Equal(10L, CLng(TestDb.Scalar("select count(*) from M_CUSTOMER")))
        m.Dispose()
    End Sub

End Class
