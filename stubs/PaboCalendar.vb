' Stand-in for the third-party Pabo.Calendar month calendar control, which no package registry
' serves. It was written from its callers (FrmCalendar, FrmAlert and FrmRecurrences and their
' designer files) and has only the members they use. It shows one month, ActiveMonth, through
' WinForms' own MonthCalendar, raises DayClick when the user clicks a day, and shows the footer
' text in a label under the month.
'
' What is done for real: ActiveMonth (setting Month or Year shows that month), DayClick and
' SelectedDates, SelectDate, AddDateInfo (bold days), the footer (Text, TextColor, BackColor1,
' Font, Align; hidden by ShowFooter = False), Header.BackColor1/TextColor (title colours),
' Header.MonthSelectors (whether the arrows may change the month), Month.Colors.Trailing.Date,
' FirstDayOfWeek, ShowWeeknumbers, ShowToday (today's mark), SelectTrailingDates, KeyboardEnabled,
' Culture (month and day names), MinDate/MaxDate (see ApplyDateRange). The other appearance values
' (fonts, gradients, disabled colours, DateItem.BackColor1, ...) are only kept.

Namespace Global.Pabo.Calendar

    Public Enum mcSelectionMode
        One
    End Enum

    Public Enum mcExtendedSelectionKey
        None
    End Enum

    Public Enum mcTextAlign
        Center
    End Enum

    Public Enum mcGradientMode
        Horizontal
    End Enum

    Public Enum mcItemAlign
        TopRight
    End Enum

    Public Enum mcWeeknumberAlign
        Center
    End Enum

    ''' <summary>Data for DayClick: the day the user clicked.</summary>
    Public Class DayClickEventArgs
        Inherits EventArgs

        Private ReadOnly _date As Date

        Public Sub New(ByVal clickedDate As Date)
            _date = clickedDate
        End Sub

        Public ReadOnly Property [Date] As Date
            Get
                Return _date
            End Get
        End Property
    End Class

    ''' <summary>Extra information for one day, given to MonthCalendar.AddDateInfo.</summary>
    Public Class DateItem
        Public Property [Date] As Date
        ''' <summary>True draws the day in bold.</summary>
        Public Property BoldedDate As Boolean
        ''' <summary>Kept only: WinForms' calendar cannot colour single days.</summary>
        Public Property BackColor1 As Color
    End Class

    ''' <summary>The days selected, last selected first. Index 0 is the day last clicked.</summary>
    Public Class SelectedDatesCollection
        Private ReadOnly _dates As New List(Of Date)

        Default Public ReadOnly Property Item(ByVal index As Integer) As Date
            Get
                Return _dates(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _dates.Count
            End Get
        End Property

        ' Selection mode One: a new day replaces the old one.
        Friend Sub SetOnly(ByVal d As Date)
            _dates.Clear()
            _dates.Add(d.Date)
        End Sub
    End Class

    ''' <summary>The month shown. Setting Month or Year shows the new month at once.</summary>
    Public Class ActiveMonth
        Private ReadOnly _owner As MonthCalendar
        Private _month As Integer = Today.Month
        Private _year As Integer = Today.Year

        Friend Sub New(ByVal owner As MonthCalendar)
            _owner = owner
        End Sub

        Public Property Month As Integer
            Get
                Return _month
            End Get
            Set(ByVal value As Integer)
                If value < 1 OrElse value > 12 Then
                    Throw New ArgumentOutOfRangeException("Month", value, "Month must be from 1 to 12.")
                End If
                If value <> _month Then
                    _month = value
                    _owner.ShowActiveMonth()
                End If
            End Set
        End Property

        Public Property Year As Integer
            Get
                Return _year
            End Get
            Set(ByVal value As Integer)
                If value < 1 OrElse value > 9998 Then
                    Throw New ArgumentOutOfRangeException("Year", value, "Year must be from 1 to 9998.")
                End If
                If value <> _year Then
                    _year = value
                    _owner.ShowActiveMonth()
                End If
            End Set
        End Property

        ' Used when the user moves to another month with the arrows or the title.
        Friend Sub SetBoth(ByVal y As Integer, ByVal m As Integer)
            _year = y
            _month = m
            _owner.ShowActiveMonth()
        End Sub

        Friend ReadOnly Property FirstDay As Date
            Get
                Return New Date(_year, _month, 1)
            End Get
        End Property

        Friend Function Contains(ByVal d As Date) As Boolean
            Return d.Year = _year AndAlso d.Month = _month
        End Function
    End Class

    ''' <summary>The strip under the month. Text, TextColor, BackColor1, Font and Align are shown.</summary>
    Public Class Footer
        Private ReadOnly _owner As MonthCalendar
        Private _text As String = String.Empty
        Private _textColor As Color = Color.Black
        Private _backColor1 As Color = Color.White
        Private _font As Font
        Private _align As mcTextAlign = mcTextAlign.Center

        Friend Sub New(ByVal owner As MonthCalendar)
            _owner = owner
        End Sub

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = If(value, String.Empty)
                _owner.ApplyFooter()
            End Set
        End Property

        Public Property TextColor As Color
            Get
                Return _textColor
            End Get
            Set(ByVal value As Color)
                _textColor = value
                _owner.ApplyFooter()
            End Set
        End Property

        Public Property BackColor1 As Color
            Get
                Return _backColor1
            End Get
            Set(ByVal value As Color)
                _backColor1 = value
                _owner.ApplyFooter()
            End Set
        End Property

        ''' <summary>Kept only.</summary>
        Public Property BackColor2 As Color

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(ByVal value As Font)
                _font = value
                _owner.ApplyFooter()
            End Set
        End Property

        Public Property Align As mcTextAlign
            Get
                Return _align
            End Get
            Set(ByVal value As mcTextAlign)
                _align = value
                _owner.ApplyFooter()
            End Set
        End Property

        ''' <summary>Kept only: the footer shows Text alone.</summary>
        Public Property ShowToday As Boolean = True
    End Class

    ''' <summary>The title bar with the month name.</summary>
    Public Class Header
        Private ReadOnly _owner As MonthCalendar
        Private _backColor1 As Color = Color.Empty
        Private _textColor As Color = Color.Empty

        Friend Sub New(ByVal owner As MonthCalendar)
            _owner = owner
        End Sub

        Public Property BackColor1 As Color
            Get
                Return _backColor1
            End Get
            Set(ByVal value As Color)
                _backColor1 = value
                _owner.ApplyColors()
            End Set
        End Property

        Public Property TextColor As Color
            Get
                Return _textColor
            End Get
            Set(ByVal value As Color)
                _textColor = value
                _owner.ApplyColors()
            End Set
        End Property

        ''' <summary>Kept only.</summary>
        Public Property Font As Font

        ''' <summary>False keeps the month fixed: the arrows and the title cannot change it.</summary>
        Public Property MonthSelectors As Boolean = True
    End Class

    ''' <summary>The row of day names. Kept only.</summary>
    Public Class Weekdays
        Public Property BackColor1 As Color
        Public Property Font As Font
    End Class

    ''' <summary>The column of week numbers (shown with MonthCalendar.ShowWeeknumbers). Kept only.</summary>
    Public Class Weeknumbers
        Public Property Align As mcWeeknumberAlign
        Public Property Font As Font
    End Class

    ''' <summary>The grid of days.</summary>
    Public Class Month
        Private ReadOnly _colors As MonthColors

        Friend Sub New(ByVal owner As MonthCalendar)
            _colors = New MonthColors(owner)
        End Sub

        Public ReadOnly Property Colors As MonthColors
            Get
                Return _colors
            End Get
        End Property

        ''' <summary>Kept only.</summary>
        Public Property BackgroundImage As Image
        ''' <summary>Kept only.</summary>
        Public Property DateFont As Font
        ''' <summary>Kept only.</summary>
        Public Property TextFont As Font
        ''' <summary>Kept only.</summary>
        Public Property TextAlign As mcItemAlign
    End Class

    Public Class MonthColors
        Private ReadOnly _days As New DaysColors
        Private ReadOnly _disabled As New DisabledColors
        Private ReadOnly _trailing As TrailingColors

        Friend Sub New(ByVal owner As MonthCalendar)
            _trailing = New TrailingColors(owner)
        End Sub

        Public ReadOnly Property Days As DaysColors
            Get
                Return _days
            End Get
        End Property

        Public ReadOnly Property Disabled As DisabledColors
            Get
                Return _disabled
            End Get
        End Property

        Public ReadOnly Property Trailing As TrailingColors
            Get
                Return _trailing
            End Get
        End Property
    End Class

    ''' <summary>Kept only.</summary>
    Public Class DaysColors
        Public Property GradientMode As mcGradientMode
    End Class

    ''' <summary>Kept only.</summary>
    Public Class DisabledColors
        Public Property BackColor1 As Color
        Public Property [Date] As Color
        Public Property Text As Color
    End Class

    ''' <summary>Colours of the days of the months before and after. Date is shown.</summary>
    Public Class TrailingColors
        Private ReadOnly _owner As MonthCalendar
        Private _date As Color = Color.Empty

        Friend Sub New(ByVal owner As MonthCalendar)
            _owner = owner
        End Sub

        Public Property [Date] As Color
            Get
                Return _date
            End Get
            Set(ByVal value As Color)
                _date = value
                _owner.ApplyColors()
            End Set
        End Property

        ''' <summary>Kept only.</summary>
        Public Property Text As Color
    End Class

    ''' <summary>
    ''' One month calendar. The month comes from ActiveMonth; a click on a day raises DayClick after
    ''' SelectedDates(0) has been set to that day.
    ''' </summary>
    Public Class MonthCalendar
        Inherits UserControl

        Private ReadOnly _inner As InnerCalendar
        Private ReadOnly _footerLabel As Label
        Private ReadOnly _activeMonth As ActiveMonth
        Private ReadOnly _footer As Footer
        Private ReadOnly _header As Header
        Private ReadOnly _weekdays As New Weekdays
        Private ReadOnly _weeknumbers As New Weeknumbers
        Private ReadOnly _month As Month
        Private ReadOnly _selectedDates As New SelectedDatesCollection
        ' Added day information by day, so adding the same days again replaces them.
        Private ReadOnly _dateInfo As New Dictionary(Of Date, DateItem)

        Private _culture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Private _firstDayOfWeek As Integer
        Private _minDate As Date = Today.AddYears(-10)
        Private _maxDate As Date = Today.AddYears(10)
        Private _showFooter As Boolean = True
        Private _showToday As Boolean = True
        Private _showWeeknumbers As Boolean
        ' Above zero while this class itself moves the inner calendar, so its DateChanged is ignored.
        Private _syncing As Integer
        Private _resyncPosted As Boolean
        ' True once MouseLeave was raised, until the pointer comes back.
        Private _leaveRaised As Boolean
        ' True while the control sizes itself to its month (no size given yet).
        Private _ownSize As Boolean = True
        Private _settingOwnSize As Boolean

        ''' <summary>Raised when the user clicks a day; SelectedDates(0) is already that day.</summary>
        Public Event DayClick(ByVal sender As Object, ByVal e As DayClickEventArgs)

        Public Sub New()
            _activeMonth = New ActiveMonth(Me)
            _footer = New Footer(Me)
            _header = New Header(Me)
            _month = New Month(Me)

            _inner = New InnerCalendar(Me)
            _inner.MaxSelectionCount = 1
            _inner.ShowToday = False
            _inner.ShowTodayCircle = _showToday
            _inner.ShowWeekNumbers = _showWeeknumbers
            _inner.ScrollChange = 1
            _inner.Location = New Point(0, 0)

            _footerLabel = New Label()
            _footerLabel.AutoSize = False
            _footerLabel.Dock = DockStyle.Bottom
            _footerLabel.TextAlign = ContentAlignment.MiddleCenter
            _footerLabel.Height = 18

            SuspendLayout()
            Controls.Add(_inner)
            Controls.Add(_footerLabel)
            ResumeLayout(False)

            AddHandler _inner.DateChanged, AddressOf Inner_DateChanged
            AddHandler _inner.MouseLeave, AddressOf Part_MouseLeave
            AddHandler _footerLabel.MouseLeave, AddressOf Part_MouseLeave
            AddHandler _inner.MouseEnter, AddressOf Part_MouseEnter
            AddHandler _footerLabel.MouseEnter, AddressOf Part_MouseEnter

            ApplyDateRange()
            ShowActiveMonth()
            ApplyFooter()
            ApplyColors()
            PlaceInner()
        End Sub

