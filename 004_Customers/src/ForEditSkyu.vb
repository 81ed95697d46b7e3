Imports System.Data.OleDb

''' <summary>
''' Modal editor for one invoice (請求書): its header and its lines. Set FormMode, SetC_Id and, for
''' Update, SetM_No (which carries the invoice number S_NO); call SetForm, then show the form.
''' Afterwards read FormState and, on Register, ProSkyu_H (and for Insert ProDst_skyu_M). The caller
''' saves the header only; in Update mode the lines are saved here as they are edited, through
''' AddItem_M / UpdateItem_M / DelItem_M.
''' </summary>
Public Class ForEditSkyu
    Inherits System.Windows.Forms.Form

#Region " 定数 "
    ''' <summary>
    ''' Read by SetForm, SetSkyu_HItem and EditSkyu_M, so it must be set before SetForm. A field of
    ''' this enum that is never assigned holds Insert, its zero value.
    ''' </summary>
    Public Enum EnumFormMode
        Insert = 0
        Update = 1
    End Enum

    ''' <summary>
    ''' Register is set only by the OK button and Delete only by the delete button.
    ''' </summary>
    Public Enum EnumFormEnd
        Register = 0
        Delete = 1
        Cancel = 2
    End Enum

    ''' <summary>
    ''' Title used by this form's own message boxes.
    ''' </summary>
    Private Const CON_MSG As String = "請求書履歴"
#End Region

#Region " 変数 "
    Private menmFormMode As EnumFormMode
    ''' <summary>
    ''' Starts as Cancel, so any exit other than OK or Delete reports Cancel.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel

    ''' <summary>
    ''' In Update mode SetForm loads this and SetSkyu_HItem writes into it. In Insert mode it stays
    ''' Nothing until OK builds a new one, so ProSkyu_H is Nothing after a cancelled insert.
    ''' </summary>
    Private mskyu_h As Seikyu_H_Info
    ''' <summary>
    ''' The lines, Tables(0) named "table", with the columns SqlSeikyu.InsertItem reads and those
    ''' the CSV export names (S_NO, DISP_NO).
    ''' </summary>
    Private mdst_skyu_m As New DataSet
    ''' <summary>
    ''' Read only by SetSkyu_HItem in Insert mode, as the customer of the new header.
    ''' </summary>
    Private mc_id As Decimal
    ''' <summary>
    ''' The invoice number. It is used to load the header and lines, is copied into each line built
    ''' by GetSkyu_M_Item, and is handed to the line editor. Insert mode does not need it set.
    ''' </summary>
    Private mm_no As Decimal

    '税率(%)と合計
    Private mtax_val As Double = 0
    ''' <summary>
    ''' SetTotals recomputes these from the line table after every line change. SetSkyu_HItem and
    ''' SaveTotals copy them into a header, so they must be current before either of those runs.
    ''' </summary>
    Private msum_total As Double = 0
    Private mtax As Double = 0
    Private msum_total_taxin As Double = 0
