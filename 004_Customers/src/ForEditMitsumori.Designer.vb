<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForEditMitsumori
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lab_M_NO As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_M_NAME As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_NOUHIN As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtp_NOUHIN_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmb_SHIHARAI As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtp_M_CREDATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtp_M_YUKOUDATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmb_EMPLOYEE As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txt_BIKOU As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btn_add_m As System.Windows.Forms.Button
    Friend WithEvents btn_edit_m As System.Windows.Forms.Button
    Friend WithEvents btn_csv As System.Windows.Forms.Button
    Friend WithEvents dg_mits_m As System.Windows.Forms.DataGrid
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lab_SUM_TOTAL As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lab_TAX_VAL As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lab_TAX As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lab_SUM_TOTAL_TAXIN As System.Windows.Forms.Label
    Friend WithEvents btn_skyu As System.Windows.Forms.Button
    Friend WithEvents btn_Edit As System.Windows.Forms.Button
    Friend WithEvents btn_del As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    'メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lab_M_NO = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_M_NAME = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txt_NOUHIN = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtp_NOUHIN_DATE = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmb_SHIHARAI = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.dtp_M_CREDATE = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.dtp_M_YUKOUDATE = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmb_EMPLOYEE = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txt_BIKOU = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.btn_add_m = New System.Windows.Forms.Button
        Me.btn_edit_m = New System.Windows.Forms.Button
        Me.btn_csv = New System.Windows.Forms.Button
        Me.dg_mits_m = New System.Windows.Forms.DataGrid
        Me.Label20 = New System.Windows.Forms.Label
        Me.lab_SUM_TOTAL = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.lab_TAX_VAL = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lab_TAX = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lab_SUM_TOTAL_TAXIN = New System.Windows.Forms.Label
        Me.btn_skyu = New System.Windows.Forms.Button
        Me.btn_Edit = New System.Windows.Forms.Button
        Me.btn_del = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        CType(Me.dg_mits_m, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 537
        Me.Label1.Text = "見積書No"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_M_NO
        '
        Me.lab_M_NO.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_M_NO.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_M_NO.Location = New System.Drawing.Point(104, 16)
        Me.lab_M_NO.Name = "lab_M_NO"
        Me.lab_M_NO.Size = New System.Drawing.Size(96, 20)
        Me.lab_M_NO.TabIndex = 720
        Me.lab_M_NO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(16, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 20)
        Me.Label2.TabIndex = 566
        Me.Label2.Text = "見積り案件名"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_M_NAME
        '
        Me.txt_M_NAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_M_NAME.Location = New System.Drawing.Point(104, 44)
        Me.txt_M_NAME.Name = "txt_M_NAME"
        Me.txt_M_NAME.MaxLength = 64
        Me.txt_M_NAME.Size = New System.Drawing.Size(320, 19)
        Me.txt_M_NAME.TabIndex = 0
        Me.txt_M_NAME.Text = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(16, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 20)
        Me.Label3.TabIndex = 592
        Me.Label3.Text = "納入場所"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_NOUHIN
        '
        Me.txt_NOUHIN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NOUHIN.Location = New System.Drawing.Point(104, 72)
        Me.txt_NOUHIN.Name = "txt_NOUHIN"
        Me.txt_NOUHIN.MaxLength = 64
        Me.txt_NOUHIN.Size = New System.Drawing.Size(320, 19)
        Me.txt_NOUHIN.TabIndex = 1
        Me.txt_NOUHIN.Text = ""
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(16, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 20)
        Me.Label4.TabIndex = 618
        Me.Label4.Text = "納期"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtp_NOUHIN_DATE
        '
        Me.dtp_NOUHIN_DATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_NOUHIN_DATE.Location = New System.Drawing.Point(104, 100)
        Me.dtp_NOUHIN_DATE.Name = "dtp_NOUHIN_DATE"
        Me.dtp_NOUHIN_DATE.Size = New System.Drawing.Size(128, 19)
        Me.dtp_NOUHIN_DATE.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(352, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 20)
        Me.Label5.TabIndex = 957
        Me.Label5.Text = "支払い方法"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_SHIHARAI
        '
        Me.cmb_SHIHARAI.BackColor = System.Drawing.Color.White
        Me.cmb_SHIHARAI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SHIHARAI.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_SHIHARAI.Location = New System.Drawing.Point(440, 100)
        Me.cmb_SHIHARAI.Name = "cmb_SHIHARAI"
        Me.cmb_SHIHARAI.Size = New System.Drawing.Size(128, 20)
        Me.cmb_SHIHARAI.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(16, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 20)
        Me.Label6.TabIndex = 647
        Me.Label6.Text = "作成日"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtp_M_CREDATE
        '
        Me.dtp_M_CREDATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_M_CREDATE.Location = New System.Drawing.Point(104, 128)
        Me.dtp_M_CREDATE.Name = "dtp_M_CREDATE"
        Me.dtp_M_CREDATE.Size = New System.Drawing.Size(128, 19)
        Me.dtp_M_CREDATE.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(352, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 20)
        Me.Label7.TabIndex = 984
        Me.Label7.Text = "有効期限"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dtp_M_YUKOUDATE
        '
        Me.dtp_M_YUKOUDATE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_M_YUKOUDATE.Location = New System.Drawing.Point(440, 128)
        Me.dtp_M_YUKOUDATE.Name = "dtp_M_YUKOUDATE"
        Me.dtp_M_YUKOUDATE.Size = New System.Drawing.Size(128, 19)
        Me.dtp_M_YUKOUDATE.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(16, 156)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 20)
        Me.Label8.TabIndex = 678
        Me.Label8.Text = "担当スタッフ"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_EMPLOYEE
        '
        Me.cmb_EMPLOYEE.BackColor = System.Drawing.Color.White
        Me.cmb_EMPLOYEE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_EMPLOYEE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_EMPLOYEE.Location = New System.Drawing.Point(104, 156)
        Me.cmb_EMPLOYEE.Name = "cmb_EMPLOYEE"
        Me.cmb_EMPLOYEE.Size = New System.Drawing.Size(128, 20)
        Me.cmb_EMPLOYEE.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(16, 184)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 20)
        Me.Label9.TabIndex = 702
        Me.Label9.Text = "備考"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_BIKOU
        '
        Me.txt_BIKOU.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_BIKOU.Location = New System.Drawing.Point(104, 184)
        Me.txt_BIKOU.Name = "txt_BIKOU"
        Me.txt_BIKOU.Multiline = True
        Me.txt_BIKOU.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_BIKOU.Size = New System.Drawing.Size(464, 40)
        Me.txt_BIKOU.TabIndex = 7
        Me.txt_BIKOU.Text = ""
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(16, 236)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 20)
        Me.Label10.TabIndex = 754
        Me.Label10.Text = "明細"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_add_m
        '
        Me.btn_add_m.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_add_m.Location = New System.Drawing.Point(312, 232)
        Me.btn_add_m.Name = "btn_add_m"
        Me.btn_add_m.Size = New System.Drawing.Size(80, 23)
        Me.btn_add_m.TabIndex = 8
        Me.btn_add_m.Text = "明細追加"
        '
        'btn_edit_m
        '
        Me.btn_edit_m.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_edit_m.Location = New System.Drawing.Point(394, 232)
        Me.btn_edit_m.Name = "btn_edit_m"
        Me.btn_edit_m.Size = New System.Drawing.Size(80, 23)
        Me.btn_edit_m.TabIndex = 9
        Me.btn_edit_m.Text = "明細修正"
        '
        'btn_csv
        '
        Me.btn_csv.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_csv.Location = New System.Drawing.Point(476, 232)
        Me.btn_csv.Name = "btn_csv"
        Me.btn_csv.Size = New System.Drawing.Size(80, 23)
        Me.btn_csv.TabIndex = 10
        Me.btn_csv.Text = "CSV出力"
        '
        'dg_mits_m
        '
        Me.dg_mits_m.BackgroundColor = System.Drawing.Color.Silver
        Me.dg_mits_m.CaptionVisible = False
        Me.dg_mits_m.DataMember = ""
        Me.dg_mits_m.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_mits_m.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_mits_m.Location = New System.Drawing.Point(16, 260)
        Me.dg_mits_m.Name = "dg_mits_m"
        Me.dg_mits_m.ReadOnly = True
        Me.dg_mits_m.Size = New System.Drawing.Size(640, 200)
        Me.dg_mits_m.TabIndex = 11
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(16, 472)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(40, 20)
        Me.Label20.TabIndex = 990
        Me.Label20.Text = "小計"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_SUM_TOTAL
        '
        Me.lab_SUM_TOTAL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_SUM_TOTAL.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_SUM_TOTAL.Location = New System.Drawing.Point(56, 472)
        Me.lab_SUM_TOTAL.Name = "lab_SUM_TOTAL"
        Me.lab_SUM_TOTAL.Size = New System.Drawing.Size(112, 20)
        Me.lab_SUM_TOTAL.TabIndex = 1128
        Me.lab_SUM_TOTAL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(184, 472)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 20)
        Me.Label21.TabIndex = 1161
        Me.Label21.Text = "税率(%)"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_TAX_VAL
        '
        Me.lab_TAX_VAL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_TAX_VAL.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_TAX_VAL.Location = New System.Drawing.Point(240, 472)
        Me.lab_TAX_VAL.Name = "lab_TAX_VAL"
        Me.lab_TAX_VAL.Size = New System.Drawing.Size(56, 20)
        Me.lab_TAX_VAL.TabIndex = 1312
        Me.lab_TAX_VAL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(312, 472)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 20)
        Me.Label22.TabIndex = 1287
        Me.Label22.Text = "消費税"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_TAX
        '
        Me.lab_TAX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_TAX.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_TAX.Location = New System.Drawing.Point(360, 472)
        Me.lab_TAX.Name = "lab_TAX"
        Me.lab_TAX.Size = New System.Drawing.Size(104, 20)
        Me.lab_TAX.TabIndex = 1432
        Me.lab_TAX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(480, 472)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 20)
        Me.Label23.TabIndex = 1458
        Me.Label23.Text = "合計(税込)"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_SUM_TOTAL_TAXIN
        '
        Me.lab_SUM_TOTAL_TAXIN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lab_SUM_TOTAL_TAXIN.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_SUM_TOTAL_TAXIN.Location = New System.Drawing.Point(544, 472)
        Me.lab_SUM_TOTAL_TAXIN.Name = "lab_SUM_TOTAL_TAXIN"
        Me.lab_SUM_TOTAL_TAXIN.Size = New System.Drawing.Size(112, 20)
        Me.lab_SUM_TOTAL_TAXIN.TabIndex = 1616
        Me.lab_SUM_TOTAL_TAXIN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btn_skyu
        '
        Me.btn_skyu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_skyu.Location = New System.Drawing.Point(16, 512)
        Me.btn_skyu.Name = "btn_skyu"
        Me.btn_skyu.Size = New System.Drawing.Size(96, 23)
        Me.btn_skyu.TabIndex = 12
        Me.btn_skyu.Text = "請求書作成"
        '
        'btn_Edit
        '
        Me.btn_Edit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Edit.Location = New System.Drawing.Point(412, 512)
        Me.btn_Edit.Name = "btn_Edit"
        Me.btn_Edit.Size = New System.Drawing.Size(80, 23)
        Me.btn_Edit.TabIndex = 13
        Me.btn_Edit.Text = "OK"
        '
        'btn_del
        '
        Me.btn_del.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_del.Location = New System.Drawing.Point(494, 512)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(80, 23)
        Me.btn_del.TabIndex = 14
        Me.btn_del.Text = "削除"
        '
        'btn_cancel
        '
        Me.btn_cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cancel.Location = New System.Drawing.Point(576, 512)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 23)
        Me.btn_cancel.TabIndex = 15
        Me.btn_cancel.Text = "キャンセル"
        '
        'ForEditMitsumori
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(672, 552)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lab_M_NO)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_M_NAME)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txt_NOUHIN)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtp_NOUHIN_DATE)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmb_SHIHARAI)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.dtp_M_CREDATE)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.dtp_M_YUKOUDATE)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmb_EMPLOYEE)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txt_BIKOU)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.btn_add_m)
        Me.Controls.Add(Me.btn_edit_m)
        Me.Controls.Add(Me.btn_csv)
        Me.Controls.Add(Me.dg_mits_m)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.lab_SUM_TOTAL)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.lab_TAX_VAL)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.lab_TAX)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.lab_SUM_TOTAL_TAXIN)
        Me.Controls.Add(Me.btn_skyu)
        Me.Controls.Add(Me.btn_Edit)
        Me.Controls.Add(Me.btn_del)
        Me.Controls.Add(Me.btn_cancel)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ForEditMitsumori"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.dg_mits_m, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
