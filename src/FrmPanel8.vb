''' <summary>
''' Overrides MioNome to give this instance the fixed Name "FrmPanel8".
''' </summary>
Public Class FrmPanel8

    Protected Overrides Sub MioNome()

        Name = "FrmPanel8"

    End Sub

End Class
