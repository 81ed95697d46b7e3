' Lets the user choose which fields of a quotation or invoice history go into a CSV file and in
' what order, and save, load or delete those choices as named layouts in T_CUSTOMER_OUT. Two
' DataSets with the same schema share the work: mdst holds the fields still available and
' mdst_select the chosen ones. Each field row is moved from one to the other, and ORDER_ID sets
' both the list order and the column order in the file. The caller sets FormMode, FormAction and
' SetMdst_Customer, then calls SetFrom before showing the form. In output mode the output button
' writes the file from the customer data; in use mode it closes with FormState Register, and the
' caller then reads GetMdst_Select.
Imports System.IO
Imports System.Data.OleDb

Public Class ForSelect_C_CSV_Filds_M
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The available fields, bound to lb_filds_list. A field leaves this table when it is chosen
    ''' and comes back when it is removed from the selection.
    ''' </summary>
    Private mdst As New DataSet 'fldsも再含んだデータセット 
    ''' <summary>
    ''' The chosen fields, bound to lb_select_filds and sorted by ORDER_ID. It is built by Clone in
    ''' IntMdst, so it keeps the primary key of mdst.
    ''' </summary>
    Private mdst_select As New DataSet '出力する項目を選択したデータセット 
    ''' <summary>
    ''' Data to export, supplied by the caller. OutPutCustomer reads its table "table" and finds
    ''' each output column by matching the column name to C_OUT_FILD_VALUE.
    ''' </summary>
    Private mdst_customer As New DataSet '項目毎に内容を含んだデータセット 
    Private menmFormMode As EnumFormMode = EnumFormMode.output
    ''' <summary>
    ''' Remains Cancel unless the output button is pressed in use mode, so closing by any other path
    ''' reports Cancel.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel
    Public Enum EnumAction
        skyu = 0
        mits
    End Enum
    ''' <summary>
    ''' Chooses the BS value that separates saved layouts (2 for mits, 3 otherwise) and the number
    ''' column that Add_No prepends.
    ''' </summary>
    Private menmaction As EnumAction = EnumAction.mits

    Public Enum EnumFormMode
        output = 0
        use

    End Enum
    Public Enum EnumFormEnd
        Register = 0
        Cancel
    End Enum

    Public WriteOnly Property FormMode() As EnumFormMode
        Set(ByVal Value As EnumFormMode)
            menmFormMode = Value
        End Set
    End Property

    Public WriteOnly Property FormAction() As EnumAction
        Set(ByVal Value As EnumAction)
            menmaction = Value
        End Set
    End Property
    ''' <summary>
    ''' Read by the caller after the form closes. Register is set only by btn_output_Click in use
    ''' mode.
    ''' </summary>
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd

        End Get
    End Property
    Public WriteOnly Property SetMdst_Customer() As DataSet
        Set(ByVal Value As DataSet)
            mdst_customer = Value
        End Set
    End Property

    ''' <summary>
    ''' The chosen fields in their chosen order. After a successful export it also holds the number
    ''' column added by Add_No.
    ''' </summary>
    Public ReadOnly Property GetMdst_Select() As DataSet
        Get
            Return mdst_select

        End Get
    End Property


    '=========================================================
    '機能：データセットの構造を設定
    '引数：無し 
    '戻値：無し 
    '=========================================================
    Private Sub IntMdst()

        ' C_OUT_FILD_VALUE is the key that matches a column name in the customer data.
        ' C_OUT_FILD_NAME is the caption shown in the lists and written as the CSV header.
        ' ORDER_ID gives the position.
        Dim ltb As New DataTable("table")
        With ltb.Columns
            .Add("C_OUT_FILD_VALUE", GetType(String))
            .Add("C_OUT_FILD_NAME", GetType(String))
            .Add("ORDER_ID", GetType(Decimal))
        End With

        mdst.Tables.Add(ltb)

        ' The primary key lets Rows.Find locate a field by value in Move_One, Dell_One, SetOrder
        ' and Remove_No. It also makes adding the same field twice to one table throw.
        Dim keys(0) As DataColumn
        keys(0) = mdst.Tables("table").Columns("C_OUT_FILD_VALUE")
        mdst.Tables("table").PrimaryKey = keys
        ' Clone copies the schema and key but no rows, so the selection starts empty.
        mdst_select = mdst.Clone
    End Sub

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        '初期化インスタンスを追加します。
        IntMdst()
    End Sub

    ''' <summary>
    ''' Returns True when the lists and the saved layout names have loaded. Any error is shown in a
    ''' message box and the method returns False, so the caller can decide not to show the form.
    ''' </summary>
    Public Function SetFrom() As Boolean
        SetFrom = False
        Try
            ' In use mode the output button reads "OK" and closes the form as Register;
            ' btn_output_Click writes a file only in output mode.
            If menmFormMode = EnumFormMode.use Then
                btn_output.Text = "OK"
                cb_csv.Visible = False
            Else
                cb_csv.Visible = True
            End If
            ' The field lists are filled before the layout combo is bound, because loading a
            ' layout through the combo works on these tables.
            AddFildValues()
            SetFilterName()
            SetFrom = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Function

    ''' <summary>
    ''' Fills the combo with the saved layouts for the current action. BS is 2 for mits and 3
    ''' otherwise.
    ''' </summary>
    Private Sub SetFilterName()
        Dim sqlBasic As SqlBasic = Nothing
        Dim dst As DataSet
        Dim BsID As Short
        Try
            sqlBasic = New SqlBasic
            dst = New DataSet
            Me.cmb_C_OUT_NAME.DataSource = Nothing

            If menmaction = EnumAction.mits Then
                BsID = 2
            Else
                BsID = 3
            End If

            sqlBasic.GetItems("select DISTINCT C_OUT_NO,C_OUT_NAME from T_CUSTOMER_OUT " & "WHERE BS=" & BsID & "", dst, "table", New OleDbParameter() {})
            ' The handler is detached while the DataSource is bound, so the selection change
            ' during binding does not load a layout into the lists.
            RemoveHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf Me.cmb_C_OUT_NAME_SelectedIndexChanged
            Me.cmb_C_OUT_NAME.DataSource = dst.Tables(0)
            Me.cmb_C_OUT_NAME.DisplayMember = "C_OUT_NAME"
            Me.cmb_C_OUT_NAME.ValueMember = "C_OUT_NO"
            AddHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf Me.cmb_C_OUT_NAME_SelectedIndexChanged
        Catch ex As Exception
            ' Errors go up to the caller, which shows them to the user.
            Throw ex
        Finally
            If Not sqlBasic Is Nothing Then
                sqlBasic.Dispose()
            End If
            sqlBasic = Nothing
            If Not IsNothing(dst) Then
                dst.Dispose()
            End If
            dst = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Adds the fourteen fixed fields with ORDER_ID 1 to 14 and rebinds both lists. Every caller
    ''' clears mdst first, because adding a key that is already present would throw.
    ''' </summary>
    Private Sub AddFildValues()

        Dim ldr As DataRow = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "表示番号"
        ldr("C_OUT_FILD_VALUE") = "DISP_NO"
        ldr("ORDER_ID") = 1
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "商品コード"
        ldr("C_OUT_FILD_VALUE") = "ITEM_ID"
        ldr("ORDER_ID") = 2
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "項目名"
        ldr("C_OUT_FILD_VALUE") = "ITEM_NAME"
        ldr("ORDER_ID") = 3
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "メモ1"
        ldr("C_OUT_FILD_VALUE") = "MEMO1"
        ldr("ORDER_ID") = 4
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "メモ2"
        ldr("C_OUT_FILD_VALUE") = "MEMO2"
        ldr("ORDER_ID") = 5
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "売上区分"
        ldr("C_OUT_FILD_VALUE") = "SALES_KUBUN"
        ldr("ORDER_ID") = 6
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "原価"
        ldr("C_OUT_FILD_VALUE") = "GENKA"
        ldr("ORDER_ID") = 7
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "定価"
        ldr("C_OUT_FILD_VALUE") = "TEIKA_NUM"
        ldr("ORDER_ID") = 8
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "販売価格"
        ldr("C_OUT_FILD_VALUE") = "BAIKA_NUM"
        ldr("ORDER_ID") = 9
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "数量"
        ldr("C_OUT_FILD_VALUE") = "SURYOU_NUM"
        ldr("ORDER_ID") = 10
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "単位"
        ldr("C_OUT_FILD_VALUE") = "TANI"
        ldr("ORDER_ID") = 11
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "掛率"
        ldr("C_OUT_FILD_VALUE") = "KAKE"
        ldr("ORDER_ID") = 12
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "合計"
        ldr("C_OUT_FILD_VALUE") = "TOTAL_num"
        ldr("ORDER_ID") = 13
        mdst.Tables(0).Rows.Add(ldr)

        ldr = mdst.Tables(0).NewRow
        ldr("C_OUT_FILD_NAME") = "データ更新日"
        ldr("C_OUT_FILD_VALUE") = "C_UPDATE"
        ldr("ORDER_ID") = 14
        mdst.Tables(0).Rows.Add(ldr)

        SetFilds_List()
        SetSelect_Filds()
        ' Sets the form background color. It runs on every refill, not only once.
        BackColor = Color.FromArgb(250, 247, 238)
    End Sub

    ''' <summary>
    ''' Binds the available list to the default view of mdst sorted by ORDER_ID. The DataSource is
    ''' set to Nothing first so the list rebinds even when the view object is unchanged.
    ''' </summary>
    Private Function SetFilds_List()
        Dim ldv As DataView
        ldv = mdst.Tables(0).DefaultView
        ldv.Sort = "ORDER_ID asc"
        With lb_filds_list
            .DataSource = Nothing
            .DataSource = ldv
            .DisplayMember = "C_OUT_FILD_NAME"
            .ValueMember = "C_OUT_FILD_VALUE"
        End With
    End Function

    ''' <summary>
    ''' Binds the chosen list in the same way. It must be called again whenever mdst_select is
    ''' replaced by a new DataSet, as in btn_move_all_Click.
    ''' </summary>
    Private Function SetSelect_Filds()
        Dim ldv As DataView
        ldv = mdst_select.Tables(0).DefaultView
        ldv.Sort = "ORDER_ID asc"
        With lb_select_filds
            .DataSource = Nothing
            .DataSource = ldv
            .DisplayMember = "C_OUT_FILD_NAME"
            .ValueMember = "C_OUT_FILD_VALUE"
        End With
    End Function

    Private Sub ForSelect_C_CSV_Filds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts with no layout selected, so the lists show the default state until the user picks
        ' one.
        Me.cmb_C_OUT_NAME.SelectedIndex = -1
        Me.cmb_C_OUT_NAME.Text = ""
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click

        ' FormState stays as it was, Cancel unless set otherwise.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btn_open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sqlCustomerOut As SqlCustomer_Out
        Dim dst As New DataSet
        ' Loads the memo and the field list of the selected layout in the same way as
        ' cmb_C_OUT_NAME_SelectedIndexChanged.
        If Me.cmb_C_OUT_NAME.SelectedIndex = -1 Then Exit Sub
        Try
            sqlCustomerOut = New SqlCustomer_Out
            Me.txt_C_OUT_MENO.Text = sqlCustomerOut.GetItemByNo(Me.cmb_C_OUT_NAME.SelectedValue, dst)
            SetSelectFildsByDbRead(dst)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not sqlCustomerOut Is Nothing Then
                sqlCustomerOut.Dispose()
            End If
            sqlCustomerOut = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Resets both tables to the default state, then moves each stored field in row order. Because
    ''' Move_One numbers from 0, the stored order becomes ORDER_ID 0 to n-1. A stored value that is
    ''' not one of the fourteen fields makes Find return Nothing, and the error goes to the caller's
    ''' handler.
    ''' </summary>
    Private Function SetSelectFildsByDbRead(ByVal dst As DataSet)
        mdst_select.Tables(0).Clear()
        mdst.Tables(0).Clear()
        AddFildValues()
        For i As Decimal = 0 To CType((dst.Tables(0).Rows.Count - 1), System.Decimal)
            Move_One(dst.Tables(0).Rows(i)("C_OUT_FILD_VALUE"))
        Next
    End Function

    Private Sub btn_move_one_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_move_one.Click
        If Me.lb_filds_list.SelectedIndex = -1 Then Exit Sub
        Try
            Move_One(Me.lb_filds_list.SelectedValue)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub


    ''' <summary>
    ''' Moves one field, found by its C_OUT_FILD_VALUE, from the available table to the end of the
    ''' selection.
    ''' </summary>
    Private Function Move_One(ByVal pkvalue As String)
        Dim ldr As DataRow = mdst.Tables(0).Rows.Find(pkvalue)
        Dim ldr_select As DataRow = mdst_select.Tables(0).NewRow
        ldr_select("C_OUT_FILD_NAME") = ldr("C_OUT_FILD_NAME")

        ldr_select("C_OUT_FILD_VALUE") = ldr("C_OUT_FILD_VALUE")
        ' Renumbers the selected rows 0..n-1 in their current ORDER_ID order. With three rows
        ' selected they get 0, 1 and 2, and the new row gets 3.
        Dim lrows As DataRow() = mdst_select.Tables(0).Select("", "ORDER_ID asc")
        For ltmp As Decimal = 0 To lrows.Length - 1

            lrows(ltmp)("ORDER_ID") = ltmp
        Next

        ' Rows.Count is taken before the add, so the new row gets the next number after the
        ' renumbered rows.
        ldr_select("ORDER_ID") = mdst_select.Tables(0).Rows.Count
        ' The row leaves mdst, so it cannot be chosen twice.
        mdst.Tables(0).Rows.Remove(ldr)

        mdst_select.Tables(0).Rows.Add(ldr_select)
    End Function
    ''' <summary>
    ''' Selects every field in its default order. The tables are refilled, mdst is copied whole into
    ''' mdst_select with ORDER_ID 1 to 14, and then mdst is emptied.
    ''' </summary>
    Private Sub btn_move_all_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_move_all.Click
        Try
            mdst_select.Tables(0).Clear()
            mdst.Tables(0).Clear()
            AddFildValues()
            ' ClearComb runs with the handler detached, so clearing the saved layout name loads no
            ' layout.
            RemoveHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf Me.cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(Me.cmb_C_OUT_NAME)
            AddHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf Me.cmb_C_OUT_NAME_SelectedIndexChanged
            Me.cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""
            ' Copy makes a new DataSet, so the chosen list must be rebound by SetSelect_Filds to
            ' show it.
            mdst_select = mdst.Copy()
            mdst.Tables(0).Clear()
            SetSelect_Filds()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the selected chosen field to the end of the available list.
    ''' </summary>
    Private Sub Dell_One()
        Dim ldr As DataRow = mdst_select.Tables(0).Rows.Find(Me.lb_select_filds.SelectedValue)
        Dim ldr_r As DataRow = mdst.Tables(0).NewRow
        ldr_r("C_OUT_FILD_NAME") = ldr("C_OUT_FILD_NAME")
        ldr_r("C_OUT_FILD_VALUE") = ldr("C_OUT_FILD_VALUE")

        Dim lltmp As Decimal
        Dim ltmp As Decimal = 0
        ' Finds the largest ORDER_ID still available. The returned field gets that value plus 1.
        ' With available IDs 2, 5 and 9 it gets 10; with none left ltmp stays 0 and it gets 1.
        For lltmp = 0 To mdst.Tables(0).Rows.Count - 1
            If ltmp < mdst.Tables(0).Rows(lltmp)("ORDER_ID") Then
                ltmp = mdst.Tables(0).Rows(lltmp)("ORDER_ID")
            End If
        Next

        ldr_r("ORDER_ID") = ltmp + 1
        mdst_select.Tables(0).Rows.Remove(ldr)
        mdst.Tables(0).Rows.Add(ldr_r)

    End Sub

    Private Sub btn_del_one_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del_one.Click
        If Me.lb_select_filds.SelectedIndex = -1 Then Exit Sub
        Try
            Dell_One()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the ORDER_ID of the selected row with its neighbour in the sorted view. flag True
    ''' moves the row down and False moves it up. Returns False at either end without changing
    ''' anything. The two ORDER_IDs are exchanged, so 3 and 5 become 5 and 3.
    ''' </summary>
    Private Function SetOrder(ByVal index As Decimal, ByVal flag As Boolean) As Boolean
        'flagはtrueの場合下に移動、falseは上に移動

        SetOrder = False
        Dim ldr_cs As DataRow
        Dim ldr As DataRow
        Dim ldv As DataView
        ' index is a position in this sorted view, not in the table. The rows are found by key and
        ' only their ORDER_IDs are swapped, and the sorted view then shows the two rows in their
        ' new places.
        ldv = Me.lb_select_filds.DataSource
        If flag = False Then

            If index > 0 Then
                ldr_cs = Me.mdst_select.Tables(0).Rows.Find(ldv(index)("C_OUT_FILD_VALUE"))
                ldr = Me.mdst_select.Tables(0).Rows.Find(ldv(index - 1)("C_OUT_FILD_VALUE"))
                Dim lorder As Object = ldr_cs("ORDER_ID")
                ldr_cs("ORDER_ID") = ldr("ORDER_ID")
                ldr("ORDER_ID") = lorder
                SetOrder = True
            End If
        Else
            If index < ldv.Count - 1 Then
                ldr_cs = Me.mdst_select.Tables(0).Rows.Find(ldv(index)("C_OUT_FILD_VALUE"))
                ldr = Me.mdst_select.Tables(0).Rows.Find(ldv(index + 1)("C_OUT_FILD_VALUE"))
                Dim lorder As Object = ldr_cs("ORDER_ID")
                ldr_cs("ORDER_ID") = ldr("ORDER_ID")
                ldr("ORDER_ID") = lorder
                SetOrder = True
            End If
        End If
    End Function

    Private Sub btn_asc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_asc.Click
        If Me.lb_select_filds.SelectedIndex = -1 Then Exit Sub

        Try
            ' Reordering clears the layout name and memo, so the list no longer shows as the saved
            ' layout. The handler is detached so ClearComb does not reload one.
            RemoveHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf Me.cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(Me.cmb_C_OUT_NAME)
            AddHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf Me.cmb_C_OUT_NAME_SelectedIndexChanged
            Me.cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""
            Dim index As Decimal = Me.lb_select_filds.SelectedIndex
            ' After a successful swap the selection follows the row to its new position, so
            ' repeated clicks keep moving the same field.
            If SetOrder(index, False) Then Me.lb_select_filds.SelectedIndex = index - 1
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Same as btn_asc_Click, but moves the selected field one place down.
    ''' </summary>
    Private Sub btn_dec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_dec.Click
        If Me.lb_select_filds.SelectedIndex = -1 Then Exit Sub
        Try
            RemoveHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf Me.cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(Me.cmb_C_OUT_NAME)
            AddHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf Me.cmb_C_OUT_NAME_SelectedIndexChanged
            Me.cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""
            Dim index As Decimal = Me.lb_select_filds.SelectedIndex

            If SetOrder(index, True) Then Me.lb_select_filds.SelectedIndex = index + 1
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Returns all fields to the available list and clears the layout name and memo.
    ''' </summary>
    Private Sub btn_del_all_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del_all.Click
        Try
            ' Both tables are cleared before AddFildValues, because re-adding the fixed fields to
            ' a table that still holds them would throw on the primary key.
            mdst_select.Tables(0).Clear()
            mdst.Tables(0).Clear()
            RemoveHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf Me.cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(Me.cmb_C_OUT_NAME)
            AddHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf Me.cmb_C_OUT_NAME_SelectedIndexChanged
            Me.cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""
            AddFildValues()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current selection as a new layout. It needs at least one chosen field, a trimmed
    ''' name of 1 to 200 characters, and a name not already in T_Customer_out.
    ''' </summary>
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        If Me.lb_select_filds.Items.Count = 0 Then Exit Sub
        If Me.cmb_C_OUT_NAME.Text.Trim = "" Then
            MsgBox("名称を正しく入力してください。", MsgBoxStyle.Information, "フィールド設定")
            Me.cmb_C_OUT_NAME.Focus()
            Exit Sub
        End If

        If Me.cmb_C_OUT_NAME.Text.Trim.Length > 200 Then
            MsgBox("名称を正しく入力してください。", MsgBoxStyle.Information, "フィールド設定")
            Me.cmb_C_OUT_NAME.Focus()
            Exit Sub
        End If
        Dim sqlCustomerOut As SqlCustomer_Out
        Dim paramName As OleDbParameter
        Try
            sqlCustomerOut = New SqlCustomer_Out
            paramName = New OleDbParameter("C_OUT_NAME", OleDbType.LongVarChar)
            paramName.Value = Me.cmb_C_OUT_NAME.Text.Trim
            ' The name is passed as an OleDb parameter and bound to the ? placeholder.
            If sqlCustomerOut.WetherExist("select C_OUT_NO from T_Customer_out where C_OUT_NAME=?", New OleDbParameter() {paramName}) Then
                MsgBox("既に同じ名前が登録されています。", MsgBoxStyle.Information, "フィールド設定")
                Exit Sub
            End If
            Dim BsID As Short
            If menmaction = EnumAction.mits Then
                BsID = 2
            Else
                BsID = 3
            End If
            If sqlCustomerOut.InsertItem(Me.cmb_C_OUT_NAME.Text.Trim, Me.txt_C_OUT_MENO.Text.Trim, mdst_select, BsID) Then
                MsgBox("アウトプットの設置を追加しました。", MsgBoxStyle.Information, "フィールド設定")
                SetFilterName()
                ' Setting -1 first makes the next assignment a real change, so
                ' SelectedIndexChanged fires and loads the last layout in the reloaded list.
                Me.cmb_C_OUT_NAME.SelectedIndex = -1
                Me.cmb_C_OUT_NAME.SelectedIndex = Me.cmb_C_OUT_NAME.Items.Count - 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not sqlCustomerOut Is Nothing Then
                sqlCustomerOut.Dispose()
            End If
            sqlCustomerOut = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected saved layout after confirmation, then resets the lists, the name and
    ''' the memo, and reloads the layout names.
    ''' </summary>
    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        If Me.cmb_C_OUT_NAME.SelectedIndex = -1 Then Exit Sub
        Dim sqlCustomerOut As SqlCustomer_Out
        If MsgBox("アウトプットの設置を削除します、よろしいですか。", MsgBoxStyle.OkCancel, "フィールド設定") = MsgBoxResult.Ok Then
            Try
                sqlCustomerOut = New SqlCustomer_Out
                ' C_OUT_NO is read from the bound DataTable at the combo's SelectedIndex. This
                ' matches because the table is bound directly with no sorting.
                If sqlCustomerOut.DelFildItem(CType(Me.cmb_C_OUT_NAME.DataSource, DataTable).Rows(Me.cmb_C_OUT_NAME.SelectedIndex)("C_OUT_NO")) Then
                    MsgBox("アウトプットの設置を削除しました。", MsgBoxStyle.Information, "フィールド設定")
                    Me.cmb_C_OUT_NAME.SelectedIndex = -1
                    Me.cmb_C_OUT_NAME.Text = ""
                    Me.txt_C_OUT_MENO.Text = ""
                    mdst.Tables(0).Clear()
                    mdst_select.Tables(0).Clear()
                    AddFildValues()
                    SetFilterName()
                    ' The handler is detached, so that clearing the combo loads no layout.
                    RemoveHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
                    ClearComb(Me.cmb_C_OUT_NAME)
                    AddHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf cmb_C_OUT_NAME_SelectedIndexChanged
                    Me.cmb_C_OUT_NAME.Text = ""
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                If Not sqlCustomerOut Is Nothing Then
                    sqlCustomerOut.Dispose()
                End If
                sqlCustomerOut = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds the quotation or invoice number field to the selection with ORDER_ID -1. Because every
    ''' other ORDER_ID is 0 or more, it always sorts first and becomes the first CSV column.
    ''' </summary>
    Private Sub Add_No()
        If menmaction = EnumAction.mits Then
            Dim ldr As DataRow = Me.mdst_select.Tables(0).NewRow
            ldr("C_OUT_FILD_NAME") = "見積書NO"
            ldr("C_OUT_FILD_VALUE") = "M_NO"
            ldr("ORDER_ID") = -1
            mdst_select.Tables(0).Rows.Add(ldr)
        Else
            Dim ldr As DataRow = Me.mdst_select.Tables(0).NewRow
            ldr("C_OUT_FILD_NAME") = "請求書NO"
            ldr("C_OUT_FILD_VALUE") = "S_NO"
            ldr("ORDER_ID") = -1
            mdst_select.Tables(0).Rows.Add(ldr)
        End If

    End Sub

    ''' <summary>
    ''' Removes the number field added by Add_No, if present. The key M_NO or S_NO is chosen the
    ''' same way as in Add_No.
    ''' </summary>
    Private Sub Remove_No()
        Dim ldr As DataRow = Me.mdst_select.Tables(0).Rows.Find(IIf(menmaction = EnumAction.mits, "M_NO", "S_NO"))
        If Not ldr Is Nothing Then
            mdst_select.Tables(0).Rows.Remove(ldr)
        End If
    End Sub

    ''' <summary>
    ''' Returns the value as text for one CSV cell. Nothing gives an empty string. A value with a
    ''' comma, quote, CR or LF is wrapped in quotes with inner quotes doubled, so a"b becomes
    ''' "a""b".
    ''' </summary>
    Private Function CsvValue(ByVal value As Object) As String
        Dim s As String = Convert.ToString(value)
        If s.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & s.Replace("""", """""") & """"
        End If
        Return s
    End Function

    ''' <summary>
    ''' Writes the customer data to a CSV file the user picks. There is one column per chosen field,
    ''' in ORDER_ID order, after the number column. Nothing happens if no field is chosen or the
    ''' dialog is cancelled.
    ''' </summary>
    Private Sub OutPutCustomer()
        Const LCOMMA As String = ","

        If Me.lb_select_filds.Items.Count < 1 Then Exit Sub

        Me.SaveFileDialog1.Filter = "CSVファイル (*.CSV)|*.CSV|全てのファイル (*.*)|*.*"
        Dim talbeColARR As ArrayList
        Dim targetFile As String
        Dim idx As Decimal
        Dim i As Decimal

        Dim iRet As DialogResult = Me.SaveFileDialog1.ShowDialog
        If iRet = DialogResult.OK Then

            targetFile = Me.SaveFileDialog1.FileName
            talbeColARR = New ArrayList

            Dim sw As StreamWriter = Nothing
            Dim ldr As DataRow
            Dim ldv As DataView
            Dim strheader As String '項目名格納する変数 
            Dim col As DataColumn
            Dim idx_col As Integer 'datatableのカラムのインデックス格納する変数 
            Try
                ' The file is overwritten, not appended, and is written in Shift-JIS.
                sw = New StreamWriter(targetFile, False, System.Text.Encoding.GetEncoding("shift-jis"))
                Add_No()
                ldv = Me.mdst_select.Tables(0).DefaultView
                ldv.Sort = "ORDER_ID asc"
                For idx = 0 To ldv.Count - 1
                    ' Each chosen field is mapped once to its column index in the customer table.
                    ' For example M_NO at -1, ITEM_ID at 0 and GENKA at 1 give the header
                    ' 見積書NO,商品コード,原価 and three values on each data line.
                    talbeColARR.Add(CType(Me.mdst_customer.Tables(0).Columns.IndexOf(ldv(idx)("C_OUT_FILD_VALUE")), Decimal))
                    strheader = strheader & ldv(idx)("C_OUT_FILD_NAME") & LCOMMA
                Next

                '項目名を書き込む 
                If cb_csv.Checked = True Then
                    ' The header is built with a trailing comma, which is removed here. It is
                    ' written only when cb_csv is checked.
                    strheader = strheader.Substring(0, strheader.Length - 1)
                    sw.WriteLine(strheader)
                End If


                For Each ldr In Me.mdst_customer.Tables("table").Rows
                    For i = 0 To talbeColARR.Count - 1
                        idx_col = CType(talbeColARR(i), Decimal)

                        col = Me.mdst_customer.Tables("table").Columns(idx_col)
                        sw.Write(CsvValue(ldr(col)))
                        ' Commas go between values, and a line break follows the last value of
                        ' each row.
                        If i <> talbeColARR.Count - 1 Then
                            sw.Write(",")
                        Else
                            sw.WriteLine()
                        End If
                    Next
                Next
                If menmaction = EnumAction.mits Then
                    MsgBox("お見積書履歴をCSVファイルに出力しました。。", MsgBoxStyle.Information, "フィールド設定")
                Else
                    MsgBox("請求書履歴をCSVファイルに出力しました。", MsgBoxStyle.Information, "フィールド設定")
                End If

                ' After a successful export the form closes, and the number row added by Add_No
                ' stays in mdst_select.
                Me.Close()
                Me.Dispose()
            Catch ex As DirectoryNotFoundException
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Catch ex As Exception
                ' On a general failure the number row is removed again, so a retry does not add a
                ' second M_NO or S_NO row with the same key.
                Remove_No()
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                If Not IsNothing(sw) Then
                    sw.Close()
                End If
                sw = Nothing
                talbeColARR = Nothing
            End Try
        End If


    End Sub

    ''' <summary>
    ''' In output mode this writes the file. In use mode it only records Register and closes,
    ''' leaving the chosen fields for the caller.
    ''' </summary>
    Private Sub btn_output_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_output.Click
        If menmFormMode = EnumFormMode.output Then
            OutPutCustomer()
        Else
            menmFormEnd = EnumFormEnd.Register
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Resets the form to its starting state: every field is available, none is chosen, and the
    ''' layout name and memo are blank.
    ''' </summary>
    Private Sub btn_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clear.Click
        Try
            mdst_select.Tables(0).Clear()
            mdst.Tables(0).Clear()
            RemoveHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf Me.cmb_C_OUT_NAME_SelectedIndexChanged
            ClearComb(Me.cmb_C_OUT_NAME)
            AddHandler Me.cmb_C_OUT_NAME.SelectedIndexChanged, AddressOf Me.cmb_C_OUT_NAME_SelectedIndexChanged
            Me.cmb_C_OUT_NAME.Text = ""
            txt_C_OUT_MENO.Text = ""
            AddFildValues()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Loads a saved layout when the user picks one. GetItemByNo fills dst with the stored fields
    ''' and returns the memo text, and SetSelectFildsByDbRead rebuilds both lists from it.
    ''' </summary>
    Private Sub cmb_C_OUT_NAME_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_C_OUT_NAME.SelectedIndexChanged

        ' Handles the -1 that clearing the selection raises, so nothing is loaded for an empty
        ' choice.
        If Me.cmb_C_OUT_NAME.SelectedIndex = -1 Then Exit Sub
        Dim sqlCustomerOut As SqlCustomer_Out
        Dim dst As New DataSet
        Try
            sqlCustomerOut = New SqlCustomer_Out
            Me.txt_C_OUT_MENO.Text = sqlCustomerOut.GetItemByNo(Me.cmb_C_OUT_NAME.SelectedValue, dst)
            SetSelectFildsByDbRead(dst)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not sqlCustomerOut Is Nothing Then
                sqlCustomerOut.Dispose()
            End If
            sqlCustomerOut = Nothing
            If Not IsNothing(dst) Then
                dst.Dispose()
            End If
            dst = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves the focus forward to the next tab stop, including nested controls and wrapping
    ''' at the end. The same handler follows for each control below.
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
    ''' The focused input control gets a highlight color, and it is reset on LostFocus. The same
    ''' pair is repeated for each input control below.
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
