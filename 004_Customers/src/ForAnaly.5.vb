' Builds Crystal Reports previews for the form's analysis screens and handles Enter and Space keys
' on its input controls. Each report button runs an aggregate query through SqlBasic into a typed
' dataset. If no rows come back it shows a notice and stops. Otherwise it fills the report's
' title, employee and grouping parameter fields, binds the dataset and shows the report in a
' viewer. Key handlers move focus forward on Enter, and two text boxes also open a picker on Space
' and check that the entered code exists before focus moves.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Partial Public Class ForAnaly
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 帳票作成(分類項目分析)
    ''' </summary>
    Private Sub btn_ok_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok_2.Click
        ' Declared as Object so that one block of parameter and data-binding code can drive both
        ' CR_action and CR_100 through late binding, which needs Option Strict Off; a misspelled
        ' member or parameter name fails only at run time and lands in the Catch.
        Dim cReportBasic As Object
        Dim cSql As SqlBasic
        Dim cGroupName As String
        Try
            Me.Cursor = Cursors.WaitCursor
            cSql = New SqlBasic
            ' Clears the viewer first, so an empty result or an error leaves it blank instead of
            ' still showing the previous report.
            crv_100.ReportSource = Nothing
            ' Comparison binds tighter than Or, so this reads as rb_action.Checked Or
            ' (rb_action_2.Checked = True); either action-style option takes the
            ' ds_action/CR_action path, and every other option falls to the Else branch.
            If Me.rb_action.Checked Or rb_action_2.Checked = True Then
                '案内別分析 販促活動別分析の場合
                Dim ds As New ds_action
                cReportBasic = New CR_action
                Dim rcReport As New CR_action
                Dim groupname As String
                If Me.rb_action.Checked Then
                    groupname = "案内名"
                    cGroupName = "案内別顧客反応割合分析"
                    ' Counts log rows for each response within each event, giving one row per
                    ' event and response pair, ordered by event ID, loaded into the dataset table
                    ' "element1".
                    cSql.GetItems("select count(LOG_ID) as COUNT_VALUE,RESPONSE_NAME,EVENT_NAME,EVENT_ID from V_ACTION_EVENT group by RESPONSE_NAME,EVENT_NAME,EVENT_ID order by EVENT_ID ", ds, "element1")
                Else
                    cGroupName = "販促活動別顧客反応割合分析"
                    groupname = "販促活動"
                    ' Aliases the sales-activity columns to EVENT_NAME and EVENT_ID so the result
                    ' has the same column shape as the event query and fills the same "element1"
                    ' table and CR_action layout.
                    cSql.GetItems("select count(LOG_ID) as COUNT_VALUE,RESPONSE_NAME,SALES_ACT_NAME AS EVENT_NAME,SALES_ACT AS EVENT_ID from V_ACTION_23 group by RESPONSE_NAME,SALES_ACT_NAME,SALES_ACT ", ds, "element1")
                End If
                ' When no rows come back, the dataset is disposed and the Sub exits before any
                ' report parameters are touched; the Finally block still restores the cursor and
                ' disposes cSql.
                If ds.Tables(0).Rows.Count < 1 Then
                    MsgBox("データはありません。", MsgBoxStyle.Information, "各種データ分析")
                    ds.Dispose()
                    Exit Sub
                End If

                Dim rpParameters As New ParameterValues
                Dim rpParameter As New ParameterDiscreteValue

                ' Each report parameter gets a fresh ParameterValues holding one discrete value,
                ' applied by name; "titel" takes the heading chosen above.
                rpParameter.Value = cGroupName
                rpParameters.Add(rpParameter)
                cReportBasic.DataDefinition.ParameterFields("titel").ApplyCurrentValues(rpParameters)

                rpParameters = New ParameterValues
                rpParameter = New ParameterDiscreteValue

                ' The employee parameter is taken from EMPLOYEE_ing.ProEMP_NAME and prints with
                ' the report.
                rpParameter.Value = EMPLOYEE_ing.ProEMP_NAME
                rpParameters.Add(rpParameter)
                cReportBasic.DataDefinition.ParameterFields("employee").ApplyCurrentValues(rpParameters)

                rpParameters = New ParameterValues
                rpParameter = New ParameterDiscreteValue

                rpParameter.Value = groupname
                rpParameters.Add(rpParameter)
                ' CR_action names its grouping parameter "groupname", while the CR_100 branch
                ' below uses "categroy"; each spelling must match the parameter defined in its own
                ' report class.
                cReportBasic.DataDefinition.ParameterFields("groupname").ApplyCurrentValues(rpParameters)
                '--データをセット--
                cReportBasic.SetDataSource(ds)
                crv_100.ReportSource = cReportBasic
                ' The dataset is disposed only after SetDataSource has handed it to the report and
                ' the viewer has been given the report.
                ds.Dispose()
            Else
                Dim ds As New Dataset1
                Dim groupname As String
                If Me.rb_visit.Checked Then
                    cReportBasic = New CR_100
                    groupname = "来訪動機"
                    cGroupName = "来訪動機別割合分析"
                    ' All three category queries alias their count to coutorvalues and their label
                    ' to labtext. This gives one row per category with the same two columns in the
                    ' "table" table, so the single CR_100 layout can render any of them.
                    cSql.GetItems("select count(LOG_ID)  as coutorvalues, MOTIVE_NAME as labtext from V_VISITLOG1 group by V_MOTIVE, MOTIVE_NAME", ds, "table")
                End If
                ' These are separate If blocks, not ElseIf; only one radio button in the group is
                ' checked, so exactly one query runs. If none is checked, no query or report is
                ' created and the row check below decides what happens.
                If Me.rb_besiness.Checked Then
                    cReportBasic = New CR_100
                    cGroupName = "交渉ステータス別割合分析"
                    groupname = "交渉ステータス"
                    cSql.GetItems("select count(LOG_ID)  as coutorvalues,STATUS_NAME as labtext from V_BUSINESSLOG group by B_STATUS,STATUS_NAME", ds, "table")
                End If
                If Me.rb_call.Checked Then
                    cReportBasic = New CR_100
                    cGroupName = "問い合わせ内容別割合分析"
                    groupname = "問い合わせ内容"
                    cSql.GetItems("select count(LOG_ID)  as coutorvalues,CALL_VAL_NAME  as labtext from V_CALL4 group by CALL_VAL,CALL_VAL_NAME", ds, "table")
                End If

                If ds.Tables(0).Rows.Count < 1 Then
                    MsgBox("データはありません。", MsgBoxStyle.Information, "各種データ分析")
                    ds.Dispose()
                    Exit Sub
                End If

                Dim rpParameters As New ParameterValues
                Dim rpParameter As New ParameterDiscreteValue

                rpParameter.Value = cGroupName
                rpParameters.Add(rpParameter)
                cReportBasic.DataDefinition.ParameterFields("titel").ApplyCurrentValues(rpParameters)

                rpParameters = New ParameterValues
                rpParameter = New ParameterDiscreteValue

                rpParameter.Value = EMPLOYEE_ing.ProEMP_NAME
                rpParameters.Add(rpParameter)
                cReportBasic.DataDefinition.ParameterFields("employee").ApplyCurrentValues(rpParameters)

                rpParameters = New ParameterValues
                rpParameter = New ParameterDiscreteValue

                rpParameter.Value = groupname
                rpParameters.Add(rpParameter)
                ' The third parameter for CR_100 is "categroy", carrying the category label set in
                ' whichever branch ran.
                cReportBasic.DataDefinition.ParameterFields("categroy").ApplyCurrentValues(rpParameters)
                '--データをセット--
                cReportBasic.SetDataSource(ds)
                crv_100.ReportSource = cReportBasic
                ds.Dispose()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            Me.Cursor = Cursors.Default
            If Not cSql Is Nothing Then
                ' cSql is disposed on every exit path, including the early Exit Sub for an empty
                ' result and an exception caught above.
                cSql.Dispose()
            End If
            cSql = Nothing
        End Try
    End Sub

    Private Sub btn_cancel_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel_2.Click
        ' Closes and then disposes the form.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btn_cancel_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel_3.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' 売上一覧作成
    ''' </summary>
    Private Sub btn_ok_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok_3.Click
        ' The date range is checked only when the billing-date filter is on. A start later than
        ' the end stops the run here, before the viewer is cleared or any database work starts,
        ' and focus goes back to the start picker.
        If Me.CKB_S_DATE.Checked = True Then
            If Me.dtp_S_DATE_FROM.Value > Me.dtp_S_DATE_TO.Value Then
                MsgBox("請求日の始点より、終点を未来の日付にして下さい。", MsgBoxStyle.Information, "各種データ分析")
                Me.dtp_S_DATE_FROM.Focus()
                Exit Sub
            End If
        End If

        Dim cReportBasic As Object
        Dim cSql As SqlBasic
        Dim ds_skyu As ds_skyu_2
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Clears the sales viewer so a failed or empty run does not leave an earlier list on
            ' screen.
            Me.crv_100_2.ReportSource = Nothing

            cSql = New SqlBasic
            ds_skyu = New ds_skyu_2
            cReportBasic = New CR_SKYU
            Dim cGroupName As String
            Dim groupname As String
            ' The customer option groups totals by C_NAME; every other choice groups by EMP_NAME.
            ' Both alias the key to "name" so one CR_SKYU layout serves either.
            If rb_customer.Checked = True Then
                cGroupName = "顧客売上一覧"
                groupname = "顧客"
                If CKB_S_DATE.Checked = True Then
                    Dim prmDateFrom As New OleDbParameter("S_DATE_FROM", OleDbType.Date)
                    ' The start bound is cut to midnight by .Date, so the whole first day is
                    ' included.
                    prmDateFrom.Value = dtp_S_DATE_FROM.Value.Date
                    Dim prmDateTo As New OleDbParameter("S_DATE_TO", OleDbType.Date)
                    ' The end bound is the picked day plus 23:59:59, so BETWEEN keeps rows timed
                    ' during that last day. Choosing the same day for both pickers gives 00:00:00
                    ' through 23:59:59 of that day rather than only rows at exactly midnight.
                    prmDateTo.Value = dtp_S_DATE_TO.Value.Date.Add(New TimeSpan(23, 59, 59))
                    ' OleDb binds the ? placeholders by position, so prmDateFrom must be passed
                    ' before prmDateTo whatever their names.
                    cSql.GetItems("select C_NAME as name,sum(SUM_TOTAL) as SUM_TOTAL_SUM,SUM(TAX)AS TAX_SUM,SUM(SUM_TOTAL_TAXIN)AS SUM_TOTAL_TAXIN_SUM from V_SEIKYU_EMP_CUSOMTE WHERE S_DATE BETWEEN ? AND ? GROUP BY C_NAME order by C_NAME", ds_skyu, "skyu", prmDateFrom, prmDateTo)
                Else
                    ' With the filter off, the same totals are taken over every billing row.
                    cSql.GetItems("select C_NAME as name,sum(SUM_TOTAL) as SUM_TOTAL_SUM,SUM(TAX)AS TAX_SUM,SUM(SUM_TOTAL_TAXIN)AS SUM_TOTAL_TAXIN_SUM  from V_SEIKYU_EMP_CUSOMTE GROUP BY C_NAME order by C_NAME", ds_skyu, "skyu")
                End If
            Else
                cGroupName = "担当者別売上一覧"
                groupname = " 担当者"
                If CKB_S_DATE.Checked = True Then
                    Dim prmDateFrom As New OleDbParameter("S_DATE_FROM", OleDbType.Date)
                    prmDateFrom.Value = dtp_S_DATE_FROM.Value.Date
                    Dim prmDateTo As New OleDbParameter("S_DATE_TO", OleDbType.Date)
                    prmDateTo.Value = dtp_S_DATE_TO.Value.Date.Add(New TimeSpan(23, 59, 59))
                    cSql.GetItems("select EMP_NAME as name,sum(SUM_TOTAL) as SUM_TOTAL_SUM,SUM(TAX)AS TAX_SUM,SUM(SUM_TOTAL_TAXIN)AS SUM_TOTAL_TAXIN_SUM  from V_SEIKYU_EMP_CUSOMTE WHERE S_DATE BETWEEN ? AND ? GROUP BY EMP_NAME order by EMP_NAME", ds_skyu, "skyu", prmDateFrom, prmDateTo)
                Else
                    cSql.GetItems("select EMP_NAME as name,sum(SUM_TOTAL) as SUM_TOTAL_SUM,SUM(TAX)AS TAX_SUM,SUM(SUM_TOTAL_TAXIN)AS SUM_TOTAL_TAXIN_SUM  from V_SEIKYU_EMP_CUSOMTE GROUP BY EMP_NAME order by EMP_NAME", ds_skyu, "skyu")
                End If
            End If

            ' Exit Sub here still runs the Finally block, which disposes both cSql and ds_skyu, so
            ' no dispose is needed before leaving.
            If ds_skyu.Tables(0).Rows.Count < 1 Then
                MsgBox("データはありません。", MsgBoxStyle.Information, "各種データ分析")
                Exit Sub
            End If

            Dim rpParameters As New ParameterValues
            Dim rpParameter As New ParameterDiscreteValue

            rpParameter.Value = cGroupName
            rpParameters.Add(rpParameter)
            cReportBasic.DataDefinition.ParameterFields("titel").ApplyCurrentValues(rpParameters)

            rpParameters = New ParameterValues
            rpParameter = New ParameterDiscreteValue

            rpParameter.Value = EMPLOYEE_ing.ProEMP_NAME
            rpParameters.Add(rpParameter)
            cReportBasic.DataDefinition.ParameterFields("employee").ApplyCurrentValues(rpParameters)

            rpParameters = New ParameterValues
            rpParameter = New ParameterDiscreteValue

            rpParameter.Value = groupname
            rpParameters.Add(rpParameter)
            ' CR_SKYU receives the grouping label through its "name" parameter.
            cReportBasic.DataDefinition.ParameterFields("name").ApplyCurrentValues(rpParameters)


            '--データをセット--
            cReportBasic.SetDataSource(ds_skyu)
            ' The dataset is disposed in Finally after being bound here, and setting cReportBasic
            ' to Nothing only drops the local reference; the viewer still holds the report.
            crv_100_2.ReportSource = cReportBasic
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            Me.Cursor = Cursors.Default
            If Not cSql Is Nothing Then
                cSql.Dispose()
            End If
            cSql = Nothing
            If Not ds_skyu Is Nothing Then
                ds_skyu.Dispose()
            End If
            ds_skyu = Nothing
            cReportBasic = Nothing
        End Try
    End Sub

