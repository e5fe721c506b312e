Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>
''' The notes FrmPanel1…FrmPanel9 and the windows that act on one: FrmAlert, FrmFont, FrmColor,
''' FrmDelete and the calendar's new note.
''' </summary>
Public Class NoteTests
    Inherits ProgramTest

    ''' <summary>
    ''' The shared default settings object. The program under test reads the same object, so a test
    ''' can change an entry here, such as a shortcut or the date format, and the running program
    ''' sees the change.
    ''' </summary>
    Private Shared ReadOnly S As Global.AlarmStickies2.My.MySettings = Global.AlarmStickies2.My.MySettings.Default

#Region " Helpers "

    ''' <summary>Starts the program afresh, closing a running one through its Exit item.</summary>
    Private Shared Sub Fresh()
        Program.Quit()
        Program.Start()
        ' LaunchPostiIt drops a new note within one second of FrmMain's construction.
        Thread.Sleep(1100)
    End Sub

    ''' <summary>
    ''' Only visible FrmPanel1 forms count, so a note that is closed or hidden drops out of the
    ''' result. The query runs on the UI thread through Ui because OpenForms and Visible belong to
    ''' that thread.
    ''' </summary>
    Private Shared Function Notes() As FrmPanel1()
        Return Ui(Function() Application.OpenForms.OfType(Of FrmPanel1)().Where(Function(f) f.Visible).ToArray())
    End Function

    ''' <summary>
    ''' Polls through WaitFor until a visible form of type T is open. If none appears, the assertion
    ''' fails with the type's name as its message. The lambda writes into f, so the form it found is
    ''' the one returned.
    ''' </summary>
    Private Shared Function Open(Of T As Form)() As T
        Dim f As T = Nothing
        Assert.True(WaitFor(Function()
                                f = Ui(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(o) o.Visible))
                                Return f IsNot Nothing
                            End Function), GetType(T).Name)
        Return f
    End Function

    ''' <summary>Opens a note through the tray menu's new-note item and waits past its Shown.</summary>
    Private Shared Function NewNote() As FrmPanel1
        ' The snapshot taken before the click lets Except leave only the forms that are new.
        ' Single throws if the click opened no note or more than one, so a broken menu item fails
        ' the test at this point.
        Dim before As FrmPanel1() = Notes()
        Ui(Sub() Main.LanciaToolStripMenuItem.PerformClick())
        Dim n As FrmPanel1 = Notes().Except(before).Single()
        Thread.Sleep(1100)
        Return n
    End Function

    ''' <summary>Starts a, which shows a modal dialog, and returns the dialog.</summary>
    Private Shared Function Modal(Of T As Form)(ByVal a As Action) As T
        ' BeginInvoke queues the action on the UI thread and returns at once. A waiting call would
        ' block until the modal dialog closed, and the dialog would never close. Open then polls
        ' for the dialog from the test thread.
        Main.BeginInvoke(a)
        Return Open(Of T)()
    End Function

    ''' <summary>Feeds CheckKeys the key's down and up messages while the note holds the focus.</summary>
    Private Shared Sub Key(ByVal note As Form, ByVal k As Keys)
        Ui(Sub()
               note.Activate()
               ' Only a FrmPanel1 has txtTesto to focus. Other forms, such as Main in the tray
               ' test, are only activated.
               If TypeOf note Is FrmPanel1 Then DirectCast(note, FrmPanel1).txtTesto.Focus()
               ' &H100 and &H101 are the Windows WM_KEYDOWN and WM_KEYUP codes. Both are sent so
               ' that a handler acting on either the press or the release sees the key.
               For Each msg As Integer In New Integer() {&H100, &H101}
                   ' The key code travels in wParam and lParam stays zero, so the message carries
                   ' no repeat count or scan code.
                   Dim m As Message = Message.Create(note.Handle, msg, New IntPtr(k), IntPtr.Zero)
                   ' The filter is called directly instead of posting through the message loop.
                   ' The key's effect is therefore complete when Ui returns, and the assertions
                   ' that follow need no wait.
                   Main.CheckKeys1.PreFilterMessage(m)
               Next
           End Sub)
    End Sub

    ''' <summary>Presses the key of a setting that holds a Ctrl or Alt combination, set to F9 for
    ''' the press, since the modifiers come from the real keyboard.</summary>
    Private Shared Sub Press(ByVal note As Form, ByVal setting As String)
        ' The old value is kept as Object so that an entry of any type goes back unchanged. For
        ' example, Press(n, "KeyDayPlus") sets KeyDayPlus to "F9", sends F9 and then restores the
        ' entry. The Finally restores it even if the press throws, so later tests never find a
        ' shortcut left at F9.
        Dim old As Object = S(setting)
        S(setting) = "F9"
        Try
            Key(note, Keys.F9)
        Finally
            S(setting) = old
        End Try
    End Sub

    ''' <summary>
    ''' A Label has no PerformClick. The protected OnClick is therefore called by reflection, and it
    ''' raises Click as a mouse click would.
    ''' </summary>
    Private Shared Sub Click(ByVal c As Control)
        Ui(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty}))
    End Sub

    ''' <summary>Drags the note by its corner picture, as the mouse does, by dx and dy.</summary>
    Private Shared Sub Drag(ByVal n As FrmPanel1, ByVal dx As Integer, Optional ByVal dy As Integer = 0)
        Dim raise As Func(Of String, MethodInfo) = Function(name) GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        ' BeginInvoke is used instead of Ui because a drag off the screen can open FrmDelete
        ' modally, and a waiting call would then block. Modal picks up that dialog.
        Main.BeginInvoke(New MethodInvoker(Sub()
                                               n.pic1.Capture = True
                                               ' The press is at (5, 5) and the move goes to (5 +
                                               ' dx, 5 + dy), so the pointer travels exactly dx and
                                               ' dy from where it was pressed.
                                               raise("OnMouseDown").Invoke(n.pic1, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                                               raise("OnMouseMove").Invoke(n.pic1, New Object() {New MouseEventArgs(MouseButtons.Left, 0, 5 + dx, 5 + dy, 0)})
                                           End Sub))
    End Sub

    Private Shared Sub KeyUp(ByVal c As Control, ByVal k As Keys)
        ' This runs on the calling thread. Its only caller passes it through Modal, which queues
        ' it on the UI thread.
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {New KeyEventArgs(k)})
    End Sub

    ''' <summary>The note's alarm as its date label shows it.</summary>
    Private Shared Function Alarm(ByVal n As FrmPanel1) As Date
        ' When FormatoDate is empty, "G" is used; with the invariant culture that pattern is
        ' MM/dd/yyyy HH:mm:ss. ParseExact throws if the label does not match the format exactly.
        Return Ui(Function() Date.ParseExact(n.lblData.Text, If(S.FormatoDate = "", "G", S.FormatoDate), CultureInfo.InvariantCulture))
    End Function

    Private Shared Function Sql(ByVal db As String, ByVal query As String, ParamArray values As Object()) As List(Of Object())
        ' Each call opens its own connection, so it reads whatever the program has committed so
        ' far. Backslashes in the path are turned into forward slashes.
        Using c As New SqliteConnection("Data Source=" & (LogPath & db).Replace("\", "/"))
            c.Open()
            Using cmd As New SqliteCommand(query, c)
                For Each v As Object In values
                    ' The parameters are positional and bind in order to the ? marks in the query.
                    cmd.Parameters.Add(New SqliteParameter With {.Value = v})
                Next
                ' A statement that returns no rows, such as an insert or an alter, comes back as
                ' an empty list. Tests use Sql for those statements too.
                Dim rows As New List(Of Object())
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        r.GetValues(row)
                        rows.Add(row)
                    End While
                End Using
                Return rows
            End Using
        End Using
    End Function

#End Region

#Region " Opening notes "

    <Fact>
    Public Sub NewNoteFromTrayClickMenuItemAndShortcut()
        Fresh()
        Dim trayClick As MethodInfo = GetType(FrmMain).GetMethod("NotifyIcon1_MouseClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' The tray click handler is private, so it is found by reflection and invoked with the
        ' tray icon as sender and a left-button click.
        Ui(Sub() trayClick.Invoke(Main, New Object() {Main.NotifyIcon1, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)}))
        Assert.Equal(1, Notes().Length)
        ' The tray click, the menu item and the KeyLancia shortcut each add one visible note. Each
        ' pause keeps more than a second between notes, as NewNote does.
        Thread.Sleep(1100)
        Ui(Sub() Main.LanciaToolStripMenuItem.PerformClick())
        Assert.Equal(2, Notes().Length)
        Thread.Sleep(1100)
        ' Pressed on Main, Key only activates the form, since Main has no text box to focus.
        Press(Main, "KeyLancia")
        Assert.Equal(3, Notes().Length)
    End Sub

    <Fact>
    Public Sub TenthNoteGivesTheAllNotesOpenMessage()
        Fresh()
        ' Nine notes are opened, the most the program allows.
        For i As Integer = 1 To 9
            NewNote()
        Next
        ' The tenth click shows a modal FrmError, so the click is queued through Modal. After OK,
        ' the count must still be nine.
        Dim e As FrmError = Modal(Of FrmError)(Sub() Main.LanciaToolStripMenuItem.PerformClick())
        Assert.Equal(ResStrings.Alert13, Ui(Function() e.lblErrorText.Text))
        Ui(Sub() e.btnOK.PerformClick())
        Assert.Equal(9, Notes().Length)
    End Sub

#End Region

#Region " Saving, closing and deleting "

    <Fact>
    Public Sub TypingSavesTheNote()
        Fresh()
        Dim n As FrmPanel1 = NewNote()
        Ui(Sub() n.txtTesto.AppendText("Buy milk"))
        Dim rows As List(Of Object()) = Nothing
        ' Typing does not write the row at once, so the query is repeated until exactly one row
        ' exists.
        Assert.True(WaitFor(Function()
                                rows = Sql(Dbname, "select * from Post")
                                Return rows.Count = 1
                            End Function))
        Dim row As Object() = rows(0)
        ' Columns 7, 8 and 9 of Post hold the text, the state and the font size.
        Assert.Equal("Buy milk", row(7))
        ' The stored alarm can carry a fraction of a second that the label drops. Ticks Mod
        ' TicksPerSecond removes that fraction. For example, 12345678 ticks Mod 10000000 leaves
        ' 2345678 ticks to subtract.
        Assert.Equal(Alarm(n), CDate(row(1)).AddTicks(-(CDate(row(1)).Ticks Mod TimeSpan.TicksPerSecond)))
        ' Columns 2 to 5 hold the width, height, ARGB colour and family name. The size from column
        ' 9 is turned into Single so that it compares equal to Font.Size.
        Assert.Equal(Ui(Function() New Object() {n.Width, n.Height, n.BackColor.ToArgb(), n.txtTesto.Font.FontFamily.Name, n.txtTesto.Font.Size}),
                     New Object() {row(2), row(3), row(4), row(5), CSng(row(9))})
        ' The alarm of a new note lies just before its creation, so its state is 0.
        Assert.Equal(0, row(8))
        ' Emptied and closed, the note leaves the database.
        Ui(Sub() n.txtTesto.Text = "")
        ' F12 is sent directly because the close key needs no modifier.
        Key(n, Keys.F12)
        Assert.Empty(Sql(Dbname, "select * from Post"))
    End Sub

    <Fact>
    Public Sub CloseKeySavesState2OrMovesAPassedNoteToTheExpired()
        Fresh()
        Dim later As FrmPanel1 = NewNote()
        Ui(Sub()
               later.txtTesto.Text = "later"
               ' Moving the alarm an hour ahead keeps it from passing, so closing keeps the note
               ' in the notes database with state 2.
               later.G_Add_Seconds(3600)
           End Sub)
        ' With the shortcuts turned off, the close key does nothing.
        S.SCutsEnabled = False
        Key(later, Keys.F12)
        ' Shortcuts are turned back on before the next assertion, so later keys in this test work.
        S.SCutsEnabled = True
        Assert.True(Ui(Function() later.Visible))
        Key(later, Keys.F12)
        Assert.False(Ui(Function() later.Visible))
        ' Closed before its first save, it is written as a new row, with the family name as every save writes it.
        Assert.Equal(New Object() {2, Ui(Function() later.txtTesto.Font.FontFamily.Name)}, Sql(Dbname, "select Stato, Carattere from Post where TESTO = 'later'").Single())
        Dim past As FrmPanel1 = NewNote()
        Ui(Sub() past.txtTesto.Text = "past")
        Key(past, Keys.F12)
        ' The new note's alarm has already passed, so closing it moves the row to the expired
        ' database with state 2 and removes it from the notes database.
        Assert.Empty(Sql(Dbname, "select * from Post where TESTO = 'past'"))
        Assert.Equal(2, Sql(DbnameLogs, "select Stato from Post where TESTO = 'past'").Single()(0))
        ' A passed note that the expired database cannot take stays in the notes database.
        Dim kept As FrmPanel1 = NewNote()
        Ui(Sub() kept.txtTesto.Text = "kept")
        ' Waiting for the first save ensures the row exists before the close.
        Assert.True(WaitFor(Function() Sql(Dbname, "select * from Post where TESTO = 'kept'").Count = 1))
        ' Renaming the expired table makes the move there fail, and the note must then stay in the
        ' notes database.
        Sql(DbnameLogs, "alter table Post rename to Gone")
        Key(kept, Keys.F12)
        Assert.Single(Sql(Dbname, "select * from Post where TESTO = 'kept'"))
    End Sub

    <Fact>
    Public Sub DraggingOffTheBottomAsksOnceLiftsTheNoteOnNoAndDeletesOnYes()
        Fresh()
        Dim n As FrmPanel1 = NewNote()
        Ui(Sub() n.txtTesto.Text = "drop")
        Assert.True(WaitFor(Function() Sql(Dbname, "select * from Post").Count = 1))
        ' Dragging down by the screen height minus Top puts the note's top at the bottom edge of
        ' the screen. For example, with a 1080-pixel screen and Top 300, dy is 780.
        Dim d As FrmDelete = Modal(Of FrmDelete)(Sub() Drag(n, 0, Screen.PrimaryScreen.Bounds.Height - n.Top))
        Answer(d, Sub() d.btnCancella.PerformClick())
        Thread.Sleep(1000)
        Assert.False(Ui(Function() d.Visible))
        ' After No, the dialog is gone and the note has been lifted back so that its bottom is no
        ' more than 20 pixels below the screen's bottom.
        Assert.True(Ui(Function() n.Visible AndAlso n.Bottom <= Screen.PrimaryScreen.Bounds.Height + 20))
        d = Modal(Of FrmDelete)(Sub() Drag(n, 0, Screen.PrimaryScreen.Bounds.Height - n.Top))
        ' Ticking the box clears ShowDelete at once, before the confirm button is pressed.
        Ui(Sub() d.CheckBox1.Checked = True)
        Assert.False(S.ShowDelete)
        Ui(Sub() d.btnConferma.PerformClick())
        Assert.True(WaitFor(Function() Not Ui(Function() n.Visible)))
        Assert.Empty(Sql(Dbname, "select * from Post"))
        Assert.False(Program.Ended(1))
        ' ShowDelete is restored so that later tests are asked again.
        S.ShowDelete = True
    End Sub

    ''' <summary>A note dragged to the left edge closes, and its passed alarm archives it.</summary>
    <Fact>
    Public Sub DraggingToTheLeftEdgeClosesTheNoteAndTheProgramGoesOn()
        Fresh()
        Dim n As FrmPanel1 = NewNote()
        Ui(Sub() n.txtTesto.Text = "edge")
        ' A dx of minus the note's Left carries the pointer left by that amount. For example, a
        ' note at Left 400 is dragged by -400.
        Drag(n, -n.Left)
        Assert.True(WaitFor(Function() Not Ui(Function() n.Visible)))
        ' A new note's alarm has already passed, so the closed note lands in the expired database.
        Assert.True(WaitFor(Function() Sql(DbnameLogs, "select * from Post where TESTO = 'edge'").Count = 1))
        Assert.False(Program.Ended(1))
    End Sub

#End Region

#Region " Alarms "

    <Fact>
    Public Sub DueAlarmOpensItsNoteRedOrTurnsTheOpenNoteRed()
        Fresh()
        ' The values go in column order: a time, the alarm, width 250, height 175, the colour, the
        ' family, a further field, the text, the state, the size and a last field. The
        ' placeholders take the two times, the text and the state.
        Dim insert As String = "insert into Post values (?, ?, 250, 175, -329006, 'Sans', 2, ?, ?, 12, 0)"
        ' This row's alarm fell due a second ago and no note is open for it, so the program opens
        ' the note with red date and time labels.
        Sql(Dbname, insert, Now.AddMinutes(-2), Now.AddSeconds(-1), "due", 2)
        Dim due As FrmPanel1 = Nothing
        Assert.True(WaitFor(Function()
                                due = Notes().FirstOrDefault(Function(f) Ui(Function() f.txtTesto.Text) = "due")
                                Return due IsNot Nothing
                            End Function))
        Assert.Equal(New Color() {Color.Red, Color.Red}, Ui(Function() New Color() {due.lblData.BackColor, due.lblOra.BackColor}))
        ' The pause keeps more than a second between notes before NewNote.
        Thread.Sleep(1100)
        Dim ring As FrmPanel1 = NewNote()
        Ui(Sub() ring.txtTesto.Text = "ring")
        ' A due row is added for the text of a note that is already open. That open note's labels
        ' must turn red.
        Sql(Dbname, insert, Now.AddMinutes(-3), Now.AddSeconds(-1), "ring", 1)
        Assert.True(WaitFor(Function() Ui(Function() ring.lblData.BackColor = Color.Red AndAlso ring.lblOra.BackColor = Color.Red)))
    End Sub

    <Fact>
    Public Sub AlarmKeysMoveTheAlarm()
        Fresh()
        Dim n As FrmPanel1 = NewNote()
        Dim start As Date = Alarm(n)
        ' Each plus key moves the alarm forward: 86400 + 3600 + 600 + 60 = 90660 seconds, that is
        ' one day, one hour and eleven minutes. The minus keys then undo exactly that amount.
        For Each k As String In New String() {"KeyDayPlus", "KeyHourPlus", "Key10MinutPlus", "KeyMinutPlus"}
            Press(n, k)
        Next
        Assert.Equal(start.AddSeconds(86400 + 3600 + 600 + 60), Alarm(n))
        For Each k As String In New String() {"KeyDayMinus", "KeyHourMinus", "Key10MinutMinus", "KeyMinutMinus"}
            Press(n, k)
        Next
        Assert.Equal(start, Alarm(n))
    End Sub

#End Region

#Region " Keys on a note "

    <Fact>
    Public Sub DefaultKeySavesTheNoteAsTheNewDefault()
        Fresh()
        Dim n As FrmPanel1 = NewNote()
        ' The four defaults are kept so that the Finally can restore them and save the file again.
        Dim old As Object() = {S.P_Size, S.P_Color, S.P_Font, S.P_TextAlign}
        Try
            Ui(Sub()
                   n.Size = New Size(300, 200)
                   n.BackColor = Color.LightBlue
                   n.txtTesto.Font = New Font(n.txtTesto.Font.FontFamily, 20, FontStyle.Bold)
                   n.txtTesto.TextAlign = HorizontalAlignment.Right
               End Sub)
            ' F5 is sent directly as the default key.
            Key(n, Keys.F5)
            Assert.Equal(New Size(300, 200), S.P_Size)
            Assert.Equal(Color.LightBlue, S.P_Color)
            ' Comparing size and style as Singles converts FontStyle.Bold to 1.
            Assert.Equal(New Single() {20, FontStyle.Bold}, New Single() {S.P_Font.Size, S.P_Font.Style})
            Assert.Equal(CInt(HorizontalAlignment.Right), S.P_TextAlign)
            ' The saved file keeps the settings the key left alone (Mono wrote them empty).
            Dim file As String = Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", SearchOption.AllDirectories).
                OrderBy(Function(f) IO.File.GetLastWriteTime(f)).Last()
            ' KeyClose was not changed by the key, so finding its value proves the untouched
            ' settings were written too.
            Assert.Contains("<value>" & S.KeyClose & "</value>", IO.File.ReadAllText(file))
        Finally
            S.P_Size = old(0) : S.P_Color = old(1) : S.P_Font = old(2) : S.P_TextAlign = old(3)
            ' Saving after restoring puts the file back as well as the in-memory settings.
            S.Save()
        End Try
    End Sub

    <Fact>
    Public Sub FontColourAndAlarmKeysOpenTheirWindowsOnTheNote()
        Fresh()
        Dim n As FrmPanel1 = NewNote()
        Press(n, "KeySetFont")
        Dim f As FrmFont = Open(Of FrmFont)()
        Ui(Sub() f.btnClose.PerformClick())
        Press(n, "KeySetColor")
        Dim c As FrmColor = Open(Of FrmColor)()
        ' The swatch applies its colour to the note at once, before the window closes.
        Ui(Sub() c.btnColor3.PerformClick())
        Assert.Equal(Ui(Function() c.btnColor3.BackColor), Ui(Function() n.BackColor))
        Ui(Sub() c.btnClose.PerformClick())
        ' F8 opens FrmAlert without a modifier.
        Key(n, Keys.F8)
        Dim a As FrmAlert = Open(Of FrmAlert)()
        ' The hour box is filled from the first two characters of the note's time label.
        Assert.Equal(Ui(Function() n.lblOra.Text.Substring(0, 2)), Ui(Function() a.txtOre.Text))
        Ui(Sub() a.btnCancel.PerformClick())
    End Sub

#End Region

#Region " FrmAlert "

    <Fact>
    Public Sub AlarmWindowRejectsABadHourOrMinute()
        Fresh()
        Dim n As FrmPanel1 = NewNote()
        Key(n, Keys.F8)
        Dim a As FrmAlert = Open(Of FrmAlert)()
        ' Each case gives a box, a bad value and the message expected. The value 25 is one past
        ' the hour range 0 to 23, and 60 is one past the minute range 0 to 59.
        For Each c As Object() In New Object() {New Object() {a.txtOre, "25", ResStrings.error5}, New Object() {a.txtMinuti, "60", ResStrings.error7}}
            Dim box As TextBox = DirectCast(c(0), TextBox)
            Ui(Sub() box.Text = CStr(c(1)))
            ' The check runs on key up and shows a modal error, so the key up is queued through
            ' Modal.
            Dim e As FrmError = Modal(Of FrmError)(Sub() KeyUp(box, Keys.D0))
            Assert.Equal(c(2), Ui(Function() e.lblErrorText.Text))
            Ui(Sub() e.btnOK.PerformClick())
            ' After OK, the rejected value is cleared from the box.
            Assert.True(WaitFor(Function() Ui(Function() box.Text) = ""))
        Next
        Ui(Sub() a.btnCancel.PerformClick())
    End Sub

    <Fact>
    Public Sub AlarmWindowSetsThePickedDayAndTimeOrTheCurrentMinute()
        Fresh()
        Dim n As FrmPanel1 = NewNote()
        Key(n, Keys.F8)
        Dim a As FrmAlert = Open(Of FrmAlert)()
        Ui(Sub()
               ' OnDayPressed selects the day as a click on the calendar would.
               a.MonthCalendar1.OnDayPressed(Today.AddDays(3), False)
               a.txtOre.Text = "14"
               a.txtMinuti.Text = "30"
               a.btnOK.PerformClick()
           End Sub)
        Assert.Equal(Today.AddDays(3).AddHours(14).AddMinutes(30), Alarm(n))
        Key(n, Keys.F8)
        a = Open(Of FrmAlert)()
        Ui(Sub() a.MonthCalendar1.OnDayPressed(Today.AddDays(-1), False))
        ' A past day makes OK ask for confirmation with error9, and that dialog is modal.
        Dim c As FrmConferma = Modal(Of FrmConferma)(Sub() a.btnOK.PerformClick())
        Assert.Contains(ResStrings.error9, Ui(Function() c.Label1.Text))
        Ui(Sub() c.btnConferma.PerformClick())
        ' Confirming sets the alarm to the current minute with zero seconds. For example, a
        ' confirm made 42 seconds into a minute gives an alarm 42 seconds before now. The
        ' 61-second bound allows for the clock crossing a minute during the wait.
        Assert.True(WaitFor(Function() Math.Abs((Alarm(n) - Now).TotalSeconds) < 61 AndAlso Alarm(n).Second = 0))
    End Sub

    <Fact>
    Public Sub AlarmWindowReadsTheNotesDateInTheChosenFormat()
        Dim format As String = S.FormatoDate
        ' The format is set before Fresh so that the started program uses it. It puts a dot
        ' between the hour and the minutes.
        S.FormatoDate = "dd/MM/yyyy H.mm"
        Try
            Fresh()
            Dim n As FrmPanel1 = NewNote()
            Key(n, Keys.F8)
            Dim a As FrmAlert = Open(Of FrmAlert)()
            ' FrmAlert must read the label in this format, so the day it selects matches the
            ' alarm's date.
            Assert.Equal(Alarm(n).Date, Ui(Function() a.MonthCalendar1.SelectedDates(0).Date))
        Finally
            S.FormatoDate = format
        End Try
    End Sub

#End Region

#Region " FrmFont "

    <Fact>
    Public Sub FontWindowChangesTheNoteAtOnceAndDefaultRestoresIt()
        Fresh()
        Dim n As FrmPanel1 = NewNote()
        Press(n, "KeySetFont")
        Dim f As FrmFont = Open(Of FrmFont)()
        ' The first family in the list is taken, whatever it is on this machine.
        Dim family As String = Ui(Function() f.ComboBox1.Items(0).ToString())
        Ui(Sub()
               f.ComboBox1.SelectedIndex = 0
               f.ComboBox2.SelectedItem = "20"
           End Sub)
        ' Each marker label is clicked once, which turns on bold, italic, underline and right
        ' alignment.
        For Each l As Label In New Label() {f.lblBold, f.lblItalic, f.lblUnderline, f.lblRight}
            Click(l)
        Next
        Assert.Equal(New Object() {family, 20.0F, FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline, HorizontalAlignment.Right},
                     Ui(Function() New Object() {n.txtTesto.Font.FontFamily.Name, n.txtTesto.Font.Size, n.txtTesto.Font.Style, n.txtTesto.TextAlign}))
        Ui(Sub() f.btnDefault.PerformClick())
        ' Default gives strMemosFontName at size 16, regular style and centred text.
        Assert.Equal(New Object() {strMemosFontName, 16.0F, FontStyle.Regular, HorizontalAlignment.Center},
                     Ui(Function() New Object() {n.txtTesto.Font.FontFamily.Name, n.txtTesto.Font.Size, n.txtTesto.Font.Style, n.txtTesto.TextAlign}))
        Ui(Sub() f.btnClose.PerformClick())
    End Sub

    ''' <summary>The style markers follow the note's style, on opening and after Default, so one more
    ''' style adds to it.</summary>
    <Fact>
    Public Sub FontWindowAddsAStyleToTheNotesOwn()
        Fresh()
        Dim n As FrmPanel1 = NewNote()
        ' Bold is set before the window opens, so the markers start with bold on.
        Ui(Sub() n.txtTesto.Font = New Font(n.txtTesto.Font, FontStyle.Bold))
        Press(n, "KeySetFont")
        Dim f As FrmFont = Open(Of FrmFont)()
        ' Italic is added to the bold already there.
        Click(f.lblItalic)
        Assert.Equal(FontStyle.Bold Or FontStyle.Italic, Ui(Function() n.txtTesto.Font.Style))
        Ui(Sub() f.btnDefault.PerformClick())
        ' After Default, the style is regular, so underline alone remains.
        Click(f.lblUnderline)
        Assert.Equal(FontStyle.Underline, Ui(Function() n.txtTesto.Font.Style))
        Ui(Sub() f.btnClose.PerformClick())
    End Sub

#End Region

#Region " Calendar "

    <Fact>
    Public Sub CalendarDayOpensANoteAtNoonOrGivesTheMessageForAPastDay()
        Fresh()
        Ui(Sub() Main.QuarterlyCalendarToolStripMenuItem.PerformClick())
        Dim c As FrmCalendar = Open(Of FrmCalendar)()
        ' A day two days ahead opens one note whose alarm is that day at noon.
        Ui(Sub() c.MonthCalendar2.OnDayPressed(Today.AddDays(2), False))
        Assert.Equal(Today.AddDays(2).AddHours(12), Alarm(Notes().Single()))
        ' A past day shows a modal FrmError whose text ends with NotAFutureDay, and no note is
        ' added.
        Dim e As FrmError = Modal(Of FrmError)(Sub() c.MonthCalendar2.OnDayPressed(Today.AddDays(-1), False))
        Assert.EndsWith(ResStrings.NotAFutureDay, Ui(Function() e.lblErrorText.Text))
        Ui(Sub() e.btnOK.PerformClick())
        Assert.Single(Notes())
    End Sub

#End Region

End Class
