Public Class FrmConferma

    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub
    Private Sub FrmConferma_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CodePosition = 130
        Me.Icon = My.Resources.Icona1
        PictureBox1.Image = SystemIcons.Information.ToBitmap
        ' Focus starts on cancel, so Enter answers Cancel, not Yes.
        btnCancella.Select()
    End Sub
    ''' <summary>
    ''' The caller receives each button's designer DialogResult: Cancel here, Yes for confirm.
    ''' </summary>
    Private Sub btnCancella_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancella.Click
        Me.Close()
    End Sub
    Private Sub btnConferma_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConferma.Click
        Me.Close()
    End Sub
End Class
