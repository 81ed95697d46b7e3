Partial Class ForSet
	Inherits System.Windows.Forms.Form

	Friend WithEvents btn_path_product As System.Windows.Forms.Button
	Friend WithEvents txt_product_path As System.Windows.Forms.TextBox
	Friend WithEvents btn_product_input As System.Windows.Forms.Button
	Friend WithEvents dg_product As System.Windows.Forms.DataGrid
	Friend WithEvents btn_addproduct As System.Windows.Forms.Button
	Friend WithEvents btn_read_product As System.Windows.Forms.Button
	Friend WithEvents dg_product_input As System.Windows.Forms.DataGrid
	Friend WithEvents PictureBox35 As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBox39 As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBox40 As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBox41 As System.Windows.Forms.PictureBox
	Friend WithEvents txt_TAX As System.Windows.Forms.TextBox
	Friend WithEvents Label44 As System.Windows.Forms.Label
	Friend WithEvents txt_TAX_NAME As System.Windows.Forms.TextBox
	Friend WithEvents Label47 As System.Windows.Forms.Label
	Friend WithEvents Label48 As System.Windows.Forms.Label
	Friend WithEvents Label49 As System.Windows.Forms.Label
	Friend WithEvents lb_tax_id As System.Windows.Forms.Label
	Friend WithEvents btn_deltax As System.Windows.Forms.Button
	Friend WithEvents btn_cleartax As System.Windows.Forms.Button
	Friend WithEvents btn_edittax As System.Windows.Forms.Button
	Friend WithEvents btn_addtax As System.Windows.Forms.Button
	Friend WithEvents dg_tax As System.Windows.Forms.DataGrid
	Friend WithEvents dtp_TAX_SDATE As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtp_TAX_EDATE As System.Windows.Forms.DateTimePicker
	Friend WithEvents tp_employee As System.Windows.Forms.TabPage
	Friend WithEvents tp_devent As System.Windows.Forms.TabPage
	Friend WithEvents tp_property As System.Windows.Forms.TabPage
	Friend WithEvents tp_tax As System.Windows.Forms.TabPage
	Friend WithEvents tp_customer As System.Windows.Forms.TabPage
	Friend WithEvents tp_product As System.Windows.Forms.TabPage
	Friend WithEvents btn_outproduct As System.Windows.Forms.Button
	Friend WithEvents Label33 As System.Windows.Forms.Label
	Friend WithEvents rb_1 As System.Windows.Forms.RadioButton
	Friend WithEvents rb_2 As System.Windows.Forms.RadioButton
	Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
	Friend WithEvents tp_mits_skyu As System.Windows.Forms.TabPage
	Friend WithEvents lb_id As System.Windows.Forms.Label
	Friend WithEvents rb_skyu As System.Windows.Forms.RadioButton
	Friend WithEvents rb_mits As System.Windows.Forms.RadioButton
	Friend WithEvents btn_read As System.Windows.Forms.Button
	Friend WithEvents btn_editexcel As System.Windows.Forms.Button
	Friend WithEvents btn_addexcel As System.Windows.Forms.Button
	Friend WithEvents btn_clearexcel As System.Windows.Forms.Button
	Friend WithEvents btn_delexcel As System.Windows.Forms.Button
	Friend WithEvents Label41 As System.Windows.Forms.Label

End Class
