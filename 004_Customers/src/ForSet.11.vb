' Imports CSV product rows into M_PRODUCT and shows the tax-rate table on the ForSet form. The
' user picks a file, and Read_Product loads each line into mdst_product_input and shows it under
' generic "CSVカラム" headers. The field-selection dialog then fills mdst_select, whose rows sorted
' by ORDER_ID give a product column name for each grid column, and it renames the headers. The
' insert button builds a positional insert command and an update-by-ITEM_NO command from that
' mapping. It passes both, with the rows and the mbln flag, to SqlProduct.InsertItems. The tax
' half loads M_TAX, highest TAX_ID first, into dg_tax and copies the chosen record into the edit
' controls through GetTaxInfo.
Imports System.Data.OleDb

Partial Public Class ForSet
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

#Region "CSV商品の取り込み"

    ''' <summary>CSV商品表示</summary>
    Private Sub Read_Product()
        ' Reads the file named in txt_product_path one line at a time into table 0 of
        ' mdst_product_input. It then builds one grid column style per table column and binds
        ' dg_product_input. The product-count limit is checked before each line is read, so lines
        ' stored before the limit stay loaded and are still shown.
        Dim mdb As SqlBasic
        Dim drRow As DataRow
        Dim rd As System.IO.StreamReader
        Dim blnFist As Boolean = False
        Dim strLine As String
        Dim strSplit() As String
        Dim i As Integer
        ' Count starts as the number of ITEM_NO values already in M_PRODUCT. It rises by one for
        ' each CSV line whose first field is blank or "*"; lines with any other first field leave
        ' it unchanged.
        Dim Count As Decimal

        Try
            mdb = New SqlBasic
            Me.Cursor = Cursors.WaitCursor

            ' A missing file returns without a message. The Finally block still disposes mdb and
            ' restores the cursor.
            If System.IO.File.Exists(txt_product_path.Text.Trim) = False Then Return

            ' The file is read as Shift-JIS, the encoding the product CSV export writes.
            rd = New System.IO.StreamReader(txt_product_path.Text.Trim, System.Text.Encoding.GetEncoding("shift-jis"))
            'レコード数　商品の制限をかける
            Count = mdb.GetFirstColFirstRowValuedel("select count(ITEM_NO) from M_PRODUCT")

            Do
                ' The limit applies only while Bln_Registrat is False. Example: with 8 products
                ' stored and lines "*,A", ",B", "X1,C", the first line raises Count to 9 and the
                ' second to 10. The check before the third read then shows the message and leaves
                ' the loop, so "X1,C" is never read.
                If Bln_Registrat = False Then
                    If Count >= 10 Then
                        MsgBox("商品登録可能数は最大" & CStr(10) & "件までです。", MsgBoxStyle.Information, "試用制限")
                        Exit Do
                    End If
                End If

                'ユーザーデータを1行読み込む
                strLine = rd.ReadLine

                ' ReadLine returns Nothing at end of file, which skips this block and also ends
                ' the loop.
                If strLine IsNot Nothing Then

                    'CSV保存された文字列をカンマ毎に配列に
                    strSplit = Split(strLine, ",")

                    ' Split breaks on every comma, so "a,b,,c" gives 4 fields. The first line
                    ' fixes the column count, and that first line is also stored as a data row. A
                    ' later line with more fields makes drRow(i) fail past the last column, which
                    ' the general Catch reports; a line with fewer fields leaves its trailing
                    ' columns unset.
                    If blnFist = False Then
                        '列作成（CSVの１行目にテーブル列数分）
                        InProductDataSet(strSplit.Length)
                    End If

                    'レコード作成
                    drRow = mdst_product_input.Tables(0).NewRow

                    ' Marks that at least one line was read, so table columns are created only
                    ' once and the empty-file check after the loop can tell the two cases apart.
                    blnFist = True

                    For i = 0 To strSplit.Length - 1
                        ' The first field is normalised. A blank value is stored as "*" and
                        ' counted; an explicit "*" is stored and counted too; any other value is
                        ' stored trimmed and not counted.
                        If i = 0 Then
                            If IsDBNull(strSplit(i)) = False Then
                                If strSplit(i).Trim = "" Then
                                    drRow(i) = "*"
                                    Count += 1
                                Else
                                    If strSplit(i).Trim = "*" Then
                                        Count += 1
                                    End If
                                    drRow(i) = strSplit(i).Trim
                                End If
                            Else
                                drRow(i) = "*"
                                Count += 1
                            End If
                        Else
                            ' All other fields are stored trimmed, with no check on their content.
                            If IsDBNull(strSplit(i)) = False Then
                                drRow(i) = strSplit(i).Trim
                            End If
                        End If
                    Next

                    mdst_product_input.Tables(0).Rows.Add(drRow)
                    '改行
                    drRow = mdst_product_input.Tables(0).NewRow

                End If

            Loop Until strLine Is Nothing

            If mdst_product_input Is Nothing Then Return
            ' If the file had no lines, Reset drops the tables. The Tables.Count check that
            ' follows then unbinds the grid and returns.
            If blnFist = False Then mdst_product_input.Reset()
            If mdst_product_input.Tables.Count = 0 Then
                dg_product_input.DataSource = Nothing
                Return
            End If

            ' Closes the reader before the grid is built; the Finally block closes it again only
            ' if it is still set.
            If IsNothing(rd) = False Then rd.Close()

            'データセットの列分クラスをカスタムする＝データグリッドに列分作成
            SetDataGridStyles_Product_input(mdst_product_input.Tables(0).Columns.Count())
            'データセットより表表示
            GataGridFresh_Product_input(mdst_product_input)

        Catch ex As System.IO.DirectoryNotFoundException
            ' Style 48 shows the exclamation icon; every Catch here reports the error and then
            ' falls through to the Finally cleanup.
            MsgBox(ex.Message, 48, "エラー")
        Catch ex As ArgumentException
            Dim strMsg As Object = ""
            strMsg = strMsg & "パラメータが不正です。" & vbCrLf
            strMsg = strMsg & ex.Message
            MsgBox(strMsg, 48, "エラー")
        Catch ex As Exception
            Dim strMsg As Object = Nothing
            strMsg = strMsg & ex.Message
            MsgBox(strMsg, 48, "エラー")
        Finally

            ' Runs on every path, including the early Returns above, so the cursor never stays as
            ' the wait cursor.
            If IsNothing(rd) = False Then rd.Close()
            rd = Nothing

            If IsNothing(mdb) = False Then mdb.Dispose()
            mdb = Nothing

            Me.Cursor = Cursors.Default

            strSplit = Nothing
        End Try
    End Sub

    ''' <summary>CSVフィールドの選択へ移動</summary>
    Private Sub btn_fildset_product_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fildset_product.Click
        ' Opens the field-selection dialog for the loaded CSV rows. The dialog needs at least one
        ' loaded row, otherwise the click does nothing.
        Dim frm As ForSelect_C_CSV_Filds_product

        If mdst_product_input.Tables.Count = 0 Then Exit Sub
        If mdst_product_input.Tables(0).Rows.Count = 0 Then Exit Sub

        frm = New ForSelect_C_CSV_Filds_product

        With frm
            .FormMode = ForSelect_C_CSV_Filds_product.EnumFormMode.use

            ' If the dialog cannot prepare itself, it is disposed without being shown.
            If .SetFrom() = False Then
                .Dispose()
                Exit Sub
            End If

            .SetMdst_Customer = mdst_product_input
            .ShowDialog()
            ' Results are copied only when the dialog ends in the Register state. mdst_select then
            ' drives both SQL commands built in btn_product_input_Click, and mbln is passed on to
            ' InsertItems.
            If .FormState = ForSelect_C_CSV_Filds_product.EnumFormEnd.Register Then
                '保存処理
                mdst_select = .GetMdst_Select
                mbln = .FistFildName
                RefreshDataGridStyles_Product_new_name()
            Else
                'キャンセル処理
            End If
            .Dispose()
        End With

    End Sub

    ''' <summary>CSV商品表示</summary>
    Private Sub btn_read_product_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_read_product.Click
        Read_Product()
    End Sub

    ''' <summary>CSV商品読み込み</summary>
    Private Sub btn_path_product_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_path_product.Click

        Dim dlg_study_admin As DialogResult

        'ダイヤログ初期設定
        With OpenFileDialog1
            .Filter = "CSVファイル (*.CSV)|*.CSV|全てのファイル (*.*)|*.*"
        End With

        dlg_study_admin = OpenFileDialog1.ShowDialog()
        If dlg_study_admin = DialogResult.OK Then

            ' Only stores the chosen path; nothing is read until the read button calls
            ' Read_Product.
            txt_product_path.Text = OpenFileDialog1.FileName

        End If

    End Sub

    ''' <summary>挿入処理</summary>
    Private Sub btn_product_input_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_product_input.Click
        Dim cmd As Data.OleDb.OleDbCommand
        Dim cmd_update As System.Data.OleDb.OleDbCommand
        Dim sp As SqlProduct
        ' Stays -1 unless GetUpCmdPares_product finds an ITEM_NAME mapping; it is passed to
        ' InsertItems with the commands.
        Dim intIndex As Integer = -1

        ' Both the CSV rows and a field mapping must exist, so the read and field-selection steps
        ' must come first.
        If mdst_product_input.Tables.Count = 0 Then Exit Sub
        If mdst_product_input.Tables(0).Rows.Count = 0 Then Exit Sub

        If mdst_select.Tables.Count = 0 Then Exit Sub
        If mdst_select.Tables(0).Rows.Count = 0 Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Both commands are built once from the same mapping; their parameter values are set
            ' per row inside InsertItems.
            cmd = IntAddCmd_product(mdst_select)
            cmd_update = IntUpCmdByC_Id_product(mdst_select, intIndex)
            sp = New SqlProduct

            pbr_product.Visible = True

            ' The tab control and radio buttons stay disabled during the import. The Finally block
            ' re-enables them whether InsertItems succeeds, returns False or throws.
            Me.TabControl1.Enabled = False
            rb_1.Enabled = False
            rb_2.Enabled = False

            If sp.InsertItems(mdst_product_input, cmd, cmd_update, intIndex, pbr_product, mbln) = True Then
                MsgBox("商品を取み込みました。", 64, "商品情報")
                ' On success, the flag, the path and the CSV rows are reset, and the product list
                ' is reloaded. Clear removes rows but keeps the columns, and mdst_select is left
                ' as it is, so the same mapping is reused for the next import.
                mbln = False
                txt_product_path.Text = ""
                mdst_product_input.Clear()
                GetProductItems()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally

            Me.Cursor = Cursors.Default

            Me.TabControl1.Enabled = True
            Me.rb_1.Enabled = True
            Me.rb_2.Enabled = True

            pbr_product.Visible = False

            ' Each object is disposed only if it was created, because an exception can occur
            ' before any of them is assigned.
            If IsNothing(sp) = False Then sp.Dispose()
            sp = Nothing

            If IsNothing(cmd) = False Then cmd.Dispose()
            cmd = Nothing

            If IsNothing(cmd_update) = False Then cmd_update.Dispose()
            cmd_update = Nothing

        End Try

    End Sub

#Region "商品Command作成"
    ''' <summary>項目列指定なし用</summary>
    ''' <history>
    '''<para>090704 追加</para>
    ''' </history>
    Private Function IntAddCmd_product(ByVal dst As DataSet) As OleDbCommand

        ' Builds "insert into M_PRODUCT(...)values(...)" from the mapping rows. Each known
        ' C_OUT_FILD_VALUE adds one column, one "?" and one typed parameter; unknown names add
        ' nothing. Example: ITEM_NO at ORDER_ID 1 and GENKA at ORDER_ID 2 give "insert into
        ' M_PRODUCT(ITEM_NO,GENKA)values(?,?)".
        Dim cmd As New OleDbCommand
        Dim dv As DataView
        Dim parame As OleDbParameter 'パラメーター

        Dim strCommand As String = "insert into M_PRODUCT("
        Dim strValues As String = "values("

        dv = dst.Tables(0).DefaultView 'データビュー作成
        ' OleDb matches "?" placeholders by position, so sorting by ORDER_ID keeps the column list
        ' and the Parameters collection in the same order.
        dv.Sort = "ORDER_ID asc "

        For i As Decimal = 0 To dv.Count - 1
            Select Case dv.Item(i)("C_OUT_FILD_VALUE") 'テーブルのデータストアの名前から
                Case "ITEM_NO"
                    strCommand += "ITEM_NO,"
                    strValues += "?,"
                    parame = New OleDbParameter("ITEM_NO", OleDbType.VarChar, 32)
                    ' Each parameter starts with a default value (here "0", elsewhere -1, 0, "" or
                    ' Now) until a caller sets it.
                    parame.Value = "0"
                    cmd.Parameters.Add(parame)
                Case "ITEM_CATEGORY1"
                    strCommand += "ITEM_CATEGORY1,"
                    strValues += "?,"
                    parame = New OleDbParameter("ITEM_CATEGORY1", OleDbType.Decimal)
                    parame.Value = -1
                    cmd.Parameters.Add(parame)
                Case "ITEM_CATEGORY2"
                    strCommand += "ITEM_CATEGORY2,"
                    strValues += "?,"
                    parame = New OleDbParameter("ITEM_CATEGORY2", OleDbType.Decimal)
                    parame.Value = -1
                    cmd.Parameters.Add(parame)
                Case "ITEM_CATEGORY3"
                    strCommand += "ITEM_CATEGORY3,"
                    strValues += "?,"
                    parame = New OleDbParameter("ITEM_CATEGORY3", OleDbType.Decimal)
                    parame.Value = -1
                    cmd.Parameters.Add(parame)
                Case "ITEM_NAME"
                    strCommand += "ITEM_NAME,"
                    strValues += "?,"
                    parame = New OleDbParameter("ITEM_NAME", OleDbType.VarChar, 64)
                    parame.Value = ""
                    cmd.Parameters.Add(parame)
                Case "GENKA"
                    strCommand += "GENKA,"
                    strValues += "?,"
                    parame = New OleDbParameter("GENKA", OleDbType.Currency)
                    parame.Value = 0
                    cmd.Parameters.Add(parame)
                Case "TEIKA"
                    strCommand += "TEIKA,"
                    strValues += "?,"
                    parame = New OleDbParameter("TEIKA", OleDbType.Currency)
                    parame.Value = 0
                    cmd.Parameters.Add(parame)
                Case "BAIKA"
                    strCommand += "BAIKA,"
                    strValues += "?,"
                    parame = New OleDbParameter("BAIKA", OleDbType.Currency)
                    parame.Value = 0
                    cmd.Parameters.Add(parame)
                Case "SURYO"
                    strCommand += "SURYO,"
                    strValues += "?,"
                    parame = New OleDbParameter("SURYO", OleDbType.Currency)
                    parame.Value = 0
                    cmd.Parameters.Add(parame)
                Case "TANI"
                    strCommand += "TANI,"
                    strValues += "?,"
                    parame = New OleDbParameter("TANI", OleDbType.Decimal)
                    parame.Value = 0
                    cmd.Parameters.Add(parame)
                Case "C_UPDATE"
                    strCommand += "C_UPDATE,"
                    strValues += "?,"
                    parame = New OleDbParameter("C_UPDATE", OleDbType.Date)
                    parame.Value = Now
                    cmd.Parameters.Add(parame)

            End Select
        Next

        ' Removes the trailing comma left by the last appended item before closing each list.
        strCommand = strCommand.Trim.Substring(0, strCommand.Trim.Length - 1)
        strCommand = strCommand & ")"
        strValues = strValues.Trim.Substring(0, strValues.Trim.Length - 1)
        strValues = strValues & ")"

        cmd.CommandText = strCommand & strValues

        Return cmd

    End Function

    ''' <summary>商品更新コマンド 商品ID　に対して</summary>
    ''' <remarks>項目列作成 + 機器マスタ検索条件</remarks>
    ''' <history>
    ''' <para>090714 名前JAN更新対象外</para>
    ''' <para>090714 作成</para>
    '''</history>
    Private Function IntUpCmdByC_Id_product(ByVal dst As DataSet, ByRef index As Integer) As OleDbCommand
        ' Wraps the SET clause from GetUpCmdPares_product with a key condition. Example: a mapping
        ' of ITEM_NO, ITEM_NAME and GENKA gives "update M_PRODUCT set ITEM_NAME=?,GENKA=?  where
        ' ITEM_NO=? ". Its parameters are ITEM_NAME, GENKA and ITEM_NO_Old, in that order.
        Dim cmd As New OleDbCommand
        Dim parame As OleDbParameter
        GetUpCmdPares_product(cmd, dst, index)
        ' Strips the trailing comma from the SET clause.
        cmd.CommandText = cmd.CommandText.Trim.Substring(0, cmd.CommandText.Trim.Length - 1)

        ' The key parameter is added after all SET parameters because its "?" comes last in the
        ' statement text.
        parame = New OleDbParameter("ITEM_NO_Old", OleDbType.VarChar, 32)
        cmd.Parameters.Add(parame)
        cmd.CommandText = cmd.CommandText & "  where ITEM_NO=? "

        Return cmd
    End Function

    ''' <summary> 更新コマンド(SET句)を作成</summary>
    ''' <remarks>機器マスタ範囲 商品ID以外 C_update</remarks>
    ''' <history>
    ''' <para>090714 CSV更新対象から名前JAN特殊属性を除外</para>
    ''' <para>090714 戻り値削除 項目列指定作成分</para>
    ''' <para>090714 通常更新に変更 戻り値にパラメータ数を追加</para>
    ''' <para>090707 製品項目　特殊属性(空白CSV元無し)未作成</para>
    '''</history>
    Private Function GetUpCmdPares_product(ByVal cmd As Data.OleDb.OleDbCommand, ByVal dst As DataSet, ByRef index As Integer) As Object

        ' Writes the SET clause into the caller's command and adds its parameters in ORDER_ID
        ' order. ITEM_NO has no case here, so the key column is never updated. The return value is
        ' always Nothing; the results come through cmd and index.
        Dim strKey As String '取り出しキー
        Dim dv As DataView '取り出しビュー
        Dim strCommand As String = "update M_PRODUCT set " 'コマンド文字列
        Dim parame As OleDbParameter 'パラメーター

        dv = dst.Tables(0).DefaultView 'データビュー作成
        dv.Sort = "ORDER_ID asc "

        For i As Decimal = 0 To dv.Count - 1
            '製品項目型切り分け
            Select Case dv.Item(i)("C_OUT_FILD_VALUE")
                Case "ITEM_CATEGORY1"
                    strCommand += "ITEM_CATEGORY1=?,"
                    parame = New OleDbParameter("ITEM_CATEGORY1", OleDbType.Decimal)
                    parame.Value = -1
                    cmd.Parameters.Add(parame)
                Case "ITEM_CATEGORY2"
                    strCommand += "ITEM_CATEGORY2=?,"
                    parame = New OleDbParameter("ITEM_CATEGORY2", OleDbType.Decimal)
                    parame.Value = -1
                    cmd.Parameters.Add(parame)
                Case "ITEM_CATEGORY3"
                    strCommand += "ITEM_CATEGORY3=?,"
                    parame = New OleDbParameter("ITEM_CATEGORY3", OleDbType.Decimal)
                    parame.Value = -1
                    cmd.Parameters.Add(parame)
                Case "ITEM_NAME"
                    strCommand += "ITEM_NAME=?,"
                    parame = New OleDbParameter("ITEM_NAME", OleDbType.VarChar, 64)
                    parame.Value = ""
                    cmd.Parameters.Add(parame)
                    ' index is the row's position in the sorted view, not in the parameter list.
                    ' With ITEM_NO at view position 0 and ITEM_NAME at 1, index becomes 1 even
                    ' though ITEM_NAME is parameter 0.
                    index = CInt(i)
                Case "GENKA"
                    strCommand += "GENKA=?,"
                    parame = New OleDbParameter("GENKA", OleDbType.Currency)
                    parame.Value = 0
                    cmd.Parameters.Add(parame)
                Case "TEIKA"
                    strCommand += "TEIKA=?,"
                    parame = New OleDbParameter("TEIKA", OleDbType.Currency)
                    parame.Value = 0
                    cmd.Parameters.Add(parame)
                Case "BAIKA"
                    strCommand += "BAIKA=?,"
                    parame = New OleDbParameter("BAIKA", OleDbType.Currency)
                    parame.Value = 0
                    cmd.Parameters.Add(parame)
                Case "SURYO"
                    strCommand += "SURYO=?,"
                    parame = New OleDbParameter("SURYO", OleDbType.Currency)
                    parame.Value = 0
                    cmd.Parameters.Add(parame)
                Case "TANI"
                    strCommand += "TANI=?,"
                    parame = New OleDbParameter("TANI", OleDbType.Decimal)
                    parame.Value = 0
                    cmd.Parameters.Add(parame)
                Case "C_UPDATE"
                    strCommand += "C_UPDATE=?,"
                    parame = New OleDbParameter("C_UPDATE", OleDbType.Date)
                    parame.Value = Now
                    cmd.Parameters.Add(parame)

            End Select
        Next

        cmd.CommandText = strCommand


        Return Nothing
    End Function
#End Region

#Region " データグリッド "

#Region " Paint "

    ''' <summary>行選択を可能にする</summary>
    ''' <remarks></remarks>
    ''' <History>090805 作成</History>
    Private Sub dg_product_input_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_product_input.Paint
        ' On each repaint, selects the current row so the whole row stays highlighted. This is
        ' skipped before the first bind and while the view is empty.
        Dim dv As DataView '選択ビュー
        dv = CType(dg_product_input.DataSource, DataView) '作成ビュー

        If dv Is Nothing Then Exit Sub '初回実行
        If dv.Count < 1 Then Exit Sub
        dg_product_input.Select(dg_product_input.CurrentCell.RowNumber)

    End Sub

    ''' <summary>
    ''' Same row-highlight behaviour as dg_product_input_Paint, applied to the tax grid.
    ''' </summary>
    Private Sub Dg_dg_tax_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_tax.Paint
        Dim dv As DataView '選択ビュー
        dv = CType(dg_tax.DataSource, DataView) '作成ビュー

        If dv Is Nothing Then Exit Sub '初回実行
        If dv.Count < 1 Then Exit Sub
        dg_tax.[Select](dg_tax.CurrentCell.RowNumber)
    End Sub

#End Region

#Region "商品データグリッド"
    ''' <summary>データグリッドに表示（毎回データセットからグリッド作成）</summary>
    ''' <remarks>共通処理あり</remarks>
    ''' <history>4.0</history>
    Private Function GataGridFresh_Product_input(ByVal dst As DataSet) As Object

        '行カスタムするビュークラスにデータセットセット
        Dim dv As DataView = dst.Tables("table").DefaultView
        ' The view is read-only, so the grid cannot add, edit or delete rows.
        dv.AllowDelete = False
        dv.AllowEdit = False
        dv.AllowNew = False

        '作ったビューにデータグリッドテーブルスタイル適用
        dg_product_input.DataSource = dv

        ' Collects the indexes 0 to n-1 of every table column for AdjustColWidth. Example: 3
        ' columns give {0,1,2}.
        Dim al As ArrayList = New ArrayList
        For i As Integer = 0 To dst.Tables("table").Columns.Count - 1
            al.Add(i)
        Next
        Dim intary As Integer() = CType(al.ToArray(GetType(Integer)), Integer())
        AdjustColWidth(dg_product_input, "table", intary, False)

    End Function
