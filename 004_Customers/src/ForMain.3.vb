' Builds the main customer screen: it loads property lookups, searches and lists customers, and
' fills detail labels and grids for the selected one. SetForm must run first, because it fills
' mdst_category with a two-column key that SetCustomerControls depends on. Both GetCustomersLike
' (free-text search) and GetCustomers (tab filter) bind a DataTable of C_ID/C_NAME to lb_customers
' and leave their query in the shared mcmd field. Selecting a customer goes through
' GetCustomerInfo, then SetCustomerControls and SetDataGrids, with ClearControls wiping the
' previous customer first.
Imports System.Data.OleDb

Partial Public Class ForMain
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "

#End Region

#Region " フォーム初期処理 "

    ''' <summary>
    ''' Returns True only when every step completes; any exception is shown in a message box and the
    ''' function returns False, so the caller can decide whether to open the form.
    ''' </summary>
    Public Function SetForm() As Boolean
        Dim con As SqlBasic
        Dim bf As Boolean = False

        Try
            con = New SqlBasic

            'カテゴリーデータセット
            con.GetItems( _
                    "select CATEGORY_NO,INNER_NO,P_VAL from M_PROPERTY", _
                    mdst_category, _
                    "table")

            ' The composite key (CATEGORY_NO, INNER_NO) lets SetCustomerControls resolve a code
            ' with Rows.Find on a two-element array; without it, Find on this table would throw.
            Dim keys(1) As DataColumn
            'キー項目を設定
            keys(0) = mdst_category.Tables("table").Columns("CATEGORY_NO")
            keys(1) = mdst_category.Tables("table").Columns("INNER_NO")
            mdst_category.Tables("table").PrimaryKey = keys

            'ビジネス列
            SetDg_BusinessDataGridStyles()

            '訪問列
            SetDg_VistDataGridStyles()

            'コール列
            SetDg_CallDataGridStyles()

            'アクション列
            SetDg_ActionDataGridStyles()

            '見積差し入れ
            Setdg_mitsumoriDataGridStyles()
            '請求管理
            Setdg_skyuDataGridStyles()

            Dim c As Color
            '色設定
            'マスタ
            c = Color.FromArgb(240, 244, 251)
            lb_customers.BackColor = c

            ' One shared background colour for all six grids and the file list, so the detail
            ' areas read as one group.
            c = Color.FromArgb(255, 244, 228)
            dg_action.BackgroundColor = c
            dg_visit.BackgroundColor = c
            dg_call.BackgroundColor = c
            dg_business.BackgroundColor = c
            dg_mitsumori.BackgroundColor = c
            dg_skyu.BackgroundColor = c
            FilesView.BackColor = c

            ' The message labels start hidden and get a common highlight colour for when they are
            ' shown.
            c = Color.FromArgb(253, 254, 223)
            lab_mg.BackColor = c
            lab_mg.Visible = False
            lab_meg_business.BackColor = c
            lab_meg_business.Visible = False
            lab_meg_call.BackColor = c
            lab_meg_call.Visible = False
            lab_meg_visit.BackColor = c
            lab_meg_visit.Visible = False
            lab_meg_action.BackColor = c
            lab_meg_action.Visible = False
            lab_meg_mits.BackColor = c
            lab_meg_mits.Visible = False
            lab_meg_skyu.BackColor = c
            lab_meg_skyu.Visible = False
            lab_meg_files.BackColor = c
            lab_meg_files.Visible = False

            ' AppSettings values "standalone", "server" and "client" each map to a Japanese label
            ' in panel 0; any other value, or a missing key, leaves panel 0's text unchanged.
            Const BsCon As String = "SystemBs"
            '使用環境表示
            Dim value As String
            value = System.Configuration.ConfigurationSettings.AppSettings.Item(BsCon)
            If value = "standalone" Then
                StatusBar1.Panels(0).Text = "使用環境：" & "スタンドアロン"
            ElseIf value = "server" Then
                StatusBar1.Panels(0).Text = "使用環境：" & "サーバ"
            ElseIf value = "client" Then
                StatusBar1.Panels(0).Text = "使用環境：" & "クライアント"
            End If
            'パス表示
            StatusBar1.Panels(1).Text = "接続先：" & _
            System.Configuration.ConfigurationSettings.AppSettings.Item("dbpath")
            StatusBar1.ShowPanels = True

            bf = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")

        Finally
            ' con stays Nothing if the SqlBasic constructor throws, so the check avoids calling
            ' Dispose on Nothing.
            If Not con Is Nothing Then
                con.Dispose()
            End If

            con = Nothing
        End Try

        Return bf
    End Function

