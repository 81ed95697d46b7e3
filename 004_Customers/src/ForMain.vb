' Holds the declarations for a Windows Forms window that inherits from Form: its construction,
' disposal, the controls it exposes, one constant and two data-access fields. The constructor
' hands all setup to InitializeComponent, and Dispose releases the components container before
' passing control to the base form. The controls are declared Friend WithEvents so that event
' handlers in other parts of this partial class can bind to them. A DataSet and an OleDbCommand
' are created together with each form instance and are shared by every member of the class.
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class ForMain
    Inherits System.Windows.Forms.Form


#Region " Windows フォーム デザイナ生成コード "

    ''' <summary>
    ''' InitializeComponent is the only step here, so any code added later that uses the controls
    ''' must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Standard Form disposal: the managed container is released only when disposing is True, which
    ''' is the call made through Dispose(); a finalizer call passes False and must not touch other
    ''' managed objects.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container may never have been created, so the Nothing check is what keeps this from
        ' throwing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether disposing is True or False, so the base form always gets to release its own
        ' window resources.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Container that Dispose above releases; while it is Nothing, Dispose skips it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

#Region "メンバー変数"
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these fields, and assigning a new control to a
    ''' field moves those handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents btn_go As System.Windows.Forms.Button
    Friend WithEvents dg_call As System.Windows.Forms.DataGrid
    Friend WithEvents txt_go As System.Windows.Forms.TextBox
    Friend WithEvents dg_action As System.Windows.Forms.DataGrid
    Friend WithEvents lb_customers As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_edit As System.Windows.Forms.Button
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_customerlist As System.Windows.Forms.Button
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dg_business As System.Windows.Forms.DataGrid
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lab_REGDATE As System.Windows.Forms.Label
    Friend WithEvents btn_dmevent As System.Windows.Forms.Button
    Friend WithEvents tbc_first As System.Windows.Forms.TabControl
    Friend WithEvents tp_call As System.Windows.Forms.TabPage
    Friend WithEvents lab_FAX As System.Windows.Forms.Label
    Friend WithEvents btn_set As System.Windows.Forms.Button
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handlers can update the labels
    ''' and grids directly without marshalling.
    ''' </summary>
    Friend WithEvents myTimer As System.Windows.Forms.Timer
    Friend WithEvents tp_customer As System.Windows.Forms.TabPage
    Friend WithEvents lab_PHONE As System.Windows.Forms.Label
    Friend WithEvents btn_addbusiness As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lab_TANTOU As System.Windows.Forms.Label
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lab_NAME_KANA As System.Windows.Forms.Label
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btn_addvisit As System.Windows.Forms.Button
    Friend WithEvents lab_name As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lab_C_ID As System.Windows.Forms.Label
    Friend WithEvents PictureBox24 As System.Windows.Forms.PictureBox
    Friend WithEvents lab_DELETE As System.Windows.Forms.Label
    Friend WithEvents lab_ACTION As System.Windows.Forms.Label
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents lab_C_STATUS As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lab_KUBUN3 As System.Windows.Forms.Label
    Friend WithEvents lab_KUBUN2 As System.Windows.Forms.Label
    Friend WithEvents lab_KUBUN1 As System.Windows.Forms.Label
    Friend WithEvents lab_BUNRUI3 As System.Windows.Forms.Label
    Friend WithEvents lab_BUNRUI2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox25 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_addcall As System.Windows.Forms.Button
    Friend WithEvents lab_BUNRUI1 As System.Windows.Forms.Label
    Friend WithEvents lab_POSTAL_CODE As System.Windows.Forms.Label
    Friend WithEvents tp_files As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox26 As System.Windows.Forms.PictureBox
    Friend WithEvents lab_ADDR As System.Windows.Forms.Label
    Friend WithEvents lab_ADDR_KANA As System.Windows.Forms.Label
    Friend WithEvents lab_SUPPORT_MAN As System.Windows.Forms.Label
    Friend WithEvents lab_EMP_NAME As System.Windows.Forms.Label
    Friend WithEvents lab_delete_time As System.Windows.Forms.Label
    Friend WithEvents btn_addcustomer As System.Windows.Forms.Button
    Friend WithEvents lab_EMAIL As System.Windows.Forms.Label
    Friend WithEvents lab_TANTOU_ADDR As System.Windows.Forms.Label
    Friend WithEvents btn_addaction As System.Windows.Forms.Button
    Friend WithEvents pb_china As System.Windows.Forms.PictureBox
    Friend WithEvents lab_meg_action As System.Windows.Forms.Label
    Friend WithEvents lab_meg_visit As System.Windows.Forms.Label
    Friend WithEvents lab_meg_call As System.Windows.Forms.Label
    Friend WithEvents lab_meg_business As System.Windows.Forms.Label
    Friend WithEvents btn_addmitsumori As System.Windows.Forms.Button
    Friend WithEvents dg_mitsumori As System.Windows.Forms.DataGrid
    Friend WithEvents btn_addskyu As System.Windows.Forms.Button
    Friend WithEvents dg_skyu As System.Windows.Forms.DataGrid
    Friend WithEvents lab_mg As System.Windows.Forms.Label
    Friend WithEvents lab_meg_skyu As System.Windows.Forms.Label
    Friend WithEvents lab_meg_mits As System.Windows.Forms.Label
    Friend WithEvents tbc_second As System.Windows.Forms.TabControl
    Friend WithEvents dg_visit As System.Windows.Forms.DataGrid

#End Region
#Region "定数"
    ''' <summary>
    ''' A Const with no access modifier is Private inside a class, so only this class can see it.
    ''' </summary>
    Const CON_COL_NO_LOG_ID = 0                 ' ログID

#End Region
#Region "メンバー変数"
    ''' <summary>
    ''' Dim at class level is also Private; the DataSet starts with no tables, so any code that
    ''' reads it must run after something has filled it.
    ''' </summary>
    Dim mdst_category As New DataSet 'IDと名前の対応
    ''' <summary>
    ''' The command is created with no connection and no command text, so both must be set before
    ''' each execution; because one instance is reused, a previous call's settings stay in place
    ''' until they are overwritten.
    ''' </summary>
    Private mcmd As New System.Data.OleDb.OleDbCommand
#End Region


End Class
