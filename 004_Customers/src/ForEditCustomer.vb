' Declares the controls and state of a partial Windows Forms class that edits shared customer
' records. The controls are declared WithEvents, and the class holds two enums, one for the mode
' the form runs in and one for how it ended. The state fields are the mode, the end status, a
' CustmoerInfo record, a Decimal id and a set of Decimal parameters. The mode field has no
' initializer and so starts as Insert, and the end status starts as Cancel, so both hold a defined
' value even if nothing assigns them. The constructor builds every control through
' InitializeComponent, and Dispose releases the designer's component container before handing off
' to the base form.
Imports VB = Microsoft.VisualBasic
Imports Customers.Utility
Imports Customers.clsCommon

''' ----------------------------------------------------------------------------
''' <summary>
'''   取引先共通_共通編集用フォーム</summary>
''' <remarks>
''' </remarks>
''' <history version="2.0">
'''   新規作成                                    2009.6.19
'''   ・必須チェック無し
''' </history>
''' ----------------------------------------------------------------------------
Partial Public Class ForEditCustomer

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handler methods in this class attach to these controls through Handles
    ''' clauses; assigning a new instance to one of these fields moves those handlers from the old
    ''' control to the new one.
    ''' </summary>
    Friend WithEvents txt_NAME_KANA As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmb_KUBUN3 As System.Windows.Forms.ComboBox
    Friend WithEvents txt_FAX As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmb_KUBUN2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_KUBUN1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_PHONE As System.Windows.Forms.TextBox
    Friend WithEvents txt_TANTOU As System.Windows.Forms.TextBox
    Friend WithEvents txt_NAME As System.Windows.Forms.TextBox
    Friend WithEvents dtp_REGDATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_TANTOU_ADDR As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents cmb_c_show As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox22 As System.Windows.Forms.PictureBox
    Friend WithEvents pb_deletetime As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents dtp_DELDATE As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmb_BUNRUI3 As System.Windows.Forms.ComboBox
    Friend WithEvents txt_ADDR_KANA As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents cb_C_DELDATE As System.Windows.Forms.CheckBox
    Friend WithEvents cmb_employee_basic As System.Windows.Forms.ComboBox
    Friend WithEvents txt_ADDR As System.Windows.Forms.TextBox
    Friend WithEvents cmb_BUNRUI2 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents txt_EMAIL As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents bnt_selectaddress As System.Windows.Forms.Button
    Friend WithEvents cmb_BUNRUI1 As System.Windows.Forms.ComboBox
    Friend WithEvents txt_POSTAL_CODE As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label

#Region "定数・enum定義"
    ''' <summary>フォーム項目抽出モード定数</summary>
    Enum EnumFormMode
        ''' <summary>新規登録モード</summary>
        Insert
        ''' <summary>修正モード</summary>
        Update
        ''' <summary>参照モード</summary>
        look
    End Enum

    ''' <summary>フォーム終了時ステータス定数</summary>
    Enum EnumFormEnd
        ''' <summary>キャンセル終了</summary>
        Cancel
        ''' <summary>登録終了</summary>
        Register
        ''' <summary>非表示設定終了</summary>
        v_false
        ''' <summary>削除終了</summary>
        Delete
    End Enum
#End Region

#Region "テーブル定数定義"
    ''' <summary>
    ''' With no initializer this starts as Insert, the first member of EnumFormMode.
    ''' </summary>
    Dim menmFormMode As EnumFormMode
    ''' <summary>
    ''' Starts as Cancel, so any close that never assigns another end is reported as a cancelled end.
    ''' </summary>
    Dim menmFormEnd As EnumFormEnd = EnumFormEnd.Cancel

    ''顧客取引先基本情報変数
    Private mcustomer As CustmoerInfo

    ''顧客ID
    Private mc_id As Decimal

#End Region

    'パラメータ
    Private M_KUBUN1 As Decimal = -1
    ''' <summary>
    ''' Like M_KUBUN1 above, this and each following parameter field starts at -1 instead of the
    ''' Decimal default of 0, so code that reads one before it is assigned gets -1, never 0.
    ''' </summary>
    Private M_KUBUN2 As Decimal = -1
    Private M_KUBUN3 As Decimal = -1
    Private M_BUNRUI1 As Decimal = -1
    Private M_BUNRUI2 As Decimal = -1
    Private M_BUNRUI3 As Decimal = -1
    Private M_DELETE As Decimal = -1
    Private M_ACTION As Decimal = -1
    Private M_C_STATUS As Decimal = -1
    Private M_employee_basic As Decimal = -1

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Starts as True, unlike the Boolean default of False, so a read before any assignment sees
    ''' True.
    ''' </summary>
    Private m_flag As Boolean = True

#Region "コンストラクタ"
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    '''     コンストラクタ</summary>
    ''' <remarks>
    ''' </remarks>
    ''' ----------------------------------------------------------------------------
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container may be Nothing, and the IsNot Nothing test stops a
        ' NullReferenceException in that case. Checking disposing as well limits the cleanup to an
        ' explicit Dispose call, where disposing is True; on the finalizer path, where disposing
        ' is False, the contained components may already have been finalized and must not be
        ' touched.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container also disposes every component it holds, so anything the
            ' designer placed in it is released here without a separate call per component.
            components.Dispose()
        End If
        ' The base call runs on both paths, whether disposing is True or False and whether
        ' components is Nothing or not. This ensures that the form's own window handle and child
        ' controls are always released.
        MyBase.Dispose(disposing)
    End Sub

End Class
