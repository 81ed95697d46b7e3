' Maps header rows of T_SEIKYU_H and their detail rows of T_SEIKYU_M to and from Seikyu_H_Info and
' mits_skyu_M_Info objects through OLE DB, using positional ? parameters whose Add order must
' match each SQL constant. Reads go through SqlHelper.ExecuteReader and return a filled object, or
' a freshly constructed default one when no row matches. Every public write opens its own
' connection and transaction, so no state is shared between calls; InsertItem writes the header
' and then hands the same transaction to additmes, so the header and all its detail rows commit or
' roll back together. Detail rows point to their header by S_NO and are told apart by DISP_NO,
' which InsertItem assigns from the row position and AddItem_M takes from GetNextNo. Writes either
' return True or roll back any transaction they began and rethrow the caught exception. Option
' Strict Off lets the Object values from reader.GetValue be assigned straight to typed properties.
Option Strict Off
Imports System.Data.OleDb
Imports Model
''' <summary>
''' Holds no instance fields of its own; the SQL text lives in the constants below, and each method
''' connects with the ProConString connection string.
''' </summary>
Public Class SqlSeikyu
    Inherits SqlBasic
    'select
    Const CON_GET_ITEM_H As String = _
        "select S_NO,C_ID,S_NAME,S_DATE,S_SHIHARAIDATE,SHIHARAI,SUM_TOTAL,TAX,TAX_VAL,EMPLOYEE,SATES,BIKOU,C_UPDATE,SUM_TOTAL_TAXIN from T_SEIKYU_H where S_NO=?"
    ''' <summary>
    ''' Uses select *, so Get_M_ItemByKey reads columns by ordinals 0 to 14 and depends on the
    ''' table's physical column order matching the order in which it assigns them.
    ''' </summary>
    Const CON_GET_ITEM_M As String = _
    "select * from T_SEIKYU_M where S_NO=? and DISP_NO=?"

    'INSERT
    Const CON_INSERT_TITEM_H As String = _
      "insert into T_SEIKYU_H" & _
        "(S_NO,C_ID,S_NAME,S_DATE,S_SHIHARAIDATE,SHIHARAI,SUM_TOTAL,TAX,TAX_VAL,SUM_TOTAL_TAXIN,EMPLOYEE,SATES,BIKOU,C_UPDATE)" & _
        " values(?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
    ''' <summary>
    ''' The fifteen ? markers are bound by position; additmes fills parameters 0 to 14 and AddItem_M
    ''' adds its parameters in this same column order, so adding or moving a column means changing
    ''' both.
    ''' </summary>
    Const CON_INSERT_TITEM_M As String = _
        "insert into T_SEIKYU_M" & _
          "(S_NO,DISP_NO,ITEM_ID,ITEM_NAME,MEMO1,MEMO2,SALES_KUBUN,GENKA,TEIKA,BAIKA," & _
          "SURYOU,TANI,KAKE,TOTAL,C_UPDATE)" & _
          " values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

    'UPDATE
    Const CON_UPDATE_ITEM_H As String = _
      "update T_SEIKYU_H" & _
      " set S_NAME=?,S_DATE=?,S_SHIHARAIDATE=?,SHIHARAI=?,EMPLOYEE=?,SATES=?,BIKOU=?,C_UPDATE=?,TAX_VAL=?,SUM_TOTAL=?,TAX=?,SUM_TOTAL_TAXIN=?" & _
        " where S_NO=? "

    ''' <summary>
    ''' Changes only the three totals and C_UPDATE of one header; parameters for it must be added as
    ''' SUM_TOTAL, TAX, SUM_TOTAL_TAXIN, C_UPDATE and then S_NO.
    ''' </summary>
    Const CON_UPDATE_ITEM_H_SUM As String = _
   "update T_SEIKYU_H" & _
   " set SUM_TOTAL=?,TAX=?,SUM_TOTAL_TAXIN=?,C_UPDATE=? where S_NO=? "

    ''' <summary>
    ''' The two key markers come after the thirteen SET values, which is why UpdateItem_M adds S_NO
    ''' and DISP_NO last.
    ''' </summary>
    Const CON_UPDATE_ITEM_M As String = _
      "update T_SEIKYU_M" & _
      " set ITEM_ID=?,ITEM_NAME=?,MEMO1=?,MEMO2=?,SALES_KUBUN=?,GENKA=?,TEIKA=?,BAIKA=?,SURYOU=?,TANI=?,KAKE=?,TOTAL=?,C_UPDATE=? " & _
        "where S_NO=? AND DISP_NO=? "

    'DELETE
    Const CON_DELETE_ITEM_H As String = "delete from T_SEIKYU_H where S_NO=? "
    ''' <summary>
    ''' Removes every detail line of one header; DelItem_H runs it in the same transaction as the
    ''' header delete.
    ''' </summary>
    Const CON_DELETE_ITEM_M_ALL As String = "delete from T_SEIKYU_M where S_NO=? "
    ''' <summary>
    ''' Removes a single detail line; the other lines keep their DISP_NO, so the numbering is left
    ''' with a gap.
    ''' </summary>
    Const CON_DELETE_ITEM_M As String = "delete from T_SEIKYU_M where S_NO=? AND DISP_NO=? "

#Region "select操作"
    ''' <summary>
    ''' Returns the header whose S_NO equals id; when no row matches, the result is the newly
    ''' constructed Seikyu_H_Info with its default values, so the result is never Nothing and a miss
    ''' cannot be detected by a null check.
    ''' </summary>
    Public Function Get_H_ItemByKey(ByVal id As Double) As Seikyu_H_Info
        Dim reader As OleDbDataReader = Nothing
        Dim hitem As New Seikyu_H_Info
        Dim param As OleDbParameter = _
        New OleDbParameter("id", OleDbType.Double)
        param.Value = id

        ' The reader is obtained before the Try, so if ExecuteReader throws there is no reader to
        ' dispose and the exception passes straight to the caller.
        reader = SqlHelper.ExecuteReader(ProConString, _
                                            CommandType.Text, CON_GET_ITEM_H, param)
        Try
            ' Only the first row is read; any further rows with the same S_NO are ignored.
            If reader.HasRows Then
                reader.Read()
                With hitem
                    .ProS_NO = reader.GetValue(0)
                    .ProC_ID = reader.GetValue(1)
                    .ProS_NAME = reader.GetValue(2)
                    ' S_DATE is read with GetDateTime without a null check, so a NULL in that
                    ' column throws instead of being defaulted.
                    .ProS_DATE = reader.GetDateTime(3)

                    ' Nullable columns are mapped to fixed defaults: a missing payment date
                    ' becomes 1900-01-01, and missing SHIHARAI and TAX_VAL below become 0.
                    If reader.IsDBNull(4) = False Then
                        .ProS_SHIHARAIDATEE = reader.GetDateTime(4)
                    Else
                        .ProS_SHIHARAIDATEE = DateTime.Parse("1900-01-01")
                    End If
                    If reader.IsDBNull(5) = False Then
                        .ProSHIHARAI = reader.GetValue(5)
                    Else
                        .ProSHIHARAI = 0
                    End If

                    .ProSUM_TOTAL = reader.GetValue(6)
                    .ProTAX = reader.GetValue(7)
                    If reader.IsDBNull(8) = False Then
                        .ProTAX_VAL = reader.GetValue(8)
                    Else
                        .ProTAX_VAL = 0
                    End If

                    .ProEMPLOYEE = reader.GetValue(9)
                    .ProSATES = reader.GetValue(10)
                    ' A NULL BIKOU becomes an empty string rather than DBNull.
                    If reader.IsDBNull(11) = False Then
                        .ProBIKOU = reader.GetValue(11)
                    Else
                        .ProBIKOU = ""
                    End If

                    ' A NULL C_UPDATE is given the same 1900-01-01 value as a missing payment
                    ' date.
                    If reader.IsDBNull(12) = False Then
                        .ProC_UPDATE = reader.GetDateTime(12)
                    Else
                        .ProC_UPDATE = DateTime.Parse("1900-01-01")
                    End If

                    ' Ordinal 13 is SUM_TOTAL_TAXIN because CON_GET_ITEM_H lists it last, after
                    ' C_UPDATE, unlike its position in the insert and update column lists.
                    .ProSUM_TOTAL_TAXIN = reader.GetValue(13)
                End With
            End If
        Finally
            ' Disposing the reader in Finally releases it even when a conversion inside the With
            ' block throws.
            If Not reader Is Nothing Then
                reader.Dispose()
            End If
        End Try
        Return hitem
    End Function

    ''' <summary>
    ''' Looks up one detail line by header number and display number; as with the header read, a
    ''' miss returns a new default mits_skyu_M_Info.
    ''' </summary>
    Public Function Get_M_ItemByKey(ByVal id As Decimal, ByVal disno As Decimal) As mits_skyu_M_Info
        Dim reader As OleDbDataReader = Nothing
        Dim hitem As New mits_skyu_M_Info
        Dim param As OleDbParameter = New OleDbParameter("id", OleDbType.Decimal)
        param.Value = id
        Dim param1 As OleDbParameter = New OleDbParameter("disno", OleDbType.Decimal)
        param1.Value = disno

        ' param must be passed before param1 because the first ? is S_NO and the second is
        ' DISP_NO.
        reader = SqlHelper.ExecuteReader(ProConString, _
                                            CommandType.Text, CON_GET_ITEM_M, param, param1)
        Try
            If reader.HasRows Then
                reader.Read()
                With hitem
                    .ProNO = reader.GetValue(0)
                    .ProDISP_NO = reader.GetValue(1)
                    ' ITEM_ID, MEMO1, MEMO2, GENKA, TOTAL and C_UPDATE are null-checked and
                    ' defaulted to an empty string, 0 or 1900-01-01.
                    If reader.IsDBNull(2) = False Then
                        .ProITEM_ID = reader.GetValue(2)
                    Else
                        .ProITEM_ID = ""
                    End If
                    ' ITEM_NAME and TANI are read with GetString and no null check, so a NULL in
                    ' either throws.
                    .ProITEM_NAME = reader.GetString(3)
                    If reader.IsDBNull(4) = False Then
                        .ProMEMO1 = reader.GetString(4)
                    Else
                        .ProMEMO1 = ""
                    End If
                    If reader.IsDBNull(5) = False Then
                        .ProMEMO2 = reader.GetString(5)
                    Else
                        .ProMEMO2 = ""
                    End If
                    ' SALES_KUBUN, TEIKA, BAIKA, SURYOU and KAKE go through GetValue and rely on
                    ' implicit conversion into the properties.
                    .ProSALES_KUBUN = reader.GetValue(6)
                    If reader.IsDBNull(7) = False Then
                        .ProGENKA = reader.GetValue(7)
                    Else
                        .ProGENKA = 0
                    End If
                    .ProTEIKA = reader.GetValue(8)
                    .ProBAIKA = reader.GetValue(9)
                    .ProSURYOU = reader.GetValue(10)
                    .ProTANI = reader.GetString(11)
                    .ProKAKE = reader.GetValue(12)
                    If reader.IsDBNull(13) = False Then
                        .ProTOTAL = reader.GetValue(13)
                    Else
                        .ProTOTAL = 0
                    End If
                    If reader.IsDBNull(14) = False Then
                        .ProC_UPDATE = reader.GetDateTime(14)
                    Else
                        .ProC_UPDATE = DateTime.Parse("1900-01-01")
                    End If
                End With
            End If
        Finally
            ' The reader is disposed whether or not the mapping above succeeded.
            If Not reader Is Nothing Then
                reader.Dispose()
            End If
        End Try
        Return hitem
    End Function

