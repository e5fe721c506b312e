' Lists, filters, deletes and prints the rows of table Post through one repeated pattern. Each
' data method opens a Jet connection, fills a DataSet through an OleDbDataAdapter with a command
' builder, works on the rows, and releases everything in Finally. PopolaGrid rebuilds the unbound
' grid on load, on search or clear, and after any delete. Each grid row carries a hidden
' start-time key that CellClick passes to DeleteListRow. DeleteOldListRow removes rows older than
' a chosen day. Printing is driven by docToPrint, whose PrintPage handler keeps its row position
' in Static locals across the pages of one job.
#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports "

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Math
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.OleDb

#End Region

''' <summary>
''' Lists the saved notes, copies a clicked cell to the clipboard, deletes one note or all notes
''' before a date, and prints the grid. All data access opens the expired-notes database,
''' LogPath & DbnameLogs.
''' </summary>
Public Class FrmListO

    ''' <summary>
    ''' Kept for the form's lifetime, so each Print call raises docToPrint_PrintPage once per page
    ''' until HasMorePages is False.
    ''' </summary>
    Private WithEvents docToPrint As New System.Drawing.Printing.PrintDocument

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub


    Private Sub FrmListO_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Each handler and each Catch block here writes its own number to the shared CodePosition
        ' before doing its work.
        CodePosition = 190
        ' Fills the grid before the form is shown, filtered by whatever text the search box holds
        ' at that moment.
        Call PopolaGrid()
        Me.Icon = My.Resources.Icona1

        'FORMATO DATAIME 2017-02-23-----------------------------------------------------
        DateTimePicker1.CustomFormat = gbl_DateFormat


    End Sub


    Private Sub FrmListO_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        CodePosition = 191

        Globals.BringToFront(Me.Handle)
        btnClose.Select()
    End Sub


    Private Sub CmdEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Refills the grid from table Post, filtered by TESTO when the search box has text. An
    ''' exception shows its message, and the grid can be left empty or partly filled.
    ''' </summary>
    Private Sub PopolaGrid()

        CodePosition = 192
        'Note: Non formattato
        Dim connessione As String = LogPath & DbnameLogs

        ' The table name is concatenated into the SQL, and only the search text goes in as a
        ' parameter.
        Dim TY As String = "Post"
        Dim pathdata As OleDbConnection = Nothing
        Dim comand As OleDbDataAdapter = Nothing
        Dim pathds As DataSet = Nothing
        Dim dt As DataTable = Nothing
        Dim CommandBuilder As OleDbCommandBuilder = Nothing
        Dim dr As DataRow = Nothing
        Dim i As Integer

        Try

            ' The Jet 4.0 OLE DB provider opens .mdb files and is available only to 32-bit
            ' processes.
            pathdata = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                           connessione)
            pathdata.Open()

            If txtSearch.Text.Length = 0 Then
                comand = New OleDbDataAdapter("SELECT * FROM " & TY, pathdata)
            Else
                ' OLE DB binds ? placeholders by position, so the name given to AddWithValue does
                ' not matter. Wrapping the text in % gives a contains match: abc becomes %abc% and
                ' matches any TESTO holding abc.
                comand = New OleDbDataAdapter("SELECT * FROM " & TY & " WHERE TESTO LIKE ?", pathdata)
                comand.SelectCommand.Parameters.AddWithValue("?", "%" & txtSearch.Text & "%")
            End If


            CommandBuilder = New OleDbCommandBuilder(comand)
            pathds = New DataSet()

            '22 Gennaio 2016 --------------------------------------------------------------
            'aggiungo alla connessione la culture dove la gestisce molto bene con le date
            '------------------------------------------------------------------------------
            pathds.Locale = System.Globalization.CultureInfo.InvariantCulture
            '-------------------------------------------------------------------------------

            comand.FillSchema(pathds, SchemaType.Source, TY)
            ' FillSchema loads column types and the primary key first, and AddWithKey keeps key
            ' information for anything Fill adds.
            comand.MissingSchemaAction = MissingSchemaAction.AddWithKey
            comand.Fill(pathds, TY)
            dt = pathds.Tables(TY)
            dr = Nothing
            ' Rows are added unbound with Rows.Add, so the previous rows must be removed first or
            ' they would accumulate.
            DataGrid1.RowCount = 0
            i = -1

            ' Record fields are read by position: field 0 is the start time, field 1 the end time
            ' and field 7 the text.
            For Each dr In dt.Rows
                i += 1

                'FORMATO DATAIME 2017-02-23---> 'MM/dd/yyyy HH:mm:ss'--------------------------
                Dim inizio, fine, chiaveData As String
                ' Hidden key for column 4: the start time in the round-trip format, which CDate
                ' reads back in any culture.
                chiaveData = CDate(dr.ItemArray(0)).ToString("o", System.Globalization.CultureInfo.InvariantCulture)

                ' The seconds are appended after gbl_DateFormat with a colon. With a format of
                ' yyyy-MM-dd HH:mm, a start at 09:05:30 shows as the date plus 09:05:30. The
                ' invariant culture keeps the separators the same on every machine.
                inizio = CDate(dr.ItemArray(0)).ToString(gbl_DateFormat, _
                                                System.Globalization.CultureInfo.InvariantCulture) _
                & ":" & CDate(dr.ItemArray(0)).ToString("ss", System.Globalization.CultureInfo.InvariantCulture)
                '-----------------------------------------------------------------------------
                If CDate(dr.ItemArray(0)) > CDate(dr.ItemArray(1)) Then
                    ' A start later than the end shows this fixed text in the end column instead
                    ' of a date.
                    fine = "4000-01-01:00:00"
                Else
                    fine = CDate(dr.ItemArray(1)).ToString(gbl_DateFormat, _
                                                System.Globalization.CultureInfo.InvariantCulture) _
                                          & ":" & CDate(dr.ItemArray(1)).ToString("ss", System.Globalization.CultureInfo.InvariantCulture)

                End If

                ' Values go in column order: start, end, the text with carriage returns turned
                ' into colons, the delete label for the button column, and the hidden key. A
                ' DBNull text field turns into an empty string through ToString.
                DataGrid1.Rows.Add(inizio, fine, dr.ItemArray(7).ToString.Replace(vbCr, ":").Trim, ResStrings.DeleteText, chiaveData)
            Next

        Catch ex As Exception
            CodePosition = 193
            ' FrmError is used through its VB default instance, and disposing it after ShowDialog
            ' makes the next reference create a fresh form.
            FrmError.PictureBox1.Image = SystemIcons.Error.ToBitmap
            FrmError.lblErrorText.Text = ex.Message.ToString
            FrmError.ShowDialog()
            FrmError.Dispose()

        Finally
            ' Closes the connection whether or not the fill succeeded, and disposes the other
            ' objects only if they were created.
            pathdata.Close()
            If Not (comand Is Nothing) Then
                comand.Dispose()
            End If
            If Not (CommandBuilder Is Nothing) Then
                CommandBuilder.Dispose()
            End If
            If Not (pathds Is Nothing) Then
                pathds.Dispose()
            End If
            If Not (dt Is Nothing) Then
                dt.Dispose()
            End If
        End Try

    End Sub

    Private Sub DataGrid1_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGrid1.CellClick
        CodePosition = 194

        ' Column 3 is the Cancel button column, given the AddRange order in the designer: CT, C2,
        ' C3, Cancel, DataCompleta. Reordering the columns breaks this index and the key read from
        ' column 4. Clicks on the column header arrive with RowIndex -1; an empty cell only
        ' empties the clipboard.
        If e.RowIndex < 0 Then Exit Sub
        If DataGrid1.CurrentCell.ColumnIndex <> 3 Then
            Clipboard.Clear()
            If DataGrid1.CurrentCell.Value.ToString <> String.Empty Then Clipboard.SetText(DataGrid1.CurrentCell.Value.ToString)
        Else
            ' The delete runs at once, without confirmation. The grid is then rebuilt from the
            ' database so the row indexes match the records again.
            DeleteListRow(CDate(DataGrid1(4, DataGrid1.CurrentCell.RowIndex).Value))
            PopolaGrid()
        End If

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Empty text only shows a warning and leaves the grid as it is; btnClear is the way back
        ' to the full list.
        If txtSearch.Text = String.Empty Then
            FrmError.PictureBox1.Image = SystemIcons.Exclamation.ToBitmap
            FrmError.lblErrorText.Text = ResStrings.strmessageempty
            FrmError.ShowDialog()
            FrmError.Dispose()
        ElseIf txtSearch.Text.Contains("'") Then
            FrmError.PictureBox1.Image = SystemIcons.Error.ToBitmap
            FrmError.lblErrorText.Text = ResStrings.strmessagesearch
            FrmError.ShowDialog()
            txtSearch.Select()
            txtSearch.SelectAll()
        Else
            PopolaGrid()
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Empties the box before refilling, so PopolaGrid takes its unfiltered SELECT branch.
        txtSearch.Text = String.Empty
        PopolaGrid()
        txtSearch.Select()
    End Sub

    Private Sub txtSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.Click
        ' A click wipes the text but leaves the grid filtered until the next search or clear.
        txtSearch.Text = String.Empty
    End Sub


    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        CodePosition = 195
        ' Attaching the document lets the dialog store the chosen printer in its settings, which
        ' Print then uses.
        PrintDialog1.Document = docToPrint
        Dim result As Integer = PrintDialog1.ShowDialog()
        If result = DialogResult.OK Then
            docToPrint.Print()
        End If
    End Sub

    ''' <summary>
    ''' Called once per page. Static CurrentRow holds the next grid row between calls, and each page
    ''' draws a header row and then up to ColSizeA - 1 data rows.
    ''' </summary>
    Private Sub docToPrint_PrintPage( _
                       ByVal sender As Object,
                       ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
                       Handles docToPrint.PrintPage
        CodePosition = 196

        Dim fn As Font = Nothing
        Dim fnbold As Font = Nothing
        Try

            Dim x As Integer = 0
            Dim charSize As SizeF
            Dim leftMargin As Integer
            Dim rowBounds As Rectangle
            Dim topMargin As Integer = e.MarginBounds.Top
            Dim heightOfrows As Integer = Me.DataGrid1.RowTemplate.Height
            ' Fonts are created on each page and disposed in Finally, so no font outlives a page.
            fn = New Font("Tahoma", 8.25!, FontStyle.Regular)
            fnbold = New Font("Tahoma", 8.25!, FontStyle.Bold)
            '----------------------------------------
            'Estraggo dati generali del documento
            Static CurrentRow As Integer = 0


            '----------------------------------------------
            'Dichiaro variabili per scorrere il datagrid.
            Dim k As Integer
            Static DGPageCounter As Integer = 0
            Dim RigheTotali As Integer
            Dim ColSizeA As Integer

            'Calcolo numero righe.
            RigheTotali = Me.DataGrid1.Rows.Count + 1

            'Calcolo numero massimo di righe in un'pagina
            ColSizeA = CInt(e.MarginBounds.Height / heightOfrows)

            'Definisco variabili per paginazione
            Dim Pagine As Integer

            'Calcolo numero di pagine necessario per stampa.
            If RigheTotali Mod ColSizeA > 0 Then
                ' Ceiling division. For example, 25 rows at 10 per page gives 25 Mod 10 = 5, so 25
                ' \ 10 + 1 = 3. ColSizeA itself comes from CInt rounding: a 900-unit margin height
                ' with 22-unit rows gives 40.9, which rounds to 41.
                Pagine = (RigheTotali \ ColSizeA) + 1
            Else
                Pagine = RigheTotali \ ColSizeA
            End If

            ' The left edge is fixed at 80 page units (hundredths of an inch by default) instead
            ' of e.MarginBounds.Left. Columns are then laid out at their on-screen widths.
            leftMargin = 80
            'Stampo Intestazione
            For Each dgtxtColumn As DataGridViewColumn In Me.DataGrid1.Columns
                ' The button column is left out of both the header and the data rows, so the
                ' printed cells line up under their headers.
                If dgtxtColumn.Name <> "Cancel" Then
                    charSize = e.Graphics.MeasureString(dgtxtColumn.HeaderText.ToString(), fn)
                    x = CInt(((dgtxtColumn.Width - charSize.Width) / 2))
                    rowBounds = New Rectangle(leftMargin, topMargin, dgtxtColumn.Width, heightOfrows)
                    e.Graphics.DrawRectangle(Pens.Black, rowBounds)
                    e.Graphics.DrawString(dgtxtColumn.HeaderText, _
                            fnbold, System.Drawing.Brushes.Black, (leftMargin + 4), (topMargin + 5))
                    leftMargin += dgtxtColumn.Width
                End If
            Next

            'Stampo dati del datagrid.
            'Ciclo for che determina quante righe per volta stampare ovvero le pagine.
            topMargin += heightOfrows
            ' One row height went to the header, so at most ColSizeA - 1 data rows fit.
            ' RigheTotali - 1 equals Rows.Count, one past the last row. With 3 rows the loop exits
            ' at k = 3 after printing rows 0 to 2.
            For k = CurrentRow To CurrentRow + ColSizeA - 2

                leftMargin = 80 'inizializzo lato sinistro del datagrid contenitore che verrà modificato a seconda delle colonne presenti
                'Condizione di uscita dal ciclo.
                If k = RigheTotali - 1 Then
                    e.HasMorePages = False
                    Exit For
                End If

                'Ciclo foreach di righe da stampare per singola pagina.
                x = 4
                For Each dgtxtColumn As DataGridViewColumn In Me.DataGrid1.Columns
                    If dgtxtColumn.Name <> "Cancel" Then

                        ' Line feeds become spaces so each cell prints on a single line inside its
                        ' rectangle.
                        Dim Cht As String = Me.DataGrid1.Rows.Item(k).Cells(dgtxtColumn.Name).Value.ToString.Replace(Chr(10), " "c).Trim
                        charSize = e.Graphics.MeasureString(Cht.ToString(), fn)
                        rowBounds = New Rectangle(leftMargin, topMargin, dgtxtColumn.Width, heightOfrows)
                        e.Graphics.DrawRectangle(Pens.Black, rowBounds)
                        e.Graphics.DrawString(Cht, _
                           fn, System.Drawing.Brushes.Black, _
                               (leftMargin + x), (topMargin + 5))

                        leftMargin += dgtxtColumn.Width

                    End If
                Next
                ' CurrentRow advances together with k, so the next page starts at the first row
                ' not yet printed.
                CurrentRow += 1
                topMargin += heightOfrows
            Next
            DGPageCounter += 1


            ' With 50 rows and 40 per page, page one prints rows 0 to 38 and leaves CurrentRow at
            ' 39, which is below 50, so page two prints rows 39 to 49. The Static counters are
            ' then reset, so a later print starts again at row 0.
            If CurrentRow < Me.DataGrid1.Rows.Count Then
                e.HasMorePages = True
                topMargin = e.MarginBounds.Top
            Else
                e.HasMorePages = False
                CurrentRow = 0
                DGPageCounter = 0
            End If

        Catch ex As Exception
            ' A drawing error ends this page with only CodePosition recorded, and HasMorePages
            ' keeps whatever value it last had.
            CodePosition = 197

        Finally
            fnbold.Dispose()
            fn.Dispose()
        End Try


    End Sub


    ''' <summary>
    ''' Deletes the first Post record whose start time, written as invariant text, equals idrecord
    ''' written the same way. The invariant general format carries whole seconds (MM/dd/yyyy
    ''' HH:mm:ss), so fractions of a second play no part. If two records share the same second, only
    ''' the first one met is deleted.
    ''' </summary>
    Private Shared Sub DeleteListRow(ByVal idrecord As Date)
        CodePosition = 198
        Dim dataRiga As String
        Dim connessione As String = LogPath & DbnameLogs

        Dim TY As String = "Post"
        Dim pathdata As OleDbConnection = Nothing
        Dim comand As OleDbDataAdapter = Nothing
        Dim pathds As DataSet = Nothing
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing
        Dim CommandBuilder As OleDbCommandBuilder = Nothing

        Try

            pathdata = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                           connessione)
            pathdata.Open()
            comand = New OleDbDataAdapter("SELECT * FROM " & TY, pathdata)
            CommandBuilder = New OleDbCommandBuilder(comand)

            pathds = New DataSet()
            '------------------------------------------------------------------------------
            'aggiungo alla connessione la culture dove la gestisce molto bene con le date
            '------------------------------------------------------------------------------
            pathds.Locale = System.Globalization.CultureInfo.InvariantCulture
            '-------------------------------------------------------------------------------
            comand.FillSchema(pathds, SchemaType.Source, TY)
            comand.MissingSchemaAction = MissingSchemaAction.AddWithKey
            comand.Fill(pathds, TY)
            dt = pathds.Tables(TY)
            dr = Nothing


            For Each dr In dt.Rows
                dataRiga = CDate(dr.Item(0)).ToString(System.Globalization.CultureInfo.InvariantCulture)
                If dataRiga = idrecord.ToString(System.Globalization.CultureInfo.InvariantCulture) Then
                    dr.BeginEdit()
                    dr.Delete()
                    dr.EndEdit()
                    ' The command builder generates the DELETE, and it needs the primary key that
                    ' FillSchema loaded. Exit For stops after the first match.
                    comand.Update(pathds, TY)
                    Exit For
                End If
            Next

        Catch ex As Exception
            CodePosition = 199
            FrmError.PictureBox1.Image = SystemIcons.Error.ToBitmap
            FrmError.lblErrorText.Text = ex.Message.ToString
            FrmError.ShowDialog()
            FrmError.Dispose()
        Finally
            pathdata.Close()
            If Not (comand Is Nothing) Then
                comand.Dispose()
            End If

            If Not (CommandBuilder Is Nothing) Then
                CommandBuilder.Dispose()
            End If
            If Not (pathds Is Nothing) Then
                pathds.Dispose()
            End If

            If Not (dt Is Nothing) Then
                dt.Dispose()
            End If
        End Try
    End Sub


    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        CodePosition = 200
        Dim dataSelezionata As Date = DateTimePicker1.Value
        Dim Mes As DialogResult = MessageBox.Show(dataSelezionata.ToString(gbl_DateFormat, _
                                                             System.Globalization.CultureInfo.InvariantCulture) _
                                                  & vbCr & (ResStrings.GetMessageDelete), _
                                                  "Domanda", MessageBoxButtons.YesNo, _
                                                  MessageBoxIcon.Exclamation)
        ' Only Yes continues. Records dated on the chosen day itself are kept.
        If Mes = Windows.Forms.DialogResult.No Then Return
        DeleteOldListRow(dataSelezionata)


    End Sub

    ''' <summary>
    ''' Marks every record whose start is before midnight of dataRec, then writes them all in one
    ''' Update. For a pick of day D at 15:00, records up to D-1 at 23:59:59 go and those on D stay.
    ''' </summary>
    Private Sub DeleteOldListRow(ByVal dataRec As Date)
        CodePosition = 201
        Dim connessione As String = LogPath & DbnameLogs

        Dim TY As String = "Post"
        Dim pathdata As OleDbConnection = Nothing
        Dim comand As OleDbDataAdapter = Nothing
        Dim pathds As DataSet = Nothing
        Dim dt As DataTable = Nothing
        Dim dr As DataRow = Nothing
        Dim CommandBuilder As OleDbCommandBuilder = Nothing
        Dim Caption As Boolean

        Try

            pathdata = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                           connessione)
            pathdata.Open()
            comand = New OleDbDataAdapter("SELECT * FROM " & TY, pathdata)
            CommandBuilder = New OleDbCommandBuilder(comand)

            pathds = New DataSet()
            '------------------------------------------------------------------------------
            'aggiungo alla connessione la culture dove la gestisce molto bene con le date
            '------------------------------------------------------------------------------
            pathds.Locale = System.Globalization.CultureInfo.InvariantCulture
            '-------------------------------------------------------------------------------
            comand.FillSchema(pathds, SchemaType.Source, TY)
            comand.MissingSchemaAction = MissingSchemaAction.AddWithKey
            comand.Fill(pathds, TY)
            dt = pathds.Tables(TY)


            ' Truncating to midnight keeps the whole chosen day out of the deletion.
            dataRec = dataRec.Date
            For Each dr In dt.Rows

                ' Deleting inside For Each works here because Delete on a filled row only marks it
                ' as Deleted. The row stays in Rows until Update accepts the change.
                If CDate(dr.ItemArray(0)) < dataRec Then
                    Caption = True
                    dr.BeginEdit()
                    dr.Delete()
                    dr.EndEdit()
                End If

            Next

            comand.Update(pathds, TY)

        Catch ex As Exception
            ' An error shows no message. Caption still triggers a refresh if any rows were marked
            ' before the failure.
            CodePosition = 202

        Finally
            pathdata.Close()
            If Not (comand Is Nothing) Then
                comand.Dispose()
            End If

            If Not (CommandBuilder Is Nothing) Then
                CommandBuilder.Dispose()
            End If
            If Not (pathds Is Nothing) Then
                pathds.Dispose()
            End If

            If Not (dt Is Nothing) Then
                dt.Dispose()
            End If
            ' The refresh runs after this connection is closed, because PopolaGrid opens its own
            ' connection, and only when at least one row was marked.
            If Caption Then Call PopolaGrid()
        End Try

    End Sub


End Class
