' Lets the user pick and order customer fields, then either writes the customer data to a CSV file
' or checks imported customer rows against that field layout. Two DataSets with the same schema
' hold the available fields (mdst, left list) and the chosen fields (mdst_select, right list).
' Fields move between them by primary key, and ORDER_ID sets the order shown. The caller sets
' FormMode and SetMdst_Customer and must call SetFrom before showing the form, since only SetFrom
' fills the lists. Named layouts are saved to and loaded from T_CUSTOMER_OUT through
' SqlCustomer_Out, chosen in the name combo.
Option Explicit On
Public Class ForSelect_C_CSV_Filds
    Inherits System.Windows.Forms.Form

    ''フィールド全体情報
    Private mdst As New DataSet
    ''選択したフィールド情報
    Private mdst_select As New DataSet
    ''顧客情報
    Private mdst_customer As New DataSet
    ''フォーム　モード
    Private menmFormMode As EnumFormMode = EnumFormMode.output
    ''フォー完了モード
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel
    ''データ　重要
    Private mbln As Boolean = False
#Region "フォーム列挙体定義"
    ''' <summary>
    ''' Chooses what btn_output does: output writes the chosen columns of the customer data to a CSV
    ''' file, and use runs the import checks and hides the form on success. SetFrom also relabels
    ''' that button to OK in use mode.
    ''' </summary>
    Public Enum EnumFormMode
        output = 0
        use = 1
    End Enum

    ''' <summary>
    ''' Result read by the caller through FormState: it starts as Cancel, and only a use-mode click
    ''' on btn_output that passes every check sets Register, so closing by any other path leaves
    ''' Cancel.
    ''' </summary>
    Public Enum EnumFormEnd
        Register = 0
        Cancel = 1
    End Enum
