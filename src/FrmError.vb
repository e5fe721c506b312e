''' <summary>
''' The program's one message window: the caller sets the picture and the text, then shows it.
''' </summary>
Public Class FrmError

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
