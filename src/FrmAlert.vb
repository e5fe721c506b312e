''' <summary>
''' Pop-up that lets the user choose a date and an hour:minute time for a reminder on one of the
''' nine panel forms. DefineParent must be called before the form loads, because Load reads the
''' parent's position and SetValues reads the parent's name to copy its date label and time label
''' into the date combo and the hour and minute boxes. The hour and minute boxes check every
''' keystroke. On bad input they show a modal error and clear the box, and when focus leaves they
''' pad the value to two digits. A calendar drops down from the date combo and writes the chosen day
''' back in the configured date format. OK parses the date, builds a local time, asks before
''' accepting a past time, then passes the result to the matching panel's G_Update_ora_panel and
''' closes.
''' </summary>
Public Class FrmAlert

#Region " Declarations "
    ''' <summary>
    ''' This private field hides the inherited Form.ParentForm property inside this class, so every
    ''' use here reads the panel passed to DefineParent. Load, SetValues and OK all dereference it,
    ''' so it must be set before the form is shown.
    ''' </summary>
    Dim ParentForm As Form
    ''' <summary>
    ''' Starts as today but is overwritten by OK with the date parsed from the combo before it is
    ''' used.
    ''' </summary>
    Dim Giorno As Date = Today
    ''' <summary>
    ''' Stays True until the Shown event, so showing or hiding the calendar during Load never starts
    ''' the focus timer.
    ''' </summary>
    Dim FirstLoad As Boolean = True
    ''' <summary>
    ''' Set by the combo's DropDown handler so that the Click that follows is swallowed once instead
    ''' of hiding the calendar that was just opened.
    ''' </summary>
    Dim Calendario_Attivo As Boolean
    ''' <summary>
    ''' Set just before the hour error dialog opens, so the LostFocus raised when focus moves to the
    ''' dialog skips padding the cleared box to "00" once.
    ''' </summary>
    Dim ErroreVisibile_Ora As Boolean
    Dim ErroreVisibile_Min As Boolean
#End Region

    Sub New()
        InitializeComponent()
    End Sub

    Friend Sub DefineParent(ByVal Parent_Form As Form)
        ParentForm = Parent_Form
    End Sub

    Private Sub FrmAlert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CodePosition = 101

        ' Any language setting other than IT or ES, including an empty one, gives the calendar
        ' en-US names and week layout.
        Select Case My.Settings.Lang.ToUpperInvariant()
            Case "IT"
                Me.MonthCalendar1.Culture = New System.Globalization.CultureInfo("it-IT")
            Case "ES"
                Me.MonthCalendar1.Culture = New System.Globalization.CultureInfo("es-ES")
            Case Else
                Me.MonthCalendar1.Culture = New System.Globalization.CultureInfo("en-US")
        End Select

        Me.MonthCalendar1.Visible = False
        ' Places the pop-up level with the parent and 10 pixels to its right. If that pushes the
        ' right edge past Screen1Primary, it flips to 10 pixels left of the parent instead.
        Me.Top = ParentForm.Top
        Me.Left = ParentForm.Left + ParentForm.Width + 10
        If Me.Right > Screen1Primary Then
            Me.Left = ParentForm.Left - Me.Width - 10
        End If
        ' SetValues must run before the parse below, because the combo text it parses comes from
        ' the parent's date label.
        Me.SetValues()
        ' An empty FormatoDate falls back to the "G" pattern. ParseExact throws FormatException if
        ' the label text does not match the format exactly.
        Dim D As Date = Date.ParseExact(Me.cmbData.Text, If(My.Settings.FormatoDate = "", "G", My.Settings.FormatoDate), System.Globalization.CultureInfo.InvariantCulture)
        ' The month and year are set first so the calendar opens on the month of the loaded date,
        ' and then that day is selected.
        Me.MonthCalendar1.ActiveMonth.Month = D.Month
        Me.MonthCalendar1.ActiveMonth.Year = D.Year
        Me.MonthCalendar1.SelectDate(D)
        ' Moves focus off the hour box that SetValues selected, so the form opens with Cancel
        ' focused.
        Me.btnCancel.Select()

    End Sub

    Private Sub FrmAlert_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        FirstLoad = False
    End Sub

