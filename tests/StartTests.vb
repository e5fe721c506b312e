''' <summary>
''' Starts the program on a fresh LogPath, checks that the three databases and the shortcuts file
''' are made there and that the tray icon shows, then exits through the menu.
''' </summary>
Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartsFromAFreshLogPathAndExitCloses()
        Program.Start()
        For Each name As String In New String() {Dbname, DbnameLogs, ImportStz, "\" & ShortcFile}
            Assert.True(File.Exists(LogPath & name), name)
        Next
        Assert.True(Ui(Function() Main.NotifyIcon1.Visible AndAlso Main.NotifyIcon1.Icon IsNot Nothing))
        Ui(Sub() Main.EsciToolStripMenuItem.PerformClick())
        Assert.True(Program.Ended())
    End Sub

End Class