#End Region

#Region "フィールドをクリアー"

    ''' <summary>
    ''' Resets every detail label to empty and detaches all grids and file icons, so no data from
    ''' the previous customer survives when the next one has fewer populated fields.
    ''' </summary>
    Private Sub ClearControls()
        lab_C_ID.Text = ""
        lab_REGDATE.Text = ""
        lab_name.Text = ""
        lab_NAME_KANA.Text = ""

        lab_C_STATUS.Text = ""
        lab_TANTOU.Text = ""
        lab_PHONE.Text = ""
        lab_FAX.Text = ""
        lab_KUBUN1.Text = ""
        lab_KUBUN2.Text = ""
        lab_KUBUN3.Text = ""
        lab_BUNRUI1.Text = ""
        lab_BUNRUI2.Text = ""
        lab_BUNRUI3.Text = ""
        lab_POSTAL_CODE.Text = ""
        lab_EMAIL.Text = ""
        lab_ADDR.Text = ""
        lab_ADDR_KANA.Text = ""
        lab_SUPPORT_MAN.Text = ""
        lab_EMP_NAME.Text = ""
        lab_DELETE.Text = ""
        lab_delete_time.Text = ""
        lab_ACTION.Text = ""
        lab_TANTOU_ADDR.Text = ""

        dg_action.DataSource = Nothing
        dg_call.DataSource = Nothing
        dg_visit.DataSource = Nothing
        dg_business.DataSource = Nothing
        dg_mitsumori.DataSource = Nothing
        dg_skyu.DataSource = Nothing
        FilesView.Items.Clear()
        img_files.Images.Clear()

    End Sub

#End Region