#End Region
    ''' <summary>
    ''' IntMdst runs after InitializeComponent and only builds the empty table schemas; no field
    ''' rows exist and no list is bound until SetFrom is called.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        '
        ' 'この呼び出しは Windows フォーム デザイナで必要です。
        '
        InitializeComponent()
        '
        ' InitializeComponent() 呼び出しの後で初期化コードをここに追加します。
        '
        ' フィールドデーターセットを作成する
        IntMdst()
    End Sub
    ''' <summary>
    ''' フォームモード設置処理
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property FormMode() As EnumFormMode
        Set(ByVal Value As EnumFormMode)
            ' Stored only. SetFrom reads it once for the button caption, while btn_output_Click
            ' reads it on every click, so it should be set before SetFrom.
            menmFormMode = Value
        End Set
    End Property
    ''' <summary>
    ''' フォーム完了後の後續処理設置処理
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property
    ''' <summary>
    ''' 第一行目の項目名を判断処理
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property FistFildName() As Boolean
        Get
            ' Holds the state of cb_csv, copied at the moment the use-mode checks pass, and tells
            ' the caller whether the first customer row is a header; it stays False if the form
            ' ends any other way.
            Return mbln
        End Get
    End Property
    ''' <summary>
    ''' CSV原データーを設置処理
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public WriteOnly Property SetMdst_Customer() As DataSet
        Set(ByVal Value As DataSet)
            ' The DataSet is kept and read in place: OutPutCustomer matches selected field keys
            ' against its column names, and the use-mode checks compare its column count with the
            ' selection and read its cells by column position.
            mdst_customer = Value
        End Set
    End Property

    ''' <summary>
    ''' 設置したフィールドを取得処理
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GetMdst_Select() As DataSet
        Get
            ' Returns the form's current mdst_select. Because btn_move_all_Click replaces that
            ' field with a new copy, a reference taken before such a click does not reflect later
            ' edits, so callers should read this after the form ends.
            Return mdst_select
        End Get
    End Property

    ''' <summary>
    ''' データーセット初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IntMdst()
        ' Builds one table named table with a string key, a display name and a decimal sort order;
        ' both lists and every move, sort and save method rely on these three column names.
        Dim MyDataTable As New DataTable("table")
        Dim MyDataColumn As DataColumn
        Dim MyDataColumns As System.Data.DataColumnCollection

        MyDataColumns = MyDataTable.Columns

        With MyDataColumns
            .Add("C_OUT_FILD_VALUE", GetType(System.String))
            .Add("C_OUT_FILD_NAME", GetType(System.String))
            .Add("ORDER_ID", GetType(System.Decimal))
        End With
        mdst.Tables.Add(MyDataTable)
        '主键の設置
        Dim primarycolumns(0) As DataColumn '主キー項目数値

        MyDataColumn = mdst.Tables("table").Columns("C_OUT_FILD_VALUE")
        primarycolumns(0) = MyDataColumn
        ' The key on C_OUT_FILD_VALUE lets Move_One, Dell_One and SetOrder use Rows.Find. It also
        ' makes adding the same field twice throw a ConstraintException, which is why every reset
        ' clears the table before AddFildValues.
        mdst.Tables("table").PrimaryKey = primarycolumns

        ' Clone copies the schema, primary key included, but no rows, so mdst_select starts empty
        ' with the same layout, and rows can be moved between the two tables column by column.
        mdst_select = mdst.Clone()
    End Sub

    ''' <summary>
    ''' フォーム設定処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetFrom() As Boolean
        ' Returns True only when filling the fields, the default move of C_ID and the combo load
        ' all succeed. Any exception is shown in a message box and False is returned, which can
        ' leave the form partly filled.
        Dim blnSucss As Boolean = False
        Try
            If menmFormMode = EnumFormMode.use Then btn_output.Text = "OK"
            ' フィールド値追加
            Call AddFildValues()
            ' 規定のフィールドを入る
            Call Move_One("C_ID")
            Me.SetFilterName()
            blnSucss = True
        Catch oExcept As Exception
            MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
        End Try
        Return blnSucss
    End Function

    ''' <summary>
    ''' フィルター名設置処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFilterName()
        ' Reloads the saved layout names from T_CUSTOMER_OUT rows where BS is 0, showing
        ' C_OUT_NAME and using C_OUT_NO as the value. Errors are rethrown, so the calling handler
        ' shows them.
        Dim oSqlBasic As SqlBasic
        Dim mdst_wk As DataSet
        Try
            oSqlBasic = New SqlBasic
            mdst_wk = New DataSet

            ' Unbinding first lets the new table replace the old one without the combo keeping
            ' items from the previous source.
            cmb_C_OUT_NAME.DataSource = Nothing
            oSqlBasic.GetItems("select DISTINCT C_OUT_NO,C_OUT_NAME from T_CUSTOMER_OUT WHERE BS=0", mdst_wk, "table", New System.Data.OleDb.OleDbParameter() {})
            ' The selection handler is detached while the new source is bound, because binding can
            ' change SelectedIndex and would otherwise load a layout into the field lists during a
            ' plain reload. It is reattached straight after.
            RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            cmb_C_OUT_NAME.DataSource = mdst_wk.Tables(0)
            cmb_C_OUT_NAME.DisplayMember = "C_OUT_NAME"
            cmb_C_OUT_NAME.ValueMember = "C_OUT_NO"
            AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
        Catch oExcept As Exception
            Throw oExcept
        Finally
            '終了処理
            If oSqlBasic IsNot Nothing Then
                ' SqlBasic is disposed in Finally, so the object is released whether the query
                ' succeeds or throws.
                oSqlBasic.Dispose()
            End If
            oSqlBasic = Nothing
            If IsNothing(mdst_wk) = False Then
                mdst_wk.Dispose()
            End If
            mdst_wk = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' フィールド値追加
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddFildValues()
        ' Appends the 26 fixed fields with ORDER_ID 0 to 25 in list order, rebinds both lists and
        ' sets the form colour. mdst must be empty when this is called, since a second row with
        ' the same key throws.
        Dim drOneRows As DataRow

        drOneRows = mdst.Tables(0).NewRow
        ' C_OUT_FILD_NAME is the text shown and written as the CSV header. C_OUT_FILD_VALUE is the
        ' key that OutPutCustomer matches to a customer column name and that CheckValues2 switches
        ' on, so renaming a key here affects both.
        drOneRows("C_OUT_FILD_NAME") = "顧客ID"
        drOneRows("C_OUT_FILD_VALUE") = "C_ID"
        drOneRows("ORDER_ID") = 0
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "区分1"
        drOneRows("C_OUT_FILD_VALUE") = "C_KUBUN1"
        drOneRows("ORDER_ID") = 1
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "区分2"
        drOneRows("C_OUT_FILD_VALUE") = "C_KUBUN2"
        drOneRows("ORDER_ID") = 2
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "区分3"
        drOneRows("C_OUT_FILD_VALUE") = "C_KUBUN3"
        drOneRows("ORDER_ID") = 3
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "顧客大分類"
        drOneRows("C_OUT_FILD_VALUE") = "C_BUNRUI1"
        drOneRows("ORDER_ID") = 4
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "顧客中分類"
        drOneRows("C_OUT_FILD_VALUE") = "C_BUNRUI2"
        drOneRows("ORDER_ID") = 5
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "顧客小分類"
        drOneRows("C_OUT_FILD_VALUE") = "C_BUNRUI3"
        drOneRows("ORDER_ID") = 6
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "営業状態"
        drOneRows("C_OUT_FILD_VALUE") = "C_STATUS"
        drOneRows("ORDER_ID") = 7
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "顧客名"
        drOneRows("C_OUT_FILD_VALUE") = "C_NAME"
        drOneRows("ORDER_ID") = 8
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "顧客名(カナ)"
        drOneRows("C_OUT_FILD_VALUE") = "C_NAME_KANA"
        drOneRows("ORDER_ID") = 9
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "郵便番号"
        drOneRows("C_OUT_FILD_VALUE") = "C_POSTAL_CODE"
        drOneRows("ORDER_ID") = 10
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "住所"
        drOneRows("C_OUT_FILD_VALUE") = "C_ADDR"
        drOneRows("ORDER_ID") = 11
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "住所(カナ)"
        drOneRows("C_OUT_FILD_VALUE") = "C_ADDR_KANA"
        drOneRows("ORDER_ID") = 12
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "電話番号"
        drOneRows("C_OUT_FILD_VALUE") = "C_PHONE"
        drOneRows("ORDER_ID") = 13
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "FAX番号"
        drOneRows("C_OUT_FILD_VALUE") = "C_FAX"
        drOneRows("ORDER_ID") = 14
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "メールアドレス"
        drOneRows("C_OUT_FILD_VALUE") = "C_EMAIL"
        drOneRows("ORDER_ID") = 15
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "ご担当者名"
        drOneRows("C_OUT_FILD_VALUE") = "C_TANTOU"
        drOneRows("ORDER_ID") = 16
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "担当者連絡先"
        drOneRows("C_OUT_FILD_VALUE") = "C_TANTOU_ADDR"
        drOneRows("ORDER_ID") = 17
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "顧客登録日付"
        drOneRows("C_OUT_FILD_VALUE") = "C_REGDATE"
        drOneRows("ORDER_ID") = 18
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "顧客登録抹消日付"
        drOneRows("C_OUT_FILD_VALUE") = "C_DELDATE"
        drOneRows("ORDER_ID") = 19
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "社内担当スタッフ"
        drOneRows("C_OUT_FILD_VALUE") = "C_SUPPORT_MAN"
        drOneRows("ORDER_ID") = 20
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "削除フラグ"
        drOneRows("C_OUT_FILD_VALUE") = "C_DELETE"
        drOneRows("ORDER_ID") = 21
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "動機"
        drOneRows("C_OUT_FILD_VALUE") = "C_ACTION"
        drOneRows("ORDER_ID") = 22
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "顧客敬称表示"
        drOneRows("C_OUT_FILD_VALUE") = "C_SHOW"
        drOneRows("ORDER_ID") = 23
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "DM・メール送信許可"
        drOneRows("C_OUT_FILD_VALUE") = "C_CANEMAIL"
        drOneRows("ORDER_ID") = 24
        mdst.Tables(0).Rows.Add(drOneRows)

        drOneRows = mdst.Tables(0).NewRow
        drOneRows("C_OUT_FILD_NAME") = "データ更新日"
        drOneRows("C_OUT_FILD_VALUE") = "C_UPDATE"
        drOneRows("ORDER_ID") = 25
        ' C_UPDATE closes the list at ORDER_ID 25. A field added after it would take ORDER_ID 26,
        ' and without a matching Case in CheckValues2 its values pass with no check.
        mdst.Tables(0).Rows.Add(drOneRows)

        ' フィールドリスト設置
        Call SetFilds_List()

        ' 選択するフィールドリスト設置
        Call SetSelect_Filds()

        'フォームの背景色設定
        Dim ColorCode As Color = Color.FromArgb(250, 247, 238)
        ' Each reset repaints the form with the same fixed RGB background, because AddFildValues
        ' is the shared reset path.
        Me.BackColor = ColorCode
    End Sub
    ''' <summary>
    ''' フィーリード設置処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Function SetFilds_List()
        ' Binds the left list to the live DefaultView of mdst, sorted by ORDER_ID, so rows added
        ' or removed later appear without rebinding. The value member is the key that btn_move_one
        ' passes to Move_One.
        Dim dv As DataView

        dv = mdst.Tables(0).DefaultView
        dv.Sort = "ORDER_ID asc"
        With lb_filds_list
            ' Clearing the DataSource before setting it forces the list to rebind even when the
            ' same view is assigned again.
            .DataSource = Nothing
            .DataSource = dv
            .DisplayMember = "C_OUT_FILD_NAME"
            .ValueMember = "C_OUT_FILD_VALUE"
        End With
    End Function
    ''' <summary>
    ''' 選択したフィールド設置処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Function SetSelect_Filds()
        ' Same binding for the right list. It must be rerun whenever mdst_select is replaced, as
        ' in btn_move_all_Click, because otherwise the list stays on the old object's view.
        Dim dv As DataView
        dv = mdst_select.Tables(0).DefaultView
        dv.Sort = "ORDER_ID asc"
        With lb_select_filds
            .DataSource = Nothing
            .DataSource = dv
            .DisplayMember = "C_OUT_FILD_NAME"
            .ValueMember = "C_OUT_FILD_VALUE"
        End With
    End Function

    ''' <summary>
    ''' フォームのLoadイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ForSelect_C_CSV_Filds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts with no layout chosen. Setting the index to -1 raises SelectedIndexChanged, whose
        ' handler exits at once on -1, so the lists keep the defaults from SetFrom.
        cmb_C_OUT_NAME.SelectedIndex = -1
        cmb_C_OUT_NAME.Text = ""
    End Sub
    ''' <summary>
    ''' ボタン「キャンセル」のClickイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ' Closing here never changes menmFormEnd, so FormState reports Cancel to the caller.
        Me.Close()
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' 読み取り
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btn_open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Loads the chosen saved layout the same way cmb_C_OUT_NAME_SelectedIndexChanged does.
        ' Nothing happens without a selection, the memo comes from the return value of
        ' GetItemByNo, and the field rows it fills into dst are replayed into the lists.
        If cmb_C_OUT_NAME.SelectedIndex = -1 Then Exit Sub
        Dim oSqlCustomer_out As SqlCustomer_Out
        Dim dst As New DataSet
        Try
            oSqlCustomer_out = New SqlCustomer_Out
            txt_C_OUT_MENO.Text = oSqlCustomer_out.GetItemByNo(CType(cmb_C_OUT_NAME.SelectedValue, Decimal), dst)
            SetSelectFildsByDbRead(dst)
        Catch oExcept As Exception
            MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
        Finally
            '終了処理

            If oSqlCustomer_out IsNot Nothing Then
                oSqlCustomer_out.Dispose()
            End If
            oSqlCustomer_out = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' データベース項目により、フィールドを設置処理
    ''' </summary>
    ''' <param name="dst"></param>
    ''' <remarks></remarks>
    Private Function SetSelectFildsByDbRead(ByVal dst As DataSet)
        ' Resets both tables to the 26 defaults, then moves each stored key through Move_One in
        ' the order of the dst rows, so the right list shows them with ORDER_ID 0, 1, 2 and so on.
        ' Example: stored rows C_ID, C_NAME and C_PHONE give those three fields ORDER_IDs 0, 1 and
        ' 2, and the other 23 stay on the left.
        Dim intCnt As Decimal
        mdst_select.Tables(0).Clear()
        mdst.Tables(0).Clear()
        ' フィールド値追加
        Call AddFildValues()

        ' A stored key that is not one of the 26, or the same key stored twice, is not found in
        ' mdst, so Move_One throws and the calling handler shows the error, leaving the lists
        ' partly rebuilt.
        For intCnt = CType(0, Decimal) To CType(dst.Tables(0).Rows.Count - 1, Decimal)
            Call Move_One(CStr(dst.Tables(0).Rows(CType(intCnt, Integer))("C_OUT_FILD_VALUE")))
        Next intCnt
    End Function
    ''' <summary>
    ''' ボタン「＞」のClickイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_move_one_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_move_one.Click
        ' Nothing is moved while no left-list row is selected, and errors from Move_One are shown
        ' rather than raised.
        If lb_filds_list.SelectedIndex = -1 Then Exit Sub
        Try
            Call Move_One(CStr(lb_filds_list.SelectedValue))
        Catch oExcept As Exception
            MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
        End Try

    End Sub
    ''' <summary>
    ''' 選択ボタンを選択項目ボックスに追加処理
    ''' </summary>
    ''' <param name="pkvalue"></param>
    ''' <remarks></remarks>
    Private Function Move_One(ByVal pkvalue As String)
        ' pkvalue must be a key still present in mdst. Otherwise Find returns Nothing and reading
        ' from it throws, which every caller catches or rethrows.
        Dim drSoucre As DataRow
        Dim drNew As DataRow
        Dim iCnt As Decimal
        drSoucre = mdst.Tables(0).Rows.Find(pkvalue)

        ' The new row copies only the name and the key; its ORDER_ID is assigned after the rows
        ' already selected are renumbered.
        drNew = mdst_select.Tables(0).NewRow
        drNew("C_OUT_FILD_NAME") = drSoucre("C_OUT_FILD_NAME")
        drNew("C_OUT_FILD_VALUE") = drSoucre("C_OUT_FILD_VALUE")

        ' Renumbers the rows already selected as 0, 1, 2… in their current ORDER_ID order, so
        ' the order shown in the right list is kept. The new row then
        ' takes the row count as its ORDER_ID. Example: three selected rows become 0, 1, 2 and the
        ' moved field gets 3, so it lands at the bottom of the right list.
        Dim drSorted() As DataRow = mdst_select.Tables(0).Select("", "ORDER_ID asc")
        For iCnt = CType(0, Decimal) To CType(drSorted.Length - 1, Decimal)
            drSorted(CType(iCnt, Integer))("ORDER_ID") = iCnt
        Next iCnt
        drNew("ORDER_ID") = mdst_select.Tables(0).Rows.Count
        ' Removing the source row takes it out of the left list at once through its live view. The
        ' remaining left-list ORDER_IDs keep their gaps, which Dell_One handles by appending after
        ' the highest one.
        mdst.Tables(0).Rows.Remove(drSoucre)
        mdst_select.Tables(0).Rows.Add(drNew)
    End Function
    ''' <summary>
    ''' ボタン「>>」のClickイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_move_all_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_move_all.Click

        ' Selects every field at once: the 26 defaults are rebuilt, the whole set becomes
        ' mdst_select with ORDER_ID 0 to 25, and mdst is emptied so the left list shows nothing.
        Try
            mdst_select.Tables(0).Clear()
            mdst.Tables(0).Clear()
            ' フィールド値追加
            Call AddFildValues()
            ' The handler is detached, so that clearing the combo loads no layout.
            RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(cmb_C_OUT_NAME)
            AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            ' The name and memo are cleared because the selection no longer matches any saved
            ' layout.
            cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""
            ' Copy gives a new DataSet with the rows and the key, so the right list must be
            ' rebound through SetSelect_Filds. The left list stays on mdst, which is emptied next.
            mdst_select = mdst.Copy
            mdst.Tables(0).Clear()
            Call SetSelect_Filds()
        Catch oExcept As Exception
            MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub
    ''' <summary>
    ''' 選択フィールドをリストボックスに戻す処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Dell_One()

        ' Moves the right-list selection back to the bottom of the left list. It then renumbers
        ' the fields left on the right to 0..n-1, so that SetOrder's neighbour swaps keep working.
        Dim drSoucre As DataRow
        Dim drNew As DataRow

        Dim intCnt As Decimal
        ' The scan starts at zero, so a field returned to an empty left list gets ORDER_ID 1;
        ' otherwise it gets the highest ORDER_ID there plus one. Example: left ORDER_IDs 1, 4 and
        ' 7 give the returned field 8.
        Dim iMaxKey As Decimal = Decimal.Zero

        ' The key comes from the selected value of the right list. btn_del_one_Click has already
        ' ruled out both no selection and the top row.
        drSoucre = mdst_select.Tables(0).Rows.Find(lb_select_filds.SelectedValue)

        drNew = mdst.Tables(0).NewRow
        drNew("C_OUT_FILD_NAME") = drSoucre("C_OUT_FILD_NAME")
        drNew("C_OUT_FILD_VALUE") = drSoucre("C_OUT_FILD_VALUE")

        For intCnt = CType(0, Decimal) To CType(mdst.Tables(0).Rows.Count - 1, Decimal)
            If iMaxKey < mdst.Tables(0).Rows(CType(intCnt, Integer))("ORDER_ID") Then
                iMaxKey = CType(mdst.Tables(0).Rows(CType(intCnt, Integer))("ORDER_ID"), Decimal)
            End If
        Next intCnt
        drNew("ORDER_ID") = iMaxKey + 1
        mdst_select.Tables(0).Rows.Remove(drSoucre)
        ' Renumbering keeps the right-list order but closes the gap. Example: after the field at 1
        ' is removed from 0, 1, 2, 3, the remaining 0, 2, 3 become 0, 1, 2.
        Dim drRest() As DataRow = mdst_select.Tables(0).Select("", "ORDER_ID asc")
        For intCnt = CType(0, Decimal) To CType(drRest.Length - 1, Decimal)
            drRest(CType(intCnt, Integer))("ORDER_ID") = intCnt
        Next intCnt
        ' The row is added only after both tables are renumbered, so the left list shows it once,
        ' in last place.
        mdst.Tables(0).Rows.Add(drNew)

    End Sub
    ''' <summary>
    ''' ボタン「＜」のClickイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_del_one_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del_one.Click
        ' Index 0 is refused, so the top field cannot be sent back. That is C_ID after SetFrom or
        ' a reset, and whatever field SetSelectFildsByDbRead placed first after a layout load.
        If lb_select_filds.SelectedIndex = -1 Then Exit Sub
        If lb_select_filds.SelectedIndex = 0 Then Exit Sub
        Try
            Call Dell_One()
        Catch oExcept As Exception
            MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub
    ''' <summary>
    ''' ボタン「ＡＳＣ」と「ＤＥＣ」のClickイベント処理
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="flag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetOrder(ByVal index As Decimal, ByVal flag As Boolean) As Boolean
        ' Swaps the field at index with its neighbour in the right list's sorted view: flag False
        ' moves it up, True moves it down, and True is returned only when a swap was made. It
        ' works by adding and subtracting 1, so the two ORDER_IDs must differ by exactly 1, which
        ' the 0..n-1 renumbering in Move_One and Dell_One keeps. Example: moving up index 3, the
        ' row at 3 becomes 2 and its neighbour at 2 becomes 3.
        Dim drSouce As DataRow
        Dim drDec As DataRow
        SetOrder = False
        ' The view is the one bound to lb_select_filds, so index means a position as shown, in
        ' ORDER_ID order.
        Dim dv As DataView = CType(lb_select_filds.DataSource, DataView)

        If flag = False Then
            If index > CType(0, Decimal) Then
                ' Both rows are fetched by key before either is edited, because the sorted view
                ' reorders as soon as an ORDER_ID changes, and a second positional lookup would
                ' then return the wrong row.
                drSouce = mdst_select.Tables(0).Rows.Find(dv(CType(index, Integer))("C_OUT_FILD_VALUE"))
                drDec = mdst_select.Tables(0).Rows.Find(dv(CType(index - 1, Integer))("C_OUT_FILD_VALUE"))

                drSouce("ORDER_ID") = drSouce("ORDER_ID") - 1
                drDec("ORDER_ID") = drDec("ORDER_ID") + 1
                SetOrder = True
            End If
        Else
            ' The last row has no lower neighbour, so moving it down returns False and changes
            ' nothing.
            If index < CType(dv.Count - 1, Decimal) Then
                drSouce = mdst_select.Tables(0).Rows.Find(dv(CType(index, Integer))("C_OUT_FILD_VALUE"))
                drDec = mdst_select.Tables(0).Rows.Find(dv(CType(index + 1, Integer))("C_OUT_FILD_VALUE"))

                drSouce("ORDER_ID") = drSouce("ORDER_ID") + 1
                drDec("ORDER_ID") = drDec("ORDER_ID") - 1
                SetOrder = True
            End If
        End If
    End Function
    ''' <summary>
    ''' ボタン「ＡＳＣ」のClickイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_asc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_asc.Click
        If lb_select_filds.SelectedIndex = -1 Then Exit Sub
        If lb_select_filds.SelectedIndex = 0 Then Exit Sub
        ' Index 1 is refused too, so no field can be swapped into the top place. Together with 0
        ' and -1, this allows moves up only from index 2 onward.
        If lb_select_filds.SelectedIndex = 1 Then Exit Sub
        Try
            ' A reorder departs from any loaded layout, so the combo, its text and the memo are
            ' cleared. The selection handler is detached meanwhile, so no layout is reloaded
            ' mid-edit.
            RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(cmb_C_OUT_NAME)
            AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""
            Dim index As Decimal = CType(lb_select_filds.SelectedIndex, Decimal)
            If Me.SetOrder(index, False) = True Then
                ' The selection follows the moved field, so repeated clicks keep moving the same
                ' one.
                lb_select_filds.SelectedIndex = CType(index - 1, Integer)
            End If
        Catch oExcept As Exception
            MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' ボタン「ＤＥＣ」のClickイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_dec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_dec.Click
        If lb_select_filds.SelectedIndex = -1 Then Exit Sub
        ' Index 0 is refused, so the top field never moves down. The last row is left to SetOrder,
        ' which returns False there.
        If lb_select_filds.SelectedIndex = 0 Then Exit Sub
        Try
            RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(cmb_C_OUT_NAME)
            AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""
            Dim index As Decimal = CType(lb_select_filds.SelectedIndex, Decimal)
            If Me.SetOrder(index, True) = True Then
                lb_select_filds.SelectedIndex = CType(index + 1, Integer)
            End If

        Catch oExcept As Exception
            MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
        End Try

    End Sub

    ''' <summary>
    ''' ボタン「<<」のClickイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_del_all_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del_all.Click
        ' Resets to the starting state: both tables are emptied before AddFildValues refills mdst,
        ' the combo and memo are cleared, and only C_ID is selected. btn_clear_Click performs the
        ' same steps.
        Try
            Me.mdst_select.Tables(0).Clear()
            ' 項目データーを再たに設置する
            Me.mdst.Tables(0).Clear()
            'cmbの設置
            RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(cmb_C_OUT_NAME)
            AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""
            ' フィールド値追加
            Call AddFildValues()
            ' 規定のフィールドを入る
            Call Move_One("C_ID")
        Catch oExcept As Exception
            MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub
    ''' <summary>
    ''' ボタン「追 加」のClickイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        ' Saves the current right list as a new named layout by passing the trimmed combo text,
        ' the trimmed memo and mdst_select to InsertItem.
        Dim oSqlCustomer_out As SqlCustomer_Out
        Dim oParam As System.Data.OleDb.OleDbParameter

        ' An empty selection saves nothing and shows no message.
        If lb_select_filds.Items.Count = 0 Then Exit Sub
        If cmb_C_OUT_NAME.Text.Trim = "" Then
            MsgBox("名称を正しく入力してください。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "フィールド設定")
            cmb_C_OUT_NAME.Focus()
            Exit Sub
        End If
        ' The name must be 1 to 200 characters after trimming. Both failures show the same message
        ' and return focus to the combo.
        If cmb_C_OUT_NAME.Text.Trim.Length > 200 Then
            MsgBox("名称を正しく入力してください。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "フィールド設定")
            cmb_C_OUT_NAME.Focus()
            Exit Sub
        End If

        Try
            oSqlCustomer_out = New SqlCustomer_Out
            oParam = New System.Data.OleDb.OleDbParameter("C_OUT_NAME", OleDb.OleDbType.LongVarChar)
            oParam.Value = cmb_C_OUT_NAME.Text.Trim
            ' The name is passed as an OleDb parameter for the ? placeholder. Any matching row in
            ' T_Customer_out blocks the save, so a given name can be saved only once through this
            ' form.
            If oSqlCustomer_out.WetherExist("select C_OUT_NO from T_Customer_out where C_OUT_NAME=?", New OleDb.OleDbParameter() {oParam}) = True Then
                MsgBox("既に同じ名前が登録されています。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "フィールド設定")
                Exit Sub
            End If
            ' Only a True result from InsertItem counts as saved. False shows nothing and leaves
            ' the combo unchanged.
            If oSqlCustomer_out.InsertItem(cmb_C_OUT_NAME.Text.Trim, txt_C_OUT_MENO.Text.Trim, mdst_select, 0) = True Then
                MsgBox("アウトプットの設置を追加しました。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "フィールド設定")
                Call SetFilterName()
                ' Going through -1 first guarantees a change of index, so setting the last item
                ' raises SelectedIndexChanged and reloads that item's fields from the database.
                cmb_C_OUT_NAME.SelectedIndex = -1
                cmb_C_OUT_NAME.SelectedIndex = cmb_C_OUT_NAME.Items.Count - 1
            End If
        Catch oExcept As Exception
            MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
        Finally
            If oSqlCustomer_out IsNot Nothing Then
                oSqlCustomer_out.Dispose()
            End If
            oSqlCustomer_out = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' ボタン「削 除」のClickイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        ' Deleting needs a chosen layout and a confirmed OK; Cancel does nothing.
        If cmb_C_OUT_NAME.SelectedIndex = -1 Then Exit Sub
        Dim oSqlCustomer_out As SqlCustomer_Out
        If MsgBox("アウトプットの設置を削除します、よろしいですか。", MsgBoxStyle.OkCancel, "フィールド設定") = MsgBoxResult.Ok Then
            Try
                oSqlCustomer_out = New SqlCustomer_Out
                ' C_OUT_NO is read from the DataTable row at the selected index, so the combo's
                ' DataSource must be the table bound in SetFilterName.
                If oSqlCustomer_out.DelFildItem(CType(CType(cmb_C_OUT_NAME.DataSource, DataTable).Rows(cmb_C_OUT_NAME.SelectedIndex).Item("C_OUT_NO"), Decimal)) = True Then
                    MsgBox("アウトプットの設置を削除しました。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "フィールド設定")
                    ' After a True result the form resets to its defaults. The -1 makes the
                    ' selection handler return at once, then both tables are cleared before
                    ' AddFildValues, and C_ID is moved back to the right.
                    cmb_C_OUT_NAME.SelectedIndex = -1
                    cmb_C_OUT_NAME.Text = ""
                    txt_C_OUT_MENO.Text = ""
                    mdst.Tables(0).Clear()
                    mdst_select.Tables(0).Clear()
                    ' フィールド値追加
                    Call AddFildValues()
                    ' 規定のフィールドを入る
                    Call Move_One("C_ID")
                    ' The names are reloaded after the reset, so the deleted layout drops out of
                    ' the combo.
                    Call SetFilterName()
                    ' The handler is detached, so that clearing the combo loads no layout.
                    RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
                    ClearComb(cmb_C_OUT_NAME)
                    AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
                    cmb_C_OUT_NAME.Text = ""
                End If
            Catch oExcept As Exception
                MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
            Finally
                If oSqlCustomer_out IsNot Nothing Then
                    oSqlCustomer_out.Dispose()
                End If
                oSqlCustomer_out = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Ｃ＿ＩＤを追加処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetC_IdInt()
        ' Forces C_ID to ORDER_ID -1, so it sorts ahead of every other selected field, and adds a
        ' C_ID row with that order when none is selected. Only the first matching row is changed.
        Dim blnHaveCId As Boolean = False
        Dim rdNew As DataRow
        Dim intCnt As Decimal
        With Me.mdst_select.Tables(0)
            For intCnt = CType(0, Decimal) To CType(.Rows.Count - 1, Decimal)
                If .Rows(CType(intCnt, Integer))("C_OUT_FILD_VALUE") = "C_ID" Then
                    .Rows(CType(intCnt, Integer))("ORDER_ID") = -1
                    blnHaveCId = True
                    Exit For
                End If
            Next intCnt

            If blnHaveCId = False Then
                rdNew = .NewRow
                rdNew("C_OUT_FILD_NAME") = "顧客ID"
                rdNew("C_OUT_FILD_VALUE") = "C_ID"
                rdNew("ORDER_ID") = -1
                .Rows.Add(rdNew)
            End If

        End With
    End Sub
    ''' <summary>
    ''' 顧客名項目を存在判斷処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function WeatherHaveC_Name() As Boolean
        ' Returns True as soon as one selected row has the key C_NAME or C_ID; an empty selection
        ' gives False.
        Dim intCnt As Decimal
        WeatherHaveC_Name = False

        With Me.mdst_select.Tables(0)
            For intCnt = CType(0, Decimal) To CType(.Rows.Count - 1, Decimal)
                If .Rows(CType(intCnt, Integer))("C_OUT_FILD_VALUE") = "C_NAME" _
                    Or .Rows(CType(intCnt, Integer))("C_OUT_FILD_VALUE") = "C_ID" Then
                    WeatherHaveC_Name = True
                    Exit For
                End If
            Next intCnt
        End With
    End Function
    ''' <summary>
    ''' CSV出力処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OutPutCustomer()
        ' Writes every row of the customer data to a chosen file, one line per row, with only the
        ' selected fields as columns in right-list order. The form closes after a success.
        Dim strFileName As String
        Dim dvSource As DataView
        Dim strKey As String
        Dim intCnt As Decimal
        Dim intIndex As Decimal
        Dim arFilds As ArrayList
        Dim ioStreamWrite As IO.StreamWriter
        Dim intFild As Integer
        Dim drow As DataRow
        Dim intCnt2 As Decimal
        Dim col As DataColumn
        Dim strVal As String
        ' 表示件数は０場合には、何もしないため、処理を終了する
        If lb_select_filds.Items.Count < 1 Then Exit Sub

        SaveFileDialog1.Filter = "CSVファイル (*.CSV)|*.CSV|全てのファイル (*.*)|*.*"

        ' Cancelling the save dialog ends without writing anything or closing the form.
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            strFileName = SaveFileDialog1.FileName
            arFilds = New ArrayList
            Try
                ' The file is overwritten, not appended to, and written in Shift-JIS.
                ioStreamWrite = New System.IO.StreamWriter(strFileName, False, System.Text.Encoding.GetEncoding("shift-jis"))
                dvSource = mdst_select.Tables(0).DefaultView
                dvSource.Sort = "ORDER_ID asc"
                ' For each selected field in ORDER_ID order, the matching customer column index is
                ' stored and the field's display name is added to the header with a trailing
                ' comma. IndexOf returns -1 when the customer data has no column of that name;
                ' Columns(-1) then throws later, and the catch-all handler shows the error.
                For intCnt = CType(0, Decimal) To CType(dvSource.Count - 1, Decimal)
                    arFilds.Add(CDec(mdst_customer.Tables(0).Columns.IndexOf(dvSource(CType(intCnt, Integer))("C_OUT_FILD_VALUE"))))
                    strKey = strKey & dvSource(CType(intCnt, Integer))("C_OUT_FILD_NAME") & ","
                Next intCnt
                ' The header is written only when cb_csv is checked, and its trailing comma is cut
                ' first. Example: the names A and B build A,B, which is the line written.
                If cb_csv.Checked = True Then
                    strKey = strKey.Substring(0, strKey.Length - 1)
                    ioStreamWrite.WriteLine(strKey)
                End If

                ' Column positions were taken from Tables(0) but are applied to Tables("table"),
                ' so the customer DataSet's first table must be the one named table.
                For Each drow In mdst_customer.Tables("table").Rows

                    For intCnt2 = CType(0, Decimal) To CType(arFilds.Count - 1, Decimal)
                        intFild = CInt(CDec(arFilds.Item(CType(intCnt2, Integer))))
                        col = mdst_customer.Tables("table").Columns(intFild)
                        ' Convert.ToString turns DBNull into an empty string, so missing values
                        ' become empty cells.
                        strVal = Convert.ToString(drow(col))
                        ' Values that hold a comma, CR or LF are wrapped in double quotes, with
                        ' inner quotes doubled. Example: the value 1,"2" is written as "1,""2""".
                        If strVal.IndexOfAny(New Char() {","c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
                            strVal = """" & strVal.Replace("""", """""") & """"
                        End If
                        ioStreamWrite.Write(strVal)
                        ' A comma follows each value except the last, which ends the line instead.
                        If intCnt2 <> arFilds.Count - 1 Then
                            ioStreamWrite.Write(",")
                        Else
                            ioStreamWrite.WriteLine()
                        End If
                    Next intCnt2

                Next

                MsgBox("顧客情報をCSVファイルに出力しました。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "フィールド設定")
                Me.Close()
                Me.Dispose()
            Catch Expt As System.IO.DirectoryNotFoundException
                MsgBox(Expt.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
            Catch oExcept As Exception
                MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
            Finally
                ' Closing the writer in Finally flushes what was written and releases the file,
                ' even after an error.
                If IsNothing(ioStreamWrite) = False Then
                    ioStreamWrite.Close()
                End If
                ioStreamWrite = Nothing
                arFilds = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' ボタン「CSV出力」のClickイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_output_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_output.Click

        ' In output mode the click only exports. In use mode it validates instead, and a success
        ' hides the form rather than closing it.
        If menmFormMode = EnumFormMode.output Then
            Call OutPutCustomer()
        End If
        '取込別呼ばれた場合
        If menmFormMode = EnumFormMode.use Then
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Exit Sub inside Try still runs Finally, so the wait cursor is always reset.
                If mdst_select.Tables(0).DefaultView.Count = 0 Then Exit Sub
                '同じ場合に設定
                If mdst_select.Tables(0).Rows.Count <> mdst_customer.Tables(0).Columns.Count Then
                    MsgBox("設定項目と読み取りファイルが一致しません。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "フィールド設定")
                    Exit Sub
                End If

                '顧客名を存在判斷
                If Me.ChechValues1(mdst_customer, mdst_select) = False Then
                    ' ChechValues1 has already shown its own message when it returns False.
                    Exit Sub
                End If

                '顧客情報処理
                If CheckValues2() = False Then
                    Exit Sub
                End If
                ' The header flag is captured only here, just before success is recorded.
                mbln = cb_csv.Checked
                '画面を終了する
                menmFormEnd = EnumFormEnd.Register
                ' Hide keeps the form and its data alive, so the caller can read FormState,
                ' GetMdst_Select and FistFildName after the dialog returns.
                Me.Hide()
            Catch oExcept As Exception
                MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub
#Region "登録処理"
    ''' <summary>
    ''' 顧客名を存在判斷処理
    ''' </summary>
    ''' <param name="dst"></param>
    ''' <param name="dst_select"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ChechValues1(ByVal dst As DataSet, ByVal dst_select As DataSet) As Boolean
        ' Passes at once when C_NAME is among the selected fields. Otherwise the first column of
        ' every customer row is scanned, header included; that column lines up with the top
        ' selected field. A * in it fails with a message saying the file must then contain the
        ' customer name, and the first * found ends the scan.
        Dim blnResult As Boolean
        blnResult = False
        Dim blnHaveC_NAME As Boolean = False
        Dim intCntS As Decimal
        Dim intCntR As Decimal

        With dst_select.Tables(0)
            For intCntS = CType(0, Decimal) To CType(.Rows.Count - 1, Decimal)
                If .Rows(CType(intCntS, Integer))("C_OUT_FILD_VALUE") = "C_NAME" Then
                    blnHaveC_NAME = True
                    Exit For
                End If
            Next intCntS
        End With
        ' 項目別に処理
        If blnHaveC_NAME = True Then
            ' 新規の場合に、フィ－ル数目とCSVデータ、CSVフィールド数は一致の場合、
            blnResult = True
        Else '顧客名を含んでいない場合には、
            ' メッセージを表示する
            With dst.Tables(0)
                For intCntR = CType(0, Decimal) To CType(.Rows.Count - 1, Decimal)
                    If .Rows(CType(intCntR, Integer)).Item(0) = "*" Then
                        MsgBox("顧客IDが入力していない場合には、読み取りファイルは、「顧客名」を含んでいる必要があります。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "フィールド設定")
                        Return blnResult
                    End If
                Next intCntR
            End With
            ' 新規の場合に、フィ－ル数目とCSVデータ、CSVフィールド数は同じの場合、
            blnResult = True
        End If

        Return blnResult
    End Function

    '顧客情報
    ''' <summary>
    ''' 顧客情報処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckValues2() As Boolean
        ' Checks each customer row against the selected field at the same position and stops at
        ' the first bad cell. It shows the row number and field name, selects that field in the
        ' right list and returns False. True is returned only after every row and field passes, so
        ' empty customer data passes.
        Dim iCnt As Integer
        Dim jCnt As Integer
        Dim drvSelect As DataView
        Dim value As Object
        Dim blnBreak As Boolean
        CheckValues2 = False
        drvSelect = Me.mdst_select.Tables(0).DefaultView
        drvSelect.Sort = "ORDER_ID asc "
        blnBreak = False
        ' With cb_csv checked, row 0 is treated as a header and skipped. Messages show iCnt + 1,
        ' the file line number counting any header.
        Dim intFistRow As Decimal = 0
        If cb_csv.Checked = True Then
            intFistRow = 1
        End If
        For iCnt = CType(intFistRow, Integer) To CType(Me.mdst_customer.Tables(0).Rows.Count - 1, Integer)
            ' blnBreak is reset for each row. A valid numeric C_ID sets it, which lets C_NAME be
            ' empty later in the same row, so this only has effect when C_ID comes before C_NAME
            ' in the order.
            blnBreak = False
            For jCnt = 0 To drvSelect.Count - 1
                value = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")

                Select Case value
                    Case "C_ID"
                        ' A C_ID cell holds either * or a number up to 99999999. Example: * leaves
                        ' blnBreak False, so the row needs a name; 123 sets it True; 100000000 and
                        ' abc are both rejected with the numeric message.
                        If mdst_customer.Tables(0).Rows(iCnt).Item(jCnt) = "*" Then
                            blnBreak = False

                        ElseIf Not IsNumeric(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) Then
                            MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "は数字を入力して下さい。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                            lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                            Exit Function
                        ElseIf CDbl(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) > 99999999 Then
                            MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "は数字を入力して下さい。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                            lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                            Exit Function
                        Else
                            blnBreak = True
                        End If

                    Case "C_NAME"
                        ' Without a valid ID earlier in the row, the name must be neither DBNull
                        ' nor empty. Whether it is required or not, a name that is present may be
                        ' at most 128 characters after trimming.
                        If blnBreak = False Then
                            If IsDBNull(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) Then
                                MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                Exit Function
                            ElseIf mdst_customer.Tables(0).Rows(iCnt).Item(jCnt) = "" Then
                                MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                Exit Function
                            End If
                        End If
                        If IsDBNull(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) = False Then
                            ' 顧客名のサイズを比べる場合
                            If (CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim().Length > 128) Then
                                MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                Exit Function
                            End If
                        End If

                    ' Each of these 12 code fields may be DBNull or empty; any other value must be
                    ' numeric and no greater than 99999999.
                    Case "C_KUBUN1", "C_KUBUN2", "C_KUBUN3", _
                            "C_BUNRUI1", "C_BUNRUI2", "C_BUNRUI3", _
                            "C_STATUS", _
                            "C_SUPPORT_MAN", _
                            "C_DELETE", _
                            "C_ACTION", _
                            "C_SHOW", _
                            "C_CANEMAIL"
                        If IsDBNull(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) = False Then
                            If mdst_customer.Tables(0).Rows(iCnt).Item(jCnt) <> "" Then
                                If Not IsNumeric(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) Then
                                    MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "は数字を入力して下さい。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                    lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                    Exit Function
                                ElseIf mdst_customer.Tables(0).Rows(iCnt).Item(jCnt) > 99999999 Then
                                    MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "は以下の範囲で入力してください。" & vbCrLf & " 0 ～ 9,999,999", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                    lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                    Exit Function
                                End If
                            End If
                        End If

                    ' Date fields may be DBNull or empty; any other value must be accepted by
                    ' IsDate.
                    Case "C_REGDATE", _
                            "C_DELDATE", _
                            "C_UPDATE"
                        ' 抹消又更新する場合には、入力項目は存在する
                        If IsDBNull(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) = False Then

                            If mdst_customer.Tables(0).Rows(iCnt).Item(jCnt) <> "" Then
                                If Not IsDate(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) Then
                                    MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                    lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                    Exit Function
                                End If
                            End If
                        End If

                    ' Length-only check: at most 128 trimmed characters, with DBNull allowed.
                    Case "C_NAME_KANA", "C_TANTOU_ADDR"
                        If IsDBNull(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) = False Then
                            If CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim().Length > 128 Then
                                MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                Exit Function
                            End If
                        End If

                    ' Postal code: at most 8 trimmed characters and, if not blank, digits only.
                    ' Example: 1234567 passes, while a code written with a hyphen fails the
                    ' pattern.
                    Case "C_POSTAL_CODE"
                        If IsDBNull(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) = False Then
                            ' 機能長さは８文字と比べる場合
                            If CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim().Length > 8 Then
                                MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                Exit Function
                            ElseIf CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim() <> "" Then
                                If Not System.Text.RegularExpressions.Regex.IsMatch(CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim(), "^[0-9]+$") Then
                                    MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                    lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                    Exit Function
                                End If

                            End If
                        End If

                    ' Address: at most 256 trimmed characters, with DBNull allowed.
                    Case "C_ADDR"
                        If IsDBNull(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) = False Then
                            ' 機能長さは２５６文字と比べる場合
                            If CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim().Length > 256 Then
                                MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                Exit Function
                            End If
                        End If
                    ' Address kana: at most 512 trimmed characters, with DBNull allowed.
                    Case "C_ADDR_KANA"
                        If IsDBNull(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) = False Then

                            ' 機能長さは５１２文字と比べる場合
                            If CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim().Length > 512 Then
                                MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                Exit Function
                            End If
                        End If
                    ' Phone and fax: at most 14 trimmed characters, made only of digits and
                    ' hyphens. Example: 03-1234-5678 has 12 characters and passes, while 03 1234
                    ' 5678 fails on the spaces.
                    Case "C_PHONE", "C_FAX"
                        If IsDBNull(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) = False Then
                            If CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim().Length > 14 Then
                                MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                Exit Function
                            ElseIf CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim() <> "" Then
                                If Not System.Text.RegularExpressions.Regex.IsMatch(CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim, "^[0-9-]+$") Then
                                    MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                    lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                    Exit Function
                                End If

                            End If
                        End If
                    ' Person in charge: at most 64 trimmed characters, with DBNull allowed.
                    Case "C_TANTOU"
                        If IsDBNull(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) = False Then
                            ' TEXT_C_TANTO_SIZE = 64 
                            If CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim.Length > 64 Then
                                MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                Exit Function
                            End If
                        End If

                    ' Email: at most 64 trimmed characters, and a non-blank value must also
                    ' satisfy IsValidEmail.
                    Case "C_EMAIL"
                        ' SIZE_TXT_C_EMAIL = 64 文字
                        If IsDBNull(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)) = False Then
                            If CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim.Length > 64 Then
                                MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：" & drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                Exit Function
                            ElseIf CStr(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt)).Trim() <> "" Then
                                If Not IsValidEmail(mdst_customer.Tables(0).Rows(iCnt).Item(jCnt).Trim()) Then
                                    MsgBox("CSVデータ：" & CStr(iCnt + 1) & "行目" & vbCrLf & "フィールド：正しいメールアドレスを入力してください。", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "顧客情報")
                                    lb_select_filds.SelectedValue = drvSelect(CType(jCnt, Integer)).Item("C_OUT_FILD_VALUE")
                                    Exit Function
                                End If
                            End If
                        End If
                End Select
            Next jCnt

        Next iCnt
        ' Reached only when no check exited early.
        CheckValues2 = True
    End Function
