' Adds, edits and deletes a customer's estimates, invoices and document files, and handles the
' main form's buttons. Each add or edit routine first returns if lab_C_ID is blank, then builds an
' edit dialog, passes it the mode and keys, and calls SetForm before ShowDialog. The dialog's
' FormState then decides whether a Sql data object inserts, updates or deletes. After a change
' that succeeds, a Freash routine reloads the matching list, and that routine disposes the data
' object it is given. The dialog-opening buttons first check one character of the signed-in
' employee's authority string.
Option Explicit On 
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.IO
Partial Public Class ForMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "


#End Region

#Region " 共通サブルーチン・関数 "

#Region " 見積書 "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 見積書の追加処理
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub AddMit_H()
        ' Adds an estimate for the customer whose id is shown in lab_C_ID. The dialog collects a
        ' header (ProMit_H) and detail rows (ProDst_Mit_M), and only a Register result leads to
        ' the cap check, the insert and the grid reload. A blank id ends the call before any
        ' dialog is made, and text that CDec cannot read throws.
        Dim da As SqlMitsumori
        If Me.lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        'フォームの作成
        Dim frmMit As New ForEditMitsumori
        With frmMit
            .FormMode = ForEditMitsumori.EnumFormMode.Insert
            ' The dialog needs the customer id before SetForm prepares it. If SetForm returns
            ' False, the dialog is disposed without ever being shown.
            .SetC_Id = CDec(Me.lab_C_ID.Text.Trim())
            'フォームの初期処理
            If Not .SetForm() Then
                .Dispose()
                Exit Sub
            End If
            'フォームの表示
            .ShowDialog()
            '各見積情報の登録
            If .FormState = ForEditMitsumori.EnumFormEnd.Register Then
                ' da is created only after Register, so a cancelled dialog touches no data object.
                ' Finally disposes da whether the cap check, the insert or the reload ends the
                ' block.
                Try
                    da = New SqlMitsumori()
                    '最大登録数の制限
                    If Not WetherCanAdd("T_MITSUMORI_H", 5D, da, 0) Then
                        MsgBox("顧客の各履歴情報登録可能数は最大" & CStr(5D) & "件までです。", MsgBoxStyle.Information, "試用制限")
                        Exit Sub
                    End If
                    '登録処理
                    If da.InsertItem(.ProMit_H, .ProDst_Mit_M) Then
                        MsgBox("お見積書を追加しました。", MsgBoxStyle.Information, "お見積書履歴")
                        ' FreashDg_Mit_H disposes the data object passed to it, so this is the
                        ' last real use of da in this block.
                        FreashDg_Mit_H(CDec(Me.lab_C_ID.Text.Trim), da)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not da Is Nothing Then
                        da.Dispose()
                    End If
                    da = Nothing
                End Try
            End If
            .Dispose()
        End With
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 見積書の編集処理
    ''' </summary>
    ''' <remarks>
    ''' 1.選択された見積書に関連する請求書を同時に編集できる。
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub EditMit_H()
        ' Edits the estimate selected in dg_mitsumori. The dialog ends as Cancel, Register (update
        ' the header only) or Delete. It may also create an invoice, flagged by ProBln_Skyu, in
        ' which case the invoice grid is reloaded as well.
        Dim da As SqlMitsumori
        If Me.lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        ' CurrentRowIndex is -1 when the grid has no current row, for example when the list is
        ' empty, so no dialog is opened.
        If Me.dg_mitsumori.CurrentRowIndex = -1 Then
            Exit Sub
        End If
        'フォームの作成
        Dim frmMit As New ForEditMitsumori
        With frmMit
            .FormMode = ForEditMitsumori.EnumFormMode.Update
            .SetC_Id = CDec(Me.lab_C_ID.Text.Trim())
            ' Column 0 of the current row is read as the estimate number, because the list query
            ' in FreashDg_Mit_H selects M_NO first.
            .SetM_No = CDec(Me.dg_mitsumori.Item(Me.dg_mitsumori.CurrentRowIndex, 0))
            'フォームの初期処理
            If Not .SetForm() Then
                .Dispose()
                Exit Sub
            End If
            'フォームの表示
            .ShowDialog()
            Try
                da = New SqlMitsumori()
                ' Register and Delete are tested in separate Ifs, but FormState holds one value,
                ' so at most one of them runs.
                If Not .FormState = ForEditMitsumori.EnumFormEnd.Cancel Then
                    '見積書情報修正
                    If .FormState = ForEditMitsumori.EnumFormEnd.Register Then
                        If da.UpdateItem_H(.ProMit_H) Then
                            MsgBox("お見積書を修正しました。", MsgBoxStyle.Information, "お見積書履歴")
                            FreashDg_Mit_H(CDec(Me.lab_C_ID.Text.Trim), da)
                        End If
                    End If
                    '見積書情報削除（基本的には削除を禁止するが、
                    '「見積・請求内容」の変更の際は請求書との整合性を取るために必要。）
                    If .FormState = ForEditMitsumori.EnumFormEnd.Delete Then
                        ' The key is read again from the grid's current row. This is still the row
                        ' chosen before the modal dialog opened.
                        If da.DelItem_H(CDec(Me.dg_mitsumori.Item(Me.dg_mitsumori.CurrentRowIndex, 0))) Then
                            MsgBox("お見積書を削除しました。", MsgBoxStyle.Information, "お見積書履歴")
                            FreashDg_Mit_H(CDec(Me.lab_C_ID.Text.Trim), da)
                        End If
                    End If
                End If
                '見積書の内容変更に関して請求書を作成した場合
                If .ProBln_Skyu Then
                    ' ProBln_Skyu is checked outside the Cancel test, so an invoice made from the
                    ' dialog refreshes the invoice grid even when the estimate itself was left
                    ' unchanged.
                    FreashDg_skyu_H(CDec(Me.lab_C_ID.Text.Trim), da)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Finally
                If Not da Is Nothing Then
                    da.Dispose()
                End If
                da = Nothing
            End Try
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Reloads the estimate grid for customer cid. The query filters V_MITSUMORI_H2 by C_ID and
    ''' sorts by M_NO descending, so the highest number comes first; for cid 12 the filter reads
    ''' C_ID=12. Errors go to a message box, and Finally restores the cursor and disposes the passed
    ''' data object.
    ''' </summary>
    Private Function FreashDg_Mit_H(ByVal cid As Decimal, ByVal da_mits As SqlBasic)
        Try
            '見積書一覧の取得
            Me.Cursor = Cursors.WaitCursor
            Dim ds_tgl As New System.Data.DataSet
            ' The AS clauses rename NOUHIN_DATE and SUM_TOTAL_TAXIN, so dg_mitsumori_Fresh
            ' receives those columns under the suffixed names. The rows land in table
            ' T_MITSUMORI_H of ds_tgl.
            da_mits.GetItems("select M_NO,M_NAME,M_NAME,EMP_NAME,SHIHARAI_NAME,NOUHIN_DATE AS NOUHIN_DATE_YMD, SUM_TOTAL_TAXIN AS SUM_TOTAL_TAXIN_num from V_MITSUMORI_H2 where C_ID=" & CStr(cid) & " order by M_NO desc", ds_tgl, "T_MITSUMORI_H")
            Me.dg_mitsumori_Fresh(ds_tgl)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            Me.Cursor = Cursors.Default
            If Not da_mits Is Nothing Then
                da_mits.Dispose()
            End If
            da_mits = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Double-clicking the estimate grid opens the edit dialog for its current row. EditMit_H
    ''' returns early when no row is current.
    ''' </summary>
    Private Sub dg_mitsumori_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_mitsumori.DoubleClick
        EditMit_H()
    End Sub
#End Region

#Region " 請求書 "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 請求書の追加処理
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub AddSkyu_H()
        ' Adds an invoice in the same steps as AddMit_H. It uses the header ProSkyu_H and the
        ' detail ProDst_skyu_M, checks the 5-item cap against T_SEIKYU_H, and reloads the invoice
        ' grid.
        Dim da As SqlSeikyu
        If Me.lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        'フォームの作成
        Dim frmSkyu As New ForEditSkyu
        With frmSkyu
            .FormMode = ForEditSkyu.EnumFormMode.Insert
            .SetC_Id = CDec(Me.lab_C_ID.Text.Trim())
            'フォームの初期処理
            If Not .SetForm() Then
                .Dispose()
                Exit Sub
            End If
            'フォームの表示
            .ShowDialog()
            '請求書の登録
            If .FormState = ForEditSkyu.EnumFormEnd.Register Then
                Try
                    da = New SqlSeikyu()
                    '最大登録数の制限
                    If Not WetherCanAdd("T_SEIKYU_H", 5D, da, 0) Then
                        MsgBox("顧客の各履歴情報登録可能数は最大" & CStr(5D) & "件までです。", MsgBoxStyle.Information, "試用制限")
                        Exit Sub
                    End If
                    '登録処理
                    If da.InsertItem(.ProSkyu_H, .ProDst_skyu_M) Then
                        MsgBox("請求書を追加しました。", MsgBoxStyle.Information, "請求書履歴")
                        FreashDg_skyu_H(CDec(Me.lab_C_ID.Text.Trim), da)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not da Is Nothing Then
                        da.Dispose()
                    End If
                    da = Nothing
                End Try
            End If
            .Dispose()
        End With
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 請求書の編集処理
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub EditSkyu_H()
        ' Edits the invoice selected in dg_skyu. Unlike EditMit_H, it creates the data object only
        ' when the dialog did not end as Cancel, and it never reloads a second grid.
        Dim da As SqlSeikyu
        If Me.lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        If Me.dg_skyu.CurrentRowIndex = -1 Then
            Exit Sub
        End If
        'フォームの作成
        Dim frmSkyu As New ForEditSkyu
        With frmSkyu
            .FormMode = ForEditSkyu.EnumFormMode.Update
            .SetC_Id = CDec(Me.lab_C_ID.Text.Trim())
            ' Column 0 of the invoice grid is read as the invoice number, since S_NO is the first
            ' column of the list query. It is passed through SetM_No like the estimate number.
            .SetM_No = CDec(Me.dg_skyu.Item(Me.dg_skyu.CurrentRowIndex, 0))
            'フォームの初期処理
            If Not .SetForm() Then
                .Dispose()
                Exit Sub
            End If
            'フォームの表示
            .ShowDialog()
            If Not .FormState = ForEditSkyu.EnumFormEnd.Cancel Then
                Try
                    da = New SqlSeikyu()
                    '請求書情報修正
                    If .FormState = ForEditSkyu.EnumFormEnd.Register Then
                        If da.UpdateItem_H(.ProSkyu_H) Then
                            MsgBox("請求書を修正しました。", MsgBoxStyle.Information, "請求書履歴")
                            FreashDg_skyu_H(CDec(Me.lab_C_ID.Text.Trim), da)
                        End If
                    End If
                    '請求書情報削除（基本的には削除を禁止するが、
                    '「管理番号」の変更の際は取引履歴、売上計上との整合性を取るために必要。）
                    If .FormState = ForEditSkyu.EnumFormEnd.Delete Then
                        ' Delete removes the header whose number comes from the grid's current
                        ' row, and the list is reloaded only when DelItem_H returns True.
                        If da.DelItem_H(CDec(Me.dg_skyu.Item(Me.dg_skyu.CurrentRowIndex, 0))) Then
                            MsgBox("請求書を削除しました。", MsgBoxStyle.Information, "請求書履歴")
                            FreashDg_skyu_H(CDec(Me.lab_C_ID.Text.Trim), da)
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not da Is Nothing Then
                        da.Dispose()
                    End If
                    da = Nothing
                End Try
            End If
            .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Reloads the invoice grid the same way FreashDg_Mit_H reloads estimates. It takes rows of
    ''' V_SEIKYU_H2 for C_ID=cid, highest S_NO first, renames S_DATE to S_DATE_YMD and the total to
    ''' SUM_TOTAL_TAXIN_num, and disposes the passed data object in Finally.
    ''' </summary>
    Private Function FreashDg_skyu_H(ByVal cid As Decimal, ByVal da_skyu As SqlBasic)
        Try
            '請求書一覧の取得
            Me.Cursor = Cursors.WaitCursor
            Dim ds_skyuh As New System.Data.DataSet
            da_skyu.GetItems("select S_NO,S_NAME,SHIHARAI_NAME,EMP_NAME,S_DATE AS S_DATE_YMD, SUM_TOTAL_TAXIN AS SUM_TOTAL_TAXIN_num from V_SEIKYU_H2 where C_ID=" & CStr(cid) & " order by S_NO desc", ds_skyuh, "T_SEIKYU_H")
            Me.dg_skyu_Fresh(ds_skyuh)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            Me.Cursor = Cursors.Default
            If Not da_skyu Is Nothing Then
                da_skyu.Dispose()
            End If
            da_skyu = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Double-clicking the invoice grid edits its current row, and EditSkyu_H returns when there is
    ''' none.
    ''' </summary>
    Private Sub dg_skyu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg_skyu.DoubleClick
        EditSkyu_H()
    End Sub

