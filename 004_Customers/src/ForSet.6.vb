' Handles three jobs on the settings form: saving outgoing mail settings into M_SYSTEM, copying
' the database file named by the "dbpath" app setting to a path the user picks, and giving many
' inputs the same keyboard and focus behavior. The mail handler checks its text boxes in a fixed
' order. Only when they all pass does it open one SqlBasic, run six parameterized updates through
' it and dispose it in Finally. btn_select_dbpath fills txt_dbpath and btn_ok reads it, so that
' text box is the only state the two backup handlers share. The remaining handlers turn Enter into
' a forward focus move and pair SetControlBackColor with CleanControlBackColor on focus gain and
' loss.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Public Class ForSet
    Inherits System.Windows.Forms.Form

#Region "SMTP情報"
    ''' <summary>
    ''' Checks the SMTP inputs one at a time and stops at the first failure. It shows a message,
    ''' puts the cursor in that box and returns before any database work, so each click reports at
    ''' most one problem. The order is: server, password, port (present, then format), user name
    ''' from txt_email, display name, and reply-to address (present, then IsValidEmail). Values are
    ''' written only when every check passes.
    ''' </summary>
    Private Sub btn_smtp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_smtp.Click
        ' Because the text is trimmed first, a box holding only spaces counts as empty here and in
        ' every check below.
        If txt_server.Text.Trim = "" Then
            MsgBox("メール送信サーバを入力してください。", MsgBoxStyle.Information, "SMTP情報")
            txt_server.Focus()
            Exit Sub
        End If
        If txt_pwd.Text.Trim = "" Then
            MsgBox("パスワードを入力してください。", MsgBoxStyle.Information, "SMTP情報")
            txt_pwd.Focus()
            Exit Sub
        End If
        If txt_port.Text.Trim = "" Then
            MsgBox("送信ポートを入力してください。", MsgBoxStyle.Information, "SMTP情報")
            txt_port.Focus()
            Exit Sub
        End If
        ' The pattern allows only digits and needs at least one digit from 1 to 9. So "587" and
        ' "0025" pass, while "0", "000", "25a", "+25" and "-25" fail. The text itself is what gets
        ' stored, so "0025" is saved as "0025", not as 25.
        If Regex.IsMatch(txt_port.Text.Trim, "^[0-9]*[1-9][0-9]*$") = False Then
            MsgBox("正しい送信ポートを入力してください。", MsgBoxStyle.Information, "SMTP情報")
            txt_port.Focus()
            Exit Sub
        End If
        If txt_email.Text.Trim = "" Then
            MsgBox("ユーザ名を入力してください。", MsgBoxStyle.Information, "SMTP情報")
            txt_email.Focus()
            Exit Sub
        End If
        If txt_dispaly_name.Text.Trim = "" Then
            MsgBox("送信元の表示名を入力してください。", MsgBoxStyle.Information, "SMTP情報")
            txt_dispaly_name.Focus()
            Exit Sub
        End If
        If txt_re_email.Text.Trim = "" Then
            MsgBox("返信先メールアドレスを入力してください。", MsgBoxStyle.Information, "SMTP情報")
            txt_re_email.Focus()
            Exit Sub
        End If
        ' IsValidEmail is applied only to the reply-to address; txt_email is checked for presence
        ' alone.
        If Not IsValidEmail(txt_re_email.Text.Trim) Then
            MsgBox("正しい返信先メールアドレスを入力してください。", MsgBoxStyle.Information, "SMTP情報")
            txt_re_email.Focus()
            Exit Sub
        End If
        ' Declared before Try so that Finally can reach it. It is still Nothing if the SqlBasic
        ' constructor throws, which is why Finally tests it before calling Dispose.
        Dim db As SqlBasic = Nothing
        Try
            db = New SqlBasic
            ' Each row of M_SYSTEM is picked by a fixed SYSTE_ID key, and the new value fills the
            ' single "?" placeholder. OleDb binds placeholders by position, so the "@SYSTEM_VALUE"
            ' name is only a label. C_UPDATE gets Now turned into text by string concatenation, so
            ' its format follows the current culture. Now is read again for each statement, so the
            ' six timestamps can differ slightly.
            db.execute("update M_SYSTEM set SYSTEM_VALUE=?,C_UPDATE='" & Now & "'where  SYSTE_ID='system_email_server'", New OleDbParameter("@SYSTEM_VALUE", txt_server.Text.Trim))
            db.execute("update M_SYSTEM set SYSTEM_VALUE=?,C_UPDATE='" & Now & "'where  SYSTE_ID='system_email_uid'", New OleDbParameter("@SYSTEM_VALUE", txt_email.Text.Trim))
            ' The password is stored trimmed, so any leading or trailing spaces typed into txt_pwd
            ' are not kept.
            db.execute("update M_SYSTEM set SYSTEM_VALUE=?,C_UPDATE='" & Now & "'where  SYSTE_ID='system_email_pwd'", New OleDbParameter("@SYSTEM_VALUE", txt_pwd.Text.Trim))
            ' The port goes in as the validated text, not as a number.
            db.execute("update M_SYSTEM set SYSTEM_VALUE=?,C_UPDATE='" & Now & "'where  SYSTE_ID='system_email_port'", New OleDbParameter("@SYSTEM_VALUE", txt_port.Text.Trim))
            db.execute("update M_SYSTEM set SYSTEM_VALUE=?,C_UPDATE='" & Now & "'where  SYSTE_ID='system_email_re_mail'", New OleDbParameter("@SYSTEM_VALUE", txt_re_email.Text.Trim))
            db.execute("update M_SYSTEM set SYSTEM_VALUE=?,C_UPDATE='" & Now & "'where  SYSTE_ID='system_email_dis_name'", New OleDbParameter("@SYSTEM_VALUE", txt_dispaly_name.Text.Trim))
            ' Reached only after all six execute calls return. An exception in any of them jumps
            ' to Catch, which skips the later updates and this message.
            MsgBox("SMTP情報を修正しました。", MsgBoxStyle.Information, "SMTP情報")
        Catch ex As Exception
            ' Shows the exception text under an error title. The form and its inputs are left as
            ' they were, so the user can correct them and click again.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' Runs after success and after failure alike, so the SqlBasic is disposed on both
            ' paths.
            If Not db Is Nothing Then db.Dispose()
            db = Nothing
        End Try
    End Sub
#End Region

#Region "DBバックアップ"
    ''' <summary>
    ''' Only fills txt_dbpath; nothing is created or copied until btn_ok is clicked. On Cancel the
    ''' box keeps its previous text. The filter limits the listing to *.MDB files.
    ''' </summary>
    Private Sub btn_select_dbpath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_select_dbpath.Click
        Dim newFileDialog As New System.Windows.Forms.SaveFileDialog
        newFileDialog.Filter = "MDBファイル (*.MDB)|*.MDB"
        Dim ret As DialogResult = newFileDialog.ShowDialog()
        If ret = Windows.Forms.DialogResult.OK Then
            txt_dbpath.Text = newFileDialog.FileName
        End If
        ' The dialog is created fresh on every click, so it is disposed here rather than kept on
        ' the form.
        newFileDialog.Dispose()
    End Sub
    ''' <summary>
    ''' Copies the database file to the path in txt_dbpath, replacing any file already there. An
    ''' empty or blank box returns at once, with no message.
    ''' </summary>
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        If txt_dbpath.Text.Trim = "" Then
            Exit Sub
        End If
        Try
            ' Set inside Try so that Finally restores the default cursor on every way out,
            ' including the early Exit Sub below and any exception.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' GetDirectoryName keeps only the folder part: "D:\bk\a.MDB" gives "D:\bk". A bare
            ' file name such as "a.MDB" gives "". A root such as "D:\" gives Nothing, which VB's
            ' "=" treats as equal to "". In both cases the backup ends without a message.
            Dim dirPath As String = System.IO.Path.GetDirectoryName(txt_dbpath.Text)
            If dirPath = "" Then
                Exit Sub
            End If
            ' CreateDirectory builds every missing level, so a path into folders that do not exist
            ' yet, such as "D:\bk\2\a.MDB", still works.
            If Not System.IO.Directory.Exists(dirPath) Then
                System.IO.Directory.CreateDirectory(dirPath)
            End If

            ' The source is the file named by the "dbpath" key in appSettings. If that file is
            ' missing, nothing is copied and no message is shown.
            If System.IO.File.Exists(Configuration.ConfigurationSettings.AppSettings("dbpath")) Then
                ' The third argument True lets Copy overwrite an existing file at the destination.
                ' Errors such as an invalid path or denied access throw, and Catch reports them.
                System.IO.File.Copy(Configuration.ConfigurationSettings.AppSettings("dbpath"), txt_dbpath.Text.Trim, True)
                MsgBox("DBファイルバックアップしました。", MsgBoxStyle.Information, "システム")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
#End Region

#Region "キーイベント"
    ''' <summary>
    ''' Enter moves focus to the next control. The four True arguments mean forward order, tab stops
    ''' only, controls inside containers included, and wrap from the last control back to the first.
    ''' Every KeyDown handler in this region makes this same call, so a change in Enter navigation
    ''' means editing each handler or changing the controls' TabIndex order.
    ''' </summary>
    Private Sub btn_open_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_open.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_add_license_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' Only Enter is tested and e.Handled is not set, so every other key keeps its normal effect in
    ''' the box.
    ''' </summary>
    Private Sub txt_dispaly_name_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_dispaly_name.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' SetControlBackColor runs when the box gains focus and CleanControlBackColor when it loses
    ''' it. Every control in this region that has one of these handlers also has the other, so add
    ''' or remove them in pairs or the color set on entry will remain.
    ''' </summary>
    Private Sub txt_dispaly_name_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_dispaly_name.GotFocus
        SetControlBackColor(txt_dispaly_name)
    End Sub
    Private Sub txt_dispaly_name_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_dispaly_name.LostFocus
        CleanControlBackColor(txt_dispaly_name)
    End Sub

    ''' <summary>
    ''' The reply-to box advances on Enter like the display name box. No address check happens here;
    ''' that waits for btn_smtp_Click.
    ''' </summary>
    Private Sub txt_re_email_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_re_email.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub txt_re_email_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_re_email.GotFocus
        SetControlBackColor(txt_re_email)
    End Sub
    Private Sub txt_re_email_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_re_email.LostFocus
        CleanControlBackColor(txt_re_email)
    End Sub

    ''' <summary>
    ''' Enter in the backup path box only moves focus. It does not start the backup, which happens
    ''' only through btn_ok_Click.
    ''' </summary>
    Private Sub txt_dbpath_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_dbpath.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' Each focus handler passes its own control by name rather than using sender. A handler copied
    ''' for a new control must therefore have that name changed as well.
    ''' </summary>
    Private Sub txt_dbpath_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_dbpath.GotFocus
        SetControlBackColor(txt_dbpath)
    End Sub
    Private Sub txt_dbpath_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_dbpath.LostFocus
        CleanControlBackColor(txt_dbpath)
    End Sub

    Private Sub btn_select_dbpath_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_select_dbpath.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' On btn_ok, KeyDown only advances focus. It does not call btn_ok_Click.
    ''' </summary>
    Private Sub btn_ok_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_ok.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' txt_item_no and txt_filename use the same Enter navigation, and their color pairs follow a
    ''' little further down.
    ''' </summary>
    Private Sub txt_item_no_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_item_no.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub txt_filename_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_filename.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub txt_filename_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_filename.GotFocus
        SetControlBackColor(txt_filename)
    End Sub
    Private Sub txt_filename_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_filename.LostFocus
        CleanControlBackColor(txt_filename)
    End Sub
    Private Sub txt_item_no_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_item_no.GotFocus
        SetControlBackColor(txt_item_no)
    End Sub
    Private Sub txt_item_no_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_item_no.LostFocus
        CleanControlBackColor(txt_item_no)
    End Sub

    ''' <summary>
    ''' Text boxes, combo boxes and the checked list box all get identical Enter handling. Since
    ''' KeyCode is compared only with Enter, arrow keys and typing keep their normal effect in these
    ''' controls.
    ''' </summary>
    Private Sub txt_EMP_NAME_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_EMP_NAME.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_BELONG_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_BELONG.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' cmb_STATUS moves on with Enter like cmb_BELONG; nothing here reads the selected item.
    ''' </summary>
    Private Sub cmb_STATUS_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_STATUS.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_E_MAIL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_E_MAIL.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_TEL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_TEL.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' txt_PASSWORD and txt_PASSWORD2 share the same navigation. No handler in this file compares
    ''' their contents.
    ''' </summary>
    Private Sub txt_PASSWORD_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_PASSWORD.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_PASSWORD2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_PASSWORD2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The employee buttons react to Enter here only by moving focus. None of these KeyDown
    ''' handlers calls a click routine.
    ''' </summary>
    Private Sub btn_addemployee_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_addemployee.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_editemployee_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_editemployee.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_outputemployee_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_delemployeeitem_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_delemployeeitem.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_clearemployee_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_clearemployee.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' In clb_AUTHORITY, Enter leaves the list. Space still toggles the current item's check,
    ''' because only Enter is tested.
    ''' </summary>
    Private Sub clb_AUTHORITY_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles clb_AUTHORITY.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' cmb_excelname gets the color pair here but no Enter handler in this region.
    ''' </summary>
    Private Sub cmb_excelname_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_excelname.GotFocus
        SetControlBackColor(cmb_excelname)
    End Sub
    Private Sub cmb_excelname_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_excelname.LostFocus
        CleanControlBackColor(cmb_excelname)
    End Sub

    ''' <summary>
    ''' The following pairs, through clb_AUTHORITY, cover the same controls as the Enter handlers
    ''' above, so each of those controls both advances on Enter and changes color on focus.
    ''' </summary>
    Private Sub txt_EMP_NAME_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_EMP_NAME.GotFocus
        SetControlBackColor(txt_EMP_NAME)
    End Sub
    Private Sub txt_EMP_NAME_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_EMP_NAME.LostFocus
        CleanControlBackColor(txt_EMP_NAME)
    End Sub

    Private Sub cmb_BELONG_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_BELONG.GotFocus
        SetControlBackColor(cmb_BELONG)
    End Sub
    Private Sub cmb_BELONG_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_BELONG.LostFocus
        CleanControlBackColor(cmb_BELONG)
    End Sub

    Private Sub cmb_STATUS_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_STATUS.GotFocus
        SetControlBackColor(cmb_STATUS)
    End Sub
    Private Sub cmb_STATUS_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_STATUS.LostFocus
        CleanControlBackColor(cmb_STATUS)
    End Sub

    Private Sub txt_E_MAIL_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_E_MAIL.GotFocus
        SetControlBackColor(txt_E_MAIL)
    End Sub
    Private Sub txt_E_MAIL_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_E_MAIL.LostFocus
        CleanControlBackColor(txt_E_MAIL)
    End Sub

    Private Sub txt_TEL_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_TEL.GotFocus
        SetControlBackColor(txt_TEL)
    End Sub
    Private Sub txt_TEL_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_TEL.LostFocus
        CleanControlBackColor(txt_TEL)
    End Sub

    ''' <summary>
    ''' Password boxes change color on focus just like the other text boxes.
    ''' </summary>
    Private Sub txt_PASSWORD_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_PASSWORD.GotFocus
        SetControlBackColor(txt_PASSWORD)
    End Sub
    Private Sub txt_PASSWORD_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_PASSWORD.LostFocus
        CleanControlBackColor(txt_PASSWORD)
    End Sub

    Private Sub txt_PASSWORD2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_PASSWORD2.GotFocus
        SetControlBackColor(txt_PASSWORD2)
    End Sub
    Private Sub txt_PASSWORD2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_PASSWORD2.LostFocus
        CleanControlBackColor(txt_PASSWORD2)
    End Sub

    Private Sub clb_AUTHORITY_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clb_AUTHORITY.GotFocus
        SetControlBackColor(clb_AUTHORITY)
    End Sub
    Private Sub clb_AUTHORITY_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clb_AUTHORITY.LostFocus
        CleanControlBackColor(clb_AUTHORITY)
    End Sub

    ''' <summary>
    ''' The event controls (name, notice combo, date picker and their buttons) follow the same Enter
    ''' rule as the employee group above.
    ''' </summary>
    Private Sub txt_EVENT_NAME_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_EVENT_NAME.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub cmb_EVENT_NOTICE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_EVENT_NOTICE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' For the DateTimePicker, Enter leaves the control. Other keys still edit the date fields as
    ''' usual.
    ''' </summary>
    Private Sub dtp_EVENT_DATE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_EVENT_DATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_cleardmevent_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cleardmevent.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' Add, edit and delete buttons for events only move focus on Enter here. Their actions run
    ''' through click handlers, not through these.
    ''' </summary>
    Private Sub btn_adddmevent_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_adddmevent.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_editdmevent_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_editdmevent.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_outputdmevent_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_deldmevent_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_deldmevent.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The event name, notice, date and memo controls get the color pair. txt_MEMO has no Enter
    ''' handler in this region, so in that box Enter keeps its default behavior.
    ''' </summary>
    Private Sub txt_EVENT_NAME_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_EVENT_NAME.GotFocus
        SetControlBackColor(txt_EVENT_NAME)
    End Sub
    Private Sub txt_EVENT_NAME_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_EVENT_NAME.LostFocus
        CleanControlBackColor(txt_EVENT_NAME)
    End Sub
    Private Sub cmb_EVENT_NOTICE_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_EVENT_NOTICE.GotFocus
        SetControlBackColor(cmb_EVENT_NOTICE)
    End Sub
    Private Sub cmb_EVENT_NOTICE_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_EVENT_NOTICE.LostFocus
        CleanControlBackColor(cmb_EVENT_NOTICE)
    End Sub
    Private Sub dtp_EVENT_DATE_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtp_EVENT_DATE.GotFocus
        SetControlBackColor(dtp_EVENT_DATE)
    End Sub
    Private Sub dtp_EVENT_DATE_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtp_EVENT_DATE.LostFocus
        CleanControlBackColor(dtp_EVENT_DATE)
    End Sub
    Private Sub txt_MEMO_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_MEMO.GotFocus
        SetControlBackColor(txt_MEMO)
    End Sub
    Private Sub txt_MEMO_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_MEMO.LostFocus
        CleanControlBackColor(txt_MEMO)
    End Sub

    ''' <summary>
    ''' cmb_CATEGORY and txt_P_VAL advance on Enter. Their color pairs follow after the button
    ''' handlers below.
    ''' </summary>
    Private Sub cmb_CATEGORY_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_CATEGORY.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub TXT_SORT_NO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub txt_P_VAL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_P_VAL.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' On rd_useable and rd_useunable, Enter moves focus without changing which radio button is
    ''' checked.
    ''' </summary>
    Private Sub rd_useable_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rd_useable.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub rd_useunable_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rd_useunable.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_clear_pref_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_clear_pref.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_add_pref_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_add_pref.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_edit_pref_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_edit_pref.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' btn_asc and btn_dec also only move focus on Enter. Nothing about ordering happens in these
    ''' handlers.
    ''' </summary>
    Private Sub btn_asc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_asc.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_dec_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_dec.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_del_pref_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_del_pref.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' The color pair for cmb_CATEGORY and txt_P_VAL matches their Enter handlers above.
    ''' </summary>
    Private Sub cmb_CATEGORY_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_CATEGORY.GotFocus
        SetControlBackColor(cmb_CATEGORY)
    End Sub
    Private Sub cmb_CATEGORY_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_CATEGORY.LostFocus
        CleanControlBackColor(cmb_CATEGORY)
    End Sub
    Private Sub txt_P_VAL_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_P_VAL.GotFocus
        SetControlBackColor(txt_P_VAL)
    End Sub
    Private Sub txt_P_VAL_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_P_VAL.LostFocus
        CleanControlBackColor(txt_P_VAL)
    End Sub
    ''' <summary>
    ''' txt_path, btn_selectpath and btn_pref_input form one Enter chain. Only txt_path also gets
    ''' the color pair.
    ''' </summary>
    Private Sub txt_path_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_path.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_selectpath_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_selectpath.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_pref_input_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_pref_input.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub txt_path_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_path.GotFocus
        SetControlBackColor(txt_path)
    End Sub
    Private Sub txt_path_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_path.LostFocus
        CleanControlBackColor(txt_path)
    End Sub

    ''' <summary>
    ''' The customer path box and its buttons use the same forward move. Only txt_customer_path gets
    ''' the color pair below.
    ''' </summary>
    Private Sub txt_customer_path_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_customer_path.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_path_customer_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_path_customer.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_read_customer_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_read_customer.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_customer_input_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_customer_input.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' btn_fildset advances on Enter like the other customer buttons.
    ''' </summary>
    Private Sub btn_fildset_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_fildset.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_customer_path_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_customer_path.GotFocus
        SetControlBackColor(txt_customer_path)
    End Sub
    Private Sub txt_customer_path_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_customer_path.LostFocus
        CleanControlBackColor(txt_customer_path)
    End Sub

    ''' <summary>
    ''' cmb_PRINT_NAME and rd_mm are the last Enter handlers in the file. Because wrapping is on,
    ''' Enter on the final tab stop sends focus back to the first control on the form.
    ''' </summary>
    Private Sub cmb_PRINT_NAME_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_PRINT_NAME.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub rd_mm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rd_mm.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

#End Region

End Class
