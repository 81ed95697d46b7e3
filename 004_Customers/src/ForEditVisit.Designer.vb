<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForEditVisit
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

    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmb_V_MOTIVE As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtp_vist_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmb_employee_vist As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txt_MEMO_VIST As System.Windows.Forms.TextBox
    Friend WithEvents btn_Edit As System.Windows.Forms.Button
    Friend WithEvents btn_del As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForEditVisit))
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmb_V_MOTIVE = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtp_vist_DATE = New System.Windows.Forms.DateTimePicker
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmb_employee_vist = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txt_MEMO_VIST = New System.Windows.Forms.TextBox
        Me.btn_Edit = New System.Windows.Forms.Button
        Me.btn_del = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(8, 26)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(76, 16)
        Me.Label21.TabIndex = 294
        Me.Label21.Text = "来訪動機"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_V_MOTIVE
        '
        Me.cmb_V_MOTIVE.BackColor = System.Drawing.Color.White
        Me.cmb_V_MOTIVE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_V_MOTIVE.Location = New System.Drawing.Point(88, 24)
        Me.cmb_V_MOTIVE.Name = "cmb_V_MOTIVE"
        Me.cmb_V_MOTIVE.Size = New System.Drawing.Size(112, 20)
        Me.cmb_V_MOTIVE.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(204, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 302
        Me.Label11.Text = "来訪日"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtp_vist_DATE
        '
        Me.dtp_vist_DATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_vist_DATE.Location = New System.Drawing.Point(256, 24)
        Me.dtp_vist_DATE.Name = "dtp_vist_DATE"
        Me.dtp_vist_DATE.Size = New System.Drawing.Size(112, 19)
        Me.dtp_vist_DATE.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(8, 66)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 16)
        Me.Label20.TabIndex = 296
        Me.Label20.Text = "担当者ID"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_employee_vist
        '
        Me.cmb_employee_vist.BackColor = System.Drawing.Color.White
        Me.cmb_employee_vist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee_vist.Location = New System.Drawing.Point(88, 64)
        Me.cmb_employee_vist.Name = "cmb_employee_vist"
        Me.cmb_employee_vist.Size = New System.Drawing.Size(112, 20)
        Me.cmb_employee_vist.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(8, 104)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(76, 16)
        Me.Label19.TabIndex = 297
        Me.Label19.Text = "来訪メモ"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_MEMO_VIST
        '
        Me.txt_MEMO_VIST.Location = New System.Drawing.Point(88, 104)
        Me.txt_MEMO_VIST.Multiline = True
        Me.txt_MEMO_VIST.Name = "txt_MEMO_VIST"
        Me.txt_MEMO_VIST.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_MEMO_VIST.Size = New System.Drawing.Size(312, 152)
        Me.txt_MEMO_VIST.TabIndex = 3
        Me.txt_MEMO_VIST.Text = ""
        '
        'btn_Edit
        '
        Me.btn_Edit.Location = New System.Drawing.Point(156, 272)
        Me.btn_Edit.Name = "btn_Edit"
        Me.btn_Edit.Size = New System.Drawing.Size(80, 23)
        Me.btn_Edit.TabIndex = 4
        Me.btn_Edit.Text = "OK"
        '
        'btn_del
        '
        Me.btn_del.Location = New System.Drawing.Point(238, 272)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(80, 23)
        Me.btn_del.TabIndex = 5
        Me.btn_del.Text = "削除"
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(320, 272)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 23)
        Me.btn_cancel.TabIndex = 6
        Me.btn_cancel.Text = "キャンセル"
        '
        'ForEditVisit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(424, 312)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_del)
        Me.Controls.Add(Me.btn_Edit)
        Me.Controls.Add(Me.txt_MEMO_VIST)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.cmb_employee_vist)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.dtp_vist_DATE)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmb_V_MOTIVE)
        Me.Controls.Add(Me.Label21)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForEditVisit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
