Imports System.Data.OleDb
Imports System.Configuration
Imports System.Text.RegularExpressions

Partial Public Class ForSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stored in the flag_eventid field and read only in SetForm, so it must be set before SetForm
    ''' runs; when True, the form opens on TabControl1's second tab (index 1) and loads the event
    ''' list instead of the employee list.
    ''' </summary>
    Public WriteOnly Property SetFlag_Eventid() As Boolean
        Set(ByVal Value As Boolean)
            flag_eventid = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored in flag_stmp_set and read in SetForm only when flag_eventid is False; when True, rb_2
    ''' is checked and TabControl2 is moved to its third tab (index 2).
    ''' </summary>
    Public WriteOnly Property SetFlag_Stmp_Set() As Boolean
        Set(ByVal Value As Boolean)
            flag_stmp_set = Value
        End Set
    End Property

#Region "イベント"
    ''' <summary>
    ''' Runs before the data is loaded and only prepares the look of the form. The ID labels are
    ''' hidden but still hold the keys that the edit and delete handlers read, so only their
    ''' visibility changes here.
    ''' </summary>
    Private Sub ForSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        pBar1.Visible = False
        lab_EMP_ID.Visible = False
        lab_EVENT_ID.Visible = False
        lb_tax_id.Visible = False

        txt_EMP_NAME.Focus()

        '背景色設定
        Dim c As Color = Color.FromArgb(255, 244, 228)
        ' Every list grid gets the same background colour, so a new grid added to the form needs
        ' its own line here to match.
        dg_employee.BackgroundColor = c
        dg_dmevent.BackgroundColor = c
        dg_property.BackgroundColor = c
        dg_customer.BackgroundColor = c
        dg_tax.BackgroundColor = c
        dg_product.BackgroundColor = c
        dg_product_input.BackgroundColor = c
        dg_excel.BackgroundColor = c
        dg_ip.BackgroundColor = c

        '背景色設定
        c = Color.FromArgb(250, 247, 238)
        Me.BackColor = c
        ' Each page is set by a fixed index, so TabControl1 needs at least six pages and
        ' TabControl2 at least seven, or this throws when the form loads.
        TabControl1.TabPages(0).BackColor = c
        TabControl1.TabPages(1).BackColor = c
        TabControl1.TabPages(2).BackColor = c
        TabControl1.TabPages(3).BackColor = c
        TabControl1.TabPages(4).BackColor = c
        TabControl1.TabPages(5).BackColor = c

        TabControl2.TabPages(0).BackColor = c
        TabControl2.TabPages(1).BackColor = c
        TabControl2.TabPages(2).BackColor = c
        TabControl2.TabPages(3).BackColor = c
        TabControl2.TabPages(4).BackColor = c
        TabControl2.TabPages(5).BackColor = c
        TabControl2.TabPages(6).BackColor = c

        pbr_customer.Visible = False

        ' Both tab controls get the same size and location so they sit exactly on top of each
        ' other; SetForm later hides TabControl2, which leaves TabControl1 as the one on screen.
        TabControl2.Size = New Size(712, 504)
        TabControl1.Size = New Size(712, 504)
        TabControl1.Location = New Point(24, 48)
        TabControl2.Location = New Point(24, 48)
    End Sub
#End Region

