' Code for the main customer form: it disables editing and history-entry controls according to a
' per-position authority string, makes Enter move focus like Tab, shows hover hints and opens
' helper windows. SetOperate runs first from the Load handler and only ever disables controls, so
' anything it leaves alone keeps its designer state. When helptextfalg is True, each hover handler
' places a hint label near a grid or the search box and starts the shared myTimer. The timer's
' Tick hides every hint label at once and stops itself, while each MouseLeave hides only its own
' label, immediately. The browser, analysis and help handlers each catch their errors or check for
' the file first, so a failure there does not leave the form.
Imports Model
Partial Public Class ForMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

    'フォーム上の全てのコントロールの使用権を操作

    Private Sub SetOperate()

        ' Each character position of the authority string is one permission flag: a "0" disables
        ' the matching controls, and any other character leaves them as designed. Positions 0–4, 8
        ' and 9 are read here, so the string needs at least ten characters, or Substring throws
        ' ArgumentOutOfRangeException. Example: "1011000011" has "0" at positions 1 and 4, which
        ' disables the action and visit buttons and grids.
        Dim strJur As String = EMPLOYEE_ing.ProAUTHORITY

        If strJur.Substring(0, 1) = "0" Then '顧客編集
            btn_edit.Enabled = False
        End If

        If strJur.Substring(1, 1) = "0" Then '対応履歴作成
            ' Both the add button and its grid are disabled, so the user can neither create
            ' entries of this history type nor reach them through the grid.
            btn_addaction.Enabled = False
            dg_action.Enabled = False
        End If

        If strJur.Substring(2, 1) = "0" Then '通話履歴作成
            btn_addcall.Enabled = False
            dg_call.Enabled = False
        End If

        If strJur.Substring(3, 1) = "0" Then '商談履歴作成
            btn_addbusiness.Enabled = False
            dg_business.Enabled = False
        End If

        If strJur.Substring(4, 1) = "0" Then '訪問履歴作成
            btn_addvisit.Enabled = False
            dg_visit.Enabled = False
        End If

        If strJur.Substring(8, 1) = "0" Then '見積履歴作成
            btn_addmitsumori.Enabled = False
            dg_mitsumori.Enabled = False
        End If

        If strJur.Substring(9, 1) = "0" Then '請求履歴作成
            btn_addskyu.Enabled = False
            dg_skyu.Enabled = False
        End If

    End Sub

    Private Sub ForMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Permissions are applied before the form is first shown, so a restricted user never sees
        ' those controls enabled.
        SetOperate()
        '最初のカーソルは検索キーワード入力欄にあります。

        Me.txt_go.Focus()


    End Sub


    Private Sub ForMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' Enter acts like Tab here. Focus moves forward to the next tab-stop control, descends into
    ''' containers and wraps from the last control back to the first. The other KeyDown handlers
    ''' below repeat this same body.
    ''' </summary>
    Private Sub txt_go_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_go.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub btn_go_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_go.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub lb_customers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lb_customers.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub btn_basic_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub btn_set_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_set.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub btn_dmevent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_dmevent.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub btn_addcustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_addcustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub btn_edit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_edit.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub btn_addaction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_addaction.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub btn_addvisit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_addvisit.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub btn_addcall_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_addcall.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub btn_addbusiness_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_addbusiness.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub txt_go_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_go.GotFocus
        ' The two calls are paired, so whatever SetControlBackColor applies when the search box
        ' gains focus is undone by CleanControlBackColor when it loses focus.
        SetControlBackColor(Me.txt_go)
    End Sub

    Private Sub txt_go_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_go.LostFocus
        CleanControlBackColor(Me.txt_go)
    End Sub

    Private Sub btn_Analy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_Analy.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub pb_china_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb_china.Click
        Try
            ' Any failure to launch the browser is shown as a warning and is not passed up to the
            ' caller.
            ' Hands the address to the desktop's opener (Mono's shell-execute of an address fails).
            System.Diagnostics.Process.Start("xdg-open", "http://www.vendor.example")
        Catch ex As Exception
            ' Style 48 is the exclamation icon, so the exception text appears as a warning under
            ' the 基本情報 caption.
            MsgBox(ex.Message, 48, "基本情報")
        End Try
    End Sub

    ''' <summary>
    ''' Positions and fills a hint label next to a control when hints are on. Below the search box
    ''' it uses a 2-pixel gap and a fixed height of 30; for any other control it goes to the right
    ''' with a 4-pixel gap and takes the control's own height. The int argument sets the label
    ''' width. It does not start myTimer itself.
    ''' </summary>
    Private Function ShowMeg(ByVal contr As Control, ByVal mg As String, ByVal int As Integer, ByVal lab As Control) As Object

        Dim mypoint As System.Drawing.Point
        If helptextfalg = True Then
            mypoint = contr.Location
            ' The special case is chosen by the control's Name string, so renaming the search box
            ' sends it to the side-placement branch.
            If contr.Name = "txt_go" Then
                mypoint.Y = mypoint.Y + contr.Height + 2
                lab.Location = mypoint
                lab.Size = New System.Drawing.Size(int, 30)
            Else
                mypoint.X = mypoint.X + contr.Width + 4
                lab.Location = mypoint
                lab.Size = New System.Drawing.Size(int, contr.Height)
            End If

            lab.Text = mg
            lab.Visible = True
        End If

    End Function

    Private Sub txt_go_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_go.MouseHover
        If helptextfalg = True Then
            Dim myPoint As Point
            ' Example: a search box at Y=20 with a height of 23 puts the hint at Y=45, just under
            ' its bottom edge.
            myPoint = Me.txt_go.Location
            myPoint.Y = myPoint.Y + Me.txt_go.Height + 2
            Me.lab_mg.Location = myPoint
            Me.lab_mg.Size = New System.Drawing.Size(180, 30)
            Me.lab_mg.Text = "顧客情報に登録した情報から" + ControlChars.CrLf + "単語で素早く検索できます!"
            Me.lab_mg.Visible = True
            ' On its next tick, the timer hides this hint and every other visible one, so a hint
            ' under a mouse that stays still still disappears.
            myTimer.Start()
        End If
    End Sub

    Private Sub txt_go_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_go.MouseLeave

        ' Leaving hides the hint at once, without waiting for the timer.
        Me.lab_mg.Visible = False

    End Sub

    Private Sub dg_action_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_action.MouseHover
        If helptextfalg = True Then
            ' The size is set before the position is computed, because the centering below uses
            ' the label's width.
            Me.lab_meg_action.Size = New System.Drawing.Size(180, 30)
            Dim myPoint As Point

            myPoint = Me.dg_action.Location

            ' The label is centered over the grid. Example: a grid at X=10 with width 300 and a
            ' label 180 wide gives 10 + 150 − 90 = 70. The "/" division yields a Double that is
            ' converted back to Integer on assignment.
            myPoint.X = myPoint.X + Me.dg_action.Width / 2 - Me.lab_meg_action.Width / 2
            ' Lifting the label 35 pixels with its height of 30 leaves a 5-pixel gap above the
            ' grid. A grid within 35 pixels of its container's top pushes the label partly out of
            ' view.
            myPoint.Y = myPoint.Y - 35
            Me.lab_meg_action.Location = myPoint
            Me.lab_meg_action.Text = "ダブルクリックで" + ControlChars.CrLf + "履歴情報を詳細で表示します。"

            Me.lab_meg_action.Visible = True
            myTimer.Start()
        End If

    End Sub

    Private Sub dg_action_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_action.MouseLeave

        Me.lab_meg_action.Visible = False
    End Sub

    Private Sub dg_visit_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_visit.MouseHover
        If helptextfalg = True Then
            Me.lab_meg_visit.Size = New System.Drawing.Size(180, 30)
            Dim myPoint As Point

            myPoint = Me.dg_visit.Location

            ' The same centering as the action grid, using the label width set just above.
            myPoint.X = myPoint.X + Me.dg_visit.Width / 2 - Me.lab_meg_visit.Width / 2
            myPoint.Y = myPoint.Y - 35
            Me.lab_meg_visit.Location = myPoint
            Me.lab_meg_visit.Text = "ダブルクリックで" + ControlChars.CrLf + "履歴情報を詳細で表示します。"

            Me.lab_meg_visit.Visible = True
            myTimer.Start()
        End If

    End Sub

    Private Sub dg_visit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_visit.MouseLeave

        Me.lab_meg_visit.Visible = False
    End Sub

    Private Sub dg_call_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_call.MouseHover
        If helptextfalg = True Then
            Me.lab_meg_call.Size = New System.Drawing.Size(180, 30)
            Dim myPoint As Point

            myPoint = Me.dg_call.Location

            ' The same centering as the action grid, using the label width set just above.
            myPoint.X = myPoint.X + Me.dg_call.Width / 2 - Me.lab_meg_call.Width / 2
            myPoint.Y = myPoint.Y - 35

            Me.lab_meg_call.Location = myPoint
            Me.lab_meg_call.Text = "ダブルクリックで" + ControlChars.CrLf + "履歴情報を詳細で表示します。"

            Me.lab_meg_call.Visible = True
            myTimer.Start()
        End If

    End Sub

    Private Sub dg_call_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_call.MouseLeave

        Me.lab_meg_call.Visible = False
    End Sub

    Private Sub dg_business_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_business.MouseHover
        If helptextfalg = True Then
            Me.lab_meg_business.Size = New System.Drawing.Size(180, 30)
            Dim myPoint As Point


            myPoint = Me.dg_business.Location

            ' The same centering as the action grid, using the label width set just above.
            myPoint.X = myPoint.X + Me.dg_business.Width / 2 - Me.lab_meg_business.Width / 2
            myPoint.Y = myPoint.Y - 35

            Me.lab_meg_business.Location = myPoint
            Me.lab_meg_business.Text = "ダブルクリックで" + ControlChars.CrLf + "履歴情報を詳細で表示します。"

            Me.lab_meg_business.Visible = True
            myTimer.Start()
        End If

    End Sub

    Private Sub dg_business_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_business.MouseLeave

        Me.lab_meg_business.Visible = False
    End Sub

    Private Sub dg_mitsumori_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_mitsumori.MouseHover
        If helptextfalg = True Then
            Me.lab_meg_mits.Size = New System.Drawing.Size(180, 30)
            Dim myPoint As Point

            myPoint = Me.dg_mitsumori.Location

            ' The same centering as the action grid, using the label width set just above.
            myPoint.X = myPoint.X + Me.dg_mitsumori.Width / 2 - Me.lab_meg_mits.Width / 2
            myPoint.Y = myPoint.Y - 35

            Me.lab_meg_mits.Location = myPoint
            Me.lab_meg_mits.Text = "ダブルクリックで" + ControlChars.CrLf + "履歴情報を詳細で表示します。"
            Me.lab_meg_mits.Visible = True
            myTimer.Start()
        End If
    End Sub

    Private Sub dg_mitsumori_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_mitsumori.MouseLeave
        Me.lab_meg_mits.Visible = False
    End Sub

    Private Sub dg_skyu_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_skyu.MouseHover
        If helptextfalg = True Then
            Me.lab_meg_skyu.Size = New System.Drawing.Size(180, 30)
            Dim myPoint As Point

            myPoint = Me.dg_skyu.Location

            ' The same centering as the action grid, using the label width set just above.
            myPoint.X = myPoint.X + Me.dg_skyu.Width / 2 - Me.lab_meg_skyu.Width / 2
            myPoint.Y = myPoint.Y - 35

            Me.lab_meg_skyu.Location = myPoint
            Me.lab_meg_skyu.Text = "ダブルクリックで" + ControlChars.CrLf + "履歴情報を詳細で表示します。"
            Me.lab_meg_skyu.Visible = True
            myTimer.Start()
        End If
    End Sub

    Private Sub dg_skyu_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_skyu.MouseLeave
        Me.lab_meg_skyu.Visible = False
    End Sub


    Private Sub FilesView_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilesView.MouseHover
        If helptextfalg = True Then
            Me.lab_meg_files.Size = New System.Drawing.Size(180, 30)
            Dim myPoint As Point

            myPoint = Me.FilesView.Location

            ' The same centering as the action grid, using the label width set just above.
            myPoint.X = myPoint.X + Me.FilesView.Width / 2 - Me.lab_meg_files.Width / 2
            myPoint.Y = myPoint.Y - 35

            Me.lab_meg_files.Location = myPoint
            Me.lab_meg_files.Text = "ダブルクリックで" + ControlChars.CrLf + "履歴情報を詳細で表示します。"

            Me.lab_meg_files.Visible = True
            myTimer.Start()
        End If
    End Sub

    Private Sub FilesView_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilesView.MouseLeave
        Me.lab_meg_files.Visible = False
    End Sub

    ''' <summary>
    ''' One shared timer serves all eight hint labels, so any tick hides whichever hints are
    ''' showing, not only the one whose hover started it.
    ''' </summary>
    Private Sub myTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles myTimer.Tick
        If Me.lab_meg_business.Visible = True Then
            Me.lab_meg_business.Visible = False
        End If

        If Me.lab_meg_call.Visible = True Then
            Me.lab_meg_call.Visible = False
        End If

        If Me.lab_meg_action.Visible = True Then
            Me.lab_meg_action.Visible = False
        End If

        If Me.lab_meg_visit.Visible = True Then
            Me.lab_meg_visit.Visible = False
        End If

        If Me.lab_mg.Visible = True Then
            Me.lab_mg.Visible = False
        End If

        If Me.lab_meg_mits.Visible = True Then
            Me.lab_meg_mits.Visible = False
        End If

        If Me.lab_meg_skyu.Visible = True Then
            Me.lab_meg_skyu.Visible = False
        End If

        If Me.lab_meg_files.Visible = True Then
            Me.lab_meg_files.Visible = False
        End If
        ' Stopping makes the timer fire once per Start, so hints are hidden one interval after a
        ' hover and the timer stays idle until the next hover.
        myTimer.Stop()
    End Sub

    Private Sub btn_Analy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Analy.Click
        Dim fa As ForAnaly
        Try
            fa = New ForAnaly
            With fa
                ' When SetForm reports False, the analysis window is abandoned before it is shown.
                If Not .SetForm() Then
                    .Dispose()
                    Return
                End If
                .ShowDialog()
            End With

        Catch ex As Exception
            ' The error is shown as a warning and the handler returns, but the Finally block below
            ' still runs.
            MsgBox(ex.Message, 48, "エラー")
            Return

        Finally
            ' Finally releases the analysis form once its dialog has closed or an error has been
            ' shown.
            fa.Dispose()
        End Try

    End Sub


    Private Sub btn_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Help opens only when CUSTOMER.HLP sits in the application's base directory; otherwise
        ' the click does nothing.
        If System.IO.File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP") = True Then
            ' The window handle is narrowed from Int64 to Integer for this call.
            WinHelp(CInt(Me.Handle.ToInt64), System.AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP", 1, 1)
        End If

    End Sub


    Private Sub Pb_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pb_help.Click

        ' The same check as btn_help_Click: help opens only if CUSTOMER.HLP exists in the base
        ' directory.
        If System.IO.File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP") = True Then
            WinHelp(CInt(Me.Handle.ToInt64), System.AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP", 1, 1)
        End If

    End Sub

End Class
