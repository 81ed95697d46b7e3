''' <summary>
''' Login dialog shown first by Module1.main. Call SetForm, then show the form. Afterwards read
''' FormState and, on Register, ProEmployeeItem (the employee who logged in).
''' </summary>
Public Class Forlogin
    Inherits System.Windows.Forms.Form

    Public Enum EnumFormEnd
        Register = 0
        Cancel = 1
    End Enum

    ''' <summary>
    ''' Starts as Cancel, so closing the window without logging in reports Cancel.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel

    Private memployee As EmployeeInfo

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property

    Public ReadOnly Property ProEmployeeItem() As EmployeeInfo
        Get
            Return memployee
        End Get
    End Property

    ''' <summary>
    ''' Fills the employee list (M_EMPLOYEE, without retired employees). Returns False when it
    ''' cannot be read, after showing the message.
    ''' </summary>
    Public Function SetForm() As Boolean
        Dim db As SqlEmployee
        Dim wds As New DataSet
        Dim bret As Boolean = False

        Try
            db = New SqlEmployee
            db.GetItems("select EMP_ID,EMP_NAME from M_EMPLOYEE where STATUS<>2 order by EMP_ID", wds, "table")
            With Me.cmb_employee
                .DataSource = wds.Tables(0)
                .DisplayMember = "EMP_NAME"
                .ValueMember = "EMP_ID"
            End With
            ' The mouse-over hints start as the settings window last saved them.
            helptextfalg = (db.GetFirstColFirstRowValue("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_helptext'") = "ON")
            Me.BackColor = System.Drawing.Color.FromArgb(250, 247, 238)
            bret = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (db Is Nothing) Then db.Dispose()
            db = Nothing
        End Try
        Return bret
    End Function

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        Dim db As SqlEmployee

        If Me.cmb_employee.SelectedIndex = -1 Then
            MsgBox("社員を選択してください。", 64, "入力チェック")
            Me.cmb_employee.Focus()
            Exit Sub
        End If

        Try
            db = New SqlEmployee
            memployee = db.Login(CDec(Me.cmb_employee.SelectedValue), Me.txt_PASSWORD.Text)
            If memployee Is Nothing Then
                MsgBox("パスワードが正しくありません。", 64, "入力チェック")
                Me.txt_PASSWORD.Text = ""
                Me.txt_PASSWORD.Focus()
                Exit Sub
            End If
            menmFormEnd = EnumFormEnd.Register
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (db Is Nothing) Then db.Dispose()
            db = Nothing
        End Try
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        menmFormEnd = EnumFormEnd.Cancel
        Me.Close()
    End Sub

    Private Sub cmb_employee_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_employee.KeyDown
        If e.KeyCode = 13 Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub txt_PASSWORD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_PASSWORD.KeyDown
        ' Enter in the password field logs in.
        If e.KeyCode = 13 Then Me.btn_ok.PerformClick()
    End Sub

End Class