#End Region

    ''' <summary>
    ''' Rebuilds the single table style with count columns mapped to "Fild0" and onward, each headed
    ''' "CSVカラム" plus its index. Example: count 3 maps Fild0, Fild1 and Fild2. These mapping names
    ''' must match the input table's column names to show data.
    ''' </summary>
    Private Function SetDataGridStyles_Product_input(ByVal count As Decimal) As Object
        'セットする
        dg_product_input.TableStyles.Clear()

        'スタイル作成
        Dim dg_ts As New System.Windows.Forms.DataGridTableStyle
        For i As Integer = 0 To CInt(count - 1)
            SetDataGridStyles(dg_ts, "Fild" & CStr(i), "CSVカラム" & CStr(i), "table")
        Next

        ' コレクションに追加
        dg_product_input.TableStyles.Add(dg_ts)

    End Function

#End Region

    ''' <summary>フィールド選択画面からフィールド名変更</summary>
    Private Function RefreshDataGridStyles_Product_new_name() As Object
        ' Replaces each grid header, in column order, with C_OUT_FILD_NAME from the mapping sorted
        ' by ORDER_ID. The mapping must have at least as many rows as the grid has columns, or
        ' dv.Item fails. The method always returns Nothing.
        Dim dv As DataView
        Dim intRow As Integer
        Dim dgts As DataGridTextBoxColumn

        If mdst_select Is Nothing = False Then

            dv = mdst_select.Tables(0).DefaultView '項目紐ずけ
            dv.Sort = "ORDER_ID asc" '紐づけ置き換え用ビュー

            intRow = 0
            For Each dgts In dg_product_input.TableStyles.Item(0).GridColumnStyles '商品
                dgts.HeaderText = dv.Item(intRow)("C_OUT_FILD_NAME")
                intRow += 1
            Next
            dg_product_input.Refresh()


        End If
    End Function

