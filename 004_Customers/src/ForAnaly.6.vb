' Handles keyboard and focus events for the analysis form's input controls, and resets each tab's
' controls when the user switches tabs. Most key handlers only turn Enter into a move to the next
' tab stop. The two customer-ID boxes also open a customer search dialog on Space. On Enter they
' check that a numeric ID exists in M_CUSTOMER before focus may move on. Each GotFocus handler
' calls SetControlBackColor and the matching LostFocus handler calls CleanControlBackColor on the
' same control, so the two must always be added or removed together. Three help icons open the
' same help file from the application directory.
Imports System.Data.OleDb

Partial Public Class ForAnaly
    Inherits System.Windows.Forms.Form

End Class

#Region "キー制御"
Partial Public Class ForAnaly

    '''==================================================================
    ''' <summary>
    ''' 品目分析サブカテゴリー１のキーダウンイベント処理を行う
    ''' </summary>
    Private Sub cmb_ITEM_CATEGORY2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_ITEM_CATEGORY2.KeyDown
        ' Only Enter is acted on. Any other key, including Tab, reaches the combo box with its
        ' normal behaviour because e.Handled is never set.
        If e.KeyCode = Keys.Enter Then
            ' The four True arguments mean: move forward, visit only tab stops, include controls
            ' nested inside containers, and wrap from the last tab stop back to the first. So
            ' Enter behaves like Tab across the whole form, whichever tab page the control sits
            ' on.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 品目分析サブカテゴリー２のキーダウンイベント処理を行う
    ''' </summary>
    Private Sub cmb_ITEM_CATEGORY3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_ITEM_CATEGORY3.KeyDown
        ' Same Enter-to-next-tab-stop rule as the first sub-category box. Keep the two in step if
        ' the navigation order changes.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 請求元＿選択コンボボックスのキーダウンイベント処理を行う
    ''' </summary>
    Private Sub cmb_employee_skyu_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_employee_skyu.KeyDown
        ' Keys other than Enter are left to the combo box, so typing and dropping down the list
        ' still work as usual.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 分析＿条件＿前年を基準にするのキーダウンイベント処理を行う
    ''' </summary>
    Private Sub cb_1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb_1.KeyDown
        ' Enter only moves focus on. It leaves Checked unchanged, so the "previous year as base"
        ' option is never toggled from here.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 分析＿条件＿単品のキーダウンイベント処理を行う
    ''' </summary>
    Private Sub rb_SATES1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_SATES1.KeyDown
        ' Enter moves focus away without changing which of the two radio buttons is checked.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 分析＿条件＿総品のキーダウンイベント処理を行う
    ''' </summary>
    Private Sub rb_SATES2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_SATES2.KeyDown
        ' Same as the single-item button: Enter advances to the next tab stop and the current
        ' selection is kept.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 顧客“行動分析”のキーダウンイベント処理を行う
    ''' </summary>
    Private Sub rb_action_2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_action_2.KeyDown
        ' The action-analysis option follows the same rule: Enter moves on and Checked is not
        ' touched.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 顧客ＩＤのキーダウンイベント処理を行う
    ''' </summary>
    Private Sub txt_c_id_visit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_c_id_visit.KeyDown
        ' frm is only created inside the Space branch. For every other key it stays unassigned and
        ' the Finally that disposes it is never entered.
        Dim frm As ForSelectCustomer
        ' sqlBase is created only for Enter with non-empty numeric text. That is why the later
        ' Finally tests it for Nothing before disposing.
        Dim sqlBase As SqlBasic

        'SPACEキーが押されたとき、検索画面を開く
        If e.KeyCode = Keys.Space Then
            ' The search dialog is modal, so the lines after ShowDialog run only once the user has
            ' closed it.
            Try
                frm = New ForSelectCustomer
                frm.ShowDialog()
                ' The ID is copied only when the dialog ends in the Selected state. Closing it any
                ' other way leaves the box with whatever was typed before.
                If frm.FormState = ForSelectCustomer.EnumFormEnd.Selected Then
                    ' The chosen ID is turned into trimmed text, so the box holds the bare number
                    ' that the Enter check later looks up.
                    txt_c_id_visit.Text = frm.ProGetC_ID.ToString().Trim
                End If
            Catch ex As Exception
                ' A failure while opening or reading the dialog is shown as a message and not
                ' rethrown, so the key event finishes normally.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                ' The dialog is disposed here because a form shown with ShowDialog is only hidden,
                ' not freed, when it closes.
                frm.Dispose()
            End Try
        End If

        'Enterキーが押されたとき、存在チェックを行う
        If e.KeyCode = Keys.Enter And txt_c_id_visit.Text.Trim <> "" Then
            ' Non-numeric text ends the handler before the lookup and before the focus move at the
            ' end, so the cursor stays in this box. For example, "12a" stops here, while " 12 " is
            ' trimmed to "12" and checked.
            If Not IsNumeric(txt_c_id_visit.Text.Trim) Then Exit Sub
            Try
                sqlBase = New SqlBasic
                ' OleDb binds parameters by position to the ? placeholder, so the name C_ID is
                ' only a label. The parameter is typed Decimal while its value is the trimmed
                ' text.
                Dim paramID As New OleDbParameter("C_ID", OleDbType.Decimal)
                paramID.Value = txt_c_id_visit.Text.Trim
                ' A False result from WetherExist means no M_CUSTOMER row has this C_ID.
                If sqlBase.WetherExist("select C_ID from M_CUSTOMER where C_ID=? ", paramID) = False Then
                    MsgBox("該当する顧客はありません。正しい顧客IDを入力して下さい。", MsgBoxStyle.Information, "各種データ分析")
                    ' Focus is put back and Exit Sub skips the final SelectNextControl, so an
                    ' unknown ID keeps the user in this field. The Finally block still runs and
                    ' disposes sqlBase.
                    txt_c_id_visit.Focus()
                    Exit Sub
                End If
            Catch ex As Exception
                ' A database error is shown, and execution then continues past End Try, so Enter
                ' still moves focus to the next control afterwards.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                ' The Nothing test covers the case where the SqlBasic constructor itself threw and
                ' sqlBase was never assigned.
                If Not sqlBase Is Nothing Then
                    sqlBase.Dispose()
                End If
                sqlBase = Nothing
            End Try
        End If

        ' Focus moves on Enter in three cases: after a confirmed ID, after a database error, or
        ' when the box is blank or only whitespace, because the lookup is skipped for those.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 訪問動機のキーダウンイベント処理を行う
    ''' </summary>
    Private Sub cmb_V_MOTIVE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_V_MOTIVE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 訪問先担当者名のキーダウンイベント処理を行う
    ''' </summary>
    Private Sub cmb_employee_visit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_employee_visit.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 顧客ＩＤのキーダウンイベント処理を行う
    ''' </summary>
    Private Sub txt_c_id_call_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_c_id_call.KeyDown
        ' Mirrors the visit-tab customer ID handler but reads and writes txt_c_id_call. A change
        ' to one of the two usually belongs in both.
        Dim frm As ForSelectCustomer
        Dim sqlBase As SqlBasic

        'SPACEキーが押されたとき、検索画面を開く
        If e.KeyCode = Keys.Space Then
            Try
                frm = New ForSelectCustomer
                frm.ShowDialog()
                ' Only a Selected result overwrites txt_c_id_call. Cancelling the dialog keeps the
                ' previous text.
                If frm.FormState = ForSelectCustomer.EnumFormEnd.Selected Then
                    txt_c_id_call.Text = frm.ProGetC_ID.ToString().Trim
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                frm.Dispose()
            End Try
        End If

        'Enterキーが押されたとき、存在チェックを行う
        If e.KeyCode = Keys.Enter And txt_c_id_call.Text.Trim <> "" Then
            ' Same early return as the visit tab: non-numeric text stops here and focus stays in
            ' txt_c_id_call.
            If Not IsNumeric(txt_c_id_call.Text.Trim) Then Exit Sub
            Try
                sqlBase = New SqlBasic
                Dim paramID As New OleDbParameter("C_ID", OleDbType.Decimal)
                paramID.Value = txt_c_id_call.Text.Trim
                ' The call tab checks against the same M_CUSTOMER table and query as the visit
                ' tab.
                If sqlBase.WetherExist("select C_ID from M_CUSTOMER where C_ID=? ", paramID) = False Then
                    MsgBox("該当する顧客はありません。正しい顧客IDを入力して下さい。", MsgBoxStyle.Information, "各種データ分析")
                    ' Focus() on the box that already has focus raises no LostFocus, so its
                    ' highlight from txt_c_id_call_GotFocus stays on while the user corrects the
                    ' ID.
                    txt_c_id_call.Focus()
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                If Not sqlBase Is Nothing Then
                    sqlBase.Dispose()
                End If
                sqlBase = Nothing
            End Try
        End If

        ' Reached after a confirmed ID, a database error, or blank text, the same three cases as
        ' on the visit tab.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 電話結果のキーダウンイベント処理を行う
    ''' </summary>
    Private Sub cmb_CALL_VAL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_CALL_VAL.KeyDown
        ' Enter on the call-result list moves to the next tab stop and keeps the selected item.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 用件“その他”のキーダウンイベント処理を行う
    ''' </summary>
    Private Sub cmb_SOLUTE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_SOLUTE.KeyDown
        ' Same Enter handling for the "other" purpose list.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 架電者名のキーダウンイベント処理を行う
    ''' </summary>
    Private Sub cmb_employee_call_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_employee_call.KeyDown
        ' Enter on the caller-name list moves on to the next tab stop.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 内容分析検索ボタンのキーダウンイベント処理を行う
    ''' </summary>
    Private Sub btn_ok_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_ok.KeyDown
        ' Enter on the search button only moves focus. This handler starts no search itself.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 内容分析保存ボタンのキーダウンイベント処理を行う
    ''' </summary>
    Private Sub btn_save_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_save.KeyDown
        ' Enter on the save button only moves focus; it saves nothing itself.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 内容分析キャンセルボタンのキーダウンイベント処理を行う
    ''' </summary>
    Private Sub btn_cancel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cancel.KeyDown
        ' Enter on the cancel button likewise only moves focus on.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 折れ線グラフのキーダウンイベント処理を行う
    ''' </summary>
    Private Sub rb_line_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_line.KeyDown
        ' Enter leaves the line-chart choice as it is and moves on.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 棒グラフのキーダウンイベント処理を行う
    ''' </summary>
    Private Sub rb_c_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_c.KeyDown
        ' Enter leaves the bar-chart choice as it is and moves on.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub


