' Builds an analysis screen that charts call counts over time. SetForm fills the filter combo
' boxes from property master data and the employee list. The Load handler stacks three condition
' group boxes in one spot and resets the inputs, and cmb_y then chooses which box is visible.
' AnalyCall builds one parameterized count query on T_CALL from the call filters and runs it once
' per day, week or month across the chosen period. It can repeat the same buckets one year earlier
' and passes both series with their shared maximum to Draw.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Partial Public Class ForAnaly
    Inherits System.Windows.Forms.Form

#Region "画面を設定した時呼ばれる処理"
    ''' <summary>
    ''' Returns True only when Init_Comb succeeds and the three employee combos are bound. Any
    ''' exception is shown in a message box and leaves the result False. The connection and the
    ''' current SqlBasic instance are disposed in Finally whatever the outcome.
    ''' </summary>
    Public Function SetForm() As Boolean
        Dim pCnt As OleDbConnection
        Dim Db As SqlBasic
        SetForm = False
        Try
            Db = New SqlBasic
            ' pCnt is used only by the Set_Comb calls inside Init_Comb; the employee list below is
            ' read through SqlBasic instead.
            pCnt = New OleDbConnection(Db.constring)
            If Init_Comb(pCnt) = False Then
                Exit Function
            Else
                ' The first SqlBasic is released and a fresh one is opened for the employee query.
                ' Finally then disposes whichever instance is current.
                Db.Dispose()
                Db = New SqlBasic
                Dim dt As New DataSet
                ' Employees whose STATUS is 2 are left out of all three employee lists.
                Db.GetItems("select EMP_ID,EMP_NAME from M_EMPLOYEE where STATUS<>2", dt, "table")
                ' All three combos are bound to the same DataTable, showing EMP_NAME and returning
                ' EMP_ID through SelectedValue. AnalyCall passes that value as the EMPLOYEE
                ' parameter.
                With cmb_employee_skyu
                    .DataSource = dt.Tables(0)
                    .DisplayMember = "EMP_NAME"
                    .ValueMember = "EMP_ID"
                End With
                With cmb_employee_visit
                    .DataSource = dt.Tables(0)
                    .DisplayMember = "EMP_NAME"
                    .ValueMember = "EMP_ID"
                End With
                With cmb_employee_call
                    .DataSource = dt.Tables(0)
                    .DisplayMember = "EMP_NAME"
                    .ValueMember = "EMP_ID"
                End With
                SetForm = True
                Exit Function
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not Db Is Nothing Then Db.Dispose()
            Db = Nothing
            If Not pCnt Is Nothing Then pCnt.Dispose()
            pCnt = Nothing
        End Try
    End Function
#End Region

    Private Sub ForAnaly_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The three group boxes get the same size and location so they sit on top of each other;
        ' only the one matching cmb_y is shown at a time.
        gb_visit.Size = New Size(232, 232)
        gb_skyu.Size = New Size(232, 232)
        gb_call.Size = New Size(232, 232)
        gb_visit.Location = New Point(16, 208)
        gb_skyu.Location = New Point(16, 208)
        gb_call.Location = New Point(16, 208)
        '▼▼▼2007.02.22 追加
        cmb_y.Items.Add("請求額")
        cmb_y.Items.Add("問い合わせ回数")
        cmb_y.Items.Add("来訪回数")
        ' Setting SelectedIndex here raises cmb_y_SelectedIndexChanged, which already shows
        ' gb_skyu and clears the inputs. The next lines set that same state directly.
        cmb_y.SelectedIndex = 0

        SetGb_Visble()
        gb_skyu.Visible = True

        dtp_DATE_FROM.Value = Now
        dtp_DATE_TO.Value = Now

        Dim myColor As Color = Color.FromArgb(250, 247, 238)
        BackColor = myColor
        TabControl1.TabPages(0).BackColor = myColor
        TabControl1.TabPages(1).BackColor = myColor
        TabControl1.TabPages(2).BackColor = myColor
        ClearControl()
        ' These radio buttons stay disabled until cb_1 is checked, as handled in
        ' cb_1_CheckedChanged.
        rb_SATES1.Enabled = False
        rb_SATES2.Enabled = False
        '▲▲▲2007.02.22 追加
        '▼▼▼2007.03.20 追加
        crv_100_2.DisplayToolbar = True
        crv_100.DisplayToolbar = True
        dtp_S_DATE_FROM.Value = Now
        dtp_S_DATE_TO.Value = Now
        dtp_S_DATE_FROM.Enabled = False
        dtp_S_DATE_TO.Enabled = False
        '▲▲▲2007.03.20 追加
    End Sub
    ''' <summary>
    ''' Resets the filters that the analyses read. A SelectedIndex of -1 is what AnalyCall treats as
    ''' "no condition", so switching analysis type does not carry conditions over.
    ''' </summary>
    Private Sub ClearControl()
        ClearComb(cmb_ITEM_CATEGORY1)
        ClearComb(cmb_ITEM_CATEGORY2)
        ClearComb(cmb_ITEM_CATEGORY3)
        ClearComb(cmb_employee_visit)
        cmb_employee_skyu.SelectedIndex = -1
        cmb_employee_call.SelectedIndex = -1
        cmb_CALL_VAL.SelectedIndex = -1
        cmb_SOLUTE.SelectedIndex = -1
        cmb_V_MOTIVE.SelectedIndex = -1
        txt_c_id_visit.Text = ""
        txt_c_id_call.Text = ""
        txt_c_id_skyu.Text = ""
        txt_ITEM_NO.Text = ""
        cb_1.Checked = False
    End Sub
    Private Sub SetGb_Visble()
        gb_visit.Visible = False
        gb_call.Visible = False
        gb_skyu.Visible = False
    End Sub
    ''' <summary>
    ''' Each property combo is filled by Set_Comb from M_PROPERTY with a different CATEGORY_NO code,
    ''' and all other arguments are the same. There is no failure path here: the result is True
    ''' unless Set_Comb throws, and that exception reaches the handler in SetForm.
    ''' </summary>
    Private Function Init_Comb(ByVal pCnt As OleDbConnection) As Boolean
        '基本情報
        Init_Comb = False
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", cmb_ITEM_CATEGORY1, pCnt, "20", "", True, -1D)
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", cmb_ITEM_CATEGORY2, pCnt, "21", "", True, -1D)
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", cmb_ITEM_CATEGORY3, pCnt, "22", "", True, -1D)
        'ライフサイクル
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", cmb_CALL_VAL, pCnt, "10", "", True, -1D)
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", cmb_SOLUTE, pCnt, "11", "", True, -1D)
        '来訪履歴
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", cmb_V_MOTIVE, pCnt, "24", "", True, -1D)
        Init_Comb = True
    End Function

