' Builds a customer list for a mailing or history entry and shows it in dg_customer, along with a
' set of stacked group-box panels. The list comes from one of three places: a DataSet the caller
' passes through SetMdst, a customer-list dialog, or a CSV file of customer IDs matched against
' M_CUSTOMER. Load fills the employee, event and label combo boxes from the database, stacks the
' step and history panels at shared positions, and shows only step 1. All routes keep the list in
' mdst, and dg_customer_Fresh always binds mdst.Tables(0), so mdst must hold at least one table
' whenever the grid is refreshed.
Option Explicit On

Imports System.IO
Imports System.Text
Partial Public Class ForDmevent
    Inherits System.Windows.Forms.Form

#Region "変数定義"
#End Region

#Region "DataSetの設定"
    ''' <summary>DataSetの設定</summary>
    ''' <value>呼び出し元からのDataSet</value>
    Public WriteOnly Property SetMdst() As DataSet
        Set(ByVal Value As DataSet)
            ' Load passes mdst straight to dg_customer_Fresh, which reads Tables(0), so the caller
            ' has to set a DataSet with at least one table before the form loads.
            mdst = Value
        End Set
    End Property
#End Region

#Region "FormAction"
    Public ReadOnly Property FormAction() As EnumFormAction
        Get
            Return menmFormAction
        End Get
    End Property
#End Region

#Region "FormEnd"
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property
#End Region

