' Runs the program from its tray icon: Load starts the CheckKeys1 key hook, checks files, restores
' menu state, then starts BW1, BW_ControlloPostitAttivi and Timer_Alert. Notes live in the nine
' default forms FrmPanel1 to FrmPanel9, filled by LaunchPostiIt and elsewhere picked by form name.
' KeyDown builds the shared LastKeyCombination, which KeyUp acts on for the note whose handle is
' MyInfo.Handle. Column 8 of each database row drives reminders: the start-up worker turns 1 into
' 2 and archives rows at 0, and Timer_Alert opens or highlights due rows, then sets them to 0.
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Media
Imports System.Net
Imports System.IO
Imports System.Data
Imports Microsoft.Win32
Imports System.Globalization
Imports System.Threading


Public Class FrmMain

    ''' <summary>
    ''' Filled by BW1_WebCheck on the worker thread and read by BW1_WebCheckCompleted; it is Nothing
    ''' when the request or the read fails.
    ''' </summary>
    Private WebData As String
    ''' <summary>
    ''' Time the last note was opened through LaunchPostiIt. Because it starts at Now, a left click
    ''' on the tray icon within one second of the form's creation opens nothing.
    ''' </summary>
    Dim LastAlertOpened As Date = Now

#Region " MAIN "

    Public Sub New()
        ' This call is required by the designer.

        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.


    End Sub

    Private Sub FrmMain_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Handlers in this file write a number into the shared CodePosition on entry, and some
        ' Catch blocks write another, so its value shows the code point last reached.
        CodePosition = 40

        ' CheckKeys1.Stop is the counterpart of the Start call at the top of FrmMain_Load, and it
        ' runs before the loop below closes the other forms.
        CheckKeys1.Stop()

        ' Mono's NotifyIcon(container) does not join the container, so the form's Dispose misses
        ' it and its finalizer hangs or crashes the end of the process: it is disposed here.
        NotifyIcon1.Dispose()

        'Loop attraverso le forms open 
        For i = My.Application.OpenForms.Count - 1 To 0 Step -1
            ' The index runs from the last form down to 0 because each Close removes a form from
            ' OpenForms and shifts the positions after it; FrmMain itself is skipped since it is
            ' already closing.
            If Not My.Application.OpenForms.Item(i) Is Me Then
                My.Application.OpenForms.Item(i).Close()
            End If
        Next


    End Sub

    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        CodePosition = 41

        'Start keys intercept..

        Try

            ' Start
            If CheckKeys1.Start Then

            Else
                ' Stop
                FrmError.PictureBox1.Image = SystemIcons.Error.ToBitmap()
                ' Start returned False: the message joins Alert01 with LogPath, the folder that
                ' CheckFiles and the database handlers also use, and start-up ends after the
                ' dialog.
                FrmError.lblErrorText.Text = ResStrings.Alert01 & ResStrings.LogPath
                FrmError.ShowDialog()
                ' BeginInvoke posts Close to the message queue so it runs after Load returns
                ' rather than from inside the Load handler; Exit Sub then skips the rest of
                ' start-up.
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                Exit Sub
            End If

        Catch ex As Exception
            ' An exception from Start ends start-up the same way, with its message placed before
            ' AlertError and LogPath.
            FrmError.PictureBox1.Image = SystemIcons.Error.ToBitmap()
            FrmError.lblErrorText.Text = ex.Message.ToString & ResStrings.AlertError & ResStrings.LogPath
            FrmError.ShowDialog()
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Exit Sub
        End Try


        'Load Icon NotifyIcon..

        Dim Scuts As Boolean = My.Settings.SCutsEnabled

        ' The tray icon reflects the shortcut setting: Icona1 when SCutsEnabled is True, Icona3
        ' otherwise. It is set only here, so a later change of the setting does not change the
        ' icon from this file.
        If Scuts = True Then
            Me.NotifyIcon1.Icon = My.Resources.Icona1

        Else
            Me.NotifyIcon1.Icon = My.Resources.Icona3

        End If

        ' CopyUserFiles runs before CheckFiles, so any file it puts in place is already present
        ' when the existence checks run.
        CopyUserFiles()

        'Check Permissions
        If CheckFiles() = False Then
            ' CheckFiles has already shown which file is missing, so only the close is queued
            ' here.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Exit Sub
        End If


        CodePosition = 42

        'Recupero il valore dell opzione Start With Windows Systems

        Dim value As Object = Nothing
        ' Only the presence of a value named after ProductName under REG_EXE_STARTUP_KEY matters;
        ' GetValue returns the given default Nothing when the value or the key is missing, and the
        ' stored path is not compared with the running executable.
        value = My.Computer.Registry.GetValue(REG_EXE_STARTUP_KEY, Application.ProductName, Nothing)

        If value Is Nothing Then

            'NO Start With Windows Systems
            DisabledToolStripMenuItem.Checked = True

        Else

            'Start With Windows Systems
            EnabledToolStripMenuItem.Checked = True

        End If


        CodePosition = 43

        'Lingua
        Select Case My.Settings.Lang
            ' Any Lang value other than it or fr, including an empty one, checks the English item.
            Case "it"
                ItalianToolStripMenuItem.Checked = True
            Case "fr"
                FrenchToolStripMenuItem.Checked = True
            Case Else
                EnglishToolStripMenuItem.Checked = True
        End Select


        ' SetApp runs after the language item is checked, setting the UI culture from Lang and
        ' reloading the texts of this form's menu, FrmColor and FrmFont.
        SetApp()

        'Date format
        Select Case My.Settings.FormatoDate
            ' Nine FormatoDate values each check one menu item. gbl_DateFormat gets one of three
            ' patterns: the seconds pattern for the three plain formats, dd/MM/yyyy H.mm for the
            ' three H.mm formats, and yyyy/dd/MM for the last three. A value outside the nine
            ' checks no item and leaves gbl_DateFormat as it was.
            Case "dd/MM/yyyy"
                DdmmyyyToolStripMenuItem.Checked = True
                gbl_DateFormat = "dd/MM/yyyy H:mm:ss"
            Case "MM/dd/yyyy"
                MmddyyyToolStripMenuItem.Checked = True
                gbl_DateFormat = "dd/MM/yyyy H:mm:ss"
            Case "yyyy/MM/dd"
                YyymmddToolStripMenuItem.Checked = True
                gbl_DateFormat = "dd/MM/yyyy H:mm:ss"

            Case "dd/MM/yyyy H.mm"
                DdmmyyyToolStripMenuItem1.Checked = True
                gbl_DateFormat = "dd/MM/yyyy H.mm"
            Case "MM/dd/yyyy H.mm"
                MmddyyyToolStripMenuItem1.Checked = True
                gbl_DateFormat = "dd/MM/yyyy H.mm"
            Case "yyyy/MM/dd H.mm"
                YyymmddToolStripMenuItem1.Checked = True
                gbl_DateFormat = "dd/MM/yyyy H.mm"

            Case "yyyy/dd/MM"
                DdmmyyyToolStripMenuItem2.Checked = True
                gbl_DateFormat = "yyyy/dd/MM"

            Case "MM/yyyy/dd"
                MmddyyyToolStripMenuItem2.Checked = True
                gbl_DateFormat = "yyyy/dd/MM"

            Case "dd/yyyy/MM"
                YyymmddToolStripMenuItem2.Checked = True
                gbl_DateFormat = "yyyy/dd/MM"

        End Select

        'RecurrencePermanent Alert
        If MyInfo.ReadAlert(0, 0) = True Then
            ' The web version check in BW1 starts only when MyInfo.ReadAlert(0, 0) returns True;
            ' its result is handled in BW1_WebCheckCompleted.
            BW1.RunWorkerAsync()
        End If

        'Apre il porgrama buono per aprire e tenere d'occhio il BackgroundWorker
        BW_ControlloPostitAttivi.RunWorkerAsync()

        'Start Timer_Alert
        Timer_Alert.Start()

    End Sub


    Private Sub FrmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        CodePosition = 44

        ' Timer_Notify is started on Shown, after Load has finished, and only when the Notify
        ' setting is on; otherwise no code in this file starts it.
        If My.Settings.Notify = True Then

            'Start Notification Notify
            Timer_Notify.Start()

        End If

    End Sub

    ''' <summary>
    ''' Stops the looping alarm sound, if it plays; every note calls it when it closes.
    ''' </summary>
    Friend Sub NoAlarmOn_Click()
        If suonando Then frmSuonoContinuo.Close()
    End Sub

    Private Sub EsciToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsciToolStripMenuItem.Click

        'Close form and programm
        Me.Close()


    End Sub

#End Region

#Region " CONTEXT MENU "


    Private Sub LanciaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LanciaToolStripMenuItem.Click

        ' Value 1 marks a manual launch: LaunchPostiIt applies its one-second repeat guard and
        ' plays no sound.
        LaunchFromWhere = 1

        'Lancia il nuovo post-it
        LaunchPostiIt(Nothing)


    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick

        CodePosition = 45

        ' Only the left button opens a note; other buttons do nothing in this handler.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            LaunchFromWhere = 1
            LaunchPostiIt(Nothing)

        End If

    End Sub


    ''' <summary>
    ''' Opens Row in the first hidden form of the nine, FrmPanel1 to FrmPanel9, or opens a blank
    ''' note when Row is Nothing. With all nine visible it shows Alert13 and returns without
    ''' updating LastAlertOpened. Sound or speech follows only when LaunchFromWhere is neither 1 nor
    ''' 3, and of the values set in this file that is only 2, from Timer_Alert.
    ''' </summary>
    Private Sub LaunchPostiIt(ByVal Row As DataRow)

        'I know how precious a secamd is!

        CodePosition = 46

        ' Example: a note opened at 10:00:00.0 and a tray click at 10:00:00.6 give 0.6 seconds, so
        ' the second click returns before any slot is touched. Launches with value 2 from
        ' Timer_Alert skip this guard.
        If LaunchFromWhere = 1 Then     'All'avvio o attivando il programma solo dal trayIcon

            If (Now() - LastAlertOpened).TotalSeconds < 1 Then Exit Sub

        End If


        'Open postItl
        If FrmPanel1.Visible = False Then

            ' Slots are tried in order 1 to 9 and the first hidden one is used, so a free slot
            ' with a low number is reused before a later one. Without a row SetDR is not called
            ' and the form is shown with its own content.
            If Not Row Is Nothing Then FrmPanel1.SetDR(Row)

            FrmPanel1.Show()

        ElseIf FrmPanel2.Visible = False Then

            If Not Row Is Nothing Then FrmPanel2.SetDR(Row)

            FrmPanel2.Show()


        ElseIf FrmPanel3.Visible = False Then

            If Not Row Is Nothing Then FrmPanel3.SetDR(Row)

            FrmPanel3.Show()


        ElseIf FrmPanel4.Visible = False Then

            If Not Row Is Nothing Then FrmPanel4.SetDR(Row)

            FrmPanel4.Show()


        ElseIf FrmPanel5.Visible = False Then

            If Not Row Is Nothing Then FrmPanel5.SetDR(Row)

            FrmPanel5.Show()


        ElseIf FrmPanel6.Visible = False Then

            If Not Row Is Nothing Then FrmPanel6.SetDR(Row)

            FrmPanel6.Show()


        ElseIf FrmPanel7.Visible = False Then

            If Not Row Is Nothing Then FrmPanel7.SetDR(Row)

            FrmPanel7.Show()


        ElseIf FrmPanel8.Visible = False Then

            If Not Row Is Nothing Then FrmPanel8.SetDR(Row)

            FrmPanel8.Show()


        ElseIf FrmPanel9.Visible = False Then

            If Not Row Is Nothing Then FrmPanel9.SetDR(Row)

            FrmPanel9.Show()


        Else

            FrmError.PictureBox1.Image = SystemIcons.Error.ToBitmap()
            FrmError.lblErrorText.Text = ResStrings.Alert13
            FrmError.ShowDialog()
            ' FrmError is disposed after its modal run, so the next reference to it gets a fresh
            ' default instance.
            FrmError.Dispose()
            Exit Sub


        End If

        'Ora in cui è stato aperto un post-it a causa della pressione del mouse ( click)
        LastAlertOpened = Now()


        'Vuole avviarlo solo mediante le combo keys E' impostazione

        CodePosition = 47

        If LaunchFromWhere = 1 OrElse LaunchFromWhere = 3 Then  'At start (3) e doppio click  (1) in ogni postit e nel system lancia il post-it solo con la pressione dei tasti

            Exit Sub

        Else    'Qui si apre senza pressione di tasti

            'Qui si lancia al'apertura del software dalla BW1_RunWorkerCompleted con dentro una scansione ripetuta
            'o con alert = 2 ( passsa da alert a permanet)

            If My.Settings.PlaySound = True Then

                ' PlayMode 1 plays a wave file; any other value shows frmSuonoContinuo, which
                ' NoAlarmOn_Click later closes.
                Dim VoiceAlert As Integer
                VoiceAlert = My.Settings.PlayMode

                If VoiceAlert = 1 Then  'Play sound from file

                    Dim Player As SoundPlayer = Nothing

                    Try

                        ' SoundFile is joined to the program folder, so it must be a name relative
                        ' to StartupPath. Play works asynchronously; a missing or unreadable file
                        ' raises an error that the empty Catch discards.
                        Player = New SoundPlayer(Application.StartupPath & "\" & My.Settings.SoundFile)

                        Player.Play()


                    Catch ex As Exception

                    Finally

                        Player.Dispose()

                    End Try

                Else    'Play voice from syntetc speech

                    frmSuonoContinuo.Show()

                End If

            End If
        End If


    End Sub

#End Region

#Region " SHORTCUTS "

    ''' <summary>
    ''' Codes 16, 17 and 18 are Shift, Control and Alt pressed alone. They are ignored so the
    ''' combination is judged when the main key arrives. LastKeyCombination is set before every other exit
    ''' because KeyUp does not compute it again and acts on the value left here.
    ''' </summary>
    Private Sub CheckKeys1_KeyDown(ByVal sender As Object, ByVal e As CheckKeysEventArgs) Handles CheckKeys1.KeyDown

        ' http://msdn2.microsoft.com/en-us/library/ms646360(VS.85).aspx

        CodePosition = 48

        Select Case e.KeyValue
            Case 16

                Exit Sub
            Case 17

                Exit Sub
            Case 18

                Exit Sub
            Case Else

        End Select

        'Fix for a control strange bug..
        LastKeyCombination = FormatKey(KeyIntoString(e))

        'Se l'opzione è disabilitata esce
        If My.Settings.SCutsEnabled = False Then Exit Sub

        'Disabilitato stato di edit del shortcut
        If EditingShortcut = True Then Exit Sub

        'Check if some weird char
        If LastKeyCombination = ResStrings.Letter05 Then Exit Sub
        ' Letter05 is what KeyIntoString returns for any key pressed with Control and Alt
        ' together, so such combinations never act as shortcuts. Letter11 is the value
        ' ContextMenuStrip1_Opening treats as no assigned shortcut, so it is never matched either.
        If LastKeyCombination = ResStrings.Letter11 Then Exit Sub

        'Exit if security
        If e.KeyData.ToString.Length = 1 Then Exit Sub

        If My.Settings.SCutsEnabled = True Then

            Select Case LastKeyCombination
                ' These four global combinations are marked handled on KeyDown and carried out in
                ' CheckKeys1_KeyUp, which reads the same LastKeyCombination.
                Case My.Settings.KeyLancia, My.Settings.KeyShowActive, My.Settings.KeyShowOld, My.Settings.KeyShowShortCuts

                    e.Handled = True
                    Exit Sub

            End Select

        End If


        'Disabilitazioni aggiuntive

        'Disabled keys that change the value of opened postIt
        'When not active postIts  
        CodePosition = 49

        'esce se non ho postit aperti
        If OpenedPostitlist.Contains(MyInfo.Handle) = False Then Exit Sub


        ' Note-editing combinations are marked handled only when MyInfo.Handle is in
        ' OpenedPostitlist; otherwise they are left unhandled, and KeyUp exits at its matching
        ' check.
        Select Case LastKeyCombination
            Case My.Settings.KeyDayPlus, My.Settings.KeyDayMinus, My.Settings.KeyHourPlus, My.Settings.KeyHourMinus, My.Settings.Key10MinutPlus, My.Settings.Key10MinutMinus, My.Settings.KeyMinutPlus, My.Settings.KeyMinutMinus, My.Settings.KeyAlertCustom, My.Settings.KeyDefault, My.Settings.KeySetFont, My.Settings.KeySetColor

                e.Handled = True

            Case Else

        End Select

    End Sub


    ''' <summary>
    ''' Actions run on key release, using the LastKeyCombination value set by the last KeyDown.
    ''' </summary>
    Private Sub CheckKeys1_KeyUp(ByVal sender As Object, ByVal e As CheckKeysEventArgs) Handles CheckKeys1.KeyUp

        CodePosition = 50

        Select Case e.KeyValue
            Case 16

                Exit Sub
            Case 17

                Exit Sub
            Case 18

                Exit Sub
            Case Else

        End Select

        'Se l'opzione è disabilitata esce
        If My.Settings.SCutsEnabled = False Then Exit Sub

        'Disabilitato stato di edit del shortcut
        If EditingShortcut = True Then Exit Sub


        'Check if some weird char
        If LastKeyCombination = ResStrings.Letter05 Then Exit Sub
        ' These exits mirror those in KeyDown, so a combination KeyDown skipped for Control plus
        ' Alt or for Letter11 is skipped here too.
        If LastKeyCombination = ResStrings.Letter11 Then Exit Sub

        'Exit if security
        If e.KeyData.ToString.Length = 1 Then Exit Sub

        If My.Settings.SCutsEnabled = True Then

            Select Case LastKeyCombination

                ' This case has no Exit Sub, so control continues to the note section below, where
                ' the same combination acts again only if it is also assigned to a note action.
                Case My.Settings.KeyLancia

                    e.Handled = True

                    LaunchFromWhere = 1
                    LaunchPostiIt(Nothing)

                Case My.Settings.KeyShowActive

                    e.Handled = True

                    ' A hidden list is shown; a visible one is brought forward by its window
                    ' handle through Globals.BringToFront instead of being opened a second time.
                    If FrmListN.Visible = False Then
                        FrmListN.Show()
                    Else
                        Globals.BringToFront(FrmListN.Handle)
                    End If

                    Exit Sub

                Case My.Settings.KeyShowOld

                    e.Handled = True

                    If FrmListO.Visible = False Then
                        FrmListO.Show()
                    Else
                        Globals.BringToFront(FrmListO.Handle)
                    End If

                    Exit Sub

                Case My.Settings.KeyShowShortCuts

                    e.Handled = True

                    ' Unlike the menu item, which only shows or brings forward, this shortcut
                    ' toggles the shortcuts panel: a visible panel is closed, a hidden one is
                    ' shown.
                    If FrmShort.Visible = True Then
                        FrmShort.Close()
                    Else
                        FrmShort.Show()
                    End If

                    Exit Sub

                Case My.Settings.KeyCalendar

                    e.Handled = True

                    ' Any error while opening the calendar is discarded, and the handler still
                    ' ends at the Exit Sub below.
                    Try

                        If FrmCalendar.Visible = False Then

                            ' The thread culture is captured before Show and set back from its
                            ' name afterwards, so a culture change made while FrmCalendar loads
                            ' does not stay on this thread. The same pattern wraps FrmAlert, the
                            ' calendar menu item and FrmRecurrences.
                            Dim ci As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

                            FrmCalendar.Show()

                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(ci.Name)

                        Else

                            Globals.BringToFront(FrmCalendar.Handle)

                        End If

                    Catch ex As Exception

                    End Try

                    Exit Sub

            End Select

        End If

        'esce se non ho postit aperti
        If OpenedPostitlist.Contains(MyInfo.Handle) = False Then Exit Sub

        CodePosition = 51

        'GetFrom Process Name PostIt Handle Active
        Dim FormReturn As Form = Nothing

        'Optimization...
        'Non so perchè ero così paranoicoa fare un loop su tutte le forms 
        'Basta farlo loop solo sui PostIt

        For Each form As System.Windows.Forms.Form In My.Application.OpenForms

            ' The note to act on is the open form whose window handle equals MyInfo.Handle; the
            ' loop stops at the first match.
            If form.Handle = MyInfo.Handle Then

                FormReturn = form

                Exit For

            End If

        Next

        'esce se non ha processname
        If FormReturn Is Nothing Then

            ' A handle in OpenedPostitlist that no open form owns turns every note action below
            ' into a no-op.
            Exit Sub

        End If

        Select Case LastKeyCombination

            Case My.Settings.KeyAlertCustom

                e.Handled = True

                'Salva per poi ripristinarlo
                Dim CI As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

                ' FrmAlert receives the note before it is shown, and the culture is saved and
                ' restored around Show as for the calendar.
                FrmAlert.DefineParent(FormReturn)
                FrmAlert.Show()

                'Rirpristino perchè salva la lingua italiana. Strano processo
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(CI.Name)


            ' The match is on the form Name, so note forms must be named exactly FrmPanel1 to
            ' FrmPanel9. A note from any other form name is left open.
            Case My.Settings.KeyClose

                CodePosition = 52

                'Manca font..
                Select Case FormReturn.Name
                    Case "FrmPanel1"

                        FrmPanel1.Visible = False
                        FrmPanel1.Close()
                    Case "FrmPanel2"

                        FrmPanel2.Visible = False
                        FrmPanel2.Close()

                    Case "FrmPanel3"

                        FrmPanel3.Visible = False
                        FrmPanel3.Close()

                    Case "FrmPanel4"

                        FrmPanel4.Visible = False
                        FrmPanel4.Close()

                    Case "FrmPanel5"

                        FrmPanel5.Visible = False
                        FrmPanel5.Close()

                    Case "FrmPanel6"

                        FrmPanel6.Visible = False
                        FrmPanel6.Close()

                    Case "FrmPanel7"

                        FrmPanel7.Visible = False
                        FrmPanel7.Close()

                    Case "FrmPanel8"

                        FrmPanel8.Visible = False
                        FrmPanel8.Close()

                    Case "FrmPanel9"

                        FrmPanel9.Visible = False
                        FrmPanel9.Close()
                End Select

            Case My.Settings.KeySetFont

                e.Handled = True

                Dim NoteTextBox As TextBox = Nothing

                Try
                    ' Only direct children of the note are searched. If no control has that name,
                    ' Nothing is passed to FrmFont.Show. DirectCast throws when the named
                    ' control is not a TextBox, and that ends the handler.
                    For Each conto As Control In FormReturn.Controls
                        If conto.Name = ResStrings.NoteTextBoxName Then
                            NoteTextBox = DirectCast(conto, TextBox)
                        End If

                    Next

                Catch ex As Exception

                    'By pass    
                    Exit Sub

                End Try

                ' The two-argument Show is FrmFont's own method receiving the note and its
                ' TextBox, which may be Nothing; the parameterless Show after it is the standard
                ' call that displays the form.
                FrmFont.Show(FormReturn, NoteTextBox)
                FrmFont.Show()

            Case My.Settings.KeySetColor

                e.Handled = True

                ' FrmColor is handed the note through SetColorForm before it appears.
                FrmColor.SetColorForm(FormReturn)
                FrmColor.Show()

            Case My.Settings.KeyDefault

                e.Handled = True

                SaveDefault(FormReturn.Name)
                My.Settings.Save()

            Case My.Settings.KeyDayPlus

                ' The time actions pass signed seconds to the note's G_Add_Seconds through
                ' SaveValue: 86400 is one day, 3600 one hour, 600 ten minutes and 60 one minute,
                ' negative for the Minus keys. These cases do not set e.Handled on KeyUp; KeyDown
                ' marked them already.
                SaveValue(86400, FormReturn.Name)


            Case My.Settings.KeyDayMinus

                SaveValue(-86400, FormReturn.Name)


            Case My.Settings.KeyHourPlus

                SaveValue(3600, FormReturn.Name)


            Case My.Settings.KeyHourMinus

                SaveValue(-3600, FormReturn.Name)

            Case My.Settings.Key10MinutPlus

                SaveValue(600, FormReturn.Name)


            Case My.Settings.Key10MinutMinus

                SaveValue(-600, FormReturn.Name)


            Case My.Settings.KeyMinutPlus

                SaveValue(60, FormReturn.Name)

            Case My.Settings.KeyMinutMinus

                SaveValue(-60, FormReturn.Name)

        End Select

    End Sub

    ''' <summary>
    ''' Copies the size, font, color and text alignment of the named note into the P_ settings. A
    ''' name outside FrmPanel1 to FrmPanel9 saves nothing.
    ''' </summary>
    Private Shared Sub SaveDefault(ByVal form As String)

        CodePosition = 53

        'Save Default
        Select Case form
            Case "FrmPanel1"
                My.Settings.P_Size = FrmPanel1.Size
                My.Settings.P_Font = FrmPanel1.txtTesto.Font
                My.Settings.P_Color = FrmPanel1.BackColor
                ' TextAlign is stored as the integer of HorizontalAlignment: 0 for Left, 1 for
                ' Right, 2 for Center.
                My.Settings.P_TextAlign = CInt(FrmPanel1.txtTesto.TextAlign)
                My.Settings.Save()
            Case "FrmPanel2"
                My.Settings.P_Size = FrmPanel2.Size
                My.Settings.P_Font = FrmPanel2.txtTesto.Font
                My.Settings.P_Color = FrmPanel2.BackColor
                My.Settings.P_TextAlign = CInt(FrmPanel2.txtTesto.TextAlign)
                My.Settings.Save()
            Case "FrmPanel3"
                My.Settings.P_Size = FrmPanel3.Size
                My.Settings.P_Font = FrmPanel3.txtTesto.Font
                My.Settings.P_Color = FrmPanel3.BackColor
                My.Settings.P_TextAlign = CInt(FrmPanel3.txtTesto.TextAlign)
                My.Settings.Save()
            Case "FrmPanel4"
                My.Settings.P_Size = FrmPanel4.Size
                My.Settings.P_Font = FrmPanel4.txtTesto.Font
                My.Settings.P_Color = FrmPanel4.BackColor
                My.Settings.P_TextAlign = CInt(FrmPanel4.txtTesto.TextAlign)
                My.Settings.Save()
            Case "FrmPanel5"
                My.Settings.P_Size = FrmPanel5.Size
                My.Settings.P_Font = FrmPanel5.txtTesto.Font
                My.Settings.P_Color = FrmPanel5.BackColor
                My.Settings.P_TextAlign = CInt(FrmPanel5.txtTesto.TextAlign)
                My.Settings.Save()
            Case "FrmPanel6"
                My.Settings.P_Size = FrmPanel6.Size
                My.Settings.P_Font = FrmPanel6.txtTesto.Font
                My.Settings.P_Color = FrmPanel6.BackColor
                My.Settings.P_TextAlign = CInt(FrmPanel6.txtTesto.TextAlign)
                My.Settings.Save()
            Case "FrmPanel7"
                My.Settings.P_Size = FrmPanel7.Size
                My.Settings.P_Font = FrmPanel7.txtTesto.Font
                My.Settings.P_Color = FrmPanel7.BackColor
                My.Settings.P_TextAlign = CInt(FrmPanel7.txtTesto.TextAlign)
                My.Settings.Save()
            Case "FrmPanel8"
                My.Settings.P_Size = FrmPanel8.Size
                My.Settings.P_Font = FrmPanel8.txtTesto.Font
                My.Settings.P_Color = FrmPanel8.BackColor
                My.Settings.P_TextAlign = CInt(FrmPanel8.txtTesto.TextAlign)
                My.Settings.Save()
            Case "FrmPanel9"
                My.Settings.P_Size = FrmPanel9.Size
                My.Settings.P_Font = FrmPanel9.txtTesto.Font
                My.Settings.P_Color = FrmPanel9.BackColor
                My.Settings.P_TextAlign = CInt(FrmPanel9.txtTesto.TextAlign)
                My.Settings.Save()

        End Select

    End Sub

    ''' <summary>
    ''' Routes a signed number of seconds to G_Add_Seconds of the slot form whose name matches; any
    ''' other name changes nothing. Example: -600 with FrmPanel4 calls
    ''' FrmPanel4.G_Add_Seconds(-600).
    ''' </summary>
    Private Shared Sub SaveValue(ByVal actualprimary As Integer, ByVal form As String)

        CodePosition = 54

        Select Case form
            Case "FrmPanel1"
                FrmPanel1.G_Add_Seconds(actualprimary)

            Case "FrmPanel2"
                FrmPanel2.G_Add_Seconds(actualprimary)
            Case "FrmPanel3"
                FrmPanel3.G_Add_Seconds(actualprimary)
            Case "FrmPanel4"
                FrmPanel4.G_Add_Seconds(actualprimary)
            Case "FrmPanel5"
                FrmPanel5.G_Add_Seconds(actualprimary)
            Case "FrmPanel6"
                FrmPanel6.G_Add_Seconds(actualprimary)
            Case "FrmPanel7"
                FrmPanel7.G_Add_Seconds(actualprimary)
            Case "FrmPanel8"
                FrmPanel8.G_Add_Seconds(actualprimary)
            Case "FrmPanel9"
                FrmPanel9.G_Add_Seconds(actualprimary)


        End Select

    End Sub

    ''' <summary>
    ''' Builds the text of a combination: Control with Alt gives Letter05 whatever the key;
    ''' otherwise one prefix is chosen in the order Control, Alt, Shift and joined to the KeyCode
    ''' name. Example: Control+Shift+A yields Letter06 followed by A, since Shift is not looked at
    ''' once Control is set.
    ''' </summary>
    Private Shared Function KeyIntoString(ByVal e As CheckKeysEventArgs) As String

        'Process e.e.Shift..

        If e.Control = True AndAlso e.Alt = True Then

            Return ResStrings.Letter05

        End If

        If e.Control = True Then

            Return ResStrings.Letter06 & e.KeyCode.ToString()

        ElseIf e.Alt = True Then

            Return ResStrings.Letter07 & e.KeyCode.ToString()

        ElseIf e.Shift = True Then

            Return ResStrings.Letter08 & e.KeyCode.ToString()

        Else

            Return e.KeyCode.ToString()

        End If


    End Function

    ''' <summary>
    ''' Normalises the text from KeyIntoString before it is compared with the stored shortcut
    ''' settings, so a stored setting must be written in the form this method returns.
    ''' </summary>
    Private Shared Function FormatKey(ByVal value As String) As String

        'Because delay..

        CodePosition = 60

        ' With a Shift prefix, all three prefixes are stripped from a copy and the rest trimmed;
        ' when that remainder is two characters and contains Letter09, Letter09 is removed from
        ' the full value, which keeps its prefix, and the result is returned at once.
        If value.Contains(ResStrings.Letter08) = True Then

            Dim ctest1 As String = value.Replace(ResStrings.Letter06, String.Empty).Replace(ResStrings.Letter07, String.Empty).Replace(ResStrings.Letter08, String.Empty).Trim

            If ctest1.Contains(ResStrings.Letter09) = True AndAlso ctest1.Length = 2 Then

                value = value.Replace(ResStrings.Letter09, String.Empty)

                Return value

            End If

        End If

        ' A value that fails the test above, or has no Shift prefix, goes through these rules in
        ' order: Letter04 is replaced by Letter15 and returned without the Letter10 step, and only
        ' when Letter04 is absent is Letter10 removed.
        If value.Contains(ResStrings.Letter04) = True Then

            value = value.Replace(ResStrings.Letter04, ResStrings.Letter15)

            Return value

        End If

        If value.Contains(ResStrings.Letter10) = True Then

            value = value.Replace(ResStrings.Letter10, String.Empty)

        End If

        Return value

    End Function

