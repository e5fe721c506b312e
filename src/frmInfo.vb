''' <summary>
''' Shows the program's information window, filling in its icon, its version text and a donate label
''' drawn over its picture when the window loads. Most controls open something outside the form and
''' then close it: a web page chosen by UI culture, Explorer on LogPath, or one topic in a compiled
''' help file chosen by the first two letters of My.Settings.Lang. The info button instead builds a
''' text of system and settings details and shows it in FrmError, leaving this window open. The
''' donate panel, label and picture box each repeat the same help-opening steps, so changes to the
''' help file names or topic must be made in all three.
''' </summary>
Public Class frmInfo

    Private Sub frmInfo_Load(sender As System.Object,
                             e As System.EventArgs) Handles Me.Load
        PictureBox1.Image = My.Resources.Information.ToBitmap
        ' Making the picture box the label's parent lets the transparent back colour show the
        ' picture behind the label instead of the form's background.
        lblDonate.Parent = PicBoxDonate
        lblDonate.BackColor = Color.Transparent
        ' The version is appended directly to the resource text, so any separator must already be
        ' at the end of c_About.
        Me.Label4.Text = My.Resources.c_About & My.Application.Info.Version.ToString
    End Sub

    Private Sub btnClose_Click(sender As System.Object,
                               e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object,
                                       e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
                                                       Handles LinkLabel2.LinkClicked
        Dim fileName As String
        ' This handler picks the page from the current UI culture, while the donate handlers use
        ' the saved Lang setting, so the two can disagree.
        Dim iso2 As String = System.Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName
        If iso2 = "es" Then
            fileName = "http://www.stickynotes-home.example/n/g/s.aspx"
        Else
            fileName = "http://www.stickynotes-home.example/en/PhotoGallery.aspx?photo_category_id=2596"
        End If
        ' Passing a URL to Process.Start hands it to the system's default handler, normally the
        ' browser.
        Process.Start(fileName)
        fileName = Nothing
        Me.Close()
    End Sub

    Private Sub btnInfo_Click(sender As System.Object,
                              e As System.EventArgs) Handles btnInfo.Click
        Dim info As String
        Dim osBits As String
        Dim processBits As String

        If Environment.Is64BitOperatingSystem Then
            osBits = " 64 bits"
        Else
            osBits = " 32 bits"
        End If

        If Environment.Is64BitProcess Then
            processBits = " 64 bits"
        Else
            processBits = " 32 bits"
        End If

        ' The text begins with the LogPath-based credits.txt path as plain text; only the path is
        ' shown, the file itself is not read here.
        info = LogPath & "\Temp\credits.txt"
        info += vbNewLine & "OS: " & My.Computer.Info.OSFullName & osBits & vbNewLine
        info += "OS ver: " & My.Computer.Info.OSVersion & vbNewLine & "Culture: " & System.Globalization.CultureInfo.CurrentCulture.Name & vbNewLine
        info += "Local language: " & System.Globalization.CultureInfo.CurrentCulture.ThreeLetterWindowsLanguageName & vbNewLine
        info += "Short Date Format: " & System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern & vbNewLine
        ' The process bitness can differ from the OS bitness, for example " 32 bits" on a 64-bit
        ' OS when run as a 32-bit process.
        info += "AS Ver " & My.Application.Info.Version.ToString & processBits & vbNewLine
        info += "Lang: " & My.Settings.Lang & vbNewLine
        info += "iso2: " & System.Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName & vbNewLine
        info += "CI: " & System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName & vbNewLine
        info += "Date Short format: " & My.Settings.FormatoDate & vbNewLine

        ' These lines use FrmError's default instance, so its icon and text are overwritten on
        ' each click and Show reuses the same window.
        FrmError.PictureBox1.Image = SystemIcons.Information.ToBitmap
        FrmError.lblErrorText.Text = info

        ' .. Mostrar información de traza.
        FrmError.Show()
    End Sub

    Private Sub pnlDonate_Click(sender As Object,
                                e As System.EventArgs) Handles PnlDonate.Click
        ' Turning off TopMost keeps this window from covering the help viewer.
        TopMost = False
        ' Substring(0, 2) needs Lang to have at least two characters; "pt-BR" gives "pt" and the
        ' Portuguese help file, and any value other than "es" or "pt" falls back to AS_uk.chm.
        Dim iso2 As String = My.Settings.Lang.Substring(0, 2)
        If iso2 = "es" Then
            Help.ShowHelp(Me, Application.StartupPath & "\AS.chm", HelpNavigator.Topic, "html/08194ebd-adbd-4028-a92e-1f60cab8c2d2.htm")
        ElseIf iso2 = "pt" Then
            Help.ShowHelp(Me, Application.StartupPath & "\AS_pt.chm", HelpNavigator.Topic, "html/08194ebd-adbd-4028-a92e-1f60cab8c2d2.htm")
        Else
            Help.ShowHelp(Me, Application.StartupPath & "\AS_uk.chm", HelpNavigator.Topic, "html/08194ebd-adbd-4028-a92e-1f60cab8c2d2.htm")
        End If
        Close()
    End Sub

    Private Sub pnlDonate_Paint(sender As Object,
                                e As System.Windows.Forms.PaintEventArgs) Handles PnlDonate.Paint
        Dim canvasRect As New Rectangle()
        canvasRect.X = 0
        canvasRect.Y = 0
        canvasRect.Width = PnlDonate.Width
        canvasRect.Height = PnlDonate.Height
        ' The border uses the panel's full client size, so it is redrawn to match whenever the
        ' panel is resized and repainted.
        ControlPaint.DrawBorder(e.Graphics, canvasRect, Color.Orange, ButtonBorderStyle.Solid)
    End Sub

    Private Sub btnFolders_Click(sender As Object,
                                 e As System.EventArgs) Handles btnFolders.Click
        ' Explorer opens on the LogPath folder, and the window closes right away without waiting
        ' for it.
        Process.Start("explorer.exe", LogPath)
        Close()
    End Sub

    Private Sub lblDonate_Click(sender As Object,
                                e As System.EventArgs) Handles lblDonate.Click
        TopMost = False
        Dim iso2 As String = My.Settings.Lang.Substring(0, 2)
        If iso2 = "es" Then
            Help.ShowHelp(Me, Application.StartupPath & "\AS.chm", HelpNavigator.Topic, "html/08194ebd-adbd-4028-a92e-1f60cab8c2d2.htm")
        ElseIf iso2 = "pt" Then
            Help.ShowHelp(Me, Application.StartupPath & "\AS_pt.chm", HelpNavigator.Topic, "html/08194ebd-adbd-4028-a92e-1f60cab8c2d2.htm")
        Else
            Help.ShowHelp(Me, Application.StartupPath & "\AS_uk.chm", HelpNavigator.Topic, "html/08194ebd-adbd-4028-a92e-1f60cab8c2d2.htm")
        End If
        Close()
    End Sub

    Private Sub PicBoxDonate_Click(sender As Object,
                                   e As System.EventArgs) Handles PicBoxDonate.Click
        TopMost = False
        Dim iso2 As String = My.Settings.Lang.Substring(0, 2)
        If iso2 = "es" Then
            Help.ShowHelp(Me, Application.StartupPath & "\AS.chm", HelpNavigator.Topic, "html/08194ebd-adbd-4028-a92e-1f60cab8c2d2.htm")
        ElseIf iso2 = "pt" Then
            Help.ShowHelp(Me, Application.StartupPath & "\AS_pt.chm", HelpNavigator.Topic, "html/08194ebd-adbd-4028-a92e-1f60cab8c2d2.htm")
        Else
            Help.ShowHelp(Me, Application.StartupPath & "\AS_uk.chm", HelpNavigator.Topic, "html/08194ebd-adbd-4028-a92e-1f60cab8c2d2.htm")
        End If
        Close()
    End Sub
End Class
