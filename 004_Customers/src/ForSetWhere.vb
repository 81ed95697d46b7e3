' Edits one saved extraction condition (a FilterInfo and its items) in a dialog that either
' inserts a new condition or updates or deletes an existing one, depending on FormMode.
' SetFilterName binds the combo box to the names in T_FILTER. Picking an entry in the combo loads
' that filter through GetFilterItem into mfilter, and SetControl then redraws the read-only
' summary. The OK button checks the name for length and duplicates, then inserts or updates
' mfilter through SqlFilter. The buttons hide the form rather than close it, and FormState tells
' the caller whether a save, an update, a delete or nothing happened.
Imports System.Data.OleDb

Partial Public Class ForSetWhere

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

	End Sub

	''' <summary>
	''' Only the Load handler reads this value: in user mode it selects the combo entry with this
	''' number.
	''' </summary>
	Public WriteOnly Property SetMfilter_No() As Decimal
		Set(ByVal filter_no As Decimal)
			mfilter_no = filter_no
		End Set
	End Property
	Public Property ProMfilter() As FilterInfo
		Get
			Return mfilter
		End Get
		Set(ByVal Value As FilterInfo)
			mfilter = Value
		End Set
	End Property


    Public WriteOnly Property FormMode() As EnumFormMode
        Set(ByVal data As EnumFormMode)
            menmFormMode = data
        End Set
    End Property

    ''' <summary>
    ''' Starts as Cancel and changes only in the OK and delete handlers: ADD after a successful
    ''' insert, USER after an update, DELETE after a successful delete.
    ''' </summary>
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property
    Enum EnumFormEnd
        USER
		ADD
		DELETE
        Cancel
    End Enum
    Enum EnumFormMode
        Insert
        user
    End Enum

#Region "プライベート変数"
    ''' <summary>
    ''' Created empty so that SetControl and the OK handler have an object before ProMfilter is
    ''' assigned. The selection handler replaces it with each filter it loads.
    ''' </summary>
    Private mfilter As New FilterInfo           '抽出条件
    Private mfilter_no As Decimal               '条件番号
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel     'フォーム状態
    ''' <summary>
    ''' Insert is the first member of EnumFormMode, so a form whose FormMode is never set starts in
    ''' insert mode.
    ''' </summary>
    Private menmFormMode As EnumFormMode        'フォームモード
