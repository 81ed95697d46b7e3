Imports System.Data.OleDb

''' <summary>
''' Reads and writes T_FILES, the documents attached to a customer, keyed by FILE_ID (an
''' autonumber). FileInfo here is the model class, not System.IO's. Each write opens its own
''' connection and transaction.
''' </summary>
Public Class SqlFiles : Inherits SqlBasic

#Region " SQL 命令文本"

    ''' <summary>
    ''' The ten ? markers bind by position to the ten parameters of GetParameters(False). FILE_ID is
    ''' not in the list, so the database assigns it, and InsertItem does not read the new value back
    ''' into fileitem.
    ''' </summary>
    Private Const CON_INSERT_TITEM As String = "insert into T_FILES(C_ID,FILE_NAME,PATH,SZIE,TYPE,MODIFIED,EMPLOYEE,BIKOU,B_COPY,C_UPDATE) values(?,?,?,?,?,?,?,?,?,?)"

    ''' <summary>
    ''' GetItemByKey reads these columns by index, so adding or moving a column here means shifting
    ''' every GetValue index that follows it.
    ''' </summary>
    Private Const CON_GET_ITEM As String = "select FILE_ID,C_ID,FILE_NAME,PATH,SZIE,TYPE,MODIFIED,EMPLOYEE,BIKOU,B_COPY,C_UPDATE from T_FILES where FILE_ID=?"
    ''' <summary>
    ''' FILE_ID is the eleventh marker, matching index 10 of GetParameters(True), which UpdateItem
    ''' fills after SetParameters.
    ''' </summary>
    Private Const CON_UPDATE_ITEM As String = "update T_FILES set C_ID=?,FILE_NAME=?,PATH=?,SZIE=?,TYPE=?,MODIFIED=?,EMPLOYEE=?,BIKOU=?,B_COPY=?,C_UPDATE=? where FILE_ID=?"

    ''' <summary>
    ''' A FILE_ID with no row deletes nothing and raises no error, so DelFileitem still commits and
    ''' returns True.
    ''' </summary>
    Private Const CON_DELETE_ITEM As String = "delete from T_FILES where FILE_ID=? "

#End Region

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Returns Nothing when no row has this FILE_ID.
    ''' </summary>
    Public Function GetItemByKey(ByVal fileid As Decimal) As FileInfo
        Dim sqldr As OleDbDataReader = Nothing
        Dim para0 As OleDbParameter = New OleDbParameter("FILE_ID", OleDbType.Numeric)
        para0.Value = fileid
        Dim fileitem As FileInfo = Nothing
        ' SqlHelper.ExecuteReader opens a connection of its own with CloseConnection, so disposing
        ' the reader in the Finally also closes that connection.
        sqldr = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM, para0)
        Try
            ' Only the first row is read; when HasRows is false, fileitem stays Nothing and is
            ' returned as such.
            If sqldr.HasRows Then
                fileitem = New FileInfo
                sqldr.Read()
                ' The indexes follow the column order of CON_GET_ITEM.
                With fileitem
                    ' FILE_ID, C_ID, FILE_NAME, SZIE and MODIFIED are read with no NULL check, so
                    ' those columns must hold values or the read throws. CDec and CDbl accept
                    ' whichever numeric type the provider returns.
                    .ProFILE_ID = CDec(sqldr.GetValue(0))
                    .ProC_ID = CDec(sqldr.GetValue(1))
                    .ProFILE_NAME = sqldr.GetString(2)
                    If sqldr.IsDBNull(3) Then .ProPATH = "" Else .ProPATH = sqldr.GetString(3)
                    .ProSZIE = CDbl(sqldr.GetValue(4))
                    If sqldr.IsDBNull(5) Then .ProTYPE = "" Else .ProTYPE = sqldr.GetString(5)
                    .ProMODIFIED = sqldr.GetDateTime(6)
                    If sqldr.IsDBNull(7) Then .ProEMPLOYEE = 0 Else .ProEMPLOYEE = CDec(sqldr.GetValue(7))
                    If sqldr.IsDBNull(8) Then .ProBIKOU = "" Else .ProBIKOU = sqldr.GetString(8)
                    If sqldr.IsDBNull(9) Then .ProB_COPY = 0 Else .ProB_COPY = CDec(sqldr.GetValue(9))
                    ' A NULL C_UPDATE becomes 1900-01-01, as NULL EMPLOYEE and B_COPY become 0 and
                    ' NULL text becomes "".
                    If sqldr.IsDBNull(10) Then .ProC_UPDATE = CDate("1900-01-01") Else .ProC_UPDATE = sqldr.GetDateTime(10)
                End With
            End If
        Finally
            ' In Finally so the reader and its connection are released even when a conversion
            ' above throws.
            If sqldr IsNot Nothing Then sqldr.Dispose()
        End Try
        Return fileitem
    End Function

    ''' <summary>
    ''' Returns True only after commit; any failure rolls back and rethrows, so False is never
    ''' returned.
    ''' </summary>
    Public Function InsertItem(ByVal fileitem As FileInfo) As Boolean
        If fileitem Is Nothing Then
            Throw New ArgumentNullException("fileitem")
        End If
        Dim myConnection As OleDbConnection
        ' False gives exactly the ten parameters of the insert, with no FILE_ID.
        Dim sqlPara() As OleDbParameter = GetParameters(False)
        SetParameters(sqlPara, fileitem)
        myConnection = New OleDbConnection(ProConString)
        If myConnection.State <> ConnectionState.Open Then
            myConnection.Open()
        End If
        Dim myTrans As OleDbTransaction
        ' One statement in a transaction; SqlHelper.ExecuteNonQuery runs it on the transaction's
        ' connection.
        myTrans = myConnection.BeginTransaction()
        Try
            SqlHelper.ExecuteNonQuery(myTrans, CommandType.Text, CON_INSERT_TITEM, sqlPara)
            myTrans.Commit()
            Return True
        Catch e As Exception
            ' Rolls back before rethrowing, so a failed insert leaves no row.
            myTrans.Rollback()
            Throw e
        Finally
            ' Runs after both commit and rollback, closing the connection either way.
            If myConnection IsNot Nothing Then myConnection.Dispose()
            myConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Overwrites every column of the row with the given FILE_ID.
    ''' </summary>
    Public Function UpdateItem(ByVal fileitem As FileInfo) As Boolean
        If fileitem Is Nothing Then
            Throw New ArgumentNullException("fileitem")
        End If
        Dim myConnection As OleDbConnection
        ' True adds FILE_ID as an eleventh parameter; SetParameters fills only indexes 0 to 9.
        Dim sqlPara() As OleDbParameter = GetParameters(True)
        SetParameters(sqlPara, fileitem)
        ' The WHERE key. If no row has this FILE_ID, nothing changes and the method still returns
        ' True.
        sqlPara(10).Value = fileitem.ProFILE_ID
        myConnection = New OleDbConnection(ProConString)
        If myConnection.State <> ConnectionState.Open Then
            myConnection.Open()
        End If
        Dim myTrans As OleDbTransaction
        myTrans = myConnection.BeginTransaction()
        Try
            SqlHelper.ExecuteNonQuery(myTrans, CommandType.Text, CON_UPDATE_ITEM, sqlPara)
            myTrans.Commit()
            Return True
        Catch e As Exception
            myTrans.Rollback()
            Throw e
        Finally
            If myConnection IsNot Nothing Then myConnection.Dispose()
            myConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Deletes in its own transaction; the parameter is built inside the Try so any failure there
    ''' is rolled back and rethrown too.
    ''' </summary>
    Public Function DelFileitem(ByVal fileid As Decimal) As Boolean
        Dim myConnection As OleDbConnection
        myConnection = New OleDbConnection(ProConString)
        If myConnection.State <> ConnectionState.Open Then
            myConnection.Open()
        End If

        Dim myTrans As OleDbTransaction
        myTrans = myConnection.BeginTransaction()
        Try
            Dim sqlPara As OleDbParameter
            sqlPara = New OleDbParameter("FILE_ID", OleDbType.Numeric)
            sqlPara.Value = fileid

            SqlHelper.ExecuteNonQuery(myTrans, CommandType.Text, CON_DELETE_ITEM, sqlPara)
            myTrans.Commit()
            Return True
        Catch e As Exception
            myTrans.Rollback()
            Throw e
        Finally
            If myConnection IsNot Nothing Then myConnection.Dispose()
            myConnection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills indexes 0 to 9 in the column order of the insert and update texts. A Nothing value is
    ''' sent as NULL by SqlHelper.ExecuteNonQuery.
    ''' </summary>
    Private Sub SetParameters(ByVal sqlPara() As OleDbParameter, ByVal fileitem As FileInfo)
        With fileitem
            sqlPara(0).Value = .ProC_ID
            sqlPara(1).Value = .ProFILE_NAME
            sqlPara(2).Value = .ProPATH
            sqlPara(3).Value = .ProSZIE
            sqlPara(4).Value = .ProTYPE
            sqlPara(5).Value = .ProMODIFIED
            sqlPara(6).Value = .ProEMPLOYEE
            sqlPara(7).Value = .ProBIKOU
            sqlPara(8).Value = .ProB_COPY
            sqlPara(9).Value = .ProC_UPDATE
        End With
    End Sub

    ''' <summary>
    ''' The ? markers bind by position, so the order follows the column lists above; the update
    ''' adds FILE_ID last for its WHERE.
    ''' </summary>
    Private Function GetParameters(ByVal withkey As Boolean) As OleDbParameter()
        Dim paras As New List(Of OleDbParameter)
        paras.Add(New OleDbParameter("C_ID", OleDbType.Numeric))
        paras.Add(New OleDbParameter("FILE_NAME", OleDbType.VarWChar))
        paras.Add(New OleDbParameter("PATH", OleDbType.VarWChar))
        ' SZIE is a Double, matching the CDbl read in GetItemByKey.
        paras.Add(New OleDbParameter("SZIE", OleDbType.Double))
        paras.Add(New OleDbParameter("TYPE", OleDbType.VarWChar))
        paras.Add(New OleDbParameter("MODIFIED", OleDbType.Date))
        paras.Add(New OleDbParameter("EMPLOYEE", OleDbType.Numeric))
        paras.Add(New OleDbParameter("BIKOU", OleDbType.VarWChar))
        paras.Add(New OleDbParameter("B_COPY", OleDbType.Numeric))
        paras.Add(New OleDbParameter("C_UPDATE", OleDbType.Date))
        ' Without the key the array has ten entries; with it, eleven.
        If withkey Then paras.Add(New OleDbParameter("FILE_ID", OleDbType.Numeric))
        Return paras.ToArray()
    End Function

End Class
