' Holds the controls and per-instance state for a Windows Forms dialog whose class is declared in
' more than one partial part. The fields are a DataSet, an untyped object, the form's action, and
' its end state, which starts at Cancel. The constructor creates the controls before any other
' setup, and Dispose releases the component container.
Option Strict On
Imports ADODB
Partial Public Class ForDmevent

    Inherits System.Windows.Forms.Form
    Dim mdst As New DataSet
    Dim mobject As Object
    Dim menmFormAction As EnumFormAction
    Dim menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel
    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in this class can receive this print document's
    ''' events.
    ''' </summary>
    Private WithEvents pdoc As New Printing.PrintDocument

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent, so every control declared below already exists when it
        ' is called.
        IntMdst()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit dispose, and components can be Nothing if
        ' no designer components were added.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents gb_call As System.Windows.Forms.GroupBox
    Friend WithEvents cmb_SOLUTE As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents gb_visit As System.Windows.Forms.GroupBox
    Friend WithEvents cmb_V_MOTIVE As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents gb_step1 As System.Windows.Forms.GroupBox
    Friend WithEvents gb_step2 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_MEMO_VIST As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmb_select As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btn_select_step3 As System.Windows.Forms.Button
    Friend WithEvents btn_cancel_step2 As System.Windows.Forms.Button
    Friend WithEvents ckb_SOL_DATE As System.Windows.Forms.CheckBox
    Friend WithEvents dtp_SOL_DATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents txt_MEMO_CALL As System.Windows.Forms.TextBox
End Class
