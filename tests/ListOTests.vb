''' <summary>The expired-notes list, FrmListO, opened from the tray menu on notes put into StickiesLogs.mdb.</summary>
Public Class ListOTests
    Inherits ProgramTest

    ''' <summary>
    ''' Single throws unless exactly one FrmListO is open.
    ''' </summary>
    Private Shared Function List() As FrmListO
        Return Application.OpenForms.OfType(Of FrmListO)().Single()
    End Function

    Private Shared Sub Open(ParamArray texts() As String)
        Prepare()
        For i As Integer = 0 To texts.Length - 1
            ' Note i is created on 1 March of year 2024+i at 10:00, with its alarm the next day.
            ' The delete test relies on these years.
            AddNote(DbnameLogs, New Date(2024 + i, 3, 1, 10, 0, 0), New Date(2024 + i, 3, 2, 10, 0, 0), texts(i), 0)
        Next
        Program.Start(LogPath)
        Ui(Sub() Main.ShowOldToolStripMenuItem.PerformClick())
    End Sub

    <Fact>
    Public Sub ListsSearchesByTextAndClearListsAllAgain()
        Open("buy milk", "call bob")
        Assert.Equal(2, Ui(Function() List().DataGrid1.RowCount))
        Ui(Sub()
               ' An upper-case query finds "buy milk", so the search ignores case.
               List().txtSearch.Text = "MILK"
               List().btnSearch.PerformClick()
           End Sub)
        ' Column 2 of the grid holds the note text.
        Assert.Equal("buy milk", Ui(Function() List().DataGrid1(2, 0).Value))
        Assert.Equal(1, Ui(Function() List().DataGrid1.RowCount))
        Ui(Sub() List().btnClear.PerformClick())
        Assert.Equal(2, Ui(Function() List().DataGrid1.RowCount))
    End Sub

    <Fact>
    Public Sub AnEmptySearchAndOneWithAQuoteGiveTheirMessages()
        Open("it's late")
        For Each text As String In New String() {"", "it's"}
            ' Each search is posted because it leads to a FrmError that the test must take and
            ' answer. The list still has its single row after both searches.
            Post(Sub()
                     List().txtSearch.Text = text
                     List().btnSearch.PerformClick()
                 End Sub)
            Dim m As FrmError = Shown(Of FrmError)()
            Assert.Equal(If(text = "", ResStrings.strmessageempty, ResStrings.strmessagesearch), Ui(Function() m.lblErrorText.Text))
            Answer(m, Sub() m.btnOK.PerformClick())
        Next
        Assert.Equal(1, Ui(Function() List().DataGrid1.RowCount))
    End Sub

    <Fact>
    Public Sub ClickingACellCopiesItAndTheDeleteColumnDeletesThatNote()
        Open("first", "second", "third")
        Ui(Sub()
               ' The current cell is set before CellClick is raised on the same cell, the text
               ' cell of row 1, whose value is copied to the clipboard.
               List().DataGrid1.CurrentCell = List().DataGrid1(2, 1)
               Raise(List().DataGrid1, "OnCellClick", New DataGridViewCellEventArgs(2, 1))
           End Sub)
        Assert.Equal("second", Ui(Function() Clipboard.GetText()))
        Ui(Sub()
               ' Column 3 is the delete column, and clicking it on row 1 removes "second" from the
               ' logs database and from the grid.
               List().DataGrid1.CurrentCell = List().DataGrid1(3, 1)
               Raise(List().DataGrid1, "OnCellClick", New DataGridViewCellEventArgs(3, 1))
           End Sub)
        Assert.Equal("first,third", Sql(DbnameLogs, "SELECT group_concat(TESTO) FROM Post"))
        Assert.Equal(2, Ui(Function() List().DataGrid1.RowCount))
    End Sub

    <Fact>
    Public Sub AnEmptyCellCopiesNothingAndAHeaderClickDeletesNothing()
        ' The first note has empty text, and clicking its text cell must not fail. Only the final
        ' count of 2 is checked.
        Open("", "second")
        Ui(Sub()
               List().DataGrid1.CurrentCell = List().DataGrid1(2, 0)
               Raise(List().DataGrid1, "OnCellClick", New DataGridViewCellEventArgs(2, 0))
               ' Mono raises no CellClick for a header; Windows raises it with RowIndex -1.
               List().DataGrid1.CurrentCell = List().DataGrid1(3, 1)
               ' The handler is invoked by name with RowIndex -1, as for a header click, and must
               ' delete nothing.
               Raise(List(), "DataGrid1_CellClick", List().DataGrid1, New DataGridViewCellEventArgs(3, -1))
           End Sub)
        Assert.Equal(2L, Sql(DbnameLogs, "SELECT COUNT(*) FROM Post"))
    End Sub

    <Fact>
    Public Sub DeleteBeforeDateAsksThenDeletesTheOlderNotes()
        Open("2024", "2025", "2026")
        ' The cut-off is 23:00 on 1 March 2025. Only the 2024 note goes, and the 2025 note, dated
        ' 10:00 that same day, stays.
        Ui(Sub() List().DateTimePicker1.Value = New Date(2025, 3, 1, 23, 0, 0))
        ' Answering No first must delete nothing. Yes then performs the deletion, and WaitFor
        ' covers the grid's refresh.
        For Each reply As DialogResult In New DialogResult() {DialogResult.No, DialogResult.Yes}
            Post(Sub() List().btnDelete.PerformClick())
            Dim ask As Form = SystemDialog()
            Answer(ask, Sub() ask.DialogResult = reply)
        Next
        Assert.True(WaitFor(Function() Ui(Function() List().DataGrid1.RowCount) = 2))
        Assert.Equal("2025,2026", Sql(DbnameLogs, "SELECT group_concat(TESTO) FROM Post"))
    End Sub

    <Fact>
    Public Sub PrintReachesThePrintDialogAndLaysEveryRowOutOnPages()
        Open("a", "b", "c", "d", "e")
        Post(Sub() List().btnPrint.PerformClick())
        Dim dialog As Form = SystemDialog()
        Answer(dialog, Sub() dialog.DialogResult = DialogResult.Cancel)
        ' Pages three rows high: a header and two notes each, so five notes take three pages.
        Dim pages As Integer = Ui(Function()
                                      ' The private print document is read by reflection so that
                                      ' its pages can be driven by hand.
                                      Dim doc As Object = GetType(FrmListO).GetField("_docToPrint", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(List())
                                      ' The margin is three row heights high, which fits the
                                      ' header and two notes.
                                      Dim high As Integer = 3 * List().DataGrid1.RowTemplate.Height
                                      Dim n As Integer = 0
                                      Using sheet As New Bitmap(800, 1000), g As Graphics = Graphics.FromImage(sheet)
                                          Dim e As Printing.PrintPageEventArgs
                                          Do
                                              e = New Printing.PrintPageEventArgs(g, New Rectangle(80, 100, 640, high), New Rectangle(0, 0, 800, 1000), Nothing)
                                              Raise(doc, "OnPrintPage", e)
                                              n += 1
                                          Loop While e.HasMorePages AndAlso n < 10
                                      End Using
                                      Return n
                                  End Function)
        ' Five notes at two per page take three pages.
        Assert.Equal(3, pages)
    End Sub

End Class
