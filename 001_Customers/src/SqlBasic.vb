Imports System.Data.OleDb
''' <summary>
''' The base of every data class. It keeps no state: each method opens its own connection to the
''' database named by the dbpath setting and closes it before returning, so Dispose has nothing to
''' release and the object stays usable after it.
''' </summary>
Public Class SqlBasic

#Region "コンストラクタ"
    Public Sub New()
    End Sub
#End Region

#Region "接続文字列"
    ''' <summary>
    ''' The connection string of the program's database. The dbpath setting is read on every use,
    ''' so a changed setting takes effect at once.
    ''' </summary>
    Public Shared ReadOnly Property ProConString() As String
        Get
            Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & System.Configuration.ConfigurationManager.AppSettings("dbpath")
        End Get
    End Property

    ''' <summary>The same string as ProConString.</summary>
    Public Shared ReadOnly Property constring() As String
        Get
            Return ProConString
        End Get
    End Property
#End Region

#Region "値の取得"
    ''' <summary>
    ''' First column of the first row, or Nothing when there is no row or the value is NULL.
    ''' </summary>
    Public Function GetFirstColFirstRowValue(ByVal sql As String) As Object
        Dim cmd As New OleDbCommand(sql)
        Try
            Return GetFirstColFirstRowValue(cmd)
        Finally
            cmd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs a command built without a connection on a connection of its own. The parameters stay
    ''' on the command, and the caller disposes it. Nothing when there is no row or the value is
    ''' NULL.
    ''' </summary>
    Public Function GetFirstColFirstRowValue(ByVal cmd As OleDbCommand) As Object
        Dim cnn As New OleDbConnection(ProConString)
        Try
            cnn.Open()
            cmd.Connection = cnn
            Dim value As Object = cmd.ExecuteScalar()
            If IsDBNull(value) Then
                value = Nothing
            End If
            Return value
        Finally
            cnn.Dispose()
        End Try
    End Function

    ''' <summary>The first value as a Decimal; 0 when there is no row or the value is NULL.</summary>
    Public Function GetFirstColFirstRowValuedel(ByVal sql As String) As Decimal
        Dim value As Object = GetFirstColFirstRowValue(sql)
        If value Is Nothing Then
            Return 0
        End If
        Return CDec(value)
    End Function

    ''' <summary>
    ''' The first value as a Double; 0 when there is no row or the value is NULL. The same command
    ''' may come again with only its text changed, so its parameters are kept.
    ''' </summary>
    Public Function GetFirstColFirstRowValuedou(ByVal cmd As OleDbCommand) As Double
        Dim value As Object = GetFirstColFirstRowValue(cmd)
        If value Is Nothing Then
            Return 0
        End If
        Return CDbl(value)
    End Function

    ''' <summary>The first value as a String; "" when there is no row or the value is NULL.</summary>
    Public Function GetNameByID(ByVal sql As String) As String
        Dim value As Object = GetFirstColFirstRowValue(sql)
        If value Is Nothing Then
            Return ""
        End If
        Return CStr(value)
    End Function

    ''' <summary>
    ''' The query lists the keys in descending order: the first one plus 1, or 1 when there is
    ''' none.
    ''' </summary>
    Public Function GetNextNo(ByVal sql As String) As Decimal
        Dim value As Object = GetFirstColFirstRowValue(sql)
        If value Is Nothing Then
            Return 1
        End If
        Return CDec(value) + 1
    End Function

    ''' <summary>True when the query returns at least one row.</summary>
    Public Function WetherExist(ByVal sql As String, ByVal ParamArray params() As OleDbParameter) As Boolean
        Dim cnn As New OleDbConnection(ProConString)
        Dim cmd As New OleDbCommand(sql, cnn)
        Dim dr As OleDbDataReader = Nothing
        Try
            For Each p As OleDbParameter In params
                cmd.Parameters.Add(p)
            Next
            cnn.Open()
            dr = cmd.ExecuteReader()
            Return dr.HasRows
        Finally
            If dr IsNot Nothing Then dr.Close()
            cmd.Parameters.Clear()
            cmd.Dispose()
            cnn.Dispose()
        End Try
    End Function
#End Region

#Region "更新"
    ''' <summary>Runs the statement on its own connection, without a transaction; returns the rows affected.</summary>
    Public Function execute(ByVal sql As String, ByVal ParamArray params() As OleDbParameter) As Integer
        Dim cnn As New OleDbConnection(ProConString)
        Dim cmd As New OleDbCommand(sql, cnn)
        Try
            For Each p As OleDbParameter In params
                cmd.Parameters.Add(p)
            Next
            cnn.Open()
            Return cmd.ExecuteNonQuery()
        Finally
            cmd.Parameters.Clear()
            cmd.Dispose()
            cnn.Dispose()
        End Try
    End Function
#End Region

#Region "データセットの取得"
    ''' <summary>
    ''' Fills the table tableName of ds, adding to the rows it already holds.
    ''' </summary>
    Public Function GetItems(ByVal sql As String, ByVal ds As DataSet, ByVal tableName As String, ByVal ParamArray params() As OleDbParameter) As Object
        Return FillTable(ProConString, sql, ds, tableName, params)
    End Function

    ''' <summary>
    ''' Runs a command built without a connection and returns a new DataSet holding the table
    ''' tableName. The command keeps its parameters.
    ''' </summary>
    Public Function GetItems(ByVal cmd As OleDbCommand, ByVal tableName As String) As DataSet
        Dim ds As New DataSet
        Dim cnn As New OleDbConnection(ProConString)
        Dim da As New OleDbDataAdapter(cmd)
        Try
            cmd.Connection = cnn
            cnn.Open()
            da.Fill(ds, tableName)
            Return ds
        Finally
            da.Dispose()
            cnn.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Like GetItems(sql, ds, tableName), but reads the database of the given connection string.
    ''' </summary>
    Public Function GetItems(ByVal connectionString As String, ByVal sql As String, ByVal ds As DataSet, ByVal tableName As String) As Object
        Return FillTable(connectionString, sql, ds, tableName, New OleDbParameter() {})
    End Function

    Private Function FillTable(ByVal connectionString As String, ByVal sql As String, ByVal ds As DataSet, ByVal tableName As String, ByVal params() As OleDbParameter) As Object
        Dim cnn As New OleDbConnection(connectionString)
        Dim cmd As New OleDbCommand(sql, cnn)
        Dim da As New OleDbDataAdapter(cmd)
        Try
            For Each p As OleDbParameter In params
                cmd.Parameters.Add(p)
            Next
            cnn.Open()
            da.Fill(ds, tableName)
            Return Nothing
        Finally
            cmd.Parameters.Clear()
            da.Dispose()
            cmd.Dispose()
            cnn.Dispose()
        End Try
    End Function
#End Region

    ''' <summary>Nothing to release; the object stays usable.</summary>
    Public Sub Dispose()
    End Sub

End Class
