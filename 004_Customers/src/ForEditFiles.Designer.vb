<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForEditFiles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_PATH As System.Windows.Forms.TextBox
    Friend WithEvents btn_select As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lab_FILE_NAME As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lab_SZIE As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lab_TYPE As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lab_MODIFIED As System.Windows.Forms.Label
    Friend WithEvents ckb_B_COPY As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_BIKOU As System.Windows.Forms.TextBox
    Friend WithEvents btn_Edit As System.Windows.Forms.Button
    Friend WithEvents btn_del As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents ofd_file As System.Windows.Forms.OpenFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForEditFiles))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_PATH = New System.Windows.Forms.TextBox
        Me.btn_select = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lab_FILE_NAME = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lab_SZIE = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lab_TYPE = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lab_MODIFIED = New System.Windows.Forms.Label
        Me.ckb_B_COPY = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt_BIKOU = New System.Windows.Forms.TextBox
        Me.btn_Edit = New System.Windows.Forms.Button
        Me.btn_del = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.ofd_file = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "ファイル"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_PATH
        '
        Me.txt_PATH.Location = New System.Drawing.Point(104, 16)
        Me.txt_PATH.ReadOnly = True
        Me.txt_PATH.Name = "txt_PATH"
        Me.txt_PATH.Size = New System.Drawing.Size(272, 19)
        Me.txt_PATH.TabIndex = 0
        Me.txt_PATH.Text = ""
        '
        'btn_select
        '
        Me.btn_select.Location = New System.Drawing.Point(384, 14)
        Me.btn_select.Name = "btn_select"
        Me.btn_select.Size = New System.Drawing.Size(64, 23)
        Me.btn_select.TabIndex = 1
        Me.btn_select.Text = "参照..."
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 101
        Me.Label2.Text = "ファイル名"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lab_FILE_NAME
        '
        Me.lab_FILE_NAME.BackColor = System.Drawing.Color.Transparent
        Me.lab_FILE_NAME.Location = New System.Drawing.Point(104, 46)
        Me.lab_FILE_NAME.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_FILE_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lab_FILE_NAME.Name = "lab_FILE_NAME"
        Me.lab_FILE_NAME.Size = New System.Drawing.Size(272, 20)
        Me.lab_FILE_NAME.TabIndex = 102
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(8, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 103
        Me.Label3.Text = "サイズ(KB)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lab_SZIE
        '
        Me.lab_SZIE.BackColor = System.Drawing.Color.Transparent
        Me.lab_SZIE.Location = New System.Drawing.Point(104, 74)
        Me.lab_SZIE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_SZIE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lab_SZIE.Name = "lab_SZIE"
        Me.lab_SZIE.Size = New System.Drawing.Size(96, 20)
        Me.lab_SZIE.TabIndex = 104
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(8, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 105
        Me.Label4.Text = "ファイルタイプ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lab_TYPE
        '
        Me.lab_TYPE.BackColor = System.Drawing.Color.Transparent
        Me.lab_TYPE.Location = New System.Drawing.Point(104, 102)
        Me.lab_TYPE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_TYPE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lab_TYPE.Name = "lab_TYPE"
        Me.lab_TYPE.Size = New System.Drawing.Size(160, 20)
        Me.lab_TYPE.TabIndex = 106
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(8, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 107
        Me.Label5.Text = "更新日時"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lab_MODIFIED
        '
        Me.lab_MODIFIED.BackColor = System.Drawing.Color.Transparent
        Me.lab_MODIFIED.Location = New System.Drawing.Point(104, 130)
        Me.lab_MODIFIED.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_MODIFIED.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lab_MODIFIED.Name = "lab_MODIFIED"
        Me.lab_MODIFIED.Size = New System.Drawing.Size(160, 20)
        Me.lab_MODIFIED.TabIndex = 108
        '
        'ckb_B_COPY
        '
        Me.ckb_B_COPY.Location = New System.Drawing.Point(104, 156)
        Me.ckb_B_COPY.Name = "ckb_B_COPY"
        Me.ckb_B_COPY.Size = New System.Drawing.Size(272, 24)
        Me.ckb_B_COPY.TabIndex = 2
        Me.ckb_B_COPY.Text = "資料フォルダにコピーする"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(8, 188)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 109
        Me.Label6.Text = "備考"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_BIKOU
        '
        Me.txt_BIKOU.Location = New System.Drawing.Point(104, 188)
        Me.txt_BIKOU.Multiline = True
        Me.txt_BIKOU.Name = "txt_BIKOU"
        Me.txt_BIKOU.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_BIKOU.Size = New System.Drawing.Size(344, 96)
        Me.txt_BIKOU.TabIndex = 3
        Me.txt_BIKOU.Text = ""
        '
        'btn_Edit
        '
        Me.btn_Edit.Location = New System.Drawing.Point(204, 300)
        Me.btn_Edit.Name = "btn_Edit"
        Me.btn_Edit.Size = New System.Drawing.Size(80, 23)
        Me.btn_Edit.TabIndex = 4
        Me.btn_Edit.Text = "OK"
        '
        'btn_del
        '
        Me.btn_del.Location = New System.Drawing.Point(286, 300)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(80, 23)
        Me.btn_del.TabIndex = 5
        Me.btn_del.Text = "削除"
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(368, 300)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 23)
        Me.btn_cancel.TabIndex = 6
        Me.btn_cancel.Text = "キャンセル"
        '
        'ofd_file
        '
        Me.ofd_file.Filter = "すべてのファイル (*.*)|*.*"
        Me.ofd_file.Title = "資料ファイルを選択"
        '
        'ForEditFiles
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(472, 340)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_del)
        Me.Controls.Add(Me.btn_Edit)
        Me.Controls.Add(Me.txt_BIKOU)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ckb_B_COPY)
        Me.Controls.Add(Me.lab_MODIFIED)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lab_TYPE)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lab_SZIE)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lab_FILE_NAME)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn_select)
        Me.Controls.Add(Me.txt_PATH)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForEditFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
