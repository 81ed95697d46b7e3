Imports System.Data.OleDb

''' <summary>
''' Modal editor for one estimate (見積書): its header and its lines. Set FormMode, SetC_Id and, for
''' Update, SetM_No; call SetForm, then show the form. Afterwards read FormState and, on Register,
''' ProMit_H (and for Insert ProDst_Mit_M). The caller saves the header only; in Update mode the
''' lines are saved here as they are edited, through AddItem_M / UpdateItem_M / DelItem_M. An invoice
''' made from the estimate is saved here as well, and ProBln_Skyu then reads True.
''' </summary>
Public Class ForEditMitsumori
    Inherits System.Windows.Forms.Form

#Region " 定数 "
    ''' <summary>
    ''' Insert builds a new header and keeps the lines only in mdst_mit_m. Update loads the stored
    ''' estimate by SetM_No and stores each line change at once. SetForm, SetMit_HItem and
    ''' EditMits_M all branch on this, so it must be set before SetForm.
    ''' </summary>
    Public Enum EnumFormMode
        Insert = 0
        Update = 1
    End Enum

    ''' <summary>
    ''' The outcome the caller reads through FormState once the form hides. Delete can only come
    ''' from Update mode, since SetForm hides btn_del for Insert.
    ''' </summary>
    Public Enum EnumFormEnd
        Register = 0
        Delete = 1
        Cancel = 2
    End Enum

    ''' <summary>
    ''' Caption of the message boxes for the header check and the delete and invoice confirmations.
    ''' </summary>
    Private Const CON_MSG As String = "お見積書履歴"
#End Region

#Region " 変数 "
    Private menmFormMode As EnumFormMode
    ''' <summary>
    ''' Starts as Cancel, so any exit other than OK or Delete reports Cancel.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel

    ''' <summary>
    ''' The header. In Update mode SetForm loads it. In Insert mode it stays Nothing until OK, when
    ''' SetMit_HItem creates it, so ProMit_H is only meaningful after Register.
    ''' </summary>
    Private mmit_h As Mitsumori_H_Info
    ''' <summary>
    ''' The lines, Tables(0) named "table", with the columns SqlMitsumori.InsertItem reads and those
    ''' the CSV export names (M_NO, DISP_NO).
    ''' </summary>
    Private mdst_mit_m As New DataSet
    ''' <summary>
    ''' Customer id. It is stamped onto a new header in SetMit_HItem and onto an invoice made by
    ''' AddSkyu.
    ''' </summary>
    Private mc_id As Decimal
    ''' <summary>
    ''' Estimate number. It selects the header and lines in Update mode and is handed to the line
    ''' editor and to each line item as ProNO. In Insert mode it keeps its default of 0 unless the
    ''' caller sets it.
    ''' </summary>
    Private mm_no As Decimal
    ''' <summary>
    ''' Set only when AddSkyu's InsertItem returns True.
    ''' </summary>
    Private mbln_skyu As Boolean = False

    '税率(%)と合計
    Private mtax_val As Double = 0
    ''' <summary>
    ''' Line sum recomputed by SetTotals. It is copied into the header by SetMit_HItem, into the
    ''' stored header by SaveTotals, and into an invoice by AddSkyu.
    ''' </summary>
    Private msum_total As Double = 0
    ''' <summary>
    ''' Tax part of msum_total at mtax_val, after GetDataAfterFraction.
    ''' </summary>
    Private mtax As Double = 0
    ''' <summary>
    ''' msum_total plus mtax.
    ''' </summary>
    Private msum_total_taxin As Double = 0
#End Region

    ''' <summary>
    ''' IntMdst must run here, before SetForm, because FreshMits_M, the grid styles and SetTotals
    ''' all rely on the columns it defines.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        IntMdst()
    End Sub

