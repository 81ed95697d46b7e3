' Test support: a fresh database for each test, and the program's settings pointed at it.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestDb

    ''' <summary>Makes a fresh customer2.mdb from the shipped schema in a new temporary folder,
    ''' points the program's settings (the test assembly's .config) at that folder, puts the program in
    ''' its unregistered state and returns the folder.</summary>
    Public Function Fresh() As String
        ' A dialog that a failed test waited for must not be answered in the next test.
        For Each t As Timer In pending
            t.Dispose()
        Next
        pending.Clear()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "kokyaku_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim dbpath As String = Path.Combine(folder, "customer2.mdb")
        Dim schema As String = File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(TestDb).Assembly.Location), "customer2.sql"))
        Using con As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & dbpath)
            con.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(schema, con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        For Each f As String In New String() {"FileFolder", "ExcelFolder", "BackupFolder", "LicenseFolder"}
            Directory.CreateDirectory(Path.Combine(folder, f))
        Next
        Dim sw As New StringWriter
        sw.WriteLine("<?xml version=""1.0"" encoding=""utf-8"" ?>")
        sw.WriteLine("<configuration><appSettings>")
        sw.WriteLine("<add key=""dbpath"" value=""" & dbpath & """/>")
        For Each f As String In New String() {"FileFolder", "ExcelFolder", "BackupFolder", "LicenseFolder"}
            sw.WriteLine("<add key=""" & f & """ value=""" & Path.Combine(folder, f) & """/>")
        Next
        sw.WriteLine("<add key=""SystemBs"" value=""standalone""/>")
        sw.WriteLine("</appSettings></configuration>")
        File.WriteAllText(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, sw.ToString())
        System.Configuration.ConfigurationManager.RefreshSection("appSettings")
        ' Mono keeps the file it read first: drop its cached configuration so the new file is read.
        Dim cs As Object = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        cs.GetType().GetField("cfg", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(cs, Nothing)
        Module1.Bln_Registrat = False
        Module1.EMPLOYEE_ing = New SqlEmployee().Login(1, "admin")
        Return folder
    End Function

    ''' <summary>Runs a SQL statement on the test database (for arranging rows and checking results).</summary>
    Public Function Scalar(ByVal sql As String) As Object
        Return New SqlBasic().GetFirstColFirstRowValue(sql)
    End Function

    Private ReadOnly pending As New List(Of Timer)

    ''' <summary>Runs act on the next modal form (a dialog or a message box) that opens after this call,
    ''' so that a test can fill and close it while the code under test waits in ShowDialog or MsgBox.</summary>
    Public Sub OnNextDialog(ByVal act As Action(Of Form))
        Dim before As New List(Of Form)
        For Each f As Form In Application.OpenForms
            before.Add(f)
        Next
        Dim t As New Timer With {.Interval = 100}
        pending.Add(t)
        AddHandler t.Tick, Sub()
                               For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                                   Dim f As Form = Application.OpenForms(i)
                                   If f.Modal AndAlso f.Visible AndAlso Not before.Contains(f) Then
                                       t.Stop()
                                       t.Dispose()
                                       pending.Remove(t)
                                       act(f)
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Raises a control's event as a user's action would (e.g. Fire(tab, "Click"),
    ''' Fire(list, "DoubleClick"), Fire(text, "KeyDown", New KeyEventArgs(Keys.Enter))), so that the
    ''' handlers the form joins to it run.</summary>
    Public Sub Fire(ByVal ctl As Control, ByVal eventName As String, Optional ByVal e As EventArgs = Nothing)
        Dim m = ctl.GetType().GetMethod("On" & eventName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        m.Invoke(ctl, New Object() {If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>Clicks, or double-clicks, the middle of a grid cell as a user's mouse does: the mouse
    ''' events go to the control under the pointer, the grid or a box that the grid shows there.</summary>
    Public Sub ClickCell(ByVal dg As DataGrid, ByVal row As Integer, ByVal col As Integer, Optional ByVal twice As Boolean = False)
        Dim r As Rectangle = dg.GetCellBounds(row, col)
        Dim p As New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2)
        For n As Integer = 1 To If(twice, 2, 1)
            Dim target As Control = If(dg.GetChildAtPoint(p, GetChildAtPointSkip.Invisible), dg)
            Dim e As New MouseEventArgs(MouseButtons.Left, n, p.X - If(target Is dg, 0, target.Left), p.Y - If(target Is dg, 0, target.Top), 0)
            Fire(target, "MouseDown", e)
            Fire(target, If(n = 1, "Click", "DoubleClick"))
            Fire(target, "MouseUp", e)
        Next
    End Sub

    ''' <summary>Closes the next message box with OK and keeps its caption.</summary>
    Public Sub AnswerOK(ByVal captions As List(Of String))
        OnNextDialog(Sub(box)
                         captions.Add(box.Text)
                         box.DialogResult = DialogResult.OK
                     End Sub)
    End Sub

    ''' <summary>Runs act with a stand-in xdg-open first on the PATH, and returns the arguments that
    ''' it was given (Nothing when it was not run within 5 s).</summary>
    Public Function XdgOpened(ByVal folder As String, ByVal act As Action) As String
        Dim opened As String = Path.Combine(folder, "opened.txt")
        Dim bin As String = Path.Combine(folder, "bin")
        Directory.CreateDirectory(bin)
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" > '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        Dim pathBefore As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & ":" & pathBefore)
        Try
            act()
        Finally
            Environment.SetEnvironmentVariable("PATH", pathBefore)
        End Try
        For i As Integer = 1 To 50
            If File.Exists(opened) Then Return File.ReadAllText(opened).Trim()
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function

End Module
