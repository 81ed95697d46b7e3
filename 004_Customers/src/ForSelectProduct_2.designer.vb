<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForSelectProduct_2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_Search As System.Windows.Forms.Button
    Friend WithEvents dg_product As System.Windows.Forms.DataGrid
    Friend WithEvents txt_ITEM_NO As System.Windows.Forms.TextBox
    Friend WithEvents txt_ITEM_NAME As System.Windows.Forms.TextBox

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ForSelectProduct_2))
        Me.txt_ITEM_NO = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_ITEM_NAME = New System.Windows.Forms.TextBox()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.btn_Search = New System.Windows.Forms.Button()
        Me.dg_product = New System.Windows.Forms.DataGrid()
        CType(Me.dg_product, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_ITEM_NO
        '
        Me.txt_ITEM_NO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ITEM_NO.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_ITEM_NO.Location = New System.Drawing.Point(96, 16)
        Me.txt_ITEM_NO.MaxLength = 13
        Me.txt_ITEM_NO.Name = "txt_ITEM_NO"
        Me.txt_ITEM_NO.Size = New System.Drawing.Size(104, 19)
        Me.txt_ITEM_NO.TabIndex = 0
        Me.txt_ITEM_NO.Text = ""
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 19)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "商品コード"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(240, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 19)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "商品名"
        '
        'txt_ITEM_NAME
        '
        Me.txt_ITEM_NAME.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_ITEM_NAME.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txt_ITEM_NAME.Location = New System.Drawing.Point(280, 16)
        Me.txt_ITEM_NAME.MaxLength = 40
        Me.txt_ITEM_NAME.Name = "txt_ITEM_NAME"
        Me.txt_ITEM_NAME.Size = New System.Drawing.Size(128, 19)
        Me.txt_ITEM_NAME.TabIndex = 1
        Me.txt_ITEM_NAME.Text = ""
        '
        'btn_OK
        '
        Me.btn_OK.BackColor = System.Drawing.Color.Transparent
        Me.btn_OK.Enabled = False
        Me.btn_OK.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_OK.ForeColor = System.Drawing.Color.White
        Me.btn_OK.Image = CType(resources.GetObject("btn_OK.Image"), System.Drawing.Image)
        Me.btn_OK.Location = New System.Drawing.Point(152, 368)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(80, 23)
        Me.btn_OK.TabIndex = 4
        Me.btn_OK.Text = "ＯＫ"
        '
        'btn_Cancel
        '
        Me.btn_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.btn_Cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Cancel.ForeColor = System.Drawing.Color.White
        Me.btn_Cancel.Image = CType(resources.GetObject("btn_Cancel.Image"), System.Drawing.Image)
        Me.btn_Cancel.Location = New System.Drawing.Point(272, 368)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(80, 23)
        Me.btn_Cancel.TabIndex = 5
        Me.btn_Cancel.Text = "キャンセル"
        '
        'btn_Search
        '
        Me.btn_Search.BackColor = System.Drawing.Color.Transparent
        Me.btn_Search.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Search.ForeColor = System.Drawing.Color.White
        Me.btn_Search.Image = CType(resources.GetObject("btn_Search.Image"), System.Drawing.Image)
        Me.btn_Search.Location = New System.Drawing.Point(424, 14)
        Me.btn_Search.Name = "btn_Search"
        Me.btn_Search.Size = New System.Drawing.Size(64, 23)
        Me.btn_Search.TabIndex = 2
        Me.btn_Search.Text = "検索"
        '
        'dg_product
        '
        Me.dg_product.BackgroundColor = System.Drawing.Color.Silver
        Me.dg_product.CaptionVisible = False
        Me.dg_product.DataMember = ""
        Me.dg_product.Font = New System.Drawing.Font("MS UI Gothic", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dg_product.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dg_product.Location = New System.Drawing.Point(24, 56)
        Me.dg_product.Name = "dg_product"
        Me.dg_product.Size = New System.Drawing.Size(464, 296)
        Me.dg_product.TabIndex = 24
        '
        'ForSelectProduct_2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(512, 405)
        Me.Controls.Add(Me.dg_product)
        Me.Controls.Add(Me.btn_Search)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.txt_ITEM_NAME)
        Me.Controls.Add(Me.txt_ITEM_NO)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ForSelectProduct_2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "    商品検索"
        CType(Me.dg_product, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
