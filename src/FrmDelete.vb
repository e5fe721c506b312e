Imports System.Windows.Forms

Public Class FrmDelete

    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub
    Private Sub btnCancella_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancella.Click
        Me.Close()
    End Sub
    Private Sub btnConferma_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConferma.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Checked means don't ask again, so ShowDelete is its inverse, saved on every toggle, before
    ''' the dialog is answered.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Dim Selected As Boolean = CheckBox1.Checked
        If Selected = True Then
            My.Settings.ShowDelete = False
        Else
            My.Settings.ShowDelete = True
        End If
        My.Settings.Save()
    End Sub
    Private Sub FrmDelete_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CodePosition = 890
        ' Lang needs at least two characters and Label1.Text at least one, or Substring throws.
        Select Case My.Settings.Lang.Substring(0, 2) 'controlla la lingua selezionata
            Case "it" 'se italiano
                ' Italian text starts with "A", English with "D"; a mismatch means the texts came
                ' from another culture.
                If Me.Label1.Text.Substring(0, 1) <> "A" Then 'se la lingua è italiana il testo deve cominciare con "A"
                    SetDefaultLanguageIT() 'carica la traduzione
                End If
            Case "en" 'se inglese
                If Me.Label1.Text.Substring(0, 1) <> "D" Then 'se la lingua è inglese il testo deve cominciare con "D"
                    SetDefaultLanguageIT() 'carica la traduzione
                End If
            Case Else 'se non lingua italiana o inglese
                If Me.Label1.Text.Substring(0, 1) <> "D" Then 'se la lingua davvero non è inglese allora carica italiano come default
                    SetDefaultLanguageIT() 'carica la traduzione
                End If
        End Select
        Me.Icon = My.Resources.Icona1
        PictureBox1.Image = SystemIcons.Information.ToBitmap
        ' Enter answers Yes.
        btnConferma.Select()
    End Sub
    ''' <summary>
    ''' Texts come from the current UI culture, not from Lang, and only direct child controls are
    ''' walked.
    ''' </summary>
    Private Sub SetDefaultLanguageIT()
        'ricarica i testi nella lingua corrente
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDelete))
        resources.ApplyResources(Me, "$this", Threading.Thread.CurrentThread.CurrentUICulture)
        For Each ctl As Control In Controls
            resources.ApplyResources(ctl, ctl.Name, Threading.Thread.CurrentThread.CurrentUICulture)
        Next
    End Sub
End Class
