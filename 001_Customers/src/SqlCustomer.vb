' Maps the M_CUSTOMER table to and from CustmoerInfo objects through positional OleDb parameters.
' It reads a customer by key, inserts and updates single customers, and deletes a customer with
' its dependent rows in other tables. It also imports many rows from a DataSet. Every write opens
' its own OleDbConnection and transaction, commits on success, and on failure rolls back and
' rethrows. Because OleDb binds "?" markers by position, each parameter array must list its values
' in the same order as the columns in its SQL constant. Text columns pass through jp2code before
' they are stored. The first kana of a name is mapped by GetWord_Type to the WORDTYPE group
' number.
Option Strict Off
Option Explicit On 

Imports System.Data.OleDb
Imports System.Windows.Forms

Imports Model_MG_RDORef.Customers.CustmoerInfo
Public Class SqlCustomer : Inherits SqlBasic
    ''' <summary>
    ''' Lists 26 columns and 26 "?" markers (10 + 10 + 6), which GetInsertParameters and InsertItem
    ''' fill by index 0–25 in this order. C_ID is not supplied by this statement.
    ''' </summary>
    Const CON_INSERT_TITEM As String _
    = "insert into M_CUSTOMER" _
    + "(C_KUBUN1,C_KUBUN2,C_KUBUN3" _
    + ",C_BUNRUI1,C_BUNRUI2,C_BUNRUI3" _
    + ",C_STATUS" _
    + ",C_NAME,C_NAME_KANA,C_POSTAL_CODE,C_ADDR" _
    + ",C_ADDR_KANA,C_PHONE,C_FAX,C_EMAIL" _
    + ",C_TANTOU,C_TANTOU_ADDR" _
    + ",C_REGDATE,C_DELDATE" _
    + ",C_SUPPORT_MAN,C_DELETE,C_ACTION,C_SHOW,C_CANEMAIL" _
    + ",C_UPDATE" _
    + ",WORDTYPE)" _
    + "values(?,?,?,?,?,?,?,?,?,?" _
    + ",?,?,?,?,?,?,?,?,?,?" _
    + ",?,?,?,?,?,?)"

    ''' <summary>
    ''' Selects every column, so GetItemByKey depends on the table's physical column order matching
    ''' the ordinals it reads.
    ''' </summary>
    Const CON_GET_ITEM As String = "select * from M_CUSTOMER where C_ID=?"

    ''' <summary>
    ''' Only the name, address and postal code are needed by GetItemByKey2, read at ordinals 0, 1
    ''' and 2 in this order.
    ''' </summary>
    Const CON_GET_ITEM2 As String = "select C_NAME,C_ADDR,C_POSTAL_CODE from M_CUSTOMER where C_ID=?"

    ''' <summary>
    ''' Has 27 markers: the 26 set columns in the same order as the insert, then C_ID last for the
    ''' where clause, matching GetUpParameters index 26.
    ''' </summary>
    Const CON_UPDATE_ITEM As String _
    = "update M_CUSTOMER" _
    + " set C_KUBUN1=?,C_KUBUN2=?,C_KUBUN3=?" _
    + ",C_BUNRUI1=?,C_BUNRUI2=?,C_BUNRUI3=?" _
    + ",C_STATUS=?" _
    + ",C_NAME=?,C_NAME_KANA=?,C_POSTAL_CODE=?,C_ADDR=?" _
    + ",C_ADDR_KANA=?,C_PHONE=?,C_FAX=?,C_EMAIL=?" _
    + ",C_TANTOU=?,C_TANTOU_ADDR=?" _
    + ",C_REGDATE=?,C_DELDATE=?" _
    + ",C_SUPPORT_MAN=?,C_DELETE=?,C_ACTION=?,C_SHOW=?,C_CANEMAIL=?" _
    + ",C_UPDATE=?" _
    + ",WORDTYPE=?" _
    + "  where C_ID=?"

    ''' <summary>
    ''' Each delete below takes the single C_ID marker, and DelCustomerItem runs them all inside one
    ''' transaction.
    ''' </summary>
    Const CON_DELETE_ITEM As String _
    = "delete from M_CUSTOMER where C_ID=? "

    Const CON_DELETE_ITEM_ACTION As String _
    = "delete from T_ACTION where C_ID=? "

    Const CON_DELETE_ITEM_BUSINESSLOG As String _
    = "delete from T_BUSINESSLOG where C_ID=? "

    Const CON_DELETE_ITEM_CALL As String _
    = "delete from T_CALL where C_ID=? "

    Const CON_DELETE_ITEM_VISITLOG As String _
    = "delete from T_VISITLOG where C_ID=? "

    ''' <summary>
    ''' The detail rows are found through a subquery on T_MITSUMORI_H, so this must run before
    ''' CON_DELETE_ITEM_MITSUMORI_H removes those header rows, or the subquery would find nothing.
    ''' </summary>
    Const CON_DELETE_ITEM_MITSUMORI_M As String _
    = "delete from T_MITSUMORI_M where M_NO in(select M_NO from T_MITSUMORI_H where C_ID=?)"
    Const CON_DELETE_ITEM_MITSUMORI_H As String _
    = "delete from T_MITSUMORI_H where C_ID=? "

    ''' <summary>
    ''' The same header/detail rule applies here: run before CON_DELETE_ITEM_SEIKYU_H so the
    ''' subquery can still see the S_NO values.
    ''' </summary>
    Const CON_DELETE_ITEM_SEIKYU_M As String _
    = "delete from T_SEIKYU_M where S_NO in(select S_NO from T_SEIKYU_H where C_ID=?)"
    Const CON_DELETE_ITEM_SEIKYU_H As String _
    = "delete from T_SEIKYU_H where C_ID=? "
