Partial Class ForAnaly
    Inherits System.Windows.Forms.Form

    Friend WithEvents Pb_help_2 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_help_3 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_help_1 As System.Windows.Forms.PictureBox
    Friend WithEvents rb_employee As System.Windows.Forms.RadioButton
    Friend WithEvents rb_customer As System.Windows.Forms.RadioButton
    Friend WithEvents CKB_S_DATE As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents dtp_S_DATE_TO As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_S_DATE_FROM As System.Windows.Forms.DateTimePicker
    Friend WithEvents rb_action_2 As System.Windows.Forms.RadioButton
End Class
