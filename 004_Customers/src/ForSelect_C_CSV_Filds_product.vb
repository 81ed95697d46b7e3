' Lets the user choose and order product fields for a CSV layout, then either writes the supplied
' product data to a CSV file (output mode) or checks imported CSV data against the chosen layout
' (use mode). Two one-table DataSets with a shared schema hold the available fields and the
' selected fields. Both are keyed by field code and shown sorted by ORDER_ID; Move_One and
' Dell_One move rows between them, and SetOrder swaps neighbours. Callers set FormMode and
' SetMdst_Customer, call SetFrom before showing the form, and read FormState, FistFildName and
' GetMdst_Select afterwards. Named layouts are saved, loaded and deleted through a combo box, and
' its SelectedIndexChanged handler is detached whenever the code changes the combo itself.
Imports System.Data.OleDb
Public Class ForSelect_C_CSV_Filds_product

    ''' <summary>
    ''' Result that the caller reads through FormState. It stays Cancel unless use-mode validation
    ''' succeeds in btn_output_Click.
    ''' </summary>
    Public Enum EnumFormEnd As Integer
        Register = 0
        Cancel = 1
    End Enum

    ''' <summary>
    ''' Decides whether btn_output writes a CSV file (output) or validates imported data and hides
    ''' the form (use). It also decides which fields AddFildValues offers and which layout filter
    ''' value SetFrom sets.
    ''' </summary>
    Public Enum EnumFormMode As Integer
        output = 0
        use = 1
    End Enum

    ''' <summary>
    ''' Fields still available to pick, bound to lb_filds_list. Its primary key on C_OUT_FILD_VALUE
    ''' lets Rows.Find locate a field by its code.
    ''' </summary>
    Private mdst As New DataSet
    ''' <summary>
    ''' Fields already picked, bound to lb_select_filds and shown in ORDER_ID order. It starts as a
    ''' schema clone of mdst, and btn_move_all replaces it with a new object.
    ''' </summary>
    Private mdst_select As New DataSet
    ''' <summary>
    ''' Product data supplied by the caller. Output mode exports it row by row, and use mode checks
    ''' it column by column.
    ''' </summary>
    Private mdst_customer As New DataSet

    Private menmFormMode As EnumFormMode = EnumFormMode.output
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel
    ''' <summary>
    ''' Layout filter value. SetFrom sets it to 1 in use mode and 4 in output mode; it limits which
    ''' saved layouts SetFilterName lists, and InsertItem stores it with each new layout.
    ''' </summary>
    Private mint As Short = 1
    ''' <summary>
    ''' Header-row flag, copied from cb_csv only when use-mode validation passes.
    ''' </summary>
    Private mbln As Boolean = False

    ''' <summary>
    ''' Only builds the empty schemas. Both lists stay empty until SetFrom runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        IntMdst()
    End Sub

    ''' <summary>
    ''' Must be set before SetFrom, because SetFrom and AddFildValues read the mode once to choose
    ''' the fields, the button text and the layout filter.
    ''' </summary>
    Public WriteOnly Property FormMode() As EnumFormMode
        Set(ByVal Value As EnumFormMode)
            menmFormMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Becomes Register only after a successful use-mode confirmation; every other way of closing
    ''' leaves Cancel.
    ''' </summary>
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property

    ''' <summary>
    ''' Whether cb_csv was checked at confirmation, which tells the caller that the first data row
    ''' is a header.
    ''' </summary>
    Public ReadOnly Property FistFildName() As Boolean
        Get
            Return mbln
        End Get
    End Property

    ''' <summary>
    ''' Only the first table is read. In use mode its column count must equal the number of selected
    ''' fields.
    ''' </summary>
    Public WriteOnly Property SetMdst_Customer() As DataSet
        Set(ByVal value As DataSet)
            mdst_customer = value
        End Set
    End Property

    ''' <summary>
    ''' Returns whichever DataSet mdst_select holds at the time of the call. btn_move_all swaps in a
    ''' new object, so read this after the form is done rather than holding an earlier reference.
    ''' </summary>
    Public ReadOnly Property GetMdst_Select() As DataSet
        Get
            Return mdst_select
        End Get
    End Property

    ''' <summary>
    ''' Builds the three-column schema once. Because of the primary key, adding a second row with
    ''' the same field code throws a ConstraintException, so every reload clears mdst first.
    ''' </summary>
    Private Sub IntMdst()
        Dim tb As New DataTable("table")
        With tb.Columns
            .Add("C_OUT_FILD_VALUE", GetType(String))
            .Add("C_OUT_FILD_NAME", GetType(String))
            .Add("ORDER_ID", GetType(Decimal))
        End With
        mdst.Tables.Add(tb)

        Dim pk(0) As DataColumn
        pk(0) = mdst.Tables("table").Columns.Item("C_OUT_FILD_VALUE")
        mdst.Tables("table").PrimaryKey = pk

        ' Clone copies the columns and the primary key but no rows, so both tables share one
        ' schema and Move_One can copy values across.
        mdst_select = mdst.Clone
    End Sub

    ''' <summary>
    ''' Returns True when setup succeeds; on any exception it shows the message and returns False.
    ''' Call it once, after FormMode is set, because AddFildValues expects mdst to still be empty.
    ''' </summary>
    Public Function SetFrom() As Boolean
        Dim bln As Boolean = False
        Try
            If menmFormMode = EnumFormMode.use Then
                ' Use mode lists and saves layouts under filter value 1, and the output button
                ' acts as the confirm button.
                mint = 1
                btn_output.Text = "OK"
            Else
                mint = 4
            End If
            AddFildValues()
            ' ITEM_NO always starts as the first selected field, and the move and delete buttons
            ' keep it at position 0.
            Move_One("ITEM_NO")
            SetFilterName()
            bln = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
        Return bln
    End Function

    ''' <summary>
    ''' Lists the saved layouts whose BS column equals mint. Exceptions are rethrown, so SetFrom or
    ''' btn_ok_Click report them.
    ''' </summary>
    Private Sub SetFilterName()
        Dim cSql As SqlBasic
        Dim ds As DataSet
        Try
            cSql = New SqlBasic
            ds = New DataSet

            cmb_C_OUT_NAME.DataSource = Nothing
            cSql.GetItems("select DISTINCT C_OUT_NO,C_OUT_NAME " & _
                "from T_CUSTOMER_OUT WHERE BS=" & mint & "", ds, "table")
            ' The handler is detached while the data source changes, because rebinding can raise
            ' SelectedIndexChanged and would load a layout the user never chose.
            RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            cmb_C_OUT_NAME.DataSource = ds.Tables(0)
            cmb_C_OUT_NAME.DisplayMember = "C_OUT_NAME"
            cmb_C_OUT_NAME.ValueMember = "C_OUT_NO"
            AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
        Catch ex As Exception
            Throw ex
        Finally
            If cSql IsNot Nothing Then
                cSql.Dispose()
            End If
            cSql = Nothing
            If Not IsNothing(ds) Then
                ds.Dispose()
            End If
            ds = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Fills mdst with the fixed field list: ORDER_ID 0 to 10, plus 11 to 13 in output mode only.
    ''' It then rebinds both list boxes and sets the form colour. The caller must clear mdst first,
    ''' or the first Add throws on the duplicate key.
    ''' </summary>
    Private Sub AddFildValues()
        Dim dr As DataRow
        dr = mdst.Tables(0).NewRow
        dr("C_OUT_FILD_NAME") = "商品No"
        dr("C_OUT_FILD_VALUE") = "ITEM_NO"
        dr("ORDER_ID") = 0
        mdst.Tables(0).Rows.Add(dr)

        dr = mdst.Tables(0).NewRow
        dr("C_OUT_FILD_NAME") = "商品カテゴリー大"
        dr("C_OUT_FILD_VALUE") = "ITEM_CATEGORY1"
        dr("ORDER_ID") = 1
        mdst.Tables(0).Rows.Add(dr)

        dr = mdst.Tables(0).NewRow
        dr("C_OUT_FILD_NAME") = "商品カテゴリー中"
        dr("C_OUT_FILD_VALUE") = "ITEM_CATEGORY2"
        dr("ORDER_ID") = 2
        mdst.Tables(0).Rows.Add(dr)

        dr = mdst.Tables(0).NewRow
        dr("C_OUT_FILD_NAME") = "商品カテゴリー小"
        dr("C_OUT_FILD_VALUE") = "ITEM_CATEGORY3"
        dr("ORDER_ID") = 3
        mdst.Tables(0).Rows.Add(dr)

        dr = mdst.Tables(0).NewRow
        dr("C_OUT_FILD_NAME") = "商品名"
        dr("C_OUT_FILD_VALUE") = "ITEM_NAME"
        dr("ORDER_ID") = 4
        mdst.Tables(0).Rows.Add(dr)

        dr = mdst.Tables(0).NewRow
        dr("C_OUT_FILD_NAME") = "原価"
        dr("C_OUT_FILD_VALUE") = "GENKA"
        dr("ORDER_ID") = 5
        mdst.Tables(0).Rows.Add(dr)

        dr = mdst.Tables(0).NewRow
        dr("C_OUT_FILD_NAME") = "定価"
        dr("C_OUT_FILD_VALUE") = "TEIKA"
        dr("ORDER_ID") = 6
        mdst.Tables(0).Rows.Add(dr)

        dr = mdst.Tables(0).NewRow
        dr("C_OUT_FILD_NAME") = "販売価格"
        dr("C_OUT_FILD_VALUE") = "BAIKA"
        dr("ORDER_ID") = 7
        mdst.Tables(0).Rows.Add(dr)

        dr = mdst.Tables(0).NewRow
        dr("C_OUT_FILD_NAME") = "数量"
        dr("C_OUT_FILD_VALUE") = "SURYO"
        dr("ORDER_ID") = 8
        mdst.Tables(0).Rows.Add(dr)

        dr = mdst.Tables(0).NewRow
        dr("C_OUT_FILD_NAME") = "単位"
        dr("C_OUT_FILD_VALUE") = "TANI"
        dr("ORDER_ID") = 9
        mdst.Tables(0).Rows.Add(dr)

        dr = mdst.Tables(0).NewRow
        dr("C_OUT_FILD_NAME") = "データ更新日"
        dr("C_OUT_FILD_VALUE") = "C_UPDATE"
        dr("ORDER_ID") = 10
        mdst.Tables(0).Rows.Add(dr)

        ' These three fields can be exported but are never offered in use mode.
        If menmFormMode = EnumFormMode.output Then
            dr = mdst.Tables(0).NewRow
            dr("C_OUT_FILD_NAME") = "端数処理"
            dr("C_OUT_FILD_VALUE") = "FRACTIONS"
            dr("ORDER_ID") = 11
            mdst.Tables(0).Rows.Add(dr)

            dr = mdst.Tables(0).NewRow
            dr("C_OUT_FILD_NAME") = "税計算"
            dr("C_OUT_FILD_VALUE") = "TAXUSE"
            dr("ORDER_ID") = 12
            mdst.Tables(0).Rows.Add(dr)

            dr = mdst.Tables(0).NewRow
            dr("C_OUT_FILD_NAME") = "掛率"
            dr("C_OUT_FILD_VALUE") = "KAKE"
            dr("ORDER_ID") = 13
            mdst.Tables(0).Rows.Add(dr)
        End If

        SetFilds_List()
        SetSelect_Filds()
        Me.BackColor = System.Drawing.Color.FromArgb(250, 247, 238)
    End Sub

    ''' <summary>
    ''' Sorting the view by ORDER_ID makes the list box show fields in their order rather than the
    ''' order they were added. Setting DataSource to Nothing first forces the list box to bind again
    ''' to the view.
    ''' </summary>
    Private Function SetFilds_List()
        With mdst.Tables(0).DefaultView
            .Sort = "ORDER_ID asc"
            With lb_filds_list
                .DataSource = Nothing
                .DataSource = mdst.Tables(0).DefaultView
                .DisplayMember = "C_OUT_FILD_NAME"
                .ValueMember = "C_OUT_FILD_VALUE"
            End With
        End With
    End Function

    ''' <summary>
    ''' Same binding as SetFilds_List, applied to the selected fields. After btn_move_all replaces
    ''' mdst_select, this call points the list box at the new table.
    ''' </summary>
    Private Function SetSelect_Filds()
        With mdst_select.Tables(0).DefaultView
            .Sort = "ORDER_ID asc"
            With lb_select_filds
                .DataSource = Nothing
                .DataSource = mdst_select.Tables(0).DefaultView
                .DisplayMember = "C_OUT_FILD_NAME"
                .ValueMember = "C_OUT_FILD_VALUE"
            End With
        End With
    End Function

    ''' <summary>
    ''' Clears the combo so that no saved layout appears chosen when the form opens. The
    ''' SelectedIndexChanged handler ignores index -1, so nothing is loaded.
    ''' </summary>
    Private Sub ForSelect_C_CSV_Filds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmb_C_OUT_NAME.SelectedIndex = -1
        cmb_C_OUT_NAME.Text = ""
    End Sub

    ''' <summary>
    ''' FormState stays Cancel, so the caller sees the dialog as cancelled.
    ''' </summary>
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' Loads the chosen layout's memo and fields the same way as
    ''' cmb_C_OUT_NAME_SelectedIndexChanged, and exits when no layout is chosen.
    ''' </summary>
    Private Sub btn_open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If cmb_C_OUT_NAME.SelectedIndex = -1 Then Exit Sub
        Dim cSql As SqlCustomer_Out
        Dim dst As New DataSet
        Try
            cSql = New SqlCustomer_Out
            txt_C_OUT_MENO.Text = cSql.GetItemByNo(cmb_C_OUT_NAME.SelectedValue, dst)
            SetSelectFildsByDbRead(dst)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If cSql IsNot Nothing Then
                cSql.Dispose()
            End If
            cSql = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both lists from scratch, then moves each stored field code across in the stored row
    ''' order. Move_One numbers rows by count, so that row order becomes the display order. A stored
    ''' code that is not in mdst makes Move_One throw, and the calling handler shows the message.
    ''' </summary>
    Private Function SetSelectFildsByDbRead(ByVal dst As DataSet)
        mdst_select.Tables(0).Clear()

        mdst.Tables(0).Clear()
        Call AddFildValues()

        Dim idx As Decimal
        For idx = 0 To dst.Tables(0).Rows.Count - 1
            Move_One(dst.Tables(0).Rows(idx).Item("C_OUT_FILD_VALUE"))
        Next
    End Function

    ''' <summary>
    ''' SelectedValue is the field code, which Move_One looks up by primary key.
    ''' </summary>
    Private Sub btn_move_one_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_move_one.Click
        If lb_filds_list.SelectedIndex = -1 Then Exit Sub
        Try
            Move_One(lb_filds_list.SelectedValue)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Moves one field from the available list to the selected list by its code, and the new row
    ''' always goes last. If the code is not in mdst, Find returns Nothing and the next line throws,
    ''' so every caller wraps this in Try.
    ''' </summary>
    Private Function Move_One(ByVal pkvalue As String)
        Dim drL, dr As DataRow
        dr = mdst.Tables(0).Rows.Find(pkvalue)
        drL = mdst_select.Tables(0).NewRow
        drL("C_OUT_FILD_NAME") = dr("C_OUT_FILD_NAME")
        drL("C_OUT_FILD_VALUE") = dr("C_OUT_FILD_VALUE")
        ' Existing selected rows are renumbered 0..n-1 in their current ORDER_ID order, then the new row
        ' gets n. With three selected rows they become 0, 1 and 2, and the new row gets 3.
        Dim rowsSorted() As DataRow = mdst_select.Tables(0).Select("", "ORDER_ID asc")
        For idx As Decimal = 0 To rowsSorted.Length - 1
            rowsSorted(idx).Item("ORDER_ID") = idx
        Next
        ' The row count is read before the Add, so with three selected rows the new one gets 3 and
        ' follows the renumbered 0, 1 and 2.
        drL("ORDER_ID") = mdst_select.Tables(0).Rows.Count
        ' The row is removed from mdst only after its values have been copied from dr above.
        mdst.Tables(0).Rows.Remove(dr)
        mdst_select.Tables(0).Rows.Add(drL)
    End Function

    ''' <summary>
    ''' Selects every field. It rebuilds the full list, copies it into a new mdst_select that keeps
    ''' the ORDER_IDs from AddFildValues, then empties mdst. The saved-layout combo is cleared
    ''' because the selection no longer matches a stored layout.
    ''' </summary>
    Private Sub btn_move_all_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_move_all.Click
        Try
            mdst_select.Tables(0).Clear()
            mdst.Tables(0).Clear()
            AddFildValues()

            RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(cmb_C_OUT_NAME)
            AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""

            ' Copy creates a new DataSet, so the list box binding is stale until SetSelect_Filds
            ' binds it again below.
            mdst_select = mdst.Copy
            mdst.Tables(0).Clear()
            SetSelect_Filds()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the highlighted selected field to the end of the available list, with one more than
    ''' the largest ORDER_ID there. With available ORDER_IDs 4 and 7 it gets 8; with none available,
    ''' idxMax stays 0 and it gets 1. Gaps this leaves in the selected ORDER_IDs do no harm, since
    ''' SetOrder swaps values and Move_One renumbers.
    ''' </summary>
    Private Sub Dell_One()
        Dim dr_remove, dr As DataRow
        ' SelectedValue is the field code, which is also the primary key of mdst_select.
        dr_remove = mdst_select.Tables(0).Rows.Find(lb_select_filds.SelectedValue)
        dr = mdst.Tables(0).NewRow
        dr("C_OUT_FILD_NAME") = dr_remove("C_OUT_FILD_NAME")
        dr("C_OUT_FILD_VALUE") = dr_remove("C_OUT_FILD_VALUE")

        Dim idx_Data As Decimal
        Dim idxMax As Decimal = 0
        For idx_Data = 0 To mdst.Tables(0).Rows.Count - 1
            If idxMax < mdst.Tables(0).Rows(idx_Data).Item("ORDER_ID") Then
                idxMax = mdst.Tables(0).Rows(idx_Data).Item("ORDER_ID")
            End If
        Next
        dr("ORDER_ID") = idxMax + 1
        mdst_select.Tables(0).Rows.Remove(dr_remove)
        mdst.Tables(0).Rows.Add(dr)
    End Sub

    Private Sub btn_del_one_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del_one.Click
        ' Index 0 is the first selected field, normally ITEM_NO, and it cannot be removed.
        If lb_select_filds.SelectedIndex = -1 Then Exit Sub
        If lb_select_filds.SelectedIndex = 0 Then Exit Sub
        Try
            Dell_One()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the ORDER_ID of the row at view position index with a neighbour: flag False swaps with
    ''' the row above, True with the row below. Rows are found by field code through dvSelect, the
    ''' sorted view bound to lb_select_filds, and the view re-sorts itself after the swap. Returns
    ''' False when there is no neighbour in that direction.
    ''' </summary>
    Private Function SetOrder(ByVal index As Decimal, ByVal flag As Boolean) As Boolean
        Dim bln As Boolean = False
        Dim dvSelect As DataView = lb_select_filds.DataSource
        If flag = False Then
            If index > 0 Then
                Dim dr1 As DataRow = mdst_select.Tables(0).Rows.Find(dvSelect(index).Item("C_OUT_FILD_VALUE"))
                Dim dr2 As DataRow = mdst_select.Tables(0).Rows.Find(dvSelect(index - 1).Item("C_OUT_FILD_VALUE"))
                ' This swaps the two rows' ORDER_IDs.
                ' For example, rows at 2 and 3 become 3 and 2.
                Dim tmpOrder As Object = dr1("ORDER_ID")
                dr1("ORDER_ID") = dr2("ORDER_ID")
                dr2("ORDER_ID") = tmpOrder
                bln = True
            Else
                bln = False
            End If
        Else
            ' Moving down from the last position has no row below, so with 5 rows an index of 4
            ' returns False.
            If index < dvSelect.Count - 1 Then
                Dim dr1 As DataRow = mdst_select.Tables(0).Rows.Find(dvSelect(index).Item("C_OUT_FILD_VALUE"))
                Dim dr2 As DataRow = mdst_select.Tables(0).Rows.Find(dvSelect(index + 1).Item("C_OUT_FILD_VALUE"))
                Dim tmpOrder As Object = dr1("ORDER_ID")
                dr1("ORDER_ID") = dr2("ORDER_ID")
                dr2("ORDER_ID") = tmpOrder
                bln = True
            Else
                bln = False
            End If
        End If
        Return bln
    End Function

    ''' <summary>
    ''' Moves the highlighted field up one place. Positions 0 and 1 are excluded, so no field can
    ''' move above the first one, which stays ITEM_NO.
    ''' </summary>
    Private Sub btn_asc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_asc.Click
        If lb_select_filds.SelectedIndex = -1 Then Exit Sub
        If lb_select_filds.SelectedIndex = 0 Then Exit Sub
        If lb_select_filds.SelectedIndex = 1 Then Exit Sub
        Try
            ' After a reorder the list no longer matches a saved layout. The combo and memo are
            ' cleared with the handler detached, so no layout is reloaded.
            RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(cmb_C_OUT_NAME)
            AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""

            Dim idx As Decimal = lb_select_filds.SelectedIndex
            If SetOrder(idx, False) = True Then
                ' The selection follows the moved field to its new position.
                lb_select_filds.SelectedIndex = idx - 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Moves the highlighted field down one place. Position 0 is excluded, so the first field never
    ''' moves down; SetOrder rejects the last position.
    ''' </summary>
    Private Sub btn_dec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_dec.Click
        If lb_select_filds.SelectedIndex = -1 Then Exit Sub
        If lb_select_filds.SelectedIndex = 0 Then Exit Sub
        Try

            RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(cmb_C_OUT_NAME)
            AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""

            Dim idx As Decimal = lb_select_filds.SelectedIndex
            If SetOrder(idx, True) = True Then
                lb_select_filds.SelectedIndex = idx + 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Resets to the starting state: every field is available except ITEM_NO, which is selected
    ''' alone. It does the same steps as btn_clear_Click.
    ''' </summary>
    Private Sub btn_del_all_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del_all.Click
        Try
            mdst_select.Tables(0).Clear()
            mdst.Tables(0).Clear()

            RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(cmb_C_OUT_NAME)
            AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""

            AddFildValues()
            Move_One("ITEM_NO")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current selection as a new named layout. The trimmed name must be 1 to 200
    ''' characters long and not already exist; the selected fields go to InsertItem together with
    ''' the memo and mint.
    ''' </summary>
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        If lb_select_filds.Items.Count = 0 Then
            Exit Sub
        End If
        If cmb_C_OUT_NAME.Text.Trim = "" Then
            MsgBox("名称を正しく入力してください。", MsgBoxStyle.Information, "フィールド設定")
            cmb_C_OUT_NAME.Focus()
            Exit Sub
        ElseIf cmb_C_OUT_NAME.Text.Trim.Length > 200 Then
            MsgBox("名称を正しく入力してください。", MsgBoxStyle.Information, "フィールド設定")
            cmb_C_OUT_NAME.Focus()
            Exit Sub
        End If


        Dim cSql As SqlCustomer_Out
        Dim OleDbParameter As OleDbParameter
        Try
            cSql = New SqlCustomer_Out
            OleDbParameter = New OleDbParameter("C_OUT_NAME", OleDbType.LongVarChar)
            OleDbParameter.Value = cmb_C_OUT_NAME.Text.Trim
            ' The name is passed as an OleDb parameter at the ? placeholder instead of being
            ' joined into the SQL text.
            If cSql.WetherExist("select C_OUT_NO from T_Customer_out where C_OUT_NAME=?", New OleDbParameter() {OleDbParameter}) = True Then
                MsgBox("既に同じ名前が登録されています。", MsgBoxStyle.Information, "フィールド設定")
                Exit Sub
            End If
            If cSql.InsertItem(cmb_C_OUT_NAME.Text.Trim, txt_C_OUT_MENO.Text.Trim, mdst_select, mint) = True Then
                MsgBox("アウトプットの設置を追加しました。", MsgBoxStyle.Information, "フィールド設定")
                Call SetFilterName()
                ' Setting -1 first makes sure that selecting the last entry raises
                ' SelectedIndexChanged even if that index was already selected. The handler then
                ' reloads that layout's fields and memo.
                cmb_C_OUT_NAME.SelectedIndex = -1
                cmb_C_OUT_NAME.SelectedIndex = cmb_C_OUT_NAME.Items.Count - 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If cSql IsNot Nothing Then
                cSql.Dispose()
            End If
            cSql = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected saved layout after the user confirms, then resets the lists to the
    ''' starting state and reloads the layout names.
    ''' </summary>
    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        If cmb_C_OUT_NAME.SelectedIndex = -1 Then Exit Sub
        Dim cSql As SqlCustomer_Out
        If MsgBox("アウトプットの設置を削除します、よろしいですか。", MsgBoxStyle.OKCancel, "フィールド設定") = MsgBoxResult.Ok Then
            Try

                cSql = New SqlCustomer_Out
                ' The layout number is read from the bound DataTable row at SelectedIndex; the
                ' combo is bound directly to that table, so its order is the table's order.
                If cSql.DelFildItem(CType(cmb_C_OUT_NAME.DataSource, DataTable).Rows(cmb_C_OUT_NAME.SelectedIndex).Item("C_OUT_NO")) = True Then
                    MsgBox("アウトプットの設置を削除しました。", MsgBoxStyle.Information, "フィールド設定")
                    ' Setting index -1 raises the handler, which returns at once for -1.
                    cmb_C_OUT_NAME.SelectedIndex = -1
                    cmb_C_OUT_NAME.Text = ""
                    txt_C_OUT_MENO.Text = ""
                    mdst_select.Tables(0).Clear()
                    mdst.Tables(0).Clear()
                    AddFildValues()
                    Move_One("ITEM_NO")
                    SetFilterName()
                    ' The handler is detached, so that clearing the combo loads no layout.
                    RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
                    ClearComb(cmb_C_OUT_NAME)
                    AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
                    cmb_C_OUT_NAME.Text = ""
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                If cSql IsNot Nothing Then
                    cSql.Dispose()
                End If
                cSql = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds ITEM_NO to the selected fields with ORDER_ID -1, which sorts it ahead of every row
    ''' numbered from 0.
    ''' </summary>
    Private Sub SetC_IdInt()
        Dim dr As DataRow
        With mdst_select.Tables(0)
            dr = .NewRow
            dr("C_OUT_FILD_NAME") = "商品No"
            dr("C_OUT_FILD_VALUE") = "ITEM_NO"
            dr("ORDER_ID") = -1
            .Rows.Add(dr)
        End With
    End Sub


    ''' <summary>
    ''' Writes mdst_customer's first table to a chosen CSV file in Shift-JIS, replacing any existing
    ''' file. Columns follow the selected fields sorted by ORDER_ID, and a header line of display
    ''' names comes first when cb_csv is checked. On success the form closes and disposes itself; on
    ''' an error the message is shown and the form stays open.
    ''' </summary>
    Private Sub OutPutCustomer()
        Dim msSelect_Filds As String
        If lb_select_filds.Items.Count < 1 Then
            Exit Sub
        End If
        SaveFileDialog1.Filter = "CSVファイル (*.CSV)|*.CSV|全てのファイル (*.*)|*.*"
        Dim dr_Customer As DataRow
        Dim ListIndex As ArrayList
        Dim MyFile As System.IO.StreamWriter
        Dim filename As String
        Dim idxResult As DialogResult = SaveFileDialog1.ShowDialog()
        If idxResult = DialogResult.OK Then
            filename = SaveFileDialog1.FileName
            ListIndex = New ArrayList
            Try
                MyFile = New System.IO.StreamWriter(filename, False, System.Text.Encoding.GetEncoding("shift-jis"))
                ' ファイルに書込む 
                'set csv filds
                With mdst_select.Tables(0).DefaultView
                    .Sort = "ORDER_ID asc"
                    Dim idx As Decimal
                    For idx = 0 To .Count - 1
                        ' Each field code is looked up as a column name, so ListIndex holds column
                        ' positions in selection order, for example [0, 5] for ITEM_NO then GENKA.
                        ' A code with no matching column gives -1, and Columns.Item(-1) then
                        ' throws in the row loop.
                        ListIndex.Add(CType(mdst_customer.Tables(0).Columns.IndexOf(.Item(idx).Item("C_OUT_FILD_VALUE")), Decimal))
                        ' msSelect_Filds starts as Nothing, which VB concatenation treats as an
                        ' empty string. Every name gets a trailing comma, which is removed before
                        ' the header is written.
                        msSelect_Filds = msSelect_Filds & .Item(idx).Item("C_OUT_FILD_NAME") & ","
                    Next
                End With

                If cb_csv.Checked = True Then
                    ' Drops the final comma, so "No,Name," becomes "No,Name". Header names are
                    ' written without CsvField quoting.
                    msSelect_Filds = msSelect_Filds.Substring(0, msSelect_Filds.Length - 1)
                    MyFile.WriteLine(msSelect_Filds)
                End If

                ' Rows are written in the table's own order, and ListIndex fixes the same column
                ' order for every row.
                For Each dr_Customer In mdst_customer.Tables("table").Rows
                    Dim Idx_List As Decimal
                    For Idx_List = 0 To ListIndex.Count - 1
                        Dim index As Integer = CType(ListIndex.Item(Idx_List), Decimal)
                        Dim dc As DataColumn = mdst_customer.Tables("table").Columns.Item(index)
                        ' Values are written as their ToString text; a value containing a comma or
                        ' line break is quoted with inner quotes doubled.
                        ' DBNull writes an empty cell.
                        MyFile.Write(CsvField(dr_Customer.Item(dc)))
                        If Idx_List <> ListIndex.Count - 1 Then
                            MyFile.Write(",")
                        Else
                            MyFile.WriteLine()
                        End If
                    Next
                Next
                MsgBox("商品情報をCSVファイルに出力しました。", MsgBoxStyle.Information, "フィールド設定")
                Me.Close()
                Me.Dispose()
            Catch drNotFind As IO.DirectoryNotFoundException
                MsgBox(drNotFind.Message, MsgBoxStyle.Exclamation, "エラー")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                ' The writer is closed on every path, so the file handle is released even after a
                ' failed write.
                If Not IsNothing(MyFile) Then
                    MyFile.Close()
                End If
                MyFile = Nothing
                ListIndex = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Quotes a value only when it contains a comma, CR or LF. For example, a,b becomes "a,b", and
    ''' say "hi", becomes "say ""hi"","; a value with only a quote, such as 5", is written as is.
    ''' Convert.ToString turns DBNull into an empty string.
    ''' </summary>
    Private Function CsvField(ByVal value As Object) As String
        Dim s As String = Convert.ToString(value)
        If s.IndexOfAny(New Char() {","c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            s = """" & s.Replace("""", """""") & """"
        End If
        Return s
    End Function

    ''' <summary>
    ''' Output mode exports straight away. Use mode checks that there is one selected field per
    ''' imported column and that ChechValues1 and CheckValues2 pass, then records the header flag,
    ''' sets Register and hides the form.
    ''' </summary>
    Private Sub btn_output_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_output.Click
        If menmFormMode = EnumFormMode.output Then
            OutPutCustomer()
        End If
        If menmFormMode = EnumFormMode.use Then
            Dim bln As Boolean
            Try
                Me.Cursor = Cursors.WaitCursor
                ' Exit Sub inside Try still runs Finally, so the cursor is restored on every path.
                If mdst_select.Tables(0).DefaultView.Count = 0 Then Exit Sub

                ' Columns are matched by position, with the nth selected field describing the nth
                ' column, so the two counts must be equal.
                If mdst_select.Tables(0).Rows.Count = mdst_customer.Tables(0).Columns.Count Then

                    bln = ChechValues1(mdst_customer, mdst_select)

                    If bln = False Then
                        Exit Sub
                    End If

                    Me.Cursor = Cursors.WaitCursor
                    bln = CheckValues2()
                    If bln = False Then
                        Exit Sub
                    End If
                    mbln = cb_csv.Checked
                    menmFormEnd = EnumFormEnd.Register
                    ' Hide rather than Close keeps the form alive, so the caller can still read
                    ' GetMdst_Select and FistFildName.
                    Me.Hide()
                Else
                    MsgBox("設定項目と読み取りファイルが一致しません。", MsgBoxStyle.Information, "フィールド設定")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True when ITEM_NAME is among the selected fields. Otherwise, any data row whose
    ''' first column is "*" fails with a message; with no such row the check passes. Column 0 is
    ''' compared because ITEM_NO is kept as the first selected field.
    ''' </summary>
    Private Function ChechValues1(ByVal dst As DataSet, ByVal dst_select As DataSet) As Boolean
        Dim bln As Boolean = False
        Dim FindName As Boolean = False

        With dst_select.Tables(0)
            For idx As Decimal = 0 To .Rows.Count - 1
                If .Rows(idx).Item("C_OUT_FILD_VALUE") = "ITEM_NAME" Then
                    FindName = True
                    Exit For
                End If
            Next
        End With
        If FindName = True Then
            bln = True
        Else
            For idx As Decimal = 0 To dst.Tables(0).Rows.Count - 1
                If dst.Tables(0).Rows(idx).Item(0) = "*" Then
                    MsgBox("商品Noが入力していない場合には、読み取りファイルは、「商品名」を含んでいる必要があります。", MsgBoxStyle.Information, "フィールド設定")

                    Return bln
                End If
            Next
            bln = True
        End If

        Return bln
    End Function

    ''' <summary>
    ''' Checks every data row, skipping the first one when cb_csv marks it as a header, field by
    ''' field in ORDER_ID order, with the nth field reading column n. On the first bad value it
    ''' shows the 1-based row number and the field name, highlights that field in lb_select_filds
    ''' and leaves through Exit Function, which returns False. Otherwise it returns True.
    ''' </summary>
    Private Function CheckValues2() As Boolean
        Dim bln As Boolean
        Dim cSql As SqlBasic
        Dim dst As DataSet

        With mdst_select.Tables(0).DefaultView
            .Sort = "ORDER_ID asc "
            Dim obj As Object
            Dim Idx_Filds As Integer
            bln = True
            dst = New DataSet
            cSql = New SqlBasic
            cSql.GetItems("select ITEM_NO from M_PRODUCT", dst, "table")
            cSql.Dispose()
            Dim idx_s As Decimal = 0
            If cb_csv.Checked = True Then
                idx_s = 1
            End If


            For idx As Integer = idx_s To mdst_customer.Tables(0).Rows.Count - 1
                ' bln is reset for each row. It stays True when the row's ITEM_NO is DBNull or
                ' "*", so a product name is then required, and becomes False when a product number
                ' is given. ITEM_NO is first in the order, so this is settled before ITEM_NAME is
                ' checked.
                bln = True
                For Idx_Filds = 0 To .Count - 1
                    obj = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                    Select Case obj
                        Case "ITEM_NO"

                            If IsDBNull(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) = True Then
                                bln = True
                            ElseIf mdst_customer.Tables(0).Rows(idx)(Idx_Filds) = "*" Then
                                bln = True
                            Else
                                ' Product numbers longer than 32 trimmed characters are rejected.
                                If CStr(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)).Trim.Length > 32 Then
                                    MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information, "商品情報")
                                    lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                    Exit Function
                                Else
                                    bln = False
                                End If
                            End If
                        Case "ITEM_NAME"
                            ' With no product number, the name must be present, non-empty and at
                            ' most 64 trimmed characters. With a product number, only the
                            ' 64-character limit applies.
                            If bln = True Then
                                If IsDBNull(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) = True Then
                                    MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information, "商品情報")
                                    lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                    Exit Function
                                ElseIf mdst_customer.Tables(0).Rows(idx)(Idx_Filds) = "" Then
                                    MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information, "商品情報")
                                    lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                    Exit Function
                                ElseIf CStr(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)).Trim.Length > 64 Then
                                    MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information, "商品情報")
                                    lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                    Exit Function
                                End If
                            Else
                                If IsDBNull(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) = False Then
                                    If CStr(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)).Trim.Length > 64 Then
                                        MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information, "商品情報")
                                        lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                        Exit Function
                                    End If
                                End If
                            End If
                        ' Category codes may be blank; otherwise they must be numeric and no
                        ' greater than 9999999.
                        Case "ITEM_CATEGORY1", "ITEM_CATEGORY2", "ITEM_CATEGORY3"
                            If IsDBNull(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) = False Then
                                If mdst_customer.Tables(0).Rows(idx)(Idx_Filds) <> "" Then
                                    If IsNumeric(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) = False Then
                                        MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "は数字を入力して下さい。", MsgBoxStyle.Information, "商品情報")
                                        lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                        Exit Function
                                    ElseIf (mdst_customer.Tables(0).Rows(idx)(Idx_Filds) > 9999999) Then
                                        MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "は数字を入力して下さい。", MsgBoxStyle.Information, "商品情報")
                                        lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                        Exit Function
                                    End If
                                End If
                            End If
                        ' A blank date passes; any other value must be accepted by IsDate.
                        Case "C_UPDATE"
                            If IsDBNull(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) = False Then
                                If mdst_customer.Tables(0).Rows(idx)(Idx_Filds) = "" Then
                                ElseIf Not IsDate(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) Then
                                    MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information, "商品情報")
                                    lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                    Exit Function
                                End If
                            End If

                        ' The pattern accepts only unsigned digits with an optional decimal part.
                        ' So "12.5" passes, while "-3", "+3" and "1e3" fail before IsNumeric and
                        ' the 9999999 limit are even tried.
                        Case "GENKA"
                            If IsDBNull(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) = False Then
                                If CStr(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)).Trim <> "" Then
                                    If Not System.Text.RegularExpressions.Regex.IsMatch(CStr(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)).Trim, "^\d+(\.\d+)?$") Then
                                        MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information, "商品情報")
                                        lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                        Exit Function
                                    End If
                                    If IsNumeric(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) = False Then
                                        MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "は数字を入力して下さい。", MsgBoxStyle.Information, "商品情報")
                                        lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                        Exit Function
                                    ElseIf (mdst_customer.Tables(0).Rows(idx)(Idx_Filds) > 9999999) Then
                                        MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "は以下の範囲で入力してください。" & vbCrLf & " 0 ～ 9,999,999", MsgBoxStyle.Information, "商品情報")
                                        lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                        Exit Function
                                    End If
                                End If
                            End If
                        ' Same rules as GENKA: an unsigned decimal no greater than 9999999.
                        Case "TEIKA", "BAIKA", "SURYO", "TANI"
                            If IsDBNull(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) = False Then
                                If CStr(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)).Trim <> "" Then
                                    If Not System.Text.RegularExpressions.Regex.IsMatch(CStr(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)).Trim, "^\d+(\.\d+)?$") Then
                                        MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information, "商品情報")
                                        lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                        Exit Function
                                    End If

                                    If IsNumeric(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) = False Then
                                        MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "は数字を入力して下さい。", MsgBoxStyle.Information, "商品情報")
                                        lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                        Exit Function
                                    ElseIf (mdst_customer.Tables(0).Rows(idx)(Idx_Filds) > 9999999) Then
                                        MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "は以下の範囲で入力してください。" & vbCrLf & " 0 ～ 9,999,999", MsgBoxStyle.Information, "商品情報")
                                        lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                        Exit Function
                                    End If
                                End If
                            End If
                        Case "C_UPDATE"

                            If IsDBNull(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) = False Then
                                If mdst_customer.Tables(0).Rows(idx)(Idx_Filds) = "" Then
                                ElseIf Not IsDate(mdst_customer.Tables(0).Rows(idx)(Idx_Filds)) Then
                                    MsgBox("CSVデータ：" & CStr(idx + 1) & "行目" & vbCrLf & "フィールド：" & .Item(Idx_Filds).Item("C_OUT_FILD_NAME") & "を正しく入力してください。", MsgBoxStyle.Information, "顧客情報")
                                    lb_select_filds.SelectedValue = .Item(Idx_Filds).Item("C_OUT_FILD_VALUE")
                                    Exit Function
                                End If
                            End If
                    End Select
                Next
            Next
        End With
        Return True
    End Function

    ''' <summary>
    ''' Resets to the starting state, the same way as btn_del_all_Click.
    ''' </summary>
    Private Sub btn_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clear.Click
        Try
            mdst_select.Tables(0).Clear()
            mdst.Tables(0).Clear()

            RemoveHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(cmb_C_OUT_NAME)
            AddHandler cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
            cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""

            AddFildValues()
            Move_One("ITEM_NO")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the chosen layout. GetItemByNo returns the memo and fills dst with the field codes,
    ''' which SetSelectFildsByDbRead applies. Index -1 is ignored, so clearing the combo loads
    ''' nothing.
    ''' </summary>
    Private Sub cmb_C_OUT_NAME_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_C_OUT_NAME.SelectedIndexChanged
        If cmb_C_OUT_NAME.SelectedIndex = -1 Then Exit Sub
        Dim cSql As SqlCustomer_Out
        Dim dst As New DataSet
        Try
            cSql = New SqlCustomer_Out
            txt_C_OUT_MENO.Text = cSql.GetItemByNo(cmb_C_OUT_NAME.SelectedValue, dst)
            SetSelectFildsByDbRead(dst)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If cSql IsNot Nothing Then
                cSql.Dispose()
            End If
            cSql = Nothing
            If Not IsNothing(dst) Then
                dst.Dispose()
            End If
            dst = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control in tab order and wraps at the end. Each KeyDown
    ''' handler below follows the same pattern for its own control.
    ''' </summary>
    Private Sub cmb_C_OUT_NAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_C_OUT_NAME.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_clear_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_clear.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_ok_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_ok.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_del_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_del.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub lb_filds_list_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lb_filds_list.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_move_one_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_move_one.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_move_all_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_move_all.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_del_all_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_del_all.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_del_one_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_del_one.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub lb_select_filds_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lb_select_filds.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_asc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_asc.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub btn_dec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_dec.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_output_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_output.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    Private Sub btn_cancel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cancel.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Each input calls SetControlBackColor when it gains focus and CleanControlBackColor when it
    ''' loses it, and the handlers below pair the two for every such control.
    ''' </summary>
    Private Sub cmb_C_OUT_NAME_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_C_OUT_NAME.GotFocus
        SetControlBackColor(cmb_C_OUT_NAME)
    End Sub

    Private Sub cmb_C_OUT_NAME_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_C_OUT_NAME.LostFocus
        CleanControlBackColor(cmb_C_OUT_NAME)
    End Sub

    Private Sub txt_C_OUT_MENO_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_C_OUT_MENO.GotFocus
        SetControlBackColor(txt_C_OUT_MENO)
    End Sub

    Private Sub txt_C_OUT_MENO_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_C_OUT_MENO.LostFocus
        CleanControlBackColor(txt_C_OUT_MENO)
    End Sub

    Private Sub lb_filds_list_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_filds_list.GotFocus
        SetControlBackColor(lb_filds_list)
    End Sub

    Private Sub lb_filds_list_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_filds_list.LostFocus
        CleanControlBackColor(lb_filds_list)
    End Sub

    Private Sub lb_select_filds_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_select_filds.GotFocus
        SetControlBackColor(lb_select_filds)
    End Sub

    Private Sub lb_select_filds_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lb_select_filds.LostFocus
        CleanControlBackColor(lb_select_filds)
    End Sub
End Class
