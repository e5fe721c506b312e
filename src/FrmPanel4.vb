''' <summary>
''' Its MioNome override assigns "FrmPanel4" to Name, the only behaviour added.
''' </summary>
Public Class FrmPanel4

    Protected Overrides Sub MioNome()

        Name = "FrmPanel4"

    End Sub

End Class
