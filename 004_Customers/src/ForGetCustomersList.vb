Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' 顧客リスト: extracts customers from M_CUSTOMER by conditions on their fields and lists them.
''' Opened from the DM wizard (SetMflag True) it hands the listed customers to its owner ForDmevent.
''' Opened from the main window it starts the DM wizard, the CSV export and the bulk e-mail on the
''' listed customers, and saves the conditions as named filters through ForSetWhere.
''' </summary>
Partial Public Class ForGetCustomersList
    Inherits System.Windows.Forms.Form

#Region "列挙体"
    ''' <summary>
    ''' Same names and order as ForDmevent.EnumFormAction: which history the started job wrote.
    ''' </summary>
    Public Enum EnumFormAction
        ''' <summary>
        ''' FormAction's value comes from ForDmevent.FormAction through CType in btn_dmevent_Click,
        ''' which converts by the underlying number, so a member here stands for whatever sits at
        ''' the same position there; taction is also what btn_email_Click reports.
        ''' </summary>
        taction '　0
        tcall   '　1
        tvisit  '　2
        tbusness   '　3
    End Enum

    ''' <summary>
    ''' Register means the list either handed customers to the owning ForDmevent or a job started
    ''' from it reported writing history; Cancel means neither happened.
    ''' </summary>
    Public Enum EnumFormEnd
        Register
        Cancel
    End Enum
#End Region

#Region " 変数 "
    ''' <summary>
    ''' Starts as Cancel and becomes Register only in btn_ok_Click, in btn_dmevent_Click when
    ''' ForDmevent reports Register, and in btn_email_Click; nothing resets it, so once Register it
    ''' stays so for later clicks in the same showing.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel     'フォーム状態
    ''' <summary>
    ''' Overwritten by each job that reports Register, so after several jobs FormAction holds the
    ''' last one's history.
    ''' </summary>
    Private menmFormAction As EnumFormAction                    '登録した履歴
    ''' <summary>
    ''' Must be set before SetForm, which reads it once to choose which buttons are visible.
    ''' </summary>
    Private mflag As Boolean = False                            'お知らせ一括設定から呼ばれた
    ''' <summary>
    ''' Replaced by each call of dg_customer_Fresh; the initial DataSet has no tables, so
    ''' HaveCustomers and the job buttons rely on SetForm having filled it with table 0.
    ''' </summary>
    Private mdst As New DataSet                                 '抽出した顧客
    ''' <summary>
    ''' Set when a saved filter is chosen or saved, cleared by the clear button and by deleting the
    ''' filter; btn_where_Click creates a new filter while it is Nothing and otherwise updates this
    ''' one.
    ''' </summary>
    Private mfilter As FilterInfo = Nothing                     '呼び出した抽出条件
    ''' <summary>
    ''' Columns stored jp2code-encoded: conditions on them compare the jp2code form of the input, and
    ''' the listed values are decoded with code2jp.
    ''' </summary>
    Private ReadOnly mcodecolumns As String() = {"C_NAME", "C_NAME_KANA", "C_ADDR", "C_ADDR_KANA", "C_TANTOU", "C_TANTOU_ADDR"}
    ''' <summary>
    ''' Stamped on every condition item as its filter type name.
    ''' </summary>
    Private Const CON_FILTER_TYPENAME As String = "顧客情報"
    ''' <summary>
    ''' The LEFT JOIN keeps customers whose C_SHOW has no match among the category 29 rows of
    ''' M_PROPERTY, leaving C_SHOW_NAME null for them; "where 1=1" lets GetCustomers append every
    ''' condition with " and " without treating the first one differently.
    ''' </summary>
    Private Const CON_SQL_CUSTOMER As String = _
        "select T.*,m.P_VAL as C_SHOW_NAME from M_CUSTOMER T " _
        & " LEFT JOIN [select P_VAL,INNER_NO from M_PROPERTY where CATEGORY_NO=29]. AS m ON T.C_SHOW=m.INNER_NO" _
        & " where 1=1"
