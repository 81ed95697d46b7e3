' Prints label sheets and imports customers from a CSV file. For printing, btn_print_Click calls
' intpdoc to apply the selected print setting's margins and paper size to pdoc, then opens a
' preview whose rendering runs pdoc_PrintPage. For importing, the CSV is loaded into
' mdst_customer, a field-mapping dialog fills mdst_select and mbln, and btn_customer_input_Click
' builds OleDb commands from that mapping and passes everything to SqlCustomer.InsertItems. The
' order read, then map, then import is required, because reading a new file clears mdst_select and
' the import button exits while no mapping rows exist.
Imports Model
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class ForSet
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "


#Region " PDoc "

    ''' <summary>
    ''' Repeats the page setup done by intpdoc, loads the label's field rows from M_LABEL_M ordered
    ''' by sort_no, and draws one label for each row and column cell of the grid. Every coordinate
    ''' is in hundredths of an inch, so inch values from PrintSetInfo are multiplied by 100.
    ''' HasMorePages is never set, so the preview gets a single page.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage
        Dim Bru As Pen = Nothing
        Dim Sql As SqlBasic = Nothing
        Dim dst As DataSet = Nothing

        ' Both fonts are created before the Try and disposed in the Finally, so they are released
        ' even when drawing fails.
        Dim f As Font = New Font("MS Gothic", 13) ' フォント
        Dim fsz As Font = New Font("MS Gothic", 10.5) ' フォント
        Dim sf As StringFormat = Nothing
        Dim PrintSetInfo As PrintSetInfo = Nothing
        Dim mprintAble As RectangleF
        Dim pagewidth As Int32 '幅
        Dim pageheight As Int32 '高さ
        Dim LIEFT_INC As Double
        Dim TOP_INC As Double

        Dim yoko As Decimal
        Dim tate As Decimal
        Dim mLOCATION As PointF

        Try
            Sql = New SqlBasic
            dst = New DataSet
            PrintSetInfo = New PrintSetInfo

            If Me.cmb_PRINT_NAME.SelectedIndex <> -1 Then
                PrintSetInfo = Me.GetPrintSetItem(CType(Me.cmb_PRINT_NAME.SelectedValue, Decimal))
                'ページの設定
                With pdoc.DefaultPageSettings
                    ' Converts inch settings to the hundredths of an inch that Margins uses; for
                    ' example, a 0.5 inch top margin becomes 50.
                    .Margins.Top = PrintSetInfo.ProUPMARGIN_INCH * 100
                    .Margins.Left = PrintSetInfo.ProLFMARGIN_INCH * 100 '左マージン
                    .Margins.Right = PrintSetInfo.ProRTMARGIN_INCH * 100 '右マージン
                    .Margins.Bottom = PrintSetInfo.ProBTMARGIN_INCH * 100 '下マージン
                End With
                ' OleDb binds the "?" placeholder by position, so the parameter name is only a
                ' label; the selected value picks the label layout's rows.
                Sql.GetItems("select * from M_LABEL_M where LABEL_NO=? order by sort_no asc", dst, "table", New OleDbParameter("LABEL_NO", Me.cmb_PRINT_NAME.SelectedValue))
            End If

            With pdoc.DefaultPageSettings
                'ページの設定
                .PaperSize = Nothing
                ' PaperSize also takes hundredths of an inch; for example, a sheet 8.27 inches
                ' wide becomes a width of 827.
                .PaperSize = New PaperSize("Custom Paper Size", PrintSetInfo.FormPageWith_INCH * 100, PrintSetInfo.FormPageHight_INCH * 100)

                ' The usable area is the paper size minus the opposite margins; for example, 1169
                ' high with 50 top and 50 bottom gives 1069.
                pageheight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
                pagewidth = .PaperSize.Width - .Margins.Left - .Margins.Right
            End With
            '印刷可能領域の取得
            If pdoc.DefaultPageSettings.Landscape = True Then
                ' In landscape the page is turned, so width and height trade places.
                Swap(pagewidth, pageheight)
            End If
            mprintAble = New RectangleF(pdoc.DefaultPageSettings.Margins.Left, pdoc.DefaultPageSettings.Margins.Top, pagewidth, pageheight)

            Bru = New Pen(Color.Black, 2)
            With PrintSetInfo
                ' tate walks the label rows and yoko the label columns; GetLOCATION_INCH returns
                ' each label's top-left corner in inches through the ByRef LIEFT_INC and TOP_INC
                ' arguments.
                For tate = 0 To .ProTATE_COUNT - 1 '縦のライン
                    For yoko = 0 To .ProYOKO_COUNT - 1 '横のライン

                        .GetLOCATION_INCH(CType(tate, Decimal), CType(yoko, Decimal), LIEFT_INC, TOP_INC)

                        '文字列の出力を行うクラスの設定
                        If sf IsNot Nothing Then sf.Dispose()
                        ' A fresh StringFormat is made for each label, and the previous one is
                        ' disposed first so that only one is held at a time.
                        sf = New StringFormat(StringFormatFlags.LineLimit)

                        '設定からフィールドを取得
                        If dst.Tables(0).Rows.Count = 0 Then ' データなし
                            mLOCATION.X = LIEFT_INC * 100 + CInt(.ProLBLWIDTH_INCH * 100) / 15
                            mLOCATION.Y = TOP_INC * 100 + .ProLBLHEIGHT_INCH * 100 / 4
                            Dim s2 As String
                            s2 = "郵便番号："
                            'テキストの描画;座標は100分の１インチ単位
                            e.Graphics.DrawString(s2, fsz, Brushes.Black, mLOCATION)

                            mLOCATION.X = LIEFT_INC * 100 + CInt(.ProLBLWIDTH_INCH * 100) / 15
                            mLOCATION.Y = TOP_INC * 100 + .ProLBLHEIGHT_INCH * 100 / 10 + CInt(.ProLBLHEIGHT_INCH * 100) / 4 + .ProLBLHEIGHT_INCH * 100 / 20
                            s2 = "住所："
                            'テキストの描画;座標は100分の１インチ単位
                            e.Graphics.DrawString(s2, fsz, Brushes.Black, mLOCATION)

                            s2 = "顧客名："
                            mLOCATION.X = LIEFT_INC * 100 + CInt(.ProLBLWIDTH_INCH * 100) / 15
                            mLOCATION.Y = TOP_INC * 100 + .ProLBLHEIGHT_INCH * 100 / 10 * 3 + CInt(.ProLBLHEIGHT_INCH * 100) / 4 + .ProLBLHEIGHT_INCH * 100 / 20
                            ' The customer-name caption uses the larger 13-point font, while the
                            ' other captions use 10.5 points.
                            e.Graphics.DrawString(s2, f, Brushes.Black, mLOCATION)
                        Else
                            ' Each layout row is drawn at its own LEFT_INC/TOP_INC offset inside
                            ' the label, in inches scaled by 100, and the text drawn is the row's
                            ' FILD_NAME value itself.
                            For Each rw As DataRow In dst.Tables(0).Rows
                                'テキストの出力位置
                                mLOCATION.X = LIEFT_INC * 100 + rw("LEFT_INC") * 100
                                mLOCATION.Y = TOP_INC * 100 + rw("TOP_INC") * 100
                                Dim s2 As String
                                s2 = CType(rw("FILD_NAME"), String)
                                'テキストの描画;座標は100分の１インチ単位
                                e.Graphics.DrawString(s2, fsz, Brushes.Black, mLOCATION)
                            Next
                        End If
                    Next
                Next
            End With

        Catch ex As Exception
            ' Any failure is shown to the user, and the page ends with whatever was already drawn.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")

        Finally
            mprintAble = Nothing
            PrintSetInfo = Nothing
            If sf IsNot Nothing Then sf.Dispose()
            sf = Nothing
            If Bru IsNot Nothing Then Bru.Dispose()
            Bru = Nothing
            If f IsNot Nothing Then f.Dispose()
            f = Nothing
            If fsz IsNot Nothing Then fsz.Dispose()
            fsz = Nothing
            If dst IsNot Nothing Then dst.Dispose()
            dst = Nothing
            If Sql IsNot Nothing Then Sql.Dispose()
            Sql = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Exchanges the two ByRef integers through a temporary value.
    ''' </summary>
    Private Sub Swap(ByRef i As Integer, ByRef j As Integer)
        Dim k As Integer
        k = i
        i = j
        j = k
    End Sub

