' The installer custom action (DBCustom) writes the program's config and offers the readme.
Public Class InstallerTests

    ''' <summary>Runs DBCustom.Install with targetdir as installutil gives it, and returns the installer.</summary>
    Private Function Install(ByVal folder As String) As DBCustom.DBCustom
        Dim inst As New DBCustom.DBCustom
        inst.Context = New System.Configuration.Install.InstallContext(Nothing, New String() {"targetdir=" & folder & "/"})
        inst.Install(New Hashtable)
        Return inst
    End Function

    <Fact>
    Public Sub InstallWritesTheConfigTheProgramReads()
        Dim folder As String = TestDb.Fresh()
        Install(folder)
        Dim config As String = Path.Combine(folder, "kokyakubanrai.exe.config")
        Dim doc As New Xml.XmlDocument
        doc.Load(config)
        For Each key As String In New String() {"dbpath", "FileFolder", "ExcelFolder", "BackupFolder", "LicenseFolder"}
            Assert.StartsWith(folder, doc.SelectSingleNode("//add[@key='" & key & "']/@value").Value)
        Next
        Assert.Equal("standalone", doc.SelectSingleNode("//add[@key='SystemBs']/@value").Value)

        ' the program's settings read from that file, as TestDb points them at its own
        File.Copy(config, AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, True)
        Dim cs As Object = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        cs.GetType().GetField("cfg", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(cs, Nothing)
        Assert.Equal("管理者", New SqlEmployee().Login(1, "admin").ProEMP_NAME)
        Assert.True(Directory.Exists(System.Configuration.ConfigurationManager.AppSettings("FileFolder")))
    End Sub

    <Fact>
    Public Sub LongerConfigIsReplacedNotLeftTrailing()
        Dim folder As String = TestDb.Fresh()
        Dim config As String = Path.Combine(folder, "kokyakubanrai.exe.config")
        File.WriteAllText(config, New String("x"c, 5000))
        Install(folder)
        Dim text As String = File.ReadAllText(config)
        Assert.EndsWith("</configuration>", text.TrimEnd())
        Assert.True(text.Length < 5000)
    End Sub

    ''' <summary>Raises AfterInstall as installutil does and answers forread with the radio button
    ''' choice; asked and okImage tell what forread showed. Returns the caption of any other dialog
    ''' (the error box of a failed attempt to open the readme), which is closed, or Nothing.</summary>
    Private Function AfterInstall(ByVal inst As DBCustom.DBCustom, ByVal choice As String, ByRef asked As Form, ByRef okImage As Image) As String
        Dim shown As Form = Nothing
        Dim image As Image = Nothing
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim other As String = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If Not (f.Modal AndAlso f.Visible) OrElse f Is shown OrElse before.Contains(f) Then Continue For
                                   If f.Name = "forread" Then
                                       shown = f
                                       image = CType(f.Controls("pb_ok"), PictureBox).BackgroundImage
                                       CType(f.Controls(choice), RadioButton).Checked = True
                                       TestDb.Fire(f.Controls("pb_ok"), "Click")
                                   Else
                                       other = f.Text
                                       f.Close()
                                   End If
                                   Exit For
                               Next
                           End Sub
        t.Start()
        GetType(System.Configuration.Install.Installer).GetMethod("OnAfterInstall", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(inst, New Object() {New Hashtable})
        t.Dispose()
        asked = shown
        okImage = image
        Return other
    End Function

    <Fact>
    Public Sub AfterInstallAsksAndOpensNoReadmeWhenDeclined()
        Dim folder As String = TestDb.Fresh()
        Dim asked As Form = Nothing
        Dim okImage As Image = Nothing
        Assert.Null(AfterInstall(Install(folder), "rd_2", asked, okImage))
        Assert.NotNull(asked)
        Assert.NotNull(okImage)
    End Sub

    ' The choice to read hands readme.txt of the target folder to the desktop's opener.
    <Fact>
    Public Sub ReadChoiceHandsTheReadmeToXdgOpen()
        Dim folder As String = TestDb.Fresh()
        Dim opened As String = TestDb.XdgOpened(folder, Sub() Assert.Null(AfterInstall(Install(folder), "rd_1", Nothing, Nothing)))
        Assert.Equal(folder & "/readme.txt", opened)
    End Sub

End Class
