Partial Public Class ForDmevent
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForDmevent))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.gb_step1 = New System.Windows.Forms.GroupBox
        Me.pbar2 = New System.Windows.Forms.ProgressBar
        Me.dg_customer = New System.Windows.Forms.DataGrid
        Me.btn_customer_read = New System.Windows.Forms.Button
        Me.btn_getcustomer = New System.Windows.Forms.Button
        Me.btn_step2 = New System.Windows.Forms.Button
        Me.btn_cancel_step1 = New System.Windows.Forms.Button
        Me.pb_help_out = New System.Windows.Forms.PictureBox
        Me.gb_step2 = New System.Windows.Forms.GroupBox
        Me.btn_return_1 = New System.Windows.Forms.Button
        Me.gb_visit = New System.Windows.Forms.GroupBox
        Me.dtp_vist_DATE = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmb_employee_vist = New System.Windows.Forms.ComboBox
        Me.txt_MEMO_VIST = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmb_V_MOTIVE = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmb_select = New System.Windows.Forms.ComboBox
        Me.btn_select_step3 = New System.Windows.Forms.Button
        Me.btn_cancel_step2 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.gb_call = New System.Windows.Forms.GroupBox
        Me.cmb_employee_call = New System.Windows.Forms.ComboBox
        Me.ckb_SOL_DATE = New System.Windows.Forms.CheckBox
        Me.dtp_SOL_DATE = New System.Windows.Forms.DateTimePicker
        Me.txt_MEMO_CALL = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmb_SOLUTE = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmb_RECV = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmb_CALL_VAL = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.dtp_CALL_DATE = New System.Windows.Forms.DateTimePicker
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmb_CALL_KUBUN = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.gb_action = New System.Windows.Forms.GroupBox
        Me.btn_edit_event = New System.Windows.Forms.Button
        Me.cmb_event = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.cmb_employee_action = New System.Windows.Forms.ComboBox
        Me.rdb_have = New System.Windows.Forms.RadioButton
        Me.rdb_no = New System.Windows.Forms.RadioButton
        Me.txt_MEMO_ACTION = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.dtp_ACT_DATE = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmb_SALES_ACT = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.gb_business = New System.Windows.Forms.GroupBox
        Me.cmb_employee_business = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txt_MEMO_BUSINESS = New System.Windows.Forms.TextBox
        Me.txt_B_NAME = New System.Windows.Forms.TextBox
        Me.cmb_B_JUCHU = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.dtp_B_DATE = New System.Windows.Forms.DateTimePicker
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmb_B_STATUS = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.gb_step3 = New System.Windows.Forms.GroupBox
        Me.btn_return_2 = New System.Windows.Forms.Button
        Me.pBar1 = New System.Windows.Forms.ProgressBar
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_information = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btn_select_step4 = New System.Windows.Forms.Button
        Me.btn_cancel_step3 = New System.Windows.Forms.Button
        Me.gb_step4 = New System.Windows.Forms.GroupBox
        Me.cmb_PRINT_NAME = New System.Windows.Forms.ComboBox
        Me.btn_print_view = New System.Windows.Forms.Button
        Me.Label30 = New System.Windows.Forms.Label
        Me.btn_cancel_step4 = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
        Me.pb_1 = New System.Windows.Forms.PictureBox
        Me.pb_2 = New System.Windows.Forms.PictureBox
        Me.pb_3 = New System.Windows.Forms.PictureBox
        Me.pb_4 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.gb_step1.SuspendLayout()
        CType(Me.dg_customer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_step2.SuspendLayout()
        Me.gb_visit.SuspendLayout()
        Me.gb_call.SuspendLayout()
        Me.gb_action.SuspendLayout()
        Me.gb_business.SuspendLayout()
        Me.gb_step3.SuspendLayout()
        Me.gb_step4.SuspendLayout()
        Me.SuspendLayout()
        'gb_step1
        Me.gb_step1.BackColor = System.Drawing.Color.Transparent
        Me.gb_step1.Controls.Add(Me.pbar2)
        Me.gb_step1.Controls.Add(Me.dg_customer)
        Me.gb_step1.Controls.Add(Me.btn_customer_read)
        Me.gb_step1.Controls.Add(Me.btn_getcustomer)
        Me.gb_step1.Controls.Add(Me.btn_step2)
        Me.gb_step1.Controls.Add(Me.btn_cancel_step1)
        Me.gb_step1.Controls.Add(Me.pb_help_out)
        Me.gb_step1.Location = New System.Drawing.Point(56, 96)
        Me.gb_step1.Name = "gb_step1"
        Me.gb_step1.Size = New System.Drawing.Size(488, 80)
        Me.gb_step1.TabIndex = 3
        Me.gb_step1.TabStop = False
        'pbar2
        Me.pbar2.Location = New System.Drawing.Point(16, 64)
        Me.pbar2.Name = "pbar2"
        Me.pbar2.Size = New System.Drawing.Size(496, 16)
        Me.pbar2.TabIndex = 17
        'dg_customer
        Me.dg_customer.BackgroundColor = System.Drawing.Color.Silver
        Me.dg_customer.CaptionVisible = False
        Me.dg_customer.DataMember = ""
        Me.dg_customer.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_customer.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_customer.Location = New System.Drawing.Point(16, 88)
        Me.dg_customer.Name = "dg_customer"
        Me.dg_customer.Size = New System.Drawing.Size(496, 248)
        Me.dg_customer.TabIndex = 13
        'btn_customer_read
        Me.btn_customer_read.BackColor = System.Drawing.Color.Transparent
        Me.btn_customer_read.BackgroundImage = CType(resources.GetObject("btn_customer_read.BackgroundImage"), System.Drawing.Image)
        Me.btn_customer_read.ForeColor = System.Drawing.Color.White
        Me.btn_customer_read.Location = New System.Drawing.Point(152, 16)
        Me.btn_customer_read.Name = "btn_customer_read"
        Me.btn_customer_read.Size = New System.Drawing.Size(107, 39)
        Me.btn_customer_read.TabIndex = 1
        Me.btn_customer_read.Text = "CSVファイル"
        'btn_getcustomer
        Me.btn_getcustomer.BackColor = System.Drawing.Color.Transparent
        Me.btn_getcustomer.BackgroundImage = CType(resources.GetObject("btn_getcustomer.BackgroundImage"), System.Drawing.Image)
        Me.btn_getcustomer.ForeColor = System.Drawing.Color.White
        Me.btn_getcustomer.Location = New System.Drawing.Point(16, 16)
        Me.btn_getcustomer.Name = "btn_getcustomer"
        Me.btn_getcustomer.Size = New System.Drawing.Size(107, 39)
        Me.btn_getcustomer.TabIndex = 0
        Me.btn_getcustomer.Text = "顧客抽出画面"
        'btn_step2
        Me.btn_step2.BackColor = System.Drawing.Color.Transparent
        Me.btn_step2.BackgroundImage = CType(resources.GetObject("btn_step2.BackgroundImage"), System.Drawing.Image)
        Me.btn_step2.ForeColor = System.Drawing.Color.White
        Me.btn_step2.Location = New System.Drawing.Point(264, 352)
        Me.btn_step2.Name = "btn_step2"
        Me.btn_step2.Size = New System.Drawing.Size(107, 39)
        Me.btn_step2.TabIndex = 2
        Me.btn_step2.Text = "STEP2へ"
        'btn_cancel_step1
        Me.btn_cancel_step1.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel_step1.BackgroundImage = CType(resources.GetObject("btn_cancel_step1.BackgroundImage"), System.Drawing.Image)
        Me.btn_cancel_step1.ForeColor = System.Drawing.Color.White
        Me.btn_cancel_step1.Location = New System.Drawing.Point(400, 352)
        Me.btn_cancel_step1.Name = "btn_cancel_step1"
        Me.btn_cancel_step1.Size = New System.Drawing.Size(107, 39)
        Me.btn_cancel_step1.TabIndex = 3
        Me.btn_cancel_step1.Text = "キャンセル"
        'pb_help_out
        Me.pb_help_out.BackColor = System.Drawing.Color.Transparent
        Me.pb_help_out.BackgroundImage = CType(resources.GetObject("pb_help_out.BackgroundImage"), System.Drawing.Image)
        Me.pb_help_out.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_help_out.Location = New System.Drawing.Point(272, 24)
        Me.pb_help_out.Name = "pb_help_out"
        Me.pb_help_out.Size = New System.Drawing.Size(23, 23)
        Me.pb_help_out.TabIndex = 368
        Me.pb_help_out.TabStop = False
        'gb_step2
        Me.gb_step2.Controls.Add(Me.btn_return_1)
        Me.gb_step2.Controls.Add(Me.gb_visit)
        Me.gb_step2.Controls.Add(Me.cmb_select)
        Me.gb_step2.Controls.Add(Me.btn_select_step3)
        Me.gb_step2.Controls.Add(Me.btn_cancel_step2)
        Me.gb_step2.Controls.Add(Me.Label1)
        Me.gb_step2.Controls.Add(Me.gb_call)
        Me.gb_step2.Controls.Add(Me.gb_action)
        Me.gb_step2.Controls.Add(Me.gb_business)
        Me.gb_step2.Location = New System.Drawing.Point(32, 176)
        Me.gb_step2.Name = "gb_step2"
        Me.gb_step2.Size = New System.Drawing.Size(472, 360)
        Me.gb_step2.TabIndex = 4
        Me.gb_step2.TabStop = False
        'btn_return_1
        Me.btn_return_1.BackColor = System.Drawing.Color.Transparent
        Me.btn_return_1.BackgroundImage = CType(resources.GetObject("btn_return_1.BackgroundImage"), System.Drawing.Image)
        Me.btn_return_1.ForeColor = System.Drawing.Color.White
        Me.btn_return_1.Location = New System.Drawing.Point(104, 344)
        Me.btn_return_1.Name = "btn_return_1"
        Me.btn_return_1.Size = New System.Drawing.Size(96, 40)
        Me.btn_return_1.TabIndex = 5
        Me.btn_return_1.Text = "戻る"
        'gb_visit
        Me.gb_visit.BackColor = System.Drawing.Color.Transparent
        Me.gb_visit.Controls.Add(Me.dtp_vist_DATE)
        Me.gb_visit.Controls.Add(Me.Label11)
        Me.gb_visit.Controls.Add(Me.cmb_employee_vist)
        Me.gb_visit.Controls.Add(Me.txt_MEMO_VIST)
        Me.gb_visit.Controls.Add(Me.Label19)
        Me.gb_visit.Controls.Add(Me.Label20)
        Me.gb_visit.Controls.Add(Me.cmb_V_MOTIVE)
        Me.gb_visit.Controls.Add(Me.Label21)
        Me.gb_visit.Location = New System.Drawing.Point(384, 24)
        Me.gb_visit.Name = "gb_visit"
        Me.gb_visit.Size = New System.Drawing.Size(48, 176)
        Me.gb_visit.TabIndex = 2
        Me.gb_visit.TabStop = False
        'dtp_vist_DATE
        Me.dtp_vist_DATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_vist_DATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_vist_DATE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtp_vist_DATE.Location = New System.Drawing.Point(256, 24)
        Me.dtp_vist_DATE.Name = "dtp_vist_DATE"
        Me.dtp_vist_DATE.Size = New System.Drawing.Size(104, 19)
        Me.dtp_vist_DATE.TabIndex = 1
        Me.dtp_vist_DATE.Value = New Date(2006, 3, 2, 0, 0, 0, 0)
        'Label11
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(212, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 302
        Me.Label11.Text = "来訪日"
        'cmb_employee_vist
        Me.cmb_employee_vist.BackColor = System.Drawing.Color.White
        Me.cmb_employee_vist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee_vist.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_employee_vist.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_employee_vist.Location = New System.Drawing.Point(88, 64)
        Me.cmb_employee_vist.Name = "cmb_employee_vist"
        Me.cmb_employee_vist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_employee_vist.Size = New System.Drawing.Size(112, 20)
        Me.cmb_employee_vist.TabIndex = 2
        'txt_MEMO_VIST
        Me.txt_MEMO_VIST.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_MEMO_VIST.Location = New System.Drawing.Point(88, 104)
        Me.txt_MEMO_VIST.Multiline = True
        Me.txt_MEMO_VIST.Name = "txt_MEMO_VIST"
        Me.txt_MEMO_VIST.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_MEMO_VIST.Size = New System.Drawing.Size(312, 152)
        Me.txt_MEMO_VIST.TabIndex = 3
        Me.txt_MEMO_VIST.Text = ""
        'Label19
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(28, 104)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 23)
        Me.Label19.TabIndex = 297
        Me.Label19.Text = "来訪メモ"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label20
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(28, 66)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(56, 16)
        Me.Label20.TabIndex = 296
        Me.Label20.Text = "担当者ID"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'cmb_V_MOTIVE
        Me.cmb_V_MOTIVE.BackColor = System.Drawing.Color.White
        Me.cmb_V_MOTIVE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_V_MOTIVE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_V_MOTIVE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_V_MOTIVE.Location = New System.Drawing.Point(88, 24)
        Me.cmb_V_MOTIVE.Name = "cmb_V_MOTIVE"
        Me.cmb_V_MOTIVE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_V_MOTIVE.Size = New System.Drawing.Size(112, 20)
        Me.cmb_V_MOTIVE.TabIndex = 0
        'Label21
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(28, 25)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 18)
        Me.Label21.TabIndex = 294
        Me.Label21.Text = "来訪動機"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'cmb_select
        Me.cmb_select.BackColor = System.Drawing.Color.White
        Me.cmb_select.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_select.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_select.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_select.Location = New System.Drawing.Point(200, 16)
        Me.cmb_select.Name = "cmb_select"
        Me.cmb_select.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_select.Size = New System.Drawing.Size(112, 21)
        Me.cmb_select.TabIndex = 0
        'btn_select_step3
        Me.btn_select_step3.BackColor = System.Drawing.Color.Transparent
        Me.btn_select_step3.BackgroundImage = CType(resources.GetObject("btn_select_step3.BackgroundImage"), System.Drawing.Image)
        Me.btn_select_step3.ForeColor = System.Drawing.Color.White
        Me.btn_select_step3.Location = New System.Drawing.Point(216, 344)
        Me.btn_select_step3.Name = "btn_select_step3"
        Me.btn_select_step3.Size = New System.Drawing.Size(96, 40)
        Me.btn_select_step3.TabIndex = 6
        Me.btn_select_step3.Text = "STEP3へ"
        'btn_cancel_step2
        Me.btn_cancel_step2.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel_step2.BackgroundImage = CType(resources.GetObject("btn_cancel_step2.BackgroundImage"), System.Drawing.Image)
        Me.btn_cancel_step2.ForeColor = System.Drawing.Color.White
        Me.btn_cancel_step2.Location = New System.Drawing.Point(328, 344)
        Me.btn_cancel_step2.Name = "btn_cancel_step2"
        Me.btn_cancel_step2.Size = New System.Drawing.Size(96, 40)
        Me.btn_cancel_step2.TabIndex = 6
        Me.btn_cancel_step2.Text = "キャンセル"
        'Label1
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(104, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 17)
        Me.Label1.TabIndex = 295
        Me.Label1.Text = "一括設定タイプ"
        'gb_call
        Me.gb_call.BackColor = System.Drawing.Color.Transparent
        Me.gb_call.Controls.Add(Me.cmb_employee_call)
        Me.gb_call.Controls.Add(Me.ckb_SOL_DATE)
        Me.gb_call.Controls.Add(Me.dtp_SOL_DATE)
        Me.gb_call.Controls.Add(Me.txt_MEMO_CALL)
        Me.gb_call.Controls.Add(Me.Label9)
        Me.gb_call.Controls.Add(Me.Label12)
        Me.gb_call.Controls.Add(Me.cmb_SOLUTE)
        Me.gb_call.Controls.Add(Me.Label13)
        Me.gb_call.Controls.Add(Me.cmb_RECV)
        Me.gb_call.Controls.Add(Me.Label14)
        Me.gb_call.Controls.Add(Me.cmb_CALL_VAL)
        Me.gb_call.Controls.Add(Me.Label15)
        Me.gb_call.Controls.Add(Me.dtp_CALL_DATE)
        Me.gb_call.Controls.Add(Me.Label16)
        Me.gb_call.Controls.Add(Me.cmb_CALL_KUBUN)
        Me.gb_call.Controls.Add(Me.Label17)
        Me.gb_call.Location = New System.Drawing.Point(472, 24)
        Me.gb_call.Name = "gb_call"
        Me.gb_call.Size = New System.Drawing.Size(24, 120)
        Me.gb_call.TabIndex = 1
        Me.gb_call.TabStop = False
        'cmb_employee_call
        Me.cmb_employee_call.BackColor = System.Drawing.Color.White
        Me.cmb_employee_call.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee_call.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_employee_call.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_employee_call.Location = New System.Drawing.Point(104, 80)
        Me.cmb_employee_call.Name = "cmb_employee_call"
        Me.cmb_employee_call.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_employee_call.Size = New System.Drawing.Size(112, 20)
        Me.cmb_employee_call.TabIndex = 4
        'ckb_SOL_DATE
        Me.ckb_SOL_DATE.BackColor = System.Drawing.Color.Transparent
        Me.ckb_SOL_DATE.Location = New System.Drawing.Point(37, 110)
        Me.ckb_SOL_DATE.Name = "ckb_SOL_DATE"
        Me.ckb_SOL_DATE.Size = New System.Drawing.Size(64, 24)
        Me.ckb_SOL_DATE.TabIndex = 6
        Me.ckb_SOL_DATE.Text = "解決日"
        Me.ckb_SOL_DATE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'dtp_SOL_DATE
        Me.dtp_SOL_DATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_SOL_DATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_SOL_DATE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtp_SOL_DATE.Location = New System.Drawing.Point(104, 112)
        Me.dtp_SOL_DATE.Name = "dtp_SOL_DATE"
        Me.dtp_SOL_DATE.Size = New System.Drawing.Size(112, 19)
        Me.dtp_SOL_DATE.TabIndex = 7
        Me.dtp_SOL_DATE.Value = New Date(2006, 3, 2, 0, 0, 0, 0)
        'txt_MEMO_CALL
        Me.txt_MEMO_CALL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_MEMO_CALL.Location = New System.Drawing.Point(104, 144)
        Me.txt_MEMO_CALL.Multiline = True
        Me.txt_MEMO_CALL.Name = "txt_MEMO_CALL"
        Me.txt_MEMO_CALL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_MEMO_CALL.Size = New System.Drawing.Size(296, 136)
        Me.txt_MEMO_CALL.TabIndex = 8
        Me.txt_MEMO_CALL.Text = ""
        'Label9
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(69, 144)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 23)
        Me.Label9.TabIndex = 301
        Me.Label9.Text = "メモ"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label12
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(21, 82)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 300
        Me.Label12.Text = "対応スタッフ"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'cmb_SOLUTE
        Me.cmb_SOLUTE.BackColor = System.Drawing.Color.White
        Me.cmb_SOLUTE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SOLUTE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_SOLUTE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_SOLUTE.Location = New System.Drawing.Point(320, 80)
        Me.cmb_SOLUTE.Name = "cmb_SOLUTE"
        Me.cmb_SOLUTE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SOLUTE.Size = New System.Drawing.Size(112, 20)
        Me.cmb_SOLUTE.TabIndex = 5
        'Label13
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(285, 82)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 16)
        Me.Label13.TabIndex = 299
        Me.Label13.Text = "解決"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'cmb_RECV
        Me.cmb_RECV.BackColor = System.Drawing.Color.White
        Me.cmb_RECV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_RECV.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_RECV.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_RECV.Location = New System.Drawing.Point(320, 48)
        Me.cmb_RECV.Name = "cmb_RECV"
        Me.cmb_RECV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_RECV.Size = New System.Drawing.Size(112, 20)
        Me.cmb_RECV.TabIndex = 3
        'Label14
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(261, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 298
        Me.Label14.Text = "受付方法"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'cmb_CALL_VAL
        Me.cmb_CALL_VAL.BackColor = System.Drawing.Color.White
        Me.cmb_CALL_VAL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_CALL_VAL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_CALL_VAL.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_CALL_VAL.Location = New System.Drawing.Point(104, 48)
        Me.cmb_CALL_VAL.Name = "cmb_CALL_VAL"
        Me.cmb_CALL_VAL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_CALL_VAL.Size = New System.Drawing.Size(112, 20)
        Me.cmb_CALL_VAL.TabIndex = 2
        'Label15
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(1, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 16)
        Me.Label15.TabIndex = 297
        Me.Label15.Text = "問い合わせ内容"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'dtp_CALL_DATE
        Me.dtp_CALL_DATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_CALL_DATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_CALL_DATE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtp_CALL_DATE.Location = New System.Drawing.Point(320, 16)
        Me.dtp_CALL_DATE.Name = "dtp_CALL_DATE"
        Me.dtp_CALL_DATE.Size = New System.Drawing.Size(112, 19)
        Me.dtp_CALL_DATE.TabIndex = 1
        Me.dtp_CALL_DATE.Value = New Date(2006, 3, 2, 0, 0, 0, 0)
        'Label16
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(221, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 16)
        Me.Label16.TabIndex = 296
        Me.Label16.Text = "問い合わせ日付"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'cmb_CALL_KUBUN
        Me.cmb_CALL_KUBUN.BackColor = System.Drawing.Color.White
        Me.cmb_CALL_KUBUN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_CALL_KUBUN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_CALL_KUBUN.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_CALL_KUBUN.Location = New System.Drawing.Point(104, 16)
        Me.cmb_CALL_KUBUN.Name = "cmb_CALL_KUBUN"
        Me.cmb_CALL_KUBUN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_CALL_KUBUN.Size = New System.Drawing.Size(112, 20)
        Me.cmb_CALL_KUBUN.TabIndex = 0
        'Label17
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(5, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 16)
        Me.Label17.TabIndex = 285
        Me.Label17.Text = "問い合わせ区分"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'gb_action
        Me.gb_action.BackColor = System.Drawing.Color.Transparent
        Me.gb_action.Controls.Add(Me.btn_edit_event)
        Me.gb_action.Controls.Add(Me.cmb_event)
        Me.gb_action.Controls.Add(Me.Label29)
        Me.gb_action.Controls.Add(Me.cmb_employee_action)
        Me.gb_action.Controls.Add(Me.rdb_have)
        Me.gb_action.Controls.Add(Me.rdb_no)
        Me.gb_action.Controls.Add(Me.txt_MEMO_ACTION)
        Me.gb_action.Controls.Add(Me.Label10)
        Me.gb_action.Controls.Add(Me.Label8)
        Me.gb_action.Controls.Add(Me.Label7)
        Me.gb_action.Controls.Add(Me.dtp_ACT_DATE)
        Me.gb_action.Controls.Add(Me.Label6)
        Me.gb_action.Controls.Add(Me.cmb_SALES_ACT)
        Me.gb_action.Controls.Add(Me.Label5)
        Me.gb_action.Location = New System.Drawing.Point(16, 48)
        Me.gb_action.Name = "gb_action"
        Me.gb_action.Size = New System.Drawing.Size(336, 248)
        Me.gb_action.TabIndex = 3
        Me.gb_action.TabStop = False
        'btn_edit_event
        Me.btn_edit_event.BackColor = System.Drawing.Color.Transparent
        Me.btn_edit_event.Location = New System.Drawing.Point(248, 77)
        Me.btn_edit_event.Name = "btn_edit_event"
        Me.btn_edit_event.Size = New System.Drawing.Size(112, 23)
        Me.btn_edit_event.TabIndex = 305
        Me.btn_edit_event.Text = "案内を新規追加"
        'cmb_event
        Me.cmb_event.BackColor = System.Drawing.Color.White
        Me.cmb_event.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_event.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_event.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_event.Location = New System.Drawing.Point(112, 80)
        Me.cmb_event.Name = "cmb_event"
        Me.cmb_event.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_event.Size = New System.Drawing.Size(112, 20)
        Me.cmb_event.TabIndex = 4
        'Label29
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(58, 82)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(48, 16)
        Me.Label29.TabIndex = 304
        Me.Label29.Text = "案内ID"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'cmb_employee_action
        Me.cmb_employee_action.BackColor = System.Drawing.Color.White
        Me.cmb_employee_action.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee_action.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_employee_action.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_employee_action.Location = New System.Drawing.Point(112, 112)
        Me.cmb_employee_action.Name = "cmb_employee_action"
        Me.cmb_employee_action.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_employee_action.Size = New System.Drawing.Size(112, 20)
        Me.cmb_employee_action.TabIndex = 5
        'rdb_have
        Me.rdb_have.BackColor = System.Drawing.Color.Transparent
        Me.rdb_have.Checked = True
        Me.rdb_have.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb_have.Location = New System.Drawing.Point(112, 48)
        Me.rdb_have.Name = "rdb_have"
        Me.rdb_have.Size = New System.Drawing.Size(48, 24)
        Me.rdb_have.TabIndex = 2
        Me.rdb_have.TabStop = True
        Me.rdb_have.Text = "有り"
        'rdb_no
        Me.rdb_no.BackColor = System.Drawing.Color.Transparent
        Me.rdb_no.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdb_no.Location = New System.Drawing.Point(168, 48)
        Me.rdb_no.Name = "rdb_no"
        Me.rdb_no.Size = New System.Drawing.Size(48, 24)
        Me.rdb_no.TabIndex = 3
        Me.rdb_no.Text = "無し"
        'txt_MEMO_ACTION
        Me.txt_MEMO_ACTION.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_MEMO_ACTION.Location = New System.Drawing.Point(112, 144)
        Me.txt_MEMO_ACTION.Multiline = True
        Me.txt_MEMO_ACTION.Name = "txt_MEMO_ACTION"
        Me.txt_MEMO_ACTION.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_MEMO_ACTION.Size = New System.Drawing.Size(288, 104)
        Me.txt_MEMO_ACTION.TabIndex = 6
        Me.txt_MEMO_ACTION.Text = ""
        'Label10
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(74, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 16)
        Me.Label10.TabIndex = 291
        Me.Label10.Text = "メモ"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label8
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(26, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 290
        Me.Label8.Text = "対応スタッフ"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label7
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(50, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 289
        Me.Label7.Text = "顧客反応"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'dtp_ACT_DATE
        Me.dtp_ACT_DATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_ACT_DATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_ACT_DATE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtp_ACT_DATE.Location = New System.Drawing.Point(290, 24)
        Me.dtp_ACT_DATE.Name = "dtp_ACT_DATE"
        Me.dtp_ACT_DATE.Size = New System.Drawing.Size(112, 19)
        Me.dtp_ACT_DATE.TabIndex = 1
        Me.dtp_ACT_DATE.Value = New Date(2006, 3, 2, 0, 0, 0, 0)
        'Label6
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(248, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 17)
        Me.Label6.TabIndex = 288
        Me.Label6.Text = "実施日"
        'cmb_SALES_ACT
        Me.cmb_SALES_ACT.BackColor = System.Drawing.Color.White
        Me.cmb_SALES_ACT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SALES_ACT.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_SALES_ACT.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_SALES_ACT.Location = New System.Drawing.Point(112, 24)
        Me.cmb_SALES_ACT.Name = "cmb_SALES_ACT"
        Me.cmb_SALES_ACT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SALES_ACT.Size = New System.Drawing.Size(112, 20)
        Me.cmb_SALES_ACT.TabIndex = 0
        'Label5
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(26, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 17)
        Me.Label5.TabIndex = 283
        Me.Label5.Text = "販売促進活動"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'gb_business
        Me.gb_business.BackColor = System.Drawing.Color.Transparent
        Me.gb_business.Controls.Add(Me.cmb_employee_business)
        Me.gb_business.Controls.Add(Me.Label3)
        Me.gb_business.Controls.Add(Me.txt_MEMO_BUSINESS)
        Me.gb_business.Controls.Add(Me.txt_B_NAME)
        Me.gb_business.Controls.Add(Me.cmb_B_JUCHU)
        Me.gb_business.Controls.Add(Me.Label24)
        Me.gb_business.Controls.Add(Me.Label25)
        Me.gb_business.Controls.Add(Me.Label26)
        Me.gb_business.Controls.Add(Me.dtp_B_DATE)
        Me.gb_business.Controls.Add(Me.Label27)
        Me.gb_business.Controls.Add(Me.cmb_B_STATUS)
        Me.gb_business.Controls.Add(Me.Label28)
        Me.gb_business.Location = New System.Drawing.Point(440, 24)
        Me.gb_business.Name = "gb_business"
        Me.gb_business.Size = New System.Drawing.Size(16, 104)
        Me.gb_business.TabIndex = 4
        Me.gb_business.TabStop = False
        'cmb_employee_business
        Me.cmb_employee_business.BackColor = System.Drawing.Color.White
        Me.cmb_employee_business.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee_business.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_employee_business.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_employee_business.Location = New System.Drawing.Point(104, 96)
        Me.cmb_employee_business.Name = "cmb_employee_business"
        Me.cmb_employee_business.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_employee_business.Size = New System.Drawing.Size(112, 20)
        Me.cmb_employee_business.TabIndex = 4
        'Label3
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(43, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 298
        Me.Label3.Text = "担当者ID"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txt_MEMO_BUSINESS
        Me.txt_MEMO_BUSINESS.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_MEMO_BUSINESS.Location = New System.Drawing.Point(104, 136)
        Me.txt_MEMO_BUSINESS.Multiline = True
        Me.txt_MEMO_BUSINESS.Name = "txt_MEMO_BUSINESS"
        Me.txt_MEMO_BUSINESS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_MEMO_BUSINESS.Size = New System.Drawing.Size(336, 128)
        Me.txt_MEMO_BUSINESS.TabIndex = 5
        Me.txt_MEMO_BUSINESS.Text = ""
        'txt_B_NAME
        Me.txt_B_NAME.AutoSize = False
        Me.txt_B_NAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_B_NAME.Location = New System.Drawing.Point(104, 58)
        Me.txt_B_NAME.MaxLength = 32
        Me.txt_B_NAME.Name = "txt_B_NAME"
        Me.txt_B_NAME.Size = New System.Drawing.Size(112, 20)
        Me.txt_B_NAME.TabIndex = 2
        Me.txt_B_NAME.Text = ""
        'cmb_B_JUCHU
        Me.cmb_B_JUCHU.BackColor = System.Drawing.Color.White
        Me.cmb_B_JUCHU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_B_JUCHU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_B_JUCHU.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_B_JUCHU.Location = New System.Drawing.Point(296, 56)
        Me.cmb_B_JUCHU.Name = "cmb_B_JUCHU"
        Me.cmb_B_JUCHU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_B_JUCHU.Size = New System.Drawing.Size(112, 20)
        Me.cmb_B_JUCHU.TabIndex = 3
        'Label24
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(222, 58)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 16)
        Me.Label24.TabIndex = 296
        Me.Label24.Text = "受注見込み"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label25
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Location = New System.Drawing.Point(11, 130)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(88, 23)
        Me.Label25.TabIndex = 295
        Me.Label25.Text = "交渉内容メモ"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label26
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(27, 60)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 16)
        Me.Label26.TabIndex = 294
        Me.Label26.Text = "交渉案件名"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'dtp_B_DATE
        Me.dtp_B_DATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_B_DATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_B_DATE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtp_B_DATE.Location = New System.Drawing.Point(296, 24)
        Me.dtp_B_DATE.Name = "dtp_B_DATE"
        Me.dtp_B_DATE.Size = New System.Drawing.Size(104, 19)
        Me.dtp_B_DATE.TabIndex = 1
        Me.dtp_B_DATE.Value = New Date(2006, 3, 2, 0, 0, 0, 0)
        'Label27
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(238, 26)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(56, 16)
        Me.Label27.TabIndex = 293
        Me.Label27.Text = "交渉日付"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'cmb_B_STATUS
        Me.cmb_B_STATUS.BackColor = System.Drawing.Color.White
        Me.cmb_B_STATUS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_B_STATUS.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_B_STATUS.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_B_STATUS.Location = New System.Drawing.Point(104, 24)
        Me.cmb_B_STATUS.Name = "cmb_B_STATUS"
        Me.cmb_B_STATUS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_B_STATUS.Size = New System.Drawing.Size(112, 20)
        Me.cmb_B_STATUS.TabIndex = 0
        'Label28
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(3, 26)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 16)
        Me.Label28.TabIndex = 285
        Me.Label28.Text = "交渉ステータス"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'gb_step3
        Me.gb_step3.BackColor = System.Drawing.Color.Transparent
        Me.gb_step3.Controls.Add(Me.btn_return_2)
        Me.gb_step3.Controls.Add(Me.pBar1)
        Me.gb_step3.Controls.Add(Me.Label22)
        Me.gb_step3.Controls.Add(Me.Label4)
        Me.gb_step3.Controls.Add(Me.txt_information)
        Me.gb_step3.Controls.Add(Me.Label2)
        Me.gb_step3.Controls.Add(Me.btn_select_step4)
        Me.gb_step3.Controls.Add(Me.btn_cancel_step3)
        Me.gb_step3.Location = New System.Drawing.Point(504, 224)
        Me.gb_step3.Name = "gb_step3"
        Me.gb_step3.Size = New System.Drawing.Size(72, 216)
        Me.gb_step3.TabIndex = 5
        Me.gb_step3.TabStop = False
        'btn_return_2
        Me.btn_return_2.BackColor = System.Drawing.Color.Transparent
        Me.btn_return_2.BackgroundImage = CType(resources.GetObject("btn_return_2.BackgroundImage"), System.Drawing.Image)
        Me.btn_return_2.ForeColor = System.Drawing.Color.White
        Me.btn_return_2.Location = New System.Drawing.Point(104, 328)
        Me.btn_return_2.Name = "btn_return_2"
        Me.btn_return_2.Size = New System.Drawing.Size(96, 40)
        Me.btn_return_2.TabIndex = 1
        Me.btn_return_2.Text = "戻る"
        'pBar1
        Me.pBar1.Location = New System.Drawing.Point(32, 376)
        Me.pBar1.Name = "pBar1"
        Me.pBar1.Size = New System.Drawing.Size(472, 20)
        Me.pBar1.TabIndex = 16
        'Label22
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(216, 304)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(112, 16)
        Me.Label22.TabIndex = 15
        Me.Label22.Text = "よろしいですか？"
        'Label4
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(160, 288)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(216, 23)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "処理に時間がかかる場合があります、"
        'txt_information
        Me.txt_information.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_information.Location = New System.Drawing.Point(40, 40)
        Me.txt_information.Multiline = True
        Me.txt_information.Name = "txt_information"
        Me.txt_information.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_information.Size = New System.Drawing.Size(472, 224)
        Me.txt_information.TabIndex = 0
        Me.txt_information.Text = ""
        'Label2
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(120, 264)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(280, 32)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "上記の内容で、履歴情報を一括で設定します。"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'btn_select_step4
        Me.btn_select_step4.BackColor = System.Drawing.Color.Transparent
        Me.btn_select_step4.BackgroundImage = CType(resources.GetObject("btn_select_step4.BackgroundImage"), System.Drawing.Image)
        Me.btn_select_step4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_select_step4.ForeColor = System.Drawing.Color.White
        Me.btn_select_step4.Location = New System.Drawing.Point(208, 328)
        Me.btn_select_step4.Name = "btn_select_step4"
        Me.btn_select_step4.Size = New System.Drawing.Size(112, 40)
        Me.btn_select_step4.TabIndex = 2
        Me.btn_select_step4.Text = "決定してSTEP4へ"
        'btn_cancel_step3
        Me.btn_cancel_step3.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel_step3.BackgroundImage = CType(resources.GetObject("btn_cancel_step3.BackgroundImage"), System.Drawing.Image)
        Me.btn_cancel_step3.ForeColor = System.Drawing.Color.White
        Me.btn_cancel_step3.Location = New System.Drawing.Point(328, 328)
        Me.btn_cancel_step3.Name = "btn_cancel_step3"
        Me.btn_cancel_step3.Size = New System.Drawing.Size(96, 40)
        Me.btn_cancel_step3.TabIndex = 3
        Me.btn_cancel_step3.Text = "キャンセル"
        'gb_step4
        Me.gb_step4.BackColor = System.Drawing.Color.Transparent
        Me.gb_step4.Controls.Add(Me.cmb_PRINT_NAME)
        Me.gb_step4.Controls.Add(Me.btn_print_view)
        Me.gb_step4.Controls.Add(Me.Label30)
        Me.gb_step4.Controls.Add(Me.btn_cancel_step4)
        Me.gb_step4.Controls.Add(Me.Label18)
        Me.gb_step4.Location = New System.Drawing.Point(184, 360)
        Me.gb_step4.Name = "gb_step4"
        Me.gb_step4.Size = New System.Drawing.Size(280, 16)
        Me.gb_step4.TabIndex = 6
        Me.gb_step4.TabStop = False
        'cmb_PRINT_NAME
        Me.cmb_PRINT_NAME.BackColor = System.Drawing.Color.White
        Me.cmb_PRINT_NAME.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PRINT_NAME.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_PRINT_NAME.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_PRINT_NAME.Location = New System.Drawing.Point(208, 32)
        Me.cmb_PRINT_NAME.Name = "cmb_PRINT_NAME"
        Me.cmb_PRINT_NAME.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_PRINT_NAME.Size = New System.Drawing.Size(144, 21)
        Me.cmb_PRINT_NAME.TabIndex = 0
        'btn_print_view
        Me.btn_print_view.BackColor = System.Drawing.Color.Transparent
        Me.btn_print_view.BackgroundImage = CType(resources.GetObject("btn_print_view.BackgroundImage"), System.Drawing.Image)
        Me.btn_print_view.ForeColor = System.Drawing.Color.White
        Me.btn_print_view.Location = New System.Drawing.Point(248, 136)
        Me.btn_print_view.Name = "btn_print_view"
        Me.btn_print_view.Size = New System.Drawing.Size(112, 39)
        Me.btn_print_view.TabIndex = 1
        Me.btn_print_view.Text = "プレビュー＆印刷"
        'Label30
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(123, 34)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(88, 16)
        Me.Label30.TabIndex = 276
        Me.Label30.Text = "ラベル表示名称"
        'btn_cancel_step4
        Me.btn_cancel_step4.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel_step4.BackgroundImage = CType(resources.GetObject("btn_cancel_step4.BackgroundImage"), System.Drawing.Image)
        Me.btn_cancel_step4.ForeColor = System.Drawing.Color.White
        Me.btn_cancel_step4.Location = New System.Drawing.Point(248, 184)
        Me.btn_cancel_step4.Name = "btn_cancel_step4"
        Me.btn_cancel_step4.Size = New System.Drawing.Size(112, 39)
        Me.btn_cancel_step4.TabIndex = 2
        Me.btn_cancel_step4.Text = "閉じる"
        'Label18
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(64, 160)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(152, 40)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "ラベル印刷を行う →"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'pb_1
        Me.pb_1.BackColor = System.Drawing.Color.Transparent
        Me.pb_1.Image = CType(resources.GetObject("pb_1.Image"), System.Drawing.Image)
        Me.pb_1.Location = New System.Drawing.Point(24, 16)
        Me.pb_1.Name = "pb_1"
        Me.pb_1.Size = New System.Drawing.Size(104, 72)
        Me.pb_1.TabIndex = 7
        Me.pb_1.TabStop = False
        'pb_2
        Me.pb_2.BackColor = System.Drawing.Color.Transparent
        Me.pb_2.BackgroundImage = CType(resources.GetObject("pb_2.BackgroundImage"), System.Drawing.Image)
        Me.pb_2.Location = New System.Drawing.Point(168, 16)
        Me.pb_2.Name = "pb_2"
        Me.pb_2.Size = New System.Drawing.Size(104, 72)
        Me.pb_2.TabIndex = 8
        Me.pb_2.TabStop = False
        'pb_3
        Me.pb_3.BackColor = System.Drawing.Color.Transparent
        Me.pb_3.Image = CType(resources.GetObject("pb_3.Image"), System.Drawing.Image)
        Me.pb_3.Location = New System.Drawing.Point(312, 16)
        Me.pb_3.Name = "pb_3"
        Me.pb_3.Size = New System.Drawing.Size(104, 72)
        Me.pb_3.TabIndex = 9
        Me.pb_3.TabStop = False
        'pb_4
        Me.pb_4.BackColor = System.Drawing.Color.Transparent
        Me.pb_4.BackgroundImage = CType(resources.GetObject("pb_4.BackgroundImage"), System.Drawing.Image)
        Me.pb_4.Location = New System.Drawing.Point(456, 16)
        Me.pb_4.Name = "pb_4"
        Me.pb_4.Size = New System.Drawing.Size(104, 72)
        Me.pb_4.TabIndex = 10
        Me.pb_4.TabStop = False
        'PictureBox1
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(136, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(26, 40)
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        'PictureBox2
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(280, 32)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(26, 40)
        Me.PictureBox2.TabIndex = 12
        Me.PictureBox2.TabStop = False
        'PictureBox3
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(424, 32)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(26, 40)
        Me.PictureBox3.TabIndex = 13
        Me.PictureBox3.TabStop = False
        'PrintPreviewDialog1
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(110, 150)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        'Label23
        Me.Label23.BackColor = System.Drawing.Color.White
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(35, 28)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(45, 15)
        Me.Label23.TabIndex = 14
        Me.Label23.Text = "STEP1"
        'Label31
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Image = CType(resources.GetObject("Label31.Image"), System.Drawing.Image)
        Me.Label31.Location = New System.Drawing.Point(32, 50)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(88, 23)
        Me.Label31.TabIndex = 15
        Me.Label31.Text = "顧客一覧作成"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        'Label32
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(182, 28)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(45, 15)
        Me.Label32.TabIndex = 16
        Me.Label32.Text = "STEP2"
        'Label33
        Me.Label33.BackColor = System.Drawing.Color.White
        Me.Label33.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(326, 28)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(45, 15)
        Me.Label33.TabIndex = 17
        Me.Label33.Text = "STEP3"
        'Label34
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Image = CType(resources.GetObject("Label34.Image"), System.Drawing.Image)
        Me.Label34.Location = New System.Drawing.Point(176, 50)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(88, 23)
        Me.Label34.TabIndex = 18
        Me.Label34.Text = "活動情報指定"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        'Label35
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Image = CType(resources.GetObject("Label35.Image"), System.Drawing.Image)
        Me.Label35.Location = New System.Drawing.Point(320, 50)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(88, 23)
        Me.Label35.TabIndex = 19
        Me.Label35.Text = "情報を登録"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        'Label36
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.White
        Me.Label36.Image = CType(resources.GetObject("Label36.Image"), System.Drawing.Image)
        Me.Label36.Location = New System.Drawing.Point(464, 50)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(88, 23)
        Me.Label36.TabIndex = 20
        Me.Label36.Text = "印刷処理 "
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        'Label37
        Me.Label37.BackColor = System.Drawing.Color.White
        Me.Label37.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(470, 28)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(45, 15)
        Me.Label37.TabIndex = 21
        Me.Label37.Text = "STEP4"
        'ForDmevent
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(584, 509)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.pb_4)
        Me.Controls.Add(Me.pb_3)
        Me.Controls.Add(Me.pb_2)
        Me.Controls.Add(Me.pb_1)
        Me.Controls.Add(Me.gb_step3)
        Me.Controls.Add(Me.gb_step2)
        Me.Controls.Add(Me.gb_step1)
        Me.Controls.Add(Me.gb_step4)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForDmevent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   お知らせ情報一括設定"
        Me.gb_step1.ResumeLayout(False)
        CType(Me.dg_customer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_step2.ResumeLayout(False)
        Me.gb_visit.ResumeLayout(False)
        Me.gb_call.ResumeLayout(False)
        Me.gb_action.ResumeLayout(False)
        Me.gb_business.ResumeLayout(False)
        Me.gb_step3.ResumeLayout(False)
        Me.gb_step4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
