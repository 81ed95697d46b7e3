' Stands in for the Jet OLE DB provider behind System.Data.OleDb: the OleDb classes that the code
' uses, with only their called members, handing on to Mono.Data.Sqlite. The database file named by
' the connection string's Data Source (customer2.mdb) is an SQLite file; the Jet SQL of every
' command is turned into SQLite SQL by JetSql.ToSqlite. A connection string with
' "Extended Properties=Excel ..." reads a workbook instead (JetSql.ReadExcel).
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' The OleDbType values that the code gives its parameters (the values are the provider's).
    ''' </summary>
    Public Enum OleDbType
        [Boolean] = 11
        [Char] = 129
        Currency = 6
        [Date] = 7
        DBDate = 133
        [Decimal] = 14
        [Double] = 5
        LongVarChar = 201
        Numeric = 131
        UnsignedBigInt = 21
        VarChar = 200
        VarWChar = 202
    End Enum

    ''' <summary>
    ''' A connection to the SQLite file named by Data Source, or to an Excel workbook.
    ''' </summary>
    Public Class OleDbConnection
        Implements IDisposable

        Friend Inner As SqliteConnection
        ' The transaction open on this connection, if any.
        Friend OpenTransaction As OleDbTransaction
        ' The workbook path while a connection with Excel extended properties is open.
        Friend ExcelFile As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String

        Public ReadOnly Property State As ConnectionState
            Get
                If ExcelFile IsNot Nothing Then Return ConnectionState.Open
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        ''' <summary>
        ''' Provider and passwords are ignored. Helpers read on their own connections while a write
        ''' transaction is open on another, so the file runs in WAL mode with a busy timeout.
        ''' </summary>
        Public Sub Open()
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = ConnectionString
            Dim file As String = CStr(b("Data Source"))
            If b.ContainsKey("Extended Properties") AndAlso _
               CStr(b("Extended Properties")).IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0 Then
                ExcelFile = file
                Return
            End If
            ' MONO_IOMAP does not reach the native sqlite library.
            If Path.DirectorySeparatorChar = "/"c Then file = file.Replace("\", "/")
            If Inner Is Nothing Then Inner = New SqliteConnection("Data Source=" & file & ";Journal Mode=WAL")
            Inner.Open()
            Using c As SqliteCommand = Inner.CreateCommand()
                c.CommandText = "PRAGMA busy_timeout=30000"
                c.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' Before closing, what was written is copied from the WAL into the file itself, so that a
        ''' copy of customer2.mdb (the backup) holds it: not while a transaction is open on this
        ''' connection (closing rolls it back), and only as far as other connections' open
        ''' transactions allow.
        ''' </summary>
        Public Sub Close()
            ExcelFile = Nothing
            If Inner Is Nothing OrElse Inner.State <> ConnectionState.Open Then Return
            If OpenTransaction Is Nothing Then
                Using c As SqliteCommand = Inner.CreateCommand()
                    c.CommandText = "PRAGMA wal_checkpoint(PASSIVE)"
                    c.ExecuteNonQuery()
                End Using
            End If
            OpenTransaction = Nothing
            Inner.Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            OpenTransaction = New OleDbTransaction(Me)
            Return OpenTransaction
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbTransaction
        Implements IDisposable

        Friend ReadOnly Inner As SqliteTransaction
        Private ReadOnly cn As OleDbConnection

        Friend Sub New(ByVal connection As OleDbConnection)
            cn = connection
            Inner = connection.Inner.BeginTransaction()
        End Sub

        Public ReadOnly Property Connection As OleDbConnection
            Get
                Return cn
            End Get
        End Property

        Public Sub Commit()
            Inner.Commit()
            Ended()
        End Sub

        Public Sub Rollback()
            Inner.Rollback()
            Ended()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
            Ended()
        End Sub

        Private Sub Ended()
            If cn.OpenTransaction Is Me Then cn.OpenTransaction = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' A parameter bound by position to the next ? of the command; its name is not used.
    ''' </summary>
    Public Class OleDbParameter

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType)
            ParameterName = name
            OleDbType = dataType
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer)
            ParameterName = name
            OleDbType = dataType
            Me.Size = size
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Property ParameterName As String
        Public Property OleDbType As OleDbType = OleDbType.VarWChar
        Public Property Size As Integer
        Public Property Value As Object

        ''' <summary>
        ''' The value as SQLite stores it: dates as the one sortable text JetSql.Canonical, booleans
        ''' as 1/0, decimals as numbers, Nothing as NULL. Text given to a date or number parameter
        ''' is converted first, as the provider does.
        ''' </summary>
        Friend Function SqliteValue() As Object
            Dim v As Object = Value
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If TypeOf v Is String Then
                Select Case OleDbType
                    Case OleDbType.Date, OleDbType.DBDate
                        If IsDate(v) Then v = CDate(v)
                    Case OleDbType.Decimal, OleDbType.Numeric, OleDbType.Currency, OleDbType.Double, OleDbType.UnsignedBigInt
                        If IsNumeric(v) Then v = CDec(v)
                End Select
            End If
            If OleDbType = OleDbType.Boolean Then v = CBool(v)
            If TypeOf v Is DateTime Then Return CDate(v).ToString(JetSql.Canonical, CultureInfo.InvariantCulture)
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If TypeOf v Is Decimal Then
                Dim d As Decimal = CDec(v)
                If d = Decimal.Truncate(d) AndAlso Math.Abs(d) < 1000000000000000000D Then Return CLng(d)
                Return CDbl(d)
            End If
            Return v
        End Function
    End Class

    ''' <summary>
    ''' The parameters of a command in Add order. A parameter may sit in several commands.
    ''' </summary>
    Public Class OleDbParameterCollection
        Inherits Global.System.Collections.ObjectModel.Collection(Of OleDbParameter)

        Public Shadows Function Add(ByVal value As OleDbParameter) As OleDbParameter
            MyBase.Add(value)
            Return value
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly params As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction)
            CommandText = cmdText
            Me.Connection = connection
            Me.Transaction = transaction
        End Sub

        Public Property CommandText As String
        Public Property CommandType As CommandType = CommandType.Text
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction

        Public ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return params
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Using c As SqliteCommand = ToSqlite()
                Return c.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' Nothing when there is no row, DBNull when the value is NULL.
        ''' </summary>
        Public Function ExecuteScalar() As Object
            Using c As SqliteCommand = ToSqlite()
                Return c.ExecuteScalar()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim closeWith As OleDbConnection = Nothing
            If (behavior And CommandBehavior.CloseConnection) <> 0 Then closeWith = Connection
            If Connection.ExcelFile IsNot Nothing Then
                Return New OleDbDataReader(JetSql.ReadExcel(Connection.ExcelFile, CommandText).CreateDataReader(), closeWith)
            End If
            Using c As SqliteCommand = ToSqlite()
                Return New OleDbDataReader(c.ExecuteReader(), closeWith)
            End Using
        End Function

        ''' <summary>
        ''' The SQLite command for this one run: the SQL translated, the parameters' values in Add
        ''' order for the positional ?s.
        ''' </summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim c As New SqliteCommand(JetSql.ToSqlite(CommandText), Connection.Inner)
            If Transaction IsNot Nothing Then c.Transaction = Transaction.Inner
            For Each p As OleDbParameter In params
                Dim sp As New SqliteParameter()
                sp.Value = p.SqliteValue()
                c.Parameters.Add(sp)
            Next
            Return c
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' Fills DataSets and DataTables through Mono.Data.Sqlite's adapter, so rows are appended to or
    ''' merged (by primary key) into a table that already exists, typed tables included.
    ''' </summary>
    Public Class OleDbDataAdapter
        Implements IDisposable

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Property SelectCommand As OleDbCommand

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Fill(dataSet, "Table")
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            If Not dataSet.Tables.Contains(srcTable) Then dataSet.Tables.Add(srcTable)
            Return Fill(dataSet.Tables(srcTable))
        End Function

        ' A closed connection is opened for the fill and closed again, as the provider does. Rows
        ' are loaded by column name into the table (merged by its primary key where it has one), and
        ' whole numbers come as Decimal, as Jet's numbers do for the code's Decimal keys and values.
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Dim cn As OleDbConnection = SelectCommand.Connection
            Dim opened As Boolean = cn.State <> ConnectionState.Open
            If opened Then cn.Open()
            Try
                Dim tmp As New DataTable
                Using a As New SqliteDataAdapter(SelectCommand.ToSqlite())
                    a.Fill(tmp)
                End Using
                For Each c As DataColumn In tmp.Columns
                    If Not dataTable.Columns.Contains(c.ColumnName) Then
                        dataTable.Columns.Add(c.ColumnName, If(c.DataType Is GetType(Long), GetType(Decimal), c.DataType))
                    End If
                Next
                dataTable.BeginLoadData()
                For Each r As DataRow In tmp.Rows
                    Dim values(dataTable.Columns.Count - 1) As Object
                    For Each c As DataColumn In tmp.Columns
                        values(dataTable.Columns(c.ColumnName).Ordinal) = r(c)
                    Next
                    dataTable.LoadDataRow(values, True)
                Next
                dataTable.EndLoadData()
                Return tmp.Rows.Count
            Finally
                If opened Then cn.Close()
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' Reads SQLite rows (or workbook rows). Values come typed by the declared column types
    ''' (DATETIME, BIT, DECIMAL, INTEGER, DOUBLE); the Get* methods convert from what is stored.
    ''' All rows are read when the reader is made, so no SQLite statement stays open on the file:
    ''' a reader that the caller never closes holds no lock and keeps no old snapshot of the file.
    ''' </summary>
    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly names As String()
        Private ReadOnly rows As New List(Of Object())
        Private pos As Integer = -1
        ' The connection to close with the reader (CommandBehavior.CloseConnection).
        Private closeWith As OleDbConnection

        Friend Sub New(ByVal reader As IDataReader, ByVal closeWith As OleDbConnection)
            ReDim names(reader.FieldCount - 1)
            For i As Integer = 0 To names.Length - 1
                names(i) = reader.GetName(i)
            Next
            While reader.Read()
                Dim values(names.Length - 1) As Object
                reader.GetValues(values)
                rows.Add(values)
            End While
            reader.Close()
            Me.closeWith = closeWith
        End Sub

        Public Function Read() As Boolean
            pos += 1
            Return pos < rows.Count
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return rows.Count > 0
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                Return names.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return rows(pos)(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return rows(pos)(Array.FindIndex(names, Function(n) String.Compare(n, name, True) = 0))
            End Get
        End Property

        Public Function GetValue(ByVal ordinal As Integer) As Object
            Return rows(pos)(ordinal)
        End Function

        Public Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return TypeOf rows(pos)(ordinal) Is DBNull
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Return Convert.ToString(rows(pos)(ordinal))
        End Function

        Public Function GetDateTime(ByVal ordinal As Integer) As DateTime
            Dim v As Object = rows(pos)(ordinal)
            If TypeOf v Is String Then Return DateTime.Parse(CStr(v), CultureInfo.InvariantCulture)
            Return Convert.ToDateTime(v)
        End Function

        Public Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return Convert.ToDecimal(rows(pos)(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Function GetDouble(ByVal ordinal As Integer) As Double
            Return Convert.ToDouble(rows(pos)(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Function GetInt32(ByVal ordinal As Integer) As Integer
            Return Convert.ToInt32(rows(pos)(ordinal), CultureInfo.InvariantCulture)
        End Function

        Public Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Dim v As Object = rows(pos)(ordinal)
            If TypeOf v Is String Then v = Convert.ToDouble(v, CultureInfo.InvariantCulture)
            Return Convert.ToBoolean(v)
        End Function

        Public Sub Close()
            If closeWith IsNot Nothing Then closeWith.Close()
            closeWith = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

End Namespace
