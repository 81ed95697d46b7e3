' Maintains two kinds of settings on this form: tax-rate rows in M_TAX and Excel templates for
' estimates and invoices in M_EXECL. For tax rates, each button runs CheckTaxValues, builds a
' TaxInfo from the controls with SetTaxItem, hands it to SqlTax and reloads the list with
' GetTaxItems when the call reports success. lb_tax_id holds the ID of the row being edited, and
' an empty label means a new entry. For templates, GetExcelSetName fills the combo box, and
' picking an entry loads its keyword grid. The add button checks the grid, rejects duplicate names
' and file names, copies the file in mfilename into the ExcelFolder setting's folder and inserts
' the template.
Imports System.Text.RegularExpressions
Imports System.IO

Partial Public Class ForSet
    Inherits System.Windows.Forms.Form

#Region " 成員  "
#End Region
#Region " 内部処理関数 "

#Region "税率関連"
    ''' <summary>
    ''' Clearing lb_tax_id returns the form to new-entry mode, so the edit and delete handlers exit
    ''' at once. Both pickers get the same moment, so they pass the start-not-after-end check.
    ''' </summary>
    Private Sub ClearTaxControls()
        lb_tax_id.Text = ""
        txt_TAX_NAME.Text = ""
        txt_TAX.Text = ""
        dtp_TAX_SDATE.Value = Now
        dtp_TAX_EDATE.Value = Now
        txt_TAX_NAME.Focus()
    End Sub

    ''' <summary>
    ''' Returns False and shows the message if any assignment throws, for example a date the picker
    ''' cannot hold. .Date drops the time of day before the value reaches the pickers.
    ''' </summary>
    Private Function SetTaxControls(ByVal item As TaxInfo) As Boolean
        Dim result As Boolean = False
        Try
            With item
                lb_tax_id.Text = .ProTAX_ID
                txt_TAX_NAME.Text = .ProTAX_NAME
                txt_TAX.Text = .ProTAX
                dtp_TAX_SDATE.Value = .ProTAX_SDATE.Date
                dtp_TAX_EDATE.Value = .ProTAX_EDATE.Date
            End With
            result = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
        Return result
    End Function

    ''' <summary>
    ''' CheckTaxValues must pass first, because CType throws on rate text that is not numeric. The
    ''' ID is set only when the label holds one, so a new entry keeps TaxInfo's default ID. The
    ''' start date comes from the picker's Value, while the end date is parsed from the picker's
    ''' displayed Text.
    ''' </summary>
    Private Function SetTaxItem() As TaxInfo
        Dim item As New TaxInfo
        With item
            If lb_tax_id.Text.Trim <> "" Then .ProTAX_ID = CType(lb_tax_id.Text.Trim, System.Double)
            .ProTAX_NAME = txt_TAX_NAME.Text.Trim
            .ProTAX = CType(txt_TAX.Text.Trim, System.Double)
            .ProTAX_SDATE = dtp_TAX_SDATE.Value
            .ProTAX_EDATE = CType(dtp_TAX_EDATE.Text.Trim, System.DateTime)
            .ProC_UPDATE = Now
        End With
        Return item
    End Function

    ''' <summary>
    ''' Checks run in a fixed order: name, rate present, rate format, date order, then overlap in
    ''' the database. Each failure shows a message, focuses the control concerned and returns False.
    ''' Only a run with no failures reaches result = True.
    ''' </summary>
    Private Function CheckTaxValues(ByVal flag_add As Boolean) As Boolean
        Dim result As Boolean = False
        Dim obj As SqlBasic
        If txt_TAX_NAME.Text.Trim = "" Then
            MsgBox("表示名称を正しく入力してください。", MsgBoxStyle.Information, "税率マスタ")
            txt_TAX_NAME.Focus()
        ElseIf txt_TAX.Text.Trim = "" Then
            MsgBox("税率を正しく入力してください。", MsgBoxStyle.Information, "税率マスタ")
            txt_TAX.Focus()
        ElseIf Regex.IsMatch(txt_TAX.Text.Trim, "^\d+(\.\d+)?$") = False Then
            MsgBox("税率を正しく入力してください。", MsgBoxStyle.Information, "税率マスタ")
            txt_TAX.Focus()
        ElseIf dtp_TAX_SDATE.Value.Date > dtp_TAX_EDATE.Value.Date Then
            MsgBox("適用終了日より、適用開始日を大きな日付にして下さい。", MsgBoxStyle.Information, "税率マスタ")
            dtp_TAX_EDATE.Focus()
        Else
            Try
                obj = New SqlBasic()
                ' When adding, any existing row whose end date is on or after the new start date
                ' counts as an overlap. For example, a row ending on day 10 blocks a new start on
                ' day 10 or earlier.
                If flag_add = True Then
                    Dim para_sdate As New OleDb.OleDbParameter("TAX_SDATE", OleDb.OleDbType.Date)
                    para_sdate.Value = dtp_TAX_SDATE.Value.Date
                    ' The empty Then branch lets validation continue when no row matches.
                    If obj.WetherExist("select TAX_SDATE from M_TAX where TAX_EDATE>=?", _
                                       New OleDb.OleDbParameter() {para_sdate}) = False Then
                    Else
                        MsgBox("期間が重複していると登録できないようにする。", MsgBoxStyle.Information, "税率マスタ")
                        dtp_TAX_EDATE.Focus()
                        Return result
                    End If
                Else
                    ' OleDb binds ? markers by position, so the array order (start, ID, end, ID)
                    ' must match the markers in the SQL. The query flags a row with a smaller ID
                    ' that ends on or after the edited start, or a row with a larger ID that
                    ' starts on or before the edited end. Example: editing ID 5 as days 10–20
                    ' conflicts with ID 3 ending on day 12 and with ID 7 starting on day 15.
                    Dim para_sdate As New OleDb.OleDbParameter("TAX_SDATE", OleDb.OleDbType.Date)
                    para_sdate.Value = dtp_TAX_SDATE.Value.Date
                    Dim para_id1 As New OleDb.OleDbParameter("TAX_ID1", OleDb.OleDbType.Decimal)
                    ' CDec throws if the label is not numeric, and the Catch below turns that into
                    ' a failed validation.
                    para_id1.Value = CDec(lb_tax_id.Text.Trim)
                    Dim para_edate As New OleDb.OleDbParameter("TAX_EDATE", OleDb.OleDbType.Date)
                    para_edate.Value = dtp_TAX_EDATE.Value.Date
                    Dim para_id2 As New OleDb.OleDbParameter("TAX_ID2", OleDb.OleDbType.Decimal)
                    para_id2.Value = CDec(lb_tax_id.Text.Trim)
                    If obj.WetherExist("select TAX_SDATE from M_TAX" _
                                       & " where (TAX_EDATE>=? and TAX_ID<?) OR " _
                                       & " (TAX_SDATE<=? and TAX_ID>?)", _
                                       New OleDb.OleDbParameter() {para_sdate, para_id1, para_edate, para_id2}) = False Then
                    Else
                        MsgBox("期間が重複していると登録できないようにする。", MsgBoxStyle.Information, "税率マスタ")
                        dtp_TAX_EDATE.Focus()
                        Return result
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Return result
            Finally
                ' Finally runs even after the early Returns inside Try, so the SqlBasic is
                ' disposed on every path.
                If obj Is Nothing = False Then obj.Dispose()
                obj = Nothing
            End Try
            result = True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Validation runs before the database object is created, and the list reloads only when
    ''' InsertItem returns True.
    ''' </summary>
    Private Sub btn_adddtax_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btn_addtax.Click


        If CheckTaxValues(True) = False Then Exit Sub

        Dim obj As SqlTax, item As TaxInfo
        Try
            obj = New SqlTax()
            item = SetTaxItem()
            If obj.InsertItem(item) Then
                MsgBox("税率の登録が完了しました。", MsgBoxStyle.Information, "税率マスタ")
                GetTaxItems()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")

        Finally
            If obj Is Nothing = False Then obj.Dispose()
            obj = Nothing
            item = Nothing
        End Try
    End Sub
    Private Sub btn_btn_cleartax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cleartax.Click
        ClearTaxControls()
    End Sub

    ''' <summary>
    ''' Editing needs a loaded row, which lb_tax_id shows. Validation uses the edit-mode overlap
    ''' query, which skips rows by ID comparison.
    ''' </summary>
    Private Sub btn_edittax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_edittax.Click
        If lb_tax_id.Text.Trim = "" Then Exit Sub
        If CheckTaxValues(False) = False Then Exit Sub

        Dim obj As SqlTax, item As TaxInfo
        Try
            obj = New SqlTax()
            item = SetTaxItem()
            If obj.UpdateItem(item) Then
                MsgBox("税率を修正しました。", MsgBoxStyle.Information, "税率マスタ")
                GetTaxItems()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If obj Is Nothing = False Then obj.Dispose()
            obj = Nothing
            item = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is deleted unless the user answers OK. The ID is converted to Decimal for
    ''' DelAaxitem, and a conversion failure lands in the Catch.
    ''' </summary>
    Private Sub btn_deltax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_deltax.Click
        If lb_tax_id.Text.Trim = "" Then Exit Sub
        Dim obj As SqlTax
        If MsgBox("税率を削除します、よろしいですか。", MsgBoxStyle.OKCancel, "税率マスタ") = MsgBoxResult.Ok Then
            Try
                obj = New SqlTax()
                If obj.DelAaxitem(CType(lb_tax_id.Text.Trim, System.Decimal)) Then
                    MsgBox("税率を削除しました。", MsgBoxStyle.Information, "税率マスタ")
                    GetTaxItems()
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                If obj Is Nothing = False Then obj.Dispose()
                obj = Nothing
            End Try
        End If
    End Sub
#End Region

#Region "見積書請求書のExcel関連"
    ''' <summary>
    ''' Reloads the combo box with the distinct template number and name pairs and resets the hidden
    ''' ID label and the file name. As a result, the form shows no template until the user picks
    ''' one.
    ''' </summary>
    Private Sub GetExcelSetName()
        Dim obj As SqlBasic
        Dim ds As DataSet
        Try
            obj = New SqlBasic()
            ds = New DataSet()
            lb_id.Visible = False
            lb_id.Text = ""
            txt_filename.Text = ""
            cmb_excelname.DataSource = Nothing
            ' Assigning DataSource or SelectedIndex raises SelectedIndexChanged, which would load
            ' a template. The handler is detached while rebinding and reattached after the
            ' selection is cleared, or by the Finally if loading fails.
            RemoveHandler cmb_excelname.SelectedIndexChanged, AddressOf cmb_excelname_SelectedIndexChanged
            obj.GetItems("select DISTINCT EXECL_NO,EXECL_NAME from M_EXECL", ds, "table", New OleDb.OleDbParameter() {})
            cmb_excelname.DataSource = ds.Tables(0)
            cmb_excelname.DisplayMember = "EXECL_NAME"
            cmb_excelname.ValueMember = "EXECL_NO"
            cmb_excelname.SelectedIndex = -1
            AddHandler cmb_excelname.SelectedIndexChanged, AddressOf cmb_excelname_SelectedIndexChanged
            ' SelectedIndex is already -1 here, and the handler returns early at -1, so this line
            ' loads no template.
            cmb_excelname.Text = ""
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If obj Is Nothing = False Then obj.Dispose()
            obj = Nothing
            If ds Is Nothing = False Then ds.Dispose()
            ds = Nothing
            RemoveHandler cmb_excelname.SelectedIndexChanged, AddressOf cmb_excelname_SelectedIndexChanged
            AddHandler cmb_excelname.SelectedIndexChanged, AddressOf cmb_excelname_SelectedIndexChanged
        End Try
    End Sub

    ''' <summary>
    ''' On every repaint the current row of a bound, non-empty view is selected again, which keeps
    ''' it highlighted. CType of a Nothing DataSource gives Nothing, which the next check catches.
    ''' </summary>
    Private Sub dg_excel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_excel.Paint
        Dim dv As DataView = CType(dg_excel.DataSource, DataView)
        If dv Is Nothing = True Then Exit Sub
        If dv.Count < 1 Then Exit Sub
        dg_excel.Select(dg_excel.CurrentCell.RowNumber)
    End Sub


    ''' <summary>
    ''' The view is made read-only before binding, so the grid cannot change the template's rows.
    ''' The filter hides keywords with no cell position: a row with COLVALUES "B" and ROWVALUES 3
    ''' shows, but a row with COLVALUES "0" does not.
    ''' </summary>
    Private Function GataGridFresh_Excel(ByVal dv As DataView)
        dv.AllowDelete = False
        dv.AllowEdit = False
        dv.AllowNew = False
        dg_excel.DataSource = dv
        dv.RowFilter = "COLVALUES<>'0' and ROWVALUES<>0"
        AdjustColWidth(dg_excel, "table", New Integer() {0, 1, 2}, False)
    End Function

    ''' <summary>
    ''' Only DISPLAYNAME, LOOKNAME and DISPLAY get styles here, with Japanese headers. COLVALUES and
    ''' ROWVALUES still travel in the bound view.
    ''' </summary>
    Private Sub SetDataGridStyles_Excel()
        dg_excel.TableStyles.Clear()
        Dim myGridStyle As New DataGridTableStyle
        SetDataGridStyles(myGridStyle, "DISPLAYNAME", "キーワード", "table")
        SetDataGridStyles(myGridStyle, "LOOKNAME", "項目名", "table")
        SetDataGridStyles(myGridStyle, "DISPLAY", "セル位置", "table")
        dg_excel.TableStyles.Add(myGridStyle)
    End Sub

    ''' <summary>
    ''' Builds the keyword list for a template. flag True adds 7 estimate keywords and False adds 7
    ''' invoice keywords, and both cases then add the same 14 keywords, giving 21 rows. COLVALUES,
    ''' ROWVALUES and DISPLAY stay empty for the caller to fill.
    ''' </summary>
    Private Function InExcelDataTable(ByVal flag As Boolean) As DataTable
        Dim table As DataTable = New DataTable("table")
        With table.Columns
            .Add("DISPLAYNAME", GetType(String))
            .Add("LOOKNAME", GetType(String))
            .Add("COLVALUES", GetType(String))
            .Add("ROWVALUES", GetType(Decimal))
            .Add("DISPLAY", GetType(String))
        End With

        ' DISPLAYNAME is the primary key, so adding the same keyword twice throws.
        ' $$SUM_TOTAL_TAX$$ appears in both branches but only one branch runs per call.
        Dim PrimaryKeyColumns() As DataColumn = New DataColumn(0) {}
        PrimaryKeyColumns(0) = table.Columns("DISPLAYNAME")
        table.PrimaryKey = PrimaryKeyColumns
        Dim rows As DataRow
        If flag = True Then
            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$M_NO$$"
            rows.Item("LOOKNAME") = "見積書No"
            table.Rows.Add(rows)

            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$M_CREDATE$$"
            rows.Item("LOOKNAME") = "見積書作成日"
            table.Rows.Add(rows)

            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$NOUHIN$$"
            rows.Item("LOOKNAME") = "納品場所"
            table.Rows.Add(rows)

            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$NOUHIN_DATE$$"
            rows.Item("LOOKNAME") = "納品日"
            table.Rows.Add(rows)

            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$M_YUKOUDATE$$"
            rows.Item("LOOKNAME") = "見積書有効日"
            table.Rows.Add(rows)

            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$M_NAME$$"
            rows.Item("LOOKNAME") = "見積書名称"
            table.Rows.Add(rows)

            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$SUM_TOTAL_TAX$$"
            rows.Item("LOOKNAME") = "御見積り金額"
            table.Rows.Add(rows)
        Else
            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$S_NO$$"
            rows.Item("LOOKNAME") = "請求書NO"
            table.Rows.Add(rows)

            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$S_DATE$$"
            rows.Item("LOOKNAME") = "請求日"
            table.Rows.Add(rows)

            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$S_SHIHARAIDATE$$"
            rows.Item("LOOKNAME") = "支払期限"
            table.Rows.Add(rows)

            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$SS_NAME$$"
            rows.Item("LOOKNAME") = "請求書名称"
            table.Rows.Add(rows)

            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$SUM_TOTAL_TAX$$"
            rows.Item("LOOKNAME") = "御請求合計金額"
            table.Rows.Add(rows)

            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$SATES$$"
            rows.Item("LOOKNAME") = "未回収/回収済み"
            table.Rows.Add(rows)

            rows = table.NewRow
            rows.Item("DISPLAYNAME") = "$$EMP_NAME$$"
            rows.Item("LOOKNAME") = "対象スタッフ"
            table.Rows.Add(rows)
        End If
        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$CUSTOMER_NAME$$"
        rows.Item("LOOKNAME") = "顧客名"
        table.Rows.Add(rows)


        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$SHIHARAI$$"
        rows.Item("LOOKNAME") = "支払方法"
        table.Rows.Add(rows)

        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$KEISYOU$$"
        rows.Item("LOOKNAME") = "敬称"
        table.Rows.Add(rows)

        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$S_NAME$$"
        rows.Item("LOOKNAME") = "商品名"
        table.Rows.Add(rows)

        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$TEIKA$$"
        rows.Item("LOOKNAME") = "定価"
        table.Rows.Add(rows)

        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$KAKE$$"
        rows.Item("LOOKNAME") = "掛け率"
        table.Rows.Add(rows)

        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$TANKA$$"
        rows.Item("LOOKNAME") = "単価"
        table.Rows.Add(rows)

        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$TANI$$"
        rows.Item("LOOKNAME") = "単位"
        table.Rows.Add(rows)

        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$SURYO$$"
        rows.Item("LOOKNAME") = "数量"
        table.Rows.Add(rows)

        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$TOTAL$$"
        rows.Item("LOOKNAME") = "商品ごとの合計"
        table.Rows.Add(rows)

        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$SUM_TOTAL$$"
        rows.Item("LOOKNAME") = "小計"
        table.Rows.Add(rows)


        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$TAX$$"
        rows.Item("LOOKNAME") = "税額"
        table.Rows.Add(rows)

        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$SUM_TOTAL_TAXIN$$"
        rows.Item("LOOKNAME") = "税込み合計金額"
        table.Rows.Add(rows)

        rows = table.NewRow
        rows.Item("DISPLAYNAME") = "$$BIKOU$$"
        rows.Item("LOOKNAME") = "備考"
        table.Rows.Add(rows)

        Return table
    End Function


    ''' <summary>
    ''' Index -1 comes from clearing the selection, so nothing is loaded then. SelectedValue is the
    ''' EXECL_NO column, because that is what GetExcelSetName set as ValueMember.
    ''' </summary>
    Private Sub cmb_excelname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_excelname.SelectedIndexChanged
        If cmb_excelname.SelectedIndex = -1 Then Exit Sub
        Dim obj As SqlExcel
        Dim item As ExcelInfo
        Try
            obj = New SqlExcel()
            item = New ExcelInfo()
            item = obj.GetItemByName(cmb_excelname.SelectedValue)
            cmb_excelname.SelectedValue = item.ProEXECL_NO
            lb_id.Text = item.ProEXECL_NO
            ' ProBS 0 marks an estimate template, and any other value marks an invoice, matching
            ' the values the add handler writes.
            If item.ProBS = 0 Then
                rb_mits.Checked = True
                rb_skyu.Checked = False
            Else
                rb_mits.Checked = False
                rb_skyu.Checked = True
            End If
            ' Clearing mfilename means the add button does nothing until a new file is chosen.
            ' m_file_name keeps the stored file name of the loaded template.
            mfilename = ""
            txt_filename.Text = item.ProFILE_NAME
            m_file_name = item.ProFILE_NAME
            GataGridFresh_Excel(item.ProEXECLITEMS)


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If obj Is Nothing = False Then obj.Dispose()
            obj = Nothing
            item = Nothing
        End Try
    End Sub


    Private Sub btn_addexcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_addexcel.Click
        If dg_excel.DataSource Is Nothing = True Then Exit Sub
        If txt_filename.Text.Trim = "" Then Exit Sub
        If mfilename = "" Then Exit Sub
        Dim obj As SqlExcel
        Try
            Dim dv As New DataView
            ' The grid's own DataView, with its row filter, becomes ProEXECLITEMS, so the item
            ' carries the same view the grid shows.
            dv = dg_excel.DataSource
            If CheckExcelValues(dv) = False Then Exit Sub
            obj = New SqlExcel()
            Dim item As New ExcelInfo
            item.ProEXECL_NAME = cmb_excelname.Text.Trim
            item.ProUPDATE = Now
            If rb_mits.Checked = True Then
                item.ProBS = 0
            Else
                item.ProBS = 1
            End If
            item.ProEXECLITEMS = dv
            item.ProFILE_NAME = txt_filename.Text.Trim

            ' The parameter name is only a label, since OleDb matches the single ? by position.
            Dim paras As New OleDb.OleDbParameter("LABEL_NAME", OleDb.OleDbType.LongVarChar)
            paras.Value = cmb_excelname.Text.Trim
            ' Names and file names are checked separately, so a new template must differ from
            ' every stored one in both.
            If obj.WetherExist("select EXECL_NAME from M_EXECL where EXECL_NAME=? ", New OleDb.OleDbParameter() {paras}) = True Then
                MsgBox("既に同じ名前が登録されています。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
                Exit Sub
            End If
            paras = New OleDb.OleDbParameter("FILE_NAME", OleDb.OleDbType.LongVarChar)
            paras.Value = txt_filename.Text.Trim
            If obj.WetherExist("select EXECL_NAME from M_EXECL where FILE_NAME=? ", New OleDb.OleDbParameter() {paras}) = True Then
                MsgBox("既に同じファイル名が登録されています。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
                Exit Sub
            End If

            Dim to_floder As String
            ' The target folder comes from the ExcelFolder appSettings key and is created if it
            ' does not exist. The copy overwrites a file of the same name there and is skipped if
            ' the source path no longer exists.
            to_floder = System.Configuration.ConfigurationSettings.AppSettings("ExcelFolder")
            If Directory.Exists(to_floder) = False Then
                Directory.CreateDirectory(to_floder)
            End If
            If System.IO.File.Exists(mfilename) = True Then
                System.IO.File.Copy(mfilename, to_floder + "\" + txt_filename.Text.Trim, True)
            End If
            ' The last argument to WetherCanAdd matches ProBS, and the message quotes the second
            ' argument, 1, as the maximum number of templates of that kind.
            If item.ProBS = 1 Then
                'if can add
                If WetherCanAdd("M_EXECL", 1D, obj, 1D) = False Then
                    MsgBox("請求書登録可能数は最大" & 1D & "件までです。", MsgBoxStyle.Information, "試用制限")
                    Exit Sub
                End If
                If obj.InsertItem(item) Then
                    MsgBox("請求書フォーマットを設定しました。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
                    GetExcelSetName()
                End If
            Else

                'if can add
                If WetherCanAdd("M_EXECL", 1D, obj, 0D) = False Then
                    MsgBox("見積り書登録可能数は最大" & 1D & "件までです。", MsgBoxStyle.Information, "試用制限")
                    Exit Sub
                End If

                ' Success refreshes the combo box through GetExcelSetName, which also clears the
                ' file name box and the selection.
                If obj.InsertItem(item) Then
                    MsgBox("見積書フォーマットを設定しました。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
                    GetExcelSetName()
                    mfilename = ""
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If obj Is Nothing = False Then obj.Dispose()
            obj = Nothing
        End Try
    End Sub

#End Region
#End Region
End Class
