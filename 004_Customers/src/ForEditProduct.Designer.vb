<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForEditProduct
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

    Friend WithEvents PictureBox33 As System.Windows.Forms.PictureBox
    Friend WithEvents cmb_TANI As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents PictureBox32 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_SURYO As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents PictureBox31 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_BAIKA As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents PictureBox30 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_TEIKA As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents PictureBox29 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_GENKA As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cmb_ITEM_CATEGORY3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cmb_ITEM_CATEGORY2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_ITEM_NAME As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cmb_ITEM_CATEGORY1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents btn_del As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Edit As System.Windows.Forms.Button
    Friend WithEvents lab_234234 As System.Windows.Forms.Label
    Friend WithEvents lab_KAKE As System.Windows.Forms.Label
    Friend WithEvents txt_ITEM_NO As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForEditProduct))
        Me.PictureBox33 = New System.Windows.Forms.PictureBox
        Me.cmb_TANI = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.PictureBox32 = New System.Windows.Forms.PictureBox
        Me.txt_SURYO = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.PictureBox31 = New System.Windows.Forms.PictureBox
        Me.txt_BAIKA = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.PictureBox30 = New System.Windows.Forms.PictureBox
        Me.txt_TEIKA = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.PictureBox29 = New System.Windows.Forms.PictureBox
        Me.txt_GENKA = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.cmb_ITEM_CATEGORY3 = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.cmb_ITEM_CATEGORY2 = New System.Windows.Forms.ComboBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.txt_ITEM_NAME = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.cmb_ITEM_CATEGORY1 = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.btn_del = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.btn_Edit = New System.Windows.Forms.Button
        Me.lab_234234 = New System.Windows.Forms.Label
        Me.lab_KAKE = New System.Windows.Forms.Label
        Me.txt_ITEM_NO = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'PictureBox33
        '
        Me.PictureBox33.BackgroundImage = CType(resources.GetObject("PictureBox33.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox33.Image = CType(resources.GetObject("PictureBox33.Image"), System.Drawing.Image)
        Me.PictureBox33.Location = New System.Drawing.Point(48, 190)
        Me.PictureBox33.Name = "PictureBox33"
        Me.PictureBox33.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox33.TabIndex = 435
        Me.PictureBox33.TabStop = False
        '
        'cmb_TANI
        '
        Me.cmb_TANI.BackColor = System.Drawing.Color.White
        Me.cmb_TANI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_TANI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_TANI.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_TANI.Location = New System.Drawing.Point(120, 184)
        Me.cmb_TANI.Name = "cmb_TANI"
        Me.cmb_TANI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_TANI.Size = New System.Drawing.Size(96, 20)
        Me.cmb_TANI.TabIndex = 9
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(56, 182)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(32, 25)
        Me.Label40.TabIndex = 434
        Me.Label40.Text = "単位"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox32
        '
        Me.PictureBox32.BackgroundImage = CType(resources.GetObject("PictureBox32.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox32.Image = CType(resources.GetObject("PictureBox32.Image"), System.Drawing.Image)
        Me.PictureBox32.Location = New System.Drawing.Point(224, 168)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox32.TabIndex = 433
        Me.PictureBox32.TabStop = False
        '
        'txt_SURYO
        '
        Me.txt_SURYO.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_SURYO.Location = New System.Drawing.Point(264, 163)
        Me.txt_SURYO.MaxLength = 14
        Me.txt_SURYO.Name = "txt_SURYO"
        Me.txt_SURYO.Size = New System.Drawing.Size(96, 21)
        Me.txt_SURYO.TabIndex = 8
        Me.txt_SURYO.Text = ""
        Me.txt_SURYO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(232, 160)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(40, 25)
        Me.Label39.TabIndex = 432
        Me.Label39.Text = "数量"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox31
        '
        Me.PictureBox31.BackgroundImage = CType(resources.GetObject("PictureBox31.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox31.Image = CType(resources.GetObject("PictureBox31.Image"), System.Drawing.Image)
        Me.PictureBox31.Location = New System.Drawing.Point(48, 168)
        Me.PictureBox31.Name = "PictureBox31"
        Me.PictureBox31.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox31.TabIndex = 431
        Me.PictureBox31.TabStop = False
        '
        'txt_BAIKA
        '
        Me.txt_BAIKA.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_BAIKA.Location = New System.Drawing.Point(120, 163)
        Me.txt_BAIKA.MaxLength = 14
        Me.txt_BAIKA.Name = "txt_BAIKA"
        Me.txt_BAIKA.Size = New System.Drawing.Size(96, 21)
        Me.txt_BAIKA.TabIndex = 7
        Me.txt_BAIKA.Text = ""
        Me.txt_BAIKA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(56, 160)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(64, 25)
        Me.Label38.TabIndex = 430
        Me.Label38.Text = "販売価格"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox30
        '
        Me.PictureBox30.BackgroundImage = CType(resources.GetObject("PictureBox30.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox30.Image = CType(resources.GetObject("PictureBox30.Image"), System.Drawing.Image)
        Me.PictureBox30.Location = New System.Drawing.Point(224, 148)
        Me.PictureBox30.Name = "PictureBox30"
        Me.PictureBox30.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox30.TabIndex = 429
        Me.PictureBox30.TabStop = False
        '
        'txt_TEIKA
        '
        Me.txt_TEIKA.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_TEIKA.Location = New System.Drawing.Point(264, 143)
        Me.txt_TEIKA.MaxLength = 14
        Me.txt_TEIKA.Name = "txt_TEIKA"
        Me.txt_TEIKA.Size = New System.Drawing.Size(96, 21)
        Me.txt_TEIKA.TabIndex = 6
        Me.txt_TEIKA.Text = ""
        Me.txt_TEIKA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("MS Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(232, 144)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(40, 16)
        Me.Label37.TabIndex = 428
        Me.Label37.Text = "定価"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox29
        '
        Me.PictureBox29.BackgroundImage = CType(resources.GetObject("PictureBox29.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox29.Image = CType(resources.GetObject("PictureBox29.Image"), System.Drawing.Image)
        Me.PictureBox29.Location = New System.Drawing.Point(48, 148)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox29.TabIndex = 427
        Me.PictureBox29.TabStop = False
        '
        'txt_GENKA
        '
        Me.txt_GENKA.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_GENKA.Location = New System.Drawing.Point(120, 143)
        Me.txt_GENKA.MaxLength = 14
        Me.txt_GENKA.Name = "txt_GENKA"
        Me.txt_GENKA.Size = New System.Drawing.Size(96, 21)
        Me.txt_GENKA.TabIndex = 5
        Me.txt_GENKA.Text = ""
        Me.txt_GENKA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(56, 144)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(40, 16)
        Me.Label36.TabIndex = 426
        Me.Label36.Text = "原価"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_ITEM_CATEGORY3
        '
        Me.cmb_ITEM_CATEGORY3.BackColor = System.Drawing.Color.White
        Me.cmb_ITEM_CATEGORY3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ITEM_CATEGORY3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_ITEM_CATEGORY3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_ITEM_CATEGORY3.Location = New System.Drawing.Point(160, 112)
        Me.cmb_ITEM_CATEGORY3.Name = "cmb_ITEM_CATEGORY3"
        Me.cmb_ITEM_CATEGORY3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ITEM_CATEGORY3.Size = New System.Drawing.Size(136, 20)
        Me.cmb_ITEM_CATEGORY3.TabIndex = 4
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(56, 112)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(104, 25)
        Me.Label35.TabIndex = 424
        Me.Label35.Text = "商品カテゴリー小"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_ITEM_CATEGORY2
        '
        Me.cmb_ITEM_CATEGORY2.BackColor = System.Drawing.Color.White
        Me.cmb_ITEM_CATEGORY2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ITEM_CATEGORY2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_ITEM_CATEGORY2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_ITEM_CATEGORY2.Location = New System.Drawing.Point(160, 88)
        Me.cmb_ITEM_CATEGORY2.Name = "cmb_ITEM_CATEGORY2"
        Me.cmb_ITEM_CATEGORY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ITEM_CATEGORY2.Size = New System.Drawing.Size(136, 20)
        Me.cmb_ITEM_CATEGORY2.TabIndex = 3
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(56, 88)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(104, 25)
        Me.Label34.TabIndex = 422
        Me.Label34.Text = "商品カテゴリー中"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox8
        '
        Me.PictureBox8.BackgroundImage = CType(resources.GetObject("PictureBox8.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(48, 72)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox8.TabIndex = 421
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.BackgroundImage = CType(resources.GetObject("PictureBox9.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(48, 44)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox9.TabIndex = 420
        Me.PictureBox9.TabStop = False
        '
        'txt_ITEM_NAME
        '
        Me.txt_ITEM_NAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ITEM_NAME.Location = New System.Drawing.Point(120, 40)
        Me.txt_ITEM_NAME.MaxLength = 64
        Me.txt_ITEM_NAME.Name = "txt_ITEM_NAME"
        Me.txt_ITEM_NAME.Size = New System.Drawing.Size(176, 19)
        Me.txt_ITEM_NAME.TabIndex = 1
        Me.txt_ITEM_NAME.Text = ""
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(56, 40)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(56, 16)
        Me.Label32.TabIndex = 419
        Me.Label32.Text = "商品名"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_ITEM_CATEGORY1
        '
        Me.cmb_ITEM_CATEGORY1.BackColor = System.Drawing.Color.White
        Me.cmb_ITEM_CATEGORY1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ITEM_CATEGORY1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_ITEM_CATEGORY1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmb_ITEM_CATEGORY1.Location = New System.Drawing.Point(160, 64)
        Me.cmb_ITEM_CATEGORY1.Name = "cmb_ITEM_CATEGORY1"
        Me.cmb_ITEM_CATEGORY1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ITEM_CATEGORY1.Size = New System.Drawing.Size(136, 20)
        Me.cmb_ITEM_CATEGORY1.TabIndex = 2
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(56, 64)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(104, 25)
        Me.Label33.TabIndex = 418
        Me.Label33.Text = "商品カテゴリー大"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_del
        '
        Me.btn_del.BackColor = System.Drawing.Color.Transparent
        Me.btn_del.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_del.ForeColor = System.Drawing.Color.White
        Me.btn_del.Image = CType(resources.GetObject("btn_del.Image"), System.Drawing.Image)
        Me.btn_del.Location = New System.Drawing.Point(160, 232)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(80, 23)
        Me.btn_del.TabIndex = 12
        Me.btn_del.Text = "削除"
        '
        'btn_cancel
        '
        Me.btn_cancel.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cancel.ForeColor = System.Drawing.Color.White
        Me.btn_cancel.Image = CType(resources.GetObject("btn_cancel.Image"), System.Drawing.Image)
        Me.btn_cancel.Location = New System.Drawing.Point(242, 232)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 23)
        Me.btn_cancel.TabIndex = 13
        Me.btn_cancel.Text = "キャンセル"
        '
        'btn_Edit
        '
        Me.btn_Edit.BackColor = System.Drawing.Color.Transparent
        Me.btn_Edit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Edit.ForeColor = System.Drawing.Color.White
        Me.btn_Edit.Image = CType(resources.GetObject("btn_Edit.Image"), System.Drawing.Image)
        Me.btn_Edit.Location = New System.Drawing.Point(78, 232)
        Me.btn_Edit.Name = "btn_Edit"
        Me.btn_Edit.Size = New System.Drawing.Size(80, 23)
        Me.btn_Edit.TabIndex = 11
        Me.btn_Edit.Text = "OK"
        '
        'lab_234234
        '
        Me.lab_234234.Location = New System.Drawing.Point(232, 182)
        Me.lab_234234.Name = "lab_234234"
        Me.lab_234234.Size = New System.Drawing.Size(32, 25)
        Me.lab_234234.TabIndex = 440
        Me.lab_234234.Text = "掛率"
        Me.lab_234234.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_KAKE
        '
        Me.lab_KAKE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_KAKE.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_KAKE.Location = New System.Drawing.Point(264, 184)
        Me.lab_KAKE.Name = "lab_KAKE"
        Me.lab_KAKE.Size = New System.Drawing.Size(80, 20)
        Me.lab_KAKE.TabIndex = 441
        Me.lab_KAKE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_ITEM_NO
        '
        Me.txt_ITEM_NO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ITEM_NO.Location = New System.Drawing.Point(120, 16)
        Me.txt_ITEM_NO.MaxLength = 32
        Me.txt_ITEM_NO.Name = "txt_ITEM_NO"
        Me.txt_ITEM_NO.Size = New System.Drawing.Size(104, 19)
        Me.txt_ITEM_NO.TabIndex = 0
        Me.txt_ITEM_NO.Text = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(48, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox1.TabIndex = 444
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(56, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 443
        Me.Label1.Text = "商品No"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(344, 187)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 16)
        Me.Label9.TabIndex = 507
        Me.Label9.Text = "%"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(224, 191)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox2.TabIndex = 508
        Me.PictureBox2.TabStop = False
        '
        'ForEditProduct
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(386, 287)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txt_ITEM_NO)
        Me.Controls.Add(Me.txt_SURYO)
        Me.Controls.Add(Me.txt_BAIKA)
        Me.Controls.Add(Me.txt_TEIKA)
        Me.Controls.Add(Me.txt_GENKA)
        Me.Controls.Add(Me.txt_ITEM_NAME)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lab_KAKE)
        Me.Controls.Add(Me.lab_234234)
        Me.Controls.Add(Me.btn_del)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_Edit)
        Me.Controls.Add(Me.PictureBox33)
        Me.Controls.Add(Me.cmb_TANI)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.PictureBox32)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.PictureBox31)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.PictureBox30)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.PictureBox29)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.cmb_ITEM_CATEGORY3)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.cmb_ITEM_CATEGORY2)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.cmb_ITEM_CATEGORY1)
        Me.Controls.Add(Me.Label33)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForEditProduct"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

End Class
