''' <summary>
''' The shortcuts, pressed as real keys on the tests' X display (xdotool) while a window of the
''' program has the focus; CheckKeys reads the modifiers from the X keyboard state.
''' </summary>
Public Class KeyboardTests
    Inherits ProgramTest

    ''' <summary>
    ''' Builds a single xdotool command that presses the keys in order and releases them in reverse.
    ''' For example, "ctrl+p" becomes "keydown ctrl keydown p keyup p keyup ctrl".
    ''' </summary>
    Private Shared Sub Press(ByVal keys As String)
        Dim args As String = ""
        For Each k As String In keys.Split("+"c)
            args &= " keydown " & k
        Next
        For Each k As String In keys.Split("+"c).Reverse()
            args &= " keyup " & k
        Next
        ' WaitForExit makes sure the keys have been sent before the test goes on to check for
        ' their effect.
        Using p As Process = Process.Start(New ProcessStartInfo("xdotool", args.Trim()) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>Starts the program, puts the pointer and the focus on FrmMain, and waits out the
    ''' one second in which a new note is dropped.</summary>
    Private Shared Sub StartFocused()
        Program.Start()
        ' Takes a point 5 pixels in from the bottom-right corner of Main's client area, in screen
        ' coordinates. The real click there gives FrmMain both the pointer and the focus.
        Dim p As Point = Ui(Function() Main.PointToScreen(New Point(Main.ClientSize.Width - 5, Main.ClientSize.Height - 5)))
        Process.Start(New ProcessStartInfo("xdotool", "mousemove " & p.X & " " & p.Y & " click 1") With {.UseShellExecute = False}).WaitForExit()
        ' 1200 ms outlasts the one-second window described in the summary.
        Threading.Thread.Sleep(1200)
    End Sub

    ''' <summary>
    ''' Unlike the base class's Shown, this returns at once whether any form of type T is visible.
    ''' That makes it usable inside WaitFor and for checking that a window did not open.
    ''' </summary>
    Private Shared Function Shown(Of T As Form)() As Boolean
        Return Ui(Function() Application.OpenForms.OfType(Of T)().Any(Function(f) f.Visible))
    End Function

    ''' <summary>
    ''' Exits through the tray menu and asserts that the program has ended.
    ''' </summary>
    Private Shared Sub [Exit]()
        Ui(Sub() Main.EsciToolStripMenuItem.PerformClick())
        Assert.True(Program.Ended())
    End Sub

    <Fact>
    Public Sub ShortcutsOpenTheirWindowsAndThePanelKeyTogglesThePanel()
        StartFocused()
        Press("ctrl+p")
        Assert.True(WaitFor(Function() Shown(Of FrmPanel1)()), "new note")
        Press("ctrl+a")
        Assert.True(WaitFor(Function() Shown(Of FrmListN)()), "active list")
        Press("ctrl+o")
        Assert.True(WaitFor(Function() Shown(Of FrmListO)()), "expired list")
        Press("F2")
        Assert.True(WaitFor(Function() Shown(Of FrmCalendar)()), "calendar")
        Press("ctrl+s")
        Assert.True(WaitFor(Function() Shown(Of FrmShort)()), "panel opens")
        ' The same key pressed again hides FrmShort, so the shortcut toggles the panel.
        Press("ctrl+s")
        Assert.True(WaitFor(Function() Not Shown(Of FrmShort)()), "panel closes")
        [Exit]()
    End Sub

    <Fact>
    Public Sub CtrlAltCombinationsAndBareLettersDoNothing()
        StartFocused()
        Try
            Press("ctrl+alt+p")
            ' With the shortcut rebound to a bare P, pressing p must not open a note either. A
            ' single one-second wait then covers both this press and the Ctrl+Alt press before it.
            My.Settings.KeyLancia = "P"
            Press("p")
            Threading.Thread.Sleep(1000)
            Assert.False(Shown(Of FrmPanel1)())
            My.Settings.KeyLancia = "<Ctrl> P"
            Press("ctrl+p")
            Assert.True(WaitFor(Function() Shown(Of FrmPanel1)()))
        Finally
            ' Restores the default binding even when an assertion fails, so later tests press
            ' Ctrl+P against it.
            My.Settings.KeyLancia = "<Ctrl> P"
            [Exit]()
        End Try
    End Sub

    <Fact>
    Public Sub NoShortcutActsWhenTurnedOffOrWhileThePanelCaptures()
        StartFocused()
        Try
            My.Settings.SCutsEnabled = False
            Press("ctrl+p")
            My.Settings.SCutsEnabled = True
            ' One sleep and one check cover both blocked presses, the one with shortcuts turned
            ' off and the one while EditingShortcut is set. The final press proves that the key
            ' works again once both are cleared.
            EditingShortcut = True
            Press("ctrl+p")
            Threading.Thread.Sleep(1000)
            Assert.False(Shown(Of FrmPanel1)())
            EditingShortcut = False
            Press("ctrl+p")
            Assert.True(WaitFor(Function() Shown(Of FrmPanel1)()))
        Finally
            My.Settings.SCutsEnabled = True
            EditingShortcut = False
            [Exit]()
        End Try
    End Sub

End Class
