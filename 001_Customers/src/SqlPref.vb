' Reads and bulk-replaces the postal-code address table M_PREF over OLE DB. GetItemByKey looks up
' one postal code through SqlHelper.ExecuteReader and maps the row into a PrefInfo. InsertItem
' empties the table and refills it from the pref table of a dspref dataset on its own connection,
' and reports progress on a WinForms ProgressBar. Both methods use the connection string
' ProConString inherited from SqlBasic.
Imports System.Data.OleDb
Imports System.Windows.Forms
Public Class SqlPref
    Inherits SqlBasic


#Region "SQLコマンド"
    ''' <summary>
    ''' The ? placeholders are positional under OLE DB and their names are not matched, so the eight
    ''' parameters added in InsertItem must stay in this column order.
    ''' </summary>
    Private Const CON_INSERT_TITEM As String = "insert into M_PREF(POSTAL_CODE,ADDR1,ADDR2,ADDR3,ADDR_KANA1,ADDR_KANA2,ADDR_KANA3,C_UPDATE) values(?,?,?,?,?,?,?,?)"
    ''' <summary>
    ''' Because this uses select *, GetItemByKey reads columns by ordinal. It relies on M_PREF
    ''' listing POSTAL_CODE, ADDR1 to ADDR3, ADDR_KANA1 to ADDR_KANA3 and C_UPDATE in that order.
    ''' </summary>
    Private Const CON_GET_ITEM As String = "select * from M_PREF where POSTAL_CODE=?"
    ''' <summary>
    ''' With no where clause, this empties the whole table before InsertItem reloads it.
    ''' </summary>
    Private Const CON_DELETE As String = "delete from M_PREF"

#End Region

    ''' <summary>主キーで該当のレコードの内容を取得します</summary>
    Public Function GetItemByKey(ByVal postal_code As String) As PrefInfo
        Dim dr As OleDbDataReader = Nothing
        Dim pm As OleDbParameter
        ' This is created up front, so a postal code with no match returns an empty PrefInfo
        ' rather than Nothing.
        Dim prefItem As New PrefInfo

        pm = New OleDbParameter("postal_code", OleDbType.LongVarChar)
        pm.Value = postal_code

        Try
            dr = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_GET_ITEM, pm)
            ' Only the first matching row is read; any further rows are ignored.
            If dr.HasRows Then
                dr.Read()
                With prefItem
                    ' Columns 0, 1 and 4 are read without a null check, so a NULL in any of them
                    ' makes GetString throw. The other text columns fall back to an empty string,
                    ' and every value is trimmed of surrounding spaces.
                    .ProPOSTAL_CODE = dr.GetString(0).Trim
                    .ProADDR1 = dr.GetString(1).Trim
                    If Not dr.IsDBNull(2) Then
                        .ProADDR2 = dr.GetString(2).Trim
                    Else
                        .ProADDR2 = ""
                    End If
                    If Not dr.IsDBNull(3) Then
                        .ProADDR3 = dr.GetString(3).Trim
                    Else
                        .ProADDR3 = ""
                    End If
                    .ProADDR_KANA1 = dr.GetString(4).Trim
                    If Not dr.IsDBNull(5) Then
                        .ProADDR_KANA2 = dr.GetString(5).Trim
                    Else
                        .ProADDR_KANA2 = ""
                    End If
                    If Not dr.IsDBNull(6) Then
                        .ProADDR_KANA3 = dr.GetString(6).Trim
                    Else
                        .ProADDR_KANA3 = ""
                    End If
                    ' A NULL update time becomes 1900-01-01, so the property always holds a date.
                    .ProUPDATE = If(Not dr.IsDBNull(7), dr.GetDateTime(7), CDate("1900-01-01"))
                End With
           End If


        Finally
            ' The reader is disposed even when mapping throws. dr is still Nothing if
            ' ExecuteReader itself failed.
            If Not dr Is Nothing Then
                dr.Dispose()
            End If
        End Try

        Return prefItem
       
     End Function

     Public Function InsertItem(ByVal dst As dspref, ByRef pBar1 As ProgressBar) As Boolean

        Dim cnn As New OleDbConnection(ProConString)
        Dim cmd As New OleDbCommand(CON_INSERT_TITEM, cnn)
        Dim cmd_del As New OleDbCommand(CON_DELETE, cnn)
        Dim param As OleDbParameter
        Dim i As Decimal
        Dim trn As OleDbTransaction = Nothing

        Try
            If cnn.State <> ConnectionState.Open Then
                cnn.Open()
            End If

            ' The delete and every insert share this transaction. A failure on any row therefore
            ' rolls back the delete too, and the table keeps its previous contents.
            trn = cnn.BeginTransaction()

            cmd_del.Transaction = trn
            cmd_del.ExecuteNonQuery()

            param = New OleDbParameter("POSTAL_CODE", OleDbType.LongVarChar)
            cmd.Parameters.Add(param)
            param = New OleDbParameter("ADDR1", OleDbType.LongVarChar)
            cmd.Parameters.Add(param)
            param = New OleDbParameter("ADDR2", OleDbType.LongVarChar)
            cmd.Parameters.Add(param)
            param = New OleDbParameter("ADDR3", OleDbType.LongVarChar)
            cmd.Parameters.Add(param)
            param = New OleDbParameter("ADDR_KANA1", OleDbType.LongVarChar)
            cmd.Parameters.Add(param)
            param = New OleDbParameter("ADDR_KANA2", OleDbType.LongVarChar)
            cmd.Parameters.Add(param)
            param = New OleDbParameter("ADDR_KANA3", OleDbType.LongVarChar)
            cmd.Parameters.Add(param)
            ' This is the placeholder for C_UPDATE. In the loop each row gets the current time
            ' rather than a value from the dataset.
            param = New OleDbParameter("update", OleDbType.Date)
            cmd.Parameters.Add(param)
            cmd.Transaction = trn


            pBar1.Minimum = 0
            ' The Maximum is one less than the row count but at least 0, and PerformStep stops at
            ' Maximum. For example, 3 rows give Maximum 2, and the bar reads 1, 2, 2.
            pBar1.Maximum = Math.Max(dst.pref.Rows.Count - 1, 0)
            pBar1.Value = 0
            pBar1.Step = 1


            ' The same parameters are reused for every row; only their values change before each
            ' ExecuteNonQuery.
            For i = 0 To dst.pref.Rows.Count - 1
                cmd.Parameters(0).Value = dst.pref.Rows(i).Item("POSTAL_CODE")
                cmd.Parameters(1).Value = dst.pref.Rows(i).Item("ADDR1")
                cmd.Parameters(2).Value = dst.pref.Rows(i).Item("ADDR2")
                cmd.Parameters(3).Value = dst.pref.Rows(i).Item("ADDR3")
                cmd.Parameters(4).Value = dst.pref.Rows(i).Item("ADDR_KANA1")
                cmd.Parameters(5).Value = dst.pref.Rows(i).Item("ADDR_KANA2")
                cmd.Parameters(6).Value = dst.pref.Rows(i).Item("ADDR_KANA3")
                cmd.Parameters(7).Value = Now
                cmd.ExecuteNonQuery()
                pBar1.PerformStep()
                ' This lets the form repaint the progress bar while the loop holds the UI thread.
                Application.DoEvents()
            Next
            trn.Commit()
            Return True
        Catch ex As Exception
            ' trn is still Nothing if opening the connection or beginning the transaction failed,
            ' and then there is nothing to roll back.
            If Not trn Is Nothing Then
                trn.Rollback()
            End If
            InsertItem = False
            Throw ex
        Finally
            If Not cnn Is Nothing Then
                cnn.Dispose()
            End If
            cnn = Nothing
        End Try

    End Function

End Class
