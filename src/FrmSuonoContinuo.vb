' Loops the configured alarm while this hidden form is open and sets the shared suonando flag.
' Closing the form stops the sound, releases the player and clears the flag.
Imports System.Media

Public Class frmSuonoContinuo
    Dim player As New SoundPlayer(Application.StartupPath & "\wav\" & My.Settings.SoundFile)

    Private Sub frmSuonoContinuo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CodePosition = 321
        Me.Visible = False
        suonando = True
        player.PlayLooping()
    End Sub

    Private Sub frmSuonoContinuo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        CodePosition = 320
        player.Stop()
        player.Dispose()
        suonando = False
    End Sub
End Class
