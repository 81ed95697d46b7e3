' Reads, inserts, updates and deletes records in the header table T_MITSUMORI_H and its detail
' table T_MITSUMORI_M, where each detail row belongs to a header through M_NO and is ordered
' within it by DISP_NO. The two getters run one parameterised select through
' SqlHelper.ExecuteReader and copy a single row into an info object, putting empty strings, zero
' or 1900-01-01 in place of some NULL columns. Every public write opens its own OleDbConnection
' from ProConString and works inside one transaction: it commits and returns True, or rolls back
' and rethrows. InsertItem is the only path that writes a header together with its details; it
' assigns the new M_NO, inserts the header, then hands the same transaction to additmes for the
' detail rows. All SQL uses positional ? placeholders, so each method must add its parameters in
' the exact column order of its constant.
Imports System.Data.OleDb


Public Class SqlMitsumori
    Inherits SqlBasic


    ''' <summary>
    ''' Column positions 0 to 14 here are the ordinals Get_H_ItemByKey reads, so a column moved in
    ''' this list must be moved in that method too.
    ''' </summary>
    Const CON_GET_ITEM_H As String = "select M_NO,C_ID,M_NAME,NOUHIN,NOUHIN_DATE,SHIHARAI,M_CREDATE,M_YUKOUDATE,SUM_TOTAL,TAX,TAX_VAL,BIKOU,C_UPDATE,SUM_TOTAL_TAXIN,EMPLOYEE from T_MITSUMORI_H" _
                                    & " where M_NO=?"

    ''' <summary>
    ''' Because this uses select *, Get_M_ItemByKey's ordinals 0 to 14 depend on the table's own
    ''' column order, taken to be M_NO, DISP_NO, ITEM_ID and so on through C_UPDATE, as in the
    ''' insert list below.
    ''' </summary>
    Const CON_GET_ITEM_M As String = "select * from T_MITSUMORI_M where M_NO=? and DISP_NO=?"

    ''' <summary>
    ''' Fifteen placeholders, bound in this order by InsertItem; here SUM_TOTAL_TAXIN comes before
    ''' BIKOU and TAX_VAL after C_UPDATE, unlike the order of the select above.
    ''' </summary>
    Const CON_INSERT_TITEM_H As String = "insert into T_MITSUMORI_H(M_NO,C_ID,M_NAME,NOUHIN,NOUHIN_DATE,SHIHARAI,M_CREDATE,M_YUKOUDATE,SUM_TOTAL,TAX,SUM_TOTAL_TAXIN,BIKOU,C_UPDATE,TAX_VAL,EMPLOYEE) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

    ''' <summary>
    ''' Shared by additmes and AddItem_M; both fill its fifteen placeholders in this column order.
    ''' </summary>
    Const CON_INSERT_TITEM_M As String = "insert into T_MITSUMORI_M(M_NO,DISP_NO,ITEM_ID,ITEM_NAME,MEMO1,MEMO2,SALES_KUBUN,GENKA,TEIKA,BAIKA,SURYOU,TANI,KAKE,TOTAL,C_UPDATE) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

    ''' <summary>
    ''' M_NO appears only in the where clause and C_ID is not in the set list, so this update never
    ''' changes either one.
    ''' </summary>
    Const CON_UPDATE_ITEM_H As String = "update T_MITSUMORI_H set M_NAME=?,NOUHIN=?,NOUHIN_DATE=?," _
                                    & "SHIHARAI=?,M_CREDATE=?,M_YUKOUDATE=?,BIKOU=?,C_UPDATE=?,TAX_VAL=?,SUM_TOTAL=?,TAX=?,SUM_TOTAL_TAXIN=?,EMPLOYEE=? where M_NO=? "

    ''' <summary>
    ''' Rewrites only the three amount columns and C_UPDATE of one header.
    ''' </summary>
    Const CON_UPDATE_ITEM_H_SUM As String = "update T_MITSUMORI_H set SUM_TOTAL=?,TAX=?,SUM_TOTAL_TAXIN=?,C_UPDATE=? where M_NO=? "

    ''' <summary>
    ''' The two key columns come last, after the thirteen set values, so UpdateItem_M adds M_NO and
    ''' DISP_NO as its final parameters.
    ''' </summary>
    Const CON_UPDATE_ITEM_M As String = "update T_MITSUMORI_M set ITEM_ID=?,ITEM_NAME=?,MEMO1=?,MEMO2=?,SALES_KUBUN=?," _
                                    & "GENKA=?,TEIKA=?,BAIKA=?,SURYOU=?,TANI=?,KAKE=?,TOTAL=?,C_UPDATE=? " _
                                    & "where M_NO=? AND DISP_NO=? "

    Const CON_DELETE_ITEM_H As String = "delete from T_MITSUMORI_H where M_NO=? "
    ''' <summary>
    ''' Removes every detail row of one header; DelItem_H runs it right after CON_DELETE_ITEM_H in
    ''' the same transaction.
    ''' </summary>
    Const CON_DELETE_ITEM_M_ALL As String = "delete from T_MITSUMORI_M where M_NO=? "
    Const CON_DELETE_ITEM_M As String = "delete from T_MITSUMORI_M where M_NO=? AND DISP_NO=? "


    '        Get Single Item By Key
    '-----------------------------------------------------------------
    Public Function Get_H_ItemByKey(ByVal id As Double) As Mitsumori_H_Info

        ' Returns a new Mitsumori_H_Info; when no header has M_NO equal to id, the object comes
        ' back unfilled, holding whatever values its constructor leaves.
        Dim sdr As OleDb.OleDbDataReader = Nothing
        Dim ret As New Mitsumori_H_Info
        Try


            With ret
                ' OleDbパラメータオブジェクトを生成
                Dim param1 As OleDbParameter = New OleDbParameter("id", OleDbType.Double)
                param1.Value = id
                sdr = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM_H, param1)
                If sdr.HasRows Then
                    ' Only the first matching row is copied.
                    sdr.Read()

                    ' Columns 0, 1, 2, 6, 8, 9, 13 and 14 are read without a NULL check, so this
                    ' code expects them never to be NULL.
                    .ProM_NO = sdr.GetValue(0)
                    .ProC_ID = sdr.GetValue(1)
                    .ProM_NAME = sdr.GetValue(2)
                    If Not sdr.IsDBNull(3) Then
                        .ProNOUHIN = sdr.GetString(3)
                    Else
                        .ProNOUHIN = ""
                    End If
                    If Not sdr.IsDBNull(4) Then
                        .ProNOUHIN_DATE = sdr.GetDateTime(4)

                    Else
                        ' A NULL NOUHIN_DATE becomes 1900-01-01. If this object is later passed to
                        ' UpdateItem_H, that date is written back instead of NULL.
                        .ProNOUHIN_DATE = "1900-01-01"
                    End If
                    If Not sdr.IsDBNull(5) Then
                        .ProSHIHARAI = sdr.GetValue(5)

                    Else
                        ' NULL
                        .ProSHIHARAI = 0
                    End If
                    .ProM_CREDATE = sdr.GetValue(6)
                    If Not sdr.IsDBNull(7) Then
                        .ProM_YUKOUDATE = sdr.GetDateTime(7)

                    Else
                        ' NULL
                        .ProM_YUKOUDATE = "1900-01-01"
                    End If

                    .ProSUM_TOTAL = sdr.GetValue(8)
                    .ProTAX = sdr.GetValue(9)
                    If Not sdr.IsDBNull(10) Then
                        .ProTAX_VAL = sdr.GetValue(10)
                    Else
                        ' NULL
                        .ProTAX_VAL = 0
                    End If

                    If Not sdr.IsDBNull(11) Then
                        .ProBIKOU = sdr.GetValue(11)
                    Else
                        ' NULL
                        .ProBIKOU = ""
                    End If
                    ' CDate parses the literal, giving the same 1900-01-01 placeholder used for
                    ' the other nullable dates.
                    .ProC_UPDATE = If(Not sdr.IsDBNull(12), sdr.GetDateTime(12), CDate("1900-01-01"))
                    .ProSUM_TOTAL_TAXIN = sdr.GetValue(13)
                    .ProEMPLOYEE = sdr.GetValue(14)
                End If
            End With
        Finally
            ' The reader is released once the fields have been copied or a read has failed. The object returned holds
            ' no reference to it.
            If sdr IsNot Nothing Then
                sdr.Dispose()
            End If
        End Try
        ' Returned whether or not a row was found, so it is never Nothing.
        Return ret

    End Function

    '        Get Single Item By Key
    '-----------------------------------------------------------------
    Public Function Get_M_ItemByKey(ByVal id As Decimal, ByVal disno As Decimal) As mits_skyu_M_Info

        ' Returns a new mits_skyu_M_Info for the detail row with this M_NO and DISP_NO; when none
        ' matches, the object comes back unfilled.
        Dim sdr As OleDb.OleDbDataReader = Nothing
        Dim ret As New mits_skyu_M_Info
        Try


            With ret
                ' OleDbパラメータオブジェクトを生成
                Dim param1 As OleDbParameter = New OleDbParameter("id", OleDbType.Decimal)
                param1.Value = id
                Dim param2 As OleDbParameter = New OleDbParameter("disno", OleDbType.Decimal)
                param2.Value = disno
                sdr = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM_M, param1, param2)
                If sdr.HasRows Then
                    sdr.Read()

                    .ProNO = sdr.GetValue(0)
                    .ProDISP_NO = sdr.GetValue(1)
                    If Not sdr.IsDBNull(2) Then

                        ' A NULL ITEM_ID becomes an empty string.
                        .ProITEM_ID = sdr.GetValue(2)
                    Else
                        .ProITEM_ID = ""
                    End If
                    ' ITEM_NAME, and TANI further down, are read with GetString and no NULL check,
                    ' so a NULL there raises an exception from the reader.
                    .ProITEM_NAME = sdr.GetString(3)
                    If Not sdr.IsDBNull(4) Then
                        .ProMEMO1 = sdr.GetString(4)
                    Else
                        .ProMEMO1 = ""
                    End If
                    If Not sdr.IsDBNull(5) Then
                        .ProMEMO2 = sdr.GetString(5)
                    Else
                        .ProMEMO2 = ""
                    End If

                    .ProSALES_KUBUN = sdr.GetValue(6)
                    If Not sdr.IsDBNull(7) Then
                        ' Only GENKA and TOTAL among the money columns get a NULL fallback of 0;
                        ' TEIKA, BAIKA, SURYOU and KAKE are expected to be non-NULL.
                        .ProGENKA = sdr.GetValue(7)

                    Else
                        ' NULL
                        .ProGENKA = 0
                    End If
                    .ProTEIKA = sdr.GetValue(8)
                    .ProBAIKA = sdr.GetValue(9)
                    .ProSURYOU = sdr.GetValue(10)
                    .ProTANI = sdr.GetString(11)
                    .ProKAKE = sdr.GetValue(12)
                    If Not sdr.IsDBNull(13) Then
                        .ProTOTAL = sdr.GetValue(13)
                    Else
                        .ProTOTAL = 0
                    End If
                    ' The NULL C_UPDATE placeholder is 1900-01-01, as in the header getter.
                    .ProC_UPDATE = If(Not sdr.IsDBNull(14), sdr.GetDateTime(14), CDate("1900-01-01"))

                End If
            End With
        Finally
            If sdr IsNot Nothing Then
                sdr.Dispose()
            End If
        End Try
        Return ret
    End Function

    '        ADD Item
    '-----------------------------------------------------------------
    Public Function InsertItem(ByVal hitem As Mitsumori_H_Info, ByVal dst_mits_m As DataSet) As Boolean

        ' Writes one header and all its detail rows so that they commit together or not at all. To
        ' the caller the result is either True or an exception; setting InsertItem to False before
        ' the rethrow does not change that.
        Dim myTrans As OleDbTransaction = Nothing
        ' コネクションを作成
        Dim con As OleDbConnection = New OleDbConnection(ProConString)
        ' コマンドオブジェクトを作成
        Dim aCommand As OleDbCommand = New OleDbCommand(CON_INSERT_TITEM_H, con)

        Try
            Dim mno As Decimal
            ' コネクション開く
            If con.State <> ConnectionState.Open Then
                ' The connection is new, so the state check always leads to Open here.
                con.Open()
            End If
            ' トランザクション開始
            myTrans = con.BeginTransaction()

            'INSERT_ITEM_H	M_NO,C_ID,M_NAME,NOUHIN,NOUHIN_DATE,SHIHARAI,M_CREDATE,M_YUKOUDATE,
            '               SUM_TOTAL,TAX,SUM_TOTAL_TAXIN,BIKOU,C_UPDATE,TAX_VAL,EMPLOYEE
            With hitem
                ' GetNextNo is given a query that lists existing M_NO values highest first. Its
                ' result overwrites whatever ProM_NO hitem held and is reused as the M_NO of every
                ' detail row.
                mno = GetNextNo("select M_NO from  T_MITSUMORI_H order by M_NO desc")
                .ProM_NO = mno

                ' OleDbパラメータオブジェクトを生成
                Dim param1 As OleDbParameter = New OleDbParameter("M_NO", OleDbType.Decimal)
                param1.Value = .ProM_NO
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("C_ID", OleDbType.Decimal)
                param1.Value = .ProC_ID
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("M_NAME", OleDbType.VarChar, 64)
                param1.Value = .ProM_NAME
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("NOUHIN", OleDbType.VarChar, 64)
                param1.Value = .ProNOUHIN
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("NOUHIN_DATE", OleDbType.Date)
                param1.Value = .ProNOUHIN_DATE
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("SHIHARAI", OleDbType.Decimal)
                param1.Value = .ProSHIHARAI
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("M_CREDATE", OleDbType.Date)
                param1.Value = .ProM_CREDATE
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("M_YUKOUDATE", OleDbType.Date)
                param1.Value = .ProM_YUKOUDATE
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("SUM_TOTAL", OleDbType.Currency)
                param1.Value = .ProSUM_TOTAL
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("TAX", OleDbType.Currency)
                param1.Value = .ProTAX
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("SUM_TOTAL_TAXIN", OleDbType.Currency)
                param1.Value = .ProSUM_TOTAL_TAXIN
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("BIKOU", OleDbType.Char)
                param1.Value = .ProBIKOU
                aCommand.Parameters.Add(param1)
                ' C_UPDATE is taken from hitem as supplied; this method does not stamp the current
                ' time.
                param1 = New OleDbParameter("update", OleDbType.Date)
                param1.Value = .ProC_UPDATE
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("TAX_VAL", OleDbType.Double)
                param1.Value = .ProTAX_VAL
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("EMPLOYEE", OleDbType.Decimal)
                param1.Value = .ProEMPLOYEE
                aCommand.Parameters.Add(param1)


            End With

            ' Once the connection has a pending transaction, OleDb refuses to run a command whose
            ' Transaction is not set, so this line is needed before execution.
            aCommand.Transaction = myTrans
            aCommand.ExecuteNonQuery()

            ' Detail rows go in under the same transaction and the new mno. With a three-row table
            ' and mno 12, the keys written are (12,0), (12,1) and (12,2).
            additmes(myTrans, dst_mits_m, mno)

            ' The commit comes only after every detail row has been inserted, so a failure in
            ' additmes leaves no header behind.
            myTrans.Commit()

            Return True

        Catch ex As Exception
            ' myTrans is still Nothing if Open or BeginTransaction threw, and then there is
            ' nothing to roll back.
            If myTrans IsNot Nothing Then myTrans.Rollback()
            InsertItem = False
            Throw ex
        Finally

            If Not con Is Nothing Then
                con.Dispose()

            End If
            con = Nothing
            If aCommand IsNot Nothing Then
                aCommand.Dispose()
            End If
            aCommand = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Inserts one T_MITSUMORI_M row for each row of the first table in dst_mits_m, all under
    ''' header mno. It neither commits nor rolls back; InsertItem does both, and InsertItem does not
    ''' use this function's Boolean result.
    ''' </summary>
    Private Function additmes(ByVal trans As OleDbTransaction, ByVal dst_mits_m As DataSet, _
                                ByVal mno As Decimal) As Boolean


        ' The command runs on the transaction's own connection, which InsertItem has opened and
        ' still owns.
        Dim aCommand As OleDbCommand = New OleDbCommand(CON_INSERT_TITEM_M, trans.Connection)
        aCommand.Transaction = trans
        ' The fifteen parameters are created once without values; the loop below refills them by
        ' index for each row, in the order of CON_INSERT_TITEM_M.
        Dim param1 As OleDbParameter = New OleDbParameter("M_NO", OleDbType.Decimal)
        aCommand.Parameters.Add(param1)
        param1 = New OleDbParameter("DISP_NO", OleDbType.Decimal)
        aCommand.Parameters.Add(param1)
        param1 = New OleDbParameter("ITEM_ID", OleDbType.VarChar, 32)
        aCommand.Parameters.Add(param1)
        param1 = New OleDbParameter("ITEM_NAME", OleDbType.VarChar, 64)
        aCommand.Parameters.Add(param1)
        param1 = New OleDbParameter("MEMO1", OleDbType.Char)
        aCommand.Parameters.Add(param1)
        param1 = New OleDbParameter("MEMO2", OleDbType.Char)
        aCommand.Parameters.Add(param1)                'SALES_KUBUN 
        param1 = New OleDbParameter("SALES_KUBUN", OleDbType.Decimal)
        aCommand.Parameters.Add(param1)  'GENKA 
        param1 = New OleDbParameter("GENKA", OleDbType.Currency)
        aCommand.Parameters.Add(param1)  'TEIKA 
        param1 = New OleDbParameter("TEIKA", OleDbType.Currency)
        aCommand.Parameters.Add(param1)  'BAIKA 
        param1 = New OleDbParameter("BAIKA", OleDbType.Currency)
        aCommand.Parameters.Add(param1)  'SURYOU 
        param1 = New OleDbParameter("SURYOU", OleDbType.Decimal)
        aCommand.Parameters.Add(param1)  'TANI 
        param1 = New OleDbParameter("TANI", OleDbType.Char)
        aCommand.Parameters.Add(param1)  'KAKE
        param1 = New OleDbParameter("KAKE", OleDbType.Currency)
        aCommand.Parameters.Add(param1)  'total
        param1 = New OleDbParameter("TOTAL", OleDbType.Currency)
        aCommand.Parameters.Add(param1)    'C_UPDATE
        param1 = New OleDbParameter("c_update", OleDbType.Date)
        aCommand.Parameters.Add(param1)

        Dim row As Integer
        Try
            With dst_mits_m.Tables(0)
                ' An empty table skips the loop, so the header is committed with no detail rows.
                For row = 0 To .Rows.Count - 1
                    aCommand.Parameters(0).Value = mno
                    ' DISP_NO is the row's index in the DataTable, so detail numbering always
                    ' starts at 0 and follows table order.
                    aCommand.Parameters(1).Value = row
                    ' The DataTable must have all these column names. A missing one makes the
                    ' DataRow indexer throw, and InsertItem then rolls back the whole insert.
                    aCommand.Parameters(2).Value = .Rows(row)("ITEM_ID")
                    aCommand.Parameters(3).Value = .Rows(row)("ITEM_NAME")
                    aCommand.Parameters(4).Value = .Rows(row)("MEMO1")
                    aCommand.Parameters(5).Value = .Rows(row)("MEMO2")
                    aCommand.Parameters(6).Value = .Rows(row)("SALES_KUBUN")
                    aCommand.Parameters(7).Value = .Rows(row)("GENKA")
                    ' TEIKA, BAIKA, SURYOU and TOTAL are taken from the "_num" columns, while
                    ' GENKA and KAKE come from columns with their own names.
                    aCommand.Parameters(8).Value = .Rows(row)("TEIKA_num")
                    aCommand.Parameters(9).Value = .Rows(row)("BAIKA_num")
                    aCommand.Parameters(10).Value = .Rows(row)("SURYOU_num")
                    aCommand.Parameters(11).Value = .Rows(row)("TANI")
                    aCommand.Parameters(12).Value = .Rows(row)("KAKE")
                    aCommand.Parameters(13).Value = .Rows(row)("TOTAL_num")
                    aCommand.Parameters(14).Value = .Rows(row)("c_update")

                    ' Rows inserted before a failing one exist only inside the open transaction,
                    ' so the rollback in InsertItem removes them as well.
                    aCommand.ExecuteNonQuery()
                Next
            End With
        Finally
            ' The command is disposed after the last row or a failed one. The shared connection stays
            ' open for the commit or rollback in InsertItem.
            If Not aCommand Is Nothing Then
                aCommand.Dispose()
            End If
            aCommand = Nothing
        End Try


    End Function

    '        Delete Item
    '-----------------------------------------------------------------
    Public Function DelItem_H(ByVal id As Decimal) As Boolean


        ' コネクションを作成
        Dim con As OleDbConnection = New OleDbConnection(ProConString)
        ' コネクション開く
        If con.State <> ConnectionState.Open Then
            con.Open()
        End If
        ' トランザクション開始
        Dim myTrans As OleDbTransaction = con.BeginTransaction()
        ' Deletes a header and then all of its detail rows inside one transaction, so either both
        ' deletes take effect or neither does. Matching no rows is not an error and still returns
        ' True.
        Try
            Try

                ' OleDbパラメータオブジェクトを生成
                Dim param1 As OleDbParameter = New OleDbParameter("cid", OleDbType.Decimal)
                param1.Value = id
                ' The same param1 supplies M_NO to both deletes. A header with no details still
                ' commits, because zero affected rows does not throw.
                SqlHelper.ExecuteNonQuery(myTrans, CommandType.Text, CON_DELETE_ITEM_H, param1)
                SqlHelper.ExecuteNonQuery(myTrans, CommandType.Text, CON_DELETE_ITEM_M_ALL, param1)
                myTrans.Commit()

                Return True
            Catch ex As Exception
                ' Rolling back here also restores the header if the detail delete fails after it.
                myTrans.Rollback()
                DelItem_H = False
                Throw ex
            End Try
        Finally
            If Not con Is Nothing Then
                con.Dispose()
            End If
            con = Nothing
        End Try


    End Function
    '        Delete Item
    '-----------------------------------------------------------------
    Public Function DelItem_M(ByVal mno As String, ByVal disp As Decimal) As Boolean

        ' コネクションを作成
        Dim con As OleDbConnection = New OleDbConnection(ProConString)
        ' コネクション開く
        If con.State <> ConnectionState.Open Then
            con.Open()
        End If
        ' トランザクション開始
        Dim myTrans As OleDbTransaction = con.BeginTransaction()
        ' Removes one detail row, chosen by M_NO and DISP_NO, in its own transaction. The other
        ' rows keep their DISP_NO values, so deleting 1 from 0, 1, 2 leaves 0 and 2.
        Try
            Try

                ' OleDbパラメータオブジェクトを生成
                Dim param1 As OleDbParameter = New OleDbParameter("M_NO", OleDbType.VarChar, 32)
                param1.Value = mno
                Dim param2 As OleDbParameter = New OleDbParameter("DISP_NO", OleDbType.Decimal)
                param2.Value = disp
                ' param1 and param2 are passed in the order of M_NO=? and DISP_NO=? in
                ' CON_DELETE_ITEM_M.
                SqlHelper.ExecuteNonQuery(myTrans, CommandType.Text, CON_DELETE_ITEM_M, param1, param2)
                myTrans.Commit()

                Return True
            Catch ex As Exception
                myTrans.Rollback()
                DelItem_M = False
                Throw ex
            End Try
        Finally
            If Not con Is Nothing Then
                con.Dispose()
            End If
            con = Nothing
        End Try

    End Function
    '        Update Item
    '-----------------------------------------------------------------
    Public Function UpdateItem_H(ByVal hitem As Mitsumori_H_Info) As Boolean

        ' Overwrites every column of one header except M_NO and C_ID, using the values in hitem,
        ' which must carry the target's ProM_NO.
        Dim myTrans As OleDbTransaction = Nothing
        ' コネクションを作成
        Dim con As OleDbConnection = New OleDbConnection(ProConString)
        ' コマンドオブジェクトを作成
        Dim aCommand As OleDbCommand = New OleDbCommand(CON_UPDATE_ITEM_H, con)

        Try
            ' コネクション開く
            If con.State <> ConnectionState.Open Then
                con.Open()
            End If
            ' トランザクション開始
            myTrans = con.BeginTransaction()

            ' Parameters follow the set-list order of CON_UPDATE_ITEM_H, with M_NO added last for
            ' the where clause.
            With hitem
                Dim param1 As OleDbParameter
                param1 = New OleDbParameter("M_NAME", OleDbType.VarChar, 64)
                param1.Value = .ProM_NAME
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("NOUHIN", OleDbType.VarChar, 64)
                param1.Value = .ProNOUHIN
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("NOUHIN_DATE", OleDbType.Date)
                param1.Value = .ProNOUHIN_DATE
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("SHIHARAI", OleDbType.Decimal)
                param1.Value = .ProSHIHARAI
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("M_CREDATE", OleDbType.Date)
                param1.Value = .ProM_CREDATE
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("M_YUKOUDATE", OleDbType.Date)
                param1.Value = .ProM_YUKOUDATE
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("BIKOU", OleDbType.Char)
                param1.Value = .ProBIKOU
                aCommand.Parameters.Add(param1)
                ' C_UPDATE is written exactly as the caller set it.
                param1 = New OleDbParameter("c_update", OleDbType.Date)
                param1.Value = .ProC_UPDATE
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("TAX_VAL", OleDbType.Double)
                param1.Value = .ProTAX_VAL
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("SUM_TOTAL", OleDbType.Currency)
                param1.Value = .ProSUM_TOTAL
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("TAX", OleDbType.Currency)
                param1.Value = .ProTAX
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("SUM_TOTAL_TAXIN", OleDbType.Currency)
                param1.Value = .ProSUM_TOTAL_TAXIN
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("EMPLOYEE", OleDbType.Decimal)
                param1.Value = .ProEMPLOYEE
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("M_NO", OleDbType.Decimal)
                param1.Value = .ProM_NO
                aCommand.Parameters.Add(param1)

            End With

            ' Enlisting the command is required for it to run on a connection that has a pending
            ' transaction.
            aCommand.Transaction = myTrans
            ' The affected-row count is discarded, so True only means that no exception occurred,
            ' even when no row has this M_NO.
            aCommand.ExecuteNonQuery()

            myTrans.Commit()

            Return True

        Catch ex As Exception
            If myTrans IsNot Nothing Then myTrans.Rollback()
            UpdateItem_H = False
            Throw ex
        Finally
            If Not aCommand Is Nothing Then
                aCommand.Dispose()

            End If
            aCommand = Nothing
            If Not con Is Nothing Then
                con.Dispose()
            End If
            con = Nothing
        End Try

    End Function
    '        Update Item
    '-----------------------------------------------------------------
    Public Function UpdateItem_M(ByVal hitem As mits_skyu_M_Info) As Boolean

        ' Overwrites every non-key column of one detail row, found by hitem's ProNO and
        ' ProDISP_NO.
        Dim myTrans As OleDbTransaction = Nothing
        ' コネクションを作成
        Dim con As OleDbConnection = New OleDbConnection(ProConString)
        ' コマンドオブジェクトを作成
        Dim aCommand As OleDbCommand = New OleDbCommand(CON_UPDATE_ITEM_M, con)

        Try
            ' コネクション開く
            If con.State <> ConnectionState.Open Then
                con.Open()
            End If
            ' トランザクション開始
            myTrans = con.BeginTransaction()

            'T_MITSUMORI_M	M_NO,DISP_NO,ITEM_ID,ITEM_NAME,MEMO1,MEMO2,SALES_KUBUN,GENKA,TEIKA,BAIKA,SURYOU,TANI,KAKE,TOTAL
            With hitem
                Dim param1 As OleDbParameter
                param1 = New OleDbParameter("ITEM_ID", OleDbType.VarChar, 32)
                param1.Value = .ProITEM_ID
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("ITEM_NAME", OleDbType.VarChar, 64)
                param1.Value = .ProITEM_NAME
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("MEMO1", OleDbType.VarChar, 64)
                param1.Value = .ProMEMO1
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("MEMO2", OleDbType.VarChar, 64)
                param1.Value = .ProMEMO2
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("SALES_KUBUN", OleDbType.Decimal)
                param1.Value = .ProSALES_KUBUN
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("GENKA", OleDbType.Currency)
                param1.Value = .ProGENKA
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("TEIKA", OleDbType.Currency)
                param1.Value = .ProTEIKA
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("BAIKA", OleDbType.Currency)
                param1.Value = .ProBAIKA
                aCommand.Parameters.Add(param1)
                ' The parameter name "SURYO" differs from the column SURYOU, but binding is
                ' positional, so only its place in the list matters.
                param1 = New OleDbParameter("SURYO", OleDbType.Decimal)
                param1.Value = .ProSURYOU
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("TANI", OleDbType.Char)
                param1.Value = .ProTANI
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("KAKE", OleDbType.Currency)
                param1.Value = .ProKAKE
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("TOTAL", OleDbType.Currency)
                param1.Value = .ProTOTAL
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("update", OleDbType.Date)
                param1.Value = .ProC_UPDATE
                aCommand.Parameters.Add(param1)
                ' ProNO and ProDISP_NO go last, matching the M_NO=? AND DISP_NO=? at the end of
                ' CON_UPDATE_ITEM_M.
                param1 = New OleDbParameter("M_NO", OleDbType.Decimal)
                param1.Value = .ProNO
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("DISP_NO", OleDbType.Decimal)
                param1.Value = .ProDISP_NO
                aCommand.Parameters.Add(param1)

            End With

            aCommand.Transaction = myTrans
            aCommand.ExecuteNonQuery()

            myTrans.Commit()

            Return True

        Catch ex As Exception
            If myTrans IsNot Nothing Then myTrans.Rollback()
            UpdateItem_M = False
            Throw ex
        Finally
            If Not aCommand Is Nothing Then
                aCommand.Dispose()
            End If
            aCommand = Nothing
            If Not con Is Nothing Then
                con.Dispose()
            End If
            con = Nothing
        End Try

    End Function

    '        Add Item

    '-----------------------------------------------------------------
    Public Function AddItem_M(ByVal item As mits_skyu_M_Info) As Boolean
        ' Appends a single detail row to the existing header item.ProNO. DISP_NO is computed here,
        ' so any ProDISP_NO already set on the item is not used.
        Dim myTrans As OleDbTransaction = Nothing
        ' コネクションを作成
        Dim con As OleDbConnection = New OleDbConnection(ProConString)
        ' コマンドオブジェクトを作成
        Dim aCommand As OleDbCommand = New OleDbCommand(CON_INSERT_TITEM_M, con)

        Try
            ' コネクション開く
            If con.State <> ConnectionState.Open Then
                con.Open()
            End If
            ' トランザクション開始
            myTrans = con.BeginTransaction()

            With item
                Dim param1 As OleDbParameter = New OleDbParameter("M_NO", OleDbType.Decimal)
                param1.Value = .ProNO
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("DISP_NO", OleDbType.Decimal)
                ' GetNextNo is given a query that lists this header's DISP_NO values highest
                ' first, with ProNO written into the SQL text. Whatever it returns becomes the new
                ' row's DISP_NO.
                param1.Value = GetNextNo("select DISP_NO from  T_MITSUMORI_M where " _
                                         & "M_NO=" & .ProNO _
                                         & " order by DISP_NO desc ")
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("ITEM_ID", OleDbType.VarChar, 32)
                param1.Value = .ProITEM_ID
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("ITEM_NAME", OleDbType.VarChar, 64)
                param1.Value = .ProITEM_NAME
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("MEMO1", OleDbType.VarChar, 64)
                param1.Value = .ProMEMO1
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("MEMO2", OleDbType.VarChar, 64)
                param1.Value = .ProMEMO2
                aCommand.Parameters.Add(param1)

                param1 = New OleDbParameter("SALES_KUBUN", OleDbType.Decimal)
                param1.Value = .ProSALES_KUBUN
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("GENKA", OleDbType.Currency)
                param1.Value = .ProGENKA
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("TEIKA", OleDbType.Currency)
                param1.Value = .ProTEIKA
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("BAIKA", OleDbType.Currency)
                param1.Value = .ProBAIKA
                aCommand.Parameters.Add(param1)


                ' As in UpdateItem_M, "SURYO" is only a label; ProSURYOU binds to the SURYOU
                ' column because of its position.
                param1 = New OleDbParameter("SURYO", OleDbType.Decimal)
                param1.Value = .ProSURYOU
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("TANI", OleDbType.Char)
                param1.Value = .ProTANI
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("KAKE", OleDbType.Currency)
                param1.Value = .ProKAKE
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("TOTAL", OleDbType.Currency)
                param1.Value = .ProTOTAL
                aCommand.Parameters.Add(param1)
                param1 = New OleDbParameter("update", OleDbType.Date)
                param1.Value = .ProC_UPDATE
                aCommand.Parameters.Add(param1)

            End With

            ' The command is enlisted in the transaction before it runs, as in the other write
            ' methods.
            aCommand.Transaction = myTrans
            aCommand.ExecuteNonQuery()

            ' Commits this single insert; on failure the Catch rolls back and rethrows, so callers
            ' never receive False.
            myTrans.Commit()

            Return True

        Catch ex As Exception
            If myTrans IsNot Nothing Then myTrans.Rollback()
            AddItem_M = False
            Throw ex

        Finally
            If Not aCommand Is Nothing Then
                aCommand.Dispose()
            End If
            aCommand = Nothing
            If Not con Is Nothing Then
                con.Dispose()
            End If
            con = Nothing
        End Try


    End Function

End Class
