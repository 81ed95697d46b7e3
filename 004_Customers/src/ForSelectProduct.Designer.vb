<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForSelectProduct
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox22 As System.Windows.Forms.PictureBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lab_KAKE As System.Windows.Forms.Label
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents lb_disno As System.Windows.Forms.Label
    Friend WithEvents rb_dec As System.Windows.Forms.RadioButton
    Friend WithEvents rb_normal As System.Windows.Forms.RadioButton
    Friend WithEvents cmb_TANI As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txt_SURYO As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txt_BAIKA As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txt_TEIKA As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txt_GENKA As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txt_MEMO2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_MEMO1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt_ITEM_NAME As System.Windows.Forms.TextBox
    Friend WithEvents TXT_ITEM_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Edit As System.Windows.Forms.Button
    Friend WithEvents btn_del As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rb_other As System.Windows.Forms.RadioButton
    'メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForSelectProduct))
        Me.PictureBox22 = New System.Windows.Forms.PictureBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.lab_KAKE = New System.Windows.Forms.Label
        Me.PictureBox20 = New System.Windows.Forms.PictureBox
        Me.PictureBox19 = New System.Windows.Forms.PictureBox
        Me.PictureBox18 = New System.Windows.Forms.PictureBox
        Me.PictureBox17 = New System.Windows.Forms.PictureBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.lb_disno = New System.Windows.Forms.Label
        Me.rb_dec = New System.Windows.Forms.RadioButton
        Me.rb_normal = New System.Windows.Forms.RadioButton
        Me.cmb_TANI = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txt_SURYO = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txt_BAIKA = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.txt_TEIKA = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txt_GENKA = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txt_MEMO2 = New System.Windows.Forms.TextBox
        Me.txt_MEMO1 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txt_ITEM_NAME = New System.Windows.Forms.TextBox
        Me.TXT_ITEM_ID = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.btn_Edit = New System.Windows.Forms.Button
        Me.btn_del = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.rb_other = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'PictureBox22
        '
        Me.PictureBox22.BackgroundImage = CType(resources.GetObject("PictureBox22.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox22.Image = CType(resources.GetObject("PictureBox22.Image"), System.Drawing.Image)
        Me.PictureBox22.Location = New System.Drawing.Point(224, 142)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox22.TabIndex = 533
        Me.PictureBox22.TabStop = False
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(232, 138)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 532
        Me.Label17.Text = "掛率"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_KAKE
        '
        Me.lab_KAKE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_KAKE.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_KAKE.Location = New System.Drawing.Point(272, 137)
        Me.lab_KAKE.Name = "lab_KAKE"
        Me.lab_KAKE.Size = New System.Drawing.Size(104, 19)
        Me.lab_KAKE.TabIndex = 531
        Me.lab_KAKE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox20
        '
        Me.PictureBox20.BackgroundImage = CType(resources.GetObject("PictureBox20.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox20.Image = CType(resources.GetObject("PictureBox20.Image"), System.Drawing.Image)
        Me.PictureBox20.Location = New System.Drawing.Point(224, 172)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox20.TabIndex = 530
        Me.PictureBox20.TabStop = False
        '
        'PictureBox19
        '
        Me.PictureBox19.BackgroundImage = CType(resources.GetObject("PictureBox19.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox19.Image = CType(resources.GetObject("PictureBox19.Image"), System.Drawing.Image)
        Me.PictureBox19.Location = New System.Drawing.Point(32, 172)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox19.TabIndex = 529
        Me.PictureBox19.TabStop = False
        '
        'PictureBox18
        '
        Me.PictureBox18.BackgroundImage = CType(resources.GetObject("PictureBox18.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(200, 37)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox18.TabIndex = 528
        Me.PictureBox18.TabStop = False
        '
        'PictureBox17
        '
        Me.PictureBox17.BackgroundImage = CType(resources.GetObject("PictureBox17.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(32, 142)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox17.TabIndex = 527
        Me.PictureBox17.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.BackgroundImage = CType(resources.GetObject("PictureBox16.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(32, 120)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox16.TabIndex = 526
        Me.PictureBox16.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.BackgroundImage = CType(resources.GetObject("PictureBox15.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(224, 120)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox15.TabIndex = 525
        Me.PictureBox15.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.BackgroundImage = CType(resources.GetObject("PictureBox14.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(224, 96)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox14.TabIndex = 524
        Me.PictureBox14.TabStop = False
        '
        'PictureBox13
        '
        Me.PictureBox13.BackgroundImage = CType(resources.GetObject("PictureBox13.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(32, 96)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox13.TabIndex = 523
        Me.PictureBox13.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.BackgroundImage = CType(resources.GetObject("PictureBox12.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(32, 69)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox12.TabIndex = 522
        Me.PictureBox12.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.BackgroundImage = CType(resources.GetObject("PictureBox10.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(32, 37)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox10.TabIndex = 521
        Me.PictureBox10.TabStop = False
        '
        'lb_disno
        '
        Me.lb_disno.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_disno.Location = New System.Drawing.Point(240, 16)
        Me.lb_disno.Name = "lb_disno"
        Me.lb_disno.Size = New System.Drawing.Size(8, 8)
        Me.lb_disno.TabIndex = 520
        '
        'rb_dec
        '
        Me.rb_dec.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_dec.Location = New System.Drawing.Point(304, 33)
        Me.rb_dec.Name = "rb_dec"
        Me.rb_dec.Size = New System.Drawing.Size(48, 16)
        Me.rb_dec.TabIndex = 2
        Me.rb_dec.Text = "割引"
        '
        'rb_normal
        '
        Me.rb_normal.Checked = True
        Me.rb_normal.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb_normal.Location = New System.Drawing.Point(260, 33)
        Me.rb_normal.Name = "rb_normal"
        Me.rb_normal.Size = New System.Drawing.Size(48, 16)
        Me.rb_normal.TabIndex = 1
        Me.rb_normal.TabStop = True
        Me.rb_normal.Text = "通常"
        '
        'cmb_TANI
        '
        Me.cmb_TANI.BackColor = System.Drawing.Color.White
        Me.cmb_TANI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_TANI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_TANI.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_TANI.Location = New System.Drawing.Point(104, 136)
        Me.cmb_TANI.Name = "cmb_TANI"
        Me.cmb_TANI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_TANI.Size = New System.Drawing.Size(112, 20)
        Me.cmb_TANI.TabIndex = 9
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(40, 137)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(32, 18)
        Me.Label40.TabIndex = 518
        Me.Label40.Text = "単位"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_SURYO
        '
        Me.txt_SURYO.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SURYO.Location = New System.Drawing.Point(272, 115)
        Me.txt_SURYO.MaxLength = 14
        Me.txt_SURYO.Name = "txt_SURYO"
        Me.txt_SURYO.Size = New System.Drawing.Size(112, 21)
        Me.txt_SURYO.TabIndex = 8
        Me.txt_SURYO.Text = ""
        Me.txt_SURYO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(232, 112)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(40, 25)
        Me.Label39.TabIndex = 517
        Me.Label39.Text = "数量"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_BAIKA
        '
        Me.txt_BAIKA.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_BAIKA.Location = New System.Drawing.Point(104, 115)
        Me.txt_BAIKA.MaxLength = 14
        Me.txt_BAIKA.Name = "txt_BAIKA"
        Me.txt_BAIKA.Size = New System.Drawing.Size(112, 21)
        Me.txt_BAIKA.TabIndex = 7
        Me.txt_BAIKA.Text = ""
        Me.txt_BAIKA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(40, 112)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(64, 25)
        Me.Label38.TabIndex = 516
        Me.Label38.Text = "販売価格"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_TEIKA
        '
        Me.txt_TEIKA.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_TEIKA.Location = New System.Drawing.Point(272, 91)
        Me.txt_TEIKA.MaxLength = 14
        Me.txt_TEIKA.Name = "txt_TEIKA"
        Me.txt_TEIKA.Size = New System.Drawing.Size(112, 21)
        Me.txt_TEIKA.TabIndex = 6
        Me.txt_TEIKA.Text = ""
        Me.txt_TEIKA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(232, 88)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(40, 25)
        Me.Label37.TabIndex = 515
        Me.Label37.Text = "定価"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_GENKA
        '
        Me.txt_GENKA.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_GENKA.Location = New System.Drawing.Point(104, 91)
        Me.txt_GENKA.MaxLength = 14
        Me.txt_GENKA.Name = "txt_GENKA"
        Me.txt_GENKA.Size = New System.Drawing.Size(112, 21)
        Me.txt_GENKA.TabIndex = 5
        Me.txt_GENKA.Text = ""
        Me.txt_GENKA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(40, 88)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(40, 25)
        Me.Label36.TabIndex = 514
        Me.Label36.Text = "原価"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(208, 33)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 16)
        Me.Label12.TabIndex = 512
        Me.Label12.Text = "売上区分"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_MEMO2
        '
        Me.txt_MEMO2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_MEMO2.Location = New System.Drawing.Point(272, 168)
        Me.txt_MEMO2.Multiline = True
        Me.txt_MEMO2.Name = "txt_MEMO2"
        Me.txt_MEMO2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_MEMO2.Size = New System.Drawing.Size(112, 56)
        Me.txt_MEMO2.TabIndex = 11
        Me.txt_MEMO2.Text = ""
        '
        'txt_MEMO1
        '
        Me.txt_MEMO1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_MEMO1.Location = New System.Drawing.Point(104, 168)
        Me.txt_MEMO1.Multiline = True
        Me.txt_MEMO1.Name = "txt_MEMO1"
        Me.txt_MEMO1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_MEMO1.Size = New System.Drawing.Size(112, 56)
        Me.txt_MEMO1.TabIndex = 10
        Me.txt_MEMO1.Text = ""
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(232, 168)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 16)
        Me.Label11.TabIndex = 508
        Me.Label11.Text = "メモ2"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(40, 168)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 506
        Me.Label10.Text = "メモ1"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_ITEM_NAME
        '
        Me.txt_ITEM_NAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ITEM_NAME.Location = New System.Drawing.Point(104, 64)
        Me.txt_ITEM_NAME.MaxLength = 64
        Me.txt_ITEM_NAME.Name = "txt_ITEM_NAME"
        Me.txt_ITEM_NAME.Size = New System.Drawing.Size(280, 19)
        Me.txt_ITEM_NAME.TabIndex = 4
        Me.txt_ITEM_NAME.Text = ""
        '
        'TXT_ITEM_ID
        '
        Me.TXT_ITEM_ID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_ITEM_ID.Location = New System.Drawing.Point(104, 32)
        Me.TXT_ITEM_ID.MaxLength = 32
        Me.TXT_ITEM_ID.Name = "TXT_ITEM_ID"
        Me.TXT_ITEM_ID.Size = New System.Drawing.Size(88, 19)
        Me.TXT_ITEM_ID.TabIndex = 0
        Me.TXT_ITEM_ID.Text = ""
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(40, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 502
        Me.Label9.Text = "項目名"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(40, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 501
        Me.Label8.Text = "商品コード"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_cancel
        '
        Me.btn_cancel.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cancel.ForeColor = System.Drawing.Color.White
        Me.btn_cancel.Image = CType(resources.GetObject("btn_cancel.Image"), System.Drawing.Image)
        Me.btn_cancel.Location = New System.Drawing.Point(264, 264)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 23)
        Me.btn_cancel.TabIndex = 14
        Me.btn_cancel.Text = "キャンセル"
        '
        'btn_Edit
        '
        Me.btn_Edit.BackColor = System.Drawing.Color.Transparent
        Me.btn_Edit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Edit.ForeColor = System.Drawing.Color.White
        Me.btn_Edit.Image = CType(resources.GetObject("btn_Edit.Image"), System.Drawing.Image)
        Me.btn_Edit.Location = New System.Drawing.Point(96, 264)
        Me.btn_Edit.Name = "btn_Edit"
        Me.btn_Edit.Size = New System.Drawing.Size(80, 23)
        Me.btn_Edit.TabIndex = 12
        Me.btn_Edit.Text = "OK"
        '
        'btn_del
        '
        Me.btn_del.BackColor = System.Drawing.Color.Transparent
        Me.btn_del.BackgroundImage = CType(resources.GetObject("btn_del.BackgroundImage"), System.Drawing.Image)
        Me.btn_del.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_del.ForeColor = System.Drawing.Color.White
        Me.btn_del.Image = CType(resources.GetObject("btn_del.Image"), System.Drawing.Image)
        Me.btn_del.Location = New System.Drawing.Point(180, 264)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(80, 23)
        Me.btn_del.TabIndex = 13
        Me.btn_del.Text = "削除"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(376, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 537
        Me.Label1.Text = "%"
        '
        'rb_other
        '
        Me.rb_other.Location = New System.Drawing.Point(344, 29)
        Me.rb_other.Name = "rb_other"
        Me.rb_other.Size = New System.Drawing.Size(56, 24)
        Me.rb_other.TabIndex = 3
        Me.rb_other.Text = "その他"
        '
        'ForSelectProduct
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(410, 311)
        Me.Controls.Add(Me.rb_other)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn_del)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_Edit)
        Me.Controls.Add(Me.PictureBox22)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.lab_KAKE)
        Me.Controls.Add(Me.PictureBox20)
        Me.Controls.Add(Me.PictureBox19)
        Me.Controls.Add(Me.PictureBox18)
        Me.Controls.Add(Me.PictureBox17)
        Me.Controls.Add(Me.PictureBox16)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.PictureBox13)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.lb_disno)
        Me.Controls.Add(Me.rb_dec)
        Me.Controls.Add(Me.rb_normal)
        Me.Controls.Add(Me.txt_SURYO)
        Me.Controls.Add(Me.txt_BAIKA)
        Me.Controls.Add(Me.txt_TEIKA)
        Me.Controls.Add(Me.txt_GENKA)
        Me.Controls.Add(Me.txt_MEMO2)
        Me.Controls.Add(Me.txt_MEMO1)
        Me.Controls.Add(Me.txt_ITEM_NAME)
        Me.Controls.Add(Me.TXT_ITEM_ID)
        Me.Controls.Add(Me.cmb_TANI)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForSelectProduct"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
