<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForEditAction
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

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmb_SALES_ACT As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtp_ACT_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents rdb_have As System.Windows.Forms.RadioButton
    Friend WithEvents rdb_no As System.Windows.Forms.RadioButton
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cmb_event As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmb_employee_action As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt_MEMO_ACTION As System.Windows.Forms.TextBox
    Friend WithEvents btn_Edit As System.Windows.Forms.Button
    Friend WithEvents btn_del As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForEditAction))
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmb_SALES_ACT = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.dtp_ACT_DATE = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.rdb_have = New System.Windows.Forms.RadioButton
        Me.rdb_no = New System.Windows.Forms.RadioButton
        Me.Label29 = New System.Windows.Forms.Label
        Me.cmb_event = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmb_employee_action = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txt_MEMO_ACTION = New System.Windows.Forms.TextBox
        Me.btn_Edit = New System.Windows.Forms.Button
        Me.btn_del = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(26, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 17)
        Me.Label5.TabIndex = 283
        Me.Label5.Text = "販売促進活動"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_SALES_ACT
        '
        Me.cmb_SALES_ACT.BackColor = System.Drawing.Color.White
        Me.cmb_SALES_ACT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SALES_ACT.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_SALES_ACT.Location = New System.Drawing.Point(112, 24)
        Me.cmb_SALES_ACT.Name = "cmb_SALES_ACT"
        Me.cmb_SALES_ACT.Size = New System.Drawing.Size(112, 20)
        Me.cmb_SALES_ACT.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(240, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 17)
        Me.Label6.TabIndex = 288
        Me.Label6.Text = "実施日"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtp_ACT_DATE
        '
        Me.dtp_ACT_DATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_ACT_DATE.Location = New System.Drawing.Point(290, 24)
        Me.dtp_ACT_DATE.Name = "dtp_ACT_DATE"
        Me.dtp_ACT_DATE.Size = New System.Drawing.Size(112, 19)
        Me.dtp_ACT_DATE.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(26, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 289
        Me.Label7.Text = "顧客反応"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdb_have
        '
        Me.rdb_have.Checked = True
        Me.rdb_have.Location = New System.Drawing.Point(112, 48)
        Me.rdb_have.Name = "rdb_have"
        Me.rdb_have.Size = New System.Drawing.Size(56, 24)
        Me.rdb_have.TabIndex = 2
        Me.rdb_have.TabStop = True
        Me.rdb_have.Text = "有り"
        '
        'rdb_no
        '
        Me.rdb_no.Location = New System.Drawing.Point(168, 48)
        Me.rdb_no.Name = "rdb_no"
        Me.rdb_no.Size = New System.Drawing.Size(56, 24)
        Me.rdb_no.TabIndex = 3
        Me.rdb_no.Text = "無し"
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(26, 82)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(80, 16)
        Me.Label29.TabIndex = 304
        Me.Label29.Text = "案内ID"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_event
        '
        Me.cmb_event.BackColor = System.Drawing.Color.White
        Me.cmb_event.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_event.Location = New System.Drawing.Point(112, 80)
        Me.cmb_event.Name = "cmb_event"
        Me.cmb_event.Size = New System.Drawing.Size(176, 20)
        Me.cmb_event.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(26, 114)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 290
        Me.Label8.Text = "対応スタッフ"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_employee_action
        '
        Me.cmb_employee_action.BackColor = System.Drawing.Color.White
        Me.cmb_employee_action.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee_action.Location = New System.Drawing.Point(112, 112)
        Me.cmb_employee_action.Name = "cmb_employee_action"
        Me.cmb_employee_action.Size = New System.Drawing.Size(112, 20)
        Me.cmb_employee_action.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(26, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 291
        Me.Label10.Text = "メモ"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_MEMO_ACTION
        '
        Me.txt_MEMO_ACTION.Location = New System.Drawing.Point(112, 144)
        Me.txt_MEMO_ACTION.Multiline = True
        Me.txt_MEMO_ACTION.Name = "txt_MEMO_ACTION"
        Me.txt_MEMO_ACTION.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_MEMO_ACTION.Size = New System.Drawing.Size(290, 104)
        Me.txt_MEMO_ACTION.TabIndex = 6
        Me.txt_MEMO_ACTION.Text = ""
        '
        'btn_Edit
        '
        Me.btn_Edit.Location = New System.Drawing.Point(158, 264)
        Me.btn_Edit.Name = "btn_Edit"
        Me.btn_Edit.Size = New System.Drawing.Size(80, 23)
        Me.btn_Edit.TabIndex = 7
        Me.btn_Edit.Text = "OK"
        '
        'btn_del
        '
        Me.btn_del.Location = New System.Drawing.Point(240, 264)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(80, 23)
        Me.btn_del.TabIndex = 8
        Me.btn_del.Text = "削除"
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(322, 264)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 23)
        Me.btn_cancel.TabIndex = 9
        Me.btn_cancel.Text = "キャンセル"
        '
        'ForEditAction
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(432, 304)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_del)
        Me.Controls.Add(Me.btn_Edit)
        Me.Controls.Add(Me.txt_MEMO_ACTION)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmb_employee_action)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmb_event)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.rdb_no)
        Me.Controls.Add(Me.rdb_have)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.dtp_ACT_DATE)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmb_SALES_ACT)
        Me.Controls.Add(Me.Label5)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForEditAction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
