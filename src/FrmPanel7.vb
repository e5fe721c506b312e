''' <summary>
''' Overrides MioNome; each call writes the constant "FrmPanel7" into Name.
''' </summary>
Public Class FrmPanel7

    Protected Overrides Sub MioNome()

        Name = "FrmPanel7"

    End Sub

End Class
