' Lets the user pick an address from three cascading list boxes filled from M_PREF, then passes
' the chosen address and postal code back to the caller. SetForm fills the first list in the order
' given by M_PROPERTY category 15, then cascades through SetAddress2 and SetAddress3 to fill the
' lower lists. Each selection change refills the levels below it and rebuilds the preview in
' txt_address. The OK button stores the result, sets FormState to Register and only hides the
' form, so the caller can still read GetAddr, GetPostal_Code and FormState. Cancel closes and
' disposes the form with FormState left at Cancel. Option Strict Off lets the code compare and
' assign the Object values from DataSource and row items without casts.
Option Strict Off
Option Explicit On 

Imports System.Data.OleDb


Public Class ForSetPref

    Inherits System.Windows.Forms.Form             'フォームとして定義します。

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

#Region "メンバー変数の領域"

    '郵便番号を保持する変数
    Private mpostal_code As String
    '登録する住所を保持する変数
    Private maddr As String

    '閉じるときの状態 必ずインデックス0から始めること。
    Public Enum EnumFormEnd
        ''' <summary>
        ''' Register is 0 and Cancel is 1, because members take implicit values from zero in
        ''' declaration order.
        ''' </summary>
        Register '登録へ
        Cancel 'キャンセル
    End Enum

    '閉じるときの状態を保持する変数
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel

#End Region

#Region "公開プロパティの領域"

    '登録する住所を返すプロパティ
    Public ReadOnly Property GetAddr() As String
        Get
            ' Stays Nothing until btn_ok_Click gets past its selection check, so it is meaningful
            ' only when FormState is Register.
            Return (maddr)
        End Get
    End Property

    '郵便番号を返すプロパティ
    Public ReadOnly Property GetPostal_Code() As String
        Get
            Return (mpostal_code)
        End Get
    End Property

    ''' <summary>
    ''' Starts as Cancel, and only btn_ok_Click changes it to Register, so any other way of closing
    ''' reads as Cancel.
    ''' </summary>
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return (menmFormEnd)
        End Get
    End Property

#End Region

#Region "公開メソッドの領域"
    ''' <summary>
    ''' Returns True once the first list is bound and the cascade has run, or False if any step
    ''' threw, after showing the message.
    ''' </summary>
    Public Function SetForm() As Boolean
        Dim sqlBase As SqlBasic = Nothing
        Dim ds As DataSet = Nothing
        Dim i, ii As Integer    'Forループ用変数
        Dim cnt As Decimal = 0

        SetForm = False

        Try

            Dim c As Color
            c = Color.FromArgb(250, 247, 238)
            BackColor = c

            ' The handlers are detached while the lists are bound and row 0 is selected in code,
            ' so the cascade runs once through the explicit SetAddress2 call and not also through
            ' the events. They are attached again at the end of the Try, which an exception skips.
            RemoveHandler lb_address1.SelectedIndexChanged, AddressOf lb_address1_SelectedIndexChanged
            RemoveHandler lb_address2.SelectedIndexChanged, AddressOf lb_address2_SelectedIndexChanged
            RemoveHandler lb_address3.SelectedIndexChanged, AddressOf lb_address3_SelectedIndexChanged

            ds = New DataSet
            sqlBase = New SqlBasic

            '都道府県を取得してくる
            sqlBase.GetItems("select Distinct ADDR1,ADDR_KANA1 from M_PREF", ds, "table", New OleDbParameter() {})

            'ソート用の列を追加
            With ds.Tables(0).Columns
                ' OrderID starts as null in every row and is filled only for prefectures found in
                ' the property list.
                .Add("OrderID", GetType(Decimal))
            End With

            '都道府県をソートして、OrderIDに並び順を記録するようにプロパティマスタからデータ取得
            sqlBase.GetItems("select P_VAL from M_PROPERTY where CATEGORY_NO=15 order by sort_no", ds, "table1", New OleDbParameter() {})

            ' Walks the property values in sort_no order and gives the first ADDR1 row equal to
            ' each value the next counter value. For example, property rows A, B, C give their
            ' matching rows 0, 1, 2. A value with no matching row uses up no number, and a
            ' repeated value overwrites the earlier number on the same row.
            For i = 0 To ds.Tables("table1").Rows.Count - 1
                For ii = 0 To ds.Tables("table").Rows.Count - 1
                    If ds.Tables("table1").Rows(i)("P_VAL") = ds.Tables("table").Rows(ii)("ADDR1") Then
                        ds.Tables("table").Rows(ii)("OrderID") = cnt
                        cnt += 1
                        Exit For
                    End If
                Next
            Next

            '並び直す
            Dim dv As DataView = ds.Tables("table").DefaultView
            ' Sorting the view, not the table, is what puts the list in property order; rows the
            ' loop never numbered keep a null OrderID.
            dv.Sort = "OrderID asc"
            lb_address1.DataSource = dv
            lb_address1.DisplayMember = "ADDR1"
            lb_address1.ValueMember = "ADDR_KANA1"

            '選択が存在すれば、一番上が選択される。
            If lb_address1.Items.Count > 0 Then
                lb_address1.SelectedIndex = 0
                ' Index 0 of the sorted view is the row shown first, so the second list is loaded
                ' for the displayed top entry.
                SetAddress2(CType(lb_address1.DataSource, DataView).Item(0).Item("ADDR1"))
            End If

            AddHandler lb_address1.SelectedIndexChanged, AddressOf lb_address1_SelectedIndexChanged
            AddHandler lb_address2.SelectedIndexChanged, AddressOf lb_address2_SelectedIndexChanged
            AddHandler lb_address3.SelectedIndexChanged, AddressOf lb_address3_SelectedIndexChanged

            SetForm = True


        Catch ex As Exception
            ' SetForm keeps its False value on this path.
            MsgBox(ex.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "エラー")

        Finally

            ' Runs on success and failure alike, so the helper objects are disposed either way.
            If Not sqlBase Is Nothing Then
                sqlBase.Dispose()
            End If
            sqlBase = Nothing

            If Not ds Is Nothing Then
                ds.Dispose()
            End If
            ds = Nothing

        End Try

    End Function

