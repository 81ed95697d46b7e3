''' <summary>
''' The buffer of a postal-code import: one table pref whose rows hold a postal code and its
''' address, in kanji and in kana, as text.
''' </summary>
Public Class dspref
    Inherits DataSet

    ''' <summary>
    ''' The only table of the set, created in the constructor and exposed by pref.
    ''' </summary>
    Private tablepref As prefDataTable

    Public Sub New()
        tablepref = New prefDataTable
        ' Registered under its name "pref", so Tables("pref") and the pref property return the
        ' same object.
        Tables.Add(tablepref)
    End Sub

    Public ReadOnly Property pref() As prefDataTable
        Get
            Return tablepref
        End Get
    End Property

    ''' <summary>
    ''' A typed table: seven String columns, read and written through prefRow.
    ''' </summary>
    Public Class prefDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("pref")
            Columns.Add("POSTAL_CODE", GetType(String))
            Columns.Add("ADDR1", GetType(String))
            Columns.Add("ADDR2", GetType(String))
            Columns.Add("ADDR3", GetType(String))
            Columns.Add("ADDR_KANA1", GetType(String))
            Columns.Add("ADDR_KANA2", GetType(String))
            Columns.Add("ADDR_KANA3", GetType(String))
        End Sub

        ''' <summary>
        ''' NewRow calls NewRowFromBuilder, which builds a prefRow, so this cast succeeds; the row
        ''' stays detached until AddprefRow.
        ''' </summary>
        Public Function NewprefRow() As prefRow
            Return CType(NewRow(), prefRow)
        End Function

        Public Sub AddprefRow(ByVal row As prefRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' This override is what makes every row of the table a prefRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New prefRow(builder)
        End Function

        ''' <summary>
        ''' Tells DataTable which row type it creates.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(prefRow)
        End Function
    End Class

    Public Class prefRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Each getter passes the column value through CStr; a column never set holds DBNull, which
        ''' CStr rejects, so fill every column before reading through these properties.
        ''' </summary>
        Public Property POSTAL_CODE() As String
            Get
                Return CStr(Me("POSTAL_CODE"))
            End Get
            Set(ByVal Value As String)
                Me("POSTAL_CODE") = Value
            End Set
        End Property
        ''' <summary>
        ''' ADDR1 to ADDR3 and the kana columns follow the same pattern as POSTAL_CODE.
        ''' </summary>
        Public Property ADDR1() As String
            Get
                Return CStr(Me("ADDR1"))
            End Get
            Set(ByVal Value As String)
                Me("ADDR1") = Value
            End Set
        End Property
        Public Property ADDR2() As String
            Get
                Return CStr(Me("ADDR2"))
            End Get
            Set(ByVal Value As String)
                Me("ADDR2") = Value
            End Set
        End Property
        Public Property ADDR3() As String
            Get
                Return CStr(Me("ADDR3"))
            End Get
            Set(ByVal Value As String)
                Me("ADDR3") = Value
            End Set
        End Property
        Public Property ADDR_KANA1() As String
            Get
                Return CStr(Me("ADDR_KANA1"))
            End Get
            Set(ByVal Value As String)
                Me("ADDR_KANA1") = Value
            End Set
        End Property
        Public Property ADDR_KANA2() As String
            Get
                Return CStr(Me("ADDR_KANA2"))
            End Get
            Set(ByVal Value As String)
                Me("ADDR_KANA2") = Value
            End Set
        End Property
        Public Property ADDR_KANA3() As String
            Get
                Return CStr(Me("ADDR_KANA3"))
            End Get
            Set(ByVal Value As String)
                Me("ADDR_KANA3") = Value
            End Set
        End Property
    End Class

End Class
