' Runs the confirm and save steps of a form that adds one history record to the data in mdst;
' cmb_select picks the kind: sales promotion, visit, inquiry or negotiation. The step 3 handler
' checks the employee's authority flag for that kind and validates the inputs through a Check
' method. It then calls a Set method and shows a summary read from mobject. The step 4 handler
' passes mobject to the matching Sql class for insertion, then clears mobject, so step 3 must run
' again before another save. SetActionForm prepares the sales-promotion inputs by filling their
' combo box over an OleDb connection.
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class ForDmevent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the confirmation text for the chosen history kind and shows the step 3 panel; nothing
    ''' happens while the first table of mdst has no rows.
    ''' </summary>
    Private Sub btn_select_step3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_select_step3.Click
        If mdst.Tables(0).Rows.Count = 0 Then Exit Sub

        ' Each case reads a different character of ProAUTHORITY: index 1 for sales promotion, 4
        ' for visit, 2 for inquiry and 3 for negotiation. A "0" there stops the case with a
        ' no-permission message. Index 4 means the string needs at least five characters, or
        ' Substring throws.
        Select Case cmb_select.SelectedIndex
            Case 0
                Dim strTemp As String = EMPLOYEE_ing.ProAUTHORITY
                If strTemp.Substring(1, 1) = "0" Then
                    MsgBox("操作権限がありません。", MsgBoxStyle.Information, "販売促進履歴")
                    Exit Sub
                End If

                ' Validation must pass before SetActionItem runs, so mobject only takes values
                ' that have been checked; on failure the panels stay as they are.
                If Not Me.CheckActionValues() Then Exit Sub
                Me.SetActionItem()
                With Me.mobject
                    Dim strTemp1 As String
                    strTemp1 = "[販売促進履歴]----追加する情報" & ControlChars.CrLf & ControlChars.CrLf
                    strTemp1 += "---------------" & ControlChars.CrLf
                    strTemp1 = strTemp1 & "販売促進活動： " & .ProSALES_ACT_P_VAL & ControlChars.CrLf
                    ' .Date drops the time of day, so the summary shows only the calendar date.
                    strTemp1 = strTemp1 & "実施日： " & .ProACT_DATE.Date & ControlChars.CrLf
                    strTemp1 = strTemp1 & "顧客反応： " & .ProRESPONSE_D_VAL & ControlChars.CrLf
                    strTemp1 = strTemp1 & "案内件名： " & .ProEVNET_NAME & ControlChars.CrLf
                    strTemp1 = strTemp1 & "対応スタッフ： " & .ProEMPLOYEE_NAME & ControlChars.CrLf
                    strTemp1 += "---------------" & ControlChars.CrLf
                    strTemp1 = strTemp1 & "メモ： " & .ProMEMO & ControlChars.CrLf
                    Me.txt_information.Text = strTemp1
                End With
            Case 1
                Dim strTemp As String = EMPLOYEE_ing.ProAUTHORITY
                If strTemp.Substring(4, 1) = "0" Then
                    MsgBox("操作権限がありません。", MsgBoxStyle.Information, "来訪履歴")
                    Exit Sub
                End If

                ' Same order as case 0: check, fill mobject, then build the summary from mobject.
                If Not Me.CheckVistValues() Then Exit Sub
                Me.SetVistItem()
                With Me.mobject
                    Dim strTemp1 As String
                    strTemp1 = "[来訪履歴]----追加する情報" & ControlChars.CrLf & ControlChars.CrLf
                    strTemp1 += "---------------" & ControlChars.CrLf
                    strTemp1 = strTemp1 & "来訪動機： " & .ProV_MOTIVE_P_VAL & ControlChars.CrLf
                    strTemp1 = strTemp1 & "来訪日： " & .ProV_DATE.date & ControlChars.CrLf
                    strTemp1 = strTemp1 & "担当者： " & .ProEMPLOYEE_NAME & ControlChars.CrLf
                    strTemp1 += "---------------" & ControlChars.CrLf
                    strTemp1 = strTemp1 & "来訪メモ： " & .ProV_MEMO & ControlChars.CrLf
                    Me.txt_information.Text = strTemp1
                End With
            Case 2
                Dim strTemp As String = EMPLOYEE_ing.ProAUTHORITY
                If strTemp.Substring(2, 1) = "0" Then
                    MsgBox("操作権限がありません。", MsgBoxStyle.Information, "お問合せ履歴")
                    Exit Sub
                End If

                If Not Me.CheckCallValues() Then Exit Sub
                Me.SetCallItem()
                With Me.mobject
                    Dim strTemp1 As String
                    strTemp1 = "[お問合せ履歴]----追加する情報" & ControlChars.CrLf & ControlChars.CrLf
                    strTemp1 += "---------------" & ControlChars.CrLf
                    strTemp1 = strTemp1 & "問い合わせ区分： " & .ProCALL_KUBUN_P_VAL & ControlChars.CrLf
                    strTemp1 = strTemp1 & "問い合わせ日付： " & .ProCALL_DATE.Date & ControlChars.CrLf
                    strTemp1 = strTemp1 & "問い合わせ内容： " & .ProCALL_VAL_P_VAL & ControlChars.CrLf
                    strTemp1 = strTemp1 & "受付方法： " & .ProRECV_P_VAL & ControlChars.CrLf
                    strTemp1 = strTemp1 & "対応スタッフ： " & .ProEMPLOYEE_NAME & ControlChars.CrLf
                    ' The solution line is added only when a solution value is set, so unsolved
                    ' inquiries show no empty label.
                    If .ProSOLUTE_P_VAL <> "" Then
                        strTemp1 = strTemp1 & "解決： " & .ProSOLUTE_P_VAL & ControlChars.CrLf
                    End If
                    ' The solved date is printed only when ProSOL_DATE differs from this fixed
                    ' value; with that value the line is left out.
                    If .ProSOL_DATE <> "1900-01-01 12:00:00" Then
                        strTemp1 = strTemp1 & "解決日： " & .ProSOL_DATE.date & ControlChars.CrLf
                    End If
                    strTemp1 += "---------------" & ControlChars.CrLf
                    strTemp1 = strTemp1 & "メモ： " & .ProMEMO & ControlChars.CrLf
                    Me.txt_information.Text = strTemp1
                End With
            Case 3
                Dim strTemp As String = EMPLOYEE_ing.ProAUTHORITY
                If strTemp.Substring(3, 1) = "0" Then
                    MsgBox("操作権限がありません。", MsgBoxStyle.Information, "交渉履歴")
                    Exit Sub
                End If

                If Not Me.CheckBusinessValues() Then Exit Sub
                Me.SetBusinessItem()
                With Me.mobject
                    Dim strTemp1 As String
                    strTemp1 = "[交渉履歴]----追加する情報" & ControlChars.CrLf & ControlChars.CrLf
                    strTemp1 += "---------------" & ControlChars.CrLf
                    strTemp1 = strTemp1 & "交渉ステータス： " & .ProB_STATUS_P_VAL & ControlChars.CrLf
                    strTemp1 = strTemp1 & "交渉日付： " & .ProB_DATE.Date & ControlChars.CrLf
                    strTemp1 = strTemp1 & "交渉案件名： " & .ProB_NAME & ControlChars.CrLf
                    strTemp1 = strTemp1 & "受注見込み： " & .ProB_JUCHU_P_VAL & ControlChars.CrLf
                    strTemp1 = strTemp1 & "担当者： " & .ProEMPLOYEE_NAME & ControlChars.CrLf
                    strTemp1 += "---------------" & ControlChars.CrLf
                    strTemp1 = strTemp1 & "交渉内容メモ： " & .ProMEMO & ControlChars.CrLf
                    Me.txt_information.Text = strTemp1
                End With
        End Select

        '各パネルの表示非表示の制御
        Me.IntStepGb()
        ' IntStepGb runs first so that, after it, step 3 is the panel left visible.
        Me.gb_step3.Visible = True
    End Sub

    ''' <summary>
    ''' Saves mobject through the Sql class for the selected kind. Nothing happens when mdst has no
    ''' rows, or when mobject is Nothing because no step 3 ran since the last save.
    ''' </summary>
    Private Sub btn_select_step4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_select_step4.Click
        If mdst.Tables(0).Rows.Count = 0 Then Exit Sub
        If Not Me.mobject Is Nothing Then
            Dim objSqlBasic As Object = Nothing
            ' Stays -1 unless the trial branch below replaces it with the current row count of the
            ' target table; InsertItems then receives that value.
            Dim strLastID As Decimal = -1
            Try
                ' The navigation and save buttons are disabled while the insert runs, so a second
                ' click cannot start an overlapping save; Finally enables them again.
                Me.btn_return_2.Enabled = False
                Me.btn_cancel_step3.Enabled = False
                Me.btn_select_step4.Enabled = False

                Select Case cmb_select.SelectedIndex
                    Case 0
                        objSqlBasic = New SqlAction()
                        ' When Bln_Registrat is False, WetherCanAdd checks T_ACTION against a
                        ' limit of 5. If it fails, a message shows the limit of 5 and the form is
                        ' hidden. Exit Sub inside Try still runs Finally, so the buttons come back
                        ' and mobject is cleared.
                        If Bln_Registrat = False Then
                            If Not WetherCanAdd("T_ACTION", 5D, objSqlBasic, 0) Then
                                MsgBox("顧客の各履歴情報登録可能数は最大" & 5D & "件までです。", MsgBoxStyle.Information, "試用制限")
                                Me.Hide()
                                Exit Sub
                            End If
                            ' The C_ID count is taken before the insert and passed to InsertItems
                            ' as strLastID, together with the same limit of 5.
                            strLastID = objSqlBasic.GetFirstColFirstRowValuedel("select count(C_ID) from T_ACTION")
                        End If
                        ' The form action and end state are recorded only when InsertItems returns
                        ' True; a False return leaves them unchanged and shows no message.
                        If objSqlBasic.InsertItems(Me.mobject, Me.mdst, Me.pBar1, strLastID, 5D) = True Then
                            MsgBox("販売促進を追加しました。", MsgBoxStyle.Information, "販売促進履歴")
                            Me.menmFormAction = EnumFormAction.taction
                            Me.menmFormEnd = EnumFormEnd.Register
                        End If
                    Case 1
                        ' Same flow as case 0, with SqlVisit and T_VISITLOG.
                        objSqlBasic = New SqlVisit()
                        If Bln_Registrat = False Then
                            If Not WetherCanAdd("T_VISITLOG", 5D, objSqlBasic, 0) Then
                                MsgBox("顧客の各履歴情報登録可能数は最大" & 5D & "件までです。", MsgBoxStyle.Information, "試用制限")
                                Me.Hide()
                                Exit Sub
                            End If
                            strLastID = objSqlBasic.GetFirstColFirstRowValuedel("select count(C_ID) from T_VISITLOG")
                        End If
                        If objSqlBasic.InsertItems(Me.mobject, Me.mdst, Me.pBar1, strLastID, 5D) = True Then
                            MsgBox("来訪を追加しました。", MsgBoxStyle.Information, "来訪履歴")
                            Me.menmFormAction = EnumFormAction.tvisit
                            Me.menmFormEnd = EnumFormEnd.Register
                        End If
                    Case 2
                        ' Same flow as case 0, with SqlCall and T_CALL.
                        objSqlBasic = New SqlCall()
                        If Bln_Registrat = False Then
                            If Not WetherCanAdd("T_CALL", 5D, objSqlBasic, 0) Then
                                MsgBox("顧客の各履歴情報登録可能数は最大" & 5D & "件までです。", MsgBoxStyle.Information, "試用制限")
                                Me.Hide()
                                Exit Sub
                            End If
                            strLastID = objSqlBasic.GetFirstColFirstRowValuedel("select count(C_ID) from T_CALL")
                        End If
                        If objSqlBasic.InsertItems(Me.mobject, Me.mdst, Me.pBar1, strLastID, 5D) = True Then
                            MsgBox("お問合せを追加しました。", MsgBoxStyle.Information, "お問合せ履歴")
                            Me.menmFormAction = EnumFormAction.tcall
                            Me.menmFormEnd = EnumFormEnd.Register
                        End If
                    Case 3
                        ' Same flow as case 0, with SqlBusiness and T_BUSINESSLOG.
                        objSqlBasic = New SqlBusiness()
                        If Bln_Registrat = False Then
                            If Not WetherCanAdd("T_BUSINESSLOG", 5D, objSqlBasic, 0) Then
                                MsgBox("顧客の各履歴情報登録可能数は最大" & 5D & "件までです。", MsgBoxStyle.Information, "試用制限")
                                Me.Hide()
                                Exit Sub
                            End If
                            strLastID = objSqlBasic.GetFirstColFirstRowValuedel("select count(C_ID) from T_BUSINESSLOG")
                        End If
                        If objSqlBasic.InsertItems(Me.mobject, Me.mdst, Me.pBar1, strLastID, 5D) = True Then
                            MsgBox("交渉を追加しました。", MsgBoxStyle.Information, "交渉履歴")
                            Me.menmFormAction = EnumFormAction.tbusness
                            Me.menmFormEnd = EnumFormEnd.Register
                        End If
                End Select

                '各パネルの表示非表示の制御
                Me.IntStepGb()
                ' The step 4 panel is shown only when no exception occurred; an error shows a
                ' message and leaves the current panel in place.
                Me.gb_step4.Visible = True
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                ' objSqlBasic is typed Object, so the calls on it, Dispose included, are resolved
                ' at run time on whichever Sql class the case created. Setting mobject to Nothing
                ' after every try, failed or not, means the next save needs a fresh step 3.
                If Not objSqlBasic Is Nothing Then objSqlBasic.Dispose()
                objSqlBasic = Nothing
                Me.mobject = Nothing
                Me.btn_return_2.Enabled = True
                Me.btn_cancel_step3.Enabled = True
                Me.btn_select_step4.Enabled = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the action combo box was filled without an exception; any error is
    ''' shown in a message box and the result stays False.
    ''' </summary>
    Public Function SetActionForm() As Boolean
        Dim Connection As OleDbConnection = Nothing
        Dim blnTemp As Boolean = False
        Dim objSqlAction As SqlAction = Nothing

        Try
            objSqlAction = New SqlAction()
            ' The implementation date starts at the current date and time.
            Me.dtp_ACT_DATE.Value = Now
            ' The connection is built from SqlBasic.constring and handed to Init_Comb_Action;
            ' Finally disposes it whether or not filling succeeded.
            Connection = New OleDbConnection(SqlBasic.constring)
            If Me.Init_Comb_Action(Connection) Then
                blnTemp = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not objSqlAction Is Nothing Then
                objSqlAction.Dispose()
            End If
            objSqlAction = Nothing
            If Not Connection Is Nothing Then
                Connection.Dispose()
            End If
            Connection = Nothing
        End Try
        Return blnTemp
    End Function

    ''' <summary>
    ''' Returns True whenever Set_Comb returns without throwing; an exception from Set_Comb reaches
    ''' the Catch in SetActionForm.
    ''' </summary>
    Private Function Init_Comb_Action(ByVal pCnt As OleDbConnection) As Boolean
        Dim bln As Boolean = False

        'COMBO01=action
        Call Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_SALES_ACT, pCnt, "23", "", True, -1D)
        bln = True

        Return bln
    End Function

    ''' <summary>
    ''' Returns every sales-promotion input to its starting state: no activity selected, today's
    ''' date, the "have" option on, cleared event and employee lists, and an empty memo.
    ''' </summary>
    Private Sub ClearActionControls()
        Me.cmb_SALES_ACT.SelectedIndex = -1
        Me.dtp_ACT_DATE.Value = Now
        ' Both radio buttons are set explicitly, so the state is fixed even if they are not
        ' grouped together.
        Me.rdb_have.Checked = True
        Me.rdb_no.Checked = False
        ClearComb(Me.cmb_event)
        ClearComb(Me.cmb_employee_action)
        Me.txt_MEMO_ACTION.Text = ""
    End Sub

End Class