#Region "コンストラクタ"
    Public Sub New()
    End Sub
#End Region

#Region "主キーにてデータを得る"
    ''' <summary>
    ''' Returns a fully populated CustmoerInfo for the given C_ID, or Nothing when no row matches;
    ''' only the first row is read.
    ''' </summary>
    Public Function GetItemByKey(ByVal logid As Decimal) As CustmoerInfo
        Dim reader As OleDbDataReader = Nothing
        Dim paramkey As New OleDbParameter("C_ID", OleDbType.Decimal)
        paramkey.Value = logid
        reader = SqlHelper.ExecuteReader(SqlBasic.ProConString, CommandType.Text, CON_GET_ITEM _
                                         , New OleDbParameter() {paramkey})

        Try
            ' Columns 0–8 and 24 are converted without a null check, so a matched row must have
            ' values there or the conversion throws.
            If reader.HasRows Then
                '業体情報が存在する場合
                Dim aItem As New CustmoerInfo
                reader.Read()
                With aItem
                    ' Ordinals 0–25 follow the table order; column 26 (WORDTYPE in the insert
                    ' list) is not read back, so ProWORDTYPE stays unset here.
                    .ProC_ID = CDec(reader.GetValue(0))
                    .ProC_KUBUN1 = CDec(reader.GetValue(1))
                    .ProC_KUBUN2 = CDec(reader.GetValue(2))
                    .ProC_KUBUN3 = CDec(reader.GetValue(3))
                    .ProC_BUNRUI1 = CDec(reader.GetValue(4))
                    .ProC_BUNRUI2 = CDec(reader.GetValue(5))
                    .ProC_BUNRUI3 = CDec(reader.GetValue(6))
                    .ProC_STATUS = CDec(reader.GetValue(7))
                    ' Text columns are trimmed; nullable ones below become "" instead of DBNull so
                    ' callers can treat them as plain strings.
                    .ProC_NAME = reader.GetString(8).Trim
                    If reader.IsDBNull(9) Then
                        .ProC_NAME_KANA = ""
                    Else
                        .ProC_NAME_KANA = reader.GetString(9).Trim
                    End If

                    If reader.IsDBNull(10) Then
                        .ProC_POSTAL_CODE = ""
                    Else
                        .ProC_POSTAL_CODE = reader.GetString(10).Trim
                    End If

                    If reader.IsDBNull(11) Then
                        .ProC_ADDR = ""
                    Else
                        .ProC_ADDR = reader.GetString(11).Trim
                    End If
                    If reader.IsDBNull(12) Then
                        .ProC_ADDR_KANA = ""
                    Else
                        .ProC_ADDR_KANA = reader.GetString(12).Trim
                    End If

                    If reader.IsDBNull(13) Then
                        .ProC_PHONE = ""
                    Else
                        .ProC_PHONE = reader.GetString(13).Trim
                    End If
                    If reader.IsDBNull(14) Then
                        .ProC_FAX = ""
                    Else
                        .ProC_FAX = reader.GetString(14).Trim
                    End If
                    If reader.IsDBNull(15) Then
                        .ProC_EMAIL = ""
                    Else
                        .ProC_EMAIL = reader.GetString(15).Trim
                    End If
                    If reader.IsDBNull(16) Then
                        .ProC_TANTOU = ""
                    Else
                        .ProC_TANTOU = reader.GetString(16).Trim
                    End If
                    If reader.IsDBNull(17) Then
                        .ProC_TANTOU_ADDR = ""
                    Else
                        .ProC_TANTOU_ADDR = reader.GetString(17).Trim
                    End If

                    ' A null date is replaced by the fixed value 1900-01-01 12:00:00, so callers
                    ' test for that date rather than for Nothing.
                    .ProC_REGDATE = If(Not reader.IsDBNull(18), reader.GetDateTime(18), "1900-01-01 12:00:00")
                    .ProC_DELDATE = If(Not reader.IsDBNull(19), reader.GetDateTime(19), "1900-01-01 12:00:00")

                    ' A null numeric flag becomes -1; IIf evaluates both branches, but GetValue on
                    ' a null column just returns DBNull, so this does not throw.
                    .ProC_SUPPORT_MAN = IIf(Not reader.IsDBNull(20), reader.GetValue(20), -1)
                    .ProC_DELETE = IIf(Not reader.IsDBNull(21), reader.GetValue(21), -1)

                    .ProC_ACTION = IIf(Not reader.IsDBNull(22), reader.GetValue(22), -1)
                    .ProC_SHOW = IIf(Not reader.IsDBNull(23), reader.GetValue(23), -1)
                    .ProC_CANEMAIL = CDec(reader.GetValue(24))
                    .ProC_UPDATE = If(Not reader.IsDBNull(25), reader.GetDateTime(25), "1900-01-01 12:00:00")

                End With
                ' The reader is disposed by the Finally block on both the found and not-found
                ' returns.
                Return aItem
            Else
                '取得レコードがない場合
                Return Nothing
            End If
        Finally
                If Not reader Is Nothing Then reader.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' A lighter lookup that fills only ProC_NAME, ProC_ADDR and ProC_POSTAL_CODE. Unlike
    ''' GetItemByKey, values are not trimmed and nulls become a single space " ".
    ''' </summary>
    Public Function GetItemByKey2(ByVal logid As Decimal) As CustmoerInfo
        Dim reader As OleDbDataReader = Nothing
        Dim aItem As New CustmoerInfo
        Dim paramkey As New OleDbParameter("C_ID", OleDbType.Decimal)
        paramkey.Value = logid
        reader = SqlHelper.ExecuteReader(SqlBasic.ProConString, CommandType.Text, CON_GET_ITEM2 _
                                         , New OleDbParameter() {paramkey})

        ' When no row exists the pre-built aItem is discarded and Nothing is returned, so callers
        ' must check for Nothing.
        If reader.HasRows Then
            '業体情報が存在する場合

            reader.Read()
            With aItem
                .ProC_NAME = reader.GetString(0)

                If reader.IsDBNull(1) Then
                    .ProC_ADDR = " "
                Else
                    .ProC_ADDR = reader.GetString(1)
                End If
                If reader.IsDBNull(2) Then
                    .ProC_POSTAL_CODE = " "
                Else
                    .ProC_POSTAL_CODE = reader.GetString(2)
                End If
            End With

            ' The reader is disposed before returning on both branches because this method has no
            ' Try/Finally.
            If Not reader Is Nothing Then
                reader.Dispose()
            End If
            Return aItem
        Else
            '取得レコードがない場合
            If Not reader Is Nothing Then
                reader.Dispose()
            End If
            Return Nothing
        End If
    End Function
