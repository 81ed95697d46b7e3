' Runs three maintenance screens of this form. The first imports a postal-code CSV into a dspref
' dataset and hands it to SqlPref in one insert. The second keeps the DM/event notice master.
' GetDmeventfItems loads V_DMEVENT1 into mdst_dmevent and binds it to dg_dmevent, and the grid's
' current-cell event loads one record into the detail controls. The add, edit and delete buttons
' validate, write through SqlDmevent and then reload. The third is the property master:
' GetPropertys fills mdst_property and sets its primary key, which btn_asc needs to find and swap
' rows.
Imports System
Imports System.IO
Imports System.Data
Imports System.Text
Imports Model

Partial Public Class ForSet
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "
#End Region


#Region "郵便番号読み込み"

    ''' <summary>
    ''' Reads the file named in txt_path as Shift-JIS, one line per row, and collects all rows
    ''' before any database work. A missing file leaves through Exit Try and returns False with no
    ''' message. A completed read returns True even when zero rows were found or the insert reported
    ''' failure. Any caught exception shows a message and returns False.
    ''' </summary>
    Private Function Read_Pref() As Boolean
        Dim sr As StreamReader = Nothing
        Dim strTest As String
        Dim strSplit As String()
        Dim msg
        Dim yubin
        Dim item As dspref
        Dim drow As dspref.prefRow
        Dim c_pref As SqlPref
        Dim bool As Boolean = False
        item = New dspref
        drow = item.pref.NewprefRow
        c_pref = New SqlPref

        Try
            ' The tab control and radio buttons stay disabled for the whole import, and the
            ' Finally block turns them back on for every exit path, including errors.
            Me.TabControl2.Enabled = False
            Me.rb_1.Enabled = False
            Me.rb_2.Enabled = False
            If Not System.IO.File.Exists(txt_path.Text.Trim) Then
                Exit Try
            End If
            sr = New StreamReader(txt_path.Text.Trim, System.Text.Encoding.GetEncoding("shift-jis"))

            Do
                'ファイルを一行ずつ読み込む
                strTest = sr.ReadLine
                If strTest IsNot Nothing Then
                    ' Fields are taken by position: index 2 is the postal code, 3 to 5 are kana
                    ' and 6 to 8 are address parts. A line with fewer than nine fields, including
                    ' an empty line, throws inside the loop and aborts the whole import before
                    ' anything is inserted.
                    strSplit = Split(strTest, ",", , CompareMethod.Binary)
                    ' Trim("""") strips the double quotes around each field, so a field read as
                    ' "1000001" with quotes is stored without them.
                    drow.POSTAL_CODE = strSplit(2).Trim("""")                        '郵便番号
                    drow.ADDR1 = strSplit(6).Trim("""")
                    drow.ADDR2 = strSplit(7).Trim("""")
                    drow.ADDR3 = strSplit(8).Trim("""")
                    drow.ADDR_KANA1 = strSplit(3).Trim("""")
                    drow.ADDR_KANA2 = strSplit(4).Trim("""")
                    drow.ADDR_KANA3 = strSplit(5).Trim("""")
                    ' An added DataRow cannot be added a second time, so a fresh row is created
                    ' right after each add. The first row comes from the setup before the Try.
                    item.pref.AddprefRow(drow)
                    drow = item.pref.NewprefRow
                End If
            Loop Until strTest Is Nothing
            ' The reader is closed before the insert so the file is not held open during the
            ' database work. Closing it again in Finally does no harm.
            If Not IsNothing(sr) Then
                sr.Close()
            End If
            '郵便番号テーブルに挿入
            If item.pref.Rows.Count > 0 Then
                Me.pBar1.Visible = True
                ' Only a True result from InsertItem shows the success message and clears the
                ' path. On failure the path stays filled so the user can retry. The progress bar
                ' is handed to InsertItem and hidden again in Finally.
                If c_pref.InsertItem(item, Me.pBar1) Then
                    MsgBox("郵便番号を取み込みました。", 64, "郵便番号")
                    Me.txt_path.Text = ""
                End If
            End If
            Return True
        Catch eDir As DirectoryNotFoundException
            MsgBox(eDir.Message, 48, "エラー")
        Catch eArg As ArgumentException
            yubin = ""
            yubin &= "パラメータが不正です。" & vbCrLf
            yubin &= eArg.Message
            MsgBox(yubin, 48, "エラー")
        Catch ex As Exception
            ' msg starts as Nothing, and concatenating Nothing yields an empty string, so the box
            ' shows only the exception text.
            msg &= ex.Message
            MsgBox(msg, 48, "エラー")
        Finally
            If Not IsNothing(sr) Then
                sr.Close()
            End If
            sr = Nothing
            If Not IsNothing(item) Then
                item.Dispose()
            End If
            item = Nothing
            Me.Cursor = Cursors.Default
            strSplit = Nothing
            Me.pBar1.Visible = False
            Me.TabControl2.Enabled = True
            Me.rb_1.Enabled = True
            Me.rb_2.Enabled = True
        End Try
    End Function

    Private Sub btn_pref_input_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_pref_input.Click '郵便番号入力
        Read_Pref()
    End Sub
#End Region

    'DM/EVENT ===============================================================================================================================================================

#Region "DM/EVENT初期化"

    ''' <summary>
    ''' Reloads the whole DM/event screen: it resets the date, refills the notice combo, rereads
    ''' every event into mdst_dmevent and rebinds the grid. It then shows the first row's record.
    ''' The add, edit and delete handlers call it after each successful write.
    ''' </summary>
    Private Sub GetDmeventfItems()
        Dim Connection As OleDb.OleDbConnection
        Dim Server As SqlDmevent
        Dim item As DmeventInfo
        Try
            Me.dtp_EVENT_DATE.Value = Now

            item = New DmeventInfo
            Server = New SqlDmevent
            Connection = New OleDb.OleDbConnection(SqlBasic.constring)

            Call Module1.Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_EVENT_NOTICE, Connection, "23", "", True, -1)

            Me.dg_dmevent.DataSource = Nothing ' Unbound before the refill: Mono's grid locks its current cell when its rows change under it.
            mdst_dmevent.Clear()

            ' EVENT_DATE is selected a second time as EVENT_DATE_YMD because the date column style
            ' is mapped to that name with a yyyy/MM/dd format. The descending order makes row 0
            ' the highest EVENT_ID.
            Server.GetItems("select *,EVENT_DATE AS EVENT_DATE_YMD from V_DMEVENT1 order by EVENT_ID desc ", mdst_dmevent, "table")
            GataGridFresh_Dmevent(mdst_dmevent)
            If mdst_dmevent Is Nothing Then Exit Try
            If mdst_dmevent.Tables(0).Rows.Count > 0 Then
                ' With the descending sort, row 0 is the most recent event. For example, IDs 12,
                ' 11, 10 would show ID 12 in the detail controls.
                item = GetDmeventInfo(mdst_dmevent.Tables(0).Rows(0)("EVENT_ID"))
                SetDmevetControls(item)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Server IsNot Nothing Then
                Server.Dispose()
            End If
            Server = Nothing
            If Connection IsNot Nothing Then
                Connection.Dispose()
            End If
            item = Nothing
        End Try
    End Sub
#End Region

#Region "DG_DMEVENT描画"

    ''' <summary>
    ''' Each repaint re-highlights the row of the current cell. The handler returns early when the
    ''' grid is unbound or empty, because there is no row to select then.
    ''' </summary>
    Private Sub Dg_dg_dmevent_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_dmevent.Paint
        Dim dview As DataView = Me.dg_dmevent.DataSource
        If dview Is Nothing Then
            Exit Sub
        End If
        If dview.Count < 1 Then
            Exit Sub
        End If
        '行を選択
        Me.dg_dmevent.Select(Me.dg_dmevent.CurrentCell.RowNumber)
    End Sub
#End Region

#Region "DG_DMEVENTグリッドを表示する"
    ''' <summary>
    ''' Binds a read-only DefaultView of the table named "table". The dataset must therefore hold a
    ''' table by that name, as GetItems is asked to fill. Column widths are then adjusted for column
    ''' indices 0 to 3.
    ''' </summary>
    Private Function GataGridFresh_Dmevent(ByVal dst As System.Data.DataSet)

        ''一覧の表示値をセットする
        Dim dView As DataView = dst.Tables("table").DefaultView
        dView.AllowDelete = False
        dView.AllowEdit = False
        dView.AllowNew = False
        Me.dg_dmevent.DataSource = dView
        Dim col_width As Integer() = {0, 1, 2, 3}
        Module1.AdjustColWidth(Me.dg_dmevent, "table", col_width, False)
    End Function
#End Region

#Region "DG_DMEVENTデータグリッドのスタイルを定義します"

    ''' <summary>
    ''' All styles are mapped to "table" so the DataGrid applies them to the bound table. EVENT_ID
    ''' must stay the first column, because the current-cell handler reads column 0 as the event ID.
    ''' </summary>
    Private Sub SetDataGridStyles_Dmevent()

        Dim ts As DataGridTableStyle
        Dim dataGridCol As DataGridTextBoxColumn

        Me.dg_dmevent.TableStyles.Clear()

        ts = New DataGridTableStyle

        Module1.SetDataGridStyles(ts, "EVENT_ID", "案内ID", "table")
        Module1.SetDataGridStyles(ts, "EVENT_NAME", "案内件名", "table")
        Module1.SetDataGridStyles(ts, "EVENT_NOTICE_NAME", "お知らせ方法", "table")


        'お知らせ日時
        dataGridCol = New DataGridTextBoxColumn
        With dataGridCol
            .MappingName = "EVENT_DATE_YMD"
            .Width = 0
            ' String.Format with no arguments returns the pattern unchanged, so the format is just
            ' yyyy/MM/dd.
            .Format = String.Format("yyyy/MM/dd")
            .HeaderText = "お知らせ日時"
            .TextBox.AutoSize = True
            .Alignment = HorizontalAlignment.Center
        End With
        ts.GridColumnStyles.Add(dataGridCol)


        Me.dg_dmevent.TableStyles.Add(ts)

    End Sub
#End Region

#Region "DG_DMEVENTグリッドのカレントセルが変わった"
    ''' <summary>
    ''' Each time the current cell moves, column 0 of the current row is read as the event ID. The
    ''' detail controls are cleared and then refilled from the database record for that ID.
    ''' </summary>
    Private Sub Dg_dmevent_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_dmevent.CurrentCellChanged
        Dim Server As SqlDmevent
        Dim item As DmeventInfo
        Dim inner_no As Decimal
        Try
            Me.Cursor = Cursors.WaitCursor
            Server = New SqlDmevent
            inner_no = CType(dg_dmevent.Item(dg_dmevent.CurrentRowIndex, 0), Double)
            Call ClearDmeventControls()
            item = GetDmeventInfo(inner_no)
            SetDmevetControls(item)
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            Me.Cursor = Cursors.Default
            If Not IsNothing(Server) Then
                Server.Dispose()
            End If
            Server = Nothing
            item = Nothing
        End Try

    End Sub
#End Region

#Region "DM/EVENT情報を取得する"
    ''' <summary>
    ''' Returns the record from GetItemByKey. On an exception it shows the message and returns
    ''' Nothing, so the later With in SetDmevetControls fails and reports again. Setting item to
    ''' Nothing in Finally does not change the value already returned.
    ''' </summary>
    Private Function GetDmeventInfo(ByVal id As Decimal) As DmeventInfo
        Dim Server As SqlDmevent
        Dim item As DmeventInfo

        Try
            Server = New SqlDmevent
            item = Server.GetItemByKey(id)
            Return item
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Server IsNot Nothing Then
                Server.Dispose()
            End If
            Server = Nothing
            item = Nothing
        End Try
    End Function
#End Region

#Region "DM/EVENTコントロールをクリア"
    Private Sub ClearDmeventControls()
        lab_EVENT_ID.Text = ""
        txt_EVENT_NAME.Text = ""
        ClearComb(cmb_EVENT_NOTICE)
        dtp_EVENT_DATE.Value = Now
        txt_MEMO.Text = ""
        txt_EVENT_NAME.Focus()
    End Sub
#End Region

#Region "SqlDMEVENTContorlsに値を設定する"
    ''' <summary>
    ''' Copies one record into the detail controls. It returns True on success and False after
    ''' showing a message if any assignment throws. Setting SelectedValue picks the combo item whose
    ''' value matches the stored notice method.
    ''' </summary>
    Private Function SetDmevetControls(ByVal dmeventitem As DmeventInfo) As Boolean
        SetDmevetControls = False
        Try
            With dmeventitem
                Me.lab_EVENT_ID.Text = .ProEVENT_ID           'ID
                Me.txt_EVENT_NAME.Text = .ProEVENT_NAME           '案内件名
                Me.cmb_EVENT_NOTICE.SelectedValue = .ProEVENT_NOTICE    'お知らせ方法
                Me.dtp_EVENT_DATE.Value = .ProEVENT_DATE           'お知らせ日時
                Me.txt_MEMO.Text = .ProMEMO                '備考
            End With
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
            Exit Function
        End Try

    End Function
#End Region

#Region "DG_DMEVENTアイテムを設定する"
    ''' <summary>
    ''' Builds a DmeventInfo from the detail controls. An empty ID label, as on a cleared form,
    ''' gives -1 for the ID.
    ''' </summary>
    Private Function SetDmeventItem() As DmeventInfo
        Dim item As New DmeventInfo
        With item

            If lab_EVENT_ID.Text.Trim <> "" Then
                .ProEVENT_ID = CDbl(lab_EVENT_ID.Text.Trim)
            Else
                .ProEVENT_ID = -1
            End If
            .ProEVENT_NAME = txt_EVENT_NAME.Text.Trim                  '案内件名
            ' CDec of SelectedValue needs an item to be selected. CheckDmeventValues ensures this
            ' before the add and edit handlers call this method.
            .ProEVENT_NOTICE = CDec(cmb_EVENT_NOTICE.SelectedValue)    'お知らせ方法
            .ProEVENT_DATE = dtp_EVENT_DATE.Value                      'お知らせ日
            .ProMEMO = txt_MEMO.Text.Trim                              '備考
            .ProUPDATE = Now

        End With
        SetDmeventItem = item

        ' Clearing the local reference after assigning the function result does not affect the
        ' object that is returned.
        item = Nothing
    End Function
#End Region

#Region "DG_DMEVENTエリアのチェック"
    ''' <summary>
    ''' Requires a non-blank name and a selected notice method. On the first failure it focuses that
    ''' control and returns False.
    ''' </summary>
    Private Function CheckDmeventValues() As Boolean
        CheckDmeventValues = False
        If txt_EVENT_NAME.Text.Trim = "" Then
            MsgBox("案内件名を正しく入力してください。", 64, "DM&イベント案内マスタ")
            txt_EVENT_NAME.Focus()
            Exit Function
        End If
        If cmb_EVENT_NOTICE.SelectedIndex = -1 Then
            MsgBox("お知らせ方法を正しく入力してください。", 64, "DM&イベント案内マスタ")
            cmb_EVENT_NOTICE.Focus()
            Exit Function
        End If
        Return True
    End Function
#End Region

#Region "DG_DMEVENT登録ボタンクリック"
    Private Sub btn_adddmevent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_adddmevent.Click

        Dim Server As SqlDmevent
        Dim item As DmeventInfo

        ' Validation runs before the Try, so invalid input never creates a server object. After a
        ' successful insert the list is reloaded and the newest row is shown.
        If CheckDmeventValues() = False Then Exit Sub

        Try
            Server = New SqlDmevent
            item = SetDmeventItem()
            If Server.InsertItem(item) Then
                MsgBox("案内の登録が完了しました。", 64, "DM&イベント案内マスタ")
                Call GetDmeventfItems()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Server IsNot Nothing Then
                Server.Dispose()
            End If
            Server = Nothing
            item = Nothing
        End Try
    End Sub
#End Region

#Region "DG_DMEVENTクリアボタンがクリック"
    Private Sub btn_btn_cleardmevent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_cleardmevent.Click
        Call ClearDmeventControls()
    End Sub
#End Region

#Region "DG_DMEVENT修正ボタンクリック"
    Private Sub btn_editdmevent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_editdmevent.Click
        Dim server As SqlDmevent
        Dim item As DmeventInfo
        ' Editing needs a loaded record. Without an ID, SetDmeventItem would produce -1 instead of
        ' an existing key.
        If lab_EVENT_ID.Text.Trim = "" Then
            Exit Sub
        End If
        If CheckDmeventValues() = False Then Exit Sub
        Try
            server = New SqlDmevent
            item = SetDmeventItem()
            If server.UpdateItem(item) Then
                MsgBox("案内を修正しました。", 64, "DM&イベント案内マスタ")
                Call GetDmeventfItems()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If server IsNot Nothing Then
                server.Dispose()
            End If
            server = Nothing
            item = Nothing
        End Try

    End Sub
#End Region

#Region "DM/EVENTを削除"
    Private Sub btn_deldmevent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_deldmevent.Click
        Dim Server As SqlDmevent
        If lab_EVENT_ID.Text.Trim = "" Then
            Exit Sub
        End If
        ' Style 1 shows OK and Cancel buttons, and only OK returns 1. Any other answer cancels the
        ' delete.
        If MsgBox("案内を削除します、よろしいですか。", 1, "DM&イベント案内マスタ") <> 1 Then
            Exit Sub
        End If
        Try
            Server = New SqlDmevent
            '案内マスタが既に使用されてないか確認を行う
            If Server.WetherExist("select EVENT_ID from T_ACTION where EVENT_ID=" & CDec(Me.lab_EVENT_ID.Text.Trim) & "") Then
                MsgBox("このイベント案件は、既に販売促進履歴で参照されている為、削除できません。", 64, "DM&イベント案内マスタ")
                Exit Try
            End If
            If Server.DelDmeventitem(CDec(lab_EVENT_ID.Text.Trim)) Then
                MsgBox("案内を削除しました。", 64, "DM&イベント案内マスタ")
                Call GetDmeventfItems()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Server IsNot Nothing Then
                Server.Dispose()
            End If
            Server = Nothing
        End Try
    End Sub
#End Region

    '物件マスタ===============================================================================================================================================================

#Region "PROPARTY初期化"
    ''' <summary>
    ''' Does nothing until a category is selected. It clears the value box, reloads that category's
    ''' properties sorted by SORT_NO and shows the current row's record.
    ''' </summary>
    Private Sub GetPropertys()
        Dim Server As SqlProperty
        Dim category_no As Decimal
        Dim item As PropertyInfo

        If Me.cmb_CATEGORY.SelectedIndex = -1 Then Exit Sub
        Try
            Me.txt_P_VAL.Text = ""
            Me.rd_useable.Checked = True
            Server = New SqlProperty
            ' Reset, unlike Clear, drops the table schema too. Because of that, ChangeDisp_Flg can
            ' add DISP_TEXT again on every reload without finding the column already there.
            mdst_property.Reset()
            Server.GetItems("select * from M_PROPERTY where CATEGORY_NO=" & CDec(Me.cmb_CATEGORY.SelectedValue) & " order by SORT_NO ASC", mdst_property, "table")
            ChangeDisp_Flg()
            GataGridFresh_Property(mdst_property)
            If mdst_property.Tables(0).Rows.Count > 0 Then
                ' Column 0 of the current grid row holds INNER_NO. Together with the selected
                ' category value, it forms the key passed to GetItemByKey.
                category_no = CType(dg_property.Item(Me.dg_property.CurrentRowIndex, 0), Double)
                item = Server.GetItemByKey(Me.cmb_CATEGORY.SelectedValue, category_no)
                SetPropertyControls(item)
            End If
            'キー設定
            Dim priKeys(1) As DataColumn
            '必要に応じてキーを追加
            priKeys(0) = mdst_property.Tables("table").Columns("CATEGORY_NO")
            priKeys(1) = mdst_property.Tables("table").Columns("INNER_NO")
            ' The composite key (CATEGORY_NO, INNER_NO) is set after every reload, because Reset
            ' drops it. btn_asc's Rows.Find needs this key, with the key values in the same order.
            mdst_property.Tables("table").PrimaryKey = priKeys
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Server IsNot Nothing Then
                Server.Dispose()
            End If
            Server = Nothing
            item = Nothing
        End Try
    End Sub
#End Region

#Region "物件の有効無効を表示する"

    ''' <summary>
    ''' Adds a display column that shows 有効 when DISP_FLG is True and 無効 otherwise. It must run
    ''' after the fill and before the grid is bound.
    ''' </summary>
    Private Function ChangeDisp_Flg()
        Dim int_loop As Integer
        With Me.mdst_property.Tables(0).Columns
            .Add("DISP_TEXT", GetType(System.String))
        End With
        With Me.mdst_property.Tables(0)
            For int_loop = 0 To .Rows.Count - 1
                If .Rows(int_loop).Item("DISP_FLG") = True Then
                    .Rows(int_loop).Item("DISP_TEXT") = "有効"
                Else
                    .Rows(int_loop).Item("DISP_TEXT") = "無効"
                End If
            Next
        End With
    End Function

#End Region


    '入れ替え処理

#Region "DGEVETN ascボタンクリック"
    ''' <summary>
    ''' Moves the current property up one place by swapping its SORT_NO with the row above. The top
    ''' row, index 0, cannot move up, so the handler exits for it.
    ''' </summary>
    Private Sub btn_asc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_asc.Click
        If dg_property.CurrentRowIndex < 1 Then Exit Sub
        Dim Server As SqlProperty
        Dim category_no As Decimal
        Dim current_cell As Decimal = Me.dg_property.CurrentRowIndex
        Dim config As DataView = Me.dg_property.DataSource '履歴No DataGrid
        ' The edit button's enabled state is saved here and restored after the reload, so it ends
        ' as it was before the swap.
        Dim button_edit_state As Boolean = Me.btn_edit_pref.Enabled '修正btnが非表示の時用
        Dim item_current As PropertyInfo
        Dim item_before As PropertyInfo

        Try
            Server = New SqlProperty
            item_current = New PropertyInfo

            '入れ替え
            Dim drowcurrent As DataRow
            Dim drowbefore As DataRow

            '現在選択している内部番号取得
            category_no = CType(Me.dg_property.Item(dg_property.CurrentRowIndex, 0), Double)

            Dim keys(1) As Object
            keys(0) = Me.cmb_CATEGORY.SelectedValue
            keys(1) = category_no
            drowcurrent = mdst_property.Tables("table").Rows.Find(keys)
            ' The INNER_NO of the grid row directly above, whose sort position is traded with the
            ' current row.
            Dim before As Decimal = CType(Me.dg_property.Item(dg_property.CurrentRowIndex - 1, 0), Double) ''履歴選択一つ上

            keys(0) = Me.cmb_CATEGORY.SelectedValue
            keys(1) = before
            drowbefore = mdst_property.Tables("table").Rows.Find(keys)

            With item_current
                .ProCATEGORY = drowcurrent("CATEGORY")
                .ProCATEGORY_NO = CDec(Me.cmb_CATEGORY.SelectedValue)
                .ProINNER_NO = category_no
                .ProP_VAL = drowcurrent("P_VAL")
                ' For example, if the current row has SORT_NO 5 and the row above has 3, the
                ' current row is written with 3 and the upper row with 5. After reloading in
                ' ascending SORT_NO order, the moved row sits one place higher.
                .ProSORT_NO = drowbefore("SORT_NO")
                .ProDISP_FLG = drowcurrent("DISP_FLG")
                .ProUPDATE = Now
            End With
            Server.UpdateItem(item_current)

            item_before = New PropertyInfo
            With item_before
                .ProCATEGORY = drowbefore("CATEGORY")
                .ProCATEGORY_NO = CDec(Me.cmb_CATEGORY.SelectedValue)
                .ProINNER_NO = before
                .ProP_VAL = drowbefore("P_VAL")
                .ProSORT_NO = drowcurrent("SORT_NO")
                .ProDISP_FLG = drowbefore("DISP_FLG")
                .ProUPDATE = Now
            End With
            Server.UpdateItem(item_before)

            ' The current-cell handler is detached while the list reloads and the row index is
            ' set, and it is reattached afterwards. This keeps the intermediate positions from
            ' triggering record loads.
            RemoveHandler Me.dg_property.CurrentCellChanged, AddressOf dg_property_CurrentCellChanged
            GetPropertys()
            Me.txt_P_VAL.Text = item_current.ProP_VAL
            ' current_cell - 1 is where the moved row now appears, so the selection follows it.
            Me.dg_property.CurrentRowIndex = current_cell - 1
            AddHandler Me.dg_property.CurrentCellChanged, AddressOf dg_property_CurrentCellChanged
            Me.flag_property_add = False
            Me.btn_edit_pref.Enabled = button_edit_state

        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")

        Finally
            If Server IsNot Nothing Then
                Server.Dispose()
            End If
            Server = Nothing
            item_current = Nothing
            item_before = Nothing
        End Try
    End Sub
#End Region

End Class
