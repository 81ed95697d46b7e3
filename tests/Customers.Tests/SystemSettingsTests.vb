' The system settings (J51) rewrite the program's config for a database in another folder.
Public Class SystemSettingsTests

    <Fact>
    Public Sub RewrittenConfigKeepsTheInstallersBackupFolder()
        Dim folder As String = TestDb.Fresh()
        Dim f As New ForSet
        Assert.True(f.SetForm())
        f.Show()
        f.rb_client.Checked = True
        f.txt_database_path.Text = Path.Combine(folder, "customer2.mdb")
        Dim captions As New List(Of String)
        TestDb.AnswerOK(captions)
        TestDb.Fire(f.btn_system_bs, "Click")
        f.Dispose()
        Assert.Equal(New String() {"データベースの設置"}, captions)
        ' written beside the running program, as the program reads it at its next start
        Dim config As String = AppDomain.CurrentDomain.BaseDirectory & "kokyakubanrai.exe.config"
        Dim doc As New Xml.XmlDocument
        doc.Load(config)
        File.Delete(config)
        Assert.Equal(folder & "\FileFolder\BackupFolder", doc.SelectSingleNode("//add[@key='BackupFolder']/@value").Value)
        Assert.Equal("client", doc.SelectSingleNode("//add[@key='SystemBs']/@value").Value)
    End Sub

End Class
