' Lets the user pick one customer from the customer master. Typed ID and name fragments are turned
' into a filtered query, and the rows that come back are shown read-only in the grid. OK or a
' double-click stores the first column of the current row as a Decimal and hides the form. A
' caller can then read FormState and ProGetC_ID. Cancel hides the form without setting either
' value.
Option Explicit On

Partial Public Class ForSelectCustomer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid column that holds the customer ID; btn_OK_Click reads this column of the current row.
    ''' </summary>
    Private Const CON_COL_NO_PKID As Integer = 0

    Enum EnumFormEnd
        Selected
        Cancel
    End Enum

    ''' <summary>
    ''' Starts as Cancel and is only ever set to Selected, in btn_OK_Click; it is never reset back
    ''' to Cancel.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel
    ''' <summary>
    ''' Customer ID of the chosen row; it stays at its default of 0 until OK is taken.
    ''' </summary>
    Private mcid As Decimal

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#Region " メンバー"

    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property

    Public ReadOnly Property ProGetC_ID() As Decimal
        Get
            Return mcid
        End Get
    End Property

#End Region

#Region " フォーム処理"


    Private Sub btn_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Search.Click
        '顧客マスタを表示する
        GetCustomerItems()
    End Sub

    ''' <summary>
    ''' Each non-blank box adds an "and ... like ?" clause plus one parameter. OleDb binds ? markers
    ''' by position, so the parameters must be added in the same order as the clauses. For example,
    ''' ID "12" with a blank name gives "... where 1=1 and C_ID like ? order by C_ID" with the value
    ''' "%12%".
    ''' </summary>
    Private Sub GetCustomerItems()
        Dim cmd As OleDb.OleDbCommand = Nothing
        Dim db As SqlBasic = Nothing
        Dim ds As DataSet = Nothing
        Try
            ds = New DataSet
            db = New SqlProduct
            cmd = New OleDb.OleDbCommand
            ' The "where 1=1" lets every optional filter start with "and", whether or not an
            ' earlier filter was added.
            cmd.CommandText = "select * from M_CUSTOMER where 1=1"
            If (txt_C_ID.Text.Trim() <> "") Then
                cmd.CommandText = cmd.CommandText + " and C_ID like ?"
                Dim p As New OleDb.OleDbParameter("C_ID", OleDb.OleDbType.VarChar, 15)
                p.Value = "%" & txt_C_ID.Text.Trim & "%"
                cmd.Parameters.Add(p)
            End If
            If (txt_C_NAME.Text.Trim() <> "") Then
                cmd.CommandText = cmd.CommandText + " and C_NAME like ?"
                Dim p As New OleDb.OleDbParameter("C_NAME", OleDb.OleDbType.VarChar, 128)
                p.Value = "%" & txt_C_NAME.Text.Trim & "%"
                cmd.Parameters.Add(p)
            End If
            cmd.CommandText = cmd.CommandText & " order by C_ID"

            ' The result table is named "table", which is the name GataGridFresh_Customer and the
            ' grid styles look up.
            ds = db.GetItems(cmd, "table")
            GataGridFresh_Customer(ds)
            ' OK is enabled only when rows came back, so clicking it always has a row to read.
            If ds.Tables(0).Rows.Count > 0 Then
                btn_ok.Enabled = True
            Else
                btn_ok.Enabled = False
            End If
        Catch ex As Exception
            ' On an error, only the message box is shown; the grid binding and the OK button keep
            ' their previous state.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not db Is Nothing Then
                db.Dispose()
            End If
            db = Nothing
            If Not ds Is Nothing Then
                ds.Dispose()
            End If
            ds = Nothing
            If Not cmd Is Nothing Then
                cmd.Dispose()
            End If
            cmd = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Each repaint re-selects the current row so that it stays highlighted. It returns early when
    ''' nothing is bound or the view is empty, because there is then no row to select.
    ''' </summary>
    Private Sub dg_customer_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_customer.Paint
        Dim dv As DataView
        dv = CType(Me.dg_customer.DataSource, DataView)
        If dv Is Nothing Then
            Exit Sub
        End If
        If dv.Count < 1 Then
            Exit Sub
        End If

        dg_customer.Select(dg_customer.CurrentCell.RowNumber)
    End Sub

    ''' <summary>
    ''' Binds the table's default view with delete, edit and add turned off, then has AdjustColWidth
    ''' size columns 0 through 3.
    ''' </summary>
    Private Function GataGridFresh_Customer(ByVal dst As DataSet) As Object
        Dim dv As DataView = dst.Tables("table").DefaultView
        dv.AllowDelete = False
        dv.AllowEdit = False
        dv.AllowNew = False

        dg_customer.DataSource = dv

        Dim ii As Integer()
        ii = New Integer(3) {}
        ii(0) = 0
        ii(1) = 1
        ii(2) = 2
        ii(3) = 3

        'DataGridに表示
        Module1.AdjustColWidth(dg_customer, "table", ii, False)
    End Function

    ''' <summary>
    ''' Gives the four columns their Japanese headers. The style's table name "table" must match the
    ''' data set table for the headers to apply.
    ''' </summary>
    Private Sub SetDataGridStyles_Customer()
        'DataGridのスタイルを設定する

        'スタイルをクリアする
        dg_customer.TableStyles.Clear()

        'DataGridTableStyleオブジェクトを作成し、プロパティを設定する
        Dim ts As New DataGridTableStyle

        '指定された列の表示名を変更する
        Module1.SetDataGridStyles(ts, "C_ID", "顧客ID", "table")
        Module1.SetDataGridStyles(ts, "C_NAME", "顧客名", "table")
        Module1.SetDataGridStyles(ts, "C_ADDR", "住所", "table")
        Module1.SetDataGridStyles(ts, "C_PHONE", "電話番号", "table")

        'DataGridに設定を取り込ませる
        dg_customer.TableStyles.Add(ts)
    End Sub

    ''' <summary>
    ''' A double-click only acts as OK when the grid has a current row.
    ''' </summary>
    Private Sub dg_product_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_customer.DoubleClick
        If dg_customer.CurrentRowIndex = -1 Then
            Exit Sub
        End If

        btn_OK_Click(Me, New System.EventArgs)
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        With dg_customer
            Dim RR As Long = .CurrentRowIndex
            ' The cell is converted with CDec, so this column must hold a number.
            mcid = CDec(.Item(RR, CON_COL_NO_PKID))
        End With

        menmFormEnd = EnumFormEnd.Selected
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Hides the form without touching the state or the ID, so their values from before are what
    ''' the caller reads.
    ''' </summary>
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Styles are applied on load, before any search, so the first bind already shows the headers.
    ''' </summary>
    Private Sub ForSelectProduct_2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'DataGridのスタイルを設定する
        SetDataGridStyles_Customer()

        Dim c As Color

        c = Color.FromArgb(250, 247, 238)
        Me.BackColor = c

        c = Color.FromArgb(255, 244, 228)
        dg_customer.BackgroundColor = c
    End Sub

    Private Sub txt_ITEM_NO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_C_ID.KeyDown
        ' Key code 13 is Enter; it moves focus to the next control in tab order and wraps around
        ' at the end. The other KeyDown handlers below repeat this.
        If e.KeyCode = 13 Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub txt_ITEM_NAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_C_NAME.KeyDown
        If e.KeyCode = 13 Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_Search_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_Search.KeyDown
        If e.KeyCode = 13 Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_OK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_ok.KeyDown
        If e.KeyCode = 13 Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub btn_Cancel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cancel.KeyDown
        If e.KeyCode = 13 Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub


    '*******************************
    'GotFocus
    Private Sub txt_C_ID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_C_ID.GotFocus
        ' Highlights the box while it has focus; the matching LostFocus handler clears the
        ' highlight.
        SetControlBackColor(txt_C_ID)
    End Sub
    '*******************************
    'LostFocus
    Private Sub txt_C_ID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_C_ID.LostFocus
        CleanControlBackColor(txt_C_ID)
    End Sub
    '*******************************
    'GotFocus
    Private Sub txt_C_NAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_C_NAME.GotFocus
        SetControlBackColor(txt_C_NAME)
    End Sub
    '*******************************
    'LostFocus
    Private Sub txt_C_NAME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_C_NAME.LostFocus
        CleanControlBackColor(txt_C_NAME)
    End Sub

#End Region

End Class
