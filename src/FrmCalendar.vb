Public Class FrmCalendar
    Private dateRecur As Date() = New Date(-1) {}
    Private idRecur As Integer() = New Integer(-1) {}

    Private Sub FrmCalendar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' g_intCaller records the step reached, and the error messages below include it.
        g_intCaller = 110
        Try
            Me.Icon = modSubs.RecuperaIcono
            Dim lang As String = clsAlarmStickies2.VariablesGlobales.Lang
            Dim CultureInfo As String
            ' Any other language code falls back to Spanish.
            If lang = "CA" Then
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
            g_intCaller = 111
            ' Formatted with the invariant culture, so the text follows FormatoDate alone and not
            ' the calendar language chosen above.
            Me.MonthCalendar1.Footer.Text = Today.ToString(clsAlarmStickies2.VariablesGlobales.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
            Me.MonthCalendar2.Footer.Text = Today.ToString(clsAlarmStickies2.VariablesGlobales.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
            Me.MonthCalendar3.Footer.Text = Today.ToString(clsAlarmStickies2.VariablesGlobales.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
            ' AddMonths carries the year over, so in January this calendar shows December of the
            ' previous year.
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

            g_intCaller = 112
            Try
                ' Runs the scroll handler with the slider at its starting value 0 to set the three
                ' months. Errors here are swallowed so the form still opens.
                TrackBar1_Scroll(Nothing, Nothing)
                Recurrencies()
            Catch ex As Exception

            End Try

        Catch ex As NotSupportedException
            FrmError.ErrLabel.Image = SystemIcons.Error.ToBitmap
            FrmError.ErrCode.Text = "No está soportado el nuevo formato para el invariant culture. Código:" & g_intCaller.ToString & "- " & ex.Message.ToString
            FrmError.ShowDialog()
            FrmError.Dispose()
            Me.Close()
        Catch ex As Exception
            FrmError.ErrLabel.Image = SystemIcons.Error.ToBitmap
            FrmError.ErrCode.Text = "No está soportado el nuevo formato para el invariant culture. Código:" & g_intCaller.ToString & "- " & ex.Message.ToString
            FrmError.ShowDialog()
            FrmError.Dispose()
            Me.Close()
        End Try
        ' Focus moves to Close, so neither the slider nor a calendar starts with it.
        Me.btnClose.Select()
    End Sub

    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TrackBar1.Scroll
        g_intCaller = 113
        SuspendLayout()
        '' Calendario Anterior
        Me.MonthCalendar1.ActiveMonth.Month = Today.AddMonths(TrackBar1.Value - 1).Month
        Me.MonthCalendar1.ActiveMonth.Year = Today.AddMonths(TrackBar1.Value - 1).Year
        Me.MonthCalendar2.ActiveMonth.Month = Today.AddMonths(TrackBar1.Value).Month
        Me.MonthCalendar2.ActiveMonth.Year = Today.AddMonths(TrackBar1.Value).Year
        Me.MonthCalendar3.ActiveMonth.Month = Today.AddMonths(TrackBar1.Value + 1).Month
        Me.MonthCalendar3.ActiveMonth.Year = Today.AddMonths(TrackBar1.Value + 1).Year
        ' Same footer rule as in the Load handler.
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
        ' Highlights are applied again after every shift.
        Recurrencies()
        ResumeLayout()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Shared Sub OpenLittleTreatyCustomized(paramDate As DateTime)
        g_intCaller = 114
        g_TratadoType = 4
        ' The first of the nine sticky windows that is hidden is used. When all nine are visible,
        ' the click opens nothing.
        If (Not FrmSticky.Visible) Then
            FrmSticky.ResetFrmOldTreaty(paramDate)
            FrmSticky.Show()
        ElseIf (Not frmSticky2.Visible) Then
            frmSticky2.ResetFrmOldTreaty(paramDate)
            frmSticky2.Show()
        ElseIf (Not frmSticky3.Visible) Then
            frmSticky3.ResetFrmOldTreaty(paramDate)
            frmSticky3.Show()
        ElseIf (Not frmSticky4.Visible) Then
            frmSticky4.ResetFrmOldTreaty(paramDate)
            frmSticky4.Show()
        ElseIf (Not frmSticky5.Visible) Then
            frmSticky5.ResetFrmOldTreaty(paramDate)
            frmSticky5.Show()
        ElseIf (Not frmSticky6.Visible) Then
            frmSticky6.ResetFrmOldTreaty(paramDate)
            frmSticky6.Show()
        ElseIf (Not frmSticky7.Visible) Then
            frmSticky7.ResetFrmOldTreaty(paramDate)
            frmSticky7.Show()
        ElseIf (Not frmSticky8.Visible) Then
            frmSticky8.ResetFrmOldTreaty(paramDate)
            frmSticky8.Show()
        ElseIf (Not frmSticky9.Visible) Then
            frmSticky9.ResetFrmOldTreaty(paramDate)
            frmSticky9.Show()
        End If
    End Sub

    Private Sub Recurrencies()
        g_intCaller = 117
        ' Both arrays start empty, so with no recurrence data this returns before touching the
        ' calendars. idRecur must be at least as long as dateRecur, because it is read at the same
        ' index.
        If dateRecur.Length = 0 Then Exit Sub
        Dim myColor As System.Drawing.Color
        Dim d() As Pabo.Calendar.DateItem
        ReDim d((dateRecur.Length - 1))
        d.Initialize()
        For j As Integer = 0 To dateRecur.Length - 1
            ' Kind 1 is drawn orange and any other value light green, matching the Label4 and
            ' Label6 legend colours.
            If idRecur(j) = 1 Then
                myColor = System.Drawing.Color.Orange
            Else
                myColor = System.Drawing.Color.LightGreen
            End If
            d(j) = New Pabo.Calendar.DateItem
            Try
                ' Only year, month and day are kept, so a time of day in the stored value does not
                ' stop the item matching its calendar cell. If this throws, the item is still
                ' added, bold and coloured, without this date being set.
                d(j).Date = New Date(dateRecur(j).Year, dateRecur(j).Month, dateRecur(j).Day)
            Catch ex1 As Exception
            End Try

            d(j).BoldedDate = True
            d(j).BackColor1 = myColor
        Next

        ' The same array goes to all three calendars, and each one shows only the entries that
        ' fall in its own month.
        MonthCalendar1.AddDateInfo(d)
        MonthCalendar2.AddDateInfo(d)
        MonthCalendar3.AddDateInfo(d)
        d = Nothing
    End Sub

    Private Sub OpenRecurrencies(sender As Object, e As EventArgs) Handles btnRecurrences.Click
        g_intCaller = 118
        If (Not FrmRecurrencies.Visible) Then
            ' The thread culture is saved before the recurrences window is shown and restored by
            ' name afterwards, so a culture change made while that form opens does not remain on
            ' this thread.
            Dim actCulture As Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
            FrmRecurrencies.Show()
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(actCulture.Name)
        Else
            ' If the window is already open, it is brought forward instead of being opened twice.
            Active_Procesos.ActivarprocesoHandle(FrmRecurrencies.Handle)
        End If
        Me.btnClose.Select()
    End Sub

    Private Sub MonthCalendar1_DayClick(sender As Object, e As Pabo.Calendar.DayClickEventArgs) Handles MonthCalendar1.DayClick
        ' Selection mode is One, so index 0 is the clicked day. Today and earlier days only show a
        ' notice, and only future days open a note.
        If MonthCalendar1.SelectedDates(0) <= Now.Date Then
            FrmError.ErrLabel.Image = SystemIcons.Information.ToBitmap
            FrmError.ErrCode.Text = MonthCalendar1.SelectedDates(0).ToString(clsAlarmStickies2.VariablesGlobales.FormatoDate, System.Globalization.CultureInfo.InvariantCulture) & lenguaje.papeldelfindelatipoyyamenimporta
            FrmError.ShowDialog()
            FrmError.Dispose()
        Else
            OpenLittleTreatyCustomized(MonthCalendar1.SelectedDates(0))
        End If
    End Sub

    Private Sub MonthCalendar2_DayClick(sender As Object, e As Pabo.Calendar.DayClickEventArgs) Handles MonthCalendar2.DayClick
        If MonthCalendar2.SelectedDates(0) <= Now.Date Then
            FrmError.ErrLabel.Image = SystemIcons.Information.ToBitmap
            FrmError.ErrCode.Text = MonthCalendar2.SelectedDates(0).ToString(clsAlarmStickies2.VariablesGlobales.FormatoDate, System.Globalization.CultureInfo.InvariantCulture) & lenguaje.papeldelfindelatipoyyamenimporta
            FrmError.ShowDialog()
            FrmError.Dispose()
        Else
            OpenLittleTreatyCustomized(MonthCalendar2.SelectedDates(0))
        End If
    End Sub

    Private Sub MonthCalendar3_DayClick(sender As Object, e As Pabo.Calendar.DayClickEventArgs) Handles MonthCalendar3.DayClick
        If MonthCalendar3.SelectedDates(0) <= Now.Date Then
            FrmError.ErrLabel.Image = SystemIcons.Information.ToBitmap
            FrmError.ErrCode.Text = MonthCalendar3.SelectedDates(0).ToString(clsAlarmStickies2.VariablesGlobales.FormatoDate, System.Globalization.CultureInfo.InvariantCulture) & lenguaje.papeldelfindelatipoyyamenimporta
            FrmError.ShowDialog()
            FrmError.Dispose()
        Else
            OpenLittleTreatyCustomized(MonthCalendar3.SelectedDates(0))
        End If
    End Sub

End Class