#End Region


#Region "INSERT操作"
    ''' <summary>
    ''' 単項目
    ''' </summary>
    Public Function InsertItem( _
                ByVal hitem As Seikyu_H_Info, _
                ByVal dst_mskyu_m As DataSet _
                     ) As Boolean
        'Connection
        Dim cn As New OleDbConnection(ProConString)
        'コマンド
        Dim cmd As New OleDbCommand(CON_INSERT_TITEM_H, cn)
        'トランザクション
        Dim trans As OleDbTransaction
        ' trans starts as Nothing and is only set once the connection is open, so a failure in
        ' Open skips the rollback in Catch.
        Try
            ' A newly created connection is closed, so in practice Open always runs here.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            trans = cn.BeginTransaction()
            Dim nextno As Decimal

            With hitem
                Dim param As OleDbParameter

                ' GetNextNo is given the existing S_NO values in descending order; the number it
                ' returns becomes the new header key and is also passed to additmes, so every
                ' detail row refers to this header.
                nextno = GetNextNo("select S_NO from  T_SEIKYU_H order by S_NO desc")

                ' Parameters are added in exactly the column order of CON_INSERT_TITEM_H, because
                ' OLE DB binds ? markers by position and ignores the names given here.
                param = New OleDbParameter("S_NO", _
                                          OleDbType.Decimal)
                param.Value = nextno
                cmd.Parameters.Add(param)

                param = New OleDbParameter("C_ID", _
                                           OleDbType.Decimal)
                param.Value = .ProC_ID
                cmd.Parameters.Add(param)

                param = New System.Data.OleDb.OleDbParameter("S_NAME", OleDb.OleDbType.VarChar, 64)
                param.Value = .ProS_NAME
                cmd.Parameters.Add(param)

                param = New OleDbParameter("S_DATE", _
                                          OleDbType.Date)
                param.Value = .ProS_DATE
                cmd.Parameters.Add(param)

                param = New OleDbParameter("S_SHIHARAIDATE", _
                                          OleDbType.Date)
                param.Value = .ProS_SHIHARAIDATEE
                cmd.Parameters.Add(param)

                param = New OleDbParameter("SHIHARAI", _
                                          OleDbType.Decimal)
                param.Value = .ProSHIHARAI
                cmd.Parameters.Add(param)
                ' The three totals travel as unsigned 64-bit integers while TAX_VAL is a Double,
                ' so the totals cannot carry a negative amount.
                param = New OleDbParameter("SUM_TOTAL", _
                                         OleDbType.UnsignedBigInt)
                param.Value = .ProSUM_TOTAL
                cmd.Parameters.Add(param)
                param = New OleDbParameter("TAX", _
                                       OleDbType.UnsignedBigInt)
                param.Value = .ProTAX
                cmd.Parameters.Add(param)
                param = New OleDbParameter("TAX_VAL", _
                                       OleDbType.Double)
                param.Value = .ProTAX_VAL
                cmd.Parameters.Add(param)
                param = New OleDbParameter("SUM_TOTAL_TAXIN", _
                                        OleDbType.UnsignedBigInt)
                param.Value = .ProSUM_TOTAL_TAXIN
                cmd.Parameters.Add(param)
                param = New OleDbParameter("EMPLOYEE", _
                                       OleDbType.Decimal)
                param.Value = .ProEMPLOYEE
                cmd.Parameters.Add(param)
                param = New OleDbParameter("SATES", _
                                       OleDbType.Decimal)
                param.Value = .ProSATES
                cmd.Parameters.Add(param)
                param = New System.Data.OleDb.OleDbParameter("BIKOU", OleDb.OleDbType.Char)
                param.Value = .ProBIKOU
                cmd.Parameters.Add(param)

                param = New OleDbParameter("update", _
                                         OleDbType.Date)
                param.Value = .ProC_UPDATE
                cmd.Parameters.Add(param)
            End With
            ' The command has to be enlisted in trans before executing, because a command on a
            ' connection with a pending local transaction cannot run outside it.
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()
            ' additmes inserts the detail rows on the same connection and transaction, and Commit
            ' runs only after all of them succeed; an exception in any row lands in the Catch
            ' below and undoes the header insert too.
            additmes(trans, dst_mskyu_m, nextno)
            trans.Commit()

            '値を渡す
            Return (True)

            '失敗の場合
        Catch ex As Exception
            ' Setting the result to False does not reach callers because the exception is
            ' rethrown; callers see either True or an exception.
            If Not trans Is Nothing Then trans.Rollback()
            InsertItem = False
            Throw ex
        Finally
            ' Disposing the connection closes it, which also ends any transaction still open on
            ' it.
            If Not cn Is Nothing Then
                cn.Dispose()
            End If
            cn = Nothing
            If Not cmd Is Nothing Then
                cmd.Dispose()
            End If
            cmd = Nothing
        End Try
    End Function
    ''' <summary>
    ''' COMMITを行ないの場合の明細処理
    ''' </summary>
    ''' <param name="trans">トランザクション</param>
    ''' <param name="dst_skyu_m">明細データセット</param>
    Private Function additmes( _
                     ByVal trans As OleDbTransaction, _
                     ByVal dst_skyu_m As DataSet, _
                     ByVal sno As Decimal _
                            ) As Boolean
        'コマンド
        Dim cmd As New OleDbCommand(CON_INSERT_TITEM_M, trans.Connection)
        ' The command is bound to the caller's connection and transaction, so these inserts commit
        ' or roll back together with the header insert in InsertItem.
        cmd.Transaction = trans
        '値
        Dim i As Integer
        ' The fifteen parameters are created once, without values, in the column order of
        ' CON_INSERT_TITEM_M; the loop below only overwrites their Value for each row and
        ' addresses them by index 0 to 14.
        Dim param As OleDbParameter
        param = New OleDbParameter("S_NO", _
                              OleDbType.Decimal)
        cmd.Parameters.Add(param)
        param = New OleDbParameter("DISP_NO", _
                                   OleDbType.Decimal)
        cmd.Parameters.Add(param)
        param = New System.Data.OleDb.OleDbParameter("ITEM_ID", OleDb.OleDbType.VarChar, 32)
        cmd.Parameters.Add(param)
        param = New System.Data.OleDb.OleDbParameter("ITEM_NAME", OleDb.OleDbType.VarChar, 64)
        cmd.Parameters.Add(param)
        param = New System.Data.OleDb.OleDbParameter("MEMO1", OleDb.OleDbType.Char)
        cmd.Parameters.Add(param)
        param = New System.Data.OleDb.OleDbParameter("MEMO2", OleDb.OleDbType.Char)
        cmd.Parameters.Add(param)

        param = New OleDbParameter("SALES_KUBUN", _
                              OleDbType.Decimal)
        cmd.Parameters.Add(param)
        param = New OleDbParameter("GENKA", _
                              OleDbType.Currency)
        cmd.Parameters.Add(param)
        param = New OleDbParameter("TEIKA", _
                               OleDbType.Currency)
        cmd.Parameters.Add(param)
        param = New OleDbParameter("BAIKA", _
                              OleDbType.Currency)
        cmd.Parameters.Add(param)
        param = New OleDbParameter("SURYOU", _
                               OleDbType.Decimal)
        cmd.Parameters.Add(param)
        param = New OleDbParameter("TANI", OleDb.OleDbType.Char)
        cmd.Parameters.Add(param)
        param = New OleDbParameter("KAKE", _
                                OleDbType.Currency)
        cmd.Parameters.Add(param)
        param = New OleDbParameter("TOTAL", _
                               OleDbType.UnsignedBigInt)
        cmd.Parameters.Add(param)
        param = New OleDbParameter("c_update", _
                                  OleDbType.Date)
        cmd.Parameters.Add(param)

        Dim dt As DataTable
        ' Only the first table of the DataSet is used; it must have the columns ITEM_ID,
        ' ITEM_NAME, MEMO1, MEMO2, SALES_KUBUN, GENKA, TEIKA_num, BAIKA_num, SURYOU_num, TANI,
        ' KAKE, TOTAL_num and c_update, or the row indexer throws and the whole insert rolls back.
        dt = dst_skyu_m.Tables(0)

        Try
            ' An empty table runs no inserts, leaving a header with no detail lines once
            ' InsertItem commits.
            For i = 0 To dt.Rows.Count - 1
                cmd.Parameters(0).Value = sno
                ' DISP_NO is the row's position in the table, not a value stored in it: three rows
                ' inserted under S_NO 12 become (12,0), (12,1) and (12,2).
                cmd.Parameters(1).Value = i
                cmd.Parameters(2).Value = dt.Rows(i)("ITEM_ID")
                cmd.Parameters(3).Value = dt.Rows(i)("ITEM_NAME")
                cmd.Parameters(4).Value = dt.Rows(i)("MEMO1")
                cmd.Parameters(5).Value = dt.Rows(i)("MEMO2")
                cmd.Parameters(6).Value = dt.Rows(i)("SALES_KUBUN")
                cmd.Parameters(7).Value = dt.Rows(i)("GENKA")
                ' Price, quantity and total are taken from the columns ending in _num, while GENKA
                ' and KAKE are read from their plain-named columns.
                cmd.Parameters(8).Value = dt.Rows(i)("TEIKA_num")
                cmd.Parameters(9).Value = dt.Rows(i)("BAIKA_num")
                cmd.Parameters(10).Value = dt.Rows(i)("SURYOU_num")
                cmd.Parameters(11).Value = dt.Rows(i)("TANI")
                cmd.Parameters(12).Value = dt.Rows(i)("KAKE")
                cmd.Parameters(13).Value = dt.Rows(i)("TOTAL_num")
                cmd.Parameters(14).Value = dt.Rows(i)("c_update")
                ' Each row executes on its own; a failure partway leaves the earlier rows pending
                ' in the transaction until InsertItem rolls them back.
                cmd.ExecuteNonQuery()
            Next
        Finally
            ' Only the command is disposed here; the connection and transaction stay with
            ' InsertItem, which commits or rolls back after this returns.
            If Not cmd Is Nothing Then
                cmd.Dispose()
            End If
            cmd = Nothing
        End Try
    End Function