#Region "Form_Load ロード"
    ''' <summary>Form_Load ロード</summary>
    Private Sub ForDmevent_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load

        'dg_customerのカラム設定
        Setdg_customerDataGridStyles()
        'data grid  customer更新
        dg_customer_Fresh(mdst)

        ' The order of these four items matches Case 0 to 3 in cmb_select_SelectedIndexChanged, so
        ' reordering them changes which panel each entry opens.
        cmb_select.Items.Add("販売促進履歴")
        cmb_select.Items.Add("来訪履歴")
        cmb_select.Items.Add("お問合せ履歴")
        cmb_select.Items.Add("交渉履歴")
        ' No entry is preselected; the change handler ignores index -1, so no panel opens until
        ' the user picks one.
        cmb_select.SelectedIndex = -1


        ' The four step boxes get the same size and location, so they lie on top of each other and
        ' only the Visible flag decides which one shows.
        gb_step1.Size = New System.Drawing.Size(536, 400)
        gb_step2.Size = New System.Drawing.Size(536, 400)
        gb_step3.Size = New System.Drawing.Size(536, 400)
        gb_step4.Size = New System.Drawing.Size(536, 400)
        gb_step1.Location = New System.Drawing.Point(24, 88)
        gb_step2.Location = New System.Drawing.Point(24, 88)
        gb_step3.Location = New System.Drawing.Point(24, 88)
        gb_step4.Location = New System.Drawing.Point(24, 88)
        ' The four history panels are stacked the same way inside the step area, which lets
        ' cmb_select_SelectedIndexChanged switch between them by visibility alone.
        gb_visit.Size = New System.Drawing.Size(464, 296)
        gb_business.Size = New System.Drawing.Size(464, 296)
        gb_call.Size = New System.Drawing.Size(464, 296)
        gb_action.Size = New System.Drawing.Size(464, 296)
        gb_visit.Location = New System.Drawing.Point(35, 40)
        gb_business.Location = New System.Drawing.Point(35, 40)
        gb_call.Location = New System.Drawing.Point(35, 40)
        gb_action.Location = New System.Drawing.Point(35, 40)
        txt_information.Location = New System.Drawing.Point(33, 40)

        Dim mSqlBasic As SqlBasic = Nothing
        Dim ds As DataSet = Nothing
        Try
            mSqlBasic = New SqlBasic()
            ds = New DataSet()
            ' Employees with STATUS 2 are left out of every employee picker; the resulting table
            ' is shared as the data source of all four employee combos below.
            mSqlBasic.GetItems _
            ("select EMP_ID,EMP_NAME from M_EMPLOYEE where STATUS<>2", ds, "table")
            ' The four combos bind the same DataTable on the same form, so they share one
            ' BindingContext position and picking an employee in one moves the others with it.
            With Me.cmb_employee_vist
                'DropDownListにデータ・ソースを設定する
                .DataSource = ds.Tables(0)
                'コンボボックスに表示する項目のフィールド名を指定する
                .DisplayMember = "EMP_NAME"
                .ValueMember = "EMP_ID"
            End With
            With Me.cmb_employee_action
                'DropDownListにデータ・ソースを設定する
                .DataSource = ds.Tables(0)
                'コンボボックスに表示する項目のフィールド名を指定する
                .DisplayMember = "EMP_NAME"
                .ValueMember = "EMP_ID"
            End With
            With Me.cmb_employee_call
                'DropDownListにデータ・ソースを設定する
                .DataSource = ds.Tables(0)
                'コンボボックスに表示する項目のフィールド名を指定する
                .DisplayMember = "EMP_NAME"
                .ValueMember = "EMP_ID"
            End With
            With Me.cmb_employee_business
                'DropDownListにデータ・ソースを設定する
                .DataSource = ds.Tables(0)
                'コンボボックスに表示する項目のフィールド名を指定する
                .DisplayMember = "EMP_NAME"
                .ValueMember = "EMP_ID"
            End With

            ' This result is added to ds after "table", so it is the second table and is read as
            ' Tables(1); filling the employee query later would shift this index.
            mSqlBasic.GetItems("select EVENT_ID,EVENT_NAME from M_DMEVENT order by EVENT_ID desc", ds, "table1")
            With Me.cmb_event
                'DropDownListにデータ・ソースを設定する
                .DataSource = ds.Tables(1)
                'コンボボックスに表示する項目のフィールド名を指定する
                .DisplayMember = "EVENT_NAME"
                .ValueMember = "EVENT_ID"
            End With
            ' Any exception from GetPrintSetName is rethrown and lands in this method's Catch,
            ' which skips the remaining setup lines below it.
            GetPrintSetName()
            IntGb()
            IntStepGb()
            ' Both helpers above hide every panel, so step 1 is the only group box visible after
            ' loading.
            Me.gb_step1.Visible = True
            pBar1.Visible = False
            pbar2.Visible = False
            Dim clls As Color = Color.FromArgb(255, 244, 228)

            Me.dg_customer.BackgroundColor = clls
            clls = Color.FromArgb(250, 247, 238)
            Me.BackColor = clls
        Catch ex As Exception
            ' A database or setup error is only reported; the form still opens with whatever
            ' controls were filled before the failure.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not mSqlBasic Is Nothing Then
                mSqlBasic.Dispose()
            End If
            mSqlBasic = Nothing
            If Not IsNothing(ds) Then
                ds.Dispose()
            End If
            ds = Nothing
        End Try

    End Sub
#End Region

#Region "ラベル名称取得"
    ''' <summary>
    ''' ラベル名称取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetPrintSetName()
        Dim mSqlBasic As SqlBasic = Nothing
        Dim ds As DataSet = Nothing
        Try
            mSqlBasic = New SqlBasic()
            ds = New DataSet()
            ' The old binding is cleared before the new table is attached, so a repeated call does
            ' not leave the combo bound to a previous table.
            Me.cmb_PRINT_NAME.DataSource = Nothing
            ' DISTINCT collapses repeated number and name pairs, so each label appears once in the
            ' list.
            mSqlBasic.GetItems("select DISTINCT LABEL_NO,LABEL_NAME from M_LABEL", ds, "table")
            With Me.cmb_PRINT_NAME
                'DropDownListにデータ・ソースを設定する
                .DataSource = ds.Tables(0)
                'コンボボックスに表示する項目のフィールド名を指定する
                .DisplayMember = "LABEL_NAME"
                .ValueMember = "LABEL_NO"
            End With
            ' The label combo starts empty, so the user has to choose a label explicitly.
            Me.cmb_PRINT_NAME.SelectedIndex = -1
        Catch ex As Exception
            ' The error is passed up instead of being shown here, so the caller decides how to
            ' report it.
            Throw ex
        Finally
            If Not mSqlBasic Is Nothing Then
                mSqlBasic.Dispose()
            End If
            mSqlBasic = Nothing
            If Not IsNothing(ds) Then
                ds.Dispose()
            End If
            ds = Nothing
        End Try
    End Sub
#End Region

#Region "データーテーブル定義"
    ''' <summary>
    ''' データーテーブル定義
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IntMdst()
        ' Creates an empty "table" with the five columns the grid styles use; it has no C_TANTOU
        ' column and no primary key, unlike the tables built in Read_Customes.
        Dim tbl As New DataTable("table")
        With tbl.Columns
            .Add("C_ID", GetType(System.Decimal))
            .Add("C_NAME", GetType(System.String))
            .Add("C_ADDR", GetType(System.String))
            .Add("C_POSTAL_CODE", GetType(System.String))
            .Add("C_SHOW_NAME", GetType(System.String))
        End With
        mdst.Tables.Add(tbl)

    End Sub
#End Region

#Region "STEPを隠す"
    ''' <summary>
    '''   STEPを隠す
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IntStepGb()
        ' Every step box is hidden here, so callers make exactly one visible afterward, as Load
        ' does with gb_step1.
        gb_step1.Visible = False
        gb_step2.Visible = False
        gb_step3.Visible = False
        gb_step4.Visible = False
    End Sub
#End Region

#Region "GBを隠す"
    ''' <summary>
    '''   GBを隠す
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IntGb()
        ' Every history panel is hidden before the selection handler shows the one that matches
        ' the chosen entry.
        gb_visit.Visible = False
        gb_call.Visible = False
        gb_business.Visible = False
        gb_action.Visible = False
    End Sub
#End Region

#Region "顧客照会"
    ''' <summary>
    ''' 顧客照会
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btn_getcustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_getcustomer.Click
        Dim mfrmForGetCustomersList As ForGetCustomersList = Nothing

        ' The sixth character of ProAUTHORITY gates this button, and "0" means no access; the call
        ' sits outside the Try, so the string must be at least six characters long.
        If EMPLOYEE_ing.ProAUTHORITY.Substring(5, 1) = "0" Then
            MsgBox("操作権限がありません。", MsgBoxStyle.Information, "顧客リスト")
        Else

            Try
                'フォームインスタンス()
                mfrmForGetCustomersList = New ForGetCustomersList()
                '変数
                With mfrmForGetCustomersList
                    .SetMflag = True
                    ' When SetForm returns False the dialog is disposed and never shown, and the
                    ' grid keeps its current list.
                    If .SetForm = False Then
                        .Dispose()
                        Exit Sub
                    End If
                    .ShowDialog(Me) '子フォーム呼出し
                    If .FormState = ForGetCustomersList.EnumFormEnd.Register Then

                        ' mdst may arrive without tables; IntMdst adds the empty "table" so
                        ' dg_customer_Fresh can read Tables(0).
                        If mdst.Tables.Count = 0 Then
                            IntMdst()
                        End If
                        dg_customer_Fresh(mdst)

                    End If
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                If Not IsNothing(mfrmForGetCustomersList) Then
                    mfrmForGetCustomersList.Dispose()
                End If
                mfrmForGetCustomersList = Nothing

            End Try
        End If
    End Sub
#End Region

#Region "取消ボタン Click"
    ''' <summary>
    ''' 取消ボタン Click
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btn_cancel_step1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel_step1.Click
        ' All four cancel buttons close and dispose the form the same way, whichever step is
        ' showing.
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub btn_cancel_step2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel_step2.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub btn_cancel_step3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel_step3.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub btn_cancel_step4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel_step4.Click
        Me.Close()
        Me.Dispose()
    End Sub
#End Region

#Region "顧客を別ファイルから読書込みます"
    ''' <summary>
    '''  他社のcsvから顧客を読込みます
    ''' </summary>
    ''' <remarks></remarks>
    Private Function Read_Customes() As DataSet

        ' Returns Nothing when the user cancels the file dialog, when the first CSV column holds a
        ' non-numeric value, or when an exception is caught; otherwise it returns the filled
        ' DataSet.
        Dim mSqlBasic As SqlBasic
        Dim reader As StreamReader
        Dim dst As New DataSet()
        Dim line As String
        Dim words() As String
        Dim buf As String
        Dim msg As String
        Dim dr2 As DataRow
        Dim res As System.Windows.Forms.DialogResult
        Dim _row, row As DataRow
        Dim primary(0), primary2(0), primary3(0) As DataColumn

        ' Three tables share the same six columns and a C_ID primary key: "table2" collects the
        ' IDs read from the CSV, "table1" receives the database rows, and "table" receives the
        ' merged result that the grid shows.
        Dim _tbl As DataTable = New DataTable("table")


        With _tbl.Columns
            .Add("C_ID", GetType(System.Decimal))
            .Add("C_NAME", GetType(System.String))
            .Add("C_ADDR", GetType(System.String))
            .Add("C_POSTAL_CODE", GetType(System.String))
            .Add("C_SHOW_NAME", GetType(System.String))
            .Add("C_TANTOU", GetType(System.String))
        End With
        dst.Tables.Add(_tbl)
        primary(0) = dst.Tables("table").Columns("C_ID")
        dst.Tables("table").PrimaryKey = primary

        _tbl = New DataTable("table1")
        With _tbl.Columns
            .Add("C_ID", GetType(System.Decimal))
            .Add("C_NAME", GetType(System.String))
            .Add("C_ADDR", GetType(System.String))
            .Add("C_POSTAL_CODE", GetType(System.String))
            .Add("C_SHOW_NAME", GetType(System.String))
            .Add("C_TANTOU", GetType(System.String))
        End With
        dst.Tables.Add(_tbl)
        primary2(0) = dst.Tables("table1").Columns("C_ID")
        dst.Tables("table1").PrimaryKey = primary2
        _tbl = New DataTable("table2")
        With _tbl.Columns
            .Add("C_ID", GetType(System.Decimal))
            .Add("C_NAME", GetType(System.String))
            .Add("C_ADDR", GetType(System.String))
            .Add("C_POSTAL_CODE", GetType(System.String))
            .Add("C_SHOW_NAME", GetType(System.String))
            .Add("C_TANTOU", GetType(System.String))
        End With
        dst.Tables.Add(_tbl)
        primary3(0) = dst.Tables("table2").Columns("C_ID")
        dst.Tables("table2").PrimaryKey = primary3

        ' One blank row is reused for every CSV line and replaced only after it has been added, so
        ' a duplicate ID just overwrites its C_ID on the next line.
        _row = dst.Tables(2).NewRow

        OpenFileDialog1.Filter = "CSVファイル (*.CSV)|*.CSV|全てのファイル (*.*)|*.*"
        res = OpenFileDialog1.ShowDialog()
        If res = System.Windows.Forms.DialogResult.OK Then
            buf = OpenFileDialog1.FileName

            Try
                Me.Cursor = Cursors.WaitCursor
                ' The file is decoded as Shift-JIS, so a CSV saved in another encoding produces
                ' garbled text in any later columns.
                reader = New StreamReader(buf, System.Text.Encoding.GetEncoding("shift-jis"))

                mSqlBasic = New SqlBasic()
                ' Each customer's C_SHOW value is joined to the P_VAL of M_PROPERTY category 29
                ' and returned as C_SHOW_NAME; the results go into "table1", keyed on C_ID for the
                ' Rows.Find lookups below.
                mSqlBasic.GetItems("select C_ID,C_NAME,C_ADDR ,C_POSTAL_CODE,m.P_VAL" _
                    + " as C_SHOW_NAME,C_TANTOU from M_CUSTOMER T " _
                    + " LEFT JOIN [select P_VAL,INNER_NO from M_PROPERTY where CATEGORY_NO=29]. AS m ON T.C_SHOW=M.INNER_NO;", dst, "table1")

                Do
                    line = reader.ReadLine()
                    If line IsNot Nothing Then

                        words = Split(line, ",")
                        ' Only the first column is used. Blank lines and lines with an empty first
                        ' field are skipped; for example, the lines "101,x", "101,y" and ",z" add
                        ' only the single ID 101.
                        If words(0).Trim <> "" Then
                            If IsNumeric(words(0).Trim) Then
                                _row("C_ID") = words(0).Trim()
                                If dst.Tables(2).Rows.Find(_row("C_ID")) Is Nothing Then
                                    dst.Tables(2).Rows.Add(_row)
                                    _row = dst.Tables(2).NewRow
                                End If
                            Else
                                ' A header line or any other non-numeric ID stops the whole
                                ' import, and the function returns Nothing.
                                MsgBox("CSVデータの1列目は顧客IDを指定してください。", MsgBoxStyle.Information, "お知らせ情報一括設定")
                                Exit Function
                            End If

                        End If
                    End If
                Loop While (line IsNot Nothing)


                If Not IsNothing(reader) Then
                    reader.Close()
                End If

                If dst.Tables(2).Rows.Count > 0 Then
                    pbar2.Minimum = 0
                    ' The maximum is the row count minus one while PerformStep runs once per row.
                    ' With 5 IDs the maximum is 4, and the fifth step leaves the bar at its
                    ' maximum.
                    pbar2.Maximum = (dst.Tables(2).Rows.Count - 1)
                    pbar2.Value = 0
                    pbar2.Step = 1
                    pbar2.Visible = True
                    For Each row In dst.Tables(2).Rows
                        dr2 = dst.Tables("table1").Rows.Find(row("C_ID"))
                        ' IDs with no match in M_CUSTOMER keep a null C_NAME, and the copy loop
                        ' below uses that null to leave them out.
                        If dr2 IsNot Nothing Then
                            row("C_NAME") = code2jp(dr2("C_NAME"))
                            If Not IsDBNull(dr2("C_ADDR")) Then
                                row("C_ADDR") = code2jp(dr2("C_ADDR"))
                            End If
                            If Not IsDBNull(dr2("C_POSTAL_CODE")) Then
                                row("C_POSTAL_CODE") = dr2("C_POSTAL_CODE")
                            End If
                            If Not IsDBNull(dr2("C_SHOW_NAME")) Then
                                row("C_SHOW_NAME") = dr2("C_SHOW_NAME")
                            End If
                            If Not IsDBNull(dr2("C_TANTOU")) Then
                                row("C_TANTOU") = code2jp(dr2("C_TANTOU"))
                            End If

                        End If
                        pbar2.PerformStep()
                    Next

                    With dst.Tables(2)


                        ' Only rows whose C_NAME was filled from the database are copied into
                        ' "table", so the result lists just the CSV IDs that exist as customers.
                        For Each row In .Rows
                            If Not IsDBNull(row("C_NAME")) Then
                                _row = dst.Tables(0).NewRow
                                _row("C_ID") = row("C_ID")
                                _row("C_NAME") = row("C_NAME")
                                If Not IsDBNull(row("C_ADDR")) Then
                                    _row("C_ADDR") = code2jp(row("C_ADDR"))
                                End If
                                If Not IsDBNull(row("C_POSTAL_CODE")) Then
                                    _row("C_POSTAL_CODE") = row("C_POSTAL_CODE")
                                End If
                                If Not IsDBNull(row("C_SHOW_NAME")) Then
                                    _row("C_SHOW_NAME") = row("C_SHOW_NAME")
                                End If
                                If Not IsDBNull(row("C_TANTOU")) Then
                                    _row("C_TANTOU") = row("C_TANTOU")
                                End If
                                dst.Tables(0).Rows.Add(_row)

                            End If
                        Next
                    End With
                End If
                Return dst
            Catch e As DirectoryNotFoundException
                ' For each caught error the message is shown and execution falls out of the Try,
                ' so the function returns Nothing and the caller keeps its previous list.
                MsgBox(e.Message, MsgBoxStyle.Exclamation, "エラー")
            Catch ae As ArgumentException

                msg = ""
                msg &= "パラメータが不正です。" & vbCrLf
                msg &= ae.Message
                MsgBox(msg, MsgBoxStyle.Exclamation, "エラー")

            Catch ex As Exception
                msg &= ex.Message
                MsgBox(msg, MsgBoxStyle.Exclamation, "エラー")

            Finally

                If Not IsNothing(reader) Then
                    reader.Close()
                End If

                reader = Nothing

                If Not IsNothing(dst) Then
                    dst.Dispose()
                End If
                dst = Nothing
                If Not IsNothing(mSqlBasic) Then
                    mSqlBasic.Dispose()
                End If
                mSqlBasic = Nothing
                ' The cursor and progress bar are reset on every exit path, including the early
                ' exit on a bad ID.
                Me.Cursor = Cursors.Default

                words = Nothing
                pbar2.Visible = False

            End Try
        End If

    End Function
#End Region

#Region "顧客読込みボタン"
    ''' <summary>
    ''' 顧客読込みボタン
    ''' </summary>
    Private Sub btn_customer_read_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_customer_read.Click

        Dim dstra As DataSet = Nothing

        Try
            Me.Cursor = Cursors.WaitCursor
            'CSVファイルから顧客を読込み
            dstra = Read_Customes()

            ' mdst is replaced only when a DataSet comes back, so a cancelled dialog or a failed
            ' import leaves the previous list in the grid.
            If dstra IsNot Nothing Then
                mdst = dstra
            End If
            dg_customer_Fresh(mdst)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")


        Finally
            If Not IsNothing(dstra) Then
                dstra.Dispose()
            End If
            dstra = Nothing
            Me.Cursor = Cursors.Default


        End Try

    End Sub
