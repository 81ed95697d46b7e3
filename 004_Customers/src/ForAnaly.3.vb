' Builds bar-chart data for two analyses on the form: visit counts from T_VISITLOG and
' tax-inclusive billing totals from T_SEIKYU_H. Each analysis is filtered by form controls and
' bucketed by day, week or month between the two date pickers. Each method grows a base SQL string
' with positional ? filters, then reuses one OleDbCommand for every bucket, changing only the date
' clause and asking SqlBasic for a single scalar. Results go into AnalyInfo lists: one for the
' chosen range and, when rb_have is checked, one for the same range a year earlier. Both lists
' share one maximum and go to Draw, while GetFirstDay and GetLastDay snap dates to Sunday
' boundaries for the weekly mode.
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports System.Data.OleDb
Partial Public Class ForAnaly
    Inherits System.Windows.Forms.Form

    '来訪回数分析
    Private Sub AnalyVisit()
        ' Counts T_VISITLOG rows per bucket. The day, week and month radio buttons are tested one
        ' after another, each checked mode builds its own lists and calls Draw, and the Finally
        ' block releases Sql and cmd however the method ends.
        Dim Sql As SqlBasic
        Dim Kind As Short
        Dim arr1 As New ArrayList
        Dim arr2 As New ArrayList
        Dim cmd As New OleDbCommand
        ' One maximum covers both the current and the previous-year series, so Draw can scale both
        ' against the same value.
        Dim MaxValue As Double = 0.0
        ' "where 1=1 " lets every optional filter be appended as " and ..." without tracking
        ' whether it is the first condition.
        Dim SearchSql As String = "select count(LOG_ID) from T_VISITLOG where 1=1 "
        Dim param As OleDbParameter
        ' OleDb binds ? placeholders by position, not by name, so each Parameters.Add must happen
        ' in the same order its ? is appended to the text. Blank text means no customer filter.
        If txt_c_id_visit.Text.Trim <> "" Then
            SearchSql += " and C_ID=?"
            param = New OleDbParameter("C_ID", OleDbType.Decimal)
            param.Value = txt_c_id_visit.Text.Trim
            cmd.Parameters.Add(param)
        End If
        ' SelectedIndex -1 means nothing is chosen in the combo, so the filter and its parameter
        ' are both skipped.
        If cmb_V_MOTIVE.SelectedIndex <> -1 Then
            SearchSql += " and V_MOTIVE=?"
            param = New OleDbParameter("V_MOTIVE", OleDbType.Decimal)
            param.Value = cmb_V_MOTIVE.SelectedValue
            cmd.Parameters.Add(param)
        End If
        If cmb_employee_visit.SelectedIndex <> -1 Then
            SearchSql += " and EMPLOYEE=?"
            param = New OleDbParameter("EMPLOYEE", OleDbType.Decimal)
            param.Value = cmb_employee_visit.SelectedValue
            cmd.Parameters.Add(param)
        End If
        Try
            Cursor = Cursors.WaitCursor
            Sql = New SqlBasic
            If rb_day.Checked Then
                ' With both values reduced to dates, this is the number of days from FROM to TO.
                ' The step Kind grows with that span, for example 45 days gives Kind 2. If FROM is
                ' after TO, the span is negative and the loop below never runs.
                Dim sDay As Integer = DateDiff(DateInterval.Day, dtp_DATE_FROM.Value.Date, dtp_DATE_TO.Value.Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                If 0 <= sDay And sDay <= 31 Then Kind = 1
                If 32 <= sDay And sDay <= 62 Then Kind = 2
                If 63 <= sDay And sDay <= 93 Then Kind = 3
                ' Each bar counts only the single day ToDay, so with a step of 2 or 3 the skipped
                ' days appear in no bar. For Jan 1 to Feb 15 (Kind 2), the bars are Jan 1, Jan 3 …
                ' Feb 14: 23 bars.
                Dim ToDay As Date = dtp_DATE_FROM.Value.Date
                Dim i As Integer = 0
                ' i records how many bars were made so the previous-year series produces exactly
                ' as many.
                While ToDay <= dtp_DATE_TO.Value.Date
                    i += 1
                    Dim anaInfo As New AnalyInfo
                    Dim WordSql As String = SearchSql
                    ' The date is written into the SQL as a #...# literal using the text form of
                    ' Date under the current culture, spanning the whole day.
                    WordSql += "and V_DATE>=#" & ToDay.Date & " 00:00:00# and V_DATE<=#" & ToDay.Date & " 23:59:59#"
                    ' The command and its filter parameters are reused across buckets; only
                    ' CommandText changes.
                    cmd.CommandText = WordSql
                    anaInfo.ProValue = Sql.GetFirstColFirstRowValuedou(cmd)
                    If anaInfo.ProValue > MaxValue Then
                        MaxValue = anaInfo.ProValue
                    End If
                    anaInfo.ProText = ToDay.Month & "/" & ToDay.Day
                    arr1.Add(anaInfo)
                    ToDay = ToDay.AddDays(Kind)
                End While
                ' The previous-year series starts one year before FROM and uses the same step and
                ' count i, so its bars pair one-to-one with arr1 by position.
                If rb_have.Checked Then
                    ' Value still carries a time of day here, but every query and label uses
                    ' ToDay.Date or its month and day, so the time has no effect.
                    ToDay = dtp_DATE_FROM.Value.AddYears(-1)
                    For j As Integer = 0 To i - 1
                        Dim anaInfo As New AnalyInfo
                        Dim WordSql As String = SearchSql
                        WordSql += "and V_DATE>=#" & ToDay.Date & " 00:00:00# and V_DATE<=#" & ToDay.Date & " 23:59:59#"
                        cmd.CommandText = WordSql
                        anaInfo.ProValue = Sql.GetFirstColFirstRowValuedou(cmd)
                        If anaInfo.ProValue > MaxValue Then
                            MaxValue = anaInfo.ProValue
                        End If
                        anaInfo.ProText = ToDay.Month & "/" & ToDay.Day
                        arr2.Add(anaInfo)
                        ToDay = ToDay.AddDays(Kind)
                    Next
                End If
                ' Draw receives both lists, the shared maximum, the unit "回", the title and False.
                ' The billing analysis passes True here instead.
                Draw(arr1, arr2, MaxValue, "回", "      来訪回数分析", False)
            End If
            If rb_week.Checked Then
                ' Weeks run Sunday to Saturday. ToDay is the Sunday on or before FROM, and ToDayTo
                ' is the first Sunday after TO. The loop stops before the week that starts on
                ' ToDayTo. For FROM on a Wednesday and TO on the next Tuesday, this gives two
                ' bars, for the weeks starting on the Sunday before each.
                Dim ToDay As Date = GetFirstDay(dtp_DATE_FROM.Value.Date)
                Dim ToDayTo As Date = GetLastDay(dtp_DATE_TO.Value.Date.AddDays(1))
                Dim i As Integer = 0
                While ToDay < ToDayTo
                    i += 1
                    Dim anaInfo As New AnalyInfo
                    Dim WordSql As String = SearchSql
                    ' The window runs from Sunday 00:00:00 to the following Saturday 23:59:59, so
                    ' the first and last bars can include days outside FROM..TO.
                    WordSql += "and V_DATE>=#" & ToDay.Date & " 00:00:00# and V_DATE<=#" & ToDay.AddDays(6) & " 23:59:59#"
                    cmd.CommandText = WordSql
                    anaInfo.ProValue = Sql.GetFirstColFirstRowValuedou(cmd)
                    If anaInfo.ProValue > MaxValue Then
                        MaxValue = anaInfo.ProValue
                    End If
                    ' The label shows the week's first and last day, e.g. a Sunday 3/29 gives
                    ' "3/29～4/4".
                    anaInfo.ProText = ToDay.Month & "/" & ToDay.Day & "～" & ToDay.AddDays(6).Month & "/" & ToDay.AddDays(6).Day
                    arr1.Add(anaInfo)
                    ToDay = ToDay.AddDays(7)
                End While
                ' A blank bitmap the size of the picture box is assigned before the old image is
                ' disposed, so the box never holds a disposed image.
                Dim oldImage As System.Drawing.Image = pb_analy.Image
                pb_analy.Image = New Bitmap(pb_analy.Width, pb_analy.Height)
                If Not oldImage Is Nothing Then oldImage.Dispose()
                If rb_have.Checked Then
                    ' The previous-year weeks start one year before the current first Sunday,
                    ' which is usually not a Sunday. The windows are still seven days long and
                    ' their count matches i.
                    ToDay = GetFirstDay(dtp_DATE_FROM.Value.Date).AddYears(-1)
                    For j As Integer = 0 To i - 1
                        Dim anaInfo As New AnalyInfo
                        Dim WordSql As String = SearchSql
                        WordSql += "and V_DATE>=#" & ToDay.Date & " 00:00:00# and V_DATE<=#" & ToDay.AddDays(6) & " 23:59:59#"
                        cmd.CommandText = WordSql
                        anaInfo.ProValue = Sql.GetFirstColFirstRowValuedou(cmd)
                        If anaInfo.ProValue > MaxValue Then
                            MaxValue = anaInfo.ProValue
                        End If
                        anaInfo.ProText = ToDay.Month & "/" & ToDay.Day & "～" & ToDay.AddDays(6).Month & "/" & ToDay.AddDays(6).Day
                        arr2.Add(anaInfo)
                        ToDay = ToDay.AddDays(7)
                    Next
                End If
                Draw(arr1, arr2, MaxValue, "回", "      来訪回数分析", False)
            End If
            If rd_month.Checked Then
                ' Subtracting Day-1 snaps FROM to the 1st of its month, e.g. the 15th goes back 14
                ' days.
                Dim sDay As Integer = dtp_DATE_FROM.Value.Date.Day
                Dim ToDay As Date = dtp_DATE_FROM.Value.Date.AddDays(-sDay + 1)
                Dim i As Integer = 0
                ' Because the loop date is always the 1st, TO's own month is included: FROM 2/15
                ' and TO 4/3 gives February, March and April.
                While ToDay <= dtp_DATE_TO.Value.Date
                    i += 1
                    Dim anaInfo As New AnalyInfo
                    Dim WordSql As String = SearchSql
                    ' Matching on year() and month() counts whole calendar months, so the first
                    ' and last bars are not cut at FROM or TO.
                    WordSql += "and year(V_DATE)=" & ToDay.Year & " and month(V_DATE)=" & ToDay.Month & ""
                    cmd.CommandText = WordSql
                    anaInfo.ProValue = Sql.GetFirstColFirstRowValuedou(cmd)
                    If anaInfo.ProValue > MaxValue Then
                        MaxValue = anaInfo.ProValue
                    End If
                    anaInfo.ProText = ToDay.Year & "年" & ToDay.Month & "月"
                    arr1.Add(anaInfo)
                    ToDay = ToDay.AddMonths(1)
                End While
                If rb_have.Checked Then
                    ' Unlike the day and week modes, the previous-year months are not limited by
                    ' i. They run until the 1st passes TO minus one year, and i is restarted only
                    ' as a counter.
                    ToDay = dtp_DATE_FROM.Value.Date.AddYears(-1)
                    sDay = ToDay.Day
                    ToDay = ToDay.AddDays(-sDay + 1)
                    i = 0
                    While ToDay <= dtp_DATE_TO.Value.AddYears(-1).Date
                        i += 1
                        Dim anaInfo As New AnalyInfo
                        Dim WordSql As String = SearchSql
                        WordSql += "and year(V_DATE)=" & ToDay.Year & " and month(V_DATE)=" & ToDay.Month & ""
                        cmd.CommandText = WordSql
                        anaInfo.ProValue = Sql.GetFirstColFirstRowValuedou(cmd)
                        If anaInfo.ProValue > MaxValue Then
                            MaxValue = anaInfo.ProValue
                        End If
                        anaInfo.ProText = ToDay.Year & "年" & ToDay.Month & "月"
                        arr2.Add(anaInfo)
                        ToDay = ToDay.AddMonths(1)
                    End While
                End If
                Draw(arr1, arr2, MaxValue, "回", "      来訪回数分析", False)
            End If
        Catch ex As Exception
            ' Any failure in querying or drawing is shown in a message box, and the partly built
            ' lists are dropped.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            Cursor = Cursors.Default
            If Not Sql Is Nothing Then Sql.Dispose()
            Sql = Nothing
            arr1 = Nothing
            arr2 = Nothing
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
        End Try
    End Sub
    '請求額分析
    Private Sub AnalySkyu()
        ' Sums SUM_TOTAL_TAXIN over T_SEIKYU_H headers per bucket on H.S_DATE, with the same
        ' bucketing as the visit analysis plus optional item filters.
        Dim Sql As SqlBasic
        Dim Kind As Short
        Dim arr1 As New ArrayList
        Dim arr2 As New ArrayList
        Dim cmd As New OleDbCommand
        Dim MaxValue As Double = 0.0
        Dim SearchSql As String = "select sum(SUM_TOTAL_TAXIN) from T_SEIKYU_H H where 1=1 "
        ' The subquery returns the S_NO of detail rows matching the item filters. The left join
        ' keeps detail rows with no M_PRODUCT match, but those rows fail any P.ITEM_CATEGORY test.
        Dim ItemSearchSql As String = " Select M.S_NO from T_SEIKYU_M M left join M_PRODUCT P on M.ITEM_ID=P.ITEM_NO where 1=1 "
        ' flg becomes True when any item filter is given, and only then is the subquery attached
        ' to the header query.
        Dim flg As Boolean = False
        Dim param As OleDbParameter
        If txt_c_id_skyu.Text.Trim <> "" Then
            SearchSql += " and H.C_ID=?"
            param = New OleDbParameter("C_ID", OleDbType.Decimal)
            param.Value = txt_c_id_skyu.Text.Trim
            cmd.Parameters.Add(param)
        End If
        If cmb_employee_skyu.SelectedIndex <> -1 Then
            SearchSql += " and H.EMPLOYEE=?"
            param = New OleDbParameter("EMPLOYEE", OleDbType.Decimal)
            param.Value = cmb_employee_skyu.SelectedValue
            cmd.Parameters.Add(param)
        End If
        ' cb_1 turns the SATES filter on; rb_SATES1 selects 0, and otherwise 1 is used.
        If cb_1.Checked Then
            SearchSql += " and H.SATES=?"
            param = New OleDbParameter("SATES", OleDbType.Decimal)
            If rb_SATES1.Checked Then
                param.Value = 0
            Else
                param.Value = 1
            End If
            cmd.Parameters.Add(param)
        End If
        ' Item parameters are added after all header parameters, which matches the text because
        ' the IN clause is appended after every header condition.
        If txt_ITEM_NO.Text.Trim <> "" Then
            flg = True
            ItemSearchSql += " and M.ITEM_ID=?"
            param = New OleDbParameter("ITEM_ID", OleDbType.VarChar, 32)
            param.Value = txt_ITEM_NO.Text.Trim
            cmd.Parameters.Add(param)
        End If
        If cmb_ITEM_CATEGORY1.SelectedIndex <> -1 Then
            flg = True
            ItemSearchSql += " and P.ITEM_CATEGORY1=?"
            param = New OleDbParameter("ITEM_CATEGORY1", OleDbType.Decimal)
            param.Value = cmb_ITEM_CATEGORY1.SelectedValue
            cmd.Parameters.Add(param)
        End If
        If cmb_ITEM_CATEGORY2.SelectedIndex <> -1 Then
            flg = True
            ItemSearchSql += " and P.ITEM_CATEGORY2=?"
            param = New OleDbParameter("ITEM_CATEGORY2", OleDbType.Decimal)
            param.Value = cmb_ITEM_CATEGORY2.SelectedValue
            cmd.Parameters.Add(param)
        End If
        If cmb_ITEM_CATEGORY3.SelectedIndex <> -1 Then
            flg = True
            ItemSearchSql += " and P.ITEM_CATEGORY3=?"
            param = New OleDbParameter("ITEM_CATEGORY3", OleDbType.Decimal)
            param.Value = cmb_ITEM_CATEGORY3.SelectedValue
            cmd.Parameters.Add(param)
        End If
        If flg Then
            ' For example, a customer and ITEM_CATEGORY1 give "... and H.C_ID=? and H.S_NO IN(
            ' Select ... and P.ITEM_CATEGORY1=?)", bound as C_ID then ITEM_CATEGORY1.
            SearchSql += " and H.S_NO IN(" & ItemSearchSql & ")"
        End If
        Try
            Cursor = Cursors.WaitCursor
            Sql = New SqlBasic
            If rb_day.Checked Then
                ' Same step choice as the visit analysis: up to 31 days steps by 1, up to 62 by 2,
                ' up to 93 by 3.
                Dim sDay As Integer = DateDiff(DateInterval.Day, dtp_DATE_FROM.Value.Date, dtp_DATE_TO.Value.Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
                If 0 <= sDay And sDay <= 31 Then Kind = 1
                If 32 <= sDay And sDay <= 62 Then Kind = 2
                If 63 <= sDay And sDay <= 93 Then Kind = 3
                Dim ToDay As Date = dtp_DATE_FROM.Value.Date
                Dim i As Integer = 0
                While ToDay <= dtp_DATE_TO.Value.Date
                    i += 1
                    Dim anaInfo As New AnalyInfo
                    Dim WordSql As String = SearchSql
                    ' Each bar sums the headers billed on that single day only.
                    WordSql += "and H.S_DATE>=#" & ToDay.Date & " 00:00:00# and H.S_DATE<=#" & ToDay.Date & " 23:59:59#"
                    cmd.CommandText = WordSql
                    anaInfo.ProValue = Sql.GetFirstColFirstRowValuedou(cmd)
                    If anaInfo.ProValue > MaxValue Then
                        MaxValue = anaInfo.ProValue
                    End If
                    anaInfo.ProText = ToDay.Month & "/" & ToDay.Day
                    arr1.Add(anaInfo)
                    ToDay = ToDay.AddDays(Kind)
                End While
                ' The previous-year day series starts one year before FROM and repeats the current
                ' series' step and bar count.
                If rb_have.Checked Then
                    ToDay = dtp_DATE_FROM.Value.AddYears(-1)
                    For j As Integer = 0 To i - 1
                        Dim anaInfo As New AnalyInfo
                        Dim WordSql As String = SearchSql
                        WordSql += "and H.S_DATE>=#" & ToDay.Date & " 00:00:00# and H.S_DATE<=#" & ToDay.Date & " 23:59:59#"
                        cmd.CommandText = WordSql
                        anaInfo.ProValue = Sql.GetFirstColFirstRowValuedou(cmd)
                        If anaInfo.ProValue > MaxValue Then
                            MaxValue = anaInfo.ProValue
                        End If
                        anaInfo.ProText = ToDay.Month & "/" & ToDay.Day
                        arr2.Add(anaInfo)
                        ToDay = ToDay.AddDays(Kind)
                    Next
                End If
                ' The unit is "円" and the last argument is True, unlike the visit analysis.
                Draw(arr1, arr2, MaxValue, "円", "        請求額分析", True)
            End If
            If rb_week.Checked Then
                ' Same Sunday-to-Saturday stepping as the weekly visit analysis: from the Sunday
                ' on or before FROM up to, but excluding, the Sunday after TO.
                Dim ToDay As Date = GetFirstDay(dtp_DATE_FROM.Value.Date)
                Dim ToDayTo As Date = GetLastDay(dtp_DATE_TO.Value.Date.AddDays(1))
                Dim i As Integer = 0
                While ToDay < ToDayTo
                    i += 1
                    Dim anaInfo As New AnalyInfo
                    Dim WordSql As String = SearchSql
                    WordSql += "and H.S_DATE>=#" & ToDay.Date & " 00:00:00# and H.S_DATE<=#" & ToDay.AddDays(6) & " 23:59:59#"
                    cmd.CommandText = WordSql
                    anaInfo.ProValue = Sql.GetFirstColFirstRowValuedou(cmd)
                    If anaInfo.ProValue > MaxValue Then
                        MaxValue = anaInfo.ProValue
                    End If
                    anaInfo.ProText = ToDay.Month & "/" & ToDay.Day & "～" & ToDay.AddDays(6).Month & "/" & ToDay.AddDays(6).Day
                    arr1.Add(anaInfo)
                    ToDay = ToDay.AddDays(7)
                End While
                ' The picture box gets a fresh bitmap before the old one is disposed, as in the
                ' weekly visit branch.
                Dim oldImage As System.Drawing.Image = pb_analy.Image
                pb_analy.Image = New Bitmap(pb_analy.Width, pb_analy.Height)
                If Not oldImage Is Nothing Then oldImage.Dispose()
                If rb_have.Checked Then
                    ToDay = GetFirstDay(dtp_DATE_FROM.Value.Date).AddYears(-1)
                    For j As Integer = 0 To i - 1
                        Dim anaInfo As New AnalyInfo
                        Dim WordSql As String = SearchSql
                        WordSql += "and H.S_DATE>=#" & ToDay.Date & " 00:00:00# and H.S_DATE<=#" & ToDay.AddDays(6) & " 23:59:59#"
                        cmd.CommandText = WordSql
                        anaInfo.ProValue = Sql.GetFirstColFirstRowValuedou(cmd)
                        If anaInfo.ProValue > MaxValue Then
                            MaxValue = anaInfo.ProValue
                        End If
                        anaInfo.ProText = ToDay.Month & "/" & ToDay.Day & "～" & ToDay.AddDays(6).Month & "/" & ToDay.AddDays(6).Day
                        arr2.Add(anaInfo)
                        ToDay = ToDay.AddDays(7)
                    Next
                End If
                Draw(arr1, arr2, MaxValue, "円", "        請求額分析", True)
            End If
            ' The monthly buckets start at the 1st of FROM's month, and each sums whole calendar
            ' months of H.S_DATE.
            If rd_month.Checked Then
                Dim sDay As Integer = dtp_DATE_FROM.Value.Date.Day
                Dim ToDay As Date = dtp_DATE_FROM.Value.Date.AddDays(-sDay + 1)
                Dim i As Integer = 0
                While ToDay <= dtp_DATE_TO.Value.Date
                    i += 1
                    Dim anaInfo As New AnalyInfo
                    Dim WordSql As String = SearchSql
                    WordSql += "and year(H.S_DATE)=" & ToDay.Year & " and month(H.S_DATE)=" & ToDay.Month & ""
                    cmd.CommandText = WordSql
                    anaInfo.ProValue = Sql.GetFirstColFirstRowValuedou(cmd)
                    If anaInfo.ProValue > MaxValue Then
                        MaxValue = anaInfo.ProValue
                    End If
                    anaInfo.ProText = ToDay.Year & "年" & ToDay.Month & "月"
                    arr1.Add(anaInfo)
                    ToDay = ToDay.AddMonths(1)
                End While
                ' The previous-year months run to TO minus one year by their own test rather than
                ' by the current series' count.
                If rb_have.Checked Then
                    ToDay = dtp_DATE_FROM.Value.Date.AddYears(-1)
                    sDay = ToDay.Day
                    ToDay = ToDay.AddDays(-sDay + 1)
                    i = 0
                    While ToDay <= dtp_DATE_TO.Value.AddYears(-1).Date
                        i += 1
                        Dim anaInfo As New AnalyInfo
                        Dim WordSql As String = SearchSql
                        WordSql += "and year(H.S_DATE)=" & ToDay.Year & " and month(H.S_DATE)=" & ToDay.Month & ""
                        cmd.CommandText = WordSql
                        anaInfo.ProValue = Sql.GetFirstColFirstRowValuedou(cmd)
                        If anaInfo.ProValue > MaxValue Then
                            MaxValue = anaInfo.ProValue
                        End If
                        anaInfo.ProText = ToDay.Year & "年" & ToDay.Month & "月"
                        arr2.Add(anaInfo)
                        ToDay = ToDay.AddMonths(1)
                    End While
                End If
                Draw(arr1, arr2, MaxValue, "円", "請求額分析", True)
            End If
        Catch ex As Exception
            ' Errors are reported in a message box titled "エラー" instead of being rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' Runs on success or failure: the cursor is restored and the SqlBasic instance and the
            ' command are disposed.
            Cursor = Cursors.Default
            If Not Sql Is Nothing Then Sql.Dispose()
            Sql = Nothing
            arr1 = Nothing
            arr2 = Nothing
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Returns the Sunday on or before det by stepping back one day per weekday past Sunday, e.g. a
    ''' Wednesday goes back 3 days. A Sunday falls through unchanged, and any time of day is kept.
    ''' </summary>
    Private Function GetFirstDay(ByVal det As Date) As DateTime
        Select Case det.DayOfWeek
            Case DayOfWeek.Monday
                Return det.AddDays(-1)
            Case DayOfWeek.Tuesday
                Return det.AddDays(-2)
            Case DayOfWeek.Wednesday
                Return det.AddDays(-3)
            Case DayOfWeek.Thursday
                Return det.AddDays(-4)
            Case DayOfWeek.Friday
                Return det.AddDays(-5)
            Case DayOfWeek.Saturday
                Return det.AddDays(-6)
        End Select
        ' Only a Sunday reaches this line.
        Return det
    End Function

    ''' <summary>
    ''' Returns the next Sunday after det for Monday to Saturday, or det itself on a Sunday. Callers
    ''' pass TO+1, so a Saturday TO yields the Sunday just after it, and a Tuesday TO becomes
    ''' Wednesday plus 4 days.
    ''' </summary>
    Private Function GetLastDay(ByVal det As Date) As DateTime
        Select Case det.DayOfWeek
            Case DayOfWeek.Monday
                Return det.AddDays(6)
            Case DayOfWeek.Tuesday
                Return det.AddDays(5)
            Case DayOfWeek.Wednesday
                Return det.AddDays(4)
            Case DayOfWeek.Thursday
                Return det.AddDays(3)
            Case DayOfWeek.Friday
                Return det.AddDays(2)
            Case DayOfWeek.Saturday
                Return det.AddDays(1)
        End Select
        ' Only a Sunday reaches this line, so a TO on Saturday ends the weekly loop right after
        ' TO's own week.
        Return det
    End Function

End Class
