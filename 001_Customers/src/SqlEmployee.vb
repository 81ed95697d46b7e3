Imports System.Data
Imports System.Data.OleDb
Imports Customers.Model

''' <summary>
''' Data access for M_EMPLOYEE rows, built on SqlBasic's ProConString and SqlHelper. Each public
''' method opens its own connection or reader and maps EmployeeInfo properties to positional
''' parameters or back. Writes use a single transaction: it is committed on success, or rolled back
''' with the exception rethrown.
''' </summary>
Public Class SqlEmployee

    Inherits SqlBasic

    ''' <summary>
    ''' The column list leaves out EMP_ID, so the insert leaves that key to the database. The nine
    ''' "?" markers are filled by position from GetInsertParameters, not by name.
    ''' </summary>
    Private Const CON_INSERT_TITEM As String = _
    "insert into M_EMPLOYEE(BELONG,EMP_NAME,STATUS,E_MAIL,TEL,AUTHORITY,PWD,C_UPDATE,WORDTYPE) " & _
    "values(?,?,?,?,?,?,?,?,?)"

    ''' <summary>
    ''' WORDTYPE is not selected, so an EmployeeInfo loaded through GetItemByKey keeps whatever
    ''' WORDTYPE a new EmployeeInfo holds.
    ''' </summary>
    Private Const CON_GET_ITEM As String = _
    "select EMP_ID,BELONG,EMP_NAME,STATUS,E_MAIL,TEL,AUTHORITY,PWD,C_UPDATE " & _
    "from M_EMPLOYEE where EMP_ID=?"

    ''' <summary>
    ''' EMP_ID is the tenth and last marker, matching parms(9) in GetUpParameters.
    ''' </summary>
    Private Const CON_UPDATE_ITEM As String = _
"update M_EMPLOYEE set BELONG=?,EMP_NAME=?,STATUS=?,E_MAIL=?,TEL=?,AUTHORITY=?,PWD=?,C_UPDATE=?, " & _
"WORDTYPE=? where EMP_ID=?"

    ''' <summary>
    ''' A row comes back only when both the id and the stored password match. Login reads its three
    ''' columns by position, 0 to 2.
    ''' </summary>
    Private Const CON_LOGIN_ITEM As String = _
    "select EMP_NAME,AUTHORITY,E_MAIL from M_EMPLOYEE where EMP_ID=? AND PWD=?"
    Private Const CON_DELETE_ITEM As String = _
"delete from M_EMPLOYEE where EMP_ID=? "

    ''' <summary>
    ''' These four child-table deletes remove rows whose EMPLOYEE column holds the deleted id.
    ''' DelEmployeeItem runs them together with CON_DELETE_ITEM in one transaction.
    ''' </summary>
    Private Const CON_DELETE_ACTION As String = "delete from T_ACTION where EMPLOYEE=?"
    Private Const CON_DELETE_CALL As String = "delete from T_CALL where EMPLOYEE=?"
    Private Const CON_DELETE_BUSINESSLOG As String = "delete from T_BUSINESSLOG where EMPLOYEE=?"

    Private Const CON_DELETE_VISITLOG As String = "delete from T_VISITLOG where EMPLOYEE=?"


    '--------------------------------------------------------------------------------
    'コンストラク:
    '--------------------------------------------------------------------------------
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Loads one employee by id. When no row matches, the result is still a new EmployeeInfo with
    ''' no fields set rather than Nothing, so a miss cannot be detected with a null check the way it
    ''' can with Login.
    ''' </summary>
    Public Function GetItemByKey(ByVal logid As Decimal) As EmployeeInfo
        Dim reader As OleDbDataReader = Nothing

        Dim returnValue As New EmployeeInfo
        'パラメータ:
        Dim prarm As New OleDbParameter("LOG_ID", OleDbType.Decimal)
        prarm.Value = logid

        '読み込み:
        reader = SqlHelper.ExecuteReader( _
         ProConString, CommandType.Text, _
         CON_GET_ITEM, prarm)

        Try
            ' Only the first row is read, since EMP_ID is the lookup key.
            If reader.HasRows Then
                '読み込みを一度に実行:
                reader.Read()
                'パラメータに入れる:
                With returnValue
                    .proEMP_ID = CType(reader.GetValue(0), Decimal)
                    .proBELONG = CType(reader.GetValue(1), Decimal)
                    ' EMP_NAME, AUTHORITY and PWD are read with GetString and no DBNull check, so
                    ' those columns are expected to hold text. E_MAIL and TEL may be null and
                    ' become "".
                    .proEMP_NAME = reader.GetString(2).Trim
                    .proSTATUS = CType(reader.GetValue(3), Decimal)
                    If Not reader.IsDBNull(4) Then
                        .proE_MAIL = reader.GetString(4).Trim
                    Else
                        .proE_MAIL = ""
                    End If
                    If Not reader.IsDBNull(5) Then
                        .proTEL = reader.GetString(5).Trim
                    Else
                        .proTEL = ""
                    End If
                    .proAUTHORITY = reader.GetString(6).Trim
                    .proPASSWORD = reader.GetString(7).Trim
                    ' A null C_UPDATE becomes 1900-01-01, so the property always holds a date.
                    .proC_UPDATE = If(Not reader.IsDBNull(8), reader.GetDateTime(8), CDate("1900-01-01"))

                End With
            End If
        Finally
            ' The reader is disposed in Finally, so it is released even if a cast or GetString
            ' throws.
            If (Not (reader) Is Nothing) Then
                reader.Dispose()
            End If
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Inserts one employee in its own transaction. The method either returns True after commit or
    ''' rolls back and rethrows, so a caller never receives False.
    ''' </summary>
    Public Function InsertItem(ByVal employeeitem As EmployeeInfo) As Boolean
        If (employeeitem Is Nothing) Then
            Throw New ArgumentNullException("employeeitem")
        End If
        Dim connection As OleDbConnection
        Dim funcReturn As Boolean
        '----------------------------------------------------------------
        'パラメータ:
        '----------------------------------------------------------------
        Dim parms() As OleDbParameter = GetInsertParameters()
        ' Values go in the exact order of the INSERT column list: BELONG, EMP_NAME, STATUS,
        ' E_MAIL, TEL, AUTHORITY, PWD, C_UPDATE, WORDTYPE.
        With employeeitem
            parms(0).Value = .proBELONG
            parms(1).Value = .proEMP_NAME
            parms(2).Value = .proSTATUS
            parms(3).Value = .proE_MAIL
            parms(4).Value = .proTEL
            parms(5).Value = .proAUTHORITY
            parms(6).Value = .proPASSWORD
            parms(7).Value = .proC_UPDATE
            parms(8).Value = .proWORDTYPE

        End With

        '----------------------------------------------------------------
        'コネクションとトランザクションを取得:
        '----------------------------------------------------------------
        connection = New OleDbConnection(ProConString)
        'コネクションを開く:
        If connection.State <> ConnectionState.Open Then
            connection.Open()
        End If
        '新しいトランザクションを開始する:
        Dim trans As OleDbTransaction = connection.BeginTransaction()
        Try

            SqlHelper.ExecuteNonQuery(trans, _
            CommandType.Text, CON_INSERT_TITEM, parms)

            '全てがオーケーなら、トランザクションはコミットされる:
            trans.Commit()
            funcReturn = True
        Catch ex As Exception
            'オブジェクトを更新:
            trans.Rollback()
            funcReturn = False
            Throw ex
        Finally 'コネクションを閉じる:
            '解放:
            If (Not (connection) Is Nothing) Then
                ' Disposing the connection closes it whether the insert committed or rolled back.
                connection.Dispose()
            End If
            connection = Nothing
        End Try
        '結果を返す:
        Return funcReturn
    End Function

    ''' <summary>
    ''' Builds nine typed parameters, indexes 0 to 8, for CON_INSERT_TITEM. The VarChar sizes 64, 16
    ''' and 20 set the declared lengths. Names are labels only, since OleDb binds "?" by position.
    ''' </summary>
    Private Function GetInsertParameters() As OleDbParameter()
        Dim parms(8) As OleDbParameter
        parms(0) = New OleDbParameter("BELONG", OleDbType.Decimal)
        parms(1) = New OleDbParameter("EMP_NAME", OleDbType.VarChar, 64)
        parms(2) = New OleDbParameter("STATUS", OleDbType.Decimal)
        parms(3) = New OleDbParameter("E_MAIL", OleDbType.VarChar, 64)
        parms(4) = New OleDbParameter("TEL", OleDbType.VarChar, 16)
        parms(5) = New OleDbParameter("AUTHORITY", OleDbType.VarChar, 64)
        parms(6) = New OleDbParameter("PASSWORD", OleDbType.VarChar, 20)
        parms(7) = New OleDbParameter("C_UPDATE", OleDbType.Date)
        parms(8) = New OleDbParameter("WORDTYPE", OleDbType.Decimal)

        Return parms
    End Function


    ''' <summary>
    ''' Overwrites every column of the row whose EMP_ID equals employeeitem.proEMP_ID, inside one
    ''' transaction. All nine columns are written, including PWD and WORDTYPE, so the stored values
    ''' are replaced with whatever the passed object holds.
    ''' </summary>
    Public Function UpdateItem(ByVal employeeitem As EmployeeInfo) As Boolean
        Dim connection As OleDbConnection = Nothing
        Dim trans As OleDbTransaction = Nothing
        If (employeeitem Is Nothing) Then
            Throw New ArgumentNullException("employeeitem")
        End If
        Try
            connection = New OleDbConnection(ProConString)
            'コネクションを開く:
            If connection.State <> ConnectionState.Open Then
                connection.Open()
            End If
            'トランザクションを開始:
            trans = connection.BeginTransaction()
            '第一のレコードを更新:
            Dim commandt As New OleDbCommand(CON_UPDATE_ITEM, connection)
            Dim parms() As OleDbParameter = GetUpParameters

            With employeeitem
                parms(0).Value = .proBELONG
                parms(1).Value = .proEMP_NAME
                parms(2).Value = .proSTATUS
                parms(3).Value = .proE_MAIL
                parms(4).Value = .proTEL
                parms(5).Value = .proAUTHORITY
                parms(6).Value = .proPASSWORD
                parms(7).Value = .proC_UPDATE
                parms(8).Value = .proWORDTYPE
                ' EMP_ID goes last to match the WHERE marker. An id that matches no row updates
                ' nothing and still returns True.
                parms(9).Value = .proEMP_ID
            End With
            SqlHelper.ExecuteNonQuery(trans, _
   CommandType.Text, CON_UPDATE_ITEM, _
   parms)
            'オーケー:
            trans.Commit()
            Return True
        Catch ex As Exception
            'オブジェクトを更新:
            If trans IsNot Nothing Then trans.Rollback()
            UpdateItem = False
            Throw ex
        Finally
            If (Not (connection) Is Nothing) Then
                connection.Dispose()
            End If
            connection = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Same nine parameters as GetInsertParameters, plus EMP_ID at index 9 for the WHERE clause.
    ''' </summary>
    Private Function GetUpParameters() As OleDbParameter()
        Dim parms(9) As OleDbParameter
        parms(0) = New OleDbParameter("BELONG", OleDbType.Decimal)
        parms(1) = New OleDbParameter("EMP_NAME", OleDbType.VarChar, 64)
        parms(2) = New OleDbParameter("STATUS", OleDbType.Decimal)
        parms(3) = New OleDbParameter("E_MAIL", OleDbType.VarChar, 64)
        parms(4) = New OleDbParameter("TEL", OleDbType.VarChar, 16)
        parms(5) = New OleDbParameter("AUTHORITY", OleDbType.VarChar, 64)
        parms(6) = New OleDbParameter("PASSWORD", OleDbType.VarChar, 20)
        parms(7) = New OleDbParameter("C_UPDATE", OleDbType.Date)
        parms(8) = New OleDbParameter("WORDTYPE", OleDbType.Decimal)
        parms(9) = New OleDbParameter("EMP_ID", OleDbType.Decimal)

        Return parms
    End Function

    'login
    Public Function Login(ByVal EMP_ID As Decimal, ByVal PWD As String) As EmployeeInfo
        ' Checks an id and password pair against M_EMPLOYEE and returns Nothing when no row
        ' matches. Otherwise it returns an EmployeeInfo holding only EMP_ID (taken from the
        ' argument), EMP_NAME, AUTHORITY and E_MAIL. Unlike in GetItemByKey, these strings are not
        ' trimmed.
        Dim reader As OleDbDataReader = Nothing
        Dim returnValue As EmployeeInfo

        Dim prarm As New OleDbParameter("EMP_ID", OleDbType.Decimal)
        prarm.Value = EMP_ID

        ' The password is bound as the second marker, after EMP_ID, matching the order in the
        ' WHERE clause.
        Dim prarm2 As New OleDbParameter("PWD", OleDbType.LongVarChar)
        prarm2.Value = PWD

        reader = SqlHelper.ExecuteReader(ProConString, CommandType.Text, CON_LOGIN_ITEM, prarm, prarm2)
        If reader.HasRows Then
            reader.Read()
            returnValue = New EmployeeInfo
            With returnValue
                .proEMP_ID = EMP_ID
                .proEMP_NAME = reader.GetString(0)
                .proAUTHORITY = reader.GetString(1)
                If Not reader.IsDBNull(2) Then
                    .proE_MAIL = reader.GetString(2)

                Else
                    .proE_MAIL = ""

                End If
            End With
        Else
            returnValue = Nothing
        End If
        If (Not (reader) Is Nothing) Then
            reader.Dispose()
        End If
        Return returnValue
    End Function

    ''' <summary>
    ''' Deletes an employee and that employee's rows in T_ACTION, T_CALL, T_BUSINESSLOG and
    ''' T_VISITLOG in one transaction, so all five deletes take effect or none do. A failure rolls
    ''' back and rethrows.
    ''' </summary>
    Public Function DelEmployeeItem(ByVal EMP_ID As Decimal) As Boolean
        Dim connection As New OleDbConnection(ProConString)
        If connection.State <> ConnectionState.Open Then
            connection.Open()
        End If
        Dim prarm As OleDbParameter
        Dim trans As OleDbTransaction
        trans = connection.BeginTransaction()
        Try
            ' Each statement gets its own new parameter object holding the same id.
            prarm = New OleDbParameter("EMP_ID", OleDbType.Decimal)
            prarm.Value = EMP_ID
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_ITEM, prarm)
            prarm = New OleDbParameter("ACTION", OleDbType.Decimal)
            prarm.Value = EMP_ID
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_ACTION, prarm)
            prarm = New OleDbParameter("CALL", OleDbType.Decimal)
            prarm.Value = EMP_ID
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_CALL, prarm)
            prarm = New OleDbParameter("BUSINESSLOG", OleDbType.Decimal)
            prarm.Value = EMP_ID
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_BUSINESSLOG, prarm)
            prarm = New OleDbParameter("VISITLOG", OleDbType.Decimal)
            prarm.Value = EMP_ID
            SqlHelper.ExecuteNonQuery(trans, CommandType.Text, CON_DELETE_VISITLOG, prarm)
            '全てがオーケーなら、トランザクションはコミットされる:

            trans.Commit()
            Return True
        Catch ex As Exception
            'オブジェクトを更新:
            trans.Rollback()
            DelEmployeeItem = False
            Throw ex
        Finally 'コネクションを閉じる:
            '解放:
            If (Not (connection) Is Nothing) Then
                connection.Dispose()
            End If
            connection = Nothing
        End Try
    End Function
End Class
