' Edits one detail record of type mits_skyu_M_Info inside a modal dialog that the caller drives
' through properties. The caller sets FormMode, FormAction and the SetMmno/SetDisp_no keys, or
' hands over a record through ProMits_m, and then calls SetForm. SetForm fills the unit combo,
' loads the record from SqlMitsumori or SqlSeikyu when one is needed and copies it into the
' controls. The buttons only hide the form, so the caller reads FormState and ProMits_m afterwards
' from the same instance; on Register the record has been validated by Check_Mits_M_Values and
' rebuilt from the controls by SetMits_M_Item. Product codes typed or picked in TXT_ITEM_ID pull
' values from M_PRODUCT, and lab_KAKE is recomputed whenever txt_TEIKA or txt_BAIKA loses focus.
Imports System.ComponentModel
Public Class ForSelectProduct
    Inherits System.Windows.Forms.Form

#Region "定数"
    ''' <summary>
    ''' Only Insert is ever tested for, so Update and Delete take the same path everywhere in this
    ''' form: the record is loaded and the delete button stays visible.
    ''' </summary>
    Public Enum EnumFormMode
        Insert
        Update
        Delete
    End Enum

    ''' <summary>
    ''' Outcome the caller reads through FormState after the form hides; Cancel is the default and
    ''' the cancel button leaves it untouched.
    ''' </summary>
    Public Enum EnumFormEnd
        Register
        Delete
        Cancel
    End Enum

    ''' <summary>
    ''' Chooses whether SetForm loads through SqlMitsumori or SqlSeikyu, and which window title and
    ''' message caption are used; mits is the default.
    ''' </summary>
    Public Enum EnumFormAction
        mits
        skyu
    End Enum
#End Region

#Region "変数"
    Private menmFormMode As EnumFormMode        '設定されたフォーム状態
    ''' <summary>
    ''' Starts as Cancel, so closing the dialog by any route other than the register or delete
    ''' buttons reports Cancel.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel    '終了時の状態
    ''' <summary>
    ''' Shared record: supplied by the caller or loaded in SetForm, shown by SetMits_MControls,
    ''' overwritten in place by SetMits_M_Item and read back through ProMits_m.
    ''' </summary>
    Private mmits_skyu_m As mits_skyu_M_Info
    Private mmenm_action As EnumFormAction = EnumFormAction.mits
    ''' <summary>
    ''' Key pair SetForm uses to fetch the record when none was supplied; mmno is also written to
    ''' ProNO when saving.
    ''' </summary>
    Private mmno As Decimal
    Private mdisp_no As Decimal

    ''' <summary>
    ''' Caption for validation and lookup message boxes; it is set only in SetForm.
    ''' </summary>
    Private mmsg As String
#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#Region "Property"
    Public WriteOnly Property FormMode() As ForSelectProduct.EnumFormMode
        Set(ByVal Value As ForSelectProduct.EnumFormMode)
            menmFormMode = Value
        End Set
    End Property

    Public WriteOnly Property FormAction() As ForSelectProduct.EnumFormAction
        Set(ByVal Value As ForSelectProduct.EnumFormAction)
            mmenm_action = Value
        End Set
    End Property

    Public ReadOnly Property FormState() As ForSelectProduct.EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property

    ''' <summary>
    ''' Setting this before SetForm skips the database lookup in non-Insert modes; after Register it
    ''' holds the edited record, which in non-Insert modes is the same object that was set here.
    ''' </summary>
    Public Property ProMits_m() As mits_skyu_M_Info
        Set(ByVal value As mits_skyu_M_Info)
            mmits_skyu_m = value
        End Set
        Get
            Return mmits_skyu_m
        End Get
    End Property

    Public WriteOnly Property SetMmno() As Decimal
        Set(ByVal Value As Decimal)
            mmno = Value
        End Set
    End Property

    Public WriteOnly Property SetDisp_no() As Decimal
        Set(ByVal Value As Decimal)
            mdisp_no = Value
        End Set
    End Property

#End Region

