' Collects what the user enters on four customer-history tabs (sales-promotion actions, inquiries,
' negotiations and visits) and turns each entry into an info object held in the shared field
' mobject. Each tab follows the same pattern. A Set...Form function fills its combo boxes from
' M_PROPERTY through Set_Comb, using a fresh OleDb connection. A Clear... routine resets the tab's
' controls, and a Check... function reports the first empty required field and focuses it. A
' Set...Item routine copies the control values into a new info instance. The Check functions test
' the same combos that the Item routines read through SelectedValue, so calling Check first means
' those values come from a real list entry. Key handlers move focus on Enter, and focus handlers
' highlight the active field.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports ChangeKana
Imports System.Math
Imports Microsoft.VisualBasic

Partial Public Class ForDmevent
    Inherits System.Windows.Forms.Form

#Region "アクションレコードの獲得"

    'アクション情報をActionInfoインスタンスにセット
    Private Sub SetActionItem()
        ' A new ActionInfo replaces whatever mobject held, so a record built earlier by any other
        ' tab's Set...Item routine is discarded here.
        mobject = New ActionInfo
        With mobject
            ' SelectedValue gives the list item's key and Text gives its visible label, so the
            ' code and its display text are stored side by side, here and in the other Item
            ' routines.
            .ProSALES_ACT = cmb_SALES_ACT.SelectedValue
            .ProSALES_ACT_P_VAL = cmb_SALES_ACT.Text
            .ProACT_DATE = dtp_ACT_DATE.Value
            ' Only rdb_have yields the active condition with the label 有り; rdb_no checked, or
            ' neither button checked, both fall to the disabled condition and 無し.
            If rdb_have.Checked = True Then
                .ProRESPONSE = ECondition.ConditionActive
                .ProRESPONSE_D_VAL = "有り"
            Else
                .ProRESPONSE = ECondition.ConditionDisable
                .ProRESPONSE_D_VAL = "無し"
            End If
            .ProEVNET_ID = cmb_event.SelectedValue
            .ProEVNET_NAME = cmb_event.Text.Trim
            .ProEMPLOYEE = cmb_employee_action.SelectedValue
            .ProEMPLOYEE_NAME = cmb_employee_action.Text.Trim
            .ProMEMO = txt_MEMO_ACTION.Text.Trim
            ' The update stamp is the moment the item is built, not the moment any later save
            ' happens.
            .ProUPDATE = Now
        End With
    End Sub

    'インプット値をチェックする
    Private Function CheckActionValues() As Boolean
        ' The result starts as False so that every Exit Function below reports failure without
        ' setting it again.
        CheckActionValues = False

        ' A SelectedIndex of -1 means no list entry is chosen, even if text was typed into the
        ' combo; the order of these checks decides which field gets focus when several are empty.
        If cmb_SALES_ACT.SelectedIndex = -1 Then
            MsgBox("販売促進活動を正しく入力してください。", MsgBoxStyle.Information, "販売促進履歴")
            cmb_SALES_ACT.Focus()
            Exit Function
        End If

        If cmb_event.SelectedIndex = -1 Then
            MsgBox("案内IDを正しく入力してください。", MsgBoxStyle.Information, "販売促進履歴")
            cmb_event.Focus()
            Exit Function
        End If

        If cmb_employee_action.SelectedIndex = -1 Then
            MsgBox("対応スタッフを正しく入力してください。", MsgBoxStyle.Information, "販売促進履歴")
            cmb_employee_action.Focus()
            Exit Function
        End If

        ' Reached only when all three combos have a selection; the date, the response buttons and
        ' the memo are not checked.
        CheckActionValues = True
    End Function

#End Region