#End Region

#Region "非公開メソッドの領域"

    '第2住所に入る値をセットします。
    Private Sub SetAddress2(ByVal addr1 As String)

        Dim sqlBase As SqlBasic = Nothing
        Dim ds As DataSet = Nothing

        Try
            ds = New DataSet
            sqlBase = New SqlBasic

            ' OleDb binds ? placeholders by position, so the order of the parameter array matters,
            ' not the parameter name.
            Dim oleP1 As New OleDbParameter("ADDR1", OleDbType.VarWChar)
            oleP1.Value = addr1
            '第2住所リスト取得
            sqlBase.GetItems("select Distinct ADDR2,ADDR_KANA2 from M_PREF where ADDR1=? ", ds, "table", New OleDbParameter() {oleP1})
            ' Bound directly to the DataTable, so a list index equals a Rows index, which the
            ' handlers and SetTxtAddress rely on.
            lb_address2.DataSource = ds.Tables(0)
            lb_address2.DisplayMember = "ADDR2"
            lb_address2.ValueMember = "ADDR_KANA2"

            '第二住所リストが存在すれば一番上が選択される
            If lb_address2.Items.Count > 0 Then
                lb_address2.SelectedIndex = 0
                ' Cascades down to fill the third list for the newly selected second-level entry.
                SetAddress3(addr1, CType(lb_address2.DataSource, DataTable).Rows(0).Item("ADDR2"))
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "エラー")

        Finally

            If Not sqlBase Is Nothing Then
                sqlBase.Dispose()
            End If
            sqlBase = Nothing

            If Not ds Is Nothing Then
                ds.Dispose()
            End If
            ds = Nothing

        End Try

    End Sub

    '第3住所に入る値をセットします。
    Private Sub SetAddress3(ByVal addr1 As String, ByVal addr2 As String)

        Dim sqlBase As SqlBasic = Nothing
        Dim ds As DataSet = Nothing

        Try
            ds = New DataSet
            sqlBase = New SqlBasic

            Dim oleP1 As New OleDbParameter("ADDR1", OleDbType.VarWChar)
            oleP1.Value = addr1

            Dim oleP2 As New OleDbParameter("ADDR2", OleDbType.VarWChar)
            oleP2.Value = addr2

            '第3住所リスト取得
            sqlBase.GetItems("select ADDR3,POSTAL_CODE & ADDR_KANA3 as one from M_PREF where ADDR1=? and ADDR2=? ", _
                       ds, "table", New OleDbParameter() {oleP1, oleP2})
            ' The value column one joins POSTAL_CODE and ADDR_KANA3 with the query engine's &
            ' concatenation, so it starts with the postal code that btn_ok_Click cuts back out.
            ' Unlike the upper lists, no row is selected here in code.
            lb_address3.DataSource = ds.Tables(0)
            lb_address3.DisplayMember = "ADDR3"
            lb_address3.ValueMember = "one"

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "エラー")

        Finally

            If Not sqlBase Is Nothing Then
                sqlBase.Dispose()
            End If
            sqlBase = Nothing

            If Not ds Is Nothing Then
                ds.Dispose()
            End If
            ds = Nothing

        End Try

    End Sub

#End Region

