''' <summary>
''' Modal editor for one sales-promotion (販売促進) history entry of a customer. Set FormMode,
''' SetC_Id and, for Update, SetLog_Id, call SetForm, then show the form. Afterwards read FormState
''' and, on Register, ProMaction. The form only reports the outcome; ForMain writes or deletes the
''' record itself.
''' </summary>
Public Class ForEditAction
    Inherits System.Windows.Forms.Form

#Region " 変数 "
    ''' <summary>
    ''' Insert is 0, so a form whose FormMode is never set runs as Insert, because an unset enum
    ''' field holds 0.
    ''' </summary>
    Public Enum EnumFormMode
        Insert = 0
        Update = 1
    End Enum

    ''' <summary>
    ''' Read through FormState once the form is hidden: Register means ProMaction holds the entry to
    ''' save, Delete means the loaded entry is to be removed, and Cancel means nothing changes.
    ''' </summary>
    Public Enum EnumFormEnd
        Register = 0
        Delete = 1
        Cancel = 2
    End Enum

    Private menmFormMode As EnumFormMode
    ''' <summary>
    ''' Starts as Cancel, and only btn_Edit_Click and btn_del_Click change it, so the cancel button,
    ''' or any other way of closing the window, reports Cancel.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel

    ''' <summary>
    ''' Nothing for Insert until Register builds it; for Update it is the entry SetForm loaded,
    ''' which SetActionItem overwrites only on Register, so after Cancel it still holds the stored
    ''' values.
    ''' </summary>
    Private maction As ActionInfo
    ''' <summary>
    ''' Used only on Insert, as C_ID of the new entry.
    ''' </summary>
    Private mc_id As Decimal
    ''' <summary>
    ''' Read only by SetForm, in Update mode.
    ''' </summary>
    Private mlog_id As Decimal
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " プロパティ "
    Public WriteOnly Property FormMode() As EnumFormMode
        Set(ByVal Value As EnumFormMode)
            menmFormMode = Value
        End Set
    End Property
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property
    Public ReadOnly Property ProMaction() As ActionInfo
        Get
            Return maction
        End Get
    End Property
    Public WriteOnly Property SetC_Id() As Decimal
        Set(ByVal Value As Decimal)
            mc_id = Value
        End Set
    End Property
    Public WriteOnly Property SetLog_Id() As Decimal
        Set(ByVal Value As Decimal)
            mlog_id = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Fills the lists and, for Update, loads the entry by LOG_ID. Returns False when the entry
    ''' is gone or anything fails; an error has then already been shown.
    ''' </summary>
    Public Function SetForm() As Boolean
        Dim cn As OleDb.OleDbConnection
        Dim db As SqlAction
        Dim bret As Boolean = False

        Try
            db = New SqlAction
            cn = New OleDb.OleDbConnection(SqlBasic.constring)
            With Me
                ' Update loads the entry before any list is filled, so a missing entry stops
                ' SetForm before the form is set up.
                If Me.menmFormMode = EnumFormMode.Update Then
                    maction = db.GetItemByKey(mlog_id)
                    ' A Nothing result leaves the Try with bret still False, so SetForm returns
                    ' False.
                    If maction Is Nothing Then Exit Try
                    '販売促進活動
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_SALES_ACT, cn, PROPERTY_CIFM1, "", False, maction.ProSALES_ACT)
                    Set_Comb_Employee(Me.cmb_employee_action, db, maction.ProEMPLOYEE)
                    .Text = "   販売促進履歴を修正"
                Else
                    ' A new entry has nothing stored to delete.
                    Me.btn_del.Visible = False
                    ' Insert passes True and -1 where Update passes False and the stored sales
                    ' activity; the employee list gets the same -1.
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_SALES_ACT, cn, PROPERTY_CIFM1, "", True, -1D)
                    Set_Comb_Employee(Me.cmb_employee_action, db, -1D)
                    .Text = "   販売促進履歴を新規追加"
                End If
                ' The event list is bound in both modes, so that Load can later select the stored
                ' EVENT_ID by value.
                Init_Comb_Event(db)

                .BackColor = System.Drawing.Color.FromArgb(250, 247, 238)
                ' Set only after every list is bound, so True means the form is ready to show.
                bret = True
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' Runs on success, on Exit Try and on an error alike, so the connection lent to
            ' Set_Comb is released in each case.
            If Not (db Is Nothing) Then db.Dispose()
            db = Nothing
            If Not (cn Is Nothing) Then cn.Dispose()
            cn = Nothing
        End Try
        Return bret
    End Function

    ''' <summary>
    ''' 案内ID: the DM events, newest first.
    ''' </summary>
    Private Sub Init_Comb_Event(ByVal db As SqlBasic)
        Dim ds As New DataSet
        ' The DataSet is new, so table1 is its only table and Tables(0) below is that table.
        db.GetItems("select EVENT_ID,EVENT_NAME from M_DMEVENT order by EVENT_ID desc", ds, "table1")
        With Me.cmb_event
            .DataSource = ds.Tables(0)
            .DisplayMember = "EVENT_NAME"
            .ValueMember = "EVENT_ID"
        End With
    End Sub

    ''' <summary>
    ''' Clearing each list to -1 makes the user choose, because CheckActionValues rejects an index
    ''' of -1; the response defaults to 有り and the date to now.
    ''' </summary>
    Private Sub ClearActionControls()
        Me.cmb_SALES_ACT.SelectedIndex = -1
        Me.dtp_ACT_DATE.Value = Now
        Me.rdb_have.Checked = True
        Me.rdb_no.Checked = False
        Me.cmb_event.SelectedIndex = -1
        Me.cmb_employee_action.SelectedIndex = -1
        Me.txt_MEMO_ACTION.Text = ""
    End Sub

    ''' <summary>
    ''' Needs the lists bound by SetForm, since each SelectedValue is matched against the list's
    ''' ValueMember.
    ''' </summary>
    Private Sub SetActionControls(ByVal action As ActionInfo)
        With action
            Me.cmb_SALES_ACT.SelectedValue = .ProSALES_ACT
            Me.dtp_ACT_DATE.Value = .ProACT_DATE
            ' Any RESPONSE other than 1 shows as 無し; for example, 0 checks rdb_no.
            If .ProRESPONSE = ECondition.ConditionActive Then
                Me.rdb_have.Checked = True
            Else
                Me.rdb_no.Checked = True
            End If
            Me.cmb_event.SelectedValue = .ProEVNET_ID
            Me.cmb_employee_action.SelectedValue = .ProEMPLOYEE
            Me.txt_MEMO_ACTION.Text = .ProMEMO
        End With
    End Sub

    ''' <summary>
    ''' Copies the controls into maction; it runs only after CheckActionValues has passed, so every
    ''' list read here has a selection.
    ''' </summary>
    Private Sub SetActionItem()
        ' On Update the loaded entry is overwritten in place, so LOG_ID and C_ID stay.
        If Me.menmFormMode = EnumFormMode.Insert Then
            maction = New ActionInfo
            maction.ProC_ID = mc_id
        End If
        With maction
            .ProSALES_ACT = Me.cmb_SALES_ACT.SelectedValue
            .ProACT_DATE = Me.dtp_ACT_DATE.Value
            If Me.rdb_have.Checked = True Then
                .ProRESPONSE = ECondition.ConditionActive
            Else
                .ProRESPONSE = ECondition.ConditionDisable
            End If
            .ProEVNET_ID = Me.cmb_event.SelectedValue
            .ProEMPLOYEE = Me.cmb_employee_action.SelectedValue
            .ProMEMO = Me.txt_MEMO_ACTION.Text.Trim
            ' Stamped at Register rather than at loading, so an Update saved without changes still
            ' gets a new time.
            .ProUPDATE = Now
        End With
    End Sub

    ''' <summary>
    ''' Checks in screen order and stops at the first empty list, focusing it; the date always holds
    ''' a value and the memo may be empty, so neither is checked.
    ''' </summary>
    Private Function CheckActionValues() As Boolean
        CheckActionValues = False

        If Me.cmb_SALES_ACT.SelectedIndex = -1 Then
            MsgBox("販売促進活動を正しく入力してください。", MsgBoxStyle.Information, "販売促進履歴")
            Me.cmb_SALES_ACT.Focus()
            Exit Function
        End If

        If Me.cmb_event.SelectedIndex = -1 Then
            MsgBox("案内IDを正しく入力してください。", MsgBoxStyle.Information, "販売促進履歴")
            Me.cmb_event.Focus()
            Exit Function
        End If

        If Me.cmb_employee_action.SelectedIndex = -1 Then
            MsgBox("対応スタッフを正しく入力してください。", MsgBoxStyle.Information, "販売促進履歴")
            Me.cmb_employee_action.Focus()
            Exit Function
        End If

        CheckActionValues = True
    End Function

    ''' <summary>
    ''' A failed check leaves the form open and FormState unchanged.
    ''' </summary>
    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Edit.Click
        If CheckActionValues() = False Then Exit Sub
        SetActionItem()
        Me.menmFormEnd = EnumFormEnd.Register
        ' Hidden rather than closed, so the caller can still read FormState and ProMaction.
        Me.Hide()
    End Sub

    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        ' This is reachable only on Update, since SetForm hides the button for Insert; answering
        ' Cancel keeps the form open.
        If MsgBox("販売促進履歴を削除します、よろしいですか。", MsgBoxStyle.OKCancel, "販売促進履歴") <> MsgBoxResult.OK Then Exit Sub
        Me.menmFormEnd = EnumFormEnd.Delete
        Me.Hide()
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ' FormState keeps its Cancel value and maction is not rebuilt.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Runs when the form is first shown; because the buttons hide rather than close it, showing
    ''' the same instance again does not run it a second time.
    ''' </summary>
    Private Sub ForEditAction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ClearActionControls()
            ' maction was loaded by SetForm, so SetForm must run before the form is shown.
            If Me.menmFormMode = EnumFormMode.Update Then
                SetActionControls(maction)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves to the next control; the memo keeps Enter for its own new lines.
    ''' </summary>
    Private Sub Control_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles cmb_SALES_ACT.KeyDown, dtp_ACT_DATE.KeyDown, rdb_have.KeyDown, rdb_no.KeyDown, _
                    cmb_event.KeyDown, cmb_employee_action.KeyDown
        ' The arguments step forward in tab order, only to tab stops, into nested controls,
        ' wrapping from the last control back to the first.
        If e.KeyCode = Keys.Enter Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    ''' <summary>
    ''' The same five controls are wired to both focus handlers, so each highlight set on entry is
    ''' cleared on leaving; the radio buttons get neither.
    ''' </summary>
    Private Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmb_SALES_ACT.GotFocus, dtp_ACT_DATE.GotFocus, cmb_event.GotFocus, _
                    cmb_employee_action.GotFocus, txt_MEMO_ACTION.GotFocus
        SetControlBackColor(sender)
    End Sub

    Private Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmb_SALES_ACT.LostFocus, dtp_ACT_DATE.LostFocus, cmb_event.LostFocus, _
                    cmb_employee_action.LostFocus, txt_MEMO_ACTION.LostFocus
        CleanControlBackColor(sender)
    End Sub
End Class

''' <summary>
''' 顧客反応 of a sales-promotion entry (T_ACTION.RESPONSE): 有り = 1, 無し = 0.
''' </summary>
Public Enum ECondition
    ''' <summary>
    ''' SetActionItem writes this when rdb_no is checked.
    ''' </summary>
    ConditionDisable = 0
    ''' <summary>
    ''' SetActionItem writes this when rdb_have is checked, which ClearActionControls makes the
    ''' default.
    ''' </summary>
    ConditionActive = 1
End Enum