#End Region


    ''' <summary>
    ''' Fills the controls from mfilter. In user mode it shows the memo and the delete button; in
    ''' insert mode it clears the name and memo and hides the delete button. Returns True once the
    ''' summary is shown, or False after an error message.
    ''' </summary>
    Public Function SetControl() As Boolean
        Dim conditionItem As FilteritmesInfo
        Dim bl As Boolean = False
        Dim WhereScript As String = ""
        Dim shownTypeNames As New System.Collections.Generic.List(Of String)
        conditionItem = New FilteritmesInfo

        Try
            If menmFormMode = EnumFormMode.user Then
                txt_FILTER_MENO.Text = mfilter.ProFilter_Meno
                btn_del.Visible = True
            Else
                cmb_FILTER_NAME.Text = ""
                txt_FILTER_MENO.Text = ""
                btn_del.Visible = False
            End If

            Dim IntCount As Decimal = 0
            For IntCount = 0 To mfilter.ProFilterItems.Count - 1
                conditionItem = mfilter.ProFilterItems.Item(CType(IntCount, Integer))

                'Where句種別 毎に見出し作成
                If Not shownTypeNames.Contains(conditionItem.ProFilter_TypeName) Then
                    shownTypeNames.Add(conditionItem.ProFilter_TypeName)
                    'Where句種類の２番目以降の時は改行
                    If WhereScript <> "" Then WhereScript = WhereScript & vbCrLf

                    WhereScript = WhereScript & "■" & conditionItem.ProFilter_TypeName & vbCrLf

                End If

                WhereScript = WhereScript & conditionItem.ProFiled_Name & vbCrLf                        'フィールド明示
                WhereScript = WhereScript & "   " & conditionItem.ProControl_Value2 & vbCrLf   '内容表示

            Next

            txt_filter.Text = WhereScript

            bl = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            conditionItem = Nothing
        End Try
        Return bl
    End Function

    'コンボボックスに抽出条件名称を設定
    Public Sub SetFilterName()
        Dim csqlBasic As SqlBasic
        Dim ds As DataSet
        Try
            csqlBasic = New SqlBasic
            ds = New DataSet

            ' The old binding is dropped before the new table is loaded.
            cmb_FILTER_NAME.DataSource = Nothing
            Call csqlBasic.GetItems("select FILTER_NO, FILTER_NAME from T_FILTER", ds, "table", New OleDbParameter() {})

            ' The handler is detached while the data source is set. Binding changes the selected
            ' index and would otherwise load a filter and overwrite mfilter.
            RemoveHandler cmb_FILTER_NAME.SelectedIndexChanged, AddressOf cmb_FILTER_NAME_SelectedIndexChanged
            cmb_FILTER_NAME.DataSource = ds.Tables(0)                           'コンボボックスのデータソースは抽出条件マスタ
            cmb_FILTER_NAME.DisplayMember = "FILTER_NAME"   '表示する値は抽出条件名
            cmb_FILTER_NAME.ValueMember = "FILTER_NO"    'バインドするデータは抽出条件No
            AddHandler cmb_FILTER_NAME.SelectedIndexChanged, AddressOf cmb_FILTER_NAME_SelectedIndexChanged

        Catch ex As Exception
            ' Errors reach the caller here, whereas the other handlers show a message box.
            Throw ex
        Finally
            If Not csqlBasic Is Nothing Then
                csqlBasic.Dispose()
            End If
            csqlBasic = Nothing
            If Not ds Is Nothing Then
                ds.Dispose()
            End If
            ds = Nothing
        End Try

    End Sub

    '設定保存ボタン押下後の処理
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        Dim sqlFilter As SqlFilter
        Try
            sqlFilter = New SqlFilter   '抽出条件マスタ
            Dim paraName As OleDbParameter
            '５．DBに登録処理
            '(1)抽出条件名称は入力されている？
            If cmb_FILTER_NAME.Text.Trim() = "" Then
                MsgBox("抽出条件名称を正しく入力してください。", MsgBoxStyle.Information, "抽出条件")
                cmb_FILTER_NAME.Focus()
                Exit Sub
            End If


            '(1)桁数は正しい？
            If cmb_FILTER_NAME.Text.Trim().Length > 200 Then
                MsgBox("抽出条件名称を正しく入力してください。", MsgBoxStyle.Information, "抽出条件")
                cmb_FILTER_NAME.Focus()
                Exit Sub
            End If


            '②既に存在する条件名称か？
            paraName = New OleDbParameter("FILTER_NAME", OleDbType.LongVarChar)
            '追加モード　or　名称を変更して登録されている場合
            If menmFormMode = EnumFormMode.Insert Or (menmFormMode = EnumFormMode.user And mfilter.ProFilter_Name <> cmb_FILTER_NAME.Text.Trim()) Then

                ' The duplicate lookup always runs in insert mode, and in user mode only when the
                ' trimmed name differs from the loaded one. Editing "A" and keeping "A" skips the
                ' lookup; renaming it to "B" checks whether "B" already exists.
                paraName.Value = cmb_FILTER_NAME.Text.Trim()

                If sqlFilter.WetherExist("select FILTER_NAME from T_FILTER where FILTER_NAME=? ", New OleDbParameter() {paraName}) Then
                    '既に同じ条件名称で登録されている
                    MsgBox("既に同じ条件名で登録されています。", MsgBoxStyle.Information, "抽出条件")
                    cmb_FILTER_NAME.Focus()
                    Exit Sub
                End If
            End If
            'ProFilter_Nameに入力された条件名称をセット
            mfilter.ProFilter_Name = cmb_FILTER_NAME.Text.Trim()
            mfilter.ProFilter_Meno = txt_FILTER_MENO.Text.Trim()
            ' The whole mfilter object, items included, goes to InsertItem or UpdateItem with this
            ' timestamp.
            mfilter.ProUPDATE = Now

            '1.追加モードならInsert
            If menmFormMode = EnumFormMode.Insert Then
                ' FormState becomes ADD only when InsertItem returns True; the form is hidden
                ' below in either case.
                If sqlFilter.InsertItem(mfilter) = True Then
                    MsgBox("抽出条件を追加しました。", MsgBoxStyle.Information, "抽出条件")
                    menmFormEnd = EnumFormEnd.ADD
                End If
            End If

            '2.更新モードならupdate
            If menmFormMode = EnumFormMode.user Then

                ' The return value of UpdateItem is not checked, so FormState becomes USER
                ' whenever the call returns without throwing.
                sqlFilter.UpdateItem(mfilter)

                menmFormEnd = EnumFormEnd.USER
            End If
            ' Hiding keeps the instance and its fields, so FormState and ProMfilter can still be
            ' read afterwards.
            Me.Hide()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not sqlFilter Is Nothing Then
                sqlFilter.Dispose()
            End If
            sqlFilter = Nothing
        End Try

    End Sub
    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        Dim sqlFilter As SqlFilter
        ' Nothing is deleted unless the user confirms with OK.
        If MsgBox("抽出条件を削除します、よろしいですか。", MsgBoxStyle.OKCancel, "抽出条件") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Try
            sqlFilter = New SqlFilter   '抽出条件
            ' Deletes by the number of the filter now held in mfilter, which is the last one
            ' loaded from the combo or passed in through ProMfilter. If DelFilterItem returns
            ' False, the form stays open.
            If sqlFilter.DelFilterItem(mfilter.ProFilter_No) = True Then
                MsgBox("抽出条件を削除しました。", MsgBoxStyle.Information, "抽出条件")
                menmFormEnd = EnumFormEnd.DELETE
                Me.Hide()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not sqlFilter Is Nothing Then
                sqlFilter.Dispose()
            End If
            sqlFilter = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Returns the filter with the given number from SqlFilter, or Nothing after an error message.
    ''' Clearing retItem in Finally does not change a value already returned.
    ''' </summary>
    Private Function GetFilterItem(ByVal filter_no As Decimal) As FilterInfo
        Dim sqlFilter As SqlFilter      '抽出
        Dim retItem As FilterInfo
        Try

            sqlFilter = New SqlFilter
            retItem = sqlFilter.GetItemByName(filter_no)

            Return retItem

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not sqlFilter Is Nothing Then
                sqlFilter.Dispose()
            End If
            sqlFilter = Nothing
            retItem = Nothing

        End Try
    End Function
    Private Sub cmb_FILTER_NAME_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmb_FILTER_NAME.SelectedIndexChanged
        ' -1 arrives when the selection is cleared, including when the branch below resets it.
        If cmb_FILTER_NAME.SelectedIndex = -1 Then
            Exit Sub
        End If
        Dim loadedFilter As FilterInfo = GetFilterItem(CDec(cmb_FILTER_NAME.SelectedValue))
        If loadedFilter Is Nothing Then
            ' The name of the filter still loaded is shown again, so that a save or delete acts on
            ' the filter on screen.
            RemoveHandler cmb_FILTER_NAME.SelectedIndexChanged, AddressOf cmb_FILTER_NAME_SelectedIndexChanged
            cmb_FILTER_NAME.SelectedIndex = -1
            cmb_FILTER_NAME.Text = mfilter.ProFilter_Name
            AddHandler cmb_FILTER_NAME.SelectedIndexChanged, AddressOf cmb_FILTER_NAME_SelectedIndexChanged
            Exit Sub
        End If
        ' SetControl then rebuilds the summary and the memo from the newly loaded filter.
        mfilter = loadedFilter
        SetControl()
    End Sub
    '取消しボタンClick
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Hide()
    End Sub

    '条件名KeyDown
    Private Sub cmb_FILTER_NAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_FILTER_NAME.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus to the next tab stop, wrapping from the last control to the first.
            ' The other KeyDown handlers below do the same.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If

    End Sub

    '設定保存KeyDown
    Private Sub btn_ok_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_ok.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    '削除KeyDown
    Private Sub btn_del_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_del.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    'キャンセルKeyDown
    Private Sub btn_cancel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cancel.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub ForSetWhere_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If menmFormMode = EnumFormMode.user Then
            RemoveHandler cmb_FILTER_NAME.SelectedIndexChanged, AddressOf cmb_FILTER_NAME_SelectedIndexChanged
            ' The handler is detached so that selecting the passed number only shows its name
            ' without reloading the filter. The match succeeds only if SetFilterName has already
            ' bound the combo.
            cmb_FILTER_NAME.SelectedValue = mfilter_no
            AddHandler cmb_FILTER_NAME.SelectedIndexChanged, AddressOf cmb_FILTER_NAME_SelectedIndexChanged
        End If
        '背景色セット
        Dim c As Color = Color.FromArgb(250, 247, 238)
        BackColor = c
    End Sub

    ''' <summary>
    ''' The focus handlers for the three input controls pair SetControlBackColor on entry with
    ''' CleanControlBackColor on exit.
    ''' </summary>
    Private Sub cmb_FILTER_NAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_FILTER_NAME.GotFocus
        'フォーカスを取得すると背景色を変える
        Call SetControlBackColor(cmb_FILTER_NAME)
    End Sub

    Private Sub cmb_FILTER_NAME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_FILTER_NAME.LostFocus
        'フォーカスを失うと背景色を戻す
        Call CleanControlBackColor(cmb_FILTER_NAME)
    End Sub

    Private Sub txt_FILTER_MENO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_FILTER_MENO.GotFocus
        'フォーカスを取得すると背景色を変える
        Call SetControlBackColor(txt_FILTER_MENO)
    End Sub

    Private Sub txt_FILTER_MENO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_FILTER_MENO.LostFocus
        'フォーカスを失うと背景色を戻す
        Call CleanControlBackColor(txt_FILTER_MENO)
    End Sub

    Private Sub txt_filter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_filter.GotFocus
        'フォーカスを取得すると背景色を変える
        Call SetControlBackColor(txt_filter)
    End Sub

    Private Sub txt_filter_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_filter.LostFocus
        'フォーカスを失うと背景色を戻す
        Call CleanControlBackColor(txt_filter)
    End Sub

	''' <summary>
	''' Opens CUSTOMER.HLP from the application folder through Module1.WinHelp, passing this form's
	''' handle and HELP_CONTEXT.
	''' </summary>
	Private Sub Pb_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pb_help.Click
		Const HELP_CONTEXT As Short = &H1 'コンテキストNo.に飛ぶ定数


		'ヘルプファイルの存在チェック
		If System.IO.File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP") = False Then
			' A missing help file is ignored without a message.
			Exit Sub
		End If

		'ヘルプファイルの表示
		Module1.WinHelp(CInt(Me.Handle.ToInt64), System.AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP", CShort(HELP_CONTEXT), 15)

	End Sub
End Class
