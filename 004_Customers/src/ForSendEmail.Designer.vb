Partial Class ForSendEmail
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dg_customer As System.Windows.Forms.DataGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn_edit_event As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmb_event As System.Windows.Forms.ComboBox
    Friend WithEvents btn_send As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents txt_subject As System.Windows.Forms.TextBox
    Friend WithEvents txt_body As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_dmevent As System.Windows.Forms.RadioButton
    Friend WithEvents rb_skyu As System.Windows.Forms.RadioButton
    Friend WithEvents rb_mist As System.Windows.Forms.RadioButton
    Friend WithEvents rb_call As System.Windows.Forms.RadioButton
    Friend WithEvents rb_visit As System.Windows.Forms.RadioButton
    Friend WithEvents rb_customer As System.Windows.Forms.RadioButton
    Friend WithEvents btn_addkey As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btn_stmpset As System.Windows.Forms.Button
    Friend WithEvents chkAuth As System.Windows.Forms.CheckBox
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    '変更するには、Windows フォーム デザイナを使用してください。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForSendEmail))
        Me.dg_customer = New System.Windows.Forms.DataGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_subject = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btn_edit_event = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_body = New System.Windows.Forms.TextBox
        Me.cmb_event = New System.Windows.Forms.ComboBox
        Me.btn_send = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btn_addkey = New System.Windows.Forms.Button
        Me.rb_dmevent = New System.Windows.Forms.RadioButton
        Me.rb_skyu = New System.Windows.Forms.RadioButton
        Me.rb_mist = New System.Windows.Forms.RadioButton
        Me.rb_call = New System.Windows.Forms.RadioButton
        Me.rb_visit = New System.Windows.Forms.RadioButton
        Me.rb_customer = New System.Windows.Forms.RadioButton
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.btn_stmpset = New System.Windows.Forms.Button
        Me.chkAuth = New System.Windows.Forms.CheckBox
        Me.pb_help = New System.Windows.Forms.PictureBox
        CType(Me.dg_customer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dg_customer
        '
        Me.dg_customer.BackgroundColor = System.Drawing.Color.Silver
        Me.dg_customer.CaptionVisible = False
        Me.dg_customer.DataMember = ""
        Me.dg_customer.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_customer.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_customer.Location = New System.Drawing.Point(328, 64)
        Me.dg_customer.Name = "dg_customer"
        Me.dg_customer.Size = New System.Drawing.Size(424, 496)
        Me.dg_customer.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(328, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "メール送信先"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "メール件名"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_subject
        '
        Me.txt_subject.Location = New System.Drawing.Point(88, 24)
        Me.txt_subject.MaxLength = 50
        Me.txt_subject.Name = "txt_subject"
        Me.txt_subject.Size = New System.Drawing.Size(176, 19)
        Me.txt_subject.TabIndex = 0
        Me.txt_subject.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(48, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 23)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "案内名"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_edit_event
        '
        Me.btn_edit_event.BackColor = System.Drawing.Color.Transparent
        Me.btn_edit_event.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_edit_event.ForeColor = System.Drawing.Color.White
        Me.btn_edit_event.Image = CType(resources.GetObject("btn_edit_event.Image"), System.Drawing.Image)
        Me.btn_edit_event.Location = New System.Drawing.Point(216, 64)
        Me.btn_edit_event.Name = "btn_edit_event"
        Me.btn_edit_event.Size = New System.Drawing.Size(48, 20)
        Me.btn_edit_event.TabIndex = 2
        Me.btn_edit_event.Text = "新規"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 208)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "本文"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_body
        '
        Me.txt_body.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_body.Location = New System.Drawing.Point(24, 224)
        Me.txt_body.Multiline = True
        Me.txt_body.Name = "txt_body"
        Me.txt_body.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_body.Size = New System.Drawing.Size(288, 336)
        Me.txt_body.TabIndex = 4
        Me.txt_body.Text = ""
        '
        'cmb_event
        '
        Me.cmb_event.BackColor = System.Drawing.Color.White
        Me.cmb_event.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_event.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_event.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_event.Location = New System.Drawing.Point(88, 64)
        Me.cmb_event.Name = "cmb_event"
        Me.cmb_event.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_event.Size = New System.Drawing.Size(128, 20)
        Me.cmb_event.TabIndex = 1
        '
        'btn_send
        '
        Me.btn_send.BackColor = System.Drawing.Color.Transparent
        Me.btn_send.BackgroundImage = CType(resources.GetObject("btn_send.BackgroundImage"), System.Drawing.Image)
        Me.btn_send.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_send.ForeColor = System.Drawing.Color.White
        Me.btn_send.Image = CType(resources.GetObject("btn_send.Image"), System.Drawing.Image)
        Me.btn_send.Location = New System.Drawing.Point(496, 16)
        Me.btn_send.Name = "btn_send"
        Me.btn_send.Size = New System.Drawing.Size(96, 23)
        Me.btn_send.TabIndex = 6
        Me.btn_send.Text = "送   信"
        '
        'btn_cancel
        '
        Me.btn_cancel.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel.BackgroundImage = CType(resources.GetObject("btn_cancel.BackgroundImage"), System.Drawing.Image)
        Me.btn_cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cancel.ForeColor = System.Drawing.Color.White
        Me.btn_cancel.Image = CType(resources.GetObject("btn_cancel.Image"), System.Drawing.Image)
        Me.btn_cancel.Location = New System.Drawing.Point(600, 16)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(96, 23)
        Me.btn_cancel.TabIndex = 7
        Me.btn_cancel.Text = "キャンセル"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn_addkey)
        Me.GroupBox1.Controls.Add(Me.rb_dmevent)
        Me.GroupBox1.Controls.Add(Me.rb_skyu)
        Me.GroupBox1.Controls.Add(Me.rb_mist)
        Me.GroupBox1.Controls.Add(Me.rb_call)
        Me.GroupBox1.Controls.Add(Me.rb_visit)
        Me.GroupBox1.Controls.Add(Me.rb_customer)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(288, 96)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "特殊KEYWORD"
        '
        'btn_addkey
        '
        Me.btn_addkey.ForeColor = System.Drawing.Color.White
        Me.btn_addkey.Image = CType(resources.GetObject("btn_addkey.Image"), System.Drawing.Image)
        Me.btn_addkey.Location = New System.Drawing.Point(232, 69)
        Me.btn_addkey.Name = "btn_addkey"
        Me.btn_addkey.Size = New System.Drawing.Size(48, 23)
        Me.btn_addkey.TabIndex = 318
        Me.btn_addkey.Text = "挿入"
        '
        'rb_dmevent
        '
        Me.rb_dmevent.Location = New System.Drawing.Point(20, 68)
        Me.rb_dmevent.Name = "rb_dmevent"
        Me.rb_dmevent.Size = New System.Drawing.Size(96, 24)
        Me.rb_dmevent.TabIndex = 317
        Me.rb_dmevent.Text = "今回の案内名"
        '
        'rb_skyu
        '
        Me.rb_skyu.Location = New System.Drawing.Point(20, 44)
        Me.rb_skyu.Name = "rb_skyu"
        Me.rb_skyu.Size = New System.Drawing.Size(96, 24)
        Me.rb_skyu.TabIndex = 316
        Me.rb_skyu.Text = "最近の請求日"
        '
        'rb_mist
        '
        Me.rb_mist.Location = New System.Drawing.Point(124, 68)
        Me.rb_mist.Name = "rb_mist"
        Me.rb_mist.TabIndex = 315
        Me.rb_mist.Text = "最近の見積り日"
        '
        'rb_call
        '
        Me.rb_call.Location = New System.Drawing.Point(124, 44)
        Me.rb_call.Name = "rb_call"
        Me.rb_call.Size = New System.Drawing.Size(128, 24)
        Me.rb_call.TabIndex = 314
        Me.rb_call.Text = "最近の問い合わせ日"
        '
        'rb_visit
        '
        Me.rb_visit.Location = New System.Drawing.Point(124, 16)
        Me.rb_visit.Name = "rb_visit"
        Me.rb_visit.Size = New System.Drawing.Size(96, 24)
        Me.rb_visit.TabIndex = 313
        Me.rb_visit.Text = "最近の訪問日"
        '
        'rb_customer
        '
        Me.rb_customer.Checked = True
        Me.rb_customer.Location = New System.Drawing.Point(20, 16)
        Me.rb_customer.Name = "rb_customer"
        Me.rb_customer.Size = New System.Drawing.Size(72, 24)
        Me.rb_customer.TabIndex = 312
        Me.rb_customer.TabStop = True
        Me.rb_customer.Text = "顧客名"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 568)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(752, 16)
        Me.ProgressBar1.TabIndex = 307
        '
        'btn_stmpset
        '
        Me.btn_stmpset.BackColor = System.Drawing.Color.Transparent
        Me.btn_stmpset.BackgroundImage = CType(resources.GetObject("btn_stmpset.BackgroundImage"), System.Drawing.Image)
        Me.btn_stmpset.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_stmpset.ForeColor = System.Drawing.Color.White
        Me.btn_stmpset.Image = CType(resources.GetObject("btn_stmpset.Image"), System.Drawing.Image)
        Me.btn_stmpset.Location = New System.Drawing.Point(392, 16)
        Me.btn_stmpset.Name = "btn_stmpset"
        Me.btn_stmpset.Size = New System.Drawing.Size(96, 23)
        Me.btn_stmpset.TabIndex = 5
        Me.btn_stmpset.Text = "送信サーバ設定"
        '
        'chkAuth
        '
        Me.chkAuth.Location = New System.Drawing.Point(304, 16)
        Me.chkAuth.Name = "chkAuth"
        Me.chkAuth.Size = New System.Drawing.Size(80, 24)
        Me.chkAuth.TabIndex = 308
        Me.chkAuth.Text = "認証送信"
        '
        'pb_help
        '
        Me.pb_help.BackColor = System.Drawing.Color.Transparent
        Me.pb_help.BackgroundImage = CType(resources.GetObject("pb_help.BackgroundImage"), System.Drawing.Image)
        Me.pb_help.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_help.Location = New System.Drawing.Point(720, 16)
        Me.pb_help.Name = "pb_help"
        Me.pb_help.Size = New System.Drawing.Size(23, 23)
        Me.pb_help.TabIndex = 367
        Me.pb_help.TabStop = False
        '
        'ForSendEmail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(762, 583)
        Me.Controls.Add(Me.pb_help)
        Me.Controls.Add(Me.chkAuth)
        Me.Controls.Add(Me.btn_stmpset)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_send)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.cmb_event)
        Me.Controls.Add(Me.txt_body)
        Me.Controls.Add(Me.txt_subject)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btn_edit_event)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dg_customer)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForSendEmail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "    メール一括送信"
        CType(Me.dg_customer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pb_help As System.Windows.Forms.PictureBox

#End Region

End Class
