Partial Public Class ForDmevent
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmb_RECV As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmb_CALL_VAL As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents dtp_CALL_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmb_CALL_KUBUN As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents gb_action As System.Windows.Forms.GroupBox
    Friend WithEvents rdb_have As System.Windows.Forms.RadioButton
    Friend WithEvents rdb_no As System.Windows.Forms.RadioButton
    Friend WithEvents txt_MEMO_ACTION As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtp_ACT_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmb_SALES_ACT As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gb_business As System.Windows.Forms.GroupBox
    Friend WithEvents txt_MEMO_BUSINESS As System.Windows.Forms.TextBox
    Friend WithEvents txt_B_NAME As System.Windows.Forms.TextBox
    Friend WithEvents cmb_B_JUCHU As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents dtp_B_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmb_B_STATUS As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents gb_step3 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_information As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_select_step4 As System.Windows.Forms.Button
    Friend WithEvents btn_cancel_step3 As System.Windows.Forms.Button
    Friend WithEvents gb_step4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents dg_customer As System.Windows.Forms.DataGrid
    Friend WithEvents btn_getcustomer As System.Windows.Forms.Button
    Friend WithEvents btn_step2 As System.Windows.Forms.Button
End Class