#Region "分析方法を選択された時と来訪回数を選択された時呼ばれる処理"
    ''' <summary>
    ''' Index 0, 1 and 2 follow the order in which ForAnaly_Load added the items. All boxes are
    ''' hidden first so that exactly one is visible afterwards.
    ''' </summary>
    Private Sub cmb_y_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_y.SelectedIndexChanged
        SetGb_Visble()
        Select Case cmb_y.SelectedIndex
            Case 0 '請求額
                gb_skyu.Visible = True
            Case 1 '問い合わせ回数
                gb_call.Visible = True
            Case 2 '来訪回数
                gb_visit.Visible = True
        End Select
        ClearControl()


    End Sub
#End Region

#Region "条件が満たすかどうかを検証"
    ''' <summary>
    ''' On failure it shows a message, moves focus to the end date and returns False. The
    ''' from-before-to rule applies on every tab. The 93-day limit applies only on tab tp_1 with
    ''' daily buckets.
    ''' </summary>
    Private Function ChechValues() As Boolean
        ChechValues = False
        If dtp_DATE_FROM.Value > dtp_DATE_TO.Value Then
            MsgBox("期間の始点より、終点を未来の日付にして下さい。", MsgBoxStyle.Information, "各種データ分析")
            dtp_DATE_TO.Focus()
            Exit Function
        End If
        If TabControl1.SelectedTab.Name = "tp_1" Then
            If rb_day.Checked Then
                ' Only whole days are compared, so clock times are ignored. For example, a period
                ' of 93 days passes, while 94 days is rejected.
                If DateDiff(DateInterval.Day, dtp_DATE_FROM.Value.Date, dtp_DATE_TO.Value.Date) > 93 Then
                    MsgBox("日別を選択する場合、最大期日間隔は93日間を超えることはできません。", MsgBoxStyle.Information, "各種データ分析")
                    dtp_DATE_TO.Focus()
                    Exit Function
                End If
            End If
        End If

        ChechValues = True
    End Function
#End Region

    ''' <summary>
    ''' Each toggle, on or off, also checks rb_SATES1, so turning cb_1 on always starts from the
    ''' first option.
    ''' </summary>
    Private Sub cb_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_1.CheckedChanged
        rb_SATES1.Enabled = cb_1.Checked
        rb_SATES2.Enabled = cb_1.Checked
        '▼▼▼2007.02.27 追加
        rb_SATES1.Checked = True
        '▲▲▲2007.02.27 追加
    End Sub


#Region "問い合わせ回数分析"
    Private Sub AnalyCall()
        Dim Db As SqlBasic
        Dim LstYouso As New ArrayList
        Dim LstYouso2 As New ArrayList
        Dim sKey As Short
        Dim queryString As String = "select count(LOG_ID) from T_CALL where 1=1 "
        Dim sdate1, sdate2 As Date
        Dim Param As OleDb.OleDbParameter
        Dim cmd As New OleDbCommand
        Dim i As Integer
        Dim objInfo As AnalyInfo
        Dim MaxValue As Double = 0
        '検索条件設定
        If txt_c_id_call.Text.Trim <> "" Then
            queryString &= " and C_ID=?"
            Param = New OleDb.OleDbParameter("C_ID", OleDbType.Decimal)
            Param.Value = txt_c_id_call.Text.Trim
            cmd.Parameters.Add(Param)
        End If

        ' A SelectedIndex of -1, as set by ClearControl, means this condition is left out of the
        ' query.
        If cmb_CALL_VAL.SelectedIndex <> -1 Then
            queryString &= " and CALL_VAL=?"
            Param = New OleDb.OleDbParameter("CALL_VAL", OleDbType.Decimal)
            Param.Value = cmb_CALL_VAL.SelectedValue
            cmd.Parameters.Add(Param)
        End If
        If cmb_SOLUTE.SelectedIndex <> -1 Then
            queryString &= " and SOLUTE=?"
            Param = New OleDb.OleDbParameter("SOLUTE", OleDbType.Decimal)
            Param.Value = cmb_SOLUTE.SelectedValue
            cmd.Parameters.Add(Param)
        End If
        If cmb_employee_call.SelectedIndex <> -1 Then
            queryString &= " and EMPLOYEE=?"
            Param = New OleDb.OleDbParameter("EMPLOYEE", OleDbType.Decimal)
            Param.Value = cmb_employee_call.SelectedValue
            cmd.Parameters.Add(Param)
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            Db = New SqlBasic
            Dim strSQL As String
            Dim iThanFive As Integer, iMaxitem As Integer, j As Integer

            If rb_day.Checked() Then
                j = DateDiff(DateInterval.Day, dtp_DATE_FROM.Value.Date, dtp_DATE_TO.Value.Date)
                ' The step grows with the span so a daily chart has at most about 32 points. For
                ' example, a 45-day span gives sKey 2, with points at offsets 0, 2, … 44, which is
                ' 23 points. sKey is assigned only for spans 0 to 93, the range ChechValues allows
                ' for daily mode.
                If 0 <= j And j <= 31 Then
                    sKey = 1
                End If

                If 32 <= j And j <= 62 Then
                    sKey = 2
                End If
                If 63 <= j And j <= 93 Then
                    sKey = 3
                End If

                sdate1 = dtp_DATE_FROM.Value.Date
                iThanFive = 0
                While sdate1 <= dtp_DATE_TO.Value.Date
                    iThanFive += 1
                    objInfo = New AnalyInfo
                    strSQL = queryString
                    ' Each day point counts calls from midnight up to 23:59:59 of that day.
                    ' The date is joined into the SQL as text, so its format comes from the
                    ' current culture.
                    strSQL = strSQL & "and CALL_DATE>=#" & sdate1.Date & " 00:00:00# and CALL_DATE<=#" & sdate1.Date & " 23:59:59#"
                    cmd.CommandText = strSQL
                    objInfo.ProValue = Db.GetFirstColFirstRowValuedou(cmd)
                    ' MaxValue holds the largest count across both series, so Draw receives one
                    ' scale that fits the current and the previous-year bars.
                    If objInfo.ProValue > MaxValue Then MaxValue = objInfo.ProValue
                    objInfo.ProText = sdate1.Month & "/" & sdate1.Day
                    LstYouso.Add(objInfo)
                    sdate1 = sdate1.AddDays(sKey)
                End While
                ' The previous-year series starts one year before the start date. It uses the same
                ' step and exactly iThanFive points, so each point pairs by index with the current
                ' series.
                If rb_have.Checked Then
                    sdate1 = dtp_DATE_FROM.Value.AddYears(-1)
                    For i = 0 To iThanFive - 1
                        objInfo = New AnalyInfo
                        strSQL = queryString
                        strSQL = strSQL & "and CALL_DATE>=#" & sdate1.Date & " 00:00:00# and CALL_DATE<=#" & sdate1.Date & " 23:59:59#"
                        cmd.CommandText = strSQL
                        objInfo.ProValue = Db.GetFirstColFirstRowValuedou(cmd)
                        If objInfo.ProValue > MaxValue Then MaxValue = objInfo.ProValue
                        objInfo.ProText = sdate1.Month & "/" & sdate1.Day
                        LstYouso2.Add(objInfo)
                        sdate1 = sdate1.AddDays(sKey)
                    Next
                End If

                Draw(LstYouso, LstYouso2, MaxValue, "回", "問い合わせ回数分析", False)
            End If
            ' Weekly buckets count seven-day windows starting at the date returned by GetFirstDay,
            ' and each label shows the window's first and last day.
            If rb_week.Checked Then
                sdate1 = GetFirstDay(dtp_DATE_FROM.Value.Date)
                sdate2 = GetLastDay(dtp_DATE_TO.Value.Date.AddDays(1))
                iMaxitem = 0

                ' Each week point covers sdate1 through sdate1+6 days. The loop runs while the
                ' week start is before sdate2, which comes from GetLastDay of the day after the end date.
                While sdate1 < sdate2
                    iMaxitem += 1
                    objInfo = New AnalyInfo
                    strSQL = queryString
                    strSQL = strSQL & "and CALL_DATE>=#" & sdate1.Date & " 00:00:00# and CALL_DATE<=#" & sdate1.AddDays(6) & " 23:59:59#"
                    cmd.CommandText = strSQL
                    objInfo.ProValue = Db.GetFirstColFirstRowValuedou(cmd)
                    If objInfo.ProValue > MaxValue Then MaxValue = objInfo.ProValue
                    objInfo.ProText = sdate1.Month & "/" & sdate1.Day & "～" & sdate1.AddDays(6).Month & "/" & sdate1.AddDays(6).Day
                    LstYouso.Add(objInfo)
                    sdate1 = sdate1.AddDays(7)
                End While
                ' pb_analy gets a blank bitmap of its current size. The old image is disposed only
                ' after the box no longer refers to it.
                Dim oldImage As System.Drawing.Image = pb_analy.Image
                pb_analy.Image = New Bitmap(pb_analy.Width, pb_analy.Height)
                If Not oldImage Is Nothing Then oldImage.Dispose()
                If rb_have.Checked Then
                    ' The previous-year weeks start from the first week moved back one year and
                    ' run exactly iMaxitem weeks, so both lists have the same length.
                    sdate1 = GetFirstDay(dtp_DATE_FROM.Value.Date).AddYears(-1)
                    For i = 0 To iMaxitem - 1
                        objInfo = New AnalyInfo
                        strSQL = queryString
                        strSQL = strSQL & "and CALL_DATE>=#" & sdate1.Date & " 00:00:00# and CALL_DATE<=#" & sdate1.AddDays(6) & " 23:59:59#"
                        cmd.CommandText = strSQL
                        objInfo.ProValue = Db.GetFirstColFirstRowValuedou(cmd)
                        If objInfo.ProValue > MaxValue Then MaxValue = objInfo.ProValue
                        objInfo.ProText = sdate1.Month & "/" & sdate1.Day & "～" & sdate1.AddDays(6).Month & "/" & sdate1.AddDays(6).Day
                        LstYouso2.Add(objInfo)
                        sdate1 = sdate1.AddDays(7)
                    Next
                End If
                Draw(LstYouso, LstYouso2, MaxValue, "回", "問い合わせ回数分析", False)
            End If
            If rd_month.Checked Then
                Dim sDay As Integer
                sDay = dtp_DATE_FROM.Value.Date.Day
                ' Moves to the first day of the start month: from the 15th, Day is 15 and
                ' AddDays(-14) gives the 1st. One point is added per calendar month while that
                ' first day is on or before the end date. So a period from the 15th of one month
                ' to the 10th of the month two later gives three points.
                sdate1 = dtp_DATE_FROM.Value.Date.AddDays(-sDay + 1)
                i = 0
                While sdate1 <= dtp_DATE_TO.Value.Date
                    i += 1
                    objInfo = New AnalyInfo
                    strSQL = queryString
                    ' Month buckets filter with year() and month() on CALL_DATE rather than a date
                    ' range. The whole calendar month is therefore counted even when the period
                    ' starts or ends mid-month.
                    strSQL = strSQL & "and year(CALL_DATE)=" & sdate1.Year & " and month(CALL_DATE)=" & sdate1.Month & ""
                    cmd.CommandText = strSQL
                    objInfo.ProValue = Db.GetFirstColFirstRowValuedou(cmd)
                    If objInfo.ProValue > MaxValue Then MaxValue = objInfo.ProValue
                    objInfo.ProText = sdate1.Year & "年" & sdate1.Month & "月"
                    LstYouso.Add(objInfo)
                    sdate1 = sdate1.AddMonths(1)
                End While
                If rb_have.Checked Then
                    ' The previous-year month loop is bounded by the end date moved back one year,
                    ' so it covers the same calendar months of the prior year.
                    sdate1 = dtp_DATE_FROM.Value.Date.AddYears(-1)
                    sDay = sdate1.Day
                    sdate1 = sdate1.AddDays(-sDay + 1)
                    i = 0
                    While sdate1 <= dtp_DATE_TO.Value.AddYears(-1).Date
                        i += 1
                        objInfo = New AnalyInfo
                        strSQL = queryString
                        strSQL = strSQL & "and year(CALL_DATE)=" & sdate1.Year & " and month(CALL_DATE)=" & sdate1.Month & ""
                        cmd.CommandText = strSQL
                        objInfo.ProValue = Db.GetFirstColFirstRowValuedou(cmd)
                        If objInfo.ProValue > MaxValue Then MaxValue = objInfo.ProValue
                        objInfo.ProText = sdate1.Year & "年" & sdate1.Month & "月"
                        LstYouso2.Add(objInfo)
                        sdate1 = sdate1.AddMonths(1)
                    End While
                End If
                Draw(LstYouso, LstYouso2, MaxValue, "回", "問い合わせ回数分析", False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' Runs even when a query throws, so the wait cursor is always cleared and the SqlBasic
            ' instance and command are disposed.
            Me.Cursor = Cursors.Default
            If Not Db Is Nothing Then Db.Dispose()
            Db = Nothing
            LstYouso = Nothing
            LstYouso2 = Nothing
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
        End Try
    End Sub
#End Region

End Class