#End Region

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#Region " プロパティ "
    ''' <summary>True when the DM wizard opens the list to pick its customers.</summary>
    Public WriteOnly Property SetMflag() As Boolean
        Set(ByVal Value As Boolean)
            mflag = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by the caller after the form hides; Cancel unless one of the Register cases in
    ''' btn_ok_Click, btn_dmevent_Click or btn_email_Click ran.
    ''' </summary>
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property

    ''' <summary>Meaningful only when FormState is Register.</summary>
    Public ReadOnly Property FormAction() As EnumFormAction
        Get
            Return menmFormAction
        End Get
    End Property
#End Region

#Region " 初期処理 "
    '機能:画面の項目初期化処理
    '返り値:処理条件が正常終了された否か
    Public Function SetForm() As Boolean
        Dim cnt As OleDbConnection = Nothing
        SetForm = False
        Try
            ' One connection serves all seven list fills below and is disposed in Finally whether
            ' or not they succeed.
            cnt = New OleDbConnection(SqlBasic.constring)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_C_KUBUN1, cnt, "1", "", True, -1)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_C_KUBUN2, cnt, "2", "", True, -1)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_C_KUBUN3, cnt, "3", "", True, -1)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_C_BUNRUI1, cnt, "26", "", True, -1)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_C_BUNRUI2, cnt, "27", "", True, -1)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_C_BUNRUI3, cnt, "28", "", True, -1)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_C_STATUS, cnt, "4", "", True, -1)
            ' The saved filter names load before the conditions are cleared and the grid styled,
            ' so the grid has its styles when the first list is bound.
            SetFilterName()
            ClearControls()
            SetDataGridStyles_Customer()
            ' An empty item list adds no condition, so the first list shows all customers in C_ID
            ' order and gives mdst its table 0.
            dg_customer_Fresh(GetCustomers(New ArrayList))

            ' In DM wizard mode the three job buttons are hidden and OK hands the list over; in
            ' main-window mode OK is hidden instead.
            If mflag Then
                '顧客抽出（お知らせ一括設定）
                Me.Text = "   顧客抽出"
                btn_dmevent.Visible = False
                btn_csv.Visible = False
                btn_email.Visible = False
                btn_cancel.Text = "キャンセル"
            Else
                btn_ok.Visible = False
            End If
            Me.BackColor = Color.FromArgb(250, 247, 238)
            dg_customer.BackgroundColor = Color.FromArgb(255, 244, 228)
            ' Stays False if any step throws; the message has then been shown and the caller
            ' should not show the form.
            SetForm = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not cnt Is Nothing Then
                cnt.Dispose()
            End If
            cnt = Nothing
        End Try
    End Function

    'コンボボックスに抽出条件名称を設定
    Private Sub SetFilterName()
        Dim csqlBasic As SqlBasic = Nothing
        Dim ds As DataSet = Nothing
        Try
            csqlBasic = New SqlBasic
            ds = New DataSet
            ' Filters come in FILTER_NO order; GetItems fills the rows into ds as table "table".
            csqlBasic.GetItems("select FILTER_NO, FILTER_NAME from T_FILTER order by FILTER_NO", ds, "table")
            ' Binding selects the first row; the handler is detached so that no filter is loaded.
            RemoveHandler cmb_filter.SelectedIndexChanged, AddressOf cmb_filter_SelectedIndexChanged
            ' Binding a non-empty table selects its first row, which is why the handler was
            ' detached above.
            cmb_filter.DataSource = ds.Tables(0)
            cmb_filter.DisplayMember = "FILTER_NAME"
            cmb_filter.ValueMember = "FILTER_NO"
            ' Leaves no filter chosen; with the handler attached again afterwards, only a choice
            ' by the user loads a filter.
            cmb_filter.SelectedIndex = -1
            AddHandler cmb_filter.SelectedIndexChanged, AddressOf cmb_filter_SelectedIndexChanged
        Catch ex As Exception
            ' Rethrown so that the calling SetForm or btn_where_Click shows the message and
            ' reports failure.
            Throw ex
        Finally
            If Not csqlBasic Is Nothing Then
                csqlBasic.Dispose()
            End If
            csqlBasic = Nothing
        End Try
    End Sub

    '抽出条件の項目をクリア
    Private Sub ClearControls()
        txt_C_NAME.Text = ""
        txt_C_NAME_KANA.Text = ""
        txt_C_ADDR.Text = ""
        txt_C_PHONE.Text = ""
        txt_C_EMAIL.Text = ""
        ClearComb(cmb_C_STATUS)
        ClearComb(cmb_C_KUBUN1)
        ClearComb(cmb_C_KUBUN2)
        ClearComb(cmb_C_KUBUN3)
        ClearComb(cmb_C_BUNRUI1)
        ClearComb(cmb_C_BUNRUI2)
        ClearComb(cmb_C_BUNRUI3)
        ' Unchecking raises cb_C_REGDATE_CheckedChanged when the box was checked, which disables
        ' both date pickers.
        cb_C_REGDATE.Checked = False
        ' Both ends of the registration range reset to today; they are used only when the box is
        ' checked again.
        dtp_REGDATE_S.Value = Now
        dtp_REGDATE_E.Value = Now
    End Sub

    Private Sub SetDataGridStyles_Customer()
        'スタイルをクリアする
        dg_customer.TableStyles.Clear()
        Dim ts As New DataGridTableStyle
        ' The mapping name "table" matches the table name GetCustomers gives, so these five
        ' columns are the ones the grid shows and the other result columns stay hidden.
        Module1.SetDataGridStyles(ts, "C_ID", "顧客ID", "table")
        Module1.SetDataGridStyles(ts, "C_NAME", "顧客名", "table")
        Module1.SetDataGridStyles(ts, "C_ADDR", "住所", "table")
        Module1.SetDataGridStyles(ts, "C_PHONE", "電話番号", "table")
        Module1.SetDataGridStyles(ts, "C_EMAIL", "メールアドレス", "table")
        dg_customer.TableStyles.Add(ts)
    End Sub

