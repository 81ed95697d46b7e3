' Drives a customer entry dialog that adds, edits or shows one customer record. A caller sets
' FormMode and SetC_Id, then calls SetForm. SetForm loads the lookup lists and, outside insert
' mode, the stored record into the controls, with the list change handlers detached. While the
' dialog is open, those handlers copy each chosen code into an M_* field. Edit and exclusion
' validate the input with CheckCustomerValues and copy it into the shared mcustomer with
' SetCustomerItem. The form hides rather than closes, so the caller can then read FormState and
' ProMcustomer.
Imports System.Text.RegularExpressions

Partial Public Class ForEditCustomer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before SetForm, which branches on it to choose the insert, look or update layout
    ''' and data loading.
    ''' </summary>
    Public WriteOnly Property FormMode() As EnumFormMode
        Set(ByVal Value As EnumFormMode)
            Me.menmFormMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Set only by the Edit, exclude and delete buttons. Cancel hides the form without touching it,
    ''' so the caller then sees whatever value the field already held.
    ''' </summary>
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property

    ''' <summary>
    ''' Loaded by SetForm outside insert mode, and created or overwritten by SetCustomerItem. Read
    ''' it after the form hides.
    ''' </summary>
    Public ReadOnly Property ProMcustomer() As CustmoerInfo
        Get
            Return Me.mcustomer
        End Get
    End Property

    ''' <summary>
    ''' SetForm uses this key to load the record when the mode is not insert, so it must be set
    ''' first.
    ''' </summary>
    Public WriteOnly Property SetC_Id() As Decimal
        Set(ByVal Value As Decimal)
            Me.mc_id = Value
        End Set
    End Property
    '-------------------------------------------------------------------------------
    '　機能：項目の初期設定を行う
    '　引数：なし
    '　戻値：なし
    '　備考：
    '-------------------------------------------------------------------------------
    Public Function SetForm() As Boolean
        Dim cnt As OleDb.OleDbConnection
        Dim customerinfo As SqlCustomer
        Dim wds As DataSet
        ' SetForm stays False unless the Try runs to its end. Exit Try on a missing record or a
        ' failed list setup jumps to Finally with False.
        SetForm = False
        Try
            'デフォルト値をセットする
            Me.dtp_DELDATE.Value = Now
            Me.dtp_REGDATE.Value = Now
            Me.dtp_DELDATE.Enabled = False
            customerinfo = New SqlCustomer
            wds = New DataSet
            ' The handlers are detached while the lists are bound and filled, so selection changes
            ' made by code do not overwrite the M_* fields. SetCustomerControls seeds those fields
            ' itself, and the handlers are attached again only after that.
            RemoveHandler cmb_KUBUN1.SelectedIndexChanged, AddressOf cmb_KUBUN1_SelectedIndexChanged
            RemoveHandler cmb_KUBUN2.SelectedIndexChanged, AddressOf cmb_KUBUN2_SelectedIndexChanged
            RemoveHandler cmb_KUBUN3.SelectedIndexChanged, AddressOf cmb_KUBUN3_SelectedIndexChanged
            RemoveHandler cmb_BUNRUI1.SelectedIndexChanged, AddressOf cmb_BUNRUI1_SelectedIndexChanged
            RemoveHandler cmb_BUNRUI2.SelectedIndexChanged, AddressOf cmb_BUNRUI2_SelectedIndexChanged
            RemoveHandler cmb_BUNRUI3.SelectedIndexChanged, AddressOf cmb_BUNRUI3_SelectedIndexChanged
            RemoveHandler cmb_C_STATUS.SelectedIndexChanged, AddressOf cmb_C_STATUS_SelectedIndexChanged
            RemoveHandler cmb_ACTION.SelectedIndexChanged, AddressOf cmb_ACTION_SelectedIndexChanged
            RemoveHandler cmb_DELETE.SelectedIndexChanged, AddressOf cmb_DELETE_SelectedIndexChanged
            RemoveHandler cmb_employee_basic.SelectedIndexChanged, AddressOf cmb_employee_basic_SelectedIndexChanged
            ' Employees with STATUS 2 are left out of the support person list. The list shows
            ' EMP_NAME and gives EMP_ID as its SelectedValue.
            customerinfo.GetItems("select EMP_ID,EMP_NAME from M_EMPLOYEE where STATUS<>2", wds, "table")
            With Me.cmb_employee_basic
                .DataSource = wds.Tables(0)
                .DisplayMember = "EMP_NAME"
                .ValueMember = "EMP_ID"
            End With
            cnt = New OleDb.OleDbConnection(SqlBasic.constring)
            If Me.menmFormMode <> EnumFormMode.Insert Then
                mcustomer = customerinfo.GetItemByKey(mc_id)
                ' No record for mc_id ends setup here, and SetForm returns False.
                If mcustomer Is Nothing Then Exit Try
                If Me.Init_Comb(cnt, mcustomer) = False Then
                    Exit Try
                End If
                ' Look mode hides the delete and exclude buttons and moves Edit and Cancel into
                ' their places. Update mode keeps all four buttons.
                If Me.menmFormMode = EnumFormMode.look Then
                    Me.Text = "   顧客の情報"
                    Me.btn_del.Visible = False
                    Me.btn_v_false.Visible = False
                    Me.btn_Edit.Location = Me.btn_v_false.Location
                    Me.btn_cancel.Location = Me.btn_del.Location
                Else
                    Me.Text = "   情報修正"
                End If
            Else
                ' Insert mode uses the one-argument Init_Comb and hides the same two buttons as
                ' look mode, since there is no stored record to exclude or delete.
                If Me.Init_Comb(cnt) = False Then
                    Exit Try
                End If
                Me.btn_del.Visible = False
                Me.btn_v_false.Visible = False
                Me.btn_Edit.Location = Me.btn_v_false.Location
                Me.btn_cancel.Location = Me.btn_del.Location
                Me.Text = "   顧客情報を新規登録"
                'デフォルト値を設定
                Me.ckb_canemail.Checked = True
            End If
            ' Edit and look modes fill the controls from the record, while insert mode clears
            ' them. Both run with the handlers still detached, so ClearControls does not reset the
            ' M_* fields.
            If Me.menmFormMode <> EnumFormMode.Insert Then
                If SetCustomerControls(mcustomer, customerinfo) = False Then Exit Try
            Else
                ClearControls()
            End If
            ' Reattached only now, so from here on only user or later code changes update the M_*
            ' fields.
            AddHandler cmb_KUBUN1.SelectedIndexChanged, AddressOf cmb_KUBUN1_SelectedIndexChanged
            AddHandler cmb_KUBUN2.SelectedIndexChanged, AddressOf cmb_KUBUN2_SelectedIndexChanged
            AddHandler cmb_KUBUN3.SelectedIndexChanged, AddressOf cmb_KUBUN3_SelectedIndexChanged
            AddHandler cmb_BUNRUI1.SelectedIndexChanged, AddressOf cmb_BUNRUI1_SelectedIndexChanged
            AddHandler cmb_BUNRUI2.SelectedIndexChanged, AddressOf cmb_BUNRUI2_SelectedIndexChanged
            AddHandler cmb_BUNRUI3.SelectedIndexChanged, AddressOf cmb_BUNRUI3_SelectedIndexChanged
            AddHandler cmb_C_STATUS.SelectedIndexChanged, AddressOf cmb_C_STATUS_SelectedIndexChanged
            AddHandler cmb_ACTION.SelectedIndexChanged, AddressOf cmb_ACTION_SelectedIndexChanged
            AddHandler cmb_DELETE.SelectedIndexChanged, AddressOf cmb_DELETE_SelectedIndexChanged
            AddHandler cmb_employee_basic.SelectedIndexChanged, AddressOf cmb_employee_basic_SelectedIndexChanged
            '画面の初期表示色を設定する(他の画面と統一)
            Dim objColor As Color
            ' One RGB colour (250, 247, 238) is applied to the form and both tab pages. Item(1)
            ' needs TabControl1 to have at least two pages; otherwise the exception is caught and
            ' SetForm returns False.
            objColor = Color.FromArgb(CType(250, Byte), CType(247, Byte), CType(238, Byte))
            Me.BackColor = objColor
            Me.TabControl1.BackColor = objColor
            Me.TabControl1.TabPages.Item(0).BackColor = objColor
            Me.TabControl1.TabPages.Item(1).BackColor = objColor
            SetForm = True
        Catch ex As Exception
            ' Any exception during setup is reported to the user, and SetForm returns False.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' Finally disposes the data access object, the connection and the DataSet whether
            ' setup succeeded or not.
            If Not customerinfo Is Nothing Then customerinfo.Dispose()
            customerinfo = Nothing
            If Not cnt Is Nothing Then cnt.Dispose()
            cnt = Nothing
            If Not IsNothing(wds) Then wds.Dispose()
            wds = Nothing
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '　機能：コンボボックスの初期化をする(新規登録時の)
    '　引数：接続
    '　戻値：成功:True、失敗:False
    '　備考：
    '-------------------------------------------------------------------------------
    Private Function Init_Comb(ByVal pCnt As OleDb.OleDbConnection) As Boolean
        ' Every list is filled from M_PROPERTY with the same column, table and sort arguments;
        ' only the target list and category number change. This variant passes True and -1 where
        ' the update variant passes False and the record's stored code.
        Init_Comb = False
        '状態
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_KUBUN1, pCnt, "1", "", True, -1)
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_KUBUN2, pCnt, "2", "", True, -1)
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_KUBUN3, pCnt, "3", "", True, -1)
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_BUNRUI1, pCnt, "26", "", True, -1)
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_BUNRUI2, pCnt, "27", "", True, -1)
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_BUNRUI3, pCnt, "28", "", True, -1)
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_C_STATUS, pCnt, "4", "", True, -1)
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_DELETE, pCnt, "5", "", True, -1)
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_ACTION, pCnt, "25", "", True, -1)
        ' cmb_c_show has no change handler, so SetCustomerItem reads its SelectedValue directly.
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_c_show, pCnt, "29", "", True, -1)
        ' Becomes True once all calls return, because no Set_Comb result is checked here.
        Init_Comb = True
    End Function

    '-------------------------------------------------------------------------------
    '　機能：コンボボックスの初期化をする(修正時の)
    '　引数：接続、顧客情報
    '　戻値：成功:True、失敗:False
    '　備考：
    '-------------------------------------------------------------------------------
    Private Function Init_Comb(ByVal pCnt As OleDb.OleDbConnection, ByVal customeritem As CustmoerInfo) As Boolean
        ' Uses the same category numbers in the same order as the insert variant, but each call
        ' gets the record's stored code for that list.
        Init_Comb = False
        With customeritem
            '状態
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_KUBUN1, pCnt, "1", "", False, .ProC_KUBUN1)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_KUBUN2, pCnt, "2", "", False, .ProC_KUBUN2)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_KUBUN3, pCnt, "3", "", False, .ProC_KUBUN3)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_BUNRUI1, pCnt, "26", "", False, .ProC_BUNRUI1)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_BUNRUI2, pCnt, "27", "", False, .ProC_BUNRUI2)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_BUNRUI3, pCnt, "28", "", False, .ProC_BUNRUI3)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_C_STATUS, pCnt, "4", "", False, .ProC_STATUS)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_DELETE, pCnt, "5", "", False, .ProC_DELETE)
            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_ACTION, pCnt, "25", "", False, .ProC_ACTION)

            Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_c_show, pCnt, "29", "", False, .ProC_SHOW)
        End With
        Init_Comb = True
    End Function

    '-------------------------------------------------------------------------------
    '　機能：コントロールの値をクリアする
    '　引数：無
    '　戻値：無
    '　備考：
    '-------------------------------------------------------------------------------
    Private Sub ClearControls()
        ' Resets each input for a new record: list selections go to -1 (no choice) and both dates
        ' to now. ckb_canemail and cb_C_DELDATE are not touched, so the checked state SetForm gave
        ' ckb_canemail stays.
        Me.dtp_REGDATE.Value = Now
        Me.txt_NAME.Text = ""
        Me.txt_NAME_KANA.Text = ""
        Me.cmb_C_STATUS.SelectedIndex = -1
        Me.txt_TANTOU.Text = ""
        Me.txt_PHONE.Text = ""
        Me.txt_FAX.Text = ""
        Me.cmb_KUBUN1.SelectedIndex = -1
        Me.cmb_KUBUN2.SelectedIndex = -1
        Me.cmb_KUBUN3.SelectedIndex = -1
        Me.cmb_BUNRUI1.SelectedIndex = -1
        Me.cmb_BUNRUI2.SelectedIndex = -1
        Me.cmb_BUNRUI3.SelectedIndex = -1
        Me.txt_POSTAL_CODE.Text = ""
        Me.txt_EMAIL.Text = ""
        Me.txt_ADDR.Text = ""
        Me.txt_ADDR_KANA.Text = ""
        Me.cmb_employee_basic.SelectedIndex = -1
        Me.dtp_DELDATE.Value = Now
        Me.cmb_DELETE.SelectedIndex = -1
        Me.cmb_ACTION.SelectedIndex = -1
        Me.cmb_c_show.SelectedIndex = -1
        Me.txt_TANTOU_ADDR.Text = ""
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：顧客情報をコントロールに設定する
    '　引数：顧客情報、データアクセス
    '　戻値：成功:True、失敗:False
    '　備考：
    '-------------------------------------------------------------------------------
    Private Function SetCustomerControls(ByVal customeritem As CustmoerInfo, ByVal da_customer As SqlCustomer) As Boolean
        ' Becomes True only if every assignment succeeds. Any exception is shown, and SetForm then
        ' stops with False.
        SetCustomerControls = False
        Try
            With customeritem
                Me.dtp_REGDATE.Value = .ProC_REGDATE
                ' Name, kana name, contact person, both address fields and the contact address go
                ' through code2jp. Phone, fax, postal code and e-mail are shown as stored.
                ' SetCustomerItem applies jp2code to exactly the same fields.
                Me.txt_NAME.Text = code2jp(.ProC_NAME)
                Me.txt_NAME_KANA.Text = code2jp(.ProC_NAME_KANA)
                Me.cmb_C_STATUS.SelectedValue = .ProC_STATUS
                Me.txt_TANTOU.Text = code2jp(.ProC_TANTOU)
                Me.txt_PHONE.Text = .ProC_PHONE
                Me.txt_FAX.Text = .ProC_FAX
                Me.cmb_KUBUN1.SelectedValue = .ProC_KUBUN1
                Me.cmb_KUBUN2.SelectedValue = .ProC_KUBUN2
                Me.cmb_KUBUN3.SelectedValue = .ProC_KUBUN3
                Me.cmb_BUNRUI1.SelectedValue = .ProC_BUNRUI1
                Me.cmb_BUNRUI2.SelectedValue = .ProC_BUNRUI2
                Me.cmb_BUNRUI3.SelectedValue = .ProC_BUNRUI3
                Me.txt_POSTAL_CODE.Text = .ProC_POSTAL_CODE
                Me.txt_EMAIL.Text = .ProC_EMAIL
                Me.txt_ADDR.Text = code2jp(.ProC_ADDR)
                Me.txt_ADDR_KANA.Text = code2jp(.ProC_ADDR_KANA)
                ''--------------------------------------
                If .ProC_SUPPORT_MAN <> -1 Then
                    ' A stored -1 means no support person, and the list selection is left as it
                    ' is.
                    Me.cmb_employee_basic.SelectedValue = .ProC_SUPPORT_MAN
                End If
                ''--------------------------------------
                If .ProC_DELDATE = CDate("1900-01-01 12:00:00") Then
                    ' The fixed date 1900-01-01 12:00 marks that no deletion date is set.
                    ' SetCustomerItem writes the same value when the box is unchecked, so an
                    ' unchecked, disabled picker round-trips unchanged.
                    Me.dtp_DELDATE.Value = Now
                    Me.cb_C_DELDATE.Checked = False
                    Me.dtp_DELDATE.Enabled = False
                Else
                    Me.dtp_DELDATE.Value = .ProC_DELDATE
                    Me.cb_C_DELDATE.Checked = True
                    Me.dtp_DELDATE.Enabled = True
                End If
                Me.cmb_DELETE.SelectedValue = .ProC_DELETE
                Me.cmb_ACTION.SelectedValue = .ProC_ACTION
                Me.cmb_c_show.SelectedValue = .ProC_SHOW
                ' A stored 0 checks the box and any other value unchecks it. SetCustomerItem
                ' writes 0 or 1 back the same way.
                If .ProC_CANEMAIL = 0 Then
                    Me.ckb_canemail.Checked = True
                Else
                    Me.ckb_canemail.Checked = False
                End If
                Me.txt_TANTOU_ADDR.Text = code2jp(.ProC_TANTOU_ADDR)
                '比較用
                Me.M_KUBUN1 = .ProC_KUBUN1
                ' These assignments, starting with M_KUBUN1 above, seed the M_* fields with the
                ' stored codes, because the change handlers were detached while the lists were
                ' selected. Without them, SetCustomerItem would not see the stored code for a list
                ' the user never changed.
                Me.M_KUBUN2 = .ProC_KUBUN2
                Me.M_KUBUN3 = .ProC_KUBUN3
                Me.M_BUNRUI1 = .ProC_BUNRUI1
                Me.M_BUNRUI2 = .ProC_BUNRUI2
                Me.M_BUNRUI3 = .ProC_BUNRUI3
                Me.M_DELETE = .ProC_DELETE
                Me.M_ACTION = .ProC_ACTION
                Me.M_C_STATUS = .ProC_STATUS
                ' The support person code is copied even when it is -1, and SetCustomerItem writes
                ' it back unchanged.
                Me.M_employee_basic = .ProC_SUPPORT_MAN
            End With
            SetCustomerControls = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '　機能：入力値をチェックする
    '　引数：無
    '　戻値：成功:True、失敗:False
    '　備考：
    '-------------------------------------------------------------------------------
    Private Function CheckCustomerValues() As Boolean
        Dim da As SqlBasic
        ' Checks run in a fixed order and stop at the first failure, which shows a message and
        ' focuses the control at fault. The result is True only when all checks pass.
        CheckCustomerValues = False
        If Me.txt_NAME.Text.Trim = "" Then
            MsgBox("顧客名を正しく入力してください。", MsgBoxStyle.Information, "基本情報")
            Me.txt_NAME.Focus()
        ElseIf Me.txt_PHONE.Text.Trim <> "" AndAlso Not Regex.IsMatch(Me.txt_PHONE.Text.Trim, "^[0-9-]+$") Then
            MsgBox("電話番号を正しく入力してください。", MsgBoxStyle.Information, "基本情報")
            Me.txt_PHONE.Focus()
        ElseIf Me.txt_FAX.Text.Trim <> "" AndAlso Not Regex.IsMatch(Me.txt_FAX.Text.Trim, "^[0-9-]+$") Then
            MsgBox("FAX番号を正しく入力してください。", MsgBoxStyle.Information, "基本情報")
            Me.txt_FAX.Focus()
        ElseIf Me.txt_EMAIL.Text.Trim <> "" AndAlso Not IsValidEmail(Me.txt_EMAIL.Text.Trim) Then
            MsgBox("正しいメールアドレスを入力してください。", MsgBoxStyle.Information, "基本情報")
            Me.txt_EMAIL.Focus()
        Else
            Dim param As OleDb.OleDbParameter
            Try
                ' The database checks share one SqlBasic instance, which Finally disposes on every
                ' path, including Exit Try.
                da = New SqlBasic
                '郵便番号
                If Me.txt_POSTAL_CODE.Text.Trim <> "" Then
                    ' A postal code, when given, must be digits only, so "1234567" passes and
                    ' "123-4567" fails on the hyphen. It must then also exist as a row in M_PREF.
                    If Not Regex.IsMatch(Me.txt_POSTAL_CODE.Text.Trim, "^[0-9]+$") Then
                        MsgBox("郵便番号を正しく入力してください。", MsgBoxStyle.Information, "基本情報")
                        Me.txt_POSTAL_CODE.Focus()
                        Exit Try
                    End If
                    param = New OleDb.OleDbParameter("POSTAL_CODE", OleDb.OleDbType.VarChar, 8)
                    param.Value = Me.txt_POSTAL_CODE.Text.Trim
                    If da.WetherExist("select POSTAL_CODE from M_PREF where POSTAL_CODE=? ", New OleDb.OleDbParameter() {param}) = False Then
                        MsgBox("郵便番号を正しく入力してください。", MsgBoxStyle.Information, "基本情報")
                        Me.txt_POSTAL_CODE.Focus()
                        Exit Try
                    End If
                End If
                '顧客名の重複
                param = New OleDb.OleDbParameter("C_NAME_OLD", OleDb.OleDbType.VarChar, 128)
                ' The name goes through jp2code so it is compared against C_NAME in the same form
                ' SetCustomerItem saves.
                param.Value = jp2code(Me.txt_NAME.Text.Trim)
                ' Insert mode rejects the name if any existing row already has it.
                If Me.menmFormMode = EnumFormMode.Insert Then
                    If da.WetherExist("select C_NAME from M_CUSTOMER where C_NAME=?", New OleDb.OleDbParameter() {param}) Then
                        MsgBox("既に同じ顧客名が登録されています。", MsgBoxStyle.Information, "基本情報")
                        Me.txt_NAME.Focus()
                        Exit Try
                    End If
                End If
                ' Update mode checks only when the trimmed text differs from ProC_NAME, and
                ' excludes the record's own C_ID. Look mode runs neither name check.
                If Me.menmFormMode = EnumFormMode.Update AndAlso Me.txt_NAME.Text.Trim <> mcustomer.ProC_NAME Then
                    Dim paramId As OleDb.OleDbParameter
                    paramId = New OleDb.OleDbParameter("C_ID", OleDb.OleDbType.Decimal)
                    paramId.Value = mcustomer.ProC_ID
                    ' OleDb binds parameters by position, so the array order must match the two
                    ' question marks: name first, then id.
                    If da.WetherExist("select C_NAME from M_CUSTOMER where C_NAME=? and C_ID<>?", New OleDb.OleDbParameter() {param, paramId}) Then
                        MsgBox("既に同じ顧客名が登録されています。", MsgBoxStyle.Information, "基本情報")
                        Me.txt_NAME.Focus()
                        Exit Try
                    End If
                End If
                CheckCustomerValues = True
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                If Not da Is Nothing Then da.Dispose()
                da = Nothing
            End Try
        End If
    End Function

    '-------------------------------------------------------------------------------
    '　機能：入力値を顧客情報に設定する
    '　引数：無
    '　戻値：無
    '　備考：
    '-------------------------------------------------------------------------------
    Private Sub SetCustomerItem()
        ' Insert mode creates a fresh record. Other modes overwrite the one SetForm loaded, in
        ' place, so ProMcustomer reflects the edits.
        If Me.menmFormMode = EnumFormMode.Insert Then
            mcustomer = New CustmoerInfo
        End If
        With mcustomer
            .ProC_REGDATE = Me.dtp_REGDATE.Value
            .ProC_NAME = jp2code(Me.txt_NAME.Text.Trim)
            If Me.txt_NAME_KANA.Text.Trim <> "" Then
                ' ProWORDTYPE comes from the first character of the trimmed kana name through
                ' GetWord_Type. A blank kana name gets 12.
                .ProWORDTYPE = GetWord_Type(Me.txt_NAME_KANA.Text.Trim.Substring(0, 1))
            Else
                .ProWORDTYPE = 12
            End If
            .ProC_NAME_KANA = jp2code(Me.txt_NAME_KANA.Text.Trim)
            ' An M_* value of -1 means no choice. Then status, KUBUN1 and KUBUN2 store 0, KUBUN3
            ' stores 1, and the three BUNRUI codes store 99. For example, an untouched BUNRUI2
            ' list leaves M_BUNRUI2 at -1, and the record gets 99.
            If Me.M_C_STATUS = -1 Then
                .ProC_STATUS = 0
            Else
                .ProC_STATUS = Me.M_C_STATUS
            End If
            .ProC_TANTOU = jp2code(Me.txt_TANTOU.Text.Trim)
            .ProC_PHONE = Me.txt_PHONE.Text.Trim
            .ProC_FAX = Me.txt_FAX.Text.Trim
            If Me.M_KUBUN1 = -1 Then
                .ProC_KUBUN1 = 0
            Else
                .ProC_KUBUN1 = Me.M_KUBUN1
            End If
            If Me.M_KUBUN2 = -1 Then
                .ProC_KUBUN2 = 0
            Else
                .ProC_KUBUN2 = Me.M_KUBUN2
            End If
            If Me.M_KUBUN3 = -1 Then
                .ProC_KUBUN3 = 1
            Else
                .ProC_KUBUN3 = Me.M_KUBUN3
            End If
            If Me.M_BUNRUI1 = -1 Then
                .ProC_BUNRUI1 = 99
            Else
                .ProC_BUNRUI1 = Me.M_BUNRUI1
            End If
            If Me.M_BUNRUI2 = -1 Then
                .ProC_BUNRUI2 = 99
            Else
                .ProC_BUNRUI2 = Me.M_BUNRUI2
            End If
            If Me.M_BUNRUI3 = -1 Then
                .ProC_BUNRUI3 = 99
            Else
                .ProC_BUNRUI3 = Me.M_BUNRUI3
            End If
            .ProC_POSTAL_CODE = Me.txt_POSTAL_CODE.Text.Trim
            .ProC_EMAIL = Me.txt_EMAIL.Text.Trim
            .ProC_ADDR = jp2code(Me.txt_ADDR.Text.Trim)
            .ProC_ADDR_KANA = jp2code(Me.txt_ADDR_KANA.Text.Trim)
            ' The support person keeps -1 for none, unlike the list codes above.
            If Me.M_employee_basic <> -1 Then
                .ProC_SUPPORT_MAN = Me.M_employee_basic
            Else
                .ProC_SUPPORT_MAN = -1
            End If
            ' An unchecked box writes the fixed date that SetCustomerControls reads as no deletion
            ' date, whatever the picker shows.
            If Me.cb_C_DELDATE.Checked Then
                .ProC_DELDATE = Me.dtp_DELDATE.Value
            Else
                .ProC_DELDATE = CDate("1900-01-01 12:00:00")
            End If
            ' The delete flag and action are copied from their M_* fields with no default
            ' substitution, so a -1 is stored as it is.
            .ProC_DELETE = Me.M_DELETE
            .ProC_ACTION = Me.M_ACTION
            ' cmb_c_show has no M_* field, so its SelectedValue is converted directly.
            .ProC_SHOW = CDec(Me.cmb_c_show.SelectedValue)
            ' Checked writes 0 and unchecked writes 1, the same mapping SetCustomerControls reads.
            If Me.ckb_canemail.Checked Then
                .ProC_CANEMAIL = 0
            Else
                .ProC_CANEMAIL = 1
            End If
            .ProC_TANTOU_ADDR = jp2code(Me.txt_TANTOU_ADDR.Text.Trim)
            ' Stamped with the local time on every call, so each save records when the input was
            ' copied.
            .ProC_UPDATE = Now
        End With
    End Sub

    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Edit.Click
        ' Edit validates, copies the input into mcustomer, then hides with Register so the caller
        ' can save ProMcustomer. A failed check keeps the dialog open.
        If CheckCustomerValues() = False Then Exit Sub
        Call SetCustomerItem()
        Me.menmFormEnd = EnumFormEnd.Register
        Me.Hide()
    End Sub

    Private Sub btn_v_false_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_v_false.Click
        ' Exclusion also validates and copies the input first, so the caller gets the edited
        ' record along with v_false. Cancelling the prompt leaves the dialog open and nothing
        ' changed.
        If CheckCustomerValues() = False Then Exit Sub
        If MsgBox("顧客情報をシステムの処理対象外に設定します。" & vbCrLf & "(再度、処理対象にする場合は、「削除フラグ」を変更)" & vbCrLf & "よろしいですか?", MsgBoxStyle.OkCancel, "基本情報") = MsgBoxResult.Ok Then
            SetCustomerItem()
            Me.menmFormEnd = EnumFormEnd.v_false
            Me.Hide()
        End If
    End Sub

    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        ' Delete neither validates nor calls SetCustomerItem, so mcustomer stays as SetForm loaded
        ' it and the caller only gets the Delete state.
        If MsgBox("システムから顧客データを完全に削除します。" & vbCrLf & "関連する履歴情報その他も全て消去します。" & vbCrLf & "よろしいですか?", MsgBoxStyle.OkCancel, "基本情報") = MsgBoxResult.Ok Then
            Me.menmFormEnd = EnumFormEnd.Delete
            Me.Hide()
        End If
    End Sub

    Private Sub bnt_selectaddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bnt_selectaddress.Click
        ' The address picker opens only while the address box is blank, so this button never
        ' overwrites a typed address.
        If Me.txt_ADDR.Text.Trim <> "" Then
            Exit Sub
        End If
        Dim _form As New ForSetPref
        With _form
            ' If the picker's own SetForm fails, it is disposed without being shown.
            If .SetForm = False Then
                .Dispose()
            Else
                .ShowDialog()
                ' Only a Register result copies the postal code and address back. Any other close
                ' leaves both boxes as they were.
                If .FormState = ForSetPref.EnumFormEnd.Register Then
                    Me.txt_POSTAL_CODE.Text = .GetPostal_Code
                    Me.txt_ADDR.Text = .GetAddr
                    Me.txt_ADDR.Focus()
                End If
                .Close()
                .Dispose()
            End If
        End With
    End Sub

    Private Sub txt_POSTAL_CODE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_POSTAL_CODE.LostFocus
        ' Clears the focus colour before any early exit, so it is removed even when no lookup
        ' runs.
        Call CleanControlBackColor(Me.txt_POSTAL_CODE)
        ' The lookup runs only when a postal code is entered and the address box is still empty,
        ' checked without trimming. It fills the address from ProADDR1, ProADDR2 and ProADDR3,
        ' joined without separators.
        If Me.txt_POSTAL_CODE.Text.Trim = "" Then
            Exit Sub
        End If
        If Me.txt_ADDR.Text <> "" Then
            Exit Sub
        End If
        Dim da As SqlPref
        Dim pref As PrefInfo
        Try
            da = New SqlPref
            pref = New PrefInfo
            pref = da.GetItemByKey(Me.txt_POSTAL_CODE.Text.Trim)
            With pref
                Me.txt_ADDR.Text = .ProADDR1 & .ProADDR2 & .ProADDR3
            End With
        Catch ex As Exception
            ' Any lookup error is shown in a message box, and focus still moves on.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not da Is Nothing Then da.Dispose()
            da = Nothing
            pref = Nothing
        End Try
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ' Cancel hides the form without setting menmFormEnd or touching mcustomer.
        Me.Hide()
    End Sub