#Region "フィールドに顧客データセット"

    ''' <summary>
    ''' Copies a customer's fields into the labels, turning coded values into display text through
    ''' mdst_category. A lookup that finds no row leaves its label untouched, which relies on
    ''' callers running ClearControls first. Exceptions are rethrown to the caller.
    ''' </summary>
    Private Function SetCustomerControls(ByVal customeritem As CustmoerInfo) As Boolean
        Dim ba As Boolean = False
        Dim con As SqlBasic
        Dim row As DataRow
        Dim strkey(1) As Object
        Dim sql As String

        Try
            con = New SqlBasic
            With customeritem
                lab_C_ID.Text = CStr(.ProC_ID)
                lab_REGDATE.Text = CStr(.ProC_REGDATE.Date)
                lab_name.Text = code2jp(.ProC_NAME)
                lab_NAME_KANA.Text = code2jp(.ProC_NAME_KANA)

                lab_TANTOU.Text = code2jp(.ProC_TANTOU)
                lab_PHONE.Text = .ProC_PHONE
                lab_FAX.Text = .ProC_FAX

                Dim strauthority As String = EMPLOYEE_ing.ProAUTHORITY
                ' Only when the first character of the current employee's authority string is "1"
                ' are status, categories, address, contact, deletion and action fields filled;
                ' otherwise just ID, dates, names, contact person, phone and fax are shown.
                If strauthority.Substring(0, 1) = "1" Then
                    strkey(0) = 4
                    strkey(1) = .ProC_STATUS
                    ' Key pairs are (category number, customer's code). For example, strkey = {1,
                    ' 3} for ProC_KUBUN1 = 3 finds the row with CATEGORY_NO 1 and INNER_NO 3 and
                    ' shows its P_VAL.
                    row = mdst_category.Tables(0).Rows.Find(strkey)
                    If Not row Is Nothing Then
                        lab_C_STATUS.Text = row.Item("P_VAL")
                    End If

                    strkey(0) = 1
                    strkey(1) = .ProC_KUBUN1
                    row = mdst_category.Tables(0).Rows.Find(strkey)
                    If Not row Is Nothing Then
                        lab_KUBUN1.Text = row.Item("P_VAL")
                    End If

                    strkey(0) = 2
                    strkey(1) = .ProC_KUBUN2
                    row = mdst_category.Tables(0).Rows.Find(strkey)
                    If Not row Is Nothing Then
                        lab_KUBUN2.Text = row.Item("P_VAL")
                    End If

                    strkey(0) = 3
                    strkey(1) = .ProC_KUBUN3
                    row = mdst_category.Tables(0).Rows.Find(strkey)
                    If Not row Is Nothing Then
                        lab_KUBUN3.Text = row.Item("P_VAL")
                    End If

                    ' These category numbers are given as strings; Rows.Find converts key values
                    ' to the key columns' types, so "26" matches the same way 26 would.
                    strkey(0) = "26"
                    strkey(1) = .ProC_BUNRUI1
                    row = mdst_category.Tables(0).Rows.Find(strkey)
                    If Not row Is Nothing Then
                        lab_BUNRUI1.Text = row.Item("P_VAL")
                    End If

                    strkey(0) = "27"
                    strkey(1) = .ProC_BUNRUI2
                    row = mdst_category.Tables(0).Rows.Find(strkey)
                    If Not row Is Nothing Then
                        lab_BUNRUI2.Text = row.Item("P_VAL")
                    End If

                    strkey(0) = "28"
                    strkey(1) = .ProC_BUNRUI3
                    row = mdst_category.Tables(0).Rows.Find(strkey)
                    If Not row Is Nothing Then
                        lab_BUNRUI3.Text = row.Item("P_VAL")
                    End If

                    lab_POSTAL_CODE.Text = .ProC_POSTAL_CODE
                    lab_EMAIL.Text = .ProC_EMAIL
                    lab_ADDR.Text = code2jp(.ProC_ADDR)
                    lab_ADDR_KANA.Text = code2jp(.ProC_ADDR_KANA)

                    ' A support-person value of -1 means nothing is shown; otherwise the ID is
                    ' displayed and the employee name is looked up in M_EMPLOYEE.
                    If Not .ProC_SUPPORT_MAN = -1 Then
                        lab_SUPPORT_MAN.Text = CStr(.ProC_SUPPORT_MAN)
                        sql = "select EMP_NAME from M_EMPLOYEE where EMP_ID=" & CStr(.ProC_SUPPORT_MAN) & ""
                        lab_EMP_NAME.Text = con.GetNameByID(sql)
                    End If

                    ' The date 1900-01-01 12:00:00 is treated as "no deletion date" and leaves the
                    ' label blank.
                    If Not .ProC_DELDATE = CDate("1900-01-01 12:00:00") Then
                        lab_delete_time.Text = CStr(.ProC_DELDATE.Date)
                    End If

                    strkey(0) = 5
                    strkey(1) = .ProC_DELETE
                    row = mdst_category.Tables(0).Rows.Find(strkey)
                    If Not row Is Nothing Then
                        lab_DELETE.Text = row.Item("P_VAL")
                    End If

                    strkey(0) = 25
                    strkey(1) = .ProC_ACTION
                    row = mdst_category.Tables(0).Rows.Find(strkey)
                    If Not row Is Nothing Then
                        lab_ACTION.Text = row.Item("P_VAL")
                    End If

                    lab_TANTOU_ADDR.Text = code2jp(.ProC_TANTOU_ADDR)

                End If
            End With

            ba = True

        Catch ex As Exception
            Throw ex

        Finally
            If Not con Is Nothing Then
                con.Dispose()
            End If

            con = Nothing
        End Try

        Return ba
    End Function

#End Region

#Region "顧客基本情報を取得"

    ''' <summary>
    ''' Fetches one customer record by ID through SqlCustomer and always disposes that helper, even
    ''' when the fetch throws.
    ''' </summary>
    Private Function GetCustomerInfo(ByVal id As Decimal) As CustmoerInfo
        Dim customer As CustmoerInfo
        Dim m_customer As SqlCustomer

        Try
            m_customer = New SqlCustomer

            customer = m_customer.GetItemByKey(id)

            Return customer

        Catch ex As Exception
            Throw ex

        Finally
            If Not m_customer Is Nothing Then
                m_customer.Dispose()
            End If
            m_customer = Nothing
            ' The Return value is already taken before Finally runs, so clearing the local here
            ' does not affect the object the caller receives.
            customer = Nothing
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Searches M_CUSTOMER for the text in txt_go across many columns and binds the matches to
    ''' lb_customers. It then clears the detail area and loads the first selected match. Errors are
    ''' shown in a message box rather than propagated.
    ''' </summary>
    Private Sub GetCustomersLike()
        Dim c As SqlBasic
        Dim ds As DataSet
        Dim cmd As OleDbCommand
        Dim p As OleDbParameter
        Dim strSQL As String
        Try
            Me.Cursor = Cursors.WaitCursor
            ds = New DataSet()
            c = New SqlBasic

            strSQL = "select C_ID, C_NAME from M_CUSTOMER "
            ' OleDb binds "?" placeholders by position, not by name, so each Parameters.Add must
            ' come in the same order as its "?" in strSQL.
            cmd = New OleDbCommand()
            'パラメータ設定
            strSQL = strSQL & "where C_NAME like ? "
            p = New OleDbParameter("C_NAME", OleDbType.VarChar, 128)
            ' The text is trimmed and wrapped in % for a contains-match; for name, kana, address
            ' and contact columns it also goes through jp2code, matching the form that code2jp
            ' reverses for display.
            p.Value = "%" & jp2code(txt_go.Text.Trim()) & "%"
            cmd.Parameters.Add(p)

            strSQL = strSQL & " or C_NAME_KANA like ? "
            p = New OleDbParameter("C_NAME_KANA", OleDbType.VarChar, 128)
            p.Value = "%" & jp2code(txt_go.Text.Trim()) & "%"
            cmd.Parameters.Add(p)

            ' The C_ID clause is added only for numeric input. For example, "123" gives 11
            ' parameters, each with the value "%123%" or its jp2code form, while "abc" gives 10.
            If IsNumeric(txt_go.Text.Trim()) = True Then
                strSQL = strSQL & "or C_ID like ? "
                p = New OleDbParameter("C_ID", OleDbType.VarChar, 15)
                p.Value = "%" & txt_go.Text.Trim() & "%"
                cmd.Parameters.Add(p)
            End If
            strSQL = strSQL & "or C_PHONE like ? "
            p = New OleDbParameter("C_PHONE", OleDbType.VarChar, 14)
            p.Value = "%" & txt_go.Text.Trim() & "%"
            cmd.Parameters.Add(p)

            strSQL = strSQL & "or C_EMAIL like ? "
            p = New OleDbParameter("C_EMAIL", OleDbType.VarChar, 14)
            p.Value = "%" & txt_go.Text.Trim() & "%"
            cmd.Parameters.Add(p)

            strSQL = strSQL & "or C_ADDR like ? "
            p = New OleDbParameter("C_ADDR", OleDbType.VarChar, 256)
            p.Value = "%" & jp2code(txt_go.Text.Trim()) & "%"
            cmd.Parameters.Add(p)

            strSQL = strSQL & "or C_ADDR_KANA like ? "
            p = New OleDbParameter("C_ADDR_KANA", OleDbType.VarChar, 512)
            p.Value = "%" & jp2code(txt_go.Text.Trim()) & "%"
            cmd.Parameters.Add(p)

            strSQL = strSQL & "or C_POSTAL_CODE like ? "
            p = New OleDbParameter("C_POSTAL_CODE", OleDbType.VarChar, 8)
            p.Value = "%" & txt_go.Text.Trim() & "%"
            cmd.Parameters.Add(p)

            strSQL = strSQL & "or C_TANTOU like ? "
            p = New OleDbParameter("C_TANTOU", OleDbType.VarChar, 64)
            p.Value = "%" & jp2code(txt_go.Text.Trim()) & "%"
            cmd.Parameters.Add(p)

            strSQL = strSQL & "or C_EMAIL like ? "
            p = New OleDbParameter("C_EMAIL", OleDbType.VarChar, 64)
            p.Value = "%" & txt_go.Text.Trim() & "%"
            cmd.Parameters.Add(p)

            strSQL = strSQL & "or C_TANTOU_ADDR like ? "
            p = New OleDbParameter("C_TANTOU_ADDR", OleDbType.VarChar, 128)
            p.Value = "%" & jp2code(txt_go.Text.Trim()) & "%"
            cmd.Parameters.Add(p)

            ' Each appended fragment ends with a space, so the OR clauses join into valid SQL
            ' text.
            cmd.CommandText = strSQL

            '顧客情報を取得
            ds = c.GetItems(cmd, "table")

            ' C_ID is made the primary key so each customer appears once as a keyed row in the
            ' bound table.
            Dim keys(0) As DataColumn
            'キー項目を設定
            keys(0) = ds.Tables(0).Columns("C_ID")
            ds.Tables(0).PrimaryKey = keys

            ChangeName(ds.Tables(0))

            ' The command is kept in the form field mcmd; GetCustomers later clears its parameters
            ' and overwrites its text.
            mcmd = cmd

            If ds Is Nothing Then
                Exit Sub
            Else
                '顧客をセット
                RemoveHandler lb_customers.SelectedIndexChanged, AddressOf lb_customers_SelectedIndexChanged
                lb_customers.DisplayMember = "C_NAME"
                lb_customers.ValueMember = "C_ID"
                lb_customers.DataSource = ds.Tables(0)

                'フィールドをクリアー
                ClearControls()

                ' The handler is re-attached only after binding and ClearControls, so the detach
                ' above keeps the DataSource assignment from starting a per-customer load. The
                ' first customer is then loaded explicitly below.
                AddHandler lb_customers.SelectedIndexChanged, AddressOf lb_customers_SelectedIndexChanged

                '顧客をセット
                If Not lb_customers.SelectedIndex = -1 Then
                    SetCustomerControls(GetCustomerInfo(lb_customers.SelectedValue))
                    'データグリッドセット
                    SetDataGrids(lb_customers.SelectedValue)
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            Me.Cursor = Cursors.Default
            If Not c Is Nothing Then
                c.Dispose()
            End If
            c = Nothing

            If Not IsNothing(ds) Then
                ds.Dispose()
            End If
            ds = Nothing
        End Try

    End Sub

