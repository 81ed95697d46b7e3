<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForSelectPostCode
#Region " Windows フォーム デザイナで生成されたコード "

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForSelectPostCode))
		Me.txt_address = New System.Windows.Forms.TextBox
		Me.btn_Search = New System.Windows.Forms.Button
		Me.btn_cancel = New System.Windows.Forms.Button
		Me.btn_ok = New System.Windows.Forms.Button
		Me.dg_postcode = New System.Windows.Forms.DataGrid
		Me.Label2 = New System.Windows.Forms.Label
		CType(Me.dg_postcode, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txt_address
		'
		Me.txt_address.Location = New System.Drawing.Point(56, 16)
		Me.txt_address.MaxLength = 128
		Me.txt_address.Name = "txt_address"
		Me.txt_address.Size = New System.Drawing.Size(216, 19)
		Me.txt_address.TabIndex = 0
		Me.txt_address.Text = ""
		'
		'btn_Search
		'
		Me.btn_Search.BackColor = System.Drawing.Color.Transparent
		Me.btn_Search.BackgroundImage = CType(resources.GetObject("btn_Search.BackgroundImage"), System.Drawing.Image)
		Me.btn_Search.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_Search.ForeColor = System.Drawing.Color.White
		Me.btn_Search.Location = New System.Drawing.Point(280, 14)
		Me.btn_Search.Name = "btn_Search"
		Me.btn_Search.Size = New System.Drawing.Size(64, 23)
		Me.btn_Search.TabIndex = 1
		Me.btn_Search.Text = "検索"
		'
		'btn_cancel
		'
		Me.btn_cancel.BackColor = System.Drawing.Color.Transparent
		Me.btn_cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_cancel.ForeColor = System.Drawing.Color.White
		Me.btn_cancel.Image = CType(resources.GetObject("btn_cancel.Image"), System.Drawing.Image)
		Me.btn_cancel.Location = New System.Drawing.Point(272, 368)
		Me.btn_cancel.Name = "btn_cancel"
		Me.btn_cancel.Size = New System.Drawing.Size(80, 23)
		Me.btn_cancel.TabIndex = 3
		Me.btn_cancel.Text = "キャンセル"
		'
		'btn_ok
		'
		Me.btn_ok.BackColor = System.Drawing.Color.Transparent
		Me.btn_ok.BackgroundImage = CType(resources.GetObject("btn_ok.BackgroundImage"), System.Drawing.Image)
		Me.btn_ok.Enabled = False
		Me.btn_ok.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_ok.ForeColor = System.Drawing.Color.White
		Me.btn_ok.Location = New System.Drawing.Point(152, 368)
		Me.btn_ok.Name = "btn_ok"
		Me.btn_ok.Size = New System.Drawing.Size(80, 23)
		Me.btn_ok.TabIndex = 2
		Me.btn_ok.Text = "OK"
		'
		'dg_postcode
		'
		Me.dg_postcode.BackgroundColor = System.Drawing.Color.Silver
		Me.dg_postcode.CaptionVisible = False
		Me.dg_postcode.DataMember = ""
		Me.dg_postcode.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dg_postcode.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dg_postcode.Location = New System.Drawing.Point(24, 56)
		Me.dg_postcode.Name = "dg_postcode"
		Me.dg_postcode.Size = New System.Drawing.Size(464, 296)
		Me.dg_postcode.TabIndex = 2
		'
		'Label2
		'
		Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(24, 17)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(32, 16)
		Me.Label2.TabIndex = 24
		Me.Label2.Text = "住所"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'ForSelectPostCode
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(512, 405)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.btn_Search)
		Me.Controls.Add(Me.btn_cancel)
		Me.Controls.Add(Me.btn_ok)
		Me.Controls.Add(Me.dg_postcode)
		Me.Controls.Add(Me.txt_address)
		Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.Name = "ForSelectPostCode"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "  「住所」から郵便番号を検索"
		CType(Me.dg_postcode, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents txt_address As System.Windows.Forms.TextBox
	Friend WithEvents btn_Search As System.Windows.Forms.Button
	Friend WithEvents btn_cancel As System.Windows.Forms.Button
	Friend WithEvents btn_ok As System.Windows.Forms.Button
	Friend WithEvents dg_postcode As System.Windows.Forms.DataGrid
	Friend WithEvents Label2 As System.Windows.Forms.Label

#End Region

End Class
