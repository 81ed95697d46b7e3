' Reads and writes product rows in the M_PRODUCT table through OleDb commands whose "?"
' placeholders are bound by position, so each method must add its parameters in the same order as
' the placeholders in its SQL text. New item numbers come from a counter row in M_SYSTEM, and that
' counter is updated on the same connection and transaction as the product insert, so both are
' committed or rolled back together. InsertItems runs a bulk import from a DataSet: rows are
' either inserted with the next free number or used to update existing items, and the counter is
' then written once. After that import, upkake recomputes KAKE for every product from BAIKA and
' TEIKA, rounding through GetDataAfterFraction with a mode read from M_SYSTEM.
Imports System.Data.OleDb
Public Class SqlProduct
    Inherits SqlBasic
    ''' <summary>
    ''' Fourteen placeholders in column order, and InsertItem adds its parameters in exactly this
    ''' order.
    ''' </summary>
    Const CON_INSERT_TITEM As String = "insert into M_PRODUCT(ITEM_NO,ITEM_CATEGORY1,ITEM_CATEGORY2,ITEM_CATEGORY3,ITEM_NAME,GENKA, " & _
    "TEIKA,BAIKA,SURYO,TANI,KAKE, " & _
    "FRACTIONS,TAXUSE,C_UPDATE)" & _
    "values(?,?,?,?,?,?,?,?,?,?, ?,?,?,?)"
    ''' <summary>
    ''' The fourteen SET placeholders are followed by a fifteenth in the WHERE clause, which
    ''' UpdateItem binds to the old item number so that an item can be renumbered.
    ''' </summary>
    Const CON_UPDATE_ITEM As String = "update  M_PRODUCT set ITEM_NO=?,ITEM_CATEGORY1=?,ITEM_CATEGORY2=?,ITEM_CATEGORY3=?,ITEM_NAME=?,GENKA=?, " & _
                                        "TEIKA=?,BAIKA=?,SURYO=?,TANI=?,KAKE=?, " & _
                                        "FRACTIONS=?,TAXUSE=?,C_UPDATE=? " & _
                                        "where ITEM_NO=? "
    Const CON_DELETE_ITEM As String = "DELETE FROM M_PRODUCT WHERE ITEM_NO=?"
    ''' <summary>
    ''' The column order is fixed because GetItemByKey reads each field by ordinal, 0 through 13.
    ''' </summary>
    Const CON_GET_ITEM As String = "select ITEM_NO,ITEM_CATEGORY1,ITEM_CATEGORY2,ITEM_CATEGORY3,ITEM_NAME, " & _
                                    "GENKA,TEIKA,BAIKA,SURYO,TANI, " & _
                                    "KAKE,FRACTIONS,TAXUSE,C_UPDATE " & _
                                    "from M_PRODUCT where ITEM_NO=?"

    ''' <summary>
    ''' Only the first matching row is read; if no row matches, the newly constructed ProductInfo is
    ''' returned with none of its fields set here.
    ''' </summary>
    Function GetItemByKey(ByVal id As String) As ProductInfo
        Dim dre As OleDbDataReader = Nothing
        Dim info As New ProductInfo()
        Dim param As OleDbParameter
        param = New OleDbParameter("id", OleDbType.VarChar, 32)
        param.Value = id
        Try
            dre = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM, param)
            If dre.HasRows = True Then
                dre.Read()
                With info
                    .ProITEM_NO = CType(dre.GetValue(0), String)
                    ' The three category columns are the only numeric columns that map a NULL to
                    ' 0.
                    If Not dre.IsDBNull(1) Then
                        .ProITEM_CATEGORY1 = CDec(dre.GetValue(1))
                    Else
                        .ProITEM_CATEGORY1 = 0
                    End If
                    If Not dre.IsDBNull(2) Then
                        .ProITEM_CATEGORY2 = CDec(dre.GetValue(2))
                    Else
                        .ProITEM_CATEGORY2 = 0
                    End If
                    If Not dre.IsDBNull(3) Then
                        .ProITEM_CATEGORY3 = CDec(dre.GetValue(3))
                    Else
                        .ProITEM_CATEGORY3 = 0
                    End If
                    ' Columns 4 to 12 are converted without a NULL check, so a NULL in any of them
                    ' raises a conversion exception; the reader is still disposed in Finally, and
                    ' the exception reaches the caller.
                    .ProITEM_NAME = dre.GetString(4)
                    .ProGENKA = CDbl(dre.GetValue(5))
                    .ProTEIKA = CDbl(dre.GetValue(6))
                    .ProBAIKA = CDbl(dre.GetValue(7))
                    .ProSURYO = CDec(dre.GetValue(8))
                    .ProTANI = CDbl(dre.GetValue(9))
                    .ProKAKE = CDec(dre.GetValue(10))
                    .ProFRACTIONS = CDec(dre.GetValue(11))
                    .ProTAXUSE = CDec(dre.GetValue(12))
                    ' A NULL C_UPDATE becomes 1900-01-01, so callers always get a date.
                    If Not dre.IsDBNull(13) Then
                        .ProUPDATE = dre.GetDateTime(13)
                    Else
                        .ProUPDATE = CDate("1900-01-01")
                    End If
                End With
            End If
        Finally
            ' dre is still Nothing when ExecuteReader throws, so it is checked before Dispose.
            If Not dre Is Nothing Then
                dre.Dispose()
            End If
        End Try
        Return info
    End Function

    ''' <summary>
    ''' The return value of execute is not checked, so deleting a number that does not exist still
    ''' returns True; any exception is rethrown.
    ''' </summary>
    Function DelItem(ByVal id As String) As Boolean

        Dim param As OleDbParameter
        Try
            param = New OleDbParameter("ITEM_NO", OleDbType.VarChar, 32)
            param.Value = id
            execute(CON_DELETE_ITEM, param)
            DelItem = True
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    Function InsertItem(ByVal productitem As ProductInfo) As Boolean
        Dim cnn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim cmdKey As OleDbCommand
        Dim tran As OleDbTransaction
        cnn = New OleDbConnection(ProConString)
        cmd = New OleDbCommand(CON_INSERT_TITEM, cnn)
        ' The counter command adds 1 to SYSTEM_VALUE, and C_UPDATE is stamped with Now
        ' concatenated as a culture-formatted string. This command runs whether or not the caller
        ' supplied an item number.
        cmdKey = New OleDbCommand("update M_SYSTEM " & _
                "set SYSTEM_VALUE=SYSTEM_VALUE+1 ,C_UPDATE='" & Now & "'" & _
                "where SYSTEM_NAME='商品最初から最後までの番号' and SYSTE_ID='system_product_item_no'", cnn)
        Try
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If
            tran = cnn.BeginTransaction
            With productitem
                ' When no number is given, the current counter value is used. Example: if the
                ' counter is 1000, the item is stored as "1000" and the counter becomes 1001 on
                ' commit.
                If .ProITEM_NO = "" Then
                    .ProITEM_NO = GetFirstColFirstRowValue("select SYSTEM_VALUE " & _
                    "from M_SYSTEM where SYSTEM_NAME='商品最初から最後までの番号' and SYSTE_ID='system_product_item_no'")
                End If
                Dim param As OleDbParameter
                ' Parameter names are informational only; the position of each Add must match the
                ' placeholder order in CON_INSERT_TITEM.
                param = New OleDbParameter("ITEM_NO", OleDbType.VarChar, 32)
                param.Value = .ProITEM_NO
                cmd.Parameters.Add(param)
                param = New OleDbParameter("ITEM_CATEGORY1", OleDbType.Decimal)
                param.Value = .ProITEM_CATEGORY1
                cmd.Parameters.Add(param)
                param = New OleDbParameter("ITEM_CATEGORY2", OleDbType.Decimal)
                param.Value = .ProITEM_CATEGORY2
                cmd.Parameters.Add(param)
                param = New OleDbParameter("ITEM_CATEGORY3", OleDbType.Decimal)
                param.Value = .ProITEM_CATEGORY3
                cmd.Parameters.Add(param)
                param = New OleDbParameter("ITEM_NAME", OleDbType.VarChar, 64)
                param.Value = .ProITEM_NAME
                cmd.Parameters.Add(param)
                param = New OleDbParameter("GENKA", OleDbType.Currency)
                param.Value = .ProGENKA
                cmd.Parameters.Add(param)
                param = New OleDbParameter("TEIKA", OleDbType.Currency)
                param.Value = .ProTEIKA
                cmd.Parameters.Add(param)
                param = New OleDbParameter("BAIKA", OleDbType.Currency)
                param.Value = .ProBAIKA
                cmd.Parameters.Add(param)

                param = New OleDbParameter("SURYO", OleDbType.Decimal)
                param.Value = .ProSURYO
                cmd.Parameters.Add(param)

                param = New OleDbParameter("TANI", OleDbType.Decimal)
                param.Value = .ProTANI
                cmd.Parameters.Add(param)
                param = New OleDbParameter("KAKE", OleDbType.Currency)
                param.Value = .ProKAKE
                cmd.Parameters.Add(param)

                param = New OleDbParameter("FRACTIONS", OleDbType.Decimal)
                param.Value = .ProFRACTIONS
                cmd.Parameters.Add(param)

                param = New OleDbParameter("TAXUSE", OleDbType.Decimal)
                param.Value = .ProTAXUSE
                cmd.Parameters.Add(param)

                param = New OleDbParameter("update", OleDbType.Date)
                param.Value = .ProUPDATE
                cmd.Parameters.Add(param)
            End With
            ' Both commands are enlisted in the same transaction, so the product row and the
            ' counter increment commit or roll back together.
            cmd.Transaction = tran
            cmd.ExecuteNonQuery()
            cmdKey.Transaction = tran
            cmdKey.ExecuteNonQuery()
            tran.Commit()
            InsertItem = True
        Catch ex As Exception
            ' tran is Nothing when the failure happens before BeginTransaction, for example when
            ' Open fails. Because the exception is rethrown, callers never receive the False.
            If Not tran Is Nothing Then
                tran.Rollback()
            End If
            InsertItem = False
            Throw (ex)
        Finally
            ' Disposing the connection closes it, and an uncommitted transaction is discarded with
            ' it.
            If Not cnn Is Nothing Then
                cnn.Dispose()
            End If
            cnn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' olditemno selects the row, while productitem.ProITEM_NO supplies its new key, which may be
    ''' the same value.
    ''' </summary>
    Function UpdateItem(ByVal productitem As ProductInfo, _
                        ByVal olditemno As String) As Boolean
        Dim cnn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim tran As OleDbTransaction
        cnn = New OleDbConnection(ProConString)
        cmd = New OleDbCommand(CON_UPDATE_ITEM, cnn)
        Try
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If
            tran = cnn.BeginTransaction
            With productitem
                Dim param As OleDbParameter
                param = New OleDbParameter("ITEM_NO", OleDbType.VarChar, 32)
                param.Value = .ProITEM_NO
                cmd.Parameters.Add(param)
                param = New OleDbParameter("ITEM_CATEGORY1", OleDbType.Decimal)
                param.Value = .ProITEM_CATEGORY1
                cmd.Parameters.Add(param)
                param = New OleDbParameter("ITEM_CATEGORY2", OleDbType.Decimal)
                param.Value = .ProITEM_CATEGORY2
                cmd.Parameters.Add(param)
                param = New OleDbParameter("ITEM_CATEGORY3", OleDbType.Decimal)
                param.Value = .ProITEM_CATEGORY3
                cmd.Parameters.Add(param)
                param = New OleDbParameter("ITEM_NAME", OleDbType.VarChar, 64)
                param.Value = .ProITEM_NAME
                cmd.Parameters.Add(param)
                param = New OleDbParameter("GENKA", OleDbType.Currency)
                param.Value = .ProGENKA
                cmd.Parameters.Add(param)
                param = New OleDbParameter("TEIKA", OleDbType.Currency)
                param.Value = .ProTEIKA
                cmd.Parameters.Add(param)
                param = New OleDbParameter("BAIKA", OleDbType.Currency)
                param.Value = .ProBAIKA
                cmd.Parameters.Add(param)

                param = New OleDbParameter("SURYO", OleDbType.Decimal)
                param.Value = .ProSURYO
                cmd.Parameters.Add(param)

                param = New OleDbParameter("TANI", OleDbType.Decimal)
                param.Value = .ProTANI
                cmd.Parameters.Add(param)
                param = New OleDbParameter("KAKE", OleDbType.Currency)
                param.Value = .ProKAKE
                cmd.Parameters.Add(param)

                param = New OleDbParameter("FRACTIONS", OleDbType.Decimal)
                param.Value = .ProFRACTIONS
                cmd.Parameters.Add(param)

                param = New OleDbParameter("TAXUSE", OleDbType.Decimal)
                param.Value = .ProTAXUSE
                cmd.Parameters.Add(param)

                param = New OleDbParameter("update", OleDbType.Date)
                param.Value = .ProUPDATE
                cmd.Parameters.Add(param)
                ' This fifteenth parameter fills the WHERE placeholder.
                param = New OleDbParameter("ITEM_NO_old", OleDbType.VarChar, 32)
                param.Value = olditemno
                cmd.Parameters.Add(param)
            End With
            cmd.Transaction = tran
            ' The affected row count is ignored, so an olditemno that matches no row still returns
            ' True.
            cmd.ExecuteNonQuery()
            tran.Commit()
            UpdateItem = True
        Catch ex As Exception
            If Not tran Is Nothing Then
                tran.Rollback()
            End If
            UpdateItem = False
            Throw (ex)
        Finally
            If Not cnn Is Nothing Then
                cnn.Dispose()
            End If
            cnn = Nothing
        End Try

    End Function


    ''' <summary>
    ''' The parameter values already set on addcmd and upcmdcid act as per-row defaults. Each
    ''' DataSet row's column 0 decides between insert and update, and pBar1 advances one step for
    ''' each processed row.
    ''' </summary>
    Function InsertItems(ByVal dst_product As DataSet, _
         ByVal addcmd As OleDbCommand, _
         ByVal upcmdcid As OleDbCommand, _
         ByVal index As Integer, _
         ByRef pBar1 As ProgressBar, _
         ByVal mbln As Boolean) As Boolean
        Dim ret As Boolean = False
        If dst_product Is Nothing Then
            Throw New ArgumentNullException("dst_product")
        End If
        Dim bln As Boolean
        ' The connection is opened and the transaction begun outside the Try, so a failure at
        ' either step propagates without a rollback.
        Dim cnnn As OleDbConnection = New OleDbConnection(ProConString)
        Dim tran As OleDbTransaction
        Dim i, j As Integer
        If cnnn.State <> ConnectionState.Open Then
            cnnn.Open()
        End If
        tran = cnnn.BeginTransaction
        Try
            addcmd.Connection = cnnn
            addcmd.Transaction = tran
            upcmdcid.Connection = cnnn
            upcmdcid.Transaction = tran

            Dim param_Pjtid As OleDbParameter
            ' CKise starts at the counter value and is the next number tried for each inserted
            ' row.
            Dim CKise As Decimal = _
                CDec(GetFirstColFirstRowValue("select SYSTEM_VALUE from M_SYSTEM where SYSTE_ID='system_product_item_no'"))
            ' The original parameter values are copied here and restored before every row, so a
            ' blank cell falls back to the default and does not inherit the previous row's value.
            Dim aitems As New ArrayList
            For i = 0 To addcmd.Parameters.Count - 1
                param_Pjtid = New OleDbParameter()
                param_Pjtid.Value = addcmd.Parameters(i).Value
                aitems.Add(param_Pjtid)
            Next

            Dim aitems_contract As New ArrayList
            For i = 0 To upcmdcid.Parameters.Count - 1
                param_Pjtid = New OleDbParameter()
                param_Pjtid.Value = upcmdcid.Parameters(i).Value
                aitems_contract.Add(param_Pjtid)
            Next
            With dst_product.Tables(0)
                pBar1.Minimum = 0
                pBar1.Maximum = .Rows.Count - 1
                pBar1.Value = 0
                pBar1.Step = 1
                bln = True
                Dim num As Integer
                num = 0
                ' When mbln is True the first row is skipped, for example a heading row.
                If mbln = True Then
                    num = 1
                End If
                For i = num To .Rows.Count - 1
                    bln = True
                    ' A NULL or "*" in column 0 means a new product. Any other value is taken as
                    ' an existing item number to update.
                    If IsDBNull(.Rows(i).Item(0)) Then
                        bln = True
                    ElseIf .Rows(i).Item(0) = "*" Then
                        bln = True
                    Else
                        bln = False
                    End If
                    If bln = True Then
                        For j = 0 To aitems.Count - 1
                            addcmd.Parameters(j).Value = _
                               CType(aitems(j), OleDbParameter).Value
                        Next
                        For j = 1 To addcmd.Parameters.Count - 1
                            ' Columns 1 and up map to addcmd parameters 1 and up, and NULL or
                            ' empty cells keep the default. Parameter 0 is assigned after the
                            ' loop.
                            If Not IsDBNull(.Rows(i).Item(j)) AndAlso .Rows(i).Item(j) <> "" Then
                                addcmd.Parameters(j).Value = _
                                   (.Rows(i).Item(j))

                            End If
                        Next

                        ' The loop probes upward until it finds a number not yet in M_PRODUCT.
                        ' Example: CKise is 1000, and 1000 and 1001 exist, so 1002 is used and
                        ' CKise becomes 1003 after the insert.
                        Do
                            Dim param As OleDbParameter
                            param = New OleDbParameter("ITEM_NO", OleDbType.VarChar, 32)
                            param.Value = CKise.ToString
                            If Not WetherExist("select ITEM_NO from M_PRODUCT where ITEM_NO=?", param) Then
                                Exit Do
                            End If
                            CKise = CKise + 1
                        Loop
                        ' The chosen number overrides the NULL or "*" that was in column 0.
                        addcmd.Parameters(0).Value = CKise
                        addcmd.ExecuteNonQuery()
                        pBar1.PerformStep()
                        CKise = CKise + 1

                    Else

                        For j = 0 To aitems_contract.Count - 1
                            upcmdcid.Parameters(j).Value = _
                               CType(aitems_contract(j), OleDbParameter).Value
                        Next
                        ' Columns 1 and up map to upcmdcid parameters 0 up to Count-2. When the
                        ' For exits, j equals Count-1, the last parameter, which the next
                        ' statement binds to the key in column 0. Example: with 5 parameters,
                        ' columns 1 to 4 fill parameters 0 to 3 and column 0 fills parameter 4.
                        For j = 0 To upcmdcid.Parameters.Count - 2
                            If Not IsDBNull(.Rows(i).Item(j + 1)) AndAlso .Rows(i).Item(j + 1) <> "" Then
                                upcmdcid.Parameters(j).Value = _
                                   (.Rows(i).Item(j + 1))

                            End If
                        Next


                        upcmdcid.Parameters(j).Value = .Rows(i).Item(0)
                        upcmdcid.ExecuteNonQuery()
                        pBar1.PerformStep()

                    End If
                    ' Messages are pumped so the progress bar repaints while the loop is running.
                    System.Windows.Forms.Application.DoEvents()
                Next
            End With
            ' CKise is now one past the last number assigned, or the starting value if no rows
            ' were inserted. It is written as an absolute value, not an increment.
            Dim cmdKey As New OleDbCommand("update M_SYSTEM " & _
                          "set SYSTEM_VALUE=" & CStr(CKise) & " ,C_UPDATE='" & Now & "'" & _
                          "where SYSTEM_NAME='商品最初から最後までの番号' and SYSTE_ID='system_product_item_no'", cnnn)
            cmdKey.Transaction = tran
            cmdKey.ExecuteNonQuery()
            tran.Commit()
            ret = True
        Catch ex As Exception
            ' The rollback undoes every inserted and updated row as well as the counter change.
            tran.Rollback()
            ret = False
            Throw (ex)
        Finally
            If Not cnnn Is Nothing Then
                cnnn.Dispose()
            End If
            cnnn = Nothing
        End Try
        ' upkake runs only after a successful commit, on its own connection and transaction. It is
        ' skipped when the import fails, because the exception is rethrown.
        upkake()
        Return ret
    End Function


    ''' <summary>
    ''' Every product gets KAKE set to BAIKA/TEIKA, rounded to four decimals through the scale
    ''' factor 10000. Example: BAIKA 800 and TEIKA 1000 give 0.8, scaled to 8000, giving a KAKE of
    ''' 0.8. A zero in either price stores 0.
    ''' </summary>
    Private Function upkake()

        Dim dst_product As New DataSet
        ' The products are read outside the update transaction; a NULL TEIKA or BAIKA makes the
        ' Double conversion below throw, which rolls back all KAKE updates.
        GetItems("select ITEM_NO,TEIKA,BAIKA from M_PRODUCT ", _
               dst_product, "table")
        Dim cnn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim param As OleDbParameter

        cnn = New OleDbConnection(ProConString)
        Dim tran As OleDbTransaction
        cmd = New OleDbCommand("update M_PRODUCT " & _
            "set KAKE=? where ITEM_NO=? ", cnn)
        Try
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If
            tran = cnn.BeginTransaction
            cmd.Transaction = tran
            param = New OleDbParameter("KAKE", OleDbType.Double)
            cmd.Parameters.Add(param)
            param = New OleDbParameter("ITEM_NO", OleDbType.VarChar, 32)
            cmd.Parameters.Add(param)
            Dim ibaika, iteika, ikake As Double
            Dim dra As DataRow

            For Each dra In dst_product.Tables(0).Rows
                ibaika = CType(dra.Item("BAIKA"), Double)
                iteika = CType(dra.Item("TEIKA"), Double)
                ' Both sides are plain comparisons, so the non-short-circuit And has no side
                ' effects here.
                If iteika <> 0 And ibaika <> 0 Then
                    ikake = GetDataAfterFraction(ibaika / iteika, 10000)
                    cmd.Parameters(0).Value = ikake
                    cmd.Parameters(1).Value = dra.Item("ITEM_NO")
                    cmd.ExecuteNonQuery()
                Else
                    cmd.Parameters(0).Value = 0
                    cmd.Parameters(1).Value = dra.Item("ITEM_NO")
                    cmd.ExecuteNonQuery()
                End If
            Next
            cmd.Dispose()
            tran.Commit()

        Catch ex As Exception
            If Not tran Is Nothing Then
                tran.Rollback()
            End If
            Throw (ex)
        Finally
            If Not cnn Is Nothing Then
                cnn.Dispose()
            End If
        End Try
    End Function


    ''' <summary>
    ''' The value is multiplied by poitleft, rounded to an integer according to the SYSTEM_VALUE of
    ''' the system_fraction row, and then divided back. The setting is queried on every call, so
    ''' upkake runs this query once per product.
    ''' </summary>
    Private Function GetDataAfterFraction(ByVal db As Double, Optional ByVal poitleft As Integer = 1) As Double
        ' A non-positive scale returns the input unchanged, before any query is made.
        If poitleft <= 0 Then Return db
        Dim sql As SqlBasic
        Try
            If poitleft > 0 Then
                db = db * poitleft
            End If
            sql = New SqlBasic
            Dim instr As String = (sql.GetFirstColFirstRowValue("select SYSTEM_VALUE from M_SYSTEM where SYSTEM_NAME='端数処理' and SYSTE_ID='system_fraction'"))
            Dim mybd As Long
            Dim mybd2 As Long
            Select Case instr
                Case "0"
                    ' Mode "0" truncates toward zero. Example: 0.123456 becomes 1234.56, then
                    ' 1234, then 0.1234.
                    db = Fix(db) / poitleft
                Case "1"
                    ' Mode "1" rounds up when the first digit after the point is nonzero, and
                    ' ignores all later digits. Example: 1234.56 gives 12345 Mod 10 = 5, so the
                    ' result is 1235 and then 0.1235. With 1234.04, 12340 Mod 10 = 0, so 1234 is
                    ' kept.
                    mybd = CLng(Fix(db * 10))
                    If mybd Mod 10 = 0 Then
                        db = Fix(db) / poitleft
                    Else
                        db = (Fix(db) + 1) / poitleft
                    End If
                Case "2"
                    ' CLng rounds halves to even. The added 0.1 pushes an even integer part with a
                    ' first decimal of 5 upward, so with positive values halves always round up.
                    ' Example: 1234.5 becomes 1234.6, then 1235, and 1233.5 becomes 1234 through
                    ' CLng.
                    mybd = CLng(Fix(db))
                    mybd2 = CLng(Fix(db * 10))
                    If mybd Mod 2 = 0 And mybd2 Mod 10 = 5 Then
                        db = CLng(db + 0.1) / poitleft
                    Else
                        db = CLng(db) / poitleft

                    End If
            End Select

            GetDataAfterFraction = db
        Finally
            ' A new SqlBasic is created and disposed on each call.
            If Not sql Is Nothing Then
                sql.Dispose()
            End If
            sql = Nothing

        End Try
    End Function

End Class