#Region " プロパティ "
    ''' <summary>
    ''' Write-only; SetForm reads it to pick the Insert or Update branch.
    ''' </summary>
    Public WriteOnly Property FormMode() As EnumFormMode
        Set(ByVal Value As EnumFormMode)
            menmFormMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays Cancel unless OK or Delete was pressed.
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

    ''' <summary>
    ''' Needed for Update. SetForm checks that the loaded header carries this same number.
    ''' </summary>
    Public WriteOnly Property SetM_No() As Decimal
        Set(ByVal Value As Decimal)
            mm_no = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing after a cancelled Insert, because the header is only built on OK.
    ''' </summary>
    Public ReadOnly Property ProMit_H() As Mitsumori_H_Info
        Get
            Return mmit_h
        End Get
    End Property

    ''' <summary>
    ''' The same DataSet the form edits, so the caller sees the lines as they stand when the form
    ''' hides.
    ''' </summary>
    Public ReadOnly Property ProDst_Mit_M() As DataSet
        Get
            Return mdst_mit_m
        End Get
    End Property

    ''' <summary>
    ''' True once an invoice has been made from this estimate, whatever the end state.
    ''' </summary>
    Public ReadOnly Property ProBln_Skyu() As Boolean
        Get
            Return mbln_skyu
        End Get
    End Property
#End Region

