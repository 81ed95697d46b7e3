Imports System.Runtime.InteropServices
Imports Model
Imports Microsoft.interop

Imports System.Net.Mail

Partial Public Class ForSet
    Inherits System.Windows.Forms.Form

#Region " 印刷情報タブ "


    ''' <summary>
    ''' Enter moves focus forward through tab-stop controls only, including nested ones, and wraps
    ''' from the last control back to the first. The move starts from ActiveControl, not from
    ''' sender. Every KeyDown handler on this form follows this same pattern.
    ''' </summary>
    Private Sub rd_inch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rd_inch.KeyDown
        ' Only the Enter key is acted on. Other keys, Tab included, keep their normal behaviour,
        ' and neither Handled nor SuppressKeyPress is set, so the Enter press itself is not
        ' consumed here.
        If e.KeyCode = Keys.Enter Then
            ' With the wrap flag set, Enter on the form's last tab stop moves focus back to the
            ' first one instead of leaving it where it is.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub


    ''' <summary>
    ''' Moving focus with Enter raises this box's LostFocus, so the digit check further down runs as
    ''' focus moves on.
    ''' </summary>
    Private Sub txt_TATE_COUNT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_TATE_COUNT.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Which box Enter reaches next is decided by the controls' TabIndex values, not by the order
    ''' of these handlers.
    ''' </summary>
    Private Sub txt_YOKO_COUNT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_YOKO_COUNT.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter with an invalid margin still moves on, and the LostFocus check then empties
    ''' the box.
    ''' </summary>
    Private Sub txt_UPMARGIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_UPMARGIN.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_BTMARGIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_BTMARGIN.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_LFMARGIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_LFMARGIN.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_RTMARGIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_RTMARGIN.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_YOKOMARGIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_YOKOMARGIN.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_TATEMARGIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_TATEMARGIN.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Leaving a label size box with Enter triggers its stricter above-zero check in LostFocus.
    ''' </summary>
    Private Sub txt_LBLHEIGHT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_LBLHEIGHT.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_LBLWIDTH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_LBLWIDTH.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The position boxes take part in the same chain, and what follows them depends only on tab
    ''' order.
    ''' </summary>
    Private Sub txt_POSX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_POSX.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_POSY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_POSY.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub


    ''' <summary>
    ''' Buttons are part of the Enter chain too. This handler only moves focus and calls no click
    ''' code itself.
    ''' </summary>
    Private Sub btn_clear_print_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_clear_print.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_add_print_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_add_print.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_edit_print_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_edit_print.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter on the delete button moves focus on. The handler itself deletes nothing.
    ''' </summary>
    Private Sub btn_del_print_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_del_print.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Each highlighted field has a GotFocus/LostFocus pair. The highlight is set on entry and
    ''' cleared on exit.
    ''' </summary>
    Private Sub cmb_PRINT_NAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_PRINT_NAME.GotFocus
        ' Every GotFocus and LostFocus handler names its own control rather than using sender, so
        ' a copied handler must have that reference changed as well.
        SetControlBackColor(cmb_PRINT_NAME)
    End Sub

    Private Sub cmb_PRINT_NAME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_PRINT_NAME.LostFocus
        ' The layout combo gets no content check on leaving. Only the highlight is removed.
        CleanControlBackColor(cmb_PRINT_NAME)
    End Sub

    Private Sub txt_TATE_COUNT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TATE_COUNT.GotFocus
        ' Entering the box only sets the highlight. The digit check runs only when focus leaves.
        SetControlBackColor(txt_TATE_COUNT)
    End Sub

    ''' <summary>
    ''' The highlight is cleared before any check, so it is removed on every exit path. A blank
    ''' entry is allowed and kept. Invalid text is cleared with no message. The trimmed text is what
    ''' gets tested, but valid text is kept as typed, surrounding spaces included.
    ''' </summary>
    Private Sub txt_TATE_COUNT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TATE_COUNT.LostFocus
        CleanControlBackColor(txt_TATE_COUNT)
        '縦枚数数字チェック
        If txt_TATE_COUNT.Text.Trim = "" Then
            Exit Sub
        End If

        ' Only ASCII digits are accepted, and at least one must be non-zero. For example "3" and
        ' "012" pass, while "0", "00", "1.5" and "-2" are cleared.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_TATE_COUNT.Text.Trim, "^[0-9]*[1-9][0-9]*$") = False Then
            ' For "0100", the first [0-9]* takes "0", [1-9] takes "1" and the last [0-9]* takes
            ' "00", so it passes and keeps its leading zero. "0000" never finds a [1-9] and ends
            ' up here.
            txt_TATE_COUNT.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txt_YOKO_COUNT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_YOKO_COUNT.GotFocus
        SetControlBackColor(txt_YOKO_COUNT)
    End Sub

    Private Sub txt_YOKO_COUNT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_YOKO_COUNT.LostFocus
        CleanControlBackColor(txt_YOKO_COUNT)
        '横枚数数字チェック
        If txt_YOKO_COUNT.Text.Trim = "" Then
            Exit Sub
        End If

        ' Same rule as the vertical count: a whole number above zero, ASCII digits only.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_YOKO_COUNT.Text.Trim, "^[0-9]*[1-9][0-9]*$") = False Then
            ' For example, " 4 " trims to "4" and passes. "4 5" still has its inner space after
            ' trimming, so it fails and the box is emptied.
            txt_YOKO_COUNT.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txt_UPMARGIN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_UPMARGIN.GotFocus
        SetControlBackColor(txt_UPMARGIN)
    End Sub

    Private Sub txt_UPMARGIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_UPMARGIN.LostFocus
        CleanControlBackColor(txt_UPMARGIN)
        '上余白数字チェック
        If txt_UPMARGIN.Text.Trim = "" Then
            Exit Sub
        End If

        ' Zero is allowed here. "0", "0.0" and "2.5" pass, while ".5", "5.", "-1" and "1,5" are
        ' cleared. In .NET, \d matches any Unicode decimal digit, such as full-width digits, so
        ' this accepts more than the [0-9] count checks.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_UPMARGIN.Text.Trim, "^\d+(\.\d+)?$") = False Then
            ' Trace for "12.50": \d+ takes "12" and the optional group takes ".50", then the text
            ' ends, so it passes and stays unrounded. "1.2.3" leaves ".3" unmatched and is
            ' cleared.
            txt_UPMARGIN.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txt_BTMARGIN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BTMARGIN.GotFocus
        SetControlBackColor(txt_BTMARGIN)
    End Sub

    Private Sub txt_BTMARGIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BTMARGIN.LostFocus
        CleanControlBackColor(txt_BTMARGIN)
        '下余白数字チェック
        If txt_BTMARGIN.Text.Trim = "" Then
            Exit Sub
        End If

        ' Same rule as the top margin: zero allowed, optional decimal part.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_BTMARGIN.Text.Trim, "^\d+(\.\d+)?$") = False Then
            txt_BTMARGIN.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txt_LFMARGIN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_LFMARGIN.GotFocus
        SetControlBackColor(txt_LFMARGIN)
    End Sub

    Private Sub txt_LFMARGIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_LFMARGIN.LostFocus
        CleanControlBackColor(txt_LFMARGIN)
        '左余白数字チェック
        If txt_LFMARGIN.Text.Trim = "" Then
            Exit Sub
        End If

        ' Same rule as the top margin: zero allowed, optional decimal part.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_LFMARGIN.Text.Trim, "^\d+(\.\d+)?$") = False Then
            ' No upper bound is checked, so "999" passes as a margin whatever the other print
            ' fields hold.
            txt_LFMARGIN.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txt_RTMARGIN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_RTMARGIN.GotFocus
        SetControlBackColor(txt_RTMARGIN)
    End Sub

    Private Sub txt_RTMARGIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_RTMARGIN.LostFocus
        CleanControlBackColor(txt_RTMARGIN)
        '右余白数字チェック
        If txt_RTMARGIN.Text.Trim = "" Then
            Exit Sub
        End If

        ' Same rule as the top margin: zero allowed, optional decimal part.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_RTMARGIN.Text.Trim, "^\d+(\.\d+)?$") = False Then
            txt_RTMARGIN.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txt_YOKOMARGIN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_YOKOMARGIN.GotFocus
        SetControlBackColor(txt_YOKOMARGIN)
    End Sub

    Private Sub txt_YOKOMARGIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_YOKOMARGIN.LostFocus
        CleanControlBackColor(txt_YOKOMARGIN)
        '横余白数字チェック
        If txt_YOKOMARGIN.Text.Trim = "" Then
            Exit Sub
        End If

        ' Same rule as the top margin: zero allowed, optional decimal part.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_YOKOMARGIN.Text.Trim, "^\d+(\.\d+)?$") = False Then
            ' The gap between labels is validated on its own and is not compared with the label
            ' counts or sizes.
            txt_YOKOMARGIN.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txt_TATEMARGIN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TATEMARGIN.GotFocus
        SetControlBackColor(txt_TATEMARGIN)
    End Sub

    Private Sub txt_TATEMARGIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TATEMARGIN.LostFocus
        CleanControlBackColor(txt_TATEMARGIN)
        '縦余白数字チェック
        If txt_TATEMARGIN.Text.Trim = "" Then
            Exit Sub
        End If

        ' Same rule as the top margin: zero allowed, optional decimal part.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_TATEMARGIN.Text.Trim, "^\d+(\.\d+)?$") = False Then
            txt_TATEMARGIN.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txt_LBLHEIGHT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_LBLHEIGHT.GotFocus
        SetControlBackColor(txt_LBLHEIGHT)
    End Sub

    Private Sub txt_LBLHEIGHT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_LBLHEIGHT.LostFocus
        CleanControlBackColor(txt_LBLHEIGHT)
        '縦ラベル数字チェック
        If txt_LBLHEIGHT.Text.Trim = "" Then
            Exit Sub
        End If

        ' Label size must be above zero, using ASCII digits only. "0.5", "1.0" and "12" pass,
        ' while "0", "0.00", "5." and ".5" are cleared.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_LBLHEIGHT.Text.Trim, "^(([0-9]+\.[0-9]*[1-9][0-9]*)|([0-9]*[1-9][0-9]*\.[0-9]+)|([0-9]*[1-9][0-9]*))$") = False Then
            ' Trace for "0.00": the first alternative needs a non-zero digit after the dot, the
            ' second needs one before it, and the third allows no dot, so all three fail. "1.0"
            ' passes through the second alternative because its "1" is non-zero.
            txt_LBLHEIGHT.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txt_LBLWIDTH_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_LBLWIDTH.GotFocus
        SetControlBackColor(txt_LBLWIDTH)
    End Sub

    Private Sub txt_LBLWIDTH_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_LBLWIDTH.LostFocus
        CleanControlBackColor(txt_LBLWIDTH)
        '横ラベル数字チェック
        If txt_LBLWIDTH.Text.Trim = "" Then
            Exit Sub
        End If

        ' Same rule as the label height: above zero, trailing or leading dot rejected.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_LBLWIDTH.Text.Trim, "^(([0-9]+\.[0-9]*[1-9][0-9]*)|([0-9]*[1-9][0-9]*\.[0-9]+)|([0-9]*[1-9][0-9]*))$") = False Then
            ' The three alternatives sit inside one anchored group, so the whole trimmed text must
            ' match one of them. "1.5x" fails all three.
            txt_LBLWIDTH.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txt_POSX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_POSX.GotFocus
        SetControlBackColor(txt_POSX)
    End Sub

    Private Sub txt_POSX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_POSX.LostFocus
        ' Like the margins, this accepts digits with at most one dot and no sign, so a negative
        ' offset cannot be kept.
        CleanControlBackColor(txt_POSX)
        '横位置数字チェック
        If txt_POSX.Text.Trim = "" Then
            Exit Sub
        End If

        ' Positions follow the margin rule, so zero is a valid position.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_POSX.Text.Trim, "^\d+(\.\d+)?$") = False Then
            txt_POSX.Text = ""
            Exit Sub
        End If
    End Sub

    Private Sub txt_POSY_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_POSY.GotFocus
        SetControlBackColor(txt_POSY)
    End Sub

    Private Sub txt_POSY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_POSY.LostFocus
        CleanControlBackColor(txt_POSY)
        '縦位置数字チェック
        If txt_POSY.Text.Trim = "" Then
            Exit Sub
        End If

        ' Same rule as the horizontal position: zero allowed, optional decimal part.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_POSY.Text.Trim, "^\d+(\.\d+)?$") = False Then
            txt_POSY.Text = ""
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Reloads the layout list from M_LABEL. After a successful load, no layout is selected.
    ''' </summary>
    Private Sub GetPrintSetName()
        ' Both objects are declared outside the Try so the Finally can dispose them. If the
        ' SqlBasic constructor throws, com is still Nothing and the Finally skips it.
        Dim com As SqlBasic
        Dim ds As DataSet
        Try
            ' A new SqlBasic is created for each reload and disposed in the Finally, so no
            ' instance is kept between reloads.
            com = New SqlBasic

            ds = New DataSet
            ' コンボへのセット
            cmb_PRINT_NAME.DataSource = Nothing
            ' The handler is detached while rebinding. Otherwise, setting DataSource and then
            ' SelectedIndex would run it for intermediate selections.
            RemoveHandler cmb_PRINT_NAME.SelectedIndexChanged, AddressOf cmb_PRINT_NAME_SelectedIndexChanged
            ' DISTINCT applies to the number/name pair. One name stored under two numbers shows
            ' twice, and the two entries differ only by ValueMember.
            com.GetItems( _
                    "select DISTINCT LABEL_NO,LABEL_NAME from M_LABEL" _
                    , ds, "table")
            ' If GetItems leaves ds with no tables, Tables(0) throws. The Catch then reports the
            ' error and the combo stays unbound.
            cmb_PRINT_NAME.DataSource = ds.Tables(0)
            cmb_PRINT_NAME.DisplayMember = "LABEL_NAME"
            ' SelectedValue then yields the chosen row's LABEL_NO, the key that GetPrintSetItem
            ' takes.
            cmb_PRINT_NAME.ValueMember = "LABEL_NO"
            ' The list starts with nothing chosen. A layout is loaded into the fields only when
            ' the user picks one.
            cmb_PRINT_NAME.SelectedIndex = -1
            ' If loading or binding throws, the Finally attaches the handler again.
            AddHandler cmb_PRINT_NAME.SelectedIndexChanged, AddressOf cmb_PRINT_NAME_SelectedIndexChanged

        Catch ex As Exception
            ' On failure the combo stays unbound, because DataSource was already set to Nothing.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' The Finally runs on both the success and the failure path. Disposing ds here does
            ' not unbind the combo, which still holds the DataTable assigned as its DataSource.
            If com IsNot Nothing Then
                com.Dispose()
            End If
            ' Setting the locals to Nothing only clears these variables. The objects were already
            ' disposed above.
            com = Nothing
            If ds IsNot Nothing Then
                ds.Dispose()
            End If
            ds = Nothing
            ' Removing and then adding leaves exactly one subscription. After a success the Try
            ' body already attached the handler, so without this Remove it would be attached twice
            ' and run twice per change. After a failure it was removed earlier, and removing a
            ' handler that is not attached does nothing.
            RemoveHandler cmb_PRINT_NAME.SelectedIndexChanged, AddressOf cmb_PRINT_NAME_SelectedIndexChanged
            AddHandler cmb_PRINT_NAME.SelectedIndexChanged, AddressOf cmb_PRINT_NAME_SelectedIndexChanged
        End Try
    End Sub

    ''' <summary>
    ''' Returns the layout stored under LABEL_NO. On an exception it shows the message and returns
    ''' Nothing, so callers must handle Nothing.
    ''' </summary>
    Private Function GetPrintSetItem(ByVal LABEL_NO As Decimal) As PrintSetInfo
        ' Declared outside the Try for the same reason as in GetPrintSetName: the Finally must be
        ' able to see printset even when its constructor throws.
        Dim printset As SqlPrintSet
        Dim printsetInfo As PrintSetInfo

        Try
            ' A new SqlPrintSet is made for each lookup and disposed in the Finally.
            printset = New SqlPrintSet
            printsetInfo = New PrintSetInfo
            printsetInfo = printset.GetItemByKey(LABEL_NO)
            ' A Return inside the Try still runs the Finally first, so printset is disposed before
            ' the caller receives the result.
            Return printsetInfo
        Catch ex As Exception
            ' After the message, control leaves the Try without a Return, so the function yields
            ' its default value, Nothing.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If printset IsNot Nothing Then
                printset.Dispose()
            End If
            printset = Nothing
            ' Clearing the local here does not change a value already passed to Return.
            printsetInfo = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Resets the layout selection and every layout field to blank. Blank passes all the LostFocus
    ''' checks. The selection handler stays attached here, so resetting an existing selection raises
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub ClearPrintText()

        ' Clear Button
        ClearComb(cmb_PRINT_NAME)
        ' Text is blanked after ClearComb so the edit area is empty whatever ClearComb leaves in
        ' it.
        cmb_PRINT_NAME.Text = ""
        ' Setting Text in code raises no LostFocus, so none of the field checks run during this
        ' reset.
        txt_TATE_COUNT.Text = ""
        txt_YOKO_COUNT.Text = ""
        txt_UPMARGIN.Text = ""
        txt_BTMARGIN.Text = ""
        txt_LFMARGIN.Text = ""
        txt_RTMARGIN.Text = ""
        txt_YOKOMARGIN.Text = ""
        txt_TATEMARGIN.Text = ""
        txt_LBLHEIGHT.Text = ""
        txt_LBLWIDTH.Text = ""
        txt_POSX.Text = ""
        txt_POSY.Text = ""

    End Sub

