' Replaces the contents of a set of database tables with rows taken from in-memory DataTables, one
' public method per table, with all work done inside a transaction the caller supplies. Most
' methods first delete the table's rows, either all of them or all but a few reserved ones. They
' then insert every source row with a positional parameterized insert, so the table ends up
' mirroring the DataTable. The system-settings method only updates rows, and the property method
' inserts or updates each row by its two-column key. Each row's parameter array comes from a
' private helper that builds the array once and stores it in the shared parameter cache, keyed by
' the command text. Every method steps the caller's progress bar once per source row and never
' commits or rolls back, so the caller decides the outcome of the whole import.
Imports System.Data.OleDb
Imports System
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports ADO.SqlHelper
Imports ADO.SqlHelperParameterCache
Imports System.Windows.Forms


Imports TOONEBASE.Model
Imports System.Data

''' <summary>
''' Keeps no instance state of its own. The only state the methods share is the static parameter
''' cache, keyed by command text, and the transaction passed into each call, so one instance can run
''' the methods in any order.
''' </summary>
Public Class SqlOneToTwo
    Inherits SqlBasic

    ''' <summary>
    ''' Needs no setup, because every method takes its connection from the OleDbTransaction it is
    ''' given rather than from a field.
    ''' </summary>
    Public Sub New()
    End Sub

#Region " ＳＱＬ Customer インポートコマンド "

    '************************************************************
    '	Customerテーブルにレコードを追加する、ＳＱＬコマンドテキスト定数
    '************************************************************
    Private Const CON_INSERT_TITEM_CUSTOMER As String = _
     "insert into M_CUSTOMER( " & _
     "C_KUBUN1," & _
     "C_KUBUN2," & _
     "C_KUBUN3," & _
     "C_BUNRUI1," & _
     "C_BUNRUI2," & _
     "C_BUNRUI3," & _
     "C_STATUS," & _
     "C_NAME," & _
     "C_NAME_KANA," & _
     "C_POSTAL_CODE," & _
     "C_ADDR," & _
     "C_ADDR_KANA," & _
     "C_PHONE," & _
     "C_FAX," & _
     "C_EMAIL," & _
     "C_TANTOU," & _
     "C_TANTOU_ADDR," & _
     "C_REGDATE," & _
     "C_DELDATE," & _
     "C_SUPPORT_MAN," & _
     "C_DELETE," & _
     "C_ACTION," & _
     "C_SHOW," & _
     "C_UPDATE," & _
     "WORDTYPE," & _
     "C_ID)" & _
     "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
    '************************************************************
    '	ダイレクトメールイベント 追加コマンドテキスト定数
    '************************************************************
    Private Const CON_INSERT_TITEM_ACTION As String = _
     "insert into T_ACTION(" & _
     "SALES_ACT," & _
     "EVENT_ID," & _
     "ACT_DATE," & _
     "RESPONSE," & _
     "EMPLOYEE," & _
     "MEMOS," & _
     "C_UPDATE," & _
     "C_ID) values(?,?,?,?,?,?,?,?)"
    '************************************************************
    '	訪問履歴 追加コマンドテキスト定数
    '************************************************************
    Private Const CON_INSERT_TITEM_VISIT As String = _
     "insert into T_VISITLOG(" & _
     "C_ID," & _
     "V_MOTIVE," & _
     "V_DATE," & _
     "V_MEMO," & _
     "EMPLOYEE," & _
     "C_UPDATE) " & _
     "values(?,?,?,?,?,?)"
    '************************************************************
    '	ビジネス経歴 追加コマンドテキスト定数
    '************************************************************
    Private Const CON_INSERT_TITEM_BUSINESSLOG As String = _
     "insert into T_BUSINESSLOG(" & _
     "C_ID," & _
     "B_STATUS," & _
     "B_DATE," & _
     "B_NAME," & _
     "B_MEMO," & _
     "B_JUCHU," & _
     "EMPLOYEE," & _
     "C_UPDATE) " & _
     "values(?,?,?,?,?,?,?,?)"
    '************************************************************
    '	コール履歴 追加コマンドテキスト定数
    '************************************************************
    Private Const CON_INSERT_TITEM_CALL As String = _
     "insert into T_CALL(" & _
     "C_ID," & _
     "CALL_KUBUN," & _
     "CALL_DATE," & _
     "CALL_VAL," & _
     "RECV," & _
     "EMPLOYEE," & _
     "MEMOS," & _
     "SOLUTE," & _
     "SOL_DATE," & _
     "C_UPDATE) " & _
     "values(?,?,?,?,?,?,?,?,?,?)"
    '************************************************************
    '	ダイレクトメールイベント 追加コマンドテキスト定数
    '************************************************************
    Private Const CON_INSERT_TITEM_DMEVENT As String = _
     "insert into M_DMEVENT(" & _
     "EVENT_NAME," & _
     "EVENT_NOTICE," & _
     "EVENT_DATE," & _
     "MEMOS," & _
     "C_UPDATE," & _
     "EVENT_ID) values(?,?,?,?,?,?)"
    '************************************************************
    '	従業員 追加コマンドテキスト定数
    '************************************************************
    Private Const CON_INSERT_TITEM_EMPLOYEE As String = _
     "insert into M_EMPLOYEE(" & _
     "BELONG," & _
     "EMP_NAME," & _
     "STATUS," & _
     "E_MAIL," & _
     "TEL," & _
     "AUTHORITY," & _
     "PWD," & _
     "C_UPDATE,WORDTYPE,EMP_ID) values(?,?,?,?,?,?,?,?,?,?)"

#End Region

    ''' <summary>
    ''' Rebuilds M_CUSTOMER from tbl_customer. It deletes every existing row, then inserts one row
    ''' per source row, filling nulls with fixed defaults along the way. It returns True when every
    ''' row is written and rethrows on the first failure. The delete and the inserts all run in
    ''' trans, so a caller rollback restores the old contents.
    ''' </summary>
    Public Function InsertItem_Customer(ByVal tbl_customer As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar) As Boolean

        ' The argument check runs before the delete, so a missing table leaves M_CUSTOMER
        ' untouched instead of emptying it.
        If tbl_customer Is Nothing Then
            Throw New ArgumentNullException("tbl_customer")
        End If

        Dim cmd As OleDbCommand
        Dim cmdParams() As OleDbParameter

        Try

            ' The unfiltered delete is what makes the method a full replace rather than a merge.
            ' If tbl_customer has no rows, the loop is skipped and M_CUSTOMER is left empty, yet
            ' the method still returns True.
            cmd = New OleDbCommand("delete from M_CUSTOMER ")
            ' trans must be non-null and bound to an open connection. Both the delete command and
            ' the helper's inserts take their connection from it, so every statement joins the
            ' same transaction.
            cmd.Connection = trans.Connection
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()

            ' Rows are inserted in the DataTable's own order. Each row advances the progress bar
            ' one step, so a table of 500 rows needs 500 steps of room on the bar.
            For Each row As DataRow In tbl_customer.Rows

                ' The parameter array is fetched again for each row and its values are then
                ' overwritten in full. Every index from 0 to 25 is assigned below, so no value
                ' from a previous row can leak into the current insert.
                cmdParams = GetInsertParameters_Customer()

                With row
                    ' The indexes follow the column order of CON_INSERT_TITEM_CUSTOMER, because
                    ' OleDb binds "?" placeholders by position and not by parameter name.
                    ' Reordering either the list or these assignments silently shifts data into
                    ' the wrong columns.
                    cmdParams(0).Value = .Item("C_KUBUN1")
                    cmdParams(1).Value = .Item("C_KUBUN2")
                    cmdParams(2).Value = .Item("C_KUBUN3")
                    cmdParams(3).Value = .Item("C_BUNRUI1")
                    cmdParams(4).Value = .Item("C_BUNRUI2")
                    cmdParams(5).Value = .Item("C_BUNRUI3")
                    cmdParams(6).Value = .Item("C_STATUS")
                    cmdParams(7).Value = .Item("C_NAME")
                    ' Each optional text column turns a DBNull into an empty string, so these
                    ' columns are stored as "" rather than NULL. For example, a customer with no
                    ' kana name is inserted with C_NAME_KANA = "".
                    If IsDBNull(.Item("C_NAME_KANA")) Then
                        cmdParams(8).Value = ""
                    Else
                        cmdParams(8).Value = .Item("C_NAME_KANA")
                    End If
                    If IsDBNull(.Item("C_POSTAL_CODE")) Then
                        cmdParams(9).Value = ""
                    Else
                        cmdParams(9).Value = .Item("C_POSTAL_CODE")
                    End If
                    If IsDBNull(.Item("C_ADDR")) Then
                        cmdParams(10).Value = ""
                    Else
                        cmdParams(10).Value = .Item("C_ADDR")
                    End If
                    If IsDBNull(.Item("C_ADDR_KANA")) Then
                        cmdParams(11).Value = ""
                    Else
                        cmdParams(11).Value = .Item("C_ADDR_KANA")
                    End If
                    If IsDBNull(.Item("C_PHONE")) Then
                        cmdParams(12).Value = ""
                    Else
                        cmdParams(12).Value = .Item("C_PHONE")
                    End If
                    If IsDBNull(.Item("C_FAX")) Then
                        cmdParams(13).Value = ""
                    Else
                        cmdParams(13).Value = .Item("C_FAX")
                    End If
                    If IsDBNull(.Item("C_EMAIL")) Then
                        cmdParams(14).Value = ""
                    Else
                        cmdParams(14).Value = .Item("C_EMAIL")
                    End If
                    If IsDBNull(.Item("C_TANTOU")) Then
                        cmdParams(15).Value = ""
                    Else
                        cmdParams(15).Value = .Item("C_TANTOU")
                    End If
                    If IsDBNull(.Item("C_TANTOU_ADDR")) Then
                        cmdParams(16).Value = ""
                    Else
                        cmdParams(16).Value = .Item("C_TANTOU_ADDR")
                    End If
                    ' C_REGDATE, like the classification, status and name columns above it, is
                    ' copied with no null check, so a DBNull in the source is sent unchanged as a
                    ' NULL value.
                    cmdParams(17).Value = .Item("C_REGDATE")
                    ' A missing deletion date is replaced by the fixed text "1900-01-01 12:00:00".
                    ' That text is handed to a Date parameter, so it must stay in a format the
                    ' provider can parse as a date.
                    If IsDBNull(.Item("C_DELDATE")) Then
                        cmdParams(18).Value = "1900-01-01 12:00:00"
                    Else
                        cmdParams(18).Value = .Item("C_DELDATE")
                    End If
                    ' Unlike the text columns, a missing support person stays DBNull and is
                    ' therefore written as NULL rather than given a default.
                    If IsDBNull(.Item("C_SUPPORT_MAN")) Then
                        cmdParams(19).Value = DBNull.Value
                    Else
                        cmdParams(19).Value = .Item("C_SUPPORT_MAN")
                    End If
                    ' A null C_DELETE becomes 0, while a null C_ACTION becomes -1. A source row
                    ' with both columns null is therefore inserted with C_DELETE = 0 and C_ACTION
                    ' = -1.
                    If IsDBNull(.Item("C_DELETE")) Then
                        cmdParams(20).Value = 0
                    Else
                        cmdParams(20).Value = .Item("C_DELETE")
                    End If
                    If IsDBNull(.Item("C_ACTION")) Then
                        cmdParams(21).Value = -1
                    Else
                        cmdParams(21).Value = .Item("C_ACTION")
                    End If
                    ' C_SHOW is always inserted as 0. The source row's C_SHOW column is never
                    ' read, so any value it carries is dropped.
                    cmdParams(22).Value = 0
                    ' A missing update time gets the same "1900-01-01 12:00:00" default as the
                    ' deletion date above.
                    If IsDBNull(.Item("C_UPDATE")) Then
                        cmdParams(23).Value = "1900-01-01 12:00:00"
                    Else
                        cmdParams(23).Value = .Item("C_UPDATE")
                    End If
                    ' WORDTYPE and C_ID go last because the insert lists them last. C_ID is not
                    ' defaulted, so a DBNull id is sent as NULL.
                    cmdParams(24).Value = .Item("WORDTYPE")
                    cmdParams(25).Value = .Item("C_ID")
                End With

                ' Runs the insert through the shared helper on the caller's transaction, with the
                ' fixed command text and this row's positional parameters.
                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_TITEM_CUSTOMER, cmdParams)
                ' pBar1 is advanced once per inserted row. The caller sizes the bar's range across
                ' all the tables it imports.
                pBar1.PerformStep()
                ' DoEvents lets the form repaint and handle input between rows. UI event handlers
                ' can therefore run while the transaction is still open.
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            ' The False assignment is followed by a rethrow, so the caller receives the exception.
            ' The delete and any rows already inserted stay pending in trans until the caller
            ' commits or rolls back.
            InsertItem_Customer = False
            Throw ex
        Finally
            ' The check covers a cmd that was never assigned. Only the delete command is owned and
            ' disposed here; the inserts run through the helper and create no command in this
            ' method.
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            cmdParams = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the 26 parameters for CON_INSERT_TITEM_CUSTOMER. On the first call it builds them
    ''' and stores them in the shared cache, and on later calls it takes them from that cache.
    ''' </summary>
    Private Function GetInsertParameters_Customer() As OleDbParameter()
        ' The cache is keyed by the exact command text, so two commands that share this text would
        ' also share one parameter definition.
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters(CON_INSERT_TITEM_CUSTOMER)

        If commandParameters Is Nothing Then

            ' New OleDbParameter(25) declares an upper bound of 25, which gives 26 entries for the
            ' 26 placeholders. The OleDbType values and sizes set how each value is sent, for
            ' example VarChar 8 for the postal code and Decimal for the numeric codes.
            commandParameters = New OleDbParameter(25) {New OleDbParameter("C_KUBUN1", OleDbType.Decimal), _
                        New OleDbParameter("C_KUBUN2", OleDbType.Decimal), _
                        New OleDbParameter("C_KUBUN3", OleDbType.Decimal), _
                        New OleDbParameter("C_BUNRUI1", OleDbType.Decimal), _
                        New OleDbParameter("C_BUNRUI2", OleDbType.Decimal), _
                        New OleDbParameter("C_BUNRUI3", OleDbType.Decimal), _
                        New OleDbParameter("C_STATUS", OleDbType.Decimal), _
                        New OleDbParameter("C_NAME", OleDbType.VarChar, 128), _
                        New OleDbParameter("C_NAME_KANA", OleDbType.VarChar, 128), _
                        New OleDbParameter("C_POSTAL_CODE", OleDbType.VarChar, 8), _
                        New OleDbParameter("C_ADDR", OleDbType.VarChar, 256), _
                        New OleDbParameter("C_ADDR_KANA", OleDbType.VarChar, 512), _
                        New OleDbParameter("C_PHONE", OleDbType.VarChar, 14), _
                        New OleDbParameter("C_FAX", OleDbType.VarChar, 14), _
                        New OleDbParameter("C_EMAIL", OleDbType.VarChar, 64), _
                        New OleDbParameter("C_TANTOU", OleDbType.VarChar, 64), _
                        New OleDbParameter("C_TANTOU_ADDR", OleDbType.VarChar, 128), _
                        New OleDbParameter("C_REGDATE", OleDbType.Date), _
                        New OleDbParameter("C_DELDATE", OleDbType.Date), _
                        New OleDbParameter("C_SUPPORT_MAN", OleDbType.Decimal), _
                        New OleDbParameter("C_DELETE", OleDbType.Decimal), _
                        New OleDbParameter("C_ACTION", OleDbType.Decimal), _
                        New OleDbParameter("C_SHOW", OleDbType.Decimal), _
                        New OleDbParameter("C_UPDATE", OleDbType.Date), _
                        New OleDbParameter("WORDTYPE", OleDbType.Decimal), _
                        New OleDbParameter("C_ID", OleDbType.Decimal)}

            ' Storing the array means the types and sizes above are defined only once per command
            ' text. Changing the insert text creates a new cache key, so the definition is rebuilt
            ' on the next call.
            SqlHelperParameterCache.CacheParameters(CON_INSERT_TITEM_CUSTOMER, commandParameters)
        End If

        Return commandParameters
    End Function

    ''' <summary>
    ''' Rebuilds T_ACTION from tbl_action using the same delete-then-insert pattern as the customer
    ''' import, in the same transaction. MEMOS is the only column given a default, an empty string
    ''' when null.
    ''' </summary>
    Public Function InsertItem_Action(ByVal tbl_action As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar) As Boolean

        If tbl_action Is Nothing Then
            Throw New ArgumentNullException("tbl_action")
        End If

        Dim cmd As OleDbCommand
        Dim cmdParams() As OleDbParameter

        Try

            ' Deletes all action rows. An empty tbl_action leaves T_ACTION empty and still returns
            ' True.
            cmd = New OleDbCommand("delete from T_ACTION ")
            cmd.Connection = trans.Connection
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()

            For Each row As DataRow In tbl_action.Rows

                cmdParams = GetInsertParameters_Action()

                With row
                    ' SALES_ACT, EVENT_ID, ACT_DATE, RESPONSE and EMPLOYEE are copied as they
                    ' stand, so a DBNull in any of them is written as NULL.
                    cmdParams(0).Value = .Item("SALES_ACT")
                    cmdParams(1).Value = .Item("EVENT_ID")
                    cmdParams(2).Value = .Item("ACT_DATE")
                    cmdParams(3).Value = .Item("RESPONSE")
                    cmdParams(4).Value = .Item("EMPLOYEE")
                    If IsDBNull(.Item("MEMOS")) Then
                        cmdParams(5).Value = ""
                    Else
                        cmdParams(5).Value = .Item("MEMOS")
                    End If
                    ' Slots 6 and 7 match the C_UPDATE and C_ID positions at the end of
                    ' CON_INSERT_TITEM_ACTION.
                    cmdParams(6).Value = .Item("C_UPDATE")
                    cmdParams(7).Value = .Item("C_ID")
                End With

                ' Each row is written by its own insert inside trans, so a failure part way
                ' through leaves the earlier rows pending alongside the delete.
                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_TITEM_ACTION, cmdParams)
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            InsertItem_Action = False
            Throw ex
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            cmdParams = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the eight action parameters, from the cache or, on first use, newly built and stored
    ''' there.
    ''' </summary>
    Private Function GetInsertParameters_Action() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters(CON_INSERT_TITEM_ACTION)

        If commandParameters Is Nothing Then

            ' An upper bound of 7 gives 8 entries for the 8 placeholders. The seventh entry is
            ' labelled "UPDATE" while the column is C_UPDATE; that label does not matter because
            ' binding follows position.
            commandParameters = New OleDbParameter(7) {New OleDbParameter("SALES_ACT", OleDbType.Decimal), _
                        New OleDbParameter("EVENT_ID", OleDbType.Decimal), _
                        New OleDbParameter("ACT_DATE", OleDbType.Date), _
                        New OleDbParameter("RESPONSE", OleDbType.Decimal), _
                        New OleDbParameter("EMPLOYEE", OleDbType.Decimal), _
                        New OleDbParameter("MEMOS", OleDbType.LongVarChar), _
                        New OleDbParameter("UPDATE", OleDbType.Date), _
                        New OleDbParameter("C_ID", OleDbType.Decimal)}

            SqlHelperParameterCache.CacheParameters(CON_INSERT_TITEM_ACTION, commandParameters)
        End If

        Return commandParameters
    End Function

    ''' <summary>
    ''' Rebuilds T_VISITLOG from tbl_visit in the caller's transaction: it deletes every row, then
    ''' inserts one row per source row.
    ''' </summary>
    Public Function InsertItem_Visit(ByVal tbl_visit As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar) As Boolean

        If tbl_visit Is Nothing Then
            Throw New ArgumentNullException("tbl_visit")
        End If

        Dim cmd As OleDbCommand
        Dim cmdParams() As OleDbParameter

        Try

            ' The full-table delete runs before any insert, so every visit row left afterward
            ' comes from tbl_visit.
            cmd = New OleDbCommand("delete from T_VISITLOG ")
            cmd.Connection = trans.Connection
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()

            For Each row As DataRow In tbl_visit.Rows

                cmdParams = GetInsertParameters_Visit()

                With row
                    ' Here C_ID is the first parameter because CON_INSERT_TITEM_VISIT lists it
                    ' first. The column order differs from the customer and action inserts, so
                    ' indexes cannot be copied between methods.
                    cmdParams(0).Value = .Item("C_ID")
                    cmdParams(1).Value = .Item("V_MOTIVE")
                    cmdParams(2).Value = .Item("V_DATE")
                    ' Only V_MEMO is defaulted, to an empty string. The motive, date, employee and
                    ' update time pass through unchanged.
                    If IsDBNull(.Item("V_MEMO")) Then
                        cmdParams(3).Value = ""
                    Else
                        cmdParams(3).Value = .Item("V_MEMO")
                    End If
                    cmdParams(4).Value = .Item("EMPLOYEE")
                    cmdParams(5).Value = .Item("C_UPDATE")
                End With

                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_TITEM_VISIT, cmdParams)
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            InsertItem_Visit = False
            Throw ex
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            cmdParams = Nothing
        End Try

    End Function

    Private Function GetInsertParameters_Visit() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters(CON_INSERT_TITEM_VISIT)

        If commandParameters Is Nothing Then

            ' An upper bound of 5 gives 6 entries, matching the six columns of
            ' CON_INSERT_TITEM_VISIT. V_MEMO is sent as LongVarChar, so no size limit is set here.
            commandParameters = New OleDbParameter(5) {New OleDbParameter("C_ID", OleDbType.Decimal), _
                        New OleDbParameter("V_MOTIVE", OleDbType.Decimal), _
                        New OleDbParameter("V_DATE", OleDbType.Date), _
                        New OleDbParameter("V_MEMO", OleDbType.LongVarChar), _
                        New OleDbParameter("EMPLOYEE", OleDbType.Decimal), _
                        New OleDbParameter("UPDATE", OleDbType.Date)}

            SqlHelperParameterCache.CacheParameters(CON_INSERT_TITEM_VISIT, commandParameters)
        End If

        Return commandParameters
    End Function

    ''' <summary>
    ''' Rebuilds T_BUSINESSLOG from tbl_business the same way as the other log tables: one delete,
    ''' then one insert per row, all inside trans.
    ''' </summary>
    Public Function InsertItem_Business(ByVal tbl_business As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar) As Boolean

        If tbl_business Is Nothing Then
            Throw New ArgumentNullException("tbl_business")
        End If

        Dim cmd As OleDbCommand
        Dim cmdParams() As OleDbParameter

        Try

            ' Clears the whole business log before inserting, so the import is a replace and not
            ' an append.
            cmd = New OleDbCommand("delete from T_BUSINESSLOG ")
            cmd.Connection = trans.Connection
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()

            For Each row As DataRow In tbl_business.Rows

                cmdParams = GetInsertParameters_Business()

                With row
                    ' The eight values follow the column order of CON_INSERT_TITEM_BUSINESSLOG,
                    ' from C_ID through C_UPDATE. B_MEMO is the only one that gets an empty-string
                    ' default when null.
                    cmdParams(0).Value = .Item("C_ID")
                    cmdParams(1).Value = .Item("B_STATUS")
                    cmdParams(2).Value = .Item("B_DATE")
                    cmdParams(3).Value = .Item("B_NAME")
                    If IsDBNull(.Item("B_MEMO")) Then
                        cmdParams(4).Value = ""
                    Else
                        cmdParams(4).Value = .Item("B_MEMO")
                    End If
                    ' B_JUCHU is copied without a null check, so a missing value is inserted as
                    ' NULL.
                    cmdParams(5).Value = .Item("B_JUCHU")
                    cmdParams(6).Value = .Item("EMPLOYEE")
                    cmdParams(7).Value = .Item("C_UPDATE")
                End With

                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_TITEM_BUSINESSLOG, cmdParams)
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            InsertItem_Business = False
            Throw ex
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            cmdParams = Nothing
        End Try

    End Function

    Private Function GetInsertParameters_Business() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters(CON_INSERT_TITEM_BUSINESSLOG)

        If commandParameters Is Nothing Then

            ' Eight entries for the eight placeholders. B_NAME and B_MEMO are both LongVarChar, so
            ' neither has a declared length.
            commandParameters = New OleDbParameter(7) {New OleDbParameter("C_ID", OleDbType.Decimal), _
                        New OleDbParameter("B_STATUS", OleDbType.Decimal), _
                        New OleDbParameter("B_DATE", OleDbType.Date), _
                        New OleDbParameter("B_NAME", OleDbType.LongVarChar), _
                        New OleDbParameter("B_MEMO", OleDbType.LongVarChar), _
                        New OleDbParameter("B_JUCHU", OleDbType.Decimal), _
                        New OleDbParameter("EMPLOYEE", OleDbType.Decimal), _
                        New OleDbParameter("UPDATE", OleDbType.Date)}

            SqlHelperParameterCache.CacheParameters(CON_INSERT_TITEM_BUSINESSLOG, commandParameters)
        End If

        Return commandParameters
    End Function

    ''' <summary>
    ''' Rebuilds T_CALL from tbl_call inside trans. MEMOS and SOL_DATE are the two columns given
    ''' defaults when null.
    ''' </summary>
    Public Function InsertItem_Call(ByVal tbl_call As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar) As Boolean

        If tbl_call Is Nothing Then
            Throw New ArgumentNullException("tbl_call")
        End If

        Dim cmd As OleDbCommand
        Dim cmdParams() As OleDbParameter

        Try

            ' Deletes every call row before inserting, so T_CALL matches tbl_call once the caller
            ' commits.
            cmd = New OleDbCommand("delete from T_CALL ")
            cmd.Connection = trans.Connection
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()

            For Each row As DataRow In tbl_call.Rows

                cmdParams = GetInsertParameters_Call()

                With row
                    cmdParams(0).Value = .Item("C_ID")
                    cmdParams(1).Value = .Item("CALL_KUBUN")
                    cmdParams(2).Value = .Item("CALL_DATE")
                    cmdParams(3).Value = .Item("CALL_VAL")
                    cmdParams(4).Value = .Item("RECV")
                    cmdParams(5).Value = .Item("EMPLOYEE")
                    ' A null MEMOS becomes an empty string, as in the other log imports.
                    If IsDBNull(.Item("MEMOS")) Then
                        cmdParams(6).Value = ""
                    Else
                        cmdParams(6).Value = .Item("MEMOS")
                    End If
                    cmdParams(7).Value = .Item("SOLUTE")
                    ' A missing solution date becomes the date-only text "1900-01-01". The
                    ' customer import instead uses "1900-01-01 12:00:00", so the two defaults
                    ' differ by their time part.
                    If IsDBNull(.Item("SOL_DATE")) Then
                        cmdParams(8).Value = "1900-01-01"
                    Else
                        cmdParams(8).Value = .Item("SOL_DATE")
                    End If
                    ' C_UPDATE is copied as it stands, so this table has no default update time.
                    cmdParams(9).Value = .Item("C_UPDATE")
                End With

                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_TITEM_CALL, cmdParams)
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            InsertItem_Call = False
            Throw ex
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            cmdParams = Nothing
        End Try

    End Function

    Private Function GetInsertParameters_Call() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters(CON_INSERT_TITEM_CALL)

        If commandParameters Is Nothing Then

            ' An upper bound of 9 gives 10 entries for the 10 columns of CON_INSERT_TITEM_CALL.
            ' SOL_DATE is typed as Date, so the text default above must be convertible to a date.
            commandParameters = New OleDbParameter(9) {New OleDbParameter("C_ID", OleDbType.Decimal), _
                        New OleDbParameter("CALL_KUBUN", OleDbType.Decimal), _
                        New OleDbParameter("CALL_DATE", OleDbType.Date), _
                        New OleDbParameter("CALL_VAL", OleDbType.Decimal), _
                        New OleDbParameter("RECV", OleDbType.Decimal), _
                        New OleDbParameter("EMPLOYEE", OleDbType.Decimal), _
                        New OleDbParameter("MEMOS", OleDbType.LongVarChar), _
                        New OleDbParameter("SOLUTE", OleDbType.Decimal), _
                        New OleDbParameter("SOL_DATE", OleDbType.Date), _
                        New OleDbParameter("UPDATE", OleDbType.Date)}

            SqlHelperParameterCache.CacheParameters(CON_INSERT_TITEM_CALL, commandParameters)
        End If

        Return commandParameters
    End Function

    ''' <summary>
    ''' Rebuilds M_DMEVENT from tbl_dmevent. It deletes all events and then inserts each source row,
    ''' with EVENT_ID bound last to match the insert's column list.
    ''' </summary>
    Public Function InsertItem_Dmevent(ByVal tbl_dmevent As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar) As Boolean

        If tbl_dmevent Is Nothing Then
            Throw New ArgumentNullException("tbl_dmevent")
        End If

        Dim cmd As OleDbCommand
        Dim cmdParams() As OleDbParameter

        Try

            ' The delete empties the whole event table inside trans.
            cmd = New OleDbCommand("delete from M_DMEVENT ")
            cmd.Connection = trans.Connection
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()

            For Each row As DataRow In tbl_dmevent.Rows

                cmdParams = GetInsertParameters_Dmevent()

                With row
                    cmdParams(0).Value = .Item("EVENT_NAME")
                    cmdParams(1).Value = .Item("EVENT_NOTICE")
                    cmdParams(2).Value = .Item("EVENT_DATE")
                    ' MEMOS is defaulted to an empty string when null. The event name, notice and
                    ' date are copied unchanged.
                    If IsDBNull(.Item("MEMOS")) Then
                        cmdParams(3).Value = ""
                    Else
                        cmdParams(3).Value = .Item("MEMOS")
                    End If
                    cmdParams(4).Value = .Item("EVENT_DATE")
                    ' EVENT_ID fills the last placeholder, so the source ids are kept as they are.
                    cmdParams(5).Value = .Item("EVENT_ID")
                End With

                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_TITEM_DMEVENT, cmdParams)
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            InsertItem_Dmevent = False
            Throw ex
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            cmdParams = Nothing
        End Try

    End Function

    Private Function GetInsertParameters_Dmevent() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters(CON_INSERT_TITEM_DMEVENT)

        If commandParameters Is Nothing Then

            ' EVENT_NOTICE is declared Numeric here while the other numeric fields in this file
            ' use Decimal. MEMOS is limited to VarChar 64 in this table, unlike the LongVarChar
            ' memos of the log tables.
            commandParameters = New OleDbParameter(5) {New OleDbParameter("EVENT_NAME", OleDbType.VarChar, 64), _
                        New OleDbParameter("EVENT_NOTICE", OleDbType.Numeric), _
                        New OleDbParameter("EVENT_DATE", OleDbType.Date), _
                        New OleDbParameter("MEMOS", OleDbType.VarChar, 64), _
                        New OleDbParameter("C_UPDATE", OleDbType.Date), _
                        New OleDbParameter("EVENT_ID", OleDbType.Decimal)}

            SqlHelperParameterCache.CacheParameters(CON_INSERT_TITEM_DMEVENT, commandParameters)
        End If

        Return commandParameters
    End Function

    ''' <summary>
    ''' Replaces the employee table except for EMP_ID 1, then inserts every row of tbl_employee with
    ''' its own EMP_ID. It returns True when all rows are written.
    ''' </summary>
    Public Function InsertItem_Employee(ByVal tbl_employee As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar) As Boolean

        If tbl_employee Is Nothing Then
            Throw New ArgumentNullException("tbl_employee")
        End If

        Dim cmd As OleDbCommand
        Dim cmdParams() As OleDbParameter

        Try

            ' Only rows with EMP_ID different from 1 are deleted, so employee 1 survives the
            ' import. A source row that also has EMP_ID 1 is still inserted, because nothing in
            ' the loop filters it out.
            cmd = New OleDbCommand("delete from M_EMPLOYEE where EMP_ID<>1 ")
            cmd.Connection = trans.Connection
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()

            For Each row As DataRow In tbl_employee.Rows

                cmdParams = GetInsertParameters_Employee()

                With row
                    cmdParams(0).Value = .Item("BELONG")
                    cmdParams(1).Value = .Item("EMP_NAME")
                    ' A null STATUS is written as -1 rather than NULL.
                    If IsDBNull(.Item("STATUS")) Then
                        cmdParams(2).Value = -1
                    Else
                        cmdParams(2).Value = .Item("STATUS")
                    End If
                    If IsDBNull(.Item("E_MAIL")) Then
                        cmdParams(3).Value = -1
                    Else
                        cmdParams(3).Value = .Item("E_MAIL")
                    End If
                    If IsDBNull(.Item("TEL")) Then
                        cmdParams(4).Value = -1
                    Else
                        cmdParams(4).Value = .Item("TEL")
                    End If
                    ' AUTHORITY is extended by string concatenation with "00" before it is stored.
                    ' For example, a source value of "12" is inserted as "1200", and the result
                    ' must still fit the VarChar 64 parameter.
                    cmdParams(5).Value = .Item("AUTHORITY") & "00"
                    ' PWD is copied unchanged into a VarChar parameter of size 20.
                    cmdParams(6).Value = .Item("PWD")
                    cmdParams(7).Value = .Item("C_UPDATE")
                    ' WORDTYPE and EMP_ID fill the last two slots, matching the end of
                    ' CON_INSERT_TITEM_EMPLOYEE.
                    cmdParams(8).Value = .Item("WORDTYPE")
                    cmdParams(9).Value = .Item("EMP_ID")
                End With

                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_TITEM_EMPLOYEE, cmdParams)
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            InsertItem_Employee = False
            Throw ex
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            cmdParams = Nothing
        End Try

    End Function

    Private Function GetInsertParameters_Employee() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters(CON_INSERT_TITEM_EMPLOYEE)

        If commandParameters Is Nothing Then

            ' Ten entries, upper bound 9, for the ten placeholders. The text sizes (EMP_NAME 64,
            ' TEL 16, PWD 20) describe how each value is sent to the provider.
            commandParameters = New OleDbParameter(9) {New OleDbParameter("BELONG", OleDbType.Decimal), _
                        New OleDbParameter("EMP_NAME", OleDbType.VarChar, 64), _
                        New OleDbParameter("STATUS", OleDbType.Decimal), _
                        New OleDbParameter("E_MAIL", OleDbType.VarChar, 64), _
                        New OleDbParameter("TEL", OleDbType.VarChar, 16), _
                        New OleDbParameter("AUTHORITY", OleDbType.VarChar, 64), _
                        New OleDbParameter("PWD", OleDbType.VarChar, 20), _
                        New OleDbParameter("C_UPDATE", OleDbType.Date), _
                        New OleDbParameter("WORDTYPE", OleDbType.Decimal), _
                        New OleDbParameter("EMP_ID", OleDbType.Decimal)}

            SqlHelperParameterCache.CacheParameters(CON_INSERT_TITEM_EMPLOYEE, commandParameters)
        End If

        Return commandParameters
    End Function