#Region "お問い合わせレコードの獲得"
    ''' <summary>
    ''' Prepares the inquiry tab and returns True only when Init_Comb_Call succeeds and no exception
    ''' is raised.
    ''' </summary>
    Public Function SetCallForm() As Boolean
        SetCallForm = False
        Dim objSql As SqlCall = Nothing
        Dim cnt As System.Data.OleDb.OleDbConnection = Nothing
        Try
            ' The solution-date picker starts disabled; its value is still reset to now two lines
            ' below.
            dtp_SOL_DATE.Enabled = False

            objSql = New SqlCall

            ' The connection is built from SqlBasic.constring and handed to Init_Comb_Call; this
            ' method never opens it itself.
            cnt = New OleDbConnection(SqlBasic.constring)

            dtp_CALL_DATE.Value = Now
            dtp_SOL_DATE.Value = Now

            ' An early exit leaves the result False, and the Finally block still disposes both
            ' objects.
            If Init_Comb_Call(cnt) = False Then Exit Function

            ' Clearing the solution combo after it is filled makes a new inquiry start unresolved,
            ' which SetCallItem records as -1.
            cmb_SOLUTE.SelectedIndex = -1

            SetCallForm = True

        Catch ex As Exception
            ' Any exception is shown to the user and the function returns the False set at the
            ' start.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' The Finally block runs on success, early exit or exception, so objSql and the
            ' connection are disposed on every path.
            If Not objSql Is Nothing Then
                objSql.Dispose()
            End If
            objSql = Nothing

            If Not cnt Is Nothing Then
                cnt.Dispose()
            End If
            cnt = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills the four inquiry combos from M_PROPERTY. The calls differ only in the target combo and
    ''' the category string (8, 10, 9 and 11). Set_Comb's result is not inspected, so this returns
    ''' True unless Set_Comb throws.
    ''' </summary>
    Private Function Init_Comb_Call(ByVal pCnt As OleDbConnection) As Boolean
        '	関数名	:	Init_Comb_Call
        '	機能	:	コンボボックスの中身設定
        '	戻り値	:	True:成功
        Init_Comb_Call = False

        'お問い合わせ区分
        Call Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", _
                      cmb_CALL_KUBUN, pCnt, "8", "", True, -1D)

        'お問い合わせ内容１
        Call Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", _
                      cmb_CALL_VAL, pCnt, "10", "", True, -1D)

        '受付方法
        Call Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", _
                      cmb_RECV, pCnt, "9", "", True, -1D)

        '解決履歴
        Call Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", _
                      cmb_SOLUTE, pCnt, "11", "", True, -1D)

        Init_Comb_Call = True
    End Function

    'コントールをクリア
    Private Sub ClearCallControls()
        ' Resets the inquiry tab for the next entry; the staff combo goes through ClearComb rather
        ' than SelectedIndex.
        cmb_CALL_KUBUN.SelectedIndex = -1
        dtp_CALL_DATE.Value = Now
        cmb_CALL_VAL.SelectedIndex = -1
        cmb_RECV.SelectedIndex = -1
        ClearComb(cmb_employee_call)
        txt_MEMO_CALL.Text = ""
        cmb_SOLUTE.SelectedIndex = -1
        ' Unchecking the solution-date box makes SetCallItem store the fixed 1900 placeholder
        ' instead of the picker value.
        ckb_SOL_DATE.Checked = False
        dtp_SOL_DATE.Value = Now
    End Sub

    'お問い合わせ情報をCallInfoインスタンスにセット
    Private Sub SetCallItem()
        ' A new CallInfo replaces the previous contents of mobject.
        mobject = New CallInfo
        With mobject
            .ProCALL_KUBUN = cmb_CALL_KUBUN.SelectedValue
            .ProCALL_KUBUN_P_VAL = cmb_CALL_KUBUN.Text.Trim
            .ProCALL_DATE = dtp_CALL_DATE.Value
            .ProCALL_VAL = cmb_CALL_VAL.SelectedValue
            .ProCALL_VAL_P_VAL = cmb_CALL_VAL.Text.Trim
            .ProRECV = cmb_RECV.SelectedValue
            .ProRECV_P_VAL = cmb_RECV.Text.Trim
            .ProEMPLOYEE = cmb_employee_call.SelectedValue
            .ProEMPLOYEE_NAME = cmb_employee_call.Text.Trim
            .ProMEMO = txt_MEMO_CALL.Text.Trim
            .ProUPDATE = Now

            ' The solution is optional: with nothing selected, ProSOLUTE becomes -1 and
            ' ProSOLUTE_P_VAL keeps whatever the new CallInfo starts with.
            If Not cmb_SOLUTE.SelectedIndex = -1 Then
                .ProSOLUTE = cmb_SOLUTE.SelectedValue
                .ProSOLUTE_P_VAL = cmb_SOLUTE.Text.Trim
            Else
                .ProSOLUTE = -1
            End If

            If ckb_SOL_DATE.Checked Then
                .ProSOL_DATE = dtp_SOL_DATE.Value
            Else
                ' When the box is unchecked, the string 1900-01-01 12:00:00 is stored as the
                ' no-solution-date marker; how it is converted depends on ProSOL_DATE's declared
                ' type.
                .ProSOL_DATE = "1900-01-01 12:00:00"
            End If
        End With
    End Sub

    'インプット値をチェックする
    Private Function CheckCallValues() As Boolean
        ' Starts as False so each early exit reports failure; the solution combo and the solution
        ' date are not required here.
        CheckCallValues = False

        If cmb_CALL_KUBUN.SelectedIndex = -1 Then
            MsgBox("問い合わせ区分を正しく入力してください。", MsgBoxStyle.Information, "お問合せ履歴")
            cmb_CALL_KUBUN.Focus()
            Exit Function
        End If

        If cmb_CALL_VAL.SelectedIndex = -1 Then
            MsgBox("問い合わせ内容を正しく入力してください。", MsgBoxStyle.Information, "お問合せ履歴")
            cmb_CALL_VAL.Focus()
            Exit Function
        End If

        If cmb_RECV.SelectedIndex = -1 Then
            MsgBox("受付方法を正しく入力してください。", MsgBoxStyle.Information, "お問合せ履歴")
            cmb_RECV.Focus()
            Exit Function
        End If

        ' The staff combo is checked last, so its message appears only after category, content and
        ' reception method are all chosen.
        If cmb_employee_call.SelectedIndex = -1 Then
            MsgBox("対応スタッフを正しく入力してください。", MsgBoxStyle.Information, "お問合せ履歴")
            cmb_employee_call.Focus()
            Exit Function
        End If

        ' True only when category, content, reception method and staff all have a list selection.
        CheckCallValues = True
    End Function

#End Region

#Region "交渉レコードの獲得"
    ''' <summary>
    ''' Prepares the negotiation tab: the date is set to now before the combos are filled, and the
    ''' result is True only when Init_Comb_Business succeeds without an exception.
    ''' </summary>
    Public Function SetBusinessForm() As Boolean
        SetBusinessForm = False
        Dim objSql As SqlBusiness = Nothing
        Dim cnt As System.Data.OleDb.OleDbConnection = Nothing
        Try
            objSql = New SqlBusiness

            dtp_B_DATE.Value = Now

            cnt = New OleDbConnection(SqlBasic.constring)

            If Init_Comb_Business(cnt) = False Then Exit Function

            SetBusinessForm = True

        Catch ex As Exception
            ' Exceptions are reported and the function returns False; the Finally block still
            ' disposes objSql and the connection.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not objSql Is Nothing Then
                objSql.Dispose()
            End If
            objSql = Nothing

            If Not cnt Is Nothing Then
                cnt.Dispose()
            End If
            cnt = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills the status and order-prospect combos from M_PROPERTY with categories 16 and 17; as
    ''' with the inquiry tab, Set_Comb's result is ignored.
    ''' </summary>
    Private Function Init_Comb_Business(ByVal pCnt As OleDbConnection) As Boolean
        '	関数名	:	Init_Comb_Business
        '	機能	:	コンボボックスの中身設定
        '	戻り値	:	True:成功
        Init_Comb_Business = False

        '交渉ステータス
        Call Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", _
                      cmb_B_STATUS, pCnt, "16", "", True, -1D)

        '受注見込み
        Call Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", _
                      cmb_B_JUCHU, pCnt, "17", "", True, -1D)


        Init_Comb_Business = True
    End Function

    'コントールをクリア
    Private Sub ClearBusinessControls()
        ' Resets the negotiation tab; the staff combo goes through ClearComb like the other tabs.
        cmb_B_STATUS.SelectedIndex = -1
        dtp_B_DATE.Value = Now
        txt_B_NAME.Text = ""
        cmb_B_JUCHU.SelectedIndex = -1
        ClearComb(cmb_employee_business)
        txt_MEMO_BUSINESS.Text = ""
    End Sub

    '交渉情報をBusinesslogInfoインスタンスにセット
    Private Sub SetBusinessItem()
        ' A new BusinesslogInfo replaces mobject. Unlike the other labels, the status label is
        ' stored without trimming.
        mobject = New BusinesslogInfo
        With mobject
            .ProB_STATUS = cmb_B_STATUS.SelectedValue
            .ProB_STATUS_P_VAL = cmb_B_STATUS.Text
            .ProB_DATE = dtp_B_DATE.Value
            .ProB_NAME = txt_B_NAME.Text.Trim
            .ProB_JUCHU = cmb_B_JUCHU.SelectedValue
            .ProB_JUCHU_P_VAL = cmb_B_JUCHU.Text.Trim
            .ProEMPLOYEE = cmb_employee_business.SelectedValue
            .ProEMPLOYEE_NAME = cmb_employee_business.Text.Trim
            .ProMEMO = txt_MEMO_BUSINESS.Text.Trim
            .ProUPDATE = Now
        End With
    End Sub

    'インプット値をチェックする
    Private Function CheckBusinessValues() As Boolean
        ' Defaults to failure, so each failed check below only needs to exit.
        CheckBusinessValues = False

        If cmb_B_STATUS.SelectedIndex = -1 Then
            MsgBox("交渉ステータスを正しく入力してください。", MsgBoxStyle.Information, "交渉履歴")
            cmb_B_STATUS.Focus()
            Exit Function
        End If

        ' The name is trimmed before the test, so a name of only spaces is rejected just like an
        ' empty one.
        If txt_B_NAME.Text.Trim = "" Then
            MsgBox("交渉案件名を正しく入力してください。", MsgBoxStyle.Information, "交渉履歴")
            txt_B_NAME.Focus()
            Exit Function
        End If

        If cmb_B_JUCHU.SelectedIndex = -1 Then
            MsgBox("受注見込みを正しく入力してください。", MsgBoxStyle.Information, "交渉履歴")
            cmb_B_JUCHU.Focus()
            Exit Function
        End If

        If cmb_employee_business.SelectedIndex = -1 Then
            MsgBox("担当者IDを正しく入力してください。", MsgBoxStyle.Information, "交渉履歴")
            cmb_employee_business.Focus()
            Exit Function
        End If

        ' True only when status, name, order prospect and staff are all filled; the date and the
        ' memo are not checked.
        CheckBusinessValues = True
    End Function

#End Region

#Region "来訪レコードの獲得"
    ''' <summary>
    ''' Prepares the visit tab; unlike the call and negotiation forms, it does not reset the visit
    ''' date picker.
    ''' </summary>
    Public Function SetVistForm() As Boolean
        SetVistForm = False
        Dim objSql As SqlVisit = Nothing
        Dim cnt As System.Data.OleDb.OleDbConnection = Nothing
        Try
            objSql = New SqlVisit

            cnt = New OleDbConnection(SqlBasic.constring)

            If Init_Comb_Vist(cnt) = False Then Exit Function

            SetVistForm = True

        Catch ex As Exception
            ' Any exception is shown, and the function returns the False set at its start.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not objSql Is Nothing Then
                objSql.Dispose()
            End If
            objSql = Nothing

            If Not cnt Is Nothing Then
                cnt.Dispose()
            End If
            cnt = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills only the visit-motive combo, using category 24, and returns True unless Set_Comb
    ''' throws.
    ''' </summary>
    Private Function Init_Comb_Vist(ByVal pCnt As OleDbConnection) As Boolean
        '	関数名	:	Init_Comb_Vist
        '	機能	:	コンボボックスの中身設定
        '	戻り値	:	True:成功
        Init_Comb_Vist = False


        '来訪動機
        Call Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", _
                      cmb_V_MOTIVE, pCnt, "24", "", True, -1D)

        Init_Comb_Vist = True
    End Function

    'コントールをクリア
    Private Sub ClearVistControls()
        ' Resets the visit tab, including setting the visit date back to now.
        cmb_V_MOTIVE.SelectedIndex = -1
        dtp_vist_DATE.Value = Now
        ClearComb(cmb_employee_vist)
        txt_MEMO_VIST.Text = ""
    End Sub

    '来訪情報をVisitlogInfoインスタンスにセット
    Private Sub SetVistItem()
        ' A new VisitlogInfo replaces mobject; its memo goes to ProV_MEMO rather than ProMEMO.
        mobject = New VisitlogInfo
        With mobject
            .ProV_MOTIVE = cmb_V_MOTIVE.SelectedValue
            .ProV_MOTIVE_P_VAL = cmb_V_MOTIVE.Text.Trim
            .ProV_DATE = dtp_vist_DATE.Value
            .ProEMPLOYEE = cmb_employee_vist.SelectedValue
            .ProEMPLOYEE_NAME = cmb_employee_vist.Text.Trim
            .ProV_MEMO = txt_MEMO_VIST.Text.Trim
            .ProUPDATE = Now
        End With
    End Sub

    'インプット値をチェックする
    Private Function CheckVistValues() As Boolean
        ' Defaults to False; only the motive and the staff are required for a visit.
        CheckVistValues = False

        If cmb_V_MOTIVE.SelectedIndex = -1 Then
            MsgBox("来訪動機を正しく入力してください。", MsgBoxStyle.Information, "来訪履歴")
            cmb_V_MOTIVE.Focus()
            Exit Function
        End If

        If cmb_employee_vist.SelectedIndex = -1 Then
            MsgBox("担当者IDを正しく入力してください。", MsgBoxStyle.Information, "来訪履歴")
            cmb_employee_vist.Focus()
            Exit Function
        End If

        ' Reached only when both the motive and the staff combos have a selection.
        CheckVistValues = True
    End Function

#End Region

    'アクションタブ
    Private Sub cmb_SALES_ACT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_SALES_ACT.KeyDown
        ' Enter advances focus forward in tab order, counting only tab stops, looking into nested
        ' containers and wrapping past the last control; the other KeyDown handlers repeat this
        ' pattern.
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub dtp_ACT_DATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_ACT_DATE.KeyDown

        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If

    End Sub
    Private Sub rdb_have_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rdb_have.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub rdb_no_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rdb_no.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub cmb_event_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_event.KeyDown


        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If

    End Sub
    ''' <summary>
    ''' This handler has no body, so Enter in the action memo does not move focus.
    ''' </summary>
    Private Sub txt_MEMO_ACTION_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_MEMO_ACTION.KeyDown

    End Sub
    Private Sub cmb_employee_action_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_employee_action.KeyDown

        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Each GotFocus and LostFocus pair highlights the focused field with SetControlBackColor and
    ''' restores it with CleanControlBackColor.
    ''' </summary>
    Private Sub cmb_SALES_ACT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_SALES_ACT.GotFocus
        SetControlBackColor(cmb_SALES_ACT)
    End Sub
    Private Sub cmb_SALES_ACT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_SALES_ACT.LostFocus
        CleanControlBackColor(cmb_SALES_ACT)
    End Sub
    Private Sub dtp_ACT_DATE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_ACT_DATE.GotFocus
        SetControlBackColor(dtp_ACT_DATE)
    End Sub
    Private Sub dtp_ACT_DATE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_ACT_DATE.LostFocus
        CleanControlBackColor(dtp_ACT_DATE)
    End Sub
    Private Sub cmb_event_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_event.GotFocus
        SetControlBackColor(cmb_event)
    End Sub
    Private Sub cmb_event_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_event.LostFocus
        CleanControlBackColor(cmb_event)
    End Sub
    Private Sub cmb_employee_action_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_employee_action.GotFocus
        SetControlBackColor(cmb_employee_action)
    End Sub
    Private Sub cmb_employee_action_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_employee_action.LostFocus
        CleanControlBackColor(cmb_employee_action)
    End Sub
    Private Sub txt_MEMO_ACTION_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_MEMO_ACTION.GotFocus
        SetControlBackColor(txt_MEMO_ACTION)
    End Sub

    Private Sub txt_MEMO_ACTION_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_MEMO_ACTION.LostFocus
        CleanControlBackColor(txt_MEMO_ACTION)
    End Sub

    '交渉履歴

    Private Sub cmb_B_STATUS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_B_STATUS.KeyDown

        ' Same Enter-to-next-field behaviour as the action tab, applied to the negotiation
        ' controls.
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If

    End Sub
    Private Sub dtp_B_DATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_B_DATE.KeyDown

        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If

    End Sub
    Private Sub txt_B_NAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_B_NAME.KeyDown

        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If

    End Sub
    Private Sub cmb_B_JUCHU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_B_JUCHU.KeyDown

        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If

    End Sub
    Private Sub cmb_employee_business_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_employee_business.KeyDown

        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If

    End Sub
    ''' <summary>
    ''' This handler is empty, so Enter in the negotiation memo does not move focus.
    ''' </summary>
    Private Sub txt_MEMO_BUSINESS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_MEMO_BUSINESS.KeyDown

    End Sub
    ''' <summary>
    ''' On the negotiation tab, only the status combo and the date picker have highlight handlers
    ''' here.
    ''' </summary>
    Private Sub cmb_B_STATUS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_B_STATUS.GotFocus
        SetControlBackColor(cmb_B_STATUS)
    End Sub
    Private Sub cmb_B_STATUS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_B_STATUS.LostFocus
        CleanControlBackColor(cmb_B_STATUS)
    End Sub
    Private Sub dtp_B_DATE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_B_DATE.GotFocus
        SetControlBackColor(dtp_B_DATE)
    End Sub
    Private Sub dtp_B_DATE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_B_DATE.LostFocus
        CleanControlBackColor(dtp_B_DATE)
    End Sub


End Class
