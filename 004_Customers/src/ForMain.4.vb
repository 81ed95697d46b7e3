' Loads one customer's history grids and attached-file list onto the main form, and adds new
' customers. SetDataGrids reads the logged-in employee's authority string and fills one shared
' DataSet, running a query only for each history whose flag is "1". After each query it calls the
' matching *_Fresh method, which binds a read-only DefaultView of that table to its DataGrid and
' sizes columns through AdjustColWidth. The SetDg*DataGridStyles methods define the grid columns,
' whose MappingName values must equal the column aliases in the queries. AddCustmoer inserts a
' customer through a dialog, then updates the list box and calls SetDataGrids for the new id.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class ForMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    '
    ' Windows フォーム デザイナ サポートに必要です。
    '
#End Region

    '各データグリッドのデータソースをセットする

    Private Function SetDataGrids(ByVal cid As Decimal) As Boolean

        ' These strings name the DataTables inside ds, and each *_Fresh method looks its table up
        ' by the same literal, so a rename must be made in both places.
        Const c_LogName_Action As String = "T_ACTION"
        Const c_LogName_Call As String = "T_CALL"
        Const c_LogName_Business As String = "T_BUSINESSLOG"
        Const c_LogName_Vist As String = "T_VISITLOG"
        Const c_LogName_T_MITSUMORI As String = "T_MITSUMORI_H"
        Const c_LogName_T_SEIKYU As String = "T_SEIKYU_H"


        ' Declared outside the Try so the Finally block can dispose whatever was created before a
        ' failure.
        Dim db As SqlBasic = Nothing
        Dim ds As DataSet = Nothing

        Dim Result As Boolean = False

        Try
            db = New SqlBasic
            ds = New DataSet

            '指定した顧客に関する情報をそれぞれ取得する

            Dim AuthorityCode As String = EMPLOYEE_ing.ProAUTHORITY

            ' Each character of the authority code is a flag: position 1 action, 2 call, 3
            ' business, 4 visit, 8 estimates, 9 invoices. Substring(9, 1) needs at least 10
            ' characters, and a shorter code throws before the grids after that point are filled.
            If AuthorityCode.Substring(1, 1) = "1" Then
                'アクション
                db.GetItems("select LOG_ID,P_VAL,EVENT_NAME,EMP_NAME,ACT_DATE as ACT_DATE_YMD from V_ACTION3 where C_ID=" & cid & " order by SALES_ACT,EVENT_NAME,ACT_DATE,EMPLOYEE desc", ds, c_LogName_Action)

                ' The alias ACT_DATE_YMD is what the date column style maps to, so the alias and
                ' the style must match for the date to show.
                Dg_Action_Fresh(ds)
            End If

            If AuthorityCode.Substring(2, 1) = "1" Then
                'コール
                db.GetItems("select LOG_ID,KUBUN_NAME,CALL_VAL_NAME,RECV_NAME,EMP_NAME,CALL_DATE as CALL_DATE_YMD from V_CALL4 where C_ID=" & cid & " order by CALL_KUBUN,CALL_VAL,CALL_DATE,RECV,EMPLOYEE desc", ds, c_LogName_Call)
                Dg_Call_Fresh(ds)
            End If

            If AuthorityCode.Substring(3, 1) = "1" Then
                '交渉履歴
                db.GetItems("select LOG_ID,STATUS_NAME,B_NAME,JUCHU_NAME,EMP_NAME,B_DATE AS B_DATE_YMD from V_BUSINESSLOG2 where C_ID=" & cid & " order by LOG_ID desc", ds, c_LogName_Business)
                Dg_Business_Fresh(ds)
            End If

            If AuthorityCode.Substring(4, 1) = "1" Then
                '来訪履歴
                db.GetItems("select LOG_ID,MOTIVE_NAME,V_MEMO,EMP_NAME,V_DATE AS V_DATE_YMD from V_VISITLOG2 where C_ID=" & cid & " order by LOG_ID desc", ds, c_LogName_Vist)
                Dg_Vist_Fresh(ds)
            End If

            ' Estimates and invoices alias the tax-inclusive total as SUM_TOTAL_TAXIN_num so that
            ' it binds to the amount column defined in their style methods.
            If AuthorityCode.Substring(8, 1) = "1" Then
                '見積履歴
                db.GetItems("select M_NO,M_NAME,M_NAME,EMP_NAME,SHIHARAI_NAME,NOUHIN_DATE AS NOUHIN_DATE_YMD, SUM_TOTAL_TAXIN AS SUM_TOTAL_TAXIN_num from V_MITSUMORI_H2 where C_ID=" & cid & " order by M_NO desc", ds, c_LogName_T_MITSUMORI)
                dg_mitsumori_Fresh(ds)
            End If

            If AuthorityCode.Substring(9, 1) = "1" Then
                '請求履歴
                db.GetItems("select S_NO,S_NAME,SHIHARAI_NAME,EMP_NAME,S_DATE AS S_DATE_YMD, SUM_TOTAL_TAXIN AS SUM_TOTAL_TAXIN_num from V_SEIKYU_H2 where C_ID=" & cid & " order by S_NO desc", ds, c_LogName_T_SEIKYU)
                dg_skyu_Fresh(ds)
            End If

            '添付ファイル
            db.GetItems("select FILE_ID,FILE_NAME,SZIE,TYPE,MODIFIED,BIKOU,PATH from T_FILES where C_ID=" & cid & " order by FILE_ID desc", ds, "T_FILES")
            ' The attached-file list is loaded for every customer, with no authority check.
            FreshFilesView(ds, "T_FILES")

            ' The Catch rethrows, so the caller either gets True or an exception, never False.
            Result = True


        Catch ex As Exception
            Throw ex
        Finally
            ' Runs on both the success and the rethrow path, so the database object is disposed
            ' even when a query fails.
            If db IsNot Nothing Then db.Dispose()
            db = Nothing
            If Not IsNothing(ds) Then ds.Dispose()
            ds = Nothing
        End Try

        Return Result

    End Function

    '添付ファイル一覧を作成する
    Private Function FreshFilesView(ByVal ds As DataSet, ByVal tablename As String)

        ' Rebuilds the attached-file ListView from the named table, adding one icon per row from
        ' the file extension. The ListView and its image list are cleared together and then filled
        ' in lockstep, so each item's image index equals its row position (the third row gets
        ' index 2 and the third image added).
        Dim row As DataRow
        Dim extractor As IconExtractor
        Dim img As Image
        Dim imageIndex As Integer = 0

        FilesView.Items.Clear()
        img_files.Images.Clear()

        Dim item As ListViewItem
        ' The folder only prefixes the file name before the extension is taken, so the icon
        ' depends on FILE_NAME alone. For example, "report.xlsx" gives ".xlsx" whatever the folder
        ' setting is.
        Dim folder As String = System.Configuration.ConfigurationSettings.AppSettings("FileFolder")
        ' GetLargeIcon is called through the type, not through this instance, which is only
        ' created and disposed here.
        extractor = New IconExtractor
        Dim filePath As String
        Dim subItems() As String

        For Each row In ds.Tables(tablename).Rows
            ' New String(6) gives seven slots, 0 to 6. Slot 0 is left unset, and FILE_ID is kept
            ' in the last slot.
            subItems = New String(6) {}
            ' Only TYPE and BIKOU are guarded against DBNull. FILE_ID, FILE_NAME, SZIE and
            ' MODIFIED must be non-null, or CStr throws and the list stops part-way.
            subItems(6) = CStr(row("FILE_ID"))
            subItems(1) = CStr(row("FILE_NAME"))
            subItems(2) = CStr(row("SZIE"))
            If Not IsDBNull(row("TYPE")) Then
                subItems(3) = CStr(row("TYPE"))
            Else
                subItems(3) = ""
            End If
            subItems(4) = CStr(row("MODIFIED"))
            If Not IsDBNull(row("BIKOU")) Then
                subItems(5) = CStr(row("BIKOU"))
            Else
                subItems(5) = ""
            End If
            filePath = folder & "\" & row("FILE_NAME")
            img = IconExtractor.GetLargeIcon(Path.GetExtension(filePath)).ToBitmap()
            img_files.Images.Add(img)
            ' imageIndex counts the images added before this one, so it points at the icon added
            ' just above.
            item = New ListViewItem(subItems, imageIndex)
            FilesView.Items.Add(item)
            imageIndex += 1
        Next

        extractor.Dispose()

    End Function

    ''' <summary>
    ''' On each repaint, selects the grid's current row so the whole row stays highlighted. It
    ''' returns early when no view is bound, such as when the authority flag skipped this grid, or
    ''' when the view has no rows, because there is then no row to select.
    ''' </summary>
    Private Sub Dg_Action_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_action.Paint
        Dim dv As DataView = dg_action.DataSource
        If dv Is Nothing Then
            Exit Sub
        End If
        If dv.Count < 1 Then
            Exit Sub
        End If
        dg_action.Select(dg_action.CurrentCell.RowNumber)
    End Sub

    '案内の内容へを作成する
    Private Function Dg_Action_Fresh(ByVal dst As DataSet)

        ' Must equal the table name SetDataGrids used when filling dst.
        Const c_LogName_Action As String = "T_ACTION"

        ' The view is made read-only so the grid cannot add, edit or delete rows in the DataSet.
        Dim dv As DataView = dst.Tables(c_LogName_Action).DefaultView
        With dv
            .AllowDelete = False
            .AllowEdit = False
            .AllowNew = False
        End With
        dg_action.DataSource = dv

        ' New Integer(3) has upper bound 3, so it holds exactly these four positions. They are the
        ' four columns after the hidden LOG_ID in the table style.
        Dim HiddenCols() As Integer = New Integer(3) {1, 2, 3, 4}
        AdjustColWidth(dg_action, c_LogName_Action, HiddenCols, False)

    End Function

    '案内の内容のデータグリッドスタイルをセット
    Private Sub SetDg_ActionDataGridStyles()

        ' Builds the action grid's columns in display order: a zero-width LOG_ID that keeps the
        ' key bound but unseen, then the promotion and subject columns, a hand-built date column,
        ' and the staff column. Columns built through SetDataGridStyles get their header text from
        ' the second argument.
        Const c_LogName_Action As String = "T_ACTION"

        dg_action.TableStyles.Clear()

        Dim col As DataGridTextBoxColumn
        Dim gridTableStyle As New DataGridTableStyle

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "LOG_ID"
            .Width = 0
        End With
        gridTableStyle.GridColumnStyles.Add(col)

        SetDataGridStyles(gridTableStyle, "P_VAL", "販売促進活動", c_LogName_Action)
        SetDataGridStyles(gridTableStyle, "EVENT_NAME", "案内件名", c_LogName_Action)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "ACT_DATE_YMD"
            .Width = 0
            ' String.Format with no arguments returns the pattern unchanged. The column then shows
            ' its DateTime values as year/month/day.
            .Format = String.Format("yyyy/MM/dd")
            .HeaderText = "実施日"
            .TextBox.AutoSize = True
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center

        End With
        gridTableStyle.GridColumnStyles.Add(col)

        SetDataGridStyles(gridTableStyle, "EMP_NAME", "対応スタッフ", c_LogName_Action)

        dg_action.TableStyles.Add(gridTableStyle)

    End Sub

    ''' <summary>
    ''' Same reselect-on-paint behaviour as the action grid, applied to the call grid.
    ''' </summary>
    Private Sub Dg_Call_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_call.Paint
        Dim dv As DataView = dg_call.DataSource
        If dv Is Nothing Then
            Exit Sub
        End If
        If dv.Count < 1 Then
            Exit Sub
        End If
        dg_call.Select(dg_call.CurrentCell.RowNumber)
    End Sub

    'Call履歴を作成する

    Private Function Dg_Call_Fresh(ByVal dst As DataSet)

        Const c_LogName_Call As String = "T_CALL"

        ' Read-only view for the same reason as in Dg_Action_Fresh.
        Dim dv As DataView = dst.Tables(c_LogName_Call).DefaultView
        With dv
            .AllowDelete = False
            .AllowEdit = False
            .AllowNew = False
        End With
        dg_call.DataSource = dv

        ' Five positions, one for each column after LOG_ID in SetDg_CallDataGridStyles.
        Dim HiddenCols() As Integer = New Integer(4) {1, 2, 3, 4, 5}
        AdjustColWidth(dg_call, c_LogName_Call, HiddenCols, False)

    End Function

    'Call履歴のデータグリッドスタイルをセット
    Private Sub SetDg_CallDataGridStyles()

        Const c_LogName_Call As String = "T_CALL"

        ' Existing styles are cleared first so repeated calls do not add a second style for the
        ' same table.
        dg_call.TableStyles.Clear()

        Dim col As DataGridTextBoxColumn
        Dim gridTableStyle As New DataGridTableStyle

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "LOG_ID"
            .Width = 0
        End With
        gridTableStyle.GridColumnStyles.Add(col)

        SetDataGridStyles(gridTableStyle, "KUBUN_NAME", "問い合わせ区分", c_LogName_Call)
        SetDataGridStyles(gridTableStyle, "CALL_VAL_NAME", "問い合わせ内容", c_LogName_Call)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "CALL_DATE_YMD"
            .Width = 0
            .Format = String.Format("yyyy/MM/dd")
            .HeaderText = "問い合わせ日付"
            .TextBox.AutoSize = True
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
        End With
        gridTableStyle.GridColumnStyles.Add(col)

        SetDataGridStyles(gridTableStyle, "RECV_NAME", "受付方法", c_LogName_Call)
        SetDataGridStyles(gridTableStyle, "EMP_NAME", "対応スタッフ", c_LogName_Call)

        dg_call.TableStyles.Add(gridTableStyle)

    End Sub

    ''' <summary>
    ''' Reselects the current visit row on repaint, skipping when nothing is bound or the view is
    ''' empty.
    ''' </summary>
    Private Sub Dg_Vist_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_visit.Paint
        Dim dv As DataView = dg_visit.DataSource
        If dv Is Nothing Then
            Exit Sub
        End If
        If dv.Count < 1 Then
            Exit Sub
        End If
        dg_visit.Select(dg_visit.CurrentCell.RowNumber)
    End Sub

    '来訪履歴を作成する

    Private Function Dg_Vist_Fresh(ByVal dst As DataSet)

        Const c_LogName_Vist As String = "T_VISITLOG"

        Dim dv As DataView = dst.Tables(c_LogName_Vist).DefaultView
        With dv
            .AllowDelete = False
            .AllowEdit = False
            .AllowNew = False
        End With
        dg_visit.DataSource = dv

        ' Four positions, covering the motive, date, memo and staff columns after LOG_ID.
        Dim HiddenCols() As Integer = New Integer(3) {1, 2, 3, 4}
        AdjustColWidth(dg_visit, c_LogName_Vist, HiddenCols, False)

    End Function

    '来訪履歴のデータグリッドスタイルをセット
    Private Sub SetDg_VistDataGridStyles()

        Const c_LogName_Vist As String = "T_VISITLOG"

        ' Column order here is motive, date, memo, then staff, which differs from the order of the
        ' SELECT list. The style decides the display order.
        dg_visit.TableStyles.Clear()

        Dim col As DataGridTextBoxColumn
        Dim gridTableStyle As New DataGridTableStyle

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "LOG_ID"
            .Width = 0
        End With
        gridTableStyle.GridColumnStyles.Add(col)

        SetDataGridStyles(gridTableStyle, "MOTIVE_NAME", "来訪動機", c_LogName_Vist)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "V_DATE_YMD"
            .Width = 0
            .Format = String.Format("yyyy/MM/dd")
            .HeaderText = "来訪日"
            .TextBox.AutoSize = True
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
        End With
        gridTableStyle.GridColumnStyles.Add(col)

        SetDataGridStyles(gridTableStyle, "V_MEMO", "来訪メモ", c_LogName_Vist)
        SetDataGridStyles(gridTableStyle, "EMP_NAME", "対応スタッフ", c_LogName_Vist)

        dg_visit.TableStyles.Add(gridTableStyle)

    End Sub

    ''' <summary>
    ''' Reselects the current negotiation row on repaint, with the same early exits as the other
    ''' grids.
    ''' </summary>
    Private Sub Dg_Business_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_business.Paint
        Dim dv As DataView = dg_business.DataSource
        If dv Is Nothing Then
            Exit Sub
        End If
        If dv.Count < 1 Then
            Exit Sub
        End If
        dg_business.Select(dg_business.CurrentCell.RowNumber)
    End Sub

    '交渉履歴を作成する

    Private Function Dg_Business_Fresh(ByVal dst As DataSet)

        Const c_LogName_Business As String = "T_BUSINESSLOG"

        ' The query sorts this table by LOG_ID descending, so the newest negotiation comes first
        ' in the view.
        Dim dv As DataView = dst.Tables(c_LogName_Business).DefaultView
        With dv
            .AllowDelete = False
            .AllowEdit = False
            .AllowNew = False
        End With
        dg_business.DataSource = dv

        ' Five positions, one for each column after LOG_ID in SetDg_BusinessDataGridStyles.
        Dim HiddenCols() As Integer = New Integer(4) {1, 2, 3, 4, 5}
        AdjustColWidth(dg_business, c_LogName_Business, HiddenCols, False)

    End Function


    '交渉履歴のデータグリッドスタイルをセット
    Private Sub SetDg_BusinessDataGridStyles()

        ' The LOG_ID column is zero-width so the key stays bound without being shown.
        Const c_LogName_Business As String = "T_BUSINESSLOG"

        dg_business.TableStyles.Clear()

        Dim col As DataGridTextBoxColumn
        Dim gridTableStyle As DataGridTableStyle

        gridTableStyle = New DataGridTableStyle

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "LOG_ID"
            .Width = 0
        End With
        gridTableStyle.GridColumnStyles.Add(col)

        SetDataGridStyles(gridTableStyle, "STATUS_NAME", "交渉ステータス", c_LogName_Business)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "B_DATE_YMD"
            .Width = 0
            .Format = String.Format("yyyy/MM/dd")
            .HeaderText = "交渉日付"
            .TextBox.AutoSize = True
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
        End With
        gridTableStyle.GridColumnStyles.Add(col)

        SetDataGridStyles(gridTableStyle, "B_NAME", "交渉案件名", c_LogName_Business)
        SetDataGridStyles(gridTableStyle, "JUCHU_NAME", "受注見込み", c_LogName_Business)
        SetDataGridStyles(gridTableStyle, "EMP_NAME", "対応スタッフ", c_LogName_Business)
        dg_business.TableStyles.Add(gridTableStyle)

    End Sub
    ''' <summary>
    ''' Reselects the current estimate row on repaint, exiting when there is no view or no rows.
    ''' </summary>
    Private Sub dg_mitsumori_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_mitsumori.Paint
        Dim dv As DataView = dg_mitsumori.DataSource
        If dv Is Nothing Then
            Exit Sub
        End If
        If dv.Count < 1 Then
            Exit Sub
        End If
        dg_mitsumori.Select(dg_mitsumori.CurrentCell.RowNumber)
    End Sub

    '見積書の内容へを作成する
    Private Function dg_mitsumori_Fresh(ByVal dst As DataSet)

        Const c_LogName_T_MITSUMORI As String = "T_MITSUMORI_H"
        Dim dv As DataView = dst.Tables(c_LogName_T_MITSUMORI).DefaultView
        dv.AllowDelete = False
        dv.AllowEdit = False
        dv.AllowNew = False
        dg_mitsumori.DataSource = dv
        ' An array literal with five elements, the same size as New Integer(4) in the call and
        ' business grids.
        Dim int() As Integer = {1, 2, 3, 4, 5}
        AdjustColWidth(dg_mitsumori, c_LogName_T_MITSUMORI, int, False)

    End Function

    '見積書の内容のデータグリッドスタイルをセット
    Private Sub Setdg_mitsumoriDataGridStyles()

        ' M_NO is the hidden key column. Unlike the history grids, the due-date column sets no
        ' Width = 0 and keeps the grid's default width.
        Const c_LogName_T_MITSUMORI As String = "T_MITSUMORI_H"

        dg_mitsumori.TableStyles.Clear()

        Dim col As DataGridTextBoxColumn
        Dim gridTableStyle As New DataGridTableStyle

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "M_NO"
            .Width = 0
        End With
        gridTableStyle.GridColumnStyles.Add(col)
        SetDataGridStyles(gridTableStyle, "M_NAME", "見積り案件名", c_LogName_T_MITSUMORI)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "NOUHIN_DATE_YMD"
            .Format = String.Format("yyyy/MM/dd")
            .HeaderText = "納期"

            .TextBox.AutoSize = True
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
        End With
        gridTableStyle.GridColumnStyles.Add(col)

        SetDataGridStyles(gridTableStyle, "EMP_NAME", "対応スタッフ", c_LogName_T_MITSUMORI)
        SetDataGridStyles(gridTableStyle, "SHIHARAI_NAME", "支払い方法", c_LogName_T_MITSUMORI)
        SetDataGridStyles(gridTableStyle, "SUM_TOTAL_TAXIN_num", "見積り金額(税込み)", c_LogName_T_MITSUMORI)
        dg_mitsumori.TableStyles.Clear()
        dg_mitsumori.TableStyles.Add(gridTableStyle)

    End Sub

    ''' <summary>
    ''' Reselects the current invoice row on repaint, with the same early exits.
    ''' </summary>
    Private Sub dg_skyu_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_skyu.Paint
        Dim dv As DataView = dg_skyu.DataSource

        If dv Is Nothing Then
            Exit Sub
        End If

        If dv.Count < 1 Then
            Exit Sub
        End If
        dg_skyu.Select(dg_skyu.CurrentCell.RowNumber)

    End Sub


    '請求
    Private Function dg_skyu_Fresh(ByVal dst As DataSet)

        Const c_LogName_T_SEIKYU As String = "T_SEIKYU_H"

        Dim dv As DataView = dst.Tables(c_LogName_T_SEIKYU).DefaultView
        dv.AllowDelete = False
        dv.AllowEdit = False
        dv.AllowNew = False
        dg_skyu.DataSource = dv
        ' Five positions, one for each column after the hidden S_NO in Setdg_skyuDataGridStyles.
        Dim int() As Integer = {1, 2, 3, 4, 5}
        AdjustColWidth(dg_skyu, c_LogName_T_SEIKYU, int, False)

    End Function

    '請求

    Private Sub Setdg_skyuDataGridStyles()

        ' Column mappings must match the aliases in the invoice query, such as S_DATE_YMD and
        ' SUM_TOTAL_TAXIN_num, or those columns show empty.
        Const c_LogName_T_SEIKYU As String = "T_SEIKYU_H"

        dg_skyu.TableStyles.Clear()

        Dim col As DataGridTextBoxColumn
        Dim gridTableStyle As New DataGridTableStyle

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "S_NO"
            .Width = 0
        End With
        gridTableStyle.GridColumnStyles.Add(col)
        SetDataGridStyles(gridTableStyle, "S_NAME", "請求書名称", c_LogName_T_SEIKYU)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "S_DATE_YMD"
            .Format = String.Format("yyyy/MM/dd")
            .HeaderText = "請求日"
            .TextBox.AutoSize = True
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
        End With
        gridTableStyle.GridColumnStyles.Add(col)

        SetDataGridStyles(gridTableStyle, "EMP_NAME", "対応スタッフ", c_LogName_T_SEIKYU)
        SetDataGridStyles(gridTableStyle, "SHIHARAI_NAME", "支払い方法", c_LogName_T_SEIKYU)
        SetDataGridStyles(gridTableStyle, "SUM_TOTAL_TAXIN_num", "請求金額（税込み）", c_LogName_T_SEIKYU)
        dg_skyu.TableStyles.Clear()
        dg_skyu.TableStyles.Add(gridTableStyle)

    End Sub

    '顧客の追加
    Private Sub AddCustmoer()

        ' Shows the customer dialog in insert mode. If the user registers, it checks the trial
        ' limit, inserts the record, adds it to the customer list box, selects it, and loads its
        ' details and grids.
        Dim db As SqlCustomer = Nothing
        Dim myForm As New ForEditCustomer
        With myForm
            .FormMode = ForEditCustomer.EnumFormMode.Insert
            ' If the dialog cannot prepare itself, it is disposed and never shown.
            If .SetForm = False Then
                .Dispose()
                Exit Sub
            End If
            .ShowDialog()
            '登録
            If .FormState = ForEditCustomer.EnumFormEnd.Register Then
                Try

                    db = New SqlCustomer

                    ' The limit of 10 is passed in and repeated in the message, so both must
                    ' change together. Exit Sub here still passes through Finally, so db is
                    ' disposed.
                    If WetherCanAdd("M_CUSTOMER", 10D, db, 0D) = False Then
                        MsgBox("顧客登録可能数は最大" & 10D & "件までです。", MsgBoxStyle.Information, "試用制限")
                        Exit Sub
                    End If

                    ' If InsertItem returns False, nothing else happens and no message is shown.
                    If db.InsertItem(.ProMcustomer) Then
                        MsgBox("顧客を追加しました。", MsgBoxStyle.Information, "基本情報")

                        'リストボックスへの追加
                        Dim dt As DataTable = lb_customers.DataSource
                        ' If no table is bound yet, a two-column C_ID/C_NAME table is created so
                        ' the new row has a table to go into.
                        If dt Is Nothing Then
                            dt = New DataTable
                            With dt.Columns
                                .Add("C_ID", GetType(System.Decimal))
                                .Add("C_NAME", GetType(System.String))
                            End With
                        End If
                        ' With C_ID as primary key, adding a row whose id is already in the table
                        ' throws a constraint exception. The Catch below reports it as an error
                        ' message.
                        Dim aryDc(0) As DataColumn
                        aryDc(0) = dt.Columns("C_ID")
                        dt.PrimaryKey = aryDc

                        Dim Record As DataRow = dt.NewRow
                        ' The id is read back from the database after the insert. If GetNextNo
                        ' returns the highest C_ID plus one (58 when the newest row is 57),
                        ' subtracting 1 gives 57, the row just inserted. It is written back into
                        ' ProMcustomer so the detail controls see the same id.
                        .ProMcustomer.ProC_ID = db.GetNextNo("SELECT C_ID FROM M_CUSTOMER ORDER BY C_ID DESC") - 1

                        Record("C_ID") = .ProMcustomer.ProC_ID
                        Record("C_NAME") = code2jp(.ProMcustomer.ProC_NAME)
                        dt.Rows.Add(Record)
                        ' The handler is detached while DataSource, DisplayMember and ValueMember
                        ' are reassigned, since rebinding can change the selection. It is
                        ' reattached before SelectedValue is set, so selecting the new customer
                        ' raises it again.
                        RemoveHandler lb_customers.SelectedIndexChanged, AddressOf lb_customers_SelectedIndexChanged
                        lb_customers.DataSource = dt
                        lb_customers.DisplayMember = "C_NAME"
                        lb_customers.ValueMember = "C_ID"
                        AddHandler lb_customers.SelectedIndexChanged, AddressOf lb_customers_SelectedIndexChanged

                        lb_customers.SelectedValue = .ProMcustomer.ProC_ID

                        '詳細コントロールへの表示
                        SetCustomerControls(.ProMcustomer)
                        ' SelectedValue is an Object and is converted to Decimal for the call. Any
                        ' exception SetDataGrids rethrows is caught below and shown in a message
                        ' box.
                        SetDataGrids(lb_customers.SelectedValue)
                    End If
                Catch ex As Exception
                    ' Insert, id lookup, binding and grid-loading failures all end here as one
                    ' error message instead of propagating.
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If db IsNot Nothing Then db.Dispose()
                    db = Nothing
                End Try
            End If
            ' Reached after the dialog closes on every path except the early trial-limit exit
            ' inside the Try.
            .Dispose()
        End With

    End Sub
End Class
