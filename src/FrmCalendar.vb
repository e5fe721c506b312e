''' <summary>
''' Shows three month calendars side by side (previous, current and following month around a movable
''' centre) in the calendar culture chosen from the language setting, and opens a note panel for a
''' future day the user clicks. Load sets the culture, footers and months, then runs the same
''' positioning as the slider handler. TrackBar1_Scroll shifts all three calendars by the slider's
''' month offset and recolours the footers. Both paths call MarkRecurrences, which paints the
''' entries of the parallel arrays dateRecur and idRecur onto every calendar. A click on a day after
''' today passes that date to the first hidden panel form, and FrmRecurrences is opened or brought
''' to the front from a button.
''' </summary>
Public Class FrmCalendar
    ''' <summary>
    ''' Holds the dates painted by MarkRecurrences; New Date(-1) {} makes a zero-length array.
    ''' idRecur is read at the same index, so it must be at least as long as this array.
    ''' </summary>
    Private dateRecur As Date() = New Date(-1) {}
    ''' <summary>
    ''' Holds one kind code per entry of dateRecur at the same index: 1 paints the day orange, and
    ''' any other value paints it light green.
    ''' </summary>
    Private idRecur As Integer() = New Integer(-1) {}

    Private Sub FrmCalendar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' CodePosition records the step reached, and the error messages below include it.
        CodePosition = 110
        Try
            Me.Icon = My.Resources.Icona1
            Dim lang As String = My.Settings.Lang.ToUpperInvariant()
            Dim CultureInfo As String
            ' The program's languages get their own calendar; any other code falls back to Spanish.
            If lang = "EN" Then
                CultureInfo = "en-US"
            ElseIf lang = "IT" Then
                CultureInfo = "it-IT"
            ElseIf lang = "CA" Then
                CultureInfo = "ca-ES"
            ElseIf lang = "FR" Then
                CultureInfo = "fr-FR"
            Else
                CultureInfo = "es-ES"
            End If

            '' Calendario Anterior
            Me.MonthCalendar1.Culture = New System.Globalization.CultureInfo(CultureInfo)
            Me.MonthCalendar2.Culture = New System.Globalization.CultureInfo(CultureInfo)
            Me.MonthCalendar3.Culture = New System.Globalization.CultureInfo(CultureInfo)
            CultureInfo = Nothing
            CodePosition = 111
            ' Every footer shows today's date whichever month is displayed. The custom pattern
            ' from the settings is applied with the invariant culture, so names and separators in
            ' it do not follow the calendar culture set above.
            Me.MonthCalendar1.Footer.Text = Today.ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
            Me.MonthCalendar2.Footer.Text = Today.ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
            Me.MonthCalendar3.Footer.Text = Today.ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
            ' The year is taken from the same AddMonths result as the month, so that in January
            ' the left calendar shows December of the previous year, and in December the right one
            ' shows January of the next year.
            Me.MonthCalendar1.ActiveMonth.Month = Today.AddMonths(-1).Month
            Me.MonthCalendar1.ActiveMonth.Year = Today.AddMonths(-1).Year
            Me.MonthCalendar2.ActiveMonth.Month = Today.Month
            Me.MonthCalendar2.ActiveMonth.Year = Today.Year
            Me.MonthCalendar3.ActiveMonth.Month = Today.AddMonths(+1).Month
            Me.MonthCalendar3.ActiveMonth.Year = Today.AddMonths(+1).Year

            'Visualitazción del mes actual
            If Me.MonthCalendar1.ActiveMonth.Month = Now.Month Then
                If Me.MonthCalendar1.ActiveMonth.Year = Now.Year Then
                    Me.MonthCalendar1.Footer.TextColor = System.Drawing.Color.Black
                Else
                    Me.MonthCalendar1.Footer.TextColor = System.Drawing.Color.Linen
                End If
            Else
                Me.MonthCalendar1.Footer.TextColor = System.Drawing.Color.Linen
            End If
            If Me.MonthCalendar2.ActiveMonth.Month = Now.Month Then
                If Me.MonthCalendar2.ActiveMonth.Year = Now.Year Then
                    Me.MonthCalendar2.Footer.TextColor = System.Drawing.Color.Black
                Else
                    Me.MonthCalendar2.Footer.TextColor = System.Drawing.Color.Linen
                End If
            Else
                Me.MonthCalendar2.Footer.TextColor = System.Drawing.Color.Linen
            End If
            If Me.MonthCalendar3.ActiveMonth.Month = Now.Month Then
                If Me.MonthCalendar3.ActiveMonth.Year = Now.Year Then
                    Me.MonthCalendar3.Footer.TextColor = System.Drawing.Color.Black
                Else
                    Me.MonthCalendar3.Footer.TextColor = System.Drawing.Color.Linen
                End If
            Else
                Me.MonthCalendar3.Footer.TextColor = System.Drawing.Color.Linen
            End If

            CodePosition = 112
            Try
                ' The slider handler is called with Nothing, since it never reads its arguments,
                ' and it repositions the calendars from the slider's current value. Any failure in
                ' this step or in marking is ignored so that the form still opens.
                TrackBar1_Scroll(Nothing, Nothing)
                MarkRecurrences()
            Catch ex As Exception

            End Try

        Catch ex As NotSupportedException
            ' Both handlers show the same message with the step number from CodePosition and then
            ' close the form. The focus call after the Try still runs when the form has been
            ' closed here.
            FrmError.PictureBox1.Image = SystemIcons.Error.ToBitmap
            FrmError.lblErrorText.Text = "No está soportado el nuevo formato para el invariant culture. Código:" & CodePosition.ToString & "- " & ex.Message.ToString
            FrmError.ShowDialog()
            FrmError.Dispose()
            Me.Close()
        Catch ex As Exception
            FrmError.PictureBox1.Image = SystemIcons.Error.ToBitmap
            FrmError.lblErrorText.Text = "No está soportado el nuevo formato para el invariant culture. Código:" & CodePosition.ToString & "- " & ex.Message.ToString
            FrmError.ShowDialog()
            FrmError.Dispose()
            Me.Close()
        End Try
        Me.btnClose.Select()
    End Sub

    ''' <summary>
    ''' TrackBar1.Value is a month offset from today for the middle calendar, with the side
    ''' calendars one month either side. For example, a value of 3 shows today plus 2, 3 and 4
    ''' months. The footer colour rule from Load is repeated because the current month can move into
    ''' or out of view.
    ''' </summary>
    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
        CodePosition = 113
        ' Layout is held until every month, colour and mark has been set, then resumed in one
        ' step.
        SuspendLayout()
        '' Calendario Anterior
        Me.MonthCalendar1.ActiveMonth.Month = Today.AddMonths(TrackBar1.Value - 1).Month
        Me.MonthCalendar1.ActiveMonth.Year = Today.AddMonths(TrackBar1.Value - 1).Year
        Me.MonthCalendar2.ActiveMonth.Month = Today.AddMonths(TrackBar1.Value).Month
        Me.MonthCalendar2.ActiveMonth.Year = Today.AddMonths(TrackBar1.Value).Year
        Me.MonthCalendar3.ActiveMonth.Month = Today.AddMonths(TrackBar1.Value + 1).Month
        Me.MonthCalendar3.ActiveMonth.Year = Today.AddMonths(TrackBar1.Value + 1).Year
        If Me.MonthCalendar1.ActiveMonth.Month = Now.Month Then
            If Me.MonthCalendar1.ActiveMonth.Year = Now.Year Then
                Me.MonthCalendar1.Footer.TextColor = System.Drawing.Color.Black
            Else
                Me.MonthCalendar1.Footer.TextColor = System.Drawing.Color.Linen
            End If
        Else
            Me.MonthCalendar1.Footer.TextColor = System.Drawing.Color.Linen
        End If
        If Me.MonthCalendar2.ActiveMonth.Month = Now.Month Then
            If Me.MonthCalendar2.ActiveMonth.Year = Now.Year Then
                Me.MonthCalendar2.Footer.TextColor = System.Drawing.Color.Black
            Else
                Me.MonthCalendar2.Footer.TextColor = System.Drawing.Color.Linen
            End If
        Else
            Me.MonthCalendar2.Footer.TextColor = System.Drawing.Color.Linen
        End If
        If Me.MonthCalendar3.ActiveMonth.Month = Now.Month Then
            If Me.MonthCalendar3.ActiveMonth.Year = Now.Year Then
                Me.MonthCalendar3.Footer.TextColor = System.Drawing.Color.Black
            Else
                Me.MonthCalendar3.Footer.TextColor = System.Drawing.Color.Linen
            End If
        Else
            Me.MonthCalendar3.Footer.TextColor = System.Drawing.Color.Linen
        End If
        MarkRecurrences()
        ResumeLayout()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the first panel form, in order 1 to 9, that is not visible. SetNoAlarm receives the
    ''' date before Show. If all nine panels are visible, nothing opens and no message is shown.
    ''' </summary>
    Private Shared Sub OpenNoteOnDay(paramDate As DateTime)
        CodePosition = 114
        LaunchFromWhere = 4
        If (Not FrmPanel1.Visible) Then
            FrmPanel1.SetNoAlarm(paramDate)
            FrmPanel1.Show()
        ElseIf (Not FrmPanel2.Visible) Then
            FrmPanel2.SetNoAlarm(paramDate)
            FrmPanel2.Show()
        ElseIf (Not FrmPanel3.Visible) Then
            FrmPanel3.SetNoAlarm(paramDate)
            FrmPanel3.Show()
        ElseIf (Not FrmPanel4.Visible) Then
            FrmPanel4.SetNoAlarm(paramDate)
            FrmPanel4.Show()
        ElseIf (Not FrmPanel5.Visible) Then
            FrmPanel5.SetNoAlarm(paramDate)
            FrmPanel5.Show()
        ElseIf (Not FrmPanel6.Visible) Then
            FrmPanel6.SetNoAlarm(paramDate)
            FrmPanel6.Show()
        ElseIf (Not FrmPanel7.Visible) Then
            FrmPanel7.SetNoAlarm(paramDate)
            FrmPanel7.Show()
        ElseIf (Not FrmPanel8.Visible) Then
            FrmPanel8.SetNoAlarm(paramDate)
            FrmPanel8.Show()
        ElseIf (Not FrmPanel9.Visible) Then
            FrmPanel9.SetNoAlarm(paramDate)
            FrmPanel9.Show()
        End If
    End Sub

    ''' <summary>
    ''' Builds one DateItem per entry of dateRecur, bolded and coloured by the matching idRecur
    ''' code. The same array is then added to all three calendars, so a date is marked in whichever
    ''' calendar shows its month. With empty arrays it returns at once.
    ''' </summary>
    Private Sub MarkRecurrences()
        CodePosition = 117
        If dateRecur.Length = 0 Then Exit Sub
        Dim myColor As System.Drawing.Color
        Dim d() As Pabo.Calendar.DateItem
        ReDim d((dateRecur.Length - 1))
        d.Initialize()
        For j As Integer = 0 To dateRecur.Length - 1
            If idRecur(j) = 1 Then
                myColor = System.Drawing.Color.Orange
            Else
                myColor = System.Drawing.Color.LightGreen
            End If
            d(j) = New Pabo.Calendar.DateItem
            ' The Date is rebuilt from year, month and day so that any time of day is dropped. If
            ' it fails, the item keeps its default date but is still bolded, coloured and added.
            Try
                d(j).Date = New Date(dateRecur(j).Year, dateRecur(j).Month, dateRecur(j).Day)
            Catch ex1 As Exception
            End Try

            d(j).BoldedDate = True
            d(j).BackColor1 = myColor
        Next

        MonthCalendar1.AddDateInfo(d)
        MonthCalendar2.AddDateInfo(d)
        MonthCalendar3.AddDateInfo(d)
        d = Nothing
    End Sub

    Private Sub OpenRecurrencies(sender As Object, e As EventArgs) Handles btnRecurrences.Click
        CodePosition = 118
        If (Not FrmRecurrences.Visible) Then
            ' The thread culture is saved before the recurrences form is shown. It is then set
            ' back from its name, so culture changes made on the thread while that form loads do
            ' not carry over to this form.
            Dim actCulture As Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
            FrmRecurrences.Show()
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(actCulture.Name)
        Else
            ' An already visible recurrences window is only raised, not reopened.
            Globals.BringToFront(FrmRecurrences.Handle)
        End If
        Me.btnClose.Select()
    End Sub

    ''' <summary>
    ''' Only a day after today opens a note. Today or any earlier day shows an information box
    ''' instead, with the first selected date in the settings format followed by the NotAFutureDay
    ''' text. Because Now.Date is midnight, a click on today is refused.
    ''' </summary>
    Private Sub MonthCalendar1_DayClick(sender As Object, e As Pabo.Calendar.DayClickEventArgs) Handles MonthCalendar1.DayClick
        If MonthCalendar1.SelectedDates(0) <= Now.Date Then
            FrmError.PictureBox1.Image = SystemIcons.Information.ToBitmap
            FrmError.lblErrorText.Text = MonthCalendar1.SelectedDates(0).ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture) & ResStrings.NotAFutureDay
            FrmError.ShowDialog()
            FrmError.Dispose()
        Else
            OpenNoteOnDay(MonthCalendar1.SelectedDates(0))
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the first calendar, applied to the middle one.
    ''' </summary>
    Private Sub MonthCalendar2_DayClick(sender As Object, e As Pabo.Calendar.DayClickEventArgs) Handles MonthCalendar2.DayClick
        If MonthCalendar2.SelectedDates(0) <= Now.Date Then
            FrmError.PictureBox1.Image = SystemIcons.Information.ToBitmap
            FrmError.lblErrorText.Text = MonthCalendar2.SelectedDates(0).ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture) & ResStrings.NotAFutureDay
            FrmError.ShowDialog()
            FrmError.Dispose()
        Else
            OpenNoteOnDay(MonthCalendar2.SelectedDates(0))
        End If
    End Sub

    ''' <summary>
    ''' Same rule again, for the right-hand calendar.
    ''' </summary>
    Private Sub MonthCalendar3_DayClick(sender As Object, e As Pabo.Calendar.DayClickEventArgs) Handles MonthCalendar3.DayClick
        If MonthCalendar3.SelectedDates(0) <= Now.Date Then
            FrmError.PictureBox1.Image = SystemIcons.Information.ToBitmap
            FrmError.lblErrorText.Text = MonthCalendar3.SelectedDates(0).ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture) & ResStrings.NotAFutureDay
            FrmError.ShowDialog()
            FrmError.Dispose()
        Else
            OpenNoteOnDay(MonthCalendar3.SelectedDates(0))
        End If
    End Sub

End Class