#End Region

#Region " RECURRENCE ALERT "


    ''' <summary>
    ''' Runs on each Timer_Alert tick: loads the whole note table, finds the first row with a
    ''' nonzero column 8 whose column 1 time has passed, acts on it and resets its column 8 to 0. At
    ''' most one row is handled per tick, so several due rows surface on successive ticks.
    ''' </summary>
    Private Sub Timer_Alert_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer_Alert.Elapsed

        'Attivazione del post-it trascorso il tempo di esecuzione


        CodePosition = 61


        Dim Dbpath As String = LogPath & Dbname
        Dim DbTable As String = DbTablename

        Dim DbCon As OleDbConnection = Nothing
        Dim Dbdataadapter As OleDbDataAdapter = Nothing
        Dim Dbdataset As DataSet = Nothing
        Dim Dbdatatable As DataTable = Nothing
        Dim Dbcommandbuilder As OleDbCommandBuilder = Nothing


        Try
            DbCon = New OleDbConnection(AppProv & Dbpath)
            DbCon.Open()
            Dbdataadapter = New OleDbDataAdapter("SELECT * FROM " & DbTable, DbCon)
            Dbcommandbuilder = New OleDbCommandBuilder(Dbdataadapter)
            Dbdataset = New DataSet
            ' InvariantCulture keeps the DataSet's comparisons and formatting independent of the
            ' thread culture.
            Dbdataset.Locale = System.Globalization.CultureInfo.InvariantCulture
            ' FillSchema, then AddWithKey, loads the table's primary key, which
            ' OleDbCommandBuilder needs to generate the UPDATE and DELETE commands that Update
            ' runs.
            Dbdataadapter.FillSchema(Dbdataset, SchemaType.Source, DbTable)
            Dbdataadapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            Dbdataadapter.Fill(Dbdataset, DbTable)
            Dbdatatable = Dbdataset.Tables(DbTable)

            Dim row As DataRow = Nothing

            For Each row In Dbdatatable.Rows


                ' Column 8 is a state flag: rows at 0 are skipped, rows at 2 are opened as a note
                ' with sound, and any other nonzero value only highlights a note already open with
                ' the same text.
                If CInt(row.ItemArray(8)) <> 0 Then

                    If CDate(row.ItemArray(1)) < Now() Then


                        If CInt(row.ItemArray(8)) = 2 Then

                            LaunchFromWhere = 2

                            ' LaunchFromWhere 2 bypasses the one-second guard and enables the
                            ' sound or speech in LaunchPostiIt; if all nine slots are full, the
                            ' row is still reset to 0 below.
                            LaunchPostiIt(row)

                            'Chiudo stack
                            row.BeginEdit()
                            'Torno ad attivo
                            row(8) = 0
                            row.EndEdit()
                            ' Update writes the change back; resetting column 8 to 0 stops the row
                            ' firing on the next tick, and BW_ControlloPostitAttivi archives rows
                            ' at 0 on the next start.
                            Dbdataadapter.Update(Dbdataset, DbTable)

                            'Riattivo il foreground divita
                            If FrmListN.Visible = True Then Timer_AggiornaLista.Start()

                            Exit Sub


                        Else


                            ' HighlightNote finds the note by its text, not by the row.
                            HighlightNote(row.ItemArray(7).ToString)

                            'Chiudo stack
                            row.BeginEdit()
                            'Torno ad attivo
                            row(8) = 0
                            row.EndEdit()
                            ' Same reset as the branch above, so a highlighted row also fires only
                            ' once.
                            Dbdataadapter.Update(Dbdataset, DbTable)

                            'Riattivo il foreground divita
                            If FrmListN.Visible = True Then Timer_AggiornaLista.Start()

                            Exit Sub

                        End If


                    End If

                End If


            Next

        Catch ex As Exception

            ' Errors, such as a locked or missing database, are swallowed; only CodePosition
            ' records that this Catch ran.
            CodePosition = 62

        Finally


            ' Finally closes the connection and disposes the data objects whether the loop ended,
            ' exited early or failed.
            DbCon.Close()
            If Not Dbdataadapter Is Nothing Then Dbdataadapter.Dispose()
            If Not Dbcommandbuilder Is Nothing Then Dbcommandbuilder.Dispose()
            If Not Dbdataset Is Nothing Then Dbdataset.Dispose()
            If Not Dbdatatable Is Nothing Then Dbdatatable.Dispose()

        End Try

    End Sub


    ''' <summary>
    ''' Centers the first note, in slot order, whose TextBox1 text equals messagi, and colors it
    ''' red. Later notes with the same text are left alone. The check repeats once for each open
    ''' form whose Text equals ResStrings.NoteCaption, and does not run when there is none. Reading
    ''' FrmPanel1 to FrmPanel9 creates any default instance not yet created. The sound plays
    ''' whether or not a note matched.
    ''' </summary>
    Private Shared Sub HighlightNote(ByVal messagi As String) 'Aprire post-it che indica avvenuto reminder

        CodePosition = 63

        Dim form As System.Windows.Forms.Form

        For Each form In My.Application.OpenForms

            'Condizioni ridondanti ma utili.....

            If form.Text = ResStrings.NoteCaption Then


                If FrmPanel1.txtTesto.Text = messagi Then

                    CenterPostiIt(FrmPanel1)

                    ' The date and time labels turn white on red to mark the reminder; nothing in
                    ' this file sets them back.
                    FrmPanel1.lblData.BackColor = Color.Red
                    FrmPanel1.lblOra.BackColor = Color.Red

                    FrmPanel1.lblData.ForeColor = Color.White
                    FrmPanel1.lblOra.ForeColor = Color.White

                ElseIf FrmPanel2.txtTesto.Text = messagi Then

                    CenterPostiIt(FrmPanel2)

                    FrmPanel2.lblData.BackColor = Color.Red
                    FrmPanel2.lblOra.BackColor = Color.Red

                    FrmPanel2.lblData.ForeColor = Color.White
                    FrmPanel2.lblOra.ForeColor = Color.White

                ElseIf FrmPanel3.txtTesto.Text = messagi Then

                    CenterPostiIt(FrmPanel3)

                    FrmPanel3.lblData.BackColor = Color.Red
                    FrmPanel3.lblOra.BackColor = Color.Red

                    FrmPanel3.lblData.ForeColor = Color.White
                    FrmPanel3.lblOra.ForeColor = Color.White

                ElseIf FrmPanel4.txtTesto.Text = messagi Then

                    CenterPostiIt(FrmPanel4)

                    FrmPanel4.lblData.BackColor = Color.Red
                    FrmPanel4.lblOra.BackColor = Color.Red

                    FrmPanel4.lblData.ForeColor = Color.White
                    FrmPanel4.lblOra.ForeColor = Color.White

                ElseIf FrmPanel5.txtTesto.Text = messagi Then

                    CenterPostiIt(FrmPanel5)

                    FrmPanel5.lblData.BackColor = Color.Red
                    FrmPanel5.lblOra.BackColor = Color.Red

                    FrmPanel5.lblData.ForeColor = Color.White
                    FrmPanel5.lblOra.ForeColor = Color.White

                ElseIf FrmPanel6.txtTesto.Text = messagi Then

                    CenterPostiIt(FrmPanel6)

                    FrmPanel6.lblData.BackColor = Color.Red
                    FrmPanel6.lblOra.BackColor = Color.Red

                    FrmPanel6.lblData.ForeColor = Color.White
                    FrmPanel6.lblOra.ForeColor = Color.White

                ElseIf FrmPanel7.txtTesto.Text = messagi Then

                    CenterPostiIt(FrmPanel7)

                    FrmPanel7.lblData.BackColor = Color.Red
                    FrmPanel7.lblOra.BackColor = Color.Red

                    FrmPanel7.lblData.ForeColor = Color.White
                    FrmPanel7.lblOra.ForeColor = Color.White

                ElseIf FrmPanel8.txtTesto.Text = messagi Then

                    CenterPostiIt(FrmPanel8)

                    FrmPanel8.lblData.BackColor = Color.Red
                    FrmPanel8.lblOra.BackColor = Color.Red

                    FrmPanel8.lblData.ForeColor = Color.White
                    FrmPanel8.lblOra.ForeColor = Color.White

                ElseIf FrmPanel9.txtTesto.Text = messagi Then

                    CenterPostiIt(FrmPanel9)

                    FrmPanel9.lblData.BackColor = Color.Red
                    FrmPanel9.lblOra.BackColor = Color.Red

                    FrmPanel9.lblData.ForeColor = Color.White
                    FrmPanel9.lblOra.ForeColor = Color.White


                End If

            Else

                'Nessuna forms è presente nella chiamata...

            End If