#Region " Properties used by the forms "

        Public ReadOnly Property ActiveMonth As ActiveMonth
            Get
                Return _activeMonth
            End Get
        End Property

        Public ReadOnly Property Footer As Footer
            Get
                Return _footer
            End Get
        End Property

        Public ReadOnly Property Header As Header
            Get
                Return _header
            End Get
        End Property

        Public ReadOnly Property Weekdays As Weekdays
            Get
                Return _weekdays
            End Get
        End Property

        Public ReadOnly Property Weeknumbers As Weeknumbers
            Get
                Return _weeknumbers
            End Get
        End Property

        Public ReadOnly Property Month As Month
            Get
                Return _month
            End Get
        End Property

        ''' <summary>Language of the month and day names.</summary>
        Public Property Culture As System.Globalization.CultureInfo
            Get
                Return _culture
            End Get
            Set(ByVal value As System.Globalization.CultureInfo)
                _culture = If(value, System.Globalization.CultureInfo.CurrentCulture)
                _inner.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' First column of the grid: 0 follows the system, 1 to 7 are Sunday to Saturday (the
        ''' designers set 2, Monday, for Spanish and Italian weeks).
        ''' </summary>
        Public Property FirstDayOfWeek As Integer
            Get
                Return _firstDayOfWeek
            End Get
            Set(ByVal value As Integer)
                _firstDayOfWeek = value
                If value >= 1 AndAlso value <= 7 Then
                    ' WinForms' Day starts at Monday = 0 and ends at Sunday = 6.
                    _inner.FirstDayOfWeek = CType((value + 5) Mod 7, System.Windows.Forms.Day)
                Else
                    _inner.FirstDayOfWeek = System.Windows.Forms.Day.Default
                End If
            End Set
        End Property

        ''' <summary>Kept only.</summary>
        Public Property ImageList As ImageList

        ''' <summary>False ignores the keys on the calendar.</summary>
        Public Property KeyboardEnabled As Boolean = True

        ''' <summary>Kept only: one click selects one day.</summary>
        Public Property SelectionMode As mcSelectionMode

        ''' <summary>Kept only.</summary>
        Public Property ExtendedSelectionKey As mcExtendedSelectionKey

        ''' <summary>False ignores clicks on the days of the months before and after.</summary>
        Public Property SelectTrailingDates As Boolean = True

        Public Property MinDate As Date
            Get
                Return _minDate
            End Get
            Set(ByVal value As Date)
                _minDate = value
                ApplyDateRange()
            End Set
        End Property

        Public Property MaxDate As Date
            Get
                Return _maxDate
            End Get
            Set(ByVal value As Date)
                _maxDate = value
                ApplyDateRange()
            End Set
        End Property

        Public Property ShowFooter As Boolean
            Get
                Return _showFooter
            End Get
            Set(ByVal value As Boolean)
                _showFooter = value
                ApplyFooter()
            End Set
        End Property

        ''' <summary>Marks today's day in the grid.</summary>
        Public Property ShowToday As Boolean
            Get
                Return _showToday
            End Get
            Set(ByVal value As Boolean)
                _showToday = value
                _inner.ShowTodayCircle = value
            End Set
        End Property

        ''' <summary>Kept only: WinForms' calendar always shows the day names.</summary>
        Public Property ShowWeekdays As Boolean = True

        Public Property ShowWeeknumbers As Boolean
            Get
                Return _showWeeknumbers
            End Get
            Set(ByVal value As Boolean)
                _showWeeknumbers = value
                _inner.ShowWeekNumbers = value
                PlaceInner()
            End Set
        End Property

        Public ReadOnly Property SelectedDates As SelectedDatesCollection
            Get
                Return _selectedDates
            End Get
        End Property

