' The analysis window, driven through its own buttons: the charts of invoices, calls and
' visits by day, week and month, the chart saved as a JPEG, and the data and parameters the ratio
' and sales-list reports receive.
Public Class AnalysisTests

    ''' <summary>The analysis window, loaded and shown as the main window opens it.</summary>
    Private Function OpenAnaly() As ForAnaly
        Dim a As New ForAnaly
        Assert.True(a.SetForm())
        a.Show()
        Return a
    End Function

    ''' <summary>Two invoices, calls and visits on 2024-05-06 and one of each on 2024-06-04.</summary>
    Private Sub PutRows()
        Dim db As New SqlBasic
        Dim days() As String = {"2024/05/06", "2024/05/06", "2024/06/04"}
        For i As Integer = 0 To 2
            db.execute("insert into T_CALL(C_ID,CALL_DATE,CALL_VAL,EMPLOYEE) values(1,#" & days(i) & " 10:00:00#,1,1)")
            db.execute("insert into T_VISITLOG(C_ID,V_MOTIVE,V_DATE,EMPLOYEE) values(1," & If(i = 0, 2, 1) & ",#" & days(i) & " 10:00:00#,1)")
            db.execute("insert into T_SEIKYU_H(S_NO,C_ID,S_DATE,SUM_TOTAL,TAX,SUM_TOTAL_TAXIN,EMPLOYEE,SATES) values(" & i + 1 & ",1,#" & days(i) & " 10:00:00#,1000,50,1050,1,0)")
        Next
    End Sub

    ''' <summary>The height in pixels of each of n bars of the drawn bar chart (red, above the axis
    ''' 50 pixels from the bottom; bar i stands at slot i + 1 of the equal slots after the 15-pixel
    ''' margin).</summary>
    Private Function BarHeights(ByVal img As Bitmap, ByVal n As Integer) As Double()
        Dim slot As Integer = (img.Width - 65) \ (n + 1)
        Dim h(n - 1) As Double
        For i As Integer = 0 To n - 1
            Dim x As Integer = slot * (i + 1) + 15 + 7
            For y As Integer = 0 To img.Height - 51
                Dim c As Color = img.GetPixel(x, y)
                If c.R > 200 AndAlso c.G < 80 AndAlso c.B < 80 Then h(i) += 1
            Next
        Next
        Return h
    End Function

    <Theory>
    <InlineData(0, "day"), InlineData(0, "week"), InlineData(0, "month")>
    <InlineData(1, "day"), InlineData(1, "week"), InlineData(1, "month")>
    <InlineData(2, "day"), InlineData(2, "week"), InlineData(2, "month")>
    Public Sub Chart_CountsTheRowsPutIn(ByVal measure As Integer, ByVal period As String)
        TestDb.Fresh()
        PutRows()
        Dim a As ForAnaly = OpenAnaly()
        a.cmb_y.SelectedIndex = measure  ' 請求額, 問い合わせ回数, 来訪回数
        a.dtp_DATE_FROM.Value = #5/6/2024#
        a.dtp_DATE_TO.Value = #6/4/2024#
        a.rb_c.Checked = True
        ' Expected: twice as much at the first point as at the last, nothing in between (30 days;
        ' the weeks from Sunday 5/5 to 6/2; May and June).
        Dim n As Integer
        Select Case period
            Case "day" : a.rb_day.Checked = True : n = 30
            Case "week" : a.rb_week.Checked = True : n = 5
            Case "month" : a.rd_month.Checked = True : n = 2
        End Select
        a.btn_ok.PerformClick()

        Dim h() As Double = BarHeights(CType(a.pb_analy.Image, Bitmap), n)
        Assert.True(h(0) > 0)
        Assert.InRange(h(n - 1) / h(0), 0.48, 0.52)
        For i As Integer = 1 To n - 2
            Assert.Equal(0.0, h(i))
        Next
        a.Dispose()
    End Sub

    <Theory>
    <InlineData(0), InlineData(1), InlineData(2)>
    Public Sub WeekChart_EndingOnASunday_CountsThatWeekFromMidnight(ByVal measure As Integer)
        TestDb.Fresh()
        Dim db As New SqlBasic
        Dim stamps() As String = {"2024/05/06 10:00:00", "2024/05/06 10:00:00", "2024/06/09 00:00:00"}
        For i As Integer = 0 To 2
            db.execute("insert into T_CALL(C_ID,CALL_DATE,CALL_VAL,EMPLOYEE) values(1,#" & stamps(i) & "#,1,1)")
            db.execute("insert into T_VISITLOG(C_ID,V_MOTIVE,V_DATE,EMPLOYEE) values(1,1,#" & stamps(i) & "#,1)")
            db.execute("insert into T_SEIKYU_H(S_NO,C_ID,S_DATE,SUM_TOTAL,TAX,SUM_TOTAL_TAXIN,EMPLOYEE,SATES) values(" & i + 1 & ",1,#" & stamps(i) & "#,1000,50,1050,1,0)")
        Next
        Dim a As ForAnaly = OpenAnaly()
        a.cmb_y.SelectedIndex = measure  ' 請求額, 問い合わせ回数, 来訪回数
        a.dtp_DATE_FROM.Value = #5/6/2024#
        a.dtp_DATE_TO.Value = #6/9/2024#  ' a Sunday
        a.rb_c.Checked = True
        a.rb_week.Checked = True
        a.btn_ok.PerformClick()

        ' Expected: the six weeks from Sunday 5/5 to Sunday 6/9, the last one half the first.
        Dim h() As Double = BarHeights(CType(a.pb_analy.Image, Bitmap), 6)
        Assert.Equal({True, False, False, False, False, True}, Array.ConvertAll(h, Function(x) x > 0))
        Assert.InRange(h(5) / h(0), 0.48, 0.52)
        a.Dispose()
    End Sub

    <Fact>
    Public Sub SaveChart_WritesJpeg()
        Dim folder As String = TestDb.Fresh()
        PutRows()
        Dim a As ForAnaly = OpenAnaly()
        a.dtp_DATE_FROM.Value = #5/6/2024#
        a.dtp_DATE_TO.Value = #6/4/2024#
        a.rd_month.Checked = True
        a.rb_c.Checked = True
        a.btn_ok.PerformClick()

        ' The save dialog: its file name box (the plain, empty ComboBox) and its Save button.
        Dim file As String = Path.Combine(folder, "chart.jpg")
        TestDb.OnNextDialog(Sub(dlg)
                                For Each c As Control In dlg.Controls
                                    If c.GetType() Is GetType(ComboBox) AndAlso c.Text = "" Then c.Text = file
                                Next
                                For Each c As Control In dlg.Controls
                                    If TypeOf c Is Button AndAlso c.Text = "Save" Then CType(c, Button).PerformClick()
                                Next
                            End Sub)
        a.btn_save.PerformClick()

        Using img As Image = Image.FromFile(file)
            Assert.Equal(Imaging.ImageFormat.Jpeg.Guid, img.RawFormat.Guid)
            Assert.Equal(a.pb_analy.Image.Size, img.Size)
        End Using
        a.Dispose()
    End Sub

    <Fact>
    Public Sub DayChart_LongerThan93Days_IsRefused()
        TestDb.Fresh()
        Dim a As ForAnaly = OpenAnaly()
        a.dtp_DATE_FROM.Value = #1/1/2024#
        a.dtp_DATE_TO.Value = #4/4/2024#  ' 94 days
        a.rb_day.Checked = True
        Dim caption As String = Nothing
        TestDb.OnNextDialog(Sub(box)
                                caption = box.Text
                                box.DialogResult = DialogResult.OK
                            End Sub)
        a.btn_ok.PerformClick()
        Assert.Equal("各種データ分析", caption)
        Assert.Null(a.pb_analy.Image)
        a.Dispose()
    End Sub

    ''' <summary>The value applied to a report's parameter.</summary>
    Private Function Param(ByVal report As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal name As String) As Object
        Return report.DataDefinition.ParameterFields(name).CurrentValues(0).Value
    End Function

    <Fact>
    Public Sub RatioReport_GetsVisitCountsByMotive()
        TestDb.Fresh()
        PutRows()
        Dim a As ForAnaly = OpenAnaly()
        a.TabControl1.SelectedTab = a.tp_2
        a.rb_visit.Checked = True
        a.btn_ok_2.PerformClick()

        Dim report As CR_100 = CType(a.crv_100.ReportSource, CR_100)
        Dim rows As DataRowCollection = report.DataSource.Tables("table").Rows
        Assert.Equal(2, rows.Count)
        Dim counts As New Dictionary(Of String, Integer)
        For Each r As DataRow In rows
            counts(CStr(r("labtext"))) = CInt(r("coutorvalues"))
        Next
        Assert.Equal(2, counts("広告"))
        Assert.Equal(1, counts("紹介"))
        Assert.Equal("来訪動機別割合分析", Param(report, "titel"))
        Assert.Equal("管理者", Param(report, "employee"))
        Assert.Equal("来訪動機", Param(report, "categroy"))
        a.Dispose()
    End Sub

    <Fact>
    Public Sub SalesList_GetsTheBillsOfThePeriod()
        TestDb.Fresh()
        PutRows()
        Dim a As ForAnaly = OpenAnaly()
        a.TabControl1.SelectedTab = a.tp_3
        a.rb_employee.Checked = True
        a.CKB_S_DATE.Checked = True
        a.dtp_S_DATE_FROM.Value = #5/1/2024#
        a.dtp_S_DATE_TO.Value = #5/31/2024#
        a.btn_ok_3.PerformClick()

        Dim report As CR_SKYU = CType(a.crv_100_2.ReportSource, CR_SKYU)
        Dim rows As DataRowCollection = report.DataSource.Tables("skyu").Rows
        Assert.Equal(1, rows.Count)
        Assert.Equal("管理者", rows(0)("name"))
        Assert.Equal(2000D, CDec(rows(0)("SUM_TOTAL_SUM")))
        Assert.Equal(100D, CDec(rows(0)("TAX_SUM")))
        Assert.Equal(2100D, CDec(rows(0)("SUM_TOTAL_TAXIN_SUM")))
        Assert.Equal("担当者別売上一覧", Param(report, "titel"))
        Assert.Equal(" 担当者", Param(report, "name"))
        a.Dispose()
    End Sub

End Class
