' Reads and writes rows of the tax-rate table M_TAX over OLE DB, keyed by TAX_ID. GetItemByKey
' maps one row into a TaxInfo. InsertItem, UpdateItem and DelAaxitem each open their own
' connection from ProConString and run one statement through SqlHelper.ExecuteNonQuery inside a
' transaction. Each commits on success, or rolls back and rethrows on error. GetInsertParameters
' and GetUpParameters build fresh parameter arrays whose order must match the ? placeholders of
' the matching SQL constant.
Imports System.Data.OleDb

Public Class SqlTax
    Inherits SqlBasic

#Region "SQLコマンド"
    ''' <summary>
    ''' TAX_ID is not in the column list, so the insert does not set it.
    ''' </summary>
    Private Const CON_INSERT_TITEM As String = "insert into M_TAX(TAX_NAME,TAX,TAX_SDATE,TAX_EDATE,C_UPDATE) values(?,?,?,?,?)"
    Private Const CON_GET_ITEM As String = "select TAX_ID,TAX_NAME,TAX,TAX_SDATE,TAX_EDATE,C_UPDATE from M_TAX where TAX_ID=?"
    ''' <summary>
    ''' TAX_ID is the last placeholder, so it must also be the last parameter in GetUpParameters.
    ''' </summary>
    Private Const CON_UPDATE_ITEM As String = "update M_TAX set TAX_NAME=?,TAX=?,TAX_SDATE=?,TAX_EDATE=?,C_UPDATE=? where TAX_ID=?"
    Private Const CON_DELETE_ITEM As String = "delete from M_TAX where TAX_ID=? "

#End Region
    ''' <summary>主キーで該当のレコードの内容を取得します</summary>

    Public Function GetItemByKey(ByVal taxid As Decimal) As TaxInfo
        Dim tax_item As TaxInfo
        Dim dr As OleDbDataReader = Nothing
        Dim pm As OleDbParameter

        pm = New OleDbParameter("TAX_ID", OleDbType.Decimal)
        pm.Value = taxid
        Try
            dr = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM, pm)
            ' When no row matches, tax_item is never assigned and the method returns Nothing, so
            ' callers must check for it.
            If dr.HasRows Then
                tax_item = New TaxInfo
                dr.Read()
                With tax_item
                    .ProTAX_ID = CDec(dr.GetValue(0))
                    .ProTAX_NAME = CStr(dr.GetValue(1))
                    ' This value is assigned as the reader returns it, with no explicit
                    ' conversion.
                    .ProTAX = dr.GetValue(2)
                    ' The start and end dates must be non-NULL, because GetDateTime throws on a
                    ' NULL value.
                    .ProTAX_SDATE = dr.GetDateTime(3)
                    .ProTAX_EDATE = dr.GetDateTime(4)
                    ' A NULL update time becomes 1900-01-01.
                    .ProC_UPDATE = If(Not dr.IsDBNull(5), dr.GetDateTime(5), New DateTime(1900, 1, 1))
                End With
            End If
        Finally
            If Not dr Is Nothing Then
                dr.Dispose()
            End If
        End Try
        Return tax_item
    End Function

 
    ''' <summary>レコードを追加する</summary>
    Public Function InsertItem(ByVal taxitem As TaxInfo) As Boolean
        If taxitem Is Nothing Then
            Throw New ArgumentNullException("taxitem")
        End If

        Dim param As OleDbParameter()
        ' A fresh array is built on each call, so repeated calls do not share parameter values.
        param = GetInsertParameters()


        With taxitem
            param(0).Value = .ProTAX_NAME
            param(1).Value = .ProTAX
            ' .Date drops the time of day, so a start of 15:30 on some day is stored as midnight
            ' of that day; the end date is handled the same way.
            param(2).Value = .ProTAX_SDATE.Date
            param(3).Value = .ProTAX_EDATE.Date
            param(4).Value = .ProC_UPDATE

        End With
        Dim cnn As New OleDbConnection(ProConString)
        If cnn.State <> ConnectionState.Open Then
            cnn.Open()
        End If

        ' Even a single statement runs in a transaction, so the Catch block can roll it back on
        ' failure before rethrowing to the caller.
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
    ''' The order matches CON_INSERT_TITEM: name, rate, start date, end date, update time.
    ''' </summary>
    Private Function GetInsertParameters() As OleDbParameter()
        Return New OleDbParameter() _
        {
        New OleDbParameter("TAX_NAME", OleDbType.Char), _
        New OleDbParameter("TAX", OleDbType.Double), _
        New OleDbParameter("TAX_SDATE", OleDbType.Date), _
        New OleDbParameter("TAX_EDATE", OleDbType.Date), _
        New OleDbParameter("C_UPDATE", OleDbType.Date)
        }
    End Function


    ''' <summary>レコードの内容を更新する</summary>
    Public Function UpdateItem(ByVal taxitem As TaxInfo) As Boolean

        If taxitem Is Nothing Then
            Throw New ArgumentNullException("taxitem")
        End If

        Dim param As OleDbParameter()
        param = GetUpParameters()

        With taxitem
            param(0).Value = .ProTAX_NAME
            param(1).Value = .ProTAX
            param(2).Value = .ProTAX_SDATE.Date
            param(3).Value = .ProTAX_EDATE.Date
            param(4).Value = .ProC_UPDATE
            ' ProTAX_ID fills the where-clause placeholder, while the five values before it fill
            ' the set list.
            param(5).Value = .ProTAX_ID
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

    ''' <summary>
    ''' This has the same five parameters as GetInsertParameters, plus TAX_ID at the end for the
    ''' where clause.
    ''' </summary>
    Private Function GetUpParameters() As OleDbParameter()
        Return New OleDbParameter() _
        {
       New OleDbParameter("TAX_NAME", OleDbType.Char), _
        New OleDbParameter("TAX", OleDbType.Double), _
        New OleDbParameter("TAX_SDATE", OleDbType.Date), _
        New OleDbParameter("TAX_EDATE", OleDbType.Date), _
        New OleDbParameter("C_UPDATE", OleDbType.Date), _
         New OleDbParameter("TAX_ID", OleDbType.Decimal)
        }
    End Function

    ''' <summary>
    ''' Deletes the row with tax_id. It returns True once committed, even when no row matched,
    ''' because the affected row count is not checked.
    ''' </summary>
    Public Function DelAaxitem(ByVal tax_id As Decimal) As Boolean

        Dim cnn As New OleDbConnection(ProConString)
        If cnn.State <> ConnectionState.Open Then
            cnn.Open()
        End If

        Dim param As OleDbParameter
        Dim trn As OleDbTransaction = cnn.BeginTransaction()

        Try
            param = New OleDbParameter("TAX_ID", OleDbType.Decimal)
            param.Value = tax_id
            SqlHelper.ExecuteNonQuery(trn, CommandType.Text, CON_DELETE_ITEM, param)
            trn.Commit()
            Return True
        Catch ex As Exception
            trn.Rollback()
            DelAaxitem = False
            Throw ex
        Finally
            If Not cnn Is Nothing Then
                cnn.Dispose()
            End If
            cnn = Nothing
        End Try
    End Function

End Class
