''' <summary>The notes database at start and the reminders of the recurrences, on rows put in before the start.</summary>
Public Class DataTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartArchivesExpiredNotesArmsTheRestAndTheyPersistAcrossARestart()
        Prepare()
        ' All four notes are created a second apart from a moment one day back. Their alarms are
        ' three days after that, five minutes after, one hour after, and one hour before creation.
        Dim t As Date = Now.AddDays(-1)
        AddNote(Dbname, t, t.AddDays(3), "ahead", 1)
        AddNote(Dbname, t.AddSeconds(1), t.AddMinutes(5), "due", 1)
        AddNote(Dbname, t.AddSeconds(2), t.AddHours(1), "fired", 0)
        AddNote(Dbname, t.AddSeconds(3), t.AddHours(-1), "before creation", 2)
        Program.Start(LogPath)
        ' The wait ends when two notes are in the logs database. Ahead and due are read from
        ' Dbname just below, so the two moved are fired and before creation.
        Assert.True(WaitFor(Function() CLng(Sql(DbnameLogs, "SELECT COUNT(*) FROM Post")) = 2))
        ' Ahead was inserted with Stato 1 and is read back as 2 after the start.
        Assert.Equal(2L, Sql(Dbname, "SELECT Stato FROM Post WHERE TESTO = 'ahead'"))
        ' Timer_Alert opens the note already due as a full note and marks it fired.
        Assert.True(WaitFor(Function() Ui(Function() My.MyProject.Forms.FrmPanel1.Visible AndAlso My.MyProject.Forms.FrmPanel1.txtTesto.Text = "due")))
        Assert.Equal(0L, Sql(Dbname, "SELECT Stato FROM Post WHERE TESTO = 'due'"))
        Program.Quit()
        ' After a quit and a fresh start, due, now with Stato 0, is moved too. That leaves three
        ' notes in the logs and only ahead in Dbname.
        Program.Start(LogPath)
        Assert.True(WaitFor(Function() CLng(Sql(DbnameLogs, "SELECT COUNT(*) FROM Post")) = 3))
        Assert.Equal("ahead", Sql(Dbname, "SELECT group_concat(TESTO) FROM Post"))
    End Sub

    <Fact>
    Public Sub TenSecondsAfterStartTheFlaggedRecurrencesDueWithinTheDaysAreListed()
        Prepare()
        ' In December the day listed lies in January of the next year.
        Dim listed As Date = If(Today.Month = 12, New Date(Today.Year + 1, 1, 5), Today.AddDays(20))
        For Each row As Object() In {New Object() {listed, "listed", 1}, New Object() {listed, "not flagged", 0},
                                     New Object() {Today, "today, before NotifyDays2", 1}, New Object() {Today.AddDays(45), "after NotifyDays", 1}}
            ' The four rows are one flagged and due within NotifyDays, one unflagged on the same
            ' day, one today that NotifyDays2 = 1 leaves out, and one 45 days ahead, beyond
            ' NotifyDays = 40.
            Sql(ImportStz, "INSERT INTO Post (Data, Testo, Notifica) VALUES (?, ?, ?)", New Date(2000, CDate(row(0)).Month, CDate(row(0)).Day), row(1), row(2))
        Next
        With My.Settings
            .Notify = True
            .NotifyDays2 = 1
            .NotifyDays = 40
        End With
        Try
            Program.Start(LogPath)
            Dim m As FrmError = Shown(Of FrmError)()
            Dim text As String = Ui(Function() m.lblErrorText.Text)
            ' Exactly one entry, "1. ", and no "2. " means that only the flagged row inside the
            ' window is listed.
            Assert.StartsWith(ResStrings.Letter01 & ResStrings.Letter22 & "1. ", text)
            Assert.Contains(" - listed", text)
            Assert.DoesNotContain("2. ", text)
        Finally
            ' Reset in Finally puts the notification settings back for later tests, even when an
            ' assertion fails.
            My.Settings.Reset()
        End Try
    End Sub

End Class
