' Writes an application config file into the install target directory during Install, and then
' shows the forread dialog once installation has finished. Install reads targetdir from the
' installer Context. It builds a database path from targetdir and derives folder paths from that
' path's directory, writing them as appSettings entries. The constructor hooks AfterInstall, so
' the dialog runs only after Install returns. That handler checks bln_rollback first and hands the
' saved state to Rollback instead of showing the dialog when it is set.
Imports System.ComponentModel
Imports System.Configuration.Install

<RunInstaller(True)> Public Class DBCustom
    Inherits Installer

    ' Field declarations.
    Private bln_rollback As Boolean = False

    Sub New()

        MyBase.New()

        InitializeComponent()


        ' The base Installer raises AfterInstall after Install completes, so the dialog never
        ' appears before the config has been written.
        AddHandler AfterInstall, AddressOf AfterInstallEventHandler

    End Sub

#Region " Required for Component Designer Support "

    ' Component overrides Dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required by the Component Designer.
    Private components As IContainer

    ' Required method for Designer support - do not modify
    ' the contents of this method in the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#End Region


    Public Overrides Sub Install(ByVal stateSaver As System.Collections.IDictionary)
        MyBase.Install(stateSaver)
        ' Mono's installutil gives the installer no Context: the parameters are then read from its
        ' command line (targetdir=/opt/app/ or /targetdir=/opt/app/ after the assembly).
        If Context Is Nothing Then Context = New InstallContext(Nothing, Array.ConvertAll(Environment.GetCommandLineArgs(), Function(a) a.TrimStart("/"c, "-"c)))
        ' targetdir is joined without adding a separator, so it must end with one;
        ' targetdir=/opt/app/ gives /opt/app/customer2.mdb.
        Dim dbpath As String = Context.Parameters.Item("targetdir") & "customer2.mdb"

        Dim config_path As String = Context.Parameters.Item("targetdir") & "kokyakubanrai.exe.config"
        ' An old config is deleted first because OpenOrCreate alone would keep any trailing bytes
        ' of a longer previous file after the new text.
        If System.IO.File.Exists(config_path) Then
            System.IO.File.Delete(config_path)
        End If

        Dim fs As New System.IO.FileStream(config_path, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)
        Dim wt As New System.IO.StreamWriter(fs)

        Try

            Dim systembs As String = "standalone"
            wt.Flush()
            wt.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)


            wt.WriteLine("<?xml version=""1.0""  encoding=""utf-8"" ?>")
            wt.WriteLine("<configuration>")
            wt.WriteLine("<appSettings>")

            wt.WriteLine("<add key=""dbpath"" value=""" & dbpath & """/>")

            ' Each folder is the directory of dbpath plus a backslash and a fixed name, and
            ' BackupFolder sits one level deeper inside FileFolder.
            Dim filefolder As String = System.IO.Path.GetDirectoryName(dbpath) & "\" & "FileFolder"
            Dim excelfolder As String = System.IO.Path.GetDirectoryName(dbpath) & "\" & "ExcelFolder"
            Dim backupfolder As String = System.IO.Path.GetDirectoryName(dbpath) & "\" & "FileFolder" & "\" & "BackupFolder"
            Dim licensefolder As String = System.IO.Path.GetDirectoryName(dbpath) & "\" & "LicenseFolder"

            wt.WriteLine("<add key=""FileFolder"" value=""" & filefolder & """/>")
            wt.WriteLine("<add key=""ExcelFolder"" value=""" & excelfolder & """/>")
            wt.WriteLine("<add key=""BackupFolder"" value=""" & backupfolder & """/>")
            wt.WriteLine("<add key=""LicenseFolder"" value=""" & licensefolder & """/>")

            wt.WriteLine("<add key=""SystemBs"" value=""" & systembs & """/>")


            wt.WriteLine("</appSettings>")
            wt.WriteLine("</configuration>")
        Catch ex As Exception
            ' A write error is only shown, not rethrown, so Install still succeeds and leaves
            ' whatever part of the config was already written.
            MsgBox(ex.Message)
        Finally
            ' Flushing and closing in Finally writes the buffered text and releases the file on
            ' both paths, and closing the writer also closes fs.
            wt.Flush()
            wt.Close()
        End Try
    End Sub
    Private Sub AfterInstallEventHandler(ByVal sender As Object, ByVal e As System.Configuration.Install.InstallEventArgs)

        ' When the flag is set, the saved state carried by the event goes to Rollback and the
        ' readme prompt is skipped.
        If bln_rollback Then
            Rollback(e.SavedState)
            Exit Sub
        End If

        Dim prc As New Process
        Dim frm As New forread

        Try
            ' forread asks first; the readme opens only when the user chooses to read it.
            frm.ShowDialog()
            ' Opens the readme through the desktop's opener (Mono's shell-execute of a document fails).
            If frm.FormState = forread.EnumFormEnd.read Then Process.Start("xdg-open", """" & Context.Parameters.Item("targetdir") & "readme.txt""")
        Catch ex As Exception
            ' Errors from the dialog or from launching the opener are reported and swallowed, so
            ' they do not fail the installation.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
        Finally
            ' The form is disposed only here, after the caller has read its FormState.
            frm.Dispose()
            If prc IsNot Nothing Then prc.Dispose()
            prc = Nothing
        End Try

    End Sub

    Public Overrides Sub Rollback(ByVal mySavedState As System.Collections.IDictionary)
        ' Rollback adds nothing and only defers to the base Installer.
        MyBase.Rollback(mySavedState)
    End Sub


End Class
