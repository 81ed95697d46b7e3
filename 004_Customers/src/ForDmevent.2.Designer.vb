Partial Class ForDmevent
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn_cancel_step1 As System.Windows.Forms.Button
    Friend WithEvents btn_customer_read As System.Windows.Forms.Button
    Friend WithEvents btn_cancel_step4 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmb_employee_call As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_employee_vist As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_employee_action As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_employee_business As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents btn_print_view As System.Windows.Forms.Button
    Friend WithEvents cmb_PRINT_NAME As System.Windows.Forms.ComboBox
    Friend WithEvents pb_1 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_2 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents pb_4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents dtp_vist_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmb_event As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents pBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btn_return_1 As System.Windows.Forms.Button
    Friend WithEvents btn_return_2 As System.Windows.Forms.Button
    Friend WithEvents pbar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents btn_edit_event As System.Windows.Forms.Button
    Friend WithEvents pb_help_out As System.Windows.Forms.PictureBox
End Class
