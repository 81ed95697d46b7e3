<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForPrintFildSet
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

    Friend WithEvents lab_LABEL_NAME As System.Windows.Forms.Label
    Friend WithEvents lab_LABEL_SIZE As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rd_mm As System.Windows.Forms.RadioButton
    Friend WithEvents rd_inch As System.Windows.Forms.RadioButton
    Friend WithEvents dg_fild As System.Windows.Forms.DataGrid
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmb_FILD As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_LEFT As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_TOP As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_WIDTH As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_HEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents btn_add As System.Windows.Forms.Button
    Friend WithEvents btn_del As System.Windows.Forms.Button
    Friend WithEvents btn_Edit As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lab_LABEL_NAME = New System.Windows.Forms.Label
        Me.lab_LABEL_SIZE = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.rd_mm = New System.Windows.Forms.RadioButton
        Me.rd_inch = New System.Windows.Forms.RadioButton
        Me.dg_fild = New System.Windows.Forms.DataGrid
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmb_FILD = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txt_LEFT = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_TOP = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txt_WIDTH = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt_HEIGHT = New System.Windows.Forms.TextBox
        Me.btn_add = New System.Windows.Forms.Button
        Me.btn_del = New System.Windows.Forms.Button
        Me.btn_Edit = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        CType(Me.dg_fild, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lab_LABEL_NAME
        '
        Me.lab_LABEL_NAME.BackColor = System.Drawing.Color.Transparent
        Me.lab_LABEL_NAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_LABEL_NAME.Location = New System.Drawing.Point(16, 12)
        Me.lab_LABEL_NAME.Name = "lab_LABEL_NAME"
        Me.lab_LABEL_NAME.Size = New System.Drawing.Size(480, 16)
        Me.lab_LABEL_NAME.TabIndex = 100
        Me.lab_LABEL_NAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lab_LABEL_SIZE
        '
        Me.lab_LABEL_SIZE.BackColor = System.Drawing.Color.Transparent
        Me.lab_LABEL_SIZE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lab_LABEL_SIZE.Location = New System.Drawing.Point(16, 36)
        Me.lab_LABEL_SIZE.Name = "lab_LABEL_SIZE"
        Me.lab_LABEL_SIZE.Size = New System.Drawing.Size(300, 16)
        Me.lab_LABEL_SIZE.TabIndex = 101
        Me.lab_LABEL_SIZE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(330, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "単位"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rd_mm
        '
        Me.rd_mm.Checked = True
        Me.rd_mm.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rd_mm.Location = New System.Drawing.Point(372, 34)
        Me.rd_mm.Name = "rd_mm"
        Me.rd_mm.Size = New System.Drawing.Size(56, 20)
        Me.rd_mm.TabIndex = 0
        Me.rd_mm.TabStop = True
        Me.rd_mm.Text = "mm"
        '
        'rd_inch
        '
        Me.rd_inch.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rd_inch.Location = New System.Drawing.Point(432, 34)
        Me.rd_inch.Name = "rd_inch"
        Me.rd_inch.Size = New System.Drawing.Size(64, 20)
        Me.rd_inch.TabIndex = 1
        Me.rd_inch.Text = "inch"
        '
        'dg_fild
        '
        Me.dg_fild.CaptionVisible = False
        Me.dg_fild.DataMember = ""
        Me.dg_fild.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_fild.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_fild.Location = New System.Drawing.Point(16, 60)
        Me.dg_fild.Name = "dg_fild"
        Me.dg_fild.ReadOnly = True
        Me.dg_fild.Size = New System.Drawing.Size(480, 150)
        Me.dg_fild.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 224)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "印刷項目"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_FILD
        '
        Me.cmb_FILD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_FILD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_FILD.Location = New System.Drawing.Point(80, 222)
        Me.cmb_FILD.Name = "cmb_FILD"
        Me.cmb_FILD.Size = New System.Drawing.Size(136, 20)
        Me.cmb_FILD.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 256)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 104
        Me.Label3.Text = "左から"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_LEFT
        '
        Me.txt_LEFT.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_LEFT.Location = New System.Drawing.Point(80, 254)
        Me.txt_LEFT.MaxLength = 10
        Me.txt_LEFT.Name = "txt_LEFT"
        Me.txt_LEFT.Size = New System.Drawing.Size(64, 19)
        Me.txt_LEFT.TabIndex = 4
        Me.txt_LEFT.Text = ""
        Me.txt_LEFT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(160, 256)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 105
        Me.Label4.Text = "上から"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_TOP
        '
        Me.txt_TOP.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_TOP.Location = New System.Drawing.Point(216, 254)
        Me.txt_TOP.MaxLength = 10
        Me.txt_TOP.Name = "txt_TOP"
        Me.txt_TOP.Size = New System.Drawing.Size(64, 19)
        Me.txt_TOP.TabIndex = 5
        Me.txt_TOP.Text = ""
        Me.txt_TOP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 288)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 106
        Me.Label5.Text = "幅"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_WIDTH
        '
        Me.txt_WIDTH.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_WIDTH.Location = New System.Drawing.Point(80, 286)
        Me.txt_WIDTH.MaxLength = 10
        Me.txt_WIDTH.Name = "txt_WIDTH"
        Me.txt_WIDTH.Size = New System.Drawing.Size(64, 19)
        Me.txt_WIDTH.TabIndex = 6
        Me.txt_WIDTH.Text = ""
        Me.txt_WIDTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(160, 288)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 107
        Me.Label6.Text = "高さ"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_HEIGHT
        '
        Me.txt_HEIGHT.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_HEIGHT.Location = New System.Drawing.Point(216, 286)
        Me.txt_HEIGHT.MaxLength = 10
        Me.txt_HEIGHT.Name = "txt_HEIGHT"
        Me.txt_HEIGHT.Size = New System.Drawing.Size(64, 19)
        Me.txt_HEIGHT.TabIndex = 7
        Me.txt_HEIGHT.Text = ""
        Me.txt_HEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn_add
        '
        Me.btn_add.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_add.Location = New System.Drawing.Point(312, 252)
        Me.btn_add.Name = "btn_add"
        Me.btn_add.Size = New System.Drawing.Size(88, 23)
        Me.btn_add.TabIndex = 8
        Me.btn_add.Text = "追加・修正"
        '
        'btn_del
        '
        Me.btn_del.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_del.Location = New System.Drawing.Point(408, 252)
        Me.btn_del.Name = "btn_del"
        Me.btn_del.Size = New System.Drawing.Size(88, 23)
        Me.btn_del.TabIndex = 9
        Me.btn_del.Text = "削除"
        '
        'btn_Edit
        '
        Me.btn_Edit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Edit.Location = New System.Drawing.Point(312, 328)
        Me.btn_Edit.Name = "btn_Edit"
        Me.btn_Edit.Size = New System.Drawing.Size(88, 23)
        Me.btn_Edit.TabIndex = 10
        Me.btn_Edit.Text = "OK"
        '
        'btn_cancel
        '
        Me.btn_cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cancel.Location = New System.Drawing.Point(408, 328)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(88, 23)
        Me.btn_cancel.TabIndex = 11
        Me.btn_cancel.Text = "キャンセル"
        '
        'ForPrintFildSet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btn_cancel
        Me.ClientSize = New System.Drawing.Size(512, 366)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_Edit)
        Me.Controls.Add(Me.btn_del)
        Me.Controls.Add(Me.btn_add)
        Me.Controls.Add(Me.txt_HEIGHT)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txt_WIDTH)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txt_TOP)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_LEFT)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmb_FILD)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dg_fild)
        Me.Controls.Add(Me.rd_inch)
        Me.Controls.Add(Me.rd_mm)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lab_LABEL_SIZE)
        Me.Controls.Add(Me.lab_LABEL_NAME)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ForPrintFildSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "   印刷項目設定"
        CType(Me.dg_fild, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
