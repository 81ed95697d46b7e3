' Backs a modal dialog for adding, editing or deleting one product record. The caller sets
' FormMode and SetProduct_Id, then calls SetForm before showing the form: SetForm loads the
' product into mproduct and fills the four lookup combos, and the Load handler copies mproduct
' into the controls. The Register, Delete and Cancel buttons only hide the form and record the
' outcome in FormState. With Register, the caller can then read the validated values from
' ProMproduct. Delete writes nothing here; it first refuses when invoice or estimate detail rows
' still refer to the product.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class ForEditProduct
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Chosen by the caller through FormMode. Update and Delete are handled alike, since the code
    ''' only tests for Insert versus not Insert.
    ''' </summary>
    Public Enum EnumFormMode
        Insert = 0
        Update = 1
        Delete = 2
    End Enum

    ''' <summary>
    ''' Tells the caller how the dialog was left. It starts as Cancel, so the cancel button and any
    ''' other way of closing report Cancel.
    ''' </summary>
    Public Enum EnumFormEnd
        Register = 0
        Delete = 1
        Cancel = 2
    End Enum

    Private menmFormMode As EnumFormMode
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel

    ''' <summary>
    ''' Shared by SetForm (loads it), the Load handler (displays it), SetProductItem (overwrites it)
    ''' and btn_del_Click (reads its item number).
    ''' </summary>
    Private mproduct As ProductInfo
    ''' <summary>
    ''' Key given by the caller. It is used to load the product and to tell whether the item number
    ''' was changed before the duplicate check.
    ''' </summary>
    Private mproduct_id As String
    Private moldproduct_no As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public WriteOnly Property FormMode() As EnumFormMode
        Set(ByVal Value As EnumFormMode)
            menmFormMode = Value
        End Set
    End Property
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property

    Public ReadOnly Property ProMproduct() As ProductInfo
        Get
            Return mproduct
        End Get
    End Property
    Public WriteOnly Property SetProduct_Id() As String
        Set(ByVal Value As String)
            mproduct_id = Value
        End Set
    End Property

    ''' <summary>
    ''' Must run before the form is first shown, because the Load handler displays mproduct and the
    ''' combos. It returns False, without raising, when the product is not found, a combo fails to
    ''' fill, or an exception occurs. Each Exit Try still passes through Finally, so db and cn are
    ''' disposed on every path.
    ''' </summary>
    Public Function SetForm() As Boolean
        Dim cn As Data.OleDb.OleDbConnection
        Dim db As SqlProduct
        Dim bret As Boolean = False

        Try
            db = New SqlProduct
            cn = New OleDb.OleDbConnection(SqlBasic.constring)
            With Me
                ' Any mode other than Insert needs an existing record; a Nothing result ends setup
                ' with False.
                If Me.menmFormMode <> EnumFormMode.Insert Then
                    mproduct = db.GetItemByKey(mproduct_id)
                    If mproduct Is Nothing Then Exit Try
                    If Init_Comb(cn, mproduct) = False Then Exit Try
                    .Text = "   商品情報を修正"
                Else
                    ' A new record has nothing to delete, so the delete button is hidden.
                    Me.btn_del.Visible = False
                    If Init_Comb(cn) = False Then Exit Try
                    ' Insert mode prefills the item number from the system settings table.
                    ' ClearProductControls does not touch txt_ITEM_NO, so the value survives the
                    ' Load handler.
                    Me.txt_ITEM_NO.Text = db.GetFirstColFirstRowValue("select SYSTEM_VALUE from M_SYSTEM where SYSTEM_NAME='商品最初から最後までの番号' and SYSTE_ID='system_product_item_no'")
                    .Text = "   商品情報を新規追加"
                End If

                Dim sysColor As System.Drawing.Color
                sysColor = System.Drawing.Color.FromArgb(250, 247, 238)
                .BackColor = sysColor

                bret = True
            End With
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Not (db Is Nothing) Then db.Dispose()
            db = Nothing
            If Not (cn Is Nothing) Then cn.Dispose()
            cn = Nothing
        End Try
        Return bret
    End Function

    ''' <summary>
    ''' Insert-mode overload. It fills the four combos from M_PROPERTY, each with its own category
    ''' code, and passes True with -1D instead of a current value.
    ''' </summary>
    Private Function Init_Comb(ByVal pCnt As System.Data.OleDb.OleDbConnection) As Boolean
        Init_Comb = False

        ' 11/25 カテゴリー１
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_ITEM_CATEGORY1, pCnt, "20", "", True, -1D)

        ' 11/25 カテゴリー２
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_ITEM_CATEGORY2, pCnt, "21", "", True, -1D)

        ' 11/25 カテゴリー３
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_ITEM_CATEGORY3, pCnt, "22", "", True, -1D)

        ' 11/25 単位
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_TANI, pCnt, "14", "", True, -1D)


        ' Reached only after all four Set_Comb calls have returned.
        Init_Comb = True
    End Function

    ''' <summary>
    ''' Edit-mode overload. It passes False and the product's stored value for each combo, so the
    ''' matching entry can be used. ProTANI is held as Double, so it is converted with CDec to match
    ''' the Decimal passed for the categories.
    ''' </summary>
    Private Function Init_Comb(ByVal pCnt As System.Data.OleDb.OleDbConnection, _
                                  ByVal product As ProductInfo) As Boolean
        Init_Comb = False

        ' 11/25 カテゴリー１
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_ITEM_CATEGORY1, pCnt, "20", "", False, product.ProITEM_CATEGORY1)

        ' 11/25 カテゴリー２
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_ITEM_CATEGORY2, pCnt, "21", "", False, product.ProITEM_CATEGORY2)

        ' 11/25 カテゴリー３
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_ITEM_CATEGORY3, pCnt, "22", "", False, product.ProITEM_CATEGORY3)

        ' 11/25 単位
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_TANI, pCnt, "14", "", False, CDec(product.ProTANI))


        Init_Comb = True
    End Function

    ''' <summary>
    ''' Loads one product by a numeric id. Errors are shown in a message box and the result is then
    ''' Nothing.
    ''' </summary>
    Private Function GetProductInfo(ByVal id As Decimal) As ProductInfo
        Dim db As SqlProduct
        Dim info As ProductInfo
        Try
            db = New SqlProduct
            info = db.GetItemByKey(CStr(id))
            GetProductInfo = info
            Exit Try
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Not (db Is Nothing) Then db.Dispose()
            db = Nothing
            info = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Resets the inputs before display. The unit combo is set to value 0 only when it has items,
    ''' because an empty combo has nothing to select.
    ''' </summary>
    Private Sub ClearProductControls()
        Me.txt_ITEM_NAME.Text = ""
        Me.cmb_ITEM_CATEGORY1.SelectedIndex = -1
        Me.cmb_ITEM_CATEGORY2.SelectedIndex = -1
        Me.cmb_ITEM_CATEGORY3.SelectedIndex = -1
        If Me.cmb_TANI.Items.Count > 0 Then
            Me.cmb_TANI.SelectedValue = 0
        End If

        Me.txt_GENKA.Text = 0
        Me.txt_TEIKA.Text = 0
        Me.txt_BAIKA.Text = 0
        Me.txt_SURYO.Text = 0

        Me.txt_ITEM_NAME.Focus()

        Me.lab_KAKE.Text = 0

    End Sub

    ''' <summary>
    ''' Fills the controls from a loaded record. Amounts use the #,##0.## format, so 1234.5 shows as
    ''' "1,234.5".
    ''' </summary>
    Private Function SetProductControls(ByVal productitem As ProductInfo) As Boolean
        SetProductControls = False

        With productitem
            Me.txt_ITEM_NO.Text = .ProITEM_NO
            Me.txt_ITEM_NAME.Text = .ProITEM_NAME
            Me.cmb_ITEM_CATEGORY1.SelectedValue = .ProITEM_CATEGORY1
            Me.cmb_ITEM_CATEGORY2.SelectedValue = .ProITEM_CATEGORY2
            Me.cmb_ITEM_CATEGORY3.SelectedValue = .ProITEM_CATEGORY3
            Me.cmb_TANI.SelectedValue = .ProTANI
            Me.txt_GENKA.Text = String.Format("{0:#,##0.##}", .ProGENKA)
            Me.txt_TEIKA.Text = String.Format("{0:#,##0.##}", .ProTEIKA)
            Me.txt_BAIKA.Text = String.Format("{0:#,##0.##}", .ProBAIKA)
            Me.txt_SURYO.Text = String.Format("{0:#,##0.##}", .ProSURYO)
            ' Shows the stored rate as a percentage with at most two decimals. For example, 0.8
            ' becomes 8000, which converts to Int64 and divides by 100 to show "80".
            Me.lab_KAKE.Text = CType(CType(.ProKAKE * 10000, Int64) / 100, String)
        End With
        SetProductControls = True
    End Function

    ''' <summary>
    ''' Copies the control values into mproduct. In edit mode it overwrites the record that SetForm
    ''' loaded, so ProMproduct returns the edited object. Call it only after CheckProductValues has
    ''' passed, because the numeric conversions assume valid text.
    ''' </summary>
    Private Function SetProductItem() As ProductInfo
        If Me.menmFormMode = EnumFormMode.Insert Then mproduct = New ProductInfo

        With mproduct
            .ProITEM_NO = Me.txt_ITEM_NO.Text.Trim
            .ProITEM_NAME = Me.txt_ITEM_NAME.Text.Trim

            ' An unselected category is stored as -1 and an unselected unit as 0. Empty amount
            ' fields become 0.
            If Me.cmb_ITEM_CATEGORY1.SelectedIndex = -1 Then
                .ProITEM_CATEGORY1 = -1
            Else
                .ProITEM_CATEGORY1 = CDec(Me.cmb_ITEM_CATEGORY1.SelectedValue)
            End If


            If Me.cmb_ITEM_CATEGORY2.SelectedIndex = -1 Then
                .ProITEM_CATEGORY2 = -1
            Else
                .ProITEM_CATEGORY2 = CDec(Me.cmb_ITEM_CATEGORY2.SelectedValue)
            End If


            If Me.cmb_ITEM_CATEGORY3.SelectedIndex = -1 Then
                .ProITEM_CATEGORY3 = -1
            Else
                .ProITEM_CATEGORY3 = CDec(Me.cmb_ITEM_CATEGORY3.SelectedValue)
            End If

            If Me.cmb_TANI.SelectedIndex = -1 Then
                .ProTANI = 0.0
            Else
                .ProTANI = CDbl(Me.cmb_TANI.SelectedValue)
            End If

            If Me.txt_GENKA.Text.Trim = "" Then
                .ProGENKA = 0
            Else
                .ProGENKA = CDbl(Me.txt_GENKA.Text.Trim)
            End If

            If Me.txt_TEIKA.Text.Trim = "" Then
                .ProTEIKA = 0
            Else
                .ProTEIKA = CDbl(Me.txt_TEIKA.Text.Trim)
            End If

            If Me.txt_BAIKA.Text.Trim = "" Then
                .ProBAIKA = 0
            Else
                .ProBAIKA = CDbl(Me.txt_BAIKA.Text.Trim)
            End If

            If Me.txt_SURYO.Text.Trim = "" Then
                .ProSURYO = 0
            Else
                .ProSURYO = CDec(Me.txt_SURYO.Text.Trim)
            End If

            ' The rate is the sale price divided by the list price, stored at the 10000 precision
            ' passed to GetDataAfterFraction. When either field is empty, or the list price is 0,
            ' it is 0, which also avoids dividing by zero.
            If Me.txt_BAIKA.Text.Trim <> "" And Me.txt_TEIKA.Text.Trim <> "" Then
                If CDbl(Me.txt_TEIKA.Text.Trim) <> 0 Then
                    '10/26 掛率格納は、最終端末
                    .ProKAKE = GetDataAfterFraction(CDbl(Me.txt_BAIKA.Text.Trim) / CDbl(Me.txt_TEIKA.Text.Trim), 10000)
                Else
                    .ProKAKE = 0.0
                End If
            Else
                .ProKAKE = 0.0
            End If

            ' These three fields ignore the form's input: fractions 0, tax use 1 and the update
            ' time set to the current time.
            .ProFRACTIONS = 0.0
            .ProTAXUSE = 1
            .ProUPDATE = Now()

        End With
    End Function

    ''' <summary>
    ''' Checks the inputs in order: name, cost, list price, sale price, quantity, then item number
    ''' uniqueness. The first failure shows a message, focuses the field and returns False. Empty
    ''' numeric fields pass here and are stored as 0 later.
    ''' </summary>
    Private Function CheckProductValues() As Boolean
        Dim db As SqlBasic
        CheckProductValues = False

        If Me.txt_ITEM_NAME.Text.Trim = "" Then
            MsgBox("商品名を正しく入力してください。", 64, "商品情報")
            Me.txt_ITEM_NAME.Focus()
            Exit Function
        End If

        ' Each numeric field must be numeric and fall within 0 to 9,999,999 inclusive. For
        ' example, -1 and 10000000 are both rejected.
        If Me.txt_GENKA.Text.Trim <> "" Then
            If Not IsNumeric(Me.txt_GENKA.Text.Trim) Then
                MsgBox("原価を正しく入力してください。", 64, "商品情報")
                Me.txt_GENKA.Focus()
                Exit Function
            Else
                If CDbl(Me.txt_GENKA.Text.Trim) < 0 Or CDbl(Me.txt_GENKA.Text.Trim) > 9999999 Then
                    MsgBox("原価は以下の範囲で入力してください。" + Chr(13) + Chr(10) + _
                           " 0 ～ 9,999,999", 64, "商品情報")
                    Me.txt_GENKA.Focus()
                    Exit Function
                End If
            End If
        End If

        If Me.txt_TEIKA.Text.Trim <> "" Then
            If Not IsNumeric(Me.txt_TEIKA.Text.Trim) Then
                MsgBox("定価を正しく入力してください。", 64, "商品情報")
                Me.txt_TEIKA.Focus()
                Exit Function
            Else
                If CDbl(Me.txt_TEIKA.Text.Trim) < 0 Or CDbl(Me.txt_TEIKA.Text.Trim) > 9999999 Then
                    MsgBox("定価は以下の範囲で入力してください。" + Chr(13) + Chr(10) + _
                           " 0 ～ 9,999,999", 64, "商品情報")
                    Me.txt_TEIKA.Focus()
                    Exit Function
                End If
            End If
        End If

        If Me.txt_BAIKA.Text.Trim <> "" Then
            If Not IsNumeric(Me.txt_BAIKA.Text.Trim) Then
                MsgBox("販売価格を正しく入力してください。", 64, "商品情報")
                Me.txt_BAIKA.Focus()
                Exit Function
            Else
                If CDbl(Me.txt_BAIKA.Text.Trim) < 0 Or CDbl(Me.txt_BAIKA.Text.Trim) > 9999999 Then
                    MsgBox("販売価格は以下の範囲で入力してください。" + Chr(13) + Chr(10) + _
                           " 0 ～ 9,999,999", 64, "商品情報")
                    Me.txt_BAIKA.Focus()
                    Exit Function
                End If
            End If
        End If

        If Me.txt_SURYO.Text.Trim <> "" Then
            If Not IsNumeric(Me.txt_SURYO.Text.Trim) Then
                MsgBox("数量を正しく入力してください。", 64, "商品情報")
                Me.txt_SURYO.Focus()
                Exit Function
            Else
                If CDbl(Me.txt_SURYO.Text.Trim) < 0 Or CDbl(Me.txt_SURYO.Text.Trim) > 9999999 Then
                    MsgBox("数量は以下の範囲で入力してください。" + Chr(13) + Chr(10) + _
                           " 0 ～ 9,999,999", 64, "商品情報")
                    Me.txt_SURYO.Focus()
                    Exit Function
                End If
            End If
        End If

        ' An empty item number skips the duplicate lookup. A database error returns False after
        ' showing a message, and Finally still disposes db.
        If Me.txt_ITEM_NO.Text.Trim <> "" Then
            Try
                Dim para As OleDb.OleDbParameter
                db = New SqlBasic

                para = New OleDb.OleDbParameter("ITEM_NO", OleDb.OleDbType.VarChar, 32)
                para.Value = Me.txt_ITEM_NO.Text.Trim
                ' Insert always checks for an existing ITEM_NO. Edit checks only when the number
                ' differs from the key it was opened with, so keeping the same number does not
                ' count as a duplicate.
                If Me.menmFormMode = EnumFormMode.Insert Then
                    If db.WetherExist("select ITEM_NO from M_PRODUCT where ITEM_NO=?", para) Then
                        MsgBox("既に同じ商品Noが登録されています。", 64, "商品情報")
                        Exit Function
                    End If
                Else
                    If Me.txt_ITEM_NO.Text.Trim <> mproduct_id Then
                        If db.WetherExist("select ITEM_NO from M_PRODUCT where ITEM_NO=?", para) Then
                            MsgBox("既に同じ商品Noが登録されています。", 64, "商品情報")
                            Exit Function
                        End If
                    End If
                End If
                Exit Try
            Catch ex As Exception
                MsgBox(ex.Message, 48, "エラー")
                Exit Function
            Finally
                If Not db Is Nothing Then db.Dispose()
                db = Nothing
            End Try
        End If

        CheckProductValues = True
    End Function

    ''' <summary>
    ''' Validates before copying, so mproduct is left unchanged when the input is rejected. After
    ''' that, the caller must read FormState to see that the result is Register.
    ''' </summary>
    Private Sub btn_Edit_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                               Handles btn_Edit.Click
        If CheckProductValues() = False Then Exit Sub
        SetProductItem()
        Me.menmFormEnd = EnumFormEnd.Register
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Only marks the form for deletion; the caller removes the record. The product's item number
    ''' is looked up as ITEM_ID in the invoice detail table, then in the estimate detail table. A
    ''' hit in either table blocks the delete and leaves FormState unchanged.
    ''' </summary>
    Private Sub btn_del_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles btn_del.Click
        Dim db As SqlBasic
        Dim para As OleDb.OleDbParameter

        ' Anything but OK in the confirmation box leaves the dialog open with no change.
        If MsgBox("商品を削除します、よろしいですか。", MsgBoxStyle.OKCancel, "商品マスタ") <> MsgBoxResult.OK Then Exit Sub
        Try
            db = New SqlBasic

            para = New OleDb.OleDbParameter("ITEM_NO", OleDb.OleDbType.VarChar, 32)
            para.Value = Me.mproduct.ProITEM_NO
            If db.WetherExist("select ITEM_ID from T_SEIKYU_M where ITEM_ID=?", para) Then
                MsgBox("この商品は、既に請求書履歴(明細)で参照されている為、削除できません。", 64, "商品マスタ")
                Exit Sub
            End If

            para = New OleDb.OleDbParameter("ITEM_NO2", OleDb.OleDbType.VarChar, 32)
            para.Value = Me.mproduct.ProITEM_NO
            If db.WetherExist("select ITEM_ID from T_MITSUMORI_M where ITEM_ID=?", para) Then
                MsgBox("この商品は、既にお見積書履歴(明細)で参照されている為、削除できません。", 64, "商品マスタ")
                Exit Sub
            End If

            ' Reached only after both reference checks find no rows.
            menmFormEnd = EnumFormEnd.Delete
            Me.Hide()
            Exit Try
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Not db Is Nothing Then db.Dispose()
            db = Nothing
        End Try
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles btn_cancel.Click
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Runs on first display, after SetForm. It clears the controls and, outside Insert mode,
    ''' refills them from mproduct, so a Nothing mproduct here would end in the error message box.
    ''' </summary>
    Private Sub ForEditProduct_Load(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles MyBase.Load
        Try
            ClearProductControls()
            If Me.menmFormMode <> EnumFormMode.Insert Then
                SetProductControls(mproduct)
            End If
            Exit Try
        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        End Try
    End Sub
    ''' <summary>
    ''' Recomputes the displayed rate (sale price / list price × 100). It does nothing while either
    ''' price is empty or non-numeric. For 800 over 1000, the ratio 0.8 goes through
    ''' GetDataAfterFraction with 10000 and is multiplied by 100 for the label. A list price of 0
    ''' shows 0 instead of dividing.
    ''' </summary>
    Private Sub RefeshKake()
        If Me.txt_TEIKA.Text = "" Then Exit Sub
        If Me.txt_BAIKA.Text = "" Then Exit Sub
        If Not IsNumeric(Me.txt_TEIKA.Text.Trim) Then Exit Sub
        If Not IsNumeric(Me.txt_BAIKA.Text.Trim) Then Exit Sub
        If CDbl(Me.txt_TEIKA.Text.Trim) = 0 Then
            Me.lab_KAKE.Text = 0
            Exit Sub
        End If

        Me.lab_KAKE.Text = CType(GetDataAfterFraction(CDbl(Me.txt_BAIKA.Text.Trim) / CDbl(Me.txt_TEIKA.Text.Trim), 10000) * 100, String)
    End Sub

    ''' <summary>
    ''' RefeshKake runs before the text is reformatted, so it reads the value as typed. Non-numeric
    ''' text is left as entered for CheckProductValues to reject. For example, 1234.567 is
    ''' redisplayed as "1,234.57".
    ''' </summary>
    Private Sub txt_TEIKA_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TEIKA.LostFocus
        RefeshKake()
        CleanControlBackColor(Me.txt_TEIKA)
        If Me.txt_TEIKA.Text.Trim = "" Then Exit Sub
        If Not IsNumeric(Me.txt_TEIKA.Text.Trim) Then Exit Sub
        Me.txt_TEIKA.Text = String.Format("{0:#,##0.##}", CDbl(Me.txt_TEIKA.Text.Trim))

    End Sub

    ''' <summary>
    ''' Same order as for the list price: update the rate, remove the highlight, then reformat valid
    ''' numbers with grouping.
    ''' </summary>
    Private Sub txt_BAIKA_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BAIKA.LostFocus
        RefeshKake()
        CleanControlBackColor(Me.txt_BAIKA)
        If Me.txt_BAIKA.Text.Trim = "" Then Exit Sub
        If Not IsNumeric(Me.txt_BAIKA.Text.Trim) Then Exit Sub
        Me.txt_BAIKA.Text = String.Format("{0:#,##0.##}", CDbl(Me.txt_BAIKA.Text.Trim))
    End Sub

    ''' <summary>
    ''' Key code 13 (Enter) moves focus to the next tab stop, wrapping to the first after the last.
    ''' The same handler is repeated for each input below.
    ''' </summary>
    Private Sub txt_ITEM_NAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_ITEM_NAME.KeyDown
        If e.KeyCode = 13 Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub cmb_ITEM_CATEGORY1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_ITEM_CATEGORY1.KeyDown
        If e.KeyCode = 13 Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub cmb_ITEM_CATEGORY2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_ITEM_CATEGORY2.KeyDown
        If e.KeyCode = 13 Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub cmb_ITEM_CATEGORY3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_ITEM_CATEGORY3.KeyDown
        If e.KeyCode = 13 Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub txt_GENKA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_GENKA.KeyDown
        If e.KeyCode = 13 Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub txt_TEIKA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_TEIKA.KeyDown
        If e.KeyCode = 13 Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub txt_BAIKA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_BAIKA.KeyDown
        If e.KeyCode = 13 Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub txt_SURYO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_SURYO.KeyDown
        If e.KeyCode = 13 Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub cmb_TANI_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_TANI.KeyDown
        If e.KeyCode = 13 Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    ''' <summary>
    ''' The GotFocus and LostFocus pairs below highlight the focused input and remove the highlight
    ''' when focus leaves.
    ''' </summary>
    Private Sub txt_ITEM_NAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ITEM_NAME.GotFocus
        SetControlBackColor(Me.txt_ITEM_NAME)
    End Sub

    Private Sub txt_ITEM_NAME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ITEM_NAME.LostFocus
        CleanControlBackColor(Me.txt_ITEM_NAME)
    End Sub

    Private Sub cmb_ITEM_CATEGORY1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_ITEM_CATEGORY1.GotFocus
        SetControlBackColor(Me.cmb_ITEM_CATEGORY1)
    End Sub

    Private Sub cmb_ITEM_CATEGORY1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_ITEM_CATEGORY1.LostFocus
        CleanControlBackColor(Me.cmb_ITEM_CATEGORY1)
    End Sub

    Private Sub cmb_ITEM_CATEGORY2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_ITEM_CATEGORY2.GotFocus
        SetControlBackColor(Me.cmb_ITEM_CATEGORY2)
    End Sub

    Private Sub cmb_ITEM_CATEGORY2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_ITEM_CATEGORY2.LostFocus
        CleanControlBackColor(Me.cmb_ITEM_CATEGORY2)
    End Sub

    Private Sub cmb_ITEM_CATEGORY3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_ITEM_CATEGORY3.GotFocus
        SetControlBackColor(Me.cmb_ITEM_CATEGORY3)
    End Sub

    Private Sub cmb_ITEM_CATEGORY3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_ITEM_CATEGORY3.LostFocus
        CleanControlBackColor(Me.cmb_ITEM_CATEGORY3)
    End Sub

    Private Sub txt_GENKA_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_GENKA.GotFocus
        SetControlBackColor(Me.txt_GENKA)
    End Sub

    ''' <summary>
    ''' Cost only needs reformatting on leaving the field, because the rate does not depend on it.
    ''' </summary>
    Private Sub txt_GENKA_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_GENKA.LostFocus
        CleanControlBackColor(Me.txt_GENKA)
        If Me.txt_GENKA.Text.Trim = "" Then Exit Sub
        If Not IsNumeric(Me.txt_GENKA.Text.Trim) Then Exit Sub
        Me.txt_GENKA.Text = String.Format("{0:#,##0.##}", CDbl(Me.txt_GENKA.Text.Trim))

    End Sub

    Private Sub txt_TEIKA_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TEIKA.GotFocus
        SetControlBackColor(Me.txt_TEIKA)
    End Sub

    Private Sub txt_BAIKA_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BAIKA.GotFocus
        SetControlBackColor(Me.txt_BAIKA)
    End Sub

    Private Sub txt_SURYO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_SURYO.GotFocus
        SetControlBackColor(Me.txt_SURYO)
    End Sub

    ''' <summary>
    ''' Quantity is reformatted the same way as the amounts, keeping up to two decimals.
    ''' </summary>
    Private Sub txt_SURYO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_SURYO.LostFocus
        CleanControlBackColor(Me.txt_SURYO)
        If Me.txt_SURYO.Text.Trim = "" Then Exit Sub
        If Not IsNumeric(Me.txt_SURYO.Text.Trim) Then Exit Sub
        Me.txt_SURYO.Text = String.Format("{0:#,##0.##}", CDbl(Me.txt_SURYO.Text.Trim))
    End Sub

    Private Sub cmb_TANI_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_TANI.GotFocus
        SetControlBackColor(Me.cmb_TANI)
    End Sub

    Private Sub cmb_TANI_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_TANI.LostFocus
        CleanControlBackColor(Me.cmb_TANI)
    End Sub
End Class