#End Region

#Region " Methods used by the forms "

        ''' <summary>Selects the day, as a click would, without raising DayClick.</summary>
        Public Sub SelectDate(ByVal d As Date)
            _selectedDates.SetOnly(d)
            ShowActiveMonth()
        End Sub

        ''' <summary>
        ''' Adds information for days: days whose item has BoldedDate are drawn bold. An item for a
        ''' day already given replaces the old one.
        ''' </summary>
        Public Sub AddDateInfo(ByVal info() As DateItem)
            If info Is Nothing Then Return
            For Each item As DateItem In info
                If item IsNot Nothing Then _dateInfo(item.Date.Date) = item
            Next
            Dim bold As New List(Of Date)
            For Each item As DateItem In _dateInfo.Values
                If item.BoldedDate Then bold.Add(item.Date.Date)
            Next
            _inner.BoldedDates = bold.ToArray()
        End Sub

#End Region

#Region " Showing the month "

        ''' <summary>
        ''' Moves the inner calendar to ActiveMonth. WinForms' calendar shows the month of its
        ''' selection, so the selection is put on SelectedDates(0) when it falls in the month, else
        ''' on today when it does, else on the first of the month. SelectedDates is left as it is.
        ''' </summary>
        Friend Sub ShowActiveMonth()
            If _inner Is Nothing Then Return
            Dim first As Date = _activeMonth.FirstDay
            Dim target As Date = first
            If _selectedDates.Count > 0 AndAlso _activeMonth.Contains(_selectedDates(0)) Then
                target = _selectedDates(0)
            ElseIf _activeMonth.Contains(Today) Then
                target = Today
            End If
            _syncing += 1
            Try
                ApplyDateRange()
                _inner.SetSelectionRange(target, target)
            Finally
                _syncing -= 1
            End Try
        End Sub

        ''' <summary>
        ''' Passes MinDate and MaxDate on to the inner calendar, widened as needed.
        ''' The designers set both to the moment the form was designed minus and plus ten years
        ''' (2003 to 2023), and no form sets them at run time, while FrmCalendar shows today's month
        ''' and up to twelve months around it and FrmAlert shows the month of a note's date. So the
        ''' values are kept as given but never narrow what can be shown below today minus ten years
        ''' to today plus ten years, and the month in ActiveMonth is always inside the range, so it
        ''' is shown and its days can be clicked. A range wider than that is passed on as it is.
        ''' </summary>
        Private Sub ApplyDateRange()
            If _inner Is Nothing OrElse _activeMonth Is Nothing Then Return
            Dim first As Date = _activeMonth.FirstDay
            Dim last As Date = first.AddMonths(1).AddDays(-1)
            Dim lo As Date = Min(Min(_minDate.Date, Today.AddYears(-10)), first)
            Dim hi As Date = Max(Max(_maxDate.Date, Today.AddYears(10)), last)
            If lo < System.Windows.Forms.DateTimePicker.MinimumDateTime Then lo = System.Windows.Forms.DateTimePicker.MinimumDateTime
            If hi > System.Windows.Forms.DateTimePicker.MaximumDateTime Then hi = System.Windows.Forms.DateTimePicker.MaximumDateTime
            If _inner.MinDate = lo AndAlso _inner.MaxDate = hi Then Return
            _syncing += 1
            Try
                ' Widen first, so that no step leaves MinDate above MaxDate.
                If lo < _inner.MinDate Then _inner.MinDate = lo
                If hi > _inner.MaxDate Then _inner.MaxDate = hi
                _inner.MinDate = lo
                _inner.MaxDate = hi
            Finally
                _syncing -= 1
            End Try
        End Sub

        Private Shared Function Min(ByVal a As Date, ByVal b As Date) As Date
            Return If(a < b, a, b)
        End Function

        Private Shared Function Max(ByVal a As Date, ByVal b As Date) As Date
            Return If(a > b, a, b)
        End Function

        Friend Sub ApplyFooter()
            If _footerLabel Is Nothing OrElse _footer Is Nothing Then Return
            _footerLabel.Text = _footer.Text
            If Not _footer.TextColor.IsEmpty Then _footerLabel.ForeColor = _footer.TextColor
            If Not _footer.BackColor1.IsEmpty Then _footerLabel.BackColor = _footer.BackColor1
            If _footer.Font IsNot Nothing Then _footerLabel.Font = _footer.Font
            _footerLabel.TextAlign = ContentAlignment.MiddleCenter
            _footerLabel.Visible = _showFooter
            PlaceInner()
        End Sub

        Friend Sub ApplyColors()
            If _inner Is Nothing OrElse _header Is Nothing OrElse _month Is Nothing Then Return
            If Not _header.BackColor1.IsEmpty Then _inner.TitleBackColor = _header.BackColor1
            If Not _header.TextColor.IsEmpty Then _inner.TitleForeColor = _header.TextColor
            If Not _month.Colors.Trailing.Date.IsEmpty Then _inner.TrailingForeColor = _month.Colors.Trailing.Date
        End Sub

        ' One month only: the inner calendar keeps the size of a single month at the top, centred,
        ' however large the control is made (a larger WinForms calendar would show more months).
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            PlaceInner()
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            If Not _settingOwnSize Then _ownSize = False
            MyBase.OnSizeChanged(e)
            PlaceInner()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            PlaceInner()
        End Sub

        Private Sub PlaceInner()
            If _inner Is Nothing Then Return
            _inner.CalendarDimensions = New Size(1, 1)
            ' Mono adds the border to the size given, so the size is compared with that.
            Dim one As Size = _inner.SingleMonthSize
            If Math.Abs(_inner.Width - one.Width) > 4 OrElse Math.Abs(_inner.Height - one.Height) > 4 Then _inner.Size = one
            Dim x As Integer = Math.Max(0, (ClientSize.Width - _inner.Width) \ 2)
            If _inner.Location <> New Point(x, 0) Then _inner.Location = New Point(x, 0)
            FitOwnSize()
        End Sub

        ' Until a size is given (by a .resx, the designer or code), the control takes the size of
        ' one month plus the footer, and follows it when fonts, week numbers or the footer change.
        Private Sub FitOwnSize()
            If Not _ownSize OrElse _settingOwnSize OrElse _footerLabel Is Nothing Then Return
            Dim wanted As New Size(_inner.Width, _inner.Height + If(_showFooter, _footerLabel.Height, 0))
            If Size = wanted Then Return
            _settingOwnSize = True
            Try
                Size = wanted
            Finally
                _settingOwnSize = False
            End Try
        End Sub

#End Region

#Region " User input "

        ' Called by the inner calendar on mouse up after a press on a day cell.
        Friend Sub OnDayPressed(ByVal d As Date, ByVal trailing As Boolean)
            If trailing AndAlso Not SelectTrailingDates Then
                ShowActiveMonth()
                Return
            End If
            _selectedDates.SetOnly(d)
            ' A day of the month before or after is picked without moving to its month.
            ShowActiveMonth()
            RaiseEvent DayClick(Me, New DayClickEventArgs(d.Date))
        End Sub

        ' The arrows, the title menus and the keys move WinForms' calendar by themselves. The move
        ' is checked once the calendar has finished with the input.
        Private Sub Inner_DateChanged(ByVal sender As Object, ByVal e As DateRangeEventArgs)
            If _syncing > 0 OrElse _resyncPosted Then Return
            If Not IsHandleCreated Then
                Resync()
                Return
            End If
            _resyncPosted = True
            BeginInvoke(New MethodInvoker(AddressOf Resync))
        End Sub

        ' A month reached with the arrows, the title or the keys becomes ActiveMonth when
        ' Header.MonthSelectors is True; otherwise, and while a day cell is being pressed, the
        ' inner calendar goes back to ActiveMonth.
        Private Sub Resync()
            _resyncPosted = False
            If _inner.DayPressPending Then Return
            Dim shown As Date = _inner.SelectionStart
            If _activeMonth.Contains(shown) Then Return
            If _header.MonthSelectors Then
                _activeMonth.SetBoth(shown.Year, shown.Month)
            Else
                ShowActiveMonth()
            End If
        End Sub

        ' MouseLeave is raised only when the pointer leaves the whole control, not when it moves
        ' from this control onto the calendar or the footer inside it, and once per leave (under
        ' X11 both the inner calendar and this control report the same leave).
        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            LeaveIfOutside(e)
        End Sub

        Private Sub Part_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
            LeaveIfOutside(e)
        End Sub

        Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
            _leaveRaised = False
            MyBase.OnMouseEnter(e)
        End Sub

        Private Sub Part_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
            _leaveRaised = False
        End Sub

        Private Sub LeaveIfOutside(ByVal e As EventArgs)
            If _leaveRaised OrElse PointerInside() Then Return
            _leaveRaised = True
            MyBase.OnMouseLeave(e)
        End Sub

        Private Function PointerInside() As Boolean
            If Not IsHandleCreated OrElse Not Visible Then Return False
            Return RectangleToScreen(ClientRectangle).Contains(Control.MousePosition)
        End Function

#End Region

        ''' <summary>WinForms' MonthCalendar with the hooks the outer control needs.</summary>
        Private Class InnerCalendar
            Inherits System.Windows.Forms.MonthCalendar

            Private ReadOnly _owner As MonthCalendar
            Private _pressDate As Date
            Private _pressTrailing As Boolean
            Friend DayPressPending As Boolean

            Friend Sub New(ByVal owner As MonthCalendar)
                _owner = owner
                AllowTextThatDoesNotFit()
            End Sub

            ' Mono draws the day numbers and day names with a private StringFormat that has
            ' LineLimit, in cells as high as Font.Height. With fonts whose line is a little higher
            ' than that (DejaVu Sans 8.25, the fallback for Segoe UI and Microsoft Sans Serif) no
            ' number is drawn at all, so LineLimit is taken off. Elsewhere the field is missing and
            ' nothing changes.
            Private Sub AllowTextThatDoesNotFit()
                Try
                    Dim field As System.Reflection.FieldInfo = GetType(System.Windows.Forms.MonthCalendar).GetField("centered_format", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
                    If field Is Nothing Then Return
                    Dim format As StringFormat = TryCast(field.GetValue(Me), StringFormat)
                    If format Is Nothing Then Return
                    format.FormatFlags = format.FormatFlags And Not StringFormatFlags.LineLimit
                Catch ex As Exception
                    ' Only the drawing of the numbers is at stake.
                End Try
            End Sub

            Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
                DayPressPending = False
                If e.Button = MouseButtons.Left Then
                    ' Hit-tested before the calendar handles the press, as a press on a trailing
                    ' day makes it scroll.
                    Dim hit As HitTestInfo = HitTest(e.X, e.Y)
                    Select Case hit.HitArea
                        Case HitArea.Date, HitArea.PrevMonthDate, HitArea.NextMonthDate
                            DayPressPending = True
                    End Select
                End If
                MyBase.OnMouseDown(e)
                If DayPressPending Then
                    ' With one day selectable, the press has selected the pressed day. (Mono's
                    ' HitTest gives no date for the days of the months before and after.)
                    _pressDate = SelectionStart.Date
                    _pressTrailing = Not _owner.ActiveMonth.Contains(_pressDate)
                End If
            End Sub

            Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
                MyBase.OnMouseUp(e)
                If DayPressPending Then
                    DayPressPending = False
                    _owner.OnDayPressed(_pressDate, _pressTrailing)
                End If
            End Sub

            Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
                If Not _owner.KeyboardEnabled Then
                    e.Handled = True
                    Return
                End If
                MyBase.OnKeyDown(e)
            End Sub

            Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
                If Not _owner.KeyboardEnabled Then Return False
                Return MyBase.IsInputKey(keyData)
            End Function

            ' The names of months and days are drawn in the outer control's Culture.
            Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
                Dim thread As System.Threading.Thread = System.Threading.Thread.CurrentThread
                Dim saved As System.Globalization.CultureInfo = thread.CurrentCulture
                Dim culture As System.Globalization.CultureInfo = _owner.Culture
                If culture Is Nothing OrElse culture.Equals(saved) Then
                    MyBase.OnPaint(e)
                    Return
                End If
                thread.CurrentCulture = culture
                Try
                    MyBase.OnPaint(e)
                Finally
                    thread.CurrentCulture = saved
                End Try
            End Sub
        End Class

    End Class

End Namespace
