' Reads and writes the label master table M_LABEL and its detail table M_LABEL_M through OLE DB,
' using the connection string ProConString and, for some calls, SqlHelper. Every statement uses
' positional ? placeholders, so the order in which parameters are added must match the column
' order in the SQL constants. GetItemByKey maps one M_LABEL row onto a PrintSetInfo by column
' ordinal, while InsertItem and UpdateItem both fill their commands through IntParams, which
' appends LABEL_NO only for the update. Each write opens its own connection and transaction,
' commits on success, rolls back and rethrows on failure, and disposes the connection.
' DelPrintSetItem removes a label's header and detail rows together, and InsertItem_M replaces a
' label's detail rows in one transaction.
Imports Model
Imports System.Data.SqlClient
Imports System.Data.OleDb
Public Class SqlPrintSet
    Inherits SqlBasic

#Region " 定数定義 "
    ''' <summary>
    ''' 24 placeholders (10 + 10 + 4) filled in order by IntParams with flag True. LABEL_NO is not
    ''' in the column list, so this insert supplies no label number.
    ''' </summary>
    Private Const CON_INSERT_TITEM As String = "insert into M_LABEL(" & _
                                                "LABEL_NAME,UPMARGIN_MM,UPMARGIN_INCH,BTMARGIN_MM,BTMARGIN_INCH, " & _
                                                "LFMARGIN_MM,LFMARGIN_INCH,RTMARGIN_MM,RTMARGIN_INCH,YOKOMARGIN_MM, " & _
                                                "YOKOMARGIN_INCH,TATEMARGIN_MM,TATEMARGIN_INCH,LBLHEIGHT_MM,LBLHEIGHT_INCH, " & _
                                                "LBLWIDTH_MM,LBLWIDTH_INCH,POSX_MM,POSX_INCH,POSY_MM,POSY_INCH,TATE_COUNT,YOKO_COUNT,C_UPDATE" & _
                                                ")values(" & _
                                                "?,?,?,?,?,?,?,?,?,?, " & _
                                                "?,?,?,?,?,?,?,?,?,?, " & _
                                                "?,?,?,?)"
    ''' <summary>
    ''' 25 placeholders: the 24 data columns in the same order as the insert, then LABEL_NO for the
    ''' where clause, which IntParams appends last when flag is False.
    ''' </summary>
    Private Const CON_UPDATE_ITEM As String = "update M_LABEL set " & _
                                                "LABEL_NAME=?,UPMARGIN_MM=?,UPMARGIN_INCH=?,BTMARGIN_MM=?,BTMARGIN_INCH=?, " & _
                                                "LFMARGIN_MM=?,LFMARGIN_INCH=?,RTMARGIN_MM=?,RTMARGIN_INCH=?,YOKOMARGIN_MM=?, " & _
                                                "YOKOMARGIN_INCH=?,TATEMARGIN_MM=?,TATEMARGIN_INCH=?,LBLHEIGHT_MM=?,LBLHEIGHT_INCH=?, " & _
                                                "LBLWIDTH_MM=?,LBLWIDTH_INCH=?,POSX_MM=?,POSX_INCH=?,POSY_MM=?, " & _
                                                "POSY_INCH=?,TATE_COUNT=?,YOKO_COUNT=?,C_UPDATE=? " & _
                                                "where LABEL_NO=? "

    ''' <summary>
    ''' Both deletes take the label number as their only parameter; DelPrintSetItem runs them in one
    ''' transaction, header first, then detail.
    ''' </summary>
    Private Const CON_DELETE_FILDITEMS As String = "DELETE FROM M_LABEL WHERE LABEL_NO=?"
    Private Const CON_DELETE_M_FILDITEMS As String = "DELETE FROM M_LABEL_M WHERE LABEL_NO=?"

    ''' <summary>
    ''' The select list order defines ordinals 0 to 24 read by GetItemByKey, with LABEL_NO at 0 and
    ''' C_UPDATE at 24, so adding or moving a column here means renumbering every GetValue call
    ''' there.
    ''' </summary>
    Private Const CON_GET_ITEM As String = "select " & _
                                            "LABEL_NO," & _
                                            "LABEL_NAME," & _
                                            "UPMARGIN_MM," & _
                                            "UPMARGIN_INCH," & _
                                            "BTMARGIN_MM," & _
                                            "BTMARGIN_INCH, " & _
                                            "LFMARGIN_MM," & _
                                            "LFMARGIN_INCH," & _
                                            "RTMARGIN_MM," & _
                                            "RTMARGIN_INCH,YOKOMARGIN_MM, " & _
                                            "YOKOMARGIN_INCH,TATEMARGIN_MM," & _
                                            "TATEMARGIN_INCH,LBLHEIGHT_MM,LBLHEIGHT_INCH, " & _
                                            "LBLWIDTH_MM,LBLWIDTH_INCH,POSX_MM,POSX_INCH,POSY_MM," & _
                                            "POSY_INCH,TATE_COUNT,YOKO_COUNT,C_UPDATE " & _
                                            "from M_LABEL " & _
                                            "where LABEL_NO=?"

#Region "印刷ラベルマスタ定数定義"

    ''' <summary>
    ''' 12 placeholders bound by position in InsertItem_M, LABEL_NO first and SORT_NO last, in
    ''' exactly this column order.
    ''' </summary>
    Private Const CON_INSERT_M_TITEM As String = "insert into M_LABEL_M(" & _
                                                "LABEL_NO,FILD_NAME,LEFT_MM,LEFT_INC,RINGHT_MM, " & _
                                                "RINGHT_INC,TOP_MM,TOP_INC,GAP_MM,GAP_INC,FILD_VALUE,SORT_NO" & _
                                                ")values(" & _
                                                "?,?,?,?,?,?,?,?,?,?,?,?)"


    ''' <summary>
    ''' Sets the eight measurement columns and keys on LABEL_NO and FILD_NAME; FILD_VALUE and
    ''' SORT_NO are left unchanged by this statement.
    ''' </summary>
    Private Const CON_UPDATE_M_ITEM As String = "update M_LABEL_M set LEFT_MM=?,LEFT_INC=?,RINGHT_MM=?, " & _
                                                "RINGHT_INC=?,TOP_MM=?,TOP_INC=?,GAP_MM=?,GAP_INC=?" & _
                                                "where LABEL_NO=? AND FILD_NAME=?"

    ''' <summary>
    ''' Same text as CON_DELETE_M_FILDITEMS; InsertItem_M uses it to clear a label's detail rows
    ''' before reinserting them.
    ''' </summary>
    Private Const CON_DELETE_M_ITEMS As String = "DELETE FROM M_LABEL_M WHERE LABEL_NO=? "

#End Region


#End Region

    ''' <summary>
    ''' No setup is done here; each method builds its own connection or reader from ProConString.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' ラベルマスタテーブルの情報を取得する
    ''' </summary>
    ''' <param name="id">キー値（ラベル№）</param>
    ''' <returns>ラベルマスタ情報クラス（取得できない場合は空のクラス）</returns>
    Public Function GetItemByKey(ByVal id As Double) As PrintSetInfo
        ' Returned unchanged when no row matches, so callers get a PrintSetInfo with default
        ' property values rather than Nothing.
        Dim rtn As New PrintSetInfo                       '戻り値
        Dim para1 As OleDbParameter                    'パラメータ
        Dim dtr As OleDbDataReader = Nothing           'データリーダ

        ' OLE DB binds by position, so the name "id" is not matched against the SQL; this value
        ' fills the single ? in CON_GET_ITEM.
        para1 = New OleDbParameter("id", OleDbType.Double)
        para1.Value = id

        '情報を取得する
        dtr = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM, para1)
        ' The Try starts after the reader exists, so the Finally disposes it even when one of the
        ' mapping lines throws.
        Try
            ' Only the first row is read, even if the key matches more than one.
            If dtr.HasRows Then
                dtr.Read()
                With rtn
                    ' Ordinals follow the select list in CON_GET_ITEM. GetValue returns Object, so
                    ' each assignment relies on conversion to the property type, and none of
                    ' ordinals 0 to 23 is checked for DBNull.
                    .ProLABEL_NO = dtr.GetValue(0)                                              'ラベル№
                    .ProLABEL_NAME = dtr.GetString(1)                                           'ラベル名
                    .ProUPMARGIN_MM = dtr.GetValue(2)                                           '上余白mm
                    .ProUPMARGIN_INCH = dtr.GetValue(3)                                         '上余白inch
                    .ProBTMARGIN_MM = dtr.GetValue(4)                                           '下余白mm
                    .ProBTMARGIN_INCH = dtr.GetValue(5)                                         '下余白inch
                    .ProLFMARGIN_MM = dtr.GetValue(6)                                           '左余白mm
                    .ProLFMARGIN_INCH = dtr.GetValue(7)                                         '左余白inch
                    .ProRTMARGIN_MM = dtr.GetValue(8)                                           '右余白mm
                    .ProRTMARGIN_INCH = dtr.GetValue(9)                                         '右余白inch
                    .ProYOKOMARGIN_MM = dtr.GetValue(10)                                        '縦余白mm
                    .ProYOKOMARGIN_INCH = dtr.GetValue(11)                                      '縦余白inch
                    .ProTATEMARGIN_MM = dtr.GetValue(12)                                        '横余白mm
                    .ProTATEMARGIN_INCH = dtr.GetValue(13)                                      '横余白inch
                    .ProLBLHEIGHT_MM = dtr.GetValue(14)                                         '縦サイズmm
                    .ProLBLHEIGHT_INCH = dtr.GetValue(15)                                       '縦サイズinch
                    .ProLBLWIDTH_MM = dtr.GetValue(16)                                          '横サイズmm
                    .ProLBLWIDTH_INCH = dtr.GetValue(17)                                        '横サイズinch
                    .ProPOSX_MM = dtr.GetValue(18)                                              'X座標mm
                    .ProPOSX_INCH = dtr.GetValue(19)                                            'X座標inch
                    .ProPOSY_MM = dtr.GetValue(20)                                              'Y座標mm
                    .ProPOSY_INCH = dtr.GetValue(21)                                            'Y座標inch
                    .ProTATE_COUNT = dtr.GetValue(22)                                           '縦の数
                    .ProYOKO_COUNT = dtr.GetValue(23)                                           '横の数
                    ' A null C_UPDATE is replaced with the fixed value 1900-01-01, so ProUPDATE
                    ' never receives DBNull from this method.
                    If Not dtr.IsDBNull(24) Then .ProUPDATE = dtr.GetDateTime(24) Else .ProUPDATE = "1900-01-01" '更新日
                End With
            End If

        Finally
            If Not dtr Is Nothing Then
                dtr.Dispose()
            End If
        End Try

        Return rtn
    End Function


    ''' <summary>
    ''' ラベルマスタテーブルへデータを挿入する
    ''' </summary>
    Public Function InsertItem(ByVal printsetitem As PrintSetInfo) As Boolean
        ' Each call owns its connection, which the Finally disposes whether the insert succeeds or
        ' fails.
        Dim cn As OleDbConnection = New OleDbConnection(ProConString)
        Dim cmd As OleDbCommand = New OleDbCommand(CON_INSERT_TITEM, cn)
        Dim trn As OleDbTransaction
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' The command must carry this transaction (set just below); OLE DB refuses to execute
            ' a command without it while the connection has a pending local transaction.
            trn = cn.BeginTransaction()

            With cmd
                .Transaction = trn
                ' flag True adds 24 parameters and no LABEL_NO, matching the 24 placeholders of
                ' CON_INSERT_TITEM.
                IntParams(True, cmd, printsetitem)
                .ExecuteNonQuery()
            End With
            trn.Commit()
            ' On failure the catch rolls back and rethrows, so callers see either True or an
            ' exception.
            Return True
        Catch ex As Exception
            ' trn is still Nothing if Open or BeginTransaction threw, hence the check before
            ' rolling back.
            If Not trn Is Nothing Then trn.Rollback()
            InsertItem = False
            Throw ex
        Finally
            If Not cn Is Nothing Then
                cn.Dispose()
            End If
            cn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' ラベルマスタテーブルを更新する
    ''' </summary>
    ''' <param name="printsetitem">更新するクラス</param>
    ''' <returns>更新の成否（True or False）</returns>
    Public Function UpdateItem(ByVal printsetitem As PrintSetInfo) As Boolean
        ' Checked before any connection is created, so a missing argument costs no database round
        ' trip.
        If printsetitem Is Nothing Then Throw New ArgumentNullException("printsetitem")
        Dim cn As OleDbConnection
        Dim tx As OleDbTransaction
        Try
            cn = New OleDbConnection(ProConString)
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            tx = cn.BeginTransaction()

            Dim cmd As OleDbCommand = New OleDbCommand(CON_UPDATE_ITEM, cn)
            ' flag False appends LABEL_NO as the 25th parameter for the where clause; the 24
            ' before it overwrite every data column, LABEL_NAME and C_UPDATE included.
            IntParams(False, cmd, printsetitem)     '（一括）パラメータセット

            ' Only needs to be assigned before ExecuteNonQuery; parameters can be added first.
            cmd.Transaction = tx                                    'トランザクションセット
            ' A LABEL_NO that matches no row affects zero rows, yet the transaction still commits
            ' and True is returned, since the row count is not checked.
            cmd.ExecuteNonQuery()
            tx.Commit()

            Return True
        Catch ex As Exception
            If Not tx Is Nothing Then tx.Rollback()
            UpdateItem = False
            Throw ex
        Finally
            If Not cn Is Nothing Then
                cn.Dispose()
            End If
            cn = Nothing
        End Try
    End Function


    ''' <summary>
    ''' パラメーターセット
    ''' </summary>
    Private Function IntParams(ByVal flag As Boolean, ByVal cmd As OleDbCommand, ByVal printsetitem As PrintSetInfo)
        ' Appends parameters strictly in the column order of CON_INSERT_TITEM and CON_UPDATE_ITEM.
        ' The names are labels only and OLE DB ignores them, so position alone decides which
        ' column a value reaches. cmd should arrive with an empty Parameters collection, or the
        ' positions shift.
        Dim para As OleDbParameter  '（一括）パラメータ
        With cmd
            ' LABEL_NAME goes as LongVarChar text; every measurement and both counts below go as
            ' Double.
            para = New OleDbParameter("LABEL_NAME", OleDbType.LongVarChar)
            para.Value = printsetitem.ProLABEL_NAME
            .Parameters.Add(para)
            para = New OleDbParameter("UPMARGIN_MM", OleDbType.Double)
            para.Value = printsetitem.ProUPMARGIN_MM
            .Parameters.Add(para)
            para = New OleDbParameter("UPMARGIN_INCH", OleDbType.Double)
            para.Value = printsetitem.ProUPMARGIN_INCH
            .Parameters.Add(para)
            para = New OleDbParameter("BTMARGIN_MM", OleDbType.Double)
            para.Value = printsetitem.ProBTMARGIN_MM
            .Parameters.Add(para)
            para = New OleDbParameter("BTMARGIN_INCH", OleDbType.Double)
            para.Value = printsetitem.ProBTMARGIN_INCH
            .Parameters.Add(para)
            para = New OleDbParameter("LFMARGIN_MM", OleDbType.Double)
            para.Value = printsetitem.ProLFMARGIN_MM
            .Parameters.Add(para)
            para = New OleDbParameter("LFMARGIN_INCH", OleDbType.Double)
            para.Value = printsetitem.ProLFMARGIN_INCH
            .Parameters.Add(para)
            para = New OleDbParameter("RTMARGIN_MM", OleDbType.Double)
            para.Value = printsetitem.ProRTMARGIN_MM
            .Parameters.Add(para)
            para = New OleDbParameter("RTMARGIN_INCH", OleDbType.Double)
            para.Value = printsetitem.ProRTMARGIN_INCH
            .Parameters.Add(para)
            para = New OleDbParameter("YOKOMARGIN_MM", OleDbType.Double)
            para.Value = printsetitem.ProYOKOMARGIN_MM
            .Parameters.Add(para)
            para = New OleDbParameter("YOKOMARGIN_INCH", OleDbType.Double)
            para.Value = printsetitem.ProYOKOMARGIN_INCH
            .Parameters.Add(para)
            para = New OleDbParameter("TATEMARGIN_MM", OleDbType.Double)
            para.Value = printsetitem.ProTATEMARGIN_MM
            .Parameters.Add(para)
            para = New OleDbParameter("TATEMARGIN_INCH", OleDbType.Double)
            para.Value = printsetitem.ProTATEMARGIN_INCH
            .Parameters.Add(para)
            para = New OleDbParameter("LBLHEIGHT_MM", OleDbType.Double)
            para.Value = printsetitem.ProLBLHEIGHT_MM
            .Parameters.Add(para)
            para = New OleDbParameter("LBLHEIGHT_INCH", OleDbType.Double)
            para.Value = printsetitem.ProLBLHEIGHT_INCH
            .Parameters.Add(para)
            para = New OleDbParameter("LBLWIDTH_MM", OleDbType.Double)
            para.Value = printsetitem.ProLBLWIDTH_MM
            .Parameters.Add(para)
            para = New OleDbParameter("LBLWIDTH_MM", OleDbType.Double)
            para.Value = printsetitem.ProLBLWIDTH_INCH
            .Parameters.Add(para)
            para = New OleDbParameter("POSX_MM", OleDbType.Double)
            para.Value = printsetitem.ProPOSX_MM
            .Parameters.Add(para)
            para = New OleDbParameter("POSX_INCH", OleDbType.Double)
            para.Value = printsetitem.ProPOSX_INCH
            .Parameters.Add(para)
            para = New OleDbParameter("POSY_MM", OleDbType.Double)
            para.Value = printsetitem.ProPOSY_MM
            .Parameters.Add(para)
            para = New OleDbParameter("POSY_INCH", OleDbType.Double)
            para.Value = printsetitem.ProPOSY_INCH
            .Parameters.Add(para)
            para = New OleDbParameter("TATE_COUNT", OleDbType.Double)
            para.Value = printsetitem.ProTATE_COUNT
            .Parameters.Add(para)
            para = New OleDbParameter("YOKO_COUNT", OleDbType.Double)
            para.Value = printsetitem.ProYOKO_COUNT
            .Parameters.Add(para)
            ' Date parameter for C_UPDATE, the last data column in both statements.
            para = New OleDbParameter("UPDATE", OleDbType.Date)
            para.Value = printsetitem.ProUPDATE
            .Parameters.Add(para)

            ' flag True means insert, so the key is omitted. Example: flag False gives 24 + 1 = 25
            ' parameters for the 25 placeholders of CON_UPDATE_ITEM.
            If flag <> True Then
                para = New OleDbParameter("LABEL_NO", OleDbType.Double)
                para.Value = printsetitem.ProLABEL_NO
                .Parameters.Add(para)
            End If
        End With
    End Function


    ''' <summary>
    ''' ラベルマスタ削除
    ''' </summary>
    ''' <param name="LABEL_NO">ラベル№</param>
    ''' <returns>削除の成否（True or False）</returns>
    Public Function DelPrintSetItem(ByVal LABEL_NO As Double) As Boolean
        ' The connection is opened and the transaction begun before the Try, so the catch always
        ' has a transaction to roll back.
        Dim cn As OleDbConnection = New OleDbConnection(ProConString)

        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        Dim trn As OleDbTransaction = cn.BeginTransaction()
        Try
            Dim para As OleDbParameter

            ' One parameter object carries the same LABEL_NO to both deletes. It is typed Double
            ' here, while InsertItem_M binds the same column as Decimal.
            para = New OleDbParameter("LABEL_NO", OleDbType.Double)
            para.Value = LABEL_NO
            'ラベルマスタ
            SqlHelper.ExecuteNonQuery(trn, CommandType.Text, CON_DELETE_FILDITEMS, para)

            'ラベルマスタ_明細
            SqlHelper.ExecuteNonQuery(trn, CommandType.Text, CON_DELETE_M_FILDITEMS, para)

            ' Commits both deletes together; either table may have zero matching rows without
            ' causing an error.
            trn.Commit()                                '一括コミット

            Return True
        Catch ex As Exception
            ' Undoes the header delete too if the detail delete failed, so the two tables stay in
            ' step.
            trn.Rollback()                             '一括中止

            DelPrintSetItem = False
            Throw ex
        Finally
            If Not cn Is Nothing Then
                cn.Dispose()
            End If
            cn = Nothing
        End Try

    End Function