#Region "イベントハンドラの領域"

    '第1住所リスト選択
    Private Sub lb_address1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_address1.SelectedIndexChanged

        ' -1 means the list has no selection, and the row lookups below cannot use it.
        If lb_address1.SelectedIndex = -1 Then
            Exit Sub
        End If

        Dim dv As DataView = lb_address1.DataSource '選択された行のデータ取得
        ' lb_address1 is bound to the sorted DataView, so the selected index is looked up in the
        ' view and not in the table, whose row order differs.
        SetAddress2(dv.Item(lb_address1.SelectedIndex).Item("ADDR1"))

        SetTxtAddress()

    End Sub

    '第２住所リスト選択
    Private Sub lb_address2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_address2.SelectedIndexChanged

        If lb_address2.SelectedIndex = -1 Then
            Exit Sub
        End If

        Dim dv As DataView = lb_address1.DataSource '選択された行のデータ取得
        Dim dt As DataTable = lb_address2.DataSource '選択された行のデータ取得
        ' The third-level query filters on both upper levels, so both current selections are read
        ' here.
        SetAddress3(dv.Item(lb_address1.SelectedIndex).Item("ADDR1"), dt.Rows(lb_address2.SelectedIndex).Item("ADDR2"))

        SetTxtAddress()

    End Sub

    '第3住所リスト選択
    Private Sub lb_address3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_address3.SelectedIndexChanged

        If lb_address3.SelectedIndex = -1 Then
            Exit Sub
        End If

        SetTxtAddress()

    End Sub

    ''' <summary>
    ''' Builds the preview as two spaces followed by ADDR1, ADDR2 and ADDR3 of the current
    ''' selections. It indexes all three lists by SelectedIndex, so each must have a selected row.
    ''' </summary>
    Private Sub SetTxtAddress()

        '第3住所表示ラベルクリア
        txt_address.Text = ""

        Dim dt As DataTable = lb_address3.DataSource '選択された行のデータ取得
        Dim Postal_Code As String = dt.Rows(lb_address3.SelectedIndex).Item("one")


        '第3住所表示ラベル表示内容をセット
        txt_address.Text = txt_address.Text & "  "
        Dim dv As DataView = lb_address1.DataSource '選択された行のデータ取得
        txt_address.Text = txt_address.Text & dv.Item(lb_address1.SelectedIndex).Item("ADDR1")
        Dim dt2 As DataTable = lb_address2.DataSource  '選択された行のデータ取得
        txt_address.Text = txt_address.Text & dt2.Rows(lb_address2.SelectedIndex).Item("ADDR2")
        Dim dt3 As DataTable = lb_address3.DataSource '選択された行のデータ取得
        txt_address.Text = txt_address.Text & dt3.Rows(lb_address3.SelectedIndex).Item("ADDR3")

    End Sub

    '入力実行ボタン。
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click

        ' With no third-level row there is no address or postal code to return, so the click does
        ' nothing.
        If lb_address3.SelectedIndex = -1 Then
            Exit Sub
        End If

        Try

            '住所を返す。
            Dim dv As DataView = lb_address1.DataSource '選択された行のデータ取得
            ' Built like the preview in SetTxtAddress but without the leading spaces.
            maddr = dv.Item(lb_address1.SelectedIndex).Item("ADDR1")
            Dim dt2 As DataTable = lb_address2.DataSource  '選択された行のデータ取得
            maddr = maddr & dt2.Rows(lb_address2.SelectedIndex).Item("ADDR2")
            Dim dt3 As DataTable = lb_address3.DataSource '選択された行のデータ取得
            maddr = maddr & dt3.Rows(lb_address3.SelectedIndex).Item("ADDR3")

            '郵便番号を返す
            Dim dt As DataTable = lb_address3.DataSource '選択された行のデータ取得
            Dim Postal_Code As String = dt.Rows(lb_address3.SelectedIndex).Item("one")

            ' Takes the first seven characters after trimming. For example, one holding "1234567"
            ' followed by kana yields "1234567". A value under seven characters throws, the Catch
            ' reports it, and FormState stays unchanged.
            mpostal_code = Postal_Code.Trim.Substring(0, 7)
            menmFormEnd = EnumFormEnd.Register
            ' Hide rather than Close keeps the form and its fields alive for the caller to read.
            Me.Hide()


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "エラー")

        End Try

    End Sub

    'キャンセル　ボタンをクリック
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ' FormState keeps its Cancel value because only btn_ok_Click changes it.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btn_ok_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_ok.KeyDown

        ' Enter moves focus to the next tab stop, forward and wrapping after the last control, the
        ' same way Tab does.
        If e.KeyCode = Keys.Enter Then
            MyBase.SelectNextControl(MyBase.ActiveControl, True, True, True, True)

        End If

    End Sub

    Private Sub btn_cancel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cancel.KeyDown
        ' Same Enter handling as on the OK button.
        If e.KeyCode = Keys.Enter Then
            MyBase.SelectNextControl(MyBase.ActiveControl, True, True, True, True)

        End If

    End Sub
    ''' <summary>
    ''' Each list box passes itself to SetControlBackColor when it gains focus and to
    ''' CleanControlBackColor when it loses it.
    ''' </summary>
    Private Sub lb_address1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_address1.GotFocus
        SetControlBackColor(lb_address1)
    End Sub

    Private Sub lb_address1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_address1.LostFocus
        CleanControlBackColor(lb_address1)
    End Sub

    Private Sub lb_address2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_address2.GotFocus
        SetControlBackColor(lb_address2)
    End Sub

    Private Sub lb_address2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_address2.LostFocus
        CleanControlBackColor(lb_address2)
    End Sub

    Private Sub lb_address3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_address3.GotFocus
        SetControlBackColor(lb_address3)
    End Sub

    Private Sub lb_address3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb_address3.LostFocus
        CleanControlBackColor(lb_address3)
    End Sub

#End Region

End Class