#Region "フォーム起動"
    '----------------------------------------------------------------------
    ' フォーム設定
    '----------------------------------------------------------------------
    Public Function SetForm() As Boolean
        ' Returns True only when every step completes, and False when a non-Insert mode finds no
        ' record or any step throws (the exception message is shown). SetMits_M_Item expects the
        ' record to exist in non-Insert modes.
        Dim fbRtn As Boolean = False
        Dim mits_m As SqlMitsumori = Nothing
        Dim skyu_m As SqlSeikyu = Nothing
        ' The connection object is only handed to Init_Comb for the unit combo; the record lookups
        ' below go through the SQL helper classes instead.
        Dim lcnnOlebd As OleDb.OleDbConnection

        Try
            lcnnOlebd = New OleDb.OleDbConnection(SqlBasic.constring)
            'コンボボックスの設定
            If Init_Comb(lcnnOlebd) = False Then
                Exit Try
            End If
            mits_m = New SqlMitsumori
            skyu_m = New SqlSeikyu

            ' Any mode except Insert needs an existing record: one passed through ProMits_m is
            ' used as is, otherwise it is fetched by (mmno, mdisp_no) from the helper chosen by
            ' FormAction.
            If Me.menmFormMode <> EnumFormMode.Insert Then
                If Me.mmits_skyu_m Is Nothing Then
                    '見積番号、表示番号でレコードを取得
                    If Me.mmenm_action = EnumFormAction.mits Then
                        Me.mmits_skyu_m = mits_m.Get_M_ItemByKey(mmno, mdisp_no)
                    Else
                        Me.mmits_skyu_m = skyu_m.Get_M_ItemByKey(mmno, mdisp_no)
                    End If

                End If
                ' A lookup that returns Nothing ends setup with False before the controls are
                ' filled.
                If Me.mmits_skyu_m Is Nothing Then
                    Exit Try
                End If
                SetMits_MControls(Me.mmits_skyu_m)

            Else
                ' A new record has nothing to delete, so the delete button is hidden in Insert
                ' mode.
                btn_del.Visible = False
            End If

            ' The title depends on both FormAction and whether the mode is Insert, giving four
            ' possible titles; mmsg depends on FormAction alone.
            If mmenm_action = EnumFormAction.mits Then
                If Me.menmFormMode <> EnumFormMode.Insert Then
                    Me.Text = "   お見積書履歴明細を修正"
                Else
                    Me.Text = "   お見積書履歴明細を新規追加"
                End If
                mmsg = "お見積書履歴"
            Else
                If Me.menmFormMode <> EnumFormMode.Insert Then
                    Me.Text = "   請求書履歴明細を修正"
                Else
                    Me.Text = "   請求書履歴明細を新規追加"
                End If
                mmsg = "請求書履歴"
            End If

            '自分の色を設定
            Dim cl As Color = Color.FromArgb(CType(250, Integer), CType(247, Integer), CType(238, Integer))
            Me.BackColor = cl


            fbRtn = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' Both helpers are disposed here whether setup succeeded, exited early or threw; they
            ' are still Nothing if the failure came before they were created.
            If mits_m IsNot Nothing Then
                mits_m.Dispose()
            End If
            mits_m = Nothing
            If skyu_m IsNot Nothing Then
                skyu_m.Dispose()
            End If
            skyu_m = Nothing

        End Try

        Return fbRtn

    End Function

#End Region

#Region "イベント"