10:
        Next

        CodePosition = 64

        If My.Settings.PlaySound = True Then

            Dim VoiceAlert As Integer
            VoiceAlert = My.Settings.PlayMode


            ' Same sound choice as in LaunchPostiIt: PlayMode 1 plays SoundFile from the program
            ' folder, any other mode shows frmSuonoContinuo.
            If VoiceAlert = 1 Then  'Play sound from file

                Dim Player As SoundPlayer = Nothing
                Try


                    Player = New SoundPlayer(Application.StartupPath & "\" & My.Settings.SoundFile)
                    Player.Play()

                Catch ex As Exception

                Finally

                    Player.Dispose()

                End Try

            Else

                'Play voice from syntetc speech
                frmSuonoContinuo.Show()

            End If

        End If

    End Sub

    Private Shared Sub CenterPostiIt(ByVal form As Form)
        ' Integer division centers the form: a 1080-pixel-high primary screen and a 300-pixel note
        ' give Top = (1080 - 300) \ 2 = 390. Left uses Screen1Primary in the same way in place of
        ' the screen width.
        form.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - form.Height) \ 2
        form.Left = (Screen1Primary - form.Width) \ 2

    End Sub

#End Region

#Region " PERMANENT ALERT "

    Private Sub BW_ControlloPostitAttivi_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BW_ControlloPostitAttivi.DoWork


        ' Runs once from FrmMain_Load on the worker thread and touches only the databases, never
        ' forms. It first turns every column 8 value of 1 into 2, then archives and deletes
        ' finished rows.
        CodePosition = 65

        Dim Dbpath As String = LogPath & Dbname
        Dim DbTable As String = DbTablename

        Dim DbCon As OleDbConnection = Nothing
        Dim Dbdataadapter As OleDbDataAdapter = Nothing
        Dim Dbdataset As DataSet = Nothing
        Dim Dbdatatable As DataTable = Nothing
        Dim Dbcommandbuilder As OleDbCommandBuilder = Nothing


        Try
            DbCon = New OleDbConnection(AppProv & Dbpath)
            DbCon.Open()
            Dbdataadapter = New OleDbDataAdapter("SELECT * FROM " & DbTable, DbCon)
            Dbcommandbuilder = New OleDbCommandBuilder(Dbdataadapter)
            Dbdataset = New DataSet
            Dbdataset.Locale = System.Globalization.CultureInfo.InvariantCulture
            Dbdataadapter.FillSchema(Dbdataset, SchemaType.Source, DbTable)
            Dbdataadapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            Dbdataadapter.Fill(Dbdataset, DbTable)
            Dbdatatable = Dbdataset.Tables(DbTable)

            Dim row As DataRow
            For Each row In Dbdatatable.Rows

                ' After this pass no row holds 1, so rows that were 1 reach the archive test as 2
                ' and are kept; Timer_Alert later opens them as notes once their time passes.
                If CInt(row.ItemArray(8)) = 1 Then

                    row.BeginEdit()
                    'Set it off for drop the flag stop of last alert otherwhise was a porblem..
                    row(8) = 2
                    row.EndEdit()
                    Dbdataadapter.Update(Dbdataset, DbTable)

                End If

            Next


            ' Select() returns an array copy of the rows, so rows leaving the table when Update
            ' accepts their deletion do not disturb this loop.
            For Each row In Dbdatatable.Select()
                ' A row is archived when column 0 is later than column 1 or column 8 is 0.
                ' Example: a row Timer_Alert already fired holds 0 and is moved to the log
                ' database here on the next start.
                If CDate(row.ItemArray(0)) > CDate(row.ItemArray(1)) OrElse CInt(row.ItemArray(8)) = 0 Then

                    'Copio nel db delle stickies morte
                    CreateLogStickie(row)

                    'Cancello n riga FrmPanel1
                    row.BeginEdit()
                    ' Delete marks the row, and the Update right after sends one DELETE per row,
                    ' with a 50 ms pause before the next row.
                    row.Delete()
                    row.EndEdit()

                    Dbdataadapter.Update(Dbdataset, DbTable)

                    'Pausetta..
                    Threading.Thread.Sleep(50)

                End If

            Next


        Catch ex As Exception


            ' Errors are swallowed here, so a failure leaves the remaining rows for the next
            ' start.
            CodePosition = 66

        Finally


            DbCon.Close()
            If Not Dbdataadapter Is Nothing Then Dbdataadapter.Dispose()
            If Not Dbcommandbuilder Is Nothing Then Dbcommandbuilder.Dispose()
            If Not Dbdataset Is Nothing Then Dbdataset.Dispose()
            If Not Dbdatatable Is Nothing Then Dbdatatable.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Copies columns 0 to 10 into the table of the same name in the log database, so that table
    ''' needs at least 11 columns in the same order. An error is passed on to the caller, which
    ''' then stops before deleting the source row.
    ''' </summary>
    Private Shared Sub CreateLogStickie(ByVal Row As DataRow)


        CodePosition = 67

        ' Same load pattern as the other database handlers, but on DbnameLogs, using the same
        ' table name DbTablename.
        Dim Dbpath As String = LogPath & DbnameLogs

        Dim DbTable As String = DbTablename


        Dim DbCon As OleDbConnection = Nothing
        Dim Dbdataadapter As OleDbDataAdapter = Nothing
        Dim Dbdataset As DataSet = Nothing
        Dim Dbdatatable As DataTable = Nothing
        Dim Dbcommandbuilder As OleDbCommandBuilder = Nothing


        Try
            DbCon = New OleDbConnection(AppProv & Dbpath)
            DbCon.Open()
            Dbdataadapter = New OleDbDataAdapter("SELECT * FROM " & DbTable, DbCon)
            Dbcommandbuilder = New OleDbCommandBuilder(Dbdataadapter)
            Dbdataset = New DataSet
            Dbdataset.Locale = System.Globalization.CultureInfo.InvariantCulture
            Dbdataadapter.FillSchema(Dbdataset, SchemaType.Source, DbTable)
            Dbdataadapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            Dbdataadapter.Fill(Dbdataset, DbTable)
            Dbdatatable = Dbdataset.Tables(DbTable)

            ' NewRow takes the log table's schema; columns are copied by position, not by name.
            Dim row_ As DataRow = Dbdatatable.NewRow()
            row_(0) = Row(0)
            row_(1) = Row(1)
            row_(2) = Row(2)
            row_(3) = Row(3)
            row_(4) = Row(4)
            row_(5) = Row(5)
            row_(6) = Row(6)
            row_(7) = Row(7)
            row_(8) = Row(8)
            row_(9) = Row(9)
            row_(10) = Row(10)

            'Aggiungo riga FrmPanel1
            Dbdatatable.Rows.Add(row_)
            Dbdataadapter.Update(Dbdataset, DbTable)

        Catch ex As Exception
            CodePosition = 68
            ' Throw without an argument passes the same exception on to
            ' BW_ControlloPostitAttivi_DoWork after CodePosition is set, and Finally still closes
            ' this connection.
            Throw

        Finally
            DbCon.Close()
            If Not Dbdataadapter Is Nothing Then Dbdataadapter.Dispose()
            If Not Dbcommandbuilder Is Nothing Then Dbcommandbuilder.Dispose()
            If Not Dbdataset Is Nothing Then Dbdataset.Dispose()
            If Not Dbdatatable Is Nothing Then Dbdatatable.Dispose()

        End Try

    End Sub


#End Region

#Region " BackgroundWorker BUSINESS LOGIC "

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        CodePosition = 69

        'OK: enabled
        If OnlyMainFormOpen() Then
            ' Languages and date format are enabled only when exactly one form is open, and
            ' disabled as soon as any other form is open.
            LanguagesToolStripMenuItem.Enabled = True
            DateFormatToolStripMenuItem.Enabled = True
        Else
            'No: disabled
            LanguagesToolStripMenuItem.Enabled = False
            DateFormatToolStripMenuItem.Enabled = False
        End If

        'Qui gestico le scorciatoie, presence e unicià questo perche' dopo l'applicazione della scorciatoia
        'qstta e' un app di profondità

        If My.Settings.SCutsEnabled = True Then

            'Calendar
            If My.Settings.KeyCalendar <> ResStrings.Letter11 Then
                ' Each menu item shows its shortcut text only when the setting differs from
                ' Letter11; a setting equal to Letter11 leaves the item's earlier display text in
                ' place, and nothing is updated while SCutsEnabled is False.
                QuarterlyCalendarToolStripMenuItem.ShortcutKeyDisplayString = My.Settings.KeyCalendar
            End If

            'Post-it
            If My.Settings.KeyLancia <> ResStrings.Letter11 Then
                LanciaToolStripMenuItem.ShortcutKeyDisplayString = My.Settings.KeyLancia
            End If

            'Show Attivi
            If My.Settings.KeyShowActive <> ResStrings.Letter11 Then
                ShowActivePostitListToolStripMenuItem.ShortcutKeyDisplayString = My.Settings.KeyShowActive
            End If

            'Show Old
            If My.Settings.KeyShowOld <> ResStrings.Letter11 Then
                ShowOldToolStripMenuItem.ShortcutKeyDisplayString = My.Settings.KeyShowOld
            End If

            'ShowShorcutsPanel
            If My.Settings.KeyShowShortCuts <> ResStrings.Letter11 Then
                ShortCutsToolStripMenuItem.ShortcutKeyDisplayString = My.Settings.KeyShowShortCuts
            End If

        End If


    End Sub

#End Region

#Region "Context Menu Items "

    Private Sub VisualizzaPostitAttiviToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowActivePostitListToolStripMenuItem.Click


        'Posto e apro che sono previsti
        CodePosition = 70

        ' Same show-or-bring-forward logic as the KeyShowActive case in CheckKeys1_KeyUp.
        If FrmListN.Visible = False Then
            FrmListN.Show()
        Else
            'Porto in primo piano per caso sia stato schiacciato da qualche post-it
            Globals.BringToFront(FrmListN.Handle)
        End If

    End Sub

    Private Sub VisualizzaStickyStickiesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowOldToolStripMenuItem.Click


        'Posto e apro
        CodePosition = 71

        If FrmListO.Visible = False Then
            FrmListO.Show()
        Else
            'Porto in primo piano per caso sia stato schiacciato da qualche post-it
            Globals.BringToFront(FrmListO.Handle)
        End If

    End Sub

    Private Sub ScorciatorieToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShortCutsToolStripMenuItem.Click


        'Posto e apro
        CodePosition = 72

        If FrmShort.Visible = False Then
            FrmShort.Show()
        Else
            'Porto in primo piano per caso sia stato schiacciato da qualche post-it
            Globals.BringToFront(FrmShort.Handle)
        End If

    End Sub


    Private Sub ImpostazioneSuoniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoundSettingsToolStripMenuItem.Click

        CodePosition = 73
        If FrmSounds.Visible = False Then
            FrmSounds.Show()
        Else
            Globals.BringToFront(FrmSounds.Handle)

        End If

    End Sub

    Private Sub btnMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoToolStripMenuItem.Click

        CodePosition = 74

        If FrmInfo.Visible = False Then
            FrmInfo.Show()
        Else
            Globals.BringToFront(FrmInfo.Handle)
        End If

    End Sub

    Private Sub RegisterToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem1.Click

        CodePosition = 75

        ' The help file is picked from the first two letters of Lang: it uses Letter13, fr
        ' Letter14 and anything else Letter12, each under the program folder and opened at topic
        ' Letter16.
        Select Case My.Settings.Lang.Substring(0, 2)

            Case "it"
                Help.ShowHelp(Me, Application.StartupPath & ResStrings.Letter13, HelpNavigator.Topic, ResStrings.Letter16)

            Case "fr"

                Help.ShowHelp(Me, Application.StartupPath & ResStrings.Letter14, HelpNavigator.Topic, ResStrings.Letter16)

            Case Else

                Help.ShowHelp(Me, Application.StartupPath & ResStrings.Letter12, HelpNavigator.Topic, ResStrings.Letter16)

        End Select

    End Sub

#End Region

#Region "CheckPermissions"

    Private Shared Function CheckFiles() As Boolean


        'Controlla la presenza dei files critici e se presenti di diritti di scrittura.


        CodePosition = 76

        ' Sixteen names at indexes 0 to 15: the first twelve must sit in the program folder, the
        ' last four (Dbname, DbnameLogs, ImportStz and ShortcFile) under LogPath. The two loops
        ' below depend on this split at index 12.
        Dim Sysfiles() As String = New String(15) {"\Al16x16.png", "\AI32x32.ico", "\alertpg.JPG", "\alert002.wav", "\am.JPG", "\alerttext.JPG", "\gp.JPG", "\input.JPG", "\Sound.ico", "\save.JPG", "\save2.JPG", "\save3.jpg", Dbname, DbnameLogs, ImportStz, "\" & ShortcFile}              '32x32

        'Controlla che esistano tutti...

        Dim ind As Integer
        For ind = 0 To 11


            ' Only existence is tested; the first missing file shows its name and ends the check
            ' with False, so later missing files are not reported in the same run.
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\" & Sysfiles(ind)) = False Then

                FrmError.PictureBox1.Image = SystemIcons.Exclamation.ToBitmap()
                FrmError.lblErrorText.Text = ResStrings.AlertF00 & Sysfiles(ind)
                FrmError.ShowDialog()

                Return False

            End If

        Next


        'Controlla solo la presenza delle risorse sul documenti & settings
        'I suoni sistema me ne sbatto che siano modificabili. Sono un sistema di questo software non dell'utente
        'su questi ultimi dobbiamo essere sicuri di poter scrivere e cancellare

        Dim iw As Integer
        For iw = 12 To Sysfiles.Length - 1

            ' LogPath is joined to each name the same way the database handlers build LogPath &
            ' Dbname, so both agree on the file path.
            If My.Computer.FileSystem.FileExists(LogPath & Sysfiles(iw)) = False Then

                FrmError.PictureBox1.Image = SystemIcons.Exclamation.ToBitmap()
                FrmError.lblErrorText.Text = ResStrings.AlertF00 & Sysfiles(iw)
                FrmError.ShowDialog()

                Return False

            End If

        Next


        Return True


    End Function


#End Region

#Region " VERSIONING WEB "


    Private Sub BW1_WebCheck(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BW1.DoWork

        ' Runs on the worker thread: requests ResStrings.AlertWebv and stores the whole response
        ' text in WebData for the completion handler.
        CodePosition = 81

        Try
            'This code will create a Http request to the weburl.
            'The weburl should be a file containing only the current version.

            Dim request As WebRequest = WebRequest.Create(ResStrings.AlertWebv)
            Dim httpresponse As WebResponse = request.GetResponse
            Using stream As Stream = httpresponse.GetResponseStream
                'The current version is put into a string.

                Dim streamreader As New StreamReader(stream)

                WebData = streamreader.ReadToEnd

            End Using

        Catch ex As Exception
            'There will be some exception if the web is not reachable.
            'I just set the data to null if any error happends.

            CodePosition = 82

            ' Any failure, such as no network, leaves WebData Nothing, which the completion
            ' handler skips.
            WebData = Nothing

        End Try

    End Sub

    Private Sub BW1_WebCheckCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BW1.RunWorkerCompleted


        CodePosition = 83

        ' In Visual Basic a String compared with Nothing is compared as an empty string, so an
        ' empty response is skipped as well as a failed one.
        If WebData <> Nothing Then

            'Ottengo la versione del prodotto Attuale immagazzinata per questa applicazione
            Dim FileVersion As Integer = CInt(Application.ProductVersion.Replace(ResStrings.Letter18, String.Empty))
            'Mi faccio il valore del file remoto
            Dim WebVersion As Integer

            ' Both sides are integers, the local one after removing Letter18 from ProductVersion.
            ' A remote file that holds anything but an integer is skipped. For example, a local
            ' 1234 against a remote 1235 shows FrmUnlimited.
            If Integer.TryParse(WebData.Trim, WebVersion) AndAlso WebVersion > FileVersion Then

                ' OK from FrmUnlimited closes FrmMain; any other result disposes FrmUnlimited and
                ' the program carries on.
                FrmUnlimited.ShowDialog()

                If FrmUnlimited.DialogResult = DialogResult.OK Then
                    Me.Close()
                Else
                    FrmUnlimited.Dispose()

                End If

            End If

        End If

    End Sub

#End Region

    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click

        CodePosition = 84

        'Cambia e registra l'impostazione il file di configurazione
        'Chek condition Choice changed

        If My.Settings.Lang.Substring(0, 2) = "it" OrElse My.Settings.Lang.Substring(0, 2) = "fr" Then

            ' English is set only when Lang starts with it or fr; the three items are then checked
            ' to match, LetterEN is saved and SetApp reapplies the texts.
            EnglishToolStripMenuItem.Checked = True
            FrenchToolStripMenuItem.Checked = False
            ItalianToolStripMenuItem.Checked = False

            'Cambia nell'file di configurazione ( Nome Data Label)
            My.Settings.Lang = ResStrings.LetterEN
            My.Settings.Save()

            SetApp()

        End If

    End Sub

    Private Sub FrenchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrenchToolStripMenuItem.Click

        CodePosition = 85

        'Cambia e registra l'impostazione il file di configurazione
        'Chek condition Choice changed 
        If My.Settings.Lang.Substring(0, 2) <> "fr" Then

            ' French applies whenever Lang does not start with fr, so a click on the already
            ' checked item does nothing.
            EnglishToolStripMenuItem.Checked = False
            FrenchToolStripMenuItem.Checked = True
            ItalianToolStripMenuItem.Checked = False

            'Cambia nell'file di configurazione ( Nome Data Label)
            My.Settings.Lang = "fr"
            My.Settings.Save()

            SetApp()

        End If

    End Sub

    Private Sub ItalianToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItalianToolStripMenuItem.Click

        CodePosition = 86

        'Cambia e registra l'impostazione il file di configurazione
        'Chek condition Choice changed 
        If My.Settings.Lang.Substring(0, 2) <> "it" Then

            ' Italian follows the same rule as French, acting only when Lang does not start with
            ' it.
            EnglishToolStripMenuItem.Checked = False
            FrenchToolStripMenuItem.Checked = False
            ItalianToolStripMenuItem.Checked = True

            'Cambia nell'file di configurazione ( Nome Data Label)
            My.Settings.Lang = "it"
            My.Settings.Save()

            SetApp()

        End If

    End Sub


    Private Sub SetApp()

        CodePosition = 87

        ' Only CurrentUICulture of the calling thread changes, which selects the resource set; the
        ' CultureInfo constructor throws for a name it does not know.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.Lang)

        'Main Frame
        'Set resource manager and culture
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))

        'Apply culture
        resources.ApplyResources(Me, "$this", System.Threading.Thread.CurrentThread.CurrentUICulture)

        'apply to all controls of FrmMain
        Dim lc As Control
        Dim lcm As ToolStripItem

        For Each lcm In ContextMenuStrip1.Items
            ' ComponentResourceManager applies by name: each top-level menu item, and the
            ' drop-down items of the three submenus named here, get the localized properties
            ' stored for FrmMain. Items of any other submenu keep their text.
            resources.ApplyResources(lcm, lcm.Name, System.Threading.Thread.CurrentThread.CurrentUICulture)

            If lcm.Name = "LanguagesToolStripMenuItem" Then

                For Each lcm2 As ToolStripItem In LanguagesToolStripMenuItem.DropDownItems
                    resources.ApplyResources(lcm2, lcm2.Name, System.Threading.Thread.CurrentThread.CurrentUICulture)
                Next

            ElseIf lcm.Name = "RunAtWindowsToolStripMenuItem" Then

                For Each lcm2 As ToolStripItem In RunAtWindowsToolStripMenuItem.DropDownItems
                    resources.ApplyResources(lcm2, lcm2.Name, System.Threading.Thread.CurrentThread.CurrentUICulture)
                Next

            ElseIf lcm.Name = "DateFormatToolStripMenuItem" Then

                For Each lcm2 As ToolStripItem In DateFormatToolStripMenuItem.DropDownItems
                    resources.ApplyResources(lcm2, lcm2.Name, System.Threading.Thread.CurrentThread.CurrentUICulture)
                Next


            End If


        Next


        'FrmColor
        resources = New System.ComponentModel.ComponentResourceManager(GetType(FrmColor))

        'Apply culture
        resources.ApplyResources(FrmColor, "$this", System.Threading.Thread.CurrentThread.CurrentUICulture)

        'apply to all controls of FrmColor
        For Each lc In FrmColor.Controls
            ' Only direct children of FrmColor and FrmFont are localized; referencing these
            ' default instances creates them if they do not exist yet.
            resources.ApplyResources(lc, lc.Name, System.Threading.Thread.CurrentThread.CurrentUICulture)
        Next

        'FrmFont
        resources = New System.ComponentModel.ComponentResourceManager(GetType(FrmFont))

        'Apply culture
        resources.ApplyResources(FrmFont, "$this", System.Threading.Thread.CurrentThread.CurrentUICulture)

        'apply to all controls of FrmFont
        For Each lc In FrmFont.Controls
            resources.ApplyResources(lc, lc.Name, System.Threading.Thread.CurrentThread.CurrentUICulture)
        Next


    End Sub


    Private Shared Function OnlyMainFormOpen() As Boolean

        CodePosition = 88

        ' True when OpenForms holds exactly one form; any second open form, note or list, gives
        ' False.
        If My.Application.OpenForms.Count = 1 Then
            Return True
        Else
            Return False
        End If

    End Function

#Region " Quarterly Calendar "

    Private Sub QuarterlyCalendarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuarterlyCalendarToolStripMenuItem.Click

        CodePosition = 89

        If FrmCalendar.Visible = False Then

            Dim ci As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture



            FrmCalendar.Show()


            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(ci.Name)


        Else

            Globals.BringToFront(FrmCalendar.Handle)
        End If

    End Sub


    Private Sub RecourrencesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecourrencesToolStripMenuItem.Click

        CodePosition = 90

        If FrmRecurrences.Visible = False Then

            Dim ci As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

            FrmRecurrences.Show()


            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(ci.Name)

        Else

            Globals.BringToFront(FrmRecurrences.Handle)

        End If

    End Sub

#End Region

#Region " Rubric "

    Private Sub Timer_Notify_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer_Notify.Elapsed

        ' Reads the ImportStz database and lists rows whose column 1 anniversary falls within the
        ' NotifyDays2 to NotifyDays window from today, all shown together in one FrmError.
        CodePosition = 91

        'evita di stressare il db attivato subito dopo la lancio

        Dim Dbpath As String = LogPath & ImportStz
        ' DbTablename is used here as well, so the ImportStz database must hold a table of that
        ' name.
        Dim DbTable As String = DbTablename

        Dim DbCon As OleDbConnection = Nothing
        Dim Dbdataadapter As OleDbDataAdapter = Nothing
        Dim Dbdataset As DataSet = Nothing
        Dim Dbdatatable As DataTable = Nothing
        Dim Dbcommandbuilder As OleDbCommandBuilder = Nothing


        Try
            DbCon = New OleDbConnection(AppProv & Dbpath)
            DbCon.Open()
            Dbdataadapter = New OleDbDataAdapter("SELECT * FROM " & DbTable, DbCon)
            Dbcommandbuilder = New OleDbCommandBuilder(Dbdataadapter)
            Dbdataset = New DataSet
            Dbdataset.Locale = System.Globalization.CultureInfo.InvariantCulture
            Dbdataadapter.FillSchema(Dbdataset, SchemaType.Source, DbTable)
            Dbdataadapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            Dbdataadapter.Fill(Dbdataset, DbTable)
            Dbdatatable = Dbdataset.Tables(DbTable)

            Dim rowdb As DataRow = Nothing
            Dim Alerts As String = Nothing
            Dim increment As Date
            Dim Conta As Integer = 0

            For Each rowdb In Dbdatatable.Rows

                'Recupero la data con l'anno corrente
                increment = CDate(rowdb.ItemArray(1))

                'Evito ancora quando l'anno scandiglia da final a iniziale. hahahaahaha
                If Now.Month = 12 AndAlso increment.Month = 1 Then

                    ' Dates are projected to the current year with one wrap: in December a January
                    ' entry moves to next year, so on 28 December an entry for 3 January is 6 days
                    ' away rather than in the past.
                    increment = New Date(Now.Year + 1, increment.Month, increment.Day)

                Else

                    ' The day is clamped to the month's length, so a 29 February entry becomes 28
                    ' February in a non-leap year instead of throwing.
                    increment = New Date(Now.Year, increment.Month, Math.Min(increment.Day, Date.DaysInMonth(Now.Year, increment.Month)))

                End If

                ' Only rows whose column 3 equals 1 are considered.
                If CInt(rowdb.ItemArray(3)) = 1 Then

                    'Check range date in now-Settings.X-Now+Settings.X 
                    If increment.Date >= Now.Date Then

                        ' Past anniversaries are excluded. Example: with NotifyDays2 at 0 and
                        ' NotifyDays at 7, an entry 5 days ahead is listed and one 8 days ahead is
                        ' not.
                        Dim ti As TimeSpan = increment.Date - Now.Date

                        Dim dif As Integer = ti.Days

                        'Range minore di alert days calc SLOW
                        If dif >= My.Settings.NotifyDays2 AndAlso dif <= My.Settings.NotifyDays Then

                            Conta += 1
                            ' Each line is a running number, LetterPoint, the original column 1
                            ' date written with FormatoDate and InvariantCulture, LetterP, the
                            ' column 2 text and LetterCarReturn.
                            Alerts &= Conta.ToString(System.Globalization.CultureInfo.CurrentCulture) & ResStrings.LetterPoint & CDate(rowdb.ItemArray(1)).ToString(My.Settings.FormatoDate, System.Globalization.CultureInfo.InvariantCulture) & ResStrings.LetterP & rowdb.ItemArray(2).ToString & ResStrings.LetterCarReturn


                        End If

                    End If

                End If

            Next

            'VIsualizza in base al valore di conta o un singolo alert o tutti quelli individuati
            If Alerts IsNot Nothing Then


                ' The list appears only when at least one row matched, through Show rather than
                ' ShowDialog, so the timer handler returns without waiting for it.
                FrmError.PictureBox1.Image = SystemIcons.Information.ToBitmap()
                FrmError.lblErrorText.Text = ResStrings.Letter01 & ResStrings.Letter22 & Alerts
                FrmError.Show()
            End If
            Alerts = Nothing


        Catch ex As Exception

            ' Errors are swallowed; only CodePosition records that this Catch ran.
            CodePosition = 92

        Finally


            DbCon.Close()
            If Not Dbdataadapter Is Nothing Then Dbdataadapter.Dispose()
            If Not Dbcommandbuilder Is Nothing Then Dbcommandbuilder.Dispose()
            If Not Dbdataset Is Nothing Then Dbdataset.Dispose()
            If Not Dbdatatable Is Nothing Then Dbdatatable.Dispose()

        End Try

    End Sub

    Private Sub Timer_AggiornaLista_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer_AggiornaLista.Elapsed

        ' Timer_Alert starts this timer after it changes a row while FrmListN is visible; the grid
        ' reloads on a tick only while FrmListN is still visible.
        If FrmListN.Visible = True Then
            FrmListN.CaricaGriglia()
        End If

    End Sub


#End Region


#Region " Help "

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click

        CodePosition = 93

        ' Same file choice as the registration item, opened at topic Letter17.
        Select Case My.Settings.Lang.Substring(0, 2)
            Case "it"
                Help.ShowHelp(Me, Application.StartupPath & ResStrings.Letter13, HelpNavigator.Topic, ResStrings.Letter17)

            Case "fr"

                Help.ShowHelp(Me, Application.StartupPath & ResStrings.Letter14, HelpNavigator.Topic, ResStrings.Letter17)

            Case Else
                Help.ShowHelp(Me, Application.StartupPath & ResStrings.Letter12, HelpNavigator.Topic, ResStrings.Letter17)

        End Select

    End Sub

#End Region

#Region " Rubrica "

    Private Sub RubricToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RubricToolStripMenuItem.Click

        If FrmRubrica.Visible = False Then

            FrmRubrica.Show()

        Else

            Globals.BringToFront(FrmRubrica.Handle)
        End If


    End Sub

#End Region

#Region " Start With Windows "

    Private Sub EnabledToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnabledToolStripMenuItem.Click

        CodePosition = 80

        ' Clicked while already enabled, it changes nothing.
        If EnabledToolStripMenuItem.Checked = False Then

            EnabledToolStripMenuItem.Checked = True
            DisabledToolStripMenuItem.Checked = False

            Dim value As Object = Nothing
            ' REG_EXE_STARTUP_KEY is read through Registry.GetValue, which needs the full key name
            ' with its hive, while the write goes through CurrentUser.OpenSubKey with
            ' REG_EXE_STARTUP_KEY2; both must name the same key for the check and the write to
            ' agree.
            value = My.Computer.Registry.GetValue(REG_EXE_STARTUP_KEY, Application.ProductName, Nothing)

            If value Is Nothing Then

                'NO Start With Windows Systems
                RunAtWindowsToolStripMenuItem.Checked = True
                ' The value stores ExecutablePath under ProductName; a value already present is
                ' left as it is, whatever path it holds.
                My.Computer.Registry.CurrentUser.OpenSubKey(REG_EXE_STARTUP_KEY2, True).SetValue(Application.ProductName, Application.ExecutablePath)

            End If


        End If

    End Sub

#End Region

    Private Sub DisabledToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisabledToolStripMenuItem.Click

        CodePosition = 81

        ' Clicked while already disabled, it changes nothing.
        If EnabledToolStripMenuItem.Checked = True Then


            EnabledToolStripMenuItem.Checked = False
            DisabledToolStripMenuItem.Checked = True

            Dim value As Object = Nothing
            value = My.Computer.Registry.GetValue(REG_EXE_STARTUP_KEY, Application.ProductName, Nothing)

            ' DeleteValue with False does not throw when the value is already gone.
            If Not value Is Nothing Then My.Computer.Registry.CurrentUser.OpenSubKey(REG_EXE_STARTUP_KEY2, True).DeleteValue(Application.ProductName, False)

        End If

    End Sub

#Region " Choices for write date "

    ''' <summary>
    ''' Each of the nine handlers here stores one FormatoDate value, saves it, sets gbl_DateFormat
    ''' to the pattern FrmMain_Load maps that value to, and checks its own item while clearing the
    ''' other eight, so Load and these handlers must change together.
    ''' </summary>
    Private Sub DdmmyyyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DdmmyyyToolStripMenuItem.Click


        My.Settings.FormatoDate = "dd/MM/yyyy"
        My.Settings.Save()

        gbl_DateFormat = "dd/MM/yyyy H:mm:ss"

        DdmmyyyToolStripMenuItem.Checked = True
        MmddyyyToolStripMenuItem.Checked = False
        YyymmddToolStripMenuItem.Checked = False
        DdmmyyyToolStripMenuItem1.Checked = False
        MmddyyyToolStripMenuItem1.Checked = False
        YyymmddToolStripMenuItem1.Checked = False
        DdmmyyyToolStripMenuItem2.Checked = False
        MmddyyyToolStripMenuItem2.Checked = False
        YyymmddToolStripMenuItem2.Checked = False


    End Sub

    Private Sub MmddyyyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MmddyyyToolStripMenuItem.Click

        My.Settings.FormatoDate = "MM/dd/yyyy"
        My.Settings.Save()

        gbl_DateFormat = "dd/MM/yyyy H:mm:ss"

        DdmmyyyToolStripMenuItem.Checked = False
        MmddyyyToolStripMenuItem.Checked = True
        YyymmddToolStripMenuItem.Checked = False
        DdmmyyyToolStripMenuItem1.Checked = False
        MmddyyyToolStripMenuItem1.Checked = False
        YyymmddToolStripMenuItem1.Checked = False
        DdmmyyyToolStripMenuItem2.Checked = False
        MmddyyyToolStripMenuItem2.Checked = False
        YyymmddToolStripMenuItem2.Checked = False

    End Sub

    Private Sub YyymmddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YyymmddToolStripMenuItem.Click

        My.Settings.FormatoDate = "yyyy/MM/dd"
        My.Settings.Save()

        gbl_DateFormat = "dd/MM/yyyy H:mm:ss"

        DdmmyyyToolStripMenuItem.Checked = False
        MmddyyyToolStripMenuItem.Checked = False
        YyymmddToolStripMenuItem.Checked = True
        DdmmyyyToolStripMenuItem1.Checked = False
        MmddyyyToolStripMenuItem1.Checked = False
        YyymmddToolStripMenuItem1.Checked = False
        DdmmyyyToolStripMenuItem2.Checked = False
        MmddyyyToolStripMenuItem2.Checked = False
        YyymmddToolStripMenuItem2.Checked = False

    End Sub

    ''' <summary>
    ''' The three H.mm formats all set gbl_DateFormat to dd/MM/yyyy H.mm, as FrmMain_Load does for
    ''' them.
    ''' </summary>
    Private Sub DdmmyyyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DdmmyyyToolStripMenuItem1.Click

        My.Settings.FormatoDate = "dd/MM/yyyy H.mm"
        My.Settings.Save()

        gbl_DateFormat = "dd/MM/yyyy H.mm"

        DdmmyyyToolStripMenuItem.Checked = False
        MmddyyyToolStripMenuItem.Checked = False
        YyymmddToolStripMenuItem.Checked = False
        DdmmyyyToolStripMenuItem1.Checked = True
        MmddyyyToolStripMenuItem1.Checked = False
        YyymmddToolStripMenuItem1.Checked = False
        DdmmyyyToolStripMenuItem2.Checked = False
        MmddyyyToolStripMenuItem2.Checked = False
        YyymmddToolStripMenuItem2.Checked = False

    End Sub

    Private Sub MmddyyyToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MmddyyyToolStripMenuItem1.Click

        My.Settings.FormatoDate = "MM/dd/yyyy H.mm"
        My.Settings.Save()

        gbl_DateFormat = "dd/MM/yyyy H.mm"

        DdmmyyyToolStripMenuItem.Checked = False
        MmddyyyToolStripMenuItem.Checked = False
        YyymmddToolStripMenuItem.Checked = False
        DdmmyyyToolStripMenuItem1.Checked = False
        MmddyyyToolStripMenuItem1.Checked = True
        YyymmddToolStripMenuItem1.Checked = False
        DdmmyyyToolStripMenuItem2.Checked = False
        MmddyyyToolStripMenuItem2.Checked = False
        YyymmddToolStripMenuItem2.Checked = False

    End Sub

    Private Sub YyymmddToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YyymmddToolStripMenuItem1.Click

        My.Settings.FormatoDate = "yyyy/MM/dd H.mm"
        My.Settings.Save()

        gbl_DateFormat = "dd/MM/yyyy H.mm"

        DdmmyyyToolStripMenuItem.Checked = False
        MmddyyyToolStripMenuItem.Checked = False
        YyymmddToolStripMenuItem.Checked = False
        DdmmyyyToolStripMenuItem1.Checked = False
        MmddyyyToolStripMenuItem1.Checked = False
        YyymmddToolStripMenuItem1.Checked = True
        DdmmyyyToolStripMenuItem2.Checked = False
        MmddyyyToolStripMenuItem2.Checked = False
        YyymmddToolStripMenuItem2.Checked = False


    End Sub

    ''' <summary>
    ''' The last three formats all set gbl_DateFormat to yyyy/dd/MM, matching FrmMain_Load.
    ''' </summary>
    Private Sub DdmmyyyToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DdmmyyyToolStripMenuItem2.Click


        My.Settings.FormatoDate = "yyyy/dd/MM"
        My.Settings.Save()

        gbl_DateFormat = "yyyy/dd/MM"

        DdmmyyyToolStripMenuItem.Checked = False
        MmddyyyToolStripMenuItem.Checked = False
        YyymmddToolStripMenuItem.Checked = False
        DdmmyyyToolStripMenuItem1.Checked = False
        MmddyyyToolStripMenuItem1.Checked = False
        YyymmddToolStripMenuItem1.Checked = False
        DdmmyyyToolStripMenuItem2.Checked = True
        MmddyyyToolStripMenuItem2.Checked = False
        YyymmddToolStripMenuItem2.Checked = False


    End Sub

    Private Sub MmddyyyToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MmddyyyToolStripMenuItem2.Click

        My.Settings.FormatoDate = "MM/yyyy/dd"
        My.Settings.Save()

        gbl_DateFormat = "yyyy/dd/MM"

        DdmmyyyToolStripMenuItem.Checked = False
        MmddyyyToolStripMenuItem.Checked = False
        YyymmddToolStripMenuItem.Checked = False
        DdmmyyyToolStripMenuItem1.Checked = False
        MmddyyyToolStripMenuItem1.Checked = False
        YyymmddToolStripMenuItem1.Checked = False
        DdmmyyyToolStripMenuItem2.Checked = False
        MmddyyyToolStripMenuItem2.Checked = True
        YyymmddToolStripMenuItem2.Checked = False


    End Sub

    Private Sub YyymmddToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YyymmddToolStripMenuItem2.Click

        My.Settings.FormatoDate = "dd/yyyy/MM"
        My.Settings.Save()

        gbl_DateFormat = "yyyy/dd/MM"

        DdmmyyyToolStripMenuItem.Checked = False
        MmddyyyToolStripMenuItem.Checked = False
        YyymmddToolStripMenuItem.Checked = False
        DdmmyyyToolStripMenuItem1.Checked = False
        MmddyyyToolStripMenuItem1.Checked = False
        YyymmddToolStripMenuItem1.Checked = False
        DdmmyyyToolStripMenuItem2.Checked = False
        MmddyyyToolStripMenuItem2.Checked = False
        YyymmddToolStripMenuItem2.Checked = True


    End Sub

#End Region

End Class
