''' <summary>
''' The tray menu's languages and date formats: their texts, what they keep over a restart, and
''' when they are greyed.
''' </summary>
Public Class ResourceTests
    Inherits ProgramTest

    ''' <summary>Exits through the menu, then starts again with the settings read back from disk.</summary>
    Private Shared Sub Restart()
        ' Exit goes through Ui, which waits for the click to be handled. Ended then waits for the
        ' UI thread to stop and fails if that thread caught an exception.
        Ui(Sub() Main.EsciToolStripMenuItem.PerformClick())
        Assert.True(Program.Ended())
        ' Without Reload, the in-process My.Settings would still hold the values set before the
        ' exit, so the checks after the restart could pass even if nothing had been saved.
        My.Settings.Reload()
        ' With no argument, Start picks a new LogPath, so only the settings carry over into the
        ' second run, not its databases.
        Program.Start()
    End Sub

    <Fact>
    Public Sub FrenchTranslatesTheMenuColourAndFontWindowsAndIsKeptAfterARestart()
        Program.Start()
        Try
            Ui(Sub() Main.FrenchToolStripMenuItem.PerformClick())
            Assert.Equal("Quitter", Ui(Function() Main.EsciToolStripMenuItem.Text))
            ' The colour and font windows are read through their default instances, so their
            ' translated texts are checked without showing them.
            Assert.Equal("Fermer", Ui(Function() My.MyProject.Forms.FrmColor.btnClose.Text))
            Assert.Equal("Par défaut", Ui(Function() My.MyProject.Forms.FrmFont.btnDefault.Text))
            Restart()
            Assert.True(Ui(Function() Main.FrenchToolStripMenuItem.Checked))
            Assert.Equal("Quitter", Ui(Function() Main.EsciToolStripMenuItem.Text))
            Ui(Sub() Main.EnglishToolStripMenuItem.PerformClick())
            Assert.Equal("Exit", Ui(Function() Main.EsciToolStripMenuItem.Text))
        Finally
            ' Lang is set back to en before the exit so the French choice made here is not left
            ' for the tests that follow.
            My.Settings.Lang = "en"
            Ui(Sub() Main.EsciToolStripMenuItem.PerformClick())
            Assert.True(Program.Ended())
        End Try
    End Sub

    <Fact>
    Public Sub ADateFormatIsUsedByTheNotesAndTheListAndKeptAfterARestart()
        Program.Start()
        Try
            Ui(Sub() Main.MmddyyyToolStripMenuItem1.PerformClick())
            Threading.Thread.Sleep(1100)
            Ui(Sub() Main.LanciaToolStripMenuItem.PerformClick())
            Dim shown As String = Ui(Function() My.MyProject.Forms.FrmPanel1.lblData.Text)
            ' ParseExact throws unless the note's label is month-first with a dot before the
            ' minutes, so this call is itself the check.
            Date.ParseExact(shown, "MM/dd/yyyy H.mm", Globalization.CultureInfo.InvariantCulture)
            Ui(Sub() Main.ShowOldToolStripMenuItem.PerformClick())
            ' The old-notes list's picker is expected to keep the day-first pattern whatever the
            ' menu choice.
            Assert.Equal("dd/MM/yyyy H.mm", Ui(Function() My.MyProject.Forms.FrmListO.DateTimePicker1.CustomFormat))
            ' Cleared so that the value checked after the restart can only come from what the new
            ' run reads at start.
            gbl_DateFormat = Nothing
            Restart()
            Assert.True(Ui(Function() Main.MmddyyyToolStripMenuItem1.Checked))
            Assert.Equal("dd/MM/yyyy H.mm", gbl_DateFormat)
        Finally
            My.Settings.FormatoDate = ""
            ' gbl_DateFormat is a global that outlives each run in this process, so it is put back
            ' by hand as well as in the settings.
            gbl_DateFormat = "dd/MM/yyyy H:mm:ss"
            Ui(Sub() Main.EsciToolStripMenuItem.PerformClick())
            Assert.True(Program.Ended())
        End Try
    End Sub

    <Fact>
    Public Sub LanguagesAndDateFormatAreGreyedWhileAnotherWindowIsOpen()
        Program.Start()
        ' The menu is shown and closed at once so that its opening code has set the items before
        ' Enabled is read.
        Dim greyed As Func(Of Boolean) = Function() Ui(Function()
                                                            Main.ContextMenuStrip1.Show(0, 0)
                                                            Main.ContextMenuStrip1.Close()
                                                            Return Not Main.LanguagesToolStripMenuItem.Enabled AndAlso Not Main.DateFormatToolStripMenuItem.Enabled
                                                        End Function)
        Ui(Sub() Main.ShortCutsToolStripMenuItem.PerformClick())
        Assert.True(greyed())
        ' Closing the shortcuts window, the only other window open, should make both items usable
        ' again.
        Ui(Sub() My.MyProject.Forms.FrmShort.Close())
        Assert.False(greyed())
        Ui(Sub() Main.EsciToolStripMenuItem.PerformClick())
        Assert.True(Program.Ended())
    End Sub

End Class
