Partial Class ForGetCustomersList
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForGetCustomersList))
        Me.gb_where = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_C_NAME = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_C_NAME_KANA = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txt_C_ADDR = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_C_PHONE = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txt_C_EMAIL = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmb_C_STATUS = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmb_C_KUBUN1 = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmb_C_KUBUN2 = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmb_C_KUBUN3 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmb_C_BUNRUI1 = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmb_C_BUNRUI2 = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmb_C_BUNRUI3 = New System.Windows.Forms.ComboBox
        Me.cb_C_REGDATE = New System.Windows.Forms.CheckBox
        Me.dtp_REGDATE_S = New System.Windows.Forms.DateTimePicker
        Me.Label13 = New System.Windows.Forms.Label
        Me.dtp_REGDATE_E = New System.Windows.Forms.DateTimePicker
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmb_filter = New System.Windows.Forms.ComboBox
        Me.btn_where = New System.Windows.Forms.Button
        Me.btn_clear = New System.Windows.Forms.Button
        Me.btn_search = New System.Windows.Forms.Button
        Me.dg_customer = New System.Windows.Forms.DataGrid
        Me.lab_count = New System.Windows.Forms.Label
        Me.btn_dmevent = New System.Windows.Forms.Button
        Me.btn_csv = New System.Windows.Forms.Button
        Me.btn_email = New System.Windows.Forms.Button
        Me.btn_ok = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.gb_where.SuspendLayout()
        CType(Me.dg_customer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gb_where
        '
        Me.gb_where.Controls.Add(Me.Label1)
        Me.gb_where.Controls.Add(Me.txt_C_NAME)
        Me.gb_where.Controls.Add(Me.Label2)
        Me.gb_where.Controls.Add(Me.txt_C_NAME_KANA)
        Me.gb_where.Controls.Add(Me.Label3)
        Me.gb_where.Controls.Add(Me.txt_C_ADDR)
        Me.gb_where.Controls.Add(Me.Label4)
        Me.gb_where.Controls.Add(Me.txt_C_PHONE)
        Me.gb_where.Controls.Add(Me.Label5)
        Me.gb_where.Controls.Add(Me.txt_C_EMAIL)
        Me.gb_where.Controls.Add(Me.Label6)
        Me.gb_where.Controls.Add(Me.cmb_C_STATUS)
        Me.gb_where.Controls.Add(Me.Label7)
        Me.gb_where.Controls.Add(Me.cmb_C_KUBUN1)
        Me.gb_where.Controls.Add(Me.Label8)
        Me.gb_where.Controls.Add(Me.cmb_C_KUBUN2)
        Me.gb_where.Controls.Add(Me.Label9)
        Me.gb_where.Controls.Add(Me.cmb_C_KUBUN3)
        Me.gb_where.Controls.Add(Me.Label10)
        Me.gb_where.Controls.Add(Me.cmb_C_BUNRUI1)
        Me.gb_where.Controls.Add(Me.Label11)
        Me.gb_where.Controls.Add(Me.cmb_C_BUNRUI2)
        Me.gb_where.Controls.Add(Me.Label12)
        Me.gb_where.Controls.Add(Me.cmb_C_BUNRUI3)
        Me.gb_where.Controls.Add(Me.cb_C_REGDATE)
        Me.gb_where.Controls.Add(Me.dtp_REGDATE_S)
        Me.gb_where.Controls.Add(Me.Label13)
        Me.gb_where.Controls.Add(Me.dtp_REGDATE_E)
        Me.gb_where.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_where.Location = New System.Drawing.Point(12, 8)
        Me.gb_where.Name = "gb_where"
        Me.gb_where.Size = New System.Drawing.Size(736, 182)
        Me.gb_where.TabIndex = 0
        Me.gb_where.Text = "抽出条件"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "顧客名"
        '
        'txt_C_NAME
        '
        Me.txt_C_NAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_C_NAME.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txt_C_NAME.MaxLength = 128
        Me.txt_C_NAME.Location = New System.Drawing.Point(104, 20)
        Me.txt_C_NAME.Name = "txt_C_NAME"
        Me.txt_C_NAME.Size = New System.Drawing.Size(220, 19)
        Me.txt_C_NAME.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(360, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 16)
        Me.Label2.TabIndex = 101
        Me.Label2.Text = "顧客名(カナ)"
        '
        'txt_C_NAME_KANA
        '
        Me.txt_C_NAME_KANA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_C_NAME_KANA.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txt_C_NAME_KANA.MaxLength = 128
        Me.txt_C_NAME_KANA.Location = New System.Drawing.Point(456, 20)
        Me.txt_C_NAME_KANA.Name = "txt_C_NAME_KANA"
        Me.txt_C_NAME_KANA.Size = New System.Drawing.Size(220, 19)
        Me.txt_C_NAME_KANA.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "住所"
        '
        'txt_C_ADDR
        '
        Me.txt_C_ADDR.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_C_ADDR.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txt_C_ADDR.MaxLength = 256
        Me.txt_C_ADDR.Location = New System.Drawing.Point(104, 46)
        Me.txt_C_ADDR.Name = "txt_C_ADDR"
        Me.txt_C_ADDR.Size = New System.Drawing.Size(220, 19)
        Me.txt_C_ADDR.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(360, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 16)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "電話番号"
        '
        'txt_C_PHONE
        '
        Me.txt_C_PHONE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_C_PHONE.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_C_PHONE.MaxLength = 14
        Me.txt_C_PHONE.Location = New System.Drawing.Point(456, 46)
        Me.txt_C_PHONE.Name = "txt_C_PHONE"
        Me.txt_C_PHONE.Size = New System.Drawing.Size(220, 19)
        Me.txt_C_PHONE.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 16)
        Me.Label5.TabIndex = 104
        Me.Label5.Text = "メールアドレス"
        '
        'txt_C_EMAIL
        '
        Me.txt_C_EMAIL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_C_EMAIL.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_C_EMAIL.MaxLength = 64
        Me.txt_C_EMAIL.Location = New System.Drawing.Point(104, 72)
        Me.txt_C_EMAIL.Name = "txt_C_EMAIL"
        Me.txt_C_EMAIL.Size = New System.Drawing.Size(220, 19)
        Me.txt_C_EMAIL.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(360, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 16)
        Me.Label6.TabIndex = 105
        Me.Label6.Text = "営業状態"
        '
        'cmb_C_STATUS
        '
        Me.cmb_C_STATUS.BackColor = System.Drawing.Color.White
        Me.cmb_C_STATUS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_C_STATUS.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_C_STATUS.Location = New System.Drawing.Point(456, 72)
        Me.cmb_C_STATUS.Name = "cmb_C_STATUS"
        Me.cmb_C_STATUS.Size = New System.Drawing.Size(140, 20)
        Me.cmb_C_STATUS.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 102)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 106
        Me.Label7.Text = "区分1"
        '
        'cmb_C_KUBUN1
        '
        Me.cmb_C_KUBUN1.BackColor = System.Drawing.Color.White
        Me.cmb_C_KUBUN1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_C_KUBUN1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_C_KUBUN1.Location = New System.Drawing.Point(104, 98)
        Me.cmb_C_KUBUN1.Name = "cmb_C_KUBUN1"
        Me.cmb_C_KUBUN1.Size = New System.Drawing.Size(140, 20)
        Me.cmb_C_KUBUN1.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(256, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 16)
        Me.Label8.TabIndex = 107
        Me.Label8.Text = "区分2"
        '
        'cmb_C_KUBUN2
        '
        Me.cmb_C_KUBUN2.BackColor = System.Drawing.Color.White
        Me.cmb_C_KUBUN2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_C_KUBUN2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_C_KUBUN2.Location = New System.Drawing.Point(304, 98)
        Me.cmb_C_KUBUN2.Name = "cmb_C_KUBUN2"
        Me.cmb_C_KUBUN2.Size = New System.Drawing.Size(140, 20)
        Me.cmb_C_KUBUN2.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(456, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 16)
        Me.Label9.TabIndex = 108
        Me.Label9.Text = "区分3"
        '
        'cmb_C_KUBUN3
        '
        Me.cmb_C_KUBUN3.BackColor = System.Drawing.Color.White
        Me.cmb_C_KUBUN3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_C_KUBUN3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_C_KUBUN3.Location = New System.Drawing.Point(504, 98)
        Me.cmb_C_KUBUN3.Name = "cmb_C_KUBUN3"
        Me.cmb_C_KUBUN3.Size = New System.Drawing.Size(140, 20)
        Me.cmb_C_KUBUN3.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(16, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 109
        Me.Label10.Text = "顧客大分類"
        '
        'cmb_C_BUNRUI1
        '
        Me.cmb_C_BUNRUI1.BackColor = System.Drawing.Color.White
        Me.cmb_C_BUNRUI1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_C_BUNRUI1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_C_BUNRUI1.Location = New System.Drawing.Point(104, 124)
        Me.cmb_C_BUNRUI1.Name = "cmb_C_BUNRUI1"
        Me.cmb_C_BUNRUI1.Size = New System.Drawing.Size(140, 20)
        Me.cmb_C_BUNRUI1.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(256, 128)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 16)
        Me.Label11.TabIndex = 110
        Me.Label11.Text = "中分類"
        '
        'cmb_C_BUNRUI2
        '
        Me.cmb_C_BUNRUI2.BackColor = System.Drawing.Color.White
        Me.cmb_C_BUNRUI2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_C_BUNRUI2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_C_BUNRUI2.Location = New System.Drawing.Point(304, 124)
        Me.cmb_C_BUNRUI2.Name = "cmb_C_BUNRUI2"
        Me.cmb_C_BUNRUI2.Size = New System.Drawing.Size(140, 20)
        Me.cmb_C_BUNRUI2.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(456, 128)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 16)
        Me.Label12.TabIndex = 111
        Me.Label12.Text = "小分類"
        '
        'cmb_C_BUNRUI3
        '
        Me.cmb_C_BUNRUI3.BackColor = System.Drawing.Color.White
        Me.cmb_C_BUNRUI3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_C_BUNRUI3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_C_BUNRUI3.Location = New System.Drawing.Point(504, 124)
        Me.cmb_C_BUNRUI3.Name = "cmb_C_BUNRUI3"
        Me.cmb_C_BUNRUI3.Size = New System.Drawing.Size(140, 20)
        Me.cmb_C_BUNRUI3.TabIndex = 11
        '
        'cb_C_REGDATE
        '
        Me.cb_C_REGDATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_C_REGDATE.Location = New System.Drawing.Point(16, 152)
        Me.cb_C_REGDATE.Name = "cb_C_REGDATE"
        Me.cb_C_REGDATE.Size = New System.Drawing.Size(86, 20)
        Me.cb_C_REGDATE.TabIndex = 12
        Me.cb_C_REGDATE.Text = "顧客登録日"
        '
        'dtp_REGDATE_S
        '
        Me.dtp_REGDATE_S.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_REGDATE_S.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_REGDATE_S.Enabled = False
        Me.dtp_REGDATE_S.Location = New System.Drawing.Point(104, 152)
        Me.dtp_REGDATE_S.Name = "dtp_REGDATE_S"
        Me.dtp_REGDATE_S.Size = New System.Drawing.Size(120, 19)
        Me.dtp_REGDATE_S.TabIndex = 13
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(232, 155)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 16)
        Me.Label13.TabIndex = 112
        Me.Label13.Text = "～"
        '
        'dtp_REGDATE_E
        '
        Me.dtp_REGDATE_E.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_REGDATE_E.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtp_REGDATE_E.Enabled = False
        Me.dtp_REGDATE_E.Location = New System.Drawing.Point(256, 152)
        Me.dtp_REGDATE_E.Name = "dtp_REGDATE_E"
        Me.dtp_REGDATE_E.Size = New System.Drawing.Size(120, 19)
        Me.dtp_REGDATE_E.TabIndex = 14
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(16, 202)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 16)
        Me.Label14.TabIndex = 113
        Me.Label14.Text = "保存条件"
        '
        'cmb_filter
        '
        Me.cmb_filter.BackColor = System.Drawing.Color.White
        Me.cmb_filter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_filter.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_filter.Location = New System.Drawing.Point(80, 198)
        Me.cmb_filter.Name = "cmb_filter"
        Me.cmb_filter.Size = New System.Drawing.Size(220, 20)
        Me.cmb_filter.TabIndex = 15
        '
        'btn_where
        '
        Me.btn_where.BackColor = System.Drawing.Color.Transparent
        Me.btn_where.BackgroundImage = CType(resources.GetObject("btn_where.BackgroundImage"), System.Drawing.Image)
        Me.btn_where.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_where.Location = New System.Drawing.Point(312, 196)
        Me.btn_where.Name = "btn_where"
        Me.btn_where.Size = New System.Drawing.Size(88, 23)
        Me.btn_where.TabIndex = 16
        Me.btn_where.Text = "条件保存"
        '
        'btn_clear
        '
        Me.btn_clear.BackColor = System.Drawing.Color.Transparent
        Me.btn_clear.BackgroundImage = CType(resources.GetObject("btn_clear.BackgroundImage"), System.Drawing.Image)
        Me.btn_clear.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_clear.Location = New System.Drawing.Point(560, 196)
        Me.btn_clear.Name = "btn_clear"
        Me.btn_clear.Size = New System.Drawing.Size(80, 23)
        Me.btn_clear.TabIndex = 17
        Me.btn_clear.Text = "クリア"
        '
        'btn_search
        '
        Me.btn_search.BackColor = System.Drawing.Color.Transparent
        Me.btn_search.BackgroundImage = CType(resources.GetObject("btn_search.BackgroundImage"), System.Drawing.Image)
        Me.btn_search.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_search.Location = New System.Drawing.Point(656, 196)
        Me.btn_search.Name = "btn_search"
        Me.btn_search.Size = New System.Drawing.Size(80, 23)
        Me.btn_search.TabIndex = 18
        Me.btn_search.Text = "抽 出"
        '
        'dg_customer
        '
        Me.dg_customer.BackgroundColor = System.Drawing.Color.Silver
        Me.dg_customer.CaptionVisible = False
        Me.dg_customer.DataMember = ""
        Me.dg_customer.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_customer.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_customer.ReadOnly = True
        Me.dg_customer.Location = New System.Drawing.Point(12, 228)
        Me.dg_customer.Name = "dg_customer"
        Me.dg_customer.Size = New System.Drawing.Size(736, 300)
        Me.dg_customer.TabIndex = 19
        '
        'lab_count
        '
        Me.lab_count.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_count.Location = New System.Drawing.Point(640, 534)
        Me.lab_count.Name = "lab_count"
        Me.lab_count.Size = New System.Drawing.Size(108, 16)
        Me.lab_count.TabIndex = 114
        Me.lab_count.Text = "0 件"
        '
        'btn_dmevent
        '
        Me.btn_dmevent.BackColor = System.Drawing.Color.Transparent
        Me.btn_dmevent.BackgroundImage = CType(resources.GetObject("btn_dmevent.BackgroundImage"), System.Drawing.Image)
        Me.btn_dmevent.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_dmevent.Location = New System.Drawing.Point(12, 560)
        Me.btn_dmevent.Name = "btn_dmevent"
        Me.btn_dmevent.Size = New System.Drawing.Size(128, 23)
        Me.btn_dmevent.TabIndex = 20
        Me.btn_dmevent.Text = "お知らせ一括設定"
        '
        'btn_csv
        '
        Me.btn_csv.BackColor = System.Drawing.Color.Transparent
        Me.btn_csv.BackgroundImage = CType(resources.GetObject("btn_csv.BackgroundImage"), System.Drawing.Image)
        Me.btn_csv.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_csv.Location = New System.Drawing.Point(148, 560)
        Me.btn_csv.Name = "btn_csv"
        Me.btn_csv.Size = New System.Drawing.Size(96, 23)
        Me.btn_csv.TabIndex = 21
        Me.btn_csv.Text = "CSV出力"
        '
        'btn_email
        '
        Me.btn_email.BackColor = System.Drawing.Color.Transparent
        Me.btn_email.BackgroundImage = CType(resources.GetObject("btn_email.BackgroundImage"), System.Drawing.Image)
        Me.btn_email.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_email.Location = New System.Drawing.Point(252, 560)
        Me.btn_email.Name = "btn_email"
        Me.btn_email.Size = New System.Drawing.Size(112, 23)
        Me.btn_email.TabIndex = 22
        Me.btn_email.Text = "メール一括送信"
        '
        'btn_ok
        '
        Me.btn_ok.BackColor = System.Drawing.Color.Transparent
        Me.btn_ok.BackgroundImage = CType(resources.GetObject("btn_ok.BackgroundImage"), System.Drawing.Image)
        Me.btn_ok.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ok.Location = New System.Drawing.Point(560, 560)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(80, 23)
        Me.btn_ok.TabIndex = 23
        Me.btn_ok.Text = "OK"
        '
        'btn_cancel
        '
        Me.btn_cancel.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel.BackgroundImage = CType(resources.GetObject("btn_cancel.BackgroundImage"), System.Drawing.Image)
        Me.btn_cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cancel.Location = New System.Drawing.Point(656, 560)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 23)
        Me.btn_cancel.TabIndex = 24
        Me.btn_cancel.Text = "閉じる"
        '
        'ForGetCustomersList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(760, 596)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.btn_email)
        Me.Controls.Add(Me.btn_csv)
        Me.Controls.Add(Me.btn_dmevent)
        Me.Controls.Add(Me.lab_count)
        Me.Controls.Add(Me.dg_customer)
        Me.Controls.Add(Me.btn_search)
        Me.Controls.Add(Me.btn_clear)
        Me.Controls.Add(Me.btn_where)
        Me.Controls.Add(Me.cmb_filter)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.gb_where)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForGetCustomersList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   顧客リスト"
        Me.gb_where.ResumeLayout(False)
        CType(Me.dg_customer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
    Friend WithEvents gb_where As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_C_NAME As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_C_NAME_KANA As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_C_ADDR As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_C_PHONE As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_C_EMAIL As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmb_C_STATUS As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmb_C_KUBUN1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmb_C_KUBUN2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmb_C_KUBUN3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmb_C_BUNRUI1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmb_C_BUNRUI2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmb_C_BUNRUI3 As System.Windows.Forms.ComboBox
    Friend WithEvents cb_C_REGDATE As System.Windows.Forms.CheckBox
    Friend WithEvents dtp_REGDATE_S As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dtp_REGDATE_E As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmb_filter As System.Windows.Forms.ComboBox
    Friend WithEvents btn_where As System.Windows.Forms.Button
    Friend WithEvents btn_clear As System.Windows.Forms.Button
    Friend WithEvents btn_search As System.Windows.Forms.Button
    Friend WithEvents dg_customer As System.Windows.Forms.DataGrid
    Friend WithEvents lab_count As System.Windows.Forms.Label
    Friend WithEvents btn_dmevent As System.Windows.Forms.Button
    Friend WithEvents btn_csv As System.Windows.Forms.Button
    Friend WithEvents btn_email As System.Windows.Forms.Button
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button

#End Region

End Class