#End Region

#Region "DataGrid 更新"
    ''' <summary>
    '''  DataGrid 更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Function dg_customer_Fresh(ByVal dst As DataSet)

        ' The view forbids deleting, editing and adding rows, so the grid only displays the list.
        With dst.Tables(0).DefaultView
            .AllowDelete = False
            .AllowEdit = False
            .AllowNew = False
            ' Only the first table is bound; the lookup tables from Read_Customes are never shown.
            dg_customer.DataSource = dst.Tables(0).DefaultView
        End With

        ' The indexes 0 to 3 cover four grid columns, the same count as the four styles added in
        ' Setdg_customerDataGridStyles.
        Dim intColIndexes(3) As Integer
        intColIndexes(0) = 0
        intColIndexes(1) = 1
        intColIndexes(2) = 2
        intColIndexes(3) = 3
        AdjustColWidth(dg_customer, "table", intColIndexes, False)


    End Function
#End Region

#Region "Setdg_customerDataGridStyles"
    ''' <summary>
    ''' Setdg_customerDataGridStyles
    ''' dg_customer キャプション
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Setdg_customerDataGridStyles()
        Dim dgcs As DataGridTableStyle


        'すべてのカラムをクリアする
        Me.dg_customer.TableStyles.Clear()

        ' Each call below passes "table", the name given to the first DataTable in both IntMdst
        ' and Read_Customes, so the style applies whichever DataSet is bound.
        dgcs = New DataGridTableStyle()

        SetDataGridStyles(dgcs, "C_NAME", "顧客名", "table")
        SetDataGridStyles(dgcs, "C_POSTAL_CODE", "郵便番号", "table")
        SetDataGridStyles(dgcs, "C_ADDR", "住所", "table")
        SetDataGridStyles(dgcs, "C_SHOW_NAME", "顧客敬称表示", "table")
        Me.dg_customer.TableStyles.Add(dgcs)

    End Sub
#End Region

#Region "お知らせ録タイプ変更"
    Private Sub cmb_select_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_select.SelectedIndexChanged

        ' Load sets the index to -1, which raises this event; returning early keeps all panels
        ' hidden until the user makes a real choice.
        If cmb_select.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' All panels are hidden first so that only the one matching the new choice shows; its
        ' controls are cleared before they are set up again.
        IntGb()

        Select Case cmb_select.SelectedIndex
            Case 0
                'お知らせ録
                gb_action.Visible = True
                ClearActionControls()
                SetActionForm()
            Case 1
                'お知らせ録
                gb_visit.Visible = True
                ClearVistControls()
                SetVistForm()
            Case 2
                'お知らせ録
                gb_call.Visible = True
                ClearCallControls()
                SetCallForm()

            Case 3
                'お知らせ録
                gb_business.Visible = True
                ClearBusinessControls()
                SetBusinessForm()

        End Select
    End Sub
#End Region

End Class
