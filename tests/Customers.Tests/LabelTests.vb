' Label sheet layouts in the settings window (ForSet's print tab), the fields placed on a
' label (ForPrintFildSet), and the DM wizard (ForDmevent): one history entry for many customers and
' their address labels.
Public Class LabelTests

    ''' <summary>A customer as the customer dialog stores it: the name and address jp2code-encoded.</summary>
    Private Shared Sub AddCustomer(ByVal name As String, ByVal addr As String)
        Dim c As New CustmoerInfo
        With c
            .ProC_KUBUN1 = 1
            .ProC_NAME = Module1.jp2code(name)
            .ProC_ADDR = Module1.jp2code(addr)
            .ProC_POSTAL_CODE = "1000001"
            .ProC_SHOW = 1
            .ProC_REGDATE = Now
            .ProC_DELDATE = Now
            .ProC_UPDATE = Now
            .ProWORDTYPE = 1
        End With
        Dim da As New SqlCustomer
        da.InsertItem(c)
    End Sub

    ''' <summary>Clicks a button whose handler ends with a message box, closes that box and returns
    ''' "caption|message" (Mono's message box keeps its message in msgbox_text).</summary>
    Private Shared Function ClickAndClose(ByVal btn As Control) As String
        Dim shown As String = Nothing
        TestDb.OnNextDialog(Sub(d)
                                Dim fld = d.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                shown = d.Text & "|" & If(fld Is Nothing, "", CStr(fld.GetValue(d)))
                                d.Close()
                            End Sub)
        TestDb.Fire(btn, "Click")
        Return shown
    End Function

    ''' <summary>The settings window on its 印刷設定 tab (the system settings side, then the tab).</summary>
    Private Shared Function OpenPrintTab() As ForSet
        Dim f As New ForSet
        Assert.True(f.SetForm())
        f.Show()
        f.rb_2.Checked = True
        f.TabControl2.SelectedTab = f.tp_printset
        Return f
    End Function

    ''' <summary>Opens the field placement of label 1 as ForSet's 書式設定 button does.</summary>
    Private Shared Function OpenFildSet() As ForPrintFildSet
        Dim f As New ForPrintFildSet
        f.SetLable_no = 1
        f.SetPrintItem = New SqlPrintSet().GetItemByKey(1)
        Assert.True(f.SetForm())
        f.Show()
        Return f
    End Function

    ''' <summary>Places one field in mm through the form's inputs and its 追加・修正 button.</summary>
    Private Shared Sub Place(ByVal f As ForPrintFildSet, ByVal fild As String, ByVal left As String, ByVal top As String, ByVal width As String, ByVal height As String)
        f.cmb_FILD.SelectedIndex = f.cmb_FILD.FindStringExact(fild)
        f.txt_LEFT.Text = left
        f.txt_TOP.Text = top
        f.txt_WIDTH.Text = width
        f.txt_HEIGHT.Text = height
        TestDb.Fire(f.btn_add, "Click")
    End Sub

    ''' <summary>Label 1 gets 顧客名 at 5/5 mm (60×8) and 住所 at 5/20 mm (70×8), saved with OK.</summary>
    Private Shared Sub PlaceNameAndAddress()
        Dim f = OpenFildSet()
        Place(f, "顧客名", "5", "5", "60", "8")
        Place(f, "住所", "5", "20", "70", "8")
        ClickAndClose(f.btn_Edit)
        f.Dispose()
    End Sub

    ''' <summary>The wizard with every customer taken from the customer list (顧客抽出 → 抽出 → OK).</summary>
    Private Shared Function WizardWithListedCustomers() As ForDmevent
        Dim dm As New ForDmevent
        dm.Show()
        TestDb.OnNextDialog(Sub(f)
                                Dim frm = CType(f, ForGetCustomersList)
                                TestDb.Fire(frm.btn_search, "Click")
                                TestDb.Fire(frm.btn_ok, "Click")
                            End Sub)
        TestDb.Fire(dm.btn_getcustomer, "Click")
        Return dm
    End Function

    <Fact>
    Public Sub LabelLayoutIsSavedAndReloadedInSettings()
        TestDb.Fresh()
        Dim f As ForSet = OpenPrintTab()
        f.cmb_PRINT_NAME.Text = "はがき 2×5"
        Dim vals() As String = {"5", "2", "10", "10", "8", "8", "3", "0", "40", "80", "0", "0"}
        Dim txts() As TextBox = {f.txt_TATE_COUNT, f.txt_YOKO_COUNT, f.txt_UPMARGIN, f.txt_BTMARGIN, f.txt_LFMARGIN, f.txt_RTMARGIN, _
                                 f.txt_YOKOMARGIN, f.txt_TATEMARGIN, f.txt_LBLHEIGHT, f.txt_LBLWIDTH, f.txt_POSX, f.txt_POSY}
        For i As Integer = 0 To txts.Length - 1
            txts(i).Text = vals(i)
        Next
        Assert.StartsWith("印刷設定|印刷設定値を追加しました。", ClickAndClose(f.btn_add_print))

        ' The new layout is selected and reloaded; shown in inch, its sizes come back converted.
        Assert.Equal("はがき 2×5", f.cmb_PRINT_NAME.Text)
        f.rd_inch.Checked = True
        TestDb.Fire(f.rd_inch, "Click")
        Assert.Equal("5", f.txt_TATE_COUNT.Text)
        Assert.Equal("0.394", f.txt_UPMARGIN.Text)
        Assert.Equal("3.15", f.txt_LBLWIDTH.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub LayoutWithoutNameOrWithTextMarginIsRefused()
        TestDb.Fresh()
        Dim f As ForSet = OpenPrintTab()
        f.cmb_PRINT_NAME.SelectedIndex = 0
        f.cmb_PRINT_NAME.Text = "名前あり"
        f.txt_UPMARGIN.Text = "1cm"
        Assert.StartsWith("印刷設定|上マージンを正しく入力してください。", ClickAndClose(f.btn_add_print))
        f.txt_UPMARGIN.Text = "10"
        f.cmb_PRINT_NAME.Text = " "
        Assert.StartsWith("印刷設定|印刷名を正しく入力してください。", ClickAndClose(f.btn_add_print))
        Assert.Equal(2D, CDec(TestDb.Scalar("select count(*) from M_LABEL")))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TwoPlacedFieldsAreSavedAndReloaded()
        TestDb.Fresh()
        PlaceNameAndAddress()

        Dim f = OpenFildSet()
        Dim dv = CType(f.dg_fild.DataSource, DataView)
        Assert.Equal(2, dv.Count)
        Assert.Equal("C_NAME", dv(0)("FILD_VALUE"))
        Assert.Equal("顧客名", dv(0)("FILD_NAME"))
        Assert.Equal("C_ADDR", dv(1)("FILD_VALUE"))
        Assert.Equal(20.0, CDbl(dv(1)("TOP_MM_num")))
        Assert.Equal(0.787, CDbl(dv(1)("TOP_INC_num")))
        Assert.Equal(2.756, CDbl(dv(1)("RINGHT_INC_num")))
        ' A field that would run off the 86.4 mm wide label is refused.
        f.cmb_FILD.SelectedIndex = f.cmb_FILD.FindStringExact("敬称")
        f.txt_LEFT.Text = "70"
        f.txt_TOP.Text = "5"
        f.txt_WIDTH.Text = "20"
        f.txt_HEIGHT.Text = "8"
        Assert.Contains("ラベルの幅", ClickAndClose(f.btn_add))
        Assert.Equal(2, dv.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub WizardAddsTheActionToEachListedCustomer()
        TestDb.Fresh()
        AddCustomer("山田商店", "東京都千代田区千代田1")
        AddCustomer("佐藤工業", "大阪府大阪市北区梅田2")
        AddCustomer("鈴木建設", "東京都千代田区千代田3")
        Dim sb As New SqlBasic
        sb.execute("insert into M_DMEVENT(EVENT_NAME,EVENT_NOTICE,EVENT_DATE,MEMOS,C_UPDATE) values('春の案内',1,#2024/04/01#,'',#2024/04/01#)")
        Dim dm = WizardWithListedCustomers()
        Assert.Equal(3, CType(dm.dg_customer.DataSource, DataView).Count)

        TestDb.Fire(dm.btn_step2, "Click")
        dm.cmb_select.SelectedIndex = 0
        dm.cmb_SALES_ACT.SelectedIndex = 0
        dm.cmb_event.SelectedIndex = 0
        dm.cmb_employee_action.SelectedIndex = 0
        TestDb.Fire(dm.btn_select_step3, "Click")
        Assert.True(dm.gb_step3.Visible)
        Assert.StartsWith("販売促進履歴|販売促進を追加しました。", ClickAndClose(dm.btn_select_step4))

        Assert.True(dm.gb_step4.Visible)
        Assert.Equal(ForDmevent.EnumFormEnd.Register, dm.FormState)
        For Each id As Integer In New Integer() {1, 2, 3}
            Assert.Equal(1D, CDec(TestDb.Scalar("select count(*) from T_ACTION where EVENT_ID=1 and EMPLOYEE=1 and C_ID=" & id)))
        Next
        dm.Dispose()
    End Sub

    <Fact>
    Public Sub LabelsOfTheCustomersShowNameAndAddressAtTheLayoutPlaces()
        TestDb.Fresh()
        Dim names() As String = {"山田商店", "佐藤工業", "鈴木建設"}
        Dim addrs() As String = {"東京都千代田区千代田1", "大阪府大阪市北区梅田2", "東京都千代田区千代田3"}
        For i As Integer = 0 To 2
            AddCustomer(names(i), addrs(i))
        Next
        PlaceNameAndAddress()
        Dim dm = WizardWithListedCustomers()
        dm.cmb_PRINT_NAME.SelectedIndex = 0
        Assert.Equal(1D, CDec(dm.cmb_PRINT_NAME.SelectedValue))

        ' The wizard's PrintPage on a bitmap, one pixel a hundredth of an inch as on the printer.
        Dim pdoc = CType(GetType(ForDmevent).GetField("_pdoc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dm), Printing.PrintDocument)
        Dim actual As New Bitmap(850, 1170)
        Using g = Graphics.FromImage(actual)
            g.Clear(Color.White)
            Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(0, 0, 850, 1170), New Rectangle(0, 0, 850, 1170), pdoc.DefaultPageSettings)
            GetType(ForDmevent).GetMethod("pdoc_PrintPage", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dm, New Object() {pdoc, e})
            Assert.False(e.HasMorePages)
        End Using

        ' The same texts drawn by hand: customer i on label (i \ 2, i Mod 2) of label sheet 1, the
        ' name 5/5 mm and the address 5/20 mm from the label's corner, boxes 60×8 and 70×8 mm.
        Dim lbl As PrintSetInfo = New SqlPrintSet().GetItemByKey(1)
        Dim expected As New Bitmap(850, 1170)
        Using g = Graphics.FromImage(expected), fnt As New Font("MS Gothic", 10.5), sf As New StringFormat(StringFormatFlags.LineLimit)
            g.Clear(Color.White)
            For i As Integer = 0 To 2
                Dim x, y As Double
                lbl.GetLOCATION_INCH(i \ 2, i Mod 2, x, y)
                g.DrawString(names(i), fnt, Brushes.Black, New RectangleF(x * 100 + 0.197 * 100, y * 100 + 0.197 * 100, 2.362 * 100, 0.315 * 100), sf)
                g.DrawString(addrs(i), fnt, Brushes.Black, New RectangleF(x * 100 + 0.197 * 100, y * 100 + 0.787 * 100, 2.756 * 100, 0.315 * 100), sf)
            Next
        End Using
        Dim differ As Integer = 0
        Dim inked As Integer = 0
        For px As Integer = 0 To 849
            For py As Integer = 0 To 1169
                Dim c As Color = actual.GetPixel(px, py)
                If c <> expected.GetPixel(px, py) Then differ += 1
                If c.R < 128 Then inked += 1
            Next
        Next
        Assert.Equal(0, differ)
        Assert.True(inked > 500)
        dm.Dispose()
    End Sub

End Class
