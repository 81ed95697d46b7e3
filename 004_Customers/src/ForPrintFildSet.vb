Imports System.Data.OleDb

''' <summary>
''' 印刷項目設定：ラベル 1 枚の上に、どの顧客項目をどこへ印刷するか（M_LABEL_M）を決める。
''' SetLable_no と SetPrintItem を渡して SetForm、ShowDialog。OK で SqlPrintSet.InsertItem_M により
''' ラベルの明細をまとめて置き換える（呼び出し元は保存しないので、この画面が保存する）。
''' 位置と大きさはラベルの左上からの mm と inch を両方持ち、入力した単位からもう一方を求める。
''' </summary>
Public Class ForPrintFildSet
    Inherits System.Windows.Forms.Form

#Region " 変数 "
    ''' <summary>mm → inch（ForSet と同じ値）</summary>
    Const mmtoinch As Double = 0.03937
    ''' <summary>inch → mm</summary>
    Const inchtomm As Double = 25.4

    ''' <summary>
    ''' Must be set through SetLable_no before SetForm, because it is the key of the M_LABEL_M query
    ''' and is written into every row that SetFildItem touches.
    ''' </summary>
    Private mlable_no As Decimal
    ''' <summary>
    ''' Must be set before SetForm, which reads ProLABEL_NAME without a Nothing check; until then
    ''' rd_mm_CheckedChanged ignores unit changes.
    ''' </summary>
    Private mprintitem As PrintSetInfo
    ''' <summary>"table"：M_LABEL_M の行（数値の列は _num 付き、InsertItem_M の列名）</summary>
    Private mdst As New DataSet
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " プロパティ "
    ''' <summary>ラベル№</summary>
    Public WriteOnly Property SetLable_no() As Decimal
        Set(ByVal Value As Decimal)
            mlable_no = Value
        End Set
    End Property

    ''' <summary>ラベルの設定値（ラベルの幅・高さで位置を確かめる）</summary>
    Public WriteOnly Property SetPrintItem() As PrintSetInfo
        Set(ByVal Value As PrintSetInfo)
            mprintitem = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' ラベルの明細を読み、印刷項目の一覧と画面を整える。読めなければメッセージを出して False。
    ''' </summary>
    Public Function SetForm() As Boolean
        Dim db As SqlBasic = Nothing
        Dim bret As Boolean = False
        Try
            db = New SqlBasic
            ' Each numeric column is aliased with _num so that the grid styles, SetFildText and
            ' SetFildItem can all build the column name as prefix & unit & "_num", where the unit
            ' is MM or INC.
            db.GetItems("select LABEL_NO,FILD_NAME,LEFT_MM as LEFT_MM_num,LEFT_INC as LEFT_INC_num," & _
                        "RINGHT_MM as RINGHT_MM_num,RINGHT_INC as RINGHT_INC_num,TOP_MM as TOP_MM_num,TOP_INC as TOP_INC_num," & _
                        "GAP_MM as GAP_MM_num,GAP_INC as GAP_INC_num,FILD_VALUE,SORT_NO " & _
                        "from M_LABEL_M where LABEL_NO=? order by SORT_NO", mdst, "table", New OleDbParameter("LABEL_NO", mlable_no))

            '印刷できる顧客項目（ForDmevent の顧客一覧の列）
            Dim tbl As New DataTable("fild")
            tbl.Columns.Add("FILD_NAME", GetType(System.String))
            tbl.Columns.Add("FILD_VALUE", GetType(System.String))
            tbl.Rows.Add(New Object() {"郵便番号", "C_POSTAL_CODE"})
            tbl.Rows.Add(New Object() {"住所", "C_ADDR"})
            tbl.Rows.Add(New Object() {"顧客名", "C_NAME"})
            tbl.Rows.Add(New Object() {"敬称", "C_SHOW_NAME"})
            tbl.Rows.Add(New Object() {"担当者", "C_TANTOU"})
            With Me.cmb_FILD
                .DataSource = tbl
                .DisplayMember = "FILD_NAME"
                .ValueMember = "FILD_VALUE"
                ' Starts with no field selected, so CheckFildValues refuses to add until the user
                ' picks one.
                .SelectedIndex = -1
            End With

            Me.lab_LABEL_NAME.Text = "ラベル：" & mprintitem.ProLABEL_NAME
            Call SetSizeText()
            Call Setdg_fildDataGridStyles()
            ' The view is read-only, so the grid only selects rows; changes go through the input
            ' boxes and the add and delete buttons.
            With mdst.Tables("table").DefaultView
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
                Me.dg_fild.DataSource = mdst.Tables("table").DefaultView
            End With

            Me.BackColor = System.Drawing.Color.FromArgb(250, 247, 238)
            bret = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not db Is Nothing Then db.Dispose()
            db = Nothing
        End Try
        Return bret
    End Function

    ''' <summary>選んだ単位でラベルの大きさを表示する。</summary>
    Private Sub SetSizeText()
        With mprintitem
            If Me.rd_mm.Checked = True Then
                Me.lab_LABEL_SIZE.Text = "ラベルの大きさ：幅 " & .ProLBLWIDTH_MM & " × 高さ " & .ProLBLHEIGHT_MM & " mm"
            Else
                Me.lab_LABEL_SIZE.Text = "ラベルの大きさ：幅 " & .ProLBLWIDTH_INCH & " × 高さ " & .ProLBLHEIGHT_INCH & " inch"
            End If
        End With
    End Sub

    ''' <summary>dg_fild のカラム設定（選んだ単位の列を表示）</summary>
    Private Sub Setdg_fildDataGridStyles()
        ' Builds the style again on every call, because the visible columns depend on the unit
        ' chosen when it is called.
        Dim dgcs As New DataGridTableStyle
        Dim unit As String = "INC"
        If Me.rd_mm.Checked = True Then unit = "MM"

        ' Clearing first means a style mapped to "table" is never added twice when the unit
        ' changes.
        Me.dg_fild.TableStyles.Clear()
        SetDataGridStyles(dgcs, "FILD_NAME", "印刷項目", "table")
        SetDataGridStyles(dgcs, "LEFT_" & unit & "_num", "左から", "table")
        SetDataGridStyles(dgcs, "TOP_" & unit & "_num", "上から", "table")
        SetDataGridStyles(dgcs, "RINGHT_" & unit & "_num", "幅", "table")
        SetDataGridStyles(dgcs, "GAP_" & unit & "_num", "高さ", "table")
        ' Index 0 is FILD_NAME; positions 1 to 4 are the four numeric columns added above, shown
        ' with three decimals.
        For i As Integer = 1 To 4
            dgcs.GridColumnStyles(i).Width = 80
            CType(dgcs.GridColumnStyles(i), DataGridTextBoxColumn).Format = "0.000"
        Next
        Me.dg_fild.TableStyles.Add(dgcs)
    End Sub

    ''' <summary>一覧で選んだ行を入力欄に出す。</summary>
    Private Sub dg_fild_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_fild.CurrentCellChanged
        ' CurrentRowIndex is -1 on an empty grid and can point past the end just after btn_del
        ' removes the last row.
        If Me.dg_fild.CurrentRowIndex < 0 OrElse Me.dg_fild.CurrentRowIndex >= mdst.Tables("table").DefaultView.Count Then
            Exit Sub
        End If
        Call SetFildText(mdst.Tables("table").DefaultView(Me.dg_fild.CurrentRowIndex).Row)
    End Sub

    ''' <summary>明細 1 行を、選んだ単位で入力欄に出す。</summary>
    Private Sub SetFildText(ByVal row As DataRow)
        Dim unit As String = "INC"
        If Me.rd_mm.Checked = True Then unit = "MM"
        ' Selecting by FILD_VALUE puts the combo on the matching customer field, so pressing add
        ' next updates this row instead of adding one.
        Me.cmb_FILD.SelectedValue = row("FILD_VALUE")
        Me.txt_LEFT.Text = row("LEFT_" & unit & "_num")
        Me.txt_TOP.Text = row("TOP_" & unit & "_num")
        Me.txt_WIDTH.Text = row("RINGHT_" & unit & "_num")
        Me.txt_HEIGHT.Text = row("GAP_" & unit & "_num")
    End Sub

    ''' <summary>
    ''' 入力チェック：項目を選び、位置は 0 以上、幅と高さは 0 より大きい数値で、ラベルからはみ出さないこと。
    ''' </summary>
    Private Function CheckFildValues() As Boolean
        CheckFildValues = False
        If Me.cmb_FILD.SelectedIndex = -1 Then
            MsgBox("印刷項目を選択してください。", MsgBoxStyle.Information, "印刷項目設定")
            Me.cmb_FILD.Focus()
            Exit Function
        End If
        Dim txts() As TextBox = {Me.txt_LEFT, Me.txt_TOP, Me.txt_WIDTH, Me.txt_HEIGHT}
        Dim names() As String = {"左からの位置", "上からの位置", "幅", "高さ"}
        For i As Integer = 0 To txts.Length - 1
            ' The pattern accepts only unsigned digits with an optional fraction, so "-1", "1."
            ' and ".5" are rejected. For the last two boxes (i >= 2) a zero such as "0.000" also
            ' fails, so width and height must be greater than zero.
            If System.Text.RegularExpressions.Regex.IsMatch(txts(i).Text.Trim, "^\d+(\.\d+)?$") = False _
               OrElse (i >= 2 AndAlso CDbl(txts(i).Text.Trim) = 0) Then
                MsgBox(names(i) & "を正しく入力してください。", MsgBoxStyle.Information, "印刷項目設定")
                txts(i).Focus()
                Exit Function
            End If
        Next

        'ラベルの大きさ
        Dim lblwidth As Double = mprintitem.ProLBLWIDTH_INCH
        Dim lblheight As Double = mprintitem.ProLBLHEIGHT_INCH
        If Me.rd_mm.Checked = True Then
            lblwidth = mprintitem.ProLBLWIDTH_MM
            lblheight = mprintitem.ProLBLHEIGHT_MM
        End If
        If CDbl(Me.txt_LEFT.Text.Trim) + CDbl(Me.txt_WIDTH.Text.Trim) > lblwidth Then
            MsgBox("左からの位置と幅の合計がラベルの幅（" & lblwidth & "）を超えています。", MsgBoxStyle.Information, "印刷項目設定")
            Me.txt_WIDTH.Focus()
            Exit Function
        End If
        If CDbl(Me.txt_TOP.Text.Trim) + CDbl(Me.txt_HEIGHT.Text.Trim) > lblheight Then
            MsgBox("上からの位置と高さの合計がラベルの高さ（" & lblheight & "）を超えています。", MsgBoxStyle.Information, "印刷項目設定")
            Me.txt_HEIGHT.Focus()
            Exit Function
        End If
        CheckFildValues = True
    End Function

    ''' <summary>
    ''' 入力欄の値を明細へ（同じ項目があればその行を直し、なければ末尾に追加）。mm と inch の両方を入れる。
    ''' </summary>
    Private Sub SetFildItem()
        ' Rows are matched on FILD_VALUE, so adding through this method keeps each customer field
        ' at most once on a label.
        Dim tbl As DataTable = mdst.Tables("table")
        Dim row As DataRow = Nothing
        For Each r As DataRow In tbl.Rows
            If CStr(r("FILD_VALUE")) = CStr(Me.cmb_FILD.SelectedValue) Then
                row = r
                Exit For
            End If
        Next
        If row Is Nothing Then
            row = tbl.NewRow
            ' A new row goes last. With three rows it gets SORT_NO 4, and btn_Edit_Click renumbers
            ' the rows anyway before saving.
            row("SORT_NO") = tbl.Rows.Count + 1
            tbl.Rows.Add(row)
        End If
        row("LABEL_NO") = mlable_no
        row("FILD_NAME") = Me.cmb_FILD.Text
        row("FILD_VALUE") = Me.cmb_FILD.SelectedValue
        Dim txts() As TextBox = {Me.txt_LEFT, Me.txt_TOP, Me.txt_WIDTH, Me.txt_HEIGHT}
        Dim cols() As String = {"LEFT", "TOP", "RINGHT", "GAP"}
        ' Both units are stored from the one typed value. For example, 50 in mm mode gives 50.000
        ' mm and 50 × 0.03937 = 1.9685, stored as 1.969 inch. In inch mode, 2 gives 2 × 25.4 =
        ' 50.800 mm.
        For i As Integer = 0 To txts.Length - 1
            If Me.rd_mm.Checked = True Then
                row(cols(i) & "_MM_num") = FormatNumber(CDbl(txts(i).Text.Trim), 3)
                row(cols(i) & "_INC_num") = FormatNumber(CDbl(txts(i).Text.Trim) * mmtoinch, 3)
            Else
                row(cols(i) & "_MM_num") = FormatNumber(CDbl(txts(i).Text.Trim) * inchtomm, 3)
                row(cols(i) & "_INC_num") = FormatNumber(CDbl(txts(i).Text.Trim), 3)
            End If
        Next
    End Sub

    ''' <summary>追加・修正</summary>
    Private Sub btn_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_add.Click
        Try
            ' Validation comes first so SetFildItem can call CDbl on the four boxes without a
            ' parse failure.
            If Not CheckFildValues() Then Exit Sub
            Call SetFildItem()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>一覧で選んだ項目を明細から外す（保存は OK で）。</summary>
    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        Dim dv As DataView = mdst.Tables("table").DefaultView
        If Me.dg_fild.CurrentRowIndex < 0 OrElse Me.dg_fild.CurrentRowIndex >= dv.Count Then
            Exit Sub
        End If
        ' The row is removed outright rather than marked deleted. The table passed to InsertItem_M
        ' then lacks it, and the database is unchanged until OK.
        mdst.Tables("table").Rows.Remove(dv(Me.dg_fild.CurrentRowIndex).Row)
    End Sub

    ''' <summary>OK：一覧の順に SORT_NO を振り、ラベルの明細をまとめて置き換える。</summary>
    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Edit.Click
        Dim db As SqlPrintSet = Nothing
        Try
            Dim dv As DataView = mdst.Tables("table").DefaultView
            ' SORT_NO becomes 1..n in the order the list shows the rows, which closes gaps left by
            ' deletions.
            For i As Integer = 0 To dv.Count - 1
                dv(i).Row("SORT_NO") = i + 1
            Next
            db = New SqlPrintSet
            db.InsertItem_M(mdst.Tables("table"), mlable_no)
            MsgBox("印刷項目を設定しました。", MsgBoxStyle.Information, "印刷項目設定")
            ' Hide keeps the form object alive for the caller, which can still use it after
            ' ShowDialog returns.
            Me.Hide()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not db Is Nothing Then db.Dispose()
            db = Nothing
        End Try
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ' Cancel writes nothing to the database.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' 単位の切替：入力欄の数値を新しい単位に直し、一覧とラベルの大きさをその単位で出す。
    ''' </summary>
    Private Sub rd_mm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rd_mm.CheckedChanged
        ' The event can fire before SetPrintItem has been called, for example while the designer
        ' sets the radio buttons' initial state.
        If mprintitem Is Nothing Then Exit Sub
        ' The event fires with the new state. If mm is now checked, the boxes held inches and are
        ' multiplied by 25.4; otherwise they held mm and are multiplied by 0.03937. For example, 2
        ' inch becomes 50.800.
        Dim rate As Double = mmtoinch
        If Me.rd_mm.Checked = True Then rate = inchtomm
        For Each txt As TextBox In New TextBox() {Me.txt_LEFT, Me.txt_TOP, Me.txt_WIDTH, Me.txt_HEIGHT}
            ' Empty or non-numeric boxes are left as they are, so switching units never raises a
            ' conversion error.
            If IsNumeric(txt.Text.Trim) Then
                txt.Text = FormatNumber(CDbl(txt.Text.Trim) * rate, 3)
            End If
        Next
        Call SetSizeText()
        ' The grid then shows the other unit's stored columns without converting anything, because
        ' each row already holds both units.
        Call Setdg_fildDataGridStyles()
    End Sub

    '//*********キー操作からのコントロール移動
    Private Sub Controls_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles rd_mm.KeyDown, rd_inch.KeyDown, cmb_FILD.KeyDown, txt_LEFT.KeyDown, txt_TOP.KeyDown, txt_WIDTH.KeyDown, txt_HEIGHT.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus forward through the tab order and wraps at the end.
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub Controls_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cmb_FILD.GotFocus, txt_LEFT.GotFocus, txt_TOP.GotFocus, txt_WIDTH.GotFocus, txt_HEIGHT.GotFocus
        ' The focused input gets a highlight colour, and LostFocus restores it through
        ' CleanControlBackColor.
        SetControlBackColor(sender)
    End Sub

    Private Sub Controls_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cmb_FILD.LostFocus, txt_LEFT.LostFocus, txt_TOP.LostFocus, txt_WIDTH.LostFocus, txt_HEIGHT.LostFocus
        CleanControlBackColor(sender)
    End Sub

End Class