#End Region

    ''' <summary>
    ''' IntMdst runs here so the line table and its columns exist before SetForm or FreshSkyu_M fill
    ''' it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        IntMdst()
    End Sub

#Region " プロパティ "
    ''' <summary>
    ''' Must be assigned before SetForm, which takes its Update or Insert branch from it.
    ''' </summary>
    Public WriteOnly Property FormMode() As EnumFormMode
        Set(ByVal Value As EnumFormMode)
            menmFormMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Read after the form hides itself; the buttons set it just before Hide.
    ''' </summary>
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property

    Public WriteOnly Property SetC_Id() As Decimal
        Set(ByVal Value As Decimal)
            mc_id = Value
        End Set
    End Property

    Public WriteOnly Property SetM_No() As Decimal
        Set(ByVal Value As Decimal)
            mm_no = Value
        End Set
    End Property

    ''' <summary>
    ''' The header with the edited values, but only after OK. In Update mode it is the object loaded
    ''' by SetForm.
    ''' </summary>
    Public ReadOnly Property ProSkyu_H() As Seikyu_H_Info
        Get
            Return mskyu_h
        End Get
    End Property

    ''' <summary>
    ''' The same DataSet the grid is bound to. After an insert its rows carry DISP_NO 0, 1, 2, … in
    ''' display order.
    ''' </summary>
    Public ReadOnly Property ProDst_skyu_M() As DataSet
        Get
            Return mdst_skyu_m
        End Get
    End Property

    #End Region

#Region " フォーム起動 "
    ''' <summary>
    ''' Returns False after showing the error when a list or the invoice cannot be loaded.
    ''' </summary>
    Public Function SetForm() As Boolean
        Dim cn As OleDb.OleDbConnection
        Dim db As SqlSeikyu
        Dim bret As Boolean = False

        ' Every Exit Try skips the rest of the setup and leaves bret False. Finally still disposes
        ' db and cn.
        Try
            db = New SqlSeikyu
            ' Used only by Init_Comb for the payment-method list.
            cn = New OleDb.OleDbConnection(SqlBasic.constring)
            If Me.menmFormMode = EnumFormMode.Update Then
                ' The header is loaded first because its payment method and tax rate feed the
                ' steps below.
                mskyu_h = db.Get_H_ItemByKey(mm_no)
                ' Get_H_ItemByKey gives an empty object when the number is not stored.
                If mskyu_h.ProS_NO <> mm_no Then Exit Try
                ' Update passes False and the stored payment method as the current value. Insert
                ' passes True and -1.
                If Init_Comb(cn, db, False, mskyu_h.ProSHIHARAI) = False Then Exit Try
                SetSkyu_HControls(mskyu_h)
                ' Update keeps the rate stored with the invoice, whereas a new invoice takes
                ' today's rate. Totals of an old invoice therefore do not change when the tax
                ' table changes.
                mtax_val = mskyu_h.ProTAX_VAL
                ' The lines must be loaded before SetTotals below sums them.
                FreshSkyu_M(db)
                Me.Text = "   請求書を修正"
            Else
                If Init_Comb(cn, db, True, -1D) = False Then Exit Try
                ClearSkyu_HControls()
                ' When no M_TAX period covers today, the rate is 0, so no tax is added.
                mtax_val = GetTaxVal(Now)
                ' A new invoice has nothing stored to delete.
                Me.btn_del.Visible = False
                Me.Text = "   請求書を新規追加"
            End If
            ' The order matters: styles first, then bind, then SetTotals. In Insert mode the table
            ' is still empty, so every total shows 0.
            Setdg_skyu_mDataGridStyles()
            dg_skyu_m_Fresh()
            SetTotals()

            Me.BackColor = System.Drawing.Color.FromArgb(250, 247, 238)
            bret = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (db Is Nothing) Then db.Dispose()
            db = Nothing
            If Not (cn Is Nothing) Then cn.Dispose()
            cn = Nothing
        End Try
        Return bret
    End Function
#End Region