#Region "キーダウン時処理"

    ''' <summary>
    ''' SelectNextControl with forward, tab-stop-only, nested and wrap all True moves focus to the
    ''' next tab stop on Enter and wraps from the last control back to the first; the handlers below
    ''' repeat this for their own controls.
    ''' </summary>
    Private Sub dtp_DATE_FROM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_DATE_FROM.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub dtp_DATE_TO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_DATE_TO.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_y_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_y.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub rb_day_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_day.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub rb_week_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_week.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub rd_month_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rd_month.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub rb_have_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_have.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub rb_no_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_no.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub CKB_S_DATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CKB_S_DATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub dtp_S_DATE_FROM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_S_DATE_FROM.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub rb_customer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_customer.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub rb_employee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_employee.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub dtp_S_DATE_TO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_S_DATE_TO.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' Space opens the customer picker. Enter validates the typed ID and moves focus only when it
    ''' passes.
    ''' </summary>
    Private Sub txt_c_id_skyu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_c_id_skyu.KeyDown
        ''--顧客チェック--
        If e.KeyCode = Keys.Space Then
            Dim cForSelectCustomer As ForSelectCustomer
            Try
                cForSelectCustomer = New ForSelectCustomer
                cForSelectCustomer.ShowDialog()
                ' The text box is filled only when the picker closed with a selection; a cancelled
                ' picker leaves the current text as it was.
                If cForSelectCustomer.FormState = ForSelectCustomer.EnumFormEnd.Selected Then
                    Me.txt_c_id_skyu.Text = cForSelectCustomer.ProGetC_ID.ToString.Trim
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                cForSelectCustomer.Dispose()
            End Try
        End If

        ' Enter on an empty box skips validation and just moves focus at the end. A non-numeric ID
        ' exits at once, so focus stays put.
        If e.KeyCode = Keys.Enter And Me.txt_c_id_skyu.Text.Trim <> "" Then
            If Not IsNumeric(Me.txt_c_id_skyu.Text.Trim) Then
                Exit Sub
            Else
                Dim cSql As SqlBasic
                Try
                    cSql = New SqlBasic
                    ' The ID is bound as a Decimal parameter and is only checked against
                    ' M_CUSTOMER for existence; nothing is read back.
                    Dim prmOleDbParameter As New OleDbParameter("C_ID", OleDbType.Decimal)
                    prmOleDbParameter.Value = Me.txt_c_id_skyu.Text.Trim
                    ' An unknown ID shows a notice, refocuses the box and exits, so the final
                    ' Enter step is skipped. A database error is reported but then falls through,
                    ' and focus still moves.
                    If Not cSql.WetherExist("select C_ID from M_CUSTOMER where C_ID=? ", prmOleDbParameter) Then
                        MsgBox("該当する顧客はありません。正しい顧客IDを入力して下さい。", MsgBoxStyle.Information, "各種データ分析")
                        Me.txt_c_id_skyu.Focus()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not cSql Is Nothing Then
                        cSql.Dispose()
                    End If
                    cSql = Nothing
                End Try
            End If
        End If

        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub


    ''' <summary>
    ''' Space opens the product picker. Enter checks the typed code against M_PRODUCT before focus
    ''' moves.
    ''' </summary>
    Private Sub txt_ITEM_NO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_ITEM_NO.KeyDown
        '--スペースキーで商品選択--
        If e.KeyCode = Keys.Space Then
            Dim cForSelectProduct As ForSelectProduct_2
            Try
                cForSelectProduct = New ForSelectProduct_2
                cForSelectProduct.ShowDialog()

                If cForSelectProduct.FormState = ForSelectProduct_2.EnumFormEnd.Selected Then
                    ' The chosen product's ProITEM_NO replaces the text only when the picker ended
                    ' with Selected.
                    Me.txt_ITEM_NO.Text = cForSelectProduct.ProGetProduct.ProITEM_NO
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                cForSelectProduct.Dispose()
            End Try
        End If

        '--エンターでチェク--
        If e.KeyCode = Keys.Enter And Me.txt_ITEM_NO.Text.Trim <> "" Then
            Dim cSql As SqlProduct
            Try
                cSql = New SqlProduct
                Dim prmOleDbParameter As New OleDbParameter("ITEM_NO", OleDbType.VarChar, 32)
                prmOleDbParameter.Value = Me.txt_ITEM_NO.Text.Trim
                If Not cSql.WetherExist("select ITEM_NO from M_PRODUCT where ITEM_NO=? ", prmOleDbParameter) Then
                    MsgBox("該当する商品はありません。正しい商品コードを入力して下さい。", MsgBoxStyle.Information, "各種データ分析")
                    Me.txt_ITEM_NO.Focus()
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                If Not cSql Is Nothing Then
                    cSql.Dispose()
                End If
                cSql = Nothing
            End Try
        End If

        ' Enter moves on after the product lookup unless the code was not found.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' Only moves focus on Enter; the category combo takes no lookup or validation here.
    ''' </summary>
    Private Sub cmb_ITEM_CATEGORY1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_ITEM_CATEGORY1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

#End Region

End Class