#Region "印刷ラベルマスタ"


    ''' <summary>
    ''' ラベルマスタ明細テーブルへデータを挿入する（一括分）
    ''' </summary>
    ''' <param name="dt">DataTale</param>
    ''' <returns>追加の成否（True or False）</returns>
    Public Function InsertItem_M(ByVal dt As DataTable, ByVal lableno As Decimal) As Boolean
        ' lableno only chooses which detail rows are deleted. The inserted rows take LABEL_NO from
        ' each DataRow, so rows whose LABEL_NO differs from lableno are added without their old
        ' rows being cleared.
        Dim cn As OleDbConnection = New OleDbConnection(ProConString)
        Dim cnt As Integer = 0
        Dim cmd As OleDbCommand = New OleDbCommand(CON_INSERT_M_TITEM, cn)
        ' Separate command for the delete so its single parameter does not mix with the 12 insert
        ' parameters.
        Dim cmd2 As OleDbCommand = New OleDbCommand(CON_DELETE_M_ITEMS, cn)
        Dim trn As OleDbTransaction
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'トランザクション開始
            trn = cn.BeginTransaction()
            dim para As OleDbParameter
            
            '削除
            para = New OleDbParameter("LABEL_NO", OleDbType.Decimal)
            para.Value = lableno
            cmd2.Parameters.Add(para)
            cmd2.Transaction = trn
            ' The delete runs first inside the transaction; if any insert below fails, the
            ' rollback also restores the deleted rows.
            cmd2.ExecuteNonQuery()

            '登録
            With cmd
                .Transaction = trn
                ' Parameters are created once without values and reused for every row; their order
                ' matches the 12 placeholders of CON_INSERT_M_TITEM.
                para = New OleDbParameter("LABEL_NO", OleDbType.Decimal)
                .Parameters.Add(para)
                para = New OleDbParameter("FILD_NAME", OleDbType.LongVarChar)
                .Parameters.Add(para)
                para = New OleDbParameter("LEFT_MM_num", OleDbType.Double)
                .Parameters.Add(para)
                para = New OleDbParameter("LEFT_INC_num", OleDbType.Double)
                .Parameters.Add(para)
                para = New OleDbParameter("RINGHT_MM_num", OleDbType.Double)
                .Parameters.Add(para)
                para = New OleDbParameter("RINGHT_INC_num", OleDbType.Double)
                .Parameters.Add(para)
                para = New OleDbParameter("TOP_MM_num", OleDbType.Double)
                .Parameters.Add(para)
                para = New OleDbParameter("TOP_INC_num", OleDbType.Double)
                .Parameters.Add(para)
                para = New OleDbParameter("GAP_MM_num", OleDbType.Double)
                .Parameters.Add(para)
                para = New OleDbParameter("GAP_INC_num", OleDbType.Double)
                .Parameters.Add(para)
                para = New OleDbParameter("FILD_VALUE", OleDbType.LongVarChar)
                .Parameters.Add(para)
                para = New OleDbParameter("SORT_NO", OleDbType.Decimal)
                .Parameters.Add(para)

                ' Each DataRow must have columns with these exact names, including the *_num
                ' measurement columns; a missing column makes the indexer throw and the whole
                ' batch rolls back. An empty table leaves the label with no detail rows after
                ' commit.
                For Each row As DataRow In dt.Rows
                    ' Values are overwritten on each pass, so no row's data leaks into the next; a
                    ' DBNull in the row is passed through as is.
                    .Parameters(0).Value = row("LABEL_NO")
                    .Parameters(1).Value = row("FILD_NAME")
                    .Parameters(2).Value = row("LEFT_MM_num")
                    .Parameters(3).Value = row("LEFT_INC_num")
                    .Parameters(4).Value = row("RINGHT_MM_num")
                    .Parameters(5).Value = row("RINGHT_INC_num")
                    .Parameters(6).Value = row("TOP_MM_num")
                    .Parameters(7).Value = row("TOP_INC_num")
                    .Parameters(8).Value = row("GAP_MM_num")
                    .Parameters(9).Value = row("GAP_INC_num")
                    .Parameters(10).Value = row("FILD_VALUE")
                    .Parameters(11).Value = row("SORT_NO")
                    '登録（一括）
                    .ExecuteNonQuery()
                Next
            End With
            ' Commits the delete and every insert as one unit; rows are written in the table's row
            ' order.
            trn.Commit()                                '一括コミット

            Return True
        Catch ex As Exception
            ' trn is Nothing if the connection failed to open, so the check avoids a second
            ' exception hiding the first.
            If Not trn Is Nothing Then trn.Rollback() '一括中止

            InsertItem_M = False
            Throw ex
        Finally
            ' Both commands are disposed after the connection, and all three whether the method
            ' returns or rethrows.
            If Not cn Is Nothing Then
                cn.Dispose()
            End If
            cn = Nothing
            If Not cmd Is Nothing Then
                cmd.Dispose()
            End If
            cmd = Nothing
            If Not cmd2 Is Nothing Then
                cmd2.Dispose()
            End If
            cmd2 = Nothing
        End Try

    End Function

#End Region

End Class