#Region "setForm"
    ''' <summary>
    ''' Returns True only when every step finishes; it returns False if Init_Comb fails or any step
    ''' throws, and the exception message is shown first. The caller should call the SetFlag
    ''' properties before this and check the result before showing the form.
    ''' </summary>
    Public Function SetForm() As Boolean
        SetForm = False                  'フォームロード成否を返す

        Dim pCnt As OleDbConnection

        'SqlBasic
        Dim pSqlCtrl As SqlBasic

        Try
            ' This connection is used only to fill the status and department combos in Init_Comb,
            ' and it is disposed in Finally.
            pCnt = New OleDbConnection(SqlBasic.constring)

            '準備、事前処理
            If Init_Comb(pCnt) = False Then
                Exit Function
            End If

            ''''''事前処理関連''''''
            clb_AUTHORITY.Items.Add("顧客詳細データ")
            clb_AUTHORITY.Items.Add("販売促進履歴")
            clb_AUTHORITY.Items.Add("お問合せ履歴")
            clb_AUTHORITY.Items.Add("交渉ログ")
            clb_AUTHORITY.Items.Add("来訪履歴")
            clb_AUTHORITY.Items.Add("顧客抽出")
            clb_AUTHORITY.Items.Add("お知らせ情報一括設定")
            clb_AUTHORITY.Items.Add("マスタメンテナンス")
            clb_AUTHORITY.Items.Add("見積書履歴")
            clb_AUTHORITY.Items.Add("請求書履歴")


            ' Table styles have to exist before any grid is filled, because GetEmployeeItems and
            ' GetDmeventfItems below bind data that depends on these column mappings.
            SetDataGridStyles_Employee()
            SetDataGridStyles_Dmevent()
            SetDataGridStyles_Property()
            SetDataGridStyles_Product()
            SetDataGridStyles_Tax()
            SetDataGridStyles_Excel()
            SetDataGridStyles_IP()

            'テーブルコンボ
            cmb_tabl.Items.Add("顧客データ")
            cmb_tabl.Items.Add("履歴データ")
            cmb_tabl.Items.Add("マスタデータ")
            cmb_tabl.Items.Add("プロパティデータ")
            cmb_tabl.Items.Add("全データ")

            pgb_conver.Visible = False

            TabControl2.Visible = False

            ' The two flags pick the starting page. Example: with flag_eventid False and
            ' flag_stmp_set True, the employee list is never loaded here, and TabControl2 jumps to
            ' page 2 even though it stays hidden until something else shows it.
            If flag_eventid Then
                TabControl1.SelectedIndex = 1
                GetDmeventfItems()
                txt_EVENT_NAME.Focus()
            ElseIf flag_stmp_set Then
                rb_2.Checked = True
                TabControl2.SelectedIndex = 2
            Else
                TabControl1.SelectedIndex = 0
                GetEmployeeItems()
                txt_EMP_NAME.Focus()
            End If


            SetCategory()

            pSqlCtrl = New SqlBasic

            'helptextのON・OFF
            cb_on.Text = pSqlCtrl.GetNameByID("select SYSTEM_NAME from M_SYSTEM where SYSTE_ID='system_helptext'")

            '小数点
            Dim flag As String = pSqlCtrl.GetFirstColFirstRowValue("select SYSTEM_VALUE from M_SYSTEM where  SYSTE_ID='system_fraction'")
            ' Only the values "0", "1" and "2" check a button; any other value, including an empty
            ' result, leaves all three fraction buttons unchecked.
            Select Case flag
                Case "0"
                    rb_fraction0.Checked = True
                Case "1"
                    rb_fraction1.Checked = True
                Case "2"
                    rb_fraction2.Checked = True

            End Select

            txt_item_no.Text = pSqlCtrl.GetFirstColFirstRowValue("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_product_item_no'")
            ' A missing or non-numeric setting is shown as "0", so the text box always starts with
            ' a number.
            If Not IsNumeric(txt_item_no.Text.Trim) Then
                txt_item_no.Text = "0"
            End If

            'メール送信設定
            Dim cmd1 As OleDbCommand
            ' Each mail setting is its own M_SYSTEM row, read into a one-off command that is
            ' disposed right after its value is copied into the matching text box.
            cmd1 = New OleDbCommand("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_email_server'")
            txt_server.Text = pSqlCtrl.GetFirstColFirstRowValue(cmd1)
            cmd1.Dispose()

            Dim cmd2 As OleDbCommand
            cmd2 = New OleDbCommand("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_email_uid'")
            txt_email.Text = pSqlCtrl.GetFirstColFirstRowValue(cmd2)
            cmd2.Dispose()

            Dim cmd3 As OleDbCommand
            cmd3 = New OleDbCommand("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_email_pwd'")
            txt_pwd.Text = pSqlCtrl.GetFirstColFirstRowValue(cmd3)
            cmd3.Dispose()

            Dim cmd4 As OleDbCommand
            cmd4 = New OleDbCommand("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_email_port'")
            txt_port.Text = pSqlCtrl.GetFirstColFirstRowValue(cmd4)
            cmd4.Dispose()

            Dim cmd5 As OleDbCommand
            cmd5 = New OleDbCommand("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_email_re_mail'")
            txt_re_email.Text = pSqlCtrl.GetFirstColFirstRowValue(cmd5)
            cmd5.Dispose()

            Dim cmd6 As OleDbCommand
            cmd6 = New OleDbCommand("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_email_dis_name'")
            txt_dispaly_name.Text = pSqlCtrl.GetFirstColFirstRowValue(cmd6)
            cmd6.Dispose()


            'バージョンアップリンセンス追加
            gb_add_license.Visible = False

            'システム種別
            'SystemBs登録項目
            Dim SystemBs As String = System.Configuration.ConfigurationSettings.AppSettings.Item("SystemBs")
            ' The deployment type comes from the application config, not from the database; a
            ' value other than the three listed leaves every radio button unchecked.
            Select Case SystemBs
                Case "standalone"
                    rb_standalone.Checked = True
                Case "server"
                    rb_server.Checked = True
                Case "client"
                    rb_client.Checked = True
            End Select

            txt_database_path.Text = ConfigurationSettings.AppSettings.Item("dbpath")


            SetForm = True
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            ' pSqlCtrl and pCnt can still be Nothing if an earlier step threw, so both are checked
            ' before Dispose.
            If Not pSqlCtrl Is Nothing Then
                pSqlCtrl.Dispose()
            End If
            pSqlCtrl = Nothing

            If Not pCnt Is Nothing Then
                pCnt.Dispose()
            End If
            pCnt = Nothing
        End Try
    End Function
#End Region

#Region "社員"


    ''' <summary>
    ''' Binds the category combo to the distinct CATEGORY_NO/CATEGORY pairs in M_PROPERTY, with the
    ''' handler detached so binding does not fire cmb_CATEGORY_SelectedIndexChanged. Errors are
    ''' rethrown to SetForm, which reports them.
    ''' </summary>
    Private Sub SetCategory()
        Dim pSqlCtrl As SqlBasic
        Dim dst As DataSet

        Try
            pSqlCtrl = New SqlBasic
            dst = New DataSet

            ' Setting DataSource changes the selected index, so the handler is detached first to
            ' stop it from running on a half-bound combo.
            RemoveHandler cmb_CATEGORY.SelectedIndexChanged, AddressOf cmb_CATEGORY_SelectedIndexChanged

            pSqlCtrl.GetItems("select DISTINCT CATEGORY_NO,CATEGORY from M_PROPERTY ", dst, "table", New OleDbParameter() {})
            cmb_CATEGORY.DataSource = dst.Tables(0)
            cmb_CATEGORY.DisplayMember = "CATEGORY"
            cmb_CATEGORY.ValueMember = "CATEGORY_NO"
            AddHandler cmb_CATEGORY.SelectedIndexChanged, AddressOf cmb_CATEGORY_SelectedIndexChanged

        Catch ex As Exception
            Throw ex


        Finally
            If Not pSqlCtrl Is Nothing Then
                pSqlCtrl.Dispose()
            End If
            pSqlCtrl = Nothing
            If Not IsNothing(dst) Then
                dst.Dispose()
            End If
            dst = Nothing
            ' Removing before adding leaves exactly one subscription whether or not the Try block
            ' reattached it, because RemoveHandler does nothing when the handler is absent.
            ' Without this, a success would attach it twice and a failure would leave it detached.
            RemoveHandler cmb_CATEGORY.SelectedIndexChanged, AddressOf cmb_CATEGORY_SelectedIndexChanged
            AddHandler cmb_CATEGORY.SelectedIndexChanged, AddressOf cmb_CATEGORY_SelectedIndexChanged
        End Try


    End Sub

    ''' <summary>
    ''' Reloads the employee list from V_EMPLOYEE2, newest EMP_ID first, and fills the edit controls
    ''' from the first row. It is called after every add, edit and delete so the grid and form show
    ''' the stored state.
    ''' </summary>
    Private Sub GetEmployeeItems()
        Dim pSqlCtrl As SqlEmployee
        Dim pInfo As EmployeeInfo

        Try
            pSqlCtrl = New SqlEmployee
            pInfo = New EmployeeInfo

            dg_employee.DataSource = Nothing ' Unbound before the refill: Mono's grid locks its current cell when its rows change under it.
            ' The shared dataset is cleared before the refill; otherwise GetItems would add rows
            ' beside the old ones in the "table" table.
            mdst_employee.Clear()

            pSqlCtrl.GetItems("select * from V_EMPLOYEE2 order by EMP_ID desc  ", mdst_employee, "table", New OleDbParameter() {})

            GataGridFresh_Employee(mdst_employee)


            If mdst_employee Is Nothing Then Exit Sub

            ' Because of the descending order, row 0 is the highest EMP_ID, for example the
            ' employee just added. An empty table leaves the controls as they were.
            If mdst_employee.Tables(0).Rows.Count > 0 Then
                'カレントをセット---最初の行
                pInfo = GetEmployeeInfo(mdst_employee.Tables(0).Rows(0)("EMP_ID"))

                'コントロール再セット
                SetEmployeeControls(pInfo)

            End If
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Not pSqlCtrl Is Nothing Then
                pSqlCtrl.Dispose()
            End If
            pSqlCtrl = Nothing
            pInfo = Nothing
        End Try

    End Sub

    '一覧の再描画
    Private Sub Dg_Employee_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_employee.Paint
        ' Re-selects the current row on every repaint so the highlight stays after the grid
        ' refreshes; it skips the call when nothing is bound or no rows are left.
        Dim DataView As DataView = CType(dg_employee.DataSource, DataView)
        If DataView Is Nothing Then Exit Sub
        If DataView.Count < 1 Then Exit Sub
        dg_employee.Select(dg_employee.CurrentCell.RowNumber)
    End Sub


    ''' <summary>
    ''' Binds the "table" table's default view to the grid as read-only, so the grid cannot add,
    ''' edit or delete rows and all changes go through the edit controls and buttons.
    ''' </summary>
    Private Function GataGridFresh_Employee(ByVal dst As DataSet)
        Dim WidthTable As Integer()
        Dim dv As DataView

        dv = dst.Tables("table").DefaultView
        dv.AllowDelete = False
        dv.AllowEdit = False
        dv.AllowNew = False
        dg_employee.DataSource = dv

        '取得カラムのみ設定
        WidthTable = New Integer() {0, 1, 2, 3, 4}

        'データグリッドの幅の調整
        AdjustColWidth(dg_employee, "table", WidthTable, False)

    End Function


    'データグリッド　テーブルスタイル　設定
    Private Sub SetDataGridStyles_Employee()
        Dim stDataGrid As DataGridTableStyle
        dg_employee.TableStyles.Clear()

        stDataGrid = New DataGridTableStyle

        ' The mapping name "table" must match the table name given to GetItems, or the grid
        ' ignores this style.
        SetDataGridStyles(stDataGrid, "EMP_ID", "従業員ID", "table")
        SetDataGridStyles(stDataGrid, "BELONG_NAME", "部署", "table")
        SetDataGridStyles(stDataGrid, "EMP_NAME", "従業員名", "table")
        SetDataGridStyles(stDataGrid, "STATUS_NAME", "状態", "table")
        SetDataGridStyles(stDataGrid, "TEL", "電話番号", "table")

        dg_employee.TableStyles.Add(stDataGrid)

    End Sub

    '一覧のカレントセル変更
    Private Sub Dg_employee_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_employee.CurrentCellChanged
        Dim pSqlCtrl As SqlEmployee
        Dim pInfo As EmployeeInfo

        Try
            Me.Cursor = Cursors.WaitCursor
            pSqlCtrl = New SqlEmployee

            ' The grid cell is converted with CDbl and stored in a Decimal; a blank or non-numeric
            ' cell throws, and the Catch reports it.
            Dim pId As Decimal = CDbl(dg_employee.Item(dg_employee.CurrentRowIndex, 0))
            'コントロールクリア---コンボボックスもクリア
            ClearEmployeeControls()

            '従業員データ取得
            pInfo = GetEmployeeInfo(pId)

            'コントロール再セット
            SetEmployeeControls(pInfo)
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally

            Me.Cursor = Cursors.Default
            If Not IsNothing(pSqlCtrl) Then
                pSqlCtrl.Dispose()
            End If
            pSqlCtrl = Nothing
            pInfo = Nothing
        End Try
    End Sub

    '-------コンボボックスにデータをセット
    Private Function Init_Comb(ByVal pCnt As OleDbConnection) As Boolean
        Init_Comb = False

        ''状態
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", cmb_STATUS, pCnt, "19", "", True, -1)
        ''部署
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", cmb_BELONG, pCnt, "18", "", True, -1)

        Init_Comb = True

    End Function

    ''' <summary>
    ''' Returns the employee for the given key, or Nothing if the lookup throws, because the
    ''' function result is never assigned on that path. A caller that passes Nothing to
    ''' SetEmployeeControls ends in that method's Catch.
    ''' </summary>
    Private Function GetEmployeeInfo(ByVal id As Decimal) As EmployeeInfo
        Dim pSqlCtrl As SqlEmployee
        Dim pInfo As EmployeeInfo


        Try
            pSqlCtrl = New SqlEmployee
            pInfo = pSqlCtrl.GetItemByKey(id)


            GetEmployeeInfo = pInfo

        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If IsNothing(pSqlCtrl) = False Then
                pSqlCtrl.Dispose()
            End If
            pSqlCtrl = Nothing
            pInfo = Nothing
        End Try

    End Function

    '従業員comtrolクリア
    Private Sub ClearEmployeeControls()

        lab_EMP_ID.Text = ""
        txt_EMP_NAME.Text = ""
        txt_PASSWORD.Text = ""
        txt_PASSWORD2.Text = ""

        ClearComb(cmb_BELONG)
        ClearComb(cmb_STATUS)

        cmb_BELONG.Text = ""
        cmb_STATUS.Text = ""

        txt_E_MAIL.Text = ""
        txt_TEL.Text = ""


        Dim i As Decimal
        ' The loop counter is Decimal and is passed as the item index, so it is converted to
        ' Integer on each call.
        For i = 0 To clb_AUTHORITY.Items.Count - 1

            clb_AUTHORITY.SetItemChecked(i, False)

        Next
        clb_AUTHORITY.Enabled = True
        txt_EMP_NAME.Focus()

    End Sub

    '従業員comtrol置き換え
    Private Function SetEmployeeControls(ByVal employeeitem As EmployeeInfo) As Boolean
        Dim iCount As Decimal

        SetEmployeeControls = False

        Try
            With employeeitem
                lab_EMP_ID.Text = .ProEMP_ID
                txt_EMP_NAME.Text = .ProEMP_NAME
                txt_PASSWORD.Text = .ProPASSWORD
                ' The confirmation box is filled with the stored password so CheckEmployeeValues
                ' passes when an unchanged record is saved again.
                txt_PASSWORD2.Text = txt_PASSWORD.Text

                ''コンボに対応した内部番号をセットその内部番号に該当する行を選択
                cmb_BELONG.SelectedValue = .ProBELONG
                cmb_STATUS.SelectedValue = .ProSTATUS

                txt_E_MAIL.Text = .ProE_MAIL
                txt_TEL.Text = .ProTEL

                ' Reads one character per list item. Example: "1100000000" ticks the first two
                ' items and unticks the other eight. An authority string shorter than the item
                ' count makes Substring throw, and the Catch reports it.
                For iCount = 0 To clb_AUTHORITY.Items.Count - 1
                    If .ProAUTHORITY.Substring(iCount, 1) = "1" Then
                        clb_AUTHORITY.SetItemChecked(iCount, True)
                    Else
                        clb_AUTHORITY.SetItemChecked(iCount, False)
                    End If

                Next
                clb_AUTHORITY.Enabled = True
                If lab_EMP_ID.Text.Trim <> "" Then
                    ' Employee ID 1 keeps its authorities locked: the list is disabled here, and
                    ' the delete handler also refuses that ID.
                    If CDec(lab_EMP_ID.Text.Trim) = 1 Then
                        clb_AUTHORITY.Enabled = False
                    End If
                End If
            End With
            SetEmployeeControls = True
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        End Try

    End Function

    '従業員必須チェック
    Private Function CheckEmployeeValues() As Boolean

        CheckEmployeeValues = False


        If txt_EMP_NAME.Text.Trim = "" Then
            MsgBox("従業員名を正しく入力してください。", 64, "社員")
            txt_EMP_NAME.Focus()
        ElseIf txt_PASSWORD.Text.Trim = "" Then
            MsgBox("パスワードを正しく入力してください。", 64, "社員")
            txt_PASSWORD.Focus()
        ElseIf cmb_STATUS.SelectedIndex = -1 Then
            MsgBox("状態を正しく入力してください。", 64, "社員")
            cmb_STATUS.Focus()
        ElseIf txt_PASSWORD.Text.Trim <> txt_PASSWORD2.Text.Trim Then
            MsgBox("パスワードが違います！", 64, "社員")
            txt_PASSWORD2.Focus()
        ElseIf txt_E_MAIL.Text.Trim <> "" AndAlso IsValidEmail(txt_E_MAIL.Text.Trim) = False Then
            MsgBox("正しいメールアドレスを入力してください。", 64, "社員")
            txt_E_MAIL.Focus()
        ElseIf txt_TEL.Text.Trim <> "" AndAlso Regex.IsMatch(txt_TEL.Text.Trim, "^[0-9-]+$") = False Then
            MsgBox("電話番号を正しく入力してください。", 64, "社員")
            txt_TEL.Focus()
        Else
            CheckEmployeeValues = True
        End If
    End Function


    '検証が成功した場合にテーブルデータにパラメータをセット---------------------------
    Private Function SetEmployeeItem() As EmployeeInfo
        Dim info As EmployeeInfo
        Dim auth As String
        Dim i As Decimal
        info = New EmployeeInfo

        With info

            '未採番
            If lab_EMP_ID.Text.Trim = "" Then
                ' An empty ID label means a new, unnumbered employee, so -1 is sent in place of a
                ' real key.
                .ProEMP_ID = -1
            Else
                .ProEMP_ID = CDbl(lab_EMP_ID.Text.Trim)
            End If


            .ProEMP_NAME = txt_EMP_NAME.Text.Trim
            .ProPASSWORD = txt_PASSWORD.Text.Trim
            .ProBELONG = cmb_BELONG.SelectedValue
            .ProSTATUS = cmb_STATUS.SelectedValue
            .ProE_MAIL = txt_E_MAIL.Text.Trim
            .ProTEL = txt_TEL.Text.Trim
            .ProC_UPDATE = Now
            ' The word type comes from the first character of the trimmed name only.
            .ProWORDTYPE = GetWord_Type(.ProEMP_NAME.Substring(0, 1))

            ' auth starts as Nothing, which VB string concatenation treats as empty, so ten list
            ' items always produce a ten-character string of "1" and "0" in list order, the format
            ' SetEmployeeControls reads back.
            For i = 0 To clb_AUTHORITY.Items.Count - 1
                If clb_AUTHORITY.GetItemChecked(i) Then
                    auth = auth + "1"
                Else
                    auth = auth + "0"
                End If

            Next
            .ProAUTHORITY = auth
        End With
        'Interfaceにセット
        Return info

    End Function

    '追加ボタンクリック
    Private Sub btn_addemployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_addemployee.Click
        Dim pSqlCtrl As SqlEmployee
        Dim pInfo As EmployeeInfo

        Dim pParam2 As OleDbParameter

        ' Validation runs before any database object is created, so an invalid form never opens a
        ' connection.
        If CheckEmployeeValues() = False Then Exit Sub

        Try
            pSqlCtrl = New SqlEmployee

            pParam2 = New OleDbParameter("EMP_NAME", OleDbType.VarChar, 64)
            pParam2.Value = txt_EMP_NAME.Text.Trim

            '重複のチェック
            If pSqlCtrl.WetherExist("select EMP_NAME from M_EMPLOYEE where EMP_NAME=? ", New OleDbParameter() {pParam2}) Then
                MsgBox("既に同じ従業員名が登録されています。", 64, "社員")
                Exit Sub
            End If

            pInfo = SetEmployeeItem()

            If pSqlCtrl.InsertItem(pInfo) Then
                MsgBox("社員を追加しました。", 64, "社員")
                GetEmployeeItems()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Not pSqlCtrl Is Nothing Then
                pSqlCtrl.Dispose()
            End If
            pSqlCtrl = Nothing
            pInfo = Nothing
        End Try


    End Sub


    Private Sub btn_clearemployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clearemployee.Click
        ClearEmployeeControls()
    End Sub

    ''' <summary>
    ''' Edits only when an employee is loaded, meaning the ID label is not empty. Unlike add, it
    ''' does not check for a duplicate name.
    ''' </summary>
    Private Sub btn_editemployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_editemployee.Click

        Dim pSqlCtrl As SqlEmployee
        Dim pInfo As EmployeeInfo

        If lab_EMP_ID.Text.Trim = "" Then Exit Sub

        If CheckEmployeeValues() = False Then Exit Sub

        Try
            pSqlCtrl = New SqlEmployee


            pInfo = SetEmployeeItem()

            If pSqlCtrl.UpdateItem(pInfo) Then
                MsgBox("社員を修正しました。", 64, "社員")
                GetEmployeeItems()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Not pSqlCtrl Is Nothing Then
                pSqlCtrl.Dispose()
            End If
            pSqlCtrl = Nothing
            pInfo = Nothing

        End Try
    End Sub
    Private Sub btn_delemployeeitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delemployeeitem.Click
        Dim pSqlCtrl As SqlEmployee

        Dim iResult As Integer

        ' Deletion needs a loaded employee and a form that passes validation. Employee 1 is
        ' skipped without any message.
        If lab_EMP_ID.Text.Trim = "" Then Exit Sub

        If CheckEmployeeValues() = False Then Exit Sub

        If CDec(lab_EMP_ID.Text.Trim) = 1 Then Exit Sub

        ' The user must confirm with OK; Cancel or closing the box leaves the Select Case with no
        ' match, so nothing is deleted.
        iResult = MsgBox("          この社員は顧客履歴情報で既に使われています、" & Chr(13) & Chr(10) &
        "削除した場合、履歴データの整合性が取れなくなる可能性があります。" & Chr(13) & Chr(10) & "                     削除しますか？", MsgBoxStyle.OKCancel, "社員")

        Select Case iResult
            Case MsgBoxResult.Ok
                Try
                    pSqlCtrl = New SqlEmployee

                    ' The ID is passed as the label's trimmed text; after a successful delete the
                    ' list reloads and shows the top row.
                    If pSqlCtrl.DelEmployeeItem(lab_EMP_ID.Text.Trim) Then
                        MsgBox("社員を削除しました。", 64, "社員")
                        GetEmployeeItems()
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, 48, "エラー")
                Finally
                    If Not pSqlCtrl Is Nothing Then
                        pSqlCtrl.Dispose()
                    End If
                    pSqlCtrl = Nothing
                End Try

        End Select

    End Sub

#End Region

#Region "CSVファイルパス設定"
    ''' <summary>
    ''' Lets the user pick a CSV path. txt_path changes only when the dialog returns OK, so
    ''' cancelling keeps the earlier path.
    ''' </summary>
    Private Sub btn_selectpath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_selectpath.Click

        'フィルタを設定する
        OpenFileDialog1.Filter =
            "CSVファイル (*.CSV)|*.CSV|" &
            "全てのファイル (*.*)|*.*"


        'ダイアログを表示する
        Dim btn As DialogResult = OpenFileDialog1.ShowDialog()

        'OKボタンがクリックされたとき、選択されたファイル名を表示する
        If btn = DialogResult.OK Then

            txt_path.Text = OpenFileDialog1.FileName

        End If


    End Sub
#End Region


End Class
