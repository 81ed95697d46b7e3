''' <summary>
''' Modal editor for one negotiation (交渉) history entry of a customer. Set FormMode, SetC_Id and,
''' for Update, SetLog_Id, call SetForm, then show the form. Afterwards read FormState and, on
''' Register, ProMbusiness. The form only reports the outcome; ForMain writes or deletes the record.
''' </summary>
Public Class ForEditBusiness
    Inherits System.Windows.Forms.Form

#Region " 変数 "
    ''' <summary>
    ''' Set through FormMode before SetForm runs. It decides whether SetForm loads a stored entry,
    ''' whether the delete button stays visible, and whether SetBusinessItem creates a new
    ''' BusinesslogInfo.
    ''' </summary>
    Public Enum EnumFormMode
        Insert = 0
        Update = 1
    End Enum

    ''' <summary>
    ''' Only btn_Edit_Click and btn_del_Click change the end state. Every other way of leaving the
    ''' form keeps whatever value it already holds.
    ''' </summary>
    Public Enum EnumFormEnd
        Register = 0
        Delete = 1
        Cancel = 2
    End Enum

    ''' <summary>
    ''' If FormMode is never set, this field holds the enum's zero value, which is Insert.
    ''' </summary>
    Private menmFormMode As EnumFormMode
    ''' <summary>
    ''' Starts as Cancel, so any exit other than OK or Delete reports Cancel.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel

    ''' <summary>
    ''' Holds Nothing until SetForm loads it in Update mode, or until SetBusinessItem creates it in
    ''' Insert mode. In Update mode the object returned by GetItemByKey is edited in place and
    ''' handed back through ProMbusiness.
    ''' </summary>
    Private mbusiness As BusinesslogInfo
    ''' <summary>
    ''' Read only in Insert mode, where it becomes the new entry's ProC_ID.
    ''' </summary>
    Private mc_id As Decimal
    ''' <summary>
    ''' Read only in Update mode, as the key SetForm passes to GetItemByKey.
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
    Public ReadOnly Property ProMbusiness() As BusinesslogInfo
        Get
            Return mbusiness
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
        Dim db As SqlBusiness
        Dim bret As Boolean = False

        Try
            db = New SqlBusiness
            ' The connection is handed to every Set_Comb call below and is disposed in Finally.
            cn = New OleDb.OleDbConnection(SqlBasic.constring)
            With Me
                If Me.menmFormMode = EnumFormMode.Update Then
                    mbusiness = db.GetItemByKey(mlog_id)
                    ' Exit Try jumps straight to Finally with bret still False. The lists stay
                    ' unfilled and the caller receives False.
                    If mbusiness Is Nothing Then Exit Try
                    '交渉ステータス・受注見込み
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_B_STATUS, cn, PROPERTY_NEGKB, "", False, mbusiness.ProB_STATUS)
                    ' Update passes False and the stored values, while Insert passes True and -1D.
                    ' Keep both branches aligned when adding a list.
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_B_JUCHU, cn, PROPERTY_ODRPR, "", False, mbusiness.ProB_JUCHU)
                    Set_Comb_Employee(Me.cmb_employee_business, db, mbusiness.ProEMPLOYEE)
                    .Text = "   交渉履歴を修正"
                Else
                    ' A new entry has nothing stored to delete.
                    Me.btn_del.Visible = False
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_B_STATUS, cn, PROPERTY_NEGKB, "", True, -1D)
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_B_JUCHU, cn, PROPERTY_ODRPR, "", True, -1D)
                    Set_Comb_Employee(Me.cmb_employee_business, db, -1D)
                    .Text = "   交渉履歴を新規追加"
                End If

                ' Reached only when every list filled without an exception, so bret becomes True
                ' only on a complete setup.
                .BackColor = System.Drawing.Color.FromArgb(250, 247, 238)
                bret = True
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' Finally runs on success, on Exit Try and on an exception, so both db and cn are
            ' disposed in every case.
            If Not (db Is Nothing) Then db.Dispose()
            db = Nothing
            If Not (cn Is Nothing) Then cn.Dispose()
            cn = Nothing
        End Try
        Return bret
    End Function

    ''' <summary>
    ''' Load calls this first. An Insert then starts with no selections, empty text and the current
    ''' time, and an Update overlays the stored values afterwards.
    ''' </summary>
    Private Sub ClearBusinessControls()
        Me.cmb_B_STATUS.SelectedIndex = -1
        Me.dtp_B_DATE.Value = Now
        Me.txt_B_NAME.Text = ""
        Me.cmb_B_JUCHU.SelectedIndex = -1
        Me.cmb_employee_business.SelectedIndex = -1
        Me.txt_MEMO_BUSINESS.Text = ""
    End Sub

    ''' <summary>
    ''' SelectedValue can only match items already bound, so SetForm must have filled these lists
    ''' before Load calls this.
    ''' </summary>
    Private Sub SetBusinessControls(ByVal business As BusinesslogInfo)
        With business
            Me.cmb_B_STATUS.SelectedValue = .ProB_STATUS
            Me.dtp_B_DATE.Value = .ProB_DATE
            Me.txt_B_NAME.Text = .ProB_NAME
            Me.cmb_B_JUCHU.SelectedValue = .ProB_JUCHU
            Me.cmb_employee_business.SelectedValue = .ProEMPLOYEE
            Me.txt_MEMO_BUSINESS.Text = .ProMEMO
        End With
    End Sub

    Private Sub SetBusinessItem()
        ' On Update the loaded entry is overwritten in place, so LOG_ID and C_ID stay.
        If Me.menmFormMode = EnumFormMode.Insert Then
            mbusiness = New BusinesslogInfo
            mbusiness.ProC_ID = mc_id
        End If
        With mbusiness
            ' CheckBusinessValues has already ensured that every combo read here has a selection,
            ' so no SelectedValue is Nothing at this point.
            .ProB_STATUS = Me.cmb_B_STATUS.SelectedValue
            .ProB_DATE = Me.dtp_B_DATE.Value
            .ProB_NAME = Me.txt_B_NAME.Text.Trim
            .ProB_JUCHU = Me.cmb_B_JUCHU.SelectedValue
            .ProEMPLOYEE = Me.cmb_employee_business.SelectedValue
            .ProMEMO = Me.txt_MEMO_BUSINESS.Text.Trim
            ' The timestamp is taken when OK is pressed, not when ForMain later writes the record.
            .ProUPDATE = Now
        End With
    End Sub

    ''' <summary>
    ''' The checks run in screen order and stop at the first empty field, focusing it. The date and
    ''' the memo are never checked.
    ''' </summary>
    Private Function CheckBusinessValues() As Boolean
        CheckBusinessValues = False

        If Me.cmb_B_STATUS.SelectedIndex = -1 Then
            MsgBox("交渉ステータスを正しく入力してください。", MsgBoxStyle.Information, "交渉履歴")
            Me.cmb_B_STATUS.Focus()
            Exit Function
        End If

        If Me.txt_B_NAME.Text.Trim = "" Then
            MsgBox("交渉案件名を正しく入力してください。", MsgBoxStyle.Information, "交渉履歴")
            Me.txt_B_NAME.Focus()
            Exit Function
        End If

        If Me.cmb_B_JUCHU.SelectedIndex = -1 Then
            MsgBox("受注見込みを正しく入力してください。", MsgBoxStyle.Information, "交渉履歴")
            Me.cmb_B_JUCHU.Focus()
            Exit Function
        End If

        If Me.cmb_employee_business.SelectedIndex = -1 Then
            MsgBox("担当者IDを正しく入力してください。", MsgBoxStyle.Information, "交渉履歴")
            Me.cmb_employee_business.Focus()
            Exit Function
        End If

        CheckBusinessValues = True
    End Function

    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Edit.Click
        ' When validation fails the form stays open and FormState is unchanged.
        If CheckBusinessValues() = False Then Exit Sub
        SetBusinessItem()
        Me.menmFormEnd = EnumFormEnd.Register
        ' Hidden rather than closed, so the caller can still read FormState and ProMbusiness.
        Me.Hide()
    End Sub

    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        ' Declining the confirmation leaves the form open with no state change.
        If MsgBox("交渉履歴を削除します、よろしいですか。", MsgBoxStyle.OKCancel, "交渉履歴") <> MsgBoxResult.OK Then Exit Sub
        Me.menmFormEnd = EnumFormEnd.Delete
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Nothing resets menmFormEnd. If the same instance is shown again, Cancel reports whatever an
    ''' earlier OK or Delete set.
    ''' </summary>
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Load fires on the first show only. A re-shown instance keeps its controls as they were left.
    ''' </summary>
    Private Sub ForEditBusiness_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ClearBusinessControls()
            ' mbusiness was loaded by SetForm, so SetForm must run before the form is shown.
            If Me.menmFormMode = EnumFormMode.Update Then
                SetBusinessControls(mbusiness)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves to the next control; the memo keeps Enter for its own new lines.
    ''' </summary>
    Private Sub Control_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles cmb_B_STATUS.KeyDown, dtp_B_DATE.KeyDown, txt_B_NAME.KeyDown, cmb_B_JUCHU.KeyDown, _
                    cmb_employee_business.KeyDown
        ' The arguments mean forward, tab stops only, nested controls, and wrap around. The memo
        ' is absent from this handler's list.
        If e.KeyCode = Keys.Enter Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    ''' <summary>
    ''' Unlike the Enter handling, focus colouring also covers the memo box.
    ''' </summary>
    Private Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmb_B_STATUS.GotFocus, dtp_B_DATE.GotFocus, txt_B_NAME.GotFocus, cmb_B_JUCHU.GotFocus, _
                    cmb_employee_business.GotFocus, txt_MEMO_BUSINESS.GotFocus
        SetControlBackColor(sender)
    End Sub

    Private Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmb_B_STATUS.LostFocus, dtp_B_DATE.LostFocus, txt_B_NAME.LostFocus, cmb_B_JUCHU.LostFocus, _
                    cmb_employee_business.LostFocus, txt_MEMO_BUSINESS.LostFocus
        CleanControlBackColor(sender)
    End Sub
End Class
