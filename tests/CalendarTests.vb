Imports Pabo.Calendar

''' <summary>The calendar control (stubs/PaboCalendar.vb) in the three-month calendar window and in FrmAlert.</summary>
Public Class CalendarTests
    Inherits ProgramTest

    ''' <summary>
    ''' Returns the one stock System.Windows.Forms.MonthCalendar among the wrapper's child controls.
    ''' Single throws if the wrapper holds none or more than one, so a change in the wrapper's
    ''' layout fails every test that uses this helper.
    ''' </summary>
    Private Shared Function Inner(ByVal c As MonthCalendar) As System.Windows.Forms.MonthCalendar
        Return c.Controls.OfType(Of System.Windows.Forms.MonthCalendar)().Single()
    End Function

    ''' <summary>Presses and releases the mouse on day d of the calendar's grid.</summary>
    Private Shared Sub ClickDay(ByVal c As MonthCalendar, ByVal d As Date)
        ' Scans the whole grid in 2-pixel steps, row by row, with both ends inclusive. It
        ' hit-tests each point and clicks the first one that lands on the date area of day d, so
        ' only a day the grid currently displays can be found.
        Dim grid As System.Windows.Forms.MonthCalendar = Inner(c)
        For y As Integer = 0 To grid.Height Step 2
            For x As Integer = 0 To grid.Width Step 2
                Dim hit As System.Windows.Forms.MonthCalendar.HitTestInfo = grid.HitTest(x, y)
                If hit.HitArea = System.Windows.Forms.MonthCalendar.HitArea.Date AndAlso hit.Time.Date = d Then
                    ' Sends a press and then a release at the same point, so the inner control
                    ' gets a complete left click on that day.
                    Raise(grid, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
                    Raise(grid, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
                    Return
                End If
            Next
        Next
        ' Reached only when no sampled point hits day d, for example when d lies in a month the
        ' grid is not showing.
        Throw New Exception("day not found")
    End Sub

    ''' <summary>
    ''' The footer is the wrapper's only Label; Single throws if the wrapper holds none or more than
    ''' one.
    ''' </summary>
    Private Shared Function Footer(ByVal c As MonthCalendar) As Label
        Return c.Controls.OfType(Of Label)().Single()
    End Function

    Private Shared Function Window() As FrmCalendar
        Ui(Sub() Main.QuarterlyCalendarToolStripMenuItem.PerformClick())
        Return Shown(Of FrmCalendar)()
    End Function

    <Fact>
    Public Sub TheWindowShowsLastThisAndNextMonthAndTheSliderMovesThemTogether()
        Program.Start()
        Dim f As FrmCalendar = Window()
        Assert.Equal("en-US", Ui(Function() f.MonthCalendar2.Culture.Name))
        ' shift takes only the values 0 and 2. The first pass checks the window as it opens, and
        ' the second checks it after the slider has been set to 2. Calendar i should show month
        ' shift+i-1: -1, 0, +1 on the first pass, then +1, +2, +3.
        For shift As Integer = 0 To 2 Step 2
            Dim months As MonthCalendar() = {f.MonthCalendar1, f.MonthCalendar2, f.MonthCalendar3}
            For i As Integer = 0 To 2
                Dim c As MonthCalendar = months(i)
                ' Today.AddDays(1 - Today.Day) is the first of the current month. For example, on
                ' 17 May it adds -16 to give 1 May, and with shift 0 and i 0 AddMonths(-1) gives
                ' April.
                Dim first As Date = Today.AddDays(1 - Today.Day).AddMonths(shift + i - 1)
                Assert.Equal(first.ToString("yyyy-MM"), Ui(Function() Inner(c).SelectionStart.ToString("yyyy-MM")))
                ' Every footer shows today's date, whatever month its calendar displays and before
                ' or after the slider moves.
                Assert.Equal(Today.ToString(My.Settings.FormatoDate, Globalization.CultureInfo.InvariantCulture), Ui(Function() Footer(c).Text))
                ' Only the middle calendar on the first pass, the one showing the current month,
                ' has black footer text. All the others, including the middle one after the shift,
                ' are Linen.
                Assert.Equal(If(shift = 0 AndAlso i = 1, Color.Black, Color.Linen), Ui(Function() Footer(c).ForeColor))
            Next
            Ui(Sub()
                   ' Setting Value in code does not raise the TrackBar's Scroll event, so OnScroll
                   ' is raised by hand after it.
                   f.TrackBar1.Value = 2
                   Raise(f.TrackBar1, "OnScroll", EventArgs.Empty)
               End Sub)
        Next
    End Sub

    <Fact>
    Public Sub ClickingADayRaisesDayClickForIt()
        Program.Start()
        Dim f As FrmCalendar = Window()
        ' A day ahead opens a new note on that day, at noon.
        Dim ahead As Date = Today.AddDays(1 - Today.Day).AddMonths(1).AddDays(9)
        Ui(Sub() ClickDay(f.MonthCalendar3, ahead))
        Assert.Equal(ahead, Ui(Function() f.MonthCalendar3.SelectedDates(0)))
        Assert.Equal(ahead.AddHours(12).ToString(My.Settings.FormatoDate, Globalization.CultureInfo.InvariantCulture), Ui(Function() My.MyProject.Forms.FrmPanel1.lblData.Text))
        ' A day gone by only tells so.
        Dim past As Date = Today.AddDays(1 - Today.Day).AddMonths(-1).AddDays(4)
        ' Post is used here instead of Ui because this click leads to a FrmError, which the test
        ' then takes with Shown.
        Post(Sub() ClickDay(f.MonthCalendar1, past))
        Dim m As FrmError = Shown(Of FrmError)()
        Assert.StartsWith(past.ToString(My.Settings.FormatoDate, Globalization.CultureInfo.InvariantCulture), Ui(Function() m.lblErrorText.Text))
        Answer(m, Sub() m.btnOK.PerformClick())
    End Sub

    <Fact>
    Public Sub TheAlertCalendarOpensFromTheDateBoxOnTheNotesMonthAndAClickedDayFillsIt()
        Prepare()
        ' A note whose alarm, two months back, Timer_Alert opens at start.
        Dim alarm As Date = Today.AddMonths(-2).AddHours(9)
        ' The note is created a day before its alarm, which falls two months back at 09:00.
        AddNote(Dbname, alarm.AddDays(-1), alarm, "then", 2)
        Program.Start(LogPath)
        Assert.True(WaitFor(Function() Ui(Function() My.MyProject.Forms.FrmPanel1.Visible)))
        ' Lang is "it" only while the alert is given its parent and shown, and it is restored in
        ' Finally even if that throws. The it-IT culture read afterwards is therefore the one the
        ' calendar took when it was shown.
        My.Settings.Lang = "it"
        Try
            Ui(Sub()
                   My.MyProject.Forms.FrmAlert.DefineParent(My.MyProject.Forms.FrmPanel1)
                   My.MyProject.Forms.FrmAlert.Show()
               End Sub)
        Finally
            My.Settings.Lang = "en"
        End Try
        Dim a As FrmAlert = Shown(Of FrmAlert)()
        Assert.Equal("it-IT", Ui(Function() a.MonthCalendar1.Culture.Name))
        ' Opening the date box's drop-down is what reveals the calendar, which should then select
        ' the alarm's date.
        Ui(Sub() Raise(a.cmbData, "OnDropDown", EventArgs.Empty))
        Assert.True(Ui(Function() a.MonthCalendar1.Visible))
        Assert.Equal(alarm.Date, Ui(Function() Inner(a.MonthCalendar1).SelectionStart))
        ' Moving a week back from a late day and forward from an early one keeps the target in the
        ' displayed month. Day 20 gives 13, day 15 gives 22 and day 16 gives 9.
        Dim other As Date = alarm.Date.AddDays(If(alarm.Day > 15, -7, 7))
        Ui(Sub() ClickDay(a.MonthCalendar1, other))
        ' The clicked day is written into cmbData in FormatoDate, and the calendar hides again.
        Assert.Equal(other.ToString(My.Settings.FormatoDate, Globalization.CultureInfo.InvariantCulture), Ui(Function() a.cmbData.Text))
        Assert.False(Ui(Function() a.MonthCalendar1.Visible))
    End Sub

End Class