#Region " 処理 "
    '=========================================================
    '機能：明細データセットの構造を設定
    '=========================================================
    Private Sub IntMdst()
        ' The name "table" matches the name FreshSkyu_M passes to GetItems, so loaded rows land in
        ' these columns.
        Dim ltb As New DataTable("table")
        With ltb.Columns
            .Add("S_NO", GetType(Decimal))
            .Add("DISP_NO", GetType(Decimal))
            .Add("ITEM_ID", GetType(String))
            .Add("ITEM_NAME", GetType(String))
            .Add("MEMO1", GetType(String))
            .Add("MEMO2", GetType(String))
            .Add("SALES_KUBUN", GetType(Decimal))
            .Add("GENKA", GetType(Double))
            ' The _num names match the aliases in FreshSkyu_M's select, such as TEIKA AS
            ' TEIKA_num.
            .Add("TEIKA_num", GetType(Double))
            .Add("BAIKA_num", GetType(Double))
            .Add("SURYOU_num", GetType(Double))
            .Add("TANI", GetType(String))
            .Add("KAKE", GetType(Double))
            .Add("TOTAL_num", GetType(Double))
            .Add("c_update", GetType(DateTime))
        End With
        mdst_skyu_m.Tables.Add(ltb)
    End Sub

    ''' <summary>
    ''' 支払い方法 (M_PROPERTY 12) and the staff list.
    ''' </summary>
    Private Function Init_Comb(ByVal pCnt As OleDb.OleDbConnection, ByVal db As SqlBasic, _
                               ByVal insertflag As Boolean, ByVal nowvalue As Decimal) As Boolean
        ' There is no Try here. A failing query reaches SetForm's Catch, so on any normal return
        ' the result is True.
        Init_Comb = False
        Dim wds As New DataSet

        ' Passes the M_PROPERTY column names, category "12", the insert flag and the current value
        ' to Set_Comb, which fills cmb_SHIHARAI.
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_SHIHARAI, pCnt, "12", "", insertflag, nowvalue)

        ' Only employees whose STATUS is not 2 are listed. The value member is EMP_ID, so
        ' SelectedValue can be set from ProEMPLOYEE or EMPLOYEE_ing.ProEMP_ID.
        db.GetItems("select EMP_ID,EMP_NAME from M_EMPLOYEE where STATUS<>2", wds, "table")
        With Me.cmb_EMPLOYEE
            .DataSource = wds.Tables(0)
            .DisplayMember = "EMP_NAME"
            .ValueMember = "EMP_ID"
        End With

        Init_Comb = True
    End Function

    ''' <summary>
    ''' The rate (%) of the M_TAX period that holds the given day, or 0 when none does.
    ''' </summary>
    Private Function GetTaxVal(ByVal day As DateTime) As Double
        Dim db As SqlTax
        Dim cmd As OleDbCommand
        Dim taxid As Object
        Try
            db = New SqlTax
            ' OleDb binds the ? markers by position, so both parameters are added in order. Each
            ' carries the same day. Sorting by TAX_SDATE descending makes the latest-starting
            ' period win when periods overlap.
            cmd = New OleDbCommand("select TAX_ID from M_TAX where TAX_SDATE<=? and TAX_EDATE>=? order by TAX_SDATE desc")
            Dim para As New OleDbParameter("TAX_SDATE", OleDbType.Date)
            ' The time part is dropped. For example, at 15:30 on the last day of a period, a
            ' TAX_EDATE stored as that midnight would fail TAX_EDATE >= ? with the time included.
            para.Value = day.Date
            cmd.Parameters.Add(para)
            para = New OleDbParameter("TAX_EDATE", OleDbType.Date)
            para.Value = day.Date
            cmd.Parameters.Add(para)
            taxid = db.GetFirstColFirstRowValue(cmd)
            ' When no period matches, the query yields Nothing or DBNull, and the rate is 0.
            If taxid Is Nothing OrElse IsDBNull(taxid) Then Return 0
            ' The rate itself is read from the M_TAX record of the matched id.
            Return db.GetItemByKey(CDec(taxid)).ProTAX
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            If Not db Is Nothing Then db.Dispose()
            db = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Defaults for a new invoice. The number label stays blank, the status is uncollected and the
    ''' staff member is the signed-in employee.
    ''' </summary>
    Private Sub ClearSkyu_HControls()
        Me.lab_S_NO.Text = ""
        Me.txt_S_NAME.Text = ""
        Me.dtp_S_DATE.Value = Now
        ' AddMonths clamps to month end, so a 31st becomes the last day of a shorter following
        ' month.
        Me.dtp_S_SHIHARAIDATE.Value = Now.AddMonths(1)
        Me.rb_mikaisyu.Checked = True
        Me.cmb_EMPLOYEE.SelectedValue = EMPLOYEE_ing.ProEMP_ID
        Me.txt_BIKOU.Text = ""
    End Sub

    Private Sub SetSkyu_HControls(ByVal item As Seikyu_H_Info)
        With item
            Me.lab_S_NO.Text = CStr(.ProS_NO)
            Me.txt_S_NAME.Text = .ProS_NAME
            Me.dtp_S_DATE.Value = .ProS_DATE
            Me.dtp_S_SHIHARAIDATE.Value = .ProS_SHIHARAIDATEE
            ' This works only if Init_Comb has already filled the list; SetForm calls it first.
            Me.cmb_SHIHARAI.SelectedValue = .ProSHIHARAI
            ' SATES 0 未回収, 1 回収済み
            If .ProSATES = 1 Then
                Me.rb_kaisyu.Checked = True
            Else
                Me.rb_mikaisyu.Checked = True
            End If
            Me.cmb_EMPLOYEE.SelectedValue = .ProEMPLOYEE
            Me.txt_BIKOU.Text = .ProBIKOU
        End With
    End Sub

    ''' <summary>
    ''' Insert builds a new header for SetC_Id; Update writes into the one loaded by SetForm.
    ''' </summary>
    Private Sub SetSkyu_HItem()
        ' S_NO is not set on the new header here.
        If Me.menmFormMode = EnumFormMode.Insert Then
            mskyu_h = New Seikyu_H_Info
            mskyu_h.ProC_ID = mc_id
        End If
        With mskyu_h
            .ProS_NAME = Me.txt_S_NAME.Text.Trim
            .ProS_DATE = Me.dtp_S_DATE.Value
            .ProS_SHIHARAIDATEE = Me.dtp_S_SHIHARAIDATE.Value
            ' With no payment method selected, 0 is stored.
            If Me.cmb_SHIHARAI.SelectedIndex = -1 Then
                .ProSHIHARAI = 0
            Else
                .ProSHIHARAI = CDec(Me.cmb_SHIHARAI.SelectedValue)
            End If
            If Me.rb_kaisyu.Checked Then
                .ProSATES = 1
            Else
                .ProSATES = 0
            End If
            ' With no staff member selected, the signed-in employee is stored.
            If Me.cmb_EMPLOYEE.SelectedIndex = -1 Then
                .ProEMPLOYEE = EMPLOYEE_ing.ProEMP_ID
            Else
                .ProEMPLOYEE = CDec(Me.cmb_EMPLOYEE.SelectedValue)
            End If
            .ProBIKOU = Me.txt_BIKOU.Text.Trim
            ' The rate and the three totals come from the fields as last set by SetTotals.
            .ProTAX_VAL = mtax_val
            .ProSUM_TOTAL = msum_total
            .ProTAX = mtax
            .ProSUM_TOTAL_TAXIN = msum_total_taxin
            .ProC_UPDATE = Now
        End With
    End Sub

    Private Function CheckSkyu_HValues() As Boolean
        CheckSkyu_HValues = False
        ' Blank or whitespace-only names are rejected, and focus returns to the box. No other
        ' field is checked.
        If Me.txt_S_NAME.Text.Trim = "" Then
            MsgBox("請求案件名を正しく入力してください。", MsgBoxStyle.Information, CON_MSG)
            Me.txt_S_NAME.Focus()
            Exit Function
        End If
        CheckSkyu_HValues = True
    End Function

    ''' <summary>
    ''' Reloads the stored lines of the invoice (Update mode) into the line table.
    ''' </summary>
    Private Sub FreshSkyu_M(ByVal db As SqlBasic)
        Dim para As New OleDbParameter("S_NO", OleDbType.Decimal)
        para.Value = mm_no
        ' The table is cleared first, so the reload replaces the earlier rows.
        mdst_skyu_m.Tables(0).Clear()
        ' Ordering by DISP_NO keeps the grid's row positions in display order, which EditSkyu_M
        ' relies on when it maps the current grid row.
        db.GetItems("select S_NO,DISP_NO,ITEM_ID,ITEM_NAME,MEMO1,MEMO2,SALES_KUBUN,GENKA,TEIKA AS TEIKA_num,BAIKA AS BAIKA_num," _
                    & "SURYOU AS SURYOU_num,TANI,KAKE,TOTAL AS TOTAL_num,C_UPDATE AS c_update from T_SEIKYU_M where S_NO=? order by DISP_NO", _
                    mdst_skyu_m, "table", para)
    End Sub

    '明細グリッドのスタイルをセット
    Private Sub Setdg_skyu_mDataGridStyles()
        ' Only these six columns get styles; the other columns stay in the table for totals,
        ' saving and export.
        Dim gridTableStyle As New DataGridTableStyle
        Me.dg_skyu_m.TableStyles.Clear()
        SetDataGridStyles(gridTableStyle, "ITEM_ID", "商品コード")
        SetDataGridStyles(gridTableStyle, "ITEM_NAME", "項目名")
        SetDataGridStyles(gridTableStyle, "BAIKA_num", "販売価格")
        SetDataGridStyles(gridTableStyle, "SURYOU_num", "数量")
        SetDataGridStyles(gridTableStyle, "TANI", "単位")
        SetDataGridStyles(gridTableStyle, "TOTAL_num", "金額")
        Me.dg_skyu_m.TableStyles.Add(gridTableStyle)
    End Sub

    '明細グリッドの内容を作成する
    Private Sub dg_skyu_m_Fresh()
        ' A new view each time: the grid shows rows added to the table only when it is bound again.
        Dim dv As New DataView(mdst_skyu_m.Tables(0))
        ' The view is read-only, so every change goes through EditSkyu_M.
        dv.AllowDelete = False
        dv.AllowEdit = False
        dv.AllowNew = False
        Me.dg_skyu_m.DataSource = dv
    End Sub

    ''' <summary>
    ''' Sums the lines (a 値引 line, SALES_KUBUN 1, counts against the sum), takes the tax at the
    ''' invoice's rate with the rounding setting, and shows the totals.
    ''' </summary>
    Private Sub SetTotals()
        ' Starts from 0 on each call, so the sum always reflects the whole current table.
        msum_total = 0
        For Each ldr As DataRow In mdst_skyu_m.Tables(0).Rows
            ' Example: lines of 10,000 (SALES_KUBUN 0) and 1,000 (SALES_KUBUN 1) sum to 9,000.
            If ldr("SALES_KUBUN") = 1 Then
                msum_total = msum_total - ldr("TOTAL_num")
            Else
                msum_total = msum_total + ldr("TOTAL_num")
            End If
        Next
        ' Example: a sum of 1,234 at rate 10 gives 123.4, which GetDataAfterFraction then handles
        ' with its second argument 1 before the tax is added.
        mtax = GetDataAfterFraction(msum_total * mtax_val / 100, 1)
        msum_total_taxin = msum_total + mtax

        Me.lab_SUM_TOTAL.Text = String.Format("{0:#,##0}", msum_total)
        ' The rate shows up to two decimals, so 8 displays as "8" and 8.5 as "8.5". Amounts show
        ' no decimals.
        Me.lab_TAX_VAL.Text = String.Format("{0:#,##0.##}", mtax_val)
        Me.lab_TAX.Text = String.Format("{0:#,##0}", mtax)
        Me.lab_SUM_TOTAL_TAXIN.Text = String.Format("{0:#,##0}", msum_total_taxin)
    End Sub

    ''' <summary>
    ''' Update mode: the lines are already stored, so the stored header gets the new totals too
    ''' (its other fields stay as stored until OK).
    ''' </summary>
    Private Sub SaveTotals(ByVal db As SqlSeikyu)
        ' The header is read fresh from the store. It must run after SetTotals, whose fields it
        ' copies.
        Dim item As Seikyu_H_Info = db.Get_H_ItemByKey(mm_no)
        item.ProSUM_TOTAL = msum_total
        item.ProTAX = mtax
        item.ProSUM_TOTAL_TAXIN = msum_total_taxin
        item.ProC_UPDATE = Now
        db.UpdateItem_H(item)
    End Sub

    ''' <summary>
    ''' Builds a line object from a table row for the line editor. ProNO comes from mm_no, not from
    ''' the row's S_NO.
    ''' </summary>
    Private Function GetSkyu_M_Item(ByVal ldr As DataRow) As mits_skyu_M_Info
        Dim item As New mits_skyu_M_Info
        With item
            .ProNO = mm_no
            .ProDISP_NO = ldr("DISP_NO")
            .ProITEM_ID = ldr("ITEM_ID")
            .ProITEM_NAME = ldr("ITEM_NAME")
            .ProMEMO1 = ldr("MEMO1")
            .ProMEMO2 = ldr("MEMO2")
            .ProSALES_KUBUN = ldr("SALES_KUBUN")
            .ProGENKA = ldr("GENKA")
            .ProTEIKA = ldr("TEIKA_num")
            .ProBAIKA = ldr("BAIKA_num")
            .ProSURYOU = ldr("SURYOU_num")
            .ProTANI = ldr("TANI")
            .ProKAKE = ldr("KAKE")
            .ProTOTAL = ldr("TOTAL_num")
            .ProC_UPDATE = ldr("c_update")
        End With
        Return item
    End Function

    ''' <summary>
    ''' Writes every column except S_NO and DISP_NO. The caller sets DISP_NO, and S_NO is never
    ''' assigned here.
    ''' </summary>
    Private Sub SetSkyu_M_Row(ByVal ldr As DataRow, ByVal item As mits_skyu_M_Info)
        With item
            ldr("ITEM_ID") = .ProITEM_ID
            ldr("ITEM_NAME") = .ProITEM_NAME
            ldr("MEMO1") = .ProMEMO1
            ldr("MEMO2") = .ProMEMO2
            ldr("SALES_KUBUN") = .ProSALES_KUBUN
            ldr("GENKA") = .ProGENKA
            ldr("TEIKA_num") = .ProTEIKA
            ldr("BAIKA_num") = .ProBAIKA
            ldr("SURYOU_num") = .ProSURYOU
            ldr("TANI") = .ProTANI
            ldr("KAKE") = .ProKAKE
            ldr("TOTAL_num") = .ProTOTAL
            ldr("c_update") = .ProC_UPDATE
        End With
    End Sub

    ''' <summary>
    ''' Opens the line editor, new line or the current one. In Update mode the change is stored at
    ''' once; in Insert mode it stays in the line table for the caller's InsertItem.
    ''' </summary>
    Private Sub EditSkyu_M(ByVal insertflag As Boolean)
        Dim frm As ForSelectProduct
        Dim db As SqlSeikyu
        Dim ldr As DataRow
        If Not insertflag Then
            ' With no current grid row or an empty table, nothing opens.
            If Me.dg_skyu_m.CurrentRowIndex < 0 Or mdst_skyu_m.Tables(0).Rows.Count = 0 Then Exit Sub
            ' The row is found by its position in the bound view. The view has no sort or filter,
            ' so that position matches the table order.
            ldr = CType(Me.dg_skyu_m.DataSource, DataView)(Me.dg_skyu_m.CurrentRowIndex).Row
        End If
        Try
            frm = New ForSelectProduct
            frm.FormAction = ForSelectProduct.EnumFormAction.skyu
            frm.SetMmno = mm_no
            If insertflag Then
                frm.FormMode = ForSelectProduct.EnumFormMode.Insert
            Else
                frm.FormMode = ForSelectProduct.EnumFormMode.Update
                frm.SetDisp_no = ldr("DISP_NO")
                ' Lines of a new invoice are not stored yet, so the editor gets them from here.
                If Me.menmFormMode = EnumFormMode.Insert Then frm.ProMits_m = GetSkyu_M_Item(ldr)
            End If
            ' If the editor cannot set itself up, nothing changes here.
            If Not frm.SetForm() Then Exit Try
            frm.ShowDialog()
            If frm.FormState = ForSelectProduct.EnumFormEnd.Cancel Then Exit Try

            ' Update order: write the change, reload from the store, rebind, recompute totals,
            ' then store the totals. SaveTotals needs the totals SetTotals has just computed.
            If Me.menmFormMode = EnumFormMode.Update Then
                db = New SqlSeikyu
                Select Case frm.FormState
                    Case ForSelectProduct.EnumFormEnd.Register
                        If insertflag Then
                            db.AddItem_M(frm.ProMits_m)
                        Else
                            db.UpdateItem_M(frm.ProMits_m)
                        End If
                    Case ForSelectProduct.EnumFormEnd.Delete
                        ' The line is identified by invoice number and its DISP_NO.
                        db.DelItem_M(mm_no, ldr("DISP_NO"))
                End Select
                ' Reloading shows the lines exactly as stored after the change.
                FreshSkyu_M(db)
                dg_skyu_m_Fresh()
                SetTotals()
                SaveTotals(db)
            Else
                Select Case frm.FormState
                    Case ForSelectProduct.EnumFormEnd.Register
                        If insertflag Then
                            ldr = mdst_skyu_m.Tables(0).NewRow
                            ' Counted before Add, so the new row takes the next number. With rows
                            ' 0, 1 and 2 present, it gets 3.
                            ldr("DISP_NO") = mdst_skyu_m.Tables(0).Rows.Count
                            SetSkyu_M_Row(ldr, frm.ProMits_m)
                            mdst_skyu_m.Tables(0).Rows.Add(ldr)
                        Else
                            ' The row is edited in place and its DISP_NO is kept.
                            SetSkyu_M_Row(ldr, frm.ProMits_m)
                        End If
                    Case ForSelectProduct.EnumFormEnd.Delete
                        ' Removed, not marked deleted: InsertItem numbers the remaining rows 0, 1, ...
                        ' as they stand, and so does this table.
                        mdst_skyu_m.Tables(0).Rows.Remove(ldr)
                        ' Example: rows 0, 1, 2 and 3 with 1 removed leave 0, 2 and 3, which
                        ' become 0, 1 and 2.
                        For i As Integer = 0 To mdst_skyu_m.Tables(0).Rows.Count - 1
                            mdst_skyu_m.Tables(0).Rows(i)("DISP_NO") = i
                        Next
                End Select
                ' Rebinding is needed for the grid to show the changed rows.
                dg_skyu_m_Fresh()
                SetTotals()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' db exists only on the Update path; otherwise it is still Nothing here.
            If Not frm Is Nothing Then frm.Dispose()
            frm = Nothing
            If Not db Is Nothing Then db.Dispose()
            db = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The CSV export of the lines shown (field layouts with BS 3).
    ''' </summary>
    Private Sub OutPutSkyu_M()
        Dim frm As ForSelect_C_CSV_Filds_M
        Try
            frm = New ForSelect_C_CSV_Filds_M
            frm.FormMode = ForSelect_C_CSV_Filds_M.EnumFormMode.output
            frm.FormAction = ForSelect_C_CSV_Filds_M.EnumAction.skyu
            ' The whole line DataSet is passed, with all its columns, not only the ones the grid
            ' shows.
            frm.SetMdst_Customer = mdst_skyu_m
            ' If the export form cannot set itself up, its dialog is not shown.
            If Not frm.SetFrom() Then Exit Try
            frm.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not frm Is Nothing Then frm.Dispose()
            frm = Nothing
        End Try
    End Sub
#End Region

#Region " イベント "
    ''' <summary>
    ''' Only the header object is filled here. Saving it is left to the caller, which reads
    ''' FormState and ProSkyu_H.
    ''' </summary>
    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Edit.Click
        If CheckSkyu_HValues() = False Then Exit Sub
        SetSkyu_HItem()
        Me.menmFormEnd = EnumFormEnd.Register
        ' Hidden rather than closed, so the caller can still read FormState and ProSkyu_H.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' This button is hidden for new invoices, so it is reached only in Update mode.
    ''' </summary>
    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        If MsgBox("請求書を削除します、よろしいですか。", MsgBoxStyle.OKCancel, CON_MSG) <> MsgBoxResult.Ok Then Exit Sub
        ' The caller deletes the header and its lines.
        Me.menmFormEnd = EnumFormEnd.Delete
        Me.Hide()
    End Sub

    ''' <summary>
    ''' FormState keeps its current value. Line changes already stored in Update mode remain stored
    ''' after Cancel.
    ''' </summary>
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Hide()
    End Sub

    Private Sub btn_add_m_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_add_m.Click
        EditSkyu_M(True)
    End Sub

    Private Sub btn_edit_m_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_edit_m.Click
        EditSkyu_M(False)
    End Sub

    ''' <summary>
    ''' A double-click opens the current line, the same as the edit button.
    ''' </summary>
    Private Sub dg_skyu_m_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_skyu_m.DoubleClick
        EditSkyu_M(False)
    End Sub

    Private Sub btn_csv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_csv.Click
        OutPutSkyu_M()
    End Sub

    ''' <summary>
    ''' The arguments move forward through tab stops, include nested controls and wrap past the last
    ''' one. The other KeyDown handlers below do the same.
    ''' </summary>
    Private Sub txt_S_NAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_S_NAME.KeyDown
        '次のコントロールに移動
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub dtp_S_DATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_S_DATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_SHIHARAI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_SHIHARAI.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub dtp_S_SHIHARAIDATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_S_SHIHARAIDATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_EMPLOYEE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_EMPLOYEE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The highlight set on GotFocus is cleared by the matching LostFocus handler. The other focus
    ''' pairs below work the same way.
    ''' </summary>
    Private Sub txt_S_NAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_S_NAME.GotFocus
        SetControlBackColor(txt_S_NAME)
    End Sub

    Private Sub txt_S_NAME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_S_NAME.LostFocus
        CleanControlBackColor(txt_S_NAME)
    End Sub

    Private Sub cmb_SHIHARAI_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_SHIHARAI.GotFocus
        SetControlBackColor(cmb_SHIHARAI)
    End Sub

    Private Sub cmb_SHIHARAI_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_SHIHARAI.LostFocus
        CleanControlBackColor(cmb_SHIHARAI)
    End Sub

    Private Sub cmb_EMPLOYEE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_EMPLOYEE.GotFocus
        SetControlBackColor(cmb_EMPLOYEE)
    End Sub

    Private Sub cmb_EMPLOYEE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_EMPLOYEE.LostFocus
        CleanControlBackColor(cmb_EMPLOYEE)
    End Sub

    Private Sub txt_BIKOU_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BIKOU.GotFocus
        SetControlBackColor(txt_BIKOU)
    End Sub

    Private Sub txt_BIKOU_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BIKOU.LostFocus
        CleanControlBackColor(txt_BIKOU)
    End Sub
#End Region

End Class
