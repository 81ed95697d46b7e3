' Part of a step-by-step form with four parts: back buttons hide every step panel through
' IntStepGb and then show the chosen one, a maintenance button checks the user's permission, opens
' the ForSet dialog and then reloads the event combo box from M_DMEVENT, and two help handlers
' open topics in CUSTOMER.HLP.
Option Explicit On 

Imports System.Data.OleDb

Partial Public Class ForDmevent
    Inherits System.Windows.Forms.Form

#Region "列挙体"

    ''' <summary>
    ''' Members take the default values 0 to 3 in declaration order, so reordering them changes
    ''' their numbers.
    ''' </summary>
    Public Enum EnumFormAction

        taction '　0

        tcall   '　1

        tvisit  '　2

        tbusness   '　3

    End Enum

    Public Enum EnumFormEnd

        Register

        Cancel

    End Enum

#End Region

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

    'ステップ３
    '活動の戻るボタン
    Private Sub btn_return_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '各ステップ毎の画面を非表示にする
        IntStepGb()
        '活動の画面を表示
        gb_step3.Visible = True
    End Sub

    'ステップ１
    '種別の戻るボタン
    Private Sub btn_return_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_return_1.Click
        '各ステップ毎の画面を非表示にする
        IntStepGb()
        '種別の画面を表示
        gb_step1.Visible = True
    End Sub

    'ステップ２
    '対象の戻るボタン
    Private Sub btn_return_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_return_2.Click
        '各ステップ毎の画面を非表示にする
        IntStepGb()
        '対象の画面を表示
        gb_step2.Visible = True
    End Sub

    'メンテナンス
    Private Sub btn_edit_event_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_edit_event.Click
        '権限チェック
        If EMPLOYEE_ing.ProAUTHORITY.Substring(7, 1) = "0" Then
            ' Reached when the eighth character (index 7) of the authority string is "0"; a string
            ' shorter than eight characters makes Substring throw.
            MsgBox("操作権限がありません。", vbInformation, "マスタメンテナンス")
            Exit Sub
        End If

        Dim fs As New ForSet
        With fs
            .SetFlag_Eventid = True
            '引数に渡された履歴No/顧客Noの情報を表示するメソッド
            Dim bln As Boolean = .SetForm()
            ' When SetForm fails, the dialog is disposed without being shown and the combo box is
            ' not reloaded.
            If bln = False Then
                .Dispose()
                Exit Sub
            End If
            .ShowDialog()
        End With

        Dim sb As SqlBasic = Nothing
        Dim ds As DataSet = Nothing
        Try
            sb = New SqlBasic
            ds = New DataSet
            ' Descending order puts the highest EVENT_ID first in the list.
            sb.GetItems("select EVENT_ID,EVENT_NAME from M_DMEVENT order by EVENT_ID desc", ds, "table1")
            '対象のコンボボックスへデータソースを設定
            With Me.cmb_event
                ' The binding is rebuilt only after the dialog closes, so the list shows the table
                ' as it is at that point.
                .DataSource = ds.Tables(0)
                .DisplayMember = "EVENT_NAME"
                .ValueMember = "EVENT_ID"
            End With

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
        Finally
            If sb Is Nothing = False Then sb.Dispose()
            sb = Nothing
            If IsNothing(ds) = False Then ds.Dispose()
            ds = Nothing
            ' ForSet is disposed here, so it is released even when the query throws.
            fs.Dispose()
        End Try

    End Sub

    'ヘルプ
    Private Sub pb_help_out_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pb_help_out.Click
        If System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP") = True Then
            ' Nothing happens unless the help file exists in the application folder.
            WinHelp(Me.Handle.ToInt32, AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP", 1, 6)
        End If
    End Sub

    Private Sub Pb_help_dmevent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "CUSTOMER.HLP") = True Then
            WinHelp(Me.Handle.ToInt32, "CUSTOMER.HLP", 1, 14)
        End If
    End Sub

End Class
