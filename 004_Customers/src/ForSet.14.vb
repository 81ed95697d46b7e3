' Moves data from an older Access file into the program's current database, and rewrites the
' program's config file, as part of the ForSet settings form. The convert button reads the chosen
' group of tables from the source file through SqlOneToTwo into one DataSet. It then writes them
' through a single transaction on the SqlBasic connection, passing one shared progress bar to
' every write, so a failure rolls back the whole group. Two buttons, usable only by employee 1,
' pick an MDB file and rewrite the exe's config with paths built from that file's folder. The IP
' grid is refilled from M_IP as a read-only view, and its current row is reselected on each paint.
Imports System.Windows.Forms
Imports System.Data.OleDb

Partial Public Class ForSet
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies the rows of the group named in cmb_tabl from the MDB at txt_path_database into the
    ''' current database. Source reads use ConnIP, while every write shares the one transaction tra,
    ''' so the group is saved or discarded as a unit.
    ''' </summary>
    Private Sub btn_conver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_conver.Click

        ' An unlicensed user stops here with a notice, before any connection is opened.
        If Bln_Registrat = False Then
            MsgBox("データ移行機能はライセンス購入後に操作可能です。", MsgBoxStyle.Information, "試用制限")
            Exit Sub
        End If

        ' A blank path, a path with no file behind it, or no group chosen ends the click silently,
        ' with no message.
        If txt_path_database.Text.Trim = "" Then
            Exit Sub
        End If
        If System.IO.File.Exists(txt_path_database.Text.Trim) = False Then
            Exit Sub
        End If
        If cmb_tabl.Text = "" Then
            Exit Sub
        End If

        'Access
        Dim ConnIP As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txt_path_database.Text.Trim & " ;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

        ' These are declared outside both Try blocks so the Finally clauses can dispose whatever
        ' was created before a failure.
        Dim SqlOneToTwo_IP As SqlOneToTwo
        Dim dst As DataSet
        Dim conn As OleDbConnection
        Dim tra As OleDbTransaction

        Try
            Dim SQL As String
            Dim SQLTend As String

            Cursor = Cursors.WaitCursor
            dst = New DataSet
            SqlOneToTwo_IP = New SqlOneToTwo

            Try
                ' The tab control and both radio buttons stay disabled for the run and are
                ' re-enabled in the inner Finally, whether the migration succeeds or fails.
                TabControl2.Enabled = False
                rb_1.Enabled = False
                rb_2.Enabled = False

                ' This is the target connection. Its transaction is passed to every insert and
                ' update call below, so rows from all tables become visible together on commit.
                conn = New OleDbConnection(SqlBasic.constring)
                conn.Open()
                tra = conn.BeginTransaction
                '設定

                pgb_conver.Minimum = 0
                pgb_conver.Value = 0
                pgb_conver.Step = 1
                pgb_conver.Visible = True
                ' Maximum starts at 0 and is raised below to the total row count minus one. With
                ' no source rows it stays 0.
                pgb_conver.Maximum = 0


                ' This holds the row total of all tables read for the chosen group, so the bar is
                ' sized before any write starts.
                Dim Rows_Count As Decimal

                If cmb_tabl.Text = "顧客データ" Then

                    If Bln_Registrat = False Then
                        ' In trial mode the customer read is limited with TOP 10.
                        SQL = " top 10 "
                    Else
                        SQL = ""
                    End If

                    ' GetItems fills the named table of dst from the source file. The names given
                    ' here are the ones the count and insert lines read back.
                    SqlOneToTwo_IP.GetItems(ConnIP, "select " + SQL + " * from M_CUSTOMER", dst, "M_CUSTOMER")
                    Rows_Count = dst.Tables("M_CUSTOMER").Rows.Count

                    If Rows_Count > 0 Then
                        ' With Step 1 and Minimum 0, for example, 250 rows give a Maximum of 249,
                        ' which is 250 positions from 0 to 249.
                        pgb_conver.Maximum = Convert.ToInt32(Rows_Count - 1)
                    End If

                    SqlOneToTwo_IP.InsertItem_Customer(dst.Tables("M_CUSTOMER"), tra, pgb_conver)


                End If

                If cmb_tabl.Text = "履歴データ" Then

                    If Bln_Registrat = False Then
                        SQL = " top 5 "
                        ' In trial mode each history table gives at most 5 rows, and only rows
                        ' whose c_id is among the 10 customers the TOP 10 subquery returns from
                        ' the source file.
                        SQLTend = "  where c_id in (select top 10  c_id from M_CUSTOMER)"
                    Else
                        SQL = ""
                        SQLTend = ""
                    End If

                    SqlOneToTwo_IP.GetItems(ConnIP, "select " + SQL + " * from T_CALL " + SQLTend, dst, "T_CALL")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select " + SQL + " * from T_ACTION" + SQLTend, dst, "T_ACTION")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select " + SQL + " * from T_BUSINESSLOG" + SQLTend, dst, "T_BUSINESSLOG")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select " + SQL + " * from T_VISITLOG" + SQLTend, dst, "T_VISITLOG")

                    ' The total is the sum of all four history tables, so one bar spans the four
                    ' insert calls that follow.
                    Rows_Count = dst.Tables("T_CALL").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_ACTION").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_BUSINESSLOG").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_VISITLOG").Rows.Count

                    If Rows_Count > 0 Then
                        pgb_conver.Maximum = Convert.ToInt32(Rows_Count - 1)
                    End If


                    ' Each history table is written in this order, all through tra and the same
                    ' progress bar.
                    SqlOneToTwo_IP.InsertItem_Call(dst.Tables("T_CALL"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Action(dst.Tables("T_ACTION"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Business(dst.Tables("T_BUSINESSLOG"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Visit(dst.Tables("T_VISITLOG"), tra, pgb_conver)

                End If

                If cmb_tabl.Text = "マスタデータ" Then

                    ' The employee with EMP_ID 1 is not copied. That is the id the file and config
                    ' buttons below require of the signed-in employee.
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from M_EMPLOYEE where EMP_ID<>1", dst, "M_EMPLOYEE")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from M_DMEVENT", dst, "M_DMEVENT")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from T_FILTER", dst, "T_FILTER")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from T_FILTERITEMS", dst, "T_FILTERITEMS")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from M_LABEL WHERE LABEL_NO>2", dst, "M_LABEL")

                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from T_CUSTOMER_OUT", dst, "T_CUSTOMER_OUT")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from T_CUSTOMER_OUTITEMS", dst, "T_CUSTOMER_OUTITEMS")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from M_SYSTEM", dst, "M_SYSTEM")

                    Rows_Count = dst.Tables("M_EMPLOYEE").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("M_DMEVENT").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_FILTER").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_FILTERITEMS").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("M_LABEL").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_CUSTOMER_OUT").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_CUSTOMER_OUTITEMS").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("M_SYSTEM").Rows.Count
                    If Rows_Count > 0 Then
                        pgb_conver.Maximum = Convert.ToInt32(Rows_Count - 1)
                    End If

                    SqlOneToTwo_IP.InsertItem_Employee(dst.Tables("M_EMPLOYEE"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Dmevent(dst.Tables("M_DMEVENT"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Filter(dst.Tables("T_FILTER"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertFilterItems(dst.Tables("T_FILTERITEMS"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Printset(dst.Tables("M_LABEL"), tra, pgb_conver)

                    SqlOneToTwo_IP.InsertItem_Customer_Out(dst.Tables("T_CUSTOMER_OUT"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertFildsItems(dst.Tables("T_CUSTOMER_OUTITEMS"), tra, pgb_conver)

                    ' M_SYSTEM goes through an update call instead of an insert, still inside the
                    ' same transaction.
                    SqlOneToTwo_IP.Updata_SystemSet(dst.Tables("M_SYSTEM"), tra, pgb_conver)

                End If

                If cmb_tabl.Text = "プロパティデータ" Then

                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from M_PROPERTY", dst, "M_PROPERTY")
                    Rows_Count = dst.Tables("M_PROPERTY").Rows.Count
                    If Rows_Count > 0 Then
                        pgb_conver.Maximum = Convert.ToInt32(Rows_Count - 1)
                    End If
                    ' Property rows pass through UpAdd_Property inside tra, like the other groups.
                    SqlOneToTwo_IP.UpAdd_Property(dst.Tables("M_PROPERTY"), tra, pgb_conver)

                End If


                ' The all-data choice repeats the four groups' reads with the same trial limits
                ' and sums every table into one progress total. It then writes customer, history,
                ' master and property data in that order.
                If cmb_tabl.Text = "全データ" Then

                    If Bln_Registrat = False Then
                        SQL = " top 10 "
                    Else
                        SQL = ""
                    End If
                    SqlOneToTwo_IP.GetItems(ConnIP, "select " + SQL + " * from M_CUSTOMER", dst, "M_CUSTOMER")

                    If Bln_Registrat = False Then
                        SQL = " top 5 "
                        SQLTend = "  where c_id in (select top 10  c_id from M_CUSTOMER)"
                    Else
                        SQL = ""
                        SQLTend = ""
                    End If
                    SqlOneToTwo_IP.GetItems(ConnIP, "select " + SQL + " * from T_CALL" + SQLTend, dst, "T_CALL")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select " + SQL + " * from T_ACTION" + SQLTend, dst, "T_ACTION")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select " + SQL + " * from T_BUSINESSLOG" + SQLTend, dst, "T_BUSINESSLOG")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select " + SQL + " * from T_VISITLOG" + SQLTend, dst, "T_VISITLOG")

                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from M_EMPLOYEE where EMP_ID<>1", dst, "M_EMPLOYEE")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from M_DMEVENT", dst, "M_DMEVENT")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from T_FILTER", dst, "T_FILTER")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from T_FILTERITEMS", dst, "T_FILTERITEMS")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from M_LABEL WHERE LABEL_NO>2", dst, "M_LABEL")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from T_CUSTOMER_OUT", dst, "T_CUSTOMER_OUT")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from T_CUSTOMER_OUTITEMS", dst, "T_CUSTOMER_OUTITEMS")
                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from M_SYSTEM", dst, "M_SYSTEM")


                    SqlOneToTwo_IP.GetItems(ConnIP, "select * from M_PROPERTY", dst, "M_PROPERTY")
                    Rows_Count = dst.Tables("M_CUSTOMER").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_CALL").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_ACTION").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_BUSINESSLOG").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_VISITLOG").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("M_EMPLOYEE").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("M_DMEVENT").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_FILTER").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_FILTERITEMS").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("M_LABEL").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_CUSTOMER_OUT").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("T_CUSTOMER_OUTITEMS").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("M_SYSTEM").Rows.Count
                    Rows_Count = Rows_Count + dst.Tables("M_PROPERTY").Rows.Count
                    If Rows_Count > 0 Then
                        pgb_conver.Maximum = Convert.ToInt32(Rows_Count - 1)
                    End If

                    SqlOneToTwo_IP.InsertItem_Customer(dst.Tables("M_CUSTOMER"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Call(dst.Tables("T_CALL"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Action(dst.Tables("T_ACTION"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Business(dst.Tables("T_BUSINESSLOG"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Visit(dst.Tables("T_VISITLOG"), tra, pgb_conver)

                    SqlOneToTwo_IP.InsertItem_Employee(dst.Tables("M_EMPLOYEE"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Dmevent(dst.Tables("M_DMEVENT"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Filter(dst.Tables("T_FILTER"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertFilterItems(dst.Tables("T_FILTERITEMS"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertItem_Printset(dst.Tables("M_LABEL"), tra, pgb_conver)

                    SqlOneToTwo_IP.InsertItem_Customer_Out(dst.Tables("T_CUSTOMER_OUT"), tra, pgb_conver)
                    SqlOneToTwo_IP.InsertFildsItems(dst.Tables("T_CUSTOMER_OUTITEMS"), tra, pgb_conver)
                    SqlOneToTwo_IP.Updata_SystemSet(dst.Tables("M_SYSTEM"), tra, pgb_conver)

                    SqlOneToTwo_IP.UpAdd_Property(dst.Tables("M_PROPERTY"), tra, pgb_conver)

                End If

                ' The commit runs only when every read and write above finished without throwing.
                ' Combo text that matches none of the five branches commits an empty transaction
                ' and still shows the completion message.
                tra.Commit()
                MsgBox("顧客万来Ver1.0からVer2.0へのデータ移行が完了しました。", MsgBoxStyle.Information, " データ移行機能")

            Catch ex As Exception
                ' tra is still Nothing if opening the connection failed, so the rollback is
                ' guarded. Exit Sub here still runs both Finally blocks.
                If Not tra Is Nothing Then tra.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Exit Sub
            Finally
                TabControl2.Enabled = True
                rb_1.Enabled = True
                rb_2.Enabled = True
                If Not conn Is Nothing Then conn.Dispose()
                conn = Nothing
            End Try

        Catch ex As Exception
            ' This catches exceptions the inner Catch does not handle, such as those from the
            ' setup lines before the inner Try or from its Finally.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        Finally
            ' This runs on every path through the outer Try, including the Exit Sub calls in the
            ' Catch blocks, so the cursor and the hidden bar are restored each time.
            Cursor = Cursors.Default
            pgb_conver.Visible = False
            If Not SqlOneToTwo_IP Is Nothing Then SqlOneToTwo_IP.Dispose()
            SqlOneToTwo_IP = Nothing
            If Not dst Is Nothing Then dst.Dispose()
            dst = Nothing
        End Try


    End Sub


    ''' <summary>
    ''' Enter moves focus forward to the next tab stop, including nested controls and wrapping at
    ''' the end. The other KeyDown handlers here do the same.
    ''' </summary>
    Private Sub txt_path_database_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_path_database.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ' フォーカス取得時
    Private Sub txt_path_database_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_path_database.GotFocus
        ' The background colour is set and later cleared by shared helpers, marking which input
        ' holds focus.
        SetControlBackColor(txt_path_database)

    End Sub

    ' フォーカス消失時
    Private Sub txt_path_database_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_path_database.LostFocus
        CleanControlBackColor(txt_path_database)
    End Sub

    Private Sub btn_select_database_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_select_database.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_conver_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_conver.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_tabl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_tabl.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ' フォーカス取得時
    Private Sub cmb_tabl_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_tabl.GotFocus
        SetControlBackColor(cmb_tabl)

    End Sub

    ' フォーカス消失時
    Private Sub cmb_tabl_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_tabl.LostFocus
        CleanControlBackColor(cmb_tabl)
    End Sub

    ''' <summary>
    ''' Only the signed-in employee with ProEMP_ID 1 may pick a file; others get no message. The
    ''' path goes to txt_database_path, which btn_system_bs_Click reads, not to txt_path_database,
    ''' which the migration uses.
    ''' </summary>
    Private Sub btn_select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_select.Click
        '開始社員　以外は処理しない
        If EMPLOYEE_ing.ProEMP_ID <> 1 Then Exit Sub

        Dim ouf As New OpenFileDialog
        ouf.Filter = "MDBファイル (*.MDB)|*.MDB"
        ouf.Multiselect = False
        ouf.Title = "データベースファイルを指定してください。"
        If ouf.ShowDialog() = DialogResult.OK Then
            txt_database_path.Text = ouf.FileName
        End If
        ouf.Dispose()
    End Sub

    ''' <summary>
    ''' Rewrites the exe's config so the program uses customer2.mdb in the chosen file's folder,
    ''' together with folders built from it and the selected system mode.
    ''' </summary>
    Private Sub btn_system_bs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_system_bs.Click
        '開始社員　以外は処理しない
        If EMPLOYEE_ing.ProEMP_ID <> 1 Then Exit Sub
        If System.IO.File.Exists(txt_database_path.Text.Trim) = False Then
            Exit Sub
        End If

        ' Only the folder of the chosen file is kept. For example, C:\data\old.mdb gives
        ' C:\data\customer2.mdb, whatever the chosen file is named.
        Dim strDbPath As String = System.IO.Path.GetDirectoryName(txt_database_path.Text.Trim) & "\" & "customer2.mdb"

        Dim config_fs As System.IO.FileStream

        Dim config_sw As System.IO.StreamWriter

        ' The file is deleted and written anew, so it holds only the six appSettings keys below,
        ' and any other setting it had is lost. .NET reads this exe's config at startup, which is
        ' why the message asks for a restart.
        Dim Configfilename As String = System.AppDomain.CurrentDomain.BaseDirectory & "kokyakubanrai.exe.config"
        If System.IO.File.Exists(Configfilename) Then
            System.IO.File.Delete(Configfilename)
        End If

        config_fs = New System.IO.FileStream(Configfilename, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)

        config_sw = New System.IO.StreamWriter(config_fs)
        Try
            '設定
            Dim strSyestemBs As String
            ' The radio buttons are tested in order, so a later checked one would override an
            ' earlier one. If none is checked, the variable stays Nothing and SystemBs is written
            ' with an empty value.
            If rb_standalone.Checked Then
                strSyestemBs = "standalone"
            End If
            If rb_server.Checked Then
                strSyestemBs = "server"
            End If
            If rb_client.Checked Then
                strSyestemBs = "client"
            End If

            '書き込み
            config_sw.Flush()
            ' The file was just recreated, so this seek keeps the first write at offset 0.
            config_sw.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
            config_sw.WriteLine("<?xml version=" & """" & "1.0" & """" & "  encoding=" & """" & "utf-8" & """" & " ?>")
            config_sw.WriteLine("<configuration>")
            config_sw.WriteLine("<appSettings>")

            config_sw.WriteLine("<add key=" & """" & "dbpath" & """" & " value=" & """" & strDbPath & """" & "/>")

            ' Every folder sits beside the database. With C:\data\customer2.mdb, FileFolder
            ' becomes C:\data\FileFolder and the backup entry becomes
            ' C:\data\FileFolder\BackupFolder.
            Dim strFileFolder As String = System.IO.Path.GetDirectoryName(strDbPath) & "\" & "FileFolder"
            Dim strExcelFolder As String = System.IO.Path.GetDirectoryName(strDbPath) & "\" & "ExcelFolder"
            Dim strLicenseFolder As String = System.IO.Path.GetDirectoryName(strDbPath) & "\" & "LicenseFolder"
            config_sw.WriteLine("<add key=" & """" & "FileFolder" & """" & " value=" & """" & strFileFolder & """" & "/>")
            config_sw.WriteLine("<add key=" & """" & "ExcelFolder" & """" & " value=" & """" & strExcelFolder & """" & "/>")
            config_sw.WriteLine("<add key=" & """" & "LicenseFolder" & """" & " value=" & """" & strLicenseFolder & """" & "/>")
            ' The backup folder of deleted files, as the installer writes it.
            config_sw.WriteLine("<add key=" & """" & "BackupFolder" & """" & " value=" & """" & strFileFolder & "\" & "BackupFolder" & """" & "/>")
            config_sw.WriteLine("<add key=" & """" & "SystemBs" & """" & " value=" & """" & strSyestemBs & """" & "/>")
            config_sw.WriteLine("</appSettings>")
            config_sw.WriteLine("</configuration>")

            If MsgBox("データベース情報を変更しました。" & vbNewLine & "設定を有効にする為に、システムを再起動してください。", MsgBoxStyle.Information, "データベースの設置") <> 0 Then
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Flush and Close run even after an error, so any lines written before it stay in the
            ' file. Closing the writer also closes the FileStream beneath it.
            config_sw.Flush()
            config_sw.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reloads M_IP, sorted by email descending, into the "table" table of mdst_ip and rebinds
    ''' dg_ip through GataGridFresh_IP. On an error a message is shown, and the grid may be left
    ''' unbound.
    ''' </summary>
    Private Sub GetIPItems()
        Dim nItemsDao As SqlBasic
        '大分類取得
        Try
            nItemsDao = New SqlBasic()
            dg_ip.DataSource = Nothing ' Unbound before the refill: Mono's grid locks its current cell when its rows change under it.
            ' Clear removes the rows of every table in mdst_ip, so earlier rows are not kept
            ' alongside the reloaded ones.
            mdst_ip.Clear()
            nItemsDao.GetItems("select * from M_IP order by email desc  ", mdst_ip, "table")
            GataGridFresh_IP(mdst_ip)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        Finally
            If Not nItemsDao Is Nothing Then nItemsDao.Dispose()
            nItemsDao = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' On every repaint, the bound view's current row is selected again so it stays highlighted.
    ''' </summary>
    Private Sub dg_ip_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_ip.Paint

        ' CType of Nothing gives Nothing, so this returns early while GetIPItems has the grid
        ' unbound during a refill.
        Dim v As DataView = CType(dg_ip.DataSource, DataView)
        If v Is Nothing Then Exit Sub

        If v.Count < 1 Then Exit Sub

        ' The Count check above ensures the view has at least one row before the current row
        ' number is used.
        dg_ip.Select(dg_ip.CurrentCell.RowNumber)


    End Sub

    ''' <summary>
    ''' Binds the default view of the "table" table to dg_ip as read-only and sizes columns 0 to 2.
    ''' r is never assigned, so the function returns Nothing, and GetIPItems ignores the result.
    ''' </summary>
    Private Function GataGridFresh_IP(ByVal dst As DataSet)
        Dim i As Integer()
        Dim v As DataView = dst.Tables("table").DefaultView
        ' Blocking delete, edit and new rows in the view keeps the grid from changing the rows in
        ' mdst_ip.
        v.AllowDelete = False
        v.AllowEdit = False
        v.AllowNew = False
        dg_ip.DataSource = v
        Dim r
        'ヘッダー
        i = New Integer() {0, 1, 2}
        Call AdjustColWidth(dg_ip, "table", i, False)

        Return r
    End Function

End Class
