Imports System.Data.OleDb

''' <summary>
''' Stores named customer-extraction filters. The header row is in T_FILTER and its condition rows
''' (one per filter control of the customer list) are in T_FILTERITEMS, linked by FILTER_NO.
''' </summary>
Public Class SqlFilter
    Inherits SqlBasic

    ''' <summary>
    ''' FILTER_NO is given, not generated: InsertItem computes it with GetNextNo. The five markers
    ''' follow GetInsertParameters.
    ''' </summary>
    Private Const CON_INSERT_FILTER As String = _
      "insert into T_FILTER(FILTER_NO,FILTER_NAME,FILTER_MENO,FILTER_WHERE,C_UPDATE) values(?,?,?,?,?)"
    ''' <summary>
    ''' Nine markers, filled in this order by InsertFilterItems; FILTER_NO links each row to its
    ''' T_FILTER header.
    ''' </summary>
    Private Const CON_INSERT_FILTERITEMS As String = _
      "insert into T_FILTERITEMS(FILTER_NO,FILTER_typename,filed_where,filed_type,filed_name," _
      & "control_type,CONTROL_NAME,CONTROL_VALUE,CONTROL_VALUE2) values(?,?,?,?,?,?,?,?,?)"
    ''' <summary>
    ''' FILTER_NO comes last, matching params(4) in UpdateItem.
    ''' </summary>
    Private Const CON_UPDATE_FILTER As String = _
      "update T_FILTER set FILTER_NAME=?,FILTER_MENO=?,FILTER_WHERE=?,C_UPDATE=? where FILTER_NO=?"
    ''' <summary>
    ''' GetItemByName reads these five columns as indexes 0 to 4.
    ''' </summary>
    Private Const CON_GET_FILTER As String = _
      "select FILTER_NO,FILTER_NAME,FILTER_MENO,FILTER_WHERE,C_UPDATE from T_FILTER where FILTER_NO=?"
    ''' <summary>
    ''' FILTER_NO is not selected, so indexes 0 to 7 map straight onto the eight GetText calls.
    ''' </summary>
    Private Const CON_GET_FILTERITEMS As String = _
      "select FILTER_typename,filed_where,filed_type,filed_name,control_type,CONTROL_NAME,CONTROL_VALUE,CONTROL_VALUE2" _
      & " from T_FILTERITEMS where FILTER_NO=?"

    ''' <summary>
    ''' DelFilterItem runs this and the next statement with one parameter instance; that works
    ''' because SqlHelper.ExecuteNonQuery clears each command's parameters after it runs.
    ''' </summary>
    Private Const CON_DELETE_FILTER As String = "delete from T_FILTER where FILTER_NO=? "
    Private Const CON_DELETE_FILTERITEMS As String = "delete from T_FILTERITEMS where FILTER_NO=? "

#Region "コンストラクタ"
    Public Sub New()
    End Sub
#End Region

    ''' <summary>
    ''' Loads the filter with this FILTER_NO (despite the name) and its condition rows into
    ''' ProFilterItems, in the order they were saved. Returns Nothing when no filter has the number.
    ''' </summary>
    Public Function GetItemByName(ByVal filter_no As Decimal) As FilterInfo
        Dim reader As OleDbDataReader = Nothing
        Dim filteritem As FilterInfo = Nothing
        Dim param As OleDbParameter = New OleDbParameter("FILTER_NO", OleDbType.Decimal)
        param.Value = filter_no

        ' The reader owns its own connection (CloseConnection), so the Close below releases it
        ' before the second query opens another.
        reader = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_FILTER, New OleDbParameter() {param})
        ' Only the first row is read; with none, filteritem stays Nothing and the method returns
        ' early below.
        If reader.HasRows Then
            reader.Read()
            filteritem = New FilterInfo
            With filteritem
                .ProFilter_No = CDec(reader.GetValue(0))
                ' FILTER_NAME has no NULL check, so a NULL name throws; Trim drops surrounding
                ' spaces.
                .ProFilter_Name = reader.GetString(1).Trim
                ' IIf evaluates both branches, so GetValue(2).ToString runs even on NULL; DBNull's
                ' ToString gives "", so no error arises.
                .ProFilter_Meno = IIf(reader.IsDBNull(2), "", reader.GetValue(2).ToString)
                .ProFilter_Where = IIf(reader.IsDBNull(3), "", reader.GetValue(3).ToString)
                ' With a NULL C_UPDATE, ProUPDATE keeps whatever a new FilterInfo starts with.
                If Not reader.IsDBNull(4) Then
                    .ProUPDATE = reader.GetDateTime(4)
                End If
            End With
        End If
        reader.Close()
        ' The condition rows are not queried for a number that has no header.
        If filteritem Is Nothing Then
            Return Nothing
        End If

        ' A new parameter is needed because the first one still belongs to the first command.
        param = New OleDbParameter("FILTER_NO", OleDbType.Decimal)
        param.Value = filter_no
        reader = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_FILTERITEMS, New OleDbParameter() {param})
        ' Each row appends one FilteritmesInfo to ProFilterItems; with no rows nothing is added.
        Do While reader.Read()
            Dim conditionItem As New FilteritmesInfo
            With conditionItem
                .ProFilter_TypeName = GetText(reader, 0)
                .ProFiled_Where = GetText(reader, 1)
                .ProFiled_Type = GetText(reader, 2)
                .ProFiled_Name = GetText(reader, 3)
                .ProControl_Type = GetText(reader, 4)
                .ProControl_Name = GetText(reader, 5)
                .ProControl_Value = GetText(reader, 6)
                .ProControl_Value2 = GetText(reader, 7)
            End With
            filteritem.ProFilterItems.Add(conditionItem)
        Loop
        ' Closes the second reader and, through CloseConnection, its connection.
        reader.Close()

        Return filteritem
    End Function

    ''' <summary>
    ''' NULL becomes ""; any other value goes through ToString, so numbers and dates come back as
    ''' text.
    ''' </summary>
    Private Function GetText(ByVal reader As OleDbDataReader, ByVal i As Integer) As String
        If reader.IsDBNull(i) Then
            Return ""
        End If
        Return reader.GetValue(i).ToString
    End Function

    ''' <summary>
    ''' Takes the next FILTER_NO, writes the header and the condition rows in one transaction and
    ''' leaves the new number in ProFilter_No. True after commit; otherwise rollback and rethrow.
    ''' </summary>
    Public Function InsertItem(ByVal filteritem As FilterInfo) As Boolean

        If filteritem Is Nothing Then
            Throw New ArgumentNullException("filteritem")
        End If

        Dim con As OleDbConnection = New OleDbConnection(ProConString)
        Dim trans As OleDbTransaction
        Dim filter_no As Decimal

        If con.State <> ConnectionState.Open Then
            con.Open()
        End If
        trans = con.BeginTransaction

        Try
            ' GetNextNo runs on a connection of its own, outside trans: the highest FILTER_NO plus
            ' 1, e.g. highest 7 gives 8, an empty table gives 1.
            filter_no = Me.GetNextNo("select FILTER_NO from T_FILTER order by FILTER_NO desc")

            Dim params As OleDbParameter() = GetInsertParameters()
            With filteritem
                params(0).Value = filter_no
                params(1).Value = .ProFilter_Name
                params(2).Value = .ProFilter_Meno
                params(3).Value = .ProFilter_Where
                params(4).Value = .ProUPDATE
            End With
            ' Header first, then the condition rows under the same number, all inside trans, so a
            ' failing row also undoes the header.
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_FILTER, params)
            InsertFilterItems(trans, filteritem, filter_no)

            trans.Commit()
            ' Set only after commit, so a failed insert leaves ProFilter_No as it was.
            filteritem.ProFilter_No = filter_no
            Return True
        Catch ex As Exception
            trans.Rollback()
            ' The Throw that follows means the caller gets the exception, not False.
            InsertItem = False
            Throw ex
        Finally
            If Not con Is Nothing Then
                con.Dispose()
            End If
            con = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Five parameters in CON_INSERT_FILTER placeholder order.
    ''' </summary>
    Private Function GetInsertParameters() As OleDbParameter()
        ' Text columns use LongVarChar and C_UPDATE uses Date, in CON_INSERT_FILTER order.
        Dim params As OleDbParameter() = { _
                    New OleDbParameter("FILTER_NO", OleDbType.Decimal), _
                    New OleDbParameter("FILTER_NAME", OleDbType.LongVarChar), _
                    New OleDbParameter("FILTER_MENO", OleDbType.LongVarChar), _
                    New OleDbParameter("FILTER_WHERE", OleDbType.LongVarChar), _
                    New OleDbParameter("C_UPDATE", OleDbType.Date)}
        Return params
    End Function

    ''' <summary>
    ''' Writes every FilteritmesInfo of ProFilterItems under the given number.
    ''' </summary>
    Private Sub InsertFilterItems(ByVal trans As OleDbTransaction, ByVal filteritem As FilterInfo, ByVal filter_no As Decimal)
        Dim conditionItem As FilteritmesInfo
        ' An empty ProFilterItems writes no rows and raises no error; each row gets a fresh
        ' parameter array.
        For Each conditionItem In filteritem.ProFilterItems
            Dim params As OleDbParameter() = { _
                        New OleDbParameter("FILTER_NO", OleDbType.Decimal), _
                        New OleDbParameter("FILTER_typename", OleDbType.LongVarChar), _
                        New OleDbParameter("filed_where", OleDbType.LongVarChar), _
                        New OleDbParameter("filed_type", OleDbType.LongVarChar), _
                        New OleDbParameter("filed_name", OleDbType.LongVarChar), _
                        New OleDbParameter("control_type", OleDbType.LongVarChar), _
                        New OleDbParameter("CONTROL_NAME", OleDbType.LongVarChar), _
                        New OleDbParameter("CONTROL_VALUE", OleDbType.LongVarChar), _
                        New OleDbParameter("CONTROL_VALUE2", OleDbType.LongVarChar)}
            With conditionItem
                params(0).Value = filter_no
                params(1).Value = .ProFilter_TypeName
                params(2).Value = .ProFiled_Where
                params(3).Value = .ProFiled_Type
                params(4).Value = .ProFiled_Name
                params(5).Value = .ProControl_Type
                params(6).Value = .ProControl_Name
                params(7).Value = .ProControl_Value
                params(8).Value = .ProControl_Value2
            End With
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_FILTERITEMS, params)
        Next
    End Sub

    ''' <summary>
    ''' Updates the name, memo, where text and update time of ProFilter_No and replaces its
    ''' condition rows, in one transaction. True after commit; otherwise rollback and rethrow.
    ''' </summary>
    Public Function UpdateItem(ByVal filteritem As FilterInfo) As Boolean

        If filteritem Is Nothing Then
            Throw New ArgumentNullException("filteritem")
        End If

        Dim con As OleDbConnection = New OleDbConnection(ProConString)
        Dim trans As OleDbTransaction
        Dim param As OleDbParameter

        If con.State <> ConnectionState.Open Then
            con.Open()
        End If
        trans = con.BeginTransaction

        Try
            ' Same values as the insert but in CON_UPDATE_FILTER order, with the key last.
            Dim params As OleDbParameter() = { _
                        New OleDbParameter("FILTER_NAME", OleDbType.LongVarChar), _
                        New OleDbParameter("FILTER_MENO", OleDbType.LongVarChar), _
                        New OleDbParameter("FILTER_WHERE", OleDbType.LongVarChar), _
                        New OleDbParameter("C_UPDATE", OleDbType.Date), _
                        New OleDbParameter("FILTER_NO", OleDbType.Decimal)}
            With filteritem
                params(0).Value = .ProFilter_Name
                params(1).Value = .ProFilter_Meno
                params(2).Value = .ProFilter_Where
                params(3).Value = .ProUPDATE
                params(4).Value = .ProFilter_No
            End With
            ' If no header has ProFilter_No, this changes nothing and the rows below are still
            ' replaced.
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_UPDATE_FILTER, params)

            param = New OleDbParameter("FILTER_NO", OleDbType.Decimal)
            param.Value = filteritem.ProFilter_No
            ' Delete then reinsert: e.g. three saved rows and two in ProFilterItems leave exactly
            ' those two, under the same number.
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_FILTERITEMS, New OleDbParameter() {param})
            InsertFilterItems(trans, filteritem, filteritem.ProFilter_No)

            trans.Commit()
            Return True
        Catch ex As Exception
            trans.Rollback()
            UpdateItem = False
            Throw ex
        Finally
            If Not con Is Nothing Then
                con.Dispose()
            End If
            con = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The header and its condition rows are deleted in one transaction. A number with no rows
    ''' still commits and returns True.
    ''' </summary>
    Public Function DelFilterItem(ByVal filter_no As Decimal) As Boolean
        Dim con As OleDbConnection = New OleDbConnection(ProConString)
        If con.State <> ConnectionState.Open Then
            con.Open()
        End If

        Dim trans As OleDbTransaction
        Dim param As OleDbParameter

        trans = con.BeginTransaction
        Try
            ' One parameter instance serves both deletes, since each ExecuteNonQuery detaches it
            ' when done.
            param = New OleDbParameter("FILTER_NO", OleDbType.Decimal)
            param.Value = filter_no
            ' Header and condition rows go in the same transaction, so either both are gone after
            ' commit or neither is.
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_FILTER, New OleDbParameter() {param})
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_FILTERITEMS, New OleDbParameter() {param})
            trans.Commit()
            Return True
        Catch ex As Exception
            trans.Rollback()
            DelFilterItem = False
            Throw ex
        Finally
            If Not con Is Nothing Then
                con.Dispose()
            End If
            con = Nothing
        End Try
    End Function
End Class
