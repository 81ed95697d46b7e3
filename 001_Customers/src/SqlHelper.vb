Imports System.Data.OleDb
Namespace Global.ADO

    ''' <summary>
    ''' Runs commands for the data classes: readers on a connection of their own, and writes inside
    ''' the caller's transaction.
    ''' </summary>
    Public Class SqlHelper

        ''' <summary>
        ''' Opens a new connection and returns a reader over the result. Closing the reader closes
        ''' that connection; on an error the connection is closed here.
        ''' </summary>
        Public Shared Function ExecuteReader(ByVal connectionString As String, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As OleDbParameter) As OleDbDataReader
            Dim cnn As New OleDbConnection(connectionString)
            Try
                cnn.Open()
                Dim cmd As New OleDbCommand(commandText, cnn)
                cmd.CommandType = commandType
                For Each p As OleDbParameter In commandParameters
                    cmd.Parameters.Add(p)
                Next
                Return cmd.ExecuteReader(CommandBehavior.CloseConnection)
            Catch
                cnn.Close()
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Runs the statement on the transaction's connection, inside the transaction. A Nothing
        ''' value is sent as NULL. The parameters are detached afterwards, so the same instances
        ''' can be passed to the next call.
        ''' </summary>
        Public Shared Function ExecuteNonQuery(ByVal transaction As OleDbTransaction, ByVal commandType As CommandType, ByVal commandText As String, ByVal ParamArray commandParameters() As OleDbParameter) As Integer
            Dim cmd As New OleDbCommand(commandText, transaction.Connection)
            Try
                cmd.CommandType = commandType
                cmd.Transaction = transaction
                For Each p As OleDbParameter In commandParameters
                    If p.Value Is Nothing Then
                        p.Value = DBNull.Value
                    End If
                    cmd.Parameters.Add(p)
                Next
                Return cmd.ExecuteNonQuery()
            Finally
                cmd.Parameters.Clear()
                cmd.Dispose()
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Keeps parameter arrays under their command text, so a statement run once per row builds
    ''' its parameters only once.
    ''' </summary>
    Public Class SqlHelperParameterCache

        Private Shared paramCache As New Hashtable

        ''' <summary>
        ''' A copy of the array cached for this text, or Nothing when there is none.
        ''' </summary>
        Public Shared Function GetCachedParameters(ByVal commandText As String) As OleDbParameter()
            Dim cached As OleDbParameter() = CType(paramCache(commandText), OleDbParameter())
            If cached Is Nothing Then
                Return Nothing
            End If
            Dim copy(cached.Length - 1) As OleDbParameter
            For i As Integer = 0 To cached.Length - 1
                copy(i) = New OleDbParameter(cached(i).ParameterName, cached(i).OleDbType, cached(i).Size)
                copy(i).Value = cached(i).Value
            Next
            Return copy
        End Function

        Public Shared Sub CacheParameters(ByVal commandText As String, ByVal ParamArray commandParameters() As OleDbParameter)
            paramCache(commandText) = commandParameters
        End Sub

    End Class

End Namespace
