' Manages the estimate and invoice spreadsheet templates on this settings form: reading a
' template, mapping its placeholder cells into a grid, and saving, renaming or deleting the stored
' template file together with its database record. btn_read_Click fills the grid and sets
' mfilename and txt_filename. btn_editexcel_Click then takes the grid's DataView, lb_id and the
' two file names, updates the record through SqlExcel and keeps the file in the ExcelFolder app
' setting in step with it. m_file_name names the file already kept in that folder, while mfilename
' holds a newly chosen source file and is cleared once saved or reset. Changing the format radio
' buttons discards any loaded grid.
Option Explicit On

Imports System.IO
Imports ChangeKana

Imports System.Data.OleDb

Partial Public Class ForSet
    Inherits System.Windows.Forms.Form

    'Excel修正
    Private Sub btn_editexcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_editexcel.Click
        ' The click does nothing unless a grid is loaded and the name, file name and lb_id are all
        ' filled; lb_id supplies the record number used below, and a non-numeric value throws into
        ' the outer Catch.
        If dg_excel.DataSource Is Nothing Then Exit Sub
        If cmb_excelname.Text.Trim = "" Then Exit Sub
        If txt_filename.Text.Trim = "" Then Exit Sub
        If Me.lb_id.Text.Trim = "" Then Exit Sub
        Dim SE As Customers.SqlExcel
        Try
            Dim PurDataView As New DataView
            PurDataView = CType(dg_excel.DataSource, DataView)

            SE = New Customers.SqlExcel
            Dim EII As New Customers.ExcelInfo
            EII.ProEXECL_NO = CDec(Me.lb_id.Text.Trim)
            EII.ProEXECL_NAME = cmb_excelname.Text.Trim
            EII.ProUPDATE = Now()
            EII.ProEXECLITEMS = PurDataView
            ' rb_mits maps to ProBS 0; any other state, in practice rb_skyu, maps to 1.
            If rb_mits.Checked = True Then
                EII.ProBS = 0
            Else
                EII.ProBS = 1
            End If
            EII.ProEXECLITEMS = PurDataView
            EII.ProFILE_NAME = txt_filename.Text.Trim

            ' The name check excludes the record's own EXECL_NO, so saving record 5 under its
            ' current name passes, while taking a name held by record 7 is refused.
            Dim comm_exist As OleDb.OleDbParameter
            comm_exist = New OleDb.OleDbParameter("LABEL_NAME", OleDbType.LongVarChar)
            comm_exist.Value = cmb_excelname.Text.Trim
            If SE.WetherExist("select EXECL_NAME from M_EXECL where EXECL_NAME=?" _
                              & " and EXECL_NO<>" & CDbl(Me.lb_id.Text.Trim) & "", comm_exist) = True Then
                MsgBox("既に同じ名前が登録されています。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
                Exit Sub
            End If
            ' The same exclusion applies to the file name, because two records sharing one file
            ' name would share one file in the template folder.
            comm_exist = New OleDb.OleDbParameter("FILE_NAME", OleDbType.LongVarChar)
            comm_exist.Value = txt_filename.Text.Trim
            If SE.WetherExist("select EXECL_NAME from M_EXECL where FILE_NAME=?" _
              & " and EXECL_NO<>" & CDbl(Me.lb_id.Text.Trim) & "", comm_exist) = True Then
                MsgBox("既に同じファイル名が登録されています。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
                Exit Sub
            End If

            Dim m_Path As String = System.Configuration.ConfigurationSettings.AppSettings("ExcelFolder")
            ' The stored file is copied aside first so that it can be put back if the update fails.
            Dim m_Backup As String = ""
            Dim m_Updated As Boolean = False
            ' A backup is taken only when a stored file exists; if m_file_name is blank or its
            ' file is missing, m_Backup stays "" and nothing is restored on failure.
            If m_file_name <> "" AndAlso File.Exists(m_Path & "\" & m_file_name) Then
                m_Backup = Path.GetTempFileName()
                File.Copy(m_Path & "\" & m_file_name, m_Backup, True)
            End If
            Try
                ' Two cases: a newly read file (mfilename exists) replaces the stored one under
                ' the name in txt_filename; otherwise only a changed file name renames the stored
                ' file, by copy and then delete.
                If File.Exists(mfilename) Then
                    m_Path = System.Configuration.ConfigurationSettings.AppSettings("ExcelFolder")
                    If File.Exists(m_Path & "\" & m_file_name) Then
                        ' The old file is removed first because the new copy may carry a different
                        ' name and would otherwise leave the old one behind.
                        File.Delete(m_Path & "\" & m_file_name)
                    End If
                    File.Copy(mfilename, m_Path & "\" & txt_filename.Text.Trim, True)
                Else
                    If m_file_name <> txt_filename.Text.Trim Then
                        m_Path = System.Configuration.ConfigurationSettings.AppSettings("ExcelFolder")
                        If File.Exists(m_Path & "\" & m_file_name) Then
                            File.Copy(m_Path & "\" & m_file_name, m_Path & "\" & txt_filename.Text.Trim, True)
                            File.Delete(m_Path & "\" & m_file_name)
                        End If
                    End If
                End If
                ' UpdateItem's result decides whether the file changes stand; if it throws,
                ' m_Updated stays False and the Finally still restores the backup.
                m_Updated = SE.UpdateItem(EII)
            Finally
                    ' Restoring removes the newly named file when the name changed, then copies
                    ' the backup back under the old name; e.g. a.xls renamed to b.xls with
                    ' UpdateItem returning False ends with b.xls removed and a.xls back.
                    If Not m_Updated AndAlso m_Backup <> "" Then
                        If m_file_name <> txt_filename.Text.Trim AndAlso File.Exists(m_Path & "\" & txt_filename.Text.Trim) Then
                            File.Delete(m_Path & "\" & txt_filename.Text.Trim)
                        End If
                        File.Copy(m_Backup, m_Path & "\" & m_file_name, True)
                    End If
                    ' The temporary copy is removed whether or not the update succeeded.
                    If m_Backup <> "" Then File.Delete(m_Backup)
            End Try
            ' The template folder keeps its changes only when UpdateItem succeeded; otherwise the
            ' Finally above has put the stored file back.
            If m_Updated = True Then
                MsgBox("見積書・請求書のフォーマットを修正しました。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
                ' Clearing mfilename means a later save without a new read only renames the stored
                ' file; the combo is then reloaded and the saved record reselected by its number.
                mfilename = ""
                GetExcelSetName()
                cmb_excelname.SelectedValue = EII.ProEXECL_NO
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' The SqlExcel instance is disposed on every path, including the early exits on
            ' duplicate names.
            If Not SE Is Nothing Then
                SE.Dispose()
            End If
            SE = Nothing
        End Try
    End Sub

    'Excel削除
    Private Sub btn_delexcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delexcel.Click
        ' The record number to delete comes from SelectedValue, while the file removed afterwards
        ' is the one named by m_file_name.
        If Me.cmb_excelname.SelectedIndex = -1 Then Exit Sub
        Dim SE As Customers.SqlExcel
        If MsgBox("見積書・請求書のフォーマットを削除します、よろしいですか。", MsgBoxStyle.OKCancel, "見積書・請求書のフォーマット") = MsgBoxResult.Ok Then
            Try
                SE = New Customers.SqlExcel
                If SE.DelExcelItem(CDec(cmb_excelname.SelectedValue)) = True Then
                    MsgBox("見積書・請求書のフォーマットを削除しました。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
                    ' The file is deleted only after DelExcelItem returns True, so a failed
                    ' database delete leaves the template file in place.
                    If m_file_name <> "" Then
                        Dim m_Path As String = System.Configuration.ConfigurationSettings.AppSettings("ExcelFolder")
                        If File.Exists(m_Path & "\" & m_file_name) Then
                            File.Delete(m_Path & "\" & m_file_name)
                        End If
                    End If
                    ' The form is reset and, when templates remain, the first one is selected.
                    mfilename = ""
                    ClearPrintText()
                    Me.dg_excel.DataSource = Nothing
                    GetExcelSetName()
                    If cmb_excelname.Items.Count > 0 Then
                        cmb_excelname.SelectedIndex = 0
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                If Not SE Is Nothing Then
                    SE.Dispose()
                End If
                SE = Nothing
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Only the name is validated: a blank cmb_excelname shows a message, moves focus there and
    ''' returns False; any other text returns True.
    ''' </summary>
    Private Function CheckExcelValues(ByVal dv As DataView) As Boolean
        CheckExcelValues = False
        If cmb_excelname.Text = "" Then
            MsgBox("名称を正しく入力してください。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
            cmb_excelname.Focus()
            Exit Function
        End If
        CheckExcelValues = True
    End Function

    ''' <summary>
    ''' Turns a 1-based column number into spreadsheet column letters for 1 to 40, the same span as
    ''' the A to AN range read in btn_read_Click; e.g. 3 gives "C", 27 gives "AA", 40 gives "AN".
    ''' Any other value matches no Case and the function returns Nothing.
    ''' </summary>
    Private Function NUMTOA(ByVal num As Decimal) As String
        Select Case num
            Case 1
                NUMTOA = "A"
            Case 2
                NUMTOA = "B"
            Case 3
                NUMTOA = "C"
            Case 4
                NUMTOA = "D"
            Case 5
                NUMTOA = "E"
            Case 6
                NUMTOA = "F"
            Case 7
                NUMTOA = "G"
            Case 8
                NUMTOA = "H"
            Case 9
                NUMTOA = "I"
            Case 10
                NUMTOA = "J"
            Case 11
                NUMTOA = "K"
            Case 12
                NUMTOA = "L"
            Case 13
                NUMTOA = "M"
            Case 14
                NUMTOA = "N"
            Case 15
                NUMTOA = "O"
            Case 16
                NUMTOA = "P"
            Case 17
                NUMTOA = "Q"
            Case 18
                NUMTOA = "R"
            Case 19
                NUMTOA = "S"
            Case 20
                NUMTOA = "T"
            Case 21
                NUMTOA = "U"
            Case 22
                NUMTOA = "V"
            Case 23
                NUMTOA = "W"
            Case 24
                NUMTOA = "X"
            Case 25
                NUMTOA = "Y"
            Case 26
                NUMTOA = "Z"
            Case 27
                NUMTOA = "AA"
            Case 28
                NUMTOA = "AB"
            Case 29
                NUMTOA = "AC"
            Case 30
                NUMTOA = "AD"
            Case 31
                NUMTOA = "AE"
            Case 32
                NUMTOA = "AF"
            Case 33
                NUMTOA = "AG"
            Case 34
                NUMTOA = "AH"
            Case 35
                NUMTOA = "AI"
            Case 36
                NUMTOA = "AJ"
            Case 37
                NUMTOA = "AK"
            Case 38
                NUMTOA = "AL"
            Case 39
                NUMTOA = "AM"
            Case 40
                NUMTOA = "AN"
        End Select

    End Function


    Private Sub btn_read_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_read.Click
        OpenFileDialog1.Filter = "XLSファイル (*.XLS)|*.XLS|全てのファイル (*.*)|*.*"

        ' The interop objects are declared before the Try so the Finally can release each one,
        ' even if opening fails part-way.
        Dim objBook As Excel.Workbook = Nothing
        Dim objBooks As Excel.Workbooks = Nothing
        Dim objApplication As Excel.Application = Nothing

        If Me.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            mfilename = Me.OpenFileDialog1.FileName
            ' With no record id, the combo text is cleared so the loaded file is treated as a new
            ' template rather than shown under another template's name.
            If Me.lb_id.Text.Trim = "" Then
                Me.cmb_excelname.SelectedIndex = -1
                Me.cmb_excelname.Text = ""
            End If

            Dim workSheets As Excel.Sheets = Nothing
            Dim workSheet As Excel.Worksheet = Nothing
            Dim ExcelPATH As String

            ' Excel is started hidden only to learn the first worksheet's name, which the OLE DB
            ' query below needs as its table name.
            objApplication = New Excel.Application
            objBooks = objApplication.Workbooks
            objApplication.Visible = False

            Try
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                objBook = objBooks.Open(mfilename)
                workSheets = objBook.Worksheets
                If workSheets.Count = 0 Then Exit Sub

                ' The interop Worksheets collection is 1-based, so index 1 is the first sheet.
                workSheet = CType(workSheets(1), Excel.Worksheet)
                ExcelPATH = workSheet.Name
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                mfilename = ""
                Exit Sub
            Finally
                ' Objects are released from sheet up to application, the workbook closed without
                ' saving and the application quit, so the hidden instance is shut before the file
                ' is read again through OLE DB.
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Me.Cursor = System.Windows.Forms.Cursors.Default
                MRComObject(workSheet)
                MRComObject(workSheets)
                If objBook IsNot Nothing Then objBook.Close(False)
                MRComObject(objBook)
                MRComObject(objBooks)
                If objApplication IsNot Nothing Then objApplication.Quit()
                MRComObject(objApplication)
            End Try


            '―――ワークシートデータを表示
            Dim dt As DataTable

            Dim celltxt As String
            Dim conn As OleDbConnection
            conn = New OleDbConnection()
            Dim tecellcolumn As Decimal
            ' The row counter starts at 1 and is raised before each row is read; since the Jet
            ' provider by default treats the range's first row as headers, the first data row is
            ' counted as sheet row 2.
            Dim tecellrow As Decimal = 1

            conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mfilename & ";Extended Properties=Excel 8.0;"

            ' The range A1:AN60 limits reading to 40 columns, matching the span NUMTOA can
            ' convert.
            celltxt = "select * from [" & ExcelPATH & "$A1:AN60]"
            Try
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                conn.Open()
                Dim CMD As New OleDbCommand(celltxt, conn)
                Dim SDR As OleDbDataReader = CMD.ExecuteReader
                ' The first pass looks for the marker cell that identifies the template type:
                ' "$$M_NO$$" builds the table with InExcelDataTable(True), "$$S_NO$$" with False,
                ' and a marker that contradicts the selected radio button ends the read with a
                ' message. Exit For leaves only the current row, and null cells are skipped.
                While SDR.Read
                    tecellrow += 1
                    For tecellcolumn = 0 To SDR.FieldCount - 1
                        If SDR.IsDBNull(CInt(tecellcolumn)) = False Then
                            ' Numeric cells are compared through Str, other cells by their value
                            ' directly.
                            If IsNumeric(SDR.GetValue(CInt(tecellcolumn))) = True Then
                                If Str(SDR.GetValue(CInt(tecellcolumn))) <> "" Then
                                    If Str(SDR.GetValue(CInt(tecellcolumn))) = "$$M_NO$$" Then
                                        dt = InExcelDataTable(True)
                                        If rb_skyu.Checked = True Then
                                            MsgBox("請求書フォーマットファイルが正しくありません。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
                                            SDR.Close()
                                            Exit Sub
                                        Else
                                            Exit For
                                        End If
                                    ElseIf Str(SDR.GetValue(CInt(tecellcolumn))) = "$$S_NO$$" Then
                                        dt = InExcelDataTable(False)
                                        If rb_mits.Checked = True Then
                                            MsgBox("見積書フォーマットファイルが正しくありません。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
                                            SDR.Close()
                                            Exit Sub
                                        Else
                                            Exit For
                                        End If
                                    End If
                                End If
                            ElseIf SDR.GetValue(CInt(tecellcolumn)) <> "" Then
                                If SDR.GetValue(CInt(tecellcolumn)) = "$$M_NO$$" Then
                                    dt = InExcelDataTable(True)
                                    If rb_skyu.Checked = True Then
                                        MsgBox("請求書フォーマットファイルが正しくありません。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
                                        SDR.Close()
                                        Exit Sub
                                    Else
                                        Exit For
                                    End If
                                ElseIf SDR.GetValue(CInt(tecellcolumn)) = "$$S_NO$$" Then
                                    dt = InExcelDataTable(False)
                                    If rb_mits.Checked = True Then
                                        MsgBox("見積書フォーマットファイルが正しくありません。", MsgBoxStyle.Information, "見積書・請求書のフォーマット")
                                        SDR.Close()
                                        Exit Sub
                                    Else
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next
                End While
                SDR.Close()

                ' The second pass reruns the same query with a fresh reader and counter. Each
                ' non-empty cell is compared with every row's DISPLAYNAME, and a match stores the
                ' column letters, row number and combined address; e.g. a match at column index 2
                ' on the third read gives "C", 3 and "C3". If several cells match one name, the
                ' last one read wins.
                tecellrow = 1
                If dt Is Nothing = False Then
                    Dim CMD1 As New OleDbCommand(celltxt, conn)
                    Dim SDR1 As OleDbDataReader = CMD1.ExecuteReader
                    While SDR1.Read
                        tecellrow += 1
                        For tecellcolumn = 0 To SDR1.FieldCount - 1
                            If SDR1.IsDBNull(CInt(tecellcolumn)) = False Then
                                If IsNumeric(SDR1.GetValue(CInt(tecellcolumn))) = True Then
                                    If Str(SDR1.GetValue(CInt(tecellcolumn))) <> "" Then
                                        For Each dr As DataRow In dt.Rows
                                            If dr("DISPLAYNAME") = Str(SDR1.GetValue(CInt(tecellcolumn))) Then
                                                dr("COLVALUES") = NUMTOA(tecellcolumn + 1)
                                                dr("ROWVALUES") = tecellrow
                                                dr("DISPLAY") = (NUMTOA(tecellcolumn + 1) & tecellrow.ToString)
                                            End If
                                        Next
                                    End If
                                ElseIf SDR1.GetValue(CInt(tecellcolumn)) <> "" Then
                                    For Each dr As DataRow In dt.Rows
                                        If dr("DISPLAYNAME") = SDR1.GetValue(CInt(tecellcolumn)) Then
                                            dr("COLVALUES") = NUMTOA(tecellcolumn + 1)
                                            dr("ROWVALUES") = tecellrow
                                            dr("DISPLAY") = (NUMTOA(tecellcolumn + 1) & tecellrow.ToString)
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End While
                    SDR1.Close()
                    conn.Close()
                    ' Rows whose placeholder was not found get "0" and 0 instead of DBNull before
                    ' the grid is refreshed.
                    For Each dr As DataRow In dt.Rows
                        If IsDBNull(dr("COLVALUES")) = True Then
                            dr("COLVALUES") = "0"
                        End If
                        If IsDBNull(dr("ROWVALUES")) = True Then
                            dr("ROWVALUES") = 0
                        End If
                    Next

                    GataGridFresh_Excel(dt.DefaultView)
                End If


                ' Only the file name is shown; the full path stays in mfilename for the copy made
                ' when saving.
                txt_filename.Text = Path.GetFileName(mfilename)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                Me.Cursor = System.Windows.Forms.Cursors.Default
                conn.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Kills each process named "Excel" whose start time lies between before and after inclusive;
    ''' e.g. with before at 10:00:00 and after at 10:00:05, a process started at 10:00:03 is killed
    ''' and one started at 09:59 is kept.
    ''' </summary>
    Private Function KillExcelProcess(ByVal after As DateTime, ByVal before As DateTime)
        Dim ps() As Process = System.Diagnostics.Process.GetProcessesByName("Excel")
        For Each p As Process In ps
            Dim startTime As DateTime = p.StartTime
            If startTime >= before And startTime <= after Then
                p.Kill()
            End If
        Next
    End Function

    ''' <summary>
    ''' Resets the form for a new entry; clearing lb_id makes btn_editexcel_Click do nothing until a
    ''' record is selected again.
    ''' </summary>
    Private Sub btn_clearexcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clearexcel.Click
        ClearComb(Me.cmb_excelname)
        Me.cmb_excelname.Text = ""
        Me.rb_mits.Checked = True
        Me.dg_excel.DataSource = Nothing
        Me.txt_filename.Text = ""
        mfilename = ""
        Me.lb_id.Text = ""
    End Sub

    ''' <summary>
    ''' Changing the format discards the grid and file name, because the loaded placeholders were
    ''' checked against the other format's marker.
    ''' </summary>
    Private Sub rb_mits_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_mits.CheckedChanged
        Me.dg_excel.DataSource = Nothing
        Me.txt_filename.Text = ""
    End Sub

    Private Sub rb_skyu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_skyu.CheckedChanged
        Me.dg_excel.DataSource = Nothing
        Me.txt_filename.Text = ""
    End Sub

    ''' <summary>
    ''' Lets the user pick an MDB file, suggesting customer.mdb; only the chosen path is written to
    ''' txt_path_database, and cancelling leaves it unchanged.
    ''' </summary>
    Private Sub btn_select_database_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_select_database.Click
        Dim SF As OpenFileDialog
        Try
            Dim COMRESULT As DialogResult
            SF = New OpenFileDialog
            With SF
                .Filter = "MDBファイル (*.MDB)|*.MDB"
                .FileName = "customer.mdb"
                COMRESULT = .ShowDialog()
                If COMRESULT = Windows.Forms.DialogResult.OK Then
                    txt_path_database.Text = .FileName
                Else
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' The dialog is disposed on every path, including cancel and errors.
            If Not SF Is Nothing Then
                SF.Dispose()
            End If
            SF = Nothing
        End Try
    End Sub

End Class