#End Region

#Region " 抽出 "
    ''' <summary>
    ''' One FilteritmesInfo for each condition control that holds a value, in the form T_FILTERITEMS
    ''' stores them: the where piece with one ?, the field type that says how the value is bound, the
    ''' caption, and the control's type, name, value and shown text.
    ''' </summary>
    Private Function GetConditionItems() As ArrayList
        ' The order of these calls is the order of the " and " pieces and of the parameters in
        ' GetCustomers, and the order of the items a saved filter stores.
        Dim items As New ArrayList
        AddTextItem(items, txt_C_NAME, "C_NAME", "顧客名")
        AddTextItem(items, txt_C_NAME_KANA, "C_NAME_KANA", "顧客名(カナ)")
        AddTextItem(items, txt_C_ADDR, "C_ADDR", "住所")
        AddTextItem(items, txt_C_PHONE, "C_PHONE", "電話番号")
        AddTextItem(items, txt_C_EMAIL, "C_EMAIL", "メールアドレス")
        AddCombItem(items, cmb_C_STATUS, "C_STATUS", "営業状態")
        AddCombItem(items, cmb_C_KUBUN1, "C_KUBUN1", "区分1")
        AddCombItem(items, cmb_C_KUBUN2, "C_KUBUN2", "区分2")
        AddCombItem(items, cmb_C_KUBUN3, "C_KUBUN3", "区分3")
        AddCombItem(items, cmb_C_BUNRUI1, "C_BUNRUI1", "顧客大分類")
        AddCombItem(items, cmb_C_BUNRUI2, "C_BUNRUI2", "顧客中分類")
        AddCombItem(items, cmb_C_BUNRUI3, "C_BUNRUI3", "顧客小分類")
        ' Registration dates count only while the box is checked, whatever the pickers hold.
        If cb_C_REGDATE.Checked Then
            ' The end date takes in the whole day.
            AddItem(items, dtp_REGDATE_S, "C_REGDATE>=?", "date", "顧客登録日", _
                    Format(dtp_REGDATE_S.Value, "yyyy/MM/dd"), Format(dtp_REGDATE_S.Value, "yyyy/MM/dd") & " から")
            ' Both date items carry the same caption; their control names keep them apart, so
            ' SetFilterControls puts each date back into its own picker.
            AddItem(items, dtp_REGDATE_E, "C_REGDATE<=?", "date", "顧客登録日", _
                    Format(dtp_REGDATE_E.Value, "yyyy/MM/dd") & " 23:59:59", Format(dtp_REGDATE_E.Value, "yyyy/MM/dd") & " まで")
        End If
        Return items
    End Function

    Private Sub AddTextItem(ByVal items As ArrayList, ByVal txt As TextBox, ByVal column As String, ByVal caption As String)
        ' Blank or whitespace-only input adds no condition, and the trimmed text serves as both
        ' the value and the shown text.
        If txt.Text.Trim = "" Then Exit Sub
        Dim filed_type As String = "text"
        ' C_NAME, C_NAME_KANA and C_ADDR are in mcodecolumns and become "jpcode"; C_PHONE and
        ' C_EMAIL stay "text".
        If Array.IndexOf(mcodecolumns, column) >= 0 Then
            filed_type = "jpcode"
        End If
        ' GetCustomers wraps the value in % for the like, so the condition is a contains match, as
        ' the shown text says.
        AddItem(items, txt, column & " like ?", filed_type, caption, txt.Text.Trim, "「" & txt.Text.Trim & "」を含む")
    End Sub

    Private Sub AddCombItem(ByVal items As ArrayList, ByVal cmb As ComboBox, ByVal column As String, ByVal caption As String)
        If cmb.SelectedIndex = -1 Then Exit Sub
        ' The value is stored as text because FilteritmesInfo keeps it so; GetCustomers and
        ' SetFilterControls turn it back with CDec, while cmb.Text keeps the item's caption for
        ' display.
        AddItem(items, cmb, column & "=?", "number", caption, CStr(CDec(cmb.SelectedValue)), cmb.Text)
    End Sub

    Private Sub AddItem(ByVal items As ArrayList, ByVal ctl As Control, ByVal where As String, ByVal filed_type As String, _
                        ByVal caption As String, ByVal value As String, ByVal value2 As String)
        Dim conditionItem As New FilteritmesInfo
        With conditionItem
            .ProFilter_TypeName = CON_FILTER_TYPENAME
            .ProFiled_Where = where
            .ProFiled_Type = filed_type
            .ProFiled_Name = caption
            ' Gives "TextBox", "ComboBox" or "DateTimePicker", the three cases SetFilterControls
            ' can restore.
            .ProControl_Type = ctl.GetType().Name
            ' Saved filters find their controls again by this name, so renaming a condition
            ' control leaves its stored items unrestored.
            .ProControl_Name = ctl.Name
            .ProControl_Value = value
            .ProControl_Value2 = value2
        End With
        items.Add(conditionItem)
    End Sub

    ''' <summary>
    ''' Customers matching every condition item, as table "table" with all M_CUSTOMER columns
    ''' (encoded ones decoded) and C_SHOW_NAME, in C_ID order.
    ''' </summary>
    Private Function GetCustomers(ByVal items As ArrayList) As DataSet
        Dim db As SqlBasic = Nothing
        Dim cmd As OleDbCommand = Nothing
        Dim p As OleDbParameter
        Dim conditionItem As FilteritmesInfo
        Dim ds As DataSet
        Try
            db = New SqlBasic
            cmd = New OleDbCommand
            ' Starts again from the base query at every call, so earlier searches leave no pieces
            ' behind.
            cmd.CommandText = CON_SQL_CUSTOMER
            ' OleDb binds "?" by position, so each parameter is added in the order of its piece.
            For Each conditionItem In items
                ' For a name item and a status item the command becomes "... where 1=1 and C_NAME
                ' like ? and C_STATUS=? order by C_ID", with the two parameters added in that
                ' order.
                cmd.CommandText = cmd.CommandText & " and " & conditionItem.ProFiled_Where
                Select Case conditionItem.ProFiled_Type
                    Case "jpcode"
                        ' Encoded columns are compared with the jp2code form of the input.
                        p = New OleDbParameter(conditionItem.ProControl_Name, OleDbType.VarChar, 512)
                        ' The encoding is applied to the input before the % are added, so the
                        ' wildcards stay plain.
                        p.Value = "%" & jp2code(conditionItem.ProControl_Value) & "%"
                    Case "number"
                        p = New OleDbParameter(conditionItem.ProControl_Name, OleDbType.Decimal)
                        ' CDec reverses the CStr done in AddCombItem.
                        p.Value = CDec(conditionItem.ProControl_Value)
                    Case "date"
                        p = New OleDbParameter(conditionItem.ProControl_Name, OleDbType.Date)
                        ' Start values hold only the day; end values carry 23:59:59, which CDate
                        ' keeps.
                        p.Value = CDate(conditionItem.ProControl_Value)
                    Case Else
                        p = New OleDbParameter(conditionItem.ProControl_Name, OleDbType.VarChar, 512)
                        ' Plain text columns are compared with the input as typed, wrapped in %
                        ' for a contains match.
                        p.Value = "%" & conditionItem.ProControl_Value & "%"
                End Select
                cmd.Parameters.Add(p)
            Next
            ' C_ID order is the order the grid and the jobs receive.
            cmd.CommandText = cmd.CommandText & " order by C_ID"

            ds = db.GetItems(cmd, "table")
            Dim dtr As DataRow
            Dim column As String
            ' Decoding runs in place on every row for each encoded column, skipping nulls, so the
            ' grid and the jobs see readable text.
            For Each dtr In ds.Tables(0).Rows
                For Each column In mcodecolumns
                    If Not IsDBNull(dtr(column)) Then
                        dtr(column) = code2jp(dtr(column))
                    End If
                Next
            Next
            ' With no Catch here, failures pass to btn_search_Click,
            ' cmb_filter_SelectedIndexChanged or SetForm, which show the message, while Finally
            ' still disposes db and cmd.
            Return ds
        Finally
            If Not db Is Nothing Then
                db.Dispose()
            End If
            db = Nothing
            If Not cmd Is Nothing Then
                cmd.Dispose()
            End If
            cmd = Nothing
        End Try
    End Function

    Private Sub dg_customer_Fresh(ByVal dst As DataSet)
        ' mdst is what HaveCustomers counts and the jobs receive, so it matches the list on
        ' screen.
        mdst = dst
        With mdst.Tables(0).DefaultView
            ' The view is read-only, so the grid cannot change the rows the jobs will use.
            .AllowDelete = False
            .AllowEdit = False
            .AllowNew = False
            dg_customer.DataSource = mdst.Tables(0).DefaultView
        End With
        ' Indexes 0 to 4 are the five styled columns in the order SetDataGridStyles_Customer adds
        ' them.
        AdjustColWidth(dg_customer, "table", New Integer() {0, 1, 2, 3, 4}, False)
        ' A result of 12 rows shows "12 件".
        lab_count.Text = CStr(mdst.Tables(0).Rows.Count) & " 件"
    End Sub

    '抽出ボタン
    Private Sub btn_search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_search.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' If the query throws, dg_customer_Fresh is not reached and the previous list and mdst
            ' stay.
            dg_customer_Fresh(GetCustomers(GetConditionItems()))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' The cursor returns to default on success and failure alike.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    'クリアボタン
    Private Sub btn_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clear.Click
        ' Clearing the filter choice with the handler detached keeps it from loading anything.
        RemoveHandler cmb_filter.SelectedIndexChanged, AddressOf cmb_filter_SelectedIndexChanged
        ClearComb(cmb_filter)
        AddHandler cmb_filter.SelectedIndexChanged, AddressOf cmb_filter_SelectedIndexChanged
        ' With no filter held, the next save from btn_where_Click creates a new one; the list
        ' keeps its rows until the next search.
        mfilter = Nothing
        ClearControls()
    End Sub

    Private Sub cb_C_REGDATE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_C_REGDATE.CheckedChanged
        ' The pickers can be changed only while the date condition is on.
        dtp_REGDATE_S.Enabled = cb_C_REGDATE.Checked
        dtp_REGDATE_E.Enabled = cb_C_REGDATE.Checked
    End Sub
#End Region

#Region " 抽出条件 "
    ''' <summary>
    ''' Choosing a saved filter puts its values back into the controls named in its items and
    ''' lists the customers it finds.
    ''' </summary>
    Private Sub cmb_filter_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If cmb_filter.SelectedIndex = -1 Then
            Exit Sub
        End If
        Dim sqlFilter As SqlFilter = Nothing
        Try
            sqlFilter = New SqlFilter
            ' Looks the filter up by the FILTER_NO held as the combo's value.
            mfilter = sqlFilter.GetItemByName(CDec(cmb_filter.SelectedValue))
            ' An unknown filter leaves the controls and the list as they were.
            If mfilter Is Nothing Then Exit Sub
            SetFilterControls(mfilter)
            ' The search is rebuilt from the restored controls, not from the stored where text.
            dg_customer_Fresh(GetCustomers(GetConditionItems()))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not sqlFilter Is Nothing Then
                sqlFilter.Dispose()
            End If
            sqlFilter = Nothing
        End Try
    End Sub

    Private Sub SetFilterControls(ByVal filteritem As FilterInfo)
        Dim conditionItem As FilteritmesInfo
        Dim ctls As Control()
        ' Clearing first leaves every condition the filter lacks empty.
        ClearControls()
        For Each conditionItem In filteritem.ProFilterItems
            ' Searching nested containers finds controls that sit inside other container controls
            ' as well.
            ctls = Me.Controls.Find(conditionItem.ProControl_Name, True)
            ' An item whose control no longer exists is skipped.
            If ctls.Length > 0 Then
                Select Case conditionItem.ProControl_Type
                    Case "TextBox"
                        CType(ctls(0), TextBox).Text = conditionItem.ProControl_Value
                    Case "ComboBox"
                        CType(ctls(0), ComboBox).SelectedValue = CDec(conditionItem.ProControl_Value)
                    Case "DateTimePicker"
                        ' Checking the box makes GetConditionItems include both dates again; each
                        ' picker item sets only its own picker.
                        cb_C_REGDATE.Checked = True
                        CType(ctls(0), DateTimePicker).Value = CDate(conditionItem.ProControl_Value)
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' 条件保存: hands the current conditions to ForSetWhere, as a new filter, or as the chosen saved
    ''' filter to update or delete, and lists the saved names again afterwards.
    ''' </summary>
    Private Sub btn_where_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_where.Click
        Dim frm As ForSetWhere = Nothing
        Dim filteritem As New FilterInfo
        Dim conditionItem As FilteritmesInfo
        Try
            ' ProFilter_Where gets the same pieces as GetCustomers, joined with " and " and
            ' without the base query, for example "C_NAME like ? and C_STATUS=?".
            For Each conditionItem In GetConditionItems()
                filteritem.ProFilterItems.Add(conditionItem)
                If filteritem.ProFilter_Where <> "" Then
                    filteritem.ProFilter_Where = filteritem.ProFilter_Where & " and "
                End If
                filteritem.ProFilter_Where = filteritem.ProFilter_Where & conditionItem.ProFiled_Where
            Next
            ' Without any condition there is nothing to save.
            If filteritem.ProFilterItems.Count = 0 Then
                MsgBox("抽出条件を入力してください。", MsgBoxStyle.Information, "顧客リスト")
                Exit Sub
            End If

            frm = New ForSetWhere
            With frm
                ' A chosen filter is updated under its number, with its name and memo carried
                ' over; otherwise a new filter is made.
                If cmb_filter.SelectedIndex = -1 Or mfilter Is Nothing Then
                    .FormMode = ForSetWhere.EnumFormMode.Insert
                Else
                    .FormMode = ForSetWhere.EnumFormMode.user
                    filteritem.ProFilter_No = mfilter.ProFilter_No
                    filteritem.ProFilter_Name = mfilter.ProFilter_Name
                    filteritem.ProFilter_Meno = mfilter.ProFilter_Meno
                    .SetMfilter_No = mfilter.ProFilter_No
                End If
                ' The filter is handed over before SetFilterName and SetControl, and the window is
                ' shown only when SetControl succeeds.
                .ProMfilter = filteritem
                .SetFilterName()
                If Not .SetControl() Then
                    Exit Sub
                End If
                .ShowDialog()
                Select Case .FormState
                    ' After adding or updating, the names are reloaded and the saved filter
                    ' selected with the handler detached, so its customers are not searched again.
                    Case ForSetWhere.EnumFormEnd.ADD, ForSetWhere.EnumFormEnd.USER
                        mfilter = .ProMfilter
                        SetFilterName()
                        RemoveHandler cmb_filter.SelectedIndexChanged, AddressOf cmb_filter_SelectedIndexChanged
                        cmb_filter.SelectedValue = mfilter.ProFilter_No
                        AddHandler cmb_filter.SelectedIndexChanged, AddressOf cmb_filter_SelectedIndexChanged
                    ' After deletion the names are reloaded with nothing selected; any other end
                    ' state leaves the names and mfilter as they were.
                    Case ForSetWhere.EnumFormEnd.DELETE
                        mfilter = Nothing
                        SetFilterName()
                End Select
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not frm Is Nothing Then
                frm.Dispose()
            End If
            frm = Nothing
        End Try
    End Sub
#End Region

#Region " 顧客の受け渡し "
    Private Function HaveCustomers() As Boolean
        ' Needs mdst's table 0, made by SetForm's first list.
        If mdst.Tables(0).Rows.Count = 0 Then
            MsgBox("対象の顧客がありません。", MsgBoxStyle.Information, "顧客リスト")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The listed customers in the table ForDmevent shows, prints and registers: "table" with
    ''' C_ID, C_NAME, C_ADDR, C_POSTAL_CODE, C_SHOW_NAME and C_TANTOU.
    ''' </summary>
    Private Function GetDmeventMdst() As DataSet
        ' Copied column by column from mdst, whose names and addresses GetCustomers has already
        ' decoded.
        Dim dst As New DataSet
        Dim tbl As New DataTable("table")
        Dim dtr As DataRow
        Dim row As DataRow
        With tbl.Columns
            .Add("C_ID", GetType(System.Decimal))
            .Add("C_NAME", GetType(System.String))
            .Add("C_ADDR", GetType(System.String))
            .Add("C_POSTAL_CODE", GetType(System.String))
            .Add("C_SHOW_NAME", GetType(System.String))
            .Add("C_TANTOU", GetType(System.String))
        End With
        dst.Tables.Add(tbl)
        For Each dtr In mdst.Tables(0).Rows
            row = tbl.NewRow
            ' C_ID is converted to Decimal to match the column type; the other values are copied
            ' as they are, nulls included.
            row("C_ID") = CDec(dtr("C_ID"))
            row("C_NAME") = dtr("C_NAME")
            row("C_ADDR") = dtr("C_ADDR")
            row("C_POSTAL_CODE") = dtr("C_POSTAL_CODE")
            row("C_SHOW_NAME") = dtr("C_SHOW_NAME")
            row("C_TANTOU") = dtr("C_TANTOU")
            tbl.Rows.Add(row)
        Next
        Return dst
    End Function

    'OKボタン（お知らせ一括設定へ顧客を渡す）
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        If Not HaveCustomers() Then Exit Sub
        ' The owner must be a ForDmevent; the customers go straight into it, and FormState tells
        ' the caller that they did.
        CType(Me.Owner, ForDmevent).SetMdst = GetDmeventMdst()
        menmFormEnd = EnumFormEnd.Register
        ' Hidden, not closed, so the caller can still read FormState.
        Me.Hide()
    End Sub

    'お知らせ一括設定ボタン
    Private Sub btn_dmevent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_dmevent.Click
        Dim frmdmeven As ForDmevent = Nothing
        ' Index 6 gates bulk notice settings, as in the main window.
        If EMPLOYEE_ing.ProAUTHORITY.Substring(6, 1) = "0" Then
            MsgBox("操作権限がありません。", MsgBoxStyle.Information, "お知らせ情報一括設定")
            Exit Sub
        End If
        If Not HaveCustomers() Then Exit Sub
        Try
            frmdmeven = New ForDmevent
            frmdmeven.SetMdst = GetDmeventMdst()
            frmdmeven.ShowDialog()
            If frmdmeven.FormState = ForDmevent.EnumFormEnd.Register Then
                ' The history ForDmevent wrote is passed on by its number.
                menmFormAction = CType(frmdmeven.FormAction, EnumFormAction)
                menmFormEnd = EnumFormEnd.Register
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not frmdmeven Is Nothing Then
                frmdmeven.Dispose()
            End If
            frmdmeven = Nothing
        End Try
    End Sub

    'CSV出力ボタン
    Private Sub btn_csv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_csv.Click
        Dim frm As ForSelect_C_CSV_Filds = Nothing
        If Not HaveCustomers() Then Exit Sub
        Try
            frm = New ForSelect_C_CSV_Filds
            With frm
                ' SetFrom must succeed before the customers are given, and the window receives a
                ' copy, so mdst and the grid stay untouched.
                .FormMode = ForSelect_C_CSV_Filds.EnumFormMode.output
                If .SetFrom() = False Then
                    Exit Sub
                End If
                .SetMdst_Customer = mdst.Copy()
                .ShowDialog()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not frm Is Nothing Then
                frm.Dispose()
            End If
            frm = Nothing
        End Try
    End Sub

    'メール一括送信ボタン
    Private Sub btn_email_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_email.Click
        Dim frm As ForSendEmail = Nothing
        If Not HaveCustomers() Then Exit Sub
        Try
            frm = New ForSendEmail
            With frm
                ' The e-mail window adds its result columns to the table it is given.
                .SetMdst = mdst.Copy()
                If .SetForm() = False Then
                    Exit Sub
                End If
                .ShowDialog()
            End With
            ' Each sent mail is logged in the action history.
            menmFormAction = EnumFormAction.taction
            menmFormEnd = EnumFormEnd.Register
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not frm Is Nothing Then
                frm.Dispose()
            End If
            frm = Nothing
        End Try
    End Sub

    '閉じる／キャンセルボタン
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ' Hidden, so FormState and FormAction stay readable by the caller.
        Me.Hide()
    End Sub
#End Region

#Region " KeyDown / Focus "
    Private Sub Controls_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txt_C_NAME.KeyDown, txt_C_NAME_KANA.KeyDown, txt_C_ADDR.KeyDown, txt_C_PHONE.KeyDown, txt_C_EMAIL.KeyDown, _
        cmb_C_STATUS.KeyDown, cmb_C_KUBUN1.KeyDown, cmb_C_KUBUN2.KeyDown, cmb_C_KUBUN3.KeyDown, _
        cmb_C_BUNRUI1.KeyDown, cmb_C_BUNRUI2.KeyDown, cmb_C_BUNRUI3.KeyDown, cb_C_REGDATE.KeyDown, _
        dtp_REGDATE_S.KeyDown, dtp_REGDATE_E.KeyDown, cmb_filter.KeyDown, btn_where.KeyDown, _
        btn_clear.KeyDown, btn_search.KeyDown, btn_dmevent.KeyDown, btn_csv.KeyDown, btn_email.KeyDown, _
        btn_ok.KeyDown, btn_cancel.KeyDown
        ' Enter moves to the next tab stop, wrapping from the last control to the first; the
        ' handler covers the buttons too.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The check box, date pickers and buttons are not listed here, so only text and combo boxes
    ''' change color on focus.
    ''' </summary>
    Private Sub Controls_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txt_C_NAME.GotFocus, txt_C_NAME_KANA.GotFocus, txt_C_ADDR.GotFocus, txt_C_PHONE.GotFocus, txt_C_EMAIL.GotFocus, _
        cmb_C_STATUS.GotFocus, cmb_C_KUBUN1.GotFocus, cmb_C_KUBUN2.GotFocus, cmb_C_KUBUN3.GotFocus, _
        cmb_C_BUNRUI1.GotFocus, cmb_C_BUNRUI2.GotFocus, cmb_C_BUNRUI3.GotFocus, cmb_filter.GotFocus
        'フォーカスを取得すると背景色を変える
        SetControlBackColor(CType(sender, Control))
    End Sub

    ''' <summary>
    ''' The same controls as Controls_GotFocus, so each highlight is undone when focus leaves.
    ''' </summary>
    Private Sub Controls_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txt_C_NAME.LostFocus, txt_C_NAME_KANA.LostFocus, txt_C_ADDR.LostFocus, txt_C_PHONE.LostFocus, txt_C_EMAIL.LostFocus, _
        cmb_C_STATUS.LostFocus, cmb_C_KUBUN1.LostFocus, cmb_C_KUBUN2.LostFocus, cmb_C_KUBUN3.LostFocus, _
        cmb_C_BUNRUI1.LostFocus, cmb_C_BUNRUI2.LostFocus, cmb_C_BUNRUI3.LostFocus, cmb_filter.LostFocus
        'フォーカスを失うと背景色を戻す
        CleanControlBackColor(CType(sender, Control))
    End Sub
#End Region

End Class
