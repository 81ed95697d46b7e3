<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForEditCall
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

    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmb_CALL_KUBUN As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents dtp_CALL_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmb_CALL_VAL As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmb_RECV As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmb_employee_call As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmb_SOLUTE As System.Windows.Forms.ComboBox
    Friend WithEvents ckb_SOL_DATE As System.Windows.Forms.CheckBox
    Friend WithEvents dtp_SOL_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txt_MEMO_CALL As System.Windows.Forms.TextBox
    Friend WithEvents btn_Edit As System.Windows.Forms.Button
    Friend WithEvents btn_del As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForEditCall))
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmb_CALL_KUBUN = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.dtp_CALL_DATE = New System.Windows.Forms.DateTimePicker
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmb_CALL_VAL = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmb_RECV = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmb_employee_call = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmb_SOLUTE = New System.Windows.Forms.ComboBox
        Me.ckb_SOL_DATE = New System.Windows.Forms.CheckBox
        Me.dtp_SOL_DATE = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.txt_MEMO_CALL = New System.Windows.Forms.TextBox
        Me.btn_Edit = New System.Windows.Forms.Button
        Me.btn_del = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(5, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 16)
        Me.Label17.TabIndex = 285
        Me.Label17.Text = "問い合わせ区分"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_CALL_KUBUN
        '
        Me.cmb_CALL_KUBUN.BackColor = System.Drawing.Color.White
        Me.cmb_CALL_KUBUN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_CALL_KUBUN.Location = New System.Drawing.Point(104, 16)
        Me.cmb_CALL_KUBUN.Name = "cmb_CALL_KUBUN"
        Me.cmb_CALL_KUBUN.Size = New System.Drawing.Size(112, 20)
        Me.cmb_CALL_KUBUN.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(221, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 16)
        Me.Label16.TabIndex = 296
        Me.Label16.Text = "問い合わせ日付"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtp_CALL_DATE
        '
        Me.dtp_CALL_DATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_CALL_DATE.Location = New System.Drawing.Point(320, 16)
        Me.dtp_CALL_DATE.Name = "dtp_CALL_DATE"
        Me.dtp_CALL_DATE.Size = New System.Drawing.Size(112, 19)
        Me.dtp_CALL_DATE.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(1, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 16)
        Me.Label15.TabIndex = 297
        Me.Label15.Text = "問い合わせ内容"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_CALL_VAL
        '
        Me.cmb_CALL_VAL.BackColor = System.Drawing.Color.White
        Me.cmb_CALL_VAL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_CALL_VAL.Location = New System.Drawing.Point(104, 48)
        Me.cmb_CALL_VAL.Name = "cmb_CALL_VAL"
        Me.cmb_CALL_VAL.Size = New System.Drawing.Size(112, 20)
        Me.cmb_CALL_VAL.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(261, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 298
        Me.Label14.Text = "受付方法"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_RECV
        '
        Me.cmb_RECV.BackColor = System.Drawing.Color.White
        Me.cmb_RECV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_RECV.Location = New System.Drawing.Point(320, 48)
        Me.cmb_RECV.Name = "cmb_RECV"
        Me.cmb_RECV.Size = New System.Drawing.Size(112, 20)
        Me.cmb_RECV.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(21, 82)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 300
        Me.Label12.Text = "対応スタッフ"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_employee_call
        '
        Me.cmb_employee_call.BackColor = System.Drawing.Color.White
        Me.cmb_employee_call.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee_call.Location = New System.Drawing.Point(104, 80)
        Me.cmb_employee_call.Name = "cmb_employee_call"
        Me.cmb_employee_call.Size = New System.Drawing.Size(112, 20)
        Me.cmb_employee_call.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(285, 82)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 16)
        Me.Label13.TabIndex = 299
        Me.Label13.Text = "解決"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_SOLUTE
        '
        Me.cmb_SOLUTE.BackColor = System.Drawing.Color.White
        Me.cmb_SOLUTE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SOLUTE.Location = New System.Drawing.Point(320, 80)
        Me.cmb_SOLUTE.Name = "cmb_SOLUTE"
        Me.cmb_SOLUTE.Size = New System.Drawing.Size(112, 20)
        Me.cmb_SOLUTE.TabIndex = 5
        '
        'ckb_SOL_DATE
        '
        Me.ckb_SOL_DATE.Location = New System.Drawing.Point(37, 110)
        Me.ckb_SOL_DATE.Name = "ckb_SOL_DATE"
        Me.ckb_SOL_DATE.Size = New System.Drawing.Size(64, 24)
        Me.ckb_SOL_DATE.TabIndex = 6
        Me.ckb_SOL_DATE.Text = "解決日"
        '
        'dtp_SOL_DATE
        '
        Me.dtp_SOL_DATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_SOL_DATE.Location = New System.Drawing.Point(104, 112)
        Me.dtp_SOL_DATE.Name = "dtp_SOL_DATE"
        Me.dtp_SOL_DATE.Size = New System.Drawing.Size(112, 19)
        Me.dtp_SOL_DATE.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(21, 144)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 16)
        Me.Label9.TabIndex = 301
        Me.Label9.Text = "メモ"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_MEMO_CALL
        '
        Me.txt_MEMO_CALL.Location = New System.Drawing.Point(104, 144)
        Me.txt_MEMO_CALL.Multiline = True
        Me.txt_MEMO_CALL.Name = "txt_MEMO_CALL"
        Me.txt_MEMO_CALL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_MEMO_CALL.Size = New System.Drawing.Size(328, 136)
        Me.txt_MEMO_CALL.TabIndex = 8
        Me.txt_MEMO_CALL.Text = ""
        '
        'btn_Edit
        '
        Me.btn_Edit.Location = New System.Drawing.Point(204, 296)
        Me.btn_Edit.Name = "btn_Edit"
        Me.btn_Edit.Size = New System.Drawing.Size(80, 23)
        Me.btn_Edit.TabIndex = 9
        Me.btn_Edit.Text = "OK"
        '
        'btn_del
        '
        Me.btn_del.Location = New System.Drawing.Point(286, 296)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(80, 23)
        Me.btn_del.TabIndex = 10
        Me.btn_del.Text = "削除"
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(368, 296)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 23)
        Me.btn_cancel.TabIndex = 11
        Me.btn_cancel.Text = "キャンセル"
        '
        'ForEditCall
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(464, 336)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_del)
        Me.Controls.Add(Me.btn_Edit)
        Me.Controls.Add(Me.txt_MEMO_CALL)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.dtp_SOL_DATE)
        Me.Controls.Add(Me.ckb_SOL_DATE)
        Me.Controls.Add(Me.cmb_SOLUTE)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmb_employee_call)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cmb_RECV)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmb_CALL_VAL)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.dtp_CALL_DATE)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cmb_CALL_KUBUN)
        Me.Controls.Add(Me.Label17)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForEditCall"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