#Region " 選択値の保持 "
    ' Each list keeps its chosen code in its M_* field for SetCustomerItem; -1 when nothing is chosen.
    Private Function GetComboValue(ByVal cmb As ComboBox) As Decimal
        ' For example, with nothing chosen the handler stores -1, and choosing an item whose value
        ' is 3 stores 3.
        If cmb.SelectedIndex = -1 Then Return -1
        Return CDec(cmb.SelectedValue)
    End Function

    Private Sub cmb_KUBUN1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.M_KUBUN1 = GetComboValue(Me.cmb_KUBUN1)
    End Sub

    Private Sub cmb_KUBUN2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.M_KUBUN2 = GetComboValue(Me.cmb_KUBUN2)
    End Sub

    Private Sub cmb_KUBUN3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.M_KUBUN3 = GetComboValue(Me.cmb_KUBUN3)
    End Sub

    Private Sub cmb_BUNRUI1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.M_BUNRUI1 = GetComboValue(Me.cmb_BUNRUI1)
    End Sub

    Private Sub cmb_BUNRUI2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.M_BUNRUI2 = GetComboValue(Me.cmb_BUNRUI2)
    End Sub

    Private Sub cmb_BUNRUI3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.M_BUNRUI3 = GetComboValue(Me.cmb_BUNRUI3)
    End Sub

    Private Sub cmb_C_STATUS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.M_C_STATUS = GetComboValue(Me.cmb_C_STATUS)
    End Sub

    Private Sub cmb_ACTION_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.M_ACTION = GetComboValue(Me.cmb_ACTION)
    End Sub

    Private Sub cmb_DELETE_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.M_DELETE = GetComboValue(Me.cmb_DELETE)
    End Sub

    Private Sub cmb_employee_basic_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.M_employee_basic = GetComboValue(Me.cmb_employee_basic)
    End Sub
