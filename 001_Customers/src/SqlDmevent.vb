' Loads, inserts, updates and deletes M_DMEVENT rows, mapping them to and from DmeventInfo
' objects. Each write method opens its own connection, fills positional parameters from the
' object, and runs one statement through SqlHelper inside a transaction. It commits on success and
' rethrows any error after rolling back. GetInsertParameters and GetUpParameters build fresh
' parameter arrays whose order matches the ? placeholders of the insert and update statements.
Imports System.Data.OleDb
Imports Model

Public Class SqlDmevent
    Inherits SqlBasic

    Private Const CON_INSERT_TITEM As String = _
   "insert into M_DMEVENT(EVENT_NAME,EVENT_NOTICE,EVENT_DATE,MEMOS,C_UPDATE) values(?,?,?,?,?)"
    Private Const CON_GET_ITEM As String = _
     "select * from M_DMEVENT where EVENT_ID=?"
    Private Const CON_UPDATE_ITEM As String = _
    "update M_DMEVENT set EVENT_NAME=?,EVENT_NOTICE=?,EVENT_DATE=?,MEMOS=?,C_UPDATE=? where EVENT_ID=?"

    Private Const CON_DELETE_ITEM As String = "delete from M_DMEVENT where EVENT_ID=? "

    '加载
    Public Function GetItemByKey(ByVal logid As Decimal) As DmeventInfo
        Dim reader As OleDbDataReader = Nothing
        Dim dmeventitem As DmeventInfo = New Model.DmeventInfo

        Dim parammm As OleDbParameter = New OleDbParameter("EVENT_ID", OleDbType.Decimal)
        parammm.Value = logid

        ' select * is read by ordinal below, so the table's columns must come in the order
        ' EVENT_ID, EVENT_NAME, EVENT_NOTICE, EVENT_DATE, MEMOS for these reads to match.
        reader = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM, parammm)
        Try
            ' When no row matches, the new, unfilled DmeventInfo is returned instead of Nothing,
            ' so callers cannot test for Nothing to detect a missing event.
            If (reader.HasRows) Then
                reader.Read()
                With dmeventitem
                    .ProEVENT_ID = reader.GetValue(0)
                    .ProEVENT_NAME = reader.GetString(1).Trim
                    .ProEVENT_NOTICE = reader.GetValue(2)
                    .ProEVENT_DATE = reader.GetDateTime(3)
                    ' MEMOS may be NULL and becomes an empty string; the name and date columns
                    ' must hold values for GetString and GetDateTime to succeed.
                    .ProMEMO = If(Not reader.IsDBNull(4), reader.GetString(4), "")
                End With
            End If

        Finally
            If Not reader Is Nothing Then
                reader.Dispose()
            End If
        End Try

        Return dmeventitem
    End Function

    Public Function InsertItem(ByVal dmeventitem As DmeventInfo) As Boolean

        If dmeventitem Is Nothing Then
            Throw New ArgumentNullException("dmeventitem")
        End If

        ' Parameters are filled before the connection opens. The index order follows the column
        ' list of CON_INSERT_TITEM, and EVENT_ID is absent because the insert does not supply it.
        Dim params As OleDbParameter() = GetInsertParameters()
        With dmeventitem
            params(0).Value = .ProEVENT_NAME
            params(1).Value = .ProEVENT_NOTICE
            params(2).Value = .ProEVENT_DATE
            params(3).Value = .ProMEMO
            params(4).Value = .ProUPDATE
        End With

        Dim con As OleDbConnection
        con = New OleDbConnection(ProConString)

        If (con.State <> ConnectionState.Open) Then
            con.Open()
        End If

        Dim trans As OleDbTransaction
        trans = con.BeginTransaction()

        Try
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_TITEM, params)
            trans.Commit()
            Return True
        Catch ex As Exception
            trans.Rollback()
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
    ''' Returns a new array on each call, so parameters are never shared between commands. OleDb
    ''' matches by position, not by name, so the fourth name MEMO need not equal the column MEMOS.
    ''' Name and memo are bound as VarChar of size 64.
    ''' </summary>
    Private Function GetInsertParameters() As OleDbParameter()
        '"insert into M_DMEVENT(EVENT_NAME,EVENT_NOTICE,EVENT_DATE,MEMOS,C_UPDATE) values(?,?,?,?,?)"

        Dim params As OleDbParameter() = { _
                    New OleDbParameter("EVENT_NAME", OleDbType.VarChar, 64), _
                    New OleDbParameter("EVENT_NOTICE", OleDbType.Numeric), _
                    New OleDbParameter("EVENT_DATE", OleDbType.Date), _
                    New OleDbParameter("MEMO", OleDbType.VarChar, 64), _
                    New OleDbParameter("C_UPDATE", OleDbType.Date)}
        Return params
    End Function

    Public Function UpdateItem(ByVal dmeventitem As DmeventInfo) As Boolean

        If dmeventitem Is Nothing Then
            Throw New ArgumentNullException("dmeventitem")
        End If

        Dim con As OleDbConnection
        Dim trans As OleDbTransaction

        ' Unlike InsertItem, the connection is opened inside Try, so a failure to open also
        ' reaches the Catch, where trans is still Nothing and the rollback is skipped.
        Try
            con = New OleDbConnection(ProConString)

            If (con.State <> ConnectionState.Open) Then
                con.Open()
            End If

            trans = con.BeginTransaction()
            Dim params As OleDbParameter() = GetUpParameters()

            With dmeventitem
                params(0).Value = .ProEVENT_NAME
                params(1).Value = .ProEVENT_NOTICE
                params(2).Value = .ProEVENT_DATE
                params(3).Value = .ProMEMO
                params(4).Value = .ProUPDATE
                ' EVENT_ID is sixth because it fills the WHERE placeholder after the five SET
                ' placeholders.
                params(5).Value = .ProEVENT_ID
            End With
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_UPDATE_ITEM, params)
            trans.Commit()
            Return True
        Catch ex As Exception
            If Not trans Is Nothing Then trans.Rollback()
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
    ''' Same order as GetInsertParameters with EVENT_ID added last, but the text is bound as
    ''' LongVarChar with no size and the notice as Decimal rather than Numeric.
    ''' </summary>
    Private Function GetUpParameters() As OleDbParameter()

        Dim params As OleDbParameter() = { _
                    New OleDbParameter("EVENT_NAME", OleDbType.LongVarChar), _
                    New OleDbParameter("EVENT_NOTICE", OleDbType.Decimal), _
                    New OleDbParameter("EVENT_DATE", OleDbType.Date), _
                    New OleDbParameter("MEMO", OleDbType.LongVarChar), _
                    New OleDbParameter("C_UPDATE", OleDbType.Date), _
                    New OleDbParameter("EVENT_ID", OleDbType.Decimal)}
        Return params
    End Function

    ''' <summary>
    ''' Deletes one event in its own transaction. The affected-row count is not examined, so the
    ''' True result does not show whether a row with that EVENT_ID existed.
    ''' </summary>
    Public Function DelDmeventitem(ByVal eventid As Decimal) As Boolean
        Dim con As OleDbConnection = New OleDbConnection(ProConString)
        If con.State <> ConnectionState.Open Then
            con.Open()
        End If

        Dim trans As OleDbTransaction
        Dim param As OleDbParameter

        trans = con.BeginTransaction
        Try
            param = New OleDbParameter("eventid", OleDbType.Decimal)
            param.Value = eventid
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_ITEM, New OleDbParameter() {param})
            trans.Commit()
            Return True
        Catch ex As Exception
            trans.Rollback()
            DelDmeventitem = False
            Throw ex
        Finally
            If Not con Is Nothing Then
                con.Dispose()
            End If
            con = Nothing
        End Try
    End Function

End Class