#End Region

#Region " 資料ファイル "
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 資料ファイルの追加処理
    ''' </summary>
    ''' <remarks>
    ''' 1.「資料ファイルの処理の制限」
    ''' ②資料ファイルのコピー
    ''' ③DB登録処理
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub AddFiles()
        ' Registers a document file for the current customer. After Register it checks the 5-item
        ' cap on T_FILES, copies the file into the customer's folder under FileFolder when asked,
        ' then inserts the record and reloads the file list. A cap hit or an exception stops
        ' before the insert.
        Dim da As SqlFiles
        If Me.lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        'フォームの作成
        Dim frmFiles As New ForEditFiles
        With frmFiles
            .FormMode = ForEditFiles.EnumFormMode.Insert
            .SetC_Id = CDec(Me.lab_C_ID.Text.Trim())
            'フォームの初期処理
            If Not .SetForm() Then
                .Dispose()
                Exit Sub
            End If
            'フォームの表示
            .ShowDialog()
            If .FormState = ForEditFiles.EnumFormEnd.Register Then
                Try
                    da = New SqlFiles()
                    ' FormMode was set to Insert above, so the Else branch runs only if the dialog
                    ' switches its own mode to Update. That branch skips the cap check and updates
                    ' the record instead.
                    If .FormMode = ForEditFiles.EnumFormMode.Insert Then
                        '最大登録数の制限
                        If Not WetherCanAdd("T_FILES", 5D, da, 0) Then
                            MsgBox("顧客の各履歴情報登録可能数は最大" & CStr(5D) & "件までです。", MsgBoxStyle.Information, "試用制限")
                            Exit Sub
                        End If
                        ' With ProB_COPY = 0 the file is copied under its own name into the
                        ' customer's folder in FileFolder (FileFolder\C_ID), so another customer's
                        ' file of the same name is not overwritten. A missing source file is
                        ' skipped without notice and the record is still inserted.
                        If .ProMFile.ProB_COPY = 0 Then
                            ' If the FileFolder setting is absent the value is Nothing, and
                            ' Path.Combine throws, which the Catch below reports.
                            Dim C_Folder_Path As String = Path.Combine(System.Configuration.ConfigurationSettings.AppSettings("FileFolder"), CStr(.ProMFile.ProC_ID))
                            'C_Folder_Pathが存在しない場合、新しく作成する。
                            If Not Directory.Exists(C_Folder_Path) Then
                                ' Directory.CreateDirectory also creates any missing parent
                                ' folders, so FileFolder itself need not exist yet.
                                Directory.CreateDirectory(C_Folder_Path)
                            End If
                            If File.Exists(.ProMFile.ProPATH) Then
                                ' Overwrite is True, so a file whose name already exists in this
                                ' customer's folder replaces the earlier copy. For example,
                                ' FileFolder X:\Docs, C_ID 12 and ProPATH C:\tmp\a.pdf give
                                ' X:\Docs\12\a.pdf.
                                File.Copy(.ProMFile.ProPATH, C_Folder_Path & "\" & Path.GetFileName(.ProMFile.ProPATH), True)
                            End If
                        End If
                        ' The insert comes after the copy, so a copy error reaches the Catch and
                        ' no record is added.
                        If da.InsertItem(.ProMFile) Then
                            MsgBox("資料ファイルを追加しました。", MsgBoxStyle.Information, "資料ファイル")
                            FreashFile_View(CDec(Me.lab_C_ID.Text.Trim), da)
                        End If
                    Else
                        If .ProMFile.ProB_COPY = 0 Then
                            Dim C_Folder_Path As String = Path.Combine(System.Configuration.ConfigurationSettings.AppSettings("FileFolder"), CStr(.ProMFile.ProC_ID))
                            'C_Folder_Pathが存在しない場合、新しく作成する。
                            If Not Directory.Exists(C_Folder_Path) Then
                                Directory.CreateDirectory(C_Folder_Path)
                            End If
                            If File.Exists(.ProMFile.ProPATH) Then
                                ' The update branch uses the same folder layout as the insert
                                ' branch, so an update also replaces a same-named stored copy for
                                ' this customer.
                                File.Copy(.ProMFile.ProPATH, C_Folder_Path & "\" & Path.GetFileName(.ProMFile.ProPATH), True)
                            End If
                        End If
                        If da.UpdateItem(.ProMFile) Then
                            MsgBox("資料ファイルを修正しました。", MsgBoxStyle.Information, "資料ファイル")
                            FreashFile_View(CDec(Me.lab_C_ID.Text.Trim), da)
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not da Is Nothing Then
                        da.Dispose()
                    End If
                    da = Nothing
                End Try
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Opens the file dialog for the first selected list item and applies its result. Register
    ''' updates the record, Delete moves the stored copy to the backup folder and then deletes the
    ''' record, and Cancel changes nothing. When several items are selected, only the first is
    ''' edited.
    ''' </summary>
    Private Sub EditFiles()
        Dim da As SqlFiles
        Dim lvi As ListViewItem
        If Me.lab_C_ID.Text.Trim = "" Then
            Exit Sub
        End If
        If Me.FilesView.SelectedItems.Count() = 0 Then
            Exit Sub
        End If
        'フォームの作成
        Dim frmFiles As New ForEditFiles
        With frmFiles
            .FormMode = ForEditFiles.EnumFormMode.Update
            .SetC_Id = CDec(Me.lab_C_ID.Text.Trim())
            lvi = Me.FilesView.SelectedItems.Item(0)
            ' The file id is read from sub-item 6 of the selected item, so the list view must keep
            ' the id in that position. CDec throws if that cell is blank or not numeric.
            .SetFileId = CDec(lvi.SubItems(6).Text.Trim)
            'フォームの初期処理
            If Not .SetForm() Then
                .Dispose()
                Exit Sub
            End If
            'フォームの表示
            .ShowDialog()
            If Not .FormState = ForEditFiles.EnumFormEnd.Cancel Then
                Try
                    da = New SqlFiles()
                    '資料ファイルの修正登録
                    If .FormState = ForEditFiles.EnumFormEnd.Register Then
                        If da.UpdateItem(.ProMFile) Then
                            MsgBox("資料ファイルを修正しました。", MsgBoxStyle.Information, "資料ファイル")
                            FreashFile_View(CDec(Me.lab_C_ID.Text.Trim), da)
                        End If
                    End If
                    '資料ファイルの削除
                    '資料ファイルのコピー先のファイルも削除する。
                    '削除したファイルはバックアップフォルダへ移動する。
                    If .FormState = ForEditFiles.EnumFormEnd.Delete Then
                        ' The stored copy is looked up under ProFILE_NAME, while AddFiles names
                        ' the copy after the file part of ProPATH. The move happens only when a
                        ' file of that name is present; otherwise only the record is deleted.
                        Dim C_Folder_Path As String = Path.Combine(System.Configuration.ConfigurationSettings.AppSettings("FileFolder"), CStr(.ProMFile.ProC_ID))
                        '元のコピー先ファイルの存在を確認
                        If File.Exists(C_Folder_Path & "\" & .ProMFile.ProFILE_NAME) Then
                            Dim delFolder As String = System.Configuration.ConfigurationSettings.AppSettings("BackupFolder")
                            'delFolderが存在しない場合、新しく作成する。
                            If Not Directory.Exists(delFolder) Then
                                ' BackupFolder is created on first use, so the move below always
                                ' has a destination folder.
                                Directory.CreateDirectory(delFolder)
                            End If
                            'フォルダ内に同名のファイルが存在しないか確認する。
                            If File.Exists(delFolder & "\" & .ProMFile.ProFILE_NAME) Then
                                ' File.Move throws when the target already exists. An older backup
                                ' of the same name is therefore deleted first, so only the latest
                                ' removed copy is kept.
                                File.Delete(delFolder & "\" & .ProMFile.ProFILE_NAME)
                            End If
                            'コピー先ファイルの移動
                            File.Move(C_Folder_Path & "\" & .ProMFile.ProFILE_NAME, delFolder & "\" & .ProMFile.ProFILE_NAME)
                        End If
                        'DB上の削除
                        If da.DelFileitem(CDec(lvi.SubItems(6).Text.Trim)) Then
                            MsgBox("資料ファイルを削除しました。", MsgBoxStyle.Information, "資料ファイル")
                            FreashFile_View(CDec(Me.lab_C_ID.Text.Trim), da)
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
                Finally
                    If Not da Is Nothing Then
                        da.Dispose()
                    End If
                    da = Nothing
                End Try
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Reloads the file list for cid from T_FILES, highest FILE_ID first, by passing the data set
    ''' and the table name T_FILES to FreshFilesView. Like the grid reloads, it restores the cursor
    ''' and disposes the passed SqlFiles in Finally.
    ''' </summary>
    Private Function FreashFile_View(ByVal cid As Decimal, ByVal da_files As SqlFiles)
        Try
            '一覧表の表示
            Me.Cursor = Cursors.WaitCursor
            Dim ds As New System.Data.DataSet
            da_files.GetItems("select  FILE_ID,FILE_NAME,SZIE,TYPE,MODIFIED,BIKOU,PATH  from T_FILES where C_ID=" & CStr(cid) & " order by FILE_ID desc", ds, "T_FILES")
            Me.FreshFilesView(ds, "T_FILES")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            Me.Cursor = Cursors.Default
            If Not da_files Is Nothing Then
                da_files.Dispose()
            End If
            da_files = Nothing
        End Try
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''  ListViewデータをダブルクリックする
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub FilesView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilesView.DoubleClick
        ' Double-clicking a file entry opens the edit dialog for the first selected item, and
        ' EditFiles returns when nothing is selected.
        EditFiles()
    End Sub
