' Declares a Windows Forms form as a partial class whose constructor builds the base form and then
' calls InitializeComponent, and whose Dispose override releases the components container only on
' an explicit dispose before always passing control to the base form; its WithEvents fields hold
' the tab control, group boxes, text boxes, combo boxes, radio buttons and labels, so handlers can
' attach to their events.
Partial Public Class ForAnaly
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        ' The base form is constructed first, so it exists before InitializeComponent works on it.
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit dispose (disposing True) touches managed components; the finalizer path
        ' (False) skips them.
        If disposing Then
            ' components can be Nothing, so it is checked before Dispose is called on it.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs for both values of disposing.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tp_1 As System.Windows.Forms.TabPage
    Friend WithEvents gb_skyu As System.Windows.Forms.GroupBox
    Friend WithEvents txt_ITEM_NO As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmb_ITEM_CATEGORY3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cmb_ITEM_CATEGORY2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmb_ITEM_CATEGORY1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txt_c_id_skyu As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents rb_SATES2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_SATES1 As System.Windows.Forms.RadioButton
    Friend WithEvents cmb_employee_skyu As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gb_call As System.Windows.Forms.GroupBox
    Friend WithEvents cmb_SOLUTE As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmb_CALL_VAL As System.Windows.Forms.ComboBox
#End Region
End Class
