' Edits one of 21 database tables at a time as two side-by-side grids: the first 20 table rows go
' to DGW1 and the rest to DGW2, showing the third and fourth field of each row. CaricaElenco fills
' the grids from a table and SalvaElenco writes them back by row position. LocalChangeFlag, set by
' cell edits, decides when a save runs before a tab change, a search or closing. A search queries
' every table for the text, records the tables with matches, then opens each matching tab in turn,
' reloading it and marking matching cells yellow. SearchFlag stops the tab-change handler from
' loading a page that the search code loads itself.
Imports asmc32
Imports System.Globalization

Public Class FrmRubrica

    ''' <summary>
    ''' Set by cell edits once the form is shown. Only a SalvaElenco that completes clears it.
    ''' </summary>
    Private LocalChangeFlag As Boolean
    ''' <summary>
    ''' True while search code selects a tab, so SelectedIndexChanged skips its own load. It is
    ''' cleared by EvidenziaRicerca or by the search catch.
    ''' </summary>
    Private SearchFlag As Boolean
    ''' <summary>
    ''' Button caption captured at load. Search results append their count to it, and clicks on a
    ''' tab or on the search box restore it.
    ''' </summary>
    Private TestoRicerca As String
    ''' <summary>
    ''' The tables a search queries. Position n in this array is taken as the index of the tab
    ''' showing that table.
    ''' </summary>
    Private TabNames() As String = {"TabPage1", "TabPage2", "TabPage3", "TabPage4", "TabPage5", _
                                    "TabPage6", "TabPage7", "TabPage8", "TabPage9", "TabPage10", _
                                    "TabPage11", "TabPage12", "TabPage13", "TabPage14", "TabPage15", _
                                    "TabPage16", "TabPage17", "TabPage18", "TabPage19", "TabPage20", "TabPage21"}
    ''' <summary>
    ''' Keeps the initial filling done in Load from counting as a user edit.
    ''' </summary>
    Private FirstTime As Boolean = True
    ''' <summary>
    ''' Table of the page now shown, so SelectedIndexChanged can still save the page being left.
    ''' </summary>
    Private NomeTab As String
    ''' <summary>
    ''' Parallel to TabIndexSearched: matching table names and their tab indices, in TabNames order,
    ''' rebuilt by each search.
    ''' </summary>
    Private TabNameSearched As System.Collections.ObjectModel.Collection(Of String) = New System.Collections.ObjectModel.Collection(Of String)
    Private TabIndexSearched As System.Collections.ObjectModel.Collection(Of Integer) = New System.Collections.ObjectModel.Collection(Of Integer)
    ''' <summary>
    ''' Position within the two result lists of the match now shown.
    ''' </summary>
    Private NumeroTab As Integer

    'Inizio Script Form

    Private Sub FrmRubrica_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.Icona1

        'Riempimento delle due griglie
        DGW1.Rows.Add(20)
        ' Twenty blank rows per grid give ResetBackColor and EvidenziaRicerca the rows 0 to 19
        ' they index, even if the first table is empty and CaricaElenco leaves the grids as they
        ' are.
        DGW2.Rows.Add(20)

        'tolgo defocus dalle griglie
        DGW1.Select()
        ' Focus passes through DGW1 and ends on the close button, and the next two lines clear the
        ' current-cell highlight, so the form opens with no grid cell shown as selected.
        BtnClose.Select()

        DGW1.CurrentCell.Selected = False
        DGW2.CurrentCell.Selected = False

        'Setto la stringa di "Trovato" per il risultato ricerca
        TestoRicerca = btnSearch.Text

        'Setto la variabile contenente lo stato della ricerca
        NomeTab = "TabPage1" 'Le ricerche partono dalla pagina1

        'Carico l'elenco nella prima pagina alla partenza (prima max 20 righe e seconda max 20 righe)
        CaricaElenco("TabPage1")

    End Sub

    Private Sub FrmRubrica_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' From here on, CellValueChanged marks edits as changes needing a save.
        FirstTime = False

    End Sub

    'Inizio Grid1

    Private Sub DGW1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEnter

        'Questo sub serve per l'inserimento dei testi come in excel al click
        If DGW1.CurrentCell.EditType Is GetType(DataGridViewTextBoxEditingControl) Then
            ' Starting the edit on entry lets typing go straight into a text cell. False leaves
            ' the existing text unselected, so typing does not replace it.
            DGW1.BeginEdit(False)
        End If

    End Sub

    Private Sub DGW1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellValueChanged
        If FirstTime Then Return
        ' Any edit after the form is shown marks the open page as needing a save, which tab
        ' changes, searches and closing act on.
        Me.LocalChangeFlag = True

    End Sub

    Private Sub DGW1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGW1.LostFocus
        ' Both grids drop their selection highlight whenever either grid gains or loses focus, so
        ' no stale selection is shown in the grid the user is not in.
        If Not DGW1.CurrentCell Is Nothing Then DGW1.CurrentCell.Selected = False
        If Not DGW2.CurrentCell Is Nothing Then DGW2.CurrentCell.Selected = False

    End Sub

    Private Sub DGW1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGW1.GotFocus
        If Not DGW1.CurrentCell Is Nothing Then DGW1.CurrentCell.Selected = False
        If Not DGW2.CurrentCell Is Nothing Then DGW2.CurrentCell.Selected = False

    End Sub

    'Fine Grid1

    'Inizio Grid2

    Private Sub DGW2_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW2.CellEnter
        'Questo sub serve per l'inserimento dei testi come in excel al click
        If DGW2.CurrentCell.EditType Is GetType(DataGridViewTextBoxEditingControl) Then
            ' Same immediate-edit behaviour as DGW1_CellEnter.
            DGW2.BeginEdit(False)
        End If

    End Sub

    Private Sub DGW2_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW2.CellValueChanged
        If FirstTime Then Return
        Me.LocalChangeFlag = True

    End Sub

    Private Sub DGW2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGW2.GotFocus
        If Not DGW1.CurrentCell Is Nothing Then DGW1.CurrentCell.Selected = False
        If Not DGW2.CurrentCell Is Nothing Then DGW2.CurrentCell.Selected = False

    End Sub

    Private Sub DGW2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGW2.LostFocus
        If Not DGW1.CurrentCell Is Nothing Then DGW1.CurrentCell.Selected = False
        If Not DGW2.CurrentCell Is Nothing Then DGW2.CurrentCell.Selected = False

    End Sub

    'Fine Grid2

    Private Sub CaricaElenco(ByVal NomeTabella As String)

        CodePosition = 402

        ' Loads the named table into both grids. Every caller passes a name from TabNames or from
        ' a tab caption, and it goes straight into the SQL text. Errors are not shown: the catch
        ' only sets CodePosition, and the grids keep whatever rows were added before the failure.
        Dim lMDB As String = LogPath & ImportStz
        Dim myDAO As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim myCon As System.Data.OleDb.OleDbConnection = Nothing
        Dim myDataSet As DataSet = Nothing
        Dim myDataTable As DataTable = Nothing
        Dim myCBld As System.Data.OleDb.OleDbCommandBuilder = Nothing

        Try

            myCon = New Data.OleDb.OleDbConnection(AppProv & lMDB)
            myCon.Open()
            myDAO = New Data.OleDb.OleDbDataAdapter("Select * from " & NomeTabella, myCon)
            myCBld = New System.Data.OleDb.OleDbCommandBuilder(myDAO)
            myDataSet = New DataSet()
            myDataSet.Locale = CultureInfo.InvariantCulture
            myDAO.FillSchema(myDataSet, SchemaType.Source, NomeTabella)
            myDAO.MissingSchemaAction = MissingSchemaAction.AddWithKey
            myDAO.Fill(myDataSet, NomeTabella)
            myDataTable = myDataSet.Tables(NomeTabella)

            ' An empty table leaves the grids untouched, still showing the previous page or Load's
            ' blank rows. An edit there sets LocalChangeFlag, but SalvaElenco then finds no table
            ' rows to write.
            If myDataTable.Rows.Count = 0 Then Exit Sub

            Dim myDataRow As DataRow = Nothing
            Dim RowsCounter As Integer
            DGW1.SuspendLayout()
            DGW2.SuspendLayout()
            ' Clearing both grids removes the earlier page's rows and their yellow highlight
            ' styles before the new rows are built.
            DGW1.RowCount = 0
            DGW2.RowCount = 0
            RowsCounter = 0

            'Carico l'elenco
            CodePosition = 403

            ' Rows 1 to 20 fill DGW1 and the rest fill DGW2, the same split SalvaElenco uses to
            ' write them back.
            ' Each row is built with its values before it is added: Mono's Rows.Add(values) adds it
            ' empty first, and CellEnter would start an edit that writes the empty first row back.
            Dim Riga As DataGridViewRow
            For Each myDataRow In myDataTable.Rows
                RowsCounter += 1
                Select Case RowsCounter

                    Case 1 To 20
                        Riga = New DataGridViewRow
                        Riga.CreateCells(DGW1, myDataRow.ItemArray(2).ToString.Replace(Chr(13), vbNullString).Trim, myDataRow.ItemArray(3).ToString.Replace(Chr(13), vbNullString).Trim)
                        DGW1.Rows.Add(Riga)
                    ' RowsCounter is 1-based here. Example: the 21st table row has RowsCounter 21,
                    ' falls to Case Else and becomes DGW2's first row.
                    Case Else
                        Riga = New DataGridViewRow
                        Riga.CreateCells(DGW2, myDataRow.ItemArray(2).ToString.Replace(Chr(13), vbNullString).Trim, myDataRow.ItemArray(3).ToString.Replace(Chr(13), vbNullString).Trim)
                        DGW2.Rows.Add(Riga)

                End Select

            Next

            CodePosition = 404
            DGW1.ResumeLayout()
            DGW2.ResumeLayout()

        Catch ex As Exception
            CodePosition = 406

        Finally

            myCon.Close()

            If Not myDAO Is Nothing Then myDAO.Dispose()
            If Not myCBld Is Nothing Then myCBld.Dispose()
            If Not myDataSet Is Nothing Then myDataSet.Dispose()
            If Not myDataTable Is Nothing Then myDataTable.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Writes the grids back by position: the n-th table row, in the order a Select with no ORDER
    ''' BY returns it, takes its fields 2 and 3 from grid row n. This relies on that order matching
    ''' the one CaricaElenco loaded. Only existing table rows are updated; no rows are inserted or
    ''' deleted.
    ''' </summary>
    Private Sub SalvaElenco(ByVal NomeTabella As String)
        CodePosition = 430
        Dim lMDB As String = LogPath & ImportStz
        Dim myDAO As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim myCon As System.Data.OleDb.OleDbConnection = Nothing
        Dim myDataSet As DataSet = Nothing
        Dim myDataTable As DataTable = Nothing
        Dim myCBld As System.Data.OleDb.OleDbCommandBuilder = Nothing

        Try
            myCon = New Data.OleDb.OleDbConnection(AppProv & lMDB)
            myCon.Open()

            myDAO = New Data.OleDb.OleDbDataAdapter("Select * from " & NomeTabella, myCon)
            myCBld = New System.Data.OleDb.OleDbCommandBuilder(myDAO)
            myDataSet = New DataSet()
            myDataSet.Locale = CultureInfo.InvariantCulture
            ' FillSchema with AddWithKey loads the primary key, which OleDbCommandBuilder needs to
            ' generate the UPDATE that myDAO.Update runs.
            myDAO.FillSchema(myDataSet, SchemaType.Source, NomeTabella)
            myDAO.MissingSchemaAction = MissingSchemaAction.AddWithKey
            myDAO.Fill(myDataSet, NomeTabella)
            myDataTable = myDataSet.Tables(NomeTabella)

            Dim myDataRow As DataRow
            Dim RowsCounter As Integer
            ' Starting at -1 makes the first row index 0. Example: RowsCounter 25 falls to Case
            ' Else and reads DGW2 row 5.
            RowsCounter = -1

            For Each myDataRow In myDataTable.Rows

                RowsCounter += 1
                Select Case RowsCounter

                    Case 0 To 19
                        myDataRow(2) = DGW1.Rows(RowsCounter).Cells(0).Value
                        myDataRow(3) = DGW1.Rows(RowsCounter).Cells(1).Value

                    Case Else
                        ' A table row with no matching grid row makes this index throw, which ends
                        ' the loop in the catch.
                        myDataRow(2) = DGW2.Rows(RowsCounter - 20).Cells(0).Value
                        myDataRow(3) = DGW2.Rows(RowsCounter - 20).Cells(1).Value

                End Select

                ' Update runs after every row, so rows written before a failure stay saved even
                ' though the catch then reports an error.
                myDAO.Update(myDataSet, NomeTabella)

            Next
            ' The flag is cleared only when every row was written; after a failure it stays set,
            ' so the next page change or close tries again, and the message tells why.
            LocalChangeFlag = False

        Catch ex As Exception

            CodePosition = 432
            ' Unlike in CaricaElenco, errors here are shown in the FrmError dialog, which is
            ' disposed after it closes.
            FrmError.PictureBox1.Image = SystemIcons.Error.ToBitmap
            FrmError.lblErrorText.Text = ex.Message.ToString
            FrmError.ShowDialog()
            FrmError.Dispose()

        Finally

            myCon.Close()

            If Not myDAO Is Nothing Then myDAO.Dispose()
            If Not myCBld Is Nothing Then myCBld.Dispose()
            If Not myDataSet Is Nothing Then myDataSet.Dispose()
            If Not myDataTable Is Nothing Then myDataTable.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Clicking a tab ends the search navigation: the button caption loses its result count and
    ''' btnNext is hidden.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        'Perdo il click della txtsearch
        btnSearch.Text = TestoRicerca
        btnNext.Visible = False

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        'Serve per il salvataggio delle pagine qualora uno uscisse senza salvare

        'Cambio di pagina durante edit
        If LocalChangeFlag Then
            ' NomeTab still names the page being left, so the save must run before NomeTab is
            ' reassigned and before CaricaElenco overwrites the grids.
            SalvaElenco(NomeTab)
        End If

        ' The table name is the tab caption with each hyphen (Chr 45) turned into the letter e
        ' (Chr 101).
        NomeTab = TabControl1.SelectedTab.Text.Replace(Chr(45), Chr(101))

        ' While a search selects a tab, SearchFlag is set and the search code loads the page
        ' itself.
        If Not SearchFlag Then
            CaricaElenco(NomeTab)
        End If

        ' Leaves the new page with focus in the first grid but no cell shown as selected.
        DGW1.Select()
        If Not DGW1.CurrentCell Is Nothing Then DGW1.CurrentCell.Selected = False
        If Not DGW2.CurrentCell Is Nothing Then DGW2.CurrentCell.Selected = False

    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click

        If LocalChangeFlag Then
            ' Builds the table name from the current tab caption, the same way
            ' SelectedIndexChanged builds NomeTab.
            SalvaElenco(TabControl1.SelectedTab.Text.Replace(Chr(45), Chr(101)))
            ' A page that could not be written stays open with its edits.
            If LocalChangeFlag Then Exit Sub
        End If

        Me.Close()

    End Sub

    'Gestione della routine di ricerca

    Private Sub Btnricerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        ' The search text must have at least two characters and no space (Chr 32); otherwise a
        ' message is shown and the text is selected for retyping.
        If txtSearch.TextLength < 2 Then
            FrmError.PictureBox1.Image = SystemIcons.Error.ToBitmap
            FrmError.lblErrorText.Text = ResStrings.uText
            FrmError.ShowDialog()
            txtSearch.Select()
            txtSearch.SelectAll()
            Exit Sub
        End If

        If txtSearch.Text.Contains(Chr(32)) Then
            FrmError.PictureBox1.Image = SystemIcons.Error.ToBitmap
            FrmError.lblErrorText.Text = ResStrings.ut
            FrmError.ShowDialog()
            txtSearch.Select()
            txtSearch.SelectAll()
            Exit Sub
        End If

        ' Clears yellow marks on the page now shown. A search with no match does not reload this
        ' page, so without this reset the old highlights would remain.
        ResetBackColor()

        'Svuoto le collection
        TabNameSearched.Clear()
        TabIndexSearched.Clear()
        ' Results start at position 0, the first match that RicercaNelDataGrid1 opens.
        NumeroTab = 0

        'Ricerca sul DGW1
        RicercaNelDataGrid1()

        If Not DGW1.CurrentCell Is Nothing Then DGW1.CurrentCell.Selected = False
        If Not DGW2.CurrentCell Is Nothing Then DGW2.CurrentCell.Selected = False

    End Sub

    ''' <summary>
    ''' Clears only cells that EvidenziaRicerca marked yellow, in rows 0 to 19 of each grid. It
    ''' expects at least 20 rows in each grid, the count Load creates.
    ''' </summary>
    Private Sub ResetBackColor()

        Dim RowsCounter As Integer = 0
        Do
            If DGW1.Rows(RowsCounter).Cells(0).Style.BackColor = Color.Yellow Then
                DGW1.Rows(RowsCounter).Cells(0).Style.BackColor = Color.Empty
            End If

            If DGW1.Rows(RowsCounter).Cells(1).Style.BackColor = Color.Yellow Then
                DGW1.Rows(RowsCounter).Cells(1).Style.BackColor = Color.Empty
            End If

            RowsCounter += 1

        Loop Until RowsCounter > 19

        RowsCounter = 0

        Do
            If DGW2.Rows(RowsCounter).Cells(0).Style.BackColor = Color.Yellow Then
                DGW2.Rows(RowsCounter).Cells(0).Style.BackColor = Color.Empty
            End If

            If DGW2.Rows(RowsCounter).Cells(1).Style.BackColor = Color.Yellow Then
                DGW2.Rows(RowsCounter).Cells(1).Style.BackColor = Color.Empty
            End If

            RowsCounter += 1

        Loop Until RowsCounter > 19

    End Sub

    Private Sub RicercaNelDataGrid1()

        'Salvo le modifiche
        If LocalChangeFlag Then
            ' Pending edits are saved first, because the search may reload the grids from another
            ' table and the unsaved text would be lost.
            SalvaElenco(TabControl1.SelectedTab.Text.Replace(Chr(45), Chr(101)))
        End If

        CodePosition = 442

        Dim PathMdb As String = LogPath & ImportStz
        Dim ConnettoreDB As System.Data.OleDb.OleDbConnection = Nothing
        Dim DataAdapterDB As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim DataSetDB As DataSet = Nothing
        Dim DataTableDB As DataTable = Nothing
        Dim ComandBuilder As System.Data.OleDb.OleDbCommandBuilder = Nothing
        Dim SQLCommand As String = Nothing

        Try
            ConnettoreDB = New Data.OleDb.OleDbConnection(AppProv & PathMdb)
            ConnettoreDB.Open()

            ' Each table in TabNames is queried on its own. A table with matches is recorded
            ' together with its position n, used later as its tab index.
            For n As Integer = 0 To TabNames.Length - 1

                SQLCommand = TabNames(n)
                DataAdapterDB = Nothing
                DataSetDB = Nothing
                DataTableDB = Nothing
                ComandBuilder = Nothing

                ' OleDb binds the two ? placeholders by position, so the parameter names are
                ' ignored and the order they are added must be Testo, then Numero. The surrounding
                ' % lets LIKE match the text anywhere in the field.
                DataAdapterDB = New Data.OleDb.OleDbDataAdapter("Select * from " & SQLCommand & " where Testo like ? OR Numero like ?", ConnettoreDB)
                DataAdapterDB.SelectCommand.Parameters.AddWithValue("@Testo", "%" & txtSearch.Text & "%")
                DataAdapterDB.SelectCommand.Parameters.AddWithValue("@Numero", "%" & txtSearch.Text & "%")
                ComandBuilder = New System.Data.OleDb.OleDbCommandBuilder(DataAdapterDB)
                DataSetDB = New DataSet()
                DataSetDB.Locale = CultureInfo.InvariantCulture
                DataAdapterDB.MissingSchemaAction = MissingSchemaAction.AddWithKey
                DataAdapterDB.FillSchema(DataSetDB, SchemaType.Source, SQLCommand)
                DataAdapterDB.Fill(DataSetDB, SQLCommand)
                DataTableDB = DataSetDB.Tables(SQLCommand)

                If DataTableDB.Rows.Count = 0 Then
                    'Do nothing
                Else
                    TabNameSearched.Add(SQLCommand)
                    TabIndexSearched.Add(n)

                End If

                DataAdapterDB.Dispose()
                ComandBuilder.Dispose()
                DataSetDB.Dispose()
                DataTableDB.Dispose()

            Next

            ' The caption becomes the saved button text, a space, the count of matching tables and
            ' a resource suffix. ut3 replaces ut2 only when exactly one table matched. Example:
            ' three matches give TestoRicerca, space, 3, then ut2.
            Dim stringadelrisultato As String = ResStrings.ut2
            If TabIndexSearched.Count = 1 Then stringadelrisultato = ResStrings.ut3

            btnSearch.Text = TestoRicerca & Chr(32) & TabIndexSearched.Count & stringadelrisultato

            'Posiziono sulla pagina col primo risultato
            If TabNameSearched.Count > 0 Then
                ' SearchFlag makes the SelectedIndexChanged raised by SelectTab skip its load. The
                ' page is loaded here instead, which also covers a first match that is already the
                ' open tab, where no event fires.
                SearchFlag = True
                TabControl1.SelectTab(TabIndexSearched(0))
                CaricaElenco(TabNameSearched.Item(0))
                EvidenziaRicerca()

            End If

            ' btnNext appears only when more than one table matched, for stepping through the
            ' rest.
            If TabNameSearched.Count > 1 Then
                btnNext.Visible = True
            Else
                btnNext.Visible = False

            End If

            stringadelrisultato = Nothing

        Catch ex As Exception

            CodePosition = 404
            ' A failure after SearchFlag was set must not leave later tab changes without loading.
            SearchFlag = False

        Finally
            ConnettoreDB.Close()

            If Not DataAdapterDB Is Nothing Then DataAdapterDB.Dispose()
            If Not ComandBuilder Is Nothing Then ComandBuilder.Dispose()
            If Not DataSetDB Is Nothing Then DataSetDB.Dispose()
            If Not DataTableDB Is Nothing Then DataTableDB.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Marks yellow each cell in rows 0 to 19 of both grids whose text contains the search text.
    ''' Both sides are upper-cased with the invariant culture, so letter case is ignored; for
    ''' example, "ab" marks "LABEL". It selects DGW2, then DGW1, leaving focus in DGW1. It then
    ''' clears SearchFlag, ending the guard its caller set.
    ''' </summary>
    Private Sub EvidenziaRicerca()

        'Cerca nel TextName nel DGW2 se esiste
        Dim RowsCounter As Integer = 0
        Do
            If DGW2.Rows(RowsCounter).Cells(0).Value.ToString.ToUpper(CultureInfo.InvariantCulture).Contains(txtSearch.Text.ToUpper(CultureInfo.InvariantCulture)) Then
                DGW2.Rows(RowsCounter).Cells(0).Style.BackColor = Color.Yellow

            End If

            If DGW2.Rows(RowsCounter).Cells(1).Value.ToString.ToUpper(CultureInfo.InvariantCulture).Contains(txtSearch.Text.ToUpper(CultureInfo.InvariantCulture)) Then
                DGW2.Rows(RowsCounter).Cells(1).Style.BackColor = Color.Yellow

            End If

            RowsCounter += 1

        Loop Until RowsCounter > 19
        DGW2.Select()

        RowsCounter = 0

        Do
            If DGW1.Rows(RowsCounter).Cells(0).Value.ToString.ToUpper(CultureInfo.InvariantCulture).Contains(txtSearch.Text.ToUpper(CultureInfo.InvariantCulture)) Then
                DGW1.Rows(RowsCounter).Cells(0).Style.BackColor = Color.Yellow

            End If

            If DGW1.Rows(RowsCounter).Cells(1).Value.ToString.ToUpper(CultureInfo.InvariantCulture).Contains(txtSearch.Text.ToUpper(CultureInfo.InvariantCulture)) Then
                DGW1.Rows(RowsCounter).Cells(1).Style.BackColor = Color.Yellow

            End If

            RowsCounter += 1

        Loop Until RowsCounter > 19
        DGW1.Select()
        SearchFlag = False

    End Sub

    ''' <summary>
    ''' Steps to the next matching table from the last search. Example: with 3 matches, the first
    ''' click makes NumeroTab 1, and the second makes it 2, which equals Count - 1 and hides the
    ''' button, so the index never passes the end of the lists.
    ''' </summary>
    Private Sub BtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        'Aumento il contatore
        NumeroTab += 1

        'Nascondo il bottone quando arrivo alla mia ultima pagina
        If NumeroTab = TabNameSearched.Count - 1 Then
            btnNext.Visible = False
        End If

        ' As in RicercaNelDataGrid1, SearchFlag stops the tab-change load. CaricaElenco rebuilds
        ' the rows, dropping the previous page's highlights, and EvidenziaRicerca marks the new
        ' ones.
        SearchFlag = True
        TabControl1.SelectTab(TabIndexSearched(NumeroTab))
        CaricaElenco(TabNameSearched.Item(NumeroTab))
        EvidenziaRicerca()

        If Not DGW1.CurrentCell Is Nothing Then DGW1.CurrentCell.Selected = False
        If Not DGW2.CurrentCell Is Nothing Then DGW2.CurrentCell.Selected = False

    End Sub

    ''' <summary>
    ''' Clicking into the search box drops the result count from the button caption and selects the
    ''' old text so typing replaces it.
    ''' </summary>
    Private Sub TxtSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.Click

        btnSearch.Text = TestoRicerca
        txtSearch.SelectAll()

    End Sub

End Class
