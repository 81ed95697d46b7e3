Partial Class ForAnaly
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForAnaly))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tp_1 = New System.Windows.Forms.TabPage
        Me.pb_help_1 = New System.Windows.Forms.PictureBox
        Me.btn_save = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.btn_ok = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pb_analy = New System.Windows.Forms.PictureBox
        Me.gb_skyu = New System.Windows.Forms.GroupBox
        Me.txt_ITEM_NO = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmb_ITEM_CATEGORY3 = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.cmb_ITEM_CATEGORY2 = New System.Windows.Forms.ComboBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.cmb_ITEM_CATEGORY1 = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txt_c_id_skyu = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cb_1 = New System.Windows.Forms.CheckBox
        Me.rb_SATES2 = New System.Windows.Forms.RadioButton
        Me.rb_SATES1 = New System.Windows.Forms.RadioButton
        Me.cmb_employee_skyu = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.gb_call = New System.Windows.Forms.GroupBox
        Me.cmb_SOLUTE = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmb_CALL_VAL = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txt_c_id_call = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmb_employee_call = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmb_y = New System.Windows.Forms.ComboBox
        Me.gb_visit = New System.Windows.Forms.GroupBox
        Me.txt_c_id_visit = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmb_V_MOTIVE = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmb_employee_visit = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.rb_no = New System.Windows.Forms.RadioButton
        Me.rb_have = New System.Windows.Forms.RadioButton
        Me.Label51 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.rd_month = New System.Windows.Forms.RadioButton
        Me.rb_week = New System.Windows.Forms.RadioButton
        Me.rb_day = New System.Windows.Forms.RadioButton
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.dtp_DATE_TO = New System.Windows.Forms.DateTimePicker
        Me.dtp_DATE_FROM = New System.Windows.Forms.DateTimePicker
        Me.PictureBox18 = New System.Windows.Forms.PictureBox
        Me.rb_line = New System.Windows.Forms.RadioButton
        Me.rb_c = New System.Windows.Forms.RadioButton
        Me.tp_2 = New System.Windows.Forms.TabPage
        Me.Pb_help_2 = New System.Windows.Forms.PictureBox
        Me.rb_action_2 = New System.Windows.Forms.RadioButton
        Me.btn_cancel_2 = New System.Windows.Forms.Button
        Me.btn_ok_2 = New System.Windows.Forms.Button
        Me.rb_besiness = New System.Windows.Forms.RadioButton
        Me.rb_call = New System.Windows.Forms.RadioButton
        Me.rb_visit = New System.Windows.Forms.RadioButton
        Me.rb_action = New System.Windows.Forms.RadioButton
        Me.crv_100 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.tp_3 = New System.Windows.Forms.TabPage
        Me.pb_help_3 = New System.Windows.Forms.PictureBox
        Me.rb_employee = New System.Windows.Forms.RadioButton
        Me.rb_customer = New System.Windows.Forms.RadioButton
        Me.CKB_S_DATE = New System.Windows.Forms.CheckBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.dtp_S_DATE_TO = New System.Windows.Forms.DateTimePicker
        Me.dtp_S_DATE_FROM = New System.Windows.Forms.DateTimePicker
        Me.btn_cancel_3 = New System.Windows.Forms.Button
        Me.btn_ok_3 = New System.Windows.Forms.Button
        Me.crv_100_2 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.TabControl1.SuspendLayout()
        Me.tp_1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gb_skyu.SuspendLayout()
        Me.gb_call.SuspendLayout()
        Me.gb_visit.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tp_2.SuspendLayout()
        Me.tp_3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.TabControl1.Controls.Add(Me.tp_1)
        Me.TabControl1.Controls.Add(Me.tp_2)
        Me.TabControl1.Controls.Add(Me.tp_3)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(896, 496)
        Me.TabControl1.TabIndex = 10
        '
        'tp_1
        '
        Me.tp_1.Controls.Add(Me.pb_help_1)
        Me.tp_1.Controls.Add(Me.btn_save)
        Me.tp_1.Controls.Add(Me.btn_cancel)
        Me.tp_1.Controls.Add(Me.btn_ok)
        Me.tp_1.Controls.Add(Me.Panel1)
        Me.tp_1.Controls.Add(Me.gb_skyu)
        Me.tp_1.Controls.Add(Me.gb_call)
        Me.tp_1.Controls.Add(Me.Label11)
        Me.tp_1.Controls.Add(Me.cmb_y)
        Me.tp_1.Controls.Add(Me.gb_visit)
        Me.tp_1.Controls.Add(Me.Label1)
        Me.tp_1.Controls.Add(Me.GroupBox6)
        Me.tp_1.Controls.Add(Me.Label51)
        Me.tp_1.Controls.Add(Me.GroupBox5)
        Me.tp_1.Controls.Add(Me.Label57)
        Me.tp_1.Controls.Add(Me.Label58)
        Me.tp_1.Controls.Add(Me.dtp_DATE_TO)
        Me.tp_1.Controls.Add(Me.dtp_DATE_FROM)
        Me.tp_1.Controls.Add(Me.PictureBox18)
        Me.tp_1.Controls.Add(Me.rb_line)
        Me.tp_1.Controls.Add(Me.rb_c)
        Me.tp_1.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tp_1.Location = New System.Drawing.Point(22, 4)
        Me.tp_1.Name = "tp_1"
        Me.tp_1.Size = New System.Drawing.Size(870, 488)
        Me.tp_1.TabIndex = 0
        Me.tp_1.Text = "データ集計・分析"
        '
        'pb_help_1
        '
        Me.pb_help_1.BackColor = System.Drawing.Color.Transparent
        Me.pb_help_1.BackgroundImage = CType(resources.GetObject("pb_help_1.BackgroundImage"), System.Drawing.Image)
        Me.pb_help_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_help_1.Location = New System.Drawing.Point(824, 8)
        Me.pb_help_1.Name = "pb_help_1"
        Me.pb_help_1.Size = New System.Drawing.Size(23, 23)
        Me.pb_help_1.TabIndex = 442
        Me.pb_help_1.TabStop = False
        '
        'btn_save
        '
        Me.btn_save.BackColor = System.Drawing.Color.Transparent
        Me.btn_save.BackgroundImage = CType(resources.GetObject("btn_save.BackgroundImage"), System.Drawing.Image)
        Me.btn_save.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_save.ForeColor = System.Drawing.Color.White
        Me.btn_save.Location = New System.Drawing.Point(512, 8)
        Me.btn_save.Name = "btn_save"
        Me.btn_save.Size = New System.Drawing.Size(88, 24)
        Me.btn_save.TabIndex = 440
        Me.btn_save.Text = "保存"
        '
        'btn_cancel
        '
        Me.btn_cancel.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel.BackgroundImage = CType(resources.GetObject("btn_cancel.BackgroundImage"), System.Drawing.Image)
        Me.btn_cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cancel.ForeColor = System.Drawing.Color.White
        Me.btn_cancel.Image = CType(resources.GetObject("btn_cancel.Image"), System.Drawing.Image)
        Me.btn_cancel.Location = New System.Drawing.Point(608, 8)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(88, 24)
        Me.btn_cancel.TabIndex = 441
        Me.btn_cancel.Text = "キャンセル"
        '
        'btn_ok
        '
        Me.btn_ok.BackColor = System.Drawing.Color.Transparent
        Me.btn_ok.BackgroundImage = CType(resources.GetObject("btn_ok.BackgroundImage"), System.Drawing.Image)
        Me.btn_ok.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ok.ForeColor = System.Drawing.Color.White
        Me.btn_ok.Location = New System.Drawing.Point(416, 8)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(88, 24)
        Me.btn_ok.TabIndex = 439
        Me.btn_ok.Text = "OK"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.pb_analy)
        Me.Panel1.Location = New System.Drawing.Point(264, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 448)
        Me.Panel1.TabIndex = 438
        '
        'pb_analy
        '
        Me.pb_analy.BackColor = System.Drawing.Color.White
        Me.pb_analy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pb_analy.Font = New System.Drawing.Font("MS PGothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pb_analy.Location = New System.Drawing.Point(8, 8)
        Me.pb_analy.Name = "pb_analy"
        Me.pb_analy.Size = New System.Drawing.Size(584, 432)
        Me.pb_analy.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb_analy.TabIndex = 0
        Me.pb_analy.TabStop = False
        '
        'gb_skyu
        '
        Me.gb_skyu.Controls.Add(Me.txt_ITEM_NO)
        Me.gb_skyu.Controls.Add(Me.Label10)
        Me.gb_skyu.Controls.Add(Me.cmb_ITEM_CATEGORY3)
        Me.gb_skyu.Controls.Add(Me.Label35)
        Me.gb_skyu.Controls.Add(Me.cmb_ITEM_CATEGORY2)
        Me.gb_skyu.Controls.Add(Me.Label34)
        Me.gb_skyu.Controls.Add(Me.cmb_ITEM_CATEGORY1)
        Me.gb_skyu.Controls.Add(Me.Label33)
        Me.gb_skyu.Controls.Add(Me.txt_c_id_skyu)
        Me.gb_skyu.Controls.Add(Me.Label8)
        Me.gb_skyu.Controls.Add(Me.cb_1)
        Me.gb_skyu.Controls.Add(Me.rb_SATES2)
        Me.gb_skyu.Controls.Add(Me.rb_SATES1)
        Me.gb_skyu.Controls.Add(Me.cmb_employee_skyu)
        Me.gb_skyu.Controls.Add(Me.Label3)
        Me.gb_skyu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_skyu.Location = New System.Drawing.Point(104, 208)
        Me.gb_skyu.Name = "gb_skyu"
        Me.gb_skyu.Size = New System.Drawing.Size(64, 232)
        Me.gb_skyu.TabIndex = 5
        Me.gb_skyu.TabStop = False
        Me.gb_skyu.Text = "抽出条件"
        '
        'txt_ITEM_NO
        '
        Me.txt_ITEM_NO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ITEM_NO.Location = New System.Drawing.Point(96, 64)
        Me.txt_ITEM_NO.MaxLength = 32
        Me.txt_ITEM_NO.Name = "txt_ITEM_NO"
        Me.txt_ITEM_NO.TabIndex = 1
        Me.txt_ITEM_NO.Text = ""
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(40, 65)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 16)
        Me.Label10.TabIndex = 460
        Me.Label10.Text = "商品No"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_ITEM_CATEGORY3
        '
        Me.cmb_ITEM_CATEGORY3.BackColor = System.Drawing.Color.White
        Me.cmb_ITEM_CATEGORY3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ITEM_CATEGORY3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_ITEM_CATEGORY3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_ITEM_CATEGORY3.Location = New System.Drawing.Point(96, 136)
        Me.cmb_ITEM_CATEGORY3.Name = "cmb_ITEM_CATEGORY3"
        Me.cmb_ITEM_CATEGORY3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ITEM_CATEGORY3.Size = New System.Drawing.Size(104, 20)
        Me.cmb_ITEM_CATEGORY3.TabIndex = 4
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(-8, 136)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(104, 25)
        Me.Label35.TabIndex = 458
        Me.Label35.Text = "商品カテゴリー小"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_ITEM_CATEGORY2
        '
        Me.cmb_ITEM_CATEGORY2.BackColor = System.Drawing.Color.White
        Me.cmb_ITEM_CATEGORY2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ITEM_CATEGORY2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_ITEM_CATEGORY2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_ITEM_CATEGORY2.Location = New System.Drawing.Point(96, 112)
        Me.cmb_ITEM_CATEGORY2.Name = "cmb_ITEM_CATEGORY2"
        Me.cmb_ITEM_CATEGORY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ITEM_CATEGORY2.Size = New System.Drawing.Size(104, 20)
        Me.cmb_ITEM_CATEGORY2.TabIndex = 3
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(-8, 112)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(104, 25)
        Me.Label34.TabIndex = 457
        Me.Label34.Text = "商品カテゴリー中"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_ITEM_CATEGORY1
        '
        Me.cmb_ITEM_CATEGORY1.BackColor = System.Drawing.Color.White
        Me.cmb_ITEM_CATEGORY1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ITEM_CATEGORY1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_ITEM_CATEGORY1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_ITEM_CATEGORY1.Location = New System.Drawing.Point(96, 88)
        Me.cmb_ITEM_CATEGORY1.Name = "cmb_ITEM_CATEGORY1"
        Me.cmb_ITEM_CATEGORY1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ITEM_CATEGORY1.Size = New System.Drawing.Size(104, 20)
        Me.cmb_ITEM_CATEGORY1.TabIndex = 2
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(-8, 88)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(104, 25)
        Me.Label33.TabIndex = 456
        Me.Label33.Text = "商品カテゴリー大"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_c_id_skyu
        '
        Me.txt_c_id_skyu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_c_id_skyu.Location = New System.Drawing.Point(96, 32)
        Me.txt_c_id_skyu.Name = "txt_c_id_skyu"
        Me.txt_c_id_skyu.TabIndex = 0
        Me.txt_c_id_skyu.Text = ""
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(40, 34)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 451
        Me.Label8.Text = "対象顧客"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_1
        '
        Me.cb_1.Font = New System.Drawing.Font("MS PGothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_1.Location = New System.Drawing.Point(15, 200)
        Me.cb_1.Name = "cb_1"
        Me.cb_1.Size = New System.Drawing.Size(16, 24)
        Me.cb_1.TabIndex = 450
        '
        'rb_SATES2
        '
        Me.rb_SATES2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_SATES2.Location = New System.Drawing.Point(103, 200)
        Me.rb_SATES2.Name = "rb_SATES2"
        Me.rb_SATES2.Size = New System.Drawing.Size(72, 24)
        Me.rb_SATES2.TabIndex = 449
        Me.rb_SATES2.Text = "回収済み"
        '
        'rb_SATES1
        '
        Me.rb_SATES1.Checked = True
        Me.rb_SATES1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_SATES1.Location = New System.Drawing.Point(39, 200)
        Me.rb_SATES1.Name = "rb_SATES1"
        Me.rb_SATES1.Size = New System.Drawing.Size(64, 24)
        Me.rb_SATES1.TabIndex = 448
        Me.rb_SATES1.TabStop = True
        Me.rb_SATES1.Text = "未回収"
        '
        'cmb_employee_skyu
        '
        Me.cmb_employee_skyu.BackColor = System.Drawing.Color.White
        Me.cmb_employee_skyu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee_skyu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_employee_skyu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_employee_skyu.Location = New System.Drawing.Point(96, 160)
        Me.cmb_employee_skyu.Name = "cmb_employee_skyu"
        Me.cmb_employee_skyu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_employee_skyu.Size = New System.Drawing.Size(104, 20)
        Me.cmb_employee_skyu.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.Location = New System.Drawing.Point(16, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 447
        Me.Label3.Text = "対象スタッフ"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gb_call
        '
        Me.gb_call.Controls.Add(Me.cmb_SOLUTE)
        Me.gb_call.Controls.Add(Me.Label9)
        Me.gb_call.Controls.Add(Me.cmb_CALL_VAL)
        Me.gb_call.Controls.Add(Me.Label7)
        Me.gb_call.Controls.Add(Me.txt_c_id_call)
        Me.gb_call.Controls.Add(Me.Label6)
        Me.gb_call.Controls.Add(Me.cmb_employee_call)
        Me.gb_call.Controls.Add(Me.Label2)
        Me.gb_call.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_call.Location = New System.Drawing.Point(24, 208)
        Me.gb_call.Name = "gb_call"
        Me.gb_call.Size = New System.Drawing.Size(48, 200)
        Me.gb_call.TabIndex = 5
        Me.gb_call.TabStop = False
        Me.gb_call.Text = "抽出条件"
        '
        'cmb_SOLUTE
        '
        Me.cmb_SOLUTE.BackColor = System.Drawing.Color.White
        Me.cmb_SOLUTE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SOLUTE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_SOLUTE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_SOLUTE.Location = New System.Drawing.Point(96, 96)
        Me.cmb_SOLUTE.Name = "cmb_SOLUTE"
        Me.cmb_SOLUTE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SOLUTE.Size = New System.Drawing.Size(104, 20)
        Me.cmb_SOLUTE.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Image = CType(resources.GetObject("Label9.Image"), System.Drawing.Image)
        Me.Label9.Location = New System.Drawing.Point(64, 98)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 334
        Me.Label9.Text = "解決"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_CALL_VAL
        '
        Me.cmb_CALL_VAL.BackColor = System.Drawing.Color.White
        Me.cmb_CALL_VAL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_CALL_VAL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_CALL_VAL.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_CALL_VAL.Location = New System.Drawing.Point(96, 64)
        Me.cmb_CALL_VAL.Name = "cmb_CALL_VAL"
        Me.cmb_CALL_VAL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_CALL_VAL.Size = New System.Drawing.Size(104, 20)
        Me.cmb_CALL_VAL.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Image = CType(resources.GetObject("Label7.Image"), System.Drawing.Image)
        Me.Label7.Location = New System.Drawing.Point(56, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 332
        Me.Label7.Text = "内容"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_c_id_call
        '
        Me.txt_c_id_call.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_c_id_call.Location = New System.Drawing.Point(96, 32)
        Me.txt_c_id_call.Name = "txt_c_id_call"
        Me.txt_c_id_call.Size = New System.Drawing.Size(104, 19)
        Me.txt_c_id_call.TabIndex = 0
        Me.txt_c_id_call.Text = ""
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(40, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 329
        Me.Label6.Text = "対象顧客"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_employee_call
        '
        Me.cmb_employee_call.BackColor = System.Drawing.Color.White
        Me.cmb_employee_call.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee_call.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_employee_call.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_employee_call.Location = New System.Drawing.Point(96, 128)
        Me.cmb_employee_call.Name = "cmb_employee_call"
        Me.cmb_employee_call.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_employee_call.Size = New System.Drawing.Size(104, 20)
        Me.cmb_employee_call.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.Location = New System.Drawing.Point(16, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 328
        Me.Label2.Text = "対象スタッフ"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(24, 186)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.TabIndex = 437
        Me.Label11.Text = "縦軸指定"
        '
        'cmb_y
        '
        Me.cmb_y.BackColor = System.Drawing.Color.White
        Me.cmb_y.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_y.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_y.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_y.Location = New System.Drawing.Point(80, 184)
        Me.cmb_y.Name = "cmb_y"
        Me.cmb_y.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_y.Size = New System.Drawing.Size(112, 20)
        Me.cmb_y.TabIndex = 4
        '
        'gb_visit
        '
        Me.gb_visit.Controls.Add(Me.txt_c_id_visit)
        Me.gb_visit.Controls.Add(Me.Label5)
        Me.gb_visit.Controls.Add(Me.cmb_V_MOTIVE)
        Me.gb_visit.Controls.Add(Me.Label4)
        Me.gb_visit.Controls.Add(Me.cmb_employee_visit)
        Me.gb_visit.Controls.Add(Me.Label12)
        Me.gb_visit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_visit.Location = New System.Drawing.Point(16, 280)
        Me.gb_visit.Name = "gb_visit"
        Me.gb_visit.Size = New System.Drawing.Size(48, 48)
        Me.gb_visit.TabIndex = 5
        Me.gb_visit.TabStop = False
        Me.gb_visit.Text = "抽出条件"
        '
        'txt_c_id_visit
        '
        Me.txt_c_id_visit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_c_id_visit.Location = New System.Drawing.Point(96, 32)
        Me.txt_c_id_visit.Name = "txt_c_id_visit"
        Me.txt_c_id_visit.Size = New System.Drawing.Size(112, 19)
        Me.txt_c_id_visit.TabIndex = 0
        Me.txt_c_id_visit.Text = ""
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(40, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 319
        Me.Label5.Text = "対象顧客"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_V_MOTIVE
        '
        Me.cmb_V_MOTIVE.BackColor = System.Drawing.Color.White
        Me.cmb_V_MOTIVE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_V_MOTIVE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_V_MOTIVE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_V_MOTIVE.Location = New System.Drawing.Point(96, 64)
        Me.cmb_V_MOTIVE.Name = "cmb_V_MOTIVE"
        Me.cmb_V_MOTIVE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_V_MOTIVE.Size = New System.Drawing.Size(112, 20)
        Me.cmb_V_MOTIVE.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.Location = New System.Drawing.Point(40, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 318
        Me.Label4.Text = "来訪動機"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_employee_visit
        '
        Me.cmb_employee_visit.BackColor = System.Drawing.Color.White
        Me.cmb_employee_visit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee_visit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_employee_visit.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_employee_visit.Location = New System.Drawing.Point(96, 96)
        Me.cmb_employee_visit.Name = "cmb_employee_visit"
        Me.cmb_employee_visit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_employee_visit.Size = New System.Drawing.Size(112, 20)
        Me.cmb_employee_visit.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Image = CType(resources.GetObject("Label12.Image"), System.Drawing.Image)
        Me.Label12.Location = New System.Drawing.Point(16, 98)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 316
        Me.Label12.Text = "対象スタッフ"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 434
        Me.Label1.Text = "横軸指定"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Controls.Add(Me.rb_no)
        Me.GroupBox6.Controls.Add(Me.rb_have)
        Me.GroupBox6.Location = New System.Drawing.Point(48, 136)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(176, 24)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(16, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 16)
        Me.Label28.TabIndex = 392
        Me.Label28.Text = "昨対無し"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(104, 8)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(64, 16)
        Me.Label29.TabIndex = 391
        Me.Label29.Text = "昨対有り"
        '
        'rb_no
        '
        Me.rb_no.Checked = True
        Me.rb_no.Location = New System.Drawing.Point(0, 0)
        Me.rb_no.Name = "rb_no"
        Me.rb_no.Size = New System.Drawing.Size(88, 28)
        Me.rb_no.TabIndex = 2
        Me.rb_no.TabStop = True
        '
        'rb_have
        '
        Me.rb_have.Location = New System.Drawing.Point(88, 0)
        Me.rb_have.Name = "rb_have"
        Me.rb_have.Size = New System.Drawing.Size(88, 28)
        Me.rb_have.TabIndex = 1
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(40, 48)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(64, 19)
        Me.Label51.TabIndex = 431
        Me.Label51.Text = "期間を指定"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label54)
        Me.GroupBox5.Controls.Add(Me.Label55)
        Me.GroupBox5.Controls.Add(Me.Label56)
        Me.GroupBox5.Controls.Add(Me.rd_month)
        Me.GroupBox5.Controls.Add(Me.rb_week)
        Me.GroupBox5.Controls.Add(Me.rb_day)
        Me.GroupBox5.Location = New System.Drawing.Point(40, 96)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(176, 24)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(136, 8)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(48, 16)
        Me.Label54.TabIndex = 393
        Me.Label54.Text = "月別"
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(72, 8)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(48, 16)
        Me.Label55.TabIndex = 392
        Me.Label55.Text = "週別"
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(16, 8)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(32, 16)
        Me.Label56.TabIndex = 391
        Me.Label56.Text = "日別"
        '
        'rd_month
        '
        Me.rd_month.Location = New System.Drawing.Point(120, 0)
        Me.rd_month.Name = "rd_month"
        Me.rd_month.Size = New System.Drawing.Size(56, 28)
        Me.rd_month.TabIndex = 3
        '
        'rb_week
        '
        Me.rb_week.Location = New System.Drawing.Point(56, 0)
        Me.rb_week.Name = "rb_week"
        Me.rb_week.Size = New System.Drawing.Size(64, 28)
        Me.rb_week.TabIndex = 2
        '
        'rb_day
        '
        Me.rb_day.Checked = True
        Me.rb_day.Location = New System.Drawing.Point(0, 0)
        Me.rb_day.Name = "rb_day"
        Me.rb_day.Size = New System.Drawing.Size(176, 28)
        Me.rb_day.TabIndex = 1
        Me.rb_day.TabStop = True
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(200, 72)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(32, 23)
        Me.Label57.TabIndex = 430
        Me.Label57.Text = "まで"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(200, 48)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(32, 23)
        Me.Label58.TabIndex = 429
        Me.Label58.Text = "から"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtp_DATE_TO
        '
        Me.dtp_DATE_TO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_DATE_TO.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtp_DATE_TO.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtp_DATE_TO.Location = New System.Drawing.Point(104, 72)
        Me.dtp_DATE_TO.Name = "dtp_DATE_TO"
        Me.dtp_DATE_TO.Size = New System.Drawing.Size(96, 19)
        Me.dtp_DATE_TO.TabIndex = 1
        Me.dtp_DATE_TO.Value = New Date(2006, 3, 2, 0, 0, 0, 0)
        '
        'dtp_DATE_FROM
        '
        Me.dtp_DATE_FROM.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_DATE_FROM.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtp_DATE_FROM.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtp_DATE_FROM.Location = New System.Drawing.Point(104, 48)
        Me.dtp_DATE_FROM.Name = "dtp_DATE_FROM"
        Me.dtp_DATE_FROM.Size = New System.Drawing.Size(96, 19)
        Me.dtp_DATE_FROM.TabIndex = 0
        Me.dtp_DATE_FROM.Value = New Date(2006, 3, 2, 0, 0, 0, 0)
        '
        'PictureBox18
        '
        Me.PictureBox18.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox18.BackgroundImage = CType(resources.GetObject("PictureBox18.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(8, 16)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(240, 152)
        Me.PictureBox18.TabIndex = 428
        Me.PictureBox18.TabStop = False
        '
        'rb_line
        '
        Me.rb_line.Checked = True
        Me.rb_line.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_line.Location = New System.Drawing.Point(32, 448)
        Me.rb_line.Name = "rb_line"
        Me.rb_line.TabIndex = 6
        Me.rb_line.TabStop = True
        Me.rb_line.Text = "折れ線グラフ"
        '
        'rb_c
        '
        Me.rb_c.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_c.Location = New System.Drawing.Point(144, 448)
        Me.rb_c.Name = "rb_c"
        Me.rb_c.TabIndex = 7
        Me.rb_c.Text = "棒グラフ"
        '
        'tp_2
        '
        Me.tp_2.Controls.Add(Me.Pb_help_2)
        Me.tp_2.Controls.Add(Me.rb_action_2)
        Me.tp_2.Controls.Add(Me.btn_cancel_2)
        Me.tp_2.Controls.Add(Me.btn_ok_2)
        Me.tp_2.Controls.Add(Me.rb_besiness)
        Me.tp_2.Controls.Add(Me.rb_call)
        Me.tp_2.Controls.Add(Me.rb_visit)
        Me.tp_2.Controls.Add(Me.rb_action)
        Me.tp_2.Controls.Add(Me.crv_100)
        Me.tp_2.Font = New System.Drawing.Font("MS PGothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tp_2.Location = New System.Drawing.Point(22, 4)
        Me.tp_2.Name = "tp_2"
        Me.tp_2.Size = New System.Drawing.Size(870, 488)
        Me.tp_2.TabIndex = 1
        Me.tp_2.Text = "履歴データ割合分析"
        Me.tp_2.Visible = False
        '
        'Pb_help_2
        '
        Me.Pb_help_2.BackColor = System.Drawing.Color.Transparent
        Me.Pb_help_2.BackgroundImage = CType(resources.GetObject("Pb_help_2.BackgroundImage"), System.Drawing.Image)
        Me.Pb_help_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pb_help_2.Location = New System.Drawing.Point(824, 8)
        Me.Pb_help_2.Name = "Pb_help_2"
        Me.Pb_help_2.Size = New System.Drawing.Size(23, 23)
        Me.Pb_help_2.TabIndex = 369
        Me.Pb_help_2.TabStop = False
        '
        'rb_action_2
        '
        Me.rb_action_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_action_2.Location = New System.Drawing.Point(176, 16)
        Me.rb_action_2.Name = "rb_action_2"
        Me.rb_action_2.Size = New System.Drawing.Size(160, 24)
        Me.rb_action_2.TabIndex = 1
        Me.rb_action_2.Text = "販促活動別顧客反応割合"
        '
        'btn_cancel_2
        '
        Me.btn_cancel_2.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel_2.BackgroundImage = CType(resources.GetObject("btn_cancel_2.BackgroundImage"), System.Drawing.Image)
        Me.btn_cancel_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cancel_2.ForeColor = System.Drawing.Color.White
        Me.btn_cancel_2.Location = New System.Drawing.Point(576, 32)
        Me.btn_cancel_2.Name = "btn_cancel_2"
        Me.btn_cancel_2.Size = New System.Drawing.Size(88, 24)
        Me.btn_cancel_2.TabIndex = 6
        Me.btn_cancel_2.Text = "キャンセル"
        '
        'btn_ok_2
        '
        Me.btn_ok_2.BackColor = System.Drawing.Color.Transparent
        Me.btn_ok_2.BackgroundImage = CType(resources.GetObject("btn_ok_2.BackgroundImage"), System.Drawing.Image)
        Me.btn_ok_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ok_2.ForeColor = System.Drawing.Color.White
        Me.btn_ok_2.Location = New System.Drawing.Point(480, 32)
        Me.btn_ok_2.Name = "btn_ok_2"
        Me.btn_ok_2.Size = New System.Drawing.Size(88, 24)
        Me.btn_ok_2.TabIndex = 5
        Me.btn_ok_2.Text = "OK"
        '
        'rb_besiness
        '
        Me.rb_besiness.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_besiness.Location = New System.Drawing.Point(176, 48)
        Me.rb_besiness.Name = "rb_besiness"
        Me.rb_besiness.Size = New System.Drawing.Size(136, 24)
        Me.rb_besiness.TabIndex = 4
        Me.rb_besiness.Text = "交渉ステータス別割合"
        '
        'rb_call
        '
        Me.rb_call.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_call.Location = New System.Drawing.Point(32, 48)
        Me.rb_call.Name = "rb_call"
        Me.rb_call.Size = New System.Drawing.Size(144, 24)
        Me.rb_call.TabIndex = 3
        Me.rb_call.Text = "問い合わせ内容別割合"
        '
        'rb_visit
        '
        Me.rb_visit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_visit.Location = New System.Drawing.Point(344, 16)
        Me.rb_visit.Name = "rb_visit"
        Me.rb_visit.Size = New System.Drawing.Size(112, 24)
        Me.rb_visit.TabIndex = 2
        Me.rb_visit.Text = "来訪動機別割合"
        '
        'rb_action
        '
        Me.rb_action.Checked = True
        Me.rb_action.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_action.Location = New System.Drawing.Point(32, 16)
        Me.rb_action.Name = "rb_action"
        Me.rb_action.Size = New System.Drawing.Size(136, 24)
        Me.rb_action.TabIndex = 0
        Me.rb_action.TabStop = True
        Me.rb_action.Text = "案内別顧客反応割合"
        '
        'crv_100
        '
        Me.crv_100.ActiveViewIndex = -1
        Me.crv_100.DisplayGroupTree = False
        Me.crv_100.DisplayToolbar = False
        Me.crv_100.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.crv_100.Location = New System.Drawing.Point(16, 80)
        Me.crv_100.Name = "crv_100"
        Me.crv_100.ReportSource = Nothing
        Me.crv_100.ShowCloseButton = False
        Me.crv_100.ShowGotoPageButton = False
        Me.crv_100.ShowGroupTreeButton = False
        Me.crv_100.ShowPageNavigateButtons = False
        Me.crv_100.ShowRefreshButton = False
        Me.crv_100.ShowTextSearchButton = False
        Me.crv_100.Size = New System.Drawing.Size(848, 400)
        Me.crv_100.TabIndex = 11
        '
        'tp_3
        '
        Me.tp_3.Controls.Add(Me.pb_help_3)
        Me.tp_3.Controls.Add(Me.rb_employee)
        Me.tp_3.Controls.Add(Me.rb_customer)
        Me.tp_3.Controls.Add(Me.CKB_S_DATE)
        Me.tp_3.Controls.Add(Me.Label19)
        Me.tp_3.Controls.Add(Me.Label20)
        Me.tp_3.Controls.Add(Me.dtp_S_DATE_TO)
        Me.tp_3.Controls.Add(Me.dtp_S_DATE_FROM)
        Me.tp_3.Controls.Add(Me.btn_cancel_3)
        Me.tp_3.Controls.Add(Me.btn_ok_3)
        Me.tp_3.Controls.Add(Me.crv_100_2)
        Me.tp_3.Location = New System.Drawing.Point(22, 4)
        Me.tp_3.Name = "tp_3"
        Me.tp_3.Size = New System.Drawing.Size(870, 488)
        Me.tp_3.TabIndex = 2
        Me.tp_3.Text = "その他分析"
        Me.tp_3.Visible = False
        '
        'pb_help_3
        '
        Me.pb_help_3.BackColor = System.Drawing.Color.Transparent
        Me.pb_help_3.BackgroundImage = CType(resources.GetObject("pb_help_3.BackgroundImage"), System.Drawing.Image)
        Me.pb_help_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_help_3.Location = New System.Drawing.Point(824, 8)
        Me.pb_help_3.Name = "pb_help_3"
        Me.pb_help_3.Size = New System.Drawing.Size(23, 23)
        Me.pb_help_3.TabIndex = 369
        Me.pb_help_3.TabStop = False
        '
        'rb_employee
        '
        Me.rb_employee.Location = New System.Drawing.Point(360, 40)
        Me.rb_employee.Name = "rb_employee"
        Me.rb_employee.Size = New System.Drawing.Size(136, 24)
        Me.rb_employee.TabIndex = 4
        Me.rb_employee.Text = "担当者別売上一覧"
        '
        'rb_customer
        '
        Me.rb_customer.Checked = True
        Me.rb_customer.Location = New System.Drawing.Point(360, 16)
        Me.rb_customer.Name = "rb_customer"
        Me.rb_customer.Size = New System.Drawing.Size(128, 24)
        Me.rb_customer.TabIndex = 3
        Me.rb_customer.TabStop = True
        Me.rb_customer.Text = "顧客売上一覧"
        '
        'CKB_S_DATE
        '
        Me.CKB_S_DATE.Location = New System.Drawing.Point(40, 29)
        Me.CKB_S_DATE.Name = "CKB_S_DATE"
        Me.CKB_S_DATE.Size = New System.Drawing.Size(64, 24)
        Me.CKB_S_DATE.TabIndex = 0
        Me.CKB_S_DATE.Text = "請求日"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(328, 32)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(32, 16)
        Me.Label19.TabIndex = 368
        Me.Label19.Text = "まで"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(200, 32)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(24, 16)
        Me.Label20.TabIndex = 367
        Me.Label20.Text = "から"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtp_S_DATE_TO
        '
        Me.dtp_S_DATE_TO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_S_DATE_TO.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtp_S_DATE_TO.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtp_S_DATE_TO.Location = New System.Drawing.Point(232, 32)
        Me.dtp_S_DATE_TO.Name = "dtp_S_DATE_TO"
        Me.dtp_S_DATE_TO.Size = New System.Drawing.Size(96, 19)
        Me.dtp_S_DATE_TO.TabIndex = 2
        Me.dtp_S_DATE_TO.Value = New Date(2006, 3, 2, 0, 0, 0, 0)
        '
        'dtp_S_DATE_FROM
        '
        Me.dtp_S_DATE_FROM.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_S_DATE_FROM.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtp_S_DATE_FROM.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtp_S_DATE_FROM.Location = New System.Drawing.Point(104, 32)
        Me.dtp_S_DATE_FROM.Name = "dtp_S_DATE_FROM"
        Me.dtp_S_DATE_FROM.Size = New System.Drawing.Size(96, 19)
        Me.dtp_S_DATE_FROM.TabIndex = 1
        Me.dtp_S_DATE_FROM.Value = New Date(2006, 3, 2, 0, 0, 0, 0)
        '
        'btn_cancel_3
        '
        Me.btn_cancel_3.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel_3.BackgroundImage = CType(resources.GetObject("btn_cancel_3.BackgroundImage"), System.Drawing.Image)
        Me.btn_cancel_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cancel_3.ForeColor = System.Drawing.Color.White
        Me.btn_cancel_3.Location = New System.Drawing.Point(640, 29)
        Me.btn_cancel_3.Name = "btn_cancel_3"
        Me.btn_cancel_3.Size = New System.Drawing.Size(88, 24)
        Me.btn_cancel_3.TabIndex = 6
        Me.btn_cancel_3.Text = "キャンセル"
        '
        'btn_ok_3
        '
        Me.btn_ok_3.BackColor = System.Drawing.Color.Transparent
        Me.btn_ok_3.BackgroundImage = CType(resources.GetObject("btn_ok_3.BackgroundImage"), System.Drawing.Image)
        Me.btn_ok_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ok_3.ForeColor = System.Drawing.Color.White
        Me.btn_ok_3.Location = New System.Drawing.Point(544, 29)
        Me.btn_ok_3.Name = "btn_ok_3"
        Me.btn_ok_3.Size = New System.Drawing.Size(88, 24)
        Me.btn_ok_3.TabIndex = 5
        Me.btn_ok_3.Text = "OK"
        '
        'crv_100_2
        '
        Me.crv_100_2.ActiveViewIndex = -1
        Me.crv_100_2.DisplayGroupTree = False
        Me.crv_100_2.DisplayToolbar = False
        Me.crv_100_2.Location = New System.Drawing.Point(16, 72)
        Me.crv_100_2.Name = "crv_100_2"
        Me.crv_100_2.ReportSource = Nothing
        Me.crv_100_2.ShowCloseButton = False
        Me.crv_100_2.ShowGotoPageButton = False
        Me.crv_100_2.ShowGroupTreeButton = False
        Me.crv_100_2.ShowPageNavigateButtons = False
        Me.crv_100_2.ShowRefreshButton = False
        Me.crv_100_2.ShowTextSearchButton = False
        Me.crv_100_2.Size = New System.Drawing.Size(848, 408)
        Me.crv_100_2.TabIndex = 3
        '
        'ForAnaly
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(912, 511)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForAnaly"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   各種データ分析"
        Me.TabControl1.ResumeLayout(False)
        Me.tp_1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.gb_skyu.ResumeLayout(False)
        Me.gb_call.ResumeLayout(False)
        Me.gb_visit.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.tp_2.ResumeLayout(False)
        Me.tp_3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
