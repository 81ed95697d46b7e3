Imports System
Imports System.IO
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Holds the program's startup and a set of shared helpers for its forms. main hooks an idle-time
''' handler that re-enables the window left on top after a modal dialog closes. It then shows the
''' Forlogin dialog, and for a login ending in Register it checks this machine's license before
''' opening ForMain; the result goes into Bln_Registrat, which WetherCanAdd later reads to lift the
''' row caps. The other members are standalone helpers: combo and grid filling from OleDb queries,
''' grid column fitting, printing a preview's pages as images, CSV export, kana row grouping and
''' token swapping, a configured rounding rule, DES string encryption with a key fitted by
''' ResizeBytesArray, and COM release. Preview printing shares mpages and mpage between the toolbar
''' handler and the page handler, so the pages are captured before printing starts.
''' </summary>
Module Module1

    ''' <summary>
    ''' Filled by main from Forlogin's ProEmployeeItem just before ForMain is shown; it stays unset
    ''' when the login does not end in Register.
    ''' </summary>
    Public EMPLOYEE_ing As EmployeeInfo

    ''' <summary>
    ''' Key text that main hands to DecryptString; a license value decrypts to the stored email only
    ''' if EncryptString made it with this same text.
    ''' </summary>
    Public Const ENCRYPTING_KEYWORDS As String = "YOUR_ENCRYPTION_KEY"
    Private strCurrentKeyFile As String
    Private strSourcePath As String
    Private strRijndaelSaltIVFile As String
    Private mcrpto As Crypto
    Private strCurrentDirectory As String

    Public Const PROPERTY_CKBN1 As String = "1"
    Public Const PROPERTY_CKBN2 As String = "2"
    Public Const PROPERTY_CKBN3 As String = "3"
    Public Const PROPERTY_CSTAT As String = "4"
    Public Const PROPERTY_DFLAG As String = "5"
    Public Const PROPERTY_EMPST As String = "6"
    Public Const PROPERTY_CRESP As String = "7"
    Public Const PROPERTY_CQKBN As String = "8"
    Public Const PROPERTY_RECVM As String = "9"
    Public Const PROPERTY_QTKBN As String = "10"
    Public Const PROPERTY_SOLUT As String = "11"
    Public Const PROPERTY_PAYMT As String = "12"
    Public Const PROPERTY_SALES As String = "13"
    Public Const PROPERTY_SUNIT As String = "14"
    Public Const PROPERTY_MPREF As String = "15"
    Public Const PROPERTY_NEGKB As String = "16"
    Public Const PROPERTY_ODRPR As String = "17"
    Public Const PROPERTY_EMPKB As String = "18"
    Public Const PROPERTY_EMPS2 As String = "19"
    Public Const PROPERTY_ITMC1 As String = "20"
    Public Const PROPERTY_ITMC2 As String = "21"
    Public Const PROPERTY_ITMC3 As String = "22"
    Public Const PROPERTY_CIFM1 As String = "23"
    Public Const PROPERTY_CMTV1 As String = "24"
    Public Const PROPERTY_CMTV2 As String = "25"
    Public Const PROPERTY_CCTG1 As String = "26"
    Public Const PROPERTY_CCTG2 As String = "27"
    Public Const PROPERTY_CCTG3 As String = "28"
    Public Const PROPERTY_CHONR As String = "29"

    ''' <summary>
    ''' Bound to the ANSI WinHelpA entry; VBByRefStr marshals the help file name as a string passed
    ''' by reference, which is how the native call takes it.
    ''' </summary>
    Public Declare Function WinHelp Lib "user32" Alias "WinHelpA" (ByVal hwnd As Int32, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef lpHelpFile As String, ByVal wCommand As Int32, ByVal dwData As Int32) As Int32

    Public helptextfalg As Boolean = False
    ''' <summary>
    ''' Set by main's license check and read by WetherCanAdd: while it is True the row caps below
    ''' are not enforced.
    ''' </summary>
    Public Bln_Registrat As Boolean = False

    ''' <summary>
    ''' Row limits in the Decimal form that WetherCanAdd takes for max_count; with a cap of 10, a
    ''' table already holding 10 rows gets False.
    ''' </summary>
    Public Const CON_T_LIST_MAX_COUNT As Decimal = 5
    Public Const CON_M_CUSTOMER_MAX_COUNT As Decimal = 10
    Public Const CON_T_M_EXECL_BS0_MAX_COUNT As Decimal = 1
    Public Const CON_T_M_EXECL_BS1_MAX_COUNT As Decimal = 1
    Public Const CON_M_PRODUCT_MAX_COUNT As Decimal = 10


    ' Visible modal windows at the last idle time (see EnableAfterDialog).
    Private mintModalCount As Integer

    ''' <summary>
    ''' Under Mono a dialog that ends with Hide leaves the window below it disabled, so the window
    ''' that is on top again once a dialog has ended is enabled anew.
    ''' </summary>
    Private Sub EnableAfterDialog(ByVal sender As Object, ByVal e As EventArgs)
        ' The last visible modal form found in OpenForms is taken as the one now on top.
        Dim top As Form = Nothing
        Dim count As Integer = 0
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso f.Modal Then
                count += 1
                top = f
            End If
        Next
        ' Only a drop in the count means a dialog has just ended. For example, two modal forms at
        ' the last idle and one now toggles the remaining one off and on so it takes input again.
        ' When the last modal form closes, top is Nothing and nothing is toggled.
        If count < mintModalCount AndAlso top IsNot Nothing Then
            top.Enabled = False
            top.Enabled = True
        End If
        ' Stored on each idle pass, so a newly opened dialog raises the count without toggling
        ' anything.
        mintModalCount = count
    End Sub

    <STAThread()> _
    Public Sub main()

        ' Hooked before the first dialog so that EnableAfterDialog sees every later dialog close.
        AddHandler Application.Idle, AddressOf EnableAfterDialog
        Dim frm As New Forlogin
        ' A False SetForm ends the program before anything is shown.
        If Not frm.SetForm() Then
            frm.Dispose()
            Exit Sub
        End If
        frm.ShowDialog()

        ' Only a login ending in Register goes on; any other end disposes the login form and main
        ' returns.
        If frm.FormState = Forlogin.EnumFormEnd.Register Then

            Dim formmain As ForMain
            Try
                ' The MAC address is the key into M_IP: the email and the encrypted license stored
                ' for this machine are read in two queries that use the same parameter value.
                Dim hard_info As New HardwareInfo
                Dim str_mac As String = hard_info.GetMacAddress
                hard_info = Nothing
                Dim da_basic As New SqlBasic
                Dim da1 As New OleDb.OleDbParameter("IP", OleDb.OleDbType.VarChar, 64)
                da1.Value = str_mac

                Dim da As New OleDb.OleDbCommand("select email from  M_IP where privateip=?")
                da.Parameters.Add(da1)
                Dim str_email As String = da_basic.GetFirstColFirstRowValue(da)
                da.Dispose()

                ' A second parameter object is needed because an OleDbParameter can belong to only
                ' one command's collection at a time.
                Dim da2 As New OleDb.OleDbParameter("IP", OleDb.OleDbType.VarChar, 64)
                da2.Value = str_mac
                da = New OleDb.OleDbCommand("select license_filename from  M_IP where privateip=?")
                da.Parameters.Add(da2)

                Dim str_license As String = da_basic.GetFirstColFirstRowValue(da)
                da.Dispose()


                ' Registration holds only when the license decrypts to exactly the stored email. A
                ' license that DecryptString cannot handle shows that function's own message and
                ' yields Nothing, which never equals a non-empty email, so Bln_Registrat stays
                ' False.
                If IsDBNull(str_email) Then
                    Bln_Registrat = False
                Else
                    If str_email = "" Then
                        Bln_Registrat = False
                    Else
                        Dim str As String = DecryptString(str_license.Trim, ENCRYPTING_KEYWORDS)
                        If str = str_email Then
                            Bln_Registrat = True
                        End If
                    End If
                End If
            Catch ex2 As System.Security.Cryptography.CryptographicException
                Bln_Registrat = False
            Catch ex As Exception
                ' Other failures, such as a database error, show a message and leave Bln_Registrat
                ' at its prior value, which is False at startup.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            End Try

            ' An unregistered machine sees ForLoginSwitch first; ForMain opens next whatever that
            ' dialog returns.
            If Bln_Registrat = False Then
                Dim frml As New ForLoginSwitch
                frml.ShowDialog()
            End If
            formmain = New ForMain()
            Dim fmain As ForMain = formmain
            If Not fmain.SetForm() Then
                fmain.Dispose()
                Exit Sub
            End If
            fmain = Nothing

            ' The employee is copied from the login form before that form is disposed; ForMain is
            ' then shown modally, and main ends when it closes.
            EMPLOYEE_ing = frm.ProEmployeeItem
            frm.Dispose()
            formmain.ShowDialog()
        Else
            frm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Reads the whole file into a buffer sized to its length and decodes it as UTF-8; an empty
    ''' file gives an empty string.
    ''' </summary>
    Public Function ReadFileAsString(ByVal path As String) As String
        Dim fsWithStream As New System.IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Dim bytData(fsWithStream.Length() - 1) As Byte
        fsWithStream.Read(bytData, 0, bytData.Length)
        fsWithStream.Close()

        Return (Text.Encoding.UTF8.GetString(bytData))
    End Function

    ''' <summary>
    ''' テーブルのコンボボックス作成
    ''' </summary>
    ''' <param name="displayfield">コンボボックス表示フィールド</param>
    ''' <param name="Valuefield">コンボボックス値フィールド</param>
    ''' <param name="tablename">マスタテーブル</param>
    ''' <param name="wherefield">条件フィールド</param>
    ''' <param name="orderfield">ソートフィールド</param>
    ''' <param name="pctlComb">コンボボックスオブジェクト</param>
    ''' <param name="pCnt">接続文字列</param>
    ''' <param name="pstrValue">条件値</param>
    ''' <param name="insertFlag">新規フラグ</param>
    ''' <remarks></remarks>
    Public Sub Set_Comb( _
      ByVal displayfield As String, ByVal Valuefield As String, _
      ByVal tablename As String, ByVal wherefield As String, ByVal orderfield As String, _
      ByVal pctlComb As Object, ByVal pCnt As OleDb.OleDbConnection, _
      ByVal pstrValue As String, Optional ByVal pstrSelectedValue As String = "", Optional ByVal insertflag As Boolean = True, Optional ByVal nowvalue As Decimal = -1)
        ' The query is built by joining text, so pstrValue and nowvalue go in as written, and a
        ' text value must carry its own quotes. For example, fields NAME, ID and SORT, table M_X,
        ' where field KBN, value 3 and insertflag True give: select DISTINCT NAME, ID, SORT from
        ' M_X where KBN = 3 and DISP_FLG=true order by SORT asc.
        Dim DataAp As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Try
            DataAp = New OleDb.OleDbDataAdapter
            ds = New DataSet

            Dim strsql As String
            strsql = ""
            strsql = strsql & "select DISTINCT  " & displayfield & vbCrLf
            strsql = strsql & "," & Valuefield & vbCrLf
            strsql = strsql & "," & orderfield & vbCrLf
            strsql = strsql & "from " & tablename & vbCrLf
            ' The DISP_FLG filters are added only when a where field is given; with none, every
            ' row of the table is listed.
            If Not wherefield = "" Then
                strsql = strsql & "where " & wherefield & " = " & pstrValue & vbCrLf

                '/// 画面表示の必須項目
                If insertflag Then
                    strsql = strsql & " and DISP_FLG=true " & vbCrLf
                End If
                ' When editing (insertflag False) with a current value, hidden rows are kept only
                ' if they hold that value, so the stored choice can still be shown. With nowvalue
                ' left at -1, no DISP_FLG filter is added at all.
                If insertflag = False And (Not nowvalue = -1) Then
                    strsql = strsql & " and (DISP_FLG=true or " & Valuefield & " = " & nowvalue & ")" & vbCrLf
                End If

            End If
            strsql = strsql & "order by " & orderfield & " asc" & vbCrLf

            With DataAp
                .SelectCommand = New OleDb.OleDbCommand(strsql, pCnt)
                .SelectCommand.CommandType = CommandType.Text
                .Fill(ds)
            End With

            ' pctlComb is late bound, so any control with DataSource, DisplayMember and
            ' ValueMember works; the first table of the fill becomes its list.
            With pctlComb
                .DataSource = ds.Tables(0)
                .DisplayMember = displayfield
                .ValueMember = Valuefield
            End With
        Catch ex As Exception

            ' The error is raised again with Set_Comb_Table as its source and the original number
            ' and text, so the caller sees the failure after Finally has released the adapter.
            Err.Raise(Err.Number, "Set_Comb_Table", Err.Description)
            Exit Sub
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
            End If
            ds = Nothing
            If Not DataAp Is Nothing Then
                If Not DataAp.SelectCommand Is Nothing Then DataAp.SelectCommand.Dispose()
                DataAp.Dispose()
            End If
            DataAp = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' The staff list of a history entry: the employees not retired (STATUS 2), plus the stored one
    ''' when it is.
    ''' </summary>
    Public Sub Set_Comb_Employee(ByVal pctlComb As ComboBox, ByVal db As SqlBasic, ByVal nowvalue As Decimal)
        Dim ds As New DataSet
        Dim para As New OleDb.OleDbParameter("EMP_ID", OleDb.OleDbType.Numeric)
        para.Value = nowvalue
        ' The single ? is filled from para; with an id that is not in the table, the OR adds no
        ' row.
        db.GetItems("select EMP_ID,EMP_NAME from M_EMPLOYEE where STATUS<>2 or EMP_ID=?", ds, "table", para)
        With pctlComb
            .DataSource = ds.Tables(0)
            .DisplayMember = "EMP_NAME"
            .ValueMember = "EMP_ID"
        End With
    End Sub
    ''' <summary>
    ''' Leaves a combo with no choice. Under Mono a single -1 on a bound combo whose chosen row is not
    ''' the first lands on the first row (its list's position cannot be -1); the second -1 blanks it.
    ''' </summary>
    Public Sub ClearComb(ByVal pctlComb As ComboBox)
        pctlComb.SelectedIndex = -1
        pctlComb.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Mono's preview has a ToolBar whose print button prints nothing; its first button prints the
    ''' dialog's document here. (The .NET preview has a ToolStrip and prints by itself.)
    ''' </summary>
    Public Sub JoinPreviewPrint(ByVal pdia As PrintPreviewDialog)
        ' Each call adds one more handler to every ToolBar found, so calling it twice on one
        ' dialog prints twice per click.
        For Each ctl As Control In pdia.Controls
            If TypeOf ctl Is ToolBar Then AddHandler CType(ctl, ToolBar).ButtonClick, AddressOf pdia_ButtonClick
        Next
    End Sub

    ''' <summary>印刷するページの画像（プレビューと同じもの）と次に印刷するページ</summary>
    Private mpages() As PreviewPageInfo
    ''' <summary>
    ''' Reset to 0 by pdia_ButtonClick before each print run and advanced by prn_PrintPage.
    ''' </summary>
    Private mpage As Integer

    ''' <summary>
    ''' The preview's print button (Mono): the pages are drawn as the preview draws them and printed as
    ''' images on the default printer (Mono's printer drawing loses text drawn into a rectangle).
    ''' </summary>
    Private Sub pdia_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)
        ' Only the toolbar's first button prints; clicks on the other buttons are left to the
        ' dialog.
        If CType(sender, ToolBar).Buttons.IndexOf(e.Button) <> 0 Then Exit Sub
        Dim pdoc As PrintDocument = CType(CType(sender, ToolBar).Parent, PrintPreviewDialog).Document
        Dim pc As New PreviewPrintController
        Dim prn As New PrintDocument
        Try
            ' Printing the dialog's document through a PreviewPrintController renders each page to
            ' an image instead of a printer, which gives the same pages the preview shows.
            pdoc.PrintController = pc
            pdoc.Print()
            mpages = pc.GetPreviewPageInfo()
            mpage = 0
            ' The copy keeps the document's paper size but has zero margins, since each captured
            ' image already covers the whole page. StandardPrintController sends the pages to the
            ' default printer without the status dialog of the default controller.
            prn.DefaultPageSettings.PaperSize = pdoc.DefaultPageSettings.PaperSize
            prn.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
            prn.PrintController = New StandardPrintController
            AddHandler prn.PrintPage, AddressOf prn_PrintPage
            prn.Print()
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            prn.Dispose()
        End Try
    End Sub

    Private Sub prn_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' PhysicalSize is in hundredths of an inch, the default unit of a printer Graphics, so the
        ' image fills the page at its real size.
        With mpages(mpage)
            e.Graphics.DrawImage(.Image, 0, 0, .PhysicalSize.Width, .PhysicalSize.Height)
        End With
        mpage = mpage + 1
        ' Printing goes on while pages remain: with three images the handler runs three times, and
        ' after the third one mpage is 3, so HasMorePages turns False.
        e.HasMorePages = mpage < mpages.Length
    End Sub
    ''' <summary>
    ''' The local part allows word characters, hyphens and dots. The domain is either dotted labels
    ''' ending in a label of 2 to 4 letters, or a bracketed dotted-number form. A bare host name
    ''' with no dot fails.
    ''' </summary>
    Public Function IsValidEmail(ByVal strIn As String) As Boolean
        ' Return true if strIn is in valid e-mail format. 
        Return Regex.IsMatch(strIn, _
                             "^([\w-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([\w-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$")
    End Function
    ''' <summary>
    ''' DataGridカラムスタイル設定
    ''' </summary>
    ''' <param name="dgts">スタイル名称</param>
    ''' <param name="strmapname">フィールドマッピング名</param>
    ''' <param name="strheadtext">カラムヘッダテキスト</param>
    ''' <param name="mappingtable">マッピングテーブル名称</param>
    ''' <remarks></remarks>
    Public Sub SetDataGridStyles(ByVal dgts As DataGridTableStyle, ByVal strmapname As String, ByVal strheadtext As String, Optional ByVal mappingtable As String = "table")
        ' Each call adds one column to dgts and sets the whole table style again, so a grid is
        ' built by calling this once per column, in display order, with the same style.
        Dim dgtcs As New DataGridTextBoxColumn()
        With dgts
            .BackColor = System.Drawing.Color.FromArgb(CType(248, Byte), CType(249, Byte), CType(251, Byte))
            .ForeColor = System.Drawing.Color.Black
            .GridLineColor = System.Drawing.Color.FromArgb(CType(82, Byte), CType(95, Byte), CType(139, Byte))
            .HeaderBackColor = System.Drawing.Color.DarkGray
            .HeaderFont = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular)
            .HeaderForeColor = System.Drawing.Color.Black
            .SelectionBackColor = System.Drawing.Color.FromArgb(CType(70, Byte), CType(82, Byte), CType(118, Byte))
            .SelectionForeColor = System.Drawing.Color.White
            .MappingName = mappingtable
            .PreferredColumnWidth = 125
            .PreferredRowHeight = 15
            .RowHeadersVisible = False
        End With

        With dgtcs
            .MappingName = strmapname
            .HeaderText = strheadtext
            .NullText = ""
            ' The grids only list rows: the cell's editing box stays hidden (see HideEditBox).
            AddHandler .TextBox.VisibleChanged, AddressOf HideEditBox
            .Alignment = HorizontalAlignment.Left
            ' The suffix tests are case-sensitive and need text before the suffix (IndexOf > 0). A
            ' column named order_dtm shows dates as yyyy-MM-dd, and one named total_kgk shows
            ' 1234567 right-aligned as 1,234,567.
            If .MappingName.IndexOf("_dtm") > 0 Then
                .Format = String.Format("yyyy-MM-dd")
            End If
            If .MappingName.IndexOf("_num") > 0 Or .MappingName.IndexOf("_tnk") > 0 Or .MappingName.IndexOf("_kbn") > 0 Or .MappingName.IndexOf("_kgk") > 0 Then
                .Alignment = HorizontalAlignment.Right
                .Format = String.Format("#,##0")
            End If
        End With
        ' The preferred width ends up following the column's editing box, replacing the 125 set
        ' above.
        dgts.PreferredColumnWidth = dgtcs.TextBox.Width
        dgts.GridColumnStyles.Add(dgtcs)
    End Sub

    ''' <summary>
    ''' Hides a list grid's cell editing box as soon as the grid shows it, so that every click and
    ''' double-click on a row reaches the grid. Under Mono a shown box takes the second click of a
    ''' double-click, and a disabled one hands its clicks to the grid as clicks on the column headers,
    ''' which sort the rows.
    ''' </summary>
    Private Sub HideEditBox(ByVal sender As Object, ByVal e As EventArgs)
        If CType(sender, Control).Visible Then CType(sender, Control).Visible = False
    End Sub

    ''' <summary>
    ''' DataGridのカラム幅を最適化する
    ''' </summary>
    Public Sub AdjustColWidth(ByVal pctlDataGrid As DataGrid, ByVal pstrTableNm As String, ByVal paryColNo As Integer(), Optional ByVal falg_DTM As Boolean = False)

        ' pctlDataGrid.DataSource must be a DataView, and pstrTableNm must name a table style of
        ' the grid. Each number in paryColNo is used both as the cell column and as the index into
        ' that style's columns, so the two must line up.
        Dim objGraph As Graphics = Graphics.FromHwnd(pctlDataGrid.Handle)  'DataGridのGrahpicオブジェクトの取得
        Dim intRow As Integer 'ループ用行カウンタ
        Dim intCol As Integer 'ループ用列カウンタ
        Dim sngMaxWidth As Single '最大幅
        Dim intRowCount As Integer
        Dim objStringFormat As StringFormat = New StringFormat(StringFormat.GenericTypographic)
        Dim view As DataView = pctlDataGrid.DataSource
        intRowCount = view.Count
        sngMaxWidth = 0.0

        'ReadOnlyのはずすとColumnStyleのプロパティ変更できない
        pctlDataGrid.ReadOnly = True
        ' Every column's editing box, those of the columns built by hand too, stays hidden.
        For Each ctl As Control In pctlDataGrid.Controls
            If TypeOf ctl Is DataGridTextBox Then
                ' Removing the handler first keeps one handler per box when AdjustColWidth runs
                ' again on the same grid.
                RemoveHandler ctl.VisibleChanged, AddressOf HideEditBox
                AddHandler ctl.VisibleChanged, AddressOf HideEditBox
            End If
        Next
        With pctlDataGrid
            For Each intCol In paryColNo

                ' Each cell is measured with the grid's font, using the grid width as the wrap
                ' limit; the typographic format leaves out the padding the default format adds, so
                ' widths follow the text closely.
                For intRow = 0 To intRowCount - 1
                    'カラムの幅を取得
                    Dim strValue As String = .Item(intRow, intCol).ToString
                    Dim fmainsize As SizeF
                    fmainsize = objGraph.MeasureString(strValue, .Font, .Width, objStringFormat)
                    sngMaxWidth = Math.Max(fmainsize.Width, sngMaxWidth)
                Next

                Dim objGridColumnStyle As DataGridColumnStyle = .TableStyles(pstrTableNm).GridColumnStyles(intCol)
                Dim fhead As SizeF
                fhead = objGraph.MeasureString(objGridColumnStyle.HeaderText, .Font, .Width, objStringFormat)
                ' The header counts too, so a column with short values still fits its caption
                ' before the adjustment below is applied.
                sngMaxWidth = Math.Max(fhead.Width, sngMaxWidth)

                ' With more than one row, date columns (_DTM or _YMD, in upper case here) lose 15
                ' pixels, _num columns gain 25 and all others gain 12; a widest text of 80 becomes
                ' 65, 105 or 92. A grid with one row or none gets +20 for every listed column.
                If intRowCount > 1 Then
                    If Not objGridColumnStyle Is Nothing Then
                        If objGridColumnStyle.MappingName.IndexOf("_DTM") > 0 Or objGridColumnStyle.MappingName.IndexOf("_YMD") > 0 Then

                            objGridColumnStyle.Width = CInt(sngMaxWidth) - 15
                        ElseIf objGridColumnStyle.MappingName.IndexOf("_num") > 0 Then

                            objGridColumnStyle.Width = CInt(sngMaxWidth) + 25
                        Else


                            objGridColumnStyle.Width = CInt(sngMaxWidth) + 12
                        End If
                    End If

                Else

                    '●[一括新規登録]列幅調整
                    objGridColumnStyle.Width = CInt(sngMaxWidth) + 20

                End If
                '⑧ 最大幅カウンタを初期化
                sngMaxWidth = 0.0
            Next
        End With
        objGraph.Dispose()

    End Sub
    '漢字ソートする第一文字の読みを$にする
    Public Function GetWord_Type(ByVal firstchar As String) As Decimal

        ' Groups a leading kana by its row of the Japanese syllabary, from 1 for the あ row to 11
        ' for ん. Voiced and half-voiced forms count with their base row, for hiragana, full-width
        ' and half-width katakana alike. For example, さ gives 3, ガ gives 2 and パ gives 6, while
        ' kanji, Latin letters and anything else give 12. Half-width voiced forms such as ｶﾞ are
        ' two characters, so they match only when firstchar holds both.
        Select Case firstchar
            Case "あ", "い", "う", "え", "お", "ア", "イ", "ウ", "エ", "オ", "ｱ", "ｲ", "ｳ", "ｴ", "ｵ"
                Return 1

            Case "か", "き", "く", "け", "こ", "カ", "キ", "ク", "ケ", "コ", "が", "ぎ", "ぐ", "げ", "ご", "ガ", "ギ", "グ", "ゲ", "ゴ", "ｶ", "ｷ", "ｸ", "ｹ", "ｺ", "ｶﾞ", "ｷﾞ", "ｸﾞ", "ｹﾞ", "ｺﾞ"
                Return 2

            Case "さ", "し", "す", "せ", "そ", "サ", "シ", "ス", "セ", "ソ", "ざ", "じ", "ず", "ぜ", "ぞ", "ザ", "ジ", "ズ", "ゼ", "ゾ", "ｻ", "ｼ", "ｽ", "ｾ", "ｿ", "ｻﾞ", "ｼﾞ", "ｽﾞ", "ｾﾞ", "ｿﾞ"
                Return 3

            Case "た", "ち", "つ", "て", "と", "タ", "チ", "ツ", "テ", "ト", "だ", "ぢ", "づ", "で", "ど", "ダ", "ヂ", "ヅ", "デ", "ド", "ﾀ", "ﾁ", "ﾂ", "ﾃ", "ﾄ", "ﾀﾞ", "ﾁﾞ", "ﾂﾞ", "ﾃﾞ", "ﾄﾞ"
                Return 4

            Case "な", "に", "ぬ", "ね", "の", "ナ", "ニ", "ヌ", "ネ", "ノ", "ﾅ", "ﾆ", "ﾇ", "ﾈ", "ﾉ"
                Return 5

            Case "は", "ひ", "ふ", "へ", "ほ", "ハ", "ヒ", "フ", "ヘ", "ホ", "ば", "び", "ぶ", "べ", "ぼ", "ぱ", "ぴ", "ぷ", "ぺ", "ぽ", "バ", "ビ", "ブ", "ベ", "ボ", "パ", "ピ", "プ", "ペ", "ポ", "ﾊ", "ﾋ", "ﾌ", "ﾍ", "ﾎ", "ﾊﾞ", "ﾋﾞ", "ﾌﾞ", "ﾍﾞ", "ﾎﾞ", "ﾊﾟ", "ﾋﾟ", "ﾌﾟ", "ﾍﾟ", "ﾎﾟ"
                Return 6

            Case "ま", "み", "む", "め", "も", "マ", "ミ", "ム", "メ", "モ", "ﾏ", "ﾐ", "ﾑ", "ﾒ", "ﾓ"
                Return 7
            Case "や", "ゆ", "よ", "ヤ", "ユ", "ヨ", "ﾔ", "ﾕ", "ﾖ"
                Return 8
            Case "ら", "り", "る", "れ", "ろ", "ラ", "リ", "ル", "レ", "ロ", "ﾗ", "ﾘ", "ﾙ", "ﾚ", "ﾛ"
                Return 9
            Case "わ", "を", "ワ", "ヲ", "ﾜ", "ｦ"
                Return 10
            Case "ん", "ン", "ﾝ"
                Return 11

            Case Else
                'その他
                Return 12
        End Select
    End Function
    ''' <summary>
    ''' Writes the table as comma-separated Shift-JIS text with no header row, overwriting path.
    ''' mapname must name a table of dst, because the row check runs before the Try. An empty table
    ''' returns False without touching the file.
    ''' </summary>
    Public Function OutPutData(ByVal dst As DataSet, ByVal mapname As String, ByVal path As String) As Boolean

        Dim writer As IO.StreamWriter

        OutPutData = False

        If dst.Tables(mapname).Rows.Count = 0 Then
            Exit Function
        End If

        Try

            writer = New IO.StreamWriter(path, False, System.Text.Encoding.GetEncoding("shift-jis"))

            Dim drcol As DataColumn
            Dim row As DataRow

            Dim int As Decimal
            Dim intall As Decimal
            intall = dst.Tables(mapname).Columns.Count - 1
            For Each row In dst.Tables(mapname).Rows
                int = 0
                For Each drcol In dst.Tables(mapname).Columns
                    Dim strVal As String = row(drcol).ToString()
                    ' A value holding a comma, quote or line break is wrapped in quotes with its
                    ' inner quotes doubled, so a,"b becomes "a,""b"; null cells become empty text.
                    If strVal.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then strVal = """" & strVal.Replace("""", """""") & """"
                    writer.Write(strVal)

                    ' A comma follows every value except the last of a row, which ends the line
                    ' instead; with three columns, intall is 2.
                    If int <> intall Then
                        writer.Write(",")
                    Else
                        writer.WriteLine()
                    End If
                    int += 1
                Next

            Next

            OutPutData = True
        Catch ex As DirectoryNotFoundException
            ' Any failure shows its message and returns False; the writer is closed in Finally, so
            ' text written before the error stays in the file.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not IsNothing(writer) Then writer.Close()
            writer = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Swaps each full-width voiced or half-voiced katakana of the ga, za, da, ba and pa rows, and
    ''' ヴ, for the j-prefixed token paired with it below; all other characters, hiragana included,
    ''' pass through unchanged. For example, ガス becomes j30ACス.
    ''' </summary>
    Public Function jp2code(ByVal CodeStr) As Object

        '***********************************************
        '　o    NAME   :  jp2code
        '　o    ACTION :  JIS　漢字名称表示のフォーマットに変換する。
        '　o    PARAM  :  CodeStr
        '***********************************************
        'ガ行濁音
        jp2code = Replace(Replace(Replace(Replace(Replace(CodeStr, "ガ", "j30AC"), "ギ", "j30AE"), "グ", "j30B0"), "ゲ", "j30B2"), "ゴ", "j30B4")
        'ザ行濁音
        jp2code = Replace(Replace(Replace(Replace(Replace(jp2code, "ザ", "j30B6"), "ジ", "j30B8"), "ズ", "j30BA"), "ゼ", "j30BC"), "ゾ", "j30BE")
        'ダ行濁音
        jp2code = Replace(Replace(Replace(Replace(Replace(jp2code, "ダ", "j30C0"), "ヂ", "j30C2"), "ヅ", "j30C5"), "デ", "j30C7"), "ド", "j30C9")
        'バ行濁音
        jp2code = Replace(Replace(Replace(Replace(Replace(jp2code, "バ", "j30D0"), "ビ", "j30D3"), "ブ", "j30D6"), "ベ", "j30D9"), "ボ", "j30DC")
        'パ行濁音
        jp2code = Replace(Replace(Replace(Replace(Replace(jp2code, "パ", "j30D1"), "ピ", "j30D4"), "プ", "j30D7"), "ペ", "j30DA"), "ポ", "j30DD")

        jp2code = Replace(jp2code, "ヴ", "j30F4")

        Return jp2code
    End Function
    ''' <summary>
    ''' Reverses jp2code token by token, so code2jp(jp2code(s)) returns s as long as s held no such
    ''' token text to begin with.
    ''' </summary>
    Public Function code2jp(ByVal CodeStr) As Object

        '***********************************************
        '　o    NAME   :  code2jp
        '　o    ACTION :  JIS　漢字名称表示のフォーマットから漢字に変換する。
        '　o    PARAM  :  CodeStr
        '***********************************************
        'ガ行濁音
        code2jp = Replace(Replace(Replace(Replace(Replace(CodeStr, "j30AC", "ガ"), "j30AE", "ギ"), "j30B0", "グ"), "j30B2", "ゲ"), "j30B4", "ゴ")
        'ザ行濁音
        code2jp = Replace(Replace(Replace(Replace(Replace(code2jp, "j30B6", "ザ"), "j30B8", "ジ"), "j30BA", "ズ"), "j30BC", "ゼ"), "j30BE", "ゾ")
        'ダ行濁音
        code2jp = Replace(Replace(Replace(Replace(Replace(code2jp, "j30C0", "ダ"), "j30C2", "ヂ"), "j30C5", "ヅ"), "j30C7", "デ"), "j30C9", "ド")
        'バ行濁音
        code2jp = Replace(Replace(Replace(Replace(Replace(code2jp, "j30D0", "バ"), "j30D3", "ビ"), "j30D6", "ブ"), "j30D9", "ベ"), "j30DC", "ボ")
        'パ行濁音
        code2jp = Replace(Replace(Replace(Replace(Replace(code2jp, "j30D1", "パ"), "j30D4", "ピ"), "j30D7", "プ"), "j30DA", "ペ"), "j30DD", "ポ")

        code2jp = Replace(code2jp, "j30F4", "ヴ")

        Return code2jp
    End Function

    ''' <summary>
    ''' Paints a control light yellow; CleanControlBackColor sets it back to white.
    ''' </summary>
    Public Function SetControlBackColor(ByVal obj As Control)
        Dim elc As Color = System.Drawing.Color.FromArgb(CType(254, Byte), CType(255, Byte), CType(153, Byte))
        obj.BackColor = elc

    End Function
    Public Function CleanControlBackColor(ByVal obj As Control)
        obj.BackColor = Color.White
    End Function

    ''' <summary>
    ''' dateimeの曜日を取得
    ''' </summary>
    ''' <param name="dtm"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDayOfWeek(ByVal dtm As DateTime) As String
        ' Each of the seven days maps to its short name in parentheses; for example, a Monday
        ' gives (月).
        Select Case dtm.DayOfWeek()
            Case DayOfWeek.Monday
                Return "(月)"
            Case DayOfWeek.Tuesday
                Return "(火)"
            Case DayOfWeek.Wednesday
                Return "(水)"
            Case DayOfWeek.Thursday
                Return "(木)"
            Case DayOfWeek.Friday
                Return "(金)"
            Case DayOfWeek.Saturday
                Return "(土)"
            Case DayOfWeek.Sunday
                Return "(日)"
        End Select
    End Function
    ''' <summary>
    ''' 獲得小数点以下数据
    ''' </summary>
    ''' <param name="db">目標値</param>
    ''' <param name="poitleft">小数点可変</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDataAfterFraction(ByVal db As Double, Optional ByVal poitleft As Integer = 1) As Double
        ' Scales db by poitleft, rounds to a whole number by the rule stored in M_SYSTEM, then
        ' divides back. With poitleft 10 and 1.23 under truncation, 12.3 becomes 12 and then 1.2.
        ' A poitleft of 0 or less returns db unchanged without reading the setting.
        If poitleft <= 0 Then
            Return db
        End If
        Dim da_basic As SqlBasic
        Try
            If poitleft > 0 Then
                db = db * (poitleft)
            End If

            da_basic = New SqlBasic
            Dim str As String = da_basic.GetFirstColFirstRowValue("select SYSTEM_VALUE from M_SYSTEM where SYSTEM_NAME='端数処理' and SYSTE_ID='system_fraction'")
            Dim int_temp As Int64
            Dim int_getfraction2 As Int64
            ' Setting 0 truncates toward zero, 1 rounds any fraction up and 2 rounds halves up;
            ' any other stored value returns db still multiplied by poitleft.
            Select Case str
                Case "0"
                    '切り捨て
                    db = Fix(db) / (poitleft)
                Case "1"
                    '切り上げ
                    If CDec(db) = Fix(CDec(db)) Then
                        db = Fix(CDec(db)) / (poitleft)
                    Else
                        db = (Fix(db) + 1) / (poitleft)
                    End If
                Case "2"
                    '四捨五入
                    int_temp = Fix(db)
                    int_getfraction2 = Fix(db * (10))

                    ' CLng rounds halves to even, so an even whole part whose first decimal is 5
                    ' gets 0.1 added first: 2.5 becomes CLng(2.6) = 3 rather than 2, while 3.5
                    ' goes to 4 on its own.
                    If (int_temp Mod 2) = 0 And (int_getfraction2 Mod (10)) = 5 Then
                        db = (CLng(db + 0.1)) / (poitleft)
                    Else
                        db = CLng(db) / (poitleft)
                    End If
            End Select
            Return db
        Finally
            ' The SqlBasic is disposed even when the query fails; with no Catch, the exception
            ' itself still reaches the caller.
            If Not da_basic Is Nothing Then
                da_basic.Dispose()
            End If
            da_basic = Nothing
        End Try
    End Function
    ''' <summary>
    ''' check登录状态
    ''' </summary>
    ''' <param name="tablename">検査するテーブル名称</param>
    ''' <param name="max_count"></param>
    ''' <param name="da_basic"></param>
    ''' <param name="BS">excel旧框架フラグ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WetherCanAdd(ByVal tablename As String, ByVal max_count As Decimal, ByVal da_basic As SqlBasic, Optional ByVal BS As Decimal = 0) As Boolean
        ' A registered installation may always add. Otherwise the table's row count must be below
        ' max_count: with 9 of 10 rows the answer is True, and at 10 it is False. M_EXECL rows are
        ' counted only for the given bs value, so rows with other bs values do not count.
        If Bln_Registrat Then
            Return True
        End If
        Dim str_getcount As String
        If tablename = "M_EXECL" Then
            str_getcount = "select count(*) from " & tablename & " where bs=" & BS & ""
        Else
            str_getcount = "select count(*) from " & tablename & ""
        End If

        Dim int_curcount As Decimal = CType(da_basic.GetFirstColFirstRowValue(str_getcount), Decimal)
        Return int_curcount < max_count
    End Function
    Public Sub MRComObject(ByRef objCom As Object)

        '================================================================
        'ＯＡシステムのメモリリーク防止
        '================================================================

        Try
            ' ReleaseComObject returns the remaining reference count, so the loop repeats until it
            ' reaches 0. Errors are ignored, and the caller's variable is set to Nothing through
            ' ByRef in every case.
            If Not objCom Is Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(objCom) Then
                ' 連続参照対策
                Dim intCount As Integer
                Do
                    intCount = System.Runtime.InteropServices.Marshal.ReleaseComObject(objCom)
                Loop While intCount > 0
            End If
        Catch
        Finally
            objCom = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Encrypts the UTF-8 bytes with DES and returns Base64. The key and the IV both come from the
    ''' same key text through ResizeBytesArray, so DecryptString with that key restores the input.
    ''' On error, a message is shown and Nothing is returned.
    ''' </summary>
    Public Function EncryptString(ByVal str As String, ByVal key As String) As String
        Try
            ' 文字列をByte型配列に変換する
            Dim byteData As Byte() = System.Text.Encoding.UTF8.GetBytes(str)

            Dim desProvider As New DESCryptoServiceProvider()

            Dim keyBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(key)

            desProvider.Key = ResizeBytesArray(keyBytes, desProvider.Key.Length)
            desProvider.IV = ResizeBytesArray(keyBytes, desProvider.IV.Length)

            ' バイナリデータを変換するためのストリームを作成する
            Dim mStream As New MemoryStream()

            ' Byte型配列を暗号化する
            Dim encryptor As ICryptoTransform = desProvider.CreateEncryptor()

            ' The CryptoStream writes into mStream, but its last block and padding reach it only
            ' on FlushFinalBlock, which is why ToArray comes after that call.
            Dim cStream As New CryptoStream( _
                mStream, _
                encryptor, _
                CryptoStreamMode.Write)

            ' バイナリデータを書き込み、暗号化する
            cStream.Write(byteData, 0, byteData.Length)

            ' 最終ブロックを流す（必須）
            cStream.FlushFinalBlock()

            ' ストリームからbyte型配列を取り出す
            Dim resultBytes As Byte() = mStream.ToArray()

            ' リソースを解放する
            cStream.Close()
            mStream.Close()

            ' 暗号化したものをBase64形式の文字列にして返す
            Return Convert.ToBase64String(resultBytes)
        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Exclamation, e.Source)
        End Try
    End Function

    ''' <summary>
    ''' Mirrors EncryptString: Base64 text is decoded, read back through a DES CryptoStream with the
    ''' same key and IV derivation, and turned into UTF-8 text. Bad Base64 or a failed decryption
    ''' shows a message and returns Nothing instead of throwing.
    ''' </summary>
    Public Function DecryptString(ByVal str As String, ByVal key As String) As String
        Try
            Dim desProvider As New DESCryptoServiceProvider()

            Dim keyBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(key)
            desProvider.Key = ResizeBytesArray(keyBytes, desProvider.Key.Length)
            desProvider.IV = ResizeBytesArray(keyBytes, desProvider.IV.Length)

            ' 文字列をByte型配列に変換する
            Dim byteData As Byte() = Convert.FromBase64String(str)

            Dim msDecrypt As New MemoryStream(byteData)

            ' Byte型配列を復号化する
            Dim decryptor As ICryptoTransform = desProvider.CreateDecryptor()

            Dim csDecrypt As New CryptoStream( _
                msDecrypt, _
                decryptor, _
                CryptoStreamMode.Read)
            Dim srDecrypt As New StreamReader(csDecrypt, System.Text.Encoding.UTF8)
            Dim result As String = srDecrypt.ReadToEnd()

            ' リソースを解放する
            srDecrypt.Close()
            csDecrypt.Close()
            msDecrypt.Close()

            Return result

        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Exclamation, e.Source)
        End Try
    End Function

    ' byte型配列を指定した長さにリサイズする
    Private Function ResizeBytesArray(ByVal bytes As Byte(), ByVal newSize As Integer) As Byte()
        ' Fits a key to the provider's size: a shorter array is padded with zero bytes, and a
        ' longer one is folded in by XOR in a cycle. With 10 bytes into 8, bytes 0 to 7 are copied
        ' and bytes 8 and 9 are XORed into positions 0 and 1.
        Dim newBytes(newSize - 1) As Byte
        If bytes.Length <= newSize Then
            For i As Integer = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next i
        Else
            Dim j As Integer = 0
            For i As Integer = 0 To bytes.Length - 1
                newBytes(j) = CByte(newBytes(j) Xor bytes(i))
                j += 1
                If j >= newBytes.Length Then
                    j = 0
                End If
            Next i
        End If
        Return newBytes
    End Function

    ''' <summary>
    ''' 外単位ＭＡＣの情報取得
    ''' </summary>
    ''' <param name="IP"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMac(ByVal IP As String) As String
        Dim RetMac As String = String.Empty
        Try
            Dim MacAdd As String = String.Empty
            Dim MacStartInfo As New System.Diagnostics.ProcessStartInfo()
            Dim MacProc As New System.Diagnostics.Process()
            ' Runs nbtstat -A for the given address and returns the first output line that
            ' contains mac address in any letter case; the whole trimmed line is returned, not
            ' just the address part.
            MacStartInfo.FileName = "nbtstat"
            MacStartInfo.RedirectStandardInput = False
            MacStartInfo.RedirectStandardOutput = True
            MacStartInfo.Arguments = "-A " + IP
            MacStartInfo.UseShellExecute = False
            MacProc = System.Diagnostics.Process.Start(MacStartInfo)
            Dim FirstIndex As Integer = -1
            ' The test runs on the line read in the previous pass, so the first pass only reads.
            ' If the output ends without a match, ReadLine returns Nothing, Trim throws, and the
            ' exception goes on to the caller.
            While FirstIndex <= -1
                FirstIndex = MacAdd.Trim().ToLower().IndexOf("mac address", 0)
                If FirstIndex > -1 Then
                    Exit While
                End If
                MacAdd = MacProc.StandardOutput.ReadLine()
                MacProc.WaitForExit()
                RetMac = MacAdd.Trim()
            End While

            Return RetMac
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Module
