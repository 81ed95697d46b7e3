' Sends a bulk email to the customers in a DataSet handed in through SetMdst, filling per-customer
' placeholders in a body template, and records each outcome. On Load, each row gets a permission
' label and empty columns for dates, result and body, and the table is bound to a read-only grid
' whose hidden first column is C_ID. On send, SetInfor looks up the latest visit, call, estimate
' and invoice dates, but only for the placeholders present in the body. The loop then builds and
' sends one message per permitted row through BASP21 and passes the whole DataSet, results
' included, to SqlAction.InsertItems with the selected event. Mail server settings are read from
' M_SYSTEM on every send, and both master-maintenance buttons check the eighth character of the
' employee's authority string.
Imports ADODB
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Public Class ForSendEmail
    Inherits System.Windows.Forms.Form

#Region " Windows フォームデザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region


    ''' <summary>
    ''' Grid column indexes that depend on the order in Setdg_customerDataGridStyles: C_ID is added
    ''' first with zero width, so index 0 reads the hidden customer ID used by the double-click
    ''' handler.
    ''' </summary>
    Const CON_COL_NO_C_ID As Decimal = 0
    Const CON_COL_NO_C_NAME As Decimal = 1

    ''' <summary>
    ''' Starts as an empty DataSet with no tables, so Load and the paint handler skip the grid until
    ''' a caller assigns a DataSet through SetMdst before the form is shown.
    ''' </summary>
    Private mdst As New DataSet
    Public WriteOnly Property SetMdst() As DataSet
        Set(ByVal Value As DataSet)
            mdst = Value
        End Set
    End Property

    ''' <summary>
    ''' Mail settings loaded from M_SYSTEM at the start of each send and combined into the BASP21
    ''' header, recipient and sender strings.
    ''' </summary>
    Private mserver As String
    Private mfromemail As String
    Private mpwd As String
    Private mport As String
    Private mdisname As String
    Private mremail As String


    '機能:登録画面の項目初期化処理
    '返り値:処理条件が正常終了された否か
    Public Function SetForm() As Boolean

        ' Stays False if anything in the Try throws; the caller is expected to dispose the form
        ' instead of showing it when False comes back.
        SetForm = False
        'ComboBox用のテーブル取得
        Dim dma_basic As Model.SqlBasic = Nothing
        Dim dst_basic As DataSet = Nothing
        Try
            dma_basic = New Model.SqlBasic
            dst_basic = New DataSet

            ' Events are listed newest ID first, so the combo box initially selects the highest
            ' EVENT_ID; its SelectedValue is later stored with the send results.
            dma_basic.GetItems("select EVENT_ID,EVENT_NAME from M_DMEVENT order by EVENT_ID desc", dst_basic, "table")
            With cmb_event
                .DataSource = dst_basic.Tables(0)
                .DisplayMember = "EVENT_NAME"
                .ValueMember = "EVENT_ID"
            End With
            ' Background colours for the form and the grid, given as RGB components.
            BackColor = Color.FromArgb(CType(250, Byte), CType(247, Byte), CType(238, Byte))
            dg_customer.BackgroundColor = Color.FromArgb(CType(255, Byte), CType(244, Byte), CType(228, Byte))
            Me.Setdg_customerDataGridStyles()

            ' The progress bar is shown only for the duration of a send and is hidden again in
            ' that handler's Finally block.
            ProgressBar1.Visible = False
            '設定初期値
            SetForm = True
        Catch ex As Exception
            ' On failure the message is shown and SetForm still returns False; the Finally block
            ' releases the data access object and the DataSet either way.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If dma_basic Is Nothing = False Then
                dma_basic.Dispose()
            End If
            dma_basic = Nothing
            If IsNothing(dst_basic) = False Then
                dst_basic.Dispose()
            End If
            dst_basic = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds the working columns that the grid and the send loop rely on, then labels each row from
    ''' its C_CANEMAIL value. It must run only once per DataSet, because adding a column whose name
    ''' already exists throws.
    ''' </summary>
    Private Sub SetC_CANEMAIL()
        If mdst Is Nothing Then
            Exit Sub
        End If
        With mdst.Tables(0).Columns()
            .Add("C_CANEMAIL_NAME", GetType(System.String))
            .Add("HOUMON", GetType(System.String))
            .Add("TOIAWASE", GetType(System.String))
            .Add("MITSUMORI", GetType(System.String))
            .Add("SEIKYU", GetType(System.String))
            .Add("SENDSUCCESS", GetType(System.String))
            .Add("MEMOS", GetType(System.String))
        End With
        Dim dma_customer As Model.SqlCustomer = Nothing
        Try
            dma_customer = New Model.SqlCustomer
            For Each dtr As DataRow In mdst.Tables(0).Rows
                ' A C_CANEMAIL of 0 becomes 許可 and any other value becomes 許可しない; the send loop
                ' mails only rows labelled 許可.
                If dtr("C_CANEMAIL") = 0 Then
                    dtr("C_CANEMAIL_NAME") = "許可"
                Else
                    dtr("C_CANEMAIL_NAME") = "許可しない"
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If dma_customer Is Nothing = False Then
                dma_customer.Dispose()
            End If
            dma_customer = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Fills the HOUMON, TOIAWASE, MITSUMORI and SEIKYU columns with each customer's latest date
    ''' from the matching log table. A query runs only when its placeholder appears in the body, so
    ''' a column whose placeholder is absent keeps its DBNull, and the send loop turns that into an
    ''' empty string.
    ''' </summary>
    Private Function SetInfor(ByVal da_basic As Model.SqlBasic)
        Dim dst_hou_toiawase As DataSet = Nothing
        Try
            dst_hou_toiawase = New DataSet
            Dim dtr_mdst As DataRow = Nothing
            Dim dtr_hou_toiawase As DataRow = Nothing
            ' Every lookup adds its own named table to the same scratch DataSet, so the four
            ' blocks never overwrite one another.
            If txt_body.Text.Trim.IndexOf("$$$HOUMON$$$") >= 0 Then
                '訪問ログテーブル
                da_basic.GetItems("select C_ID,max(V_DATE) as VDATE from T_VISITLOG group by C_ID ", dst_hou_toiawase, "T_VISITLOG")
                ' Making C_ID the primary key lets Rows.Find return the single grouped row for a
                ' customer; the group by guarantees at most one row per C_ID.
                Dim KeyColumn(0) As DataColumn
                KeyColumn(0) = dst_hou_toiawase.Tables("T_VISITLOG").Columns("C_ID")
                dst_hou_toiawase.Tables("T_VISITLOG").PrimaryKey = KeyColumn
                For Each dtr_mdst In mdst.Tables(0).Rows
                    dtr_hou_toiawase = dst_hou_toiawase.Tables("T_VISITLOG").Rows.Find(dtr_mdst("C_ID"))
                    If dtr_hou_toiawase Is Nothing = False Then
                        ' A customer with no row in the log gets an empty string, which fails
                        ' IsDate in the send loop and so replaces the placeholder with nothing.
                        dtr_mdst("HOUMON") = dtr_hou_toiawase("VDATE")
                    Else
                        dtr_mdst("HOUMON") = ""
                    End If
                Next
            End If

            ' Same lookup pattern as the visit log, using the latest CALL_DATE per customer.
            If txt_body.Text.Trim.IndexOf("$$$TOIAWASE$$$") >= 0 Then
                'Call Check Log
                da_basic.GetItems("select  C_ID,max(CALL_DATE) AS CALLDATE from T_CALL group by C_ID ", dst_hou_toiawase, "T_CALL")
                Dim KeyColumn(0) As DataColumn
                KeyColumn(0) = dst_hou_toiawase.Tables("T_CALL").Columns("C_ID")
                dst_hou_toiawase.Tables("T_CALL").PrimaryKey = KeyColumn

                For Each dtr_mdst In mdst.Tables(0).Rows
                    dtr_hou_toiawase = dst_hou_toiawase.Tables("T_CALL").Rows.Find(dtr_mdst("C_ID"))
                    If dtr_hou_toiawase Is Nothing = False Then
                        dtr_mdst("TOIAWASE") = dtr_hou_toiawase("CALLDATE")
                    Else
                        dtr_mdst("TOIAWASE") = ""
                    End If
                Next
            End If

            ' Same lookup pattern, using the latest estimate creation date per customer.
            If txt_body.Text.Trim.IndexOf("$$$MITSUMORI$$$") >= 0 Then
                ''見積りテーブル
                da_basic.GetItems("select C_ID,MAX(M_CREDATE) AS MCREDATE from T_MITSUMORI_H group by C_ID ", dst_hou_toiawase, "T_MITSUMORI_H")
                Dim KeyColumn(0) As DataColumn
                KeyColumn(0) = dst_hou_toiawase.Tables("T_MITSUMORI_H").Columns("C_ID")
                dst_hou_toiawase.Tables("T_MITSUMORI_H").PrimaryKey = KeyColumn

                For Each dtr_mdst In mdst.Tables(0).Rows
                    dtr_hou_toiawase = dst_hou_toiawase.Tables("T_MITSUMORI_H").Rows.Find(dtr_mdst("C_ID"))
                    If dtr_hou_toiawase Is Nothing = False Then
                        dtr_mdst("MITSUMORI") = dtr_hou_toiawase("MCREDATE")
                    Else
                        dtr_mdst("MITSUMORI") = ""
                    End If
                Next
            End If

            ' Same lookup pattern, using the latest invoice date per customer.
            If txt_body.Text.Trim.IndexOf("$$$SEIKYU$$$") >= 0 Then
                ''請求テーブル
                da_basic.GetItems("select C_ID,MAX(S_DATE) AS SDATE from T_SEIKYU_H group by C_ID ", dst_hou_toiawase, "T_SEIKYU_H")
                Dim KeyColumn(0) As DataColumn
                KeyColumn(0) = dst_hou_toiawase.Tables("T_SEIKYU_H").Columns("C_ID")
                dst_hou_toiawase.Tables("T_SEIKYU_H").PrimaryKey = KeyColumn

                For Each dtr_mdst In mdst.Tables(0).Rows
                    dtr_hou_toiawase = dst_hou_toiawase.Tables("T_SEIKYU_H").Rows.Find(dtr_mdst("C_ID"))
                    If dtr_hou_toiawase Is Nothing = False Then
                        dtr_mdst("SEIKYU") = dtr_hou_toiawase("SDATE")
                    Else
                        dtr_mdst("SEIKYU") = ""
                    End If
                Next
            End If

        Catch ex As Exception
            ' An error here is passed on to the caller, which shows it and stops the send.
            Throw
        Finally
            If dst_hou_toiawase Is Nothing = False Then
                dst_hou_toiawase.Dispose()
            End If
            dst_hou_toiawase = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Opens the event master editor and then reloads the combo box, so events added or renamed in
    ''' the dialog appear as soon as it closes.
    ''' </summary>
    Private Sub btn_edit_event_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_edit_event.Click
        '権限に対し操作可能性がチェック
        Dim employeeauthority As String
        employeeauthority = EMPLOYEE_ing.ProAUTHORITY
        ' The eighth character of the authority string controls this button; a "0" there blocks it
        ' before any form is created.
        If employeeauthority.Substring(7, 1) = "0" Then
            MsgBox("操作権限がありません。", MsgBoxStyle.Information, "マスタメンテナンス")
            Exit Sub
        End If

        Dim dma_basic As Model.SqlBasic = Nothing
        Dim dst_basic As DataSet = Nothing
        Dim frm_set As ForSet
        frm_set = New ForSet
        With frm_set
            .SetFlag_Eventid = True
            If .SetForm = False Then
                .Dispose()
                Exit Sub
            End If
            ' The reload below runs whatever result the dialog returns, because it follows
            ' ShowDialog unconditionally.
            .ShowDialog()
            Try
                dma_basic = New Model.SqlBasic
                dst_basic = New DataSet

                ' Same query as SetForm, rebinding the combo box to a fresh table after the dialog
                ' closes.
                dma_basic.GetItems("select EVENT_ID,EVENT_NAME from M_DMEVENT order by EVENT_ID desc", dst_basic, "table1")
                With cmb_event
                    .DataSource = dst_basic.Tables(0)
                    .DisplayMember = "EVENT_NAME"
                    .ValueMember = "EVENT_ID"
                End With

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                If dma_basic Is Nothing = False Then
                    dma_basic.Dispose()
                End If
                dma_basic = Nothing
                If IsNothing(dst_basic) = False Then
                    dst_basic.Dispose()
                End If
                dst_basic = Nothing
                If frm_set Is Nothing = False Then
                    frm_set.Dispose()
                End If
                frm_set = Nothing
            End Try
        End With
    End Sub

    ''' <summary>
    ''' On every repaint with at least one data row, the grid re-selects the row that holds the
    ''' current cell, so the highlight follows the current row.
    ''' </summary>
    Private Sub dg_customer_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_customer.Paint
        Dim dvw As DataView = Me.dg_customer.DataSource
        If mdst Is Nothing Then
            Exit Sub
        End If
        If mdst.Tables.Count < 1 Then
            Exit Sub
        End If
        If mdst.Tables(0).Rows.Count < 1 Then
            Exit Sub
        End If
        Me.dg_customer.Select(Me.dg_customer.CurrentCell.RowNumber)
    End Sub
    ''' <summary>
    ''' Binds the first table's DefaultView with add, edit and delete turned off, so the grid is
    ''' display-only while the send loop writes to the rows directly.
    ''' </summary>
    Private Function dg_customer_Fresh(ByVal dst As DataSet)
        With dst
            Dim vdate As DataView = .Tables(0).DefaultView
            vdate.AllowDelete = False
            vdate.AllowEdit = False
            vdate.AllowNew = False
            dg_customer.DataSource = vdate
            AdjustColWidth(dg_customer, "table", New Integer() {1, 2, 3, 4}, False)
        End With
    End Function
    ''' <summary>
    ''' Rebuilds the grid's table style from scratch: a zero-width C_ID column, followed by name,
    ''' email, permission label and send result.
    ''' </summary>
    Private Sub Setdg_customerDataGridStyles()
        dg_customer.TableStyles.Clear()
        Dim myGridTableStyle As DataGridTableStyle
        myGridTableStyle = New DataGridTableStyle
        Dim myGridColumnStyle As DataGridTextBoxColumn = Nothing
        ' The zero-width first column keeps C_ID in the grid for the double-click lookup without
        ' displaying it.
        myGridColumnStyle = New DataGridTextBoxColumn
        With myGridColumnStyle
            .MappingName = "C_ID"
            .Width = 0
        End With
        myGridTableStyle.GridColumnStyles.Add(myGridColumnStyle)

        SetDataGridStyles(myGridTableStyle, "C_NAME", "顧客名", "table")
        SetDataGridStyles(myGridTableStyle, "C_EMAIL", "メールアドレス", "table")
        SetDataGridStyles(myGridTableStyle, "C_CANEMAIL_NAME", "DM・メール送信許可", "table")
        SetDataGridStyles(myGridTableStyle, "SENDSUCCESS", "結果", "table")
        dg_customer.TableStyles.Add(myGridTableStyle)
    End Sub
    ''' <summary>
    ''' Validates subject and body, loads mail settings, fills the date placeholders, then sends one
    ''' message per row and records 成功 or 失敗 in SENDSUCCESS before saving everything through
    ''' InsertItems.
    ''' </summary>
    Private Sub btn_send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_send.Click
        If txt_subject.Text.Trim = "" Then
            MsgBox("メール件名を正しく入力してください。", MsgBoxStyle.Information, "メール一括送信")
            txt_subject.Focus()
            Exit Sub
        End If

        If txt_body.Text.Trim = "" Then
            MsgBox("メール本文を正しく入力してください。", MsgBoxStyle.Information, "メール一括送信")
            txt_body.Focus()
            Exit Sub
        End If

        Dim basp21 As BASP21Lib.Basp21Class
        Dim da_action As Model.SqlAction = Nothing
        Dim dtr_mdst As DataRow
        Dim mbody_before As String
        Dim mdate As String
        Dim mfrom As String
        Dim mheader As String
        Dim msubject As Object
        Dim mto As String
        Dim movalue As Object
        Try
            Me.Cursor = Cursors.WaitCursor
            basp21 = New BASP21Lib.Basp21Class
            da_action = New Model.SqlAction

            Dim dma_command As OleDb.OleDbCommand

            ' Each setting is a separate single-value query keyed by SYSTE_ID, and each command
            ' object is disposed right after use.
            dma_command = New OleDb.OleDbCommand("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_email_server'")
            mserver = da_action.GetFirstColFirstRowValue(dma_command)
            dma_command.Dispose()
            dma_command = New OleDb.OleDbCommand("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_email_uid'")
            mfromemail = da_action.GetFirstColFirstRowValue(dma_command)
            dma_command.Dispose()
            dma_command = New OleDb.OleDbCommand("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_email_pwd'")
            mpwd = da_action.GetFirstColFirstRowValue(dma_command)
            dma_command.Dispose()
            dma_command = New OleDb.OleDbCommand("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_email_port'")
            mport = da_action.GetFirstColFirstRowValue(dma_command)
            dma_command.Dispose()
            dma_command = New OleDb.OleDbCommand("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_email_dis_name'")
            mdisname = da_action.GetFirstColFirstRowValue(dma_command)
            dma_command.Dispose()
            dma_command = New OleDb.OleDbCommand("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_email_re_mail'")
            mremail = da_action.GetFirstColFirstRowValue(dma_command)
            dma_command.Dispose()

            ' An empty server setting stops the send before anything is mailed; Exit Sub still
            ' runs the Finally block, which hides the bar and restores the cursor.
            If mserver = "" Then
                MsgBox("メール送信サーバ情報を正しく設定してください。", MsgBoxStyle.Information, "メール一括送信")
                Exit Sub
            End If

            ' Must run before the loop, because the loop reads the date columns that this call
            ' fills.
            SetInfor(da_action)
            With Me.ProgressBar1
                .Minimum = 0
                ' The maximum is twice the row count and the loop below steps once per row; with 3
                ' rows the maximum is 6 and the loop stops at 3. The bar is then passed on to
                ' InsertItems.
                .Maximum = Me.mdst.Tables(0).Rows.Count * 2
                .Value = 0
                .Step = 1
                .Visible = True
            End With
            For Each dtr_mdst In mdst.Tables(0).Rows
                ' Every row starts again from the trimmed template, so one customer's substituted
                ' values never reach the next message.
                mbody_before = txt_body.Text.Trim
                ' Rows with a DBNull or empty C_EMAIL, or a label other than 許可, are marked 失敗
                ' without any attempt to send.
                If Not IsDBNull(dtr_mdst("C_EMAIL")) Then
                    If dtr_mdst("C_EMAIL") <> "" Then
                        If dtr_mdst("C_CANEMAIL_NAME") = "許可" Then
                            ' The customer placeholder becomes C_NAME immediately followed by
                            ' C_SHOW_NAME, with no separator.
                            mbody_before = mbody_before.Replace("$$$KOKYAKUMEI_KEISYO$$$", dtr_mdst("C_NAME") & dtr_mdst("C_SHOW_NAME"))
                            ' Dates are written with ToLongDateString in the current culture; a
                            ' value that is not a date, including the empty string from SetInfor
                            ' or DBNull, becomes an empty string.
                            If IsDate(dtr_mdst("HOUMON")) Then
                                mdate = CDate(dtr_mdst("HOUMON")).ToLongDateString()
                            Else
                                mdate = ""
                            End If
                            mbody_before = mbody_before.Replace("$$$HOUMON$$$", mdate)

                            If IsDate(dtr_mdst("TOIAWASE")) Then
                                mdate = CDate(dtr_mdst("TOIAWASE")).ToLongDateString()
                            Else
                                mdate = ""
                            End If
                            mbody_before = mbody_before.Replace("$$$TOIAWASE$$$", mdate)

                            If IsDate(dtr_mdst("MITSUMORI")) Then
                                mdate = CDate(dtr_mdst("MITSUMORI")).ToLongDateString()
                            Else
                                mdate = ""
                            End If
                            mbody_before = mbody_before.Replace("$$$MITSUMORI$$$", mdate)
                            If IsDate(dtr_mdst("SEIKYU")) Then
                                mdate = CDate(dtr_mdst("SEIKYU")).ToLongDateString()
                            Else
                                mdate = ""
                            End If
                            mbody_before = mbody_before.Replace("$$$SEIKYU$$$", mdate)
                            ' The event placeholder takes the combo box's displayed text, not its
                            ' EVENT_ID.
                            mbody_before = mbody_before.Replace("$$$ANNAIMEI$$$", CType(Me.cmb_event.Text, String))

                            ' The fully substituted body is kept in MEMOS so that InsertItems
                            ' receives exactly what was sent.
                            dtr_mdst("MEMOS") = mbody_before
                            ' The header combines the server and port settings as server:port; for
                            ' example, server S and port P give "S:P".
                            mheader = mserver & ":" & mport
                            ' The recipient string is the customer address, a tab, the literal
                            ' reply-to, another tab and the reply address setting.
                            mto = CType(dtr_mdst("C_EMAIL") & vbTab & "reply-to" & vbTab & mremail, String)
                            ' The sender is the display name followed by the account address in
                            ' angle brackets; with authentication checked, a tab and
                            ' account:password are appended.
                            mfrom = mdisname & "<" & mfromemail & ">"
                            If chkAuth.Checked Then
                                mfrom = mfrom & vbTab & mfromemail & ":" & mpwd
                            End If
                            movalue = mbody_before
                            msubject = txt_subject.Text.Trim
                            ' The code counts an empty return from SendMail as success and any
                            ' other return as failure.
                            If basp21.SendMail(mheader, mto, mfrom, msubject, movalue, "") = "" Then
                                dtr_mdst("SENDSUCCESS") = "成功"
                            Else
                                dtr_mdst("SENDSUCCESS") = "失敗"
                            End If

                        Else
                            dtr_mdst("SENDSUCCESS") = "失敗"
                        End If
                    Else
                        dtr_mdst("SENDSUCCESS") = "失敗"
                    End If
                Else
                    dtr_mdst("SENDSUCCESS") = "失敗"
                End If
                ' The step runs once per row whatever the outcome, so skipped rows still advance
                ' the bar.
                Me.ProgressBar1.PerformStep()
            Next

            ' Saves every row, including the 失敗 ones, with the selected event ID converted to
            ' Decimal and the current employee's ID.
            da_action.InsertItems(mdst, ProgressBar1, CType(cmb_event.SelectedValue, Decimal), EMPLOYEE_ing.ProEMP_ID)
            MsgBox("送信結果を一覧にて確認してください。", MsgBoxStyle.Information, "メール一括送信")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            Me.ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
            If da_action Is Nothing = False Then
                da_action.Dispose()
            End If
            da_action = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the placeholder for the checked radio button at the caret. For example, body "abc"
    ''' with the caret at 1 and the customer option checked becomes "a$$$KOKYAKUMEI_KEISYO$$$bc".
    ''' </summary>
    Private Sub btn_addkey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_addkey.Click
        Dim mnowselectstr As Decimal, mstr As String
        mnowselectstr = Me.txt_body.SelectionStart
        ' If no option is checked, mstr stays Nothing and the concatenation below leaves the body
        ' unchanged.
        If Me.rb_customer.Checked = True Then mstr = "$$$KOKYAKUMEI_KEISYO$$$"
        If Me.rb_visit.Checked = True Then mstr = "$$$HOUMON$$$"
        If Me.rb_call.Checked = True Then mstr = "$$$TOIAWASE$$$"
        If Me.rb_mist.Checked = True Then mstr = "$$$MITSUMORI$$$"
        If Me.rb_skyu.Checked = True Then mstr = "$$$SEIKYU$$$"
        If Me.rb_dmevent.Checked = True Then mstr = "$$$ANNAIMEI$$$"

        If mnowselectstr <= Me.txt_body.Text.Length Then
            txt_body.Text = txt_body.Text.Substring(0, mnowselectstr) & mstr & txt_body.Text.Substring(mnowselectstr)
        Else
            txt_body.Text = txt_body.Text & mstr
        End If
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Enter moves focus to the next tab stop, searching forward and into nested controls and
    ''' wrapping at the end; the same handler is repeated for several controls below.
    ''' </summary>
    Private Sub btn_stmpset_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_stmpset.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_cancel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cancel.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_subject_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_subject.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub


    Private Sub cmb_event_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_event.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_edit_event_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_edit_event.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_send_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_send.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(ActiveControl, True, True, True, True)
        End If
    End Sub


    ''' <summary>
    ''' Each GotFocus and LostFocus pair calls SetControlBackColor and CleanControlBackColor on the
    ''' same control.
    ''' </summary>
    Private Sub txt_subject_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_subject.GotFocus
        SetControlBackColor(txt_subject)
    End Sub

    Private Sub txt_subject_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_subject.LostFocus
        CleanControlBackColor(txt_subject)
    End Sub

    Private Sub cmb_event_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_event.GotFocus
        SetControlBackColor(cmb_event)
    End Sub

    Private Sub cmb_event_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_event.LostFocus
        CleanControlBackColor(cmb_event)
    End Sub

    Private Sub txt_body_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_body.GotFocus
        SetControlBackColor(txt_body)
    End Sub

    Private Sub txt_body_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_body.LostFocus
        CleanControlBackColor(txt_body)
    End Sub
    Private Sub dg_customer_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_customer.DoubleClick
        ' CurrentRowIndex is -1 when the grid has no current row, so there is no customer ID to
        ' open.
        If dg_customer.CurrentRowIndex = -1 Then
            Exit Sub
        End If
        Dim frm_check As Customers.ForEditCustomer = Nothing
        Try
            frm_check = New Customers.ForEditCustomer
            With frm_check
                .FormMode = Customers.ForEditCustomer.EnumFormMode.look
                ' Column 0 is the hidden C_ID column, so this reads the ID of the current row and
                ' opens that customer in look mode.
                .SetC_Id() = CType(Me.dg_customer.Item(Me.dg_customer.CurrentRowIndex, CON_COL_NO_C_ID), Decimal)
                If .SetForm = False Then
                    .Dispose()
                    Exit Sub
                End If
                .ShowDialog()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If frm_check Is Nothing = False Then
                frm_check.Dispose()
            End If
            frm_check = Nothing
        End Try
    End Sub

    Private Sub ForSendEmail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' SetC_CANEMAIL adds the columns that the grid style maps, so it has to run before the
            ' grid is bound.
            If Not mdst Is Nothing Then
                If mdst.Tables.Count <> 0 Then
                    SetC_CANEMAIL()
                    dg_customer_Fresh(mdst)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the shared settings form in its mail-settings mode, behind the same authority check as
    ''' the event editor.
    ''' </summary>
    Private Sub btn_stmpset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_stmpset.Click
        Dim frm_set As ForSet = Nothing
        '権限に対し操作可能性がチェック
        Dim employeeauthority As String
        employeeauthority = EMPLOYEE_ing.ProAUTHORITY
        If employeeauthority.Substring(7, 1) = "0" Then
            MsgBox("操作権限がありません。", MsgBoxStyle.Information, "マスタメンテナンス")
            Exit Sub
        End If
        Try
            frm_set = New ForSet
            With frm_set
                .SetFlag_Stmp_Set = True ',ＳＥＴする
                If .SetForm = False Then
                    .Dispose()
                    Exit Sub
                End If
                .ShowDialog()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If frm_set Is Nothing = False Then
                frm_set.Dispose()
            End If
            frm_set = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Opens CUSTOMER.HLP from the application base directory through WinHelp, but only when the
    ''' file exists.
    ''' </summary>
    Private Sub pb_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb_help.Click
        If System.IO.File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP") Then
            WinHelp(CInt(Me.Handle.ToInt64), System.AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP", 1, 16)
        End If
    End Sub
End Class
