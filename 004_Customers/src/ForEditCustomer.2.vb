Option Strict Off
Option Explicit On

Partial Public Class ForEditCustomer
    Inherits System.Windows.Forms.Form

#Region "Windowsフォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForEditCustomer))
        Me.txt_NAME_KANA = New System.Windows.Forms.TextBox
        Me.txt_FAX = New System.Windows.Forms.TextBox
        Me.txt_PHONE = New System.Windows.Forms.TextBox
        Me.txt_TANTOU = New System.Windows.Forms.TextBox
        Me.txt_NAME = New System.Windows.Forms.TextBox
        Me.dtp_REGDATE = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmb_c_show = New System.Windows.Forms.ComboBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tp_basic = New System.Windows.Forms.TabPage
        Me.btn_select_postcode = New System.Windows.Forms.Button
        Me.PictureBox24 = New System.Windows.Forms.PictureBox
        Me.PictureBox23 = New System.Windows.Forms.PictureBox
        Me.PictureBox17 = New System.Windows.Forms.PictureBox
        Me.PictureBox21 = New System.Windows.Forms.PictureBox
        Me.cmb_ACTION = New System.Windows.Forms.ComboBox
        Me.cmb_DELETE = New System.Windows.Forms.ComboBox
        Me.cmb_C_STATUS = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txt_TANTOU_ADDR = New System.Windows.Forms.TextBox
        Me.txt_ADDR_KANA = New System.Windows.Forms.TextBox
        Me.txt_ADDR = New System.Windows.Forms.TextBox
        Me.txt_EMAIL = New System.Windows.Forms.TextBox
        Me.txt_POSTAL_CODE = New System.Windows.Forms.TextBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.bnt_selectaddress = New System.Windows.Forms.Button
        Me.cmb_employee_basic = New System.Windows.Forms.ComboBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.cb_C_DELDATE = New System.Windows.Forms.CheckBox
        Me.dtp_DELDATE = New System.Windows.Forms.DateTimePicker
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.pb_deletetime = New System.Windows.Forms.PictureBox
        Me.PictureBox22 = New System.Windows.Forms.PictureBox
        Me.PictureBox20 = New System.Windows.Forms.PictureBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.tp_categroy = New System.Windows.Forms.TabPage
        Me.cmb_KUBUN3 = New System.Windows.Forms.ComboBox
        Me.cmb_KUBUN2 = New System.Windows.Forms.ComboBox
        Me.cmb_KUBUN1 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox18 = New System.Windows.Forms.PictureBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.cmb_BUNRUI3 = New System.Windows.Forms.ComboBox
        Me.cmb_BUNRUI2 = New System.Windows.Forms.ComboBox
        Me.cmb_BUNRUI1 = New System.Windows.Forms.ComboBox
        Me.PictureBox19 = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.btn_del = New System.Windows.Forms.Button
        Me.btn_v_false = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.btn_Edit = New System.Windows.Forms.Button
        Me.ckb_canemail = New System.Windows.Forms.CheckBox
        Me.Pb_help = New System.Windows.Forms.PictureBox
        Me.TabControl1.SuspendLayout()
        Me.tp_basic.SuspendLayout()
        Me.tp_categroy.SuspendLayout()
        Me.SuspendLayout()
        '
        'txt_NAME_KANA
        '
        Me.txt_NAME_KANA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NAME_KANA.Location = New System.Drawing.Point(104, 52)
        Me.txt_NAME_KANA.MaxLength = 128
        Me.txt_NAME_KANA.Name = "txt_NAME_KANA"
        Me.txt_NAME_KANA.Size = New System.Drawing.Size(288, 19)
        Me.txt_NAME_KANA.TabIndex = 1
        Me.txt_NAME_KANA.Text = ""
        '
        'txt_FAX
        '
        Me.txt_FAX.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_FAX.Location = New System.Drawing.Point(496, 80)
        Me.txt_FAX.MaxLength = 14
        Me.txt_FAX.Name = "txt_FAX"
        Me.txt_FAX.Size = New System.Drawing.Size(104, 19)
        Me.txt_FAX.TabIndex = 5
        Me.txt_FAX.Text = ""
        '
        'txt_PHONE
        '
        Me.txt_PHONE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_PHONE.Location = New System.Drawing.Point(288, 80)
        Me.txt_PHONE.MaxLength = 14
        Me.txt_PHONE.Name = "txt_PHONE"
        Me.txt_PHONE.Size = New System.Drawing.Size(104, 19)
        Me.txt_PHONE.TabIndex = 4
        Me.txt_PHONE.Text = ""
        '
        'txt_TANTOU
        '
        Me.txt_TANTOU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_TANTOU.Location = New System.Drawing.Point(104, 80)
        Me.txt_TANTOU.MaxLength = 64
        Me.txt_TANTOU.Name = "txt_TANTOU"
        Me.txt_TANTOU.Size = New System.Drawing.Size(112, 19)
        Me.txt_TANTOU.TabIndex = 3
        Me.txt_TANTOU.Text = ""
        '
        'txt_NAME
        '
        Me.txt_NAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NAME.Location = New System.Drawing.Point(104, 24)
        Me.txt_NAME.MaxLength = 128
        Me.txt_NAME.Name = "txt_NAME"
        Me.txt_NAME.Size = New System.Drawing.Size(288, 19)
        Me.txt_NAME.TabIndex = 0
        Me.txt_NAME.Text = ""
        '
        'dtp_REGDATE
        '
        Me.dtp_REGDATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_REGDATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_REGDATE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtp_REGDATE.Location = New System.Drawing.Point(496, 32)
        Me.dtp_REGDATE.Name = "dtp_REGDATE"
        Me.dtp_REGDATE.Size = New System.Drawing.Size(104, 19)
        Me.dtp_REGDATE.TabIndex = 2
        Me.dtp_REGDATE.Value = New Date(2006, 3, 2, 0, 0, 0, 0)
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(416, 33)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 16)
        Me.Label19.TabIndex = 470
        Me.Label19.Text = "登録日付"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(416, 81)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 469
        Me.Label15.Text = "FAX番号"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(232, 81)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 468
        Me.Label14.Text = "電話番号"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(40, 81)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 16)
        Me.Label17.TabIndex = 467
        Me.Label17.Text = "ご担当者名"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(40, 53)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 466
        Me.Label10.Text = "カ ナ"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(40, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 465
        Me.Label9.Text = "顧客名"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox11
        '
        Me.PictureBox11.BackgroundImage = CType(resources.GetObject("PictureBox11.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(32, 28)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox11.TabIndex = 484
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.BackgroundImage = CType(resources.GetObject("PictureBox12.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(408, 36)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox12.TabIndex = 485
        Me.PictureBox12.TabStop = False
        '
        'PictureBox13
        '
        Me.PictureBox13.BackgroundImage = CType(resources.GetObject("PictureBox13.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(408, 84)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox13.TabIndex = 486
        Me.PictureBox13.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.BackgroundImage = CType(resources.GetObject("PictureBox14.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(226, 84)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox14.TabIndex = 487
        Me.PictureBox14.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.BackgroundImage = CType(resources.GetObject("PictureBox15.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(32, 84)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox15.TabIndex = 488
        Me.PictureBox15.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.BackgroundImage = CType(resources.GetObject("PictureBox16.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(408, 62)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox16.TabIndex = 491
        Me.PictureBox16.TabStop = False
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(416, 58)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 490
        Me.Label18.Text = "顧客敬称表示"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_c_show
        '
        Me.cmb_c_show.BackColor = System.Drawing.Color.White
        Me.cmb_c_show.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_c_show.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_c_show.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_c_show.Location = New System.Drawing.Point(496, 56)
        Me.cmb_c_show.Name = "cmb_c_show"
        Me.cmb_c_show.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_c_show.Size = New System.Drawing.Size(104, 20)
        Me.cmb_c_show.TabIndex = 3
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tp_basic)
        Me.TabControl1.Controls.Add(Me.tp_categroy)
        Me.TabControl1.Location = New System.Drawing.Point(8, 128)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(624, 312)
        Me.TabControl1.TabIndex = 7
        '
        'tp_basic
        '
        Me.tp_basic.Controls.Add(Me.btn_select_postcode)
        Me.tp_basic.Controls.Add(Me.PictureBox24)
        Me.tp_basic.Controls.Add(Me.PictureBox23)
        Me.tp_basic.Controls.Add(Me.PictureBox17)
        Me.tp_basic.Controls.Add(Me.PictureBox21)
        Me.tp_basic.Controls.Add(Me.cmb_ACTION)
        Me.tp_basic.Controls.Add(Me.cmb_DELETE)
        Me.tp_basic.Controls.Add(Me.cmb_C_STATUS)
        Me.tp_basic.Controls.Add(Me.Label23)
        Me.tp_basic.Controls.Add(Me.Label24)
        Me.tp_basic.Controls.Add(Me.Label8)
        Me.tp_basic.Controls.Add(Me.Label12)
        Me.tp_basic.Controls.Add(Me.txt_TANTOU_ADDR)
        Me.tp_basic.Controls.Add(Me.txt_ADDR_KANA)
        Me.tp_basic.Controls.Add(Me.txt_ADDR)
        Me.tp_basic.Controls.Add(Me.txt_EMAIL)
        Me.tp_basic.Controls.Add(Me.txt_POSTAL_CODE)
        Me.tp_basic.Controls.Add(Me.PictureBox7)
        Me.tp_basic.Controls.Add(Me.Label29)
        Me.tp_basic.Controls.Add(Me.Label28)
        Me.tp_basic.Controls.Add(Me.PictureBox5)
        Me.tp_basic.Controls.Add(Me.bnt_selectaddress)
        Me.tp_basic.Controls.Add(Me.cmb_employee_basic)
        Me.tp_basic.Controls.Add(Me.PictureBox4)
        Me.tp_basic.Controls.Add(Me.Label20)
        Me.tp_basic.Controls.Add(Me.cb_C_DELDATE)
        Me.tp_basic.Controls.Add(Me.dtp_DELDATE)
        Me.tp_basic.Controls.Add(Me.PictureBox9)
        Me.tp_basic.Controls.Add(Me.PictureBox8)
        Me.tp_basic.Controls.Add(Me.Label1)
        Me.tp_basic.Controls.Add(Me.PictureBox6)
        Me.tp_basic.Controls.Add(Me.PictureBox1)
        Me.tp_basic.Controls.Add(Me.Label22)
        Me.tp_basic.Controls.Add(Me.Label27)
        Me.tp_basic.Controls.Add(Me.pb_deletetime)
        Me.tp_basic.Controls.Add(Me.PictureBox22)
        Me.tp_basic.Controls.Add(Me.PictureBox20)
        Me.tp_basic.Controls.Add(Me.Label13)
        Me.tp_basic.Location = New System.Drawing.Point(4, 21)
        Me.tp_basic.Name = "tp_basic"
        Me.tp_basic.Size = New System.Drawing.Size(616, 287)
        Me.tp_basic.TabIndex = 1
        Me.tp_basic.Text = "顧客基本情報"
        '
        'btn_select_postcode
        '
        Me.btn_select_postcode.BackColor = System.Drawing.Color.Transparent
        Me.btn_select_postcode.BackgroundImage = CType(resources.GetObject("btn_select_postcode.BackgroundImage"), System.Drawing.Image)
        Me.btn_select_postcode.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_select_postcode.ForeColor = System.Drawing.Color.White
        Me.btn_select_postcode.Location = New System.Drawing.Point(504, 77)
        Me.btn_select_postcode.Name = "btn_select_postcode"
        Me.btn_select_postcode.Size = New System.Drawing.Size(72, 24)
        Me.btn_select_postcode.TabIndex = 13
        Me.btn_select_postcode.Text = "検  索"
        '
        'PictureBox24
        '
        Me.PictureBox24.BackgroundImage = CType(resources.GetObject("PictureBox24.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox24.Image = CType(resources.GetObject("PictureBox24.Image"), System.Drawing.Image)
        Me.PictureBox24.Location = New System.Drawing.Point(396, 30)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox24.TabIndex = 526
        Me.PictureBox24.TabStop = False
        '
        'PictureBox23
        '
        Me.PictureBox23.BackgroundImage = CType(resources.GetObject("PictureBox23.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox23.Image = CType(resources.GetObject("PictureBox23.Image"), System.Drawing.Image)
        Me.PictureBox23.Location = New System.Drawing.Point(214, 30)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox23.TabIndex = 525
        Me.PictureBox23.TabStop = False
        '
        'PictureBox17
        '
        Me.PictureBox17.BackgroundImage = CType(resources.GetObject("PictureBox17.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(20, 30)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox17.TabIndex = 524
        Me.PictureBox17.TabStop = False
        '
        'PictureBox21
        '
        Me.PictureBox21.BackgroundImage = CType(resources.GetObject("PictureBox21.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox21.Image = CType(resources.GetObject("PictureBox21.Image"), System.Drawing.Image)
        Me.PictureBox21.Location = New System.Drawing.Point(20, 216)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(8, 9)
        Me.PictureBox21.TabIndex = 523
        Me.PictureBox21.TabStop = False
        '
        'cmb_ACTION
        '
        Me.cmb_ACTION.BackColor = System.Drawing.Color.White
        Me.cmb_ACTION.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ACTION.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_ACTION.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_ACTION.Location = New System.Drawing.Point(258, 24)
        Me.cmb_ACTION.Name = "cmb_ACTION"
        Me.cmb_ACTION.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ACTION.Size = New System.Drawing.Size(104, 20)
        Me.cmb_ACTION.TabIndex = 1
        '
        'cmb_DELETE
        '
        Me.cmb_DELETE.BackColor = System.Drawing.Color.White
        Me.cmb_DELETE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_DELETE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_DELETE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_DELETE.Location = New System.Drawing.Point(464, 24)
        Me.cmb_DELETE.Name = "cmb_DELETE"
        Me.cmb_DELETE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_DELETE.Size = New System.Drawing.Size(102, 20)
        Me.cmb_DELETE.TabIndex = 2
        '
        'cmb_C_STATUS
        '
        Me.cmb_C_STATUS.BackColor = System.Drawing.Color.White
        Me.cmb_C_STATUS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_C_STATUS.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_C_STATUS.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_C_STATUS.Location = New System.Drawing.Point(92, 24)
        Me.cmb_C_STATUS.Name = "cmb_C_STATUS"
        Me.cmb_C_STATUS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_C_STATUS.Size = New System.Drawing.Size(112, 20)
        Me.cmb_C_STATUS.TabIndex = 0
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(226, 22)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 24)
        Me.Label23.TabIndex = 522
        Me.Label23.Text = "動機"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(404, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(60, 24)
        Me.Label24.TabIndex = 521
        Me.Label24.Text = "削除フラグ"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(30, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 24)
        Me.Label8.TabIndex = 520
        Me.Label8.Text = "営業状態"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Image = CType(resources.GetObject("Label12.Image"), System.Drawing.Image)
        Me.Label12.Location = New System.Drawing.Point(18, 94)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 19)
        Me.Label12.TabIndex = 515
        '
        'txt_TANTOU_ADDR
        '
        Me.txt_TANTOU_ADDR.Location = New System.Drawing.Point(346, 176)
        Me.txt_TANTOU_ADDR.MaxLength = 128
        Me.txt_TANTOU_ADDR.Name = "txt_TANTOU_ADDR"
        Me.txt_TANTOU_ADDR.Size = New System.Drawing.Size(232, 19)
        Me.txt_TANTOU_ADDR.TabIndex = 9
        Me.txt_TANTOU_ADDR.Text = ""
        '
        'txt_ADDR_KANA
        '
        Me.txt_ADDR_KANA.AutoSize = False
        Me.txt_ADDR_KANA.Location = New System.Drawing.Point(258, 120)
        Me.txt_ADDR_KANA.MaxLength = 512
        Me.txt_ADDR_KANA.Name = "txt_ADDR_KANA"
        Me.txt_ADDR_KANA.Size = New System.Drawing.Size(320, 19)
        Me.txt_ADDR_KANA.TabIndex = 7
        Me.txt_ADDR_KANA.Text = ""
        '
        'txt_ADDR
        '
        Me.txt_ADDR.AutoSize = False
        Me.txt_ADDR.Location = New System.Drawing.Point(258, 80)
        Me.txt_ADDR.MaxLength = 255
        Me.txt_ADDR.Name = "txt_ADDR"
        Me.txt_ADDR.Size = New System.Drawing.Size(238, 19)
        Me.txt_ADDR.TabIndex = 5
        Me.txt_ADDR.Text = ""
        '
        'txt_EMAIL
        '
        Me.txt_EMAIL.Location = New System.Drawing.Point(16, 176)
        Me.txt_EMAIL.MaxLength = 64
        Me.txt_EMAIL.Name = "txt_EMAIL"
        Me.txt_EMAIL.Size = New System.Drawing.Size(264, 19)
        Me.txt_EMAIL.TabIndex = 8
        Me.txt_EMAIL.Text = ""
        '
        'txt_POSTAL_CODE
        '
        Me.txt_POSTAL_CODE.Location = New System.Drawing.Point(34, 96)
        Me.txt_POSTAL_CODE.MaxLength = 8
        Me.txt_POSTAL_CODE.Name = "txt_POSTAL_CODE"
        Me.txt_POSTAL_CODE.Size = New System.Drawing.Size(86, 19)
        Me.txt_POSTAL_CODE.TabIndex = 3
        Me.txt_POSTAL_CODE.Text = ""
        '
        'PictureBox7
        '
        Me.PictureBox7.BackgroundImage = CType(resources.GetObject("PictureBox7.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(322, 160)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox7.TabIndex = 514
        Me.PictureBox7.TabStop = False
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(330, 156)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(80, 16)
        Me.Label29.TabIndex = 513
        Me.Label29.Text = "担当者連絡先"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(30, 156)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 16)
        Me.Label28.TabIndex = 511
        Me.Label28.Text = "メールアドレス"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox5
        '
        Me.PictureBox5.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(310, 152)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(296, 61)
        Me.PictureBox5.TabIndex = 510
        Me.PictureBox5.TabStop = False
        '
        'bnt_selectaddress
        '
        Me.bnt_selectaddress.BackColor = System.Drawing.Color.Transparent
        Me.bnt_selectaddress.BackgroundImage = CType(resources.GetObject("bnt_selectaddress.BackgroundImage"), System.Drawing.Image)
        Me.bnt_selectaddress.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bnt_selectaddress.ForeColor = System.Drawing.Color.White
        Me.bnt_selectaddress.Location = New System.Drawing.Point(128, 93)
        Me.bnt_selectaddress.Name = "bnt_selectaddress"
        Me.bnt_selectaddress.Size = New System.Drawing.Size(72, 24)
        Me.bnt_selectaddress.TabIndex = 12
        Me.bnt_selectaddress.Text = "検  索"
        '
        'cmb_employee_basic
        '
        Me.cmb_employee_basic.BackColor = System.Drawing.Color.White
        Me.cmb_employee_basic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee_basic.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_employee_basic.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_employee_basic.Location = New System.Drawing.Point(18, 232)
        Me.cmb_employee_basic.Name = "cmb_employee_basic"
        Me.cmb_employee_basic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_employee_basic.Size = New System.Drawing.Size(264, 20)
        Me.cmb_employee_basic.TabIndex = 10
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(322, 216)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox4.TabIndex = 509
        Me.PictureBox4.TabStop = False
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(330, 212)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 16)
        Me.Label20.TabIndex = 508
        Me.Label20.Text = "登録抹消日付"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cb_C_DELDATE
        '
        Me.cb_C_DELDATE.BackColor = System.Drawing.Color.Transparent
        Me.cb_C_DELDATE.Location = New System.Drawing.Point(346, 240)
        Me.cb_C_DELDATE.Name = "cb_C_DELDATE"
        Me.cb_C_DELDATE.Size = New System.Drawing.Size(16, 16)
        Me.cb_C_DELDATE.TabIndex = 11
        '
        'dtp_DELDATE
        '
        Me.dtp_DELDATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_DELDATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_DELDATE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dtp_DELDATE.Location = New System.Drawing.Point(362, 240)
        Me.dtp_DELDATE.Name = "dtp_DELDATE"
        Me.dtp_DELDATE.Size = New System.Drawing.Size(120, 19)
        Me.dtp_DELDATE.TabIndex = 12
        Me.dtp_DELDATE.Value = New Date(2006, 3, 2, 0, 0, 0, 0)
        '
        'PictureBox9
        '
        Me.PictureBox9.BackgroundImage = CType(resources.GetObject("PictureBox9.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox9.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(310, 216)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(294, 56)
        Me.PictureBox9.TabIndex = 507
        Me.PictureBox9.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.BackgroundImage = CType(resources.GetObject("PictureBox8.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(20, 160)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox8.TabIndex = 506
        Me.PictureBox8.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(30, 212)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 505
        Me.Label1.Text = "社内担当スタッフ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(5, 216)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(288, 64)
        Me.PictureBox6.TabIndex = 504
        Me.PictureBox6.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(214, 84)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox1.TabIndex = 503
        Me.PictureBox1.TabStop = False
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(226, 121)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(32, 16)
        Me.Label22.TabIndex = 502
        Me.Label22.Text = "カナ"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(226, 81)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(32, 16)
        Me.Label27.TabIndex = 501
        Me.Label27.Text = "住所"
        '
        'pb_deletetime
        '
        Me.pb_deletetime.BackgroundImage = CType(resources.GetObject("pb_deletetime.BackgroundImage"), System.Drawing.Image)
        Me.pb_deletetime.Image = CType(resources.GetObject("pb_deletetime.Image"), System.Drawing.Image)
        Me.pb_deletetime.Location = New System.Drawing.Point(214, 124)
        Me.pb_deletetime.Name = "pb_deletetime"
        Me.pb_deletetime.Size = New System.Drawing.Size(8, 8)
        Me.pb_deletetime.TabIndex = 499
        Me.pb_deletetime.TabStop = False
        '
        'PictureBox22
        '
        Me.PictureBox22.Image = CType(resources.GetObject("PictureBox22.Image"), System.Drawing.Image)
        Me.PictureBox22.Location = New System.Drawing.Point(5, 152)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(293, 61)
        Me.PictureBox22.TabIndex = 498
        Me.PictureBox22.TabStop = False
        '
        'PictureBox20
        '
        Me.PictureBox20.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PictureBox20.Image = CType(resources.GetObject("PictureBox20.Image"), System.Drawing.Image)
        Me.PictureBox20.Location = New System.Drawing.Point(2, 56)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(605, 104)
        Me.PictureBox20.TabIndex = 497
        Me.PictureBox20.TabStop = False
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Image = CType(resources.GetObject("Label13.Image"), System.Drawing.Image)
        Me.Label13.Location = New System.Drawing.Point(242, 80)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 16)
        Me.Label13.TabIndex = 500
        Me.Label13.Text = "住所"
        '
        'tp_categroy
        '
        Me.tp_categroy.Controls.Add(Me.cmb_KUBUN3)
        Me.tp_categroy.Controls.Add(Me.cmb_KUBUN2)
        Me.tp_categroy.Controls.Add(Me.cmb_KUBUN1)
        Me.tp_categroy.Controls.Add(Me.Label4)
        Me.tp_categroy.Controls.Add(Me.Label3)
        Me.tp_categroy.Controls.Add(Me.Label2)
        Me.tp_categroy.Controls.Add(Me.PictureBox18)
        Me.tp_categroy.Controls.Add(Me.Label25)
        Me.tp_categroy.Controls.Add(Me.PictureBox2)
        Me.tp_categroy.Controls.Add(Me.cmb_BUNRUI3)
        Me.tp_categroy.Controls.Add(Me.cmb_BUNRUI2)
        Me.tp_categroy.Controls.Add(Me.cmb_BUNRUI1)
        Me.tp_categroy.Controls.Add(Me.PictureBox19)
        Me.tp_categroy.Controls.Add(Me.Label5)
        Me.tp_categroy.Controls.Add(Me.Label6)
        Me.tp_categroy.Controls.Add(Me.Label7)
        Me.tp_categroy.Controls.Add(Me.Label11)
        Me.tp_categroy.Controls.Add(Me.PictureBox3)
        Me.tp_categroy.Controls.Add(Me.Label16)
        Me.tp_categroy.Location = New System.Drawing.Point(4, 21)
        Me.tp_categroy.Name = "tp_categroy"
        Me.tp_categroy.Size = New System.Drawing.Size(616, 287)
        Me.tp_categroy.TabIndex = 0
        Me.tp_categroy.Text = "顧客分類情報"
        '
        'cmb_KUBUN3
        '
        Me.cmb_KUBUN3.BackColor = System.Drawing.Color.White
        Me.cmb_KUBUN3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_KUBUN3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_KUBUN3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_KUBUN3.Location = New System.Drawing.Point(440, 56)
        Me.cmb_KUBUN3.Name = "cmb_KUBUN3"
        Me.cmb_KUBUN3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_KUBUN3.Size = New System.Drawing.Size(112, 20)
        Me.cmb_KUBUN3.TabIndex = 5
        '
        'cmb_KUBUN2
        '
        Me.cmb_KUBUN2.BackColor = System.Drawing.Color.White
        Me.cmb_KUBUN2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_KUBUN2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_KUBUN2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_KUBUN2.Location = New System.Drawing.Point(264, 56)
        Me.cmb_KUBUN2.Name = "cmb_KUBUN2"
        Me.cmb_KUBUN2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_KUBUN2.Size = New System.Drawing.Size(112, 20)
        Me.cmb_KUBUN2.TabIndex = 3
        '
        'cmb_KUBUN1
        '
        Me.cmb_KUBUN1.BackColor = System.Drawing.Color.White
        Me.cmb_KUBUN1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_KUBUN1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_KUBUN1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_KUBUN1.Location = New System.Drawing.Point(88, 56)
        Me.cmb_KUBUN1.Name = "cmb_KUBUN1"
        Me.cmb_KUBUN1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_KUBUN1.Size = New System.Drawing.Size(112, 20)
        Me.cmb_KUBUN1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(400, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 24)
        Me.Label4.TabIndex = 510
        Me.Label4.Text = "区分3"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(224, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 24)
        Me.Label3.TabIndex = 509
        Me.Label3.Text = "区分2"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(48, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 24)
        Me.Label2.TabIndex = 508
        Me.Label2.Text = "区分1"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox18
        '
        Me.PictureBox18.BackgroundImage = CType(resources.GetObject("PictureBox18.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(20, 32)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox18.TabIndex = 504
        Me.PictureBox18.TabStop = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(28, 28)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(56, 16)
        Me.Label25.TabIndex = 503
        Me.Label25.Text = "顧客区分"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox2
        '
        Me.PictureBox2.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(8, 24)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(600, 72)
        Me.PictureBox2.TabIndex = 502
        Me.PictureBox2.TabStop = False
        '
        'cmb_BUNRUI3
        '
        Me.cmb_BUNRUI3.BackColor = System.Drawing.Color.White
        Me.cmb_BUNRUI3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BUNRUI3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_BUNRUI3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_BUNRUI3.Location = New System.Drawing.Point(440, 128)
        Me.cmb_BUNRUI3.Name = "cmb_BUNRUI3"
        Me.cmb_BUNRUI3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_BUNRUI3.Size = New System.Drawing.Size(112, 21)
        Me.cmb_BUNRUI3.TabIndex = 50
        '
        'cmb_BUNRUI2
        '
        Me.cmb_BUNRUI2.BackColor = System.Drawing.Color.White
        Me.cmb_BUNRUI2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BUNRUI2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_BUNRUI2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_BUNRUI2.Location = New System.Drawing.Point(264, 128)
        Me.cmb_BUNRUI2.Name = "cmb_BUNRUI2"
        Me.cmb_BUNRUI2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_BUNRUI2.Size = New System.Drawing.Size(112, 21)
        Me.cmb_BUNRUI2.TabIndex = 41
        '
        'cmb_BUNRUI1
        '
        Me.cmb_BUNRUI1.BackColor = System.Drawing.Color.White
        Me.cmb_BUNRUI1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BUNRUI1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_BUNRUI1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_BUNRUI1.Location = New System.Drawing.Point(88, 128)
        Me.cmb_BUNRUI1.Name = "cmb_BUNRUI1"
        Me.cmb_BUNRUI1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_BUNRUI1.Size = New System.Drawing.Size(112, 21)
        Me.cmb_BUNRUI1.TabIndex = 8
        '
        'PictureBox19
        '
        Me.PictureBox19.BackgroundImage = CType(resources.GetObject("PictureBox19.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox19.Image = CType(resources.GetObject("PictureBox19.Image"), System.Drawing.Image)
        Me.PictureBox19.Location = New System.Drawing.Point(20, 112)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox19.TabIndex = 501
        Me.PictureBox19.TabStop = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(28, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 500
        Me.Label5.Text = "顧客分類"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(392, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 24)
        Me.Label6.TabIndex = 498
        Me.Label6.Text = "小分類"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(216, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 24)
        Me.Label7.TabIndex = 497
        Me.Label7.Text = "中分類"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(40, 126)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 24)
        Me.Label11.TabIndex = 496
        Me.Label11.Text = "大分類"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox3
        '
        Me.PictureBox3.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(8, 104)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(600, 72)
        Me.PictureBox3.TabIndex = 495
        Me.PictureBox3.TabStop = False
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Image = CType(resources.GetObject("Label16.Image"), System.Drawing.Image)
        Me.Label16.Location = New System.Drawing.Point(16, 112)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 16)
        Me.Label16.TabIndex = 499
        Me.Label16.Text = "顧客分類"
        '
        'btn_del
        '
        Me.btn_del.BackColor = System.Drawing.Color.Transparent
        Me.btn_del.BackgroundImage = CType(resources.GetObject("btn_del.BackgroundImage"), System.Drawing.Image)
        Me.btn_del.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_del.ForeColor = System.Drawing.Color.White
        Me.btn_del.Location = New System.Drawing.Point(320, 448)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(107, 39)
        Me.btn_del.TabIndex = 10
        Me.btn_del.Text = "データ完全削除"
        '
        'btn_v_false
        '
        Me.btn_v_false.BackColor = System.Drawing.Color.Transparent
        Me.btn_v_false.BackgroundImage = CType(resources.GetObject("btn_v_false.BackgroundImage"), System.Drawing.Image)
        Me.btn_v_false.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_v_false.ForeColor = System.Drawing.Color.White
        Me.btn_v_false.Location = New System.Drawing.Point(208, 448)
        Me.btn_v_false.Name = "btn_v_false"
        Me.btn_v_false.Size = New System.Drawing.Size(107, 39)
        Me.btn_v_false.TabIndex = 9
        Me.btn_v_false.Text = "非表示設定"
        '
        'btn_cancel
        '
        Me.btn_cancel.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel.BackgroundImage = CType(resources.GetObject("btn_cancel.BackgroundImage"), System.Drawing.Image)
        Me.btn_cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cancel.ForeColor = System.Drawing.Color.White
        Me.btn_cancel.Location = New System.Drawing.Point(432, 448)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(107, 39)
        Me.btn_cancel.TabIndex = 11
        Me.btn_cancel.Text = "キャンセル"
        '
        'btn_Edit
        '
        Me.btn_Edit.BackColor = System.Drawing.Color.Transparent
        Me.btn_Edit.BackgroundImage = CType(resources.GetObject("btn_Edit.BackgroundImage"), System.Drawing.Image)
        Me.btn_Edit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Edit.ForeColor = System.Drawing.Color.White
        Me.btn_Edit.Location = New System.Drawing.Point(96, 448)
        Me.btn_Edit.Name = "btn_Edit"
        Me.btn_Edit.Size = New System.Drawing.Size(107, 39)
        Me.btn_Edit.TabIndex = 8
        Me.btn_Edit.Text = "OK"
        '
        'ckb_canemail
        '
        Me.ckb_canemail.Checked = True
        Me.ckb_canemail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckb_canemail.Location = New System.Drawing.Point(496, 104)
        Me.ckb_canemail.Name = "ckb_canemail"
        Me.ckb_canemail.Size = New System.Drawing.Size(128, 16)
        Me.ckb_canemail.TabIndex = 6
        Me.ckb_canemail.Text = "DM・メール送信許可"
        '
        'Pb_help
        '
        Me.Pb_help.BackColor = System.Drawing.Color.Transparent
        Me.Pb_help.BackgroundImage = CType(resources.GetObject("Pb_help.BackgroundImage"), System.Drawing.Image)
        Me.Pb_help.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pb_help.Location = New System.Drawing.Point(600, 8)
        Me.Pb_help.Name = "Pb_help"
        Me.Pb_help.Size = New System.Drawing.Size(23, 23)
        Me.Pb_help.TabIndex = 492
        Me.Pb_help.TabStop = False
        '
        'ForEditCustomer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(642, 495)
        Me.Controls.Add(Me.Pb_help)
        Me.Controls.Add(Me.ckb_canemail)
        Me.Controls.Add(Me.btn_del)
        Me.Controls.Add(Me.btn_v_false)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_Edit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmb_c_show)
        Me.Controls.Add(Me.PictureBox16)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.PictureBox13)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.txt_NAME_KANA)
        Me.Controls.Add(Me.txt_FAX)
        Me.Controls.Add(Me.txt_PHONE)
        Me.Controls.Add(Me.txt_TANTOU)
        Me.Controls.Add(Me.txt_NAME)
        Me.Controls.Add(Me.dtp_REGDATE)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForEditCustomer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "顧客   登録"
        Me.TabControl1.ResumeLayout(False)
        Me.tp_basic.ResumeLayout(False)
        Me.tp_categroy.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
