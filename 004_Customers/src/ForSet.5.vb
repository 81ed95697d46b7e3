' Maintains the settings form's property list, stored as M_PROPERTY rows keyed by category number
' and INNER_NO, along with a few system settings. Picking a category or a grid row fills the
' editing controls, and the add, edit, delete and move-down handlers write through SqlProperty and
' then reload the grid with GetPropertys. Which INNER_NO and SORT_NO a save uses depends on
' flag_property_add: the clear and add buttons turn it on, and choosing a row, changing category
' or a successful add turns it off. Tab handlers fill each grid on its first visit, and small
' handlers write single M_SYSTEM settings through SqlBasic.
Imports System.Data.OleDb

Partial Public Class ForSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the selected row one place down by swapping its SORT_NO with the next row's. For
    ''' example, if row 2 has SORT_NO 5 and row 3 has SORT_NO 7, the first update gives row 2 the
    ''' value 7 and the second gives row 3 the value 5, and the view, sorted by SORT_NO, then shows
    ''' them in swapped order.
    ''' </summary>
    Private Sub btn_dec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_dec.Click
        If dg_property.CurrentRowIndex = -1 Then Return
        Dim row_no As Decimal
        row_no = dg_property.CurrentRowIndex
        Dim dv As DataView = CType(dg_property.DataSource, DataView)
        ' The last row has no row below it to swap with.
        If dg_property.CurrentRowIndex = dv.Count - 1 Then Return
        Dim flag_btn_prefedit As Boolean
        ' Saved here and restored after the reload so that reordering leaves the edit button's
        ' state as the user had it.
        flag_btn_prefedit = btn_edit_pref.Enabled
        Dim dbmp As SqlProperty
        Dim pinfo1 As PropertyInfo
        Dim pinfo2 As PropertyInfo
        Try
            dbmp = New SqlProperty
            pinfo1 = New PropertyInfo
            pinfo2 = New PropertyInfo
            Dim p1_inner_no, p2_inner_no As Decimal
            p1_inner_no = CDbl(dg_property.Item(dg_property.CurrentRowIndex, 0))
            Dim args(1) As Object
            args(0) = cmb_CATEGORY.SelectedValue
            args(1) = p1_inner_no
            ' Rows.Find takes the key values in this order, category then INNER_NO, so the table's
            ' primary key must be those two columns in that order.
            Dim row1 As DataRow = mdst_property.Tables("table").Rows.Find(args)
            p2_inner_no = CDbl(dg_property.Item(dg_property.CurrentRowIndex + 1, 0))
            args(0) = cmb_CATEGORY.SelectedValue
            args(1) = p2_inner_no
            Dim row2 As DataRow = mdst_property.Tables("table").Rows.Find(args)
            With pinfo1
                .ProCATEGORY = row1.Item("CATEGORY")
                .ProCATEGORY_NO = cmb_CATEGORY.SelectedValue
                .ProINNER_NO = p1_inner_no
                .ProP_VAL = row1.Item("P_VAL")
                .ProSORT_NO = row2.Item("SORT_NO")
                .ProDISP_FLG = row1.Item("DISP_FLG")
                .ProUPDATE = Now
            End With
            dbmp.UpdateItem(pinfo1)
            With pinfo2
                .ProCATEGORY = row2.Item("CATEGORY")
                .ProCATEGORY_NO = cmb_CATEGORY.SelectedValue
                .ProINNER_NO = p2_inner_no
                .ProP_VAL = row2.Item("P_VAL")
                .ProSORT_NO = row1.Item("SORT_NO")
                .ProDISP_FLG = row2.Item("DISP_FLG")
                .ProUPDATE = Now
            End With
            dbmp.UpdateItem(pinfo2)
            ' The handler is detached so that moving the selection below does not look the record
            ' up again and refill the controls.
            RemoveHandler dg_property.CurrentCellChanged, AddressOf Me.dg_property_CurrentCellChanged
            GetPropertys()
            ' After the swap the moved row sits one index lower in the re-sorted view, so the
            ' selection follows it.
            dg_property.CurrentRowIndex = row_no + 1
            txt_P_VAL.Text = pinfo1.ProP_VAL
            AddHandler dg_property.CurrentCellChanged, AddressOf Me.dg_property_CurrentCellChanged
            Me.flag_property_add = False
            Me.btn_edit_pref.Enabled = flag_btn_prefedit
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (dbmp Is Nothing) Then
                dbmp.Dispose()
            End If
            dbmp = Nothing
            pinfo1 = Nothing
            pinfo2 = Nothing
        End Try
    End Sub

    Private Sub cmb_CATEGORY_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_CATEGORY.SelectedIndexChanged
        ' The empty branch skips the reload while the combo has no selection, for example while
        ' its list is being rebound.
        If Me.cmb_CATEGORY.SelectedIndex = -1 Then
        Else
            GetPropertys()
            Me.flag_property_add = False
        End If
    End Sub

    Private Sub Dg_property_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_property.Paint
        Dim dv As DataView = CType(Me.dg_property.DataSource, DataView)
        If dv Is Nothing Then
            Return
        ElseIf dv.Count < 1 Then
            Return
        End If
        ' Re-selects the current row on every repaint so that the whole row stays highlighted as
        ' the current cell moves.
        Me.dg_property.Select(Me.dg_property.CurrentCell.RowNumber)
    End Sub

    ''' <summary>
    ''' Binds a read-only view sorted by SORT_NO. Clearing DataSource first forces the grid to
    ''' rebind even when the same view object is assigned again.
    ''' </summary>
    Private Function GataGridFresh_Property(ByVal dst As DataSet)
        Dim dataview As DataView = dst.Tables("table").DefaultView
        dataview.Sort = "SORT_NO asc"
        dataview.AllowDelete = False
        dataview.AllowEdit = False
        dataview.AllowNew = False

        dg_property.DataSource = Nothing
        dg_property.DataSource = dataview
        Dim ReturnValue
        Dim Col() As Integer = New Integer(2) {0, 1, 2}
        AdjustColWidth(dg_property, "table", Col, False)
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Column order matters: INNER_NO is column 0 and the zero-width SORT_NO is column 3. The other
    ''' handlers read dg_property.Item(row, 0) and Item(row, 3) by these positions.
    ''' </summary>
    Private Sub SetDataGridStyles_Property()
        Me.dg_property.TableStyles.Clear()
        Dim SortColumn As DataGridTextBoxColumn
        Dim NewTableStyle As New DataGridTableStyle()
        SetDataGridStyles(NewTableStyle, "INNER_NO", "内部ID", "table")
        SetDataGridStyles(NewTableStyle, "P_VAL", "プロパティ値", "table")
        SetDataGridStyles(NewTableStyle, "DISP_TEXT", "有効フラグ", "table")
        SortColumn = New DataGridTextBoxColumn
        With SortColumn
            .MappingName = "SORT_NO"
            .Width = 0
        End With
        NewTableStyle.GridColumnStyles.Add(SortColumn)
        Me.dg_property.TableStyles.Add(NewTableStyle)
    End Sub

    ''' <summary>
    ''' Loads the full record for the selected row by category and INNER_NO, shows it, and leaves
    ''' add mode so that a later edit targets this row.
    ''' </summary>
    Private Sub dg_property_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_property.CurrentCellChanged
        If dg_property.CurrentRowIndex = -1 Then Return
        Dim _dbproperty As SqlProperty
        Dim p_inner As Decimal
        Dim propertyitem As PropertyInfo
        Try
            _dbproperty = New SqlProperty
            p_inner = CDbl(dg_property.Item(dg_property.CurrentRowIndex, 0))
            propertyitem = _dbproperty.GetItemByKey(CType(Me.cmb_CATEGORY.SelectedValue, Decimal), p_inner)
            Me.SetPropertyControls(propertyitem)
            Me.flag_property_add = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (_dbproperty Is Nothing) Then
                _dbproperty.Dispose()
            End If
            _dbproperty = Nothing
            propertyitem = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds the record to save from the controls. In add mode it takes new INNER_NO and SORT_NO
    ''' values from GetNextNo; otherwise it keeps the selected row's values from grid columns 0 and
    ''' 3. If an exception occurs, the function shows a message and returns Nothing.
    ''' </summary>
    Private Function GetPropertyItem() As PropertyInfo
        Dim _db As SqlBasic
        Dim _pinfo As New PropertyInfo
        Dim P_new As Decimal
        Try
            _db = New SqlBasic
            With _pinfo
                .ProCATEGORY_NO = Me.cmb_CATEGORY.SelectedValue
                .ProCATEGORY = Me.cmb_CATEGORY.Text.Trim

                If Me.flag_property_add = True Then
                    ' INNER_NO 99 is left out of the query. It marks the row that the delete
                    ' handler refuses to remove.
                    P_new = _db.GetNextNo("select INNER_NO from  M_PROPERTY where CATEGORY_NO=" & Me.cmb_CATEGORY.SelectedValue & " AND INNER_NO<>99 order by INNER_NO desc")
                    ' A result of 99 would collide with that reserved row, so numbering jumps
                    ' straight to 100.
                    If P_new = 99 Then P_new = 100
                    .ProINNER_NO = P_new
                    P_new = _db.GetNextNo("select SORT_NO from  M_PROPERTY where CATEGORY_NO=" & Me.cmb_CATEGORY.SelectedValue & " order by SORT_NO desc")
                    .ProSORT_NO = P_new
                Else
                    .ProSORT_NO = CDbl(dg_property.Item(dg_property.CurrentRowIndex, 3))
                    .ProINNER_NO = CDbl(dg_property.Item(dg_property.CurrentRowIndex, 0))
                End If
                .ProP_VAL = Me.txt_P_VAL.Text.Trim
                If Me.rd_useable.Checked = True Then
                    .ProDISP_FLG = True
                Else
                    .ProDISP_FLG = False
                End If
                .ProUPDATE = Now
            End With
            Return _pinfo
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (_db Is Nothing) Then
                _db.Dispose()
            End If
            _db = Nothing
            ' Clearing the local here does not change the value already handed back by Return
            ' _pinfo.
            _pinfo = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Checks that a category is selected and that the property value is not blank. On failure it
    ''' focuses the offending control and returns False.
    ''' </summary>
    Private Function CheckPropertyValues() As Boolean
        Dim ret As Boolean = False
        If Me.cmb_CATEGORY.SelectedIndex = -1 Then
            MsgBox("カテゴリーNoを正しく入力してください。", MsgBoxStyle.Information, "プロパティ")
            Me.cmb_CATEGORY.Focus()
            Return ret
        End If
        If Me.txt_P_VAL.Text.Trim = "" Then
            MsgBox("プロパティ値を正しく入力してください。", MsgBoxStyle.Information, "プロパティ")
            Me.txt_P_VAL.Focus()
            Return ret
        End If
        ret = True
        Return ret
    End Function

    ''' <summary>
    ''' Edits only in edit mode with a row selected. In add mode GetPropertyItem would allocate new
    ''' numbers instead of targeting the selected row.
    ''' </summary>
    Private Sub btn_edit_pref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_edit_pref.Click
        If Me.dg_property.CurrentRowIndex = -1 Then Return
        If Me.flag_property_add = True Then Return
        If CheckPropertyValues() = False Then Return
        Dim DBMP As SqlProperty
        Try
            DBMP = New SqlProperty
            If DBMP.UpdateItem(GetPropertyItem()) = True Then
                MsgBox("プロパティ値を修正しました。", MsgBoxStyle.Information, "プロパティ")
                GetPropertys()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (DBMP Is Nothing) Then
                DBMP.Dispose()
            End If
            DBMP = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Puts a record into the controls and returns False if that fails.
    ''' </summary>
    Private Function SetPropertyControls(ByVal propertyitem As PropertyInfo) As Boolean
        Dim ret As Boolean = False
        Try
            With propertyitem
                ' Setting SelectedValue would otherwise fire the category handler, which reloads
                ' the grid and resets add mode in the middle of showing a row.
                RemoveHandler Me.cmb_CATEGORY.SelectedIndexChanged, AddressOf Me.cmb_CATEGORY_SelectedIndexChanged
                Me.cmb_CATEGORY.SelectedValue = .ProCATEGORY_NO
                AddHandler Me.cmb_CATEGORY.SelectedIndexChanged, AddressOf Me.cmb_CATEGORY_SelectedIndexChanged
                Me.txt_P_VAL.Text = .ProP_VAL
                ' Both radio buttons are set explicitly so the pair always shows exactly one
                ' state.
                If .ProDISP_FLG = True Then
                    Me.rd_useable.Checked = True
                    Me.rd_useunable.Checked = False
                Else
                    Me.rd_useable.Checked = False
                    Me.rd_useunable.Checked = True
                End If
            End With
            ret = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
        Return ret
    End Function

    Private Sub ClearPref()
        Me.txt_P_VAL.Text = ""
        Me.rd_useable.Checked = True
    End Sub

    ''' <summary>
    ''' Enters add mode with empty inputs and the "usable" option selected.
    ''' </summary>
    Private Sub btn_clear_pref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clear_pref.Click
        ClearPref()
        Me.flag_property_add = True
        Me.btn_edit_pref.Enabled = True
    End Sub

    Private Sub btn_add_pref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_add_pref.Click
        If CheckPropertyValues() = False Then Return
        ' Set before GetPropertyItem so that it allocates fresh INNER_NO and SORT_NO values. It is
        ' reset only after a successful insert, so a failed insert leaves the form in add mode.
        Me.flag_property_add = True
        Dim DBMP As SqlProperty
        Try
            DBMP = New SqlProperty
            If DBMP.InsertItem(GetPropertyItem()) = True Then
                MsgBox("プロパティ値を追加しました。", MsgBoxStyle.Information, "プロパティ")
                Me.flag_property_add = False
                GetPropertys()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (DBMP Is Nothing) Then
                DBMP.Dispose()
            End If
            DBMP = Nothing
        End Try
    End Sub

    Private Sub btn_del_pref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del_pref.Click
        If Me.dg_property.CurrentRowIndex = -1 Then Return
        If Me.flag_property_add = True Then Return
        Dim Property__dbmp As SqlProperty
        Try
            ' INNER_NO 99 is the category's initial value and cannot be deleted.
            If CDbl(dg_property.Item(dg_property.CurrentRowIndex, 0)) = 99 Then
                MsgBox("初期値は削除できません。", MsgBoxStyle.Exclamation, "プロパティ")
                Return
            End If
            If MsgBox("既存のプロパティ値を削除すると、" & vbNewLine _
                      & "システムに影響を与える可能性があります。" & vbNewLine _
                      & "削除しますか？", MsgBoxStyle.OkCancel, "プロパティ") = MsgBoxResult.Ok Then
                Property__dbmp = New SqlProperty
                If Property__dbmp.DelItem(Me.cmb_CATEGORY.SelectedValue, CDbl(dg_property.Item(dg_property.CurrentRowIndex, 0))) Then
                    MsgBox("プロパティ値を削除しました。", MsgBoxStyle.Information, "プロパティ")
                    Dim _dv As DataView = CType(dg_property.DataSource, DataView)
                    ' A count of 1 means the deleted row was the only one shown for this category,
                    ' so SetCategory runs before the grid is reloaded.
                    If _dv.Count = 1 Then
                        SetCategory()
                    End If
                    GetPropertys()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (Property__dbmp Is Nothing) Then
                Property__dbmp.Dispose()
            End If
            Property__dbmp = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Each grid is filled only on the first visit to its tab, while DataSource is still Nothing.
    ''' Later visits keep the existing data and only move focus.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Select Case Me.TabControl1.SelectedTab.Name
            Case "tp_employee"
                If Me.dg_employee.DataSource Is Nothing Then
                    GetEmployeeItems()
                End If
                Me.txt_EMP_NAME.Focus()
            Case "tp_devent"
                If Me.dg_dmevent.DataSource Is Nothing Then
                    GetDmeventfItems()
                End If
                Me.txt_EVENT_NAME.Focus()
            Case "tp_property"
                If Me.dg_property.DataSource Is Nothing Then
                    GetPropertys()
                End If
                Me.cmb_CATEGORY.Focus()
            Case "tp_customer"
                Me.pbr_customer.Visible = False
                Me.txt_customer_path.Focus()
            Case "tp_tax"
                If Me.dg_tax.DataSource Is Nothing Then
                    GetTaxItems()
                End If
            Case "tp_product"
                If Me.dg_product.DataSource Is Nothing Then
                    GetProductItems()
                End If
                Me.txt_product_path.Focus()
        End Select

    End Sub

    ''' <summary>
    ''' Unlike the grid tabs, the print and Excel setting lists are reloaded on every visit. The
    ''' network warning appears only when the IP grid is first filled.
    ''' </summary>
    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged
        Select Case Me.TabControl2.SelectedTab.Name
            Case "tp_postcode"
                Me.txt_path.Focus()
            Case "tp_printset"
                GetPrintSetName()
                ClearPrintText()
                Me.cmb_PRINT_NAME.Focus()
            Case "tp_system"
                ' Setting Checked in code does not raise cb_on's Click event, so showing the
                ' stored flag does not write it back to the database.
                Me.cb_on.Checked = helptextfalg
            Case "tp_email"
                Me.txt_server.Focus()
            Case "tp_mits_skyu"
                GetExcelSetName()
                Me.cmb_excelname.Focus()
            Case "tp_eidtdatabase"
                Me.cmb_tabl.SelectedIndex = -1
                Me.txt_path_database.Focus()
            Case "tp_ip"
                If Me.dg_ip.DataSource Is Nothing Then
                    GetIPItems()
                    MsgBox("ネットワーク情報はシステムに影響を与えますので、" & vbCrLf & "システム管理者以外は変更しないでください。", MsgBoxStyle.Information, "ネットワーク")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Switches between the two tab sets and opens the first page of whichever set is shown. The
    ''' Excel setting names are reloaded when the second set opens.
    ''' </summary>
    Private Sub rb_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_1.CheckedChanged
        If rb_1.Checked Then
            TabControl1.Visible = True
            TabControl1.TabPages(0).Select()
            TabControl2.Visible = False
        Else
            TabControl1.Visible = False
            TabControl2.Visible = True
            TabControl2.TabPages(0).Select()
            GetExcelSetName()
            Me.cmb_excelname.Focus()
        End If
    End Sub

    Private Sub rb_fraction0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_fraction0.Click
        UpdateFraction()
    End Sub

    Private Sub rb_fraction1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_fraction1.Click
        UpdateFraction()
    End Sub

    Private Sub rb_fraction2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_fraction2.Click
        UpdateFraction()
    End Sub

    ''' <summary>
    ''' Stores the rounding option as "0", "1" or "2" according to the checked fraction radio
    ''' button. It is wired to Click rather than CheckedChanged, so it writes once per user click
    ''' and not when the buttons are changed in code.
    ''' </summary>
    Private Sub UpdateFraction()
        Dim db As SqlBasic
        Dim opt As String
        Try
            If rb_fraction0.Checked Then opt = "0"
            If rb_fraction1.Checked Then opt = "1"
            If rb_fraction2.Checked Then opt = "2"
            db = New SqlBasic
            db.execute("update M_SYSTEM set SYSTEM_VALUE='" & opt & "',C_UPDATE='" & Now & "' where " & _
                " SYSTE_ID='system_fraction'")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (db Is Nothing) Then
                db.Dispose()
            End If
            db = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Writes "ON" or "OFF" to the help-text setting. The in-memory flag is updated first, so it
    ''' changes even if the database write fails. The update time goes in as a date parameter.
    ''' </summary>
    Private Sub cb_on_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_on.Click
        Dim _db As SqlBasic
        Try
            _db = New SqlBasic
            Dim _p1 As New OleDbParameter("C_UPDATE", OleDbType.DBDate)
            _p1.Value = Now
            Dim _str As String
            If cb_on.Checked = True Then
                _str = "ON"
            Else
                _str = "OFF"
            End If
            helptextfalg = cb_on.Checked
            _db.execute("update M_SYSTEM set SYSTEM_VALUE='" & _str & "',C_UPDATE=? where SYSTE_ID='system_helptext'", New OleDbParameter() {_p1})
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (_db Is Nothing) Then
                _db.Dispose()
            End If
            _db = Nothing
        End Try
    End Sub

    Private Sub btn_update_item_no_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_update_item_no.Click
        UpdateProduct_no()
    End Sub

    ''' <summary>
    ''' Stores a new product item number in M_SYSTEM. The input must be numeric and must not already
    ''' exist as an ITEM_NO in M_PRODUCT; blank or non-numeric input is ignored without a message.
    ''' </summary>
    Private Sub UpdateProduct_no()
        If Me.txt_item_no.Text.Trim = "" Then Return
        If IsNumeric(Me.txt_item_no.Text.Trim) = False Then Return
        Dim db As SqlBasic
        Dim _p1 As OleDbParameter
        Dim _p2 As OleDbParameter
        Try
            db = New SqlBasic
            _p1 = New OleDbParameter("ITEM_NO", OleDbType.VarChar, 32)
            _p1.Value = Me.txt_item_no.Text.Trim
            If db.WetherExist("select ITEM_NO from M_PRODUCT where ITEM_NO=?", New OleDbParameter() {_p1}) = True Then
                MsgBox("既に同じ商品Noが登録されています。", MsgBoxStyle.Information, "システム")
                Return
            End If
            _p2 = New OleDbParameter("SYSTEM_VALUE", OleDbType.VarChar)
            _p2.Value = Me.txt_item_no.Text.Trim
            db.execute("update M_SYSTEM set SYSTEM_VALUE=?,C_UPDATE='" & Now & "'where " & _
                " SYSTE_ID='system_product_item_no'", New OleDbParameter() {_p2})
            MsgBox("商品最初から最後までの番号を修正しました。", MsgBoxStyle.Information, "システム")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (db Is Nothing) Then
                db.Dispose()
            End If
            db = Nothing
        End Try
    End Sub

End Class
