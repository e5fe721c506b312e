' Runs one sticky-note window. It builds the note from default settings or from a stored row, lets
' the user drag, resize and edit it, and keeps its row in an OLE DB table keyed by the note's
' creation time. Load picks the source through LaunchFromWhere, and Shown turns on change tracking
' by clearing _Enabled_Write; from then on, edits, colour, font and size changes set _TextChanged.
' A set flag is written by the BW_Salva worker, which either Timer_Salva starts after typing
' pauses or the next move of the window starts. Closing waits for any running save, then deletes
' the row, archives it into the expired database, or saves it with state 2.
Option Explicit On

Partial Public Class FrmPanel1
    'Class FrmPanel
    '---------- ELENCO DELLE VARIABILI --------------------------
    '
    '
    Private _MovingControl As Boolean
    ''' <summary>
    ''' Mouse position inside the pressed control when a drag began. The form, pic1 and both labels
    ''' share these fields and _MovingControl, so only one drag is tracked at a time.
    ''' </summary>
    Private _MovingStartX As Integer
    Private _MovingStartY As Integer
    ''' <summary>
    ''' Dirty flag. Edits, resizes, colour, font and alarm changes set it, and so does a failed
    ''' save. Only a move that actually starts a save clears it, and both Timer_Salva and
    ''' LocationChanged save only while it is set.
    ''' </summary>
    Private _TextChanged As Boolean
    ''' <summary>
    ''' Set only when a note is dragged off the bottom and deletion is confirmed or not asked for;
    ''' FormClosing then deletes the row instead of saving or archiving it.
    ''' </summary>
    Private _ForceClose As Boolean
    ''' <summary>
    ''' True from construction until Shown, so the size, colour, font and label changes Load makes
    ''' neither mark the note dirty nor recolour the labels. Shown sets it False, and nothing here
    ''' sets it True again.
    ''' </summary>
    Private _Enabled_Write As Boolean = True
    ''' <summary>
    ''' Holds SetNoAlarm's time plus 12 hours; only Load's case 4 reads it, to build the alarm.
    ''' </summary>
    Private _DateTime As DateTime
    ''' <summary>
    ''' Creation time of the note, stored as column 0. SalvaData, SalvaSetupPanel and Rimuovi_Data
    ''' use it as the key to find the row again, so it must not change after Load.
    ''' </summary>
    Private _TheDateTime As DateTime
    ''' <summary>
    ''' Alarm time, stored as column 1. FormClosing compares it with Now to choose between archiving
    ''' and saving, and SalvaData derives column 8 from it.
    ''' </summary>
    Private _TheAlarmDateTime As DateTime
    ''' <summary>
    ''' Row handed in by SetDR; Load's cases 2 and 3 read it and then drop the reference.
    ''' </summary>
    Private _DR_Panel As DataRow
    ''' <summary>
    ''' Estimated height of the whole text: (index of the line holding the last character + 1) ×
    ''' _Font_Height. For 3 lines at 15 px this is 45 px, which in a 40 px box brings up the scroll
    ''' bar.
    ''' </summary>
    Private _TextHeigthComplete As Integer
    ''' <summary>
    ''' Cached font height. Load sets it before putting text in the box, because TextChanged
    ''' multiplies by it.
    ''' </summary>
    Private _Font_Height As Integer
    ''' <summary>
    ''' _Barra_Attiva and _Show_Barra always hold opposite values. They make each handler add or
    ''' remove the vertical bar, and change the width by 16 px, once per transition rather than on
    ''' every event.
    ''' </summary>
    Private _Barra_Attiva As Boolean = False
    Private _Show_Barra As Boolean = True
    ''' <summary>
    ''' Overridable so a derived form can set its own Name; Load calls it first.
    ''' </summary>
    Protected Overridable Sub MioNome()
        Me.Name = "FrmPanel1"
    End Sub
    ''' <summary>
    ''' Runs after FormClosing has written or removed the row. It takes this window's handle out of
    ''' OpenedPostitlist, where Load put it.
    ''' </summary>
    Protected Overridable Sub FrmPanelFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If FrmMain.Visible Then
            FrmMain.NoAlarmOn_Click()
        End If
        OpenedPostitlist.Remove(Me.Handle)
        _Enabled_Write = False
    End Sub
    ''' <summary>
    ''' pic1 shows the close image only while this note is the active window; Deactivate clears it.
    ''' </summary>
    Private Sub FrmPanel_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.pic1.Image = My.Resources.chiudi
    End Sub
    Private Sub FrmPanel_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.pic1.Image = Nothing
    End Sub
    ''' <summary>
    ''' The order of steps matters. The note is hidden first and the helper forms are closed. Any
    ''' running background save must then finish before the row is deleted, archived or rewritten,
    ''' so the close's own write does not overlap it.
    ''' </summary>
    Private Sub FrmPanel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CodePosition = 400
        Me.Visible = False
        If FrmSalvaTesto.Visible Then
            FrmSalvaTesto.Close()
        End If
        If FrmColor.Visible Then
            FrmColor.Close()
        End If
        If LOCK_FRM_Lavag Then
            FrmLavagna.Close()
        End If
        If LOCK_FRM_Graffiti Then
            FrmGraffiti.Close()
        End If
        ' DoEvents keeps the message loop running while waiting. SalvaData blocks in Me.Invoke
        ' until the UI thread runs its lambda, so a bare Sleep here would leave the worker unable
        ' to finish.
        If BW_Salva.IsBusy Then
            Do
                Application.DoEvents()
                Threading.Thread.Sleep(30)
            Loop Until Not BW_Salva.IsBusy
        End If
        ' An empty or whitespace-only note is neither archived nor updated on close: its row, if
        ' an earlier save wrote one, is deleted.
        If Me.txtTesto.Text.Trim.Length > 0 Then
            ' A forced close (dragged off the bottom) deletes the row; an alarm at or before now
            ' inserts a copy into the expired database and, once that is written, deletes the row
            ' from the main one; otherwise the row is saved with state 2.
            If _ForceClose Then
                Rimuovi_Data()
            ElseIf System.DateTime.Compare(Now, _TheAlarmDateTime) >= 0 Then
                If RendiScadutoPanel() Then Rimuovi_Data()
            Else
                SalvaSetupPanel()
            End If
        Else
            Rimuovi_Data()
        End If

    End Sub

    ''' <summary>
    ''' Must be called before the form loads when LaunchFromWhere is 2 or 3, since Load reads this row
    ''' and then releases it.
    ''' </summary>
    Friend Sub SetDR(ByVal be_dr_panel As DataRow)
        _DR_Panel = be_dr_panel
    End Sub
    ''' <summary>
    ''' Example: 09:30:25 becomes 21:30:25, and Load's case 4 then drops the seconds to give
    ''' 21:30:00.
    ''' </summary>
    Friend Sub SetNoAlarm(ByVal be_No_Alarm As DateTime)
        _DateTime = be_No_Alarm
        _DateTime = _DateTime.AddHours(+12)
    End Sub
    ''' <summary>
    ''' Fills size, colour, font, text and labels from one of four sources chosen by
    ''' LaunchFromWhere. These are: defaults with the current time (1), a stored row shown with red
    ''' labels and read-only text (2), a stored row (3), or defaults with the time from SetNoAlarm
    ''' (4). Any other value leaves the controls as they are.
    ''' </summary>
    Private Sub FrmPanelSetup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CodePosition = 401
        Me.MioNome()
        OpenedPostitlist.Add(Me.Handle)
        Me.lblResize.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom
        Me.txtTesto.BackColor = Me.BackColor
        '
        ' Caso 1
        ' il pannello è stato generato cliccando sulla scrivania
        ' con il tasto destro del mouse
        '
        Select Case LaunchFromWhere
            Case 1
                CodePosition = 402
                ' The alarm is the creation time with its whole seconds dropped, moved back a
                ' further 60 s if that leaves it equal. Example: 10:15:42 gives 10:15:00, and
                ' exactly 10:15:00 gives 10:14:00. The alarm is thus always earlier than the
                ' creation time, so a case-1 note is saved with state 0 and archived as expired
                ' when closed with text.
                _TheDateTime = Now
                _TheAlarmDateTime = _TheDateTime.AddSeconds(-_TheDateTime.Second)
                If _TheAlarmDateTime = _TheDateTime Then
                    _TheAlarmDateTime = _TheAlarmDateTime.AddSeconds(-60)
                End If
                Me.Size = My.Settings.P_Size
                Me.BackColor = My.Settings.P_Color
                Me.txtTesto.Font = My.Settings.P_Font
                '
                '
                _Font_Height = Me.txtTesto.Font.Height
                '
                '
                '
                Me.txtTesto.TextAlign = My.Settings.P_TextAlign
                Me.txtTesto.BackColor = Me.BackColor
                Me.lblData.Text = _TheAlarmDateTime.ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
                Me.lblOra.Text = _TheAlarmDateTime.ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                '
                ' Caso 2
                ' il pannello è stato riaperto manualmente da un
                ' backup (i dati sono già stati recuperati 
                ' durante la prima onstance di istanziazione (MDI_MainForm_Shown
                '
            Case 2
                CodePosition = 404
                ' Columns are read by position: 0 creation time, 1 alarm, 2 width, 3 height, 4
                ' ARGB colour, 5 font family, 9 font size, 10 font style, 7 text, 6 alignment. The
                ' save methods write back the same layout, plus column 8 for the state.
                _TheDateTime = CDate(_DR_Panel.ItemArray(0))
                _TheAlarmDateTime = CDate(_DR_Panel.ItemArray(1))
                Me.Width = CInt(_DR_Panel.ItemArray(2))
                Me.Height = CInt(_DR_Panel.ItemArray(3))
                Me.BackColor = Color.FromArgb(CInt(_DR_Panel.ItemArray(4)))
                ' The font is set, and _Font_Height cached, before the text. This way the
                ' TextChanged raised by filling the box measures the height with the stored font.
                Me.txtTesto.Font = New Font(_DR_Panel.ItemArray(5).ToString, CSng(_DR_Panel.ItemArray(9)), CType(_DR_Panel.ItemArray(10), FontStyle))
                '
                '
                _Font_Height = Me.txtTesto.Font.Height
                '
                '
                Me.txtTesto.Text = _DR_Panel.ItemArray(7).ToString
                Me.txtTesto.TextAlign = CType(CInt(_DR_Panel.ItemArray(6)), HorizontalAlignment)
                Me.txtTesto.BackColor = Me.BackColor
                Me.lblData.Text = _TheAlarmDateTime.ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
                Me.lblOra.Text = _TheAlarmDateTime.ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                ' Red labels with white text mark a reopened note. While lblOra's text stays
                ' white, TextChanged neither marks the note dirty nor arms the save timer.
                Me.lblData.BackColor = Color.Red
                Me.lblOra.BackColor = Color.Red
                Me.lblData.ForeColor = Color.White
                Me.lblOra.ForeColor = Color.White
                '
                ' svuoto la datrow
                ' 
                _DR_Panel = Nothing
                '
                ' NB: importante altrimeti la riga modificata estratta 
                ' se non scritta non viene salvata dentro l'archivio
                '
                Me.txtTesto.ReadOnly = True
                ' With the box read-only and out of the tab order, the form takes focus instead.
                ' Clicking the text, ending a resize, or changing the font, colour or alarm labels
                ' makes the box editable again.
                Me.txtTesto.TabStop = False
                Me.Select()
                '
                '
                '
            Case 3
                CodePosition = 406
                ' Same column layout as case 2, but the text stays editable and the labels keep
                ' the colours they already have.
                _TheDateTime = CDate(_DR_Panel.ItemArray(0))
                _TheAlarmDateTime = CDate(_DR_Panel.ItemArray(1))
                Me.Width = CInt(_DR_Panel.ItemArray(2))
                Me.Height = CInt(_DR_Panel.ItemArray(3))
                Me.BackColor = Color.FromArgb(CInt(_DR_Panel.ItemArray(4)))
                Me.txtTesto.Font = New Font(_DR_Panel.ItemArray(5).ToString, CSng(_DR_Panel.ItemArray(9)), CType(_DR_Panel.ItemArray(10), FontStyle))
                '
                '
                _Font_Height = Me.txtTesto.Font.Height
                '
                '
                Me.txtTesto.Text = _DR_Panel.ItemArray(7).ToString
                Me.txtTesto.TextAlign = CType(CInt(_DR_Panel.ItemArray(6)), HorizontalAlignment)
                Me.txtTesto.BackColor = Me.BackColor
                Me.lblData.Text = _TheAlarmDateTime.ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
                Me.lblOra.Text = _TheAlarmDateTime.ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                '
                ' svuoto la datrow
                ' 
                _DR_Panel = Nothing
                '
                ' NB: importante altrimeti la riga modificata estratta 
                ' se non scritta non viene salvata dentro l'archivio
                '
            Case 4
                CodePosition = 408
                _TheDateTime = Now
                ' The alarm comes from SetNoAlarm's value with its seconds dropped, while the
                ' creation time is Now. The 60 s step applies only if those two are exactly equal.
                _TheAlarmDateTime = _DateTime.AddSeconds(-_DateTime.Second)
                If _TheAlarmDateTime = _TheDateTime Then
                    _TheAlarmDateTime = _TheAlarmDateTime.AddSeconds(-60)
                End If
                Me.Size = My.Settings.P_Size
                Me.BackColor = My.Settings.P_Color
                Me.txtTesto.Font = My.Settings.P_Font
                '
                '
                _Font_Height = Me.txtTesto.Font.Height
                '
                '
                Me.txtTesto.TextAlign = My.Settings.P_TextAlign
                Me.txtTesto.BackColor = Me.BackColor
                Me.lblData.Text = _TheAlarmDateTime.ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
                Me.lblOra.Text = _TheAlarmDateTime.ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture)
        End Select
        '
        '
        Me.lblOra.Left = Me.Width - Me.lblOra.Width - 12
        CodePosition = 410
        ' Any other open form titled "Nota Adesiva" that shares this note's Top or Left pushes it
        ' 10 px down or right. Example: a note at (100,100) over another at (100,100) moves to
        ' (110,110). The loop makes only one pass, so a form already checked is not checked again
        ' after a shift.
        For Each _Pannello As Form In My.Application.OpenForms
            If _Pannello.Handle = Me.Handle Then
                Continue For
            End If
            If _Pannello.Text = "Nota Adesiva" Then
                If _Pannello.Top = Me.Top Then
                    Me.Top = Me.Top + 10
                End If
                If _Pannello.Left = Me.Left Then
                    Me.Left = Me.Left + 10
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Change tracking starts only here, once everything Load set is in place; the caret is then
    ''' put at the end of the text.
    ''' </summary>
    Private Sub FrmPanelShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        '
        Globals.BringToFront(Me.Handle)
        '
        _Enabled_Write = False
        '
        Me.txtTesto.SelectionStart = Me.txtTesto.TextLength
        Me.txtTesto.Select()
    End Sub
    ''' <summary>
    ''' Mouse capture is released first so the label stops receiving the mouse, and the built
    ''' message is handed to the default window procedure, which handles the press instead of this
    ''' label.
    ''' </summary>
    Private Sub lblResize_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblResize.MouseDown
        CodePosition = 414
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.lblResize.Capture = False
            Dim msg As System.Windows.Forms.Message = System.Windows.Forms.Message.Create(Me.Handle, &HA1, New IntPtr(17), IntPtr.Zero)
            Me.DefWndProc(msg)
        End If
    End Sub
    ''' <summary>
    ''' Lays out the two labels along the bottom and the text box between them and a top margin. It
    ''' then shows or hides the scroll bar based on the last measured text height.
    ''' </summary>
    Private Sub FrmPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        CodePosition = 416
        Me.SuspendLayout()
        Me.lblData.Left = 12
        Me.lblData.Top = Me.Height - Me.lblData.Height - 6
        Me.lblOra.Left = Me.Width - Me.lblOra.Width - 12
        Me.lblOra.Top = Me.Height - Me.lblOra.Height - 6
        '
        '
        Me.txtTesto.Top = 18 + CInt(24 * Me.Height / 175)
        Me.txtTesto.Height = Me.lblData.Top - Me.txtTesto.Top - 15
        Me.txtTesto.Left = 24
        Me.txtTesto.Width = Me.Width - 48
        '
        ' 
        '
        If _TextHeigthComplete > Me.txtTesto.Height Then
            If Not _Barra_Attiva Then
                _Barra_Attiva = True
                _Show_Barra = False
                Me.txtTesto.Width += 16
                Me.txtTesto.ScrollBars = ScrollBars.Vertical
                Me.txtTesto.SelectionStart = Me.txtTesto.TextLength
                Me.txtTesto.ScrollToCaret()
            End If
        ElseIf _TextHeigthComplete < Me.txtTesto.Height Then
            If Not _Show_Barra Then
                _Barra_Attiva = False
                _Show_Barra = True
                Me.txtTesto.ScrollBars = ScrollBars.None
                Me.txtTesto.Width -= 16
            End If
        End If
        '
        '
        Me.ResumeLayout()
        '
        ' La seguente istruzione non permette il salvataggio del testo.
        ' In caso di salvataggio automatico si andrebbe ad accavallare con 
        ' la chiamata Threading.Thread.CurrentThread.IsThreadPoolThread
        ' nonostante la priorità settata a TreadPriority.Low. Meglio disattivarla e
        ' e segnalare che c'è stata una modifica, in modo che al prossimo ticks
        ' avvenga il salvataggio
        '
        If _Enabled_Write Then
            Exit Sub
        End If
        _TextChanged = True
    End Sub
    ''' <summary>
    ''' Once tracking is on, a colour change on this label turns white text maroon. G_Add_Seconds
    ''' sets the back colour before the fore colour, so its own fore-colour choice still wins.
    ''' </summary>
    Private Sub lblData_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblData.BackColorChanged
        If _Enabled_Write Then
            Exit Sub
        End If
        If Me.lblData.ForeColor = Color.White Then
            Me.lblData.ForeColor = Color.Maroon
        End If
    End Sub
    ''' <summary>
    ''' Pressing the date label, the time label, pic1 or the form body starts the same drag. The
    ''' start point is in the pressed control's own coordinates.
    ''' </summary>
    Private Sub lblData_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblData.MouseDown
        _MovingControl = True
        _MovingStartX = e.X
        _MovingStartY = e.Y
    End Sub
    ''' <summary>
    ''' The control moves with the form, so each step pulls the form back under the cursor. Example:
    ''' pressed at (10,5), a cursor reported at (14,7) moves the form by (4,2), after which the
    ''' cursor sits at (10,5) again. Every step raises LocationChanged.
    ''' </summary>
    Private Sub lblData_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblData.MouseMove
        'Quello che questa funzione fa è:
        '- definisce quanto spazio c'è tra MovingStartX e MovingStartY e X e Y del movimento attuale
        '- estrae la posizione attuale del controllo con Me.Location e sottrae questo spazio calcolato.
        '- Me.Refrfesh serve a ripulire la pellicola del danno che lascia il movimento
        '
        If _MovingControl Then
            Me.Location = New Point(Me.Location.X + e.X - _MovingStartX, Me.Location.Y + e.Y - _MovingStartY)
            Me.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Ends the drag. LocationChanged also clears _MovingControl when the delete dialog interrupts
    ''' one.
    ''' </summary>
    Private Sub lblData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblData.MouseUp
        _MovingControl = False
    End Sub
    Private Sub lblOra_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOra.BackColorChanged
        If _Enabled_Write Then
            Exit Sub
        End If
        If Me.lblOra.ForeColor = Color.White Then
            Me.lblOra.ForeColor = Color.Maroon
        End If
    End Sub
    Private Sub lblOra_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblOra.MouseDown
        _MovingControl = True
        _MovingStartX = e.X
        _MovingStartY = e.Y
    End Sub
    ''' <summary>
    ''' Same offset rule as the date label's MouseMove.
    ''' </summary>
    Private Sub lblOra_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblOra.MouseMove
        'Quello che questa funzione fa è:
        '- definisce quanto spazio c'è tra MovingStartX e MovingStartY e X e Y del movimento attuale
        '- estrae la posizione attuale del controllo con Me.Location e sottrae questo spazio calcolato.
        '- Me.Refrfesh serve a ripulire la pellicola del danno che lascia il movimento
        '
        If _MovingControl Then
            Me.Location = New Point(Me.Location.X + e.X - _MovingStartX, Me.Location.Y + e.Y - _MovingStartY)
            Me.Refresh()
        End If
    End Sub
    Private Sub lblOra_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblOra.MouseUp
        _MovingControl = False
    End Sub
    Private Sub pic1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pic1.MouseDown
        _MovingControl = True
        _MovingStartX = e.X
        _MovingStartY = e.Y
    End Sub
    ''' <summary>
    ''' Same offset rule as the date label's MouseMove.
    ''' </summary>
    Private Sub pic1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pic1.MouseMove
        'Quello che questa funzione fa è:
        '- definisce quanto spazio c'è tra MovingStartX e MovingStartY e X e Y del movimento attuale
        '- estrae la posizione attuale del controllo con Me.Location e sottrae questo spazio calcolato.
        '- Me.Refrfesh serve a ripulire la pellicola del danno che lascia il movimento
        '
        If _MovingControl Then
            Me.Location = New Point(Me.Location.X + e.X - _MovingStartX, Me.Location.Y + e.Y - _MovingStartY)
            Me.Refresh()
        End If
    End Sub
    Private Sub pic1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pic1.MouseUp
        _MovingControl = False
    End Sub
    Private Sub FrmPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        _MovingControl = True
        _MovingStartX = e.X
        _MovingStartY = e.Y
    End Sub
    ''' <summary>
    ''' Same offset rule as the date label's MouseMove, with the form itself as the pressed control.
    ''' </summary>
    Private Sub FrmPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        'Quello che questa funzione fa è:
        '- definisce quanto spazio c'è tra MovingStartX e MovingStartY e X e Y del movimento attuale
        '- estrae la posizione attuale del controllo con Me.Location e sottrae questo spazio calcolato.
        '- Me.Refrfesh serve a ripulire la pellicola del danno che lascia il movimento
        '
        If _MovingControl Then
            Me.Location = New Point(Me.Location.X + e.X - _MovingStartX, Me.Location.Y + e.Y - _MovingStartY)
            Me.Refresh()
        End If
    End Sub
    Private Sub FrmPanel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        _MovingControl = False
    End Sub
    ''' <summary>
    ''' A font change after Shown marks the note dirty and re-measures the text with the new font
    ''' height. It then updates the bar and unlocks a read-only note; unlike TextChanged, it does
    ''' not restart Timer_Salva.
    ''' </summary>
    Private Sub txtTesto_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTesto.FontChanged
        If _Enabled_Write Then
            Exit Sub
        End If
        _TextChanged = True
        _Font_Height = Me.txtTesto.Font.Height
        ' Example: the last character on line index 4 with a 16 px font gives (4 + 1) × 16 = 80
        ' px.
        _TextHeigthComplete = (Me.txtTesto.GetLineFromCharIndex(Me.txtTesto.TextLength) + 1) * _Font_Height
        If _TextHeigthComplete > Me.txtTesto.Height Then
            If Not _Barra_Attiva Then
                _Barra_Attiva = True
                _Show_Barra = False
                Me.txtTesto.Width += 16
                Me.txtTesto.ScrollBars = ScrollBars.Vertical
                Me.txtTesto.SelectionStart = Me.txtTesto.TextLength
            End If
        ElseIf _TextHeigthComplete < Me.txtTesto.Height Then
            If Not _Show_Barra Then
                _Barra_Attiva = False
                _Show_Barra = True
                Me.txtTesto.ScrollBars = ScrollBars.None
                Me.txtTesto.Width -= 16
            End If
        End If
        If Me.txtTesto.ReadOnly Then
            Me.txtTesto.ReadOnly = False
            Me.txtTesto.TabStop = True
            Me.txtTesto.SelectionStart = Me.txtTesto.TextLength
            Me.txtTesto.Select()
        End If
    End Sub
    ''' <summary>
    ''' The bar is updated on every change, even during Load. The note is marked dirty and the save
    ''' timer armed only after Shown, and only while FrmColor is hidden and lblOra's text is not
    ''' white.
    ''' </summary>
    Private Sub txtTesto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTesto.TextChanged
        _TextHeigthComplete = (Me.txtTesto.GetLineFromCharIndex(Me.txtTesto.TextLength) + 1) * _Font_Height
        If _TextHeigthComplete > Me.txtTesto.Height Then
            If Not _Barra_Attiva Then
                _Barra_Attiva = True
                _Show_Barra = False
                Me.txtTesto.Width += 16
                Me.txtTesto.ScrollBars = ScrollBars.Vertical
                Me.txtTesto.SelectionStart = Me.txtTesto.TextLength
                Me.txtTesto.ScrollToCaret()
            End If
        ElseIf _TextHeigthComplete < Me.txtTesto.Height Then
            If Not _Show_Barra Then
                _Barra_Attiva = False
                _Show_Barra = True
                Me.txtTesto.ScrollBars = ScrollBars.None
                Me.txtTesto.Width -= 16
            End If
        End If
        If _Enabled_Write Then
            Exit Sub
        End If
        If FrmColor.Visible Then
            Exit Sub
        End If
        ' White time text is what G_Add_Seconds sets for a past alarm and what Load's case 2 sets.
        ' Typing in such a note therefore relies on another change to mark it dirty.
        If Me.lblOra.ForeColor = Color.White Then
            Exit Sub
        End If
        '
        ' In questo modo faccio partire col sistema sottostante che a ticks di 10 secondi verifica il testo
        ' e al suo stop salva. A questo punto qualsiasi modifica fatta alle dimensioni doo aver modificato il 
        ' testo non farà partire alcun salvataggio, che potrà avvenire soltando cliccando sulla X.
        '
        _TextChanged = True
        ' Stopping and then starting restarts the interval, so continuous typing keeps pushing the
        ' save back until a pause of one full interval.
        Timer_Salva.Stop()
        Timer_Salva.Start()
    End Sub
    ''' <summary>
    ''' Runs for every drag step and for every move made in code. It may start a pending save,
    ''' closes notes moved past the sides or bottom, and keeps the top strip reachable.
    ''' </summary>
    Private Sub FrmPanel_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        CodePosition = 420
        If _TextChanged Then
            If Me.txtTesto.Text.Trim.Length > 0 Then
                ' Cleared before the worker starts; SalvaData sets it again if its write throws.
                _TextChanged = False
                If Not BW_Salva.IsBusy Then
                    BW_Salva.RunWorkerAsync()
                Else
                    ' This short wait on the UI thread gives a save that is just finishing one
                    ' more chance to free the worker.
                    Threading.Thread.Sleep(300)
                    If Not BW_Salva.IsBusy Then
                        BW_Salva.RunWorkerAsync()
                    Else
                        ' No save started, so the note stays dirty for a later trigger.
                        _TextChanged = True
                    End If
                End If
            End If
        End If
        ' A note dragged within 20 px of the left edge or more than 20 px past the right edge of
        ' the screen is closed, which goes through FormClosing and saves or archives it.
        ' Each close here is posted, so that it runs after the move that raised this event: Mono
        ' ends the program when a form is closed inside its own move.
        If Me.Left < 20 OrElse Me.Right > Screen1Primary + 20 Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Exit Sub
        End If
        '
        If Me.Bottom > Screen.PrimaryScreen.Bounds.Height + 20 Then
            ' An empty note closes at once, and FormClosing then deletes its row. A note with text
            ' is deleted after confirmation when ShowDelete is on, and straight away when it is
            ' off.
            If Me.txtTesto.Text.Trim.Length > 0 Then
                If My.Settings.ShowDelete Then
                    ' The drag is ended before the modal dialog, since the dialog takes over input
                    ' until it closes.
                    _MovingControl = False
                    FrmDelete.ShowDialog()
                    If FrmDelete.DialogResult = Windows.Forms.DialogResult.Yes Then
                        _ForceClose = True
                        Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                        Exit Sub
                    Else
                        ' On refusal the note is lifted 200 px back onto the screen and the drag
                        ' is ended, since the dialog interrupted it; the lift is posted, as Mono
                        ' applies the drag's own position after this handler.
                        Me.BeginInvoke(New MethodInvoker(Sub() Me.Top = Me.Top - 200))
                        _MovingControl = False
                        Exit Sub
                    End If
                Else
                    _ForceClose = True
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                    Exit Sub
                End If
            Else
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            End If
        End If
        ' Keeps at least 25 px of the note on screen at the top: a 200 px note can go up to Top =
        ' -175 and no further.
        If Me.Top < (Me.Height - 25) * -1 Then
            Me.Top = (Me.Height - 25) * -1
        End If
    End Sub
    ''' <summary>
    ''' Runs on the BackgroundWorker thread. It loads the whole table, finds this note's row by
    ''' creation time, and either updates that row or adds a new one. Column 8 is 1 while the alarm
    ''' is still ahead and 0 otherwise.
    ''' </summary>
    Private Sub SalvaData(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BW_Salva.DoWork
        CodePosition = 422
        Dim String_Connection As String
        Dim String_Table As String
        String_Connection = LogPath & Dbname
        String_Table = DbTablename
        Dim UCM_DataAdapter As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim OLE_Connection As System.Data.OleDb.OleDbConnection = Nothing
        Dim UCM_DS As DataSet = Nothing
        Dim UCM_DataTable As DataTable = Nothing
        Dim UC_CBPanel As System.Data.OleDb.OleDbCommandBuilder = Nothing
        Try
            OLE_Connection = New System.Data.OleDb.OleDbConnection("provider = Microsoft.Jet.OLEDB.4.0; Data Source =" & String_Connection)
            OLE_Connection.Open()
            '
            UCM_DataAdapter = New System.Data.OleDb.OleDbDataAdapter("select * from " & String_Table, OLE_Connection)
            UC_CBPanel = New System.Data.OleDb.OleDbCommandBuilder(UCM_DataAdapter)
            UCM_DS = New DataSet
            UCM_DS.Locale = System.Globalization.CultureInfo.InvariantCulture
            ' FillSchema together with AddWithKey loads the table's primary key. The
            ' OleDbCommandBuilder needs that key to generate the UPDATE and DELETE commands that
            ' Update sends.
            UCM_DataAdapter.FillSchema(UCM_DS, SchemaType.Source, String_Table)
            UCM_DataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            UCM_DataAdapter.Fill(UCM_DS, String_Table)
            UCM_DataTable = UCM_DS.Tables(String_Table)
            Dim DR_Pan As DataRow = Nothing
            Dim Panel_Found As Boolean = False
            For Each DR_Pan In UCM_DataTable.Rows
                ' Rows match on the invariant-culture text of the date, which stops at whole
                ' seconds. Milliseconds are therefore ignored, and the first row created in the
                ' same second is the one taken.
                If CDate(DR_Pan.Item(0)).ToString(System.Globalization.CultureInfo.InvariantCulture) = _TheDateTime.ToString(System.Globalization.CultureInfo.InvariantCulture) Then
                    Panel_Found = True
                    Exit For
                End If
            Next
            If Panel_Found Then
                ' The note's values are read on the UI thread, which owns its controls.
                Me.Invoke(New MethodInvoker(Sub()
                    DR_Pan.BeginEdit()
                    DR_Pan.Item(1) = _TheAlarmDateTime
                    DR_Pan.Item(2) = Me.Width
                    DR_Pan.Item(3) = Me.Height
                    DR_Pan.Item(4) = Me.BackColor.ToArgb
                    DR_Pan.Item(5) = Me.txtTesto.Font.FontFamily.Name.Trim
                    DR_Pan.Item(6) = CInt(Me.txtTesto.TextAlign)
                    DR_Pan.Item(7) = Me.txtTesto.Text
                    If _TheAlarmDateTime > Now Then
                        DR_Pan.Item(8) = 1
                    Else
                        DR_Pan.Item(8) = 0
                    End If
                    DR_Pan.Item(9) = Me.txtTesto.Font.Size
                    DR_Pan.Item(10) = Me.txtTesto.Font.Style
                    DR_Pan.EndEdit()
                End Sub))
                ' Invoke returns only after the lambda has run, so the row edits are complete
                ' before Update writes them from the worker thread.
                UCM_DataAdapter.Update(UCM_DS, String_Table)
            Else
                Me.Invoke(New MethodInvoker(Sub()
                    Dim DR_Riga_Panel As DataRow = UCM_DataTable.NewRow
                    DR_Riga_Panel.Item(0) = _TheDateTime
                    DR_Riga_Panel.Item(1) = _TheAlarmDateTime
                    DR_Riga_Panel.Item(2) = Me.Width
                    DR_Riga_Panel.Item(3) = Me.Height
                    DR_Riga_Panel.Item(4) = Me.BackColor.ToArgb
                    DR_Riga_Panel.Item(5) = Me.txtTesto.Font.FontFamily.Name.Trim
                    DR_Riga_Panel.Item(6) = CInt(Me.txtTesto.TextAlign)
                    DR_Riga_Panel.Item(7) = Me.txtTesto.Text
                    If _TheAlarmDateTime > Now Then
                        DR_Riga_Panel.Item(8) = 1
                    Else
                        DR_Riga_Panel.Item(8) = 0
                    End If
                    DR_Riga_Panel.Item(9) = Me.txtTesto.Font.Size
                    DR_Riga_Panel.Item(10) = Me.txtTesto.Font.Style
                    UCM_DataTable.Rows.Add(DR_Riga_Panel)
                End Sub))
                UCM_DataAdapter.Update(UCM_DS, String_Table)
            End If
        Catch ex As Exception
            ' A failed save leaves the note dirty, so the next timer tick or move tries again.
            CodePosition = 424
            _TextChanged = True
            Threading.Thread.Sleep(200)
        Finally
            '
            OLE_Connection.Close()
            If UCM_DataAdapter IsNot Nothing Then UCM_DataAdapter.Dispose()
            If UC_CBPanel IsNot Nothing Then UC_CBPanel.Dispose()
            If UCM_DS IsNot Nothing Then UCM_DS.Dispose()
            If UCM_DataTable IsNot Nothing Then UCM_DataTable.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes this note's row from the main database on the calling thread, matching the row as
    ''' SalvaData does. If no row matches or any error occurs, the table is left unchanged without
    ''' notice.
    ''' </summary>
    Private Sub Rimuovi_Data()
        CodePosition = 426
        Dim String_Connection As String
        Dim String_Table As String
        String_Connection = LogPath & Dbname
        String_Table = DbTablename
        Dim UCM_DataAdapter As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim OLE_Connection As System.Data.OleDb.OleDbConnection = Nothing
        Dim UCM_DS As DataSet = Nothing
        Dim UCM_DataTable As DataTable = Nothing
        Dim UC_CBPanel As System.Data.OleDb.OleDbCommandBuilder = Nothing
        Try
            OLE_Connection = New System.Data.OleDb.OleDbConnection("provider = Microsoft.Jet.OLEDB.4.0; Data Source =" & String_Connection)
            OLE_Connection.Open()
            UCM_DataAdapter = New System.Data.OleDb.OleDbDataAdapter("select * from " & String_Table, OLE_Connection)
            UC_CBPanel = New System.Data.OleDb.OleDbCommandBuilder(UCM_DataAdapter)
            UCM_DS = New DataSet
            UCM_DS.Locale = System.Globalization.CultureInfo.InvariantCulture
            UCM_DataAdapter.FillSchema(UCM_DS, SchemaType.Source, String_Table)
            UCM_DataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            UCM_DataAdapter.Fill(UCM_DS, String_Table)
            UCM_DataTable = UCM_DS.Tables(String_Table)
            Dim Panel_Found As Boolean = False
            Dim DR_Pan As DataRow = Nothing
            For Each DR_Pan In UCM_DataTable.Rows
                If CDate(DR_Pan.Item(0)).ToString(System.Globalization.CultureInfo.InvariantCulture) = _TheDateTime.ToString(System.Globalization.CultureInfo.InvariantCulture) Then
                    Panel_Found = True
                    Exit For
                End If
            Next
            If Panel_Found Then
                DR_Pan.BeginEdit()
                ' Delete only marks the row; Update then sends the DELETE built by the command
                ' builder.
                DR_Pan.Delete()
                DR_Pan.EndEdit()
                UCM_DataAdapter.Update(UCM_DS, String_Table)
            End If
        Catch ex As Exception
            CodePosition = 428
        Finally
            OLE_Connection.Close()
            If UCM_DataAdapter IsNot Nothing Then UCM_DataAdapter.Dispose()
            If UC_CBPanel IsNot Nothing Then UC_CBPanel.Dispose()
            If UCM_DS IsNot Nothing Then
                UCM_DS.Dispose()
            End If
            If UCM_DataTable IsNot Nothing Then
                UCM_DataTable.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Always inserts a new row with state 2 into the expired-notes database, never updates one;
    ''' the font columns come from the default panel settings. Returns True once the row is written.
    ''' </summary>
    Private Function RendiScadutoPanel() As Boolean
        CodePosition = 430
        Dim String_Connection As String
        Dim String_Table As String
        ' Same table name as the main database, but in the file named by DbnameLogs.
        String_Connection = LogPath & DbnameLogs
        String_Table = DbTablename
        Dim UCM_DataAdapter As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim OLE_Connection As System.Data.OleDb.OleDbConnection = Nothing
        Dim UCM_DS As DataSet = Nothing
        Dim UCM_DataTable As DataTable = Nothing
        Dim UC_CBPanel As System.Data.OleDb.OleDbCommandBuilder = Nothing
        '
        Try
            OLE_Connection = New System.Data.OleDb.OleDbConnection("provider = Microsoft.Jet.OLEDB.4.0; Data Source =" & String_Connection)
            OLE_Connection.Open()
            UCM_DataAdapter = New System.Data.OleDb.OleDbDataAdapter("select * from " & String_Table, OLE_Connection)
            UC_CBPanel = New System.Data.OleDb.OleDbCommandBuilder(UCM_DataAdapter)
            UCM_DS = New DataSet
            UCM_DS.Locale = System.Globalization.CultureInfo.InvariantCulture
            UCM_DataAdapter.FillSchema(UCM_DS, SchemaType.Source, String_Table)
            UCM_DataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            UCM_DataAdapter.Fill(UCM_DS, String_Table)
            UCM_DataTable = UCM_DS.Tables(String_Table)
            Dim DR_Riga_Panel As DataRow = UCM_DataTable.NewRow
            DR_Riga_Panel.Item(0) = _TheDateTime
            DR_Riga_Panel.Item(1) = _TheAlarmDateTime
            DR_Riga_Panel.Item(2) = Me.Width
            DR_Riga_Panel.Item(3) = Me.Height
            DR_Riga_Panel.Item(4) = Me.BackColor.ToArgb
            DR_Riga_Panel.Item(5) = My.Settings.P_Font.FontFamily.Name.Trim
            DR_Riga_Panel.Item(6) = CInt(Me.txtTesto.TextAlign)
            DR_Riga_Panel.Item(7) = Me.txtTesto.Text
            DR_Riga_Panel.Item(8) = 2
            DR_Riga_Panel.Item(9) = My.Settings.P_Font.Size
            DR_Riga_Panel.Item(10) = My.Settings.P_Font.Style
            UCM_DataTable.Rows.Add(DR_Riga_Panel)
            UCM_DataAdapter.Update(UCM_DS, String_Table)
            ' Reached only if Update did not throw. On any exception the function keeps its
            ' default False, and FormClosing leaves the main row in place.
            RendiScadutoPanel = True
            '
        Catch ex As Exception
            CodePosition = 432
        Finally
            OLE_Connection.Close()
            If UCM_DataAdapter IsNot Nothing Then UCM_DataAdapter.Dispose()
            If UC_CBPanel IsNot Nothing Then UC_CBPanel.Dispose()
            If UCM_DS IsNot Nothing Then
                UCM_DS.Dispose()
            End If
            If UCM_DataTable IsNot Nothing Then
                UCM_DataTable.Dispose()
            End If
        End Try
    End Function
    '
    '
    '
    Friend Sub G_Add_Seconds(ByVal e_value As Integer)
        '
        CodePosition = 434
        '
        _TextChanged = True
        ' Negative values move the alarm earlier: 14:00 with 3600 gives 15:00, and with -600 gives
        ' 13:50. Rewriting the labels also raises their TextChanged, which unlocks a read-only
        ' note.
        _TheAlarmDateTime = _TheAlarmDateTime.AddSeconds(e_value)
        Me.lblData.SuspendLayout()
        Me.lblOra.SuspendLayout()
        Me.lblData.Text = _TheAlarmDateTime.ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
        Me.lblOra.Text = _TheAlarmDateTime.ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture)
        ' A past alarm shows maroon labels with white text, which also keeps TextChanged from
        ' arming the save timer. A future alarm shows the note's colour with maroon text.
        If System.DateTime.Compare(_TheAlarmDateTime, Now) < 0 Then
            Me.lblData.BackColor = Color.Maroon
            Me.lblData.ForeColor = Color.White
            Me.lblOra.BackColor = Color.Maroon
            Me.lblOra.ForeColor = Color.White
        Else
            Me.lblData.BackColor = Me.BackColor
            Me.lblData.ForeColor = Color.Maroon
            Me.lblOra.BackColor = Me.BackColor
            Me.lblOra.ForeColor = Color.Maroon
        End If
        Me.lblOra.ResumeLayout()
        Me.lblData.ResumeLayout()
    End Sub
    Friend Sub G_Update_ora_panel(ByVal be_value As DateTime)
        '
        CodePosition = 436
        '
        _TextChanged = True
        ' Unlike G_Add_Seconds, this leaves the label colours as they are whatever the new time
        ' is. The field is set after the labels, and their TextChanged handlers do not read it.
        Me.lblData.Text = be_value.ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture)
        Me.lblOra.Text = be_value.ToString("HH:mm", System.Globalization.CultureInfo.InvariantCulture)
        Me._TheAlarmDateTime = be_value
    End Sub
    ''' <summary>
    ''' Called from FormClosing on the UI thread, so it reads the controls directly. It writes the
    ''' same columns as SalvaData, always with state 2, and matches the row the same way.
    ''' </summary>
    Private Sub SalvaSetupPanel()
        CodePosition = 438
        Dim String_Connection As String
        Dim String_Table As String
        String_Connection = LogPath & Dbname
        String_Table = DbTablename
        '
        Dim UCM_DataAdapter As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim OLE_Connection As System.Data.OleDb.OleDbConnection = Nothing
        Dim UCM_DS As DataSet = Nothing
        Dim UCM_DataTable As DataTable = Nothing
        Dim UC_CBPanel As System.Data.OleDb.OleDbCommandBuilder = Nothing
        '
        Try
            OLE_Connection = New System.Data.OleDb.OleDbConnection("provider = Microsoft.Jet.OLEDB.4.0; Data Source =" & String_Connection)
            OLE_Connection.Open()
            UCM_DataAdapter = New System.Data.OleDb.OleDbDataAdapter("select * from " & String_Table, OLE_Connection)
            UC_CBPanel = New System.Data.OleDb.OleDbCommandBuilder(UCM_DataAdapter)
            UCM_DS = New DataSet
            UCM_DS.Locale = System.Globalization.CultureInfo.InvariantCulture
            UCM_DataAdapter.FillSchema(UCM_DS, SchemaType.Source, String_Table)
            UCM_DataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            UCM_DataAdapter.Fill(UCM_DS, String_Table)
            UCM_DataTable = UCM_DS.Tables(String_Table)
            Dim Panel_Found As Boolean = False
            Dim DR_Pan As DataRow = Nothing
            For Each DR_Pan In UCM_DataTable.Rows
                If CDate(DR_Pan.Item(0)).ToString(System.Globalization.CultureInfo.InvariantCulture) = _TheDateTime.ToString(System.Globalization.CultureInfo.InvariantCulture) Then
                    Panel_Found = True
                    Exit For
                End If
            Next
            If Panel_Found Then
                DR_Pan.BeginEdit()
                DR_Pan.Item(1) = _TheAlarmDateTime
                DR_Pan.Item(2) = Me.Width
                DR_Pan.Item(3) = Me.Height
                DR_Pan.Item(4) = Me.BackColor.ToArgb
                DR_Pan.Item(5) = Me.txtTesto.Font.FontFamily.Name.Trim
                DR_Pan.Item(6) = CInt(Me.txtTesto.TextAlign)
                DR_Pan.Item(7) = Me.txtTesto.Text
                DR_Pan.Item(8) = 2
                DR_Pan.Item(9) = Me.txtTesto.Font.Size
                DR_Pan.Item(10) = Me.txtTesto.Font.Style
                DR_Pan.EndEdit()
                UCM_DataAdapter.Update(UCM_DS, String_Table)
            Else
                Dim DR_Riga_Panel As DataRow = UCM_DataTable.NewRow
                DR_Riga_Panel.Item(0) = _TheDateTime
                DR_Riga_Panel.Item(1) = _TheAlarmDateTime
                DR_Riga_Panel.Item(2) = Me.Width
                DR_Riga_Panel.Item(3) = Me.Height
                DR_Riga_Panel.Item(4) = Me.BackColor.ToArgb
                DR_Riga_Panel.Item(5) = Me.txtTesto.Font.FontFamily.Name.Trim
                DR_Riga_Panel.Item(6) = CInt(Me.txtTesto.TextAlign)
                DR_Riga_Panel.Item(7) = Me.txtTesto.Text
                DR_Riga_Panel.Item(8) = 2
                DR_Riga_Panel.Item(9) = Me.txtTesto.Font.Size
                DR_Riga_Panel.Item(10) = Me.txtTesto.Font.Style
                UCM_DataTable.Rows.Add(DR_Riga_Panel)
                UCM_DataAdapter.Update(UCM_DS, String_Table)
            End If
        Catch ex As Exception
            CodePosition = 440
        Finally
            OLE_Connection.Close()
            If UCM_DataAdapter IsNot Nothing Then UCM_DataAdapter.Dispose()
            If UC_CBPanel IsNot Nothing Then UC_CBPanel.Dispose()
            If UCM_DS IsNot Nothing Then
                UCM_DS.Dispose()
            End If
            If UCM_DataTable IsNot Nothing Then
                UCM_DataTable.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' After Shown, a colour change marks the note dirty and unlocks a read-only note; the label
    ''' colours are not touched here.
    ''' </summary>
    Private Sub FrmPanel_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged
        '
        '
        If _Enabled_Write Then
            Exit Sub
        End If
        _TextChanged = True
        If Me.txtTesto.ReadOnly Then
            Me.txtTesto.ReadOnly = False
            Me.txtTesto.TabStop = True
            Me.txtTesto.SelectionStart = Me.txtTesto.TextLength
            Me.txtTesto.Select()
        End If
    End Sub
    '
    Private Sub Timer_Salva_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer_Salva.Elapsed
        ' Starts the worker when the note is dirty and not blank. The flag is left set here, so
        ' each later tick starts another save until a move clears it.
        If _TextChanged Then
            If Me.txtTesto.Text.Trim.Length > 0 Then
                If Not BW_Salva.IsBusy Then
                    BW_Salva.RunWorkerAsync()
                Else
                    Threading.Thread.Sleep(300)
                    If Not BW_Salva.IsBusy Then
                        BW_Salva.RunWorkerAsync()
                    End If
                End If
            End If
        End If
    End Sub
    '
    '
    '
    '
    Private Sub pic1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pic1.Click
        ' A click on any part of the note closes FrmGraffiti while LOCK_FRM_Graffiti is set.
        If LOCK_FRM_Graffiti Then
            FrmGraffiti.Close()
        End If
    End Sub
    Private Sub FrmPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        If LOCK_FRM_Graffiti Then
            FrmGraffiti.Close()
        End If
    End Sub
    Private Sub txtTesto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTesto.Click
        ' Clicking the text is the direct way to make a reopened, read-only note editable.
        If Me.txtTesto.ReadOnly Then
            Me.txtTesto.ReadOnly = False
            Me.txtTesto.TabStop = True
        End If
        If LOCK_FRM_Graffiti Then
            FrmGraffiti.Close()
        End If
    End Sub
    Private Sub lblData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblData.Click
        If LOCK_FRM_Graffiti Then
            FrmGraffiti.Close()
        End If
    End Sub
    Private Sub lblOra_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOra.Click
        If LOCK_FRM_Graffiti Then
            FrmGraffiti.Close()
        End If
    End Sub
    Private Sub lblResize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblResize.Click
        If LOCK_FRM_Graffiti Then
            FrmGraffiti.Close()
        End If
    End Sub
    Private Sub lblData_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblData.TextChanged
        If LOCK_FRM_Graffiti Then
            FrmGraffiti.Close()
        End If
        ' Also raised while Load fills the label. Case 2 sets the label text before making the box
        ' read-only, so this handler does not undo that lock.
        If Me.txtTesto.ReadOnly Then
            Me.txtTesto.ReadOnly = False
            Me.txtTesto.TabStop = True
            Me.txtTesto.SelectionStart = Me.txtTesto.TextLength
            Me.txtTesto.Select()
        End If
    End Sub
    Private Sub lblOra_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOra.TextChanged
        If LOCK_FRM_Graffiti Then
            FrmGraffiti.Close()
        End If
        If Me.txtTesto.ReadOnly Then
            Me.txtTesto.ReadOnly = False
            Me.txtTesto.TabStop = True
            Me.txtTesto.SelectionStart = Me.txtTesto.TextLength
            Me.txtTesto.Select()
        End If
    End Sub
    Private Sub FrmPanel1_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        ' ResizeEnd follows a resize or move run by the system, so resizing a reopened note also
        ' makes it editable.
        If Me.txtTesto.ReadOnly Then
            Me.txtTesto.ReadOnly = False
            Me.txtTesto.TabStop = True
            Me.txtTesto.SelectionStart = Me.txtTesto.TextLength
            Me.txtTesto.Select()
        End If
    End Sub
End Class
