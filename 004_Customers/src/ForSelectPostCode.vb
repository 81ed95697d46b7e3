' A postal-code lookup dialog: the caller may set Address beforehand to prefill the search box,
' then reads FormState, GetPostCode, Address and AddressKana after the form hides. Search queries
' M_PREF for rows whose joined address contains the typed text and binds them to the grid. OK or a
' double-click copies the current row's three columns into the fields and marks the result
' Selected. The form is only hidden, never closed, so its field values remain readable after it
' hides.
Option Strict Off
Option Explicit On

Public Class ForSelectPostCode
	Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで生成されたコード "

	Public Sub New()
		MyBase.New()

		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化を追加します。

	End Sub


#End Region

	Enum EnumFormEnd
		Selected
		Cancel
	End Enum

	''' <summary>
	''' Starts as Cancel, so any exit other than btn_ok_Click leaves Cancel; only that method sets
	''' Selected.
	''' </summary>
	Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel

	'フォームの終了状態
	Public ReadOnly Property FormState() As EnumFormEnd
		Get
			Return menmFormEnd
		End Get
	End Property

	'郵便番号を保持
	Public ReadOnly Property GetPostCode() As String
		Get
			Return mpostcode
		End Get
	End Property
	Private mpostcode As String

	'住所を保持
	Public Property Address() As String
		Get
			Return maddress
		End Get
		Set(ByVal Value As String)
			maddress = Value
		End Set
	End Property
	''' <summary>
	''' Used both ways: read by the Load handler to prefill the search text, and overwritten with
	''' the chosen row's address on OK.
	''' </summary>
	Private maddress As String

	'住所ふりがなを保持
	Public Property AddressKana() As String
		Get
			Return maddresskana
		End Get
		Set(ByVal Value As String)
			maddresskana = Value
		End Set
	End Property
	Private maddresskana As String

	''' <summary>
	''' Re-selects the current row on each repaint so the highlight follows the current cell; it
	''' exits when nothing is bound or the view is empty, when there is no row to select.
	''' </summary>
	Private Sub dg_postcode_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_postcode.Paint
		Dim dv As DataView
		dv = CType(Me.dg_postcode.DataSource, DataView)
		If dv Is Nothing Then
			Exit Sub
		End If
		If dv.Count < 1 Then
			Exit Sub
		End If
		Me.dg_postcode.Select(Me.dg_postcode.CurrentCell.RowNumber)
	End Sub


	''' <summary>
	''' Binds a read-only default view of the table named "table", then passes column indexes 0 and
	''' 1 to AdjustColWidth; it returns no value.
	''' </summary>
	Private Function GataGridFresh_PostCode(ByVal dst As DataSet)

		Dim intColumnList() As Integer

		Dim dv As DataView

		dv = dst.Tables("table").DefaultView

		dv.AllowDelete = False
		dv.AllowEdit = False
		dv.AllowNew = False

		dg_postcode.DataSource = dv

		'郵便番号は0列目、住所は1列目
		intColumnList = New Integer() {0, 1}

		AdjustColWidth(dg_postcode, "table", intColumnList, False)
	End Function

	Private Sub SetDataGridStyles_Product()
		' ゴミをクリア
		dg_postcode.TableStyles.Clear()

		'テーブルスタイルの生成
		Dim ts As New DataGridTableStyle
		'郵便番号 列
		SetDataGridStyles(ts, "POSTAL_CODE", "郵便番号", "table")
		'住所 列
		SetDataGridStyles(ts, "addr", "住所", "table")

		' The kana column gets width 0, so it is hidden in the grid but still column 2, where
		' btn_ok_Click reads it.
		Dim csaddrkana As New DataGridTextBoxColumn
		With csaddrkana
			.MappingName = "addrkana"
			.Width = 0
		End With
		ts.GridColumnStyles.Add(csaddrkana)

		'ちゃんとAddしなきゃね
		dg_postcode.TableStyles.Add(ts)
	End Sub


	Private Sub btn_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Search.Click
		Dim objSql As SqlBasic
		Dim dstPostCode As DataSet
		Dim objcommand As OleDb.OleDbCommand
		Try

			Cursor = Cursors.WaitCursor

			dstPostCode = New DataSet()
			objSql = New SqlProduct()
			objcommand = New OleDb.OleDbCommand()

			'郵便番号及び住所を取得
			objcommand.CommandText = _
					"select POSTAL_CODE,ADDR1+ADDR2+ADDR3 as addr,ADDR_KANA1+ADDR_KANA2+ADDR_KANA3 as addrkana from M_PREF where 1=1"

			' Blank or all-space input adds no filter, and "where 1=1" then returns every row;
			' input " 新宿 " is trimmed and bound as "%新宿%" through the positional ? parameter
			' rather than joined into the SQL text.
			If Me.txt_address.Text.Trim() <> "" Then
				Dim key As String
				key = "%" & Me.txt_address.Text.Trim & "%"
				'住所を部分一致検索
				objcommand.CommandText = objcommand.CommandText & " and (ADDR1+ADDR2+ADDR3) like ? "
				Dim para2 As New OleDb.OleDbParameter("ADDR", OleDb.OleDbType.VarChar, 128)
				para2.Value = key
				objcommand.Parameters.Add(para2)
			End If

			dstPostCode = objSql.GetItems(objcommand, "table")

			objcommand.Dispose()

			'DataGridをセット
			GataGridFresh_PostCode(dstPostCode)

			' OK is enabled only when the search returned at least one row.
			If dstPostCode.Tables(0).Rows.Count > 0 Then
				btn_ok.Enabled = True
			Else
				btn_ok.Enabled = False
			End If

		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
		Finally
			Me.Cursor = Cursors.Default
			If Not objSql Is Nothing Then
				objSql.Dispose()
			End If
			objSql = Nothing
			If Not dstPostCode Is Nothing Then
				dstPostCode.Dispose()
			End If
			dstPostCode = Nothing
			If Not objcommand Is Nothing Then
				objcommand.Dispose()
			End If
			objcommand = Nothing
		End Try
	End Sub

	Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
		Me.Hide()
	End Sub

	Private Sub dg_postcode_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_postcode.DoubleClick
		' A double-click acts like OK, but only while the grid has a current row.
		If Not Me.dg_postcode.CurrentRowIndex = -1 Then
			Me.btn_ok_Click(Me, New System.EventArgs())
		End If
	End Sub

	Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
		Dim litemp As Long

		If dg_postcode.CurrentRowIndex = -1 Then
			Exit Sub
		End If

		'現在の行位置を取得
		With Me.dg_postcode
			' Columns 0, 1 and 2 follow the table style order POSTAL_CODE, addr, addrkana; a
			' DBNull in any of them becomes an empty string.
			litemp = .CurrentRowIndex

			If Not IsDBNull(.Item(litemp, 0)) Then
				mpostcode = .Item(litemp, 0)
			Else
				mpostcode = ""
			End If


			If Not IsDBNull(.Item(litemp, 1)) Then
				maddress = .Item(litemp, 1)
			Else
				maddress = ""
			End If

			If Not IsDBNull(.Item(litemp, 2)) Then
				maddresskana = .Item(litemp, 2)
			Else
				maddresskana = ""
			End If

		End With

		' The state must be set before hiding, since the caller checks FormState once the form is
		' hidden.
		menmFormEnd = EnumFormEnd.Selected
		Me.Hide()
	End Sub

	Private Sub ForSelectPostCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		'初期設定（DataGridのテーブルスタイル）
		SetDataGridStyles_Product()
		Me.BackColor = Color.FromArgb(250, 247, 238)
		Me.dg_postcode.BackgroundColor = Color.FromArgb(255, 244, 228)
		' Fills the search box from any Address the caller set before the form loaded.
		Me.txt_address.Text = maddress
	End Sub

	Private Sub txt_address_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_address.KeyDown
		' Enter moves focus to the next control in tab order, wrapping at the end, like Tab.
		If e.KeyCode = Keys.Return Then
			Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
		End If
	End Sub

	Private Sub btn_Search_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_Search.KeyDown
		If e.KeyCode = Keys.Return Then
			Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
		End If
	End Sub

	Private Sub btn_ok_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_ok.KeyDown
		If e.KeyCode = Keys.Return Then
			Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
		End If
	End Sub

	Private Sub btn_cancel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cancel.KeyDown
		If e.KeyCode = Keys.Return Then
			Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
		End If
	End Sub

	'フォーカス取得時、テキストボックスの背景色を変更
	Private Sub txt_address_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_address.GotFocus
		SetControlBackColor(Me.txt_address)
	End Sub

	'フォーカス喪失時、テキストボックスの背景色をクリア
	Private Sub txt_address_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_address.LostFocus
		CleanControlBackColor(Me.txt_address)
	End Sub

End Class
