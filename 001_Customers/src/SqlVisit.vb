' Reads and writes visit-log records in T_VISITLOG over OLE DB, keyed by LOG_ID. GetItemByKey maps
' one row into a VisitlogInfo. InsertItem, UpdateItem and DelVistitem each run one statement in a
' transaction on a new connection from ProConString. InsertItems writes the same visit details
' once for each customer ID in the first table of a DataSet, stops at a row limit, and drives a
' ProgressBar. Every write commits on success, or rolls back and rethrows on error.
Imports System.Data.OleDb
Imports System.Windows.Forms
Public Class SqlVisit
    Inherits SqlBasic

    ''' <summary>
    ''' LOG_ID is absent here, so an insert does not set it. C_ID comes first, and it is the one
    ''' parameter InsertItems changes for each row.
    ''' </summary>
    Private Const CON_INSERT_TITEM As String = "insert into T_VISITLOG(C_ID,V_MOTIVE,V_DATE,V_MEMO,EMPLOYEE,C_UPDATE) values(?,?,?,?,?,?)"
    Private Const CON_GET_ITEM As String = "select LOG_ID,C_ID,V_MOTIVE,V_DATE,V_MEMO,EMPLOYEE,C_UPDATE from T_VISITLOG where LOG_ID=?"
    ''' <summary>
    ''' LOG_ID is the final placeholder, which matches its position at the end of GetUpParameters.
    ''' </summary>
    Private Const CON_UPDATE_ITEM As String = "update T_VISITLOG set C_ID=? ,V_MOTIVE=?,V_DATE=?,V_MEMO=?,EMPLOYEE=?,C_UPDATE=? where LOG_ID=?"
    Private Const CON_DELETE_ITEM As String = "delete from T_VISITLOG where LOG_ID=? "

    Public Function GetItemByKey(ByVal logid As Decimal) As VisitlogInfo
        Dim vis_item As VisitlogInfo
        Dim dr As OleDbDataReader = Nothing
        Dim pm As OleDbParameter

        pm = New OleDbParameter("LOG_ID", OleDbType.Decimal)
        pm.Value = logid
        dr = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM, pm)
        Try
            ' When no row matches, vis_item is left unassigned and Nothing is returned.
            If dr.HasRows Then
                vis_item = New VisitlogInfo
                dr.Read()
                With vis_item
                    ' C_ID, V_MOTIVE and EMPLOYEE are converted with CDec, so a NULL in any of
                    ' them throws. Only V_MEMO and C_UPDATE have null fallbacks.
                    .ProLOG_ID = CDec(dr.GetValue(0))
                    .ProC_ID = CDec(dr.GetValue(1))
                    .ProV_MOTIVE = CDec(dr.GetValue(2))
                    .ProV_DATE = dr.GetDateTime(3)
                    If dr.IsDBNull(4) Then
                        .ProV_MEMO = ""
                    Else
                        .ProV_MEMO = dr.GetString(4).Trim
                    End If
                    .ProEMPLOYEE = CDec(dr.GetValue(5))
                    ' A NULL update time becomes 1900-01-01.
                    .ProUPDATE = If(Not dr.IsDBNull(6), dr.GetDateTime(6), CDate("1900-01-01"))
                End With
            End If
        Finally
            If Not dr Is Nothing Then
                dr.Dispose()
            End If
        End Try
        Return vis_item
    End Function


    Public Function InsertItem(ByVal vistitem As VisitlogInfo) As Boolean
        If vistitem Is Nothing Then
            Throw New ArgumentNullException("vistitem")
        End If
        Dim param As OleDbParameter()
        param = GetInsertParameters()

        With vistitem
            param(0).Value = .ProC_ID
            param(1).Value = .ProV_MOTIVE
            param(2).Value = .ProV_DATE
            param(3).Value = .ProV_MEMO
            param(4).Value = .ProEMPLOYEE
            param(5).Value = .ProUPDATE
        End With

        Dim cnn As New OleDbConnection(ProConString)
        If cnn.State <> ConnectionState.Open Then
            cnn.Open()
        End If
        Dim trn As OleDbTransaction = cnn.BeginTransaction()
        Try
            SqlHelper.ExecuteNonQuery(trn, CommandType.Text, CON_INSERT_TITEM, param)
            trn.Commit()

            Return True
        Catch ex As Exception
            trn.Rollback()
            InsertItem = False
            Throw ex
        Finally
            If Not cnn Is Nothing Then
                cnn.Dispose()
            End If
            cnn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' rowcount is the number of records already counted against the cap canmaxrow, or -1 to insert
    ''' every row with no cap. All inserts share one transaction: reaching the cap or the last row
    ''' commits what was written, and any failure discards every row.
    ''' </summary>
    Public Function InsertItems(ByVal vistitem As VisitlogInfo, ByVal dst As DataSet, ByRef pBar1 As ProgressBar, ByVal rowcount As Decimal, ByVal canmaxrow As Decimal) As Boolean
        If vistitem Is Nothing Then
            Throw New ArgumentNullException("vistitem")
        End If
        Dim param As OleDbParameter()
        Dim cnn As New OleDbConnection(ProConString)

        If cnn.State <> ConnectionState.Open Then
            cnn.Open()
        End If
        Dim trn As OleDbTransaction = cnn.BeginTransaction()

        Dim i As Decimal

        Try

            ' Parameters 1 to 5 are filled once from vistitem and reused for every row. Only
            ' parameter 0 (C_ID) changes per row, and vistitem.ProC_ID is not used.
            param = GetInsertParameters()
            With vistitem

                param(1).Value = .ProV_MOTIVE
                param(2).Value = .ProV_DATE
                param(3).Value = .ProV_MEMO
                param(4).Value = .ProEMPLOYEE
                param(5).Value = .ProUPDATE
            End With


            pBar1.Minimum = 0
            ' When the row count equals canmaxrow, the bar ends at Rows.Count - 1; otherwise
            ' Maximum equals Rows.Count. For example, 10 rows with canmaxrow 10 give Maximum 9,
            ' while 5 rows with canmaxrow 10 give Maximum 5, which five steps fill.
            If dst.Tables(0).Rows.Count = canmaxrow Then
                pBar1.Maximum = dst.Tables(0).Rows.Count - 1
            Else
                pBar1.Maximum = dst.Tables(0).Rows.Count
            End If
            pBar1.Value = 0
            pBar1.Step = 1
            pBar1.Visible = True

            For i = 0 To dst.Tables(0).Rows.Count - 1
                ' Example with rowcount 8, canmaxrow 10 and 5 rows: rows 0 and 1 raise rowcount to
                ' 9 and then 10 and are inserted. Row 2 then finds 10 >= 10 and the loop exits, so
                ' 2 rows are written.
                If rowcount <> -1 Then
                    If rowcount >= canmaxrow Then
                        Exit For
                    Else
                        rowcount = rowcount + 1
                    End If
                End If
                param(0).Value = dst.Tables(0).Rows(i).Item("C_ID")
                SqlHelper.ExecuteNonQuery(trn, CommandType.Text, CON_INSERT_TITEM, param)
                pBar1.PerformStep()
                ' This keeps the form repainting while the loop runs on the UI thread.
                Application.DoEvents()
            Next


            trn.Commit()

            Return True
        Catch ex As Exception
            trn.Rollback()
            InsertItems = False
            Throw ex
        Finally
            ' The bar is hidden whether the inserts commit or fail.
            pBar1.Visible = False
            If Not cnn Is Nothing Then
                cnn.Dispose()
            End If

            cnn = Nothing
        End Try

    End Function

    ''' <summary>
    ''' The order matches CON_INSERT_TITEM, and InsertItems relies on C_ID being at index 0.
    ''' </summary>
    Private Function GetInsertParameters() As OleDbParameter()
        Return New OleDbParameter() _
        {
            New OleDbParameter("C_ID", OleDbType.Decimal), _
         New OleDbParameter("V_MOTIVE", OleDbType.Decimal), _
        New OleDbParameter("V_DATE", OleDbType.Date), _
        New OleDbParameter("V_MEMO", OleDbType.LongVarChar), _
        New OleDbParameter("EMPLOYEE", OleDbType.Decimal), _
        New OleDbParameter("UPDATE", OleDbType.Date)
        }
    End Function

    Public Function UpdateItem(ByVal vistitem As VisitlogInfo) As Boolean
        If vistitem Is Nothing Then
            Throw New ArgumentNullException("vistitem")
        End If

        Dim param As OleDbParameter()
        param = GetUpParameters()

        With vistitem
            param(0).Value = .ProC_ID
            param(1).Value = .ProV_MOTIVE
            param(2).Value = .ProV_DATE
            param(3).Value = .ProV_MEMO
            param(4).Value = .ProEMPLOYEE
            param(5).Value = .ProUPDATE
            ' ProLOG_ID goes last to fill the where-clause placeholder.
            param(6).Value = .ProLOG_ID
        End With

        Dim cnn As New OleDbConnection(ProConString)
        If cnn.State <> ConnectionState.Open Then
            cnn.Open()
        End If
        Dim trn As OleDbTransaction = cnn.BeginTransaction()

        Try
            SqlHelper.ExecuteNonQuery(trn, CommandType.Text, CON_UPDATE_ITEM, param)

            trn.Commit()

            Return True
        Catch ex As Exception
            trn.Rollback()
            UpdateItem = False
            Throw ex
        Finally
            If Not cnn Is Nothing Then
                cnn.Dispose()
            End If
            cnn = Nothing
        End Try

    End Function

    Private Function GetUpParameters() As OleDbParameter()
        Return New OleDbParameter() _
       {
        New OleDbParameter("C_ID", OleDbType.Decimal), _
         New OleDbParameter("V_MOTIVE", OleDbType.Decimal), _
        New OleDbParameter("V_DATE", OleDbType.Date), _
        New OleDbParameter("V_MEMO", OleDbType.LongVarChar), _
        New OleDbParameter("EMPLOYEE", OleDbType.Decimal), _
        New OleDbParameter("UPDATE", OleDbType.Date), _
         New OleDbParameter("LOG_ID", OleDbType.Decimal)
}
    End Function

    ''' <summary>
    ''' Returns True after the commit even if no row had that LOG_ID, because the affected row count
    ''' is not checked.
    ''' </summary>
    Public Function DelVistitem(ByVal logid As Decimal) As Boolean

        Dim cnn As New OleDbConnection(ProConString)
        If cnn.State <> ConnectionState.Open Then
            cnn.Open()
        End If

        Dim param As OleDbParameter
        Dim trn As OleDbTransaction = cnn.BeginTransaction()

        Try
            param = New OleDbParameter("LOG_ID", OleDbType.Decimal)
            param.Value = logid
            SqlHelper.ExecuteNonQuery(trn, CommandType.Text, CON_DELETE_ITEM, param)
            trn.Commit()
            Return True
        Catch ex As Exception
            trn.Rollback()
            DelVistitem = False
            Throw ex
        Finally
            If Not cnn Is Nothing Then
                cnn.Dispose()
            End If
            cnn = Nothing
        End Try
    End Function

End Class