#Region "ChangeNameの呼び出しなど"

    ''' <summary>
    ''' Replaces every C_NAME in the table with its code2jp-decoded form in place, so the list box
    ''' shows readable names. An empty table is left unchanged.
    ''' </summary>
    Private Function ChangeName(ByVal dt As DataTable)
        Dim i As Decimal
        For i = 0 To dt.Rows.Count - 1 Step 1
            dt.Rows(i).Item("C_NAME") = Module1.code2jp(dt.Rows(i).Item("C_NAME"))
        Next
    End Function

    ''' <summary>
    ''' Blank or whitespace-only input is ignored, so an empty search never runs a query that
    ''' matches everything.
    ''' </summary>
    Private Sub btn_go_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_go.Click
        If txt_go.Text.Trim() = "" Then
            Exit Sub
        End If
        ' Tab 0 is the one tbc_first_Click returns early for, so search results are shown without
        ' a tab-driven reload.
        tbc_first.SelectedIndex = 0
        GetCustomersLike()
    End Sub


    ''' <summary>
    ''' Binds customers of one WORDTYPE to lb_customers without clearing details or selecting a
    ''' customer; callers do that. Exceptions are rethrown.
    ''' </summary>
    Private Function GetCustomers(ByVal wordtype As Decimal)
        Dim ba As Boolean
        Dim con As SqlBasic
        Dim dst As DataSet
        Dim strSQL As String

        Try
            '顧客をセット
            lb_customers.DataSource = Nothing

            dst = New DataSet()
            con = New SqlBasic

            ' Type 11 is widened to include WORDTYPE 12 as well; every other value filters on
            ' exactly that WORDTYPE.
            If wordtype = 11 Then
                '顧客情報を取得
                con.GetItems( _
                    "select C_ID,C_NAME from M_CUSTOMER where WORDTYPE=11 or WORDTYPE=12", _
                    dst, _
                    "table")

            Else
                '顧客情報を取得
                con.GetItems( _
                    "select C_ID,C_NAME from M_CUSTOMER where WORDTYPE=" & CStr(wordtype) & " ", _
                    dst, _
                    "table")

            End If

            ' mcmd loses the search parameters and gets the plain WORDTYPE query, so it reflects
            ' the latest listing rather than the last text search.
            mcmd.Parameters.Clear()
            mcmd.CommandText = "select C_ID,C_NAME from M_CUSTOMER where WORDTYPE=" & CStr(wordtype) & " "

            Dim keys(0) As DataColumn
            'キー項目を設定
            keys(0) = dst.Tables(0).Columns("C_ID")
            dst.Tables(0).PrimaryKey = keys

            ChangeName(dst.Tables(0))

            If dst Is Nothing Then
                Exit Function
            Else
                '顧客をセット
                RemoveHandler lb_customers.SelectedIndexChanged, AddressOf lb_customers_SelectedIndexChanged
                lb_customers.DisplayMember = "C_NAME"
                lb_customers.ValueMember = "C_ID"
                lb_customers.DataSource = dst.Tables(0)
                AddHandler lb_customers.SelectedIndexChanged, AddressOf lb_customers_SelectedIndexChanged
            End If

        Catch ex As Exception
            Throw ex

        Finally
            If Not con Is Nothing Then
                con.Dispose()
            End If

            con = Nothing

            If Not IsNothing(dst) Then
                dst.Dispose()
            End If

            dst = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Each click on a tab other than 0 reloads the list, passing the tab index as WORDTYPE. For
    ''' example, tab 2 queries WORDTYPE=2, and the first listed customer is then shown.
    ''' </summary>
    Private Sub tbc_first_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbc_first.Click
        If tbc_first.SelectedIndex = 0 Then
            Exit Sub
        End If
        '1--得意先　2--仕入先　3--その他
        Try
            Me.Cursor = Cursors.WaitCursor

            'フィールドをクリアー
            ClearControls()

            GetCustomers(tbc_first.SelectedIndex)

            '顧客をセット
            If Not lb_customers.SelectedIndex = -1 Then
                SetCustomerControls(GetCustomerInfo(lb_customers.SelectedValue))
                'データグリッドセット
                SetDataGrids(lb_customers.SelectedValue)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Opens the customer in a modal ForEditCustomer in look mode, but only when a list item is
    ''' selected and an ID is already displayed in lab_C_ID.
    ''' </summary>
    Private Sub lb_customers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_customers.DoubleClick
        If lb_customers.SelectedIndex = -1 Then
            Exit Sub
        End If
        If lab_C_ID.Text.Trim() = "" Then
            Exit Sub
        End If
        Dim forcustomeredit As ForEditCustomer
        Try
            forcustomeredit = New ForEditCustomer
            With forcustomeredit
                .FormMode = ForEditCustomer.EnumFormMode.look
                .SetC_Id = lab_C_ID.Text.Trim()
                ' If the dialog's own setup fails, it is disposed and never shown.
                If Not .SetForm() Then
                    .Dispose()
                    Exit Sub
                End If
                .ShowDialog()
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            forcustomeredit.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Not wired with Handles; it is attached with AddHandler in GetCustomersLike and GetCustomers
    ''' after each rebinding.
    ''' </summary>
    Private Sub lb_customers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            If Not lb_customers.SelectedIndex = -1 Then
                '顧客をセット
                'フィールドをクリアー
                ClearControls()

                Dim customer As CustmoerInfo = GetCustomerInfo(lb_customers.SelectedValue)

                ' When no customer record comes back, the labels stay cleared, but the grids are
                ' still refreshed for the selected ID.
                If Not customer Is Nothing Then
                    SetCustomerControls(customer)
                End If
                'データグリッドセット
                SetDataGrids(lb_customers.SelectedValue)

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
