Partial Class ForEditCustomer
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btn_del As System.Windows.Forms.Button
    Friend WithEvents btn_v_false As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Edit As System.Windows.Forms.Button
    Friend WithEvents cmb_ACTION As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_DELETE As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_C_STATUS As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox23 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox24 As System.Windows.Forms.PictureBox
    Friend WithEvents tp_basic As System.Windows.Forms.TabPage
    Friend WithEvents tp_categroy As System.Windows.Forms.TabPage
    Friend WithEvents ckb_canemail As System.Windows.Forms.CheckBox
    Friend WithEvents btn_select_postcode As System.Windows.Forms.Button
    Friend WithEvents Pb_help As System.Windows.Forms.PictureBox
End Class