#Region "Customer Out"

    ''' <summary>
    ''' Inserts one output definition row. BS is the last of its five columns and, as the insert
    ''' method shows, is always given 0.
    ''' </summary>
    Private Const CON_INSERT_CUTOMER_OUT As String = _
         "insert into T_CUSTOMER_OUT(C_OUT_NO,C_OUT_NAME,C_OUT_MENO,C_UPDATE,BS) values(?,?,?,?,?)"

    ''' <summary>
    ''' Rebuilds T_CUSTOMER_OUT from tbl_customer_out with a full delete followed by one insert per
    ''' source row, inside trans.
    ''' </summary>
    Public Function InsertItem_Customer_Out(ByVal tbl_customer_out As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar) As Boolean

        If tbl_customer_out Is Nothing Then
            Throw New ArgumentNullException("tbl_customer_out")
        End If

        Dim cmd As OleDbCommand
        Dim cmdParams() As OleDbParameter

        Try

            ' Clears all output definitions before inserting the new set.
            cmd = New OleDbCommand("delete from T_CUSTOMER_OUT ")
            cmd.Connection = trans.Connection
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()

            For Each row As DataRow In tbl_customer_out.Rows

                cmdParams = GetInsertParameters_Customer_Out()

                With row
                    cmdParams(0).Value = .Item("C_OUT_NO")
                    cmdParams(1).Value = .Item("C_OUT_NAME")
                    If IsDBNull(.Item("C_OUT_MENO")) Then
                        cmdParams(2).Value = -1
                    Else
                        cmdParams(2).Value = .Item("C_OUT_MENO")
                    End If

                    ' C_UPDATE is copied unchanged, and BS is fixed at 0 whatever the source
                    ' holds.
                    cmdParams(3).Value = .Item("C_UPDATE")
                    cmdParams(4).Value = 0
                End With

                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_CUTOMER_OUT, cmdParams)
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            InsertItem_Customer_Out = False
            Throw ex
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            cmdParams = Nothing
        End Try

    End Function

    Private Function GetInsertParameters_Customer_Out() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters(CON_INSERT_CUTOMER_OUT)

        If commandParameters Is Nothing Then

            ' Five entries for five placeholders. The number, name and memo columns are sent as
            ' Decimal, LongVarChar and LongVarChar.
            commandParameters = New OleDbParameter(4) {New OleDbParameter("C_OUT_NO", OleDbType.Decimal), _
                        New OleDbParameter("C_OUT_NAME", OleDbType.LongVarChar), _
                        New OleDbParameter("C_OUT_MENO", OleDbType.LongVarChar), _
                        New OleDbParameter("C_UPDATE", OleDbType.Date), _
                        New OleDbParameter("BS", OleDbType.Decimal)}

            SqlHelperParameterCache.CacheParameters(CON_INSERT_CUTOMER_OUT, commandParameters)
        End If

        Return commandParameters
    End Function

