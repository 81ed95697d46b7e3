' Stores and deletes customer-out records: one header row in T_CUSTOMER_OUT plus detail rows in
' T_CUSTOMER_OUTITEMS that share its C_OUT_NO. InsertItem opens its own connection and
' transaction, takes a number from GetNextNo, writes the details through InsertFildsItems on that
' transaction, then writes the header, and commits both together. GetItemByNo reads the header
' memo and the details back, and DelFildItem removes both in one transaction.
Imports System.Data.OleDb


Public Class SqlCustomer_Out
	Inherits SqlBasic
	Private Const CON_INSERT_CUTOMER_OUT As String = _
	  "insert into T_CUSTOMER_OUT(C_OUT_NO,C_OUT_NAME,C_OUT_MENO,C_UPDATE,BS) values(?,?,?,?,?)"
	Private Const CON_INSERT_CUTOMER_OUT_ITEMS As String = _
		   "INSERT INTO T_CUSTOMER_OUTITEMS(C_OUT_NO,C_OUT_FILD_VALUE,C_OUT_FILD_NAME)values(?,?,?)"


	Private Const CON_DELETE_FILD As String = "DELETE FROM T_CUSTOMER_OUT WHERE C_OUT_NO=? "
	Private Const CON_DELETE_FILDITEMS As String = "DELETE FROM T_CUSTOMER_OUTITEMS WHERE C_OUT_NO=?"

	''' <summary>
	''' Runs two reads: a reader for C_OUT_MENO, closed before GetItems fills the details into table
	''' "table" of dst. A NULL memo gives an empty string; if no header row exists the variable is
	''' never assigned and Nothing is returned.
	''' </summary>
	Function GetItemByNo(ByVal C_OUT_NO As Decimal, ByRef dst As DataSet) As String

		Dim reader As OleDbDataReader = Nothing
		Dim param As OleDbParameter = New OleDbParameter("name", OleDbType.Decimal)
		param.Value = C_OUT_NO
		Dim c_out_fildname As String
		Dim str_key As String = "select C_OUT_MENO from T_Customer_out where C_OUT_NO=?"

		reader = SqlHelper.ExecuteReader(ProConString, CommandType.Text, str_key, New OleDbParameter() {param})
		If reader.HasRows Then
			reader.Read()
				If reader.IsDBNull(0) Then
					c_out_fildname = ""
				Else
					c_out_fildname = reader.GetString(0).Trim
				End If
		End If
		reader.Close()

		param = New OleDbParameter("C_OUT_NO", OleDbType.Decimal)
		param.Value = C_OUT_NO
		Me.GetItems("select C_OUT_FILD_VALUE,C_OUT_FILD_NAME from T_CUSTOMER_OUTITEMS where C_OUT_NO=?", dst, "table", New OleDbParameter() {param})

		Return c_out_fildname
	End Function

	Function InsertItem(ByVal c_out_name As String, ByVal c_out_meno As String, ByVal dst As DataSet, ByVal BS As Decimal) As Boolean

		Dim con As OleDbConnection = New OleDbConnection(ProConString)
		Dim cmd As New OleDbCommand(CON_INSERT_CUTOMER_OUT, con)
		Dim trans As OleDbTransaction
		Dim c_customerout_no As Decimal
		Dim param As OleDbParameter


		Try
			If Not con.State = ConnectionState.Open Then
				con.Open()
			End If

			trans = con.BeginTransaction
			' The number is fetched before any insert so that the details and the header share it,
			' and the details are written first on the same transaction, so a failure in either
			' rolls back both.
			c_customerout_no = Me.GetNextNo("select C_OUT_NO from T_CUSTOMER_OUT order by C_OUT_NO desc")
			Me.InsertFildsItems(trans, dst, c_customerout_no)

			With cmd
				.Transaction = trans
				' OleDb binds the ? placeholders by position, so these five parameters must stay
				' in the column order of CON_INSERT_CUTOMER_OUT.
				param = New OleDbParameter("C_OUT_NO", OleDbType.Decimal)
				param.Value = c_customerout_no
				.Parameters.Add(param)
				param = New OleDbParameter("C_OUT_NAME", OleDbType.LongVarChar)
				param.Value = c_out_name
				.Parameters.Add(param)
				param = New OleDbParameter("C_OUT_MENO", OleDbType.LongVarChar)
				param.Value = c_out_meno
				.Parameters.Add(param)
				param = New OleDbParameter("UPDATE", OleDbType.Date)
				param.Value = Now()
				.Parameters.Add(param)
				param = New OleDbParameter("BS", OleDbType.Decimal)
				param.Value = BS
				.Parameters.Add(param)
				.ExecuteNonQuery()
			End With

			trans.Commit()
			Return True

		Catch ex As Exception
			If Not trans Is Nothing Then trans.Rollback()
			InsertItem = False

			Throw ex
		Finally
			If Not con Is Nothing Then
				con.Dispose()
			End If
			con = Nothing

			If Not cmd Is Nothing Then
				cmd.Dispose()
			End If

			cmd = Nothing
		End Try
	End Function

	''' <summary>
	''' Inserts one T_CUSTOMER_OUTITEMS row for each row of the first table in dst, so that table
	''' needs ORDER_ID, C_OUT_FILD_VALUE and C_OUT_FILD_NAME columns; an empty table inserts
	''' nothing. The command uses the caller's transaction and connection, which the caller commits
	''' and closes.
	''' </summary>
	Private Function InsertFildsItems(ByVal trans As OleDbTransaction, ByVal dst As DataSet, ByVal id As Decimal) As Object

		Dim cmd As OleDbCommand
		Dim i As Decimal
		Dim param As OleDbParameter
		cmd = New OleDbCommand(Me.CON_INSERT_CUTOMER_OUT_ITEMS, trans.Connection)

		Dim dv As DataView
		dv = dst.Tables(0).DefaultView
		' Setting Sort changes the DefaultView of the caller's DataSet, which stays sorted after
		' this call.
		dv.Sort = "ORDER_ID asc"

		cmd.Transaction = trans
		Try
			With cmd
				' The parameters are created once and only their values change per row; for
				' example, rows with ORDER_ID 2 and 1 run the insert twice, first for ORDER_ID 1.
				param = New OleDbParameter("C_OUT_NO", OleDbType.Decimal)
				.Parameters.Add(param)
				param = New OleDbParameter("C_OUT_FILD_VALUE", OleDbType.LongVarChar)
				.Parameters.Add(param)
				param = New OleDbParameter("C_OUT_FILD_NAME", OleDbType.LongVarChar)
				.Parameters.Add(param)
				For i = 0 To dv.Count - 1
					.Parameters(0).Value = id
					.Parameters(1).Value = dv.Item(i).Item("C_OUT_FILD_VALUE")
					.Parameters(2).Value = dv.Item(i).Item("C_OUT_FILD_NAME")
					cmd.ExecuteNonQuery()
				Next
			End With

		Finally
			If Not cmd Is Nothing Then
				cmd.Dispose()
			End If

			cmd = Nothing
		End Try
	End Function

	Function DelFildItem(ByVal C_OUT_NO As Decimal) As Boolean
		Dim con As OleDbConnection = New OleDbConnection(ProConString)
		If con.State <> ConnectionState.Open Then
			con.Open()
		End If

		Dim trans As OleDbTransaction
		Dim param As OleDbParameter

		trans = con.BeginTransaction
		Try
			param = New OleDbParameter("C_OUT_NO", OleDbType.Decimal)
			param.Value = C_OUT_NO
			' The header is deleted before its detail rows, and both deletes share one
			' transaction, so either both take effect or neither does.
			SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_FILD, New OleDbParameter() {param})
			SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_FILDITEMS, New OleDbParameter() {param})
			trans.Commit()
			Return True
		Catch ex As Exception
			trans.Rollback()
			DelFildItem = False
			Throw ex
		Finally
			If Not con Is Nothing Then
				con.Dispose()
			End If

			con = Nothing
		End Try

	End Function
End Class