#End Region

    ''' <summary>
    ''' ボタン「クリア」のClickイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clear.Click
        ' Same reset as btn_del_all_Click, and the order matters: AddFildValues needs mdst empty,
        ' and Move_One needs C_ID back in mdst.
        Try
            Me.mdst_select.Tables(0).Clear()
            ' 項目データーを再たに設置する
            Me.mdst.Tables(0).Clear()
            'cmbの設置
            RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(cmb_C_OUT_NAME)
            AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""
            ' フィールド値追加
            Call AddFildValues()
            ' 規定のフィールドを入る
            Call Move_One("C_ID")
        Catch oExcept As Exception
            MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
        End Try

    End Sub

    ''' <summary>
    ''' コンボボックス「cmb_C_OUT_NAME」のSelectedIndexChangedイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmb_C_OUT_NAME_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_C_OUT_NAME.SelectedIndexChanged
        ' Programmatic resets either set -1 or detach this handler, and this early exit is what
        ' keeps a -1 from touching the field lists.
        If cmb_C_OUT_NAME.SelectedIndex = -1 Then Exit Sub
        Dim oSqlCustomer_out As SqlCustomer_Out
        Dim dst As New DataSet
        Try
            oSqlCustomer_out = New SqlCustomer_Out
            ' The selected value is C_OUT_NO. GetItemByNo returns the memo text and fills dst with
            ' the layout's field rows, which SetSelectFildsByDbRead replays.
            txt_C_OUT_MENO.Text = oSqlCustomer_out.GetItemByNo(CType(cmb_C_OUT_NAME.SelectedValue, Decimal), dst)
            SetSelectFildsByDbRead(dst)
        Catch oExcept As Exception
            MsgBox(oExcept.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "エラー")
        Finally
            '終了処理

            If oSqlCustomer_out IsNot Nothing Then
                oSqlCustomer_out.Dispose()
            End If
            oSqlCustomer_out = Nothing
            ' Unlike btn_open_Click, this handler also disposes the temporary DataSet once the
            ' field rows have been replayed.
            If IsNothing(dst) = False Then
                dst.Dispose()
            End If
            dst = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' コンボボックス「cmb_C_OUT_NAME」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmb_C_OUT_NAME_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_C_OUT_NAME.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then
            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' ボタン「クリア」のkeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_clear_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_clear.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then

            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub
    ''' <summary>
    ''' ボタン「完了する」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_ok_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_ok.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then

            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub
    ''' <summary>
    ''' ボタン「削除する」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_del_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_del.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then

            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub
    ''' <summary>
    ''' リストボックス「lb_filds_list」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lb_filds_list_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lb_filds_list.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then

            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub

    ''' <summary>
    ''' ボタン「>」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_move_one_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_move_one.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then


            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub
    ''' <summary>
    ''' ボタン「>>」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_move_all_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_move_all.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then

            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub
    ''' <summary>
    ''' ボタン「<<」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_del_all_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_del_all.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then

            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub
    ''' <summary>
    ''' ボタン「<」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_del_one_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_del_one.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then

            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub

    ''' <summary>
    ''' リストボックス「lb_select_filds」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lb_select_filds_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lb_select_filds.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then

            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub

    ''' <summary>
    ''' ボタン「↑」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_asc_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_asc.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then


            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub
    ''' <summary>
    ''' ボタン「↓」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_dec_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_dec.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then

            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub
    ''' <summary>
    ''' ボタン「CSV出力」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_output_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_output.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then

            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub
    ''' <summary>
    ''' ボタン「キャンセル」のKeyDownイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_cancel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cancel.KeyDown
        'エンターを次へ移動処理
        If e.KeyCode = Keys.Enter Then

            'Enterキーで移動
            SelectNextControl(Me.ActiveControl, True, True, True, True)

        End If
    End Sub
    ''' <summary>
    ''' コンボボックス「cmb_C_OUT_NAME」のGotFocusイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmb_C_OUT_NAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_C_OUT_NAME.GotFocus
        ' Focus handlers come in pairs: SetControlBackColor runs on entry and
        ' CleanControlBackColor on the matching LostFocus of the same control, for the combo, the
        ' memo box and both lists.
        SetControlBackColor(cmb_C_OUT_NAME)
    End Sub
    ''' <summary>
    ''' コンボボックス「cmb_C_OUT_NAME」のLostFocusイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmb_C_OUT_NAME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_C_OUT_NAME.LostFocus
        CleanControlBackColor(cmb_C_OUT_NAME)
    End Sub
    ''' <summary>
    ''' テキスト「txt_C_OUT_MENO」のGotFocusイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txt_C_OUT_MENO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_C_OUT_MENO.GotFocus
        SetControlBackColor(txt_C_OUT_MENO)
    End Sub
    ''' <summary>
    ''' テキスト「txt_C_OUT_MENO」のLostFocusイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txt_C_OUT_MENO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_C_OUT_MENO.LostFocus
        CleanControlBackColor(txt_C_OUT_MENO)
    End Sub
    ''' <summary>
    ''' リストボックス「lb_filds_list」のGotFocusイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lb_filds_list_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_filds_list.GotFocus
        SetControlBackColor(lb_filds_list)
    End Sub
    ''' <summary>
    ''' リストボックス「lb_filds_list」のLostFocusイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lb_filds_list_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_filds_list.LostFocus
        CleanControlBackColor(lb_filds_list)
    End Sub
    ''' <summary>
    ''' リストボックス「lb_select_filds」のGotFocusイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lb_select_filds_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_select_filds.GotFocus
        SetControlBackColor(lb_select_filds)
    End Sub
    ''' <summary>
    ''' リストボックス「lb_select_filds」のLostFocusイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lb_select_filds_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_select_filds.LostFocus
        CleanControlBackColor(lb_select_filds)
    End Sub

End Class