#End Region

#Region "T_CUSTOMER_OUTITEMS"
    'T_CUSTOMER_OUTITEMS
    Private Const CON_INSERT_CUTOMER_OUT_ITEMS As String = "INSERT INTO T_CUSTOMER_OUTITEMS" _
            & "(C_OUT_NO,C_OUT_FILD_VALUE,C_OUT_FILD_NAME)" _
            & "values(?,?,?)"

    ''' <summary>
    ''' Rebuilds T_CUSTOMER_OUTITEMS from tbl_customer_outitems. It is declared without a return
    ''' type, so it returns an Object holding True rather than a Boolean.
    ''' </summary>
    Public Function InsertFildsItems(ByVal tbl_customer_outitems As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar)

        If tbl_customer_outitems Is Nothing Then
            Throw New ArgumentNullException("tbl_customer_outitems")
        End If

        Dim cmd As OleDbCommand
        Dim cmdParams() As OleDbParameter

        Try

            ' Deletes every item row, including those belonging to definitions that are not in the
            ' new data.
            cmd = New OleDbCommand("delete from T_CUSTOMER_OUTITEMS ")
            cmd.Connection = trans.Connection
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()

            For Each row As DataRow In tbl_customer_outitems.Rows

                cmdParams = GetInsertParameters_Customer_OutItems()

                With row
                    ' All three values are copied without null handling, so any DBNull is written
                    ' as NULL.
                    cmdParams(0).Value = .Item("C_OUT_NO")
                    cmdParams(1).Value = .Item("C_OUT_FILD_VALUE")
                    cmdParams(2).Value = .Item("C_OUT_FILD_NAME")
                End With

                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_CUTOMER_OUT_ITEMS, cmdParams)
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            InsertFildsItems = False
            Throw ex
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            cmdParams = Nothing
        End Try

    End Function

    Private Function GetInsertParameters_Customer_OutItems() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters( _
            CON_INSERT_CUTOMER_OUT_ITEMS)

        If commandParameters Is Nothing Then

            ' Three entries for the three placeholders of CON_INSERT_CUTOMER_OUT_ITEMS. The field
            ' value and field name are both LongVarChar.
            commandParameters = New OleDbParameter(2) {New OleDbParameter("C_OUT_NO", OleDbType.Decimal), _
                        New OleDbParameter("C_OUT_FILD_VALUE", OleDbType.LongVarChar), _
                        New OleDbParameter("C_OUT_FILD_NAME", OleDbType.LongVarChar)}

            SqlHelperParameterCache.CacheParameters(CON_INSERT_CUTOMER_OUT_ITEMS, commandParameters)
        End If

        Return commandParameters
    End Function