#End Region

#Region " 画面操作 "
    Private Sub ForEditCustomer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The name box gets the first focus when the form loads.
        Me.ActiveControl = Me.txt_NAME
    End Sub

    Private Sub Pb_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pb_help.Click
        ' Help opens only when CUSTOMER.HLP is in the application base directory.
        If System.IO.File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP") = True Then
            WinHelp(CInt(Me.Handle.ToInt64), System.AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP", 1, 1)
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The first input of the page that opens takes the focus.
        If Me.TabControl1.SelectedIndex = 0 Then
            Me.txt_POSTAL_CODE.Focus()
        Else
            Me.cmb_KUBUN1.Focus()
        End If
    End Sub

    Private Sub btn_select_postcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_select_postcode.Click
        ' Searches the postal code from the address typed so far.
        Dim _form As New ForSelectPostCode
        With _form
            ' The search starts from the trimmed address. Unlike the address picker, a selection
            ' replaces the postal code, address and kana address even if they were already typed.
            .Address = Me.txt_ADDR.Text.Trim
            .ShowDialog()
            If .FormState = ForSelectPostCode.EnumFormEnd.Selected Then
                Me.txt_POSTAL_CODE.Text = .GetPostCode
                Me.txt_ADDR.Text = .Address
                Me.txt_ADDR_KANA.Text = .AddressKana
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' SetForm disables the picker up front, and SetCustomerControls sets the box and the picker
    ''' together, so they agree before this handler first runs.
    ''' </summary>
    Private Sub cb_C_DELDATE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_C_DELDATE.CheckedChanged
        ' The deletion date is entered only while the box is checked.
        Me.dtp_DELDATE.Enabled = Me.cb_C_DELDATE.Checked
    End Sub

    Private Sub Input_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txt_NAME.GotFocus, txt_NAME_KANA.GotFocus, txt_TANTOU.GotFocus, txt_PHONE.GotFocus, txt_FAX.GotFocus, _
        cmb_ACTION.GotFocus, cmb_BUNRUI3.GotFocus, cmb_C_STATUS.GotFocus, cmb_DELETE.GotFocus, cmb_c_show.GotFocus
        ' Only the controls in this Handles list get the focus colour. txt_POSTAL_CODE clears its
        ' colour in its own LostFocus handler.
        Call SetControlBackColor(sender)
    End Sub

    Private Sub Input_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txt_NAME.LostFocus, txt_NAME_KANA.LostFocus, txt_TANTOU.LostFocus, txt_PHONE.LostFocus, txt_FAX.LostFocus, _
        cmb_ACTION.LostFocus, cmb_BUNRUI3.LostFocus, cmb_C_STATUS.LostFocus, cmb_DELETE.LostFocus, cmb_c_show.LostFocus
        Call CleanControlBackColor(sender)
    End Sub

    ''' <summary>
    ''' SelectNextControl moves forward, counts only tab stops, includes nested children and wraps
    ''' from the last control back to the first.
    ''' </summary>
    Private Sub Input_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txt_NAME.KeyDown, txt_NAME_KANA.KeyDown, txt_TANTOU.KeyDown, txt_PHONE.KeyDown, txt_FAX.KeyDown, _
        cmb_ACTION.KeyDown, cmb_BUNRUI3.KeyDown, cmb_C_STATUS.KeyDown, cmb_DELETE.KeyDown, cmb_c_show.KeyDown, _
        dtp_REGDATE.KeyDown, ckb_canemail.KeyDown, TabControl1.KeyDown, btn_select_postcode.KeyDown, _
        btn_Edit.KeyDown, btn_v_false.KeyDown, btn_del.KeyDown, btn_cancel.KeyDown
        ' Enter moves to the next control, like Tab.
        If e.KeyCode = Keys.Enter Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub
#End Region

End Class
