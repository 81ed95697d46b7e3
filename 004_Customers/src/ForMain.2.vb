Option Strict Off
Option Explicit On

Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Threading
Imports Microsoft.Win32
Imports System.Drawing.Imaging

Partial Public Class ForMain
	Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで生成されたコード "

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'      Windows フォーム デザイナを使用して変更できます。  
	'      コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForMain))
        Me.tbc_first = New System.Windows.Forms.TabControl
        Me.tp_reasult = New System.Windows.Forms.TabPage
        Me.tp_1 = New System.Windows.Forms.TabPage
        Me.tp_2 = New System.Windows.Forms.TabPage
        Me.tp_3 = New System.Windows.Forms.TabPage
        Me.tp_4 = New System.Windows.Forms.TabPage
        Me.tp_5 = New System.Windows.Forms.TabPage
        Me.tp_6 = New System.Windows.Forms.TabPage
        Me.tp_7 = New System.Windows.Forms.TabPage
        Me.tp_8 = New System.Windows.Forms.TabPage
        Me.tp_9 = New System.Windows.Forms.TabPage
        Me.tp_10 = New System.Windows.Forms.TabPage
        Me.tp_11 = New System.Windows.Forms.TabPage
        Me.tbc_second = New System.Windows.Forms.TabControl
        Me.tp_customer = New System.Windows.Forms.TabPage
        Me.pb_china = New System.Windows.Forms.PictureBox
        Me.lab_TANTOU_ADDR = New System.Windows.Forms.Label
        Me.lab_EMAIL = New System.Windows.Forms.Label
        Me.lab_delete_time = New System.Windows.Forms.Label
        Me.lab_EMP_NAME = New System.Windows.Forms.Label
        Me.lab_SUPPORT_MAN = New System.Windows.Forms.Label
        Me.lab_ADDR_KANA = New System.Windows.Forms.Label
        Me.lab_ADDR = New System.Windows.Forms.Label
        Me.lab_POSTAL_CODE = New System.Windows.Forms.Label
        Me.lab_BUNRUI3 = New System.Windows.Forms.Label
        Me.lab_BUNRUI2 = New System.Windows.Forms.Label
        Me.lab_BUNRUI1 = New System.Windows.Forms.Label
        Me.lab_DELETE = New System.Windows.Forms.Label
        Me.lab_ACTION = New System.Windows.Forms.Label
        Me.lab_C_STATUS = New System.Windows.Forms.Label
        Me.lab_KUBUN3 = New System.Windows.Forms.Label
        Me.lab_KUBUN2 = New System.Windows.Forms.Label
        Me.lab_KUBUN1 = New System.Windows.Forms.Label
        Me.tp_action = New System.Windows.Forms.TabPage
        Me.lab_meg_action = New System.Windows.Forms.Label
        Me.btn_addaction = New System.Windows.Forms.Button
        Me.dg_action = New System.Windows.Forms.DataGrid
        Me.tp_visit = New System.Windows.Forms.TabPage
        Me.lab_meg_visit = New System.Windows.Forms.Label
        Me.btn_addvisit = New System.Windows.Forms.Button
        Me.dg_visit = New System.Windows.Forms.DataGrid
        Me.tp_call = New System.Windows.Forms.TabPage
        Me.lab_meg_call = New System.Windows.Forms.Label
        Me.btn_addcall = New System.Windows.Forms.Button
        Me.dg_call = New System.Windows.Forms.DataGrid
        Me.tp_business = New System.Windows.Forms.TabPage
        Me.lab_meg_business = New System.Windows.Forms.Label
        Me.btn_addbusiness = New System.Windows.Forms.Button
        Me.dg_business = New System.Windows.Forms.DataGrid
        Me.tp_mits = New System.Windows.Forms.TabPage
        Me.lab_meg_mits = New System.Windows.Forms.Label
        Me.btn_addmitsumori = New System.Windows.Forms.Button
        Me.dg_mitsumori = New System.Windows.Forms.DataGrid
        Me.tp_skyu = New System.Windows.Forms.TabPage
        Me.lab_meg_skyu = New System.Windows.Forms.Label
        Me.btn_addskyu = New System.Windows.Forms.Button
        Me.dg_skyu = New System.Windows.Forms.DataGrid
        Me.tp_files = New System.Windows.Forms.TabPage
        Me.lab_meg_files = New System.Windows.Forms.Label
        Me.btn_add_files = New System.Windows.Forms.Button
        Me.FilesView = New System.Windows.Forms.ListView
        Me.chIco = New System.Windows.Forms.ColumnHeader
        Me.chName = New System.Windows.Forms.ColumnHeader
        Me.chSize = New System.Windows.Forms.ColumnHeader
        Me.ch_type = New System.Windows.Forms.ColumnHeader
        Me.chModified = New System.Windows.Forms.ColumnHeader
        Me.chBIKOU = New System.Windows.Forms.ColumnHeader
        Me.img_files = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.btn_set = New System.Windows.Forms.Button
        Me.btn_dmevent = New System.Windows.Forms.Button
        Me.btn_customerlist = New System.Windows.Forms.Button
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.btn_go = New System.Windows.Forms.Button
        Me.txt_go = New System.Windows.Forms.TextBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.lb_customers = New System.Windows.Forms.ListBox
        Me.PictureBox17 = New System.Windows.Forms.PictureBox
        Me.lab_REGDATE = New System.Windows.Forms.Label
        Me.lab_FAX = New System.Windows.Forms.Label
        Me.lab_PHONE = New System.Windows.Forms.Label
        Me.lab_TANTOU = New System.Windows.Forms.Label
        Me.lab_NAME_KANA = New System.Windows.Forms.Label
        Me.lab_name = New System.Windows.Forms.Label
        Me.lab_C_ID = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn_addcustomer = New System.Windows.Forms.Button
        Me.btn_edit = New System.Windows.Forms.Button
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.PictureBox24 = New System.Windows.Forms.PictureBox
        Me.PictureBox25 = New System.Windows.Forms.PictureBox
        Me.PictureBox26 = New System.Windows.Forms.PictureBox
        Me.lab_mg = New System.Windows.Forms.Label
        Me.myTimer = New System.Windows.Forms.Timer(Me.components)
        Me.btn_Analy = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.dnp1 = New System.Windows.Forms.StatusBarPanel
        Me.dnp2 = New System.Windows.Forms.StatusBarPanel
        Me.Pb_help = New System.Windows.Forms.PictureBox
        Me.ID = New System.Windows.Forms.ColumnHeader
        Me.tbc_first.SuspendLayout()
        Me.tbc_second.SuspendLayout()
        Me.tp_customer.SuspendLayout()
        Me.tp_action.SuspendLayout()
        CType(Me.dg_action, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_visit.SuspendLayout()
        CType(Me.dg_visit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_call.SuspendLayout()
        CType(Me.dg_call, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_business.SuspendLayout()
        CType(Me.dg_business, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_mits.SuspendLayout()
        CType(Me.dg_mitsumori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_skyu.SuspendLayout()
        CType(Me.dg_skyu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_files.SuspendLayout()
        CType(Me.dnp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dnp2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbc_first
        '
        Me.tbc_first.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.tbc_first.Controls.Add(Me.tp_reasult)
        Me.tbc_first.Controls.Add(Me.tp_1)
        Me.tbc_first.Controls.Add(Me.tp_2)
        Me.tbc_first.Controls.Add(Me.tp_3)
        Me.tbc_first.Controls.Add(Me.tp_4)
        Me.tbc_first.Controls.Add(Me.tp_5)
        Me.tbc_first.Controls.Add(Me.tp_6)
        Me.tbc_first.Controls.Add(Me.tp_7)
        Me.tbc_first.Controls.Add(Me.tp_8)
        Me.tbc_first.Controls.Add(Me.tp_9)
        Me.tbc_first.Controls.Add(Me.tp_10)
        Me.tbc_first.Controls.Add(Me.tp_11)
        Me.tbc_first.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbc_first.ItemSize = New System.Drawing.Size(45, 23)
        Me.tbc_first.Location = New System.Drawing.Point(6, 119)
        Me.tbc_first.Multiline = True
        Me.tbc_first.Name = "tbc_first"
        Me.tbc_first.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tbc_first.SelectedIndex = 0
        Me.tbc_first.Size = New System.Drawing.Size(34, 545)
        Me.tbc_first.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tbc_first.TabIndex = 7
        '
        'tp_reasult
        '
        Me.tp_reasult.ForeColor = System.Drawing.Color.White
        Me.tp_reasult.Location = New System.Drawing.Point(27, 4)
        Me.tp_reasult.Name = "tp_reasult"
        Me.tp_reasult.Size = New System.Drawing.Size(3, 537)
        Me.tp_reasult.TabIndex = 0
        Me.tp_reasult.Text = "結果"
        '
        'tp_1
        '
        Me.tp_1.ForeColor = System.Drawing.Color.White
        Me.tp_1.Location = New System.Drawing.Point(27, 4)
        Me.tp_1.Name = "tp_1"
        Me.tp_1.Size = New System.Drawing.Size(3, 537)
        Me.tp_1.TabIndex = 1
        Me.tp_1.Text = "あ"
        Me.tp_1.Visible = False
        '
        'tp_2
        '
        Me.tp_2.ForeColor = System.Drawing.Color.White
        Me.tp_2.Location = New System.Drawing.Point(27, 4)
        Me.tp_2.Name = "tp_2"
        Me.tp_2.Size = New System.Drawing.Size(3, 537)
        Me.tp_2.TabIndex = 2
        Me.tp_2.Text = "か"
        Me.tp_2.Visible = False
        '
        'tp_3
        '
        Me.tp_3.ForeColor = System.Drawing.Color.White
        Me.tp_3.Location = New System.Drawing.Point(27, 4)
        Me.tp_3.Name = "tp_3"
        Me.tp_3.Size = New System.Drawing.Size(3, 537)
        Me.tp_3.TabIndex = 3
        Me.tp_3.Text = "さ"
        Me.tp_3.Visible = False
        '
        'tp_4
        '
        Me.tp_4.ForeColor = System.Drawing.Color.White
        Me.tp_4.Location = New System.Drawing.Point(27, 4)
        Me.tp_4.Name = "tp_4"
        Me.tp_4.Size = New System.Drawing.Size(3, 537)
        Me.tp_4.TabIndex = 4
        Me.tp_4.Text = "た"
        Me.tp_4.Visible = False
        '
        'tp_5
        '
        Me.tp_5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.tp_5.Location = New System.Drawing.Point(27, 4)
        Me.tp_5.Name = "tp_5"
        Me.tp_5.Size = New System.Drawing.Size(3, 537)
        Me.tp_5.TabIndex = 5
        Me.tp_5.Text = "な"
        Me.tp_5.Visible = False
        '
        'tp_6
        '
        Me.tp_6.ForeColor = System.Drawing.Color.White
        Me.tp_6.Location = New System.Drawing.Point(27, 4)
        Me.tp_6.Name = "tp_6"
        Me.tp_6.Size = New System.Drawing.Size(3, 537)
        Me.tp_6.TabIndex = 6
        Me.tp_6.Text = "は"
        Me.tp_6.Visible = False
        '
        'tp_7
        '
        Me.tp_7.ForeColor = System.Drawing.Color.White
        Me.tp_7.Location = New System.Drawing.Point(27, 4)
        Me.tp_7.Name = "tp_7"
        Me.tp_7.Size = New System.Drawing.Size(3, 537)
        Me.tp_7.TabIndex = 7
        Me.tp_7.Text = "ま"
        Me.tp_7.Visible = False
        '
        'tp_8
        '
        Me.tp_8.ForeColor = System.Drawing.Color.White
        Me.tp_8.Location = New System.Drawing.Point(27, 4)
        Me.tp_8.Name = "tp_8"
        Me.tp_8.Size = New System.Drawing.Size(3, 537)
        Me.tp_8.TabIndex = 8
        Me.tp_8.Text = "や"
        Me.tp_8.Visible = False
        '
        'tp_9
        '
        Me.tp_9.ForeColor = System.Drawing.Color.White
        Me.tp_9.Location = New System.Drawing.Point(27, 4)
        Me.tp_9.Name = "tp_9"
        Me.tp_9.Size = New System.Drawing.Size(3, 537)
        Me.tp_9.TabIndex = 9
        Me.tp_9.Text = "ら"
        Me.tp_9.Visible = False
        '
        'tp_10
        '
        Me.tp_10.ForeColor = System.Drawing.Color.White
        Me.tp_10.Location = New System.Drawing.Point(27, 4)
        Me.tp_10.Name = "tp_10"
        Me.tp_10.Size = New System.Drawing.Size(3, 537)
        Me.tp_10.TabIndex = 10
        Me.tp_10.Text = "わ"
        Me.tp_10.Visible = False
        '
        'tp_11
        '
        Me.tp_11.Location = New System.Drawing.Point(27, 4)
        Me.tp_11.Name = "tp_11"
        Me.tp_11.Size = New System.Drawing.Size(3, 537)
        Me.tp_11.TabIndex = 11
        Me.tp_11.Text = "その他"
        '
        'tbc_second
        '
        Me.tbc_second.Controls.Add(Me.tp_customer)
        Me.tbc_second.Controls.Add(Me.tp_action)
        Me.tbc_second.Controls.Add(Me.tp_visit)
        Me.tbc_second.Controls.Add(Me.tp_call)
        Me.tbc_second.Controls.Add(Me.tp_business)
        Me.tbc_second.Controls.Add(Me.tp_mits)
        Me.tbc_second.Controls.Add(Me.tp_skyu)
        Me.tbc_second.Controls.Add(Me.tp_files)
        Me.tbc_second.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbc_second.ItemSize = New System.Drawing.Size(76, 17)
        Me.tbc_second.Location = New System.Drawing.Point(224, 200)
        Me.tbc_second.Name = "tbc_second"
        Me.tbc_second.SelectedIndex = 0
        Me.tbc_second.Size = New System.Drawing.Size(624, 462)
        Me.tbc_second.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tbc_second.TabIndex = 8
        '
        'tp_customer
        '
        Me.tp_customer.BackColor = System.Drawing.Color.Transparent
        Me.tp_customer.BackgroundImage = CType(resources.GetObject("tp_customer.BackgroundImage"), System.Drawing.Image)
        Me.tp_customer.Controls.Add(Me.pb_china)
        Me.tp_customer.Controls.Add(Me.lab_TANTOU_ADDR)
        Me.tp_customer.Controls.Add(Me.lab_EMAIL)
        Me.tp_customer.Controls.Add(Me.lab_delete_time)
        Me.tp_customer.Controls.Add(Me.lab_EMP_NAME)
        Me.tp_customer.Controls.Add(Me.lab_SUPPORT_MAN)
        Me.tp_customer.Controls.Add(Me.lab_ADDR_KANA)
        Me.tp_customer.Controls.Add(Me.lab_ADDR)
        Me.tp_customer.Controls.Add(Me.lab_POSTAL_CODE)
        Me.tp_customer.Controls.Add(Me.lab_BUNRUI3)
        Me.tp_customer.Controls.Add(Me.lab_BUNRUI2)
        Me.tp_customer.Controls.Add(Me.lab_BUNRUI1)
        Me.tp_customer.Controls.Add(Me.lab_DELETE)
        Me.tp_customer.Controls.Add(Me.lab_ACTION)
        Me.tp_customer.Controls.Add(Me.lab_C_STATUS)
        Me.tp_customer.Controls.Add(Me.lab_KUBUN3)
        Me.tp_customer.Controls.Add(Me.lab_KUBUN2)
        Me.tp_customer.Controls.Add(Me.lab_KUBUN1)
        Me.tp_customer.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tp_customer.ImageIndex = 0
        Me.tp_customer.Location = New System.Drawing.Point(4, 21)
        Me.tp_customer.Name = "tp_customer"
        Me.tp_customer.Size = New System.Drawing.Size(616, 437)
        Me.tp_customer.TabIndex = 0
        Me.tp_customer.Text = "基本情報"
        '
        'pb_china
        '
        Me.pb_china.BackgroundImage = CType(resources.GetObject("pb_china.BackgroundImage"), System.Drawing.Image)
        Me.pb_china.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pb_china.Location = New System.Drawing.Point(432, 408)
        Me.pb_china.Name = "pb_china"
        Me.pb_china.Size = New System.Drawing.Size(142, 27)
        Me.pb_china.TabIndex = 431
        Me.pb_china.TabStop = False
        '
        'lab_TANTOU_ADDR
        '
        Me.lab_TANTOU_ADDR.BackColor = System.Drawing.SystemColors.Window
        Me.lab_TANTOU_ADDR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_TANTOU_ADDR.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_TANTOU_ADDR.Location = New System.Drawing.Point(344, 304)
        Me.lab_TANTOU_ADDR.Name = "lab_TANTOU_ADDR"
        Me.lab_TANTOU_ADDR.Size = New System.Drawing.Size(248, 30)
        Me.lab_TANTOU_ADDR.TabIndex = 428
        Me.lab_TANTOU_ADDR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_EMAIL
        '
        Me.lab_EMAIL.BackColor = System.Drawing.SystemColors.Window
        Me.lab_EMAIL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_EMAIL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_EMAIL.Location = New System.Drawing.Point(32, 304)
        Me.lab_EMAIL.Name = "lab_EMAIL"
        Me.lab_EMAIL.Size = New System.Drawing.Size(248, 30)
        Me.lab_EMAIL.TabIndex = 426
        Me.lab_EMAIL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_delete_time
        '
        Me.lab_delete_time.BackColor = System.Drawing.Color.White
        Me.lab_delete_time.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_delete_time.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_delete_time.Location = New System.Drawing.Point(384, 374)
        Me.lab_delete_time.Name = "lab_delete_time"
        Me.lab_delete_time.Size = New System.Drawing.Size(144, 19)
        Me.lab_delete_time.TabIndex = 424
        Me.lab_delete_time.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_EMP_NAME
        '
        Me.lab_EMP_NAME.BackColor = System.Drawing.SystemColors.Window
        Me.lab_EMP_NAME.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_EMP_NAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_EMP_NAME.Location = New System.Drawing.Point(128, 374)
        Me.lab_EMP_NAME.Name = "lab_EMP_NAME"
        Me.lab_EMP_NAME.Size = New System.Drawing.Size(152, 19)
        Me.lab_EMP_NAME.TabIndex = 409
        Me.lab_EMP_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_SUPPORT_MAN
        '
        Me.lab_SUPPORT_MAN.BackColor = System.Drawing.SystemColors.Window
        Me.lab_SUPPORT_MAN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_SUPPORT_MAN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_SUPPORT_MAN.Location = New System.Drawing.Point(32, 374)
        Me.lab_SUPPORT_MAN.Name = "lab_SUPPORT_MAN"
        Me.lab_SUPPORT_MAN.Size = New System.Drawing.Size(80, 19)
        Me.lab_SUPPORT_MAN.TabIndex = 408
        Me.lab_SUPPORT_MAN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_ADDR_KANA
        '
        Me.lab_ADDR_KANA.BackColor = System.Drawing.SystemColors.Window
        Me.lab_ADDR_KANA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_ADDR_KANA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_ADDR_KANA.Location = New System.Drawing.Point(264, 240)
        Me.lab_ADDR_KANA.Name = "lab_ADDR_KANA"
        Me.lab_ADDR_KANA.Size = New System.Drawing.Size(328, 30)
        Me.lab_ADDR_KANA.TabIndex = 402
        Me.lab_ADDR_KANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_ADDR
        '
        Me.lab_ADDR.BackColor = System.Drawing.SystemColors.Window
        Me.lab_ADDR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_ADDR.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_ADDR.Location = New System.Drawing.Point(264, 200)
        Me.lab_ADDR.Name = "lab_ADDR"
        Me.lab_ADDR.Size = New System.Drawing.Size(328, 30)
        Me.lab_ADDR.TabIndex = 401
        Me.lab_ADDR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_POSTAL_CODE
        '
        Me.lab_POSTAL_CODE.BackColor = System.Drawing.SystemColors.Window
        Me.lab_POSTAL_CODE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_POSTAL_CODE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_POSTAL_CODE.Location = New System.Drawing.Point(104, 223)
        Me.lab_POSTAL_CODE.Name = "lab_POSTAL_CODE"
        Me.lab_POSTAL_CODE.Size = New System.Drawing.Size(104, 19)
        Me.lab_POSTAL_CODE.TabIndex = 389
        Me.lab_POSTAL_CODE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_BUNRUI3
        '
        Me.lab_BUNRUI3.BackColor = System.Drawing.SystemColors.Window
        Me.lab_BUNRUI3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_BUNRUI3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_BUNRUI3.Location = New System.Drawing.Point(464, 136)
        Me.lab_BUNRUI3.Name = "lab_BUNRUI3"
        Me.lab_BUNRUI3.Size = New System.Drawing.Size(128, 30)
        Me.lab_BUNRUI3.TabIndex = 384
        Me.lab_BUNRUI3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_BUNRUI2
        '
        Me.lab_BUNRUI2.BackColor = System.Drawing.SystemColors.Window
        Me.lab_BUNRUI2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_BUNRUI2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_BUNRUI2.Location = New System.Drawing.Point(264, 136)
        Me.lab_BUNRUI2.Name = "lab_BUNRUI2"
        Me.lab_BUNRUI2.Size = New System.Drawing.Size(128, 30)
        Me.lab_BUNRUI2.TabIndex = 383
        Me.lab_BUNRUI2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_BUNRUI1
        '
        Me.lab_BUNRUI1.BackColor = System.Drawing.SystemColors.Window
        Me.lab_BUNRUI1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_BUNRUI1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_BUNRUI1.Location = New System.Drawing.Point(80, 136)
        Me.lab_BUNRUI1.Name = "lab_BUNRUI1"
        Me.lab_BUNRUI1.Size = New System.Drawing.Size(128, 30)
        Me.lab_BUNRUI1.TabIndex = 382
        Me.lab_BUNRUI1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_DELETE
        '
        Me.lab_DELETE.BackColor = System.Drawing.SystemColors.Window
        Me.lab_DELETE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_DELETE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_DELETE.Location = New System.Drawing.Point(464, 72)
        Me.lab_DELETE.Name = "lab_DELETE"
        Me.lab_DELETE.Size = New System.Drawing.Size(128, 30)
        Me.lab_DELETE.TabIndex = 377
        Me.lab_DELETE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_ACTION
        '
        Me.lab_ACTION.BackColor = System.Drawing.SystemColors.Window
        Me.lab_ACTION.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_ACTION.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_ACTION.Location = New System.Drawing.Point(264, 72)
        Me.lab_ACTION.Name = "lab_ACTION"
        Me.lab_ACTION.Size = New System.Drawing.Size(128, 30)
        Me.lab_ACTION.TabIndex = 376
        Me.lab_ACTION.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_C_STATUS
        '
        Me.lab_C_STATUS.BackColor = System.Drawing.SystemColors.Window
        Me.lab_C_STATUS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_C_STATUS.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_C_STATUS.Location = New System.Drawing.Point(80, 72)
        Me.lab_C_STATUS.Name = "lab_C_STATUS"
        Me.lab_C_STATUS.Size = New System.Drawing.Size(128, 30)
        Me.lab_C_STATUS.TabIndex = 375
        Me.lab_C_STATUS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_KUBUN3
        '
        Me.lab_KUBUN3.BackColor = System.Drawing.SystemColors.Window
        Me.lab_KUBUN3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_KUBUN3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_KUBUN3.Location = New System.Drawing.Point(464, 34)
        Me.lab_KUBUN3.Name = "lab_KUBUN3"
        Me.lab_KUBUN3.Size = New System.Drawing.Size(128, 30)
        Me.lab_KUBUN3.TabIndex = 374
        Me.lab_KUBUN3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_KUBUN2
        '
        Me.lab_KUBUN2.BackColor = System.Drawing.SystemColors.Window
        Me.lab_KUBUN2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_KUBUN2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_KUBUN2.Location = New System.Drawing.Point(264, 34)
        Me.lab_KUBUN2.Name = "lab_KUBUN2"
        Me.lab_KUBUN2.Size = New System.Drawing.Size(128, 30)
        Me.lab_KUBUN2.TabIndex = 373
        Me.lab_KUBUN2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_KUBUN1
        '
        Me.lab_KUBUN1.BackColor = System.Drawing.SystemColors.Window
        Me.lab_KUBUN1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_KUBUN1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_KUBUN1.ForeColor = System.Drawing.Color.Black
        Me.lab_KUBUN1.Location = New System.Drawing.Point(80, 34)
        Me.lab_KUBUN1.Name = "lab_KUBUN1"
        Me.lab_KUBUN1.Size = New System.Drawing.Size(128, 30)
        Me.lab_KUBUN1.TabIndex = 372
        Me.lab_KUBUN1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tp_action
        '
        Me.tp_action.BackgroundImage = CType(resources.GetObject("tp_action.BackgroundImage"), System.Drawing.Image)
        Me.tp_action.Controls.Add(Me.lab_meg_action)
        Me.tp_action.Controls.Add(Me.btn_addaction)
        Me.tp_action.Controls.Add(Me.dg_action)
        Me.tp_action.Location = New System.Drawing.Point(4, 21)
        Me.tp_action.Name = "tp_action"
        Me.tp_action.Size = New System.Drawing.Size(616, 437)
        Me.tp_action.TabIndex = 1
        Me.tp_action.Text = "販促"
        Me.tp_action.Visible = False
        '
        'lab_meg_action
        '
        Me.lab_meg_action.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_meg_action.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_meg_action.Location = New System.Drawing.Point(312, 16)
        Me.lab_meg_action.Name = "lab_meg_action"
        Me.lab_meg_action.Size = New System.Drawing.Size(8, 23)
        Me.lab_meg_action.TabIndex = 382
        '
        'btn_addaction
        '
        Me.btn_addaction.BackColor = System.Drawing.Color.Transparent
        Me.btn_addaction.BackgroundImage = CType(resources.GetObject("btn_addaction.BackgroundImage"), System.Drawing.Image)
        Me.btn_addaction.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_addaction.ForeColor = System.Drawing.Color.White
        Me.btn_addaction.Location = New System.Drawing.Point(16, 16)
        Me.btn_addaction.Name = "btn_addaction"
        Me.btn_addaction.Size = New System.Drawing.Size(144, 35)
        Me.btn_addaction.TabIndex = 9
        Me.btn_addaction.Text = "販促情報を新規追加"
        '
        'dg_action
        '
        Me.dg_action.BackgroundColor = System.Drawing.Color.Silver
        Me.dg_action.CaptionVisible = False
        Me.dg_action.DataMember = ""
        Me.dg_action.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_action.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_action.Location = New System.Drawing.Point(16, 64)
        Me.dg_action.Name = "dg_action"
        Me.dg_action.Size = New System.Drawing.Size(584, 368)
        Me.dg_action.TabIndex = 0
        '
        'tp_visit
        '
        Me.tp_visit.BackgroundImage = CType(resources.GetObject("tp_visit.BackgroundImage"), System.Drawing.Image)
        Me.tp_visit.Controls.Add(Me.lab_meg_visit)
        Me.tp_visit.Controls.Add(Me.btn_addvisit)
        Me.tp_visit.Controls.Add(Me.dg_visit)
        Me.tp_visit.Location = New System.Drawing.Point(4, 21)
        Me.tp_visit.Name = "tp_visit"
        Me.tp_visit.Size = New System.Drawing.Size(616, 437)
        Me.tp_visit.TabIndex = 3
        Me.tp_visit.Text = "ご来訪"
        Me.tp_visit.Visible = False
        '
        'lab_meg_visit
        '
        Me.lab_meg_visit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_meg_visit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_meg_visit.Location = New System.Drawing.Point(192, 24)
        Me.lab_meg_visit.Name = "lab_meg_visit"
        Me.lab_meg_visit.Size = New System.Drawing.Size(8, 23)
        Me.lab_meg_visit.TabIndex = 383
        '
        'btn_addvisit
        '
        Me.btn_addvisit.BackColor = System.Drawing.Color.Transparent
        Me.btn_addvisit.BackgroundImage = CType(resources.GetObject("btn_addvisit.BackgroundImage"), System.Drawing.Image)
        Me.btn_addvisit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_addvisit.ForeColor = System.Drawing.Color.White
        Me.btn_addvisit.Location = New System.Drawing.Point(16, 16)
        Me.btn_addvisit.Name = "btn_addvisit"
        Me.btn_addvisit.Size = New System.Drawing.Size(144, 35)
        Me.btn_addvisit.TabIndex = 10
        Me.btn_addvisit.Text = "来訪情報を新規追加"
        '
        'dg_visit
        '
        Me.dg_visit.BackgroundColor = System.Drawing.Color.Silver
        Me.dg_visit.CaptionVisible = False
        Me.dg_visit.DataMember = ""
        Me.dg_visit.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_visit.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_visit.Location = New System.Drawing.Point(16, 64)
        Me.dg_visit.Name = "dg_visit"
        Me.dg_visit.Size = New System.Drawing.Size(584, 368)
        Me.dg_visit.TabIndex = 1
        '
        'tp_call
        '
        Me.tp_call.BackgroundImage = CType(resources.GetObject("tp_call.BackgroundImage"), System.Drawing.Image)
        Me.tp_call.Controls.Add(Me.lab_meg_call)
        Me.tp_call.Controls.Add(Me.btn_addcall)
        Me.tp_call.Controls.Add(Me.dg_call)
        Me.tp_call.Location = New System.Drawing.Point(4, 21)
        Me.tp_call.Name = "tp_call"
        Me.tp_call.Size = New System.Drawing.Size(616, 437)
        Me.tp_call.TabIndex = 2
        Me.tp_call.Text = "お問合せ"
        Me.tp_call.Visible = False
        '
        'lab_meg_call
        '
        Me.lab_meg_call.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_meg_call.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_meg_call.Location = New System.Drawing.Point(216, 16)
        Me.lab_meg_call.Name = "lab_meg_call"
        Me.lab_meg_call.Size = New System.Drawing.Size(8, 23)
        Me.lab_meg_call.TabIndex = 384
        '
        'btn_addcall
        '
        Me.btn_addcall.BackColor = System.Drawing.Color.Transparent
        Me.btn_addcall.BackgroundImage = CType(resources.GetObject("btn_addcall.BackgroundImage"), System.Drawing.Image)
        Me.btn_addcall.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_addcall.ForeColor = System.Drawing.Color.White
        Me.btn_addcall.Location = New System.Drawing.Point(16, 16)
        Me.btn_addcall.Name = "btn_addcall"
        Me.btn_addcall.Size = New System.Drawing.Size(144, 35)
        Me.btn_addcall.TabIndex = 333
        Me.btn_addcall.Text = "お問合せを新規追加"
        '
        'dg_call
        '
        Me.dg_call.BackgroundColor = System.Drawing.Color.Silver
        Me.dg_call.CaptionVisible = False
        Me.dg_call.DataMember = ""
        Me.dg_call.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_call.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_call.Location = New System.Drawing.Point(16, 64)
        Me.dg_call.Name = "dg_call"
        Me.dg_call.Size = New System.Drawing.Size(584, 368)
        Me.dg_call.TabIndex = 1
        '
        'tp_business
        '
        Me.tp_business.BackgroundImage = CType(resources.GetObject("tp_business.BackgroundImage"), System.Drawing.Image)
        Me.tp_business.Controls.Add(Me.lab_meg_business)
        Me.tp_business.Controls.Add(Me.btn_addbusiness)
        Me.tp_business.Controls.Add(Me.dg_business)
        Me.tp_business.Location = New System.Drawing.Point(4, 21)
        Me.tp_business.Name = "tp_business"
        Me.tp_business.Size = New System.Drawing.Size(616, 437)
        Me.tp_business.TabIndex = 4
        Me.tp_business.Text = "交渉"
        Me.tp_business.Visible = False
        '
        'lab_meg_business
        '
        Me.lab_meg_business.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_meg_business.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_meg_business.Location = New System.Drawing.Point(232, 16)
        Me.lab_meg_business.Name = "lab_meg_business"
        Me.lab_meg_business.Size = New System.Drawing.Size(8, 23)
        Me.lab_meg_business.TabIndex = 385
        '
        'btn_addbusiness
        '
        Me.btn_addbusiness.BackColor = System.Drawing.Color.Transparent
        Me.btn_addbusiness.BackgroundImage = CType(resources.GetObject("btn_addbusiness.BackgroundImage"), System.Drawing.Image)
        Me.btn_addbusiness.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_addbusiness.ForeColor = System.Drawing.Color.White
        Me.btn_addbusiness.Location = New System.Drawing.Point(16, 16)
        Me.btn_addbusiness.Name = "btn_addbusiness"
        Me.btn_addbusiness.Size = New System.Drawing.Size(144, 35)
        Me.btn_addbusiness.TabIndex = 333
        Me.btn_addbusiness.Text = "交渉情報を新規追加"
        '
        'dg_business
        '
        Me.dg_business.BackgroundColor = System.Drawing.Color.Silver
        Me.dg_business.CaptionVisible = False
        Me.dg_business.DataMember = ""
        Me.dg_business.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_business.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_business.Location = New System.Drawing.Point(16, 64)
        Me.dg_business.Name = "dg_business"
        Me.dg_business.Size = New System.Drawing.Size(584, 368)
        Me.dg_business.TabIndex = 1
        '
        'tp_mits
        '
        Me.tp_mits.BackgroundImage = CType(resources.GetObject("tp_mits.BackgroundImage"), System.Drawing.Image)
        Me.tp_mits.Controls.Add(Me.lab_meg_mits)
        Me.tp_mits.Controls.Add(Me.btn_addmitsumori)
        Me.tp_mits.Controls.Add(Me.dg_mitsumori)
        Me.tp_mits.Location = New System.Drawing.Point(4, 21)
        Me.tp_mits.Name = "tp_mits"
        Me.tp_mits.Size = New System.Drawing.Size(616, 437)
        Me.tp_mits.TabIndex = 5
        Me.tp_mits.Text = "お見積書"
        '
        'lab_meg_mits
        '
        Me.lab_meg_mits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_meg_mits.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_meg_mits.Location = New System.Drawing.Point(232, 10)
        Me.lab_meg_mits.Name = "lab_meg_mits"
        Me.lab_meg_mits.Size = New System.Drawing.Size(8, 23)
        Me.lab_meg_mits.TabIndex = 388
        '
        'btn_addmitsumori
        '
        Me.btn_addmitsumori.BackColor = System.Drawing.Color.Transparent
        Me.btn_addmitsumori.BackgroundImage = CType(resources.GetObject("btn_addmitsumori.BackgroundImage"), System.Drawing.Image)
        Me.btn_addmitsumori.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_addmitsumori.ForeColor = System.Drawing.Color.White
        Me.btn_addmitsumori.Location = New System.Drawing.Point(16, 16)
        Me.btn_addmitsumori.Name = "btn_addmitsumori"
        Me.btn_addmitsumori.Size = New System.Drawing.Size(144, 35)
        Me.btn_addmitsumori.TabIndex = 387
        Me.btn_addmitsumori.Text = "お見積書を新規追加"
        '
        'dg_mitsumori
        '
        Me.dg_mitsumori.BackgroundColor = System.Drawing.Color.Silver
        Me.dg_mitsumori.CaptionVisible = False
        Me.dg_mitsumori.DataMember = ""
        Me.dg_mitsumori.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_mitsumori.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_mitsumori.Location = New System.Drawing.Point(16, 64)
        Me.dg_mitsumori.Name = "dg_mitsumori"
        Me.dg_mitsumori.Size = New System.Drawing.Size(584, 368)
        Me.dg_mitsumori.TabIndex = 386
        '
        'tp_skyu
        '
        Me.tp_skyu.BackgroundImage = CType(resources.GetObject("tp_skyu.BackgroundImage"), System.Drawing.Image)
        Me.tp_skyu.Controls.Add(Me.lab_meg_skyu)
        Me.tp_skyu.Controls.Add(Me.btn_addskyu)
        Me.tp_skyu.Controls.Add(Me.dg_skyu)
        Me.tp_skyu.Location = New System.Drawing.Point(4, 21)
        Me.tp_skyu.Name = "tp_skyu"
        Me.tp_skyu.Size = New System.Drawing.Size(616, 437)
        Me.tp_skyu.TabIndex = 6
        Me.tp_skyu.Text = "請求書"
        '
        'lab_meg_skyu
        '
        Me.lab_meg_skyu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_meg_skyu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_meg_skyu.Location = New System.Drawing.Point(232, 10)
        Me.lab_meg_skyu.Name = "lab_meg_skyu"
        Me.lab_meg_skyu.Size = New System.Drawing.Size(8, 23)
        Me.lab_meg_skyu.TabIndex = 391
        '
        'btn_addskyu
        '
        Me.btn_addskyu.BackColor = System.Drawing.Color.Transparent
        Me.btn_addskyu.BackgroundImage = CType(resources.GetObject("btn_addskyu.BackgroundImage"), System.Drawing.Image)
        Me.btn_addskyu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_addskyu.ForeColor = System.Drawing.Color.White
        Me.btn_addskyu.Location = New System.Drawing.Point(16, 16)
        Me.btn_addskyu.Name = "btn_addskyu"
        Me.btn_addskyu.Size = New System.Drawing.Size(144, 35)
        Me.btn_addskyu.TabIndex = 390
        Me.btn_addskyu.Text = "請求書を新規追加"
        '
        'dg_skyu
        '
        Me.dg_skyu.BackgroundColor = System.Drawing.Color.Silver
        Me.dg_skyu.CaptionVisible = False
        Me.dg_skyu.DataMember = ""
        Me.dg_skyu.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_skyu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_skyu.Location = New System.Drawing.Point(16, 64)
        Me.dg_skyu.Name = "dg_skyu"
        Me.dg_skyu.Size = New System.Drawing.Size(584, 368)
        Me.dg_skyu.TabIndex = 389
        '
        'tp_files
        '
        Me.tp_files.BackgroundImage = CType(resources.GetObject("tp_files.BackgroundImage"), System.Drawing.Image)
        Me.tp_files.Controls.Add(Me.lab_meg_files)
        Me.tp_files.Controls.Add(Me.btn_add_files)
        Me.tp_files.Controls.Add(Me.FilesView)
        Me.tp_files.Location = New System.Drawing.Point(4, 21)
        Me.tp_files.Name = "tp_files"
        Me.tp_files.Size = New System.Drawing.Size(616, 437)
        Me.tp_files.TabIndex = 7
        Me.tp_files.Text = "資料ファイル"
        '
        'lab_meg_files
        '
        Me.lab_meg_files.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_meg_files.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_meg_files.Location = New System.Drawing.Point(248, 16)
        Me.lab_meg_files.Name = "lab_meg_files"
        Me.lab_meg_files.Size = New System.Drawing.Size(8, 23)
        Me.lab_meg_files.TabIndex = 384
        '
        'btn_add_files
        '
        Me.btn_add_files.BackColor = System.Drawing.Color.Transparent
        Me.btn_add_files.BackgroundImage = CType(resources.GetObject("btn_add_files.BackgroundImage"), System.Drawing.Image)
        Me.btn_add_files.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_add_files.ForeColor = System.Drawing.Color.White
        Me.btn_add_files.Location = New System.Drawing.Point(16, 16)
        Me.btn_add_files.Name = "btn_add_files"
        Me.btn_add_files.Size = New System.Drawing.Size(144, 35)
        Me.btn_add_files.TabIndex = 30
        Me.btn_add_files.Text = "資料ファイルを新規追加"
        '
        'FilesView
        '
        Me.FilesView.AllowDrop = True
        Me.FilesView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chIco, Me.chName, Me.chSize, Me.ch_type, Me.chModified, Me.chBIKOU, Me.ID})
        Me.FilesView.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FilesView.FullRowSelect = True
        Me.FilesView.GridLines = True
        Me.FilesView.HideSelection = False
        Me.FilesView.LargeImageList = Me.img_files
        Me.FilesView.Location = New System.Drawing.Point(16, 64)
        Me.FilesView.MultiSelect = False
        Me.FilesView.Name = "FilesView"
        Me.FilesView.Size = New System.Drawing.Size(584, 368)
        Me.FilesView.SmallImageList = Me.img_files
        Me.FilesView.TabIndex = 29
        Me.FilesView.View = System.Windows.Forms.View.Details
        '
        'chIco
        '
        Me.chIco.Text = "ファイル"
        Me.chIco.Width = 50
        '
        'chName
        '
        Me.chName.Text = "ファイル名"
        Me.chName.Width = 118
        '
        'chSize
        '
        Me.chSize.Text = "サイズ(KB)"
        Me.chSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chSize.Width = 81
        '
        'ch_type
        '
        Me.ch_type.Text = "ファイルタイプ"
        Me.ch_type.Width = 139
        '
        'chModified
        '
        Me.chModified.Text = "管理日付"
        Me.chModified.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chModified.Width = 155
        '
        'chBIKOU
        '
        Me.chBIKOU.Text = "備考"
        Me.chBIKOU.Width = 260
        '
        'img_files
        '
        Me.img_files.ImageSize = New System.Drawing.Size(16, 16)
        Me.img_files.TransparentColor = System.Drawing.Color.Transparent
        '
        'PictureBox14
        '
        Me.PictureBox14.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(856, 52)
        Me.PictureBox14.TabIndex = 349
        Me.PictureBox14.TabStop = False
        '
        'btn_set
        '
        Me.btn_set.BackColor = System.Drawing.Color.Transparent
        Me.btn_set.BackgroundImage = CType(resources.GetObject("btn_set.BackgroundImage"), System.Drawing.Image)
        Me.btn_set.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_set.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_set.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_set.ForeColor = System.Drawing.Color.Black
        Me.btn_set.Location = New System.Drawing.Point(352, 7)
        Me.btn_set.Name = "btn_set"
        Me.btn_set.Size = New System.Drawing.Size(168, 42)
        Me.btn_set.TabIndex = 5
        Me.btn_set.Text = "マスタメンテナンス"
        '
        'btn_dmevent
        '
        Me.btn_dmevent.BackColor = System.Drawing.Color.Transparent
        Me.btn_dmevent.BackgroundImage = CType(resources.GetObject("btn_dmevent.BackgroundImage"), System.Drawing.Image)
        Me.btn_dmevent.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_dmevent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_dmevent.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_dmevent.ForeColor = System.Drawing.Color.Black
        Me.btn_dmevent.Location = New System.Drawing.Point(160, 7)
        Me.btn_dmevent.Name = "btn_dmevent"
        Me.btn_dmevent.Size = New System.Drawing.Size(184, 42)
        Me.btn_dmevent.TabIndex = 4
        Me.btn_dmevent.Text = "     お知らせ情報一括設定"
        '
        'btn_customerlist
        '
        Me.btn_customerlist.BackColor = System.Drawing.Color.Transparent
        Me.btn_customerlist.BackgroundImage = CType(resources.GetObject("btn_customerlist.BackgroundImage"), System.Drawing.Image)
        Me.btn_customerlist.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_customerlist.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_customerlist.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_customerlist.ForeColor = System.Drawing.Color.Black
        Me.btn_customerlist.Location = New System.Drawing.Point(8, 7)
        Me.btn_customerlist.Name = "btn_customerlist"
        Me.btn_customerlist.Size = New System.Drawing.Size(144, 42)
        Me.btn_customerlist.TabIndex = 3
        Me.btn_customerlist.Text = "     顧客リスト作成"
        '
        'PictureBox15
        '
        Me.PictureBox15.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(8, 56)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(216, 64)
        Me.PictureBox15.TabIndex = 350
        Me.PictureBox15.TabStop = False
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Image = CType(resources.GetObject("Label22.Image"), System.Drawing.Image)
        Me.Label22.Location = New System.Drawing.Point(16, 64)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 16)
        Me.Label22.TabIndex = 353
        Me.Label22.Text = "クイック検索"
        '
        'btn_go
        '
        Me.btn_go.BackColor = System.Drawing.Color.Transparent
        Me.btn_go.BackgroundImage = CType(resources.GetObject("btn_go.BackgroundImage"), System.Drawing.Image)
        Me.btn_go.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_go.ForeColor = System.Drawing.Color.White
        Me.btn_go.Location = New System.Drawing.Point(168, 81)
        Me.btn_go.Name = "btn_go"
        Me.btn_go.Size = New System.Drawing.Size(40, 21)
        Me.btn_go.TabIndex = 1
        Me.btn_go.Text = "GO"
        '
        'txt_go
        '
        Me.txt_go.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_go.Location = New System.Drawing.Point(16, 82)
        Me.txt_go.Name = "txt_go"
        Me.txt_go.Size = New System.Drawing.Size(144, 19)
        Me.txt_go.TabIndex = 0
        Me.txt_go.Text = ""
        '
        'PictureBox16
        '
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(32, 121)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(184, 544)
        Me.PictureBox16.TabIndex = 357
        Me.PictureBox16.TabStop = False
        '
        'lb_customers
        '
        Me.lb_customers.BackColor = System.Drawing.Color.White
        Me.lb_customers.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_customers.ItemHeight = 12
        Me.lb_customers.Location = New System.Drawing.Point(40, 128)
        Me.lb_customers.Name = "lb_customers"
        Me.lb_customers.Size = New System.Drawing.Size(169, 532)
        Me.lb_customers.TabIndex = 7
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(224, 56)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(624, 136)
        Me.PictureBox17.TabIndex = 359
        Me.PictureBox17.TabStop = False
        '
        'lab_REGDATE
        '
        Me.lab_REGDATE.BackColor = System.Drawing.SystemColors.Window
        Me.lab_REGDATE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_REGDATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_REGDATE.Location = New System.Drawing.Point(528, 64)
        Me.lab_REGDATE.Name = "lab_REGDATE"
        Me.lab_REGDATE.Size = New System.Drawing.Size(136, 22)
        Me.lab_REGDATE.TabIndex = 373
        Me.lab_REGDATE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_FAX
        '
        Me.lab_FAX.BackColor = System.Drawing.SystemColors.Window
        Me.lab_FAX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_FAX.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_FAX.Location = New System.Drawing.Point(496, 161)
        Me.lab_FAX.Name = "lab_FAX"
        Me.lab_FAX.Size = New System.Drawing.Size(112, 22)
        Me.lab_FAX.TabIndex = 372
        Me.lab_FAX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_PHONE
        '
        Me.lab_PHONE.BackColor = System.Drawing.SystemColors.Window
        Me.lab_PHONE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_PHONE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_PHONE.Location = New System.Drawing.Point(312, 161)
        Me.lab_PHONE.Name = "lab_PHONE"
        Me.lab_PHONE.Size = New System.Drawing.Size(112, 22)
        Me.lab_PHONE.TabIndex = 371
        Me.lab_PHONE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_TANTOU
        '
        Me.lab_TANTOU.BackColor = System.Drawing.SystemColors.Window
        Me.lab_TANTOU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_TANTOU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_TANTOU.Location = New System.Drawing.Point(696, 161)
        Me.lab_TANTOU.Name = "lab_TANTOU"
        Me.lab_TANTOU.Size = New System.Drawing.Size(136, 22)
        Me.lab_TANTOU.TabIndex = 370
        Me.lab_TANTOU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_NAME_KANA
        '
        Me.lab_NAME_KANA.BackColor = System.Drawing.SystemColors.Window
        Me.lab_NAME_KANA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_NAME_KANA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_NAME_KANA.Location = New System.Drawing.Point(312, 129)
        Me.lab_NAME_KANA.Name = "lab_NAME_KANA"
        Me.lab_NAME_KANA.Size = New System.Drawing.Size(352, 22)
        Me.lab_NAME_KANA.TabIndex = 369
        Me.lab_NAME_KANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_name
        '
        Me.lab_name.BackColor = System.Drawing.SystemColors.Window
        Me.lab_name.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_name.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_name.Location = New System.Drawing.Point(312, 97)
        Me.lab_name.Name = "lab_name"
        Me.lab_name.Size = New System.Drawing.Size(352, 22)
        Me.lab_name.TabIndex = 368
        Me.lab_name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_C_ID
        '
        Me.lab_C_ID.BackColor = System.Drawing.SystemColors.Window
        Me.lab_C_ID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_C_ID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_C_ID.Location = New System.Drawing.Point(312, 64)
        Me.lab_C_ID.Name = "lab_C_ID"
        Me.lab_C_ID.Size = New System.Drawing.Size(96, 22)
        Me.lab_C_ID.TabIndex = 367
        Me.lab_C_ID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Image = CType(resources.GetObject("Label19.Image"), System.Drawing.Image)
        Me.Label19.Location = New System.Drawing.Point(448, 64)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 25)
        Me.Label19.TabIndex = 366
        Me.Label19.Text = "顧客登録日付"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Image = CType(resources.GetObject("Label15.Image"), System.Drawing.Image)
        Me.Label15.Location = New System.Drawing.Point(448, 160)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 25)
        Me.Label15.TabIndex = 365
        Me.Label15.Text = "FAX番号"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Image = CType(resources.GetObject("Label14.Image"), System.Drawing.Image)
        Me.Label14.Location = New System.Drawing.Point(260, 160)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 25)
        Me.Label14.TabIndex = 364
        Me.Label14.Text = "電話番号"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Image = CType(resources.GetObject("Label17.Image"), System.Drawing.Image)
        Me.Label17.Location = New System.Drawing.Point(616, 160)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 25)
        Me.Label17.TabIndex = 363
        Me.Label17.Text = "ご担当者名"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Image = CType(resources.GetObject("Label10.Image"), System.Drawing.Image)
        Me.Label10.Location = New System.Drawing.Point(260, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 25)
        Me.Label10.TabIndex = 362
        Me.Label10.Text = "カ ナ"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Image = CType(resources.GetObject("Label9.Image"), System.Drawing.Image)
        Me.Label9.Location = New System.Drawing.Point(260, 96)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 25)
        Me.Label9.TabIndex = 361
        Me.Label9.Text = "顧客名"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.Location = New System.Drawing.Point(260, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 25)
        Me.Label1.TabIndex = 360
        Me.Label1.Text = "顧客ID"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_addcustomer
        '
        Me.btn_addcustomer.BackColor = System.Drawing.Color.Transparent
        Me.btn_addcustomer.BackgroundImage = CType(resources.GetObject("btn_addcustomer.BackgroundImage"), System.Drawing.Image)
        Me.btn_addcustomer.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_addcustomer.ForeColor = System.Drawing.Color.White
        Me.btn_addcustomer.Location = New System.Drawing.Point(696, 86)
        Me.btn_addcustomer.Name = "btn_addcustomer"
        Me.btn_addcustomer.Size = New System.Drawing.Size(136, 32)
        Me.btn_addcustomer.TabIndex = 6
        Me.btn_addcustomer.Text = "顧客情報を新規登録"
        '
        'btn_edit
        '
        Me.btn_edit.BackColor = System.Drawing.Color.Transparent
        Me.btn_edit.BackgroundImage = CType(resources.GetObject("btn_edit.BackgroundImage"), System.Drawing.Image)
        Me.btn_edit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_edit.ForeColor = System.Drawing.Color.White
        Me.btn_edit.Location = New System.Drawing.Point(696, 120)
        Me.btn_edit.Name = "btn_edit"
        Me.btn_edit.Size = New System.Drawing.Size(136, 32)
        Me.btn_edit.TabIndex = 7
        Me.btn_edit.Text = "情報修正"
        '
        'PictureBox10
        '
        Me.PictureBox10.BackgroundImage = CType(resources.GetObject("PictureBox10.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(250, 72)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox10.TabIndex = 374
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.BackgroundImage = CType(resources.GetObject("PictureBox11.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(440, 168)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox11.TabIndex = 375
        Me.PictureBox11.TabStop = False
        '
        'PictureBox13
        '
        Me.PictureBox13.BackgroundImage = CType(resources.GetObject("PictureBox13.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(250, 168)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox13.TabIndex = 377
        Me.PictureBox13.TabStop = False
        '
        'PictureBox24
        '
        Me.PictureBox24.BackgroundImage = CType(resources.GetObject("PictureBox24.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox24.Image = CType(resources.GetObject("PictureBox24.Image"), System.Drawing.Image)
        Me.PictureBox24.Location = New System.Drawing.Point(614, 168)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox24.TabIndex = 378
        Me.PictureBox24.TabStop = False
        '
        'PictureBox25
        '
        Me.PictureBox25.BackgroundImage = CType(resources.GetObject("PictureBox25.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox25.Image = CType(resources.GetObject("PictureBox25.Image"), System.Drawing.Image)
        Me.PictureBox25.Location = New System.Drawing.Point(440, 72)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox25.TabIndex = 379
        Me.PictureBox25.TabStop = False
        '
        'PictureBox26
        '
        Me.PictureBox26.BackgroundImage = CType(resources.GetObject("PictureBox26.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox26.Image = CType(resources.GetObject("PictureBox26.Image"), System.Drawing.Image)
        Me.PictureBox26.Location = New System.Drawing.Point(250, 104)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox26.TabIndex = 380
        Me.PictureBox26.TabStop = False
        '
        'lab_mg
        '
        Me.lab_mg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lab_mg.Location = New System.Drawing.Point(208, 48)
        Me.lab_mg.Name = "lab_mg"
        Me.lab_mg.Size = New System.Drawing.Size(8, 16)
        Me.lab_mg.TabIndex = 381
        '
        'myTimer
        '
        Me.myTimer.Interval = 5000
        '
        'btn_Analy
        '
        Me.btn_Analy.BackColor = System.Drawing.Color.Transparent
        Me.btn_Analy.BackgroundImage = CType(resources.GetObject("btn_Analy.BackgroundImage"), System.Drawing.Image)
        Me.btn_Analy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Analy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Analy.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Analy.ForeColor = System.Drawing.Color.Black
        Me.btn_Analy.Location = New System.Drawing.Point(528, 7)
        Me.btn_Analy.Name = "btn_Analy"
        Me.btn_Analy.Size = New System.Drawing.Size(168, 42)
        Me.btn_Analy.TabIndex = 6
        Me.btn_Analy.Text = " 各種データ分析"
        '
        'StatusBar1
        '
        Me.StatusBar1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar1.Location = New System.Drawing.Point(0, 671)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.dnp1, Me.dnp2})
        Me.StatusBar1.Size = New System.Drawing.Size(856, 22)
        Me.StatusBar1.TabIndex = 382
        '
        'dnp1
        '
        Me.dnp1.Width = 226
        '
        'dnp2
        '
        Me.dnp2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        '
        'Pb_help
        '
        Me.Pb_help.BackColor = System.Drawing.Color.Transparent
        Me.Pb_help.BackgroundImage = CType(resources.GetObject("Pb_help.BackgroundImage"), System.Drawing.Image)
        Me.Pb_help.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Pb_help.Location = New System.Drawing.Point(824, 8)
        Me.Pb_help.Name = "Pb_help"
        Me.Pb_help.Size = New System.Drawing.Size(23, 23)
        Me.Pb_help.TabIndex = 383
        Me.Pb_help.TabStop = False
        '
        'ID
        '
        Me.ID.Text = "id"
        Me.ID.Width = 1
        '
        'ForMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 12)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(856, 693)
        Me.Controls.Add(Me.Pb_help)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btn_Analy)
        Me.Controls.Add(Me.lab_mg)
        Me.Controls.Add(Me.PictureBox26)
        Me.Controls.Add(Me.PictureBox25)
        Me.Controls.Add(Me.PictureBox24)
        Me.Controls.Add(Me.PictureBox13)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.btn_edit)
        Me.Controls.Add(Me.btn_addcustomer)
        Me.Controls.Add(Me.lab_REGDATE)
        Me.Controls.Add(Me.lab_FAX)
        Me.Controls.Add(Me.lab_PHONE)
        Me.Controls.Add(Me.lab_TANTOU)
        Me.Controls.Add(Me.lab_NAME_KANA)
        Me.Controls.Add(Me.lab_name)
        Me.Controls.Add(Me.lab_C_ID)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox17)
        Me.Controls.Add(Me.lb_customers)
        Me.Controls.Add(Me.PictureBox16)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.btn_go)
        Me.Controls.Add(Me.txt_go)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.btn_set)
        Me.Controls.Add(Me.btn_dmevent)
        Me.Controls.Add(Me.btn_customerlist)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.tbc_first)
        Me.Controls.Add(Me.tbc_second)
        Me.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   顧客万来システム"
        Me.tbc_first.ResumeLayout(False)
        Me.tbc_second.ResumeLayout(False)
        Me.tp_customer.ResumeLayout(False)
        Me.tp_action.ResumeLayout(False)
        CType(Me.dg_action, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_visit.ResumeLayout(False)
        CType(Me.dg_visit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_call.ResumeLayout(False)
        CType(Me.dg_call, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_business.ResumeLayout(False)
        CType(Me.dg_business, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_mits.ResumeLayout(False)
        CType(Me.dg_mitsumori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_skyu.ResumeLayout(False)
        CType(Me.dg_skyu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_files.ResumeLayout(False)
        CType(Me.dnp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dnp2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
