''' <summary>
''' Tells that a newer version is available: OK (DialogResult.OK) lets FrmMain close the program,
''' Cancel keeps it running.
''' </summary>
Public Class FrmUnlimited

    Private Sub FrmUnlimited_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = My.Resources.Icona1
    End Sub

End Class
