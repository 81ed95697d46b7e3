' Reads, inserts, updates and deletes T_ACTION records, moving data between ActionInfo objects or
' DataSet rows and OleDb commands. Each write opens its own OleDbConnection from ProConString,
' begins a transaction, runs the statement through SqlHelper.ExecuteNonQuery, commits, and on an
' exception rolls back and rethrows. The connection is disposed in Finally. The SQL uses
' positional "?" placeholders, so the arrays built by GetInsertParameters and GetUpParameters must
' keep the same order as the columns in the SQL constants. The batch inserts report progress on a
' caller-supplied ProgressBar and hide it when they finish.
Imports System.Data.OleDb
Imports System.Windows.Forms

Imports Model
Public Class SqlAction : Inherits SqlBasic


#Region " SQL 命令文本"

    ''' <summary>
    ''' OleDb binds "?" by position, not by name, so the eight values must arrive in exactly this
    ''' column order, as GetInsertParameters lays them out.
    ''' </summary>
    Private Const CON_INSERT_TITEM As String = "insert into T_ACTION(C_ID,SALES_ACT,EVENT_ID,ACT_DATE,RESPONSE,EMPLOYEE,MEMOS,C_UPDATE) values(?,?,?,?,?,?,?,?)"

    ''' <summary>
    ''' GetItemByKey reads this result by ordinal with a running counter, so reordering or adding
    ''' columns here means changing that method in step.
    ''' </summary>
    Private Const CON_GET_ITEM As String = "select LOG_ID,C_ID,SALES_ACT,EVENT_ID,ACT_DATE,RESPONSE,EMPLOYEE,MEMOS,C_UPDATE from T_ACTION where LOG_ID=?"
    ''' <summary>
    ''' LOG_ID is the ninth placeholder and matches index 8 of GetUpParameters. Every row whose
    ''' LOG_ID matches is rewritten.
    ''' </summary>
    Private Const CON_UPDATE_ITEM As String = "update T_ACTION set C_ID=? ,SALES_ACT=?,EVENT_ID=?,ACT_DATE=?,RESPONSE=?,EMPLOYEE=?,MEMOS=?,C_UPDATE=?  where LOG_ID=?"

    ''' <summary>
    ''' Deletes every row whose LOG_ID equals the single bound parameter.
    ''' </summary>
    Private Const CON_DELETE_ITEM As String = "delete from T_ACTION where LOG_ID=? "

#End Region

    Public Sub New()

    End Sub


    ''' <summary>
    ''' Returns Nothing when no row matches the key. When rows exist, only the first is read into
    ''' the new ActionInfo.
    ''' </summary>
    Public Function GetItemByKey(ByVal logid As Decimal) As ActionInfo

        Dim sqldr As OleDbDataReader = Nothing
        Dim para0 As OleDbParameter = New OleDbParameter("LOG_ID", OleDbType.Numeric)
        para0.Value = logid
        Dim action As ActionInfo = Nothing
        sqldr = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM, para0)
        Try
            If sqldr.HasRows Then
                action = New ActionInfo
                ' The counter walks the columns in CON_GET_ITEM order: 0 is LOG_ID, 7 is MEMOS and
                ' 8 is C_UPDATE.
                Dim field As Integer = 0
                sqldr.Read()

                With action
                    .ProLOG_ID = sqldr.GetValue(field) : field += 1
                    .ProC_ID = sqldr.GetValue(field) : field += 1
                    .ProSALES_ACT = sqldr.GetValue(field) : field += 1
                    .ProEVNET_ID = sqldr.GetValue(field) : field += 1
                    ' Unlike MEMOS and C_UPDATE, ACT_DATE has no null check, and GetDateTime
                    ' throws on a database null.
                    .ProACT_DATE = sqldr.GetDateTime(field) : field += 1
                    .ProRESPONSE = sqldr.GetValue(field) : field += 1
                    .ProEMPLOYEE = sqldr.GetValue(field) : field += 1
                    ' A null MEMOS becomes an empty string; otherwise the text is trimmed of
                    ' surrounding spaces.
                    If sqldr.IsDBNull(field) Then
                        .ProMEMO = ""
                    Else
                        .ProMEMO = sqldr.GetString(field).Trim
                    End If
                    field += 1
                    If Not sqldr.IsDBNull(field) Then
                        .ProUPDATE = sqldr.GetDateTime(field)
                    Else
                        ' A null C_UPDATE is mapped to 1900-01-01 so the property always holds a
                        ' date.
                        .ProUPDATE = CDate("1900-01-01")
                    End If
                End With
            End If
        Finally
            ' The reader is disposed here even when reading a field throws.
            If sqldr IsNot Nothing Then sqldr.Dispose()
        End Try
        Return action
    End Function

    ''' <summary>
    ''' Returns True after the commit. Failures surface as rethrown exceptions rather than a False
    ''' result.
    ''' </summary>
    Public Function InsertItem(ByVal action As ActionInfo) As Boolean
        If action Is Nothing Then
            Throw New ArgumentNullException("action")
        End If
        Dim myConnection As OleDbConnection
        ' A fresh parameter array is built per call, so concurrent calls share no parameter
        ' objects.
        Dim sqlPara() As OleDbParameter = GetInsertParameters()
        With action
            sqlPara(0).Value = .ProC_ID
            sqlPara(1).Value = .ProSALES_ACT
            sqlPara(2).Value = .ProEVNET_ID
            sqlPara(3).Value = .ProACT_DATE
            sqlPara(4).Value = .ProRESPONSE
            sqlPara(5).Value = .ProEMPLOYEE
            sqlPara(6).Value = .ProMEMO
            sqlPara(7).Value = .ProUPDATE
        End With
        myConnection = New OleDbConnection(ProConString)
        If myConnection.State <> ConnectionState.Open Then
            myConnection.Open()
        End If
        Dim myTrans As OleDbTransaction
        myTrans = myConnection.BeginTransaction()
        Try
            ' 执行SQL语句
            SqlHelper.ExecuteNonQuery(myTrans, CommandType.Text, CON_INSERT_TITEM, sqlPara)
            ' 事务提交
            myTrans.Commit()
            Return True
        Catch e As Exception
            ' 事务回滚
            myTrans.Rollback()
            ' The rollback comes before the rethrow so no partial insert stays pending on the
            ' connection.
            Throw e
        Finally
            ' Runs after both the Return and the rethrow, so the connection is closed on every
            ' exit from the Try.
            If myConnection IsNot Nothing Then myConnection.Dispose()
            myConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Inserts one row per row of the DataSet's first table, taking C_ID from that row and every
    ''' other column from action. A rowcount of -1 means no limit. Otherwise each insert raises
    ''' rowcount by one and the loop stops once it reaches canmaxrow. For example, with rowcount 3,
    ''' canmaxrow 5 and ten rows, rowcount goes to 4 and then 5, and the third pass exits, so two
    ''' rows are inserted. rowcount is ByVal, so the caller's count is not updated.
    ''' </summary>
    Public Function InsertItems(ByVal action As ActionInfo, ByVal dst As DataSet, ByRef pBar1 As ProgressBar, ByVal rowcount As Decimal, ByVal canmaxrow As Decimal) As Boolean
        If action Is Nothing Then
            Throw New ArgumentNullException("action")
        End If
        Dim myConnection As OleDbConnection
        Dim i As Decimal
        Dim sqlPara() As OleDbParameter = GetInsertParameters()
        myConnection = New OleDbConnection(ProConString)
        If myConnection.State <> ConnectionState.Open Then
            myConnection.Open()
        End If
        Dim myTrans As OleDbTransaction
        myTrans = myConnection.BeginTransaction()
        Try
            With action

                ' Index 0 (C_ID) is left unset here because the loop fills it per row.
                sqlPara(1).Value = .ProSALES_ACT
                sqlPara(2).Value = .ProEVNET_ID
                sqlPara(3).Value = .ProACT_DATE
                sqlPara(4).Value = .ProRESPONSE
                sqlPara(5).Value = .ProEMPLOYEE
                sqlPara(6).Value = .ProMEMO
                sqlPara(7).Value = .ProUPDATE
            End With
            pBar1.Minimum = 0
            ' Maximum is Count - 1 with Step 1, so the bar advances once per inserted row from
            ' zero.
            pBar1.Maximum = dst.Tables(0).Rows.Count - 1
            pBar1.Value = 0
            pBar1.Step = 1
            pBar1.Visible = True
            For i = 0 To dst.Tables(0).Rows.Count - 1
                If rowcount = -1 Then
                ElseIf rowcount >= canmaxrow Then
                    ' Exiting early still falls through to the commit, so rows already inserted
                    ' are kept.
                    Exit For
                Else
                    rowcount = rowcount + 1
                End If
                ' The same parameter objects are reused on every pass; only C_ID changes between
                ' executions.
                sqlPara(0).Value = dst.Tables(0).Rows(CInt(i)).Item("C_ID")

                ' 执行SQL语句
                SqlHelper.ExecuteNonQuery(myTrans, CommandType.Text, CON_INSERT_TITEM, sqlPara)
                pBar1.PerformStep()
                ' Lets the form repaint the progress bar and process input during a long loop on
                ' the UI thread.
                Application.DoEvents()
            Next
            ' The whole batch is one transaction, so an exception on any row rolls back every row
            ' of the batch.
            myTrans.Commit()
            Return True
        Catch e As Exception
            ' 事务回滚
            myTrans.Rollback()
            Throw e
        Finally
            pBar1.Visible = False
            If myConnection IsNot Nothing Then myConnection.Dispose()
            myConnection = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Inserts a row only for DataSet rows whose SENDSUCCESS equals "成功". Each inserted row gets
    ''' RESPONSE 0, the given event and employee, the row's MEMOS, and the current time for both
    ''' dates. The caller sets the progress bar's range.
    ''' </summary>
    Public Function InsertItems(ByVal dst As DataSet, ByRef pBar1 As ProgressBar, ByVal dmeventid As Decimal, ByVal employeeid As Decimal) As Boolean
        Dim sqlPara() As OleDbParameter = GetInsertParameters()
        Dim myConnection As New OleDbConnection(ProConString)
        Dim dsrow As DataRow

        ' Starts as Nothing so the Catch rolls back only when BeginTransaction has succeeded;
        ' opening the connection is inside the Try here.
        Dim myTrans As OleDbTransaction = Nothing
        Try
            If myConnection.State <> ConnectionState.Open Then
                myConnection.Open()
            End If
            myTrans = myConnection.BeginTransaction()
            ' SALES_ACT is looked up once before the loop and shared by every inserted row.
            Dim saleact As Decimal = GetFirstColFirstRowValuedel("select INNER_NO from M_PROPERTY where  CATEGORY_NO=23 and P_VAL='E-Mail' ")
            For Each dsrow In dst.Tables(0).Rows
                If dsrow.Item("SENDSUCCESS") = "成功" Then
                    sqlPara(0).Value = dsrow.Item("C_ID")
                    sqlPara(1).Value = saleact
                    sqlPara(2).Value = dmeventid
                    ' Now is read per row, so each row records the time it was bound rather than
                    ' one time for the batch.
                    sqlPara(3).Value = Now
                    sqlPara(4).Value = 0
                    sqlPara(5).Value = employeeid
                    sqlPara(6).Value = dsrow.Item("MEMOS")
                    sqlPara(7).Value = Now

                    ' 执行SQL语句
                    SqlHelper.ExecuteNonQuery(myTrans, CommandType.Text, CON_INSERT_TITEM, sqlPara)
                    ' The bar advances only for rows actually inserted, not for skipped rows.
                    pBar1.PerformStep()
                End If
            Next
            myTrans.Commit()
            Return True
        Catch e As Exception
            ' 事务回滚
            If myTrans IsNot Nothing Then myTrans.Rollback()
            Throw e
        Finally
            pBar1.Visible = False
            If myConnection IsNot Nothing Then myConnection.Dispose()
            myConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The order must match the placeholders of CON_INSERT_TITEM; the names do not affect binding.
    ''' </summary>
    Private Function GetInsertParameters() As OleDbParameter()

        Return New OleDbParameter() {New OleDbParameter("C_ID", OleDbType.Numeric), _
                                             New OleDbParameter("SALES_ACT", OleDbType.Numeric), _
                                             New OleDbParameter("EVENT_ID", OleDbType.Numeric), _
                                             New OleDbParameter("ACT_DATE", OleDbType.Date), _
                                             New OleDbParameter("RESPONSE", OleDbType.Numeric), _
                                             New OleDbParameter("EMPLOYEE", OleDbType.Numeric), _
                                             New OleDbParameter("MEMO", OleDbType.VarWChar), _
                                             New OleDbParameter("UPDATE", OleDbType.Date)}
    End Function

    Public Function UpdateItem(ByVal action As ActionInfo) As Boolean
        If action Is Nothing Then
            Throw New ArgumentNullException("action")
        End If
        Dim myConnection As OleDbConnection
        Dim sqlPara() As OleDbParameter = GetUpParameters()
        With action
            sqlPara(0).Value = .ProC_ID
            sqlPara(1).Value = .ProSALES_ACT
            sqlPara(2).Value = .ProEVNET_ID
            sqlPara(3).Value = .ProACT_DATE
            sqlPara(4).Value = .ProRESPONSE
            sqlPara(5).Value = .ProEMPLOYEE
            sqlPara(6).Value = .ProMEMO
            sqlPara(7).Value = .ProUPDATE
            sqlPara(8).Value = .ProLOG_ID
        End With
        myConnection = New OleDbConnection(ProConString)
        If myConnection.State <> ConnectionState.Open Then
            myConnection.Open()
        End If
        Dim myTrans As OleDbTransaction
        myTrans = myConnection.BeginTransaction()
        Try
            ' 执行SQL语句
            SqlHelper.ExecuteNonQuery(myTrans, CommandType.Text, CON_UPDATE_ITEM, sqlPara)
            ' 事务提交
            myTrans.Commit()
            Return True
        Catch e As Exception
            ' 事务回滚
            myTrans.Rollback()
            Throw e
        Finally
            If myConnection IsNot Nothing Then myConnection.Dispose()
            myConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same layout as the insert parameters, with LOG_ID appended last to fill the WHERE
    ''' placeholder of CON_UPDATE_ITEM.
    ''' </summary>
    Private Function GetUpParameters() As OleDbParameter()
        Return New OleDbParameter() {New OleDbParameter("C_ID", OleDbType.Numeric), _
                                             New OleDbParameter("SALES_ACT", OleDbType.Numeric), _
                                             New OleDbParameter("EVENT_ID", OleDbType.Numeric), _
                                             New OleDbParameter("ACT_DATE", OleDbType.Date), _
                                             New OleDbParameter("RESPONSE", OleDbType.Numeric), _
                                             New OleDbParameter("EMPLOYEE", OleDbType.Numeric), _
                                             New OleDbParameter("MEMO", OleDbType.VarWChar), _
                                             New OleDbParameter("UPDATE", OleDbType.Date), _
                                             New OleDbParameter("LOG_ID", OleDbType.Numeric)}
    End Function

    ''' <summary>
    ''' Returns True after the commit even when no row matched the given LOG_ID.
    ''' </summary>
    Public Function DelActionitem(ByVal logid As Decimal) As Boolean
        Dim myConnection As OleDbConnection
        myConnection = New OleDbConnection(ProConString)
        If myConnection.State <> ConnectionState.Open Then
            myConnection.Open()
        End If

        Dim myTrans As OleDbTransaction
        myTrans = myConnection.BeginTransaction()
        Try
            ' 执行SQL语句
            Dim sqlPara As OleDbParameter
            sqlPara = New OleDbParameter("LOG_ID", OleDbType.Numeric)
            sqlPara.Value = logid

            SqlHelper.ExecuteNonQuery(myTrans, CommandType.Text, CON_DELETE_ITEM, sqlPara)
            ' 事务提交
            myTrans.Commit()
            Return True
        Catch e As Exception
            ' 事务回滚
            myTrans.Rollback()
            Throw e
        Finally
            If myConnection IsNot Nothing Then myConnection.Dispose()
            myConnection = Nothing
        End Try
    End Function

End Class