#End Region
#End Region

#Region "イベント処理"
    Private Sub btn_addcustomer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_addcustomer.Click

        AddCustmoer()
    End Sub
    Private Sub btn_addaction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_addaction.Click
        AddAction()
    End Sub

    Private Sub btn_addcall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_addcall.Click
        AddCall()
    End Sub

    Private Sub btn_addvisit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_addvisit.Click
        Addvist()
    End Sub

    Private Sub btn_addbusiness_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_addbusiness.Click
        Addbusiness()
    End Sub

    ''' <summary>
    ''' The estimate, invoice and file add buttons call the routines above, each of which does
    ''' nothing while no customer is loaded.
    ''' </summary>
    Private Sub btn_addmitsumori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_addmitsumori.Click
        AddMit_H()
    End Sub

    Private Sub btn_addskyu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_addskyu.Click
        AddSkyu_H()
    End Sub

    Private Sub btn_add_files_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_add_files.Click
        AddFiles()
    End Sub

    Private Sub btn_dmevent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_dmevent.Click
        ' Opens the bulk notice-setting dialog. It is allowed only when the character at index 6
        ' of the authority string is not "0", so "11111101" is refused here. After a Register
        ' result with a customer loaded, FormAction picks which of the customer's history grids is
        ' reloaded.
        Dim da As SqlBasic
        Dim frmdmeven As ForDmevent
        Dim msg As String = EMPLOYEE_ing.ProAUTHORITY
        ' Substring needs at least seven characters in the authority string. Any character other
        ' than "0" at this position allows the dialog.
        If msg.Substring(6, 1) = "0" Then
            MsgBox("操作権限がありません。", MsgBoxStyle.Information, "お知らせ情報一括設定")
            Exit Sub
        End If
        Try
            frmdmeven = New ForDmevent()
            frmdmeven.ShowDialog()
            If Not frmdmeven.FormState() = ForDmevent.EnumFormEnd.Register Then
                Exit Sub
            End If
            ' The customer check comes after the dialog, so the bulk setting still applies when no
            ' customer is loaded; only the reload is skipped. Exit Sub inside Try still runs
            ' Finally, which disposes the dialog.
            If Me.lab_C_ID.Text.Trim = "" Then
                Exit Sub
            End If
            '更新後のデータ再取得
            da = New SqlBasic()
            ' A FormAction outside the four listed cases reloads nothing, and da is then disposed
            ' unused in Finally.
            Select Case frmdmeven.FormAction
                Case ForDmevent.EnumFormAction.taction    'アクション履歴の情報を取得
                    Me.FreashDg_Action(CDec(Me.lab_C_ID.Text.Trim), da)
                Case ForDmevent.EnumFormAction.tbusness    '相談対応履歴の情報を取得
                    Me.FreashDg_Business(CDec(Me.lab_C_ID.Text.Trim), da)
                Case ForDmevent.EnumFormAction.tcall    '架電履歴の情報を取得
                    Me.FreashDg_Call(CDec(Me.lab_C_ID.Text.Trim), da)
                Case ForDmevent.EnumFormAction.tvisit  '訪問履歴の情報を取得
                    Me.FreashDg_Vist(CDec(Me.lab_C_ID.Text.Trim), da)
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not frmdmeven Is Nothing Then
                frmdmeven.Dispose()
            End If
            frmdmeven = Nothing
            ' da is still Nothing when the method leaves before creating it, so this test decides
            ' whether there is anything to dispose.
            If Not da Is Nothing Then
                da.Dispose()
            End If
            da = Nothing
        End Try
    End Sub

    Private Sub btn_set_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_set.Click
        ' Opens master maintenance when the character at index 7 of the authority string is not
        ' "0"; with "11111101" it is allowed. No customer grid is reloaded afterwards.
        Dim frmset As ForSet
        Dim msg As String = EMPLOYEE_ing.ProAUTHORITY
        If msg.Substring(7, 1) = "0" Then
            MsgBox("操作権限がありません。", MsgBoxStyle.Information, "マスタメンテナンス")
            Exit Sub
        End If

        Try
            frmset = New ForSet()
            '初期処理
            With frmset
                ' When SetForm returns False the dialog is never shown, and Exit Sub still passes
                ' through Finally.
                If Not .SetForm() Then
                    .Dispose()
                    Exit Sub
                End If
            End With
            frmset.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not frmset Is Nothing Then
                frmset.Dispose()
            End If
            frmset = Nothing
        End Try
    End Sub

    Private Sub btn_customerlist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_customerlist.Click
        ' Opens the customer list dialog when the character at index 5 of the authority string is
        ' not "0". It reloads a history grid by FormAction as btn_dmevent_Click does, but only
        ' after a Register result and with a customer loaded.
        Dim frmcstm As ForGetCustomersList
        Dim da As SqlBasic
        Dim msg As String = EMPLOYEE_ing.ProAUTHORITY
        If msg.Substring(5, 1) = "0" Then
            MsgBox("操作権限がありません。", MsgBoxStyle.Information, "顧客リスト")
            Exit Sub
        End If
        Try
            frmcstm = New ForGetCustomersList()
            '初期処理
            With frmcstm
                If Not .SetForm() Then
                    .Dispose()
                    Exit Sub
                End If
                .ShowDialog()
                If .FormState = ForGetCustomersList.EnumFormEnd.Register Then
                    '最新に更新
                    If Me.lab_C_ID.Text.Trim = "" Then
                        Exit Sub
                    End If
                    '更新後のデータ再取得
                    da = New SqlBasic()
                    Select Case .FormAction
                        Case ForGetCustomersList.EnumFormAction.taction    'アクション履歴の情報を取得
                            Me.FreashDg_Action(CDec(Me.lab_C_ID.Text.Trim), da)
                        Case ForGetCustomersList.EnumFormAction.tbusness    '相談対応履歴の情報を取得
                            Me.FreashDg_Business(CDec(Me.lab_C_ID.Text.Trim), da)
                        Case ForGetCustomersList.EnumFormAction.tcall    '架電履歴の情報を取得
                            Me.FreashDg_Call(CDec(Me.lab_C_ID.Text.Trim), da)
                        Case ForGetCustomersList.EnumFormAction.tvisit  '訪問履歴の情報を取得
                            Me.FreashDg_Vist(CDec(Me.lab_C_ID.Text.Trim), da)
                    End Select
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not frmcstm Is Nothing Then
                frmcstm.Dispose()
            End If
            frmcstm = Nothing
        End Try
    End Sub

#End Region

End Class
