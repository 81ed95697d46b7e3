Partial Public Class ForSet
    Inherits System.Windows.Forms.Form

    Friend WithEvents dg_property As System.Windows.Forms.DataGrid
    Friend WithEvents cmb_CATEGORY As System.Windows.Forms.ComboBox '2021/10/22/受付票準拠 追加Start
    Friend WithEvents rd_useunable As System.Windows.Forms.RadioButton
    Friend WithEvents rd_useable As System.Windows.Forms.RadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txt_P_VAL As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btn_edit_pref As System.Windows.Forms.Button
    Friend WithEvents btn_clear_pref As System.Windows.Forms.Button
    Friend WithEvents btn_add_pref As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_dec As System.Windows.Forms.Button
    Friend WithEvents btn_asc As System.Windows.Forms.Button
    Friend WithEvents btn_deldmevent As System.Windows.Forms.Button
    Friend WithEvents btn_delemployeeitem As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label17 As System.Windows.Forms.Label '2021/10/22/受付票準拠 追加End
    '2013/03/01 取引先マスタ入力 追加 START ---------------------------------------------------
    Friend WithEvents btn_path_customer As System.Windows.Forms.Button
    Friend WithEvents txt_customer_path As System.Windows.Forms.TextBox
    Friend WithEvents btn_customer_input As System.Windows.Forms.Button
    Friend WithEvents pbr_customer As System.Windows.Forms.ProgressBar
    Friend WithEvents btn_read_customer As System.Windows.Forms.Button
    Friend WithEvents dg_customer As System.Windows.Forms.DataGrid
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    '2013/03/01 取引先マスタ入力 追加 END -----------------------------------------------------
    '2013/05/01 商品マスタ入力 追加 START -----------------------------------------------------
    Friend WithEvents btn_fildset As System.Windows.Forms.Button
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox22 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox23 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox24 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox25 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox26 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_del_pref As System.Windows.Forms.Button
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents btn_fildset_product As System.Windows.Forms.Button
    Friend WithEvents pbr_product As System.Windows.Forms.ProgressBar
    '2013/05/01 商品マスタ入力 追加 END -----------------------------------------------------

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txt_PASSWORD = New System.Windows.Forms.TextBox
        Me.clb_AUTHORITY = New System.Windows.Forms.CheckedListBox
        Me.txt_TEL = New System.Windows.Forms.TextBox
        Me.dg_dmevent = New System.Windows.Forms.DataGrid
        Me.dg_employee = New System.Windows.Forms.DataGrid
        Me.btn_cleardmevent = New System.Windows.Forms.Button
        Me.btn_adddmevent = New System.Windows.Forms.Button
        Me.btn_editdmevent = New System.Windows.Forms.Button
        Me.lab_EVENT_ID = New System.Windows.Forms.Label
        Me.txt_MEMO = New System.Windows.Forms.TextBox
        Me.txt_EVENT_NAME = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.cmb_EVENT_NOTICE = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.dtp_EVENT_DATE = New System.Windows.Forms.DateTimePicker
        Me.Label14 = New System.Windows.Forms.Label
        Me.btn_editemployee = New System.Windows.Forms.Button
        Me.Label54 = New System.Windows.Forms.Label
        Me.txt_lis_email = New System.Windows.Forms.TextBox
        Me.txt_lis_path = New System.Windows.Forms.TextBox
        Me.txt_lis_ip = New System.Windows.Forms.TextBox
        Me.btn_clearemployee = New System.Windows.Forms.Button
        Me.btn_addemployee = New System.Windows.Forms.Button
        Me.txt_PASSWORD2 = New System.Windows.Forms.TextBox
        Me.btn_open = New System.Windows.Forms.Button
        Me.cmb_BELONG = New System.Windows.Forms.ComboBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.lab_EMP_ID = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmb_STATUS = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txt_E_MAIL = New System.Windows.Forms.TextBox
        Me.txt_EMP_NAME = New System.Windows.Forms.TextBox
        Me.dg_property = New System.Windows.Forms.DataGrid
        Me.cmb_CATEGORY = New System.Windows.Forms.ComboBox
        Me.rd_useunable = New System.Windows.Forms.RadioButton
        Me.rd_useable = New System.Windows.Forms.RadioButton
        Me.Label16 = New System.Windows.Forms.Label
        Me.txt_P_VAL = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.btn_edit_pref = New System.Windows.Forms.Button
        Me.btn_clear_pref = New System.Windows.Forms.Button
        Me.btn_add_pref = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btn_dec = New System.Windows.Forms.Button
        Me.btn_asc = New System.Windows.Forms.Button
        Me.btn_deldmevent = New System.Windows.Forms.Button
        Me.btn_delemployeeitem = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Label17 = New System.Windows.Forms.Label
        Me.btn_path_customer = New System.Windows.Forms.Button
        Me.txt_customer_path = New System.Windows.Forms.TextBox
        Me.btn_customer_input = New System.Windows.Forms.Button
        Me.pbr_customer = New System.Windows.Forms.ProgressBar
        Me.btn_read_customer = New System.Windows.Forms.Button
        Me.dg_customer = New System.Windows.Forms.DataGrid
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.btn_fildset = New System.Windows.Forms.Button
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.PictureBox17 = New System.Windows.Forms.PictureBox
        Me.PictureBox18 = New System.Windows.Forms.PictureBox
        Me.PictureBox19 = New System.Windows.Forms.PictureBox
        Me.PictureBox20 = New System.Windows.Forms.PictureBox
        Me.PictureBox21 = New System.Windows.Forms.PictureBox
        Me.PictureBox22 = New System.Windows.Forms.PictureBox
        Me.PictureBox23 = New System.Windows.Forms.PictureBox
        Me.PictureBox24 = New System.Windows.Forms.PictureBox
        Me.PictureBox25 = New System.Windows.Forms.PictureBox
        Me.PictureBox26 = New System.Windows.Forms.PictureBox
        Me.btn_del_pref = New System.Windows.Forms.Button
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.btn_fildset_product = New System.Windows.Forms.Button
        Me.pbr_product = New System.Windows.Forms.ProgressBar
        Me.btn_path_product = New System.Windows.Forms.Button
        Me.txt_product_path = New System.Windows.Forms.TextBox
        Me.btn_product_input = New System.Windows.Forms.Button
        Me.dg_product = New System.Windows.Forms.DataGrid
        Me.btn_addproduct = New System.Windows.Forms.Button
        Me.btn_read_product = New System.Windows.Forms.Button
        Me.dg_product_input = New System.Windows.Forms.DataGrid
        Me.PictureBox35 = New System.Windows.Forms.PictureBox
        Me.PictureBox39 = New System.Windows.Forms.PictureBox
        Me.PictureBox40 = New System.Windows.Forms.PictureBox
        Me.PictureBox41 = New System.Windows.Forms.PictureBox
        Me.txt_TAX = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.txt_TAX_NAME = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.lb_tax_id = New System.Windows.Forms.Label
        Me.btn_deltax = New System.Windows.Forms.Button
        Me.btn_cleartax = New System.Windows.Forms.Button
        Me.btn_edittax = New System.Windows.Forms.Button
        Me.btn_addtax = New System.Windows.Forms.Button
        Me.dg_tax = New System.Windows.Forms.DataGrid
        Me.dtp_TAX_SDATE = New System.Windows.Forms.DateTimePicker
        Me.dtp_TAX_EDATE = New System.Windows.Forms.DateTimePicker
        Me.tp_employee = New System.Windows.Forms.TabPage
        Me.tp_devent = New System.Windows.Forms.TabPage
        Me.tp_property = New System.Windows.Forms.TabPage
        Me.tp_tax = New System.Windows.Forms.TabPage
        Me.tp_customer = New System.Windows.Forms.TabPage
        Me.tp_product = New System.Windows.Forms.TabPage
        Me.btn_outproduct = New System.Windows.Forms.Button
        Me.Label33 = New System.Windows.Forms.Label
        Me.rb_1 = New System.Windows.Forms.RadioButton
        Me.rb_2 = New System.Windows.Forms.RadioButton
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.tp_mits_skyu = New System.Windows.Forms.TabPage
        Me.lb_id = New System.Windows.Forms.Label
        Me.rb_skyu = New System.Windows.Forms.RadioButton
        Me.rb_mits = New System.Windows.Forms.RadioButton
        Me.btn_read = New System.Windows.Forms.Button
        Me.btn_editexcel = New System.Windows.Forms.Button
        Me.btn_addexcel = New System.Windows.Forms.Button
        Me.btn_clearexcel = New System.Windows.Forms.Button
        Me.btn_delexcel = New System.Windows.Forms.Button
        Me.Label41 = New System.Windows.Forms.Label
        Me.cmb_excelname = New System.Windows.Forms.ComboBox
        Me.dg_excel = New System.Windows.Forms.DataGrid
        Me.tp_eidtdatabase = New System.Windows.Forms.TabPage
        Me.pgb_conver = New System.Windows.Forms.ProgressBar
        Me.cmb_tabl = New System.Windows.Forms.ComboBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.btn_select_database = New System.Windows.Forms.Button
        Me.txt_path_database = New System.Windows.Forms.TextBox
        Me.btn_conver = New System.Windows.Forms.Button
        Me.tp_printset = New System.Windows.Forms.TabPage
        Me.Label42 = New System.Windows.Forms.Label
        Me.btn_24 = New System.Windows.Forms.Button
        Me.btn_23 = New System.Windows.Forms.Button
        Me.btn_22 = New System.Windows.Forms.Button
        Me.btn_21 = New System.Windows.Forms.Button
        Me.btn_20 = New System.Windows.Forms.Button
        Me.btn_19 = New System.Windows.Forms.Button
        Me.btn_18 = New System.Windows.Forms.Button
        Me.btn_17 = New System.Windows.Forms.Button
        Me.btn_16 = New System.Windows.Forms.Button
        Me.btn_15 = New System.Windows.Forms.Button
        Me.btn_14 = New System.Windows.Forms.Button
        Me.btn_13 = New System.Windows.Forms.Button
        Me.btn_12 = New System.Windows.Forms.Button
        Me.btn_11 = New System.Windows.Forms.Button
        Me.btn_10 = New System.Windows.Forms.Button
        Me.btn_9 = New System.Windows.Forms.Button
        Me.btn_8 = New System.Windows.Forms.Button
        Me.btn_7 = New System.Windows.Forms.Button
        Me.btn_6 = New System.Windows.Forms.Button
        Me.btn_5 = New System.Windows.Forms.Button
        Me.btn_4 = New System.Windows.Forms.Button
        Me.btn_3 = New System.Windows.Forms.Button
        Me.btn_2 = New System.Windows.Forms.Button
        Me.btn_1 = New System.Windows.Forms.Button
        Me.btn_print = New System.Windows.Forms.Button
        Me.rd_inch = New System.Windows.Forms.RadioButton
        Me.rd_mm = New System.Windows.Forms.RadioButton
        Me.btn_edit_print = New System.Windows.Forms.Button
        Me.btn_add_print = New System.Windows.Forms.Button
        Me.btn_clear_print = New System.Windows.Forms.Button
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.txt_POSY = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txt_POSX = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txt_LBLWIDTH = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txt_LBLHEIGHT = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txt_TATEMARGIN = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txt_YOKOMARGIN = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txt_RTMARGIN = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txt_LFMARGIN = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txt_BTMARGIN = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txt_UPMARGIN = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txt_YOKO_COUNT = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txt_TATE_COUNT = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.btn_del_print = New System.Windows.Forms.Button
        Me.Label30 = New System.Windows.Forms.Label
        Me.cmb_PRINT_NAME = New System.Windows.Forms.ComboBox
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.tp_postcode = New System.Windows.Forms.TabPage
        Me.pBar1 = New System.Windows.Forms.ProgressBar
        Me.btn_selectpath = New System.Windows.Forms.Button
        Me.Label15 = New System.Windows.Forms.Label
        Me.txt_path = New System.Windows.Forms.TextBox
        Me.btn_pref_input = New System.Windows.Forms.Button
        Me.tp_system = New System.Windows.Forms.TabPage
        Me.btn_update_item_no = New System.Windows.Forms.Button
        Me.txt_item_no = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.rb_fraction2 = New System.Windows.Forms.RadioButton
        Me.rb_fraction1 = New System.Windows.Forms.RadioButton
        Me.Label29 = New System.Windows.Forms.Label
        Me.rb_fraction0 = New System.Windows.Forms.RadioButton
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.cb_on = New System.Windows.Forms.CheckBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.tp_email = New System.Windows.Forms.TabPage
        Me.PictureBox29 = New System.Windows.Forms.PictureBox
        Me.PictureBox28 = New System.Windows.Forms.PictureBox
        Me.PictureBox27 = New System.Windows.Forms.PictureBox
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.btn_smtp = New System.Windows.Forms.Button
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.txt_port = New System.Windows.Forms.TextBox
        Me.txt_pwd = New System.Windows.Forms.TextBox
        Me.txt_email = New System.Windows.Forms.TextBox
        Me.txt_server = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.txt_filename = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.btn_fild = New System.Windows.Forms.Button
        Me.PictureBox31 = New System.Windows.Forms.PictureBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.btn_ok = New System.Windows.Forms.Button
        Me.txt_dbpath = New System.Windows.Forms.TextBox
        Me.btn_select_dbpath = New System.Windows.Forms.Button
        Me.tp_ip = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btn_select = New System.Windows.Forms.Button
        Me.btn_system_bs = New System.Windows.Forms.Button
        Me.txt_database_path = New System.Windows.Forms.TextBox
        Me.rb_server = New System.Windows.Forms.RadioButton
        Me.rb_client = New System.Windows.Forms.RadioButton
        Me.rb_standalone = New System.Windows.Forms.RadioButton
        Me.PictureBox30 = New System.Windows.Forms.PictureBox
        Me.dg_ip = New System.Windows.Forms.DataGrid
        Me.btn_delip = New System.Windows.Forms.Button
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.PictureBox32 = New System.Windows.Forms.PictureBox
        Me.txt_dispaly_name = New System.Windows.Forms.TextBox
        Me.txt_re_email = New System.Windows.Forms.TextBox
        Me.PictureBox33 = New System.Windows.Forms.PictureBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.Pb_help = New System.Windows.Forms.PictureBox
        Me.gb_add_license = New System.Windows.Forms.GroupBox
        Me.PictureBox34 = New System.Windows.Forms.PictureBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.pdoc = New System.Drawing.Printing.PrintDocument
        Me.TabControl1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tp_employee.SuspendLayout()
        Me.tp_devent.SuspendLayout()
        Me.tp_property.SuspendLayout()
        Me.tp_tax.SuspendLayout()
        Me.tp_customer.SuspendLayout()
        Me.tp_product.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tp_mits_skyu.SuspendLayout()
        Me.tp_eidtdatabase.SuspendLayout()
        Me.tp_printset.SuspendLayout()
        Me.tp_postcode.SuspendLayout()
        Me.tp_system.SuspendLayout()
        Me.tp_email.SuspendLayout()
        Me.tp_ip.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gb_add_license.SuspendLayout()
        CType(Me.dg_dmevent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg_employee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg_property, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg_customer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg_product, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg_product_input, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg_tax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg_excel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg_ip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dg_employee
        '
        Me.dg_employee.CaptionVisible = False
        Me.dg_employee.DataMember = ""
        Me.dg_employee.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_employee.ReadOnly = True
        Me.dg_employee.Location = New System.Drawing.Point(16, 8)
        Me.dg_employee.Name = "dg_employee"
        Me.dg_employee.Size = New System.Drawing.Size(672, 180)
        Me.dg_employee.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 198)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.Text = "従業員名"
        '
        'txt_EMP_NAME
        '
        Me.txt_EMP_NAME.Location = New System.Drawing.Point(112, 196)
        Me.txt_EMP_NAME.Name = "txt_EMP_NAME"
        Me.txt_EMP_NAME.Size = New System.Drawing.Size(200, 20)
        Me.txt_EMP_NAME.TabIndex = 2
        Me.txt_EMP_NAME.Text = ""
        Me.txt_EMP_NAME.MaxLength = 64
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(336, 198)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.Text = "部署"
        '
        'cmb_BELONG
        '
        Me.cmb_BELONG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_BELONG.Location = New System.Drawing.Point(432, 196)
        Me.cmb_BELONG.Name = "cmb_BELONG"
        Me.cmb_BELONG.Size = New System.Drawing.Size(200, 20)
        Me.cmb_BELONG.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 226)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.Text = "状態"
        '
        'cmb_STATUS
        '
        Me.cmb_STATUS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_STATUS.Location = New System.Drawing.Point(112, 224)
        Me.cmb_STATUS.Name = "cmb_STATUS"
        Me.cmb_STATUS.Size = New System.Drawing.Size(200, 20)
        Me.cmb_STATUS.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(336, 226)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.Text = "E-Mail"
        '
        'txt_E_MAIL
        '
        Me.txt_E_MAIL.Location = New System.Drawing.Point(432, 224)
        Me.txt_E_MAIL.Name = "txt_E_MAIL"
        Me.txt_E_MAIL.Size = New System.Drawing.Size(200, 20)
        Me.txt_E_MAIL.TabIndex = 8
        Me.txt_E_MAIL.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 254)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.Text = "電話番号"
        '
        'txt_TEL
        '
        Me.txt_TEL.Location = New System.Drawing.Point(112, 252)
        Me.txt_TEL.Name = "txt_TEL"
        Me.txt_TEL.Size = New System.Drawing.Size(200, 20)
        Me.txt_TEL.TabIndex = 10
        Me.txt_TEL.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 282)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.Text = "パスワード"
        '
        'txt_PASSWORD
        '
        Me.txt_PASSWORD.Location = New System.Drawing.Point(112, 280)
        Me.txt_PASSWORD.Name = "txt_PASSWORD"
        Me.txt_PASSWORD.Size = New System.Drawing.Size(200, 20)
        Me.txt_PASSWORD.TabIndex = 12
        Me.txt_PASSWORD.Text = ""
        Me.txt_PASSWORD.PasswordChar = Microsoft.VisualBasic.ChrW(42)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(336, 282)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.Text = "パスワード確認"
        '
        'txt_PASSWORD2
        '
        Me.txt_PASSWORD2.Location = New System.Drawing.Point(432, 280)
        Me.txt_PASSWORD2.Name = "txt_PASSWORD2"
        Me.txt_PASSWORD2.Size = New System.Drawing.Size(200, 20)
        Me.txt_PASSWORD2.TabIndex = 14
        Me.txt_PASSWORD2.Text = ""
        Me.txt_PASSWORD2.PasswordChar = Microsoft.VisualBasic.ChrW(42)
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 310)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 16)
        Me.Label9.Text = "権限"
        '
        'clb_AUTHORITY
        '
        Me.clb_AUTHORITY.Location = New System.Drawing.Point(112, 308)
        Me.clb_AUTHORITY.Name = "clb_AUTHORITY"
        Me.clb_AUTHORITY.Size = New System.Drawing.Size(220, 164)
        Me.clb_AUTHORITY.TabIndex = 16
        Me.clb_AUTHORITY.CheckOnClick = True
        '
        'lab_EMP_ID
        '
        Me.lab_EMP_ID.Location = New System.Drawing.Point(432, 316)
        Me.lab_EMP_ID.Name = "lab_EMP_ID"
        Me.lab_EMP_ID.Size = New System.Drawing.Size(60, 16)
        Me.lab_EMP_ID.Text = ""
        '
        'btn_clearemployee
        '
        Me.btn_clearemployee.Location = New System.Drawing.Point(336, 440)
        Me.btn_clearemployee.Name = "btn_clearemployee"
        Me.btn_clearemployee.Size = New System.Drawing.Size(80, 28)
        Me.btn_clearemployee.TabIndex = 18
        Me.btn_clearemployee.Text = "新規"
        '
        'btn_addemployee
        '
        Me.btn_addemployee.Location = New System.Drawing.Point(424, 440)
        Me.btn_addemployee.Name = "btn_addemployee"
        Me.btn_addemployee.Size = New System.Drawing.Size(80, 28)
        Me.btn_addemployee.TabIndex = 19
        Me.btn_addemployee.Text = "追加"
        '
        'btn_editemployee
        '
        Me.btn_editemployee.Location = New System.Drawing.Point(512, 440)
        Me.btn_editemployee.Name = "btn_editemployee"
        Me.btn_editemployee.Size = New System.Drawing.Size(80, 28)
        Me.btn_editemployee.TabIndex = 20
        Me.btn_editemployee.Text = "修正"
        '
        'btn_delemployeeitem
        '
        Me.btn_delemployeeitem.Location = New System.Drawing.Point(600, 440)
        Me.btn_delemployeeitem.Name = "btn_delemployeeitem"
        Me.btn_delemployeeitem.Size = New System.Drawing.Size(80, 28)
        Me.btn_delemployeeitem.TabIndex = 21
        Me.btn_delemployeeitem.Text = "削除"
        '
        'dg_dmevent
        '
        Me.dg_dmevent.CaptionVisible = False
        Me.dg_dmevent.DataMember = ""
        Me.dg_dmevent.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_dmevent.ReadOnly = True
        Me.dg_dmevent.Location = New System.Drawing.Point(16, 8)
        Me.dg_dmevent.Name = "dg_dmevent"
        Me.dg_dmevent.Size = New System.Drawing.Size(672, 220)
        Me.dg_dmevent.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 242)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 16)
        Me.Label11.Text = "案内件名"
        '
        'txt_EVENT_NAME
        '
        Me.txt_EVENT_NAME.Location = New System.Drawing.Point(112, 240)
        Me.txt_EVENT_NAME.Name = "txt_EVENT_NAME"
        Me.txt_EVENT_NAME.Size = New System.Drawing.Size(400, 20)
        Me.txt_EVENT_NAME.TabIndex = 2
        Me.txt_EVENT_NAME.Text = ""
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(16, 270)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.Text = "お知らせ方法"
        '
        'cmb_EVENT_NOTICE
        '
        Me.cmb_EVENT_NOTICE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_EVENT_NOTICE.Location = New System.Drawing.Point(112, 268)
        Me.cmb_EVENT_NOTICE.Name = "cmb_EVENT_NOTICE"
        Me.cmb_EVENT_NOTICE.Size = New System.Drawing.Size(200, 20)
        Me.cmb_EVENT_NOTICE.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 298)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 16)
        Me.Label13.Text = "お知らせ日"
        '
        'dtp_EVENT_DATE
        '
        Me.dtp_EVENT_DATE.Location = New System.Drawing.Point(112, 296)
        Me.dtp_EVENT_DATE.Name = "dtp_EVENT_DATE"
        Me.dtp_EVENT_DATE.Size = New System.Drawing.Size(200, 20)
        Me.dtp_EVENT_DATE.TabIndex = 6
        Me.dtp_EVENT_DATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 326)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 16)
        Me.Label14.Text = "備考"
        '
        'txt_MEMO
        '
        Me.txt_MEMO.Location = New System.Drawing.Point(112, 324)
        Me.txt_MEMO.Name = "txt_MEMO"
        Me.txt_MEMO.Size = New System.Drawing.Size(400, 100)
        Me.txt_MEMO.TabIndex = 8
        Me.txt_MEMO.Text = ""
        Me.txt_MEMO.Multiline = True
        '
        'lab_EVENT_ID
        '
        Me.lab_EVENT_ID.Location = New System.Drawing.Point(528, 240)
        Me.lab_EVENT_ID.Name = "lab_EVENT_ID"
        Me.lab_EVENT_ID.Size = New System.Drawing.Size(60, 16)
        Me.lab_EVENT_ID.Text = ""
        '
        'btn_cleardmevent
        '
        Me.btn_cleardmevent.Location = New System.Drawing.Point(336, 440)
        Me.btn_cleardmevent.Name = "btn_cleardmevent"
        Me.btn_cleardmevent.Size = New System.Drawing.Size(80, 28)
        Me.btn_cleardmevent.TabIndex = 10
        Me.btn_cleardmevent.Text = "新規"
        '
        'btn_adddmevent
        '
        Me.btn_adddmevent.Location = New System.Drawing.Point(424, 440)
        Me.btn_adddmevent.Name = "btn_adddmevent"
        Me.btn_adddmevent.Size = New System.Drawing.Size(80, 28)
        Me.btn_adddmevent.TabIndex = 11
        Me.btn_adddmevent.Text = "追加"
        '
        'btn_editdmevent
        '
        Me.btn_editdmevent.Location = New System.Drawing.Point(512, 440)
        Me.btn_editdmevent.Name = "btn_editdmevent"
        Me.btn_editdmevent.Size = New System.Drawing.Size(80, 28)
        Me.btn_editdmevent.TabIndex = 12
        Me.btn_editdmevent.Text = "修正"
        '
        'btn_deldmevent
        '
        Me.btn_deldmevent.Location = New System.Drawing.Point(600, 440)
        Me.btn_deldmevent.Name = "btn_deldmevent"
        Me.btn_deldmevent.Size = New System.Drawing.Size(80, 28)
        Me.btn_deldmevent.TabIndex = 13
        Me.btn_deldmevent.Text = "削除"
        '
        'rd_useable
        '
        Me.rd_useable.Location = New System.Drawing.Point(16, 16)
        Me.rd_useable.Name = "rd_useable"
        Me.rd_useable.Size = New System.Drawing.Size(80, 20)
        Me.rd_useable.TabIndex = 0
        Me.rd_useable.Text = "有効"
        Me.rd_useable.Checked = True
        '
        'rd_useunable
        '
        Me.rd_useunable.Location = New System.Drawing.Point(120, 16)
        Me.rd_useunable.Name = "rd_useunable"
        Me.rd_useunable.Size = New System.Drawing.Size(80, 20)
        Me.rd_useunable.TabIndex = 1
        Me.rd_useunable.Text = "無効"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 16)
        Me.Label16.Text = "カテゴリー"
        '
        'cmb_CATEGORY
        '
        Me.cmb_CATEGORY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_CATEGORY.Location = New System.Drawing.Point(112, 12)
        Me.cmb_CATEGORY.Name = "cmb_CATEGORY"
        Me.cmb_CATEGORY.Size = New System.Drawing.Size(260, 20)
        Me.cmb_CATEGORY.TabIndex = 1
        '
        'dg_property
        '
        Me.dg_property.CaptionVisible = False
        Me.dg_property.DataMember = ""
        Me.dg_property.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_property.ReadOnly = True
        Me.dg_property.Location = New System.Drawing.Point(16, 44)
        Me.dg_property.Name = "dg_property"
        Me.dg_property.Size = New System.Drawing.Size(456, 332)
        Me.dg_property.TabIndex = 2
        '
        'btn_asc
        '
        Me.btn_asc.Location = New System.Drawing.Point(480, 180)
        Me.btn_asc.Name = "btn_asc"
        Me.btn_asc.Size = New System.Drawing.Size(40, 28)
        Me.btn_asc.TabIndex = 3
        Me.btn_asc.Text = "▲"
        '
        'btn_dec
        '
        Me.btn_dec.Location = New System.Drawing.Point(480, 216)
        Me.btn_dec.Name = "btn_dec"
        Me.btn_dec.Size = New System.Drawing.Size(40, 28)
        Me.btn_dec.TabIndex = 4
        Me.btn_dec.Text = "▼"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(16, 390)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 16)
        Me.Label18.Text = "プロパティ値"
        '
        'txt_P_VAL
        '
        Me.txt_P_VAL.Location = New System.Drawing.Point(112, 388)
        Me.txt_P_VAL.Name = "txt_P_VAL"
        Me.txt_P_VAL.Size = New System.Drawing.Size(300, 20)
        Me.txt_P_VAL.TabIndex = 6
        Me.txt_P_VAL.Text = ""
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(16, 430)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 16)
        Me.Label17.Text = "有効フラグ"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rd_useable)
        Me.GroupBox1.Controls.Add(Me.rd_useunable)
        Me.GroupBox1.Location = New System.Drawing.Point(112, 414)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 44)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.Text = ""
        '
        'btn_clear_pref
        '
        Me.btn_clear_pref.Location = New System.Drawing.Point(560, 44)
        Me.btn_clear_pref.Name = "btn_clear_pref"
        Me.btn_clear_pref.Size = New System.Drawing.Size(80, 28)
        Me.btn_clear_pref.TabIndex = 9
        Me.btn_clear_pref.Text = "新規"
        '
        'btn_add_pref
        '
        Me.btn_add_pref.Location = New System.Drawing.Point(560, 80)
        Me.btn_add_pref.Name = "btn_add_pref"
        Me.btn_add_pref.Size = New System.Drawing.Size(80, 28)
        Me.btn_add_pref.TabIndex = 10
        Me.btn_add_pref.Text = "追加"
        '
        'btn_edit_pref
        '
        Me.btn_edit_pref.Location = New System.Drawing.Point(560, 116)
        Me.btn_edit_pref.Name = "btn_edit_pref"
        Me.btn_edit_pref.Size = New System.Drawing.Size(80, 28)
        Me.btn_edit_pref.TabIndex = 11
        Me.btn_edit_pref.Text = "修正"
        '
        'btn_del_pref
        '
        Me.btn_del_pref.Location = New System.Drawing.Point(560, 152)
        Me.btn_del_pref.Name = "btn_del_pref"
        Me.btn_del_pref.Size = New System.Drawing.Size(80, 28)
        Me.btn_del_pref.TabIndex = 12
        Me.btn_del_pref.Text = "削除"
        '
        'dg_tax
        '
        Me.dg_tax.CaptionVisible = False
        Me.dg_tax.DataMember = ""
        Me.dg_tax.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_tax.ReadOnly = True
        Me.dg_tax.Location = New System.Drawing.Point(16, 8)
        Me.dg_tax.Name = "dg_tax"
        Me.dg_tax.Size = New System.Drawing.Size(672, 220)
        Me.dg_tax.TabIndex = 0
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(16, 242)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(96, 16)
        Me.Label44.Text = "表示名称"
        '
        'txt_TAX_NAME
        '
        Me.txt_TAX_NAME.Location = New System.Drawing.Point(112, 240)
        Me.txt_TAX_NAME.Name = "txt_TAX_NAME"
        Me.txt_TAX_NAME.Size = New System.Drawing.Size(300, 20)
        Me.txt_TAX_NAME.TabIndex = 2
        Me.txt_TAX_NAME.Text = ""
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(16, 270)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(96, 16)
        Me.Label48.Text = "適用開始日"
        '
        'dtp_TAX_SDATE
        '
        Me.dtp_TAX_SDATE.Location = New System.Drawing.Point(112, 268)
        Me.dtp_TAX_SDATE.Name = "dtp_TAX_SDATE"
        Me.dtp_TAX_SDATE.Size = New System.Drawing.Size(160, 20)
        Me.dtp_TAX_SDATE.TabIndex = 4
        Me.dtp_TAX_SDATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(16, 298)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(96, 16)
        Me.Label47.Text = "税率"
        '
        'txt_TAX
        '
        Me.txt_TAX.Location = New System.Drawing.Point(112, 296)
        Me.txt_TAX.Name = "txt_TAX"
        Me.txt_TAX.Size = New System.Drawing.Size(80, 20)
        Me.txt_TAX.TabIndex = 6
        Me.txt_TAX.Text = ""
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(16, 326)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(96, 16)
        Me.Label49.Text = "適用終了日"
        '
        'dtp_TAX_EDATE
        '
        Me.dtp_TAX_EDATE.Location = New System.Drawing.Point(112, 324)
        Me.dtp_TAX_EDATE.Name = "dtp_TAX_EDATE"
        Me.dtp_TAX_EDATE.Size = New System.Drawing.Size(160, 20)
        Me.dtp_TAX_EDATE.TabIndex = 8
        Me.dtp_TAX_EDATE.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lb_tax_id
        '
        Me.lb_tax_id.Location = New System.Drawing.Point(432, 240)
        Me.lb_tax_id.Name = "lb_tax_id"
        Me.lb_tax_id.Size = New System.Drawing.Size(60, 16)
        Me.lb_tax_id.Text = ""
        '
        'btn_cleartax
        '
        Me.btn_cleartax.Location = New System.Drawing.Point(336, 440)
        Me.btn_cleartax.Name = "btn_cleartax"
        Me.btn_cleartax.Size = New System.Drawing.Size(80, 28)
        Me.btn_cleartax.TabIndex = 10
        Me.btn_cleartax.Text = "新規"
        '
        'btn_addtax
        '
        Me.btn_addtax.Location = New System.Drawing.Point(424, 440)
        Me.btn_addtax.Name = "btn_addtax"
        Me.btn_addtax.Size = New System.Drawing.Size(80, 28)
        Me.btn_addtax.TabIndex = 11
        Me.btn_addtax.Text = "追加"
        '
        'btn_edittax
        '
        Me.btn_edittax.Location = New System.Drawing.Point(512, 440)
        Me.btn_edittax.Name = "btn_edittax"
        Me.btn_edittax.Size = New System.Drawing.Size(80, 28)
        Me.btn_edittax.TabIndex = 12
        Me.btn_edittax.Text = "修正"
        '
        'btn_deltax
        '
        Me.btn_deltax.Location = New System.Drawing.Point(600, 440)
        Me.btn_deltax.Name = "btn_deltax"
        Me.btn_deltax.Size = New System.Drawing.Size(80, 28)
        Me.btn_deltax.TabIndex = 13
        Me.btn_deltax.Text = "削除"
        '
        'txt_customer_path
        '
        Me.txt_customer_path.Location = New System.Drawing.Point(16, 12)
        Me.txt_customer_path.Name = "txt_customer_path"
        Me.txt_customer_path.Size = New System.Drawing.Size(464, 20)
        Me.txt_customer_path.TabIndex = 0
        Me.txt_customer_path.Text = ""
        '
        'btn_path_customer
        '
        Me.btn_path_customer.Location = New System.Drawing.Point(488, 10)
        Me.btn_path_customer.Name = "btn_path_customer"
        Me.btn_path_customer.Size = New System.Drawing.Size(80, 24)
        Me.btn_path_customer.TabIndex = 1
        Me.btn_path_customer.Text = "参照"
        '
        'btn_read_customer
        '
        Me.btn_read_customer.Location = New System.Drawing.Point(16, 40)
        Me.btn_read_customer.Name = "btn_read_customer"
        Me.btn_read_customer.Size = New System.Drawing.Size(80, 28)
        Me.btn_read_customer.TabIndex = 2
        Me.btn_read_customer.Text = "読込"
        '
        'btn_fildset
        '
        Me.btn_fildset.Location = New System.Drawing.Point(104, 40)
        Me.btn_fildset.Name = "btn_fildset"
        Me.btn_fildset.Size = New System.Drawing.Size(80, 28)
        Me.btn_fildset.TabIndex = 3
        Me.btn_fildset.Text = "項目設定"
        '
        'btn_customer_input
        '
        Me.btn_customer_input.Location = New System.Drawing.Point(192, 40)
        Me.btn_customer_input.Name = "btn_customer_input"
        Me.btn_customer_input.Size = New System.Drawing.Size(80, 28)
        Me.btn_customer_input.TabIndex = 4
        Me.btn_customer_input.Text = "取込"
        '
        'pbr_customer
        '
        Me.pbr_customer.Location = New System.Drawing.Point(288, 46)
        Me.pbr_customer.Name = "pbr_customer"
        Me.pbr_customer.Size = New System.Drawing.Size(392, 16)
        Me.pbr_customer.TabIndex = 5
        '
        'dg_customer
        '
        Me.dg_customer.CaptionVisible = False
        Me.dg_customer.DataMember = ""
        Me.dg_customer.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_customer.ReadOnly = True
        Me.dg_customer.Location = New System.Drawing.Point(16, 76)
        Me.dg_customer.Name = "dg_customer"
        Me.dg_customer.Size = New System.Drawing.Size(672, 392)
        Me.dg_customer.TabIndex = 6
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(4, 8)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Location = New System.Drawing.Point(4, 20)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Location = New System.Drawing.Point(4, 32)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox12.TabStop = False
        '
        'PictureBox13
        '
        Me.PictureBox13.Location = New System.Drawing.Point(4, 44)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox13.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.Location = New System.Drawing.Point(4, 56)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox14.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.Location = New System.Drawing.Point(4, 68)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox15.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.Location = New System.Drawing.Point(4, 80)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox16.TabStop = False
        '
        'PictureBox17
        '
        Me.PictureBox17.Location = New System.Drawing.Point(4, 92)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox17.TabStop = False
        '
        'PictureBox18
        '
        Me.PictureBox18.Location = New System.Drawing.Point(4, 104)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox18.TabStop = False
        '
        'PictureBox19
        '
        Me.PictureBox19.Location = New System.Drawing.Point(4, 116)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox19.TabStop = False
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(16, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(120, 16)
        Me.Label33.Text = "商品一覧"
        '
        'dg_product
        '
        Me.dg_product.CaptionVisible = False
        Me.dg_product.DataMember = ""
        Me.dg_product.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_product.ReadOnly = True
        Me.dg_product.Location = New System.Drawing.Point(16, 28)
        Me.dg_product.Name = "dg_product"
        Me.dg_product.Size = New System.Drawing.Size(560, 184)
        Me.dg_product.TabIndex = 1
        '
        'btn_addproduct
        '
        Me.btn_addproduct.Location = New System.Drawing.Point(592, 28)
        Me.btn_addproduct.Name = "btn_addproduct"
        Me.btn_addproduct.Size = New System.Drawing.Size(88, 28)
        Me.btn_addproduct.TabIndex = 2
        Me.btn_addproduct.Text = "新規追加"
        '
        'btn_outproduct
        '
        Me.btn_outproduct.Location = New System.Drawing.Point(592, 64)
        Me.btn_outproduct.Name = "btn_outproduct"
        Me.btn_outproduct.Size = New System.Drawing.Size(88, 28)
        Me.btn_outproduct.TabIndex = 3
        Me.btn_outproduct.Text = "CSV出力"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(16, 224)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(96, 16)
        Me.Label31.Text = "CSVファイル"
        '
        'txt_product_path
        '
        Me.txt_product_path.Location = New System.Drawing.Point(112, 222)
        Me.txt_product_path.Name = "txt_product_path"
        Me.txt_product_path.Size = New System.Drawing.Size(368, 20)
        Me.txt_product_path.TabIndex = 5
        Me.txt_product_path.Text = ""
        '
        'btn_path_product
        '
        Me.btn_path_product.Location = New System.Drawing.Point(488, 220)
        Me.btn_path_product.Name = "btn_path_product"
        Me.btn_path_product.Size = New System.Drawing.Size(80, 24)
        Me.btn_path_product.TabIndex = 6
        Me.btn_path_product.Text = "参照"
        '
        'btn_read_product
        '
        Me.btn_read_product.Location = New System.Drawing.Point(16, 250)
        Me.btn_read_product.Name = "btn_read_product"
        Me.btn_read_product.Size = New System.Drawing.Size(80, 28)
        Me.btn_read_product.TabIndex = 7
        Me.btn_read_product.Text = "読込"
        '
        'btn_fildset_product
        '
        Me.btn_fildset_product.Location = New System.Drawing.Point(104, 250)
        Me.btn_fildset_product.Name = "btn_fildset_product"
        Me.btn_fildset_product.Size = New System.Drawing.Size(80, 28)
        Me.btn_fildset_product.TabIndex = 8
        Me.btn_fildset_product.Text = "項目設定"
        '
        'btn_product_input
        '
        Me.btn_product_input.Location = New System.Drawing.Point(192, 250)
        Me.btn_product_input.Name = "btn_product_input"
        Me.btn_product_input.Size = New System.Drawing.Size(80, 28)
        Me.btn_product_input.TabIndex = 9
        Me.btn_product_input.Text = "取込"
        '
        'pbr_product
        '
        Me.pbr_product.Location = New System.Drawing.Point(288, 256)
        Me.pbr_product.Name = "pbr_product"
        Me.pbr_product.Size = New System.Drawing.Size(392, 16)
        Me.pbr_product.TabIndex = 10
        Me.pbr_product.Visible = False
        '
        'dg_product_input
        '
        Me.dg_product_input.CaptionVisible = False
        Me.dg_product_input.DataMember = ""
        Me.dg_product_input.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_product_input.ReadOnly = True
        Me.dg_product_input.Location = New System.Drawing.Point(16, 284)
        Me.dg_product_input.Name = "dg_product_input"
        Me.dg_product_input.Size = New System.Drawing.Size(672, 184)
        Me.dg_product_input.TabIndex = 11
        '
        'PictureBox20
        '
        Me.PictureBox20.Location = New System.Drawing.Point(4, 8)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox20.TabStop = False
        '
        'PictureBox21
        '
        Me.PictureBox21.Location = New System.Drawing.Point(4, 20)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox21.TabStop = False
        '
        'PictureBox22
        '
        Me.PictureBox22.Location = New System.Drawing.Point(4, 32)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox22.TabStop = False
        '
        'PictureBox23
        '
        Me.PictureBox23.Location = New System.Drawing.Point(4, 44)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox23.TabStop = False
        '
        'PictureBox24
        '
        Me.PictureBox24.Location = New System.Drawing.Point(4, 56)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox24.TabStop = False
        '
        'PictureBox25
        '
        Me.PictureBox25.Location = New System.Drawing.Point(4, 68)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox25.TabStop = False
        '
        'PictureBox26
        '
        Me.PictureBox26.Location = New System.Drawing.Point(4, 80)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox26.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(4, 92)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(4, 104)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(4, 116)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox7.TabStop = False
        '
        'PictureBox35
        '
        Me.PictureBox35.Location = New System.Drawing.Point(4, 128)
        Me.PictureBox35.Name = "PictureBox35"
        Me.PictureBox35.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox35.TabStop = False
        '
        'PictureBox39
        '
        Me.PictureBox39.Location = New System.Drawing.Point(4, 140)
        Me.PictureBox39.Name = "PictureBox39"
        Me.PictureBox39.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox39.TabStop = False
        '
        'PictureBox40
        '
        Me.PictureBox40.Location = New System.Drawing.Point(4, 152)
        Me.PictureBox40.Name = "PictureBox40"
        Me.PictureBox40.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox40.TabStop = False
        '
        'PictureBox41
        '
        Me.PictureBox41.Location = New System.Drawing.Point(4, 164)
        Me.PictureBox41.Name = "PictureBox41"
        Me.PictureBox41.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox41.TabStop = False
        '
        'tp_employee
        '
        Me.tp_employee.Controls.Add(Me.dg_employee)
        Me.tp_employee.Controls.Add(Me.Label2)
        Me.tp_employee.Controls.Add(Me.txt_EMP_NAME)
        Me.tp_employee.Controls.Add(Me.Label5)
        Me.tp_employee.Controls.Add(Me.cmb_BELONG)
        Me.tp_employee.Controls.Add(Me.Label6)
        Me.tp_employee.Controls.Add(Me.cmb_STATUS)
        Me.tp_employee.Controls.Add(Me.Label7)
        Me.tp_employee.Controls.Add(Me.txt_E_MAIL)
        Me.tp_employee.Controls.Add(Me.Label8)
        Me.tp_employee.Controls.Add(Me.txt_TEL)
        Me.tp_employee.Controls.Add(Me.Label3)
        Me.tp_employee.Controls.Add(Me.txt_PASSWORD)
        Me.tp_employee.Controls.Add(Me.Label4)
        Me.tp_employee.Controls.Add(Me.txt_PASSWORD2)
        Me.tp_employee.Controls.Add(Me.Label9)
        Me.tp_employee.Controls.Add(Me.clb_AUTHORITY)
        Me.tp_employee.Controls.Add(Me.lab_EMP_ID)
        Me.tp_employee.Controls.Add(Me.btn_clearemployee)
        Me.tp_employee.Controls.Add(Me.btn_addemployee)
        Me.tp_employee.Controls.Add(Me.btn_editemployee)
        Me.tp_employee.Controls.Add(Me.btn_delemployeeitem)
        Me.tp_employee.Name = "tp_employee"
        Me.tp_employee.Size = New System.Drawing.Size(704, 478)
        Me.tp_employee.TabIndex = 0
        Me.tp_employee.Text = "社員"
        '
        'tp_devent
        '
        Me.tp_devent.Controls.Add(Me.dg_dmevent)
        Me.tp_devent.Controls.Add(Me.Label11)
        Me.tp_devent.Controls.Add(Me.txt_EVENT_NAME)
        Me.tp_devent.Controls.Add(Me.Label12)
        Me.tp_devent.Controls.Add(Me.cmb_EVENT_NOTICE)
        Me.tp_devent.Controls.Add(Me.Label13)
        Me.tp_devent.Controls.Add(Me.dtp_EVENT_DATE)
        Me.tp_devent.Controls.Add(Me.Label14)
        Me.tp_devent.Controls.Add(Me.txt_MEMO)
        Me.tp_devent.Controls.Add(Me.lab_EVENT_ID)
        Me.tp_devent.Controls.Add(Me.btn_cleardmevent)
        Me.tp_devent.Controls.Add(Me.btn_adddmevent)
        Me.tp_devent.Controls.Add(Me.btn_editdmevent)
        Me.tp_devent.Controls.Add(Me.btn_deldmevent)
        Me.tp_devent.Name = "tp_devent"
        Me.tp_devent.Size = New System.Drawing.Size(704, 478)
        Me.tp_devent.TabIndex = 1
        Me.tp_devent.Text = "DM・イベント案内"
        '
        'tp_property
        '
        Me.tp_property.Controls.Add(Me.Label16)
        Me.tp_property.Controls.Add(Me.cmb_CATEGORY)
        Me.tp_property.Controls.Add(Me.dg_property)
        Me.tp_property.Controls.Add(Me.btn_asc)
        Me.tp_property.Controls.Add(Me.btn_dec)
        Me.tp_property.Controls.Add(Me.Label18)
        Me.tp_property.Controls.Add(Me.txt_P_VAL)
        Me.tp_property.Controls.Add(Me.Label17)
        Me.tp_property.Controls.Add(Me.GroupBox1)
        Me.tp_property.Controls.Add(Me.btn_clear_pref)
        Me.tp_property.Controls.Add(Me.btn_add_pref)
        Me.tp_property.Controls.Add(Me.btn_edit_pref)
        Me.tp_property.Controls.Add(Me.btn_del_pref)
        Me.tp_property.Name = "tp_property"
        Me.tp_property.Size = New System.Drawing.Size(704, 478)
        Me.tp_property.TabIndex = 2
        Me.tp_property.Text = "プロパティ"
        '
        'tp_tax
        '
        Me.tp_tax.Controls.Add(Me.dg_tax)
        Me.tp_tax.Controls.Add(Me.Label44)
        Me.tp_tax.Controls.Add(Me.txt_TAX_NAME)
        Me.tp_tax.Controls.Add(Me.Label48)
        Me.tp_tax.Controls.Add(Me.dtp_TAX_SDATE)
        Me.tp_tax.Controls.Add(Me.Label47)
        Me.tp_tax.Controls.Add(Me.txt_TAX)
        Me.tp_tax.Controls.Add(Me.Label49)
        Me.tp_tax.Controls.Add(Me.dtp_TAX_EDATE)
        Me.tp_tax.Controls.Add(Me.lb_tax_id)
        Me.tp_tax.Controls.Add(Me.btn_cleartax)
        Me.tp_tax.Controls.Add(Me.btn_addtax)
        Me.tp_tax.Controls.Add(Me.btn_edittax)
        Me.tp_tax.Controls.Add(Me.btn_deltax)
        Me.tp_tax.Name = "tp_tax"
        Me.tp_tax.Size = New System.Drawing.Size(704, 478)
        Me.tp_tax.TabIndex = 3
        Me.tp_tax.Text = "税率"
        '
        'tp_customer
        '
        Me.tp_customer.Controls.Add(Me.txt_customer_path)
        Me.tp_customer.Controls.Add(Me.btn_path_customer)
        Me.tp_customer.Controls.Add(Me.btn_read_customer)
        Me.tp_customer.Controls.Add(Me.btn_fildset)
        Me.tp_customer.Controls.Add(Me.btn_customer_input)
        Me.tp_customer.Controls.Add(Me.pbr_customer)
        Me.tp_customer.Controls.Add(Me.dg_customer)
        Me.tp_customer.Controls.Add(Me.PictureBox10)
        Me.tp_customer.Controls.Add(Me.PictureBox11)
        Me.tp_customer.Controls.Add(Me.PictureBox12)
        Me.tp_customer.Controls.Add(Me.PictureBox13)
        Me.tp_customer.Controls.Add(Me.PictureBox14)
        Me.tp_customer.Controls.Add(Me.PictureBox15)
        Me.tp_customer.Controls.Add(Me.PictureBox16)
        Me.tp_customer.Controls.Add(Me.PictureBox17)
        Me.tp_customer.Controls.Add(Me.PictureBox18)
        Me.tp_customer.Controls.Add(Me.PictureBox19)
        Me.tp_customer.Name = "tp_customer"
        Me.tp_customer.Size = New System.Drawing.Size(704, 478)
        Me.tp_customer.TabIndex = 4
        Me.tp_customer.Text = "顧客取込"
        '
        'tp_product
        '
        Me.tp_product.Controls.Add(Me.Label33)
        Me.tp_product.Controls.Add(Me.dg_product)
        Me.tp_product.Controls.Add(Me.btn_addproduct)
        Me.tp_product.Controls.Add(Me.btn_outproduct)
        Me.tp_product.Controls.Add(Me.Label31)
        Me.tp_product.Controls.Add(Me.txt_product_path)
        Me.tp_product.Controls.Add(Me.btn_path_product)
        Me.tp_product.Controls.Add(Me.btn_read_product)
        Me.tp_product.Controls.Add(Me.btn_fildset_product)
        Me.tp_product.Controls.Add(Me.btn_product_input)
        Me.tp_product.Controls.Add(Me.pbr_product)
        Me.tp_product.Controls.Add(Me.dg_product_input)
        Me.tp_product.Controls.Add(Me.PictureBox20)
        Me.tp_product.Controls.Add(Me.PictureBox21)
        Me.tp_product.Controls.Add(Me.PictureBox22)
        Me.tp_product.Controls.Add(Me.PictureBox23)
        Me.tp_product.Controls.Add(Me.PictureBox24)
        Me.tp_product.Controls.Add(Me.PictureBox25)
        Me.tp_product.Controls.Add(Me.PictureBox26)
        Me.tp_product.Controls.Add(Me.PictureBox5)
        Me.tp_product.Controls.Add(Me.PictureBox6)
        Me.tp_product.Controls.Add(Me.PictureBox7)
        Me.tp_product.Controls.Add(Me.PictureBox35)
        Me.tp_product.Controls.Add(Me.PictureBox39)
        Me.tp_product.Controls.Add(Me.PictureBox40)
        Me.tp_product.Controls.Add(Me.PictureBox41)
        Me.tp_product.Name = "tp_product"
        Me.tp_product.Size = New System.Drawing.Size(704, 478)
        Me.tp_product.TabIndex = 5
        Me.tp_product.Text = "商品"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(16, 14)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(96, 16)
        Me.Label41.Text = "テンプレート名"
        '
        'cmb_excelname
        '
        Me.cmb_excelname.Location = New System.Drawing.Point(112, 12)
        Me.cmb_excelname.Name = "cmb_excelname"
        Me.cmb_excelname.Size = New System.Drawing.Size(260, 20)
        Me.cmb_excelname.TabIndex = 1
        '
        'rb_mits
        '
        Me.rb_mits.Location = New System.Drawing.Point(392, 12)
        Me.rb_mits.Name = "rb_mits"
        Me.rb_mits.Size = New System.Drawing.Size(72, 20)
        Me.rb_mits.TabIndex = 2
        Me.rb_mits.Text = "見積書"
        Me.rb_mits.Checked = True
        '
        'rb_skyu
        '
        Me.rb_skyu.Location = New System.Drawing.Point(472, 12)
        Me.rb_skyu.Name = "rb_skyu"
        Me.rb_skyu.Size = New System.Drawing.Size(72, 20)
        Me.rb_skyu.TabIndex = 3
        Me.rb_skyu.Text = "請求書"
        '
        'lb_id
        '
        Me.lb_id.Location = New System.Drawing.Point(560, 14)
        Me.lb_id.Name = "lb_id"
        Me.lb_id.Size = New System.Drawing.Size(60, 16)
        Me.lb_id.Text = ""
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(16, 42)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(96, 16)
        Me.Label39.Text = "ファイル名"
        '
        'txt_filename
        '
        Me.txt_filename.Location = New System.Drawing.Point(112, 40)
        Me.txt_filename.Name = "txt_filename"
        Me.txt_filename.Size = New System.Drawing.Size(260, 20)
        Me.txt_filename.TabIndex = 6
        Me.txt_filename.Text = ""
        Me.txt_filename.ReadOnly = True
        '
        'btn_read
        '
        Me.btn_read.Location = New System.Drawing.Point(392, 38)
        Me.btn_read.Name = "btn_read"
        Me.btn_read.Size = New System.Drawing.Size(80, 24)
        Me.btn_read.TabIndex = 7
        Me.btn_read.Text = "読込"
        '
        'dg_excel
        '
        Me.dg_excel.CaptionVisible = False
        Me.dg_excel.DataMember = ""
        Me.dg_excel.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_excel.ReadOnly = True
        Me.dg_excel.Location = New System.Drawing.Point(16, 72)
        Me.dg_excel.Name = "dg_excel"
        Me.dg_excel.Size = New System.Drawing.Size(560, 396)
        Me.dg_excel.TabIndex = 8
        '
        'btn_clearexcel
        '
        Me.btn_clearexcel.Location = New System.Drawing.Point(592, 72)
        Me.btn_clearexcel.Name = "btn_clearexcel"
        Me.btn_clearexcel.Size = New System.Drawing.Size(88, 28)
        Me.btn_clearexcel.TabIndex = 9
        Me.btn_clearexcel.Text = "新規"
        '
        'btn_addexcel
        '
        Me.btn_addexcel.Location = New System.Drawing.Point(592, 108)
        Me.btn_addexcel.Name = "btn_addexcel"
        Me.btn_addexcel.Size = New System.Drawing.Size(88, 28)
        Me.btn_addexcel.TabIndex = 10
        Me.btn_addexcel.Text = "追加"
        '
        'btn_editexcel
        '
        Me.btn_editexcel.Location = New System.Drawing.Point(592, 144)
        Me.btn_editexcel.Name = "btn_editexcel"
        Me.btn_editexcel.Size = New System.Drawing.Size(88, 28)
        Me.btn_editexcel.TabIndex = 11
        Me.btn_editexcel.Text = "修正"
        '
        'btn_delexcel
        '
        Me.btn_delexcel.Location = New System.Drawing.Point(592, 180)
        Me.btn_delexcel.Name = "btn_delexcel"
        Me.btn_delexcel.Size = New System.Drawing.Size(88, 28)
        Me.btn_delexcel.TabIndex = 12
        Me.btn_delexcel.Text = "削除"
        '
        'rb_standalone
        '
        Me.rb_standalone.Location = New System.Drawing.Point(16, 24)
        Me.rb_standalone.Name = "rb_standalone"
        Me.rb_standalone.Size = New System.Drawing.Size(120, 20)
        Me.rb_standalone.TabIndex = 0
        Me.rb_standalone.Text = "スタンドアロン"
        '
        'rb_server
        '
        Me.rb_server.Location = New System.Drawing.Point(144, 24)
        Me.rb_server.Name = "rb_server"
        Me.rb_server.Size = New System.Drawing.Size(96, 20)
        Me.rb_server.TabIndex = 1
        Me.rb_server.Text = "サーバ"
        '
        'rb_client
        '
        Me.rb_client.Location = New System.Drawing.Point(248, 24)
        Me.rb_client.Name = "rb_client"
        Me.rb_client.Size = New System.Drawing.Size(104, 20)
        Me.rb_client.TabIndex = 2
        Me.rb_client.Text = "クライアント"
        '
        'txt_database_path
        '
        Me.txt_database_path.Location = New System.Drawing.Point(16, 56)
        Me.txt_database_path.Name = "txt_database_path"
        Me.txt_database_path.Size = New System.Drawing.Size(472, 20)
        Me.txt_database_path.TabIndex = 3
        Me.txt_database_path.Text = ""
        '
        'btn_select
        '
        Me.btn_select.Location = New System.Drawing.Point(496, 54)
        Me.btn_select.Name = "btn_select"
        Me.btn_select.Size = New System.Drawing.Size(72, 24)
        Me.btn_select.TabIndex = 4
        Me.btn_select.Text = "参照"
        '
        'btn_system_bs
        '
        Me.btn_system_bs.Location = New System.Drawing.Point(576, 54)
        Me.btn_system_bs.Name = "btn_system_bs"
        Me.btn_system_bs.Size = New System.Drawing.Size(80, 24)
        Me.btn_system_bs.TabIndex = 5
        Me.btn_system_bs.Text = "設定"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(16, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 16)
        Me.Label29.Text = "端数処理"
        '
        'rb_fraction0
        '
        Me.rb_fraction0.Location = New System.Drawing.Point(112, 16)
        Me.rb_fraction0.Name = "rb_fraction0"
        Me.rb_fraction0.Size = New System.Drawing.Size(96, 20)
        Me.rb_fraction0.TabIndex = 1
        Me.rb_fraction0.Text = "切り捨て"
        '
        'rb_fraction1
        '
        Me.rb_fraction1.Location = New System.Drawing.Point(216, 16)
        Me.rb_fraction1.Name = "rb_fraction1"
        Me.rb_fraction1.Size = New System.Drawing.Size(96, 20)
        Me.rb_fraction1.TabIndex = 2
        Me.rb_fraction1.Text = "切り上げ"
        '
        'rb_fraction2
        '
        Me.rb_fraction2.Location = New System.Drawing.Point(320, 16)
        Me.rb_fraction2.Name = "rb_fraction2"
        Me.rb_fraction2.Size = New System.Drawing.Size(96, 20)
        Me.rb_fraction2.TabIndex = 3
        Me.rb_fraction2.Text = "四捨五入"
        '
        'cb_on
        '
        Me.cb_on.Location = New System.Drawing.Point(112, 48)
        Me.cb_on.Name = "cb_on"
        Me.cb_on.Size = New System.Drawing.Size(200, 20)
        Me.cb_on.TabIndex = 4
        Me.cb_on.Text = "ON"
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(16, 50)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(96, 16)
        Me.Label50.Text = "ヒント表示"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(16, 82)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 16)
        Me.Label32.Text = "商品No"
        '
        'txt_item_no
        '
        Me.txt_item_no.Location = New System.Drawing.Point(112, 80)
        Me.txt_item_no.Name = "txt_item_no"
        Me.txt_item_no.Size = New System.Drawing.Size(120, 20)
        Me.txt_item_no.TabIndex = 7
        Me.txt_item_no.Text = ""
        '
        'btn_update_item_no
        '
        Me.btn_update_item_no.Location = New System.Drawing.Point(240, 78)
        Me.btn_update_item_no.Name = "btn_update_item_no"
        Me.btn_update_item_no.Size = New System.Drawing.Size(80, 24)
        Me.btn_update_item_no.TabIndex = 8
        Me.btn_update_item_no.Text = "更新"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(16, 114)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(96, 16)
        Me.Label43.Text = "DBバックアップ"
        '
        'txt_dbpath
        '
        Me.txt_dbpath.Location = New System.Drawing.Point(112, 112)
        Me.txt_dbpath.Name = "txt_dbpath"
        Me.txt_dbpath.Size = New System.Drawing.Size(384, 20)
        Me.txt_dbpath.TabIndex = 10
        Me.txt_dbpath.Text = ""
        '
        'btn_select_dbpath
        '
        Me.btn_select_dbpath.Location = New System.Drawing.Point(504, 110)
        Me.btn_select_dbpath.Name = "btn_select_dbpath"
        Me.btn_select_dbpath.Size = New System.Drawing.Size(80, 24)
        Me.btn_select_dbpath.TabIndex = 11
        Me.btn_select_dbpath.Text = "参照"
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(592, 110)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(96, 24)
        Me.btn_ok.TabIndex = 12
        Me.btn_ok.Text = "バックアップ"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rb_standalone)
        Me.GroupBox2.Controls.Add(Me.rb_server)
        Me.GroupBox2.Controls.Add(Me.rb_client)
        Me.GroupBox2.Controls.Add(Me.txt_database_path)
        Me.GroupBox2.Controls.Add(Me.btn_select)
        Me.GroupBox2.Controls.Add(Me.btn_system_bs)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 148)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(672, 96)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.Text = "システム種別・データベース"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(4, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox1.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(4, 20)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox4.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(4, 32)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox8.TabStop = False
        '
        'PictureBox30
        '
        Me.PictureBox30.Location = New System.Drawing.Point(4, 44)
        Me.PictureBox30.Name = "PictureBox30"
        Me.PictureBox30.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox30.TabStop = False
        '
        'PictureBox31
        '
        Me.PictureBox31.Location = New System.Drawing.Point(4, 56)
        Me.PictureBox31.Name = "PictureBox31"
        Me.PictureBox31.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox31.TabStop = False
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(16, 18)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(112, 16)
        Me.Label35.Text = "送信サーバ"
        '
        'txt_server
        '
        Me.txt_server.Location = New System.Drawing.Point(128, 16)
        Me.txt_server.Name = "txt_server"
        Me.txt_server.Size = New System.Drawing.Size(300, 20)
        Me.txt_server.TabIndex = 1
        Me.txt_server.Text = ""
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(16, 46)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(112, 16)
        Me.Label38.Text = "送信ポート"
        '
        'txt_port
        '
        Me.txt_port.Location = New System.Drawing.Point(128, 44)
        Me.txt_port.Name = "txt_port"
        Me.txt_port.Size = New System.Drawing.Size(80, 20)
        Me.txt_port.TabIndex = 3
        Me.txt_port.Text = ""
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(16, 74)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(112, 16)
        Me.Label36.Text = "ユーザ名"
        '
        'txt_email
        '
        Me.txt_email.Location = New System.Drawing.Point(128, 72)
        Me.txt_email.Name = "txt_email"
        Me.txt_email.Size = New System.Drawing.Size(300, 20)
        Me.txt_email.TabIndex = 5
        Me.txt_email.Text = ""
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(16, 102)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(112, 16)
        Me.Label37.Text = "パスワード"
        '
        'txt_pwd
        '
        Me.txt_pwd.Location = New System.Drawing.Point(128, 100)
        Me.txt_pwd.Name = "txt_pwd"
        Me.txt_pwd.Size = New System.Drawing.Size(300, 20)
        Me.txt_pwd.TabIndex = 7
        Me.txt_pwd.Text = ""
        Me.txt_pwd.PasswordChar = Microsoft.VisualBasic.ChrW(42)
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(16, 130)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(112, 16)
        Me.Label45.Text = "送信元の表示名"
        '
        'txt_dispaly_name
        '
        Me.txt_dispaly_name.Location = New System.Drawing.Point(128, 128)
        Me.txt_dispaly_name.Name = "txt_dispaly_name"
        Me.txt_dispaly_name.Size = New System.Drawing.Size(300, 20)
        Me.txt_dispaly_name.TabIndex = 9
        Me.txt_dispaly_name.Text = ""
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(16, 158)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(112, 16)
        Me.Label46.Text = "返信先メール"
        '
        'txt_re_email
        '
        Me.txt_re_email.Location = New System.Drawing.Point(128, 156)
        Me.txt_re_email.Name = "txt_re_email"
        Me.txt_re_email.Size = New System.Drawing.Size(300, 20)
        Me.txt_re_email.TabIndex = 11
        Me.txt_re_email.Text = ""
        '
        'btn_smtp
        '
        Me.btn_smtp.Location = New System.Drawing.Point(348, 188)
        Me.btn_smtp.Name = "btn_smtp"
        Me.btn_smtp.Size = New System.Drawing.Size(80, 28)
        Me.btn_smtp.TabIndex = 12
        Me.btn_smtp.Text = "更新"
        '
        'PictureBox27
        '
        Me.PictureBox27.Location = New System.Drawing.Point(4, 8)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox27.TabStop = False
        '
        'PictureBox28
        '
        Me.PictureBox28.Location = New System.Drawing.Point(4, 20)
        Me.PictureBox28.Name = "PictureBox28"
        Me.PictureBox28.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox28.TabStop = False
        '
        'PictureBox29
        '
        Me.PictureBox29.Location = New System.Drawing.Point(4, 32)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox29.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Location = New System.Drawing.Point(4, 44)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox9.TabStop = False
        '
        'PictureBox32
        '
        Me.PictureBox32.Location = New System.Drawing.Point(4, 56)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox32.TabStop = False
        '
        'PictureBox33
        '
        Me.PictureBox33.Location = New System.Drawing.Point(4, 68)
        Me.PictureBox33.Name = "PictureBox33"
        Me.PictureBox33.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox33.TabStop = False
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(16, 14)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 16)
        Me.Label30.Text = "印刷名"
        '
        'cmb_PRINT_NAME
        '
        Me.cmb_PRINT_NAME.Location = New System.Drawing.Point(112, 12)
        Me.cmb_PRINT_NAME.Name = "cmb_PRINT_NAME"
        Me.cmb_PRINT_NAME.Size = New System.Drawing.Size(220, 20)
        Me.cmb_PRINT_NAME.TabIndex = 1
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(352, 14)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(40, 16)
        Me.Label42.Text = "単位"
        '
        'rd_mm
        '
        Me.rd_mm.Location = New System.Drawing.Point(400, 12)
        Me.rd_mm.Name = "rd_mm"
        Me.rd_mm.Size = New System.Drawing.Size(56, 20)
        Me.rd_mm.TabIndex = 3
        Me.rd_mm.Text = "mm"
        Me.rd_mm.Checked = True
        '
        'rd_inch
        '
        Me.rd_inch.Location = New System.Drawing.Point(464, 12)
        Me.rd_inch.Name = "rd_inch"
        Me.rd_inch.Size = New System.Drawing.Size(64, 20)
        Me.rd_inch.TabIndex = 4
        Me.rd_inch.Text = "inch"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.Text = "縦行数"
        '
        'txt_TATE_COUNT
        '
        Me.txt_TATE_COUNT.Location = New System.Drawing.Point(112, 48)
        Me.txt_TATE_COUNT.Name = "txt_TATE_COUNT"
        Me.txt_TATE_COUNT.Size = New System.Drawing.Size(72, 20)
        Me.txt_TATE_COUNT.TabIndex = 6
        Me.txt_TATE_COUNT.Text = ""
        '
        'btn_1
        '
        Me.btn_1.Location = New System.Drawing.Point(188, 46)
        Me.btn_1.Name = "btn_1"
        Me.btn_1.Size = New System.Drawing.Size(30, 24)
        Me.btn_1.TabIndex = 7
        Me.btn_1.Text = "▲"
        '
        'btn_2
        '
        Me.btn_2.Location = New System.Drawing.Point(220, 46)
        Me.btn_2.Name = "btn_2"
        Me.btn_2.Size = New System.Drawing.Size(30, 24)
        Me.btn_2.TabIndex = 8
        Me.btn_2.Text = "▼"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.Text = "横列数"
        '
        'txt_YOKO_COUNT
        '
        Me.txt_YOKO_COUNT.Location = New System.Drawing.Point(112, 78)
        Me.txt_YOKO_COUNT.Name = "txt_YOKO_COUNT"
        Me.txt_YOKO_COUNT.Size = New System.Drawing.Size(72, 20)
        Me.txt_YOKO_COUNT.TabIndex = 10
        Me.txt_YOKO_COUNT.Text = ""
        '
        'btn_3
        '
        Me.btn_3.Location = New System.Drawing.Point(188, 76)
        Me.btn_3.Name = "btn_3"
        Me.btn_3.Size = New System.Drawing.Size(30, 24)
        Me.btn_3.TabIndex = 11
        Me.btn_3.Text = "▲"
        '
        'btn_4
        '
        Me.btn_4.Location = New System.Drawing.Point(220, 76)
        Me.btn_4.Name = "btn_4"
        Me.btn_4.Size = New System.Drawing.Size(30, 24)
        Me.btn_4.TabIndex = 12
        Me.btn_4.Text = "▼"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(16, 110)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 16)
        Me.Label19.Text = "上マージン"
        '
        'txt_UPMARGIN
        '
        Me.txt_UPMARGIN.Location = New System.Drawing.Point(112, 108)
        Me.txt_UPMARGIN.Name = "txt_UPMARGIN"
        Me.txt_UPMARGIN.Size = New System.Drawing.Size(72, 20)
        Me.txt_UPMARGIN.TabIndex = 14
        Me.txt_UPMARGIN.Text = ""
        '
        'btn_5
        '
        Me.btn_5.Location = New System.Drawing.Point(188, 106)
        Me.btn_5.Name = "btn_5"
        Me.btn_5.Size = New System.Drawing.Size(30, 24)
        Me.btn_5.TabIndex = 15
        Me.btn_5.Text = "▲"
        '
        'btn_6
        '
        Me.btn_6.Location = New System.Drawing.Point(220, 106)
        Me.btn_6.Name = "btn_6"
        Me.btn_6.Size = New System.Drawing.Size(30, 24)
        Me.btn_6.TabIndex = 16
        Me.btn_6.Text = "▼"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(16, 140)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 16)
        Me.Label20.Text = "下マージン"
        '
        'txt_BTMARGIN
        '
        Me.txt_BTMARGIN.Location = New System.Drawing.Point(112, 138)
        Me.txt_BTMARGIN.Name = "txt_BTMARGIN"
        Me.txt_BTMARGIN.Size = New System.Drawing.Size(72, 20)
        Me.txt_BTMARGIN.TabIndex = 18
        Me.txt_BTMARGIN.Text = ""
        '
        'btn_7
        '
        Me.btn_7.Location = New System.Drawing.Point(188, 136)
        Me.btn_7.Name = "btn_7"
        Me.btn_7.Size = New System.Drawing.Size(30, 24)
        Me.btn_7.TabIndex = 19
        Me.btn_7.Text = "▲"
        '
        'btn_8
        '
        Me.btn_8.Location = New System.Drawing.Point(220, 136)
        Me.btn_8.Name = "btn_8"
        Me.btn_8.Size = New System.Drawing.Size(30, 24)
        Me.btn_8.TabIndex = 20
        Me.btn_8.Text = "▼"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(16, 170)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 16)
        Me.Label21.Text = "左マージン"
        '
        'txt_LFMARGIN
        '
        Me.txt_LFMARGIN.Location = New System.Drawing.Point(112, 168)
        Me.txt_LFMARGIN.Name = "txt_LFMARGIN"
        Me.txt_LFMARGIN.Size = New System.Drawing.Size(72, 20)
        Me.txt_LFMARGIN.TabIndex = 22
        Me.txt_LFMARGIN.Text = ""
        '
        'btn_9
        '
        Me.btn_9.Location = New System.Drawing.Point(188, 166)
        Me.btn_9.Name = "btn_9"
        Me.btn_9.Size = New System.Drawing.Size(30, 24)
        Me.btn_9.TabIndex = 23
        Me.btn_9.Text = "▲"
        '
        'btn_10
        '
        Me.btn_10.Location = New System.Drawing.Point(220, 166)
        Me.btn_10.Name = "btn_10"
        Me.btn_10.Size = New System.Drawing.Size(30, 24)
        Me.btn_10.TabIndex = 24
        Me.btn_10.Text = "▼"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(16, 200)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 16)
        Me.Label22.Text = "右マージン"
        '
        'txt_RTMARGIN
        '
        Me.txt_RTMARGIN.Location = New System.Drawing.Point(112, 198)
        Me.txt_RTMARGIN.Name = "txt_RTMARGIN"
        Me.txt_RTMARGIN.Size = New System.Drawing.Size(72, 20)
        Me.txt_RTMARGIN.TabIndex = 26
        Me.txt_RTMARGIN.Text = ""
        '
        'btn_11
        '
        Me.btn_11.Location = New System.Drawing.Point(188, 196)
        Me.btn_11.Name = "btn_11"
        Me.btn_11.Size = New System.Drawing.Size(30, 24)
        Me.btn_11.TabIndex = 27
        Me.btn_11.Text = "▲"
        '
        'btn_12
        '
        Me.btn_12.Location = New System.Drawing.Point(220, 196)
        Me.btn_12.Name = "btn_12"
        Me.btn_12.Size = New System.Drawing.Size(30, 24)
        Me.btn_12.TabIndex = 28
        Me.btn_12.Text = "▼"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(288, 50)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 16)
        Me.Label24.Text = "横の間隔"
        '
        'txt_YOKOMARGIN
        '
        Me.txt_YOKOMARGIN.Location = New System.Drawing.Point(384, 48)
        Me.txt_YOKOMARGIN.Name = "txt_YOKOMARGIN"
        Me.txt_YOKOMARGIN.Size = New System.Drawing.Size(72, 20)
        Me.txt_YOKOMARGIN.TabIndex = 30
        Me.txt_YOKOMARGIN.Text = ""
        '
        'btn_13
        '
        Me.btn_13.Location = New System.Drawing.Point(460, 46)
        Me.btn_13.Name = "btn_13"
        Me.btn_13.Size = New System.Drawing.Size(30, 24)
        Me.btn_13.TabIndex = 31
        Me.btn_13.Text = "▲"
        '
        'btn_14
        '
        Me.btn_14.Location = New System.Drawing.Point(492, 46)
        Me.btn_14.Name = "btn_14"
        Me.btn_14.Size = New System.Drawing.Size(30, 24)
        Me.btn_14.TabIndex = 32
        Me.btn_14.Text = "▼"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(288, 80)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(96, 16)
        Me.Label23.Text = "縦の間隔"
        '
        'txt_TATEMARGIN
        '
        Me.txt_TATEMARGIN.Location = New System.Drawing.Point(384, 78)
        Me.txt_TATEMARGIN.Name = "txt_TATEMARGIN"
        Me.txt_TATEMARGIN.Size = New System.Drawing.Size(72, 20)
        Me.txt_TATEMARGIN.TabIndex = 34
        Me.txt_TATEMARGIN.Text = ""
        '
        'btn_15
        '
        Me.btn_15.Location = New System.Drawing.Point(460, 76)
        Me.btn_15.Name = "btn_15"
        Me.btn_15.Size = New System.Drawing.Size(30, 24)
        Me.btn_15.TabIndex = 35
        Me.btn_15.Text = "▲"
        '
        'btn_16
        '
        Me.btn_16.Location = New System.Drawing.Point(492, 76)
        Me.btn_16.Name = "btn_16"
        Me.btn_16.Size = New System.Drawing.Size(30, 24)
        Me.btn_16.TabIndex = 36
        Me.btn_16.Text = "▼"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(288, 110)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 16)
        Me.Label26.Text = "ラベルの高さ"
        '
        'txt_LBLHEIGHT
        '
        Me.txt_LBLHEIGHT.Location = New System.Drawing.Point(384, 108)
        Me.txt_LBLHEIGHT.Name = "txt_LBLHEIGHT"
        Me.txt_LBLHEIGHT.Size = New System.Drawing.Size(72, 20)
        Me.txt_LBLHEIGHT.TabIndex = 38
        Me.txt_LBLHEIGHT.Text = ""
        '
        'btn_17
        '
        Me.btn_17.Location = New System.Drawing.Point(460, 106)
        Me.btn_17.Name = "btn_17"
        Me.btn_17.Size = New System.Drawing.Size(30, 24)
        Me.btn_17.TabIndex = 39
        Me.btn_17.Text = "▲"
        '
        'btn_18
        '
        Me.btn_18.Location = New System.Drawing.Point(492, 106)
        Me.btn_18.Name = "btn_18"
        Me.btn_18.Size = New System.Drawing.Size(30, 24)
        Me.btn_18.TabIndex = 40
        Me.btn_18.Text = "▼"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(288, 140)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(96, 16)
        Me.Label25.Text = "ラベルの幅"
        '
        'txt_LBLWIDTH
        '
        Me.txt_LBLWIDTH.Location = New System.Drawing.Point(384, 138)
        Me.txt_LBLWIDTH.Name = "txt_LBLWIDTH"
        Me.txt_LBLWIDTH.Size = New System.Drawing.Size(72, 20)
        Me.txt_LBLWIDTH.TabIndex = 42
        Me.txt_LBLWIDTH.Text = ""
        '
        'btn_19
        '
        Me.btn_19.Location = New System.Drawing.Point(460, 136)
        Me.btn_19.Name = "btn_19"
        Me.btn_19.Size = New System.Drawing.Size(30, 24)
        Me.btn_19.TabIndex = 43
        Me.btn_19.Text = "▲"
        '
        'btn_20
        '
        Me.btn_20.Location = New System.Drawing.Point(492, 136)
        Me.btn_20.Name = "btn_20"
        Me.btn_20.Size = New System.Drawing.Size(30, 24)
        Me.btn_20.TabIndex = 44
        Me.btn_20.Text = "▼"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(288, 170)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 16)
        Me.Label28.Text = "X軸補正"
        '
        'txt_POSX
        '
        Me.txt_POSX.Location = New System.Drawing.Point(384, 168)
        Me.txt_POSX.Name = "txt_POSX"
        Me.txt_POSX.Size = New System.Drawing.Size(72, 20)
        Me.txt_POSX.TabIndex = 46
        Me.txt_POSX.Text = ""
        '
        'btn_21
        '
        Me.btn_21.Location = New System.Drawing.Point(460, 166)
        Me.btn_21.Name = "btn_21"
        Me.btn_21.Size = New System.Drawing.Size(30, 24)
        Me.btn_21.TabIndex = 47
        Me.btn_21.Text = "▲"
        '
        'btn_22
        '
        Me.btn_22.Location = New System.Drawing.Point(492, 166)
        Me.btn_22.Name = "btn_22"
        Me.btn_22.Size = New System.Drawing.Size(30, 24)
        Me.btn_22.TabIndex = 48
        Me.btn_22.Text = "▼"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(288, 200)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(96, 16)
        Me.Label27.Text = "Y軸補正"
        '
        'txt_POSY
        '
        Me.txt_POSY.Location = New System.Drawing.Point(384, 198)
        Me.txt_POSY.Name = "txt_POSY"
        Me.txt_POSY.Size = New System.Drawing.Size(72, 20)
        Me.txt_POSY.TabIndex = 50
        Me.txt_POSY.Text = ""
        '
        'btn_23
        '
        Me.btn_23.Location = New System.Drawing.Point(460, 196)
        Me.btn_23.Name = "btn_23"
        Me.btn_23.Size = New System.Drawing.Size(30, 24)
        Me.btn_23.TabIndex = 51
        Me.btn_23.Text = "▲"
        '
        'btn_24
        '
        Me.btn_24.Location = New System.Drawing.Point(492, 196)
        Me.btn_24.Name = "btn_24"
        Me.btn_24.Size = New System.Drawing.Size(30, 24)
        Me.btn_24.TabIndex = 52
        Me.btn_24.Text = "▼"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(16, 232)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(488, 20)
        Me.TextBox11.TabIndex = 53
        Me.TextBox11.Text = "▲▼で数値を増減します。"
        Me.TextBox11.BackColor = System.Drawing.Color.FromArgb(CType(250, Byte), CType(247, Byte), CType(238, Byte))
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox11.ReadOnly = True
        '
        'btn_clear_print
        '
        Me.btn_clear_print.Location = New System.Drawing.Point(16, 264)
        Me.btn_clear_print.Name = "btn_clear_print"
        Me.btn_clear_print.Size = New System.Drawing.Size(80, 28)
        Me.btn_clear_print.TabIndex = 54
        Me.btn_clear_print.Text = "新規"
        '
        'btn_add_print
        '
        Me.btn_add_print.Location = New System.Drawing.Point(104, 264)
        Me.btn_add_print.Name = "btn_add_print"
        Me.btn_add_print.Size = New System.Drawing.Size(80, 28)
        Me.btn_add_print.TabIndex = 55
        Me.btn_add_print.Text = "追加"
        '
        'btn_edit_print
        '
        Me.btn_edit_print.Location = New System.Drawing.Point(192, 264)
        Me.btn_edit_print.Name = "btn_edit_print"
        Me.btn_edit_print.Size = New System.Drawing.Size(80, 28)
        Me.btn_edit_print.TabIndex = 56
        Me.btn_edit_print.Text = "修正"
        '
        'btn_del_print
        '
        Me.btn_del_print.Location = New System.Drawing.Point(280, 264)
        Me.btn_del_print.Name = "btn_del_print"
        Me.btn_del_print.Size = New System.Drawing.Size(80, 28)
        Me.btn_del_print.TabIndex = 57
        Me.btn_del_print.Text = "削除"
        '
        'btn_fild
        '
        Me.btn_fild.Location = New System.Drawing.Point(16, 304)
        Me.btn_fild.Name = "btn_fild"
        Me.btn_fild.Size = New System.Drawing.Size(120, 28)
        Me.btn_fild.TabIndex = 58
        Me.btn_fild.Text = "印刷項目設定"
        '
        'btn_print
        '
        Me.btn_print.Location = New System.Drawing.Point(144, 304)
        Me.btn_print.Name = "btn_print"
        Me.btn_print.Size = New System.Drawing.Size(120, 28)
        Me.btn_print.TabIndex = 59
        Me.btn_print.Text = "テスト印刷"
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(552, 48)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(136, 180)
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(552, 236)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox2.TabStop = False
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 16)
        Me.Label15.Text = "CSVファイル"
        '
        'txt_path
        '
        Me.txt_path.Location = New System.Drawing.Point(112, 16)
        Me.txt_path.Name = "txt_path"
        Me.txt_path.Size = New System.Drawing.Size(400, 20)
        Me.txt_path.TabIndex = 1
        Me.txt_path.Text = ""
        '
        'btn_selectpath
        '
        Me.btn_selectpath.Location = New System.Drawing.Point(520, 14)
        Me.btn_selectpath.Name = "btn_selectpath"
        Me.btn_selectpath.Size = New System.Drawing.Size(80, 24)
        Me.btn_selectpath.TabIndex = 2
        Me.btn_selectpath.Text = "参照"
        '
        'btn_pref_input
        '
        Me.btn_pref_input.Location = New System.Drawing.Point(112, 48)
        Me.btn_pref_input.Name = "btn_pref_input"
        Me.btn_pref_input.Size = New System.Drawing.Size(120, 28)
        Me.btn_pref_input.TabIndex = 3
        Me.btn_pref_input.Text = "郵便番号取込"
        '
        'pBar1
        '
        Me.pBar1.Location = New System.Drawing.Point(112, 88)
        Me.pBar1.Name = "pBar1"
        Me.pBar1.Size = New System.Drawing.Size(488, 16)
        Me.pBar1.TabIndex = 4
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(16, 18)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(112, 16)
        Me.Label34.Text = "旧データベース"
        '
        'txt_path_database
        '
        Me.txt_path_database.Location = New System.Drawing.Point(128, 16)
        Me.txt_path_database.Name = "txt_path_database"
        Me.txt_path_database.Size = New System.Drawing.Size(400, 20)
        Me.txt_path_database.TabIndex = 1
        Me.txt_path_database.Text = ""
        '
        'btn_select_database
        '
        Me.btn_select_database.Location = New System.Drawing.Point(536, 14)
        Me.btn_select_database.Name = "btn_select_database"
        Me.btn_select_database.Size = New System.Drawing.Size(80, 24)
        Me.btn_select_database.TabIndex = 2
        Me.btn_select_database.Text = "参照"
        '
        'cmb_tabl
        '
        Me.cmb_tabl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_tabl.Location = New System.Drawing.Point(128, 48)
        Me.cmb_tabl.Name = "cmb_tabl"
        Me.cmb_tabl.Size = New System.Drawing.Size(200, 20)
        Me.cmb_tabl.TabIndex = 3
        '
        'btn_conver
        '
        Me.btn_conver.Location = New System.Drawing.Point(336, 46)
        Me.btn_conver.Name = "btn_conver"
        Me.btn_conver.Size = New System.Drawing.Size(96, 24)
        Me.btn_conver.TabIndex = 4
        Me.btn_conver.Text = "データ移行"
        '
        'pgb_conver
        '
        Me.pgb_conver.Location = New System.Drawing.Point(128, 84)
        Me.pgb_conver.Name = "pgb_conver"
        Me.pgb_conver.Size = New System.Drawing.Size(488, 16)
        Me.pgb_conver.TabIndex = 5
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(16, 26)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(112, 16)
        Me.Label51.Text = "メールアドレス"
        '
        'txt_lis_email
        '
        Me.txt_lis_email.Location = New System.Drawing.Point(128, 24)
        Me.txt_lis_email.Name = "txt_lis_email"
        Me.txt_lis_email.Size = New System.Drawing.Size(300, 20)
        Me.txt_lis_email.TabIndex = 1
        Me.txt_lis_email.Text = ""
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(16, 54)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(112, 16)
        Me.Label52.Text = "ライセンスファイル"
        '
        'txt_lis_path
        '
        Me.txt_lis_path.Location = New System.Drawing.Point(128, 52)
        Me.txt_lis_path.Name = "txt_lis_path"
        Me.txt_lis_path.Size = New System.Drawing.Size(300, 20)
        Me.txt_lis_path.TabIndex = 3
        Me.txt_lis_path.Text = ""
        '
        'btn_open
        '
        Me.btn_open.Location = New System.Drawing.Point(436, 50)
        Me.btn_open.Name = "btn_open"
        Me.btn_open.Size = New System.Drawing.Size(72, 24)
        Me.btn_open.TabIndex = 4
        Me.btn_open.Text = "参照"
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(16, 82)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(112, 16)
        Me.Label54.Text = "識別コード"
        '
        'txt_lis_ip
        '
        Me.txt_lis_ip.Location = New System.Drawing.Point(128, 80)
        Me.txt_lis_ip.Name = "txt_lis_ip"
        Me.txt_lis_ip.Size = New System.Drawing.Size(300, 20)
        Me.txt_lis_ip.TabIndex = 6
        Me.txt_lis_ip.Text = ""
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(16, 12)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(120, 16)
        Me.Label40.Text = "接続情報"
        '
        'dg_ip
        '
        Me.dg_ip.CaptionVisible = False
        Me.dg_ip.DataMember = ""
        Me.dg_ip.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_ip.ReadOnly = True
        Me.dg_ip.Location = New System.Drawing.Point(16, 32)
        Me.dg_ip.Name = "dg_ip"
        Me.dg_ip.Size = New System.Drawing.Size(560, 296)
        Me.dg_ip.TabIndex = 1
        '
        'btn_delip
        '
        Me.btn_delip.Location = New System.Drawing.Point(592, 32)
        Me.btn_delip.Name = "btn_delip"
        Me.btn_delip.Size = New System.Drawing.Size(88, 28)
        Me.btn_delip.TabIndex = 2
        Me.btn_delip.Text = "削除"
        '
        'gb_add_license
        '
        Me.gb_add_license.Controls.Add(Me.Label51)
        Me.gb_add_license.Controls.Add(Me.txt_lis_email)
        Me.gb_add_license.Controls.Add(Me.Label52)
        Me.gb_add_license.Controls.Add(Me.txt_lis_path)
        Me.gb_add_license.Controls.Add(Me.btn_open)
        Me.gb_add_license.Controls.Add(Me.Label54)
        Me.gb_add_license.Controls.Add(Me.txt_lis_ip)
        Me.gb_add_license.Location = New System.Drawing.Point(16, 336)
        Me.gb_add_license.Name = "gb_add_license"
        Me.gb_add_license.Size = New System.Drawing.Size(560, 132)
        Me.gb_add_license.TabIndex = 3
        Me.gb_add_license.Text = "ライセンス追加"
        '
        'PictureBox34
        '
        Me.PictureBox34.Location = New System.Drawing.Point(4, 8)
        Me.PictureBox34.Name = "PictureBox34"
        Me.PictureBox34.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox34.TabStop = False
        '
        'tp_mits_skyu
        '
        Me.tp_mits_skyu.Controls.Add(Me.Label41)
        Me.tp_mits_skyu.Controls.Add(Me.cmb_excelname)
        Me.tp_mits_skyu.Controls.Add(Me.rb_mits)
        Me.tp_mits_skyu.Controls.Add(Me.rb_skyu)
        Me.tp_mits_skyu.Controls.Add(Me.lb_id)
        Me.tp_mits_skyu.Controls.Add(Me.Label39)
        Me.tp_mits_skyu.Controls.Add(Me.txt_filename)
        Me.tp_mits_skyu.Controls.Add(Me.btn_read)
        Me.tp_mits_skyu.Controls.Add(Me.dg_excel)
        Me.tp_mits_skyu.Controls.Add(Me.btn_clearexcel)
        Me.tp_mits_skyu.Controls.Add(Me.btn_addexcel)
        Me.tp_mits_skyu.Controls.Add(Me.btn_editexcel)
        Me.tp_mits_skyu.Controls.Add(Me.btn_delexcel)
        Me.tp_mits_skyu.Name = "tp_mits_skyu"
        Me.tp_mits_skyu.Size = New System.Drawing.Size(704, 478)
        Me.tp_mits_skyu.TabIndex = 0
        Me.tp_mits_skyu.Text = "見積書・請求書"
        '
        'tp_system
        '
        Me.tp_system.Controls.Add(Me.Label29)
        Me.tp_system.Controls.Add(Me.rb_fraction0)
        Me.tp_system.Controls.Add(Me.rb_fraction1)
        Me.tp_system.Controls.Add(Me.rb_fraction2)
        Me.tp_system.Controls.Add(Me.cb_on)
        Me.tp_system.Controls.Add(Me.Label50)
        Me.tp_system.Controls.Add(Me.Label32)
        Me.tp_system.Controls.Add(Me.txt_item_no)
        Me.tp_system.Controls.Add(Me.btn_update_item_no)
        Me.tp_system.Controls.Add(Me.Label43)
        Me.tp_system.Controls.Add(Me.txt_dbpath)
        Me.tp_system.Controls.Add(Me.btn_select_dbpath)
        Me.tp_system.Controls.Add(Me.btn_ok)
        Me.tp_system.Controls.Add(Me.GroupBox2)
        Me.tp_system.Controls.Add(Me.PictureBox1)
        Me.tp_system.Controls.Add(Me.PictureBox4)
        Me.tp_system.Controls.Add(Me.PictureBox8)
        Me.tp_system.Controls.Add(Me.PictureBox30)
        Me.tp_system.Controls.Add(Me.PictureBox31)
        Me.tp_system.Name = "tp_system"
        Me.tp_system.Size = New System.Drawing.Size(704, 478)
        Me.tp_system.TabIndex = 1
        Me.tp_system.Text = "システム"
        '
        'tp_email
        '
        Me.tp_email.Controls.Add(Me.Label35)
        Me.tp_email.Controls.Add(Me.txt_server)
        Me.tp_email.Controls.Add(Me.Label38)
        Me.tp_email.Controls.Add(Me.txt_port)
        Me.tp_email.Controls.Add(Me.Label36)
        Me.tp_email.Controls.Add(Me.txt_email)
        Me.tp_email.Controls.Add(Me.Label37)
        Me.tp_email.Controls.Add(Me.txt_pwd)
        Me.tp_email.Controls.Add(Me.Label45)
        Me.tp_email.Controls.Add(Me.txt_dispaly_name)
        Me.tp_email.Controls.Add(Me.Label46)
        Me.tp_email.Controls.Add(Me.txt_re_email)
        Me.tp_email.Controls.Add(Me.btn_smtp)
        Me.tp_email.Controls.Add(Me.PictureBox27)
        Me.tp_email.Controls.Add(Me.PictureBox28)
        Me.tp_email.Controls.Add(Me.PictureBox29)
        Me.tp_email.Controls.Add(Me.PictureBox9)
        Me.tp_email.Controls.Add(Me.PictureBox32)
        Me.tp_email.Controls.Add(Me.PictureBox33)
        Me.tp_email.Name = "tp_email"
        Me.tp_email.Size = New System.Drawing.Size(704, 478)
        Me.tp_email.TabIndex = 2
        Me.tp_email.Text = "メール送信"
        '
        'tp_printset
        '
        Me.tp_printset.Controls.Add(Me.Label30)
        Me.tp_printset.Controls.Add(Me.cmb_PRINT_NAME)
        Me.tp_printset.Controls.Add(Me.Label42)
        Me.tp_printset.Controls.Add(Me.rd_mm)
        Me.tp_printset.Controls.Add(Me.rd_inch)
        Me.tp_printset.Controls.Add(Me.Label1)
        Me.tp_printset.Controls.Add(Me.txt_TATE_COUNT)
        Me.tp_printset.Controls.Add(Me.btn_1)
        Me.tp_printset.Controls.Add(Me.btn_2)
        Me.tp_printset.Controls.Add(Me.Label10)
        Me.tp_printset.Controls.Add(Me.txt_YOKO_COUNT)
        Me.tp_printset.Controls.Add(Me.btn_3)
        Me.tp_printset.Controls.Add(Me.btn_4)
        Me.tp_printset.Controls.Add(Me.Label19)
        Me.tp_printset.Controls.Add(Me.txt_UPMARGIN)
        Me.tp_printset.Controls.Add(Me.btn_5)
        Me.tp_printset.Controls.Add(Me.btn_6)
        Me.tp_printset.Controls.Add(Me.Label20)
        Me.tp_printset.Controls.Add(Me.txt_BTMARGIN)
        Me.tp_printset.Controls.Add(Me.btn_7)
        Me.tp_printset.Controls.Add(Me.btn_8)
        Me.tp_printset.Controls.Add(Me.Label21)
        Me.tp_printset.Controls.Add(Me.txt_LFMARGIN)
        Me.tp_printset.Controls.Add(Me.btn_9)
        Me.tp_printset.Controls.Add(Me.btn_10)
        Me.tp_printset.Controls.Add(Me.Label22)
        Me.tp_printset.Controls.Add(Me.txt_RTMARGIN)
        Me.tp_printset.Controls.Add(Me.btn_11)
        Me.tp_printset.Controls.Add(Me.btn_12)
        Me.tp_printset.Controls.Add(Me.Label24)
        Me.tp_printset.Controls.Add(Me.txt_YOKOMARGIN)
        Me.tp_printset.Controls.Add(Me.btn_13)
        Me.tp_printset.Controls.Add(Me.btn_14)
        Me.tp_printset.Controls.Add(Me.Label23)
        Me.tp_printset.Controls.Add(Me.txt_TATEMARGIN)
        Me.tp_printset.Controls.Add(Me.btn_15)
        Me.tp_printset.Controls.Add(Me.btn_16)
        Me.tp_printset.Controls.Add(Me.Label26)
        Me.tp_printset.Controls.Add(Me.txt_LBLHEIGHT)
        Me.tp_printset.Controls.Add(Me.btn_17)
        Me.tp_printset.Controls.Add(Me.btn_18)
        Me.tp_printset.Controls.Add(Me.Label25)
        Me.tp_printset.Controls.Add(Me.txt_LBLWIDTH)
        Me.tp_printset.Controls.Add(Me.btn_19)
        Me.tp_printset.Controls.Add(Me.btn_20)
        Me.tp_printset.Controls.Add(Me.Label28)
        Me.tp_printset.Controls.Add(Me.txt_POSX)
        Me.tp_printset.Controls.Add(Me.btn_21)
        Me.tp_printset.Controls.Add(Me.btn_22)
        Me.tp_printset.Controls.Add(Me.Label27)
        Me.tp_printset.Controls.Add(Me.txt_POSY)
        Me.tp_printset.Controls.Add(Me.btn_23)
        Me.tp_printset.Controls.Add(Me.btn_24)
        Me.tp_printset.Controls.Add(Me.TextBox11)
        Me.tp_printset.Controls.Add(Me.btn_clear_print)
        Me.tp_printset.Controls.Add(Me.btn_add_print)
        Me.tp_printset.Controls.Add(Me.btn_edit_print)
        Me.tp_printset.Controls.Add(Me.btn_del_print)
        Me.tp_printset.Controls.Add(Me.btn_fild)
        Me.tp_printset.Controls.Add(Me.btn_print)
        Me.tp_printset.Controls.Add(Me.PictureBox3)
        Me.tp_printset.Controls.Add(Me.PictureBox2)
        Me.tp_printset.Name = "tp_printset"
        Me.tp_printset.Size = New System.Drawing.Size(704, 478)
        Me.tp_printset.TabIndex = 3
        Me.tp_printset.Text = "印刷設定"
        '
        'tp_postcode
        '
        Me.tp_postcode.Controls.Add(Me.Label15)
        Me.tp_postcode.Controls.Add(Me.txt_path)
        Me.tp_postcode.Controls.Add(Me.btn_selectpath)
        Me.tp_postcode.Controls.Add(Me.btn_pref_input)
        Me.tp_postcode.Controls.Add(Me.pBar1)
        Me.tp_postcode.Name = "tp_postcode"
        Me.tp_postcode.Size = New System.Drawing.Size(704, 478)
        Me.tp_postcode.TabIndex = 4
        Me.tp_postcode.Text = "郵便番号"
        '
        'tp_eidtdatabase
        '
        Me.tp_eidtdatabase.Controls.Add(Me.Label34)
        Me.tp_eidtdatabase.Controls.Add(Me.txt_path_database)
        Me.tp_eidtdatabase.Controls.Add(Me.btn_select_database)
        Me.tp_eidtdatabase.Controls.Add(Me.cmb_tabl)
        Me.tp_eidtdatabase.Controls.Add(Me.btn_conver)
        Me.tp_eidtdatabase.Controls.Add(Me.pgb_conver)
        Me.tp_eidtdatabase.Name = "tp_eidtdatabase"
        Me.tp_eidtdatabase.Size = New System.Drawing.Size(704, 478)
        Me.tp_eidtdatabase.TabIndex = 5
        Me.tp_eidtdatabase.Text = "データ移行"
        '
        'tp_ip
        '
        Me.tp_ip.Controls.Add(Me.Label40)
        Me.tp_ip.Controls.Add(Me.dg_ip)
        Me.tp_ip.Controls.Add(Me.btn_delip)
        Me.tp_ip.Controls.Add(Me.gb_add_license)
        Me.tp_ip.Controls.Add(Me.PictureBox34)
        Me.tp_ip.Name = "tp_ip"
        Me.tp_ip.Size = New System.Drawing.Size(704, 478)
        Me.tp_ip.TabIndex = 6
        Me.tp_ip.Text = "ネットワーク"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tp_employee)
        Me.TabControl1.Controls.Add(Me.tp_devent)
        Me.TabControl1.Controls.Add(Me.tp_property)
        Me.TabControl1.Controls.Add(Me.tp_tax)
        Me.TabControl1.Controls.Add(Me.tp_customer)
        Me.TabControl1.Controls.Add(Me.tp_product)
        Me.TabControl1.Location = New System.Drawing.Point(24, 48)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(712, 504)
        Me.TabControl1.TabIndex = 3
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tp_mits_skyu)
        Me.TabControl2.Controls.Add(Me.tp_system)
        Me.TabControl2.Controls.Add(Me.tp_email)
        Me.TabControl2.Controls.Add(Me.tp_printset)
        Me.TabControl2.Controls.Add(Me.tp_postcode)
        Me.TabControl2.Controls.Add(Me.tp_eidtdatabase)
        Me.TabControl2.Controls.Add(Me.tp_ip)
        Me.TabControl2.Location = New System.Drawing.Point(24, 48)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(712, 504)
        Me.TabControl2.TabIndex = 4
        '
        'rb_1
        '
        Me.rb_1.Location = New System.Drawing.Point(24, 16)
        Me.rb_1.Name = "rb_1"
        Me.rb_1.Size = New System.Drawing.Size(150, 24)
        Me.rb_1.TabIndex = 0
        Me.rb_1.Text = "マスタメンテナンス"
        Me.rb_1.Checked = True
        '
        'rb_2
        '
        Me.rb_2.Location = New System.Drawing.Point(184, 16)
        Me.rb_2.Name = "rb_2"
        Me.rb_2.Size = New System.Drawing.Size(120, 24)
        Me.rb_2.TabIndex = 1
        Me.rb_2.Text = "システム設定"
        '
        'Pb_help
        '
        Me.Pb_help.Location = New System.Drawing.Point(712, 12)
        Me.Pb_help.Name = "Pb_help"
        Me.Pb_help.Size = New System.Drawing.Size(24, 24)
        Me.Pb_help.TabStop = False
        Me.Pb_help.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Title = "ファイルを開く"
        '
        'ForSet
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(760, 568)
        Me.Controls.Add(Me.rb_1)
        Me.Controls.Add(Me.rb_2)
        Me.Controls.Add(Me.Pb_help)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TabControl2)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ForSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "マスタメンテナンス"
        CType(Me.dg_dmevent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg_employee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg_property, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg_customer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg_product, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg_product_input, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg_tax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg_excel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg_ip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tp_employee.ResumeLayout(False)
        Me.tp_devent.ResumeLayout(False)
        Me.tp_property.ResumeLayout(False)
        Me.tp_tax.ResumeLayout(False)
        Me.tp_customer.ResumeLayout(False)
        Me.tp_product.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.tp_mits_skyu.ResumeLayout(False)
        Me.tp_eidtdatabase.ResumeLayout(False)
        Me.tp_printset.ResumeLayout(False)
        Me.tp_postcode.ResumeLayout(False)
        Me.tp_system.ResumeLayout(False)
        Me.tp_email.ResumeLayout(False)
        Me.tp_ip.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.gb_add_license.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
