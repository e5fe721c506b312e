' Lets the user restyle one note's text box and see each change on the note at once. Show must run
' before the form loads: it stores the note form and its text box and captures their current font
' and alignment, which Load then reads. Load fills the font list, marks the current style and
' alignment with indicator labels, places the dialog beside the note and selects the matching
' combo entries. Each handler updates the pending font or alignment fields, and leFontStyle
' rebuilds the style from whichever bold, italic and underline labels are visible. Changes are
' written to the FrmPanel txtTesto whose form name matches oForm, and closing moves that box's
' caret to its end.
Imports System.Drawing.Text

''' <summary>
''' Borderless, always-on-top dialog that edits the font and alignment of one note's txtTesto and
''' previews each change live. The target note is matched by form Name against FrmPanel1 to FrmPanel9;
''' any other name leaves every note unchanged.
''' </summary>
Public Class FrmFont
    ''' <summary>
    ''' Note form being edited; only its Name is used, to choose which FrmPanel txtTesto receives
    ''' the changes and the closing caret reset.
    ''' </summary>
    Dim oForm As Form
    ''' <summary>
    ''' Text box handed to Show; it is only read, for the starting font and alignment, while writes
    ''' go to the txtTesto picked by name.
    ''' </summary>
    Dim txtBox As TextBox
    ''' <summary>
    ''' Pending font; every handler builds a new Font from it, changing one aspect, and pushes the
    ''' result to the note.
    ''' </summary>
    Dim oFont As Font
    ''' <summary>
    ''' Pending alignment, kept apart from the font because TextAlign is a separate text box
    ''' property.
    ''' </summary>
    Dim oAligned As HorizontalAlignment

#Region "function"
    ''' <summary>
    ''' Puts the caret at the end of the matched note's text with nothing selected, so the dialog
    ''' does not leave text highlighted; a form name outside FrmPanel1 to FrmPanel9 does nothing.
    ''' </summary>
    Private Sub FrmFont_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        CodePosition = 140
        Select Case oForm.Name
            Case CStr(NameOf(FrmPanel1))
                With FrmPanel1.txtTesto
                    .SelectionStart = FrmPanel1.txtTesto.Text.Length
                    .SelectionLength = 0
                End With
            Case CStr(NameOf(FrmPanel2))
                With FrmPanel2.txtTesto
                    .SelectionStart = FrmPanel2.txtTesto.Text.Length
                    .SelectionLength = 0
                End With
            Case CStr(NameOf(FrmPanel3))
                With FrmPanel3.txtTesto
                    .SelectionStart = FrmPanel3.txtTesto.Text.Length
                    .SelectionLength = 0
                End With
            Case CStr(NameOf(FrmPanel4))
                With FrmPanel4.txtTesto
                    .SelectionStart = FrmPanel4.txtTesto.Text.Length
                    .SelectionLength = 0
                End With
            Case CStr(NameOf(FrmPanel5))
                With FrmPanel5.txtTesto
                    .SelectionStart = FrmPanel5.txtTesto.Text.Length
                    .SelectionLength = 0
                End With
            Case CStr(NameOf(FrmPanel6))
                With FrmPanel6.txtTesto
                    .SelectionStart = FrmPanel6.txtTesto.Text.Length
                    .SelectionLength = 0
                End With
            Case CStr(NameOf(FrmPanel7))
                With FrmPanel7.txtTesto
                    .SelectionStart = FrmPanel7.txtTesto.Text.Length
                    .SelectionLength = 0
                End With
            Case CStr(NameOf(FrmPanel8))
                With FrmPanel8.txtTesto
                    .SelectionStart = FrmPanel8.txtTesto.Text.Length
                    .SelectionLength = 0
                End With
            Case CStr(NameOf(FrmPanel9))
                With FrmPanel9.txtTesto
                    .SelectionStart = FrmPanel9.txtTesto.Text.Length
                    .SelectionLength = 0
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Only stores state and does not display the form; the caller must display it afterwards,
    ''' because Load dereferences oForm, txtBox and oFont.
    ''' </summary>
    Friend Overloads Sub Show(ByVal pForm As Form, ByVal pTxtBox As TextBox)
        CodePosition = 141
        oForm = pForm
        txtBox = pTxtBox
        oFont = txtBox.Font
        oAligned = txtBox.TextAlign
    End Sub

    'charge les polices de caracteres dans la combobox'
    Private Sub FrmFont_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        CodePosition = 142
        Dim fontes As New InstalledFontCollection
        Try
            Dim fnt As FontFamily
            ' Each installed family name is added once; an exception partway leaves the list with
            ' whatever was added and is not rethrown.
            For Each fnt In fontes.Families
                ComboBox1.Items.Add(fnt.Name)
            Next fnt
        Catch ex As Exception
            CodePosition = 143
        Finally
            ' Runs on success and on failure, so the collection is disposed either way.
            fontes.Dispose()
        End Try

        CodePosition = 144
        ' Setting the selection raises SelectedIndexChanged, which rebuilds oFont with the same
        ' name and reapplies it; if the name is not in the list nothing is selected.
        ComboBox1.SelectedItem = oFont.Name
        ' The size is rounded to a whole number to match the list entries, e.g. 9.75 becomes "10";
        ' the ComboBox2 handler then applies size 10 to the note.
        ComboBox2.SelectedItem = CInt(oFont.Size).ToString(Globalization.CultureInfo.CurrentCulture)

        ' FontStyle is a flags enum, so a combined style prints as "Bold, Italic" and each test
        ' finds its own word.
        If txtBox.Font.Style.ToString.Contains("Bold") Then Label1.Visible = True
        If txtBox.Font.Style.ToString.Contains("Italic") Then Label2.Visible = True
        If txtBox.Font.Style.ToString.Contains("Underline") Then Label3.Visible = True

        ' Exactly one of Label4 to Label6 is shown as the alignment marker; Right falls to Case
        ' Else.
        Select Case txtBox.TextAlign
            Case = HorizontalAlignment.Left
                Label4.Visible = True
            Case = HorizontalAlignment.Center
                Label5.Visible = True
            Case Else
                Label6.Visible = True
        End Select
        ' Aligns the dialog's top with the note and puts it 10 pixels to the right; if its right
        ' edge then passes Screen1Primary, it moves to 10 pixels left of the note instead.
        Me.Top = oForm.Top
        Me.Left = oForm.Left + oForm.Width + 10
        '   la nouvelle fenetre sort des limites de l ecran, a gauche
        If Me.Right > Screen1Primary Then Me.left = oForm.Left - Me.Width - 10
        ' Gives a near-empty note visible text before any preview is applied.
        mettreTexteDansTxtBox()
        ' Puts focus on the close button rather than on a combo box.
        btnClose.Select()
    End Sub

    Private Sub FrmFont_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim rect As Rectangle
        ' A rectangle the full size of the form, so DrawBorder outlines the borderless window in
        ' dark gray.
        rect.X = 0 : rect.Y = 0 : rect.Width = Me.Width : rect.Height = Me.Height
        ControlPaint.DrawBorder(e.Graphics, rect, Color.DarkGray, ButtonBorderStyle.Solid)
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    'charge les caractéristiques de police voulues dans la zone de texte'
    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' A null selection throws here; the Catch swallows it and any font creation failure,
            ' leaving oFont and the note unchanged.
            Dim nomPolice As String = ComboBox1.SelectedItem.ToString
            ' Keeps the current size and style and changes only the family.
            oFont = New Font(nomPolice, oFont.Size, oFont.Style)
            mettreTexteDansTxtBox(oFont, oAligned)
        Catch ex As Exception
            CodePosition = 145
        End Try
    End Sub
    'charge les caractéristiques de police voulues dans la zone de texte'
    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        CodePosition = 146
        ' Parses with the current culture; unlike the font name handler there is no Try, so a
        ' non-numeric entry throws.
        Dim nombre As Single = CSng(ComboBox2.SelectedItem.ToString)
        oFont = New Font(oFont.FontFamily, nombre, oFont.Style)
        mettreTexteDansTxtBox(oFont, oAligned)
    End Sub
    'charge les caractéristiques de police Bold
    Private Sub lblBold_Click(sender As System.Object, e As System.EventArgs) Handles lblBold.Click
        CodePosition = 147
        Dim leStyle = Label1.Visible
        ' Flips the bold marker first, because leFontStyle reads the label states to build the new
        ' style.
        If leStyle Then Label1.Visible = False Else If Not leStyle Then Label1.Visible = True
        oFont = New Font(oFont.FontFamily, oFont.Size, leFontStyle)
        mettreTexteDansTxtBox(oFont, oAligned)
    End Sub
    ''' <summary>
    ''' Builds the style from the marker labels using the FontStyle flag values Bold 1, Italic 2 and
    ''' Underline 4, e.g. bold and underline shown gives 1 + 4 = 5, Bold Or Underline; no marker
    ''' gives 0, Regular.
    ''' </summary>
    Private Function leFontStyle() As FontStyle
        CodePosition = 148
        Dim b As Integer = 0
        If Label1.Visible Then b = b + 1
        If Label2.Visible Then b = b + 2
        If Label3.Visible Then b = b + 4
        Return CType(b, FontStyle)
    End Function

    'charge les caractéristiques de police Italique
    Private Sub lblItalic_Click(sender As System.Object, e As System.EventArgs) Handles lblItalic.Click
        CodePosition = 149
        Dim leStyle = Label2.Visible
        ' Flips the italic marker before leFontStyle reads it, as in the bold handler.
        If leStyle Then Label2.Visible = False Else If Not leStyle Then Label2.Visible = True

        oFont = New Font(oFont.FontFamily, oFont.Size, leFontStyle)
        mettreTexteDansTxtBox(oFont, oAligned)
    End Sub
    'charge les caractéristiques de police Underline
    Private Sub lblUnderline_Click(sender As System.Object, e As System.EventArgs) Handles lblUnderline.Click
        CodePosition = 150
        Dim leStyle = Label3.Visible
        ' Flips the underline marker before leFontStyle reads it.
        If leStyle Then Label3.Visible = False Else If Not leStyle Then Label3.Visible = True

        oFont = New Font(oFont.FontFamily, oFont.Size, leFontStyle)
        mettreTexteDansTxtBox(oFont, oAligned)
    End Sub

    'charge les caractéristiques de police Gauche
    Private Sub lblLeft_Click(sender As System.Object, e As System.EventArgs) Handles lblLeft.Click
        CodePosition = 151
        ' Left, center and right markers act as a radio group: the chosen one is shown and the
        ' other two hidden.
        Label4.Visible = True
        Label5.Visible = False
        Label6.Visible = False
        oAligned = HorizontalAlignment.Left
        ' The font is rebuilt from the current family, size and marker style even though only
        ' alignment changed, then both are pushed to the note.
        oFont = New Font(oFont.FontFamily, oFont.Size, leFontStyle)
        mettreTexteDansTxtBox(oFont, oAligned)
    End Sub
    'charge les caractéristiques de police centré'
    Private Sub lblCenter_Click(sender As System.Object, e As System.EventArgs) Handles lblCenter.Click
        CodePosition = 152
        Label4.Visible = False
        Label5.Visible = True
        Label6.Visible = False
        oAligned = HorizontalAlignment.Center
        oFont = New Font(oFont.FontFamily, oFont.Size, leFontStyle)
        mettreTexteDansTxtBox(oFont, oAligned)
    End Sub
    Private Sub lblRight_Click(sender As System.Object, e As System.EventArgs) Handles lblRight.Click
        CodePosition = 153
        Label4.Visible = False
        Label5.Visible = False
        Label6.Visible = True
        oAligned = HorizontalAlignment.Right
        ' Same steps as the left and center handlers, with Right stored in oAligned.
        oFont = New Font(oFont.FontFamily, oFont.Size, leFontStyle)
        mettreTexteDansTxtBox(oFont, oAligned)
    End Sub
    ''' <summary>
    ''' A note shorter than three characters, e.g. "ab", is replaced by "..." and repainted at once,
    ''' so the preview has text to show; longer text is untouched.
    ''' </summary>
    Private Sub mettreTexteDansTxtBox()
        CodePosition = 154
        Select Case oForm.Name
            Case CStr(NameOf(FrmPanel1))
                With FrmPanel1.txtTesto
                    If .TextLength < 3 Then
                        .Text = "..."
                        .Refresh()
                    End If
                End With
            Case CStr(NameOf(FrmPanel2))
                With FrmPanel2.txtTesto
                    If .TextLength < 3 Then
                        .Text = "..."
                        .Refresh()
                    End If
                End With
            Case CStr(NameOf(FrmPanel3))
                With FrmPanel3.txtTesto
                    If .TextLength < 3 Then
                        .Text = "..."
                        .Refresh()
                    End If
                End With
            Case CStr(NameOf(FrmPanel4))
                With FrmPanel4.txtTesto
                    If .TextLength < 3 Then
                        .Text = "..."
                        .Refresh()
                    End If
                End With
            Case CStr(NameOf(FrmPanel5))
                With FrmPanel5.txtTesto
                    If .TextLength < 3 Then
                        .Text = "..."
                        .Refresh()
                    End If
                End With
            Case CStr(NameOf(FrmPanel6))
                With FrmPanel6.txtTesto
                    If .TextLength < 3 Then
                        .Text = "..."
                        .Refresh()
                    End If
                End With
            Case CStr(NameOf(FrmPanel7))
                With FrmPanel7.txtTesto
                    If .TextLength < 3 Then
                        .Text = "..."
                        .Refresh()
                    End If
                End With
            Case CStr(NameOf(FrmPanel8))
                With FrmPanel8.txtTesto
                    If .TextLength < 3 Then
                        .Text = "..."
                        .Refresh()
                    End If
                End With
            Case CStr(NameOf(FrmPanel9))
                With FrmPanel9.txtTesto
                    If .TextLength < 3 Then
                        .Text = "..."
                        .Refresh()
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' The parameters shadow the fields of the same names; the font and alignment are written to
    ''' the matched note and the caret moved to the end of its text.
    ''' </summary>
    Private Sub mettreTexteDansTxtBox(ByVal oFont As Font, ByVal oAligned As HorizontalAlignment)
        CodePosition = 155
        'défini selon le form ouvert'
        Select Case oForm.Name
            Case CStr(NameOf(FrmPanel1))
                With FrmPanel1.txtTesto
                    .Font = oFont
                    .TextAlign = oAligned
                    .SelectionStart = FrmPanel1.txtTesto.Text.Length
                End With
            Case CStr(NameOf(FrmPanel2))
                With FrmPanel2.txtTesto
                    .Font = oFont
                    .TextAlign = oAligned
                    .SelectionStart = FrmPanel2.txtTesto.Text.Length
                End With
            Case CStr(NameOf(FrmPanel3))
                With FrmPanel3.txtTesto
                    .Font = oFont
                    .TextAlign = oAligned
                    .SelectionStart = FrmPanel3.txtTesto.Text.Length
                End With
            Case CStr(NameOf(FrmPanel4))
                With FrmPanel4.txtTesto
                    .Font = oFont
                    .TextAlign = oAligned
                    .SelectionStart = FrmPanel4.txtTesto.Text.Length
                End With
            Case CStr(NameOf(FrmPanel5))
                With FrmPanel5.txtTesto
                    .Font = oFont
                    .TextAlign = oAligned
                    .SelectionStart = FrmPanel5.txtTesto.Text.Length
                End With
            Case CStr(NameOf(FrmPanel6))
                With FrmPanel6.txtTesto
                    .Font = oFont
                    .TextAlign = oAligned
                    .SelectionStart = FrmPanel6.txtTesto.Text.Length
                End With
            Case CStr(NameOf(FrmPanel7))
                With FrmPanel7.txtTesto
                    .Font = oFont
                    .TextAlign = oAligned
                    .SelectionStart = FrmPanel7.txtTesto.Text.Length
                End With
            Case CStr(NameOf(FrmPanel8))
                With FrmPanel8.txtTesto
                    .Font = oFont
                    .TextAlign = oAligned
                    .SelectionStart = FrmPanel8.txtTesto.Text.Length
                End With
            Case CStr(NameOf(FrmPanel9))
                With FrmPanel9.txtTesto
                    .Font = oFont
                    .TextAlign = oAligned
                    .SelectionStart = FrmPanel9.txtTesto.Text.Length
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Resets every style marker, selects center, and builds a regular 16-point font in
    ''' strMemosFontName, then shows the family and "16" in the combo boxes and applies it to the
    ''' note.
    ''' </summary>
    Private Sub btnDefault_Click(sender As System.Object, e As System.EventArgs) Handles btnDefault.Click
        CodePosition = 156
        Label1.Visible = False
        Label2.Visible = False
        Label3.Visible = False
        Label4.Visible = False
        Label5.Visible = True
        Label6.Visible = False
        oAligned = HorizontalAlignment.Center
        oFont = New Font(strMemosFontName, 16, FontStyle.Regular)
        ComboBox1.Text = oFont.FontFamily.Name
        ComboBox2.Text = oFont.Size.ToString(Globalization.CultureInfo.CurrentCulture)
        mettreTexteDansTxtBox(oFont, oAligned)
        btnClose.Select()
    End Sub
#End Region
End Class
