''' <summary>
''' Lets the user choose whether an alarm sound plays, pick one of two play modes and pick one of
''' four alarm WAV files, all kept in My.Settings. Load copies the saved values onto the check box
''' and option buttons. OK copies them back and saves them, while Annulla closes without writing
''' anything. The test button plays the chosen file from the startup folder, and Help opens a help
''' file in the user's language.
''' </summary>
Public Class FrmSounds

    Private Sub FrmSounds_Load(sender As Object, e As EventArgs) Handles Me.Load
        CodePosition = 300
        Me.Icon = My.Resources.Icona1
        Me.chkPlaySound.Checked = My.Settings.PlaySound
        ' Any PlayMode other than 1, including the 2 that btnOk writes, selects the second option,
        ' so both modes survive a save and reload.
        Select Case My.Settings.PlayMode
            Case 1
                Me.optPlay1.Checked = True
            Case Else
                Me.optPlay2.Checked = True
        End Select

        ' A SoundFile that is not one of the four known names falls back to the first alarm.
        Select Case My.Settings.SoundFile
            Case "Alarm01.wav"
                Me.optSnd1.Checked = True
            Case "Alarm02.wav"
                Me.optSnd2.Checked = True
            Case "Alarm03.wav"
                Me.OptSnd3.Checked = True
            Case "Alarm04.wav"
                Me.OptSnd4.Checked = True
            Case Else
                Me.optSnd1.Checked = True
        End Select

        Me.btnAnnulla.Select()
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        'draw single border
        Dim rect As Rectangle
        rect.X = 0
        rect.Y = 0
        ' The rectangle covers the whole panel, so DrawBorder draws a one-pixel dark grey line
        ' along its outer edge.
        rect.Width = Me.Panel1.Width
        rect.Height = Me.Panel1.Height
        ControlPaint.DrawBorder(e.Graphics, rect, Color.DarkGray, ButtonBorderStyle.Solid)
    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint
        'draw single border
        Dim rect As Rectangle
        rect.X = 0
        rect.Y = 0
        rect.Width = Me.Panel2.Width
        rect.Height = Me.Panel2.Height
        ControlPaint.DrawBorder(e.Graphics, rect, Color.DarkGray, ButtonBorderStyle.Solid)
    End Sub

    ''' <summary>
    ''' Changes are discarded here because settings are written only in btnOk_Click.
    ''' </summary>
    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        Me.Close()
    End Sub

    Private Sub btnTestSound_Click(sender As Object, e As EventArgs) Handles btnTestSound.Click
        CodePosition = 301
        Dim sSoundFile As String = String.Empty
        ' Files are looked up directly in the startup folder. If the file is missing, sSoundFile
        ' stays empty and the click does nothing, with no message.
        If Me.optSnd1.Checked Then
            If System.IO.File.Exists(Application.StartupPath & "\Alarm01.wav") = True Then
                sSoundFile = Application.StartupPath & "\Alarm01.wav"
            End If
        ElseIf Me.optSnd2.Checked Then
            If System.IO.File.Exists(Application.StartupPath & "\Alarm02.wav") = True Then
                sSoundFile = Application.StartupPath & "\Alarm02.wav"
            End If
        ElseIf Me.OptSnd3.Checked Then
            If System.IO.File.Exists(Application.StartupPath & "\Alarm03.wav") = True Then
                sSoundFile = Application.StartupPath & "\Alarm03.wav"
            End If
        Else
            If System.IO.File.Exists(Application.StartupPath & "\Alarm04.wav") = True Then
                sSoundFile = Application.StartupPath & "\Alarm04.wav"
            End If
        End If

        If sSoundFile <> String.Empty Then
            Try
                Using player As New System.Media.SoundPlayer(sSoundFile)
                    player.Play()
                End Using
            Catch ex As Exception
                FrmError.PictureBox1.Image = SystemIcons.Exclamation.ToBitmap
                FrmError.lblErrorText.Text = ex.Message.ToString
                FrmError.ShowDialog()
                FrmError.Dispose()
            End Try
        End If
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        CodePosition = 306
        ' Only the first two characters of Lang pick the help folder. Any code other than "it" or
        ' "fr" gets the English file, and every language opens the same topic.
        Dim LangValue As String = My.Settings.Lang.Substring(0, 2)
        If LangValue = "it" Then
            Help.ShowHelp(Me, Application.StartupPath & "\guida\it\Help.chm", HelpNavigator.Topic, "FrmHelp.htm")
        ElseIf LangValue = "fr" Then
            Help.ShowHelp(Me, Application.StartupPath & "\guida\fr\Help.chm", HelpNavigator.Topic, "FrmHelp.htm")
        Else
            Help.ShowHelp(Me, Application.StartupPath & "\guida\en\Help.chm", HelpNavigator.Topic, "FrmHelp.htm")
        End If
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        CodePosition = 302
        ' Salva le impostazioni suono
        My.Settings.PlaySound = Me.chkPlaySound.Checked
        Dim bChkPlayMode As Boolean = Me.optPlay1.Checked
        If bChkPlayMode = True Then
            My.Settings.PlayMode = 1
        Else
            My.Settings.PlayMode = 2
        End If

        ' Only the bare file name is stored. frmSuonoContinuo adds the wav subfolder when it
        ' builds its player.
        If Me.optSnd1.Checked Then
            My.Settings.SoundFile = "Alarm01.wav"
        ElseIf Me.optSnd2.Checked Then
            My.Settings.SoundFile = "Alarm02.wav"
        ElseIf Me.OptSnd3.Checked Then
            My.Settings.SoundFile = "Alarm03.wav"
        Else
            My.Settings.SoundFile = "Alarm04.wav"
        End If
        ' Save makes the new values last into later sessions.
        My.Settings.Save()
        Me.Close()
    End Sub

End Class
