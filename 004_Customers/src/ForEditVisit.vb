''' <summary>
''' Modal editor for one visit (来訪) history entry of a customer. Set FormMode, SetC_Id and, for
''' Update, SetLog_Id, call SetForm, then show the form. Afterwards read FormState and, on
''' Register, ProMvist. The form only reports the outcome; ForMain writes or deletes the record.
''' </summary>
Public Class ForEditVisit
    Inherits System.Windows.Forms.Form

#Region " 変数 "
    Public Enum EnumFormMode
        Insert = 0
        Update = 1
    End Enum

    Public Enum EnumFormEnd
        Register = 0
        Delete = 1
        Cancel = 2
    End Enum

    Private menmFormMode As EnumFormMode
    ''' <summary>
    ''' Starts as Cancel, so any exit other than OK or Delete reports Cancel.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel

    Private mvist As VisitlogInfo
    Private mc_id As Decimal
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
    Public ReadOnly Property ProMvist() As VisitlogInfo
        Get
            Return mvist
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
        Dim db As SqlVisit
        Dim bret As Boolean = False

        Try
            db = New SqlVisit
            cn = New OleDb.OleDbConnection(SqlBasic.constring)
            With Me
                If Me.menmFormMode = EnumFormMode.Update Then
                    mvist = db.GetItemByKey(mlog_id)
                    If mvist Is Nothing Then Exit Try
                    '来訪動機
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_V_MOTIVE, cn, PROPERTY_CMTV1, "", False, mvist.ProV_MOTIVE)
                    Set_Comb_Employee(Me.cmb_employee_vist, db, mvist.ProEMPLOYEE)
                    .Text = "   来訪履歴を修正"
                Else
                    ' A new entry has nothing stored to delete.
                    Me.btn_del.Visible = False
                    Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_V_MOTIVE, cn, PROPERTY_CMTV1, "", True, -1D)
                    Set_Comb_Employee(Me.cmb_employee_vist, db, -1D)
                    .Text = "   来訪履歴を新規追加"
                End If

                .BackColor = System.Drawing.Color.FromArgb(250, 247, 238)
                bret = True
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (db Is Nothing) Then db.Dispose()
            db = Nothing
            If Not (cn Is Nothing) Then cn.Dispose()
            cn = Nothing
        End Try
        Return bret
    End Function

    Private Sub ClearVistControls()
        Me.cmb_V_MOTIVE.SelectedIndex = -1
        Me.dtp_vist_DATE.Value = Now
        Me.cmb_employee_vist.SelectedIndex = -1
        Me.txt_MEMO_VIST.Text = ""
    End Sub

    Private Sub SetVistControls(ByVal vist As VisitlogInfo)
        With vist
            Me.cmb_V_MOTIVE.SelectedValue = .ProV_MOTIVE
            Me.dtp_vist_DATE.Value = .ProV_DATE
            Me.cmb_employee_vist.SelectedValue = .ProEMPLOYEE
            Me.txt_MEMO_VIST.Text = .ProV_MEMO
        End With
    End Sub

    Private Sub SetVistItem()
        ' On Update the loaded entry is overwritten in place, so LOG_ID and C_ID stay.
        If Me.menmFormMode = EnumFormMode.Insert Then
            mvist = New VisitlogInfo
            mvist.ProC_ID = mc_id
        End If
        With mvist
            .ProV_MOTIVE = Me.cmb_V_MOTIVE.SelectedValue
            .ProV_DATE = Me.dtp_vist_DATE.Value
            .ProEMPLOYEE = Me.cmb_employee_vist.SelectedValue
            .ProV_MEMO = Me.txt_MEMO_VIST.Text.Trim
            .ProUPDATE = Now
        End With
    End Sub

    Private Function CheckVistValues() As Boolean
        CheckVistValues = False

        If Me.cmb_V_MOTIVE.SelectedIndex = -1 Then
            MsgBox("来訪動機を正しく入力してください。", MsgBoxStyle.Information, "来訪履歴")
            Me.cmb_V_MOTIVE.Focus()
            Exit Function
        End If

        If Me.cmb_employee_vist.SelectedIndex = -1 Then
            MsgBox("担当者IDを正しく入力してください。", MsgBoxStyle.Information, "来訪履歴")
            Me.cmb_employee_vist.Focus()
            Exit Function
        End If

        CheckVistValues = True
    End Function

    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Edit.Click
        If CheckVistValues() = False Then Exit Sub
        SetVistItem()
        Me.menmFormEnd = EnumFormEnd.Register
        ' Hidden rather than closed, so the caller can still read FormState and ProMvist.
        Me.Hide()
    End Sub

    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        If MsgBox("来訪履歴を削除します、よろしいですか。", MsgBoxStyle.OKCancel, "来訪履歴") <> MsgBoxResult.OK Then Exit Sub
        Me.menmFormEnd = EnumFormEnd.Delete
        Me.Hide()
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Hide()
    End Sub

    Private Sub ForEditVisit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ClearVistControls()
            ' mvist was loaded by SetForm, so SetForm must run before the form is shown.
            If Me.menmFormMode = EnumFormMode.Update Then
                SetVistControls(mvist)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves to the next control; the memo keeps Enter for its own new lines.
    ''' </summary>
    Private Sub Control_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles cmb_V_MOTIVE.KeyDown, dtp_vist_DATE.KeyDown, cmb_employee_vist.KeyDown
        If e.KeyCode = Keys.Enter Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmb_V_MOTIVE.GotFocus, dtp_vist_DATE.GotFocus, cmb_employee_vist.GotFocus, txt_MEMO_VIST.GotFocus
        SetControlBackColor(sender)
    End Sub

    Private Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmb_V_MOTIVE.LostFocus, dtp_vist_DATE.LostFocus, cmb_employee_vist.LostFocus, txt_MEMO_VIST.LostFocus
        CleanControlBackColor(sender)
    End Sub
End Class
