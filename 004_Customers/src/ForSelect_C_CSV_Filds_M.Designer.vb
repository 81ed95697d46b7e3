<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForSelect_C_CSV_Filds_M
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents btn_move_one As System.Windows.Forms.Button
    Friend WithEvents btn_move_all As System.Windows.Forms.Button
    Friend WithEvents btn_del_one As System.Windows.Forms.Button
    Friend WithEvents btn_del_all As System.Windows.Forms.Button
    Friend WithEvents btn_asc As System.Windows.Forms.Button
    Friend WithEvents btn_dec As System.Windows.Forms.Button
    Friend WithEvents btn_output As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_clear As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_C_OUT_MENO As System.Windows.Forms.TextBox
    Friend WithEvents cmb_C_OUT_NAME As System.Windows.Forms.ComboBox
    Friend WithEvents btn_del As System.Windows.Forms.Button
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lb_filds_list As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents lb_select_filds As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cb_csv As System.Windows.Forms.CheckBox

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForSelect_C_CSV_Filds_M))
        Me.btn_move_one = New System.Windows.Forms.Button
        Me.btn_move_all = New System.Windows.Forms.Button
        Me.btn_del_one = New System.Windows.Forms.Button
        Me.btn_del_all = New System.Windows.Forms.Button
        Me.btn_asc = New System.Windows.Forms.Button
        Me.btn_dec = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.btn_output = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btn_clear = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_C_OUT_MENO = New System.Windows.Forms.TextBox
        Me.cmb_C_OUT_NAME = New System.Windows.Forms.ComboBox
        Me.btn_del = New System.Windows.Forms.Button
        Me.btn_ok = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.lb_filds_list = New System.Windows.Forms.ListBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.lb_select_filds = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cb_csv = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btn_move_one
        '
        Me.btn_move_one.BackColor = System.Drawing.Color.Transparent
        Me.btn_move_one.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_move_one.ForeColor = System.Drawing.Color.White
        Me.btn_move_one.Image = CType(resources.GetObject("btn_move_one.Image"), System.Drawing.Image)
        Me.btn_move_one.Location = New System.Drawing.Point(195, 256)
        Me.btn_move_one.Name = "btn_move_one"
        Me.btn_move_one.Size = New System.Drawing.Size(75, 22)
        Me.btn_move_one.TabIndex = 6
        Me.btn_move_one.Text = ">"
        '
        'btn_move_all
        '
        Me.btn_move_all.BackColor = System.Drawing.Color.Transparent
        Me.btn_move_all.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_move_all.ForeColor = System.Drawing.Color.White
        Me.btn_move_all.Image = CType(resources.GetObject("btn_move_all.Image"), System.Drawing.Image)
        Me.btn_move_all.Location = New System.Drawing.Point(195, 288)
        Me.btn_move_all.Name = "btn_move_all"
        Me.btn_move_all.Size = New System.Drawing.Size(75, 22)
        Me.btn_move_all.TabIndex = 7
        Me.btn_move_all.Text = ">>"
        '
        'btn_del_one
        '
        Me.btn_del_one.BackColor = System.Drawing.Color.Transparent
        Me.btn_del_one.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_del_one.ForeColor = System.Drawing.Color.White
        Me.btn_del_one.Image = CType(resources.GetObject("btn_del_one.Image"), System.Drawing.Image)
        Me.btn_del_one.Location = New System.Drawing.Point(195, 352)
        Me.btn_del_one.Name = "btn_del_one"
        Me.btn_del_one.Size = New System.Drawing.Size(75, 22)
        Me.btn_del_one.TabIndex = 9
        Me.btn_del_one.Text = "<"
        '
        'btn_del_all
        '
        Me.btn_del_all.BackColor = System.Drawing.Color.Transparent
        Me.btn_del_all.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_del_all.ForeColor = System.Drawing.Color.White
        Me.btn_del_all.Image = CType(resources.GetObject("btn_del_all.Image"), System.Drawing.Image)
        Me.btn_del_all.Location = New System.Drawing.Point(195, 320)
        Me.btn_del_all.Name = "btn_del_all"
        Me.btn_del_all.Size = New System.Drawing.Size(75, 22)
        Me.btn_del_all.TabIndex = 8
        Me.btn_del_all.Text = "<<"
        '
        'btn_asc
        '
        Me.btn_asc.BackColor = System.Drawing.Color.Transparent
        Me.btn_asc.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_asc.ForeColor = System.Drawing.Color.White
        Me.btn_asc.Image = CType(resources.GetObject("btn_asc.Image"), System.Drawing.Image)
        Me.btn_asc.Location = New System.Drawing.Point(464, 272)
        Me.btn_asc.Name = "btn_asc"
        Me.btn_asc.Size = New System.Drawing.Size(32, 32)
        Me.btn_asc.TabIndex = 11
        Me.btn_asc.Text = "↑"
        '
        'btn_dec
        '
        Me.btn_dec.BackColor = System.Drawing.Color.Transparent
        Me.btn_dec.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_dec.ForeColor = System.Drawing.Color.White
        Me.btn_dec.Image = CType(resources.GetObject("btn_dec.Image"), System.Drawing.Image)
        Me.btn_dec.Location = New System.Drawing.Point(464, 328)
        Me.btn_dec.Name = "btn_dec"
        Me.btn_dec.Size = New System.Drawing.Size(32, 32)
        Me.btn_dec.TabIndex = 12
        Me.btn_dec.Text = "↓"
        '
        'btn_cancel
        '
        Me.btn_cancel.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel.BackgroundImage = CType(resources.GetObject("btn_cancel.BackgroundImage"), System.Drawing.Image)
        Me.btn_cancel.ForeColor = System.Drawing.Color.White
        Me.btn_cancel.Location = New System.Drawing.Point(248, 464)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(96, 34)
        Me.btn_cancel.TabIndex = 14
        Me.btn_cancel.Text = "キャンセル"
        '
        'btn_output
        '
        Me.btn_output.BackColor = System.Drawing.Color.Transparent
        Me.btn_output.BackgroundImage = CType(resources.GetObject("btn_output.BackgroundImage"), System.Drawing.Image)
        Me.btn_output.ForeColor = System.Drawing.Color.White
        Me.btn_output.Location = New System.Drawing.Point(128, 464)
        Me.btn_output.Name = "btn_output"
        Me.btn_output.Size = New System.Drawing.Size(96, 34)
        Me.btn_output.TabIndex = 13
        Me.btn_output.Text = "CSV出力"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(488, 136)
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'btn_clear
        '
        Me.btn_clear.BackColor = System.Drawing.Color.Transparent
        Me.btn_clear.ForeColor = System.Drawing.Color.White
        Me.btn_clear.Image = CType(resources.GetObject("btn_clear.Image"), System.Drawing.Image)
        Me.btn_clear.Location = New System.Drawing.Point(208, 48)
        Me.btn_clear.Name = "btn_clear"
        Me.btn_clear.Size = New System.Drawing.Size(77, 32)
        Me.btn_clear.TabIndex = 2
        Me.btn_clear.Text = "クリア"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.Location = New System.Drawing.Point(32, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 282
        Me.Label2.Text = "メモ"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.Location = New System.Drawing.Point(32, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 281
        Me.Label1.Text = "名称"
        '
        'txt_C_OUT_MENO
        '
        Me.txt_C_OUT_MENO.Location = New System.Drawing.Point(64, 88)
        Me.txt_C_OUT_MENO.Multiline = True
        Me.txt_C_OUT_MENO.Name = "txt_C_OUT_MENO"
        Me.txt_C_OUT_MENO.Size = New System.Drawing.Size(384, 72)
        Me.txt_C_OUT_MENO.TabIndex = 1
        Me.txt_C_OUT_MENO.Text = ""
        '
        'cmb_C_OUT_NAME
        '
        Me.cmb_C_OUT_NAME.Location = New System.Drawing.Point(64, 56)
        Me.cmb_C_OUT_NAME.Name = "cmb_C_OUT_NAME"
        Me.cmb_C_OUT_NAME.Size = New System.Drawing.Size(120, 20)
        Me.cmb_C_OUT_NAME.TabIndex = 0
        '
        'btn_del
        '
        Me.btn_del.BackColor = System.Drawing.Color.Transparent
        Me.btn_del.ForeColor = System.Drawing.Color.White
        Me.btn_del.Image = CType(resources.GetObject("btn_del.Image"), System.Drawing.Image)
        Me.btn_del.Location = New System.Drawing.Point(368, 48)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(77, 32)
        Me.btn_del.TabIndex = 4
        Me.btn_del.Text = "削 除"
        '
        'btn_ok
        '
        Me.btn_ok.BackColor = System.Drawing.Color.Transparent
        Me.btn_ok.ForeColor = System.Drawing.Color.White
        Me.btn_ok.Image = CType(resources.GetObject("btn_ok.Image"), System.Drawing.Image)
        Me.btn_ok.Location = New System.Drawing.Point(288, 48)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(77, 32)
        Me.btn_ok.TabIndex = 3
        Me.btn_ok.Text = "追 加"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(8, 176)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(184, 288)
        Me.PictureBox2.TabIndex = 283
        Me.PictureBox2.TabStop = False
        '
        'lb_filds_list
        '
        Me.lb_filds_list.ItemHeight = 12
        Me.lb_filds_list.Location = New System.Drawing.Point(16, 192)
        Me.lb_filds_list.Name = "lb_filds_list"
        Me.lb_filds_list.Size = New System.Drawing.Size(162, 268)
        Me.lb_filds_list.TabIndex = 5
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(280, 176)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(184, 288)
        Me.PictureBox3.TabIndex = 285
        Me.PictureBox3.TabStop = False
        '
        'lb_select_filds
        '
        Me.lb_select_filds.ItemHeight = 12
        Me.lb_select_filds.Location = New System.Drawing.Point(288, 192)
        Me.lb_select_filds.Name = "lb_select_filds"
        Me.lb_select_filds.Size = New System.Drawing.Size(162, 268)
        Me.lb_select_filds.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.Location = New System.Drawing.Point(16, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 286
        Me.Label3.Text = "フィールド選択"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.Location = New System.Drawing.Point(288, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 287
        Me.Label4.Text = "対象フィールド"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Image = CType(resources.GetObject("Label5.Image"), System.Drawing.Image)
        Me.Label5.Location = New System.Drawing.Point(16, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 23)
        Me.Label5.TabIndex = 288
        Me.Label5.Text = "フィールド設定"
        '
        'cb_csv
        '
        Me.cb_csv.BackColor = System.Drawing.Color.Transparent
        Me.cb_csv.Location = New System.Drawing.Point(32, 8)
        Me.cb_csv.Name = "cb_csv"
        Me.cb_csv.Size = New System.Drawing.Size(176, 16)
        Me.cb_csv.TabIndex = 15
        Me.cb_csv.Text = "データ1行目は項目名を指定"
        '
        'ForSelect_C_CSV_Filds_M
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(512, 503)
        Me.Controls.Add(Me.cb_csv)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lb_select_filds)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.lb_filds_list)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.btn_clear)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_C_OUT_MENO)
        Me.Controls.Add(Me.cmb_C_OUT_NAME)
        Me.Controls.Add(Me.btn_del)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_output)
        Me.Controls.Add(Me.btn_dec)
        Me.Controls.Add(Me.btn_asc)
        Me.Controls.Add(Me.btn_del_all)
        Me.Controls.Add(Me.btn_del_one)
        Me.Controls.Add(Me.btn_move_all)
        Me.Controls.Add(Me.btn_move_one)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForSelect_C_CSV_Filds_M"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   フィールド設定"
        Me.ResumeLayout(False)

    End Sub

End Class