#Region " Buttons "
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

#Region " txtOre "
    ''' <summary>
    ''' Selecting all the text lets the next keystroke replace the hours.
    ''' </summary>
    Private Sub txtOre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOre.Click
        Me.txtOre.SelectionStart = 0
        Me.txtOre.SelectionLength = Me.txtOre.Text.Length
        Me.MonthCalendar1.Visible = False
    End Sub

    ''' <summary>
    ''' After an error the first LostFocus only clears the flag. Otherwise an empty box becomes "00"
    ''' and a single digit is padded, so "7" becomes "07".
    ''' </summary>
    Private Sub txtOre_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOre.LostFocus
        If ErroreVisibile_Ora = True Then
            ErroreVisibile_Ora = False
            Exit Sub
        End If
        If txtOre.Text = String.Empty Then
            Me.txtOre.Text = "00"
        End If
        If txtOre.Text.Length = 1 Then
            Me.txtOre.Text = "0" & Me.txtOre.Text
        End If
    End Sub

    Private Sub txtOre_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOre.KeyUp
        CodePosition = 102

        Dim Carattere As Integer
        Carattere = e.KeyValue
        ' Editing and navigation keys skip validation and auto-advance, so Backspace on "1" leaves
        ' an empty box without raising an error.
        Select Case Carattere
            Case Keys.Back
                Exit Sub
            Case Keys.Tab
                Exit Sub
            Case Keys.Enter
                Exit Sub
            Case Keys.Delete
                Exit Sub
        End Select

        Dim TextTest As String
        TextTest = txtOre.Text
        ' A leading zero is dropped before the numeric check, so "07" is tested as "7". A single
        ' "0" is left as it is.
        If (TextTest.Length = 2) Then
            If (TextTest.Substring(0, 1) = "0") Then
                TextTest = TextTest.Substring(1, 1)
            End If
        End If
        ' Non-numeric text shows the error5 message in the modal FrmError, then disposes it,
        ' empties the box and puts focus back in it.
        If (IsNumeric(TextTest) = False) Then
            ErroreVisibile_Ora = True
            FrmError.PictureBox1.Image = SystemIcons.Information.ToBitmap
            FrmError.lblErrorText.Text = ResStrings.error5

            FrmError.ShowDialog()
            FrmError.Dispose()
            Me.txtOre.Text = String.Empty
            Me.txtOre.Select()
            Exit Sub
        End If

        CodePosition = 103

        Dim NO As Integer
        ' Implicit string-to-Integer conversion, which relies on Option Strict being off.
        NO = TextTest
        ' Hours must fall in 0–23, so "24" raises the same error and clears the box, while "23"
        ' passes.
        If NO < 0 OrElse NO > 23 Then
            ErroreVisibile_Ora = True
            FrmError.PictureBox1.Image = SystemIcons.Information.ToBitmap
            FrmError.lblErrorText.Text = ResStrings.error5

            FrmError.ShowDialog()
            FrmError.Dispose()
            Me.txtOre.Text = String.Empty
            Me.txtOre.Select()
            Exit Sub
        End If

        ' Typing the second digit moves focus to the minutes box. For example, "1" stays put, then
        ' "14" jumps.
        If Me.txtOre.Text.Length = 2 Then
            Me.txtMinuti.Select()
        End If

    End Sub
#End Region

#Region " txtMinuti "
    Private Sub txtMinuti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinuti.Click
        Me.txtMinuti.SelectionStart = 0
        Me.txtMinuti.SelectionLength = Me.txtMinuti.Text.Length
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub txtMinuti_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinuti.LostFocus
        If ErroreVisibile_Min = True Then
            ErroreVisibile_Min = False
            Exit Sub
        End If
        If txtMinuti.Text = String.Empty Then
            Me.txtMinuti.Text = "00"
        End If
        If txtMinuti.Text.Length = 1 Then
            Me.txtMinuti.Text = "0" & Me.txtMinuti.Text
        End If
    End Sub

    Private Sub txtMinuti_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMinuti.KeyUp
        CodePosition = 104

        Dim Carattere As Integer
        Carattere = e.KeyValue
        Select Case Carattere
            Case Keys.Back
                Exit Sub
            Case Keys.Tab
                Exit Sub
            Case Keys.Enter
                Exit Sub
            Case Keys.Delete
                Exit Sub
        End Select

        ' No validation happens while the error dialog is already showing.
        If FrmError.Visible = True Then Exit Sub

        Dim TextTest As String
        TextTest = txtMinuti.Text
        If (TextTest.Length = 2) Then
            If (TextTest.Substring(0, 1) = "0") Then
                TextTest = TextTest.Substring(1, 1)
            End If
        End If
        If (IsNumeric(TextTest) = False) Then
            ErroreVisibile_Min = True
            FrmError.PictureBox1.Image = SystemIcons.Information.ToBitmap
            FrmError.lblErrorText.Text = ResStrings.error7

            FrmError.ShowDialog()
            FrmError.Dispose()
            Me.txtMinuti.Text = String.Empty
            Me.txtMinuti.Select()
            Exit Sub
        End If

        CodePosition = 105

        Dim NO As Integer
        NO = TextTest

        ' Minutes must fall in 0–59, so "60" is rejected while "59" passes.
        If NO < 0 OrElse NO > 59 Then
            ErroreVisibile_Min = True
            FrmError.PictureBox1.Image = SystemIcons.Information.ToBitmap
            FrmError.lblErrorText.Text = ResStrings.error7

            FrmError.ShowDialog()
            FrmError.Dispose()
            Me.txtMinuti.Text = String.Empty
            Me.txtMinuti.Select()
            Exit Sub
        End If

        ' A complete two-digit minute moves focus to OK, which finishes the keyboard-only path
        ' from hours to minutes to OK.
        If Me.txtMinuti.Text.Length = 2 Then
            Me.btnOK.Select()
        End If

    End Sub
#End Region

#Region " Button - O.K."
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        CodePosition = 106

        ' Empty boxes become "0" so the Date constructor below receives a valid hour and minute
        ' instead of failing on empty text.
        If Me.txtOre.Text = String.Empty Then
            Me.txtOre.Text = "0"
        End If
        If Me.txtMinuti.Text = String.Empty Then
            Me.txtMinuti.Text = "0"
        End If

        ' Parsed with the same format and culture used at Load and by the calendar's day click, so
        ' all three stay consistent.
        Giorno = Date.ParseExact(Me.cmbData.Text, If(My.Settings.FormatoDate = "", "G", My.Settings.FormatoDate), System.Globalization.CultureInfo.InvariantCulture)

        ' The hour and minute strings are implicitly converted to Integer, and seconds and
        ' milliseconds are zeroed. For example, "09" and "30" give 09:30:00 local time on the
        ' parsed day.
        Dim dataora As Date = New Date(Giorno.Year, Giorno.Month, Giorno.Day, Me.txtOre.Text, Me.txtMinuti.Text, 0, 0, DateTimeKind.Local)

        CodePosition = 107

        ' A time already past asks for confirmation. The message joins the date, error9, the HH:mm
        ' time and error10.
        If dataora < Now Then
            FrmConferma.PictureBox1.Image = SystemIcons.Information.ToBitmap
            FrmConferma.Label1.Text = dataora.ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture) & _
            ResStrings.error9 & _
            dataora.ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture) & _
            ResStrings.error10

            Dim risposta As System.Windows.Forms.DialogResult

            risposta = FrmConferma.ShowDialog
            ' Yes replaces the chosen time with the current minute, seconds zeroed. Any other
            ' answer reloads the parent's values and leaves the pop-up open without updating the
            ' panel.
            Select Case risposta
                Case DialogResult.Yes
                    dataora = New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0, 0, DateTimeKind.Local)
                Case Else
                    Me.SetValues()
                    Exit Sub
            End Select
            FrmConferma.Dispose()

        End If

        ' A parent name outside FrmPanel1 to FrmPanel9 sets no reminder, but the pop-up still closes.
        Select Case ParentForm.Name
            Case "FrmPanel1"
                FrmPanel1.G_Update_ora_panel(dataora)
            Case "FrmPanel2"
                FrmPanel2.G_Update_ora_panel(dataora)
            Case "FrmPanel3"
                FrmPanel3.G_Update_ora_panel(dataora)
            Case "FrmPanel4"
                FrmPanel4.G_Update_ora_panel(dataora)
            Case "FrmPanel5"
                FrmPanel5.G_Update_ora_panel(dataora)
            Case "FrmPanel6"
                FrmPanel6.G_Update_ora_panel(dataora)
            Case "FrmPanel7"
                FrmPanel7.G_Update_ora_panel(dataora)
            Case "FrmPanel8"
                FrmPanel8.G_Update_ora_panel(dataora)
            Case "FrmPanel9"
                FrmPanel9.G_Update_ora_panel(dataora)
        End Select

        Me.Close()

    End Sub


#End Region

#Region " Button - Calendario "
    ''' <summary>
    ''' Opening the drop-down shows the custom calendar in place of the combo's own list.
    ''' </summary>
    Private Sub cmbData_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbData.DropDown
        Calendario_Attivo = True
        Me.MonthCalendar1.Visible = True
    End Sub
    ''' <summary>
    ''' Despite its name, this handles clicks on the date combo. The click right after a drop-down
    ''' is ignored once, and any later click hides the calendar.
    ''' </summary>
    Private Sub btnCalendario_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmbData.Click
        If Calendario_Attivo = True Then
            Calendario_Attivo = False
            Exit Sub
        End If
        Me.MonthCalendar1.Visible = False
    End Sub
