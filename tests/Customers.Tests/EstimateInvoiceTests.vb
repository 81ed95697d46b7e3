' Estimates and invoices, driven through the main window's own buttons and grid
' double-clicks, with their lines entered in the line editor (ForSelectProduct).
Public Class EstimateInvoiceTests

    ''' <summary>The main window, shown, with customer 1 current, and two products: A100 at 1,000
    ''' and B200 at 500.</summary>
    Private Function OpenMain() As ForMain
        ' The two products are stored before the window is built; each line added below is looked
        ' up by its ITEM_NO, A100 or B200.
        Dim db As New SqlBasic
        db.execute("insert into M_PRODUCT(ITEM_NO,ITEM_NAME,GENKA,TEIKA,BAIKA,SURYO,TANI,KAKE,FRACTIONS,TAXUSE,C_UPDATE) values('A100','机',600,1000,1000,1,1,1,0,1,'2024-01-01 00:00:00')")
        db.execute("insert into M_PRODUCT(ITEM_NO,ITEM_NAME,GENKA,TEIKA,BAIKA,SURYO,TANI,KAKE,FRACTIONS,TAXUSE,C_UPDATE) values('B200','椅子',300,500,500,1,1,1,0,1,'2024-01-01 00:00:00')")
        Dim m As New ForMain
        Assert.True(m.SetForm())
        m.Show()
        ' lab_C_ID is set after Show, so whatever the window loaded there is replaced by customer
        ' 1 before any add button is fired.
        m.lab_C_ID.Text = "1"
        Return m
    End Function

    ''' <summary>Closes the next message box with OK and keeps its caption.</summary>
    Private Sub AnswerOK(ByVal captions As List(Of String))
        ' Setting DialogResult closes the modal box without using its buttons; each call answers
        ' only the next box.
        TestDb.OnNextDialog(Sub(box)
                                captions.Add(box.Text)
                                box.DialogResult = DialogResult.OK
                            End Sub)
    End Sub

    ''' <summary>Clicks a button of a dialog. After a nested dialog has closed, Mono leaves the
    ''' dialog's Enabled False for PerformClick, so the click is raised as TestDb.Fire does.</summary>
    Private Sub Click(ByVal b As Button)
        TestDb.Fire(b, "Click")
    End Sub

    ''' <summary>Runs act on the line editor that click opens.</summary>
    Private Sub OnLine(ByVal b As Button, ByVal act As Action(Of ForSelectProduct))
        ' The handler is registered before the click because the line editor opens modally inside
        ' it.
        TestDb.OnNextDialog(Sub(f) act(CType(f, ForSelectProduct)))
        Click(b)
    End Sub

    ''' <summary>A new line: the product code looked up with Enter, then the quantity.</summary>
    Private Sub AddLine(ByVal click As Button, ByVal code As String, ByVal qty As String)
        OnLine(click, Sub(p)
                          p.TXT_ITEM_ID.Text = code
                          ' Enter in the code field looks the product up, which must happen before
                          ' the quantity is set and the line saved.
                          TestDb.Fire(p.TXT_ITEM_ID, "KeyDown", New KeyEventArgs(Keys.Enter))
                          p.txt_SURYO.Text = qty
                          ' PerformClick is enough here, as no nested dialog has been shown from
                          ' the line editor.
                          p.btn_Edit.PerformClick()
                      End Sub)
    End Sub

    ''' <summary>Adds an estimate with 2 x A100 and 3 x B200 (3,500, with 10% tax 3,850).</summary>
    Private Sub AddEstimate(ByVal m As ForMain, ByVal name As String, ByVal captions As List(Of String))
        ' The lines are added while the estimate dialog is open; AnswerOK is queued just before
        ' the save, so the save's message box is closed and its caption kept.
        TestDb.OnNextDialog(Sub(f)
                                Dim d As ForEditMitsumori = CType(f, ForEditMitsumori)
                                d.txt_M_NAME.Text = name
                                AddLine(d.btn_add_m, "A100", "2")
                                AddLine(d.btn_add_m, "B200", "3")
                                AnswerOK(captions)
                                ' The save goes through Click because the line editor dialogs have
                                ' already closed inside this dialog.
                                Click(d.btn_Edit)
                            End Sub)
        TestDb.Fire(m.btn_addmitsumori, "Click")
    End Sub

    Private Function Rows(ByVal grid As DataGrid) As Integer
        ' DataSource is expected to be a DataView, and its Count follows the view's rows.
        Return CType(grid.DataSource, DataView).Count
    End Function

    Private Function Cell(ByVal grid As DataGrid, ByVal column As String) As Object
        ' Reads the column from row 0 of the view, the only row after a single add.
        Return CType(grid.DataSource, DataView)(0)(column)
    End Function

    <Fact>
    Public Sub Estimate_TwoLines_EditLine_Delete()
        TestDb.Fresh()
        Dim m As ForMain = OpenMain()
        Dim captions As New List(Of String)

        ' The first estimate gives one grid row and two stored lines, one for each AddLine.
        AddEstimate(m, "事務所家具", captions)
        Assert.Equal(1, Rows(m.dg_mitsumori))
        Assert.Equal(3850D, CDec(Cell(m.dg_mitsumori, "SUM_TOTAL_TAXIN_num")))
        Assert.Equal(2L, CLng(TestDb.Scalar("select count(*) from T_MITSUMORI_M")))

        ' Reopened with its lines; the first line's quantity changes to 5 and is stored at once.
        Dim shown As Integer
        ' The handler counts the lines loaded into the dataset, then selects row 0 and edits it.
        TestDb.OnNextDialog(Sub(f)
                                Dim d As ForEditMitsumori = CType(f, ForEditMitsumori)
                                shown = d.ProDst_Mit_M.Tables(0).Rows.Count
                                d.dg_mits_m.CurrentRowIndex = 0
                                OnLine(d.btn_edit_m, Sub(p)
                                                         p.txt_SURYO.Text = "5"
                                                         p.btn_Edit.PerformClick()
                                                     End Sub)
                                AnswerOK(captions)
                                Click(d.btn_Edit)
                            End Sub)
        TestDb.Fire(m.dg_mitsumori, "DoubleClick")
        Assert.Equal(2, shown)
        ' DISP_NO 0 is the first line entered, A100.
        Assert.Equal(5D, CDec(TestDb.Scalar("select SURYOU from T_MITSUMORI_M where DISP_NO=0")))
        ' 5 x 1,000 + 3 x 500 = 6,500, and with 10% tax 7,150, so the grid shows the total
        ' recomputed from the edited line.
        Assert.Equal(7150D, CDec(Cell(m.dg_mitsumori, "SUM_TOTAL_TAXIN_num")))

        ' Deleted, confirmed: header and lines gone.
        TestDb.OnNextDialog(Sub(f)
                                TestDb.OnNextDialog(Sub(confirm)
                                                        AnswerOK(captions)
                                                        confirm.DialogResult = DialogResult.OK
                                                    End Sub)
                                Click(CType(f, ForEditMitsumori).btn_del)
                            End Sub)
        TestDb.Fire(m.dg_mitsumori, "DoubleClick")
        Assert.Equal(0, Rows(m.dg_mitsumori))
        Assert.Equal(0L, CLng(TestDb.Scalar("select count(*) from T_MITSUMORI_M")))
        ' The three captions come from the add, the edit's save and the delete; the confirmation
        ' is answered without its caption being kept.
        Assert.Equal(New String() {"お見積書履歴", "お見積書履歴", "お見積書履歴"}, captions.ToArray())
        m.Dispose()
    End Sub

    <Fact>
    Public Sub Invoice_TwoLines_DeleteLine()
        TestDb.Fresh()
        Dim m As ForMain = OpenMain()
        Dim captions As New List(Of String)
        ' 1 x 1,000 + 2 x 500 = 2,000, and with 10% tax 2,200.
        TestDb.OnNextDialog(Sub(f)
                                Dim d As ForEditSkyu = CType(f, ForEditSkyu)
                                d.txt_S_NAME.Text = "三月分"
                                AddLine(d.btn_add_m, "A100", "1")
                                AddLine(d.btn_add_m, "B200", "2")
                                AnswerOK(captions)
                                Click(d.btn_Edit)
                            End Sub)
        TestDb.Fire(m.btn_addskyu, "Click")
        Assert.Equal(2200D, CDec(Cell(m.dg_skyu, "SUM_TOTAL_TAXIN_num")))

        ' The second line is deleted in the line editor; the stored total follows even on Cancel.
        TestDb.OnNextDialog(Sub(f)
                                Dim d As ForEditSkyu = CType(f, ForEditSkyu)
                                ' Row 1 is the B200 line; deleting it leaves A100 alone: 1,000, or
                                ' 1,100 with tax.
                                d.dg_skyu_m.CurrentRowIndex = 1
                                OnLine(d.btn_edit_m, Sub(p) p.btn_del.PerformClick())
                                ' The dialog is left with Cancel, yet the header total in
                                ' T_SEIKYU_H already follows the deleted line.
                                Click(d.btn_cancel)
                            End Sub)
        TestDb.Fire(m.dg_skyu, "DoubleClick")
        Assert.Equal("A100", CStr(TestDb.Scalar("select ITEM_ID from T_SEIKYU_M")))
        Assert.Equal(1L, CLng(TestDb.Scalar("select count(*) from T_SEIKYU_M")))
        Assert.Equal(1100D, CDec(TestDb.Scalar("select SUM_TOTAL_TAXIN from T_SEIKYU_H")))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub Estimate_BecomesInvoice()
        TestDb.Fresh()
        Dim m As ForMain = OpenMain()
        Dim captions As New List(Of String)
        AddEstimate(m, "事務所家具", captions)
        TestDb.OnNextDialog(Sub(f)
                                Dim d As ForEditMitsumori = CType(f, ForEditMitsumori)
                                ' Making the invoice asks for confirmation; the message after it
                                ' is kept, so captions(1) is its caption and captions(0) the
                                ' estimate's save.
                                TestDb.OnNextDialog(Sub(confirm)
                                                        AnswerOK(captions)
                                                        confirm.DialogResult = DialogResult.OK
                                                    End Sub)
                                Click(d.btn_skyu)
                                ' Cancel then closes the estimate dialog, and the main window's
                                ' invoice grid holds the new invoice.
                                Click(d.btn_cancel)
                            End Sub)
        TestDb.Fire(m.dg_mitsumori, "DoubleClick")
        Assert.Equal("請求書履歴", captions(1))
        Assert.Equal(1, Rows(m.dg_skyu))
        Assert.Equal("事務所家具", CStr(Cell(m.dg_skyu, "S_NAME")))
        ' The invoice takes the estimate's name, its 3,850 total and both lines.
        Assert.Equal(3850D, CDec(Cell(m.dg_skyu, "SUM_TOTAL_TAXIN_num")))
        Assert.Equal(2L, CLng(TestDb.Scalar("select count(*) from T_SEIKYU_M")))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub Estimate_LinesExportToCsv()
        ' Fresh returns a folder, which receives the CSV file.
        Dim folder As String = TestDb.Fresh()
        Dim m As ForMain = OpenMain()
        Dim captions As New List(Of String)
        Dim csv As String = Path.Combine(folder, "mits.csv")
        AddEstimate(m, "事務所家具", captions)
        TestDb.OnNextDialog(Sub(f)
                                Dim d As ForEditMitsumori = CType(f, ForEditMitsumori)
                                ' The field picker is handled inside the estimate dialog's
                                ' handler: every field is moved across, CSV output is chosen and
                                ' the file name preset.
                                TestDb.OnNextDialog(Sub(g)
                                                        Dim o As ForSelect_C_CSV_Filds_M = CType(g, ForSelect_C_CSV_Filds_M)
                                                        o.btn_move_all.PerformClick()
                                                        o.cb_csv.Checked = True
                                                        o.SaveFileDialog1.FileName = csv
                                                        ' The save dialog is answered through its
                                                        ' AcceptButton, which keeps the preset FileName;
                                                        ' AnswerOK then closes the output message.
                                                        TestDb.OnNextDialog(Sub(save) save.AcceptButton.PerformClick())
                                                        AnswerOK(captions)
                                                        Click(o.btn_output)
                                                    End Sub)
                                Click(d.btn_csv)
                                Click(d.btn_cancel)
                            End Sub)
        TestDb.Fire(m.dg_mitsumori, "DoubleClick")
        ' Read as Shift-JIS, the file holds a header and one line for each estimate line, 3 lines
        ' in all.
        Dim lines() As String = File.ReadAllLines(csv, System.Text.Encoding.GetEncoding("shift-jis"))
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("見積書NO,表示番号,商品コード,項目名", lines(0))
        ' Each line starts with estimate number 1 and display numbers 0 and 1, in the order the
        ' lines were added.
        Assert.StartsWith("1,0,A100,机", lines(1))
        Assert.StartsWith("1,1,B200,椅子", lines(2))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub Estimate_EmptyName_IsRefused()
        TestDb.Fresh()
        Dim m As ForMain = OpenMain()
        Dim captions As New List(Of String)
        Dim stayed As Boolean
        TestDb.OnNextDialog(Sub(f)
                                Dim d As ForEditMitsumori = CType(f, ForEditMitsumori)
                                ' A name of spaces counts as empty, so the save is refused with a
                                ' message and the dialog stays open.
                                d.txt_M_NAME.Text = "  "
                                AnswerOK(captions)
                                Click(d.btn_Edit)
                                ' Visible is read before Cancel, while the refused dialog is still
                                ' shown.
                                stayed = d.Visible
                                Click(d.btn_cancel)
                            End Sub)
        TestDb.Fire(m.btn_addmitsumori, "Click")
        Assert.True(stayed)
        Assert.Equal(New String() {"お見積書履歴"}, captions.ToArray())
        ' No header row was stored.
        Assert.Equal(0L, CLng(TestDb.Scalar("select count(*) from T_MITSUMORI_H")))
        m.Dispose()
    End Sub

    <Fact>
    Public Sub Estimate_SixthIsRefusedInTrial()
        TestDb.Fresh()
        Dim m As ForMain = OpenMain()
        Dim captions As New List(Of String)
        ' Each pass registers its handler before firing the button, since the dialog opens inside
        ' the Fire call.
        For i As Integer = 1 To 6
            TestDb.OnNextDialog(Sub(f)
                                    CType(f, ForEditMitsumori).txt_M_NAME.Text = "見積" & i
                                    AnswerOK(captions)
                                    Click(CType(f, ForEditMitsumori).btn_Edit)
                                End Sub)
            TestDb.Fire(m.btn_addmitsumori, "Click")
        Next
        ' The first five saves give one caption each, so captions(5) belongs to the sixth attempt,
        ' the trial refusal; five rows and five headers remain.
        Assert.Equal("試用制限", captions(5))
        Assert.Equal(5, Rows(m.dg_mitsumori))
        Assert.Equal(5L, CLng(TestDb.Scalar("select count(*) from T_MITSUMORI_H")))
        m.Dispose()
    End Sub

End Class