#End Region

#Region "DELETE操作"
    ''' <summary>
    ''' ヘッダーを削除
    ''' </summary>
    Public Function DelItem_H(ByVal id As Decimal) As Boolean
        ' The connection is opened and the transaction begun before the Try, so a failure there
        ' propagates without reaching the rollback or dispose below.
        Dim cn As New OleDbConnection(ProConString)
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        Dim trans As OleDbTransaction = cn.BeginTransaction()
        ' Row counts from ExecuteNonQuery are not checked, so deleting a number that does not
        ' exist still commits and returns True.
        Try
            Dim param As OleDbParameter

            param = New OleDbParameter("S_NO", _
                                       OleDbType.Decimal)
            param.Value = id

            ' The header and all its detail lines are deleted in one transaction, so either both
            ' disappear or neither does; the same S_NO parameter object is passed to both
            ' statements.
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_ITEM_H, param)
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_ITEM_M_ALL, param)
            'commit
            trans.Commit()
            '値を渡す
            Return True
        Catch ex As Exception
            '失敗の場合
            trans.Rollback()
            ' Rollback is called without a null check because trans was created before the Try and
            ' is always set here.
            DelItem_H = False
            Throw ex
        Finally
            ' The connection is disposed on both success and failure.
            If Not cn Is Nothing Then
                cn.Dispose()
            End If
            cn = Nothing
        End Try

    End Function
    ''' <summary>
    ''' 明細項目の削除
    ''' </summary>
    Public Function DelItem_M(ByVal mno As Decimal, ByVal disp As Decimal) As Boolean
        ' Deletes a single detail line; the header row and its stored totals are left unchanged.
        Dim cn As New OleDbConnection(ProConString)
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If
        Dim trans As OleDbTransaction = cn.BeginTransaction()

        Try
            Dim param As OleDbParameter
            ' The name M_NO is only a label; the parameter binds to the first ?, which is S_NO in
            ' CON_DELETE_ITEM_M.
            param = New OleDbParameter("M_NO", _
                                      OleDbType.Decimal)
            param.Value = mno
            Dim param1 As OleDbParameter
            param1 = New OleDbParameter("DISP_NO", _
                                       OleDbType.Decimal)
            param1.Value = disp

            ' A missing line is not an error: nothing is deleted and True is still returned after
            ' the commit.
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_ITEM_M, param, param1)
            'コミット
            trans.Commit()

            '値を渡す
            Return True

        Catch ex As Exception
            '失敗の場合
            trans.Rollback()
            ' As in DelItem_H, the False result is overridden by the rethrow, so callers see an
            ' exception.
            DelItem_M = False
            Throw ex
        Finally
            If Not cn Is Nothing Then
                cn.Dispose()
            End If
            cn = Nothing
        End Try
    End Function

