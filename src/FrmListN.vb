' Shows a database table's rows in a grid, lets the user copy cell text or close a row, and prints
' the grid. CaricaGriglia fills the grid from the table, keeping only rows whose column 8 is 2. It
' runs when the form loads and again after each close. Clicking the close column calls
' ChiudiBustaInFuturo, which finds the matching table row, sets its column 8 to 1, saves it, and
' hands it to the first hidden panel form. Printing goes through docToPrint, whose PrintPage
' handler keeps static counters between its per-page calls.
Imports System.ComponentModel
Imports System.Data.OleDb

Public Class FrmListN

    ''' <summary>
    ''' Declared WithEvents so that docToPrint_PrintPage handles its PrintPage event. The same
    ''' instance is reused for every print job.
    ''' </summary>
    Private WithEvents docToPrint As New System.Drawing.Printing.PrintDocument

    Private Sub FrmListN_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        CodePosition = 180
        CaricaGriglia()
        Me.Icon = My.Resources.Icona1
    End Sub

    Private Sub FrmListN_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        CodePosition = 181
        Globals.BringToFront(Me.Handle)
        btnClose.Select()
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds a fresh DataSet on each call and closes the connection before returning, so the grid
    ''' holds only copies of the values.
    ''' </summary>
    Friend Sub CaricaGriglia()
        CodePosition = 182
        Dim StringaConn As String = LogPath & ft(-1149340251)
        Dim TestoSql As String = ft(-1149337620)
        Dim ConDB As OleDbConnection = Nothing
        Dim AdapDB As OleDbDataAdapter = Nothing
        Dim DSetDb As DataSet = Nothing
        Dim MemoryTable As DataTable = Nothing
        Dim DBCmdBld As OleDbCommandBuilder = Nothing
        Dim drMemory As DataRow
        Try
            ConDB = New OleDbConnection(ft(-1149337647) & StringaConn)
            ConDB.Open()
            AdapDB = New OleDbDataAdapter(ft(-1149337684) & TestoSql, ConDB)
            DBCmdBld = New OleDbCommandBuilder(AdapDB)
            DSetDb = New DataSet
            DSetDb.Locale = Globalization.CultureInfo.InvariantCulture
            ' FillSchema runs before Fill, and AddWithKey is set, so the table gets the source's
            ' key information along with its columns.
            AdapDB.FillSchema(DSetDb, SchemaType.Source, TestoSql)
            AdapDB.MissingSchemaAction = MissingSchemaAction.AddWithKey
            Call AdapDB.Fill(DSetDb, TestoSql)
            MemoryTable = DSetDb.Tables(TestoSql)
            drMemory = Nothing

            Dim Car1, Car2, Car3, Srt As String
            ' Clearing the grid first keeps repeated calls, such as the one after a close, from
            ' duplicating rows.
            DataGrid1.RowCount = 0
            For Each drMemory In MemoryTable.Rows

                ' Srt, the row's first date turned into text, becomes grid column 5. CellClick
                ' later converts that cell back to a Date to find the row.
                Srt = CDate(drMemory.ItemArray(0)).ToString(My.Settings.FormatoDate, Globalization.CultureInfo.InvariantCulture) & ft(-1149340266) & CDate(drMemory.ItemArray(0)).ToString(ft(-1149340258), Globalization.CultureInfo.CurrentCulture)
                Car1 = CDate(drMemory.ItemArray(0)).ToString(My.Settings.FormatoDate, Globalization.CultureInfo.InvariantCulture) & ft(-1149340266) & CDate(drMemory.ItemArray(0)).ToString(ft(-1149338531), Globalization.CultureInfo.InvariantCulture)
                ' A row whose first date is later than its second is left out of the grid.
                If CDate(drMemory.ItemArray(0)) > CDate(drMemory.ItemArray(1)) Then Continue For
                Car2 = CDate(drMemory.ItemArray(1)).ToString(My.Settings.FormatoDate, Globalization.CultureInfo.InvariantCulture) & ft(-1149340266) & CDate(drMemory.ItemArray(1)).ToString(ft(-1149338531), Globalization.CultureInfo.InvariantCulture)
                With CDate(drMemory.ItemArray(1))
                    ' Car3 joins the second date's year, month, day, hour and minute, formatting
                    ' each part after the year with the same format string. It fills column 4, and
                    ' the grid is sorted as text on that column.
                    Car3 = .Year.ToString(Globalization.CultureInfo.InvariantCulture) & .Month.ToString(ft(-1149338521), Globalization.CultureInfo.InvariantCulture) & .Day.ToString(ft(-1149338521), Globalization.CultureInfo.InvariantCulture) & .Hour.ToString(ft(-1149338521), Globalization.CultureInfo.InvariantCulture) & .Minute.ToString(ft(-1149338521), Globalization.CultureInfo.InvariantCulture)
                End With
                ' Grid columns are: the first date, the second date, column 7 cleaned by a replace
                ' and trim, the close-button label, the sort key and Srt.
                If CInt(drMemory.ItemArray(8)) = 2 Then DataGrid1.Rows.Add({Car1, Car2, drMemory.ItemArray(7).ToString.Replace(ft(-1149339054), ft(-1149340266)).Trim, ResStrings.CloseText, Car3, Srt})
            Next
            DataGrid1.Sort(DataGrid1.Columns(4), ListSortDirection.Ascending)
        Catch exError As Exception
            CodePosition = 183
        Finally
            ConDB.Close()
            If Not (AdapDB Is Nothing) Then AdapDB.Dispose()
            If Not (DBCmdBld Is Nothing) Then DBCmdBld.Dispose()
            If Not (DSetDb Is Nothing) Then DSetDb.Dispose()
            If Not (MemoryTable Is Nothing) Then MemoryTable.Dispose()
        End Try
    End Sub

    Private Sub DataGrid1_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGrid1.CellClick
        CodePosition = 184
        ' A RowIndex of -1 means the header was clicked, so nothing is done.
        If e.RowIndex < 0 Then Exit Sub
        ' Column 3 is the close button column. A click on any other cell replaces the clipboard
        ' with that cell's text; an empty cell only empties the clipboard.
        If DataGrid1.CurrentCell.ColumnIndex <> 3 Then
            Clipboard.Clear()
            If DataGrid1.CurrentCell.Value.ToString <> String.Empty Then Clipboard.SetText(DataGrid1.CurrentCell.Value.ToString)
            Exit Sub
        End If
        'qui chiudo la busta nei futuri.
        ChiudiBustaInFuturo(DataGrid1(5, DataGrid1.CurrentCell.RowIndex).Value)
        ' Reloading the grid drops the closed row, because its column 8 is no longer 2.
        CaricaGriglia()
    End Sub

    ''' <summary>
    ''' Shared, so it works only through the form-level and global objects it names. Any error is
    ''' swallowed and only sets CodePosition.
    ''' </summary>
    Private Shared Sub ChiudiBustaInFuturo(datacompleta As Date)
        Dim trovato As Boolean
        CodePosition = 185
        Dim StringaConn As String = LogPath & ft(-1149340251)
        Dim TestoSql As String = ft(-1149337620)
        Dim ConDB As OleDbConnection = Nothing
        Dim AdapDB As OleDbDataAdapter = Nothing
        Dim DSetDb As DataSet = Nothing
        Dim MemoryTable As DataTable = Nothing
        Dim DBCmdBld As OleDbCommandBuilder = Nothing
        Dim drMemory As DataRow

        Try
            ConDB = New OleDbConnection(ft(-1149337647) & StringaConn)
            ConDB.Open()
            AdapDB = New OleDbDataAdapter(ft(-1149337684) & TestoSql, ConDB)
            DBCmdBld = New OleDbCommandBuilder(AdapDB)
            DSetDb = New DataSet
            DSetDb.Locale = Globalization.CultureInfo.InvariantCulture
            AdapDB.FillSchema(DSetDb, SchemaType.Source, TestoSql)
            AdapDB.MissingSchemaAction = MissingSchemaAction.AddWithKey
            Call AdapDB.Fill(DSetDb, TestoSql)
            MemoryTable = DSetDb.Tables(TestoSql)
            drMemory = Nothing
            For Each drMemory In MemoryTable.Rows
                ' Both sides use invariant-culture default text, so the match ignores fractions of
                ' a second. The first matching row wins.
                If CDate(drMemory(0)).ToString(Globalization.CultureInfo.InvariantCulture) = datacompleta.ToString(Globalization.CultureInfo.InvariantCulture) Then
                    trovato = True
                    Exit For
                End If
            Next

            ' Without a match nothing is written and no panel opens. The Finally block still
            ' closes the connection.
            If Not trovato Then Exit Sub

            ' Editing the row marks it modified, so Update sends it back through the commands that
            ' OleDbCommandBuilder generates from the table's key.
            drMemory.BeginEdit()
            drMemory(8) = 1
            drMemory.EndEdit()

            AdapDB.Update(DSetDb, TestoSql)
            ' LaunchFromWhere is set to 3 before a panel receives the row.
            LaunchFromWhere = 3

            ' The nine panel forms are tried in order, and the row goes to the first one not
            ' visible. If all nine are visible, the change is still saved but nothing is shown.
            If Not FrmPanel1.Visible Then
                FrmPanel1.SetDR(drMemory)
                FrmPanel1.Show()
            ElseIf Not FrmPanel2.Visible Then
                FrmPanel2.SetDR(drMemory)
                FrmPanel2.Show()
            ElseIf Not FrmPanel3.Visible Then
                FrmPanel3.SetDR(drMemory)
                FrmPanel3.Show()
            ElseIf Not FrmPanel4.Visible Then
                FrmPanel4.SetDR(drMemory)
                FrmPanel4.Show()
            ElseIf Not FrmPanel5.Visible Then
                FrmPanel5.SetDR(drMemory)
                FrmPanel5.Show()
            ElseIf Not FrmPanel6.Visible Then
                FrmPanel6.SetDR(drMemory)
                FrmPanel6.Show()
            ElseIf Not FrmPanel7.Visible Then
                FrmPanel7.SetDR(drMemory)
                FrmPanel7.Show()

            ElseIf Not FrmPanel8.Visible Then
                FrmPanel8.SetDR(drMemory)
                FrmPanel8.Show()
            ElseIf Not FrmPanel9.Visible Then
                FrmPanel9.SetDR(drMemory)
                FrmPanel9.Show()
            End If
        Catch exError As Exception
            CodePosition = 186
        Finally
            ConDB.Close()
            If Not (AdapDB Is Nothing) Then AdapDB.Dispose()
            If Not (DBCmdBld Is Nothing) Then DBCmdBld.Dispose()
            If Not (DSetDb Is Nothing) Then DSetDb.Dispose()
            If Not (MemoryTable Is Nothing) Then MemoryTable.Dispose()
        End Try
    End Sub

    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        CodePosition = 187
        PrintDialog1.Document = docToPrint
        If PrintDialog1.ShowDialog = DialogResult.OK Then docToPrint.Print()
    End Sub

    ''' <summary>
    ''' PrintPage is raised once per page. The static RecordIniziale, the next grid row to print,
    ''' and RecordAttuale, the pages printed so far, carry over between calls. They reset only after
    ''' the last page.
    ''' </summary>
    Private Sub docToPrint_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles docToPrint.PrintPage
        CodePosition = 188

        Dim fontRow As Font = Nothing
        Dim fontHead As Font = Nothing
        Try
            Dim topY As Integer = e.MarginBounds.Top
            Dim rowHeight As Integer = DataGrid1.RowTemplate.Height
            fontRow = New Font(ft(-1149338116), 8.25, FontStyle.Regular)
            fontHead = New Font(ft(-1149338116), 8.25, FontStyle.Bold)

            Static RecordIniziale As Integer = 0
            Static RecordAttuale As Integer = 0
            ' The extra 1 counts the header row, which the loop below uses as its end.
            Dim grigliasize = DataGrid1.Rows.Count + 1
            ' CInt rounds the number of row slots that fit the margin height. For example, 800 /
            ' 22 = 36.36 becomes 36 slots. One slot goes to the header, leaving 35 data rows.
            Dim itemsPerPage As Integer = CInt(e.MarginBounds.Height / rowHeight)
            Dim numPagesReqd As Integer
            ' Each page holds itemsPerPage - 1 rows under its header, and this rounds up. With 39
            ' rows and 20 per page, 39 \ 19 = 2 plus a remainder gives 3 pages.
            If (grigliasize - 1) Mod (itemsPerPage - 1) > 0 Then
                numPagesReqd = ((grigliasize - 1) \ (itemsPerPage - 1)) + 1
            Else
                numPagesReqd = (grigliasize - 1) \ (itemsPerPage - 1)
            End If

            ' Columns start at a fixed x of 80, not at the left margin.
            Dim cellArea As Rectangle, nextX As Integer = 80

            Dim sSize As SizeF

            For Each Col As DataGridViewColumn In DataGrid1.Columns
                ' Columns print left to right until the column with this name is reached. That
                ' column and any after it are not printed.
                If Col.Name = ft(-1149340405) Then Exit For
                sSize = e.Graphics.MeasureString(Col.HeaderText.ToString, fontRow)
                Dim stringWidth As Integer = ((Col.Width - sSize.Width) / 2)
                cellArea = New Rectangle(nextX, topY, Col.Width, rowHeight)
                e.Graphics.DrawRectangle(Pens.Black, cellArea)
                e.Graphics.DrawString(Col.HeaderText, fontHead, Brushes.Black, nextX + 4, topY + 5)
                nextX += Col.Width
            Next

            topY += rowHeight
            ' Each page prints itemsPerPage - 1 rows. With RecordIniziale at 0 and itemsPerPage at
            ' 20, i runs from 0 to 18, which is 19 rows.
            For i As Integer = RecordIniziale To (RecordIniziale + itemsPerPage) - 2
                nextX = 80
                ' i equal to Rows.Count means every grid row has been printed.
                If i = grigliasize - 1 Then
                    e.HasMorePages = False
                    Exit For
                End If
                Dim stringWidth As Integer = 4
                For Each Col As DataGridViewColumn In DataGrid1.Columns
                    If Col.Name = ft(-1149340405) Then Exit For
                    ' Line feeds become spaces so each cell prints on one line.
                    Dim strStampa As String = DataGrid1.Rows(i).Cells(Col.Name).Value.ToString.Replace(Chr(10), " "c).Trim
                    sSize = e.Graphics.MeasureString(strStampa.ToString, fontRow)
                    cellArea = New Rectangle(nextX, topY, Col.Width, rowHeight)
                    e.Graphics.DrawRectangle(Pens.Black, cellArea)
                    e.Graphics.DrawString(strStampa, fontRow, Brushes.Black, nextX + stringWidth, topY + 5)
                    nextX += Col.Width
                Next
                ' RecordIniziale advances with each printed row, so the next page resumes where
                ' this one stopped.
                RecordIniziale += 1
                topY += rowHeight
            Next

            ' Once RecordAttuale reaches numPagesReqd, HasMorePages is false and both counters
            ' reset for the next print job.
            RecordAttuale += 1
            If RecordAttuale < numPagesReqd Then
                e.HasMorePages = True
                topY = e.MarginBounds.Top
            Else
                e.HasMorePages = False
                RecordIniziale = 0
                RecordAttuale = 0
            End If
        Catch exError As Exception
            ' Errors are swallowed. The Finally block still disposes the two fonts.
            CodePosition = 189
        Finally
            fontHead.Dispose()
            fontRow.Dispose()
        End Try
    End Sub
End Class