#Region "処理"
    ''' <summary>
    ''' Fills cmb_TANI via Set_Comb from M_PROPERTY with category 14; it returns True
    ''' unconditionally, so a failure inside Set_Comb can surface only as an exception, which
    ''' SetForm catches.
    ''' </summary>
    Private Function Init_Comb(ByVal pCnt As OleDb.OleDbConnection) As Boolean
        Dim fbRtn As Boolean = False


        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", cmb_TANI, pCnt, "14", "", True, -1D)


        fbRtn = True

        Return fbRtn
    End Function

    ''' <summary>
    ''' Resets every input to blank with rb_normal selected and puts focus on TXT_ITEM_ID.
    ''' </summary>
    Private Sub ClearMits_M_Controls()
        TXT_ITEM_ID.Text = ""
        rb_normal.Checked = True
        txt_ITEM_NAME.Text = ""
        cmb_TANI.SelectedIndex = -1
        txt_GENKA.Text = ""
        txt_TEIKA.Text = ""
        txt_BAIKA.Text = ""
        txt_SURYO.Text = ""
        txt_MEMO1.Text = ""
        txt_MEMO2.Text = ""
        lab_KAKE.Text = ""

        TXT_ITEM_ID.Focus()
    End Sub

    ''' <summary>
    ''' Copies a record into the controls; the result is False only if a conversion throws, and
    ''' SetForm does not check it.
    ''' </summary>
    Private Function SetMits_MControls(ByVal mits_m_item As mits_skyu_M_Info) As Boolean
        Dim rtn As Boolean = False

        Try
            With mits_m_item
                TXT_ITEM_ID.Text = .ProITEM_ID
                txt_ITEM_NAME.Text = .ProITEM_NAME
                cmb_TANI.SelectedText = .ProTANI
                ' ProSALES_KUBUN 0, 1 and 2 select rb_normal, rb_dec and rb_other; any other value
                ' leaves the radio buttons as they were.
                If .ProSALES_KUBUN = 0 Then
                    rb_normal.Checked = True
                End If
                If .ProSALES_KUBUN = 1 Then
                    rb_dec.Checked = True
                End If
                If .ProSALES_KUBUN = 2 Then
                    rb_other.Checked = True
                End If
                ' The #,##0.## pattern groups thousands and keeps at most two decimals without
                ' trailing zeros, e.g. 1234.5 shows as 1,234.5 and 1234 as 1,234.
                txt_GENKA.Text = String.Format("{0:#,##0.##}", .ProGENKA)
                txt_TEIKA.Text = String.Format("{0:#,##0.##}", .ProTEIKA)
                txt_BAIKA.Text = String.Format("{0:#,##0.##}", .ProBAIKA)
                txt_SURYO.Text = String.Format("{0:#,##0.##}", .ProSURYOU)
                txt_MEMO1.Text = .ProMEMO1
                txt_MEMO2.Text = .ProMEMO2
                ' ProKAKE is held as a ratio and shown as a percentage with two decimals: 0.8
                ' becomes 8000, then 80; 0.12345 becomes 1234.5, which CLng rounds to even as
                ' 1234, then 12.34.
                lab_KAKE.Text = CStr(CLng(.ProKAKE * 10000) / 100)

            End With

            rtn = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
        Return rtn
    End Function

    ''' <summary>
    ''' Writes the controls into mmits_skyu_m and leaves the result there for ProMits_m; the caller
    ''' ignores the return value. Insert mode starts from a new object, while other modes overwrite
    ''' the record that SetForm loaded or received.
    ''' </summary>
    Private Function SetMits_M_Item() As mits_skyu_M_Info
        If Me.menmFormMode = EnumFormMode.Insert Then
            mmits_skyu_m = New mits_skyu_M_Info
        End If

        With mmits_skyu_m
            .ProNO = mmno
            .ProITEM_ID = TXT_ITEM_ID.Text.Trim
            .ProITEM_NAME = txt_ITEM_NAME.Text.Trim
            ' Each radio button is tested in turn, so the checked one decides ProSALES_KUBUN; if
            ' none is checked the previous value stays.
            If rb_normal.Checked Then
                .ProSALES_KUBUN = 0
            End If
            If rb_dec.Checked Then
                .ProSALES_KUBUN = 1
            End If
            If rb_other.Checked Then
                .ProSALES_KUBUN = 2
            End If
            If cmb_TANI.Text.Trim <> "" Then
                .ProTANI = cmb_TANI.Text.Trim
            Else
                .ProTANI = ""
            End If
            ' Blank numeric fields are stored as 0. Non-blank text has already passed IsNumeric in
            ' Check_Mits_M_Values, and CDbl also reads the grouped form the LostFocus handlers
            ' write, such as 1,234.
            If txt_GENKA.Text.Trim <> "" Then
                .ProGENKA = CDbl(txt_GENKA.Text.Trim)
            Else
                .ProGENKA = 0
            End If
            If txt_TEIKA.Text.Trim <> "" Then
                .ProTEIKA = CDbl(txt_TEIKA.Text.Trim)
            Else
                .ProTEIKA = 0
            End If
            If txt_BAIKA.Text.Trim <> "" Then
                .ProBAIKA = CDbl(txt_BAIKA.Text.Trim)
            Else
                .ProBAIKA = 0
            End If
            If txt_SURYO.Text.Trim <> "" Then
                .ProSURYOU = CDbl(txt_SURYO.Text.Trim)
            Else
                .ProSURYOU = 0
            End If
            .ProMEMO1 = txt_MEMO1.Text.Trim
            .ProMEMO2 = txt_MEMO2.Text.Trim
            .ProC_UPDATE = Now
            ' A zero ProTEIKA would make the Double division give Infinity or NaN, so ProKAKE
            ' becomes 0 instead; otherwise, e.g., 800 over 1000 passes 0.8 to GetDataAfterFraction
            ' with 10000.
            If .ProTEIKA <> 0 Then
                .ProKAKE = GetDataAfterFraction(.ProBAIKA / .ProTEIKA, 10000)
            Else
                .ProKAKE = 0
            End If

            ' ProTOTAL is ProBAIKA times ProSURYOU passed through GetDataAfterFraction with 1,
            ' e.g. 800 and 3 pass 2400.
            .ProTOTAL = GetDataAfterFraction((.ProBAIKA * .ProSURYOU), 1)
        End With

    End Function

    ''' <summary>
    ''' Checks the controls in screen order and stops at the first problem, showing a message and
    ''' moving focus to that control. Each early Exit Function returns False because the function's
    ''' own return value is never set before then.
    ''' </summary>
    Private Function Check_Mits_M_Values() As Boolean
        Dim fbRtn As Boolean = False

        '---------------------------------------------------------------------------
        '見積り・請求書明細の値チェック
        '---------------------------------------------------------------------------

        '商品コードが入力されていればエラーチェック
        If TXT_ITEM_ID.Text.Trim <> "" Then
            ' The product code is optional, but a non-blank code must match an ITEM_NO in
            ' M_PRODUCT; it is sent as a 32-character VarChar parameter rather than spliced into
            ' the SQL text.
            Dim sqlSh As SqlBasic = Nothing
            Dim par As OleDb.OleDbParameter
            Try
                sqlSh = New SqlBasic()
                par = New OleDb.OleDbParameter("ITEM_NO", OleDb.OleDbType.VarChar, 32)
                par.Value = TXT_ITEM_ID.Text.Trim

                If Not sqlSh.WetherExist("select ITEM_NO from M_PRODUCT where ITEM_NO =?", par) Then
                    MsgBox("該当する商品はありません。正しい商品コードを入力して下さい。", MsgBoxStyle.Information, mmsg)
                    TXT_ITEM_ID.Focus()
                    Exit Function
                End If

            Catch ex As Exception
                ' A database error also counts as a failed check, returning False so the record is
                ' not registered.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                TXT_ITEM_ID.Focus()
                Exit Function
            Finally
                If sqlSh IsNot Nothing Then
                    sqlSh.Dispose()
                End If
                sqlSh = Nothing
            End Try
        End If

        ' Only the item name is required; every other field may be left blank.
        If txt_ITEM_NAME.Text.Trim = "" Then
            MsgBox("項目名を正しく入力してください。", MsgBoxStyle.Information, mmsg)
            txt_ITEM_NAME.Focus()
            Exit Function
        End If

        If txt_GENKA.Text.Trim <> "" Then
            If Not IsNumeric(txt_GENKA.Text.Trim) Then
                MsgBox("原価を正しく入力してください。", MsgBoxStyle.Information, mmsg)
                txt_GENKA.Focus()
                Exit Function
            Else
                ' Each numeric field, when filled, must parse and lie between 0 and 9,999,999
                ' inclusive; the range messages use a fixed caption rather than mmsg.
                If CDbl(txt_GENKA.Text.Trim) < 0 Or CDbl(txt_GENKA.Text.Trim) > 9999999 Then
                    MsgBox("原価は以下の範囲で入力してください。" & vbCrLf & " 0 ～ 9,999,999", MsgBoxStyle.Information, "商品情報")
                    txt_GENKA.Focus()
                    Exit Function
                End If
            End If
        End If

        If txt_TEIKA.Text.Trim <> "" Then
            If Not IsNumeric(txt_TEIKA.Text.Trim) Then
                MsgBox("定価を正しく入力してください。", MsgBoxStyle.Information, mmsg)
                txt_TEIKA.Focus()
                Exit Function
            Else
                If CDbl(txt_TEIKA.Text.Trim) < 0 Or CDbl(txt_TEIKA.Text.Trim) > 9999999 Then
                    MsgBox("定価は以下の範囲で入力してください。" & vbCrLf & " 0 ～ 9,999,999", MsgBoxStyle.Information, "商品情報")
                    txt_TEIKA.Focus()
                    Exit Function
                End If
            End If
        End If

        If txt_BAIKA.Text.Trim <> "" Then
            If Not IsNumeric(txt_BAIKA.Text.Trim) Then
                MsgBox("販売価格を正しく入力してください。", MsgBoxStyle.Information, mmsg)
                txt_BAIKA.Focus()
                Exit Function
            Else
                If CDbl(txt_BAIKA.Text.Trim) < 0 Or CDbl(txt_BAIKA.Text.Trim) > 9999999 Then
                    MsgBox("販売価格は以下の範囲で入力してください。" & vbCrLf & " 0 ～ 9,999,999", MsgBoxStyle.Information, "商品情報")
                    txt_BAIKA.Focus()
                    Exit Function
                End If
            End If
        End If


        If txt_SURYO.Text.Trim <> "" Then
            If Not IsNumeric(txt_SURYO.Text.Trim) Then
                MsgBox("数量を正しく入力してください。", MsgBoxStyle.Information, mmsg)
                txt_SURYO.Focus()
                Exit Function
            Else
                If CDbl(txt_SURYO.Text.Trim) < 0 Or CDbl(txt_SURYO.Text.Trim) > 9999999 Then
                    MsgBox("数量は以下の範囲で入力してください。" & vbCrLf & " 0 ～ 9,999,999", MsgBoxStyle.Information, "商品情報")
                    txt_SURYO.Focus()
                    Exit Function
                End If
            End If
        End If

        fbRtn = True

        Return fbRtn

    End Function

