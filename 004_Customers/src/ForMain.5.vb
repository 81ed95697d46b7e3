' Handles the main form's edit actions for the selected customer: changing, hiding or deleting the
' customer, and adding, editing or deleting its promotion, inquiry, visit and negotiation history
' records. Each action reads the customer id from lab_C_ID, opens the matching edit dialog modally
' in insert or update mode, and branches on the dialog's FormState after it closes. Database work
' goes through a new Sql* accessor created after the dialog, and on success the matching
' FreashDg_* helper reloads that grid through the same accessor. The refresh helpers dispose the
' accessor they receive, and the caller's Finally calls Dispose on it again. Double-clicking a
' history grid runs that grid's edit routine.
Option Explicit On

Imports System.Data.OleDb
Imports Model.ModelObject

Partial Public Class ForMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region



    ''' <summary>
    ''' 顧客の変更（基本情報）
    ''' </summary>
    Private Sub EditCustmoer()
        ' Opens the customer dialog for the id in lab_C_ID and applies the outcome the user chose:
        ' Register saves the edits, v_false marks the customer hidden, and Delete removes it,
        ' while Cancel does nothing. The customer list's bound DataTable is changed in place
        ' rather than queried again, so the list follows the database without a reload.
        Dim sql As SqlCustomer
        Dim Ar_col() As DataColumn
        Dim Ar_Val() As Object

        Dim dt As DataTable
        Dim dr As DataRow

        ' An empty id label means no customer is shown, so no dialog is opened.
        If lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        Dim forEditCustomer As New ForEditCustomer
        With forEditCustomer
            .FormMode = ForEditCustomer.EnumFormMode.Update
            .SetC_Id = CDec(lab_C_ID.Text.Trim)
            ' SetForm loads the dialog for the given id. When it returns False, the dialog is
            ' disposed and never shown.
            If Not .SetForm() Then
                forEditCustomer.Dispose()
                Exit Sub
            End If
            .ShowDialog()
            ' Each outcome is handled by its own If block below. The accessor is only created when
            ' the user did not cancel.
            If .FormState <> ForEditCustomer.EnumFormEnd.Cancel Then
                Try
                    sql = New SqlCustomer
                    If .FormState = ForEditCustomer.EnumFormEnd.Register Then
                        If sql.UpdateItem(.ProMcustomer) = True Then
                            MsgBox("顧客を修正しました。", MsgBoxStyle.Information, "基本情報")
                            ' The list row is only touched when the shown name differs from the
                            ' saved name after code2jp, and only its C_NAME column is patched.
                            If lab_name.Text.Trim <> code2jp(.ProMcustomer.ProC_NAME) Then
                                'データテーブル上での修正
                                dt = CType(lb_customers.DataSource, DataTable)
                                'プライマリーキーの設定
                                Ar_col = New DataColumn(0) {}
                                ' Rows.Find needs a primary key, so the key is set to the single
                                ' C_ID column each time. This lets the lookup work even if the
                                ' table was bound without a key.
                                Ar_col(0) = dt.Columns("C_ID")
                                dt.PrimaryKey = Ar_col
                                'id値の検索
                                Ar_Val = New Object(0) {}
                                Ar_Val(0) = .ProMcustomer.ProC_ID
                                ' Find takes one value per key column, so the one-element array
                                ' holds the customer id. A missing row returns Nothing, and the
                                ' list is left unchanged.
                                dr = dt.Rows.Find(Ar_Val)
                                If Not dr Is Nothing Then
                                    dr.Item("C_NAME") = code2jp(.ProMcustomer.ProC_NAME)
                                End If
                            End If
                            ' Reloads the detail controls from the saved object so the screen
                            ' shows what was written.
                            SetCustomerControls(.ProMcustomer)
                        End If
                    End If
                    ' Hiding keeps the row in the database. The delete flag is set to 1 and the
                    ' deletion time is stamped with Now, and both go through the same UpdateItem
                    ' call used for edits.
                    If .FormState = ForEditCustomer.EnumFormEnd.v_false Then
                        .ProMcustomer.ProC_DELETE = 1
                        .ProMcustomer.ProC_DELDATE = Now
                        If sql.UpdateItem(.ProMcustomer) = True Then
                            MsgBox("顧客を非表示設定にしました。", MsgBoxStyle.Information, "基本情報")
                            SetCustomerControls(.ProMcustomer)
                        End If
                    End If
                    If .FormState = ForEditCustomer.EnumFormEnd.Delete Then
                        ' The delete uses the id from the label, which is the same id passed to
                        ' the dialog through SetC_Id.
                        If sql.DelCustomerItem(CDec(lab_C_ID.Text.Trim)) = True Then
                            MsgBox("顧客を削除しました。", MsgBoxStyle.Information, "基本情報")

                            'データテーブル上からの削除
                            dt = CType(lb_customers.DataSource, DataTable)
                            'プライマリーキーの設定
                            Ar_col = New DataColumn(0) {}
                            ' Uses the same key setup as the rename path, here to find the deleted
                            ' customer's row and remove it from the list's table.
                            Ar_col(0) = dt.Columns("C_ID")
                            dt.PrimaryKey = Ar_col
                            '検索
                            Ar_Val = New Object(0) {}
                            Ar_Val(0) = .ProMcustomer.ProC_ID
                            dr = dt.Rows.Find(Ar_Val)
                            If Not dr Is Nothing Then
                                dt.Rows.Remove(dr)
                            End If
                            ' After the row is removed, the list may have moved its selection to
                            ' another customer. If so, that customer's details are loaded;
                            ' otherwise the controls stay cleared.
                            ClearControls()
                            If (Me.lb_customers.SelectedIndex <> -1) Then
                                SetCustomerControls(GetCustomerInfo(CDec(lb_customers.SelectedValue)))
                            End If

                            ' SetDataGrids runs even when nothing is selected. In that case
                            ' SelectedValue is Nothing and CDec turns it into 0, so the grids are
                            ' loaded for id 0.
                            SetDataGrids(CDec(lb_customers.SelectedValue))
                        End If
                    End If
                Catch ex As Exception
                    ' Any exception from the database calls or the list patching is shown as a
                    ' message. Execution then continues to the dialog disposal after the Try
                    ' block.
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    ' The Finally runs on every path out of the Try, so the accessor is released
                    ' whether the call succeeded, returned False or threw.
                    If Not sql Is Nothing Then sql.Dispose()
                    sql = Nothing
                End Try
            End If
        End With
        forEditCustomer.Dispose()
        forEditCustomer = Nothing

    End Sub

    Private Sub btn_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_edit.Click
        EditCustmoer()
    End Sub

    ''' <summary>
    ''' 履歴追加
    ''' </summary>
    Private Sub AddAction()
        ' Adds a sales promotion record for the shown customer. With no customer id there is
        ' nothing to attach the record to.
        If lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        Dim da_action As SqlAction
        ' The dialog builds the new record in ProMaction. The insert happens here only after the
        ' dialog closes with Register.
        Dim forEditAction As New ForEditAction
        With forEditAction
            .FormMode = ForEditAction.EnumFormMode.Insert
            .SetC_Id = CDec(lab_C_ID.Text.Trim)
            If Not .SetForm() Then
                forEditAction.Dispose()
                Exit Sub
            End If
            .ShowDialog()
            If .FormState = ForEditAction.EnumFormEnd.Register Then
                Try
                    da_action = New SqlAction

                    ' The limit check runs only after the user registers in the dialog, so a
                    ' refused add drops what was entered. When WetherCanAdd returns False, the
                    ' message states the maximum of 5 records and the method leaves. The Finally
                    ' still disposes the accessor.
                    If WetherCanAdd("T_ACTION", 5, da_action, 0) = False Then
                        MsgBox("顧客の各履歴情報登録可能数は最大" & 5 & "件までです。", MsgBoxStyle.Information, "試用制限")
                        Exit Sub
                    End If
                    If da_action.InsertItem(.ProMaction) = True Then
                        MsgBox("販売促進を追加しました。", MsgBoxStyle.Information, "販売促進履歴")
                        ' FreashDg_Action disposes the accessor it is passed, so da_action must
                        ' not be used after this call. The Finally below then calls Dispose on it
                        ' a second time.
                        FreashDg_Action(CDec(lab_C_ID.Text.Trim), da_action)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not da_action Is Nothing Then da_action.Dispose()
                    da_action = Nothing
                End Try
            End If
        End With
        forEditAction.Dispose()
        forEditAction = Nothing
    End Sub


    '編集
    ''' <summary>
    ''' 履歴編集
    ''' </summary>
    Private Sub EditAction()
        ' Editing needs both a shown customer and a current row in the promotion grid.
        If lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        ' CurrentRowIndex is -1 when the grid has no current row, so there is no record to open.
        If dg_action.CurrentRowIndex = -1 Then
            Exit Sub
        End If
        Dim da_action As SqlAction
        Dim forEditAction As New ForEditAction

        '起動時処理
        With forEditAction
            .FormMode = ForEditAction.EnumFormMode.Update
            .SetC_Id = CDec(lab_C_ID.Text.Trim)
            ' Column 0 of the current row is read as the log id. FreashDg_Action selects LOG_ID as
            ' its first column.
            .SetLog_Id = CDec(dg_action.Item(dg_action.CurrentRowIndex, 0))

            If Not .SetForm() Then
                forEditAction.Dispose()
                Exit Sub
            End If

            '編集画面表示
            .ShowDialog()

            ' Any outcome other than Cancel creates the accessor. Register then updates the record
            ' and Delete removes it, and either success reloads the grid.
            If .FormState <> ForEditAction.EnumFormEnd.Cancel Then
                Try

                    'インスタンス生成
                    da_action = New SqlAction

                    If .FormState = ForEditAction.EnumFormEnd.Register Then
                        '編集
                        If da_action.UpdateItem(.ProMaction) = True Then
                            MsgBox("販売促進を修正しました。", MsgBoxStyle.Information, "販売促進履歴")
                            FreashDg_Action(CDec(lab_C_ID.Text.Trim), da_action)
                        End If
                    End If
                    If .FormState = ForEditAction.EnumFormEnd.Delete Then
                        '削除
                        If da_action.DelActionitem(CDec(dg_action.Item(dg_action.CurrentRowIndex, 0))) = True Then
                            MsgBox("販売促進を削除しました。", MsgBoxStyle.Information, "販売促進履歴")
                            FreashDg_Action(CDec(lab_C_ID.Text.Trim), da_action)
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not da_action Is Nothing Then da_action.Dispose()
                    da_action = Nothing
                End Try
            End If

        End With

        forEditAction.Dispose()
        forEditAction = Nothing
    End Sub


    ''' <summary>
    ''' 販売促進グリッドを更新する
    ''' </summary>
    Private Function FreashDg_Action(ByVal cid As Decimal, ByVal da_action As SqlBasic)

        'データセットを生成
        Dim dt As New DataSet
        ' Reloads the promotion grid for customer cid. GetItems fills a new DataSet under the
        ' table name T_ACTION from V_ACTION3, and Dg_Action_Fresh receives the whole set. The
        ' function has no return type and no Return, so it yields Nothing, and callers ignore the
        ' result.
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The id is placed into the SQL text through Decimal.ToString. In the ORDER BY, desc
            ' applies only to EMPLOYEE; the other keys sort ascending.
            da_action.GetItems( _
                  "select LOG_ID,P_VAL,EVENT_NAME,EMP_NAME,ACT_DATE as ACT_DATE_YMD" _
                  & " from V_ACTION3" _
                  & " where C_ID=" & cid.ToString _
                  & " order by SALES_ACT,EVENT_NAME,ACT_DATE,EMPLOYEE desc", _
                                dt, "T_ACTION")

            'そっちに移管
            Dg_Action_Fresh(dt)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' The Finally restores the cursor even when the query throws, and it disposes the
            ' caller's accessor. Setting the parameter to Nothing clears only this ByVal copy, not
            ' the caller's variable.
            Me.Cursor = Cursors.Default
            If Not da_action Is Nothing Then da_action.Dispose()
            da_action = Nothing
        End Try

    End Function

    Private Sub dg_action_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_action.DoubleClick
        EditAction()
    End Sub

    ''' <summary>
    ''' お問合せ追加
    ''' </summary>
    Private Sub AddCall()
        ' Adds an inquiry record for the shown customer. It follows the same dialog, limit check,
        ' insert and grid refresh steps as AddAction.
        If lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        Dim sql_call As SqlCall
        Dim forEditCall As New ForEditCall
        With forEditCall
            .FormMode = ForEditCall.EnumFormMode.Insert
            .SetC_Id = CDec(lab_C_ID.Text.Trim)
            If Not .SetForm() Then
                forEditCall.Dispose()
                Exit Sub
            End If
            .ShowDialog()
            If .FormState = ForEditCall.EnumFormEnd.Register Then
                Try
                    sql_call = New SqlCall
                    ' Applies the same 5-record limit check, here against T_CALL. Exiting here
                    ' skips the insert, but the Finally still disposes sql_call.
                    If WetherCanAdd("T_CALL", 5, sql_call, 0) = False Then
                        MsgBox("顧客の各履歴情報登録可能数は最大" & 5 & "件までです。", MsgBoxStyle.Information, "試用制限")
                        Exit Sub
                    End If
                    If sql_call.InsertItem(.ProMcall) = True Then
                        MsgBox("お問合せを追加しました。", MsgBoxStyle.Information, "お問合せ履歴")
                        ' FreashDg_Call disposes sql_call, which must not be used after this call.
                        FreashDg_Call(CDec(lab_C_ID.Text.Trim), sql_call)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not sql_call Is Nothing Then sql_call.Dispose()
                    sql_call = Nothing
                End Try
            End If
        End With
        forEditCall.Dispose()
        forEditCall = Nothing
    End Sub
    '編集
    ''' <summary>
    ''' お問合せ変更
    ''' </summary>
    Private Sub EditCall()
        If lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        ' There is no inquiry to edit when the grid has no current row.
        If dg_call.CurrentRowIndex = -1 Then
            Exit Sub
        End If
        Dim sql_call As SqlCall
        Dim forEditCall As New ForEditCall
        With forEditCall
            .FormMode = ForEditCall.EnumFormMode.Update
            .SetC_Id = CDec(lab_C_ID.Text.Trim)
            ' Column 0 is read as the log id, matching LOG_ID as the first column selected by
            ' FreashDg_Call.
            .SetLog_Id = CDec(dg_call.Item(dg_call.CurrentRowIndex, 0))
            If Not .SetForm() Then
                forEditCall.Dispose()
                Exit Sub
            End If
            .ShowDialog()
            ' Register updates the inquiry and Delete removes it by the same log id. Either
            ' success reloads the inquiry grid.
            If .FormState <> ForEditCall.EnumFormEnd.Cancel Then
                Try
                    sql_call = New SqlCall

                    If .FormState = ForEditCall.EnumFormEnd.Register Then
                        '編集
                        If sql_call.UpdateItem(.ProMcall) = True Then
                            MsgBox("お問合せを修正しました。", MsgBoxStyle.Information, "お問合せ履歴")
                            FreashDg_Call(CDec(lab_C_ID.Text.Trim), sql_call)
                        End If
                    End If
                    If .FormState = ForEditCall.EnumFormEnd.Delete Then
                        If sql_call.DelCallitem(CDec(dg_call.Item(dg_call.CurrentRowIndex, 0))) = True Then
                            MsgBox("お問合せを削除しました。", MsgBoxStyle.Information, "お問合せ履歴")
                            FreashDg_Call(CDec(lab_C_ID.Text.Trim), sql_call)
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not sql_call Is Nothing Then sql_call.Dispose()
                    sql_call = Nothing
                End Try
            End If
        End With
        forEditCall.Dispose()
        forEditCall = Nothing
    End Sub
    ''' <summary>
    ''' お問合せ連絡先グリッドを更新する
    ''' </summary>
    Private Function FreashDg_Call(ByVal cid As Decimal, ByVal da_call As SqlBasic)

        'データセットを生成
        Dim dt As New DataSet
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Loads inquiries for cid from V_CALL4 into the T_CALL table. Only EMPLOYEE sorts
            ' descending; the earlier keys sort ascending.
            da_call.GetItems( _
              "select LOG_ID,KUBUN_NAME,CALL_VAL_NAME,RECV_NAME,EMP_NAME,CALL_DATE as CALL_DATE_YMD" & _
              " from V_CALL4" & _
              " where C_ID=" & cid.ToString & _
              " order by CALL_KUBUN,CALL_VAL,CALL_DATE,RECV,EMPLOYEE desc", _
                   dt, "T_CALL")

            'そっちに移管
            Dg_Call_Fresh(dt)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' Restores the cursor and disposes the passed accessor on every path out of the Try.
            Me.Cursor = Cursors.Default
            If Not da_call Is Nothing Then da_call.Dispose()
            da_call = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Double-click opens the current inquiry row for editing.
    ''' </summary>
    Private Sub dg_call_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_call.DoubleClick
        EditCall()
    End Sub

    ''' <summary>
    ''' 来訪追加
    ''' </summary>
    Private Sub Addvist()
        ' Adds a visit record. It returns at once when no customer id is shown.
        If lab_C_ID.Text.Trim = "" Then Exit Sub
        Dim da_vist As SqlVisit
        Dim forEditVisit As New ForEditVisit
        With forEditVisit
            .FormMode = ForEditVisit.EnumFormMode.Insert
            .SetC_Id = CDec(lab_C_ID.Text.Trim)
            If Not .SetForm() Then
                forEditVisit.Dispose()
                Exit Sub
            End If
            .ShowDialog()
            If .FormState = ForEditVisit.EnumFormEnd.Register Then
                Try
                    da_vist = New SqlVisit
                    ' Applies the same 5-record limit check against T_VISITLOG, with the message
                    ' and early exit used by the other add routines.
                    If WetherCanAdd("T_VISITLOG", 5, da_vist, 0) = False Then
                        MsgBox("顧客の各履歴情報登録可能数は最大" & 5 & "件までです。", MsgBoxStyle.Information, "試用制限")
                        Exit Sub
                    End If
                    If da_vist.InsertItem(.ProMvist) = True Then
                        MsgBox("来訪を追加しました。", MsgBoxStyle.Information, "来訪履歴")
                        ' The refresh disposes da_vist, and the Finally then disposes it again.
                        FreashDg_Vist(CDec(lab_C_ID.Text.Trim), da_vist)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not da_vist Is Nothing Then da_vist.Dispose()
                    da_vist = Nothing
                End Try
            End If
        End With
        forEditVisit.Dispose()
        forEditVisit = Nothing
    End Sub

    ''' <summary>
    ''' 来訪変更
    ''' </summary>
    Private Sub EditVisit()
        If lab_C_ID.Text.Trim = "" Then Exit Sub
        ' There is no visit to edit without a current grid row.
        If dg_visit.CurrentRowIndex = -1 Then Exit Sub
        Dim da_vist As SqlVisit
        Dim forEditVisit As New ForEditVisit
        With forEditVisit
            .FormMode = ForEditVisit.EnumFormMode.Update
            .SetC_Id = CDec(lab_C_ID.Text.Trim)
            ' Column 0 holds LOG_ID, the first column selected by FreashDg_Vist.
            .SetLog_Id = CDec(dg_visit.Item(dg_visit.CurrentRowIndex, 0))
            If Not .SetForm() Then
                forEditVisit.Dispose()
                Exit Sub
            End If
            .ShowDialog()
            If .FormState <> ForEditVisit.EnumFormEnd.Cancel Then
                Try
                    da_vist = New SqlVisit
                    If .FormState = ForEditVisit.EnumFormEnd.Register Then
                        If da_vist.UpdateItem(.ProMvist) = True Then
                            MsgBox("来訪を修正しました。", MsgBoxStyle.Information, "来訪履歴")
                            FreashDg_Vist(CDec(lab_C_ID.Text.Trim), da_vist)
                        End If
                    End If
                    If .FormState = ForEditVisit.EnumFormEnd.Delete Then
                        ' The delete uses the same grid cell that supplied SetLog_Id.
                        If da_vist.DelVistitem(CDec(dg_visit.Item(dg_visit.CurrentRowIndex, 0))) = True Then
                            MsgBox("来訪を削除しました。", MsgBoxStyle.Information, "来訪履歴")
                            FreashDg_Vist(CDec(lab_C_ID.Text.Trim), da_vist)
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not da_vist Is Nothing Then da_vist.Dispose()
                    da_vist = Nothing
                End Try
            End If
        End With
        forEditVisit.Dispose()
        forEditVisit = Nothing
    End Sub

    ''' <summary>
    ''' 来訪グリッドを更新する
    ''' </summary>
    Private Function FreashDg_Vist(ByVal cid As Decimal, ByVal da_vist As SqlBasic)
        ' Reloads the visit grid from V_VISITLOG2 into the table named T_VISITLOG, newest log id
        ' first.
        Dim dt As New DataSet
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The filter takes the id from lab_C_ID, not from the cid parameter. Each caller here
            ' passes that same label value, so the rows match either way.
            da_vist.GetItems( _
             "select LOG_ID,MOTIVE_NAME,V_MEMO,EMP_NAME,V_DATE AS V_DATE_YMD" _
              & " from V_VISITLOG2" _
              & " where C_ID=" & CDec(lab_C_ID.Text.Trim) _
              & " order by LOG_ID desc", dt, "T_VISITLOG")

            'そっちに移管
            Dg_Vist_Fresh(dt)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' Restores the cursor and disposes the accessor even when GetItems throws.
            Me.Cursor = Cursors.Default
            If Not da_vist Is Nothing Then da_vist.Dispose()
            da_vist = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Double-click opens the current visit row for editing.
    ''' </summary>
    Private Sub dg_visit_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_visit.DoubleClick
        EditVisit()
    End Sub

    ''' <summary>
    ''' 交渉追加
    ''' </summary>
    Private Sub Addbusiness()

        ' Adds a negotiation memo for the shown customer, using the same flow as the other add
        ' routines.
        If lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        Dim sql_bus As SqlBusiness
        Dim forEditBusiness As New ForEditBusiness
        With forEditBusiness
            .FormMode = ForEditBusiness.EnumFormMode.Insert
            .SetC_Id = CDec(lab_C_ID.Text.Trim)
            If Not .SetForm() Then
                forEditBusiness.Dispose()
                Exit Sub
            End If
            .ShowDialog()
            If .FormState = ForEditBusiness.EnumFormEnd.Register Then
                Try
                    sql_bus = New SqlBusiness
                    ' Applies the same 5-record limit check against T_BUSINESSLOG. A False result
                    ' shows the limit message and ends the method, and the Finally still runs.
                    If WetherCanAdd("T_BUSINESSLOG", 5, sql_bus, 0) = False Then
                        MsgBox("顧客の各履歴情報登録可能数は最大" & 5 & "件までです。", MsgBoxStyle.Information, "試用制限")
                        Exit Sub
                    End If
                    If sql_bus.InsertItem(.ProMbusiness) = True Then
                        MsgBox("交渉メモを追加しました。", MsgBoxStyle.Information, "交渉履歴")
                        ' FreashDg_Business disposes sql_bus, which must not be used after this
                        ' call.
                        FreashDg_Business(CDec(lab_C_ID.Text.Trim), sql_bus)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not sql_bus Is Nothing Then sql_bus.Dispose()
                    sql_bus = Nothing
                End Try

            End If
        End With
        forEditBusiness.Dispose()
        forEditBusiness = Nothing
    End Sub
    '編集
    ''' <summary>
    ''' 交渉メモ変更
    ''' </summary>
    Private Sub EditBusiness()
        If lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        ' Editing a memo needs a current row in the negotiation grid.
        If dg_business.CurrentRowIndex = -1 Then
            Exit Sub
        End If
        Dim sql_bus As SqlBusiness
        Dim forEditBusiness As New ForEditBusiness
        With forEditBusiness
            .FormMode = ForEditBusiness.EnumFormMode.Update
            .SetC_Id = CDec(lab_C_ID.Text.Trim)
            ' Column 0 is read as the log id. FreashDg_Business selects LOG_ID first.
            .SetLog_Id = CDec(dg_business.Item(dg_business.CurrentRowIndex, 0))
            If Not .SetForm() Then
                forEditBusiness.Dispose()
                Exit Sub
            End If
            .ShowDialog()
            ' Register updates the memo and Delete removes it by the grid's log id. Each success
            ' reloads the grid.
            If .FormState <> ForEditBusiness.EnumFormEnd.Cancel Then
                Try
                    sql_bus = New SqlBusiness
                    If .FormState = ForEditBusiness.EnumFormEnd.Register Then
                        If sql_bus.UpdateItem(.ProMbusiness) = True Then
                            MsgBox("交渉メモを修正しました。", MsgBoxStyle.Information, "交渉履歴")
                            FreashDg_Business(CDec(lab_C_ID.Text.Trim), sql_bus)
                        End If
                    End If
                    If .FormState = ForEditBusiness.EnumFormEnd.Delete Then
                        If sql_bus.DelBusinessitem(CDec(dg_business.Item(dg_business.CurrentRowIndex, 0))) = True Then
                            MsgBox("交渉メモを削除しました。", MsgBoxStyle.Information, "交渉履歴")
                            FreashDg_Business(CDec(lab_C_ID.Text.Trim), sql_bus)
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not sql_bus Is Nothing Then sql_bus.Dispose()
                    sql_bus = Nothing
                End Try
            End If
        End With
        forEditBusiness.Dispose()
        forEditBusiness = Nothing
    End Sub


    ''' <summary>
    ''' 交渉メモグリッドを更新する
    ''' </summary>
    Private Function FreashDg_Business(ByVal cid As Decimal, ByVal da_business As SqlBasic)
        ' Reloads the negotiation grid from V_BUSINESSLOG2 into the table named T_BUSINESSLOG,
        ' newest log id first.
        Dim dt As New DataSet
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Like FreashDg_Vist, this filters on the id in lab_C_ID rather than on cid. Callers
            ' pass the same value, so the result is the same.
            da_business.GetItems( _
               "select LOG_ID,STATUS_NAME,B_NAME,JUCHU_NAME,EMP_NAME,B_DATE AS B_DATE_YMD" _
                & " from V_BUSINESSLOG2" _
                & " where C_ID=" & CDec(lab_C_ID.Text.Trim) _
                & " order by LOG_ID desc", dt, "T_BUSINESSLOG")

            'そっちに移管
            Dg_Business_Fresh(dt)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' The cursor is reset and the passed accessor disposed on every path.
            Me.Cursor = Cursors.Default
            If Not da_business Is Nothing Then da_business.Dispose()
            da_business = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Double-click opens the current negotiation row for editing.
    ''' </summary>
    Private Sub dg_business_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_business.DoubleClick
        EditBusiness()
    End Sub

End Class