#End Region

#Region " 製品情報 "
    Private Sub btn_addproduct_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_addproduct.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter after typing a path moves on without checking it. Nothing here tests that the path
    ''' exists.
    ''' </summary>
    Private Sub txt_product_path_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_product_path.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub


    Private Sub btn_path_product_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_path_product.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_read_product_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_read_product.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_fildset_product_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_fildset_product.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_product_input_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_product_input.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_product_path_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_product_path.GotFocus
        SetControlBackColor(txt_product_path)
    End Sub

    Private Sub txt_product_path_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_product_path.LostFocus
        ' Unlike the numeric print fields, the path box has no check on leaving.
        CleanControlBackColor(txt_product_path)
    End Sub

#End Region

#Region " 税率タブ "

    Private Sub txt_TAX_NAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_TAX_NAME.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter on the start date picker only moves focus. The chosen date is not read here.
    ''' </summary>
    Private Sub dtp_TAX_SDATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_TAX_SDATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_TAX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_TAX.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' None of this tab's handlers compares the start date with the end date.
    ''' </summary>
    Private Sub dtp_TAX_EDATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_TAX_EDATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_cleartax_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cleartax.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_deltax_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_deltax.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_edittax_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_edittax.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_addtax_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_addtax.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_TAX_NAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TAX_NAME.GotFocus
        SetControlBackColor(txt_TAX_NAME)
    End Sub

    Private Sub txt_TAX_NAME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TAX_NAME.LostFocus
        CleanControlBackColor(txt_TAX_NAME)
    End Sub

    Private Sub dtp_TAX_SDATE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_TAX_SDATE.GotFocus
        SetControlBackColor(dtp_TAX_SDATE)
    End Sub

    Private Sub dtp_TAX_SDATE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_TAX_SDATE.LostFocus
        CleanControlBackColor(dtp_TAX_SDATE)
    End Sub

    Private Sub txt_TAX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TAX.GotFocus
        SetControlBackColor(txt_TAX)
    End Sub

    ''' <summary>
    ''' Unlike the other numeric fields, invalid text here is left as typed, not cleared. Only valid
    ''' text is rewritten.
    ''' </summary>
    Private Sub txt_TAX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_TAX.LostFocus
        CleanControlBackColor(txt_TAX)
        '消費税

        If txt_TAX.Text.Trim = "" Then
            ' A blank rate is kept as it is and skips the rewrite below.
            Exit Sub
        End If


        ' Same pattern as the margins: zero is allowed, and \d also matches non-ASCII Unicode
        ' digits.
        If System.Text.RegularExpressions.Regex.IsMatch(txt_TAX.Text.Trim, "^\d+(\.\d+)?$") = False Then
            ' Invalid text such as "8%" or "-5" stays in the box exactly as typed.
            Exit Sub
        End If
        ' The shown text is replaced by GetDataAfterFraction of the trimmed input with 100, so
        ' what the user typed is overwritten.
        txt_TAX.Text = GetDataAfterFraction(txt_TAX.Text.Trim, 100)
    End Sub

    Private Sub dtp_TAX_EDATE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_TAX_EDATE.GotFocus
        SetControlBackColor(dtp_TAX_EDATE)
    End Sub

    Private Sub dtp_TAX_EDATE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_TAX_EDATE.LostFocus
        ' Like the start date picker, the end date picker only has its highlight cleared.
        CleanControlBackColor(dtp_TAX_EDATE)
    End Sub