#End Region

#Region "UPDATE操作"
    ''' <summary>
    ''' 単項目？ライン
    ''' </summary>
    Public Function UpdateItem_H(ByVal hitem As Seikyu_H_Info) As Boolean
        'Connection
        Dim cn As New OleDbConnection(ProConString)
        'コマンド
        Dim cmd As New OleDbCommand(CON_UPDATE_ITEM_H, cn)
        'トランザクション
        Dim trans As OleDbTransaction
        ' S_NO and C_ID are not in the SET list, so this update never changes which number or
        ' customer a header has.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            trans = cn.BeginTransaction()
            ' Parameters follow the SET list of CON_UPDATE_ITEM_H, which puts C_UPDATE before
            ' TAX_VAL and the three totals; swapping any two would write values into the wrong
            ' columns whenever their types convert.
            With hitem
                Dim param As OleDbParameter

                param = New System.Data.OleDb.OleDbParameter("S_NAME", OleDb.OleDbType.VarChar, 64)
                param.Value = .ProS_NAME
                cmd.Parameters.Add(param)

                param = New OleDbParameter("S_DATE", _
                                           OleDbType.Date)
                param.Value = .ProS_DATE
                cmd.Parameters.Add(param)

                param = New OleDbParameter("S_SHIHARAIDATE", _
                                         OleDbType.Date)
                param.Value = .ProS_SHIHARAIDATEE
                cmd.Parameters.Add(param)

                param = New OleDbParameter("SHIHARAI", _
                                          OleDbType.Decimal)
                param.Value = .ProSHIHARAI
                cmd.Parameters.Add(param)

                param = New OleDbParameter("EMPLOYEE", _
                                          OleDbType.Decimal)
                param.Value = .ProEMPLOYEE
                cmd.Parameters.Add(param)

                param = New OleDbParameter("SATES", _
                                          OleDbType.Decimal)
                param.Value = .ProSATES
                cmd.Parameters.Add(param)
                param = New System.Data.OleDb.OleDbParameter("BIKOU", OleDb.OleDbType.Char)
                param.Value = .ProBIKOU
                cmd.Parameters.Add(param)

                param = New OleDbParameter("c_update", _
                                        OleDbType.Date)
                param.Value = .ProC_UPDATE
                cmd.Parameters.Add(param)

                param = New OleDbParameter("TAX_VAL", _
                                       OleDbType.Double)
                param.Value = .ProTAX_VAL
                cmd.Parameters.Add(param)

                param = New OleDbParameter("SUM_TOTAL", _
                                      OleDbType.UnsignedBigInt)
                param.Value = .ProSUM_TOTAL
                cmd.Parameters.Add(param)
                param = New OleDbParameter("TAX", _
                                      OleDbType.UnsignedBigInt)
                param.Value = .ProTAX
                cmd.Parameters.Add(param)
                param = New OleDbParameter("SUM_TOTAL_TAXIN", _
                                      OleDbType.UnsignedBigInt)
                param.Value = .ProSUM_TOTAL_TAXIN
                cmd.Parameters.Add(param)

                ' S_NO is added last for the WHERE clause and comes from .ProS_NO; if no header
                ' has that number nothing is updated and True is still returned.
                param = New OleDbParameter("S_NO", _
                                        OleDbType.Decimal)
                param.Value = .ProS_NO
                cmd.Parameters.Add(param)
            End With
            ' Only the header row is written; its detail rows in T_SEIKYU_M are not changed.
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()
            'commit
            trans.Commit()
            '値を渡す
            Return (True)
        Catch ex As Exception
            '失敗の場合
            If Not trans Is Nothing Then trans.Rollback()
            ' The rethrow below means callers never receive this False value.
            UpdateItem_H = False
            Throw ex
        Finally
            If Not cn Is Nothing Then
                cn.Dispose()
            End If
            cn = Nothing
            If Not cmd Is Nothing Then
                cmd.Dispose()
            End If
            cmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 明細項目の更新
    ''' </summary>
    Public Function UpdateItem_M(ByVal hitem As mits_skyu_M_Info) As Boolean
        'Connection
        Dim cn As New OleDbConnection(ProConString)
        'コマンド
        Dim cmd As New OleDbCommand(CON_UPDATE_ITEM_M, cn)
        'トランザクション
        Dim trans As OleDbTransaction
        ' Rewrites every non-key column of one detail line, which is identified by .ProNO and
        ' .ProDISP_NO.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            trans = cn.BeginTransaction()
            With hitem
                Dim param As OleDbParameter
                param = New System.Data.OleDb.OleDbParameter("ITEM_ID", OleDb.OleDbType.VarChar, 32)
                param.Value = .ProITEM_ID
                cmd.Parameters.Add(param)
                param = New System.Data.OleDb.OleDbParameter("ITEM_NAME", OleDb.OleDbType.VarChar, 64)
                param.Value = .ProITEM_NAME
                cmd.Parameters.Add(param)
                param = New System.Data.OleDb.OleDbParameter("MEMO1", OleDb.OleDbType.VarChar, 64)
                param.Value = .ProMEMO1
                cmd.Parameters.Add(param)
                param = New System.Data.OleDb.OleDbParameter("MEMO2", OleDb.OleDbType.VarChar, 64)
                param.Value = .ProMEMO2
                cmd.Parameters.Add(param)
                param = New OleDbParameter("SALES_KUBUN", _
                                            OleDbType.Decimal)
                param.Value = .ProSALES_KUBUN
                cmd.Parameters.Add(param)
                param = New OleDbParameter("GENKA", _
                                     OleDbType.Currency)
                param.Value = .ProGENKA
                cmd.Parameters.Add(param)
                param = New OleDbParameter("TEIKA", _
                                     OleDbType.Currency)
                param.Value = .ProTEIKA
                cmd.Parameters.Add(param)
                param = New OleDbParameter("BAIKA", _
                                    OleDbType.Currency)
                param.Value = .ProBAIKA
                cmd.Parameters.Add(param)
                ' The parameter is named SURYO but, being positional, it still fills SURYOU, the
                ' ninth SET column.
                param = New OleDbParameter("SURYO", OleDbType.Decimal)
                param.Value = .ProSURYOU
                cmd.Parameters.Add(param)
                param = New System.Data.OleDb.OleDbParameter("TANI", OleDb.OleDbType.Char)
                param.Value = .ProTANI
                cmd.Parameters.Add(param)
                param = New OleDbParameter("KAKE", _
                                      OleDbType.Currency)
                param.Value = .ProKAKE
                cmd.Parameters.Add(param)
                param = New OleDbParameter("TOTAL", _
                                       OleDbType.UnsignedBigInt)
                param.Value = .ProTOTAL
                cmd.Parameters.Add(param)
                param = New OleDbParameter("update", _
                                  OleDbType.Date)
                param.Value = .ProC_UPDATE
                cmd.Parameters.Add(param)


                ' S_NO and DISP_NO are added last because they bind to the WHERE clause markers
                ' that follow the thirteen SET values.
                param = New OleDbParameter("S_NO", _
                                         OleDbType.Decimal)
                param.Value = .ProNO
                cmd.Parameters.Add(param)
                param = New OleDbParameter("DISP_NO", _
                                        OleDbType.Decimal)
                param.Value = .ProDISP_NO
                cmd.Parameters.Add(param)
            End With
            cmd.Transaction = trans
            ' Only the detail row changes; the header totals in T_SEIKYU_H are not recalculated
            ' here.
            cmd.ExecuteNonQuery()
            'commit
            trans.Commit()
            '値を渡す
            Return (True)
        Catch ex As Exception
            '失敗の場合
            If Not trans Is Nothing Then trans.Rollback()
            UpdateItem_M = False
            Throw ex
        Finally
            If Not cn Is Nothing Then
                cn.Dispose()
            End If
            cn = Nothing
            If Not cmd Is Nothing Then
                cmd.Dispose()
            End If
            cmd = Nothing
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Appends one detail line to an existing header in its own transaction, choosing the DISP_NO
    ''' itself rather than using the .ProDISP_NO of the input.
    ''' </summary>
    Public Function AddItem_M(ByVal hitem As mits_skyu_M_Info) As Boolean
        'Connection
        Dim cn As New OleDbConnection(ProConString)
        'コマンド
        Dim cmd As New OleDbCommand(CON_INSERT_TITEM_M, cn)
        'トランザクション
        Dim trans As OleDbTransaction

        ' As in the other writes, trans stays Nothing until Open succeeds, which is what the null
        ' check in Catch relies on.
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            trans = cn.BeginTransaction()
            With hitem
                Dim param As OleDbParameter

                ' Uses CON_INSERT_TITEM_M, so parameters follow the same fifteen-column order that
                ' additmes fills by index.
                param = New OleDbParameter("S_NO", OleDbType.Decimal)
                param.Value = .ProNO
                cmd.Parameters.Add(param)
                param = New OleDbParameter("DISP_NO", OleDbType.Decimal)
                ' DISP_NO comes from GetNextNo, given this header's existing DISP_NO values in
                ' descending order; the header key .ProNO is placed into that query text.
                param.Value = GetNextNo("select DISP_NO from  T_SEIKYU_M where S_NO=" & _
                                        .ProNO & " order by DISP_NO desc ")
                cmd.Parameters.Add(param)
                param = New OleDbParameter("ITEM_ID", OleDbType.VarChar, 32)
                param.Value = .ProITEM_ID
                cmd.Parameters.Add(param)
                param = New OleDbParameter("ITEM_NAME", OleDbType.VarChar, 64)
                param.Value = .ProITEM_NAME
                cmd.Parameters.Add(param)
                param = New OleDbParameter("MEMO1", OleDbType.VarChar, 64)
                param.Value = .ProMEMO1
                cmd.Parameters.Add(param)
                param = New OleDbParameter("MEMO2", OleDbType.VarChar, 64)
                param.Value = .ProMEMO2
                cmd.Parameters.Add(param)

                param = New OleDbParameter("SALES_KUBUN", OleDbType.Decimal)
                param.Value = .ProSALES_KUBUN
                cmd.Parameters.Add(param)
                param = New OleDbParameter("GENKA", _
                                     OleDbType.Currency)
                param.Value = .ProGENKA
                cmd.Parameters.Add(param)
                param = New OleDbParameter("TEIKA", _
                                     OleDbType.Currency)
                param.Value = .ProTEIKA
                cmd.Parameters.Add(param)
                param = New OleDbParameter("BAIKA", _
                                    OleDbType.Currency)
                param.Value = .ProBAIKA
                cmd.Parameters.Add(param)
                param = New OleDbParameter("SURYO", OleDbType.Decimal)
                param.Value = .ProSURYOU
                cmd.Parameters.Add(param)
                param = New OleDbParameter("TANI", OleDbType.Char)
                param.Value = .ProTANI
                cmd.Parameters.Add(param)
                param = New OleDbParameter("KAKE", _
                                      OleDbType.Currency)
                param.Value = .ProKAKE
                cmd.Parameters.Add(param)
                param = New OleDbParameter("TOTAL", _
                                       OleDbType.UnsignedBigInt)
                param.Value = .ProTOTAL
                cmd.Parameters.Add(param)
                param = New OleDbParameter("update", _
                                  OleDbType.Date)
                param.Value = .ProC_UPDATE
                cmd.Parameters.Add(param)
            End With

            cmd.Transaction = trans
            ' The header's stored totals are not adjusted by this insert.
            cmd.ExecuteNonQuery()
            'commit
            trans.Commit()
            '値を渡す
            Return (True)
        Catch ex As Exception
            '失敗の場合
            If Not trans Is Nothing Then trans.Rollback()
            ' Callers see either True or the rethrown exception, never this False value.
            AddItem_M = False
            Throw ex
        Finally
            If Not cn Is Nothing Then
                cn.Dispose()
            End If
            cn = Nothing
            ' The command is disposed after the connection, in every outcome.
            If Not cmd Is Nothing Then
                cmd.Dispose()
            End If
            cmd = Nothing
        End Try
    End Function
End Class
