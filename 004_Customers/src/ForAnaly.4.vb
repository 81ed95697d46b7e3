' Draws the customer analysis chart into the pb_analy picture box and handles the form's buttons.
' Clicking OK clears and resizes the picture, checks the optional customer ID for the measure
' chosen in cmb_y, and calls AnalySkyu, AnalyCall or AnalyVisit. Draw takes this year's AnalyInfo
' list, an optional last-year list and the maximum value, and paints onto a fresh bitmap: axes, a
' rounded Y scale, a header, the data as lines or bars depending on rb_line, a legend and category
' labels. getunit, count and getlab share one rule for picking a power of ten below the maximum,
' so the tick labels agree with the point heights GetPoin derives from getlab. Save writes
' whatever bitmap the picture box holds to a JPEG file.
Imports Customers.Module1
Partial Public Class ForAnaly
    Inherits System.Windows.Forms.Form

#Region "Function"

    ''' <summary>
    ''' Returns quietly when items_new is empty, and shows an information box when max_val is 0,
    ''' because the scale is built from the logarithm of max_val. A True flag puts a yen sign before
    ''' each value label and always adds half-step ticks. Each plotted item's ProDrawPt is
    ''' overwritten with its computed point.
    ''' </summary>
    Private Function Draw(ByVal items_new As ArrayList, ByVal items_old As ArrayList, ByVal max_val As Double, ByVal str_unit As String, ByVal str_titel As String, Optional ByVal flag As Boolean = False)

        If items_new.Count = 0 Then
            Exit Function
        End If
        If max_val = 0 Then

            MsgBox("条件に該当するデータはありません。", 64, "各種データ分析")
            Exit Function

        End If
        Dim All_labhight As Double
        Dim StrFomat As System.Drawing.StringFormat


        Dim Pen_new_High3 As System.Drawing.Pen
        Dim Pen_old_High3 As System.Drawing.Pen
        Dim Pen_kayoi_High3 As System.Drawing.Pen

        Dim pointStart As Point
        Dim pointNext As Point
        Dim point_new As Point
        Dim point_old As Point

        Dim lab_hight As Integer = 15
        Dim up_with As Integer = 50

        Dim width As Integer
        Dim i As Integer
        Dim item1 As AnalyInfo
        Dim item2 As AnalyInfo

        Dim lab_with As Integer = 15
        Dim strLab As String
        Dim Temp_Pt As Point
        Dim gosa_X As Integer
        Dim gosa_Y As Integer

        ' Despite the names, lab_hight (15) serves as the X offset of the Y axis, up_with (50) as
        ' the gap below the X axis, and left_with (50) as the gap above the top tick.
        Dim left_with As Integer = 50
        Dim right_with As Integer = 50
        gosa_X = 2
        gosa_Y = 3
        ' Each category gets one slot, with one extra slot so the last point does not sit on the
        ' right edge. Example: Panel1.Width 1000 and 9 items give (1000-15-50)/10 = 93.5, which
        ' rounds to 94 and is then raised to the 100 minimum.
        width = (Panel1.Width - lab_hight - right_with) / (items_new.Count + 1)

        If width < 100 Then

            width = 100

        End If

        Dim oldImage As System.Drawing.Image = pb_analy.Image
        ' The bitmap keeps the picture box height but can be wider than the panel. With the
        ' 100-pixel minimum slot, 9 items give 15+50+100*10 = 1065 pixels.
        pb_analy.Image = New Bitmap(lab_hight + right_with + width * (items_new.Count + 1), pb_analy.Height)
        ' The old bitmap is disposed only after the picture box points at the new one, so the
        ' control never shows a disposed image.
        If Not oldImage Is Nothing Then
            oldImage.Dispose()
        End If
        Dim g As Graphics = Graphics.FromImage(pb_analy.Image)
        Dim brushBack As Object = New SolidBrush(Color.White)
        g.FillRectangle(brushBack, New RectangleF(0, 0, pb_analy.Width, pb_analy.Height))
        Dim labLine As Double
        Dim labCount As Integer
        Dim lab_unit As Long
        ' This is the plotting height between the top margin and the X axis. A 400-pixel-high
        ' picture leaves 400-50-50 = 300.
        All_labhight = pb_analy.Height - up_with - left_with

        ' The Y axis runs from the origin at (15, height-50) up to y=50. The X axis runs from the
        ' origin to 15 pixels short of the bitmap's right edge.
        pointStart = New Point(lab_hight, pb_analy.Height - up_with)

        pointNext = New Point(lab_hight, left_with)

        Temp_Pt = New Point(pb_analy.Image.Width - lab_hight, pb_analy.Image.Height - up_with)

        Dim Pen_axis As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Black, gosa_X)

        g.DrawLine(Pen_axis, pointStart, pointNext)

        g.DrawLine(Pen_axis, pointStart, Temp_Pt)


        Pen_new_High3 = New System.Drawing.Pen(System.Drawing.Color.Red, gosa_X)
        Pen_old_High3 = New System.Drawing.Pen(System.Drawing.Color.SkyBlue, gosa_X)
        Pen_kayoi_High3 = New System.Drawing.Pen(System.Drawing.Color.Green, gosa_X)

        Pen_new_High3.DashStyle = Drawing.Drawing2D.DashStyle.Solid
        Pen_old_High3.DashStyle = Drawing.Drawing2D.DashStyle.Solid
        Pen_kayoi_High3.DashStyle = Drawing.Drawing2D.DashStyle.Solid

        Dim brush As System.Drawing.SolidBrush

        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Blue)

        Dim brush_new As System.Drawing.SolidBrush

        brush_new = New System.Drawing.SolidBrush(System.Drawing.Color.Red)

        Dim brush_old As System.Drawing.SolidBrush

        brush_old = New System.Drawing.SolidBrush(System.Drawing.Color.SkyBlue)

        Dim f As Font
        f = New System.Drawing.Font("MS Gothic", 10, System.Drawing.FontStyle.Regular)

        Dim str_br As SolidBrush
        str_br = New SolidBrush(Color.Black)

        Dim lab_font As Font
        lab_font = New Font("MS Gothic", 11, FontStyle.Regular)
        ' labCount is the number of major tick steps. labCount times getunit(max_val) equals
        ' getlab(max_val), so the top tick sits exactly where GetPoin places that value.
        labCount = count(max_val)
        strLab = ""
        If flag = True Then
            strLab = "¥"

        End If

        ' Assigning to the Long rounds the logarithm to a whole number, which turns the power of
        ' ten back into its exponent. For example, 100000 becomes 5.
        lab_unit = getunit(max_val)
        lab_unit = Math.Log10(lab_unit)

        ' From an exponent of 6 upward (a step of at least 1,000,000), labels are shown in
        ' thousands. The header then reads 単位：千 and each value label is divided by 1000.
        If lab_unit >= 6 Then
            ' With fewer than five steps, the scale gets extra ticks halfway between the major
            ' ones.
            If labCount < 5 Then

                For i = 0 To labCount

                    ' Tick i sits at 50 + All_labhight/labCount*i, so i=0 is the top of the scale
                    ' and i=labCount lands on the X axis. Labels count down from labCount steps to
                    ' 0.
                    g.DrawLine(Pen_axis, pointStart.X, CSng(All_labhight / labCount) * i + left_with, pointStart.X + 5, CSng(All_labhight / labCount) * i + left_with)
                    ' Example: a step of 1,000,000 (exponent 6) with labCount 4 labels the ticks
                    ' 4,000, 3,000, 2,000, 1,000 and 0, all in thousands.
                    g.DrawString(String.Format("{0:#,##0}", Math.Pow(10, lab_unit - 3) * (labCount - i)), f, str_br, pointStart.X + 5, CSng(All_labhight / labCount) * i + left_with)

                    If flag = True Then
                        g.DrawLine(Pen_axis, pointStart.X, CSng(All_labhight / labCount * (i + 0.5)) + left_with, pointStart.X + 5, CSng(All_labhight / labCount * (i + 0.5)) + left_with)
                        g.DrawString(String.Format("{0:#,##0.#}", Math.Pow(10, lab_unit - 3) * (labCount - (i + 0.5))), f, str_br, pointStart.X + 5, CSng(All_labhight / labCount * (i + 0.5)) + left_with)
                    Else
                        ' Without flag, a half tick is drawn only when its value prints as a
                        ' positive whole number, which rules out values such as 2.5 or negative
                        ' ones. For example, with a step of 100, the tick between 300 and 400
                        ' shows 350.
                        labLine = Math.Pow(10, lab_unit - 3) * (labCount - (i + 0.5))
                        If System.Text.RegularExpressions.Regex.IsMatch(labLine.ToString, "^[0-9]*[1-9][0-9]*$") Then
                            g.DrawLine(Pen_axis, pointStart.X, CSng(All_labhight / labCount * (i + 0.5)) + left_with, pointStart.X + 5, CSng(All_labhight / labCount * (i + 0.5)) + left_with)
                            g.DrawString(String.Format("{0:#,##0.#}", Math.Pow(10, lab_unit - 3) * (labCount - (i + 0.5))), f, str_br, pointStart.X + 5, CSng(All_labhight / labCount * (i + 0.5)) + left_with)
                        End If
                    End If

                Next
            Else
                For i = 0 To labCount


                    g.DrawLine(Pen_axis, pointStart.X, CSng(All_labhight / labCount) * i + left_with, pointStart.X + 5, CSng(All_labhight / labCount) * i + left_with)
                    g.DrawString(String.Format("{0:#,##0}", Math.Pow(10, lab_unit - 3) * ((labCount - i))), f, str_br, pointStart.X + 5, CSng(All_labhight / labCount) * i + left_with)

                Next
            End If
            ' The unit caption is placed 20 pixels above the top of the scale, next to the Y axis.
            g.DrawString("単位：千" & str_unit, lab_font, str_br, pointStart.X + 10, left_with - 20)
        Else
            If labCount < 5 Then

                For i = 0 To labCount

                    g.DrawLine(Pen_axis, pointStart.X, CSng(All_labhight / labCount) * i + left_with, pointStart.X + 5, CSng(All_labhight / labCount) * i + left_with)
                    g.DrawString(String.Format("{0:#,##0}", getunit(max_val) * (labCount - i)), f, str_br, pointStart.X + 5, CSng(All_labhight / labCount) * i + left_with)

                    If flag = True Then
                        g.DrawLine(Pen_axis, pointStart.X, CSng(All_labhight / labCount * (i + 0.5)) + left_with, pointStart.X + 5, CSng(All_labhight / labCount * (i + 0.5)) + left_with)
                        g.DrawString(String.Format("{0:#,##0.#}", getunit(max_val) * ((labCount - (i + 0.5)))), f, str_br, pointStart.X + 5, CSng(All_labhight / labCount * (i + 0.5)) + left_with)
                    Else
                        labLine = getunit(max_val) * (labCount - (i + 0.5))
                        If System.Text.RegularExpressions.Regex.IsMatch(labLine.ToString, "^[0-9]*[1-9][0-9]*$") Then
                            g.DrawLine(Pen_axis, pointStart.X, CSng(All_labhight / labCount * (i + 0.5)) + left_with, pointStart.X + 5, CSng(All_labhight / labCount * (i + 0.5)) + left_with)
                            g.DrawString(String.Format("{0:#,##0.#}", getunit(max_val) * (labCount - (i + 0.5))), f, str_br, pointStart.X + 5, CSng(All_labhight / labCount * (i + 0.5)) + left_with)
                        End If
                    End If

                Next
            Else
                For i = 0 To labCount


                    g.DrawLine(Pen_axis, pointStart.X, CSng(All_labhight / labCount) * i + left_with, pointStart.X + 5, CSng(All_labhight / labCount) * i + left_with)
                    g.DrawString(String.Format("{0:#,##0}", getunit(max_val) * (labCount - i)), f, str_br, pointStart.X + 5, CSng(All_labhight / labCount) * i + left_with)

                Next
            End If
            g.DrawString("単位：" & str_unit, lab_font, str_br, pointStart.X + 10, left_with - 20)
        End If

        ' The header row holds the title, today's date as the creation date, and the name from
        ' EMPLOYEE_ing as the creator, placed at fractions of the panel width.
        g.DrawString(str_titel, lab_font, str_br, CSng(Panel1.Width / 5) - 20, 5)
        g.DrawString("製作日：" & Now.Date.Year & "年" & Now.Date.Month & "月" & Now.Date.Day & "日", lab_font, str_br, CSng(Panel1.Width / 5) * 2 + 20, 5)
        g.DrawString("製作者：" & EMPLOYEE_ing.ProEMP_NAME, lab_font, str_br, CSng(Panel1.Width / 4) * 3, 5)
        point_new = pointStart
        point_old = pointStart
        ' Last year's series is plotted only when it has exactly as many items as this year's.
        ' Otherwise the chart silently falls back to this year alone.
        If items_old.Count <> 0 And items_old.Count = items_new.Count Then

            For i = 0 To items_new.Count - 1
                item1 = DirectCast(items_new(i), AnalyInfo)
                item2 = DirectCast(items_old(i), AnalyInfo)

                ' Category i is centred at x = width*(i+1)+15, and both series share that x. The y
                ' value comes from GetPoin against the rounded scale top.
                item1.ProDrawPt = New Point(width * (i + 1) + lab_hight, GetPoin(All_labhight, item1.ProValue, max_val, left_with))
                item2.ProDrawPt = New Point(width * (i + 1) + lab_hight, GetPoin(All_labhight, item2.ProValue, max_val, left_with))
                If rb_line.Checked = True Then
                    ' When this year's segment exactly matches last year's (same start and same
                    ' end), one green segment is drawn instead of two overlapping ones.
                    If item1.ProDrawPt.X = item2.ProDrawPt.X And point_new.X = point_old.X And _
            item1.ProDrawPt.Y = item2.ProDrawPt.Y And point_new.Y = point_old.Y Then
                        g.DrawLine(Pen_kayoi_High3, point_new, item1.ProDrawPt)
                        g.FillPie(brush, item1.ProDrawPt.X - 3, item1.ProDrawPt.Y - 4, 6, 6, 0, 360)
                        StrFomat = New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.LineLimit)
                        Dim rectStr As RectangleF = New RectangleF(item1.ProDrawPt.X, item1.ProDrawPt.Y - 20, width, up_with)
                        ' Only this year's value is labelled; the label's format follows the same
                        ' thousands rule as the axis.
                        If lab_unit >= 6 Then
                            g.DrawString(strLab & String.Format("{0:#,##0.###}", item1.ProValue / 1000), f, str_br, rectStr, StrFomat)
                        Else
                            g.DrawString(strLab & String.Format("{0:#,##0}", item1.ProValue), f, str_br, rectStr, StrFomat)
                        End If

                        StrFomat.Dispose()
                    Else
                        ' This year's series is drawn in red and last year's in sky blue, each
                        ' continuing from its own previous point.
                        g.DrawLine(Pen_new_High3, point_new, item1.ProDrawPt)
                        g.FillPie(brush, item1.ProDrawPt.X - 3, item1.ProDrawPt.Y - 4, 6, 6, 0, 360)

                        g.DrawLine(Pen_old_High3, point_old, item2.ProDrawPt)
                        g.FillPie(brush, item2.ProDrawPt.X - 3, item2.ProDrawPt.Y - 4, 6, 6, 0, 360)
                        StrFomat = New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.LineLimit)
                        Dim rectStr As RectangleF = New RectangleF(item1.ProDrawPt.X, item1.ProDrawPt.Y - 20, width - 30, up_with)
                        If lab_unit >= 6 Then
                            g.DrawString(strLab & String.Format("{0:#,##0.###}", item1.ProValue / 1000), f, str_br, rectStr, StrFomat)
                        Else
                            g.DrawString(strLab & String.Format("{0:#,##0}", item1.ProValue), f, str_br, rectStr, StrFomat)
                        End If

                        StrFomat.Dispose()
                    End If
                Else
                    ' The bars reach from the value's y down to the X axis. This year's bar is 15
                    ' pixels wide to the right of the category x and last year's sits just left of
                    ' it, so the pair is centred on x.
                    g.FillRectangle(brush_new, New RectangleF(item1.ProDrawPt.X, item1.ProDrawPt.Y, lab_with, Math.Abs(item1.ProDrawPt.Y - pointStart.Y)))

                    g.FillRectangle(brush_old, New RectangleF(item2.ProDrawPt.X - lab_with, item2.ProDrawPt.Y, lab_with, Math.Abs(item2.ProDrawPt.Y - pointStart.Y)))
                    StrFomat = New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.LineLimit)
                    Dim rectStr As RectangleF = New RectangleF(item1.ProDrawPt.X, item1.ProDrawPt.Y - 25, width - 30, 50)
                    If lab_unit >= 6 Then
                        g.DrawString(strLab & String.Format("{0:#,#0.###}", item1.ProValue / 1000), f, str_br, rectStr, StrFomat)
                    Else
                        g.DrawString(strLab & String.Format("{0:#,##0}", item1.ProValue), f, str_br, rectStr, StrFomat)
                    End If

                    StrFomat.Dispose()
                End If


                ' These points are where the next segment starts; the first segment of each series
                ' starts at the origin.
                point_new = item1.ProDrawPt
                point_old = item2.ProDrawPt
            Next
            ' The legend is drawn below the X axis: 昨年度 (last year) in sky blue and 今年度 (this
            ' year) in red. Its sample is a line or a bar to match the chart style.
            g.DrawString("昨年度：", lab_font, str_br, pointStart.X + 100, pointStart.Y + 19)
            If rb_line.Checked = True Then
                g.DrawLine(Pen_old_High3, pointStart.X + 160, pointStart.Y + 28, pointStart.X + 260, pointStart.Y + 28)
            Else
                g.FillRectangle(brush_old, New RectangleF(pointStart.X + 160, pointStart.Y + 19, 100, lab_with))
            End If
            g.DrawString("今年度：", lab_font, str_br, pointStart.X + 300, pointStart.Y + 19)
            If rb_line.Checked = True Then
                g.DrawLine(Pen_new_High3, pointStart.X + 360, pointStart.Y + 28, pointStart.X + 460, pointStart.Y + 28)
            Else
                g.FillRectangle(brush_new, New RectangleF(pointStart.X + 360, pointStart.Y + 19, 100, lab_with))
            End If
        Else

            ' Single-series mode plots only this year's items in red, as connected points or as
            ' bars.
            For i = 0 To items_new.Count - 1
                item1 = DirectCast(items_new(i), AnalyInfo)


                item1.ProDrawPt = New Point(width * (i + 1) + lab_hight, GetPoin(All_labhight, item1.ProValue, max_val, left_with))

                If rb_line.Checked = True Then
                    g.DrawLine(Pen_new_High3, point_new, item1.ProDrawPt)
                    g.FillPie(brush, item1.ProDrawPt.X - 3, item1.ProDrawPt.Y - 4, 6, 6, 0, 360)
                    StrFomat = New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.LineLimit)
                    Dim rectStr As RectangleF = New RectangleF(item1.ProDrawPt.X, item1.ProDrawPt.Y - 20, width - 30, up_with)
                    If lab_unit >= 6 Then
                        g.DrawString(strLab & String.Format("{0:#,##0.###}", item1.ProValue / 1000), f, str_br, rectStr, StrFomat)
                    Else
                        g.DrawString(strLab & String.Format("{0:#,##0}", item1.ProValue), f, str_br, rectStr, StrFomat)
                    End If

                    StrFomat.Dispose()
                Else

                    g.FillRectangle(brush_new, New RectangleF(item1.ProDrawPt.X, item1.ProDrawPt.Y, lab_with, Math.Abs(item1.ProDrawPt.Y - pointStart.Y)))
                    StrFomat = New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.LineLimit)
                    Dim rectStr As RectangleF = New RectangleF(item1.ProDrawPt.X, item1.ProDrawPt.Y - 25, width - 30, 50)
                    If lab_unit >= 6 Then
                        g.DrawString(strLab & String.Format("{0:#,#0.###}", item1.ProValue / 1000), f, str_br, rectStr, StrFomat)
                    Else
                        g.DrawString(strLab & String.Format("{0:#,##0}", item1.ProValue), f, str_br, rectStr, StrFomat)
                    End If

                    StrFomat.Dispose()
                End If

                point_new = item1.ProDrawPt

            Next
        End If

        point_new = pointStart

        ' A final pass writes each item's ProText in a slot-wide box starting at its category x on
        ' the X axis. It recomputes ProDrawPt the same way as above.
        For i = 0 To items_new.Count - 1
            item1 = DirectCast(items_new(i), AnalyInfo)
            item1.ProDrawPt = New Point(width * (i + 1) + lab_hight, GetPoin(All_labhight, item1.ProValue, max_val, left_with))

            If rb_line.Checked = True Then
                StrFomat = New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.LineLimit)
                Dim rectStr As RectangleF = New RectangleF(item1.ProDrawPt.X, pointStart.Y, width, up_with)
                g.DrawString(item1.ProText, f, str_br, rectStr, StrFomat)

                StrFomat.Dispose()
            Else

                StrFomat = New System.Drawing.StringFormat(System.Drawing.StringFormatFlags.LineLimit)
                Dim rectStr As RectangleF = New RectangleF(item1.ProDrawPt.X, pointStart.Y, width, up_with)
                g.DrawString(item1.ProText, f, str_br, rectStr, StrFomat)

                StrFomat.Dispose()
            End If

            point_new = item1.ProDrawPt

        Next

        ' Every pen, brush, font and the Graphics object are released here. The bitmap itself
        ' stays owned by pb_analy.
        Pen_new_High3.Dispose()
        Pen_old_High3.Dispose()
        Pen_kayoi_High3.Dispose()
        Pen_old_High3.Dispose()
        Pen_kayoi_High3.Dispose()
        brush.Dispose()
        brush_new.Dispose()
        brush_old.Dispose()
        str_br.Dispose()
        Pen_axis.Dispose()
        f.Dispose()
        lab_font.Dispose()
        DirectCast(brushBack, IDisposable).Dispose()
        g.Dispose()
        ' Refresh repaints the picture box at once so the finished chart shows.
        pb_analy.Refresh()
    End Function

    ''' <summary>
    ''' Returns the scale step: the largest power of ten below max, or one tenth of max when max is
    ''' itself a power of ten of at least 10. Examples: 350 gives 100, 100 gives 10, 1 gives 1, and
    ''' 0.5 gives 0.1.
    ''' </summary>
    Private Function getunit(ByVal max) As Double
        Dim cnt As Double = Math.Log10(max)
        ' The pattern accepts only unsigned whole numbers with a nonzero digit. It therefore
        ' matches log10 values such as 1 or 2, but not 0, negatives or fractions.
        If System.Text.RegularExpressions.Regex.IsMatch(cnt.ToString, "^[0-9]*[1-9][0-9]*$") Then
            cnt = Math.Log10(max) - 1
        Else
            ' Fix truncates toward zero, so for max below 1 the exponent is lowered by one more.
            ' For example, log10(0.5) = -0.30 truncates to 0 and then becomes -1.
            cnt = Fix(Math.Log10(max))
            If max < 1 Then
                cnt = cnt - 1
            End If

        End If
        getunit = Math.Pow(10, cnt)

    End Function

    ''' <summary>
    ''' Returns how many steps of getunit(max) the scale needs. Example: for 350, 3.5+0.5 = 4.0
    ''' converts to 4, so the scale runs to 400. For a power of ten such as 100 the result is
    ''' exactly 10.
    ''' </summary>
    Private Function count(ByVal max) As Double
        Dim cntcount As Integer
        Dim cnt As Double = Math.Log10(max)
        If System.Text.RegularExpressions.Regex.IsMatch(cnt.ToString, "^[0-9]*[1-9][0-9]*$") Then
            cnt = Math.Log10(max) - 1
            cntcount = max / Math.Pow(10, cnt)
        Else
            cnt = Fix(Math.Log10(max))
            If max < 1 Then
                cnt = cnt - 1
            End If
            ' Adding 0.5 before the Integer conversion, which rounds to nearest, pushes most
            ' fractional step counts up. Both 320 (3.7) and 340 (3.9) give 4.
            cntcount = max / Math.Pow(10, cnt) + 0.5
        End If
        count = cntcount
    End Function

    ''' <summary>
    ''' Returns the value at the top of the scale, i.e. the step count times the step. For 350 that
    ''' is 4*100 = 400, and for 100 it is CLng(10.5) = 10 steps of 10, i.e. 100.
    ''' </summary>
    Private Function getlab(ByVal max As Double) As Double
        Dim cntlabel As Double
        Dim cnt As Double = Math.Log10(max)

        If System.Text.RegularExpressions.Regex.IsMatch(cnt.ToString, "^[0-9]*[1-9][0-9]*$") Then
            cnt = Math.Log10(max) - 1
        Else
            cnt = Fix(Math.Log10(max))
            If max < 1 Then
                cnt = cnt - 1
            End If
        End If
        cntlabel = CLng(max / Math.Pow(10, cnt) + 0.5) * Math.Pow(10, cnt)
        getlab = cntlabel
    End Function

    ''' <summary>
    ''' Maps a value to a y pixel, measuring down from the top margin passed in as up_with. Example:
    ''' draw_h 300, max 350 (scale top 400) and value 200 give 50 + (1-0.5)*300 = 200. Value 0 lands
    ''' on the X axis.
    ''' </summary>
    Private Function GetPoin(ByVal draw_h As Double, ByVal truevalue As Double, ByVal max As Double, ByVal up_with As Double) As Double
        Dim Poin As Double

        Poin = up_with + (1 - truevalue / getlab(max)) * draw_h

        Return Poin
    End Function

#End Region

#Region "Event"


    ''' <summary>
    ''' Nothing is drawn when ChechValues returns False. Otherwise the old chart is dropped and a
    ''' blank bitmap is shown before the chosen analysis runs.
    ''' </summary>
    Private Sub btn_ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ok.Click

        If Not ChechValues() Then
            Exit Sub
        End If

        If Not pb_analy.Image Is Nothing Then
            Dim oldImage As System.Drawing.Image = pb_analy.Image
            pb_analy.Image = Nothing
            oldImage.Dispose()
        End If

        ' The picture box is sized to fill Panel1, less its own offset and an 8-pixel margin.
        pb_analy.Size = New Size(Panel1.Width - pb_analy.Left - 8, Panel1.Height - pb_analy.Top - 8)


        pb_analy.Image = New Bitmap(Panel1.Width - pb_analy.Left - 8, Panel1.Height - pb_analy.Top - 8)
        pb_analy.Refresh()

        ' cmb_y picks the measure: 請求額 (billing amount), 問い合わせ回数 (number of inquiries) or 来訪回数
        ' (number of visits). Any other text draws nothing beyond the blank bitmap.
        Select Case cmb_y.Text.Trim

            Case "請求額" '請求額
                '対象顧客を正しく入力
                If Not Me.txt_c_id_skyu.Text.Trim = "" Then
                    ' The customer ID is optional, but when given it must be numeric. Otherwise
                    ' the user is told, focus moves to the box and no analysis runs. The same
                    ' check repeats for each measure's own ID box.
                    If Not IsNumeric(Me.txt_c_id_skyu.Text.Trim) Then
                        MsgBox("対象顧客を正しく入力してください。", 64, "各種データ分析")
                        txt_c_id_skyu.Focus()
                        Exit Sub
                    End If
                End If

                Call AnalySkyu()


            Case "問い合わせ回数" '問い合わせ回数
                '対象顧客を正しく入力
                If Not Me.txt_c_id_call.Text.Trim = "" Then
                    If Not IsNumeric(Me.txt_c_id_call.Text.Trim) Then
                        MsgBox("対象顧客を正しく入力してください。", 64, "各種データ分析")
                        txt_c_id_call.Focus()
                        Exit Sub
                    End If
                End If

                Call AnalyCall()

            Case "来訪回数"
                '対象顧客を正しく入力
                If Not Me.txt_c_id_visit.Text.Trim = "" Then
                    If Not IsNumeric(Me.txt_c_id_visit.Text.Trim) Then
                        MsgBox("対象顧客を正しく入力してください。", 64, "各種データ分析")
                        txt_c_id_visit.Focus()
                        Exit Sub
                    End If
                End If

                Call AnalyVisit()
        End Select

    End Sub


    ''' <summary>
    ''' The form is closed and then disposed explicitly.
    ''' </summary>
    Private Sub btn_cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_cancel.Click


        Me.Close()

        Me.Dispose()

    End Sub


    ''' <summary>
    ''' Saving does nothing until a bitmap exists. The JPEG written contains the whole bitmap,
    ''' including any part wider than the visible box.
    ''' </summary>
    Private Sub btn_save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_save.Click


        If pb_analy.Image Is Nothing Then

            Exit Sub

        End If

        Dim SaveFileDlg As SaveFileDialog
        Try
            SaveFileDlg = New SaveFileDialog
            With SaveFileDlg

                .Filter = "画像ファイル(*.jpg)|*.jpg"
                If .ShowDialog = DialogResult.OK Then

                    pb_analy.Image.Save(.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)

                End If
            End With
        Catch ex As Exception

            ' Any failure from the dialog or from writing the file is shown in a warning box
            ' instead of propagating; the dialog is disposed in every case.
            MsgBox(ex.Message, 48, "エラー")

        Finally
            If Not SaveFileDlg Is Nothing Then
                SaveFileDlg.Dispose()
            End If
            SaveFileDlg = Nothing
        End Try



    End Sub


#End Region

End Class
