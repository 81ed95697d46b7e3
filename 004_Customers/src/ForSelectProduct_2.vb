' Lets the user search products by partial item number and/or item name, show the matches
' read-only in the grid, and pick one. Search builds a parameterized LIKE query on V_PRODUCT3 and
' binds the result to dg_product. A double-click or OK reads the key from the current row, loads
' the full ProductInfo, marks the form Selected and hides it. Cancel only hides it. Callers read
' FormState and ProGetProduct after the form is hidden. Load must run first, because it installs
' the column styles that the bound table "table" is mapped to.
Imports System.Data.OleDb

Public Class ForSelectProduct_2
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#End Region

    ''' <summary>
    ''' Grid column whose value is passed to GetItemByKey. ITEM_NO is the first style added in
    ''' SetDataGridStyles_Product, so reordering those styles changes which value is used as the
    ''' key.
    ''' </summary>
    Const CON_COL_NO_PKID As Integer = 0

    Public Enum EnumFormEnd
        Selected = 0
        Cancel = 1
    End Enum

    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property

    Public ReadOnly Property ProGetProduct() As ProductInfo
        Get
            Return mproduct
        End Get
    End Property

    ''' <summary>
    ''' Starts as Cancel, and only GetProductInfo sets Selected. Nothing resets it, so after one
    ''' selection this instance keeps reporting Selected.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel
    ''' <summary>
    ''' Stays Nothing until a row has been loaded successfully.
    ''' </summary>
    Private mproduct As ProductInfo

    Private Sub btn_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Search.Click
        GetProductItems()
    End Sub


    Private Sub GetProductItems()
        Dim cmd As OleDbCommand
        Dim sqlProduct As SqlBasic
        Dim dst As DataSet
        Try
            dst = New DataSet
            sqlProduct = New SqlProduct
            cmd = New OleDbCommand
            ' "where 1=1" lets each optional filter be appended with " and ..." whether or not
            ' another filter came before it.
            cmd.CommandText = "select * from V_PRODUCT3 where 1=1"
            Dim prm As OleDbParameter
            ' OleDb binds "?" placeholders by position, so parameters must be added in the same
            ' order as their conditions. For example, item no "A1" with a blank name gives "...
            ' where 1=1 and ITEM_NO like ? order by ITEM_NO" with the value "%A1%".
            If txt_ITEM_NO.Text.Trim <> "" Then
                cmd.CommandText = cmd.CommandText & " and ITEM_NO like ?"
                prm = New OleDbParameter("ITEM_NO", OleDbType.VarChar, 32)
                prm.Value = "%" & txt_ITEM_NO.Text.Trim & "%"
                cmd.Parameters.Add(prm)
            End If
            ' When both boxes are blank, no filter is added and every row of the view is returned.
            If txt_ITEM_NAME.Text.Trim <> "" Then
                cmd.CommandText = cmd.CommandText & " and ITEM_NAME like ?"
                prm = New OleDbParameter("ITEM_NAME", OleDbType.VarChar, 64)
                prm.Value = "%" & txt_ITEM_NAME.Text.Trim & "%"
                cmd.Parameters.Add(prm)
            End If
            cmd.CommandText = cmd.CommandText & " order by ITEM_NO"

            ' The result table is named "table", and both GataGridFresh_Product and the column
            ' styles rely on that name.
            dst = sqlProduct.GetItems(cmd, "table")
            GataGridFresh_Product(dst)

            ' OK is enabled only when the search found rows, so it can't be used on an empty
            ' result.
            If dst.Tables(0).Rows.Count > 0 Then
                btn_OK.Enabled = True
            Else
                btn_OK.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not sqlProduct Is Nothing Then sqlProduct.Dispose()
            sqlProduct = Nothing
            If Not dst Is Nothing Then dst.Dispose()
            dst = Nothing
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
        End Try
    End Sub

    Private Sub dg_Product_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dg_product.Paint

        ' Keeps the current row highlighted on each repaint. It exits when nothing is bound or the
        ' view is empty, so CurrentCell is never used on an empty grid.
        Dim dvw As DataView = dg_product.DataSource
        If dvw Is Nothing Then Exit Sub
        If dvw.Count < 1 Then Exit Sub
        dg_product.Select(dg_product.CurrentCell.RowNumber)
    End Sub

    Private Function GataGridFresh_Product(ByVal dst As DataSet)

        Dim dvw As DataView

        ' Binds the table's default view with delete, edit and new turned off, so the grid is for
        ' viewing and picking only.
        dvw = dst.Tables("table").DefaultView
        dvw.AllowDelete = False
        dvw.AllowEdit = False
        dvw.AllowNew = False

        dg_product.DataSource = dvw


        'データグリット上のカラムの広さを調整する
        Dim Ary_Width() As Integer = {0, 1, 2, 3, 4}
        AdjustColWidth(dg_product, "table", Ary_Width, False)

    End Function

    Private Sub SetDataGridStyles_Product()
        ' Clears any existing styles before adding a fresh set, so repeated loads don't stack
        ' duplicate styles. Each column is mapped with "table", matching the name of the search
        ' result table.
        dg_product.TableStyles.Clear()
        Dim mTableStyle As New DataGridTableStyle

        SetDataGridStyles(mTableStyle, "ITEM_NO", "商品No", "table")
        SetDataGridStyles(mTableStyle, "ITEM_NAME", "商品名", "table")
        SetDataGridStyles(mTableStyle, "CATEGORY1_NAME", "商品カテゴリー大", "table")
        SetDataGridStyles(mTableStyle, "CATEGORY2_NAME", "商品カテゴリー中", "table")
        SetDataGridStyles(mTableStyle, "CATEGORY3_NAME", "商品カテゴリー小", "table")

        dg_product.TableStyles.Add(mTableStyle)

    End Sub

    Private Sub dg_product_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_product.DoubleClick
        GetProductInfo()
    End Sub

    Private Sub GetProductInfo()
        ' CurrentRowIndex is -1 when the grid has no current row, and the method then does
        ' nothing.
        If dg_product.CurrentRowIndex = -1 Then Exit Sub
        Dim sqlProduct As SqlProduct

        Try
            sqlProduct = New SqlProduct
            ' If the lookup throws, FormState and the stored product keep their previous values
            ' and the form stays open.
            mproduct = sqlProduct.GetItemByKey(CStr(dg_product(dg_product.CurrentRowIndex, CON_COL_NO_PKID)))
            menmFormEnd = EnumFormEnd.Selected
            ' Hide rather than Close keeps this instance alive, so the caller can still read
            ' FormState and ProGetProduct.
            Me.Hide()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not sqlProduct Is Nothing Then sqlProduct.Dispose()
            sqlProduct = Nothing
        End Try
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        GetProductInfo()
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        ' Leaves FormState unchanged, which is Cancel unless a product was selected earlier.
        Me.Hide()
    End Sub

    Private Sub ForSelectProduct_2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetDataGridStyles_Product()

        ' Sets the form background and the grid's empty-area background to light tones.
        Dim cl As Color = Color.FromArgb(250, 247, 238)
        Me.BackColor = cl
        'オレンジ
        Dim cl2 As Color = Color.FromArgb(255, 244, 228)
        Me.dg_product.BackgroundColor = cl2

    End Sub

    Private Sub txt_ITEM_NO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_ITEM_NO.KeyDown
        ' Enter acts like Tab: focus moves to the next tab-stop control, wrapping after the last
        ' one. The other KeyDown handlers below do the same.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_ITEM_NAME_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_ITEM_NAME.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_Search_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_Search.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_OK_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_OK.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_Cancel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_Cancel.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_ITEM_NO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ITEM_NO.GotFocus
        ' The focused search box gets a highlight colour while it has focus, and LostFocus clears
        ' it again.
        SetControlBackColor(txt_ITEM_NO)
    End Sub

    Private Sub txt_ITEM_NO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ITEM_NO.LostFocus
        CleanControlBackColor(txt_ITEM_NO)
    End Sub

    Private Sub txt_ITEM_NAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ITEM_NAME.GotFocus
        SetControlBackColor(txt_ITEM_NAME)
    End Sub

    Private Sub txt_ITEM_NAME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ITEM_NAME.LostFocus
        CleanControlBackColor(txt_ITEM_NAME)
    End Sub

End Class