#End Region

    ''' <summary>
    ''' Does nothing while no print setting is chosen. intpdoc runs before the preview so that the
    ''' page settings are in place when the preview renders pdoc, and the dialog is disposed in
    ''' Finally whatever happens.
    ''' </summary>
    Private Sub btn_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_print.Click
        'パラメタ取得
        If Me.cmb_PRINT_NAME.SelectedIndex = -1 Then Exit Sub
        Dim f As PrintPreviewDialog = Nothing
        Try
            intpdoc()
            f = New PrintPreviewDialog()
            f.Document = pdoc
            JoinPreviewPrint(f)
            f.WindowState = FormWindowState.Maximized ' プレビュー画面を最大化
            f.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If (Not f Is Nothing) Then
                f.Dispose()
            End If
            f = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Applies the selected setting's margins and custom paper size to pdoc.DefaultPageSettings,
    ''' the same steps pdoc_PrintPage repeats. With no selection, the paper size comes from a
    ''' default PrintSetInfo. Errors are rethrown, so the caller's handler shows them.
    ''' </summary>
    Private Sub intpdoc()
        Dim PrintSetInfo As PrintSetInfo
        Dim pageheight As Int32 '高さ
        Dim pagewidth As Int32 '幅
        Try

            PrintSetInfo = New PrintSetInfo
            If Me.cmb_PRINT_NAME.SelectedIndex <> -1 Then
                PrintSetInfo = Me.GetPrintSetItem(CType(Me.cmb_PRINT_NAME.SelectedValue, Decimal))
                'ページの設定
                With pdoc.DefaultPageSettings
                    .Margins.Top = PrintSetInfo.ProUPMARGIN_INCH * 100
                    .Margins.Left = PrintSetInfo.ProLFMARGIN_INCH * 100 '左マージン
                    .Margins.Right = PrintSetInfo.ProRTMARGIN_INCH * 100 '右マージン
                    .Margins.Bottom = PrintSetInfo.ProBTMARGIN_INCH * 100 '下マージン
                End With
            End If

            With pdoc.DefaultPageSettings
                'ページの設定
                .PaperSize = Nothing
                .PaperSize = New PaperSize("Custom Paper Size", PrintSetInfo.FormPageWith_INCH * 100, PrintSetInfo.FormPageHight_INCH * 100)

                pageheight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
                pagewidth = .PaperSize.Width - .Margins.Left - .Margins.Right
            End With

            If pdoc.DefaultPageSettings.Landscape = True Then
                Swap(pagewidth, pageheight)
            End If

        Catch ex As Exception
            Throw ex

        End Try
    End Sub

