Imports System.Data
Imports System.Data.OleDb
Imports Customers.Model


''' <summary>
''' Reads and writes a header row in M_EXECL together with its item rows in M_EXECLITEMS, both keyed
''' by EXECL_NO. Each write call uses a single transaction, so the header and its items change
''' together. InsertExcelItems is the shared step that writes every row of ExcelInfo.ProEXECLITEMS.
''' </summary>
Public Class SqlExcel
    Inherits SqlBasic

    Private Const CON_INSERT_EXCEL As String = _
    "insert into M_EXECL(EXECL_NO,EXECL_NAME,FILE_NAME,BS,C_UPDATE) " & _
    "values(?,?,?,?,?)"


    Private Const CON_INSERT_EXCELITEMS As String = _
    "INSERT INTO M_EXECLITEMS(EXECL_NO,DISPLAYNAME,LOOKNAME,COLVALUES,ROWVALUES)values(?,?,?,?,?)"

    Private Const CON_GET_ITEM As String = _
    "select EXECL_NO,EXECL_NAME,BS,C_UPDATE,FILE_NAME from M_EXECL where EXECL_NO=? "


    ''' <summary>
    ''' Rows come back sorted by id ascending. DISPLAY joins COLVALUES and ROWVALUES with
    ''' Access-style &amp;; for example, "B" and 3 give "B3".
    ''' </summary>
    Private Const CON_GET_ITEM2 As String = _
    "select EXECL_NO,DISPLAYNAME,LOOKNAME,COLVALUES,ROWVALUES,(COLVALUES & ROWVALUES) as DISPLAY from M_EXECLITEMS where EXECL_NO=? order by id asc"

    Private Const CON_UPDATA_EXCEL As String = _
    "update M_EXECL set EXECL_NAME=?,BS=?,C_UPDATE=?,FILE_NAME=? where EXECL_NO=? "

    Private Const CON_DELETE_EXCEL As String = _
    "DELETE FROM M_EXECL WHERE EXECL_NO=? "

    Private Const CON_DELETE_EXCELITEMS As String = _
     "DELETE FROM M_EXECLITEMS WHERE EXECL_NO=?"

    ''' <summary>
    ''' Loads one header plus its items in two steps: a reader for M_EXECL, then GetItems filling a
    ''' DataSet from M_EXECLITEMS. If no header matches, the items are still loaded and the header
    ''' fields stay unset.
    ''' </summary>
    Public Function GetItemByName(ByVal excel_no As Decimal) As ExcelInfo
        Dim reader As OleDbDataReader = Nothing
        '実体(インスタンス)を作る
        Dim returnValue As New ExcelInfo
        'パラメータを作成
        Dim prarm As New OleDbParameter("EXECL_NO", OleDbType.Decimal)
        prarm.Value = excel_no


        reader = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM, prarm)
        Try
            If reader.HasRows Then
                '読み込みを一度に実行
                reader.Read()
                'パラメータに入れる:
                With returnValue
                    ' EXECL_NO and BS are converted to Decimal with CType. C_UPDATE is read with
                    ' GetDateTime and no null check, so that column is expected to hold a date.
                    .ProEXECL_NO = CType(reader.GetValue(0), Decimal)
                    .ProEXECL_NAME = reader.GetString(1).Trim
                    .ProBS = CType(reader.GetValue(2), Decimal)
                    .ProUPDATE = reader.GetDateTime(3)
                    .ProFILE_NAME = reader.GetString(4).Trim
                End With
            End If
        Finally
                ' Closing here releases the header reader before the item query runs, even if a
                ' field read throws.
                reader.Close()
        End Try

        ' A fresh parameter is built for the item query rather than reusing the first one.
        prarm = New OleDbParameter("EXECL_NO", OleDbType.Decimal)
        prarm.Value = excel_no
        Dim dataset As New DataSet

        reader = GetItems(CON_GET_ITEM2, dataset, "table", prarm)

        ' The caller gets the default view of the first table GetItems filled, with the columns
        ' selected by CON_GET_ITEM2, including DISPLAY.
        returnValue.ProEXECLITEMS = dataset.Tables(0).DefaultView

        If (Not (reader) Is Nothing) Then

            reader.Dispose()

        End If
        dataset.Dispose()

        Return returnValue
    End Function

    ''' <summary>
    ''' Inserts a new header and all its items in one transaction. GetNextNo supplies the key, which
    ''' is written into excelitem.ProEXECL_NO before the insert, so the caller's object carries that
    ''' number afterwards even if the transaction rolls back.
    ''' </summary>
    Public Function InsertItem(ByVal excelitem As ExcelInfo) As Boolean
        Dim connection As New OleDbConnection(ProConString)
        Dim commandt As New OleDbCommand(CON_INSERT_EXCEL, _
      connection)
        Dim trans As OleDbTransaction

        Try
            'コネクションを開く:
            If connection.State <> ConnectionState.Open Then
                connection.Open()
            End If
            'トランザクションを開始する:
            trans = connection.BeginTransaction()

            ' GetNextNo is given the query that lists the existing numbers highest first.
            Dim num As Decimal = GetNextNo("select EXECL_NO from M_EXECL order by EXECL_NO desc")
            excelitem.ProEXECL_NO = num

            With commandt
                .Transaction = trans
                Dim param As OleDbParameter
                ' Parameters are added in the INSERT column order (EXECL_NO, EXECL_NAME,
                ' FILE_NAME, BS, C_UPDATE) because OleDb binds "?" by position.
                param = New OleDbParameter("EXECL_NO", OleDbType.Decimal)
                param.Value = excelitem.ProEXECL_NO
                .Parameters.Add(param)
                param = New OleDbParameter("EXECL_NAME", OleDbType.LongVarChar)
                param.Value = excelitem.ProEXECL_NAME
                .Parameters.Add(param)
                param = New OleDbParameter("FILE_NAME", OleDbType.LongVarChar)
                param.Value = excelitem.ProFILE_NAME
                .Parameters.Add(param)
                param = New OleDbParameter("BS", OleDbType.Decimal)
                param.Value = excelitem.ProBS
                .Parameters.Add(param)
                param = New OleDbParameter("UPDATE", OleDbType.Date)
                param.Value = excelitem.ProUPDATE
                .Parameters.Add(param)
                .ExecuteNonQuery()
            End With

            ' Items are written on the same transaction, so a failing item row also undoes the
            ' header insert.
            InsertExcelItems(trans, excelitem)

            trans.Commit()
            Return True
        Catch ex As Exception
            If (Not (trans) Is Nothing) Then
                trans.Rollback()
            End If
            InsertItem = False
            Throw ex
        Finally
            If (Not (connection) Is Nothing) Then
                connection.Dispose()
            End If
            connection = Nothing
            If (Not (commandt) Is Nothing) Then
                commandt.Dispose()
            End If
            commandt = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes one M_EXECLITEMS row per entry of excelitem.ProEXECLITEMS on the caller's transaction
    ''' and connection, and does not commit. The command and its five parameters are built once, and
    ''' only the values change per row. Each row must have DISPLAYNAME, LOOKNAME, COLVALUES and
    ''' ROWVALUES columns; an empty view inserts nothing. With three rows, the loop runs for i = 0,
    ''' 1 and 2 and executes three inserts carrying the same EXECL_NO.
    ''' </summary>
    Private Function InsertExcelItems(ByVal trans As OleDbTransaction, ByVal excelitem As ExcelInfo)

        Dim commandp As New OleDbCommand( _
       CON_INSERT_EXCELITEMS, trans.Connection)
        commandp.Transaction = trans
        Dim i As Integer

        Dim prarm As OleDbParameter
        With commandp
            prarm = New OleDbParameter("EXECL_NO", OleDbType.Decimal)
            .Parameters.Add(prarm)
            prarm = New OleDbParameter("DISPLAYNAME", OleDbType.LongVarChar)
            .Parameters.Add(prarm)
            prarm = New OleDbParameter("LOOKNAME", OleDbType.LongVarChar)
            .Parameters.Add(prarm)
            prarm = New OleDbParameter("COLVALUES", OleDbType.Char)
            .Parameters.Add(prarm)
            prarm = New OleDbParameter("ROWVALUES", OleDbType.Decimal)
            .Parameters.Add(prarm)


        End With

        Try
            For i = 0 To excelitem.ProEXECLITEMS.Count - 1

                commandp.Parameters(0).Value = excelitem.ProEXECL_NO
                commandp.Parameters(1).Value = excelitem.ProEXECLITEMS(i)("DISPLAYNAME")
                commandp.Parameters(2).Value = excelitem.ProEXECLITEMS(i)("LOOKNAME")
                commandp.Parameters(3).Value = excelitem.ProEXECLITEMS(i)("COLVALUES")
                commandp.Parameters(4).Value = excelitem.ProEXECLITEMS(i)("ROWVALUES")
                commandp.ExecuteNonQuery()

            Next

        Finally
            If (Not (commandp) Is Nothing) Then
                commandp.Dispose()
            End If
            commandp = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Replaces a header and its items. It updates the M_EXECL row, deletes every M_EXECLITEMS row
    ''' with that EXECL_NO, then reinserts all rows from ProEXECLITEMS. All three steps share one
    ''' transaction, so a failure leaves the old header and items in place.
    ''' </summary>
    Public Function UpdateItem(ByVal excelitem As ExcelInfo) As Boolean
        Dim connection As OleDbConnection = Nothing
        Dim trans As OleDbTransaction = Nothing
        Dim commandt As OleDbCommand = Nothing
        If (excelitem Is Nothing) Then
            Throw New ArgumentNullException("excelitem")
        End If

        Try

            connection = New OleDbConnection(ProConString)
            'コネクションを開く:
            If connection.State <> ConnectionState.Open Then
                connection.Open()
            End If

            'トランザクションを開始する:
            trans = connection.BeginTransaction()

            '第一のレコードを更新:
            commandt = New OleDbCommand(CON_UPDATA_EXCEL, connection)
            Dim param As OleDbParameter

            commandt.Transaction = trans

            ' Parameter order follows the SET list (EXECL_NAME, BS, C_UPDATE, FILE_NAME), then
            ' EXECL_NO for the WHERE clause.
            param = New OleDbParameter("EXECL_NAME", OleDbType.VarChar, 250)
            param.Value = excelitem.ProEXECL_NAME
            commandt.Parameters.Add(param)


            param = New OleDbParameter("BS", OleDbType.Decimal)
            param.Value = excelitem.ProBS
            commandt.Parameters.Add(param)

            param = New OleDbParameter("C_UPDATE", OleDbType.Date)
            param.Value = excelitem.ProUPDATE
            commandt.Parameters.Add(param)

            param = New OleDbParameter("FILE_NAME", OleDbType.LongVarChar)
            param.Value = excelitem.ProFILE_NAME
            commandt.Parameters.Add(param)


            param = New OleDbParameter("EXCEL_NO", OleDbType.Decimal)
            param.Value = excelitem.ProEXECL_NO
            commandt.Parameters.Add(param)

            commandt.ExecuteNonQuery()

            ' A new parameter is needed because the previous one already belongs to commandt's
            ' Parameters collection, and an OleDbParameter can be in only one collection at a
            ' time.
            param = New OleDbParameter("EXCEL_NO", OleDbType.Decimal)
            param.Value = excelitem.ProEXECL_NO
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_EXCELITEMS, param)

            ' The rows in the view are what get stored, so a row removed from ProEXECLITEMS before
            ' this call is gone from the table after commit.
            InsertExcelItems(trans, excelitem)


            trans.Commit()
            Return True
        Catch ex As Exception
            If (Not (trans) Is Nothing) Then
                trans.Rollback()
            End If
            UpdateItem = False
            Throw ex
        Finally
            If (Not (connection) Is Nothing) Then
                connection.Dispose()
            End If
            connection = Nothing
            If (Not (commandt) Is Nothing) Then
                commandt.Dispose()
            End If
            commandt = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Deletes the header and all item rows for one EXECL_NO in a single transaction, passing the
    ''' one parameter object to both statements. A number that matches nothing deletes nothing and
    ''' still returns True.
    ''' </summary>
    Public Function DelExcelItem(ByVal EXCEL_NO As Decimal) As Boolean
        Dim connection As New OleDbConnection(ProConString)
        If connection.State <> ConnectionState.Open Then
            connection.Open()
        End If
        Dim prarm As OleDbParameter
        Dim trans As OleDbTransaction
        trans = connection.BeginTransaction()
        Try
            prarm = New OleDbParameter("EXCEL_NO", OleDbType.Decimal)
            prarm.Value = EXCEL_NO

            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_EXCEL, prarm)
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_EXCELITEMS, prarm)

            ' Commit follows both deletes, so the header and its items disappear together or not
            ' at all.
            trans.Commit()
            Return True
        Catch ex As Exception
            trans.Rollback()
            DelExcelItem = False
            Throw ex
        Finally
            If (Not (connection) Is Nothing) Then
                connection.Dispose()
            End If
            connection = Nothing
        End Try
    End Function

End Class
