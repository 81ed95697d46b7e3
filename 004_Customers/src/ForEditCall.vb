''' <summary>
''' Modal editor for one inquiry (お問合せ) history entry of a customer. Set FormMode, SetC_Id and,
''' for Update, SetLog_Id, call SetForm, then show the form. Afterwards read FormState and, on
''' Register, ProMcall. The form only reports the outcome; ForMain writes or deletes the record.
''' </summary>
Public Class ForEditCall
    Inherits System.Windows.Forms.Form

#Region " 変数 "
    ''' <summary>
    ''' Insert is 0, so an instance whose FormMode is never set runs as Insert, since an unset enum
    ''' field holds 0.
    ''' </summary>
    Public Enum EnumFormMode
        Insert = 0
        Update = 1
    End Enum

    ''' <summary>
    ''' Read through FormState after the form hides: Register means ProMcall holds the entry to
    ''' save, Delete means the loaded entry is to go, and Cancel means nothing changes.
    ''' </summary>
    Public Enum EnumFormEnd
        Register = 0
        Delete = 1
        Cancel = 2
    End Enum

    Private menmFormMode As EnumFormMode
    ''' <summary>
    ''' Only the register and delete handlers change this, so cancelling, or closing the window any
    ''' other way, reports Cancel.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel

    ''' <summary>
    ''' Nothing for Insert until Register; for Update it is the entry SetForm loaded, changed only
    ''' by SetCallItem on Register, so after Cancel it keeps its stored values.
    ''' </summary>
    Private mcall As CallInfo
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
    Public ReadOnly Property ProMcall() As CallInfo
        Get
            Return mcall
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
        Dim db As SqlCall
        Dim bret As Boolean = False

        Try
            db = New SqlCall
            cn = New OleDb.OleDbConnection(SqlBasic.constring)
            With Me
                ' The entry is read before any list is filled, so a missing entry ends SetForm
                ' early.
                If Me.menmFormMode = EnumFormMode.Update Then
                    mcall = db.GetItemByKey(mlog_id)
                    ' Nothing exits the Try with bret still False, so SetForm returns False.
                    If mcall Is Nothing Then Exit Try
                    'お問い合わせ区分・内容・受付方法・解決履歴
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_CALL_KUBUN, cn, PROPERTY_CQKBN, "", False, mcall.ProCALL_KUBUN)
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_CALL_VAL, cn, PROPERTY_QTKBN, "", False, mcall.ProCALL_VAL)
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_RECV, cn, PROPERTY_RECVM, "", False, mcall.ProRECV)
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_SOLUTE, cn, PROPERTY_SOLUT, "", False, mcall.ProSOLUTE)
                    Set_Comb_Employee(Me.cmb_employee_call, db, mcall.ProEMPLOYEE)
                    .Text = "   お問合せ履歴を修正"
                Else
                    ' A new entry has nothing stored to delete.
                    Me.btn_del.Visible = False
                    ' Insert passes True and -1 to each list builder where Update passes False and
                    ' the stored value of that field.
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_CALL_KUBUN, cn, PROPERTY_CQKBN, "", True, -1D)
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_CALL_VAL, cn, PROPERTY_QTKBN, "", True, -1D)
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_RECV, cn, PROPERTY_RECVM, "", True, -1D)
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_SOLUTE, cn, PROPERTY_SOLUT, "", True, -1D)
                    Set_Comb_Employee(Me.cmb_employee_call, db, -1D)
                    .Text = "   お問合せ履歴を新規追加"
                End If

                ' Reached only when every list is bound, and bret then turns True.
                .BackColor = System.Drawing.Color.FromArgb(250, 247, 238)
                bret = True
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' Finally runs on success, on Exit Try and on an error, so the connection lent to
            ' Set_Comb is disposed in each case.
            If Not (db Is Nothing) Then db.Dispose()
            db = Nothing
            If Not (cn Is Nothing) Then cn.Dispose()
            cn = Nothing
        End Try
        Return bret
    End Function

    ''' <summary>
    ''' Each required list starts at -1, so CheckCallValues makes the user choose; both dates start
    ''' at now.
    ''' </summary>
    Private Sub ClearCallControls()
        Me.cmb_CALL_KUBUN.SelectedIndex = -1
        Me.dtp_CALL_DATE.Value = Now
        Me.cmb_CALL_VAL.SelectedIndex = -1
        Me.cmb_RECV.SelectedIndex = -1
        Me.cmb_employee_call.SelectedIndex = -1
        Me.txt_MEMO_CALL.Text = ""
        Me.cmb_SOLUTE.SelectedIndex = -1
        ' Unchecked, the entry takes the 1900 date that means "no solution date".
        Me.ckb_SOL_DATE.Checked = False
        ' The picker still gets today, so checking the box later offers today as the solution
        ' date.
        Me.dtp_SOL_DATE.Value = Now
        ' Set directly because assigning False to an already unchecked box raises no
        ' CheckedChanged, so the handler would not disable the picker.
        Me.dtp_SOL_DATE.Enabled = False
    End Sub

    ''' <summary>
    ''' Needs the lists SetForm bound, since each SelectedValue is matched against the list's
    ''' ValueMember.
    ''' </summary>
    Private Sub SetCallControls(ByVal callitem As CallInfo)
        With callitem
            Me.cmb_CALL_KUBUN.SelectedValue = .ProCALL_KUBUN
            Me.dtp_CALL_DATE.Value = .ProCALL_DATE
            Me.cmb_CALL_VAL.SelectedValue = .ProCALL_VAL
            Me.cmb_RECV.SelectedValue = .ProRECV
            Me.cmb_employee_call.SelectedValue = .ProEMPLOYEE
            Me.txt_MEMO_CALL.Text = .ProMEMO
            ' -1 is "no solution chosen".
            If .ProSOLUTE <> -1 Then Me.cmb_SOLUTE.SelectedValue = .ProSOLUTE
            ' The 1900 date stored by an unchecked box leaves the box unchecked.
            If .ProSOL_DATE.Year > 1900 Then
                ' Checking the box raises CheckedChanged, which enables the picker before its
                ' value is set.
                Me.ckb_SOL_DATE.Checked = True
                Me.dtp_SOL_DATE.Value = .ProSOL_DATE
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs only after CheckCallValues has passed, so the four required lists have selections; the
    ''' solution and its date stay optional.
    ''' </summary>
    Private Sub SetCallItem()
        ' On Update the loaded entry is overwritten in place, so LOG_ID and C_ID stay.
        If Me.menmFormMode = EnumFormMode.Insert Then
            mcall = New CallInfo
            mcall.ProC_ID = mc_id
        End If
        With mcall
            .ProCALL_KUBUN = Me.cmb_CALL_KUBUN.SelectedValue
            .ProCALL_DATE = Me.dtp_CALL_DATE.Value
            .ProCALL_VAL = Me.cmb_CALL_VAL.SelectedValue
            .ProRECV = Me.cmb_RECV.SelectedValue
            .ProEMPLOYEE = Me.cmb_employee_call.SelectedValue
            .ProMEMO = Me.txt_MEMO_CALL.Text.Trim
            ' Stamped at Register, so an Update saved without changes still gets a new time.
            .ProUPDATE = Now

            ' A missing solution is stored as -1, which SetCallControls skips when reloading; for
            ' example, a new entry saved with an empty solution list comes back with none
            ' selected.
            If Not Me.cmb_SOLUTE.SelectedIndex = -1 Then
                .ProSOLUTE = Me.cmb_SOLUTE.SelectedValue
            Else
                .ProSOLUTE = -1
            End If

            If Me.ckb_SOL_DATE.Checked Then
                .ProSOL_DATE = Me.dtp_SOL_DATE.Value
            Else
                ' The text converts to a Date in the year 1900, and SetCallControls checks the box
                ' only for a year above 1900, so this entry reloads unchecked.
                .ProSOL_DATE = "1900-01-01 12:00:00"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Checks the required lists in screen order and focuses the first empty one; the solution
    ''' list, the memo and the dates are not checked.
    ''' </summary>
    Private Function CheckCallValues() As Boolean
        CheckCallValues = False

        If Me.cmb_CALL_KUBUN.SelectedIndex = -1 Then
            MsgBox("問い合わせ区分を正しく入力してください。", MsgBoxStyle.Information, "お問合せ履歴")
            Me.cmb_CALL_KUBUN.Focus()
            Exit Function
        End If

        If Me.cmb_CALL_VAL.SelectedIndex = -1 Then
            MsgBox("問い合わせ内容を正しく入力してください。", MsgBoxStyle.Information, "お問合せ履歴")
            Me.cmb_CALL_VAL.Focus()
            Exit Function
        End If

        If Me.cmb_RECV.SelectedIndex = -1 Then
            MsgBox("受付方法を正しく入力してください。", MsgBoxStyle.Information, "お問合せ履歴")
            Me.cmb_RECV.Focus()
            Exit Function
        End If

        If Me.cmb_employee_call.SelectedIndex = -1 Then
            MsgBox("対応スタッフを正しく入力してください。", MsgBoxStyle.Information, "お問合せ履歴")
            Me.cmb_employee_call.Focus()
            Exit Function
        End If

        CheckCallValues = True
    End Function

    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Edit.Click
        ' A failed check leaves the form open and FormState unchanged.
        If CheckCallValues() = False Then Exit Sub
        SetCallItem()
        Me.menmFormEnd = EnumFormEnd.Register
        ' Hidden rather than closed, so the caller can still read FormState and ProMcall.
        Me.Hide()
    End Sub

    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        ' The button shows only on Update, so Delete is never reported for Insert; answering
        ' Cancel keeps the form open.
        If MsgBox("お問合せ履歴を削除します、よろしいですか。", MsgBoxStyle.OKCancel, "お問合せ履歴") <> MsgBoxResult.OK Then Exit Sub
        Me.menmFormEnd = EnumFormEnd.Delete
        Me.Hide()
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ' menmFormEnd stays Cancel and mcall is untouched.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Fires when the form is first shown; because the buttons only hide the form, a second Show of
    ''' the same instance does not run it again.
    ''' </summary>
    Private Sub ForEditCall_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ClearCallControls()
            ' mcall was loaded by SetForm, so SetForm must run before the form is shown.
            If Me.menmFormMode = EnumFormMode.Update Then
                SetCallControls(mcall)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    Private Sub ckb_SOL_DATE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckb_SOL_DATE.CheckedChanged
        ' The picker is editable only while the box is checked, which matches SetCallItem, since
        ' it reads the picker only then.
        Me.dtp_SOL_DATE.Enabled = Me.ckb_SOL_DATE.Checked
    End Sub

    ''' <summary>
    ''' Enter moves to the next control; the memo keeps Enter for its own new lines.
    ''' </summary>
    Private Sub Control_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles cmb_CALL_KUBUN.KeyDown, dtp_CALL_DATE.KeyDown, cmb_CALL_VAL.KeyDown, cmb_RECV.KeyDown, _
                    cmb_employee_call.KeyDown, cmb_SOLUTE.KeyDown, ckb_SOL_DATE.KeyDown, dtp_SOL_DATE.KeyDown
        ' Moves forward through tab stops, into nested controls, wrapping from the last control to
        ' the first; the solution checkbox and its picker are included.
        If e.KeyCode = Keys.Enter Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    ''' <summary>
    ''' The same controls are wired to both focus handlers, so each highlight set on entry is
    ''' cleared on leaving; the solution checkbox gets neither.
    ''' </summary>
    Private Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmb_CALL_KUBUN.GotFocus, dtp_CALL_DATE.GotFocus, cmb_CALL_VAL.GotFocus, cmb_RECV.GotFocus, _
                    cmb_employee_call.GotFocus, cmb_SOLUTE.GotFocus, dtp_SOL_DATE.GotFocus, txt_MEMO_CALL.GotFocus
        SetControlBackColor(sender)
    End Sub

    Private Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmb_CALL_KUBUN.LostFocus, dtp_CALL_DATE.LostFocus, cmb_CALL_VAL.LostFocus, cmb_RECV.LostFocus, _
                    cmb_employee_call.LostFocus, cmb_SOLUTE.LostFocus, dtp_SOL_DATE.LostFocus, txt_MEMO_CALL.LostFocus
        CleanControlBackColor(sender)
    End Sub
End Class
