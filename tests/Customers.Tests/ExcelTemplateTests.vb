' An estimate template registered from a workbook on the settings window's template tab
' (Excel and Jet's Excel driver through their stand-ins).
Imports System.IO.Compression

''' <summary>
''' Each test starts from TestDb.Fresh, whose folder holds the workbooks built here and receives the
''' ExcelFolder copy of a registered one.
''' </summary>
Public Class ExcelTemplateTests

    ''' <summary>Writes a one-sheet .xlsx whose cells (e.g. "B3") hold the given texts.</summary>
    Private Shared Function Workbook(ByVal folder As String, ByVal name As String, ByVal cells As Dictionary(Of String, String)) As String
        ' The package parts are written into a scratch folder beside the workbook, zipped, and the
        ' folder is removed: content types, the root relationship to workbook.xml, the workbook's
        ' relationship to sheet1.xml, one sheet named 見積書, and the cells.
        Dim parts As String = Path.Combine(folder, "parts_" & name)
        Directory.CreateDirectory(Path.Combine(parts, "_rels"))
        Directory.CreateDirectory(Path.Combine(parts, "xl", "_rels"))
        Directory.CreateDirectory(Path.Combine(parts, "xl", "worksheets"))
        ' rel is a template whose {0} is the last segment of the relationship type and whose {1}
        ' is the target part.
        Const rel As String = "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/{0}"" Target=""{1}""/></Relationships>"
        File.WriteAllText(Path.Combine(parts, "[Content_Types].xml"), "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>")
        File.WriteAllText(Path.Combine(parts, "_rels", ".rels"), String.Format(rel, "officeDocument", "xl/workbook.xml"))
        File.WriteAllText(Path.Combine(parts, "xl", "_rels", "workbook.xml.rels"), String.Format(rel, "worksheet", "worksheets/sheet1.xml"))
        File.WriteAllText(Path.Combine(parts, "xl", "workbook.xml"), "<workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""見積書"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>")
        Dim rows As New System.Text.StringBuilder
        ' Keys must be one letter followed by the row number, as the row is taken from
        ' Substring(1): "F30" gives row 30. Rows are ordered as numbers, so row 4 comes before row
        ' 30, which string order would reverse.
        For Each r In cells.GroupBy(Function(c) CInt(c.Key.Substring(1))).OrderBy(Function(g) g.Key)
            rows.Append("<row r=""" & r.Key & """>")
            ' Within a row the keys sort as text, which keeps column order for single letters.
            For Each c In r.OrderBy(Function(x) x.Key)
                ' Each value is written into the XML as an inline string, as it stands, so it must
                ' not contain markup characters.
                rows.Append("<c r=""" & c.Key & """ t=""inlineStr""><is><t>" & c.Value & "</t></is></c>")
            Next
            rows.Append("</row>")
        Next
        File.WriteAllText(Path.Combine(parts, "xl", "worksheets", "sheet1.xml"), "<worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>" & rows.ToString() & "</sheetData></worksheet>")
        Dim book As String = Path.Combine(folder, name)
        ' Archive entries are paths relative to parts, so [Content_Types].xml sits at the root;
        ' CreateFromDirectory throws if the workbook file already exists.
        ZipFile.CreateFromDirectory(parts, book)
        Directory.Delete(parts, True)
        Return book
    End Function

    ''' <summary>Opens the settings window on its template tab, as the main window's settings button and
    ''' the system tabs' radio button do.</summary>
    Private Shared Function OpenTemplateTab() As ForSet
        Dim f As New ForSet
        Assert.True(f.SetForm())
        f.Show()
        f.rb_2.Checked = True
        f.TabControl2.SelectedTab = f.tp_mits_skyu
        Return f
    End Function

    ''' <summary>読込 with the file dialog answered with this workbook.</summary>
    Private Shared Sub Read(ByVal f As ForSet, ByVal book As String)
        TestDb.OnNextDialog(Sub(d)
                                ' The file-name box is the control whose type is exactly ComboBox
                                ' with DropDown style, so combo subclasses do not match; it is
                                ' given the full path.
                                Dim name = d.Controls.OfType(Of ComboBox)().First(Function(x) x.GetType() Is GetType(ComboBox) AndAlso x.DropDownStyle = ComboBoxStyle.DropDown)
                                name.Text = book
                                ' The dialog is accepted by clicking the button captioned Open.
                                For Each b In d.Controls.OfType(Of Button)()
                                    If b.Text = "Open" Then b.PerformClick()
                                Next
                            End Sub)
        TestDb.Fire(f.btn_read, "Click")
    End Sub

    ''' <summary>読込 of the workbook, a name, then 登録; returns the caption of the message shown (Nothing
    ''' when none).</summary>
    Private Shared Function Register(ByVal f As ForSet, ByVal book As String, ByVal name As String) As String
        Read(f, book)
        f.cmb_excelname.Text = name
        Dim caption As String = Nothing
        ' The message box is closed with Close, not through a button, and its caption is kept; if
        ' no box appears, the caption stays Nothing.
        TestDb.OnNextDialog(Sub(m)
                                caption = m.Text
                                m.Close()
                            End Sub)
        TestDb.Fire(f.btn_addexcel, "Click")
        Return caption
    End Function

    Private Shared Function EstimateBook(ByVal folder As String, ByVal name As String) As String
        ' Three of the four cells hold $$ keywords; A1 is plain text and is not expected among the
        ' stored cells.
        Return Workbook(folder, name, New Dictionary(Of String, String) From {
            {"A1", "御見積書"}, {"F2", "$$M_NO$$"}, {"B4", "$$CUSTOMER_NAME$$"}, {"F30", "$$SUM_TOTAL_TAX$$"}})
    End Function

    <Fact>
    Public Sub WorkbookWithEstimateKeywordsRegistersAsEstimateTemplate()
        Dim folder As String = TestDb.Fresh()
        Dim f As ForSet = OpenTemplateTab()
        Assert.Equal("見積書・請求書のフォーマット", Register(f, EstimateBook(folder, "mitsumori.xlsx"), "標準見積書"))
        f.Dispose()

        ' BS is expected to be 0 for this workbook, which is found by both its template name and
        ' its file name.
        Assert.Equal(0D, CDec(TestDb.Scalar("select BS from M_EXECL where EXECL_NAME='標準見積書' and FILE_NAME='mitsumori.xlsx'")))
        Dim cellsFound As New DataSet
        ' The keyword rows come back ordered by DISPLAYNAME; column and row are joined into a cell
        ' reference, such as F + 30, to compare with the cells written.
        Call New SqlBasic().GetItems("select DISPLAYNAME,COLVALUES,ROWVALUES from M_EXECLITEMS order by DISPLAYNAME", cellsFound, "table")
        Dim found As New List(Of String)
        For Each r As DataRow In cellsFound.Tables(0).Rows
            found.Add(CStr(r("DISPLAYNAME")) & "=" & CStr(r("COLVALUES")) & CStr(r("ROWVALUES")))
        Next
        Assert.Equal(New String() {"$$CUSTOMER_NAME$$=B4", "$$M_NO$$=F2", "$$SUM_TOTAL_TAX$$=F30"}, found)
        ' The workbook is copied into ExcelFolder under the test folder.
        Assert.True(File.Exists(Path.Combine(folder, "ExcelFolder", "mitsumori.xlsx")))
    End Sub

    <Fact>
    Public Sub WorkbookWithoutKeywordsIsRefused()
        Dim folder As String = TestDb.Fresh()
        Dim book As String = Workbook(folder, "plain.xlsx", New Dictionary(Of String, String) From {{"A1", "御見積書"}, {"B3", "お客様名"}})
        Dim f As ForSet = OpenTemplateTab()
        ' No keyword: no keyword list is shown, and 登録 does nothing.
        Assert.Null(Register(f, book, "白紙"))
        Assert.Null(f.dg_excel.DataSource)
        f.Dispose()

        Assert.Equal(0L, CLng(TestDb.Scalar("select count(*) from M_EXECL")))
        ' The workbook is not copied either.
        Assert.False(File.Exists(Path.Combine(folder, "ExcelFolder", "plain.xlsx")))
    End Sub

    <Fact>
    Public Sub TrialAllowsOneEstimateTemplate()
        Dim folder As String = TestDb.Fresh()
        Dim f As ForSet = OpenTemplateTab()
        ' The second workbook has a different file name and template name from the first, yet it
        ' is still refused, and one M_EXECL row remains.
        Assert.Equal("見積書・請求書のフォーマット", Register(f, EstimateBook(folder, "mitsumori.xlsx"), "標準見積書"))
        Assert.Equal("試用制限", Register(f, EstimateBook(folder, "mitsumori2.xlsx"), "簡易見積書"))
        f.Dispose()

        Assert.Equal(1L, CLng(TestDb.Scalar("select count(*) from M_EXECL")))
    End Sub

End Class