#End Region

    Private Sub btn_path_customer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_path_customer.Click
        ' Offers CSV files first and all files second; the chosen path only fills the text box,
        ' and Read_Customer reads it later.
        Me.OpenFileDialog1.Filter = "CSVファイル (*.CSV)|*.CSV|全てのファイル (*.*)|*.*"
        Dim btn As DialogResult = OpenFileDialog1.ShowDialog
        If btn = DialogResult.OK Then
            Me.txt_customer_path.Text = OpenFileDialog1.FileName
        End If
    End Sub

#Region "顧客の読み込み　Read_Customer"


    ''' <summary>
    ''' Clears mdst_customer entirely and adds a table "table" with count string columns named Fild0
    ''' to Fild(count-1); for example, 3 gives Fild0, Fild1 and Fild2. SetDataGridStyles_Customer
    ''' relies on these exact names.
    ''' </summary>
    Private Function InCustomerDataSet(ByVal count As Decimal)
        mdst_customer.Reset()
        With mdst_customer.Tables.Add("table")
            For i As Decimal = 0 To count - 1
                .Columns.Add("Fild" & CStr(i), GetType(String))
            Next
        End With
    End Function

    ''' <summary>
    ''' Reads the CSV at txt_customer_path line by line into mdst_customer, then binds it to
    ''' dg_customer with generic column headers. The first line fixes the column count. While
    ''' Bln_Registrat is False, rows stop being added once the trial limit of 10 is reached.
    ''' </summary>
    Private Sub Read_Customer()
        Dim sql As SqlBasic = Nothing
        Dim dt As DataRow
        Dim reader As System.IO.StreamReader = Nothing
        Dim firt_read As Boolean = False
        Dim i As Integer
        Dim st As String
        Dim cols() As String

        Dim count As Decimal
        Try
            sql = New SqlBasic
            Me.Cursor = Cursors.WaitCursor
            ' A missing file ends the method quietly; Finally still closes resources and restores
            ' the cursor.
            If System.IO.File.Exists(Me.txt_customer_path.Text.Trim) = False Then
                Exit Sub
            Else
                ' The CSV is read as Shift-JIS, the encoding the program's own CSV exports write.
                reader = New System.IO.StreamReader(Me.txt_customer_path.Text.Trim, System.Text.Encoding.GetEncoding("shift-jis"))
            End If

            ' The limit counter starts at the number of customers already in M_CUSTOMER.
            count = sql.GetFirstColFirstRowValuedel("select count(C_ID) from M_CUSTOMER")
            Do
                ' Only rows whose first field is blank or "*" raise count. For example, with 8
                ' existing customers, two such rows bring count to 10, and the next pass stops
                ' before reading another line.
                If Bln_Registrat = False And count >= 10 Then
                    MsgBox("顧客登録可能数は最大" & CStr(10) & "件までです。", MsgBoxStyle.Information, "試用制限")
                    Exit Do
                End If
                st = reader.ReadLine
                If st IsNot Nothing Then
                    '読み取リデータ列数チェック
                    cols = Split(st, ",")

                    '1件目の読み込みの際は列数を判断して、
                    If firt_read = False Then
                        'カラム生成
                        InCustomerDataSet(cols.Length)
                    End If
                    dt = mdst_customer.Tables(0).NewRow()

                    firt_read = True

                    For i = 0 To cols.Length - 1
                        ' In the first column, a blank value is stored as "*", and "*" is kept as
                        ' it is; both raise the limit counter. Any other value is stored trimmed.
                        If i = 0 Then
                            If IsDBNull(cols(i)) = False Then
                                If cols(i).Trim = "" Then
                                    dt(i) = "*"
                                    count += 1
                                ElseIf cols(i).Trim = "*" Then
                                    count += 1
                                    dt(i) = cols(i).Trim
                                Else
                                    dt(i) = cols(i).Trim
                                End If
                            Else
                                dt(i) = "*"
                                count += 1
                            End If

                        ElseIf IsDBNull(cols(i)) = False Then
                            dt(i) = cols(i).Trim
                        End If
                    Next
                    mdst_customer.Tables(0).Rows.Add(dt)
                    dt = mdst_customer.Tables(0).NewRow()
                End If
            Loop Until st Is Nothing
            If IsNothing(reader) = False Then
                reader.Close()
            End If
            If mdst_customer Is Nothing Then Exit Sub
            ' An empty file, or the limit stopping before the first line, resets the data set so
            ' that the previous file's rows are dropped.
            If firt_read = False Then mdst_customer.Reset()
            If mdst_customer.Tables.Count = 0 Then
                Me.dg_customer.DataSource = Nothing
                Exit Sub
            End If
            ' Column styles are applied before binding, so the grid shows the "CSVカラム" headers for
            ' each Fild column.
            SetDataGridStyles_Customer(mdst_customer.Tables(0).Columns.Count)
            GataGridFresh_Customer(mdst_customer)

        Catch ex_5 As System.IO.DirectoryNotFoundException
            MsgBox(ex_5.Message, MsgBoxStyle.Exclamation, "エラー")
        Catch ex_1 As ArgumentException
            Dim str As Object = ""
            str &= "パラメータが不正です。" & vbCrLf
            str &= ex_1.Message
            MsgBox(str, MsgBoxStyle.Exclamation, "エラー")
        Catch ex As Exception
            Dim str As Object
            str &= ex.Message
            MsgBox(str, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If IsNothing(reader) = False Then
                reader.Close()
            End If
            reader = Nothing
            If IsNothing(sql) = False Then
                sql.Dispose()
            End If
            sql = Nothing

            Me.Cursor = Cursors.Default
            cols = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' On each repaint, re-selects the current row so that it stays highlighted; it is skipped when
    ''' nothing is bound or the view is empty.
    ''' </summary>
    Private Sub dg_customer_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_customer.Paint
        Dim Dataview As DataView
        Dataview = CType(Me.dg_customer.DataSource, DataView)
        If Dataview Is Nothing Then Exit Sub
        If Dataview.Count < 1 Then Exit Sub
        Me.dg_customer.Select(Me.dg_customer.CurrentCell.RowNumber)
    End Sub

    ''' <summary>
    ''' Binds a read-only view of "table" to the grid, then passes AdjustColWidth the indexes of all
    ''' columns; for example, 3 columns give {0, 1, 2}.
    ''' </summary>
    Private Function GataGridFresh_Customer(ByVal dst As DataSet)
        Dim Dataview As DataView = dst.Tables("table").DefaultView
        Dataview.AllowDelete = False
        Dataview.AllowEdit = False
        Dataview.AllowNew = False
        Me.dg_customer.DataSource = Dataview
        Dim ray As ArrayList = New ArrayList

        For c As Integer = 0 To dst.Tables("table").Columns.Count - 1
            ray.Add(c)
        Next
        Dim ary() As Integer = CType(ray.ToArray(GetType(Integer)), Integer())
        AdjustColWidth(Me.dg_customer, "table", ary, False)
    End Function

    ''' <summary>
    ''' Rebuilds the single table style, mapping each FildN column to the header "CSVカラムN" for the
    ''' table named "table".
    ''' </summary>
    Private Function SetDataGridStyles_Customer(ByVal count As Decimal)
        Me.dg_customer.TableStyles.Clear()
        Dim DataGridTableStyle As New DataGridTableStyle

        For c As Integer = 0 To count - 1
            SetDataGridStyles(DataGridTableStyle, "Fild" & CStr(c), "CSVカラム" & CStr(c), "table")
        Next

        Me.dg_customer.TableStyles.Add(DataGridTableStyle)
    End Function

    ''' <summary>
    ''' Replaces the grid headers with the mapping's C_OUT_FILD_NAME values. The mapping is sorted
    ''' by ORDER_ID so that the i-th column style takes the i-th row, which assumes one mapping row
    ''' for each grid column.
    ''' </summary>
    Private Function RefreshDataGridStyles_Customer_new_name()
        If Me.mdst_select Is Nothing Then Exit Function
        Dim DataView As DataView = Me.mdst_select.Tables(0).DefaultView
        DataView.Sort = "ORDER_ID asc"
        ' TableStyles
        Dim colCount As Integer = 0
        For Each col As DataGridTextBoxColumn In Me.dg_customer.TableStyles.Item(0).GridColumnStyles
            col.HeaderText = CStr(DataView.Item(colCount).Item("C_OUT_FILD_NAME"))
            colCount += 1
        Next
        Me.dg_customer.Refresh()
    End Function

#End Region


#Region " ボタン押下 "


    ''' <summary>
    ''' Clearing mdst_select after each read forces the field mapping to be set again for the new
    ''' file before the import can run.
    ''' </summary>
    Private Sub btn_read_customer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_read_customer.Click
        Read_Customer()
        Me.mdst_select.Tables.Clear()
    End Sub

    ''' <summary>
    ''' Requires loaded customer rows. The dialog exits early if its setup fails, and the mapping
    ''' and mbln are taken over only when it closes in register mode.
    ''' </summary>
    Private Sub btn_fildset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fildset.Click
        If Me.mdst_customer.Tables.Count = 0 Then Exit Sub
        If Me.mdst_customer.Tables(0).Rows.Count = 0 Then Exit Sub
        Dim f As ForSelect_C_CSV_Filds = New ForSelect_C_CSV_Filds


        With f
            .FormMode = ForSelect_C_CSV_Filds.EnumFormMode.use
            'フォームイニシャライズ処理に失敗したら終了
            If .SetFrom() = False Then
                f.Dispose()
                Exit Sub
            End If
            .SetMdst_Customer = Me.mdst_customer
            .ShowDialog()
            If .FormState = ForSelect_C_CSV_Filds.EnumFormEnd.Register Then ' 登録モードで終了した場合　検索処理に移る
                Me.mdst_select = .GetMdst_Select
                Me.mbln = f.FistFildName
                Me.RefreshDataGridStyles_Customer_new_name()
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Both the loaded customers and a field mapping must have rows, or nothing happens.
    ''' </summary>
    Private Sub btn_customer_input_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_customer_input.Click
        If Me.mdst_customer.Tables.Count = 0 Then Exit Sub
        If Me.mdst_customer.Tables(0).Rows.Count = 0 Then Exit Sub
        If Me.mdst_select.Tables.Count = 0 Then Exit Sub
        If Me.mdst_select.Tables(0).Rows.Count = 0 Then Exit Sub

        Dim Cmd As OleDbCommand = Nothing
        Dim Up_Cmd_Byname As OleDbCommand = Nothing
        Dim Up_Cmd_ByC_ID As OleDbCommand = Nothing
        Dim Sql As SqlCustomer = Nothing
        Dim PrgConunt As Integer = -1
        Dim idx_c_id As Integer = -1
        Try
            Me.Cursor = Cursors.WaitCursor
            '顧客テーブル用　インサートコマンド生成
            Cmd = IntAddCmd(Me.mdst_select)
            '顧客テーブル用　アップデートコマンド生成
            Up_Cmd_Byname = IntUpCmdByName(Me.mdst_select, PrgConunt)
            Up_Cmd_ByC_ID = IntUpCmdByC_Id(Me.mdst_select, PrgConunt)
            Sql = New SqlCustomer
            ' Tabs and radio buttons stay disabled while the import runs so that the data sets
            ' cannot change mid-import; Finally enables them again.
            Me.pbr_customer.Visible = True
            Me.TabControl1.Enabled = False
            Me.rb_1.Enabled = False
            Me.rb_2.Enabled = False
            If Sql.InsertItems _
            (Me.mdst_customer, _
            Cmd, _
            Up_Cmd_Byname, _
            Up_Cmd_ByC_ID, _
            PrgConunt, _
            Me.pbr_customer, _
            Me.mbln _
            ) = True Then

                ' Only a True result clears the path, the loaded rows and mbln. Otherwise the data
                ' stays, so the import can be retried.
                MsgBox("顧客を取み込みました。", MsgBoxStyle.Information, "顧客情報")
                ' 読み込み済み顧客ファイルをクリア
                Me.txt_customer_path.Text = ""
                Me.mdst_customer.Clear()
                Me.mbln = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            Me.TabControl1.Enabled = True
            Me.rb_1.Enabled = True
            Me.rb_2.Enabled = True
            Me.Cursor = Cursors.Default
            Me.pbr_customer.Visible = False
            If Sql IsNot Nothing Then Sql.Dispose()
            Sql = Nothing
            If Up_Cmd_Byname IsNot Nothing Then Up_Cmd_Byname.Dispose()
            Up_Cmd_Byname = Nothing
            If Up_Cmd_ByC_ID IsNot Nothing Then Up_Cmd_ByC_ID.Dispose()
            Up_Cmd_ByC_ID = Nothing
            If Cmd IsNot Nothing Then Cmd.Dispose()
            Cmd = Nothing

        End Try
    End Sub


#End Region

End Class