#End Region

#Region "フォームコントロール"

    ''' <summary>
    ''' Validation must pass before SetMits_M_Item rebuilds the record, and FormState changes only
    ''' after both, so a failed check leaves the form open with FormState unchanged.
    ''' </summary>
    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Edit.Click
        If Not Check_Mits_M_Values() Then Exit Sub
        SetMits_M_Item()
        menmFormEnd = EnumFormEnd.Register

        Me.Hide()
    End Sub

    ''' <summary>
    ''' Delete skips validation and leaves the record untouched; acting on it is left to whoever
    ''' reads FormState.
    ''' </summary>
    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        menmFormEnd = EnumFormEnd.Delete

        Me.Hide()
    End Sub

    ''' <summary>
    ''' Hides without touching FormState, so it keeps the value it already had, which is Cancel for
    ''' a fresh form.
    ''' </summary>
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Hide()
    End Sub

    Private Sub TXT_ITEM_ID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_ITEM_ID.KeyDown
        ' Space opens ForSelectProduct_2 modally; only a Selected outcome copies the chosen
        ' product into the controls.
        If e.KeyCode = Keys.Space Then
            Dim frmItem As ForSelectProduct_2 = Nothing
            Try
                frmItem = New ForSelectProduct_2

                frmItem.ShowDialog()

                If frmItem.FormState = ForSelectProduct_2.EnumFormEnd.Selected Then
                    SetControlsByProductInfo(frmItem.ProGetProduct)
                End If

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                frmItem.Dispose()
            End Try
        End If

        ' Enter with a non-blank code first checks that it exists in M_PRODUCT and only then loads
        ' it through GetItemByKey, so an unknown code shows a message instead.
        If e.KeyCode = Keys.Enter And TXT_ITEM_ID.Text.Trim <> "" Then
            Dim sql As SqlProduct = Nothing
            Dim par As OleDb.OleDbParameter
            Try
                sql = New SqlProduct
                par = New OleDb.OleDbParameter("ITEM_NO", OleDb.OleDbType.VarChar, 32)
                par.Value = TXT_ITEM_ID.Text.Trim
                If sql.WetherExist("select ITEM_NO from M_PRODUCT where ITEM_NO=? ", par) Then
                    SetControlsByProductInfo(sql.GetItemByKey(TXT_ITEM_ID.Text.Trim))
                Else
                    MsgBox("該当する商品はありません。正しい商品コードを入力して下さい。", MsgBoxStyle.Information, mmsg)
                    TXT_ITEM_ID.Focus()
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                If sql IsNot Nothing Then
                    sql.Dispose()
                End If
                sql = Nothing
            End Try
        End If

        '次のコントロールに移動
        If e.KeyCode = Keys.Enter Then
            ' Enter always advances to the next tab stop, wrapping at the end, even after a failed
            ' lookup above.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Fills the item fields from a product record and ignores Nothing. Memo fields and radio
    ''' buttons keep their values, and numbers are shown with CStr, not the grouped format, until
    ''' those controls lose focus.
    ''' </summary>
    Private Function SetControlsByProductInfo(ByVal productitem As ProductInfo)
        If productitem IsNot Nothing Then
            With productitem
                TXT_ITEM_ID.Text = .ProITEM_NO
                txt_ITEM_NAME.Text = .ProITEM_NAME
                cmb_TANI.Text = CStr(.ProTANI)
                txt_GENKA.Text = CStr(.ProGENKA)
                txt_TEIKA.Text = CStr(.ProTEIKA)
                txt_BAIKA.Text = CStr(.ProBAIKA)
                txt_SURYO.Text = CStr(.ProSURYO)
                ' After the text is set, the combo selection is also set by value from ProTANI.
                cmb_TANI.SelectedValue = .ProTANI
                ' Same ratio-to-percentage conversion as in SetMits_MControls.
                lab_KAKE.Text = CStr(CLng(.ProKAKE * 10000) / 100)

            End With
        End If

    End Function

    ''' <summary>
    ''' Recomputes lab_KAKE from the text of txt_TEIKA and txt_BAIKA, keeping the old label when
    ''' either is blank or not numeric. For example, 1,000 and 800 give 0.8, which is passed to
    ''' GetDataAfterFraction with 10000 and then multiplied by 100 for display.
    ''' </summary>
    Private Sub RefeshKake()
        If txt_TEIKA.Text = "" Then Exit Sub
        If txt_BAIKA.Text = "" Then Exit Sub
        If Not IsNumeric(txt_TEIKA.Text.Trim) Then Exit Sub
        If Not IsNumeric(txt_BAIKA.Text.Trim) Then Exit Sub
        ' A zero value shows 0 instead of dividing by zero.
        If CDbl(txt_TEIKA.Text.Trim) = 0 Then
            lab_KAKE.Text = 0
        Else
            lab_KAKE.Text = CDbl(GetDataAfterFraction(CDbl(txt_BAIKA.Text.Trim) / CDbl(txt_TEIKA.Text.Trim), 10000) * 100)
        End If
    End Sub

    Private Sub txt_TEIKA_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TEIKA.LostFocus
        ' The ratio is recomputed before the text is reformatted; both steps read the same number,
        ' since CDbl accepts the grouped text.
        RefeshKake()
        CleanControlBackColor(txt_TEIKA)
        If txt_TEIKA.Text.Trim = "" Then Exit Sub
        If Not IsNumeric(txt_TEIKA.Text.Trim) Then Exit Sub
        '数値書式にする
        txt_TEIKA.Text = String.Format("{0:#,##0.##}", CDbl(txt_TEIKA.Text.Trim))
    End Sub

    Private Sub txt_BAIKA_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BAIKA.LostFocus
        RefeshKake()
        CleanControlBackColor(txt_BAIKA)
        If txt_BAIKA.Text.Trim = "" Then Exit Sub
        If Not IsNumeric(txt_BAIKA.Text.Trim) Then Exit Sub
        '数値書式にする
        txt_BAIKA.Text = String.Format("{0:#,##0.##}", CDbl(txt_BAIKA.Text.Trim))
    End Sub

    ''' <summary>
    ''' The same Enter handler is repeated for each input, so Enter moves through the form like Tab.
    ''' </summary>
    Private Sub rb_normal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_normal.KeyDown
        '次のコントロールに移動
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub rb_dec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_dec.KeyDown
        '次のコントロールに移動
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_ITEM_NAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_ITEM_NAME.KeyDown
        '次のコントロールに移動
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_GENKA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_GENKA.KeyDown
        '次のコントロールに移動
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_TEIKA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_TEIKA.KeyDown
        '次のコントロールに移動
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_BAIKA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_BAIKA.KeyDown
        '次のコントロールに移動
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_SURYO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_SURYO.KeyDown
        '次のコントロールに移動
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_TANI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_TANI.KeyDown
        '次のコントロールに移動
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub rb_other_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_other.KeyDown
        '次のコントロールに移動
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Each input has a GotFocus/LostFocus pair that calls SetControlBackColor and
    ''' CleanControlBackColor on that control.
    ''' </summary>
    Private Sub TXT_ITEM_ID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_ITEM_ID.GotFocus
        SetControlBackColor(TXT_ITEM_ID)
    End Sub

    Private Sub TXT_ITEM_ID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_ITEM_ID.LostFocus
        CleanControlBackColor(TXT_ITEM_ID)
    End Sub

    Private Sub txt_ITEM_NAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ITEM_NAME.GotFocus
        SetControlBackColor(txt_ITEM_NAME)
    End Sub

    Private Sub txt_ITEM_NAME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ITEM_NAME.LostFocus
        CleanControlBackColor(txt_ITEM_NAME)
    End Sub

    Private Sub txt_GENKA_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_GENKA.GotFocus
        SetControlBackColor(txt_GENKA)
    End Sub

    Private Sub txt_GENKA_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_GENKA.LostFocus
        CleanControlBackColor(txt_GENKA)
        If txt_GENKA.Text.Trim = "" Then Exit Sub
        If Not IsNumeric(txt_GENKA.Text.Trim) Then Exit Sub
        '数値書式にする
        txt_GENKA.Text = String.Format("{0:#,##0.##}", CDbl(txt_GENKA.Text.Trim))
    End Sub

    Private Sub txt_TEIKA_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TEIKA.GotFocus
        SetControlBackColor(txt_TEIKA)
    End Sub

    Private Sub txt_BAIKA_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BAIKA.GotFocus
        SetControlBackColor(txt_BAIKA)
    End Sub

    Private Sub txt_SURYO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_SURYO.GotFocus
        SetControlBackColor(txt_SURYO)
    End Sub

    Private Sub txt_SURYO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_SURYO.LostFocus
        CleanControlBackColor(txt_SURYO)
        If txt_SURYO.Text.Trim = "" Then Exit Sub
        If Not IsNumeric(txt_SURYO.Text.Trim) Then Exit Sub
        '数値書式にする
        txt_SURYO.Text = String.Format("{0:#,##0.##}", CDbl(txt_SURYO.Text.Trim))
    End Sub

    Private Sub cmb_TANI_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_TANI.GotFocus
        SetControlBackColor(cmb_TANI)
    End Sub

    Private Sub cmb_TANI_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_TANI.LostFocus
        CleanControlBackColor(cmb_TANI)
    End Sub

    Private Sub txt_MEMO1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_MEMO1.GotFocus
        SetControlBackColor(txt_MEMO1)
    End Sub

    Private Sub txt_MEMO1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_MEMO1.LostFocus
        CleanControlBackColor(txt_MEMO1)
    End Sub

    Private Sub txt_MEMO2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_MEMO2.GotFocus
        SetControlBackColor(txt_MEMO2)
    End Sub

    Private Sub txt_MEMO2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_MEMO2.LostFocus
        CleanControlBackColor(txt_MEMO2)
    End Sub

#End Region

#End Region

    Private Sub ForSelectProduct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load runs when the form is first shown: the combo selection is cleared, then its text is
        ' set from the record's ProTANI when a record is present.
        Me.cmb_TANI.SelectedValue = -1
        If mmits_skyu_m IsNot Nothing Then
            cmb_TANI.Text = mmits_skyu_m.ProTANI
        End If
    End Sub
End Class