#End Region

#Region " メールタブ "

    ''' <summary>
    ''' The mail tab controls use the same Enter handling, and none of their handlers checks the
    ''' field contents.
    ''' </summary>
    Private Sub btn_smtp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_smtp.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter simply moves from the server name to the next tab stop, with no format check.
    ''' </summary>
    Private Sub txt_server_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_server.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_email_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_email.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter in the password box moves on like in any other field. These handlers never read or
    ''' change its contents.
    ''' </summary>
    Private Sub txt_pwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_pwd.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_port_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_port.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_server_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_server.GotFocus
        SetControlBackColor(txt_server)
    End Sub

    Private Sub txt_server_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_server.LostFocus
        CleanControlBackColor(txt_server)
    End Sub

    Private Sub txt_email_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_email.GotFocus
        SetControlBackColor(txt_email)
    End Sub

    Private Sub txt_email_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_email.LostFocus
        CleanControlBackColor(txt_email)
    End Sub

    Private Sub txt_pwd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_pwd.GotFocus
        SetControlBackColor(txt_pwd)
    End Sub

    Private Sub txt_pwd_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_pwd.LostFocus
        CleanControlBackColor(txt_pwd)
    End Sub

    Private Sub txt_port_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_port.GotFocus
        SetControlBackColor(txt_port)
    End Sub

    ''' <summary>
    ''' The port, like the other mail fields, gets no check on leaving. Only the highlight is
    ''' cleared.
    ''' </summary>
    Private Sub txt_port_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_port.LostFocus
        CleanControlBackColor(txt_port)
    End Sub

#End Region

#Region " 連携設定 "

    ''' <summary>
    ''' The handler leaves Checked unchanged. Enter only moves focus away from the radio button.
    ''' </summary>
    Private Sub rb_standalone_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_standalone.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub


    Private Sub rb_server_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_server.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub


    Private Sub rb_client_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rb_client.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The database path is not validated when Enter moves focus on.
    ''' </summary>
    Private Sub txt_database_path_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_database_path.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_select_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_select.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_system_bs_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_system_bs.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub txt_database_path_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_database_path.GotFocus
        SetControlBackColor(txt_database_path)
    End Sub

    Private Sub txt_database_path_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_database_path.LostFocus
        CleanControlBackColor(txt_database_path)
    End Sub
    ''' <summary>
    ''' This handler joins the same Enter chain as the other controls on the form.
    ''' </summary>
    Private Sub btn_delip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_delip.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
#End Region

End Class
