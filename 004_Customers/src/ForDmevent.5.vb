' Handles data entry and label printing for a customer list held in the dataset mdst. Each input
' control calls SetControlBackColor when it gets focus and CleanControlBackColor when it loses it,
' and most controls move focus to the next tab stop when Enter is pressed. For printing,
' btn_print_view_Click needs a layout chosen in cmb_PRINT_NAME. It calls intpdoc to set margins
' and a custom paper size on pdoc, then opens a preview whose rendering raises pdoc_PrintPage once
' per page. pdoc_PrintPage reads the same layout through GetPrintSetItem and draws one customer
' row per label cell. A static counter carries the position in mdst from page to page, so mdst
' must be filled before printing starts.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class ForDmevent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This GotFocus handler and its LostFocus partner below show the pattern repeated for every
    ''' field in this part. GotFocus calls SetControlBackColor on the control and LostFocus calls
    ''' CleanControlBackColor on the same control. When a field is added or renamed, both handlers
    ''' have to be added or renamed together.
    ''' </summary>
    Private Sub txt_B_NAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_B_NAME.GotFocus
        SetControlBackColor(txt_B_NAME)
    End Sub

    Private Sub txt_B_NAME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_B_NAME.LostFocus
        CleanControlBackColor(txt_B_NAME)
    End Sub

    Private Sub cmb_B_JUCHU_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_B_JUCHU.GotFocus
        SetControlBackColor(cmb_B_JUCHU)
    End Sub

    Private Sub cmb_B_JUCHU_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_B_JUCHU.LostFocus
        CleanControlBackColor(cmb_B_JUCHU)
    End Sub

    Private Sub cmb_employee_business_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_employee_business.GotFocus
        SetControlBackColor(cmb_employee_business)
    End Sub

    Private Sub cmb_employee_business_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_employee_business.LostFocus
        CleanControlBackColor(cmb_employee_business)
    End Sub

    Private Sub txt_MEMO_BUSINESSGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_MEMO_BUSINESS.GotFocus
        SetControlBackColor(txt_MEMO_BUSINESS)
    End Sub

    Private Sub txt_MEMO_BUSINESS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_MEMO_BUSINESS.LostFocus
        CleanControlBackColor(txt_MEMO_BUSINESS)
    End Sub

    '//*********キー操作からのコントロール移動
    Private Sub cmb_CALL_KUBUN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_CALL_KUBUN.KeyDown
        ' SelectNextControl is called with forward=True, tabStopOnly=True, nested=True and
        ' wrap=True. Enter therefore moves focus to the next control in tab order, including
        ' controls inside containers, and goes back to the first control after the last one. Every
        ' other Enter handler in this part works the same way.
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub dtp_CALL_DATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_CALL_DATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_CALL_VAL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_CALL_VAL.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_RECV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_RECV.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_employee_call_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_employee_call.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' This handler does nothing, so Enter is not turned into a focus move here as it is for the
    ''' other call fields. The key is left to the memo box itself.
    ''' </summary>
    Private Sub txt_MEMO_CALL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_MEMO_CALL.KeyDown
    End Sub

    Private Sub cmb_SOLUTE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_SOLUTE.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter on the checkbox moves focus on and does not toggle the check, so dtp_SOL_DATE
    ''' stays enabled or disabled as it was.
    ''' </summary>
    Private Sub ckb_SOL_DATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ckb_SOL_DATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub dtp_SOL_DATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_SOL_DATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_CALL_KUBUN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_CALL_KUBUN.GotFocus
        SetControlBackColor(cmb_CALL_KUBUN)
    End Sub

    Private Sub cmb_CALL_KUBUN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_CALL_KUBUN.LostFocus
        CleanControlBackColor(cmb_CALL_KUBUN)
    End Sub

    Private Sub dtp_CALL_DATE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_CALL_DATE.GotFocus
        SetControlBackColor(dtp_CALL_DATE)
    End Sub

    Private Sub dtp_CALL_DATE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_CALL_DATE.LostFocus
        CleanControlBackColor(dtp_CALL_DATE)
    End Sub

    Private Sub cmb_CALL_VAL_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_CALL_VAL.GotFocus
        SetControlBackColor(cmb_CALL_VAL)
    End Sub

    Private Sub cmb_CALL_VAL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_CALL_VAL.LostFocus
        CleanControlBackColor(cmb_CALL_VAL)
    End Sub

    Private Sub cmb_RECV_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_RECV.GotFocus
        SetControlBackColor(cmb_RECV)
    End Sub

    Private Sub cmb_RECV_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_RECV.LostFocus
        CleanControlBackColor(cmb_RECV)
    End Sub

    Private Sub cmb_employee_call_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_employee_call.GotFocus
        SetControlBackColor(cmb_employee_call)
    End Sub

    Private Sub cmb_employee_call_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_employee_call.LostFocus
        CleanControlBackColor(cmb_employee_call)
    End Sub

    Private Sub txt_MEMO_call_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_MEMO_CALL.GotFocus
        SetControlBackColor(txt_MEMO_CALL)
    End Sub

    Private Sub txt_MEMO_call_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_MEMO_CALL.LostFocus
        CleanControlBackColor(txt_MEMO_CALL)
    End Sub

    Private Sub cmb_SOLUTE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_SOLUTE.GotFocus
        SetControlBackColor(cmb_SOLUTE)
    End Sub

    Private Sub cmb_SOLUTE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_SOLUTE.LostFocus
        CleanControlBackColor(cmb_SOLUTE)
    End Sub

    Private Sub dtp_SOL_DATE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_SOL_DATE.GotFocus
        SetControlBackColor(dtp_SOL_DATE)
    End Sub

    Private Sub dtp_SOL_DATE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_SOL_DATE.LostFocus
        CleanControlBackColor(dtp_SOL_DATE)
    End Sub

    Private Sub cmb_V_MOTIVE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_V_MOTIVE.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub dtp_vist_DATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtp_vist_DATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_employee_vist_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_employee_vist.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Like the call memo, the visit memo handles no keys, so Enter reaches the text box.
    ''' </summary>
    Private Sub txt_MEMO_vist_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_MEMO_VIST.KeyDown
    End Sub

    Private Sub cmb_V_MOTIVE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_V_MOTIVE.GotFocus
        SetControlBackColor(cmb_V_MOTIVE)
    End Sub

    Private Sub cmb_V_MOTIVE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_V_MOTIVE.LostFocus
        CleanControlBackColor(cmb_V_MOTIVE)
    End Sub

    Private Sub dtp_vist_DATE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_vist_DATE.GotFocus
        SetControlBackColor(dtp_vist_DATE)
    End Sub

    Private Sub dtp_vist_DATE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_vist_DATE.LostFocus
        CleanControlBackColor(dtp_vist_DATE)
    End Sub

    Private Sub cmb_employee_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_employee_vist.GotFocus
        SetControlBackColor(cmb_employee_vist)
    End Sub

    Private Sub cmb_employee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_employee_vist.LostFocus
        CleanControlBackColor(cmb_employee_vist)
    End Sub

    Private Sub txt_MEMO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_MEMO_VIST.GotFocus
        SetControlBackColor(txt_MEMO_VIST)
    End Sub

    Private Sub txt_MEMO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_MEMO_VIST.LostFocus
        CleanControlBackColor(txt_MEMO_VIST)
    End Sub


    ''' <summary>
    ''' Step 2 opens only when the customer query has put at least one row into mdst.Tables(0); with
    ''' no rows it returns without any message. If mdst or its first table does not exist, the
    ''' exception is caught and shown as a message box instead.
    ''' </summary>
    Private Sub btn_step2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_step2.Click

        '//顧客の取得
        Try
            '//データが取得できていない場合処理は中断
            If mdst.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            ' IntStepGb runs before gb_step2 is shown. The combo then goes to its first entry,
            ' which needs at least one item in cmb_select. With an empty list, setting index 0
            ' throws and the error reaches the message box below.
            IntStepGb()
            gb_step2.Visible = True
            cmb_select.SelectedIndex = 0

        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Looks up one label layout by its key through a new SqlPrintSet and disposes the SqlPrintSet
    ''' in Finally. If the lookup throws, the error is shown and the function ends without a Return,
    ''' so the caller gets Nothing. Callers read members of the result straight away, so in that
    ''' case they fail on their first member access.
    ''' </summary>
    Private Function GetPrintSetItem(ByVal LABEL_NO As Decimal) As PrintSetInfo
        Dim SqlPrnSet As SqlPrintSet
        Dim printSetItem As PrintSetInfo

        Try

            SqlPrnSet = New SqlPrintSet()
            printSetItem = New PrintSetInfo()

            printSetItem = SqlPrnSet.GetItemByKey(LABEL_NO)
            ' The return value is taken before Finally runs. Setting printSetItem to Nothing in
            ' Finally therefore does not clear the object the caller receives.
            Return printSetItem

        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Not SqlPrnSet Is Nothing Then SqlPrnSet.Dispose()
            SqlPrnSet = Nothing
            printSetItem = Nothing
        End Try
    End Function

    Private Sub btn_print_view_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_print_view.Click

        ' Paper size, margins and label grid all come from the layout selected here. With no
        ' selection the preview is not opened at all.
        If cmb_PRINT_NAME.SelectedIndex() = -1 Then

            Exit Sub

        End If


        Dim pdia As System.Windows.Forms.PrintPreviewDialog


        Try

            '//印刷プレビューのためのダイアログを定義
            pdia = New PrintPreviewDialog()
            pdia.WindowState = FormWindowState.Maximized

            ' intpdoc runs before pdoc is attached and the dialog is shown. The page settings are
            ' then already in place when the preview asks for its first page. Any exception that
            ' intpdoc rethrows ends up in the message box below.
            Call intpdoc()

            '//印刷ドキュメントを指定
            pdia.Document = pdoc

            JoinPreviewPrint(pdia)

            ' ShowDialog blocks until the preview closes. While the preview builds its pages it
            ' raises pdoc_PrintPage once per page. The dialog is disposed in Finally whether or
            ' not rendering succeeded.
            pdia.ShowDialog()

        Catch ex As Exception
            MsgBox(ex.Message, 48, "エラー")
        Finally
            If Not pdia Is Nothing Then pdia.Dispose()
            pdia = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Prepares pdoc.DefaultPageSettings from the selected layout. Margins and PaperSize are in
    ''' hundredths of an inch, which is why every inch value is multiplied by 100 and rounded with
    ''' CInt. Any exception is rethrown to btn_print_view_Click.
    ''' </summary>
    Private Sub intpdoc()
        Dim formpen As Pen
        Dim sf As StringFormat
        Dim printItem As PrintSetInfo
        Dim frmRect As RectangleF
        Try

            Dim heightMM As Integer
            Dim widthMM As Integer

            printItem = New PrintSetInfo()

            If Not cmb_PRINT_NAME.SelectedIndex() = -1 Then

                '印刷する用紙の寸法
                printItem = GetPrintSetItem(cmb_PRINT_NAME.SelectedValue)

                With pdoc.DefaultPageSettings
                    ' Example: a top margin of 0.4 inch gives CInt(40), so 40 hundredths of an
                    ' inch. CInt rounds to the nearest whole number, so fractions finer than 0.01
                    ' inch are lost.
                    .Margins.Top = CInt(printItem.ProUPMARGIN_INCH * 100)
                    .Margins.Left = CInt(printItem.ProLFMARGIN_INCH * 100)
                    .Margins.Right = CInt(printItem.ProRTMARGIN_INCH * 100)
                    .Margins.Bottom = CInt(printItem.ProBTMARGIN_INCH * 100)
                End With
            End If

            '用紙サイズを取得
            ' 適当に書き換え

            With pdoc.DefaultPageSettings

                ' The paper is always given as a custom size built from the layout's page width
                ' and height. Example: 8.27 by 11.69 inches becomes a PaperSize of 827 by 1169.
                .PaperSize = New PaperSize("Custom Paper Size", CInt(printItem.FormPageWith_INCH * 100), CInt(printItem.FormPageHight_INCH * 100))

                heightMM = .PaperSize.Height - .Margins.Top - .Margins.Bottom
                widthMM = .PaperSize.Width - .Margins.Left - .Margins.Right


                'マージンと用紙サイズを考慮して印刷エリアを求める
            End With


            '向きによって幅と高さを入れ替える
            If pdoc.DefaultPageSettings.Landscape Then
                Swap(widthMM, heightMM)
            End If

        Catch ex As Exception
            Throw ex
        Finally

            frmRect = New RectangleF()

            printItem = Nothing
            If Not sf Is Nothing Then sf.Dispose()
            sf = Nothing
            If Not formpen Is Nothing Then formpen.Dispose()
            formpen = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Draws one page of labels. On every call it reloads the layout and the M_LABEL_M field rows
    ''' and applies the margins and paper size again. It then walks the label grid row by row and
    ''' prints one customer row from mdst per cell. If M_LABEL_M has no rows for the layout, a
    ''' built-in arrangement of postal code, address and name is used. Otherwise each M_LABEL_M row
    ''' places one named column at its own offset.
    ''' </summary>
    Private Sub pdoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdoc.PrintPage

        Dim formpen As Pen
        ' id is the index of the next customer row in mdst and persists across PrintPage calls, so
        ' each page continues where the previous one stopped. It is reset to 0 after the last
        ' page or a failed page, so the next preview starts again from the first customer.
        Static id As Integer
        Dim Db As SqlBasic
        Dim ds As DataSet
        Dim sf As StringFormat
        Dim printItem As PrintSetInfo
        Dim frmRect As RectangleF
        ' New fonts are created on every page and disposed in Finally, so each page owns its font
        ' objects. The name uses the 13-point font and the other fields use 10.5 points.
        Dim fnt As New Font("MS Gothic", 13)
        Dim fnt90 As New Font("MS Gothic", 10.5)

        Dim w As Single
        Dim h As Single

        Dim pageHigtMM As Integer
        Dim pageWidthMM As Integer

        Dim leftMM As Double
        Dim topMM As Double

        Dim labelRowCNT As Decimal
        Dim labelColCNT As Decimal

        Dim TrtPoint As PointF
        Dim sHowTxt As String

        '//データ行グループ
        Dim dr As DataRow


        Try

            Db = New SqlBasic
            ds = New DataSet()

            printItem = New PrintSetInfo()

            If Not cmb_PRINT_NAME.SelectedIndex() = -1 Then

                printItem = GetPrintSetItem(cmb_PRINT_NAME.SelectedValue)


                With pdoc.DefaultPageSettings
                    .Margins.Top = CInt(printItem.ProUPMARGIN_INCH * 100)
                    .Margins.Left = CInt(printItem.ProLFMARGIN_INCH * 100)
                    .Margins.Right = CInt(printItem.ProRTMARGIN_INCH * 100)
                    .Margins.Bottom = CInt(printItem.ProBTMARGIN_INCH * 100)
                End With
                ' The query uses a positional "?" placeholder filled by the single OleDbParameter.
                ' Ordering by sort_no fixes the order in which the fields are drawn inside each
                ' label.
                Db.GetItems("select * from M_LABEL_M where LABEL_NO=? order by sort_no asc", ds, "table", New System.Data.OleDb.OleDbParameter("LABEL_NO", cmb_PRINT_NAME.SelectedValue))
            End If

            '用紙サイズを取得
            ' 適当に書き換え

            With pdoc.DefaultPageSettings
                .PaperSize = Nothing
                ' The page area is computed after the paper size is replaced, so it uses this
                ' page's margins. In landscape, width and height are swapped before the area
                ' rectangle is built.
                .PaperSize = New PaperSize("Custom Paper Size", CInt(printItem.FormPageWith_INCH * 100), CInt(printItem.FormPageHight_INCH * 100))

                pageHigtMM = .PaperSize.Height - .Margins.Top - .Margins.Bottom
                pageWidthMM = .PaperSize.Width - .Margins.Left - .Margins.Right


                'マージンと用紙サイズを考慮して印刷エリアを求める
            End With

            '向きによって幅と高さを入れ替える
            If pdoc.DefaultPageSettings.Landscape Then
                Swap(pageWidthMM, pageHigtMM)
            End If

            frmRect = New RectangleF(pdoc.DefaultPageSettings.Margins.Left, pdoc.DefaultPageSettings.Margins.Top, pageWidthMM, pageHigtMM)


            formpen = New Pen(Color.Black, 2.0)

            With printItem
                ' The loops fill the grid row by row: ProTATE_COUNT rows, each with ProYOKO_COUNT
                ' columns. Example: a 5 by 2 layout visits (0,0),(0,1),(1,0) and so on up to
                ' (4,1), which is 10 labels per page. id goes up by one for each filled cell.
                For labelRowCNT = 0 To .ProTATE_COUNT - 1
                    For labelColCNT = 0 To .ProYOKO_COUNT - 1
                        ' Once id reaches the end of mdst, the remaining cells on the last page
                        ' are skipped and stay blank.
                        If id < mdst.Tables(0).Rows.Count Then

                            ' leftMM and topMM get their values only from this call. They are
                            ' treated as the label's top-left corner in inches, since they are
                            ' multiplied by 100 below to match the hundredths-of-an-inch page
                            ' units.
                            .GetLOCATION_INCH(labelRowCNT, labelColCNT, leftMM, topMM)

                            If Not sf Is Nothing Then sf.Dispose()
                            ' LineLimit draws only lines that fit completely in the rectangle.
                            ' Text too long for a box is cut at the last whole line and does not
                            ' spill into the next field.
                            sf = New StringFormat(CType(StringFormatFlags.LineLimit, StringFormatFlags))

                            If ds.Tables(0).Rows.Count = 0 Then

                                ' The fixed layout starts text one fifteenth of the label width in
                                ' and makes it fourteen fifteenths wide, so the text reaches the
                                ' right edge of the label. Example: a 2.5-inch label is 250 wide,
                                ' text starts at 16.67 and is 233.33 wide. All three fields share
                                ' this width.
                                w = .ProLBLWIDTH_INCH * 100 * 14 / 15

                                '郵便
                                h = .ProLBLHEIGHT_INCH * 100 / 4

                                ' A DBNull postal code or address is printed as empty text,
                                ' because CStr on DBNull throws.
                                If IsDBNull(mdst.Tables(0).Rows(id).Item("C_POSTAL_CODE")) Then
                                    sHowTxt = ""
                                Else
                                    sHowTxt = CStr(mdst.Tables(0).Rows(id).Item("C_POSTAL_CODE"))
                                End If

                                TrtPoint.X = leftMM * 100 + CInt(.ProLBLWIDTH_INCH * 100) / 15
                                TrtPoint.Y = topMM * 100 + CInt(.ProLBLHEIGHT_INCH * 100) / 4

                                frmRect = New RectangleF(TrtPoint.X, TrtPoint.Y, w, h)
                                e.Graphics.DrawString(sHowTxt, fnt90, Brushes.Black, frmRect, sf)

                                '住所
                                If IsDBNull(mdst.Tables(0).Rows(id).Item("C_ADDR")) Then
                                    sHowTxt = ""
                                Else
                                    sHowTxt = CStr(mdst.Tables(0).Rows(id).Item("C_ADDR"))
                                End If

                                ' With a 1.5-inch label (150 high), the postal code sits 37.5
                                ' below the label top and its box is 37.5 high. The address starts
                                ' at 15 + 37.5 + 7.5 = 60, and h grows to 45.
                                h = h + .ProLBLHEIGHT_INCH * 100 / 20

                                TrtPoint.X = leftMM * 100 + CInt(.ProLBLWIDTH_INCH * 100) / 15
                                TrtPoint.Y = topMM * 100 + .ProLBLHEIGHT_INCH * 100 / 10 + CInt(.ProLBLHEIGHT_INCH * 100) / 4 + .ProLBLHEIGHT_INCH * 100 / 20
                                frmRect = New RectangleF(TrtPoint.X, TrtPoint.Y, w, h)
                                e.Graphics.DrawString(sHowTxt, fnt90, Brushes.Black, frmRect, sf)

                                ' Continuing that example, h grows by 10 to 55. The name below
                                ' starts at 45 + 37.5 + 7.5 = 90, so its box ends at 145, inside
                                ' the 150-high label.
                                h = h + .ProLBLHEIGHT_INCH * 100 / 15

                                '顧客名
                                sHowTxt = mdst.Tables(0).Rows(id).Item("C_NAME").ToString()
                                If Not sHowTxt = "" Then
                                    sHowTxt = sHowTxt & "  " & mdst.Tables(0).Rows(id).Item("C_SHOW_NAME")
                                End If


                                TrtPoint.X = leftMM * 100 + CInt(.ProLBLWIDTH_INCH * 100) / 15
                                TrtPoint.Y = topMM * 100 + .ProLBLHEIGHT_INCH * 100 / 10 * 3 + CInt(.ProLBLHEIGHT_INCH * 100) / 4 + .ProLBLHEIGHT_INCH * 100 / 20

                                frmRect = New RectangleF(TrtPoint.X, TrtPoint.Y, w, h)
                                e.Graphics.DrawString(sHowTxt, fnt, Brushes.Black, frmRect, sf)

                                id = id + 1

                            ElseIf ds.Tables(0).Rows.Count > 0 Then

                                ' In the configured layout each M_LABEL_M row names an mdst column
                                ' in FILD_VALUE and gives its offsets LEFT_INC and TOP_INC in
                                ' inches from the label corner. If a named column does not exist
                                ' in mdst, the lookup throws and the catch below ends printing.
                                For Each dr In ds.Tables(0).Rows

                                    TrtPoint.X = leftMM * 100 + dr("LEFT_INC") * 100
                                    TrtPoint.Y = topMM * 100 + dr("TOP_INC") * 100


                                    If IsDBNull(mdst.Tables(0).Rows(id).Item(dr("FILD_VALUE"))) Then
                                        sHowTxt = ""
                                    Else
                                        sHowTxt = mdst.Tables(0).Rows(id).Item(dr("FILD_VALUE"))
                                    End If

                                    ' RINGHT_INC and GAP_INC are used as the box width and height
                                    ' in inches, each scaled by 100. The box together with
                                    ' LineLimit decides how much of the value shows.
                                    frmRect = New RectangleF(TrtPoint.X, TrtPoint.Y, dr("RINGHT_INC") * 100, dr("GAP_INC") * 100)
                                    e.Graphics.DrawString(sHowTxt, fnt90, Brushes.Black, frmRect, sf)

                                Next

                                ' id goes up once per label, not once per field. All fields of one
                                ' M_LABEL_M layout therefore come from the same customer row.
                                id = id + 1

                            End If


                        End If
                    Next
                Next
            End With

            ' Setting HasMorePages to True makes pdoc raise PrintPage again, and the static id
            ' picks up at the next unprinted row. When every row has been used, id goes back to 0
            ' so the next preview starts from the first customer.
            If mdst.Tables(0).Rows.Count > id Then
                e.HasMorePages = True
                ' DoEvents processes pending window messages between pages.
                Application.DoEvents()
            Else
                e.HasMorePages = False
                id = 0
            End If

        Catch ex As Exception
            ' After an error the message is shown and id is reset. HasMorePages keeps its default
            ' of False, so the document ends after this page.
            MsgBox(ex.Message, 48, "エラー")
            id = 0

        Finally
            frmRect = New RectangleF()

            printItem = Nothing
            If Not sf Is Nothing Then sf.Dispose()
            sf = Nothing
            If Not formpen Is Nothing Then formpen.Dispose()
            formpen = Nothing

            If Not fnt90 Is Nothing Then fnt90.Dispose()
            fnt90 = Nothing

            If Not fnt Is Nothing Then fnt.Dispose()
            fnt = Nothing


            frmRect = New RectangleF()

            If Not ds Is Nothing Then ds.Dispose()
            ds = Nothing
            If Not Db Is Nothing Then Db.Dispose()
            Db = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Swaps two integers in place through ByRef. The print code uses it to exchange the page width
    ''' and height in landscape.
    ''' </summary>
    Private Sub Swap(ByRef i As Integer, ByRef j As Integer)
        Dim t As Integer
        t = i
        i = j
        j = t
    End Sub

    Private Sub btn_print_set_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_print_view_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_print_view.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_cancel_step4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cancel_step4.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_PRINT_NAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb_PRINT_NAME.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmb_PRINT_NAME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_PRINT_NAME.GotFocus
        SetControlBackColor(cmb_PRINT_NAME)
    End Sub

    Private Sub cmb_PRINT_NAME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_PRINT_NAME.LostFocus
        CleanControlBackColor(cmb_PRINT_NAME)
    End Sub

    ''' <summary>
    ''' This handler calls SetControlBackColor on every key press, not only Enter, and it does not
    ''' move focus.
    ''' </summary>
    Private Sub txt_information_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_information.KeyDown
        SetControlBackColor(txt_information)
    End Sub

    Private Sub txt_information_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_information.GotFocus
        SetControlBackColor(txt_information)
    End Sub

    Private Sub txt_information_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_information.LostFocus
        CleanControlBackColor(txt_information)
    End Sub


    ''' <summary>
    ''' The step buttons use the same Enter-to-next-control handling as the input fields.
    ''' </summary>
    Private Sub btn_cancel_step3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cancel_step3.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_select_step4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_select_step4.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_cancel_step2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cancel_step2.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_select_step3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_select_step3.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_getcustomer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_getcustomer.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_customer_read_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_customer_read.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_cancel_step1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_cancel_step1.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_step2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_step2.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The solution date can be edited only while its checkbox is ticked. Clearing the box disables
    ''' the picker but leaves its value as it was.
    ''' </summary>
    Private Sub ckb_SOL_DATE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckb_SOL_DATE.CheckedChanged

        dtp_SOL_DATE.Enabled = ckb_SOL_DATE.Checked

    End Sub

    Private Sub btn_return_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_return_1.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_return_2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_return_2.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub btn_return_3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

End Class
