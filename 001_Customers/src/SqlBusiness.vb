Imports System.Data.OleDb
Imports System.Text
''' <summary>
''' Reads and writes T_BUSINESSLOG rows keyed by LOG_ID. The "?" markers are positional, so the
''' array index, not the parameter name, decides which column a value reaches.
''' </summary>
Public Class SqlBusiness
    Inherits SqlBasic
#Region "SQL Definition"
    ''''' <summary>
    ''''' The SQL Insert CommandText used to insert a Businesslog item into the database.
    ''''' </summary>
    Private Const CON_INSERT_TITEM As String = _
    "insert into T_BUSINESSLOG(C_ID,B_STATUS,B_DATE,B_NAME,B_MEMO,B_JUCHU,EMPLOYEE,C_UPDATE) " & _
    "values(?,?,?,?,?,?,?,?)"
    ''''' <summary>
    ''''' The SQL  CommandText used to get  a Businesslog item from the database.
    ''''' </summary>
    Private Const CON_GET_ITEM As String = _
    "select LOG_ID,C_ID,B_STATUS,B_DATE,B_NAME,B_MEMO,B_JUCHU,EMPLOYEE,C_UPDATE from T_BUSINESSLOG where LOG_ID=?"
    ''''' <summary>
    ''''' The SQL Update CommandText used to update a Businesslog item from the database. 
    ''''' </summary>
    Private Const CON_UPDATE_ITEM As String = _
    "update T_BUSINESSLOG set C_ID=? ,B_STATUS=?,B_DATE=?,B_NAME=?,B_MEMO=?,B_JUCHU=?,EMPLOYEE=?,C_UPDATE=? where LOG_ID=?"
    ''''' <summary>
    ''''' The SQL Delete CommandText used to delete a Businesslog item from the database.
    ''''' </summary>
    Private Const CON_DELETE_ITEM As String = "delete from T_BUSINESSLOG where LOG_ID=? "
