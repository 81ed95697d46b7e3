' Backs a settings form's network and print tabs: it sets the connection grid's columns, deletes a
' selected connection row from m_ip, opens a field dialog for the chosen print layout, and shows a
' help file. Deleting a row depends on the column order set in SetDataGridStyles_IP, and reloads
' the grid through GetIPItems after a delete succeeds.
Imports Model
Imports System.Data.OleDb

Partial Public Class ForSet
    Inherits System.Windows.Forms.Form

    ''--------------------------------------------------------
    ''機能：接続情報に表示する列指定
    ''result: なし
    ''--------------------------------------------------------
    Private Sub SetDataGridStyles_IP()
        Dim tablestyle As DataGridTableStyle

        ' Clearing first means repeated calls do not add a second table style to the grid.
        dg_ip.TableStyles.Clear()
        tablestyle = New DataGridTableStyle

        ' Email is column 0 and privateip is column 1, which btn_delip_Click relies on when it
        ' reads the current row's cells by index.
        Call SetDataGridStyles(tablestyle, "email", "メールアドレス", "table")
        Call SetDataGridStyles(tablestyle, "privateip", "識別コード", "table")
        Call SetDataGridStyles(tablestyle, "Computer_name", "接続先", "table")
        dg_ip.TableStyles.Add(tablestyle)

    End Sub

#Region "ネットワーク情報："

    ''--------------------------------------------------------
    ''機能：情報の削除
    ''result: なし
    ''--------------------------------------------------------
    Private Sub btn_delip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delip.Click
        ' A CurrentRowIndex of -1 means no row is selected, so there is nothing to delete.
        If dg_ip.CurrentRowIndex = -1 Then
            Exit Sub
        End If
        ' Deletion goes ahead only when EMPLOYEE_ing.ProEMP_ID equals 1; otherwise the click does
        ' nothing and shows no message.
        If EMPLOYEE_ing.ProEMP_ID <> 1 Then
            Exit Sub
        End If

        Dim db As SqlBasic

        ' Style 1 gives OK and Cancel buttons, and any answer other than OK cancels the delete.
        If (MsgBox("この情報を削除すると、クライアントからの接続ができなくなります。" + vbCrLf + _
                   "       削除しますか？", 1, "ネットワーク") <> MsgBoxResult.Ok) Then
            Exit Sub
        End If

        Try
            db = New SqlBasic

            Dim ipparam As New OleDbParameter("ip", OleDbType.VarChar, 64)
            ipparam.Value = dg_ip.Item(dg_ip.CurrentRowIndex, 1)
            Dim eamilparam As New OleDbParameter("eamil", OleDbType.VarChar, 64)
            eamilparam.Value = dg_ip.Item(dg_ip.CurrentRowIndex, 0)
            ' OleDb binds parameters by position, so ipparam must come before eamilparam to match
            ' the placeholders. The grid reloads only when exactly one row was removed; any other
            ' count shows no message.
            If db.execute("delete from m_ip where privateip=? and email=?", ipparam, eamilparam) = 1 Then
                Call MsgBox("このライセンス情報を削除しました。", vbInformation, "ネットワーク")
                GetIPItems()
            End If
        Catch ex As Exception
            Call MsgBox(ex.Message, vbExclamation, "エラー")
        Finally
            ' db is still Nothing here if the SqlBasic constructor threw.
            If Not db Is Nothing Then
                db.Dispose()
            End If
            db = Nothing
        End Try
    End Sub
#End Region

#Region "書式設定："

    ''--------------------------------------------------------
    ''機能：印刷項目を選択した時に、行きが固定では無い場合はフォームを開く
    ''引数：sender, e as Object
    ''result: なし
    ''--------------------------------------------------------
    Private Sub btn_fild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fild.Click
        If cmb_PRINT_NAME.SelectedIndex = -1 Then
            Exit Sub
        End If
        Dim strForm As ForPrintFildSet
        Try
            Dim printitem As PrintSetInfo = SetPrintItem()
            strForm = New ForPrintFildSet
            With strForm
                ' The layout number and print settings are set before SetForm, and the dialog
                ' opens only if SetForm returns True.
                .SetLable_no = cmb_PRINT_NAME.SelectedValue
                .SetPrintItem = printitem
                If Not .SetForm() Then
                    .Dispose()
                    Exit Sub
                End If
                .ShowDialog()
            End With
        Catch ex As Exception
            Call MsgBox(ex.Message, vbExclamation, "エラー")
        Finally
            If Not strForm Is Nothing Then
                strForm.Dispose()
            End If
            strForm = Nothing
        End Try
    End Sub

    Private Sub btn_fild_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn_fild.KeyDown
        ' Enter moves focus to the next control, as Tab would.
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

#End Region


    Private Sub Pb_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pb_help.Click
        Dim helpfilewindow As Integer

        ' The help opens only if CUSTOMER.HLP is in the application's base folder; otherwise the
        ' click does nothing.
        If System.IO.File.Exists(System.AppDomain.CurrentDomain.BaseDirectory + "CUSTOMER.HLP") Then

            helpfilewindow = Me.Handle.ToInt64
            WinHelp(helpfilewindow, System.AppDomain.CurrentDomain.BaseDirectory + "CUSTOMER.HLP", 1, 7)
        End If
    End Sub

End Class
