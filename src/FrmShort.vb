''' <summary>
''' The shortcut panel: lists every key setting. Choosing one sets EditingShortcut, so the key
''' handlers only format the next combination into LastKeyCombination; KeyDown then saves it to that
''' setting. The check box switches the shortcuts on and off, with the tray icon following.
''' </summary>
Public Class FrmShort

    ' A combination is saved and its main key not yet released.
    Private Captured As Boolean

    Private Shared ReadOnly KeyNames() As String = {"KeyLancia", "KeyShowActive", "KeyShowOld", "KeyShowShortCuts", "KeyCalendar", "KeyDayPlus", "KeyDayMinus", "KeyHourPlus", "KeyHourMinus", "Key10MinutPlus", "Key10MinutMinus", "KeyMinutPlus", "KeyMinutMinus", "KeyAlertCustom", "KeyDefault", "KeySetFont", "KeySetColor", "KeyClose"}

    Private Sub FrmShort_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = My.Resources.Icona1
        chkEnabled.Checked = My.Settings.SCutsEnabled
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(FrmShort))
        For Each name As String In KeyNames
            Dim item As ListViewItem = ListView1.Items.Add(name, resources.GetString(name), -1)
            item.SubItems.Add(CStr(My.Settings(name)))
        Next
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        EditingShortcut = ListView1.SelectedItems.Count > 0
    End Sub

    ''' <summary>
    ''' Runs after CheckKeys has formatted the combination into LastKeyCombination. Shift, Control and Alt
    ''' alone wait for the main key, and so does a combination that FrmMain's key handlers ignore.
    ''' The capture ends on the main key's release, so that FrmMain does not run the saved key.
    ''' </summary>
    Private Sub FrmShort_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Not EditingShortcut Then Exit Sub
        Select Case e.KeyCode
            Case Keys.ShiftKey, Keys.ControlKey, Keys.Menu
                Exit Sub
        End Select
        e.Handled = True
        e.SuppressKeyPress = True
        If LastKeyCombination = ResStrings.Letter05 OrElse LastKeyCombination = ResStrings.Letter11 OrElse e.KeyData.ToString.Length = 1 Then Exit Sub
        Dim item As ListViewItem = ListView1.SelectedItems(0)
        My.Settings(item.Name) = LastKeyCombination
        My.Settings.Save()
        item.SubItems(1).Text = LastKeyCombination
        Captured = True
    End Sub

    Private Sub FrmShort_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If Not Captured Then Exit Sub
        Select Case e.KeyCode
            Case Keys.ShiftKey, Keys.ControlKey, Keys.Menu
                Exit Sub
        End Select
        Captured = False
        ListView1.SelectedItems(0).Selected = False
        EditingShortcut = False
    End Sub

    Private Sub chkEnabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnabled.CheckedChanged
        My.Settings.SCutsEnabled = chkEnabled.Checked
        My.Settings.Save()
        If chkEnabled.Checked Then
            FrmMain.NotifyIcon1.Icon = My.Resources.Icona1
        Else
            FrmMain.NotifyIcon1.Icon = My.Resources.Icona3
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmShort_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        EditingShortcut = False
    End Sub

End Class
