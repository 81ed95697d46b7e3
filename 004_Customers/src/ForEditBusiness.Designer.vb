<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForEditBusiness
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

    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmb_B_STATUS As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents dtp_B_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txt_B_NAME As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmb_B_JUCHU As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmb_employee_business As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txt_MEMO_BUSINESS As System.Windows.Forms.TextBox
    Friend WithEvents btn_Edit As System.Windows.Forms.Button
    Friend WithEvents btn_del As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForEditBusiness))
        Me.Label28 = New System.Windows.Forms.Label
        Me.cmb_B_STATUS = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.dtp_B_DATE = New System.Windows.Forms.DateTimePicker
        Me.Label26 = New System.Windows.Forms.Label
        Me.txt_B_NAME = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.cmb_B_JUCHU = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmb_employee_business = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txt_MEMO_BUSINESS = New System.Windows.Forms.TextBox
        Me.btn_Edit = New System.Windows.Forms.Button
        Me.btn_del = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(3, 26)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 16)
        Me.Label28.TabIndex = 285
        Me.Label28.Text = "交渉ステータス"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_B_STATUS
        '
        Me.cmb_B_STATUS.BackColor = System.Drawing.Color.White
        Me.cmb_B_STATUS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_B_STATUS.Location = New System.Drawing.Point(104, 24)
        Me.cmb_B_STATUS.Name = "cmb_B_STATUS"
        Me.cmb_B_STATUS.Size = New System.Drawing.Size(112, 20)
        Me.cmb_B_STATUS.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(230, 26)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(64, 16)
        Me.Label27.TabIndex = 293
        Me.Label27.Text = "交渉日付"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtp_B_DATE
        '
        Me.dtp_B_DATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_B_DATE.Location = New System.Drawing.Point(296, 24)
        Me.dtp_B_DATE.Name = "dtp_B_DATE"
        Me.dtp_B_DATE.Size = New System.Drawing.Size(112, 19)
        Me.dtp_B_DATE.TabIndex = 1
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(3, 60)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 16)
        Me.Label26.TabIndex = 294
        Me.Label26.Text = "交渉案件名"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_B_NAME
        '
        Me.txt_B_NAME.Location = New System.Drawing.Point(104, 58)
        Me.txt_B_NAME.MaxLength = 32
        Me.txt_B_NAME.Name = "txt_B_NAME"
        Me.txt_B_NAME.Size = New System.Drawing.Size(112, 19)
        Me.txt_B_NAME.TabIndex = 2
        Me.txt_B_NAME.Text = ""
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(222, 60)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 16)
        Me.Label24.TabIndex = 296
        Me.Label24.Text = "受注見込み"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_B_JUCHU
        '
        Me.cmb_B_JUCHU.BackColor = System.Drawing.Color.White
        Me.cmb_B_JUCHU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_B_JUCHU.Location = New System.Drawing.Point(296, 58)
        Me.cmb_B_JUCHU.Name = "cmb_B_JUCHU"
        Me.cmb_B_JUCHU.Size = New System.Drawing.Size(112, 20)
        Me.cmb_B_JUCHU.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(3, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 298
        Me.Label3.Text = "担当者ID"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_employee_business
        '
        Me.cmb_employee_business.BackColor = System.Drawing.Color.White
        Me.cmb_employee_business.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee_business.Location = New System.Drawing.Point(104, 96)
        Me.cmb_employee_business.Name = "cmb_employee_business"
        Me.cmb_employee_business.Size = New System.Drawing.Size(112, 20)
        Me.cmb_employee_business.TabIndex = 4
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Location = New System.Drawing.Point(3, 136)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 16)
        Me.Label25.TabIndex = 295
        Me.Label25.Text = "交渉内容メモ"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_MEMO_BUSINESS
        '
        Me.txt_MEMO_BUSINESS.Location = New System.Drawing.Point(104, 136)
        Me.txt_MEMO_BUSINESS.Multiline = True
        Me.txt_MEMO_BUSINESS.Name = "txt_MEMO_BUSINESS"
        Me.txt_MEMO_BUSINESS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_MEMO_BUSINESS.Size = New System.Drawing.Size(336, 128)
        Me.txt_MEMO_BUSINESS.TabIndex = 5
        Me.txt_MEMO_BUSINESS.Text = ""
        '
        'btn_Edit
        '
        Me.btn_Edit.Location = New System.Drawing.Point(204, 280)
        Me.btn_Edit.Name = "btn_Edit"
        Me.btn_Edit.Size = New System.Drawing.Size(80, 23)
        Me.btn_Edit.TabIndex = 6
        Me.btn_Edit.Text = "OK"
        '
        'btn_del
        '
        Me.btn_del.Location = New System.Drawing.Point(286, 280)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(80, 23)
        Me.btn_del.TabIndex = 7
        Me.btn_del.Text = "削除"
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(368, 280)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 23)
        Me.btn_cancel.TabIndex = 8
        Me.btn_cancel.Text = "キャンセル"
        '
        'ForEditBusiness
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(464, 320)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_del)
        Me.Controls.Add(Me.btn_Edit)
        Me.Controls.Add(Me.txt_MEMO_BUSINESS)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.cmb_employee_business)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmb_B_JUCHU)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txt_B_NAME)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.dtp_B_DATE)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.cmb_B_STATUS)
        Me.Controls.Add(Me.Label28)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForEditBusiness"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
