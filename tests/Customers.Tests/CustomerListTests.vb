' The customer list (ForGetCustomersList), its saved filters (ForSetWhere, SqlFilter), the CSV
' export of the list (ForSelect_C_CSV_Filds) and the hand-off to the DM wizard (ForDmevent).
Public Class CustomerListTests

    ''' <summary>A customer as the customer dialog stores it: the name and address jp2code-encoded.</summary>
    Private Shared Sub AddCustomer(ByVal name As String, ByVal kubun1 As Decimal, ByVal phone As String)
        ' Customers differ only in 区分1 and phone number; the address and postal code are the same
        ' for all.
        Dim c As New CustmoerInfo
        With c
            .ProC_KUBUN1 = kubun1
            .ProC_NAME = Module1.jp2code(name)
            .ProC_ADDR = Module1.jp2code("東京都千代田区")
            .ProC_POSTAL_CODE = "1000001"
            .ProC_PHONE = phone
            .ProC_SHOW = 1
            .ProC_REGDATE = Now
            .ProC_DELDATE = Now
            .ProC_UPDATE = Now
            .ProWORDTYPE = 1
        End With
        Dim da As New SqlCustomer
        da.InsertItem(c)
    End Sub

    ''' <summary>Two 区分1 entries (INNER_NO 1 and 2) for the combo box conditions.</summary>
    Private Shared Sub AddKubun()
        Dim da As New SqlBasic
        ' Existing category-1 entries are removed first, so the combo holds exactly 法人 (1) and 個人
        ' (2).
        da.execute("delete from M_PROPERTY where CATEGORY_NO=1")
        da.execute("insert into M_PROPERTY(CATEGORY_NO,CATEGORY,INNER_NO,SORT_NO,P_VAL,DISP_FLG,C_UPDATE) values(1,'区分1',1,1,'法人',true,#2024/01/01#)")
        da.execute("insert into M_PROPERTY(CATEGORY_NO,CATEGORY,INNER_NO,SORT_NO,P_VAL,DISP_FLG,C_UPDATE) values(1,'区分1',2,2,'個人',true,#2024/01/01#)")
    End Sub

    Private Shared Function NewList(ByVal mflag As Boolean) As ForGetCustomersList
        Dim frm As New ForGetCustomersList
        ' The flag is set before SetForm. The tests pass True only where 確定 (btn_ok) is pressed
        ' directly.
        frm.SetMflag = mflag
        Assert.True(frm.SetForm())
        frm.Show()
        Return frm
    End Function

    Private Shared Function Listed(ByVal frm As ForGetCustomersList) As DataView
        Return CType(frm.dg_customer.DataSource, DataView)
    End Function

    Private Shared Sub SelectKubun1(ByVal frm As ForGetCustomersList, ByVal p_val As String)
        ' FindStringExact returns -1 for an unknown text, which leaves nothing selected.
        frm.cmb_C_KUBUN1.SelectedIndex = frm.cmb_C_KUBUN1.FindStringExact(p_val)
    End Sub

    ''' <summary>Clicks the button with this caption on a dialog or message box.</summary>
    Private Shared Sub ClickButton(ByVal parent As Control, ByVal text As String)
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then
                ' The method stops at the first match; if no button matches it throws, so a dialog
                ' left open fails the test instead of hanging it.
                CType(c, Button).PerformClick()
                Exit Sub
            End If
        Next
        Throw New InvalidOperationException("no button " & text)
    End Sub

    <Fact>
    Public Sub ExtractByNameListsOnlyTheMatchingCustomer()
        TestDb.Fresh()
        AddCustomer("山田商店", 1, "03-1111-1111")
        AddCustomer("佐藤工業", 1, "03-2222-2222")
        Dim frm = NewList(False)

        frm.txt_C_NAME.Text = "山田"
        ' "山田" matches 山田商店 by part of its name, so one row and "1 件" are expected.
        Fire(frm.btn_search, "Click")

        Dim dv = Listed(frm)
        Assert.Equal(1, dv.Count)
        Assert.Equal("山田商店", dv(0)("C_NAME"))
        Assert.Equal("1 件", frm.lab_count.Text)
        frm.Dispose()
    End Sub

    ' クリア leaves the condition combos blank, so that 抽出 lists every customer.
    <Fact>
    Public Sub ClearedConditionsListEveryCustomer()
        TestDb.Fresh()
        AddKubun()
        AddCustomer("山田商店", 1, "03-1111-1111")
        AddCustomer("山田電気", 2, "03-3333-3333")
        AddCustomer("佐藤工業", 1, "03-2222-2222")
        Dim frm = NewList(False)
        ' 個人 is INNER_NO 2, which only 山田電気 has, so the first search lists one customer.
        SelectKubun1(frm, "個人")
        Fire(frm.btn_search, "Click")
        Assert.Equal(1, Listed(frm).Count)
        Fire(frm.btn_clear, "Click")
        ' SelectedIndex -1 means no 区分1 condition, so the next search lists all three.
        Assert.Equal(-1, frm.cmb_C_KUBUN1.SelectedIndex)
        Fire(frm.btn_search, "Click")
        Assert.Equal(3, Listed(frm).Count)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ExtractionThatFindsNobodyHandsNothingToTheWizard()
        TestDb.Fresh()
        AddCustomer("山田商店", 1, "03-1111-1111")
        Dim frm = NewList(True)

        ' No customer's phone number contains "09-", so the list is empty.
        frm.txt_C_PHONE.Text = "09-"
        Fire(frm.btn_search, "Click")
        Assert.Equal(0, Listed(frm).Count)
        Assert.Equal("0 件", frm.lab_count.Text)

        Dim caption As String = Nothing
        OnNextDialog(Sub(f)
                         caption = f.Text
                         f.Close()
                     End Sub)
        ' Confirming an empty list shows a 顧客リスト message and leaves the form in Cancel.
        Fire(frm.btn_ok, "Click")
        Assert.Equal("顧客リスト", caption)
        Assert.Equal(ForGetCustomersList.EnumFormEnd.Cancel, frm.FormState)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub FilterIsSavedReloadedByNameAndDeleted()
        TestDb.Fresh()
        AddKubun()
        AddCustomer("山田商店", 1, "03-1111-1111")
        AddCustomer("山田電気", 2, "03-3333-3333")
        Dim frm = NewList(False)
        frm.txt_C_NAME.Text = "山田"
        SelectKubun1(frm, "個人")

        ' 条件保存 → ForSetWhere in Insert mode: a name, 設定保存, and its message closed.
        Dim shown As String = Nothing
        ' The handler reads the condition text the list passed in, then names the filter, saves
        ' it, and closes the message that saving shows.
        OnNextDialog(Sub(f)
                         Dim w = CType(f, ForSetWhere)
                         shown = w.txt_filter.Text
                         w.cmb_FILTER_NAME.Text = "山田の個人"
                         OnNextDialog(Sub(m) m.Close())
                         Fire(w.btn_ok, "Click")
                     End Sub)
        Fire(frm.btn_where, "Click")
        Assert.Contains("「山田」を含む", shown)
        Assert.Equal(1L, CLng(Scalar("select count(*) from T_FILTER where FILTER_NAME='山田の個人'")))
        ' Two items are saved: the name condition and the 区分1 condition.
        Assert.Equal(2L, CLng(Scalar("select count(*) from T_FILTERITEMS")))

        ' Reload by name into cleared controls.
        Fire(frm.btn_clear, "Click")
        Assert.Equal("", frm.txt_C_NAME.Text)
        ' Choosing the saved filter refills the controls and runs the search without 抽出, as the
        ' list below shows.
        frm.cmb_filter.SelectedIndex = frm.cmb_filter.FindStringExact("山田の個人")
        Assert.Equal("山田", frm.txt_C_NAME.Text)
        Assert.Equal("個人", frm.cmb_C_KUBUN1.Text)
        Assert.Equal(1, Listed(frm).Count)
        Assert.Equal("山田電気", Listed(frm)(0)("C_NAME"))

        ' 条件保存 on the loaded filter → ForSetWhere in user mode: 削除, confirmed with OK.
        OnNextDialog(Sub(f)
                         Dim w = CType(f, ForSetWhere)
                         shown = w.cmb_FILTER_NAME.Text
                         OnNextDialog(Sub(confirm)
                                          OnNextDialog(Sub(m) m.Close())
                                          ClickButton(confirm, "OK")
                                      End Sub)
                         Fire(w.btn_del, "Click")
                     End Sub)
        Fire(frm.btn_where, "Click")
        Assert.Equal("山田の個人", shown)
        Assert.Equal(0L, CLng(Scalar("select count(*) from T_FILTER")))
        Assert.Equal(0L, CLng(Scalar("select count(*) from T_FILTERITEMS")))
        ' The deleted filter is also gone from the list's filter combo.
        Assert.Equal(0, frm.cmb_filter.Items.Count)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ListIsExportedToCsvInTheSavedFieldOrder()
        Dim folder = TestDb.Fresh()
        AddCustomer("山田商店", 1, "03-1111-1111")
        AddCustomer("佐藤工業", 1, "03-2222-2222")
        ' A saved layout: 顧客ID, 電話番号, 顧客名.
        Dim layout As New DataSet
        Dim t = layout.Tables.Add("table")
        t.Columns.Add("C_OUT_FILD_VALUE")
        t.Columns.Add("C_OUT_FILD_NAME")
        ' ORDER_ID sets the column order of the output, not the order the rows were added.
        t.Columns.Add("ORDER_ID", GetType(Decimal))
        t.Rows.Add("C_ID", "顧客ID", 0D)
        t.Rows.Add("C_PHONE", "電話番号", 1D)
        t.Rows.Add("C_NAME", "顧客名", 2D)
        ' "電話帳" is the layout name the field window lists in cmb_C_OUT_NAME.
        Assert.True(New SqlCustomer_Out().InsertItem("電話帳", "", layout, 0))
        Dim csv = Path.Combine(folder, "list.csv")
        Dim frm = NewList(False)

        ' CSV出力 → the field window: choose the layout, header row on, CSV出力, file name, message.
        OnNextDialog(Sub(f)
                         Dim c = CType(f, ForSelect_C_CSV_Filds)
                         c.cmb_C_OUT_NAME.SelectedIndex = c.cmb_C_OUT_NAME.FindStringExact("電話帳")
                         c.cb_csv.Checked = True
                         OnNextDialog(Sub(save)
                                          ' The exact type check skips ComboBox subclasses on the
                                          ' save dialog; its file-name box is the plain one with
                                          ' empty text.
                                          Dim name = save.Controls.OfType(Of ComboBox)().First(Function(x) x.GetType() Is GetType(ComboBox) AndAlso x.Text = "")
                                          name.Text = csv
                                          OnNextDialog(Sub(m) m.Close())
                                          ClickButton(save, "Save")
                                      End Sub)
                         Fire(c.btn_output, "Click")
                     End Sub)
        Fire(frm.btn_csv, "Click")

        ' The export is read back as Shift-JIS.
        Dim lines = File.ReadAllLines(csv, System.Text.Encoding.GetEncoding("shift-jis"))
        ' A header row comes first, then one row per customer in C_ID order, with names decoded.
        Assert.Equal(New String() {"顧客ID,電話番号,顧客名", "1,03-1111-1111,山田商店", "2,03-2222-2222,佐藤工業"}, lines)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub TwoListedCustomersAreHandedToTheDmWizard()
        TestDb.Fresh()
        AddKubun()
        AddCustomer("山田商店", 1, "03-1111-1111")
        AddCustomer("佐藤工業", 2, "03-2222-2222")
        AddCustomer("鈴木建設", 1, "03-4444-4444")
        Dim dm As New ForDmevent
        dm.Show()

        ' 顧客抽出画面 in the wizard → the list in picking mode: 区分1 法人, 抽出, OK.
        OnNextDialog(Sub(f)
                         Dim frm = CType(f, ForGetCustomersList)
                         SelectKubun1(frm, "法人")
                         Fire(frm.btn_search, "Click")
                         Fire(frm.btn_ok, "Click")
                     End Sub)
        Fire(dm.btn_getcustomer, "Click")

        Dim dv = CType(dm.dg_customer.DataSource, DataView)
        ' 法人 is INNER_NO 1, which 山田商店 (C_ID 1) and 鈴木建設 (C_ID 3) have, so these two reach the
        ' wizard.
        Assert.Equal(2, dv.Count)
        Assert.Equal("山田商店", dv(0)("C_NAME"))
        Assert.Equal("鈴木建設", dv(1)("C_NAME"))
        ' The wizard receives the address decoded, and C_ID as a Decimal.
        Assert.Equal("東京都千代田区", dv(1)("C_ADDR"))
        Assert.Equal(3D, dv(1)("C_ID"))
        dm.Dispose()
    End Sub

End Class