End Class
#End Region

#Region "フォーカス制御"
Partial Public Class ForAnaly

    '''==================================================================
    ''' <summary>
    ''' 年選択コンボボックスのフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub cmb_y_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_y.GotFocus
        ' cmb_y_LostFocus undoes this call on the same control. A new control needs both handlers
        ' so the change made here does not stay behind after focus leaves.
        Call SetControlBackColor(cmb_y)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 年選択コンボボックスのフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub cmb_y_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_y.LostFocus
        ' Must stay paired with cmb_y_GotFocus. CleanControlBackColor receives the same control
        ' that SetControlBackColor changed.
        Call CleanControlBackColor(cmb_y)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 顧客ＩＤのフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub txt_c_id_call_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_c_id_call.GotFocus
        ' Paired with txt_c_id_call_LostFocus below.
        Call SetControlBackColor(txt_c_id_call)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 顧客ＩＤのフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub txt_c_id_call_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_c_id_call.LostFocus
        ' When the Enter check rejects an ID, the box keeps focus, so this handler does not run
        ' until the user finally leaves the field.
        Call CleanControlBackColor(txt_c_id_call)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 電話結果選択コンボボックスのフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub cmb_CALL_VAL_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_CALL_VAL.GotFocus
        Call SetControlBackColor(cmb_CALL_VAL)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 電話結果選択コンボボックスのフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub cmb_CALL_VAL_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_CALL_VAL.LostFocus
        Call CleanControlBackColor(cmb_CALL_VAL)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' その他選択コンボボックスのフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub cmb_SOLUTE_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_SOLUTE.GotFocus
        Call SetControlBackColor(cmb_SOLUTE)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' その他選択コンボボックスのフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub cmb_SOLUTE_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_SOLUTE.LostFocus
        Call CleanControlBackColor(cmb_SOLUTE)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 架電者名選択コンボボックスのフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub cmb_employee_call_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_employee_call.GotFocus
        Call SetControlBackColor(cmb_employee_call)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 架電者名選択コンボボックスのフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub cmb_employee_call_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_employee_call.LostFocus
        Call CleanControlBackColor(cmb_employee_call)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 請求元＿コードのフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub txt_c_id_skyu_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_c_id_skyu.GotFocus
        ' The billing-source code box uses the same set-and-clear pair as the other inputs.
        Call SetControlBackColor(txt_c_id_skyu)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 請求元＿コードのフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub txt_c_id_skyu_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_c_id_skyu.LostFocus
        Call CleanControlBackColor(txt_c_id_skyu)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 品目分析品目番号のフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub txt_ITEM_NO_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ITEM_NO.GotFocus
        Call SetControlBackColor(txt_ITEM_NO)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 品目分析品目番号のフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub txt_ITEM_NO_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ITEM_NO.LostFocus
        Call CleanControlBackColor(txt_ITEM_NO)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 品目分析大カテゴリーのフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub cmb_ITEM_CATEGORY1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_ITEM_CATEGORY1.GotFocus
        ' Each of the three item category lists has its own GotFocus and LostFocus pair. Adding a
        ' fourth list needs both handlers.
        Call SetControlBackColor(cmb_ITEM_CATEGORY1)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 品目分析大カテゴリーのフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub cmb_ITEM_CATEGORY1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_ITEM_CATEGORY1.LostFocus
        Call CleanControlBackColor(cmb_ITEM_CATEGORY1)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 品目分析サブカテゴリー１のフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub cmb_ITEM_CATEGORY2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_ITEM_CATEGORY2.GotFocus
        Call SetControlBackColor(cmb_ITEM_CATEGORY2)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 品目分析サブカテゴリー１のフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub cmb_ITEM_CATEGORY2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_ITEM_CATEGORY2.LostFocus
        Call CleanControlBackColor(cmb_ITEM_CATEGORY2)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 品目分析サブカテゴリー２のフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub cmb_ITEM_CATEGORY3_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_ITEM_CATEGORY3.GotFocus
        Call SetControlBackColor(cmb_ITEM_CATEGORY3)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 品目分析サブカテゴリー２のフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub cmb_ITEM_CATEGORY3_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_ITEM_CATEGORY3.LostFocus
        Call CleanControlBackColor(cmb_ITEM_CATEGORY3)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 請求元＿選択コンボボックスのフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub cmb_employee_skyu_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_employee_skyu.GotFocus
        Call SetControlBackColor(cmb_employee_skyu)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 請求元＿選択コンボボックスのフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub cmb_employee_skyu_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_employee_skyu.LostFocus
        Call CleanControlBackColor(cmb_employee_skyu)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 顧客ＩＤのフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub txt_c_id_visit_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_c_id_visit.GotFocus
        ' Paired with txt_c_id_visit_LostFocus. The rejected-ID path in txt_c_id_visit_KeyDown
        ' keeps focus here, so the highlight stays until the field is left.
        Call SetControlBackColor(txt_c_id_visit)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 顧客ＩＤのフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub txt_c_id_visit_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_c_id_visit.LostFocus
        Call CleanControlBackColor(txt_c_id_visit)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 訪問動機のフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub cmb_V_MOTIVE_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_V_MOTIVE.GotFocus
        Call SetControlBackColor(cmb_V_MOTIVE)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 訪問動機のフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub cmb_V_MOTIVE_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_V_MOTIVE.LostFocus
        Call CleanControlBackColor(cmb_V_MOTIVE)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 訪問先担当者のフォーカス取得イベント処理を行う
    ''' </summary>
    Private Sub cmb_employee_visit_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_employee_visit.GotFocus
        ' Paired with cmb_employee_visit_LostFocus on the same control.
        Call SetControlBackColor(cmb_employee_visit)
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 訪問先担当者のフォーカス喪失イベント処理を行う
    ''' </summary>
    Private Sub cmb_employee_visit_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_employee_visit.LostFocus
        Call CleanControlBackColor(cmb_employee_visit)
    End Sub

End Class
#End Region

#Region "事件処理"
Partial Public Class ForAnaly


    '''==================================================================
    ''' <summary>
    ''' タブ選択変更処理を行う
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Branches are chosen by the selected TabPage's Name, not its position. Reordering tabs
        ' changes nothing, but a page whose name matches no Case gets no reset.
        Dim tag As String = TabControl1.SelectedTab.Name
        Select Case tag
            Case "tp_1"
                ' ClearControl runs first, and the defaults below are then written over whatever
                ' state it leaves.
                ClearControl()
                ' Both ends of the date range start at the current date and time, so the default
                ' range is a single day.
                dtp_DATE_FROM.Value = Now()
                dtp_DATE_TO.Value = Now()
                rb_day.Checked = True
                rb_no.Checked = True
                ' Index 0 needs cmb_y to hold at least one item at this point. An empty list makes
                ' this assignment throw ArgumentOutOfRangeException.
                cmb_y.SelectedIndex = 0
                rb_line.Checked = True
                ' The image is detached from the PictureBox before it is disposed, so the control
                ' never holds or repaints a disposed image. If there is no image, Dispose is
                ' skipped.
                Dim oldImage As System.Drawing.Image = pb_analy.Image
                pb_analy.Image = Nothing
                If Not oldImage Is Nothing Then oldImage.Dispose()
            Case "tp_2"
                ' Clearing ReportSource blanks the viewer, so a report from an earlier visit to
                ' this tab is not shown again.
                crv_100.ReportSource = Nothing
                rb_action.Checked = True
            Case "tp_3"
                ' CheckedChanged fires only when the value actually changes. So
                ' CKB_S_DATE_CheckedChanged resets and disables the pickers only if the box was
                ' checked. If it was already unchecked, the pickers keep their current values.
                CKB_S_DATE.Checked = False
                crv_100_2.ReportSource = Nothing
                rb_customer.Checked = True
        End Select
    End Sub

    '''==================================================================
    ''' <summary>
    ''' 検査日＿チェックボックスのチェック処理を行う
    ''' </summary>
    Private Sub CKB_S_DATE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CKB_S_DATE.CheckedChanged
        ' Both pickers follow the box: checked enables them, unchecked disables them.
        dtp_S_DATE_FROM.Enabled = CKB_S_DATE.Checked
        ' Every toggle resets both dates to now. Unchecking and checking again therefore discards
        ' a range the user had picked, leaving today to today.
        dtp_S_DATE_FROM.Value = Now()
        dtp_S_DATE_TO.Enabled = CKB_S_DATE.Checked
        dtp_S_DATE_TO.Value = Now()
    End Sub


    ''' <summary>
    ''' The help file is looked for in the application base directory. WinHelp receives the same
    ''' full path, so it opens the file that the check found. CInt narrows the window handle, and
    ''' a value outside the Int32 range throws OverflowException.
    ''' </summary>
    Private Sub pb_help_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb_help_1.Click
        Dim helpfilename As String = AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP"
        ' If the file is absent, the click does nothing and no message is shown.
        If System.IO.File.Exists(helpfilename) Then
            'ヘルプを開く
            Call WinHelp(CInt(Me.Handle.ToInt64), helpfilename, 1, 8)
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as pb_help_1_Click: the file is checked in the base directory, and WinHelp
    ''' gets the full path.
    ''' </summary>
    Private Sub pb_help_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pb_help_2.Click
        ' Each help icon builds the path on its own, so a renamed help file must be changed in all
        ' three handlers.
        Dim helpfilename As String = AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP"
        If System.IO.File.Exists(helpfilename) Then
            'ヘルプを開く
            Call WinHelp(CInt(Me.Handle.ToInt64), helpfilename, 1, 8)
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour as pb_help_1_Click: the file is checked in the base directory, and WinHelp
    ''' gets the full path.
    ''' </summary>
    Private Sub pb_help_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb_help_3.Click
        ' Third copy of the same help logic. It opens the same file as the other two icons.
        Dim helpfilename As String = AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP"
        If System.IO.File.Exists(helpfilename) Then
            'ヘルプを開く
            Call WinHelp(CInt(Me.Handle.ToInt64), helpfilename, 1, 8)
        End If
    End Sub
End Class
#End Region
