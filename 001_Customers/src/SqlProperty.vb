' Reads, inserts, updates and deletes rows of the M_PROPERTY table, where each row is identified
' by the pair CATEGORY_NO and INNER_NO. All SQL uses positional ? placeholders, so OleDb binds
' parameters by the order they are added, not by their names. A read maps the row onto a
' PropertyInfo. Insert and update each open their own connection from ProConString and run one
' statement inside a transaction, while delete goes through the inherited execute helper.
Imports System.Data.OleDb
Public Class SqlProperty
    Inherits SqlBasic

    ''' <summary>
    ''' DISP_FLG is not in the column list, so an inserted item's ProDISP_FLG is never written by
    ''' InsertItem.
    ''' </summary>
    Private Const CON_INSERT_TITEM = "insert into M_PROPERTY(CATEGORY_NO,CATEGORY,INNER_NO,SORT_NO,P_VAL,C_UPDATE) values(?,?,?,?,?,?)"
    Private Const CON_GET_ITEM = "select CATEGORY_NO,CATEGORY,INNER_NO,SORT_NO,P_VAL,DISP_FLG,C_UPDATE from M_PROPERTY where CATEGORY_NO=? AND INNER_NO=? "
    Private Const CON_UPDATE_ITEM = "update M_PROPERTY set SORT_NO=?,P_VAL=?,DISP_FLG=?,C_UPDATE=? where CATEGORY_NO=? and INNER_NO=? "
    Private Const CON_DELETE = "delete from M_PROPERTY where  CATEGORY_NO=? and INNER_NO=? "

    ''' <summary>
    ''' When no row matches, this returns a freshly constructed PropertyInfo that was never filled,
    ''' rather than Nothing.
    ''' </summary>
    Public Function GetItemByKey(ByVal category_no As Decimal, ByVal inner_no As Decimal) As PropertyInfo

        Dim drData As OleDb.OleDbDataReader = Nothing
        Dim rslt As New PropertyInfo
        Dim prmINNER_NO As OleDbParameter
        Dim prmCAEGORY_NO As OleDbParameter

        prmCAEGORY_NO = New OleDbParameter("category_no", OleDbType.Decimal) With _
                    {.Value = category_no}
        prmINNER_NO = New OleDbParameter("inner_no", OleDbType.Decimal) With _
                    {.Value = inner_no}

        ' The parameters are passed as category then inner, matching the order of the two
        ' placeholders in CON_GET_ITEM.
        drData = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM, _
                 prmCAEGORY_NO, prmINNER_NO)

        Try
            If drData.HasRows = True Then
                ' Only the first row is read, so the key pair is treated as identifying at most
                ' one row.
                drData.Read()
                With rslt
                    .ProCATEGORY_NO = CDec(drData.GetValue(0))
                    ' GetString throws on a database NULL, so CATEGORY and P_VAL must be non-null
                    ' here; only C_UPDATE is null-checked.
                    .ProCATEGORY = drData.GetString(1).Trim
                    .ProINNER_NO = CDec(drData.GetValue(2))
                    .ProSORT_NO = CDec(drData.GetValue(3))
                    .ProP_VAL = drData.GetString(4).Trim
                    .ProDISP_FLG = CType(drData.GetValue(5), Boolean)
                    ' A NULL C_UPDATE is replaced with 1900-01-01, so callers see a fixed early
                    ' date instead of an error.
                    .ProUPDATE = If(drData.IsDBNull(6) = False, drData.GetDateTime(6), CDate("1900-01-01"))
                End With
            End If

        Finally
            If Not drData Is Nothing Then
                drData.Dispose()
            End If
        End Try

        Return rslt

    End Function

    ''' <summary>
    ''' This returns True whenever execute does not throw, including when no row matched the key.
    ''' Any failure reaches the caller as an exception.
    ''' </summary>
    Public Function DelItem(ByVal category As Decimal, ByVal inner As Decimal) As Boolean
        Try

            Dim prmCATEGORY_NO As New OleDbParameter("CATEGORY_NO", OleDbType.Decimal) With _
                             {.Value = category}
            Dim prmINNER_NO As New OleDbParameter("INNER_NO", OleDbType.Decimal) With _
                            {.Value = inner}

            Call execute(CON_DELETE, prmCATEGORY_NO, prmINNER_NO)

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' The six parameters are added in exactly the order of CON_INSERT_TITEM's placeholders, and
    ''' reordering them would write values into the wrong columns.
    ''' </summary>
    Public Function InsertItem(ByVal propertyitem As PropertyInfo) As Boolean
        Dim cn As OleDbConnection = New OleDbConnection(ProConString)
        Dim cm As OleDbCommand = New OleDbCommand(CON_INSERT_TITEM, cn)
        Dim tran As OleDb.OleDbTransaction = Nothing
        Dim param As OleDbParameter

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' The transaction covers the single insert, so a failed ExecuteNonQuery is rolled back
            ' before the exception is rethrown.
            tran = cn.BeginTransaction
            With propertyitem

                param = New OleDbParameter("CATEGORY_NO", OleDbType.Decimal) With _
                    {.Value = propertyitem.ProCATEGORY_NO}
                cm.Parameters.Add(param)

                param = New OleDbParameter("CATEGORY", OleDbType.LongVarChar) With _
                   {.Value = propertyitem.ProCATEGORY}
                cm.Parameters.Add(param)

                param = New OleDbParameter("INNER_NO", OleDbType.Decimal) With _
                    {.Value = propertyitem.ProINNER_NO}
                cm.Parameters.Add(param)

                param = New OleDbParameter("SORT_NO", OleDbType.Decimal) With _
                    {.Value = propertyitem.ProSORT_NO}
                cm.Parameters.Add(param)

                param = New OleDbParameter("P_VAL", OleDbType.LongVarChar) With _
                    {.Value = propertyitem.ProP_VAL}
                cm.Parameters.Add(param)


                param = New OleDbParameter("update", OleDbType.Date) With _
                    {.Value = propertyitem.ProUPDATE}
                cm.Parameters.Add(param)

            End With


            cm.Transaction = tran
            cm.ExecuteNonQuery()

            tran.Commit()
            Return True

        Catch ex As Exception
            ' After the rollback the exception is rethrown, so callers get the exception rather
            ' than a False result.
            If tran IsNot Nothing Then tran.Rollback()
            InsertItem = False
            Throw ex

        Finally
            ' Disposing the connection in Finally closes it on both the success path and the
            ' failure path.
            If Not cn Is Nothing Then cn.Dispose()
            cn = Nothing

        End Try

    End Function

    ''' <summary>
    ''' The parameters follow CON_UPDATE_ITEM's order: the four SET values first (SORT_NO, P_VAL,
    ''' DISP_FLG, C_UPDATE), then the two WHERE keys. For example, swapping the key pair with the
    ''' SET values would match rows by the sort number.
    ''' </summary>
    Public Function UpdateItem(ByVal propertyitem As PropertyInfo) As Boolean

        Dim cn As OleDbConnection = New OleDbConnection(ProConString)
        Dim cm As OleDbCommand = New OleDbCommand(CON_UPDATE_ITEM, cn)
        Dim tran As OleDb.OleDbTransaction = Nothing
        Dim param As OleDbParameter

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            tran = cn.BeginTransaction

            With propertyitem

                param = New OleDbParameter("SORT_NO", OleDbType.Decimal) With _
                    {.Value = propertyitem.ProSORT_NO}
                cm.Parameters.Add(param)

                param = New OleDbParameter("P_VAL", OleDbType.LongVarChar) With _
                    {.Value = propertyitem.ProP_VAL}
                cm.Parameters.Add(param)

                param = New OleDbParameter("DISP_FLG", OleDbType.Boolean) With _
                    {.Value = propertyitem.ProDISP_FLG}
                cm.Parameters.Add(param)

                param = New OleDbParameter("update", OleDbType.Date) With _
                    {.Value = propertyitem.ProUPDATE}
                cm.Parameters.Add(param)

                param = New OleDbParameter("CATEGORY_NO", OleDbType.Decimal) With _
                   {.Value = propertyitem.ProCATEGORY_NO}
                cm.Parameters.Add(param)

                param = New OleDbParameter("INNER_NO", OleDbType.Decimal) With _
                   {.Value = propertyitem.ProINNER_NO}
                cm.Parameters.Add(param)

            End With

            ''''DB処理はここ以降に記載'''
            cm.Transaction = tran
            ' The affected row count is not checked, so a key pair matching no row still commits
            ' and returns True.
            cm.ExecuteNonQuery()

            tran.Commit()
            Return True

        Catch ex As Exception
            If tran IsNot Nothing Then tran.Rollback()
            UpdateItem = False
            Throw ex

        Finally

            If Not cn Is Nothing Then cn.Dispose()
            cn = Nothing

        End Try

    End Function

End Class
