<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Forlogin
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmb_employee As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_PASSWORD As System.Windows.Forms.TextBox
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmb_employee = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_PASSWORD = New System.Windows.Forms.TextBox
        Me.btn_ok = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 10.5!)
        Me.Label1.Location = New System.Drawing.Point(24, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.Text = "社員"
        '
        'cmb_employee
        '
        Me.cmb_employee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_employee.Font = New System.Drawing.Font("MS UI Gothic", 10.5!)
        Me.cmb_employee.Location = New System.Drawing.Point(120, 24)
        Me.cmb_employee.Name = "cmb_employee"
        Me.cmb_employee.Size = New System.Drawing.Size(200, 22)
        Me.cmb_employee.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 10.5!)
        Me.Label2.Location = New System.Drawing.Point(24, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.Text = "パスワード"
        '
        'txt_PASSWORD
        '
        Me.txt_PASSWORD.Font = New System.Drawing.Font("MS UI Gothic", 10.5!)
        Me.txt_PASSWORD.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_PASSWORD.Location = New System.Drawing.Point(120, 60)
        Me.txt_PASSWORD.MaxLength = 20
        Me.txt_PASSWORD.Name = "txt_PASSWORD"
        Me.txt_PASSWORD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_PASSWORD.Size = New System.Drawing.Size(200, 21)
        Me.txt_PASSWORD.TabIndex = 1
        '
        'btn_ok
        '
        Me.btn_ok.Font = New System.Drawing.Font("MS UI Gothic", 10.5!)
        Me.btn_ok.Location = New System.Drawing.Point(120, 104)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(95, 30)
        Me.btn_ok.TabIndex = 2
        Me.btn_ok.Text = "ログイン"
        '
        'btn_cancel
        '
        Me.btn_cancel.Font = New System.Drawing.Font("MS UI Gothic", 10.5!)
        Me.btn_cancel.Location = New System.Drawing.Point(225, 104)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(95, 30)
        Me.btn_cancel.TabIndex = 3
        Me.btn_cancel.Text = "終了"
        '
        'Forlogin
        '
        Me.CancelButton = Me.btn_cancel
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(350, 156)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.txt_PASSWORD)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmb_employee)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Forlogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   ログイン"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
