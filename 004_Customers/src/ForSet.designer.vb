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
End Class
