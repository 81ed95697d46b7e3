''' <summary>
''' Modal editor for one document attached to a customer (T_FILES). Set FormMode, SetC_Id and,
''' for Update, SetFileId, call SetForm, then show the form. Afterwards read FormState and, on
''' Register or Delete, ProMFile. The form only reports the outcome; ForMain copies or moves the
''' file and writes or deletes the record itself. FileInfo is the model class, not System.IO's.
''' </summary>
Public Class ForEditFiles
    Inherits System.Windows.Forms.Form

#Region " 変数 "
    Public Enum EnumFormMode
        Insert = 0
        Update = 1
    End Enum

    Public Enum EnumFormEnd
        Register = 0
        Delete = 1
        Cancel = 2
    End Enum

    Private menmFormMode As EnumFormMode
    ''' <summary>
    ''' Starts as Cancel, so any exit other than OK or Delete reports Cancel.
    ''' </summary>
    Private menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel

    Private mfile As FileInfo
    Private mc_id As Decimal
    Private mfile_id As Decimal
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " プロパティ "
    ''' <summary>
    ''' Readable too: AddFiles reads it back after the dialog to choose insert or update.
    ''' </summary>
    Public Property FormMode() As EnumFormMode
        Get
            Return menmFormMode
        End Get
        Set(ByVal Value As EnumFormMode)
            menmFormMode = Value
        End Set
    End Property
    Public ReadOnly Property FormState() As EnumFormEnd
        Get
            Return menmFormEnd
        End Get
    End Property
    Public ReadOnly Property ProMFile() As FileInfo
        Get
            Return mfile
        End Get
    End Property
    Public WriteOnly Property SetC_Id() As Decimal
        Set(ByVal Value As Decimal)
            mc_id = Value
        End Set
    End Property
    Public WriteOnly Property SetFileId() As Decimal
        Set(ByVal Value As Decimal)
            mfile_id = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' For Update, loads the record by FILE_ID; its file stays as registered, so only the memo
    ''' can change. Returns False when the record is gone or anything fails.
    ''' </summary>
    Public Function SetForm() As Boolean
        Dim db As SqlFiles
        Dim bret As Boolean = False

        Try
            With Me
                If Me.menmFormMode = EnumFormMode.Update Then
                    db = New SqlFiles
                    mfile = db.GetItemByKey(mfile_id)
                    If mfile Is Nothing Then Exit Try
                    ' The copy in FileFolder is named after the registered file, so the file and
                    ' the copy choice are kept.
                    Me.btn_select.Enabled = False
                    Me.ckb_B_COPY.Enabled = False
                    .Text = "   資料ファイルを修正"
                Else
                    ' A new record has nothing stored to delete.
                    Me.btn_del.Visible = False
                    .Text = "   資料ファイルを新規追加"
                End If

                .BackColor = System.Drawing.Color.FromArgb(250, 247, 238)
                bret = True
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            If Not (db Is Nothing) Then db.Dispose()
            db = Nothing
        End Try
        Return bret
    End Function

    Private Sub ClearFileControls()
        Me.txt_PATH.Text = ""
        Me.lab_FILE_NAME.Text = ""
        Me.lab_SZIE.Text = ""
        Me.lab_TYPE.Text = ""
        Me.lab_MODIFIED.Text = ""
        ' 0 = copy into FileFolder, the default for a new document.
        Me.ckb_B_COPY.Checked = True
        Me.txt_BIKOU.Text = ""
    End Sub

    Private Sub SetFileControls(ByVal fileitem As FileInfo)
        With fileitem
            Me.txt_PATH.Text = .ProPATH
            ShowFileValues(.ProFILE_NAME, .ProSZIE, .ProTYPE, .ProMODIFIED)
            Me.ckb_B_COPY.Checked = (.ProB_COPY = 0)
            Me.txt_BIKOU.Text = .ProBIKOU
        End With
    End Sub

    Private Sub ShowFileValues(ByVal name As String, ByVal size As Double, ByVal type As String, ByVal modified As DateTime)
        Me.lab_FILE_NAME.Text = name
        Me.lab_SZIE.Text = String.Format("{0:#,##0}", size)
        Me.lab_TYPE.Text = type
        Me.lab_MODIFIED.Text = CStr(modified)
    End Sub

    ''' <summary>
    ''' The file type shown in the list: the extension in capitals, e.g. "report.pdf" gives
    ''' "PDF ファイル".
    ''' </summary>
    Private Function GetFileType(ByVal filename As String) As String
        Dim ext As String = System.IO.Path.GetExtension(filename).TrimStart("."c).ToUpper
        If ext = "" Then Return "ファイル"
        Return ext & " ファイル"
    End Function

    ''' <summary>
    ''' Size in KB, rounded up as the files list shows it (サイズ(KB)).
    ''' </summary>
    Private Function GetFileSize(ByVal fi As System.IO.FileInfo) As Double
        Return Math.Ceiling(fi.Length / 1024)
    End Function

    Private Sub SetFileItem()
        ' On Update the loaded record is overwritten in place, so FILE_ID, C_ID and the file stay.
        If Me.menmFormMode = EnumFormMode.Insert Then
            Dim fi As New System.IO.FileInfo(Me.txt_PATH.Text.Trim)
            mfile = New FileInfo
            With mfile
                .ProC_ID = mc_id
                .ProPATH = fi.FullName
                ' ForMain copies the file into FileFolder under this name and looks for it there on
                ' delete.
                .ProFILE_NAME = fi.Name
                .ProSZIE = GetFileSize(fi)
                .ProTYPE = GetFileType(fi.Name)
                .ProMODIFIED = fi.LastWriteTime
                .ProEMPLOYEE = EMPLOYEE_ing.ProEMP_ID
                If Me.ckb_B_COPY.Checked Then
                    .ProB_COPY = 0
                Else
                    .ProB_COPY = 1
                End If
            End With
        End If
        With mfile
            .ProBIKOU = Me.txt_BIKOU.Text.Trim
            .ProC_UPDATE = Now
        End With
    End Sub

    Private Function CheckFileValues() As Boolean
        CheckFileValues = False

        If Me.menmFormMode = EnumFormMode.Insert Then
            If Me.txt_PATH.Text.Trim = "" OrElse Not System.IO.File.Exists(Me.txt_PATH.Text.Trim) Then
                MsgBox("資料ファイルを選択してください。", MsgBoxStyle.Information, "資料ファイル")
                Me.btn_select.Focus()
                Exit Function
            End If
        End If

        CheckFileValues = True
    End Function

    Private Sub btn_select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_select.Click
        Me.ofd_file.FileName = ""
        If Me.ofd_file.ShowDialog(Me) = DialogResult.OK Then
            Me.txt_PATH.Text = Me.ofd_file.FileName
        End If
    End Sub

    ''' <summary>
    ''' Shows the name, size, type and date of the chosen file as they will be registered.
    ''' </summary>
    Private Sub txt_PATH_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_PATH.TextChanged
        If Me.menmFormMode <> EnumFormMode.Insert Then Exit Sub
        If Not System.IO.File.Exists(Me.txt_PATH.Text.Trim) Then Exit Sub
        Dim fi As New System.IO.FileInfo(Me.txt_PATH.Text.Trim)
        ShowFileValues(fi.Name, GetFileSize(fi), GetFileType(fi.Name), fi.LastWriteTime)
    End Sub

    Private Sub btn_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Edit.Click
        Try
            If CheckFileValues() = False Then Exit Sub
            SetFileItem()
            Me.menmFormEnd = EnumFormEnd.Register
            ' Hidden rather than closed, so the caller can still read FormState and ProMFile.
            Me.Hide()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    Private Sub btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_del.Click
        ' ProMFile keeps the loaded record: ForMain moves its copy to BackupFolder by FILE_NAME.
        If MsgBox("資料ファイルを削除します、よろしいですか。", MsgBoxStyle.OKCancel, "資料ファイル") <> MsgBoxResult.OK Then Exit Sub
        Me.menmFormEnd = EnumFormEnd.Delete
        Me.Hide()
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Hide()
    End Sub

    Private Sub ForEditFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ClearFileControls()
            ' mfile was loaded by SetForm, so SetForm must run before the form is shown.
            If Me.menmFormMode = EnumFormMode.Update Then
                SetFileControls(mfile)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves to the next control; the memo keeps Enter for its own new lines.
    ''' </summary>
    Private Sub Control_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles txt_PATH.KeyDown, ckb_B_COPY.KeyDown
        If e.KeyCode = Keys.Enter Then SelectNextControl(Me.ActiveControl, True, True, True, True)
    End Sub

    Private Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles txt_PATH.GotFocus, txt_BIKOU.GotFocus
        SetControlBackColor(sender)
    End Sub

    Private Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles txt_PATH.LostFocus, txt_BIKOU.LostFocus
        CleanControlBackColor(sender)
    End Sub
End Class