#End Region

#Region "データを追加する"
    ''' <summary>
    ''' 業者会社レコード１件を追加する
    ''' </summary>
    ''' <param name="customeritem">追加すべき業者会社情報エンティティ</param>
    ''' <returns>追加に成功ならtrue,失敗ならfalse</returns>
    ''' <remarks>トランザクション処理が必要なため新メソッドを作成</remarks>
    Public Function InsertItem(ByVal customeritem As CustmoerInfo) As Boolean
        ' A null entity is rejected before any connection is opened.
        If customeritem Is Nothing Then
            Throw New ArgumentNullException("customeritem")
        End If

        With customeritem 'めんどうなのでWITH追加201403**************************************
            ' Indexes 0–25 must follow the column order in CON_INSERT_TITEM. For example, index 9
            ' is C_POSTAL_CODE, declared VarChar 8.
            Dim params As OleDbParameter() = GetInsertParameters()
            params(0).Value = .ProC_KUBUN1
            params(1).Value = .ProC_KUBUN2
            params(2).Value = .ProC_KUBUN3
            params(3).Value = .ProC_BUNRUI1
            params(4).Value = .ProC_BUNRUI2
            params(5).Value = .ProC_BUNRUI3
            params(6).Value = .ProC_STATUS
            params(7).Value = .ProC_NAME
            params(8).Value = .ProC_NAME_KANA
            params(9).Value = .ProC_POSTAL_CODE
            params(10).Value = .ProC_ADDR
            params(11).Value = .ProC_ADDR_KANA
            params(12).Value = .ProC_PHONE
            params(13).Value = .ProC_FAX
            params(14).Value = .ProC_EMAIL
            params(15).Value = .ProC_TANTOU
            params(16).Value = .ProC_TANTOU_ADDR
            params(17).Value = .ProC_REGDATE
            params(18).Value = .ProC_DELDATE
            params(19).Value = .ProC_SUPPORT_MAN
            params(20).Value = .ProC_DELETE
            params(21).Value = .ProC_ACTION
            params(22).Value = .ProC_SHOW
            params(23).Value = .ProC_CANEMAIL
            params(24).Value = .ProC_UPDATE
            params(25).Value = .ProWORDTYPE

            Dim cnn As OleDbConnection = Nothing
            ' Each call gets its own connection, which the Finally block disposes whether the
            ' insert commits or fails.
            cnn = New OleDbConnection(SqlBasic.ProConString)
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If

            ' A single insert still runs under an explicit transaction so that SqlHelper executes
            ' against this connection.
            Dim transaction As OleDbTransaction = cnn.BeginTransaction()
            Try
                SqlHelper.ExecuteNonQuery(transaction, CommandType.Text, CON_INSERT_TITEM, params)
                transaction.Commit()
                Return True
            Catch ex As Exception
                ' On any failure the insert is rolled back and the exception is rethrown. Callers
                ' therefore see either True or an exception.
                transaction.Rollback()
                InsertItem = False
                Throw ex
            Finally
                If Not cnn Is Nothing Then
                    cnn.Dispose()
                End If

                cnn = Nothing
            End Try
        End With
    End Function
    ''' <summary>
    ''' pramater定義の取得
    ''' </summary>
    Private Function GetInsertParameters() As OleDbParameter()
        ' params is a fresh local, so the Nothing test always passes and every call builds a new
        ' set of 26 parameter objects that share no state between calls.
        Dim params() As OleDbParameter
        If params Is Nothing Then
            ReDim params(25)
            params(0) = New OleDbParameter("C_KUBUN1", OleDbType.Decimal)
            params(1) = New OleDbParameter("C_KUBUN2", OleDbType.Decimal)
            params(2) = New OleDbParameter("C_KUBUN3", OleDbType.Decimal)
            params(3) = New OleDbParameter("C_BUNRUI1", OleDbType.Decimal)
            params(4) = New OleDbParameter("C_BUNRUI2", OleDbType.Decimal)
            params(5) = New OleDbParameter("C_BUNRUI3", OleDbType.Decimal)
            params(6) = New OleDbParameter("C_STATUS", OleDbType.Decimal)
            ' The VarChar sizes set the declared length of each text parameter, for example 128
            ' for C_NAME and 14 for C_PHONE.
            params(7) = New OleDbParameter("C_NAME", OleDbType.VarChar, 128)
            params(8) = New OleDbParameter("C_NAME_KANA", OleDbType.VarChar, 128)
            params(9) = New OleDbParameter("C_POSTAL_CODE", OleDbType.VarChar, 8)
            params(10) = New OleDbParameter("C_ADDR", OleDbType.VarChar, 256)
            params(11) = New OleDbParameter("C_ADDR_KANA", OleDbType.VarChar, 512)
            params(12) = New OleDbParameter("C_PHONE", OleDbType.VarChar, 14)
            params(13) = New OleDbParameter("C_FAX", OleDbType.VarChar, 14)
            params(14) = New OleDbParameter("C_EMAIL", OleDbType.VarChar, 64)
            params(15) = New OleDbParameter("C_TANTOU", OleDbType.VarChar, 64)
            params(16) = New OleDbParameter("C_TANTOU_ADDR", OleDbType.VarChar, 128)
            params(17) = New OleDbParameter("C_REGDATE", OleDbType.Date)
            params(18) = New OleDbParameter("C_DELDATE", OleDbType.Date)
            params(19) = New OleDbParameter("C_SUPPORT_MAN", OleDbType.Decimal)
            params(20) = New OleDbParameter("C_DELETE", OleDbType.Decimal)
            params(21) = New OleDbParameter("C_ACTION", OleDbType.Decimal)
            params(22) = New OleDbParameter("C_SHOW", OleDbType.Decimal)
            params(23) = New OleDbParameter("C_CANEMAIL", OleDbType.Decimal)
            params(24) = New OleDbParameter("C_UPDATE", OleDbType.Date)
            params(25) = New OleDbParameter("WORDTYPE", OleDbType.Decimal)
        End If
        Return params

    End Function

#End Region

#Region "データを更新する"
    ''' <summary>
    ''' Overwrites every column of the row whose C_ID equals ProC_ID with the entity's values,
    ''' inside its own transaction; a missing key simply updates nothing.
    ''' </summary>
    Public Function UpdateItem(ByVal customeritem As CustmoerInfo) As Boolean
        Dim cnn As OleDbConnection = Nothing
        Dim transaction As OleDbTransaction = Nothing
        If customeritem Is Nothing Then
            Throw New ArgumentNullException("customeritem")
        End If

        Try
            cnn = New OleDbConnection(SqlBasic.ProConString)
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If

            ' The transaction is assigned inside the Try, so it stays Nothing if Open fails; the
            ' Catch checks for that before rolling back.
            transaction = cnn.BeginTransaction()
            Dim cmd As OleDbCommand = New OleDbCommand(CON_UPDATE_ITEM, cnn)
            Dim params As OleDbParameter() = GetUpParameters()
            With customeritem 'めんどうなのでWITH追加201403**************************************
                params(0).Value = .ProC_KUBUN1
                params(1).Value = .ProC_KUBUN2
                params(2).Value = .ProC_KUBUN3
                params(3).Value = .ProC_BUNRUI1
                params(4).Value = .ProC_BUNRUI2
                params(5).Value = .ProC_BUNRUI3
                params(6).Value = .ProC_STATUS
                params(7).Value = .ProC_NAME
                params(8).Value = .ProC_NAME_KANA
                params(9).Value = .ProC_POSTAL_CODE
                params(10).Value = .ProC_ADDR
                params(11).Value = .ProC_ADDR_KANA
                params(12).Value = .ProC_PHONE
                params(13).Value = .ProC_FAX
                params(14).Value = .ProC_EMAIL
                params(15).Value = .ProC_TANTOU
                params(16).Value = .ProC_TANTOU_ADDR
                params(17).Value = .ProC_REGDATE
                params(18).Value = .ProC_DELDATE
                params(19).Value = .ProC_SUPPORT_MAN
                params(20).Value = .ProC_DELETE
                params(21).Value = .ProC_ACTION
                params(22).Value = .ProC_SHOW
                params(23).Value = .ProC_CANEMAIL
                params(24).Value = .ProC_UPDATE
                params(25).Value = .ProWORDTYPE
                ' The last parameter is the key for the where clause, so it must stay at index 26,
                ' after all the set columns.
                params(26).Value = .ProC_ID
            End With
            SqlHelper.ExecuteNonQuery(transaction, CommandType.Text, CON_UPDATE_ITEM, params)
            transaction.Commit()
            Return True
        Catch ex As Exception
            ' Any failure rolls back and is rethrown, so a successful return is always True.
            If Not transaction Is Nothing Then transaction.Rollback()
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
    ''' Builds a fresh 27-element array on each call: the same 26 parameters as the insert, plus
    ''' C_ID.
    ''' </summary>
    Private Function GetUpParameters() As OleDbParameter()
        Dim params2() As OleDbParameter
        If params2 Is Nothing Then
            ReDim params2(26)
            params2(0) = New OleDbParameter("C_KUBUN1", OleDbType.Decimal)
            params2(1) = New OleDbParameter("C_KUBUN2", OleDbType.Decimal)
            params2(2) = New OleDbParameter("C_KUBUN3", OleDbType.Decimal)
            params2(3) = New OleDbParameter("C_BUNRUI1", OleDbType.Decimal)
            params2(4) = New OleDbParameter("C_BUNRUI2", OleDbType.Decimal)
            params2(5) = New OleDbParameter("C_BUNRUI3", OleDbType.Decimal)
            params2(6) = New OleDbParameter("C_STATUS", OleDbType.Decimal)
            params2(7) = New OleDbParameter("C_NAME", OleDbType.VarChar, 128)
            params2(8) = New OleDbParameter("C_NAME_KANA", OleDbType.VarChar, 128)
            params2(9) = New OleDbParameter("C_POSTAL_CODE", OleDbType.VarChar, 8)
            params2(10) = New OleDbParameter("C_ADDR", OleDbType.VarChar, 256)
            params2(11) = New OleDbParameter("C_ADDR_KANA", OleDbType.VarChar, 512)
            params2(12) = New OleDbParameter("C_PHONE", OleDbType.VarChar, 14)

            params2(13) = New OleDbParameter("C_FAX", OleDbType.VarChar, 14)

            params2(14) = New OleDbParameter("C_EMAIL", OleDbType.VarChar, 64)
            params2(15) = New OleDbParameter("C_TANTOU", OleDbType.VarChar, 64)
            params2(16) = New OleDbParameter("C_TANTOU_ADDR", OleDbType.VarChar, 128)
            params2(17) = New OleDbParameter("C_REGDATE", OleDbType.Date)
            params2(18) = New OleDbParameter("C_DELDATE", OleDbType.Date)
            params2(19) = New OleDbParameter("C_SUPPORT_MAN", OleDbType.Decimal)
            params2(20) = New OleDbParameter("C_DELETE", OleDbType.Decimal)
            params2(21) = New OleDbParameter("C_ACTION", OleDbType.Decimal)
            params2(22) = New OleDbParameter("C_SHOW", OleDbType.Decimal)
            params2(23) = New OleDbParameter("C_CANEMAIL", OleDbType.Decimal)
            params2(24) = New OleDbParameter("C_UPDATE", OleDbType.Date)
            params2(25) = New OleDbParameter("WORDTYPE", OleDbType.Decimal)
            params2(26) = New OleDbParameter("C_ID", OleDbType.Decimal)

        End If
        Return params2
    End Function