#End Region

#Region "UPADTA T_FILTER"

    ''' <summary>
    ''' Insert text for one saved filter, with five positional values ending in C_UPDATE.
    ''' </summary>
    Private Const CON_INSERT_FILTER As String = _
        "insert into T_FILTER(" & _
        "FILTER_NO," & _
        "FILTER_NAME," & _
        "FILTER_MENO," & _
        "FILTER_WHERE," & _
        "C_UPDATE) values(?,?,?,?,?)"

    ''' <summary>
    ''' Rebuilds T_FILTER from tbl_filter: it deletes all filters, then inserts each source row in
    ''' table order inside trans.
    ''' </summary>
    Public Function InsertItem_Filter(ByVal tbl_filter As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar) As Boolean

        If tbl_filter Is Nothing Then
            Throw New ArgumentNullException("tbl_filter")
        End If

        Dim cmd As OleDbCommand
        Dim cmdParams() As OleDbParameter

        Try

            ' The delete removes every filter, so filters missing from tbl_filter are gone once
            ' the caller commits.
            cmd = New OleDbCommand("delete from T_FILTER ")
            cmd.Connection = trans.Connection
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()

            For Each row As DataRow In tbl_filter.Rows

                cmdParams = GetInsertParameters_Filter()

                With row
                    cmdParams(0).Value = .Item("FILTER_NO")
                    cmdParams(1).Value = .Item("FILTER_NAME")
                    If IsDBNull(.Item("FILTER_MENO")) Then
                        cmdParams(2).Value = -1
                    Else
                        cmdParams(2).Value = .Item("FILTER_MENO")
                    End If
                    ' FILTER_WHERE is copied as it stands into a LongVarChar parameter. It is
                    ' stored as data and never executed by this method.
                    cmdParams(3).Value = .Item("FILTER_WHERE")
                    cmdParams(4).Value = .Item("C_UPDATE")
                End With

                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_FILTER, cmdParams)
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            InsertItem_Filter = False
            Throw ex
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            cmdParams = Nothing
        End Try

    End Function

    Private Function GetInsertParameters_Filter() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters(CON_INSERT_FILTER)

        If commandParameters Is Nothing Then

            ' Five entries; the fifth is labelled "UPDATE" but binds to C_UPDATE by position.
            commandParameters = New OleDbParameter(4) {New OleDbParameter("FILTER_NO", OleDbType.Decimal), _
                        New OleDbParameter("FILTER_NAME", OleDbType.LongVarChar), _
                        New OleDbParameter("FILTER_MENO", OleDbType.LongVarChar), _
                        New OleDbParameter("FILTER_WHERE", OleDbType.LongVarChar), _
                        New OleDbParameter("UPDATE", OleDbType.Date)}

            SqlHelperParameterCache.CacheParameters(CON_INSERT_FILTER, commandParameters)
        End If

        Return commandParameters
    End Function

    ''' <summary>
    ''' Insert text for the nine columns of one filter item, with lower-case column names that must
    ''' match the source DataTable's column names used below.
    ''' </summary>
    Private Const CON_INSERT_FILTERITEMS As String = "INSERT INTO T_FILTERITEMS" _
                & "(FILTER_NO," _
                & "FILTER_typename," _
                & "filed_where," _
                & "filed_type," _
                & "filed_name," _
                & "control_type," _
                & "CONTROL_NAME," _
                & "CONTROL_VALUE," _
                & "CONTROL_VALUE2)" _
                & "values(?,?,?,?,?,?,?,?,?)"


    ''' <summary>
    ''' Rebuilds T_FILTERITEMS from tbl_filteritems and, like InsertFildsItems, returns an Object
    ''' because no return type is declared.
    ''' </summary>
    Public Function InsertFilterItems(ByVal tbl_filteritems As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar)

        If tbl_filteritems Is Nothing Then
            Throw New ArgumentNullException("tbl_filteritems")
        End If

        Dim cmd As OleDbCommand
        Dim cmdParams() As OleDbParameter

        Try

            ' Deletes every filter item before inserting, so this table should be imported
            ' together with T_FILTER to keep items and filters matched.
            cmd = New OleDbCommand("delete from T_FILTERITEMS ")
            cmd.Connection = trans.Connection
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()

            For Each row As DataRow In tbl_filteritems.Rows

                cmdParams = GetInsertParameters_FilterItems()

                With row
                    ' All nine values pass through unchanged. The DataRow lookups use the same
                    ' mixed-case names as the insert, such as "FILTER_typename" and "filed_where".
                    cmdParams(0).Value = .Item("FILTER_NO")
                    cmdParams(1).Value = .Item("FILTER_typename")
                    cmdParams(2).Value = .Item("filed_where")
                    cmdParams(3).Value = .Item("filed_type")
                    cmdParams(4).Value = .Item("filed_name")
                    cmdParams(5).Value = .Item("control_type")
                    cmdParams(6).Value = .Item("CONTROL_NAME")
                    cmdParams(7).Value = .Item("CONTROL_VALUE")
                    cmdParams(8).Value = .Item("CONTROL_VALUE2")
                End With

                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_FILTERITEMS, cmdParams)
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            InsertFilterItems = False
            Throw ex
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
            cmdParams = Nothing
        End Try

    End Function

    Private Function GetInsertParameters_FilterItems() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters( _
            CON_INSERT_FILTERITEMS)

        If commandParameters Is Nothing Then

            ' An upper bound of 8 gives nine entries. Every value except FILTER_NO is sent as
            ' LongVarChar.
            commandParameters = New OleDbParameter(8) {New OleDbParameter("FILTER_NO", OleDbType.Decimal), _
                        New OleDbParameter("FILTER_typename", OleDbType.LongVarChar), _
                       New OleDbParameter("filed_where", OleDbType.LongVarChar), _
                        New OleDbParameter("filed_type", OleDbType.LongVarChar), _
                         New OleDbParameter("filed_name", OleDbType.LongVarChar), _
                        New OleDbParameter("control_type", OleDbType.LongVarChar), _
                         New OleDbParameter("CONTROL_NAME", OleDbType.LongVarChar), _
                          New OleDbParameter("CONTROL_VALUE", OleDbType.LongVarChar), _
                           New OleDbParameter("CONTROL_VALUE2", OleDbType.LongVarChar)}
            SqlHelperParameterCache.CacheParameters(CON_INSERT_FILTERITEMS, commandParameters)
        End If

        Return commandParameters
    End Function

#End Region

#Region "PrintSet"

    ''' <summary>
    ''' Insert text for one label layout with 24 columns. The placeholders are written in groups of
    ''' 10, 10 and 4, which adds up to 24 and must match the parameter array.
    ''' </summary>
    Private Const CON_INSERT_TITEM_PRINTSET As String = _
    "insert into M_LABEL(" & _
    "LABEL_NAME," & _
    "UPMARGIN_MM," & _
    "UPMARGIN_INCH," & _
    "BTMARGIN_MM," & _
    "BTMARGIN_INCH, " & _
    "LFMARGIN_MM," & _
    "LFMARGIN_INCH," & _
    "RTMARGIN_MM," & _
    "RTMARGIN_INCH," & _
    "YOKOMARGIN_MM, " & _
    "YOKOMARGIN_INCH," & _
    "TATEMARGIN_MM," & _
    "TATEMARGIN_INCH," & _
    "LBLHEIGHT_MM," & _
    "LBLHEIGHT_INCH, " & _
    "LBLWIDTH_MM," & _
    "LBLWIDTH_INCH," & _
    "POSX_MM," & _
    "POSX_INCH," & _
    "POSY_MM," & _
    "POSY_INCH," & _
    "TATE_COUNT," & _
    "YOKO_COUNT," & _
    "C_UPDATE)" & _
    "values(?,?,?,?,?,?,?,?,?,?, " & _
     "?,?,?,?,?,?,?,?,?,?, " & _
     "?,?,?,?)"

    ''' <summary>
    ''' Replaces the label layouts numbered above 2 and then inserts every row of tbl_printset into
    ''' M_LABEL. It returns an Object holding True on success.
    ''' </summary>
    Public Function InsertItem_Printset(ByVal tbl_printset As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar)

        If tbl_printset Is Nothing Then
            Throw New ArgumentNullException("tbl_printset")
        End If

        Dim cmd As OleDbCommand
        Dim cmdParams() As OleDbParameter

        Try

            ' Labels numbered 1 and 2 are kept, because only LABEL_NO > 2 is deleted. The insert
            ' does not supply LABEL_NO, so the kept rows are not re-inserted by it.
            cmd = New OleDbCommand("delete from M_LABEL where LABEL_NO>2 ")
            cmd.Connection = trans.Connection
            cmd.Transaction = trans
            cmd.ExecuteNonQuery()
            ' The first command is disposed here because the same variable is reused for the
            ' second delete. The Finally block disposes only what cmd holds last.
            cmd.Dispose()
            ' Rows above 2 are also removed from M_LABEL_M, but the loop below inserts only into
            ' M_LABEL, so M_LABEL_M is left without rows above 2.
            cmd = New OleDbCommand("delete from M_LABEL_M where LABEL_NO>2 ")
            cmd.Connection = trans.Connection
            cmd.Transaction = trans

            cmd.ExecuteNonQuery()

            For Each row As DataRow In tbl_printset.Rows

                cmdParams = GetInsertParameters_PrintSet()

                With row
                    ' Values are copied by position into the 24 slots with no null defaults, so a
                    ' DBNull margin or count is sent as NULL.
                    cmdParams(0).Value = .Item("LABEL_NAME")
                    cmdParams(1).Value = .Item("UPMARGIN_MM")
                    cmdParams(2).Value = .Item("UPMARGIN_INCH")
                    cmdParams(3).Value = .Item("BTMARGIN_MM")
                    cmdParams(4).Value = .Item("BTMARGIN_INCH")
                    cmdParams(5).Value = .Item("LFMARGIN_MM")
                    cmdParams(6).Value = .Item("LFMARGIN_INCH")
                    cmdParams(7).Value = .Item("RTMARGIN_MM")
                    cmdParams(8).Value = .Item("RTMARGIN_INCH")
                    cmdParams(9).Value = .Item("YOKOMARGIN_MM")
                    cmdParams(10).Value = .Item("YOKOMARGIN_INCH")
                    cmdParams(11).Value = .Item("TATEMARGIN_MM")
                    cmdParams(12).Value = .Item("TATEMARGIN_INCH")
                    cmdParams(13).Value = .Item("LBLHEIGHT_MM")
                    cmdParams(14).Value = .Item("LBLHEIGHT_INCH")
                    cmdParams(15).Value = .Item("LBLWIDTH_MM")
                    cmdParams(16).Value = .Item("LBLWIDTH_MM")

                    cmdParams(17).Value = .Item("POSX_MM")
                    cmdParams(18).Value = .Item("POSX_INCH")
                    cmdParams(19).Value = .Item("POSY_MM")
                    cmdParams(20).Value = .Item("POSY_INCH")
                    cmdParams(21).Value = .Item("TATE_COUNT")
                    cmdParams(22).Value = .Item("YOKO_COUNT")
                    ' C_UPDATE fills the 24th placeholder, index 23.
                    cmdParams(23).Value = .Item("C_UPDATE")
                End With

                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_TITEM_PRINTSET, cmdParams)
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            InsertItem_Printset = False
            Throw ex
        Finally
            ' The parameter reference is cleared first, then the last delete command is disposed.
            cmdParams = Nothing
            If Not cmd Is Nothing Then cmd.Dispose()
            cmd = Nothing
        End Try

    End Function

    Private Function GetInsertParameters_PrintSet() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters( _
            CON_INSERT_TITEM_PRINTSET)

        If commandParameters Is Nothing Then

            ' An upper bound of 23 gives 24 entries. All sizes, positions and counts are sent as
            ' Double, and only the label name and update time use other types.
            commandParameters = New OleDbParameter(23) {New OleDbParameter("LABEL_NAME", OleDbType.LongVarChar), _
                        New OleDbParameter("UPMARGIN_MM", OleDbType.Double), _
                        New OleDbParameter("UPMARGIN_INCH", OleDbType.Double), _
                        New OleDbParameter("BTMARGIN_MM", OleDbType.Double), _
                        New OleDbParameter("BTMARGIN_INCH", OleDbType.Double), _
                        New OleDbParameter("LFMARGIN_MM", OleDbType.Double), _
                        New OleDbParameter("LFMARGIN_INCH", OleDbType.Double), _
                        New OleDbParameter("RTMARGIN_MM", OleDbType.Double), _
                        New OleDbParameter("RTMARGIN_INCH", OleDbType.Double), _
                        New OleDbParameter("YOKOMARGIN_MM", OleDbType.Double), _
                        New OleDbParameter("YOKOMARGIN_INCH", OleDbType.Double), _
                        New OleDbParameter("TATEMARGIN_MM", OleDbType.Double), _
                        New OleDbParameter("TATEMARGIN_INCH", OleDbType.Double), _
                        New OleDbParameter("LBLHEIGHT_MM", OleDbType.Double), _
                        New OleDbParameter("LBLHEIGHT_INCH", OleDbType.Double), _
                        New OleDbParameter("LBLWIDTH_MM", OleDbType.Double), _
                        New OleDbParameter("LBLWIDTH_MM", OleDbType.Double), _
                        New OleDbParameter("POSX_MM", OleDbType.Double), _
                        New OleDbParameter("POSX_INCH", OleDbType.Double), _
                        New OleDbParameter("POSY_MM", OleDbType.Double), _
                        New OleDbParameter("POSY_INCH", OleDbType.Double), _
                        New OleDbParameter("TATE_COUNT", OleDbType.Double), _
                        New OleDbParameter("YOKO_COUNT", OleDbType.Double), _
                        New OleDbParameter("UPDATE", OleDbType.Date)}

            SqlHelperParameterCache.CacheParameters(CON_INSERT_TITEM_PRINTSET, commandParameters)
        End If

        Return commandParameters
    End Function

#End Region

#Region " 特別対応　T_SYSTEM "

    ''' <summary>
    ''' Updates one setting's value and update time, chosen by both SYSTEM_NAME and SYSTE_ID. The
    ''' name is spelled SYSTE_ID in both the command and the source column.
    ''' </summary>
    Private Const CON_UPDATE_TITEM_SYSTEMSET As String = "update M_SYSTEM set SYSTEM_VALUE=?,C_UPDATE=? where SYSTEM_NAME=? and SYSTE_ID=?"
    ''' <summary>
    ''' Applies each row of tbl_system as an update. It never deletes or inserts, so settings
    ''' missing from M_SYSTEM stay missing and unmatched rows change nothing.
    ''' </summary>
    Public Function Updata_SystemSet(ByVal tbl_system As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar)

        If tbl_system Is Nothing Then
            Throw New ArgumentNullException("tbl_system")
        End If

        Dim cmdParams() As OleDbParameter

        Try


            ' The helper's row count is discarded. For example, a row whose SYSTEM_NAME matches
            ' nothing still advances the bar and produces no error.
            For Each row As DataRow In tbl_system.Rows

                cmdParams = GetUpdateParameters_SystemSet()

                With row
                    ' The two SET values come first and the two WHERE keys last, matching the
                    ' placeholder order of the update text.
                    cmdParams(0).Value = .Item("SYSTEM_VALUE")
                    cmdParams(1).Value = .Item("C_UPDATE")
                    cmdParams(2).Value = .Item("SYSTEM_NAME")
                    cmdParams(3).Value = .Item("SYSTE_ID")
                End With

                SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_UPDATE_TITEM_SYSTEMSET, cmdParams)
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()
            Next

            Return True
        Catch ex As Exception
            Updata_SystemSet = False
            Throw ex
        Finally
            ' No command is created here, so there is nothing to dispose apart from the parameter
            ' reference.
            cmdParams = Nothing
        End Try

    End Function

    Private Function GetUpdateParameters_SystemSet() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters( _
            CON_UPDATE_TITEM_SYSTEMSET)

        If commandParameters Is Nothing Then

            ' Four entries for the four placeholders. SYSTE_ID is sent as LongVarChar, like the
            ' name and value.
            commandParameters = New OleDbParameter(3) {New OleDbParameter("SYSTEM_VALUE", OleDbType.LongVarChar), _
                                                       New OleDbParameter("C_UPDATE", OleDbType.Date), _
                                                       New OleDbParameter("SYSTEM_NAME", OleDbType.LongVarChar), _
                                                       New OleDbParameter("SYSTE_ID", OleDbType.LongVarChar)}
            SqlHelperParameterCache.CacheParameters(CON_UPDATE_TITEM_SYSTEMSET, commandParameters)
        End If

        Return commandParameters
    End Function


#End Region

#Region " 特別対応　T_Property "

    ''' <summary>
    ''' Insert text for a property that is not yet present, with seven columns.
    ''' </summary>
    Private Const CON_INSERT_TITEM_PROPERTY As String = "insert into M_PROPERTY(CATEGORY_NO,CATEGORY,INNER_NO,SORT_NO,P_VAL,DISP_FLG,C_UPDATE) values(?,?,?,?,?,?,?)"
    ''' <summary>
    ''' Update text for a property that already exists. The SET values come before the two key
    ''' values in the WHERE clause.
    ''' </summary>
    Private Const CON_UPDATE_ITEM_PROPERTY As String = "update M_PROPERTY set SORT_NO=?,P_VAL=?,DISP_FLG=?,C_UPDATE=? where CATEGORY_NO=? and INNER_NO=? "
    ''' <summary>
    ''' Inserts or updates each row of tbl_property, deciding per row by whether its key pair of
    ''' CATEGORY_NO and INNER_NO already exists. Properties not in tbl_property are left as they
    ''' are.
    ''' </summary>
    Public Function UpAdd_Property(ByVal tbl_property As DataTable, ByVal trans As OleDbTransaction, ByRef pBar1 As ProgressBar)
        If tbl_property Is Nothing Then
            Throw New ArgumentNullException("tbl_property")
        End If

        Dim cmdParams() As OleDbParameter

        Try

            ' The existing keys are read once, before the loop, into a local DataSet table named
            ' "table". Keys inserted during the loop are not added to it, so two source rows with
            ' the same new key both take the insert path.
            Dim ds As DataSet = New DataSet()
            GetItems("select CATEGORY_NO,INNER_NO FROM M_PROPERTY", ds, "table")
            Dim PrimaryKeyColumns(1) As DataColumn
            PrimaryKeyColumns(0) = ds.Tables("table").Columns.Item("CATEGORY_NO")
            PrimaryKeyColumns(1) = ds.Tables("table").Columns.Item("INNER_NO")
            ' Setting PrimaryKey is what allows Rows.Find below. The column order set here,
            ' CATEGORY_NO then INNER_NO, is the order in which Find expects its key values.
            ds.Tables("table").PrimaryKey = PrimaryKeyColumns
            For Each row As DataRow In tbl_property.Rows
                ' The key array is built in the same order as PrimaryKeyColumns.
                Dim list(1) As Object
                list(0) = row.Item("CATEGORY_NO")
                list(1) = row.Item("INNER_NO")
                ' Find returns Nothing when the pair is absent. For example, with existing keys
                ' (3, 5) and (3, 6), a row with (3, 5) is updated and a row with (3, 9) is
                ' inserted.
                If ds.Tables(0).Rows.Find(list) Is Nothing Then
                    cmdParams = GetInsertParameters_Property()
                    With row
                        cmdParams(0).Value = .Item("CATEGORY_NO")
                        cmdParams(1).Value = .Item("CATEGORY")
                        cmdParams(2).Value = .Item("INNER_NO")
                        cmdParams(3).Value = .Item("SORT_NO")
                        cmdParams(4).Value = .Item("P_VAL")
                        cmdParams(5).Value = .Item("DISP_FLG")
                        ' The lowercase "c_update" lookup works because DataRow column names are
                        ' matched without regard to case.
                        cmdParams(6).Value = .Item("c_update")
                    End With
                    SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_INSERT_TITEM_PROPERTY, cmdParams)
                Else
                    cmdParams = GetUpdateParameters_Property()
                    With row
                        ' For an update, slots 0 to 3 carry the SET values and slots 4 and 5 the
                        ' key. This order differs from the insert's, so the two parameter arrays
                        ' are not interchangeable.
                        cmdParams(0).Value = .Item("SORT_NO")
                        cmdParams(1).Value = .Item("P_VAL")
                        cmdParams(2).Value = .Item("DISP_FLG")
                        cmdParams(3).Value = .Item("c_update")
                        cmdParams(4).Value = .Item("CATEGORY_NO")
                        cmdParams(5).Value = .Item("INNER_NO")
                    End With
                    SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_UPDATE_ITEM_PROPERTY, cmdParams)
                End If
                ' Both branches advance the bar, so each source row counts as one step whichever
                ' statement it runs.
                pBar1.PerformStep()
                System.Windows.Forms.Application.DoEvents()

            Next
            Return True
        Catch ex As Exception
            UpAdd_Property = False
            Throw ex
        Finally
            cmdParams = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the six update parameters in SET-then-WHERE order, building them and caching them on
    ''' first use.
    ''' </summary>
    Private Function GetUpdateParameters_Property() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters( _
            CON_UPDATE_ITEM_PROPERTY)

        If commandParameters Is Nothing Then

            ' DISP_FLG is declared here as Boolean.
            commandParameters = New OleDbParameter(5) {New OleDbParameter("SORT_NO", OleDbType.Decimal), _
                                                       New OleDbParameter("P_VAL", OleDbType.LongVarChar), _
                                                        New OleDbParameter("DISP_FLG", OleDbType.Boolean), _
                                                       New OleDbParameter("c_update", OleDbType.Date), _
                                                       New OleDbParameter("CATEGORY_NO", OleDbType.Decimal), _
                                                       New OleDbParameter("INNER_NO", OleDbType.Decimal)}
            SqlHelperParameterCache.CacheParameters(CON_UPDATE_ITEM_PROPERTY, commandParameters)
        End If

        Return commandParameters
    End Function

    ''' <summary>
    ''' Returns the seven insert parameters in the column order of CON_INSERT_TITEM_PROPERTY.
    ''' </summary>
    Private Function GetInsertParameters_Property() As OleDbParameter()
        Dim commandParameters As OleDbParameter() = SqlHelperParameterCache.GetCachedParameters( _
            CON_INSERT_TITEM_PROPERTY)

        If commandParameters Is Nothing Then

            ' An upper bound of 6 gives seven entries. DISP_FLG is declared here as Decimal, so
            ' the insert and the update send the flag as different OleDb types.
            commandParameters = New OleDbParameter(6) {New OleDbParameter("CATEGORY_NO", OleDbType.Decimal), _
                        New OleDbParameter("CATEGORY", OleDbType.LongVarChar), _
                        New OleDbParameter("INNER_NO", OleDbType.Decimal), _
                        New OleDbParameter("SORT_NO", OleDbType.Decimal), _
                        New OleDbParameter("P_VAL", OleDbType.LongVarChar), _
                        New OleDbParameter("DISP_FLG", OleDbType.Decimal), _
                        New OleDbParameter("c_update", OleDbType.Date)}
            SqlHelperParameterCache.CacheParameters(CON_INSERT_TITEM_PROPERTY, commandParameters)
        End If

        Return commandParameters
    End Function

#End Region

End Class