#End Region

#Region " Calendario "
    ''' <summary>
    ''' The calendar hides as soon as the mouse leaves it.
    ''' </summary>
    Private Sub MonthCalendar1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonthCalendar1.MouseLeave
        Me.MonthCalendar1.Visible = False
    End Sub

    ''' <summary>
    ''' Only a change to visible after the form is shown starts the timer, whose Elapsed handler
    ''' gives the calendar focus.
    ''' </summary>
    Private Sub MonthCalendar1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonthCalendar1.VisibleChanged
        If FirstLoad = True Then Exit Sub
        If Me.MonthCalendar1.Visible = True Then
            'Avvia Timer per selezionare calendario con visible true
            Timer_Seleziona.Start()
        End If
    End Sub

    Private Sub Timer_Seleziona_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer_Seleziona.Elapsed
        'Timer che seleziona calendario dopo che diventa visible = true
        Me.MonthCalendar1.Select()
    End Sub

    ''' <summary>
    ''' Clicking this label, the other numbered labels or the background label hides the calendar.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub Label2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label2.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub Label3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub Label4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.MonthCalendar1.Visible = False
    End Sub


#End Region

    ''' <summary>
    ''' Copies the parent panel's values into the editors. The time label is read as "HH:mm", so
    ''' "14:05" gives "14" from characters 0–1 and "05" from characters 3–4. A label shorter than
    ''' five characters makes Substring throw. An unrecognised parent name leaves the editors
    ''' unchanged.
    ''' </summary>
    Private Sub SetValues()
        CodePosition = 108
        Select Case ParentForm.Name
            Case "FrmPanel1"
                Me.cmbData.Text = FrmPanel1.lblData.Text
                Me.txtOre.Text = FrmPanel1.lblOra.Text.Substring(0, 2)
                Me.txtMinuti.Text = FrmPanel1.lblOra.Text.Substring(3, 2)
            Case "FrmPanel2"
                Me.cmbData.Text = FrmPanel2.lblData.Text
                Me.txtOre.Text = FrmPanel2.lblOra.Text.Substring(0, 2)
                Me.txtMinuti.Text = FrmPanel2.lblOra.Text.Substring(3, 2)
            Case "FrmPanel3"
                Me.cmbData.Text = FrmPanel3.lblData.Text
                Me.txtOre.Text = FrmPanel3.lblOra.Text.Substring(0, 2)
                Me.txtMinuti.Text = FrmPanel3.lblOra.Text.Substring(3, 2)
            Case "FrmPanel4"
                Me.cmbData.Text = FrmPanel4.lblData.Text
                Me.txtOre.Text = FrmPanel4.lblOra.Text.Substring(0, 2)
                Me.txtMinuti.Text = FrmPanel4.lblOra.Text.Substring(3, 2)
            Case "FrmPanel5"
                Me.cmbData.Text = FrmPanel5.lblData.Text
                Me.txtOre.Text = FrmPanel5.lblOra.Text.Substring(0, 2)
                Me.txtMinuti.Text = FrmPanel5.lblOra.Text.Substring(3, 2)
            Case "FrmPanel6"
                Me.cmbData.Text = FrmPanel6.lblData.Text
                Me.txtOre.Text = FrmPanel6.lblOra.Text.Substring(0, 2)
                Me.txtMinuti.Text = FrmPanel6.lblOra.Text.Substring(3, 2)
            Case "FrmPanel7"
                Me.cmbData.Text = FrmPanel7.lblData.Text
                Me.txtOre.Text = FrmPanel7.lblOra.Text.Substring(0, 2)
                Me.txtMinuti.Text = FrmPanel7.lblOra.Text.Substring(3, 2)
            Case "FrmPanel8"
                Me.cmbData.Text = FrmPanel8.lblData.Text
                Me.txtOre.Text = FrmPanel8.lblOra.Text.Substring(0, 2)
                Me.txtMinuti.Text = FrmPanel8.lblOra.Text.Substring(3, 2)
            Case "FrmPanel9"
                Me.cmbData.Text = FrmPanel9.lblData.Text
                Me.txtOre.Text = FrmPanel9.lblOra.Text.Substring(0, 2)
                Me.txtMinuti.Text = FrmPanel9.lblOra.Text.Substring(3, 2)
        End Select
        ' Ends with focus in the hour box. Load overrides this with Cancel, but after a rejected
        ' past-time confirmation the hour box keeps the focus.
        Me.txtOre.Select()
    End Sub

    ''' <summary>
    ''' CDate converts the clicked day. After the combo is updated, the calendar hides and focus
    ''' returns to the hour box.
    ''' </summary>
    Private Sub MonthCalendar1_DayClick(ByVal sender As Object, ByVal e As Pabo.Calendar.DayClickEventArgs) Handles MonthCalendar1.DayClick
        Dim D As Date = CDate(e.Date)
        ' This is written with the note's date format and the invariant culture, and OK parses it
        ' back with the same format.
        Me.cmbData.Text = D.ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
        Me.MonthCalendar1.Visible = False
        Me.txtOre.Select()
    End Sub

    Private Sub lblSfondo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSfondo.Click
        Me.MonthCalendar1.Visible = False
    End Sub
    ''' <summary>
    ''' Draws a one-pixel dark gray solid border around the whole background label each time it
    ''' paints.
    ''' </summary>
    Private Sub lblSfondo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles lblSfondo.Paint
        Dim r As Rectangle
        r.X = 0
        r.Y = 0
        r.Width = Me.lblSfondo.Width
        r.Height = Me.lblSfondo.Height
        ControlPaint.DrawBorder(e.Graphics, r, Color.DarkGray, ButtonBorderStyle.Solid)
    End Sub

End Class
