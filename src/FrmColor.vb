''' <summary>
''' Colours one note: SetColorForm records the note, and each swatch sets its BackColor and its
''' txtTesto's. The note saves the colour with the rest of its state.
''' </summary>
Public Class FrmColor

    Private Note As FrmPanel1

    Friend Sub SetColorForm(ByVal form As Form)
        Note = TryCast(form, FrmPanel1)
    End Sub

    Private Sub Swatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnColor1.Click, btnColor2.Click, btnColor3.Click, btnColor4.Click, btnColor5.Click, btnColor6.Click, btnColor7.Click, btnColor8.Click
        If Note Is Nothing Then Exit Sub
        Note.BackColor = DirectCast(sender, Button).BackColor
        Note.txtTesto.BackColor = Note.BackColor
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