#End Region

    ''' <summary>データセット読み込み</summary>
    ''' <remarks></remarks>
    Private Sub GetTaxItems()
        ' Reloads all M_TAX rows into mdst_tax and rebinds dg_tax. If any rows exist, it fills the
        ' edit controls from the first one; with no rows, the controls stay cleared and both date
        ' pickers are set to now.
        Dim td As TaxInfo
        Dim mdb As SqlTax

        Try
            td = New TaxInfo
            mdb = New SqlTax

            dg_tax.DataSource = Nothing ' Unbound before the refill: Mono's grid locks its current cell when its rows change under it.
            mdst_tax.Clear()
            ClearTaxControls()

            dtp_TAX_SDATE.Value = Now
            dtp_TAX_EDATE.Value = Now

            ' The aliases tax_num, TAX_SDATE_YMD and TAX_EDATE_YMD are the mapping names used by
            ' SetDataGridStyles_Tax for the formatted columns.
            mdb.GetItems("select *,tax as tax_num,TAX_SDATE AS TAX_SDATE_YMD,TAX_EDATE as TAX_EDATE_YMD from M_TAX order by TAX_ID desc ", mdst_tax, "table")

            GataGridFresh_Tax(mdst_tax)

            If mdst_tax Is Nothing Then Exit Sub

            ' Because the query sorts by TAX_ID descending, row 0 is the record with the highest
            ' TAX_ID.
            If mdst_tax.Tables(0).Rows.Count > 0 Then
                td = GetTaxInfo(mdst_tax.Tables(0).Rows(0).Item("TAX_ID"))
                SetTaxControls(td)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If IsNothing(mdb) = False Then mdb.Dispose()
            mdb = Nothing

            td = Nothing
        End Try

    End Sub


    ''' <summary>税率グリッド表示の毎回データセット再作成</summary>
    ''' <history>
    ''' <para>4.0</para>
    ''' </history>
    Private Function GataGridFresh_Tax(ByVal dst As DataSet) As Object

        '行カスタムするビュークラスにデータセットセット
        Dim dv As DataView = dst.Tables("table").DefaultView
        dv.AllowDelete = False
        dv.AllowEdit = False
        dv.AllowNew = False
        '作ったビューにデータグリッドテーブルスタイル適用
        dg_tax.DataSource = dv

        '幅の一括設定
        Dim column() As Integer = New Integer() {0, 1, 2, 3, 4}
        ' Indexes 0 to 4 cover the five column styles defined in SetDataGridStyles_Tax.
        AdjustColWidth(dg_tax, "table", column, False)

    End Function

    ''' <summary>データグリッドスタイルの項目紐づけ </summary>
    ''' <remarks>項目ごとの表示 手動</remarks>
    Private Sub SetDataGridStyles_Tax()
        'セットする
        dg_tax.TableStyles.Clear()

        'スタイル作成
        Dim dg_ts As New System.Windows.Forms.DataGridTableStyle

        ' ID and name use the shared helper. Rate and dates get their own text columns: the rate
        ' shows 8 as "8" and 1234.5 as "1,234.5", and the dates show as yyyy/MM/dd.
        SetDataGridStyles(dg_ts, "TAX_ID", "税率管理ID", "table")
        SetDataGridStyles(dg_ts, "TAX_NAME", "表示名称", "table")

        '項目ごとに表示方法が代わる
        Dim dgts As New DataGridTextBoxColumn
        With dgts
            .MappingName = "TAX_num"
            .Format = String.Format("#,##0.##")
            .HeaderText = "税率"
            .TextBox.AutoSize = True
            .Alignment = HorizontalAlignment.Right
        End With
        dg_ts.GridColumnStyles.Add(dgts)

        dgts = New DataGridTextBoxColumn
        With dgts
            .MappingName = "TAX_SDATE_YMD"
            ' Each date column starts with zero width.
            .Width = 0
            .Format = String.Format("yyyy/MM/dd")
            .HeaderText = "適用開始日"
            .TextBox.AutoSize = True
            .Alignment = HorizontalAlignment.Center
        End With
        dg_ts.GridColumnStyles.Add(dgts)

        dgts = New DataGridTextBoxColumn
        With dgts
            .MappingName = "TAX_EDATE_YMD"
            .Width = 0
            .Format = String.Format("yyyy/MM/dd")
            .HeaderText = "適用終了日"
            .TextBox.AutoSize = True
            .Alignment = HorizontalAlignment.Center
        End With
        dg_ts.GridColumnStyles.Add(dgts)

        dg_tax.TableStyles.Add(dg_ts)
    End Sub

    ''' <summary>税率グリッドフォカス変更</summary>
    Private Sub Dg_tax_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_tax.CurrentCellChanged
        Dim mdb As SqlTax
        Dim decId As Decimal
        Dim td As TaxInfo

        Try
            Me.Cursor = Cursors.WaitCursor

            mdb = New SqlTax

            ' Column 0 of the current row holds TAX_ID. A non-numeric cell makes the conversion
            ' fail, and the Catch shows the message.
            decId = CType(dg_tax.Item(dg_tax.CurrentRowIndex, 0), Double)

            ClearTaxControls()

            td = GetTaxInfo(decId)

            SetTaxControls(td)

        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally

            Me.Cursor = Cursors.Default

            If IsNothing(mdb) = False Then mdb.Dispose()
            mdb = Nothing

            td = Nothing
        End Try
    End Sub

    ''' <summary>税率レコードの取得（税率ID指定）</summary>
    Private Function GetTaxInfo(ByVal id As Decimal) As TaxInfo
        ' Returns the record from SqlTax.GetItemByKey. On an exception it shows the message and
        ' returns Nothing. Setting ti to Nothing in Finally does not change a value already
        ' returned.
        Dim mdb As SqlTax
        Dim ti As TaxInfo

        Try

            ti = New TaxInfo
            mdb = New SqlTax

            ti = mdb.GetItemByKey(id)

            Return ti

        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If IsNothing(mdb) = False Then mdb.Dispose()
            mdb = Nothing

            ti = Nothing
        End Try
    End Function

End Class
