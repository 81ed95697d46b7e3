' The product master and the CSV imports (products, customers, postal codes) on the
' settings window, driven through ForSet's own buttons and grid.
Public Class ProductAndImportTests

    ''' <summary>
    ''' Every CSV these tests write, and every export they read back, goes through this encoding.
    ''' The Japanese names compare equal only when the program reads and writes the same one.
    ''' </summary>
    Private Shared ReadOnly SJis As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift-jis")

    ''' <summary>The settings window, shown, on its product tab.</summary>
    Private Function OpenSet() As ForSet
        Dim f As New ForSet
        ' If SetForm returns False, the test stops here, before Show, instead of failing later at
        ' a control that was never filled.
        Assert.True(f.SetForm())
        f.Show()
        f.TabControl1.SelectedTab = f.tp_product
        Return f
    End Function

    ''' <summary>Closes the next message box with OK and keeps its caption.</summary>
    Private Sub AnswerOK(ByVal captions As List(Of String))
        ' The handler is queued now and runs from TestDb's timer once the box opens. Setting
        ' DialogResult ends the box's modal loop, so the code under test sees OK. It must be
        ' called before the action that shows the box, because forms already open at this call are
        ' never matched.
        TestDb.OnNextDialog(Sub(box)
                                captions.Add(box.Text)
                                box.DialogResult = DialogResult.OK
                            End Sub)
    End Sub

    ''' <summary>
    ''' Only the direct children of parent are searched, and the first button whose text matches
    ''' exactly is clicked. When none matches it throws, so a changed caption fails the test instead
    ''' of leaving the dialog waiting.
    ''' </summary>
    Private Shared Sub ClickButton(ByVal parent As Control, ByVal text As String)
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then
                CType(c, Button).PerformClick()
                Exit Sub
            End If
        Next
        Throw New InvalidOperationException("no button " & text)
    End Sub

    ''' <summary>Moves a field to the chosen list of a CSV field window (its ＞ button).</summary>
    Private Shared Sub MoveField(ByVal list As ListBox, ByVal button As Button, ByVal value As String)
        ' The field is chosen by its value, the column name such as "ITEM_NAME", not by the shown
        ' text; the ＞ button then moves whatever is selected.
        list.SelectedValue = value
        button.PerformClick()
    End Sub

    ''' <summary>Answers the next save dialog with the file name and closes the message after it.</summary>
    Private Shared Sub SaveAs(ByVal csv As String)
        TestDb.OnNextDialog(Sub(save)
                                ' The file name box is taken to be the one control exactly of type
                                ' ComboBox, not a subclass, whose text is still empty.
                                save.Controls.OfType(Of ComboBox)().First(Function(x) x.GetType() Is GetType(ComboBox) AndAlso x.Text = "").Text = csv
                                ' This is queued inside the save dialog's handler, so the save
                                ' dialog is already among the open forms it skips. Only the
                                ' message shown after saving is closed.
                                TestDb.OnNextDialog(Sub(m) m.Close())
                                ClickButton(save, "Save")
                            End Sub)
    End Sub

    Private Shared Function ProductName(ByVal no As String) As Object
        ' The delete test expects Nothing when no row has this number. The number is put straight
        ' into the SQL text.
        Return TestDb.Scalar("select ITEM_NAME from M_PRODUCT where ITEM_NO='" & no & "'")
    End Function

    <Fact>
    Public Sub ProductIsAddedEditedAndDeleted()
        TestDb.Fresh()
        Dim f As ForSet = OpenSet()
        Dim captions As New List(Of String)

        ' 追加: the dialog proposes the counter's number.
        Dim proposed As String = Nothing
        ' This is queued before the click because Fire does not return until the edit dialog
        ' closes. The handler fills the dialog from the timer while the form waits in ShowDialog.
        TestDb.OnNextDialog(Sub(d)
                                Dim p = DirectCast(d, ForEditProduct)
                                proposed = p.txt_ITEM_NO.Text
                                p.txt_ITEM_NAME.Text = "ボールペン"
                                p.txt_TEIKA.Text = "200"
                                p.txt_BAIKA.Text = "150"
                                ' This is queued from inside the edit dialog's handler, so only
                                ' the completion message that btn_Edit shows afterwards is
                                ' answered and its caption kept.
                                AnswerOK(captions)
                                p.btn_Edit.PerformClick()
                            End Sub)
        TestDb.Fire(f.btn_addproduct, "Click")
        ' On a fresh database the counter proposes 1000, and saving moves it on to 1001.
        Assert.Equal("1000", proposed)
        Assert.Equal("ボールペン", ProductName("1000"))
        Assert.Equal("1001", CStr(TestDb.Scalar("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_product_item_no'")))
        Assert.Equal(1, f.dg_product.VisibleRowCount)

        ' Double-click: edit the name.
        TestDb.OnNextDialog(Sub(d)
                                Dim p = DirectCast(d, ForEditProduct)
                                Assert.Equal("ボールペン", p.txt_ITEM_NAME.Text)
                                p.txt_ITEM_NAME.Text = "赤ボールペン"
                                AnswerOK(captions)
                                p.btn_Edit.PerformClick()
                            End Sub)
        ' Double-clicking the grid opens the same dialog on the selected row, here the only one,
        ' 1000.
        TestDb.Fire(f.dg_product, "DoubleClick")
        Assert.Equal("赤ボールペン", ProductName("1000"))

        ' Double-click: delete, confirmed.
        TestDb.OnNextDialog(Sub(d)
                                Dim p = DirectCast(d, ForEditProduct)
                                ' The delete button first asks for confirmation. This handler
                                ' answers it with OK and queues AnswerOK for the message after the
                                ' delete, so the confirmation's own caption is not kept.
                                TestDb.OnNextDialog(Sub(confirm)
                                                        AnswerOK(captions)
                                                        confirm.DialogResult = DialogResult.OK
                                                    End Sub)
                                p.btn_del.PerformClick()
                            End Sub)
        TestDb.Fire(f.dg_product, "DoubleClick")
        Assert.Null(ProductName("1000"))
        ' There are three captions, one each for the add, the edit and the delete; the
        ' confirmation is not among them.
        Assert.Equal(New String() {"商品マスタ", "商品マスタ", "商品マスタ"}, captions.ToArray())
        f.Dispose()
    End Sub

    ''' <summary>Reads a CSV on the product tab and maps its columns 商品No, 商品名 and then the fields
    ''' given in the field window; when the window refuses the file, gives its message's caption and
    ''' cancels the window.</summary>
    Private Function ReadAndMapProducts(ByVal f As ForSet, ByVal csv As String, ByVal refusal As Boolean, ByVal ParamArray more As String()) As String
        ' The caption stays Nothing unless refusal is set and the refusal box is seen.
        Dim caption As String = Nothing
        f.txt_product_path.Text = csv
        ' This click loads the file; the field window, opened by the field-set click below, then
        ' maps its columns.
        TestDb.Fire(f.btn_read_product, "Click")
        TestDb.OnNextDialog(Sub(d)
                                Dim c = DirectCast(d, ForSelect_C_CSV_Filds_product)
                                ' 商品No is already in the chosen list, so ITEM_NAME becomes the
                                ' second column, and each of more follows in the order given.
                                MoveField(c.lb_filds_list, c.btn_move_one, "ITEM_NAME")
                                For Each fild As String In more
                                    MoveField(c.lb_filds_list, c.btn_move_one, fild)
                                Next
                                ' This is queued before 出力 so that the refusal message is closed
                                ' and its caption kept. The field window stays open after it and
                                ' still has to be cancelled.
                                If refusal Then TestDb.OnNextDialog(Sub(box)
                                                                        caption = box.Text
                                                                        box.Close()
                                                                    End Sub)
                                c.btn_output.PerformClick()
                                If refusal Then c.btn_cancel.PerformClick()
                            End Sub)
        TestDb.Fire(f.btn_fildset_product, "Click")
        Return caption
    End Function

    <Fact>
    Public Sub ProductsAreExportedAndImportedBack()
        Dim folder As String = TestDb.Fresh()
        Dim db As New SqlProduct
        ' The rows are inserted without numbers, so the counter gives ノート 1000 and 消しゴム 1001.
        For Each name As String In New String() {"ノート", "消しゴム"}
            Dim p As New ProductInfo With {.ProITEM_NAME = name, .ProUPDATE = Now}
            db.InsertItem(p)
        Next
        Dim f As ForSet = OpenSet()
        Dim csv As String = Path.Combine(folder, "products.csv")

        ' CSV出力 with the fields 商品No, 商品名.
        TestDb.OnNextDialog(Sub(d)
                                Dim c = DirectCast(d, ForSelect_C_CSV_Filds_product)
                                MoveField(c.lb_filds_list, c.btn_move_one, "ITEM_NAME")
                                SaveAs(csv)
                                c.btn_output.PerformClick()
                            End Sub)
        TestDb.Fire(f.btn_outproduct, "Click")
        ' With cb_csv left unchecked there is no header line. Rows come out with the higher number
        ' first: 1001 before 1000.
        Assert.Equal({"1001,消しゴム", "1000,ノート"}, File.ReadAllLines(csv, SJis))

        ' Names changed since, and a new row added to the file: the import puts the names back and
        ' gives the new row the counter's next number.
        db.execute("update M_PRODUCT set ITEM_NAME='x'")
        ' The "*" in the number column marks a row to insert. It receives 1002, the counter's
        ' value after the two earlier inserts.
        File.AppendAllText(csv, "*,定規" & vbCrLf, SJis)
        ' With nothing in more, the file is read as 商品No,商品名 only.
        ReadAndMapProducts(f, csv, False)
        Dim captions As New List(Of String)
        AnswerOK(captions)
        TestDb.Fire(f.btn_product_input, "Click")
        ' The whole import ends with a single completion message.
        Assert.Equal({"商品情報"}, captions.ToArray())
        Assert.Equal("ノート", ProductName("1000"))
        Assert.Equal("消しゴム", ProductName("1001"))
        Assert.Equal("定規", ProductName("1002"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ProductRowWithoutNumberOrNameIsRejected()
        Dim folder As String = TestDb.Fresh()
        Dim csv As String = Path.Combine(folder, "bad.csv")
        ' The second row has "*" for its number and an empty name.
        File.WriteAllText(csv, "*,ペン" & vbCrLf & "*," & vbCrLf, SJis)
        Dim f As ForSet = OpenSet()
        ' The field window refuses the file with a 商品情報 message. After it is cancelled, the import
        ' button adds nothing, not even the valid first row.
        Assert.Equal("商品情報", ReadAndMapProducts(f, csv, True))
        TestDb.Fire(f.btn_product_input, "Click")
        Assert.Equal(0L, CLng(TestDb.Scalar("select count(*) from M_PRODUCT")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ShortProductLinesAreImportedWithDefaults()
        Dim folder As String = TestDb.Fresh()
        Dim db As New SqlProduct
        ' On the fresh database this row becomes 1000, with 定価 300.
        db.InsertItem(New ProductInfo With {.ProITEM_NAME = "ノート", .ProTEIKA = 300, .ProUPDATE = Now})
        Dim csv As String = Path.Combine(folder, "short.csv")
        ' The first line has three fields and the second only two, although 定価 is mapped third.
        ' The third line names the existing 1000.
        File.WriteAllText(csv, "*,ペン,150" & vbCrLf & "*,定規" & vbCrLf & "1000,大学ノート" & vbCrLf, SJis)
        Dim f As ForSet = OpenSet()
        ReadAndMapProducts(f, csv, False, "TEIKA")
        Dim captions As New List(Of String)
        AnswerOK(captions)
        TestDb.Fire(f.btn_product_input, "Click")
        Assert.Equal({"商品情報"}, captions.ToArray())
        Assert.Equal("ペン", ProductName("1001"))
        ' ペン is numbered 1001 and 定規 1002, in file order. 大学ノート replaces the name of 1000 rather
        ' than adding a row.
        Assert.Equal(150, CInt(TestDb.Scalar("select TEIKA from M_PRODUCT where ITEM_NO='1001'")))
        Assert.Equal("定規", ProductName("1002"))
        Assert.Equal("大学ノート", ProductName("1000"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ExportKeepsFieldOrderSetWithTheArrows()
        Dim folder As String = TestDb.Fresh()
        Dim db As New SqlProduct
        db.InsertItem(New ProductInfo With {.ProITEM_NAME = "ノート", .ProUPDATE = Now})
        Dim f As ForSet = OpenSet()
        Dim csv As String = Path.Combine(folder, "order.csv")
        TestDb.OnNextDialog(Sub(d)
                                Dim c = DirectCast(d, ForSelect_C_CSV_Filds_product)
                                MoveField(c.lb_filds_list, c.btn_move_one, "ITEM_NAME")
                                MoveField(c.lb_filds_list, c.btn_move_one, "ITEM_CATEGORY1")
                                c.lb_select_filds.SelectedValue = "ITEM_CATEGORY1"
                                ' With ITEM_CATEGORY1 selected, this arrow moves it one place up,
                                ' above ITEM_NAME. TEIKA is then appended after both.
                                c.btn_asc.PerformClick()
                                MoveField(c.lb_filds_list, c.btn_move_one, "TEIKA")
                                ' Checking cb_csv puts a header line of the fields' display names
                                ' first, and that header is what is compared.
                                c.cb_csv.Checked = True
                                SaveAs(csv)
                                c.btn_output.PerformClick()
                            End Sub)
        TestDb.Fire(f.btn_outproduct, "Click")
        Assert.Equal("商品No,商品カテゴリー大,商品名,定価", File.ReadAllLines(csv, SJis)(0))
        f.Dispose()
    End Sub

    ''' <summary>The names the main window lists under one kana tab.</summary>
    Private Shared Function UnderTab(ByVal m As ForMain, ByVal tab As Integer) As List(Of String)
        m.tbc_first.SelectedIndex = tab
        ' SelectedIndex alone is not relied on. The Click handler joined to the tab control is
        ' raised so it fills lb_customers for the chosen tab.
        TestDb.Fire(m.tbc_first, "Click")
        Dim names As New List(Of String)
        For Each item As Object In m.lb_customers.Items
            ' Each list item is a DataRowView, and its C_NAME column holds the shown name.
            names.Add(CStr(CType(item, DataRowView)("C_NAME")))
        Next
        Return names
    End Function

    <Fact>
    Public Sub ImportedCustomersGoUnderTheTabOfTheirReading()
        Dim folder As String = TestDb.Fresh()
        Dim csv As String = Path.Combine(folder, "customers.csv")
        ' Both rows have "*" for the customer number and only a name, which is the one field
        ' mapped below.
        File.WriteAllText(csv, "*,山田商店" & vbCrLf & "*,すずき工業" & vbCrLf, SJis)
        Dim f As ForSet = OpenSet()
        f.TabControl1.SelectedTab = f.tp_customer
        f.txt_customer_path.Text = csv
        TestDb.Fire(f.btn_read_customer, "Click")
        TestDb.OnNextDialog(Sub(d)
                                Dim c = DirectCast(d, ForSelect_C_CSV_Filds)
                                MoveField(c.lb_filds_list, c.btn_move_one, "C_NAME")
                                c.btn_output.PerformClick()
                            End Sub)
        TestDb.Fire(f.btn_fildset, "Click")
        Dim captions As New List(Of String)
        AnswerOK(captions)
        TestDb.Fire(f.btn_customer_input, "Click")
        Assert.Equal({"顧客情報"}, captions.ToArray())
        f.Dispose()

        ' The main window's や and さ tabs list them and show the first one's details.
        Dim m As New ForMain
        Assert.True(m.SetForm())
        m.Show()
        Dim boxes As New List(Of String)
        ' Any message box raised while switching tabs is closed and recorded, so the test fails on
        ' the empty check instead of hanging.
        TestDb.OnNextDialog(Sub(b)
                                boxes.Add(b.Text)
                                b.Close()
                            End Sub)
        Assert.Equal({"山田商店"}, UnderTab(m, 8).ToArray())
        Assert.Equal("山田商店", m.lab_name.Text)
        Assert.Equal({"すずき工業"}, UnderTab(m, 3).ToArray())
        Assert.Equal("すずき工業", m.lab_name.Text)
        Assert.Empty(boxes)
        m.Dispose()
    End Sub

    <Fact>
    Public Sub ImportedPostalCodeFillsTheCustomerAddress()
        Dim folder As String = TestDb.Fresh()
        Dim csv As String = Path.Combine(folder, "KEN_ALL.CSV")
        ' This is one postal code row whose seventh to ninth columns hold the prefecture, city and
        ' town in kanji.
        File.WriteAllText(csv, "13113,""150  "",""1500001"",""ﾄｳｷｮｳﾄ"",""ｼﾌﾞﾔｸ"",""ｼﾞﾝｸﾞｳﾏｴ"",""東京都"",""渋谷区"",""神宮前"",0,0,1,0,0,0" & vbCrLf, SJis)
        Dim f As ForSet = OpenSet()
        ' rb_2 and tp_postcode bring up the page that holds txt_path and btn_pref_input.
        f.rb_2.Checked = True
        f.TabControl2.SelectedTab = f.tp_postcode
        f.txt_path.Text = csv
        Dim captions As New List(Of String)
        AnswerOK(captions)
        TestDb.Fire(f.btn_pref_input, "Click")
        Assert.Equal({"郵便番号"}, captions.ToArray())
        f.Dispose()

        Dim d As New ForEditCustomer
        d.FormMode = ForEditCustomer.EnumFormMode.Insert
        Assert.True(d.SetForm())
        d.Show()
        d.txt_POSTAL_CODE.Text = "1500001"
        ' Leaving the postal code box triggers the lookup. The address is those three kanji
        ' columns joined with no separator.
        TestDb.Fire(d.txt_POSTAL_CODE, "LostFocus")
        Assert.Equal("東京都渋谷区神宮前", d.txt_ADDR.Text)
        d.Dispose()
    End Sub

    <Fact>
    Public Sub ProductWithoutNameIsRefused()
        TestDb.Fresh()
        Dim d As New ForEditProduct
        d.FormMode = ForEditProduct.EnumFormMode.Insert
        Assert.True(d.SetForm())
        d.Show()
        Dim caption As String = Nothing
        TestDb.OnNextDialog(Sub(box)
                                caption = box.Text
                                box.Close()
                            End Sub)
        ' With the name left empty, btn_Edit shows a 商品情報 message. FormState stays Cancel and the
        ' form stays open.
        d.btn_Edit.PerformClick()
        Assert.Equal("商品情報", caption)
        Assert.Equal(ForEditProduct.EnumFormEnd.Cancel, d.FormState)
        Assert.True(d.Visible)
        d.Dispose()
    End Sub

End Class
