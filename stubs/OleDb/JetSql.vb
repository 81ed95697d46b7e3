' Stands in for the Jet OLE DB provider behind System.Data.OleDb (with OleDb.vb): the Jet SQL the code
' writes, turned into the SQLite SQL that Mono.Data.Sqlite runs, and Jet's Excel 8.0 driver, read
' through the workbook reader ExcelDataReader.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports ExcelDataReader

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        ''' <summary>
        ''' The one stored form of dates: sortable text that the literals and parameters share.
        ''' </summary>
        Friend Const Canonical As String = "yyyy-MM-dd HH:mm:ss"

        ' Jet to SQLite, applied in this order once the literals are set aside (pattern, replacement):
        ' a [select ...]. derived table, year(), month(), cdate(), & joining text, + joining the text
        ' of the M_PREF address columns (the only place the code joins text with +), true/false, and
        ' a closing ;.
        Private Shared ReadOnly Rules As String(,) = { _
            {"\[\s*(select\b[^\[\]]*)\]\s*\.", "($1)"}, _
            {"\byear\s*\(\s*([\w.]+)\s*\)", "CAST(strftime('%Y',$1) AS INTEGER)"}, _
            {"\bmonth\s*\(\s*([\w.]+)\s*\)", "CAST(strftime('%m',$1) AS INTEGER)"}, _
            {"\bcdate\s*\(\s*([\w.]+)\s*\)", "$1"}, _
            {"&", "||"}, _
            {"\b(ADDR\w*)\s*\+\s*(?=ADDR)", "$1||"}, _
            {"\btrue\b", "1"}, _
            {"\bfalse\b", "0"}, _
            {";\s*$", ""}}

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Turns one Jet statement into SQLite. #date# literals and string literals that are whole
        ''' dates in the current culture's format become the canonical date text; the rules above
        ''' and TOP n (to LIMIT n) apply outside the literals only.
        ''' </summary>
        Friend Shared Function ToSqlite(ByVal sql As String) As String
            Dim lits As New List(Of String)
            Dim sb As New Text.StringBuilder()
            Dim i As Integer = 0
            While i < sql.Length
                Dim ch As Char = sql(i)
                If ch = "'"c OrElse ch = """"c OrElse ch = "#"c Then
                    Dim j As Integer = i + 1
                    While j < sql.Length
                        If sql(j) = ch Then
                            If ch <> "#"c AndAlso j + 1 < sql.Length AndAlso sql(j + 1) = ch Then
                                j += 1
                            Else
                                Exit While
                            End If
                        End If
                        j += 1
                    End While
                    Dim body As String = sql.Substring(i + 1, Math.Min(j, sql.Length) - i - 1)
                    Dim lit As String = sql.Substring(i, Math.Min(j + 1, sql.Length) - i)
                    If ch = "#"c Then
                        lit = "'" & DateLiteral(body) & "'"
                    ElseIf ch = "'"c AndAlso IsCultureDate(body) Then
                        lit = "'" & DateLiteral(body) & "'"
                    End If
                    sb.Append(ChrW(1)).Append(lits.Count).Append(ChrW(2))
                    lits.Add(lit)
                    i = j + 1
                Else
                    sb.Append(ch)
                    i += 1
                End If
            End While

            Dim s As String = sb.ToString()
            For r As Integer = 0 To Rules.GetLength(0) - 1
                s = Regex.Replace(s, Rules(r, 0), Rules(r, 1), RegexOptions.IgnoreCase)
            Next
            s = TopToLimit(s)
            Return Regex.Replace(s, ChrW(1) & "(\d+)" & ChrW(2), Function(m) lits(CInt(m.Groups(1).Value)))
        End Function

        ' "select top n ..." loses its TOP and gets "LIMIT n" where its select ends: at the bracket
        ' that closes around it, or at the end of the text.
        Private Shared Function TopToLimit(ByVal s As String) As String
            Dim ms As MatchCollection = Regex.Matches(s, "(?<=\bselect\s+(distinct\s+)?)top\s+(\d+)\s*", RegexOptions.IgnoreCase)
            For k As Integer = ms.Count - 1 To 0 Step -1
                Dim m As Match = ms(k)
                Dim depth As Integer = 0
                Dim e As Integer = s.Length
                For j As Integer = m.Index + m.Length To s.Length - 1
                    If s(j) = "("c Then depth += 1
                    If s(j) = ")"c Then depth -= 1
                    If depth < 0 Then
                        e = j
                        Exit For
                    End If
                Next
                s = s.Insert(e, " LIMIT " & m.Groups(2).Value & " ").Remove(m.Index, m.Length)
            Next
            Return s
        End Function

        ' Text as the current culture writes a date (Now, or a Date, joined into the SQL).
        Private Shared Function IsCultureDate(ByVal text As String) As Boolean
            Dim f As DateTimeFormatInfo = CultureInfo.CurrentCulture.DateTimeFormat
            Dim patterns As New List(Of String)(f.GetAllDateTimePatterns("G"))
            patterns.AddRange(f.GetAllDateTimePatterns("d"))
            Dim d As DateTime
            Return DateTime.TryParseExact(text, patterns.ToArray(), f, DateTimeStyles.None, d)
        End Function

        Private Shared Function DateLiteral(ByVal text As String) As String
            Dim d As DateTime
            If Not DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then
                d = DateTime.Parse(text, CultureInfo.InvariantCulture)
            End If
            Return d.ToString(Canonical, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Jet's Excel driver for "select * from [Sheet$A1:AN60]": the cells of that range of that
        ''' sheet, the range's first row giving the column names (F1, F2 ... where it is empty),
        ''' the rows below it as records, as many as the sheet has within the range.
        ''' </summary>
        Friend Shared Function ReadExcel(ByVal file As String, ByVal sql As String) As DataTable
            Dim m As Match = Regex.Match(sql, "\[(.+)\$(?:([A-Za-z]+)(\d+):([A-Za-z]+)(\d+))?\]")
            Dim sheet As String = m.Groups(1).Value
            Dim c1 As Integer = 1, r1 As Integer = 1, c2 As Integer = 0, r2 As Integer = Integer.MaxValue
            If m.Groups(2).Success Then
                c1 = ColumnNumber(m.Groups(2).Value)
                r1 = CInt(m.Groups(3).Value)
                c2 = ColumnNumber(m.Groups(4).Value)
                r2 = CInt(m.Groups(5).Value)
            End If
            Dim rows As New List(Of Object())
            Dim found As Boolean = False
            Using st As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), _
                  rd As IExcelDataReader = ExcelReaderFactory.CreateReader(st)
                Do
                    If String.Compare(rd.Name, sheet, True) = 0 Then
                        found = True
                        If c2 = 0 Then c2 = rd.FieldCount
                        Dim r As Integer = 0
                        While r < r2 AndAlso rd.Read()
                            r += 1
                            If r >= r1 Then
                                Dim cells(c2 - c1) As Object
                                For c As Integer = c1 To Math.Min(c2, rd.FieldCount)
                                    cells(c - c1) = rd.GetValue(c - 1)
                                Next
                                rows.Add(cells)
                            End If
                        End While
                        Exit Do
                    End If
                Loop While rd.NextResult()
            End Using
            If Not found Then Throw New InvalidOperationException("'" & sheet & "$' is not a valid name.")

            Dim dt As New DataTable()
            For c As Integer = 0 To c2 - c1
                Dim name As String = If(rows.Count > 0, Convert.ToString(rows(0)(c)), "")
                If name = "" OrElse dt.Columns.Contains(name) Then name = "F" & (c + 1)
                dt.Columns.Add(name, GetType(Object))
            Next
            For k As Integer = 1 To rows.Count - 1
                Dim dr As DataRow = dt.NewRow()
                For c As Integer = 0 To c2 - c1
                    dr(c) = If(rows(k)(c), DBNull.Value)
                Next
                dt.Rows.Add(dr)
            Next
            Return dt
        End Function

        ' "A" is 1, "Z" 26, "AA" 27, "AN" 40.
        Private Shared Function ColumnNumber(ByVal letters As String) As Integer
            Dim n As Integer = 0
            For Each ch As Char In letters.ToUpperInvariant()
                n = n * 26 + (AscW(ch) - AscW("A"c) + 1)
            Next
            Return n
        End Function
    End Class

End Namespace