#End Region
#Region "対応履歴の削除"
    ''' <summary>
    ''' Deletes the customer and all its related rows in nine statements under one transaction, so
    ''' either all of them are removed or none are.
    ''' </summary>
    Public Function DelCustomerItem(ByVal cid As Decimal) As Boolean
        Dim cnn As OleDbConnection = Nothing
        cnn = New OleDbConnection(SqlBasic.ProConString)
        If cnn.State <> ConnectionState.Open Then
            cnn.Open()
        End If

        Dim transaction As OleDbTransaction = cnn.BeginTransaction()
        Try
            Dim paramcid As New OleDbParameter("cid", OleDbType.Decimal)
            paramcid.Value = cid
            ' The same one-value parameter is passed to every statement because each one has
            ' exactly one C_ID marker.
            SqlHelper.ExecuteNonQuery(transaction, CommandType.Text, CON_DELETE_ITEM, New OleDbParameter() {paramcid})
            SqlHelper.ExecuteNonQuery(transaction, CommandType.Text, CON_DELETE_ITEM_ACTION, New OleDbParameter() {paramcid})
            SqlHelper.ExecuteNonQuery(transaction, CommandType.Text, CON_DELETE_ITEM_BUSINESSLOG, New OleDbParameter() {paramcid})
            SqlHelper.ExecuteNonQuery(transaction, CommandType.Text, CON_DELETE_ITEM_CALL, New OleDbParameter() {paramcid})

            SqlHelper.ExecuteNonQuery(transaction, CommandType.Text, CON_DELETE_ITEM_VISITLOG, New OleDbParameter() {paramcid})
            ' Each detail-table delete runs before its header-table delete, because the detail
            ' delete finds its rows through the header rows that still carry this C_ID.
            SqlHelper.ExecuteNonQuery(transaction, CommandType.Text, CON_DELETE_ITEM_MITSUMORI_M, New OleDbParameter() {paramcid})
            SqlHelper.ExecuteNonQuery(transaction, CommandType.Text, CON_DELETE_ITEM_MITSUMORI_H, New OleDbParameter() {paramcid})
            SqlHelper.ExecuteNonQuery(transaction, CommandType.Text, CON_DELETE_ITEM_SEIKYU_M, New OleDbParameter() {paramcid})
            SqlHelper.ExecuteNonQuery(transaction, CommandType.Text, CON_DELETE_ITEM_SEIKYU_H, New OleDbParameter() {paramcid})


            transaction.Commit()
            Return True
        Catch ex As Exception
            ' A failure in any of the nine statements rolls back all of them and rethrows.
            transaction.Rollback()
            DelCustomerItem = False
            Throw ex
        Finally
            If Not cnn Is Nothing Then
                cnn.Dispose()
            End If

            cnn = Nothing
        End Try
    End Function
