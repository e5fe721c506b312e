''' <summary>
''' Overrides MioNome, so calling it sets Name to the literal "FrmPanel9".
''' </summary>
Public Class FrmPanel9

    Protected Overrides Sub MioNome()

        Name = "FrmPanel9"

    End Sub

End Class
