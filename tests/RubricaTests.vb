''' <summary>The address book, FrmRubrica, opened from the tray menu on pages put into Rubrica.mdb.</summary>
Public Class RubricaTests
    Inherits ProgramTest

    ''' <summary>
    ''' Single throws when no book window or more than one is open, so each use also checks that
    ''' exactly one is open.
    ''' </summary>
    Private Shared Function Book() As FrmRubrica
        Return Application.OpenForms.OfType(Of FrmRubrica)().Single()
    End Function

    Private Shared Sub Open()
        ' Passing the prepared folder makes the program load the rows changed with Sql before it
        ' starts.
        Program.Start(LogPath)
        Ui(Sub() Main.RubricToolStripMenuItem.PerformClick())
    End Sub

    <Fact>
    Public Sub ShowsTwentyOnePagesAndSavesEditsOnPageChangeAndOnClose()
        Prepare()
        Sql(ImportStz, "UPDATE TabPage3 SET Testo = 'Anna', Numero = '555' WHERE Id = 25")
        Sql(ImportStz, "UPDATE TabPage1 SET Testo = 'Carla', Numero = '123' WHERE Id = 21")
        Open()
        Assert.Equal(21, Ui(Function() Book().TabControl1.TabCount))
        ' DGW1 shows a page's first rows and DGW2 the rest. As the later checks show, DGW2 row r
        ' holds Id 21 + r: row 4 is Id 25 and row 5 is Id 26. Column 0 is Testo and column 1 is
        ' Numero.
        Assert.Equal(40, Ui(Function() Book().DGW1.RowCount + Book().DGW2.RowCount))
        Ui(Sub()
               Book().DGW1(0, 0).Value = "Bruno"
               ' Moving from tab 0 (TabPage1) to tab 2 (TabPage3) saves page 1, so Id 1 is written
               ' before the next query reads it.
               Book().TabControl1.SelectedIndex = 2
           End Sub)
        Assert.Equal("Bruno", Sql(ImportStz, "SELECT Testo FROM TabPage1 WHERE Id = 1"))
        Assert.Equal("555", Ui(Function() Book().DGW2(1, 4).Value))
        Ui(Sub()
               Book().DGW2(1, 5).Value = "777"
               ' Close saves the page on screen, TabPage3, so DGW2 row 5 lands in Id 26.
               Book().BtnClose.PerformClick()
           End Sub)
        Assert.Equal("777", Sql(ImportStz, "SELECT Numero FROM TabPage3 WHERE Id = 26"))
        ' Reopened, the first row of each grid keeps its name as the focus moves between them.
        Ui(Sub() Main.RubricToolStripMenuItem.PerformClick())
        Ui(Sub()
               Book().DGW2.Focus()
               Book().DGW1.Focus()
               ' After the focus moves between the grids, a tab change saves page 1 again. Id 1
               ' (DGW1's first row) and Id 21 (DGW2's first row) must still hold their own names.
               Book().TabControl1.SelectedIndex = 1
           End Sub)
        Assert.Equal("Bruno", Sql(ImportStz, "SELECT Testo FROM TabPage1 WHERE Id = 1"))
        Assert.Equal("Carla", Sql(ImportStz, "SELECT Testo FROM TabPage1 WHERE Id = 21"))
    End Sub

    <Fact>
    Public Sub SearchCountsThePagesHighlightsTheMatchesAndNextWalksThem()
        Prepare()
        Sql(ImportStz, "UPDATE TabPage3 SET Testo = 'Anna' WHERE Id = 25")
        Sql(ImportStz, "UPDATE TabPage7 SET Numero = 'nna 9' WHERE Id = 2")
        Open()
        Ui(Sub()
               ' The upper-case search text still finds the lower-case 'nna' in both pages.
               Book().txtSearch.Text = "NNA"
               Book().btnSearch.PerformClick()
           End Sub)
        ' Two pages hold matches, TabPage3 and TabPage7, and the count ends the button text.
        Assert.EndsWith(" 2" & ResStrings.ut2, Ui(Function() Book().btnSearch.Text))
        Assert.Equal(2, Ui(Function() Book().TabControl1.SelectedIndex))
        Assert.Equal(Color.Yellow, Ui(Function() Book().DGW2(0, 4).Style.BackColor))
        ' Only the cell holding the match is yellow; the Numero cell of the same row keeps no
        ' colour.
        Assert.Equal(Color.Empty, Ui(Function() Book().DGW2(1, 4).Style.BackColor))
        Assert.True(Ui(Function() Book().btnNext.Visible))
        Ui(Sub() Book().btnNext.PerformClick())
        ' Next moves to index 6, TabPage7, where Id 2's Numero is DGW1 row 1, column 1.
        Assert.Equal(6, Ui(Function() Book().TabControl1.SelectedIndex))
        Assert.Equal(Color.Yellow, Ui(Function() Book().DGW1(1, 1).Style.BackColor))
        ' With no page left after this one, Next is hidden.
        Assert.False(Ui(Function() Book().btnNext.Visible))
    End Sub

    <Fact>
    Public Sub ALineBreakShowsWithoutItsCarriageReturn()
        Prepare()
        Sql(ImportStz, "UPDATE TabPage1 SET Testo = 'Anna' || char(13) || char(10) || 'Rossi' WHERE Id = 1")
        Open()
        ' The carriage return is dropped from CR LF and the line feed is kept.
        Assert.Equal("Anna" & vbLf & "Rossi", Ui(Function() Book().DGW1(0, 0).Value))
    End Sub

    <Fact>
    Public Sub AFailedSaveIsToldAndCloseKeepsTheEditedPageOpen()
        Prepare()
        Open()
        Ui(Sub() Book().DGW1(0, 0).Value = "Bruno")
        ' Renaming the table makes the save run by Close fail.
        Sql(ImportStz, "ALTER TABLE TabPage1 RENAME TO Gone")
        ' Post is used because the click opens the modal FrmError; Ui would wait on it.
        Post(Sub() Book().BtnClose.PerformClick())
        Dim m As FrmError = Shown(Of FrmError)()
        Answer(m, Sub() m.btnOK.PerformClick())
        Assert.Equal("Bruno", Ui(Function() Book().DGW1(0, 0).Value))
    End Sub

    ''' <summary>A page shorter than the grids makes the highlight fail; tab changes still load their page.</summary>
    <Fact>
    Public Sub AFailedSearchLeavesTabChangesLoadingTheirPage()
        Prepare()
        ' TabPage2 is left with Ids 1 to 25, fewer rows than the 40 the grids show.
        Sql(ImportStz, "DELETE FROM TabPage2 WHERE Id > 25")
        Sql(ImportStz, "UPDATE TabPage2 SET Testo = 'Zed' WHERE Id = 1")
        Sql(ImportStz, "UPDATE TabPage1 SET Testo = 'Uno' WHERE Id = 1")
        Open()
        Ui(Sub()
               Book().txtSearch.Text = "Zed"
               Book().btnSearch.PerformClick()
           End Sub)
        ' The search still moves to page 2 before the highlight fails.
        Assert.Equal(1, Ui(Function() Book().TabControl1.SelectedIndex))
        Ui(Sub() Book().TabControl1.SelectedIndex = 0)
        ' Back on tab 0, the grid shows TabPage1's own row, not the rows left from the failed
        ' search.
        Assert.Equal("Uno", Ui(Function() Book().DGW1(0, 0).Value))
    End Sub

    <Fact>
    Public Sub SearchNeedsTwoCharactersAndNoSpace()
        Prepare()
        Open()
        For Each text As String In New String() {"a", "a b"}
            Post(Sub()
                     Book().txtSearch.Text = text
                     Book().btnSearch.PerformClick()
                 End Sub)
            Dim m As FrmError = Shown(Of FrmError)()
            ' One character gives uText. Two characters with a space give ut.
            Assert.Equal(If(text = "a", ResStrings.uText, ResStrings.ut), Ui(Function() m.lblErrorText.Text))
            Answer(m, Sub() m.btnOK.PerformClick())
        Next
    End Sub

End Class