#End Region

    Public Sub New()

    End Sub
    ''' <summary>
    ''' Returns Nothing when no row has the given LOG_ID. When there is a match, only the first row
    ''' is read.
    ''' </summary>
    Public Function GetItemByKey(ByVal logid As Decimal) As BusinesslogInfo
        Dim businesslogitem As BusinesslogInfo = Nothing
        Dim dr As OleDbDataReader = Nothing

        '1. Get the DataReader Object Through the SQLHelper class 
        Dim para1 As New OleDbParameter("LOG_ID", OleDbType.Decimal) With {.Value = logid}
        dr = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM, para1)
        Try

            '2. Use Load Method to hydrate object 
            If dr.HasRows Then
                businesslogitem = New BusinesslogInfo

                ' HasRows does not move the reader, so Read must come before the column reads.
                dr.Read()
                With businesslogitem
                    .ProLOG_ID = dr.GetValue(0)
                    .ProC_ID = dr.GetValue(1)
                    .ProB_STATUS = dr.GetValue(2)
                    ' B_DATE and B_NAME are read with no null check, so these two columns are assumed
                    ' to be filled in every row.
                    .ProB_DATE = dr.GetDateTime(3)
                    .ProB_NAME = dr.GetString(4).Trim
                    ' A null B_MEMO becomes an empty string, and stored text is trimmed.
                    If dr.IsDBNull(5) Then .ProMEMO = "" Else .ProMEMO = dr.GetString(5).Trim


                    .ProB_JUCHU = dr.GetValue(6)
                    .ProEMPLOYEE = dr.GetValue(7)
                    .ProUPDATE = If(dr.IsDBNull(8), New Date(1900, 1, 1), dr.GetDateTime(8))

                End With
            End If

        Finally
            '3. Close the DataReader object and return your object. 
            If Not dr Is Nothing Then dr.Dispose()
        End Try
        GetItemByKey = businesslogitem
    End Function

    ''' <summary>
    ''' Inserts one business-log row in its own transaction. It returns True after the commit. On
    ''' failure the change is rolled back and the exception is rethrown. LOG_ID is not supplied
    ''' here.
    ''' </summary>
    Public Function InsertItem(ByVal businessitem As BusinesslogInfo) As Boolean
        Dim conn As OleDbConnection
        Dim para() As OleDbParameter
        If businessitem Is Nothing Then Throw New ArgumentNullException("businessitem")

        ' 1. Define all input parameters used by the command 
        ' Call the GetInsertParameters() method and assign the required values 
        para = GetInsertParameters()

        ' 2. Assign values to each parameter defined in the parameter array 
        With businessitem
            ' Indexes 0 to 7 follow the column order of CON_INSERT_TITEM. Both lists must change
            ' together.
            para(0).Value = .ProC_ID
            para(1).Value = .ProB_STATUS
            para(2).Value = .ProB_DATE
            para(3).Value = .ProB_NAME
            para(4).Value = .ProMEMO
            para(5).Value = .ProB_JUCHU
            para(6).Value = .ProEMPLOYEE
            para(7).Value = .ProUPDATE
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
    ''' Inserts one copy of businessitem for each row of the first table in dst, taking C_ID from
    ''' that row. All rows run in one transaction, so a failure on any row rolls back the whole
    ''' batch.
    ''' </summary>
    Public Function InsertItems(ByVal businessitem As BusinesslogInfo, ByVal dst As DataSet, ByRef pBar1 As System.Windows.Forms.ProgressBar, ByVal rowcount As Decimal, ByVal canmaxrow As Decimal) As Boolean
        Dim conn As OleDbConnection
        Dim para() As OleDbParameter

        If businessitem Is Nothing Then Throw New ArgumentNullException("businessitem")
        conn = New OleDbConnection(ProConString)
        If conn.State <> ConnectionState.Open Then conn.Open()
        Dim objTrans As OleDbTransaction = conn.BeginTransaction()

        Dim i As Decimal
        Try

            para = GetInsertParameters()


            With businessitem
                ' Set once before the loop. Only para(0), the customer id, changes per row.
                para(1).Value = .ProB_STATUS
                para(2).Value = .ProB_DATE
                para(3).Value = .ProB_NAME
                para(4).Value = .ProMEMO
                para(5).Value = .ProB_JUCHU
                para(6).Value = .ProEMPLOYEE
                para(7).Value = .ProUPDATE
            End With

            With pBar1
                .Minimum = 0
                ' The bar runs from 0 to the last row index and advances one step per insert.
                .Maximum = dst.Tables(0).Rows.Count - 1
                .Value = 0
                .Step = 1
                .Visible = True
            End With

            For i = 0 To dst.Tables(0).Rows.Count - 1
                ' A rowcount of -1 means no limit. Otherwise counting starts from rowcount and
                ' stops at canmaxrow, and the rows already inserted are committed. Example:
                ' rowcount 0, canmaxrow 3 and 8 customers insert 3 rows. The caller's rowcount is
                ' not updated.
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
                ' Keeps the progress bar repainting during the loop. Other UI events can also run
                ' while the transaction is open.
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
            ' Hides the bar whether the batch committed or failed.
            pBar1.Visible = False
            If Not conn Is Nothing Then conn.Dispose()
            conn = Nothing
        End Try
    End Function
    ''' <summary>
    ''' The order must match the column list in CON_INSERT_TITEM. Parameter names are labels only,
    ''' for example UPDATE for C_UPDATE.
    ''' </summary>
    Private Function GetInsertParameters() As OleDbParameter()
        ' 1. Initialize an array of parameter objects 
        Dim param(7) As OleDbParameter
        ' 2. Define parameters for the insert command 
        param(0) = New OleDbParameter("C_ID", OleDbType.Decimal)
        param(1) = New OleDbParameter("B_STATUS", OleDbType.Decimal)
        param(2) = New OleDbParameter("B_DATE", OleDbType.Date)
        param(3) = New OleDbParameter("B_NAME", OleDbType.LongVarChar)
        param(4) = New OleDbParameter("B_MEMO", OleDbType.LongVarChar)
        param(5) = New OleDbParameter("B_JUCHU", OleDbType.Decimal)
        param(6) = New OleDbParameter("EMPLOYEE", OleDbType.Decimal)
        param(7) = New OleDbParameter("UPDATE", OleDbType.Date)
        ' 3. Return the parameter array 
        Return param
    End Function


    ''' <summary>
    ''' Overwrites all columns of the row with the item's LOG_ID. The affected-row count is ignored,
    ''' so an unknown LOG_ID still returns True.
    ''' </summary>
    Public Function UpdateItem(ByVal businessitem As BusinesslogInfo) As Boolean
        Dim conn As OleDbConnection
        Dim objTrans As OleDbTransaction
        If businessitem Is Nothing Then Throw New ArgumentNullException("businessitem")

        ' 1. Define all input parameters used by the command 
        ' Call the GetUpParameters() method and assign the required values 
        Dim param() As OleDbParameter = GetUpParameters()

        ' 2. Assign values to each parameter defined in the parameter array 
        With businessitem
            param(0).Value = .ProC_ID
            param(1).Value = .ProB_STATUS
            param(2).Value = .ProB_DATE
            param(3).Value = .ProB_NAME
            param(4).Value = .ProMEMO
            param(5).Value = .ProB_JUCHU
            param(6).Value = .ProEMPLOYEE
            param(7).Value = .ProUPDATE
            param(8).Value = .ProLOG_ID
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
    ''' Same order as the insert parameters, with LOG_ID last to match the final "?" in the WHERE
    ''' clause of CON_UPDATE_ITEM.
    ''' </summary>
    Private Function GetUpParameters() As OleDbParameter()
        ' 1. Initialize an array of parameter objects 
        Dim param(8) As OleDbParameter
        ' 2. Define parameters for the update command 

        param(0) = New OleDbParameter("C_ID", OleDbType.Decimal)
        param(1) = New OleDbParameter("B_STATUS", OleDbType.Decimal)
        param(2) = New OleDbParameter("B_DATE", OleDbType.Date)
        param(3) = New OleDbParameter("B_NAME", OleDbType.LongVarChar)
        param(4) = New OleDbParameter("B_MEMO", OleDbType.LongVarChar)
        param(5) = New OleDbParameter("B_JUCHU", OleDbType.Decimal)
        param(6) = New OleDbParameter("EMPLOYEE", OleDbType.Decimal)
        param(7) = New OleDbParameter("UPDATE", OleDbType.Date)
        param(8) = New OleDbParameter("LOG_ID", OleDbType.Decimal)
        ' 3. Return the parameter array 
        Return param
    End Function
    ''' <summary>
    ''' Deletes the row with this LOG_ID in its own transaction. An unknown key removes nothing and
    ''' still returns True. Failures are rolled back and rethrown.
    ''' </summary>
    Public Function DelBusinessitem(ByVal logid As Decimal) As Boolean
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
            DelBusinessitem = True
        Catch ex As Exception
            '4. Otherwise, roll back all changes of the process 
            objTrans.Rollback()
            DelBusinessitem = False
            Throw ex
        Finally
            '5. Finally, close all opened connections 
            If Not conn Is Nothing Then conn.Dispose()
            conn = Nothing
        End Try
    End Function
End Class
