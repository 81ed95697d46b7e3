Option Strict Off
Option Explicit On 
'============================================================================
'　フォーム名：ForSet.vb
'　機能説明：基本設定画面フォーム
'============================================================================
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class ForSet
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' InitializeComponent must run before any code touches the controls, since every WithEvents
    ''' field below is Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True; on a finalizer call (False)
        ' they may already be collected and must not be touched.
        If disposing Then
            ' components stays Nothing when the designer added no component that needs disposal,
            ' so this check avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs in both cases and after the components, so the form's own handle and child controls
        ' are released last.
        MyBase.Dispose(disposing)
    End Sub

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。

#End Region

	'作業用データセット
	Private mdst_employee As New DataSet
	''' <summary>
	''' Each form instance owns its own datasets; they are created empty with the form and are not
	''' shared between open settings screens.
	''' </summary>
	Private mdst_dmevent As New DataSet
	Private mdst_property As New DataSet
    Private mdst_customer As New DataSet
    Private mdst_select As New DataSet
	Private mdst_product As New DataSet
    Private mdst_product_input As New DataSet
    Private mdst_tax As New DataSet
    Private mdst_ip As New DataSet 'ADDDRESPROP用データセット
	'プロパティ項目名称追加判定フラグ
    Private flag_property_add As Boolean = False
    'イベントID取得判定フラグ
	Private flag_eventid As Boolean = False

	'スタンド設定追加したらtrue
	Private flag_stmp_set As Boolean = False

    '末日半角全角
    Private mbln As Boolean = False


    'pdoc は ForSet.8.vb で WithEvents として宣言し、InitializeComponent で生成する


End Class
