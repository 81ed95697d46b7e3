' Keeps named label print settings on a Windows form: a combo box picks a saved setting, and text
' boxes show its row and column counts, margins, gaps, label size and X/Y offsets. Buttons add,
' update or delete records through SqlPrintSet. CheckPrintValues validates the text before
' SetPrintItem turns it into a PrintSetInfo holding every length in both millimetres and inches.
' SetPrintText does the reverse and shows one unit, chosen by the rd_mm radio button. Selecting a
' combo entry or clicking a unit button reloads the record through GetPrintSetItem. After a
' successful write, the handlers clear the form, refresh the combo and re-select an entry, which
' triggers that reload.
Partial Public Class ForSet
    Inherits System.Windows.Forms.Form

    ''# 印刷関数    
    Dim WithEvents pdoc As Printing.PrintDocument

    ''' <summary>
    ''' Builds the record to save from the form text, so it must run only after CheckPrintValues has
    ''' passed, because CDbl throws on empty or non-numeric text. The boxes hold values in whichever
    ''' unit rd_mm or rd_inch selects, and the other unit is computed here, so both columns of a
    ''' record stay in step.
    ''' </summary>
    Private Function SetPrintItem() As PrintSetInfo
        Dim infItem As PrintSetInfo
        infItem = New PrintSetInfo
        With infItem
            ' When the name was typed rather than picked, no LABEL_NO is set and the record keeps
            ' its default; the name itself always comes from the combo text.
            If Me.cmb_PRINT_NAME.SelectedIndex <> -1 Then
                .ProLABEL_NO = Me.cmb_PRINT_NAME.SelectedValue
            End If
            .ProLABEL_NAME = Me.cmb_PRINT_NAME.Text.Trim

            ' Counts pass CheckPrintValues only as whole numbers, so CDbl does not meet a fraction
            ' here.
            .ProTATE_COUNT = CDbl(Me.txt_TATE_COUNT.Text.Trim) '縦行数
            .ProYOKO_COUNT = CDbl(Me.txt_YOKO_COUNT.Text.Trim) '横行数

            ' In mm mode the text is taken as the mm value and multiplied by mmtoinch for the inch
            ' value; the trimmed string is converted to a number implicitly before the multiply.
            ' FormatNumber rounds each result to 3 decimals, e.g. 12.34567 becomes 12.346.
            If Me.rd_mm.Checked = True Then
                '上マージン
                .ProUPMARGIN_MM = FormatNumber(CDbl(Me.txt_UPMARGIN.Text.Trim), 3)
                .ProUPMARGIN_INCH = FormatNumber(CDbl(Me.txt_UPMARGIN.Text.Trim * mmtoinch), 3)
                '下マージン
                .ProBTMARGIN_MM = FormatNumber(CDbl(Me.txt_BTMARGIN.Text.Trim), 3)
                .ProBTMARGIN_INCH = FormatNumber(CDbl(Me.txt_BTMARGIN.Text.Trim * mmtoinch), 3)
                '左マージン
                .ProLFMARGIN_MM = FormatNumber(CDbl(Me.txt_LFMARGIN.Text.Trim), 3)
                .ProLFMARGIN_INCH = FormatNumber(CDbl(Me.txt_LFMARGIN.Text.Trim * mmtoinch), 3)
                '右マージン
                .ProRTMARGIN_MM = FormatNumber(CDbl(Me.txt_RTMARGIN.Text.Trim), 3)
                .ProRTMARGIN_INCH = FormatNumber(CDbl(Me.txt_RTMARGIN.Text.Trim * mmtoinch), 3)
                '横明き
                .ProYOKOMARGIN_MM = FormatNumber(CDbl(Me.txt_YOKOMARGIN.Text.Trim), 3)
                .ProYOKOMARGIN_INCH = FormatNumber(CDbl(Me.txt_YOKOMARGIN.Text.Trim * mmtoinch), 3)
                '縦明き
                .ProTATEMARGIN_MM = FormatNumber(CDbl(Me.txt_TATEMARGIN.Text.Trim), 3)
                .ProTATEMARGIN_INCH = FormatNumber(CDbl(Me.txt_TATEMARGIN.Text.Trim * mmtoinch), 3)
                'ラベル式高さ
                .ProLBLHEIGHT_MM = FormatNumber(CDbl(Me.txt_LBLHEIGHT.Text.Trim), 3)
                .ProLBLHEIGHT_INCH = FormatNumber(CDbl(Me.txt_LBLHEIGHT.Text.Trim * mmtoinch), 3)
                'ラベル式幅
                .ProLBLWIDTH_MM = FormatNumber(CDbl(Me.txt_LBLWIDTH.Text.Trim), 3)
                .ProLBLWIDTH_INCH = FormatNumber(CDbl(Me.txt_LBLWIDTH.Text.Trim * mmtoinch), 3)
                'X軸補正
                .ProPOSX_MM = FormatNumber(CDbl(Me.txt_POSX.Text.Trim), 3)
                .ProPOSX_INCH = FormatNumber(CDbl(Me.txt_POSX.Text.Trim * mmtoinch), 3)
                'Y軸補正
                .ProPOSY_MM = FormatNumber(CDbl(Me.txt_POSY.Text.Trim), 3)
                .ProPOSY_INCH = FormatNumber(CDbl(Me.txt_POSY.Text.Trim * mmtoinch), 3)

                .ProUPDATE = Now
            Else
                '上マージン
                .ProUPMARGIN_MM = FormatNumber(CDbl(Me.txt_UPMARGIN.Text.Trim * inchtomm), 3)
                ' In inch mode the roles swap: the text is the inch value, and the mm value is
                ' derived with inchtomm, still rounded to 3 decimals.
                .ProUPMARGIN_INCH = FormatNumber(CDbl(Me.txt_UPMARGIN.Text.Trim), 3)
                '下マージン
                .ProBTMARGIN_MM = FormatNumber(CDbl(Me.txt_BTMARGIN.Text.Trim * inchtomm), 3)
                .ProBTMARGIN_INCH = FormatNumber(CDbl(Me.txt_BTMARGIN.Text.Trim), 3)
                '左マージン
                .ProLFMARGIN_MM = FormatNumber(CDbl(Me.txt_LFMARGIN.Text.Trim * inchtomm), 3)
                .ProLFMARGIN_INCH = FormatNumber(CDbl(Me.txt_LFMARGIN.Text.Trim), 3)
                '右マージン
                .ProRTMARGIN_MM = FormatNumber(CDbl(Me.txt_RTMARGIN.Text.Trim * inchtomm), 3)
                .ProRTMARGIN_INCH = FormatNumber(CDbl(Me.txt_RTMARGIN.Text.Trim), 3)
                '横明き
                .ProYOKOMARGIN_MM = FormatNumber(CDbl(Me.txt_YOKOMARGIN.Text.Trim * inchtomm), 3)
                .ProYOKOMARGIN_INCH = FormatNumber(CDbl(Me.txt_YOKOMARGIN.Text.Trim), 3)
                '縦明き
                .ProTATEMARGIN_MM = FormatNumber(CDbl(Me.txt_TATEMARGIN.Text.Trim * inchtomm), 3)
                .ProTATEMARGIN_INCH = FormatNumber(CDbl(Me.txt_TATEMARGIN.Text.Trim), 3)
                'ラベル式高さ
                .ProLBLHEIGHT_MM = FormatNumber(CDbl(Me.txt_LBLHEIGHT.Text.Trim * inchtomm), 3)
                .ProLBLHEIGHT_INCH = FormatNumber(CDbl(Me.txt_LBLHEIGHT.Text.Trim), 3)
                'ラベル式幅
                .ProLBLWIDTH_MM = FormatNumber(CDbl(Me.txt_LBLWIDTH.Text.Trim * inchtomm), 3)
                .ProLBLWIDTH_INCH = FormatNumber(CDbl(Me.txt_LBLWIDTH.Text.Trim), 3)
                'X軸補正
                .ProPOSX_MM = FormatNumber(CDbl(Me.txt_POSX.Text.Trim * inchtomm), 3)
                .ProPOSX_INCH = FormatNumber(CDbl(Me.txt_POSX.Text.Trim), 3)
                'Y軸補正
                .ProPOSY_MM = FormatNumber(CDbl(Me.txt_POSY.Text.Trim * inchtomm), 3)
                .ProPOSY_INCH = FormatNumber(CDbl(Me.txt_POSY.Text.Trim), 3)

                .ProUPDATE = Now
            End If

        End With
        ' A new object is built on each call; the add and edit handlers pass it straight to
        ' InsertItem or UpdateItem.
        Return infItem
    End Function

    ''' <summary>
    ''' 印刷テキストクリア
    ''' </summary>
    Private Sub btn_clear_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clear_print.Click
        ' Uses the same ClearPrintText routine that the add, edit and delete handlers call after a
        ' successful write.
        Call ClearPrintText()
    End Sub

    ''' <summary>
    ''' 印刷名を選択した場合
    ''' </summary>
    Private Sub cmb_PRINT_NAME_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_PRINT_NAME.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, including the moments when the add and
        ' edit handlers reset it on purpose; nothing is loaded then.
        If Me.cmb_PRINT_NAME.SelectedIndex = -1 Then
            Exit Sub
        Else
            ' Loads the stored record for the selected key and shows it in the current unit; if
            ' the read throws, the message is shown and the boxes keep their old text.
            Try
                '印刷値を設定
                Call SetPrintText(GetPrintSetItem(Me.cmb_PRINT_NAME.SelectedValue))

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' 印刷設定の追加
    ''' </summary>
    Private Sub btn_add_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_add_print.Click
        '入力チェック
        If Not CheckPrintValues() Then
            ' CheckPrintValues has already shown a message and focused the bad field.
            Exit Sub
        End If

        Dim sqlDb As SqlPrintSet = Nothing
        Dim infItem As PrintSetInfo = Nothing
        Try
            sqlDb = New SqlPrintSet()
            Dim tmpCmd As OleDb.OleDbParameter

            '重複チェック
            tmpCmd = New OleDb.OleDbParameter("LABEL_NAME", OleDb.OleDbType.LongVarChar)
            tmpCmd.Value = Me.cmb_PRINT_NAME.Text.Trim
            ' OleDb binds the positional ? placeholder to the single parameter by order. A name
            ' already in M_LABEL stops the insert, and the Exit Sub inside Try still runs the
            ' Finally block.
            If sqlDb.WetherExist("select LABEL_NAME from M_LABEL where LABEL_NAME=? ", New OleDb.OleDbParameter() {tmpCmd}) Then
                MsgBox("既に同じ名前が登録されています。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "印刷設定")
                Exit Sub
            End If

            infItem = SetPrintItem()
            If sqlDb.InsertItem(infItem) Then
                MsgBox("印刷設定値を追加しました。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "印刷設定")

                '画面をクリア
                Call ClearPrintText()

                '印刷設定名を更新！！
                Call GetPrintSetName()
                ' Setting -1 first makes the next assignment raise SelectedIndexChanged, so the
                ' new entry is read back from the database. Selecting the last item relies on
                ' GetPrintSetName placing the new name at the end of the refreshed list.
                Me.cmb_PRINT_NAME.SelectedIndex = -1
                Me.cmb_PRINT_NAME.SelectedIndex = Me.cmb_PRINT_NAME.Items.Count - 1

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
            Exit Sub
        Finally
            ' Runs on success, on an early Exit Sub and after an error, so a created SqlPrintSet
            ' is disposed on every path.
            If sqlDb IsNot Nothing Then
                sqlDb.Dispose()
            End If
            sqlDb = Nothing
            infItem = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' 印刷設定の編集
    ''' </summary>
    Private Sub btn_edit_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_edit_print.Click
        '選択チェック
        If Me.cmb_PRINT_NAME.SelectedIndex = -1 Then
            Exit Sub
        End If
        '入力チェック
        If Not CheckPrintValues() Then
            Exit Sub
        End If

        Dim sqlDb As SqlPrintSet = Nothing
        Dim infItem As PrintSetInfo = Nothing
        ' The index is saved before the write so the same entry can be re-selected after the form
        ' is cleared.
        Dim tmpindex As Integer = Me.cmb_PRINT_NAME.SelectedIndex
        Try
            sqlDb = New SqlPrintSet()

            ' LABEL_NO comes from the selection the check above requires, so UpdateItem gets the
            ' selected record's key, while the name and values come from the text boxes.
            infItem = SetPrintItem()
            If sqlDb.UpdateItem(infItem) Then
                MsgBox("印刷設定値を修正しました。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "印刷設定")

                '画面をクリア
                Call ClearPrintText()

                ' This is the same -1-then-restore step as in add: it forces SelectedIndexChanged,
                ' so the saved values are read back and displayed.
                Me.cmb_PRINT_NAME.SelectedIndex = -1
                Me.cmb_PRINT_NAME.SelectedIndex = tmpindex

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
            Exit Sub
        Finally
            If sqlDb IsNot Nothing Then
                sqlDb.Dispose()
            End If
            sqlDb = Nothing
            infItem = Nothing
        End Try


    End Sub

    ''' <summary>
    ''' Deletes the selected setting by its key after an OK/Cancel confirmation, then refreshes the
    ''' list.
    ''' </summary>
    Private Sub btn_del_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del_print.Click
        '選択チェック
        If Me.cmb_PRINT_NAME.SelectedIndex = -1 Then
            Exit Sub
        End If

        Dim sqlDb As SqlPrintSet = Nothing
        ' Only OK proceeds; Cancel leaves the database and form untouched.
        If MsgBox("印刷設定を削除します、よろしいですか。", MsgBoxStyle.OkCancel, "印刷設定") = vbOK Then
            Try
                sqlDb = New SqlPrintSet()
                ' SelectedValue is the record key, not the displayed name.
                If sqlDb.DelPrintSetItem(Me.cmb_PRINT_NAME.SelectedValue) Then
                    MsgBox("印刷設定値を削除しました。", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "印刷設定")

                    '画面をクリア
                    Call ClearPrintText()

                    '印刷設定名を更新！！
                    Call GetPrintSetName()
                    ' If records remain, the first one is selected and loaded through
                    ' SelectedIndexChanged; if none remain, the form stays cleared.
                    If Me.cmb_PRINT_NAME.Items.Count > 0 Then
                        Me.cmb_PRINT_NAME.SelectedIndex = 0
                    End If

                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
                Exit Sub
            Finally
                If sqlDb IsNot Nothing Then
                    sqlDb.Dispose()
                End If
                sqlDb = Nothing

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Switching unit re-reads the stored record instead of converting the text on screen, so both
    ''' units show the rounded values saved in the database, and unsaved edits in the boxes are
    ''' replaced.
    ''' </summary>
    Private Sub rd_inch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rd_inch.Click
        '選択チェック
        If Me.cmb_PRINT_NAME.SelectedIndex = -1 Then
            Exit Sub
        Else
            Try
                '印刷値を設定
                Call SetPrintText(GetPrintSetItem(Me.cmb_PRINT_NAME.SelectedValue))

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works like rd_inch_Click; with nothing selected, the boxes keep their text, which
    ''' SetPrintItem will then read as the newly chosen unit.
    ''' </summary>
    Private Sub rd_mm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rd_mm.Click
        '選択チェック
        If Me.cmb_PRINT_NAME.SelectedIndex = -1 Then
            Exit Sub
        Else
            Try
                '印刷値を設定
                Call SetPrintText(GetPrintSetItem(Me.cmb_PRINT_NAME.SelectedValue))
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 印刷設定値を画面にセット（SetPrintItem の逆）。rd_mm が選ばれていれば mm、でなければ inch の値を表示する。
    ''' </summary>
    Private Sub SetPrintText(ByVal item As PrintSetInfo)
        With item
            ' Counts have no unit, so they are shown the same way in both modes.
            Me.txt_TATE_COUNT.Text = .ProTATE_COUNT '縦行数
            Me.txt_YOKO_COUNT.Text = .ProYOKO_COUNT '横行数
            If Me.rd_mm.Checked = True Then
                Me.txt_UPMARGIN.Text = .ProUPMARGIN_MM
                Me.txt_BTMARGIN.Text = .ProBTMARGIN_MM
                Me.txt_LFMARGIN.Text = .ProLFMARGIN_MM
                Me.txt_RTMARGIN.Text = .ProRTMARGIN_MM
                Me.txt_YOKOMARGIN.Text = .ProYOKOMARGIN_MM
                Me.txt_TATEMARGIN.Text = .ProTATEMARGIN_MM
                Me.txt_LBLHEIGHT.Text = .ProLBLHEIGHT_MM
                Me.txt_LBLWIDTH.Text = .ProLBLWIDTH_MM
                Me.txt_POSX.Text = .ProPOSX_MM
                Me.txt_POSY.Text = .ProPOSY_MM
            Else
                Me.txt_UPMARGIN.Text = .ProUPMARGIN_INCH
                Me.txt_BTMARGIN.Text = .ProBTMARGIN_INCH
                Me.txt_LFMARGIN.Text = .ProLFMARGIN_INCH
                Me.txt_RTMARGIN.Text = .ProRTMARGIN_INCH
                Me.txt_YOKOMARGIN.Text = .ProYOKOMARGIN_INCH
                Me.txt_TATEMARGIN.Text = .ProTATEMARGIN_INCH
                Me.txt_LBLHEIGHT.Text = .ProLBLHEIGHT_INCH
                Me.txt_LBLWIDTH.Text = .ProLBLWIDTH_INCH
                Me.txt_POSX.Text = .ProPOSX_INCH
                Me.txt_POSY.Text = .ProPOSY_INCH
            End If
        End With
    End Sub

    ''' <summary>
    ''' 印刷設定の入力チェック（SetPrintItem の前に呼ぶ）。印刷名は必須、行数・列数は 1 以上の整数、他は 0 以上の数値。
    ''' </summary>
    Private Function CheckPrintValues() As Boolean
        ' The name is required because add uses it for the duplicate check and saves it as
        ' LABEL_NAME.
        If Me.cmb_PRINT_NAME.Text.Trim = "" Then
            MsgBox("印刷名を正しく入力してください。", MsgBoxStyle.Information, "印刷設定")
            Me.cmb_PRINT_NAME.Focus()
            Return False
        End If
        Dim counts() As TextBox = {Me.txt_TATE_COUNT, Me.txt_YOKO_COUNT}
        Dim counts_name() As String = {"縦行数", "横列数"}
        For i As Integer = 0 To counts.Length - 1
            ' Accepts digits only, with at least one non-zero digit: "3" and "010" pass, while
            ' "0", "", "-1" and "1.5" fail. The first failing box gets focus, and checking stops
            ' there.
            If System.Text.RegularExpressions.Regex.IsMatch(counts(i).Text.Trim, "^[0-9]*[1-9][0-9]*$") = False Then
                MsgBox(counts_name(i) & "を正しく入力してください。", MsgBoxStyle.Information, "印刷設定")
                counts(i).Focus()
                Return False
            End If
        Next
        Dim values() As TextBox = {Me.txt_UPMARGIN, Me.txt_BTMARGIN, Me.txt_LFMARGIN, Me.txt_RTMARGIN, Me.txt_YOKOMARGIN, _
                                   Me.txt_TATEMARGIN, Me.txt_LBLHEIGHT, Me.txt_LBLWIDTH, Me.txt_POSX, Me.txt_POSY}
        Dim values_name() As String = {"上マージン", "下マージン", "左マージン", "右マージン", "横の間隔", _
                                       "縦の間隔", "ラベルの高さ", "ラベルの幅", "X軸補正", "Y軸補正"}
        For i As Integer = 0 To values.Length - 1
            ' Accepts a non-negative decimal with digits on both sides of an optional point: "0",
            ' "2" and "2.5" pass, while ".5", "5." and "-1" fail.
            If System.Text.RegularExpressions.Regex.IsMatch(values(i).Text.Trim, "^\d+(\.\d+)?$") = False Then
                MsgBox(values_name(i) & "を正しく入力してください。", MsgBoxStyle.Information, "印刷設定")
                values(i).Focus()
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' btn_1 … btn_24：各数値欄の右の ▲（奇数）▼（偶数）。行数・列数は 1 ずつ（1 以上）、
    ''' 他は mm なら 0.1、inch なら 0.01 ずつ（0 以上）増減する。
    ''' </summary>
    Private Sub btn_updown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn_1.Click, btn_2.Click, btn_3.Click, btn_4.Click, btn_5.Click, btn_6.Click, btn_7.Click, btn_8.Click, btn_9.Click, btn_10.Click, btn_11.Click, btn_12.Click, btn_13.Click, btn_14.Click, btn_15.Click, btn_16.Click, btn_17.Click, btn_18.Click, btn_19.Click, btn_20.Click, btn_21.Click, btn_22.Click, btn_23.Click, btn_24.Click
        ' The two arrays are parallel by position: buttons come in ▲/▼ pairs, so button index i
        ' maps to text box i \ 2.
        Dim btns() As Button = {btn_1, btn_2, btn_3, btn_4, btn_5, btn_6, btn_7, btn_8, btn_9, btn_10, btn_11, btn_12, btn_13, btn_14, btn_15, btn_16, btn_17, btn_18, btn_19, btn_20, btn_21, btn_22, btn_23, btn_24}
        Dim txts() As TextBox = {Me.txt_TATE_COUNT, Me.txt_YOKO_COUNT, Me.txt_UPMARGIN, Me.txt_BTMARGIN, Me.txt_LFMARGIN, Me.txt_RTMARGIN, _
                                 Me.txt_YOKOMARGIN, Me.txt_TATEMARGIN, Me.txt_LBLHEIGHT, Me.txt_LBLWIDTH, Me.txt_POSX, Me.txt_POSY}
        ' Example: btn_6 has index 5, so 5 \ 2 = 2 selects txt_UPMARGIN, and 5 Mod 2 = 1 makes the
        ' click a decrement.
        Dim i As Integer = Array.IndexOf(btns, sender)
        Dim txt As TextBox = txts(i \ 2)
        Dim stp As Double
        Dim min As Double
        ' Indexes 0 to 3 are the buttons of the two count boxes, which step by whole units and
        ' never go below 1.
        If i < 4 Then
            stp = 1
            min = 1
        ElseIf Me.rd_mm.Checked = True Then
            stp = 0.1
            min = 0
        Else
            stp = 0.01
            min = 0
        End If
        Dim val As Double = 0
        ' Blank or non-numeric text counts as 0, so ▲ on an empty margin in mm mode gives 0.1, and
        ' ▲ on an empty count gives 1.
        If IsNumeric(txt.Text.Trim) Then val = CDbl(txt.Text.Trim)
        If i Mod 2 = 0 Then
            val = val + stp
        Else
            val = val - stp
        End If
        ' Clamping after the step keeps margins at 0 or above: in mm mode, ▼ on 0.05 gives -0.05,
        ' which becomes 0.
        If val < min Then val = min
        ' Rounding to 3 decimals hides binary drift from repeated steps; e.g. 0.1 + 0.2 shows as
        ' 0.3 rather than 0.30000000000000004.
        txt.Text = Math.Round(val, 3)
    End Sub

End Class