#End Region

#Region "客先データをインポートする"
    ''' <summary>
    ''' Imports rows from Tables(0) of dst_customer using three caller-built commands. addcmd
    ''' inserts a new customer, upcmdname updates a customer matched by name, and upcmdcid updates a
    ''' customer matched by C_ID. Column 0 of each row decides the path. Column index holds the
    ''' company name. All writes share one transaction.
    ''' </summary>
    Public Function InsertItems(ByVal dst_customer As DataSet, ByVal addcmd As OleDbCommand, ByVal upcmdname As OleDbCommand, ByVal upcmdcid As OleDbCommand, ByVal index As Integer, ByRef pBar1 As ProgressBar, ByVal mbln As Boolean) As Boolean
        Dim strname As String
        Dim obj As ChangeKana.Ckana
        Dim rtn As Boolean = False
        If dst_customer Is Nothing Then
            Throw New ArgumentNullException("dst_customer")
        End If


        Dim cnn As OleDbConnection = New OleDbConnection(ProConString)


        If cnn.State <> ConnectionState.Open Then
            cnn.Open()
        End If


        ' The three commands are bound to this connection and transaction, so one failure anywhere
        ' rolls back the whole import.
        Dim tran As OleDbTransaction = cnn.BeginTransaction()


        Dim tableCount As Integer
        Try

            upcmdname.Connection = cnn
            upcmdname.Transaction = tran

            addcmd.Connection = cnn
            addcmd.Transaction = tran

            upcmdcid.Connection = cnn
            upcmdcid.Transaction = tran

            obj = New ChangeKana.CkanaClass
            '**************ここから20140903仮パラ配列
            Dim paramsort As New ArrayList
            Dim param As OleDbParameter
            Dim i As Integer

            For i = 0 To upcmdname.Parameters.Count - 1
                param = New OleDbParameter
                param.Value = upcmdname.Parameters(i).Value
                paramsort.Add(param)
            Next

            Dim paramsort2 As New ArrayList
            For i = 0 To addcmd.Parameters.Count - 1
                param = New OleDbParameter
                param.Value = addcmd.Parameters(i).Value
                paramsort2.Add(param)
            Next

            Dim paramsort3 As New ArrayList
            For i = 0 To upcmdcid.Parameters.Count - 1
                param = New OleDbParameter
                param.Value = upcmdcid.Parameters(i).Value
                paramsort3.Add(param)
            Next

            ' The progress bar counts rows from 0 to Rows.Count - 1 and advances one step per
            ' written row.
            Dim dst_table As DataTable = dst_customer.Tables(0)
            pBar1.Minimum = 0
            pBar1.Maximum = dst_table.Rows.Count - 1
            pBar1.Value = 0
            pBar1.Step = 1
            Dim num As Integer = 0 '0
            ' When mbln is True the first row is skipped, for example a header line in the import
            ' file.
            If mbln = True Then '新規のみの場合は１行目をカットする
                num = 1
            End If
            For tableCount = num To dst_table.Rows.Count - 1
                ' A "*" in column 0 marks a row matched by name; any other value is taken as the
                ' C_ID and goes to upcmdcid.
                If dst_table.Rows(tableCount)(0) = "*" Then
                    strname = dst_table.Rows.Item(tableCount).Item(index)

                    Dim parame As OleDbParameter
                    parame = New OleDbParameter("C_NAME_OLD", OleDbType.VarChar, 128)
                    parame.Value = jp2code(dst_table.Rows(tableCount).Item(index))
                    ' The name is encoded with jp2code before the lookup, so it matches names
                    ' stored in encoded form by this import.
                    If WetherExist("select C_NAME from M_CUSTOMER where C_NAME=?", _
                                   New OleDbParameter() {parame}) = True Then
                        '会社名があればともにUpdate処理へ
                        '修正2014.5************新規と顧客名が同じ
                        'updatecommand
                        For i = 0 To paramsort.Count - 1
                            ' Restores the saved defaults before the cells are copied in.
                            upcmdname.Parameters(i).Value = DirectCast(paramsort(i), OleDbParameter).Value
                        Next
                        Dim j As Integer
                        ' Row cells are offset by one from parameters because column 0 holds the
                        ' marker. For example, with 5 parameters, cells 1–4 fill parameters 0–3,
                        ' and after the loop j = 4, the last parameter.
                        For j = 0 To upcmdname.Parameters.Count - 2
                            If dst_table.Rows(tableCount).Item(j + 1) <> "" Then

                                Dim jch As String = upcmdname.Parameters(j).ParameterName
                                ' Only these six text columns are encoded with jp2code; other
                                ' values are copied as they are, and empty cells are skipped.
                                If jch = "C_NAME" _
                                Or jch = "C_NAME_KANA" _
                                Or jch = "C_ADDR" _
                                Or jch = "C_ADDR_KANA" _
                                Or jch = "C_TANTOU" _
                                Or jch = "C_TANTOU_ADDR" Then
                                    upcmdname.Parameters(j).Value = jp2code(dst_table.Rows(tableCount).Item(j + 1))
                                Else

                                    upcmdname.Parameters(j).Value = dst_table.Rows(tableCount).Item(j + 1)
                                End If
                            End If
                        Next

                        ' j now equals Parameters.Count - 1, so the where-clause parameter
                        ' receives the encoded name from column index.
                        upcmdname.Parameters(j).Value = jp2code(dst_table.Rows(tableCount).Item(index))
                        upcmdname.ExecuteNonQuery()
                        pBar1.PerformStep()

                    Else

                        'insertcommand
                        '*****文字コードは漢字が入ってくる可能性がある
                        '新規は上記以外exeに改造 201409
                        For i = 0 To paramsort2.Count - 1
                            ' The insert path uses the same restore-then-fill pattern. The last
                            ' parameter (j = Count - 1 after the loop) is left for the WORDTYPE
                            ' value.
                            addcmd.Parameters(i).Value = DirectCast(paramsort2(i), OleDbParameter).Value
                        Next
                        Dim j As Integer

                        For j = 0 To addcmd.Parameters.Count - 2
                            If dst_table.Rows(tableCount).Item(j + 1) <> "" Then
                                Dim jch As String = addcmd.Parameters(j).ParameterName
                                If jch = "C_NAME" _
                                Or jch = "C_NAME_KANA" _
                                Or jch = "C_ADDR" _
                                Or jch = "C_ADDR_KANA" _
                                Or jch = "C_TANTOU" _
                                Or jch = "C_TANTOU_ADDR" Then

                                    addcmd.Parameters(j).Value = jp2code(dst_table.Rows(tableCount).Item(j + 1))

                                Else
                                    addcmd.Parameters(j).Value = dst_table.Rows(tableCount).Item(j + 1)
                                End If
                            End If
                        Next
                            '作成ロジック
                            '　入ってくる頭がカナの場合

                        Dim result As String = obj.GetConversion(dst_table.Rows(tableCount).Item(index), _
                                                                 pBar1.Handle.ToInt32())

                        ' The conversion result is turned into katakana, and its first character
                        ' picks the group. For example, a result starting with "ｶ" gives 2.
                        Dim rr As String = StrConv(result, VbStrConv.Katakana)
                        If rr.Trim.Length > 0 Then
                            addcmd.Parameters(j).Value = GetWord_Type(rr.Trim.Substring(0, 1))
                        Else
                            ' An empty conversion result stores group 12, the same group used for
                            ' unmatched characters.
                            addcmd.Parameters(j).Value = 12

                        End If
                        '入った頭のindex検索

                        addcmd.ExecuteNonQuery()
                        pBar1.PerformStep()
                    End If

                Else
                    'updatecommand
                    For i = 0 To paramsort3.Count - 1
                        ' Updates by C_ID reuse the saved defaults of upcmdcid in the same way.
                        upcmdcid.Parameters(i).Value = DirectCast(paramsort3(i), OleDbParameter).Value
                    Next
                    Dim j As Integer
                    Dim strwo As String
                    ' Here upcmdcid is expected to end with WORDTYPE and then C_ID. The loop fills
                    ' cells up to Count - 3, so afterwards j = Count - 2 is the WORDTYPE slot and
                    ' j + 1 is the key.
                    If index <> -1 Then '再作成 20140408

                        For j = 0 To upcmdcid.Parameters.Count - 3
                            If dst_table.Rows(tableCount).Item(j + 1) <> "" Then
                                strwo = CType(dst_table.Rows(tableCount).Item(j + 1), String)
                                Dim jch As String = upcmdcid.Parameters(j).ParameterName
                                If jch = "C_NAME" _
                                Or jch = "C_NAME_KANA" _
                                Or jch = "C_ADDR" _
                                Or jch = "C_ADDR_KANA" _
                                Or jch = "C_TANTOU" _
                                Or jch = "C_TANTOU_ADDR" Then

                                    upcmdcid.Parameters(j).Value = jp2code(dst_table.Rows(tableCount).Item(j + 1))


                                Else
                                    upcmdcid.Parameters(j).Value = dst_table.Rows(tableCount).Item(j + 1)
                                End If
                            End If
                        Next

                        Dim result As String = obj.GetConversion(dst_table.Rows(tableCount).Item(index), _
                                                                 pBar1.Handle.ToInt32())

                        ' The conversion result replaces the name cell in the caller's DataTable,
                        ' so dst_customer is changed by the import.
                        dst_table.Rows(tableCount).Item(index) = result
                        Dim rr As String = StrConv(result, VbStrConv.Katakana)
                        If rr.Trim.Length > 0 Then
                            upcmdcid.Parameters(j).Value = GetWord_Type(rr.Trim.Substring(0, 1))
                        Else
                            upcmdcid.Parameters(j).Value = 12

                        End If
                        ' Column 0 holds the C_ID for non-"*" rows and feeds the where clause.
                        upcmdcid.Parameters(j + 1).Value = dst_table.Rows(tableCount).Item(0)

                    Else
                        ' With index = -1 no WORDTYPE is computed, so the loop fills up to Count -
                        ' 2 and j = Count - 1 is the C_ID parameter.
                        For j = 0 To upcmdcid.Parameters.Count - 2
                            If dst_table.Rows(tableCount).Item(j + 1) <> "" Then
                                Dim jch As String = upcmdcid.Parameters(j).ParameterName
                                If jch = "C_NAME" _
                                Or jch = "C_NAME_KANA" _
                                Or jch = "C_ADDR" _
                                Or jch = "C_ADDR_KANA" _
                                Or jch = "C_TANTOU" _
                                Or jch = "C_TANTOU_ADDR" Then

                                    upcmdcid.Parameters(j).Value = jp2code(dst_table.Rows(tableCount).Item(j + 1))


                                Else
                                    upcmdcid.Parameters(j).Value = dst_table.Rows(tableCount).Item(j + 1)
                                End If
                            End If
                        Next

                        upcmdcid.Parameters(j).Value = dst_table.Rows(tableCount).Item(0)
                    End If

                    upcmdcid.ExecuteNonQuery()
                    pBar1.PerformStep()
                End If
                ' Lets the form repaint the progress bar and handle input between rows of a long
                ' import.
                System.Windows.Forms.Application.DoEvents()
            Next tableCount

            dst_table = Nothing
            ' The commit happens only after every row has been written; nothing is visible to
            ' other connections before this.
            tran.Commit()
            rtn = True
        Catch ex As Exception
            ' Any row failure rolls back all rows written so far and rethrows, so the method
            ' returns True or throws.
            tran.Rollback()
            rtn = False
            Throw ex

        Finally

            If Not cnn Is Nothing Then
                cnn.Dispose()
            End If
            cnn = Nothing
            obj = Nothing
        End Try
        Return rtn

    End Function
    '20140504
    Public Function GetWord_Type(ByVal firstchar As String) As Decimal
        ' Maps one character to a group number from 1 to 12 by its kana row, accepting hiragana,
        ' full-width katakana and half-width katakana. For example, "ス" gives 3 and "ン" gives 11.
        Select Case firstchar
            ' Small kana, long marks, Latin letters, digits and kanji fall through to Case Else
            ' and give 12.
            Case "あ", "い", "う", "え", "お", "ア", "イ", "ウ", "エ", "オ" _
                , "ｱ", "ｲ", "ｳ", "ｴ", "ｵ"

                Return 1
            Case "か", "き", "く", "け", "こ", "カ", "キ", "ク", "ケ", "コ" _
                , "が", "ぎ", "ぐ", "げ", "ご", "ガ", "ギ", "グ", "ゲ", "ゴ" _
                , "ｶ", "ｷ", "ｸ", "ｹ", "ｺ" _
                , "ｶﾞ", "ｷﾞ", "ｸﾞ", "ｹﾞ", "ｺﾞ"
                Return 2
            Case "さ", "し", "す", "せ", "そ", "サ", "シ", "ス", "セ", "ソ" _
             , "ざ", "じ", "ず", "ぜ", "ぞ", "ザ", "ジ", "ズ", "ゼ", "ゾ" _
            , "ｻ", "ｼ", "ｽ", "ｾ", "ｿ" _
            , "ｻﾞ", "ｼﾞ", "ｽﾞ", "ｾﾞ", "ｿﾞ"
                Return 3
            Case "た", "ち", "つ", "て", "と", "タ", "チ", "ツ", "テ", "ト" _
                , "だ", "ぢ", "づ", "で", "ど", "ダ", "ヂ", "ヅ", "デ", "ド" _
                , "ﾀ", "ﾁ", "ﾂ", "ﾃ", "ﾄ" _
                , "ﾀﾞ", "ﾁﾞ", "ﾂﾞ", "ﾃﾞ", "ﾄﾞ"
                Return 4
            Case "な", "に", "ぬ", "ね", "の", "ナ", "ニ", "ヌ", "ネ", "ノ" _
                , "ﾅ", "ﾆ", "ﾇ", "ﾈ", "ﾉ"
                Return 5
            Case "は", "ひ", "ふ", "へ", "ほ", "ハ", "ヒ", "フ", "ヘ", "ホ" _
                , "ば", "び", "ぶ", "べ", "ぼ", "ぱ", "ぴ", "ぷ", "ぺ", "ぽ" _
                , "バ", "ビ", "ブ", "ベ", "ボ", "パ", "ピ", "プ", "ペ", "ポ" _
                , "ﾊ", "ﾋ", "ﾌ", "ﾍ", "ﾎ" _
                , "ﾊﾞ", "ﾋﾞ", "ﾌﾞ", "ﾍﾞ", "ﾎﾞ" _
                , "ﾊﾟ", "ﾋﾟ", "ﾌﾟ", "ﾍﾟ", "ﾎﾟ"
                Return 6
            Case "ま", "み", "む", "め", "も", "マ", "ミ", "ム", "メ", "モ" _
                , "ﾏ", "ﾐ", "ﾑ", "ﾒ", "ﾓ"
                Return 7
            Case "や", "ゆ", "よ", "ヤ", "ユ", "ヨ" _
                , "ﾔ", "ﾕ", "ﾖ"
                Return 8
            Case "ら", "り", "る", "れ", "ろ", "ラ", "リ", "ル", "レ", "ロ" _
                , "ﾗ", "ﾘ", "ﾙ", "ﾚ", "ﾛ"
                Return 9
            Case "わ", "を", "ワ", "ヲ" _
                , "ﾜ", "ｦ"
                Return 10
            Case "ん", "ン" _
                , "ﾝ"
                Return 11
            Case Else
                Return 12
        End Select
    End Function


    '20140409
    Function jp2code(ByVal CodeStr)
        ' Replaces each full-width voiced or semi-voiced katakana in the list, and ヴ, with a fixed
        ' ASCII token starting with "j". For example, "ガス" becomes "j30ACス". Hiragana and
        ' half-width kana are left unchanged.
        Dim CNV
        ' The tokens contain no katakana, so the order of these Replace calls does not change the
        ' result.
        CNV = Replace(CodeStr, "ガ", "j30AC")
        CNV = Replace(CNV, "ギ", "j30AE")
        CNV = Replace(CNV, "グ", "j30B0")
        CNV = Replace(CNV, "ゲ", "j30B2")
        CNV = Replace(CNV, "ゴ", "j30B4")

        CNV = Replace(CNV, "ザ", "j30B6")
        CNV = Replace(CNV, "ジ", "j30B8")
        CNV = Replace(CNV, "ズ", "j30BA")
        CNV = Replace(CNV, "ゼ", "j30BC")
        CNV = Replace(CNV, "ゾ", "j30BE")

        CNV = Replace(CNV, "ダ", "j30C0")
        CNV = Replace(CNV, "ヂ", "j30C2")
        CNV = Replace(CNV, "ヅ", "j30C5")
        CNV = Replace(CNV, "デ", "j30C7")
        CNV = Replace(CNV, "ド", "j30C9")

        CNV = Replace(CNV, "バ", "j30D0")
        CNV = Replace(CNV, "ビ", "j30D3")
        CNV = Replace(CNV, "ブ", "j30D6")
        CNV = Replace(CNV, "ベ", "j30D9")
        CNV = Replace(CNV, "ボ", "j30DC")

        CNV = Replace(CNV, "パ", "j30D1")
        CNV = Replace(CNV, "ピ", "j30D4")
        CNV = Replace(CNV, "プ", "j30D7")
        CNV = Replace(CNV, "ペ", "j30DA")
        CNV = Replace(CNV, "ポ", "j30DD")

        CNV = Replace(CNV, "ヴ", "j30F4")

        ' CodeStr and the return value are untyped, which Option Strict Off allows, so any value
        ' that Replace accepts can be passed in, including DataRow cells.
        Return CNV

    End Function

#End Region

End Class
