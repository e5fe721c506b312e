Imports System.Net
Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>
''' The other windows: the tray items' windows, the colour window, the shortcut panel, the sound
''' settings and the looping alarm sound, the info window, the version check at start and Exit.
''' Each test starts the program afresh and leaves it closed, with the settings as it found them.
''' </summary>
Public Class OtherWindowsTests
    Inherits ProgramTest

    ''' <summary>
    ''' Returns the shared default settings, the same object the running program reads, so a test
    ''' can change settings and restore them.
    ''' </summary>
    Private Shared ReadOnly Property Cfg As Global.AlarmStickies2.My.MySettings
        Get
            Return Global.AlarmStickies2.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' Unlike the note tests, this does not pause after starting. Tests that open a note pause
    ''' themselves first.
    ''' </summary>
    Private Shared Sub Fresh()
        Program.Quit()
        Program.Start()
    End Sub

    Private Shared Sub ExitProgram()
        Ui(Sub() Main.EsciToolStripMenuItem.PerformClick())
        Assert.True(Program.Ended())
    End Sub

    ''' <summary>
    ''' Returns Nothing at once when no visible form of type T is open. It does not wait.
    ''' </summary>
    Private Shared Function Find(Of T As Form)() As T
        Return Ui(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible))
    End Function

    Private Shared Function Shell(ByVal command As String) As String
        Dim psi As New ProcessStartInfo("sh", "-c """ & command & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(psi)
            ' All standard output is read before WaitForExit, so a full pipe cannot stall the
            ' child process. Standard error is not captured.
            Dim text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>Clicks the middle of a control as a user would, through the X server.</summary>
    Private Shared Sub ClickOn(ByVal c As Control)
        Dim p As Point = Ui(Function() c.PointToScreen(New Point(c.Width \ 2, c.Height \ 2)))
        ' The pointer is moved and clicked through the X server, so the click passes through the
        ' window manager as a user's would. The pause gives the events time to arrive.
        Shell("xdotool mousemove " & p.X & " " & p.Y & " click 1")
        Thread.Sleep(300)
    End Sub

    ''' <summary>
    ''' Holds a modifier while a key is pressed, as a user does: CheckKeys reads the modifiers
    ''' when it handles the key's release, so they must still be down then.
    ''' </summary>
    Private Shared Sub Press(ByVal modifier As String, ByVal key As String)
        ' The whole sequence runs in one sh call, so the pauses hold the modifier down across the
        ' key's press and release.
        Shell("xdotool keydown " & modifier & "; sleep 0.3; xdotool key " & key & "; sleep 0.3; xdotool keyup " & modifier)
        Thread.Sleep(300)
    End Sub

    ''' <summary>The X top-level windows, top-most first.</summary>
    Private Shared Function Stacking() As List(Of String)
        ' From each line, only the first word is kept, and only when that word is a window id
        ' starting with 0x.
        Return Shell("xwininfo -root -children").Split(ControlChars.Lf).Select(Function(l) l.Trim().Split(" "c)(0)).Where(Function(w) w.StartsWith("0x")).ToList()
    End Function

    ''' <summary>The X top-level window that holds a form.</summary>
    Private Shared Function TopLevel(ByVal f As Form) As String
        ' The form's handle is passed in decimal. The line read is the one that starts "Parent
        ' window id:", and the id after the colon is taken. For example, "Parent window id:
        ' 0x1a00005 (unnamed)" gives 0x1a00005.
        Dim line As String = Shell("xwininfo -tree -id " & Ui(Function() f.Handle).ToInt64()).Split(ControlChars.Lf).First(Function(l) l.Contains("Parent window id:"))
        Return line.Split(":"c)(1).Trim().Split(" "c)(0)
    End Function

    Private Shared Function Scalar(ByVal db As String, ByVal sql As String, ParamArray values() As Object) As Object
        Using cn As New SqliteConnection("Data Source=" & LogPath & db)
            cn.Open()
            Using cmd As New SqliteCommand(sql, cn)
                For Each v As Object In values
                    cmd.Parameters.Add(New SqliteParameter With {.Value = v})
                Next
                ' ExecuteScalar returns the first column of the first row, or Nothing when there
                ' are no rows. The colour test relies on that Nothing.
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    <Fact>
    Public Sub EachTrayItemOpensItsWindowAndASecondClickBringsItToFront()
        Fresh()
        ' Each item is read through a Func, so the menu item is fetched from Main each time it is
        ' used.
        Dim items As New List(Of Tuple(Of Func(Of ToolStripMenuItem), Type)) From {
            Tuple.Create(Of Func(Of ToolStripMenuItem), Type)(Function() Main.ShowActivePostitListToolStripMenuItem, GetType(FrmListN)),
            Tuple.Create(Of Func(Of ToolStripMenuItem), Type)(Function() Main.ShowOldToolStripMenuItem, GetType(FrmListO)),
            Tuple.Create(Of Func(Of ToolStripMenuItem), Type)(Function() Main.ShortCutsToolStripMenuItem, GetType(FrmShort)),
            Tuple.Create(Of Func(Of ToolStripMenuItem), Type)(Function() Main.SoundSettingsToolStripMenuItem, GetType(FrmSounds)),
            Tuple.Create(Of Func(Of ToolStripMenuItem), Type)(Function() Main.InfoToolStripMenuItem, GetType(frmInfo)),
            Tuple.Create(Of Func(Of ToolStripMenuItem), Type)(Function() Main.RubricToolStripMenuItem, GetType(FrmRubrica)),
            Tuple.Create(Of Func(Of ToolStripMenuItem), Type)(Function() Main.RecourrencesToolStripMenuItem, GetType(FrmRecurrences)),
            Tuple.Create(Of Func(Of ToolStripMenuItem), Type)(Function() Main.QuarterlyCalendarToolStripMenuItem, GetType(FrmCalendar))}
        Dim windows As New List(Of String)
        For Each item In items
            Ui(Sub() item.Item1.Invoke().PerformClick())
            Dim f As Form = Nothing
            Assert.True(WaitFor(Function()
                                    f = Ui(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.GetType() Is item.Item2 AndAlso o.Visible))
                                    Return f IsNot Nothing
                                End Function), item.Item2.Name)
            ' The first pass opens every window and records the X top-level window that holds it.
            windows.Add(TopLevel(f))
        Next
        ' Each window, covered by the others, comes above all of them on its item's second click.
        For i As Integer = 0 To items.Count - 1
            Dim item = items(i)
            Ui(Sub() item.Item1.Invoke().PerformClick())
            Thread.Sleep(300)
            Dim order As List(Of String) = Stacking()
            Dim mine As Integer = order.IndexOf(windows(i))
            ' A smaller index means higher in the stacking order. The window whose item was
            ' clicked again must stand above every other recorded window. For example, after the
            ' third item's second click, its id must come before the other seven ids.
            Assert.True(mine >= 0 AndAlso windows.All(Function(w) w = windows(i) OrElse order.IndexOf(w) > mine), item.Item2.Name)
            ' The second click must not open another instance of the form.
            Assert.Equal(1, Ui(Function() Application.OpenForms.Cast(Of Form)().Count(Function(o) o.GetType() Is item.Item2)))
        Next
        ExitProgram()
    End Sub

    <Fact>
    Public Sub AHeaderClickOnTheEmptyRecurrencesListDoesNothing()
        Fresh()
        Ui(Sub() Main.RecourrencesToolStripMenuItem.PerformClick())
        Dim r As FrmRecurrences = Shown(Of FrmRecurrences)()
        ' Mono raises no CellClick for a header; Windows raises it with RowIndex -1.
        Ui(Sub() Raise(r, "DataGrid1_CellClick", r.DataGrid1, New DataGridViewCellEventArgs(3, -1)))
        ExitProgram()
    End Sub

    <Fact>
    Public Sub CtrlCOpensFrmColorOnTheFocusedNoteAndTheNoteSavesTheColour()
        Fresh()
        ' The pause keeps more than a second between the start and the new note.
        Thread.Sleep(1100)
        Ui(Sub() Main.LanciaToolStripMenuItem.PerformClick())
        Dim note As FrmPanel1 = Shown(Of FrmPanel1)()
        Assert.NotNull(note)
        Ui(Sub() note.txtTesto.Text = "colour me")
        ' A real click gives the note's text box the focus before the shortcut is pressed.
        ClickOn(note.txtTesto)
        ' Ctrl is held through X because CheckKeys reads the modifiers from the real keyboard.
        Press("ctrl", "c")
        Dim colour As FrmColor = Shown(Of FrmColor)()
        Assert.NotNull(colour)
        Dim swatch As Color = Ui(Function() colour.btnColor3.BackColor)
        Ui(Sub() colour.btnColor3.PerformClick())
        Assert.Equal(swatch.ToArgb(), Ui(Function() note.BackColor.ToArgb()))
        Assert.Equal(swatch.ToArgb(), Ui(Function() note.txtTesto.BackColor.ToArgb()))
        Ui(Sub() colour.btnClose.PerformClick())
        ' Closing the note writes it, with its colour, to the notes or (alarm passed) the expired notes.
        Ui(Sub() note.Close())
        ' The notes database is checked first, then the expired one. If takes the first result
        ' that is not Nothing.
        Dim saved As Object = If(Scalar(Dbname, "SELECT Colore FROM Post WHERE TESTO = 'colour me'"), Scalar(DbnameLogs, "SELECT Colore FROM Post WHERE TESTO = 'colour me'"))
        Assert.Equal(swatch.ToArgb(), Convert.ToInt32(saved))
        ExitProgram()
    End Sub

    <Fact>
    Public Sub FrmShortListsCapturesAndSavesAShortcutAndSwitchesTheTrayIcon()
        Fresh()
        Try
            Ui(Sub() Main.ShortCutsToolStripMenuItem.PerformClick())
            Dim panel As FrmShort = Shown(Of FrmShort)()
            Assert.NotNull(panel)
            Dim rows = Ui(Function() panel.ListView1.Items.Cast(Of ListViewItem)().Select(Function(r) Tuple.Create(r.Name, r.SubItems(1).Text)).ToList())
            ' Each row's Name is a settings key, and its second column must show that setting's
            ' value.
            Assert.Equal(18, rows.Count)
            For Each r In rows
                Assert.Equal(CStr(Cfg(r.Item1)), r.Item2)
            Next
            Dim row As ListViewItem = Ui(Function() panel.ListView1.Items("KeyCalendar"))
            ' The click lands 20 pixels into the KeyCalendar row, halfway down its height, which
            ' starts capturing a new key.
            Dim place As Point = Ui(Function() panel.ListView1.PointToScreen(New Point(row.Bounds.X + 20, row.Bounds.Y + row.Bounds.Height \ 2)))
            Shell("xdotool mousemove " & place.X & " " & place.Y & " click 1")
            Assert.True(WaitFor(Function() EditingShortcut))
            ' What FrmMain ignores is refused, and the row waits on.
            Press("ctrl+alt", "x")
            ' Both Ctrl+Alt+X and a plain Q are refused. The row keeps waiting and still shows F2.
            Shell("xdotool key q")
            Thread.Sleep(500)
            Assert.True(EditingShortcut)
            Assert.Equal("F2", Ui(Function() row.SubItems(1).Text))
            ' The key saved is not also run: F9 saved for the calendar does not open it.
            Shell("xdotool key F9")
            Assert.True(WaitFor(Function() Not EditingShortcut))
            Assert.Equal("F9", Ui(Function() row.SubItems(1).Text))
            Thread.Sleep(1000)
            ' After a second, no calendar has opened, because the saved key is not also run.
            Assert.Null(Find(Of FrmCalendar)())
            ' Saved: a reload from the file keeps it, and keeps the shortcuts not changed.
            Cfg.Reload()
            Assert.Equal("F9", Cfg.KeyCalendar)
            ' A shortcut that was not edited keeps its value after the reload.
            Assert.Equal("<Ctrl> D", Cfg.KeyDayPlus)
            ' The pixel at (8, 8) is enough to tell the two tray icons apart.
            Dim pixel = Function(i As Icon) i.ToBitmap().GetPixel(8, 8)
            Ui(Sub() panel.chkEnabled.Checked = False)
            ' Unticking the box saves the setting at once.
            Assert.False(Cfg.SCutsEnabled)
            Assert.Equal(pixel(My.Resources.Icona3), Ui(Function() pixel(Main.NotifyIcon1.Icon)))
            Ui(Sub() panel.chkEnabled.Checked = True)
            Assert.Equal(pixel(My.Resources.Icona1), Ui(Function() pixel(Main.NotifyIcon1.Icon)))
        Finally
            ' The shortcut and the enabled state are set back and saved even if an assertion
            ' failed.
            Cfg.KeyCalendar = "F2"
            Cfg.SCutsEnabled = True
            Cfg.Save()
        End Try
        ExitProgram()
    End Sub

    <Fact>
    Public Sub FrmSoundsOkSavesTheChoicesAndCancelDoesNot()
        Fresh()
        Try
            Dim open = Function() As FrmSounds
                           Ui(Sub() Main.SoundSettingsToolStripMenuItem.PerformClick())
                           Dim s As FrmSounds = Shown(Of FrmSounds)()
                           Assert.NotNull(s)
                           Return s
                       End Function
            Dim form As FrmSounds = open()
            ' The test play opens the sound file chosen: a pipe in its place lets a writer through.
            Dim sound As String = Path.Combine(Application.StartupPath, "Alarm03.wav")
            ' The real sound file is moved aside and a named pipe takes its name.
            File.Move(sound, sound & ".away")
            Try
                Shell("mkfifo " & sound)
                Ui(Sub()
                       form.chkPlaySound.Checked = True
                       form.optPlay2.Checked = True
                       form.OptSnd3.Checked = True
                       form.btnTestSound.PerformClick()
                   End Sub)
                ' Opening a pipe for writing blocks until a reader opens it. So ": >" finishes,
                ' and echo prints "opened", only if the program opened the file. The timeout fails
                ' the check after ten seconds.
                Assert.Equal("opened", Shell("timeout 10 sh -c ': > " & sound & "' && echo opened").Trim())
            Finally
                ' The pipe is removed and the real file put back, even on failure.
                File.Delete(sound)
                File.Move(sound & ".away", sound)
            End Try
            Ui(Sub() form.btnOk.PerformClick())
            Assert.Null(Find(Of FrmError)())
            Cfg.Reload()
            Assert.True(Cfg.PlaySound)
            ' optPlay2 saves PlayMode 2, and OptSnd3 saves the file name Alarm03.wav.
            Assert.Equal(2, Cfg.PlayMode)
            Assert.Equal("Alarm03.wav", Cfg.SoundFile)
            form = open()
            ' Reopened, the window shows the saved choices.
            Assert.True(Ui(Function() form.OptSnd3.Checked AndAlso form.optPlay2.Checked AndAlso form.chkPlaySound.Checked))
            Ui(Sub()
                   form.chkPlaySound.Checked = False
                   form.optPlay1.Checked = True
                   form.optSnd2.Checked = True
                   form.btnAnnulla.PerformClick()
               End Sub)
            ' Cancel leaves every setting as OK saved it.
            Assert.True(Cfg.PlaySound)
            Assert.Equal(2, Cfg.PlayMode)
            Assert.Equal("Alarm03.wav", Cfg.SoundFile)
        Finally
            Cfg.PlaySound = False
            Cfg.PlayMode = 1
            Cfg.SoundFile = "sound1.wav"
            Cfg.Save()
        End Try
        ExitProgram()
    End Sub

    <Fact>
    Public Sub WithLoopingChosenADueAlarmLoopsTheSoundUntilItsNoteIsClosed()
        Fresh()
        ' Looping play is chosen before the row is inserted, so the due alarm uses it.
        Cfg.PlaySound = True
        Cfg.PlayMode = 2
        Try
            ' The alarm fell due a minute ago and the row has state 2.
            Scalar(Dbname, "INSERT INTO Post VALUES (?, ?, 250, 175, ?, 'Arial', 2, 'ring', 2, 12.0, 0)", Now.AddHours(-1), Now.AddMinutes(-1), Color.LightPink.ToArgb())
            ' Timer_Alert (every 5 s) opens the note and starts the loop.
            Assert.True(WaitFor(Function() suonando AndAlso Ui(Function() Application.OpenForms.OfType(Of frmSuonoContinuo)().Any())))
            Dim note As FrmPanel1 = Find(Of FrmPanel1)()
            Assert.Equal("ring", Ui(Function() note.txtTesto.Text))
            Ui(Sub() note.Close())
            ' Closing the note must clear suonando and close frmSuonoContinuo.
            Assert.True(WaitFor(Function() Not suonando AndAlso Ui(Function() Not Application.OpenForms.OfType(Of frmSuonoContinuo)().Any())))
        Finally
            Cfg.PlaySound = False
            Cfg.PlayMode = 1
        End Try
        ExitProgram()
    End Sub

    <Fact>
    Public Sub InfoShowsTheVersionItsDiagnosticsAndTheHelpItemsRun()
        Fresh()
        Ui(Sub() Main.InfoToolStripMenuItem.PerformClick())
        Dim info As frmInfo = Shown(Of frmInfo)()
        Assert.NotNull(info)
        Assert.EndsWith("1.0.0.0", Ui(Function() info.Label4.Text))
        Ui(Sub() info.btnInfo.PerformClick())
        Dim diag As FrmError = Find(Of FrmError)()
        Assert.Contains("AS Ver 1.0.0.0", Ui(Function() diag.lblErrorText.Text))
        Ui(Sub() diag.btnOK.PerformClick())
        ' Help.ShowHelp does nothing under Mono: the help, register and donate handlers run through.
        Ui(Sub() Main.HelpToolStripMenuItem.PerformClick())
        Ui(Sub() Main.RegisterToolStripMenuItem1.PerformClick())
        ' The donate click is made through X and must close the info window.
        ClickOn(info.PnlDonate)
        Assert.True(WaitFor(Function() Find(Of frmInfo)() Is Nothing))
        ExitProgram()
    End Sub

#Region " Version check "

    Private Const Host As String = "www.stickynotes-home.example"

    ''' <summary>
    ''' Runs the program's own executable with a fresh home folder and the version file's host
    ''' pointed at this machine, where a local web server serves version (none: nothing listens).
    ''' In its own process, since Mono's WindowsFormsSynchronizationContext posts to the first UI
    ''' thread only, and ProductVersion there is the program's. Returns True when FrmUnlimited
    ''' (titled AlarmStickies2) showed, its OK (Return) was pressed and the program ended.
    ''' </summary>
    Private Shared Function VersionCheckClosesTheProgram(ByVal version As String) As Boolean
        Dim dir As String = Path.Combine(Path.GetTempPath(), "as2-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' For Nothing, the file is written empty, but no server starts, so the request finds
        ' nothing listening.
        File.WriteAllText(Path.Combine(dir, "version.txt"), version)
        Dim log As String = Path.Combine(dir, "server.log")
        Dim server As Process = Nothing
        If version IsNot Nothing Then
            ' exec makes the shell become the server, so Kill stops the server itself. The
            ' server's request log goes to its standard error and from there into the log file.
            server = Process.Start(New ProcessStartInfo("sh", "-c ""exec python3 -m http.server 80 --bind 127.0.0.1 --directory " & dir & " >/dev/null 2>" & log & """") With {.UseShellExecute = False})
            ' Polls until a TCP connection to port 80 succeeds, for up to ten seconds.
            Assert.True(WaitFor(Function()
                                    Using c As New Sockets.TcpClient("127.0.0.1", 80)
                                        Return True
                                    End Using
                                End Function, 10))
        End If
        ' The current hosts file is kept so the Finally can write it back.
        Dim hosts As String = File.ReadAllText("/etc/hosts")
        Dim app As Process = Nothing
        Try
            File.AppendAllText("/etc/hosts", "127.0.0.1 " & Host & vbLf)
            Dim psi As New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AlarmStickies2.exe")) With {.UseShellExecute = False}
            psi.EnvironmentVariables("HOME") = dir
            app = Process.Start(psi)
            ' When a server runs, the test waits until its log shows the version request.
            If server IsNot Nothing Then Assert.True(WaitFor(Function() File.ReadAllText(log).Contains("GET /version.txt")))
            Dim shown As Boolean = WaitFor(Function() Shell("xdotool search --name '^AlarmStickies2$'").Trim().Length > 0, 5)
            ' If no window titled exactly AlarmStickies2 appears within five seconds, the result
            ' is False.
            If Not shown Then Return False
            Shell("xdotool key --window $(xdotool search --name '^AlarmStickies2$' | head -1) Return 2>/dev/null")
            ' The result is True only if the program ends within ten seconds of the Return.
            Return app.WaitForExit(10000)
        Finally
            ' The hosts file is restored, the program is killed if it is still running, and the
            ' server is stopped.
            File.WriteAllText("/etc/hosts", hosts)
            If Not app.HasExited Then app.Kill()
            If server IsNot Nothing Then server.Kill()
        End Try
    End Function

    <Fact>
    Public Sub AHigherVersionShowsFrmUnlimitedWhoseOkClosesTheProgram()
        ' Version 101 must show the window, and OK must end the program. For 100 and for no
        ' answer, False follows because the window never appears.
        Assert.True(VersionCheckClosesTheProgram("101"))
    End Sub

    <Fact>
    Public Sub AnEqualVersionShowsNothing()
        Assert.False(VersionCheckClosesTheProgram("100"))
    End Sub

    <Fact>
    Public Sub NoAnswerShowsNothing()
        Assert.False(VersionCheckClosesTheProgram(Nothing))
    End Sub

#End Region

    <Fact>
    Public Sub ExitClosesTheProgramAndEveryWindowItOpened()
        Fresh()
        ' The pause keeps more than a second between the start and the new note.
        Thread.Sleep(1100)
        Dim m As FrmMain = Main
        Ui(Sub()
               m.LanciaToolStripMenuItem.PerformClick()
               m.InfoToolStripMenuItem.PerformClick()
               m.SoundSettingsToolStripMenuItem.PerformClick()
               m.ShortCutsToolStripMenuItem.PerformClick()
               m.QuarterlyCalendarToolStripMenuItem.PerformClick()
           End Sub)
        ' A note and four windows, plus FrmMain, make at least six open forms.
        Assert.True(WaitFor(Function() Ui(Function() Application.OpenForms.Count) >= 6))
        ExitProgram()
        ' Exit must leave no form open.
        Assert.Equal(0, Application.OpenForms.Count)
        ' The tray icon is gone too (Mono clears a disposed NotifyIcon's Icon).
        Assert.Null(m.NotifyIcon1.Icon)
    End Sub

End Class
