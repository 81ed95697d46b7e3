Imports System.Data.OleDb
Imports System.Text
''' <summary>
''' Reads and writes T_CALL rows keyed by LOG_ID. Every statement uses OLE DB positional "?"
''' markers, so each value binds by its index in the parameter array, not by the parameter name.
''' </summary>
Public Class SqlCall
    Inherits SqlBasic
#Region "SQL Definition"
    ''''' <summary>
    ''''' The SQL Insert CommandText used to insert a Call item into the database.
    ''''' </summary>
    Private Const CON_INSERT_TITEM As String = _
        "insert into T_CALL(C_ID,CALL_KUBUN,CALL_DATE,CALL_VAL,RECV,EMPLOYEE,MEMOS,SOLUTE,SOL_DATE,C_UPDATE) " & _
        "values(?,?,?,?,?,?,?,?,?,?)"
    ''''' <summary>
    ''''' The SQL  CommandText used to get  a Call item from the database.
    ''''' </summary>
    Private Const CON_GET_ITEM As String = _
         "select LOG_ID,C_ID,CALL_KUBUN,CALL_DATE,CALL_VAL,RECV,EMPLOYEE,MEMOS,SOLUTE,SOL_DATE,C_UPDATE from T_CALL where LOG_ID=?"
    ''''' <summary>
    ''''' The SQL Update CommandText used to update a Call item from the database. 
    ''''' </summary>
    Private Const CON_UPDATE_ITEM As String = _
        "update T_CALL set C_ID=? ,CALL_KUBUN=?,CALL_DATE=?,CALL_VAL=?,RECV=?,EMPLOYEE=?," & _
        "MEMOS=?,SOLUTE=?,SOL_DATE=?,C_UPDATE=? where LOG_ID=?"
    ''''' <summary>
    ''''' The SQL Delete CommandText used to delete a Call item from the database.
    ''''' </summary>
    Private Const CON_DELETE_ITEM As String = "delete from T_CALL where LOG_ID=? "