#Region " フォーム起動 "
    ''' <summary>
    ''' Returns False after showing the error when a list or the estimate cannot be loaded.
    ''' </summary>
    Public Function SetForm() As Boolean
        ' Only handed on to Init_Comb for filling the payment combo.
        Dim cn As OleDb.OleDbConnection
        Dim db As SqlMitsumori
        Dim bret As Boolean = False

        Try
            db = New SqlMitsumori
            cn = New OleDb.OleDbConnection(SqlBasic.constring)
            ' Init_Comb must fill the combos before SetMit_HControls sets their SelectedValue;
            ' otherwise the stored payment method and employee would find no item to select.
            If Me.menmFormMode = EnumFormMode.Update Then
                mmit_h = db.Get_H_ItemByKey(mm_no)
                ' Get_H_ItemByKey gives an empty object when the number is not stored.
                If mmit_h.ProM_NO <> mm_no Then Exit Try
                If Init_Comb(cn, db, False, mmit_h.ProSHIHARAI) = False Then Exit Try
                SetMit_HControls(mmit_h)
                ' The stored rate is reused rather than today's, so an existing estimate keeps the
                ' rate it was made with.
                mtax_val = mmit_h.ProTAX_VAL
                FreshMits_M(db)
                Me.Text = "   お見積書を修正"
            Else
                If Init_Comb(cn, db, True, -1D) = False Then Exit Try
                ClearMit_HControls()
                ' A new estimate takes the rate of the period that contains today.
                mtax_val = GetTaxVal(Now)
                ' A new estimate has nothing stored to delete or to turn into an invoice.
                Me.btn_del.Visible = False
                Me.btn_skyu.Visible = False
                Me.Text = "   お見積書を新規追加"
            End If
            ' The order matters. The styles come first, then the binding, then SetTotals, which in
            ' Update mode recomputes the totals from the loaded lines rather than showing the
            ' stored ones.
            Setdg_mits_mDataGridStyles()
            dg_mits_m_Fresh()
            SetTotals()

            Me.BackColor = System.Drawing.Color.FromArgb(250, 247, 238)
            bret = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' Runs on Exit Try as well, so every early return still disposes both objects.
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
        ' The name "table" matches the one FreshMits_M passes to GetItems, so the loaded rows land
        ' in these typed columns. The _num and c_update names match the query's aliases.
        Dim ltb As New DataTable("table")
        With ltb.Columns
            .Add("M_NO", GetType(Decimal))
            .Add("DISP_NO", GetType(Decimal))
            .Add("ITEM_ID", GetType(String))
            .Add("ITEM_NAME", GetType(String))
            .Add("MEMO1", GetType(String))
            .Add("MEMO2", GetType(String))
            .Add("SALES_KUBUN", GetType(Decimal))
            .Add("GENKA", GetType(Double))
            .Add("TEIKA_num", GetType(Double))
            .Add("BAIKA_num", GetType(Double))
            .Add("SURYOU_num", GetType(Double))
            .Add("TANI", GetType(String))
            .Add("KAKE", GetType(Double))
            .Add("TOTAL_num", GetType(Double))
            .Add("c_update", GetType(DateTime))
        End With
        ' Only this one table is ever added, so every Tables(0) in the form refers to it.
        mdst_mit_m.Tables.Add(ltb)
    End Sub

    ''' <summary>
    ''' 支払い方法 (M_PROPERTY 12) and the staff list.
    ''' </summary>
    Private Function Init_Comb(ByVal pCnt As OleDb.OleDbConnection, ByVal db As SqlBasic, _
                               ByVal insertflag As Boolean, ByVal nowvalue As Decimal) As Boolean
        Init_Comb = False
        Dim wds As New DataSet

        ' Fills cmb_SHIHARAI from M_PROPERTY category "12". insertflag and nowvalue are passed
        ' through unchanged.
        Set_Comb("P_VAL", "INNER_NO", "M_PROPERTY", "CATEGORY_NO", "SORT_NO", Me.cmb_SHIHARAI, pCnt, "12", "", insertflag, nowvalue)

        ' Only staff whose STATUS is not 2 are listed, so SetMit_HControls can select a stored
        ' employee only if it is in this list.
        db.GetItems("select EMP_ID,EMP_NAME from M_EMPLOYEE where STATUS<>2", wds, "table")
        With Me.cmb_EMPLOYEE
            .DataSource = wds.Tables(0)
            .DisplayMember = "EMP_NAME"
            .ValueMember = "EMP_ID"
        End With

        ' Any failure here surfaces as an exception caught by SetForm, so the function returns
        ' True whenever it returns at all.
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
            ' OleDb binds the two ? markers by position in the order the parameters are added, not
            ' by name; both get the same day. With overlapping periods, the descending sort puts
            ' the one that started latest first, and its TAX_ID is used.
            cmd = New OleDbCommand("select TAX_ID from M_TAX where TAX_SDATE<=? and TAX_EDATE>=? order by TAX_SDATE desc")
            Dim para As New OleDbParameter("TAX_SDATE", OleDbType.Date)
            ' .Date drops the time of day, so a period whose TAX_EDATE is today still matches.
            para.Value = day.Date
            cmd.Parameters.Add(para)
            para = New OleDbParameter("TAX_EDATE", OleDbType.Date)
            para.Value = day.Date
            cmd.Parameters.Add(para)
            taxid = db.GetFirstColFirstRowValue(cmd)
            ' No period covers the day: the rate is 0, so SetTotals shows no tax.
            If taxid Is Nothing OrElse IsDBNull(taxid) Then Return 0
            ' The rate is read from the M_TAX record found by the query.
            Return db.GetItemByKey(CDec(taxid)).ProTAX
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            If Not db Is Nothing Then db.Dispose()
            db = Nothing
        End Try
    End Function

    Private Sub ClearMit_HControls()
        Me.lab_M_NO.Text = ""
        Me.txt_M_NAME.Text = ""
        Me.txt_NOUHIN.Text = ""
        Me.dtp_NOUHIN_DATE.Value = Now
        Me.dtp_M_CREDATE.Value = Now
        ' By default the estimate is valid for one month from today.
        Me.dtp_M_YUKOUDATE.Value = Now.AddMonths(1)
        ' The logged-in user is preselected; this needs the list that Init_Comb bound.
        Me.cmb_EMPLOYEE.SelectedValue = EMPLOYEE_ing.ProEMP_ID
        Me.txt_BIKOU.Text = ""
    End Sub

    Private Sub SetMit_HControls(ByVal item As Mitsumori_H_Info)
        With item
            Me.lab_M_NO.Text = CStr(.ProM_NO)
            Me.txt_M_NAME.Text = .ProM_NAME
            Me.txt_NOUHIN.Text = .ProNOUHIN
            Me.dtp_NOUHIN_DATE.Value = .ProNOUHIN_DATE
            Me.cmb_SHIHARAI.SelectedValue = .ProSHIHARAI
            Me.dtp_M_CREDATE.Value = .ProM_CREDATE
            Me.dtp_M_YUKOUDATE.Value = .ProM_YUKOUDATE
            Me.cmb_EMPLOYEE.SelectedValue = .ProEMPLOYEE
            Me.txt_BIKOU.Text = .ProBIKOU
        End With
    End Sub

    ''' <summary>
    ''' Insert builds a new header for SetC_Id; Update writes into the one loaded by SetForm.
    ''' </summary>
    Private Sub SetMit_HItem()
        ' Only Insert creates a header here. Update overwrites the loaded one, so its M_NO and
        ' C_ID stay as stored.
        If Me.menmFormMode = EnumFormMode.Insert Then
            mmit_h = New Mitsumori_H_Info
            mmit_h.ProC_ID = mc_id
        End If
        With mmit_h
            .ProM_NAME = Me.txt_M_NAME.Text.Trim
            .ProNOUHIN = Me.txt_NOUHIN.Text.Trim
            .ProNOUHIN_DATE = Me.dtp_NOUHIN_DATE.Value
            ' With no payment method selected, 0 is stored.
            If Me.cmb_SHIHARAI.SelectedIndex = -1 Then
                .ProSHIHARAI = 0
            Else
                .ProSHIHARAI = CDec(Me.cmb_SHIHARAI.SelectedValue)
            End If
            .ProM_CREDATE = Me.dtp_M_CREDATE.Value
            .ProM_YUKOUDATE = Me.dtp_M_YUKOUDATE.Value
            ' With no employee selected, the logged-in user is stored.
            If Me.cmb_EMPLOYEE.SelectedIndex = -1 Then
                .ProEMPLOYEE = EMPLOYEE_ing.ProEMP_ID
            Else
                .ProEMPLOYEE = CDec(Me.cmb_EMPLOYEE.SelectedValue)
            End If
            .ProBIKOU = Me.txt_BIKOU.Text.Trim
            ' The rate and totals come from the last SetTotals run, not from a fresh calculation.
            .ProTAX_VAL = mtax_val
            .ProSUM_TOTAL = msum_total
            .ProTAX = mtax
            .ProSUM_TOTAL_TAXIN = msum_total_taxin
            .ProC_UPDATE = Now
        End With
    End Sub

    ''' <summary>
    ''' The estimate name is the only required field. AddSkyu runs the same check because the name
    ''' becomes the invoice name.
    ''' </summary>
    Private Function CheckMit_HValues() As Boolean
        CheckMit_HValues = False
        If Me.txt_M_NAME.Text.Trim = "" Then
            MsgBox("見積り案件名を正しく入力してください。", MsgBoxStyle.Information, CON_MSG)
            Me.txt_M_NAME.Focus()
            Exit Function
        End If
        CheckMit_HValues = True
    End Function

    ''' <summary>
    ''' Reloads the stored lines of the estimate (Update mode) into the line table.
    ''' </summary>
    Private Sub FreshMits_M(ByVal db As SqlBasic)
        ' A positional parameter for the single ? in the query.
        Dim para As New OleDbParameter("M_NO", OleDbType.Decimal)
        para.Value = mm_no
        ' Cleared first, so a reload replaces the rows instead of appending duplicates.
        mdst_mit_m.Tables(0).Clear()
        ' The aliases map the stored TEIKA, BAIKA, SURYOU, TOTAL and C_UPDATE columns onto the
        ' IntMdst column names. The DISP_NO order keeps the grid and the renumbering in EditMits_M
        ' aligned.
        db.GetItems("select M_NO,DISP_NO,ITEM_ID,ITEM_NAME,MEMO1,MEMO2,SALES_KUBUN,GENKA,TEIKA AS TEIKA_num,BAIKA AS BAIKA_num," _
                    & "SURYOU AS SURYOU_num,TANI,KAKE,TOTAL AS TOTAL_num,C_UPDATE AS c_update from T_MITSUMORI_M where M_NO=? order by DISP_NO", _
                    mdst_mit_m, "table", para)
    End Sub

    '明細グリッドのスタイルをセット
    Private Sub Setdg_mits_mDataGridStyles()
        ' Only six columns are styled; the rest stay in the table for saving and export.
        Dim gridTableStyle As New DataGridTableStyle
        ' Cleared so a repeated call does not add a second style for the same table.
        Me.dg_mits_m.TableStyles.Clear()
        SetDataGridStyles(gridTableStyle, "ITEM_ID", "商品コード")
        SetDataGridStyles(gridTableStyle, "ITEM_NAME", "項目名")
        SetDataGridStyles(gridTableStyle, "BAIKA_num", "販売価格")
        SetDataGridStyles(gridTableStyle, "SURYOU_num", "数量")
        SetDataGridStyles(gridTableStyle, "TANI", "単位")
        SetDataGridStyles(gridTableStyle, "TOTAL_num", "金額")
        Me.dg_mits_m.TableStyles.Add(gridTableStyle)
    End Sub

    '明細グリッドの内容を作成する
    Private Sub dg_mits_m_Fresh()
        ' A new view each time: the grid shows rows added to the table only when it is bound again.
        Dim dv As New DataView(mdst_mit_m.Tables(0))
        ' A read-only view: lines change only through the line editor that EditMits_M opens.
        dv.AllowDelete = False
        dv.AllowEdit = False
        dv.AllowNew = False
        Me.dg_mits_m.DataSource = dv
    End Sub

    ''' <summary>
    ''' Sums the lines (a 値引 line, SALES_KUBUN 1, counts against the sum), takes the tax at the
    ''' estimate's rate with the rounding setting, and shows the totals.
    ''' </summary>
    Private Sub SetTotals()
        ' Reset, because every call sums all the rows from scratch.
        msum_total = 0
        For Each ldr As DataRow In mdst_mit_m.Tables(0).Rows
            ' Example: a 10,000 line (SALES_KUBUN 0) and a 1,000 discount line (SALES_KUBUN 1)
            ' give 9,000. At a rate of 10 this passes 900 to GetDataAfterFraction.
            If ldr("SALES_KUBUN") = 1 Then
                msum_total = msum_total - ldr("TOTAL_num")
            Else
                msum_total = msum_total + ldr("TOTAL_num")
            End If
        Next
        mtax = GetDataAfterFraction(msum_total * mtax_val / 100, 1)
        ' With 9,000 and a tax of 900, the total including tax is 9,900.
        msum_total_taxin = msum_total + mtax

        Me.lab_SUM_TOTAL.Text = String.Format("{0:#,##0}", msum_total)
        ' The rate may carry a fraction, so up to two decimals are shown.
        Me.lab_TAX_VAL.Text = String.Format("{0:#,##0.##}", mtax_val)
        Me.lab_TAX.Text = String.Format("{0:#,##0}", mtax)
        Me.lab_SUM_TOTAL_TAXIN.Text = String.Format("{0:#,##0}", msum_total_taxin)
    End Sub

    ''' <summary>
    ''' Update mode: the lines are already stored, so the stored header gets the new totals too
    ''' (its other fields stay as stored until OK).
    ''' </summary>
    Private Sub SaveTotals(ByVal db As SqlMitsumori)
        ' The header is read back from the database, so only the totals and the update time
        ' change, and unsaved edits to the other header fields are not written.
        Dim item As Mitsumori_H_Info = db.Get_H_ItemByKey(mm_no)
        item.ProSUM_TOTAL = msum_total
        item.ProTAX = mtax
        item.ProSUM_TOTAL_TAXIN = msum_total_taxin
        item.ProC_UPDATE = Now
        db.UpdateItem_H(item)
    End Sub

    ''' <summary>
    ''' Turns a grid row into the line item the editor expects, for lines of a new estimate that are
    ''' not yet stored.
    ''' </summary>
    Private Function GetMits_M_Item(ByVal ldr As DataRow) As mits_skyu_M_Info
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
    ''' Writes an edited line back into a row. M_NO and DISP_NO are not touched; EditMits_M sets
    ''' DISP_NO for new rows.
    ''' </summary>
    Private Sub SetMits_M_Row(ByVal ldr As DataRow, ByVal item As mits_skyu_M_Info)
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
    Private Sub EditMits_M(ByVal insertflag As Boolean)
        Dim frm As ForSelectProduct
        Dim db As SqlMitsumori
        Dim ldr As DataRow
        If Not insertflag Then
            ' With nothing selected, editing does nothing.
            If Me.dg_mits_m.CurrentRowIndex < 0 Or mdst_mit_m.Tables(0).Rows.Count = 0 Then Exit Sub
            ' The row is taken through the bound DataView, so the grid's current index maps to the
            ' view's row and from there to the table row.
            ldr = CType(Me.dg_mits_m.DataSource, DataView)(Me.dg_mits_m.CurrentRowIndex).Row
        End If
        Try
            frm = New ForSelectProduct
            ' Tells the editor it works on an estimate line and which estimate it belongs to.
            frm.FormAction = ForSelectProduct.EnumFormAction.mits
            frm.SetMmno = mm_no
            If insertflag Then
                frm.FormMode = ForSelectProduct.EnumFormMode.Insert
            Else
                frm.FormMode = ForSelectProduct.EnumFormMode.Update
                frm.SetDisp_no = ldr("DISP_NO")
                ' Lines of a new estimate are not stored yet, so the editor gets them from here.
                If Me.menmFormMode = EnumFormMode.Insert Then frm.ProMits_m = GetMits_M_Item(ldr)
            End If
            ' If the editor cannot prepare itself, the dialog is not shown.
            If Not frm.SetForm() Then Exit Try
            frm.ShowDialog()
            If frm.FormState = ForSelectProduct.EnumFormEnd.Cancel Then Exit Try

            ' Update mode. Each change goes to the database first. The lines are then reloaded in
            ' full, the grid is rebound and the totals are recomputed; SetTotals must run before
            ' SaveTotals, which stores the fields it sets.
            If Me.menmFormMode = EnumFormMode.Update Then
                db = New SqlMitsumori
                Select Case frm.FormState
                    Case ForSelectProduct.EnumFormEnd.Register
                        If insertflag Then
                            db.AddItem_M(frm.ProMits_m)
                        Else
                            db.UpdateItem_M(frm.ProMits_m)
                        End If
                    Case ForSelectProduct.EnumFormEnd.Delete
                        ' The stored line is identified by the estimate number, passed as a
                        ' string, and its DISP_NO.
                        db.DelItem_M(CStr(mm_no), ldr("DISP_NO"))
                End Select
                FreshMits_M(db)
                dg_mits_m_Fresh()
                SetTotals()
                SaveTotals(db)
            Else
                Select Case frm.FormState
                    Case ForSelectProduct.EnumFormEnd.Register
                        If insertflag Then
                            ldr = mdst_mit_m.Tables(0).NewRow
                            ' The next DISP_NO is the row count before the add. With rows 0 and 1,
                            ' the new row gets 2.
                            ldr("DISP_NO") = mdst_mit_m.Tables(0).Rows.Count
                            SetMits_M_Row(ldr, frm.ProMits_m)
                            mdst_mit_m.Tables(0).Rows.Add(ldr)
                        Else
                            SetMits_M_Row(ldr, frm.ProMits_m)
                        End If
                    Case ForSelectProduct.EnumFormEnd.Delete
                        ' Removed, not marked deleted: InsertItem numbers the remaining rows 0, 1, ...
                        ' as they stand, and so does this table.
                        mdst_mit_m.Tables(0).Rows.Remove(ldr)
                        ' Example: with rows 0, 1 and 2, deleting 1 leaves two rows renumbered 0
                        ' and 1.
                        For i As Integer = 0 To mdst_mit_m.Tables(0).Rows.Count - 1
                            mdst_mit_m.Tables(0).Rows(i)("DISP_NO") = i
                        Next
                End Select
                dg_mits_m_Fresh()
                SetTotals()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not frm Is Nothing Then frm.Dispose()
            frm = Nothing
            If Not db Is Nothing Then db.Dispose()
            db = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Makes an invoice from the estimate as shown: its header fields, totals and lines. The trial
    ''' limit on invoices holds here as in ForMain.
    ''' </summary>
    Private Sub AddSkyu()
        Dim db As SqlSeikyu
        Dim skyu As Seikyu_H_Info
        ' Nothing happens unless the user confirms.
        If MsgBox("このお見積書から請求書を作成します、よろしいですか。", MsgBoxStyle.OKCancel, CON_MSG) <> MsgBoxResult.Ok Then Exit Sub
        If CheckMit_HValues() = False Then Exit Sub
        Try
            db = New SqlSeikyu
            '最大登録数の制限
            If Not WetherCanAdd("T_SEIKYU_H", 5D, db, 0) Then
                MsgBox("顧客の各履歴情報登録可能数は最大" & CStr(5D) & "件までです。", MsgBoxStyle.Information, "試用制限")
                Exit Try
            End If
            skyu = New Seikyu_H_Info
            With skyu
                .ProC_ID = mc_id
                .ProS_NAME = Me.txt_M_NAME.Text.Trim
                ' The invoice date and the payment date both start as today.
                .ProS_DATE = Now
                .ProS_SHIHARAIDATEE = Now
                If Me.cmb_SHIHARAI.SelectedIndex = -1 Then
                    .ProSHIHARAI = 0
                Else
                    .ProSHIHARAI = CDec(Me.cmb_SHIHARAI.SelectedValue)
                End If
                If Me.cmb_EMPLOYEE.SelectedIndex = -1 Then
                    .ProEMPLOYEE = EMPLOYEE_ing.ProEMP_ID
                Else
                    .ProEMPLOYEE = CDec(Me.cmb_EMPLOYEE.SelectedValue)
                End If
                ' The invoice takes the rate and totals of this form as shown, not those of the
                ' stored header.
                .ProTAX_VAL = mtax_val
                .ProSUM_TOTAL = msum_total
                .ProTAX = mtax
                .ProSUM_TOTAL_TAXIN = msum_total_taxin
                ' 未回収
                .ProSATES = 0
                .ProBIKOU = Me.txt_BIKOU.Text.Trim
                .ProC_UPDATE = Now
            End With
            ' The whole line DataSet is passed, so the invoice gets every line the grid shows.
            If db.InsertItem(skyu, mdst_mit_m) Then
                mbln_skyu = True
                MsgBox("請求書を作成しました。", MsgBoxStyle.Information, "請求書履歴")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not db Is Nothing Then db.Dispose()
            db = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The CSV export of the lines shown (field layouts with BS 2).
    ''' </summary>
    Private Sub OutPutMits_M()
        ' Opens the field-selection form in output mode for estimate lines; the export itself
        ' happens there.
        Dim frm As ForSelect_C_CSV_Filds_M
        Try
            frm = New ForSelect_C_CSV_Filds_M
            frm.FormMode = ForSelect_C_CSV_Filds_M.EnumFormMode.output
            frm.FormAction = ForSelect_C_CSV_Filds_M.EnumAction.mits
            ' The form's own line DataSet is passed, so the export covers the current lines,
            ' including those not yet stored.
            frm.SetMdst_Customer = mdst_mit_m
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
    ''' If the check fails, FormState stays Cancel and the form stays open. The header is built
    ''' before the state is set.
    ''' </summary>
    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Edit.Click
        If CheckMit_HValues() = False Then Exit Sub
        SetMit_HItem()
        Me.menmFormEnd = EnumFormEnd.Register
        ' Hidden rather than closed, so the caller can still read FormState and ProMit_H.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Nothing happens unless the user confirms.
    ''' </summary>
    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        If MsgBox("お見積書を削除します、よろしいですか。", MsgBoxStyle.OKCancel, CON_MSG) <> MsgBoxResult.Ok Then Exit Sub
        ' The caller deletes the header and its lines.
        Me.menmFormEnd = EnumFormEnd.Delete
        Me.Hide()
    End Sub

    ''' <summary>
    ''' FormState stays Cancel. In Update mode, line changes made through EditMits_M are already
    ''' stored and stay so.
    ''' </summary>
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' A new line, appended at the end.
    ''' </summary>
    Private Sub btn_add_m_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_add_m.Click
        EditMits_M(True)
    End Sub

    Private Sub btn_edit_m_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_edit_m.Click
        EditMits_M(False)
    End Sub

    ''' <summary>
    ''' Same as btn_edit_m: edits the current row.
    ''' </summary>
    Private Sub dg_mits_m_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_mits_m.DoubleClick
        EditMits_M(False)
    End Sub

    ''' <summary>
    ''' The invoice is saved at once; the form stays open.
    ''' </summary>
    Private Sub btn_skyu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_skyu.Click
        AddSkyu()
    End Sub

    Private Sub btn_csv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_csv.Click
        OutPutMits_M()
    End Sub

    Private Sub txt_M_NAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_M_NAME.KeyDown
        '次のコントロールに移動
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_NOUHIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_NOUHIN.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Same Enter handling for the date pickers and combos. txt_BIKOU has no KeyDown handler here,
    ''' so Enter stays in the memo.
    ''' </summary>
    Private Sub dtp_NOUHIN_DATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_NOUHIN_DATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_SHIHARAI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_SHIHARAI.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub dtp_M_CREDATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_M_CREDATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub dtp_M_YUKOUDATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_M_YUKOUDATE.KeyDown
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
    ''' Each focusable field is highlighted on focus by SetControlBackColor and restored by
    ''' CleanControlBackColor when it loses focus.
    ''' </summary>
    Private Sub txt_M_NAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_M_NAME.GotFocus
        SetControlBackColor(txt_M_NAME)
    End Sub

    Private Sub txt_M_NAME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_M_NAME.LostFocus
        CleanControlBackColor(txt_M_NAME)
    End Sub

    Private Sub txt_NOUHIN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NOUHIN.GotFocus
        SetControlBackColor(txt_NOUHIN)
    End Sub

    Private Sub txt_NOUHIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NOUHIN.LostFocus
        CleanControlBackColor(txt_NOUHIN)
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
