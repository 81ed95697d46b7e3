Partial Class ForSelectCustomer
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForSelectCustomer))
        Me.txt_C_ID = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_C_NAME = New System.Windows.Forms.TextBox
        Me.dg_customer = New System.Windows.Forms.DataGrid
        Me.btn_Search = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.btn_ok = New System.Windows.Forms.Button
        CType(Me.dg_customer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_C_ID
        '
        Me.txt_C_ID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_C_ID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_C_ID.Location = New System.Drawing.Point(96, 16)
        Me.txt_C_ID.MaxLength = 15
        Me.txt_C_ID.Name = "txt_C_ID"
        Me.txt_C_ID.Size = New System.Drawing.Size(104, 19)
        Me.txt_C_ID.TabIndex = 0
        Me.txt_C_ID.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(56, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 19)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "顧客ID"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(232, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 19)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "顧客名"
        '
        'txt_C_NAME
        '
        Me.txt_C_NAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_C_NAME.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txt_C_NAME.Location = New System.Drawing.Point(272, 16)
        Me.txt_C_NAME.MaxLength = 128
        Me.txt_C_NAME.Name = "txt_C_NAME"
        Me.txt_C_NAME.Size = New System.Drawing.Size(128, 19)
        Me.txt_C_NAME.TabIndex = 1
        Me.txt_C_NAME.Text = ""
        '
        'dg_customer
        '
        Me.dg_customer.BackgroundColor = System.Drawing.Color.Silver
        Me.dg_customer.CaptionVisible = False
        Me.dg_customer.DataMember = ""
        Me.dg_customer.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_customer.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_customer.Location = New System.Drawing.Point(24, 56)
        Me.dg_customer.Name = "dg_customer"
        Me.dg_customer.Size = New System.Drawing.Size(464, 296)
        Me.dg_customer.TabIndex = 24
        '
        'btn_Search
        '
        Me.btn_Search.BackColor = System.Drawing.Color.Transparent
        Me.btn_Search.BackgroundImage = CType(resources.GetObject("btn_Search.BackgroundImage"), System.Drawing.Image)
        Me.btn_Search.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Search.ForeColor = System.Drawing.Color.White
        Me.btn_Search.Image = CType(resources.GetObject("btn_Search.Image"), System.Drawing.Image)
        Me.btn_Search.Location = New System.Drawing.Point(416, 14)
        Me.btn_Search.Name = "btn_Search"
        Me.btn_Search.Size = New System.Drawing.Size(64, 23)
        Me.btn_Search.TabIndex = 2
        Me.btn_Search.Text = "検索"
        '
        'btn_cancel
        '
        Me.btn_cancel.BackColor = System.Drawing.Color.Transparent
        Me.btn_cancel.BackgroundImage = CType(resources.GetObject("btn_cancel.BackgroundImage"), System.Drawing.Image)
        Me.btn_cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cancel.ForeColor = System.Drawing.Color.White
        Me.btn_cancel.Image = CType(resources.GetObject("btn_cancel.Image"), System.Drawing.Image)
        Me.btn_cancel.Location = New System.Drawing.Point(272, 368)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(80, 23)
        Me.btn_cancel.TabIndex = 5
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
        Me.btn_ok.TabIndex = 5
        Me.btn_ok.Text = "OK"
        '
        'ForSelectCustomer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(512, 405)
        Me.Controls.Add(Me.btn_Search)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.dg_customer)
        Me.Controls.Add(Me.txt_C_NAME)
        Me.Controls.Add(Me.txt_C_ID)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForSelectCustomer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   顧客検索"
        CType(Me.dg_customer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label


    Friend WithEvents txt_C_ID As System.Windows.Forms.TextBox
    Friend WithEvents txt_C_NAME As System.Windows.Forms.TextBox
    Friend WithEvents dg_customer As System.Windows.Forms.DataGrid
    Friend WithEvents btn_Search As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents btn_ok As System.Windows.Forms.Button


#End Region

End Class