#End Region

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Returns Nothing when no row has the given LOG_ID. When there is a match, only the first row
    ''' is read.
    ''' </summary>
    Public Function GetItemByKey(ByVal logid As Decimal) As CallInfo
        Dim callitem As CallInfo = Nothing
        Dim dr As OleDbDataReader = Nothing

        '1. Get the DataReader Object Through the SQLHelper class 
        Dim para1 As New OleDbParameter("LOG_ID", OleDbType.Decimal) With {.Value = logid}
        dr = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM, para1)
        Try

            '2. Use Load Method to hydrate object 
            If dr.HasRows Then
                callitem = New CallInfo

                ' HasRows does not move the reader, so Read is still needed before any GetValue call.
                dr.Read()
                With callitem
                    .ProLOG_ID = dr.GetValue(0)
                    .ProC_ID = dr.GetValue(1)
                    .ProCALL_KUBUN = dr.GetValue(2)
                    .ProCALL_DATE = If(Not dr.IsDBNull(3), dr.GetDateTime(3), New Date(1900, 1, 1))
                    .ProCALL_VAL = dr.GetValue(4)
                    .ProRECV = dr.GetValue(5)
                    .ProEMPLOYEE = dr.GetValue(6)
                    ' A null MEMOS becomes an empty string, and stored text comes back with
                    ' surrounding spaces trimmed.
                    If dr.IsDBNull(7) Then .ProMEMO = "" Else .ProMEMO = dr.GetString(7).Trim
                    .ProSOLUTE = CType(IIf((Not dr.IsDBNull(8)), dr.GetValue(8), -1), Decimal)
                    .ProSOL_DATE = If(Not dr.IsDBNull(9), dr.GetDateTime(9), New Date(1900, 1, 1))
                    .ProUPDATE = If(Not dr.IsDBNull(10), dr.GetDateTime(10), New Date(1900, 1, 1))
                End With
            End If

        Finally
            '3. Close the DataReader object and return your object. 
            If Not dr Is Nothing Then dr.Dispose()
        End Try
        GetItemByKey = callitem
    End Function

    ''' <summary>
    ''' Inserts one call row in its own transaction. It returns True only after the commit. Any
    ''' failure is rolled back and rethrown, so the caller gets an exception rather than False.
    ''' LOG_ID is not supplied by this insert.
    ''' </summary>
    Public Function InsertItem(ByVal callitem As CallInfo) As Boolean
        Dim conn As OleDbConnection
        Dim para() As OleDbParameter
        If callitem Is Nothing Then Throw New ArgumentNullException("callitem")

        ' 1. Define all input parameters used by the command 
        ' Call the GetInsertParameters() method and assign the required values 
        para = GetInsertParameters()

        ' 2. Assign values to each parameter defined in the parameter array 
        With callitem
            ' Indexes 0 to 9 follow the column order of CON_INSERT_TITEM. Reordering either list
            ' without the other writes values into the wrong columns.
            para(0).Value = .ProC_ID
            para(1).Value = .ProCALL_KUBUN
            para(2).Value = .ProCALL_DATE
            para(3).Value = .ProCALL_VAL
            para(4).Value = .ProRECV
            para(5).Value = .ProEMPLOYEE
            para(6).Value = .ProMEMO
            para(7).Value = .ProSOLUTE
            para(8).Value = .ProSOL_DATE
            para(9).Value = .ProUPDATE
        End With

        ' 3. Open Connection and BeginTransaction 
        conn = New OleDbConnection(ProConString)
        If conn.State <> ConnectionState.Open Then conn.Open()
        Dim objTrans As OleDbTransaction = conn.BeginTransaction()

        ' 4. Execute Update with Transactions: Pass in the transaction, the command text and the parameters 
        Try
            SqlHelper.ExecuteNonQuery(objTrans, CommandType.Text, CON_INSERT_TITEM, para)
            ' 5. Commit your change if nothing below failed 
            objTrans.Commit()
            InsertItem = True
        Catch ex As Exception
            '6. Otherwise, roll back all changes of the process 
            objTrans.Rollback()
            InsertItem = False
            Throw ex
        Finally '7. Finally, close all opened connections 
            If Not conn Is Nothing Then conn.Dispose()
            conn = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Inserts one copy of callitem for each row of the first table in dst, taking only C_ID from
    ''' that row. All inserts share one transaction, so either every row is committed or, on any
    ''' failure, none is.
    ''' </summary>
    Public Function InsertItems(ByVal callitem As CallInfo, ByVal dst As DataSet, ByRef pBar1 As System.Windows.Forms.ProgressBar, ByVal rowcount As Decimal, ByVal canmaxrow As Decimal) As Boolean
        Dim conn As OleDbConnection
        Dim para() As OleDbParameter

        If callitem Is Nothing Then Throw New ArgumentNullException("callitem")
        conn = New OleDbConnection(ProConString)
        If conn.State <> ConnectionState.Open Then conn.Open()
        Dim objTrans As OleDbTransaction = conn.BeginTransaction()

        Dim i As Decimal
        Try

            para = GetInsertParameters()


            With callitem
                ' Parameters 1 to 9 are set once and reused for every row. Only para(0) changes
                ' inside the loop.
                para(1).Value = .ProCALL_KUBUN
                para(2).Value = .ProCALL_DATE
                para(3).Value = .ProCALL_VAL
                para(4).Value = .ProRECV
                para(5).Value = .ProEMPLOYEE
                para(6).Value = .ProMEMO
                para(7).Value = .ProSOLUTE
                para(8).Value = .ProSOL_DATE
                para(9).Value = .ProUPDATE

            End With

            With pBar1
                .Minimum = 0
                ' Maximum is the last row index, or 0 for an empty table, because the bar starts at
                ' 0 and steps once per inserted row.
                .Maximum = Math.Max(0, dst.Tables(0).Rows.Count - 1)
                .Value = 0
                .Step = 1
                .Visible = True
            End With

            For i = 0 To dst.Tables(0).Rows.Count - 1
                ' A rowcount of -1 turns the limit off. Otherwise rowcount is the number of rows
                ' already used, and the loop stops once it reaches canmaxrow. Rows inserted before
                ' the stop are still committed. Example: rowcount 95, canmaxrow 100 and 10
                ' customers insert 5 rows. rowcount is ByVal, so the caller's count is unchanged.
                If rowcount = -1 Then
                Else
                    If rowcount >= canmaxrow Then
                        Exit For
                    Else
                        rowcount = rowcount + 1
                    End If
                End If
                para(0).Value = dst.Tables(0).Rows(i)("C_ID")
                SqlHelper.ExecuteNonQuery(objTrans, CommandType.Text, CON_INSERT_TITEM, para)
                pBar1.PerformStep()
                ' Lets the form repaint the progress bar between inserts. Other queued UI events
                ' also run here while the transaction is still open.
                System.Windows.Forms.Application.DoEvents()
            Next

            ' 5. Commit your change if nothing below failed 
            objTrans.Commit()
            InsertItems = True
        Catch ex As Exception
            '6. Otherwise, roll back all changes of the process 
            objTrans.Rollback()
            InsertItems = False
            Throw ex
        Finally '7. Finally, close all opened connections 
            ' Runs on success and on failure, so the bar is always hidden when the method ends.
            pBar1.Visible = False
            If Not conn Is Nothing Then conn.Dispose()
            conn = Nothing
        End Try
    End Function
    ''' <summary>
    ''' The order must match the column list in CON_INSERT_TITEM. The names here, such as MEMO and
    ''' UPDATE, are labels only and need not equal the column names.
    ''' </summary>
    Private Function GetInsertParameters() As OleDbParameter()
        ' 1. Initialize an array of parameter objects 
        Dim param(9) As OleDbParameter
        ' 2. Define parameters for the insert command 
        param(0) = New OleDbParameter("C_ID", OleDbType.Decimal)
        param(1) = New OleDbParameter("CALL_KUBUN", OleDbType.Decimal)
        param(2) = New OleDbParameter("CALL_DATE", OleDbType.Date)
        param(3) = New OleDbParameter("CALL_VAL", OleDbType.Decimal)
        param(4) = New OleDbParameter("RECV", OleDbType.Decimal)
        param(5) = New OleDbParameter("EMPLOYEE", OleDbType.Decimal)
        param(6) = New OleDbParameter("MEMO", OleDbType.LongVarChar)
        param(7) = New OleDbParameter("SOLUTE", OleDbType.Decimal)
        param(8) = New OleDbParameter("SOL_DATE", OleDbType.Date)
        param(9) = New OleDbParameter("UPDATE", OleDbType.Date)
        ' 3. Return the parameter array 
        Return param
    End Function
    ''' <summary>
    ''' Overwrites every column of the row with the item's LOG_ID. The affected-row count is not
    ''' checked, so a LOG_ID that matches no row still returns True.
    ''' </summary>
    Public Function UpdateItem(ByVal callitem As CallInfo) As Boolean
        Dim conn As OleDbConnection
        Dim objTrans As OleDbTransaction
        If callitem Is Nothing Then Throw New ArgumentNullException("callitem")

        ' 1. Define all input parameters used by the command 
        ' Call the GetUpParameters() method and assign the required values 
        Dim param() As OleDbParameter = GetUpParameters()

        ' 2. Assign values to each parameter defined in the parameter array 
        With callitem
            param(0).Value = .ProC_ID
            param(1).Value = .ProCALL_KUBUN
            param(2).Value = .ProCALL_DATE
            param(3).Value = .ProCALL_VAL
            param(4).Value = .ProRECV
            param(5).Value = .ProEMPLOYEE
            param(6).Value = .ProMEMO
            param(7).Value = .ProSOLUTE
            param(8).Value = .ProSOL_DATE
            param(9).Value = .ProUPDATE
            param(10).Value = .ProLOG_ID
        End With

        ' 3. Open Connection and BeginTransaction 
        conn = New OleDbConnection(ProConString)
        If conn.State <> ConnectionState.Open Then conn.Open()
        objTrans = conn.BeginTransaction()

        ' 4. Execute Update with Transactions: Pass in the transaction, the command text and the parameters 
        Try
            SqlHelper.ExecuteNonQuery(objTrans, CommandType.Text, CON_UPDATE_ITEM, param)
            ' 5. Commit your change if nothing below failed 
            objTrans.Commit()
            UpdateItem = True
        Catch ex As Exception
            '6. Otherwise, roll back all changes of the process 
            objTrans.Rollback()
            UpdateItem = False
            Throw ex
        Finally '7. Finally, close all opened connections 
            If Not conn Is Nothing Then conn.Dispose()
            conn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same order as the insert parameters, with LOG_ID added last because the WHERE marker is the
    ''' final "?" in CON_UPDATE_ITEM.
    ''' </summary>
    Private Function GetUpParameters() As OleDbParameter()
        ' 1. Initialize an array of parameter objects 
        Dim param(10) As OleDbParameter
        ' 2. Define parameters for the update command 
        param(0) = New OleDbParameter("C_ID", OleDbType.Decimal)
        param(1) = New OleDbParameter("CALL_KUBUN", OleDbType.Decimal)
        param(2) = New OleDbParameter("CALL_DATE", OleDbType.Date)
        param(3) = New OleDbParameter("CALL_VAL", OleDbType.Decimal)
        param(4) = New OleDbParameter("RECV", OleDbType.Decimal)
        param(5) = New OleDbParameter("EMPLOYEE", OleDbType.Decimal)
        param(6) = New OleDbParameter("MEMO", OleDbType.LongVarChar)
        param(7) = New OleDbParameter("SOLUTE", OleDbType.Decimal)
        param(8) = New OleDbParameter("SOL_DATE", OleDbType.Date)
        param(9) = New OleDbParameter("UPDATE", OleDbType.Date)
        param(10) = New OleDbParameter("LOG_ID", OleDbType.Decimal)
        ' 3. Return the parameter array 
        Return param
    End Function
    ''' <summary>
    ''' Deletes the row with this LOG_ID in its own transaction. A key that matches no row deletes
    ''' nothing and still returns True. A failure is rolled back and rethrown.
    ''' </summary>
    Public Function DelCallitem(ByVal logid As Decimal) As Boolean
        '1. Open Connection and BeginTransaction 
        Dim conn As New OleDbConnection(ProConString)
        If conn.State <> ConnectionState.Open Then conn.Open()
        Dim objTrans As OleDbTransaction = conn.BeginTransaction()


        '2. Execute Update with Transactions: Pass in the transaction, the command text and the parameters 
        Try
            Dim param1 As New OleDbParameter("LOG_ID", OleDbType.Decimal) With {.Value = logid}
            SqlHelper.ExecuteNonQuery(objTrans, CommandType.Text, CON_DELETE_ITEM, param1)

            '3. Commit your change if nothing below failed 
            objTrans.Commit()
            DelCallitem = True
        Catch ex As Exception
            '4. Otherwise, roll back all changes of the process 
            objTrans.Rollback()
            DelCallitem = False
            Throw ex
        Finally
            '5. Finally, close all opened connections 
            If Not conn Is Nothing Then conn.Dispose()
            conn = Nothing
        End Try
    End Function
End Class
