' Keeps a list of dated reminder entries in a table of an OleDb database file under LogPath,
' together with the saved notification settings. On load, the settings fill the checkbox and the
' two day combos, and Load_Form_Personalization reads every table row into DataGrid1. Adding or
' deleting a row writes to the database and then reloads the whole grid. A date is picked from a
' pop-up MonthCalendar1 that opens on the cmbData drop-down and hides on clicks elsewhere, on
' mouse leave or once a day is chosen. The Unloading flag holds back validation and calendar focus
' until the form is first shown, and settings are saved only by btnClose.
Imports System.Data.OleDb
Imports System.Globalization
Imports Pabo.Calendar


Public Class FrmRecurrences
    ''' <summary>
    ''' True from construction until Shown; while set, the combo checks and the calendar focus timer
    ''' do nothing, so values loaded from settings raise no dialogs.
    ''' </summary>
    Private Unloading As Boolean
    ''' <summary>
    ''' Set by the cmbData drop-down so that the click following it is skipped once instead of
    ''' hiding the calendar just opened.
    ''' </summary>
    Private comb_apri As Boolean
    ''' <summary>
    ''' Day picked in MonthCalendar1 and written by Add_record_to_Database; until a day is clicked
    ''' it holds the default Date value.
    ''' </summary>
    Private datasel As Date

    Sub New()
        MyBase.New()
        ' Set before InitializeComponent so events raised while the controls are built are ignored
        ' as well.
        Unloading = True
        InitializeComponent()

        AddHandler Me.Load, AddressOf FrmRecurrences_Load
        AddHandler MonthCalendar1.DayClick, AddressOf MonthCalendar1_DayClick
    End Sub 'New

    Private Sub FrmRecurrences_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CodePosition = 241
        Globals.BringToFront(Me.Handle)
        btnClose.Select()
        ' Cleared last, after focus has settled on btnClose.
        Unloading = False
    End Sub

    Private Sub FrmRecurrences_Load(sender As Object, e As EventArgs)
        Me.Icon = My.Resources.Icona1
        ' Setting Checked raises chkNotify_CheckedChanged when the value changes, which enables or
        ' disables the day combos to match.
        chkNotify.Checked = My.Settings.Notify
        cmbDays.Text = My.Settings.NotifyDays.ToString(CultureInfo.InvariantCulture)
        cmbDays2.Text = My.Settings.NotifyDays2.ToString(CultureInfo.InvariantCulture)
        Load_Form_Personalization()
    End Sub

    Private Sub MonthCalendar1_DayClick(sender As Object, e As DayClickEventArgs)
        datasel = e.Date
        ' cmbData only displays the date; the value later stored comes from datasel.
        cmbData.Text = datasel.ToString(My.Settings.FormatoDate, CultureInfo.InvariantCulture)
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        My.Settings.Notify = chkNotify.Checked
        ' CInt of the combo text; text that is not a number throws here, before Save runs.
        My.Settings.NotifyDays = CInt(cmbDays.Text)
        My.Settings.NotifyDays2 = CInt(cmbDays2.Text)
        My.Settings.Save()

        Me.Close()
    End Sub

    Private Sub Load_Form_Personalization()
        CodePosition = 242

        ' Reads the whole table and rebuilds DataGrid1 from scratch; adding and deleting both call
        ' this afterwards, so the grid reflects the database. Table columns used: 1 is the date, 2
        ' the text, 3 the notify flag.
        Dim file As String = LogPath & n.ft(-1149337606)
        Dim table As String = n.ft(-1149337620)
        Dim cn As OleDbConnection = Nothing
        Dim da As OleDbDataAdapter = Nothing
        Dim ds As DataSet = Nothing
        Dim dt As DataTable = Nothing
        Dim cb As OleDbCommandBuilder = Nothing

        Try
            ' Open connection.
            cn = New OleDbConnection(n.ft(-1149337647) & file)
            cn.Open()

            ' Create DataAdapter & DataSet.
            da = New OleDbDataAdapter(n.ft(-1149337684) & table, cn)

            'Fill DataSet.
            cb = New OleDbCommandBuilder(da)
            ds = New DataSet()
            ds.Locale = System.Globalization.CultureInfo.InvariantCulture
            ' FillSchema before Fill with AddWithKey loads the key columns, which the command
            ' builder needs to generate the insert and delete commands used by the other two
            ' methods sharing this setup.
            da.FillSchema(ds, SchemaType.Source, table)
            da.MissingSchemaAction = MissingSchemaAction.AddWithKey
            da.Fill(ds, table)


            dt = ds.Tables(table)

            Dim row As DataRow = Nothing

            ' Drops the rows of any earlier load before refilling.
            Me.DataGrid1.RowCount = 0

            Dim state As String

            For Each row In dt.Rows

                Dim ddate1 As Date = CDate(row.ItemArray(1))
                Dim dateString1 As String

                ' Month comes first when FormatoDate starts with either of two prefixes, otherwise
                ' day first; month 3 and day 7 give 3, separator, 7 in the first case and 7,
                ' separator, 3 in the second.
                If (My.Settings.FormatoDate.StartsWith(n.ft(-1149343706), StringComparison.Ordinal) OrElse My.Settings.FormatoDate.StartsWith(n.ft(-1149343698), StringComparison.Ordinal)) Then
                    dateString1 = ddate1.Month.ToString(CultureInfo.CurrentCulture) & ResStrings.DayMonthSeparator & ddate1.Day.ToString(CultureInfo.CurrentCulture)
                Else
                    dateString1 = ddate1.Day.ToString(CultureInfo.CurrentCulture) & ResStrings.DayMonthSeparator & ddate1.Month.ToString(CultureInfo.CurrentCulture)
                End If

                Dim ddate As Date = CDate(row.ItemArray(1))
                ' Sort key for column 4: the year followed by the month and day, each formatted
                ' with the same format string, all in invariant culture.
                Dim dateString As String = ddate.Year.ToString(CultureInfo.InvariantCulture) & ddate.Month.ToString(n.ft(-1149338521), CultureInfo.InvariantCulture) & ddate.Day.ToString(n.ft(-1149338521), CultureInfo.InvariantCulture)


                Dim stas As String = row.ItemArray(3).ToString()

                ' Add_record_to_Database stores 1 for the first cmbNotify item and 0 for anything
                ' else; here a stored value equal to the fixed string shows the second item's
                ' label and every other value shows the first.
                If stas = n.ft(-1149338514) Then
                    state = Me.cmbNotify.Items(1).ToString()
                Else
                    state = Me.cmbNotify.Items(0).ToString()
                End If

                ' Values must follow the column order C2, C3, Notify, Cancel, VereDate. Column 4
                ' is the sort key. The row's Tag keeps the stored date, which a delete matches.
                Me.DataGrid1.Rows(Me.DataGrid1.Rows.Add(dateString1, row.ItemArray(2), state, ResStrings.DeleteText, dateString)).Tag = ddate

            Next row


            ' Column 4 holds dateString, so rows are ordered by that year-first text.
            Me.DataGrid1.Sort(Me.DataGrid1.Columns(4), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception

            ' Errors are swallowed and marked only by CodePosition; the grid keeps whatever rows
            ' were added before the error.
            CodePosition = 243

        Finally

            cn.Close()

            If da IsNot Nothing Then
                da.Dispose()
            End If

            If cb IsNot Nothing Then
                cb.Dispose()
            End If

            If ds IsNot Nothing Then
                ds.Dispose()
            End If

            If dt IsNot Nothing Then
                dt.Dispose()
            End If

        End Try
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        CodePosition = 244

        ' Only an exactly empty text is refused; text made of spaces passes.
        If Me.txtRecourrence.Text = String.Empty Then


            FrmError.PictureBox1.Image = SystemIcons.Exclamation.ToBitmap()
            FrmError.lblErrorText.Text = ResStrings.EmptyRecurrence
            FrmError.ShowDialog()
            ' Disposing the default FrmError instance makes the next reference to it create a new
            ' form.
            FrmError.Dispose()

            Exit Sub
        End If

        Add_record_to_Database()

        ' Reload so the new row appears in its sorted position.
        Load_Form_Personalization()

        Me.txtRecourrence.Text = String.Empty

        Me.MonthCalendar1.Visible = False

        btnClose.Select()

    End Sub

    Private Sub Add_record_to_Database()
        CodePosition = 245

        ' Inserts one row built from datasel, the text box and cmbNotify; the table is loaded
        ' first so NewRow has the schema and the command builder can produce the INSERT.
        Dim file As String = LogPath & n.ft(-1149337606)
        Dim table As String = n.ft(-1149337620)
        Dim cn As OleDbConnection = Nothing
        Dim da As OleDbDataAdapter = Nothing
        Dim ds As DataSet = Nothing
        Dim dt As DataTable = Nothing
        Dim cb As OleDbCommandBuilder = Nothing

        Try
            ' Open connection.
            cn = New OleDbConnection(n.ft(-1149337647) & file)
            cn.Open()

            ' Create DataAdapter & DataSet.
            da = New OleDbDataAdapter(n.ft(-1149337684) & table, cn)

            'Fill DataSet.
            cb = New OleDbCommandBuilder(da)
            ds = New DataSet()
            ds.Locale = System.Globalization.CultureInfo.InvariantCulture
            da.FillSchema(ds, SchemaType.Source, table)
            da.MissingSchemaAction = MissingSchemaAction.AddWithKey
            da.Fill(ds, table)


            dt = ds.Tables(table)

            'Insert new record.
            Dim row As DataRow = dt.NewRow()

            ' .Date drops the time part, so the stored value is midnight of the chosen day, which
            ' is what a later delete compares against.
            row(1) = datasel.Date
            row(2) = txtRecourrence.Text

            Dim sel As String = cmbNotify.Text

            If sel = cmbNotify.Items(0).ToString() Then
                ' 1 only when the first item's text is selected; any other text, including empty,
                ' gives 0.
                row(3) = 1
            Else
                row(3) = 0
            End If

            dt.Rows.Add(row)

            'Update dataset.
            da.Update(ds, table)

        Catch ex As Exception

            ' Errors are swallowed; btnAdd_Click still reloads the grid and clears the text box
            ' afterwards.
            CodePosition = 246

        Finally

            cn.Close()

            If da IsNot Nothing Then
                da.Dispose()
            End If

            If cb IsNot Nothing Then
                cb.Dispose()
            End If

            If ds IsNot Nothing Then
                ds.Dispose()
            End If

            If dt IsNot Nothing Then
                dt.Dispose()
            End If

        End Try
    End Sub

    Private Sub DataGrid1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGrid1.CellClick
        CodePosition = 247

        ' Only clicks in the button column (index 3) delete. Clicks elsewhere, and on the column
        ' header (RowIndex -1), are ignored.
        If e.RowIndex < 0 Then Exit Sub
        ' After a cell click, CurrentCell is the clicked cell, so this tests the column clicked.
        If DataGrid1.CurrentCell.ColumnIndex <> 3 Then Exit Sub

        ' Cell 0 holds only day and month text, so the stored date comes from the row's Tag.
        Delete_Record(CType(DataGrid1.CurrentRow.Tag, DateTime), DataGrid1.CurrentRow.Cells(1).Value.ToString())

        ' The grid is reloaded whether or not a row was removed.
        Load_Form_Personalization()
    End Sub

    ''' <summary>
    ''' Shared and stateless: works only from its arguments and LogPath, loading the whole table and
    ''' comparing each row's date and trimmed text column 2.
    ''' </summary>
    Private Shared Sub Delete_Record(ddate As Date, test As String)
        CodePosition = 248

        Dim file As String = LogPath & n.ft(-1149337606)
        Dim table As String = n.ft(-1149337620)

        Dim cn As OleDbConnection = Nothing
        Dim da As OleDbDataAdapter = Nothing
        Dim ds As DataSet = Nothing
        Dim dt As DataTable = Nothing
        Dim cb As OleDbCommandBuilder = Nothing


        Try
            ' Open connection.
            cn = New OleDbConnection(n.ft(-1149337647) & file)
            cn.Open()

            ' Create DataAdapter & DataSet.
            da = New OleDbDataAdapter(n.ft(-1149337684) & table, cn)

            'Fill DataSet.
            cb = New OleDbCommandBuilder(da)
            ds = New DataSet()
            ds.Locale = System.Globalization.CultureInfo.InvariantCulture
            da.FillSchema(ds, SchemaType.Source, table)
            da.MissingSchemaAction = MissingSchemaAction.AddWithKey
            da.Fill(ds, table)


            dt = ds.Tables(table)


            For Each row As DataRow In dt.Rows

                Dim date1 As Date = CDate(row(1))

                ' Rows match on the stored date and the trimmed text, so the first row found
                ' with both is removed.
                If (date1 = ddate) AndAlso (row(2).ToString().Trim() = test.Trim()) Then

                    row.BeginEdit()
                    ' Delete marks the row Deleted; Update then sends a DELETE generated by the
                    ' command builder from the key loaded by FillSchema.
                    row.Delete()
                    row.EndEdit()
                    da.Update(ds, table)

                    ' Leaving right after Update means duplicates beyond the first match stay in
                    ' the table.
                    Exit For
                End If
            Next

        Catch ex As Exception

            ' Errors are swallowed; the caller reloads the grid anyway.
            CodePosition = 249

        Finally

            cn.Close()

            If da IsNot Nothing Then
                da.Dispose()
            End If

            If cb IsNot Nothing Then
                cb.Dispose()
            End If

            If ds IsNot Nothing Then
                ds.Dispose()
            End If

            If dt IsNot Nothing Then
                dt.Dispose()
            End If

        End Try
    End Sub

    Private Sub cmbNotify_ParentChanged(sender As Object, e As EventArgs) Handles cmbNotify.ParentChanged
        ' Hides the pop-up calendar if it is open.
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub cmbNotify_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNotify.SelectedIndexChanged
        ' Once a notify option is chosen, focus moves to the Add button.
        Me.btnAdd.Select()
    End Sub

    ''' <summary>
    ''' This and the other click handlers below hide the pop-up calendar whenever another part of
    ''' the form is clicked.
    ''' </summary>
    Private Sub FrmRecurrences_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub cmbData_DropDown(sender As Object, e As EventArgs) Handles cmbData.DropDown

        comb_apri = True
        Me.MonthCalendar1.Visible = True

    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub cmbData_Click(sender As Object, e As EventArgs) Handles cmbData.Click
        ' Skips the click that comes with opening the drop-down, then clears the flag so the next
        ' click hides the calendar.
        If comb_apri Then
            comb_apri = False
            Exit Sub
        End If

        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    ''' <summary>
    ''' Moving the mouse off the calendar closes it without changing datasel.
    ''' </summary>
    Private Sub MonthCalendar1_MouseLeave(sender As Object, e As EventArgs) Handles MonthCalendar1.MouseLeave
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub MonthCalendar1_VisibleChanged(sender As Object, e As EventArgs) Handles MonthCalendar1.VisibleChanged
        CodePosition = 251

        If Unloading Then
            Return
        End If


        ' Only the change to visible starts Timer_Seleziona; its Elapsed handler then gives the
        ' calendar focus.
        If Me.MonthCalendar1.Visible Then
            Me.Timer_Seleziona.Start()
        End If
    End Sub

    Private Sub Timer_Seleziona_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles Timer_Seleziona.Elapsed
        ' Moves focus to the calendar after Timer_Seleziona's interval, once the calendar has been
        ' shown.
        Me.MonthCalendar1.Select()
    End Sub

    Private Sub chkNotify_Click(sender As Object, e As EventArgs) Handles chkNotify.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub cmbDays_Click(sender As Object, e As EventArgs) Handles cmbDays.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub txtRecourrence_Click(sender As Object, e As EventArgs) Handles txtRecourrence.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub DataGrid1_MouseClick(sender As Object, e As MouseEventArgs) Handles DataGrid1.MouseClick
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub chkNotify_CheckedChanged(sender As Object, e As EventArgs) Handles chkNotify.CheckedChanged
        ' Both day combos follow the checkbox; unchecked, neither can be changed.
        Dim chek As Boolean = chkNotify.Checked

        If chek Then
            cmbDays.Enabled = True
            cmbDays2.Enabled = True
            Return
        End If

        cmbDays.Enabled = False
        cmbDays2.Enabled = False

    End Sub

    Private Sub cmbDays2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDays2.SelectedIndexChanged
        If Unloading Then
            Return
        End If

        ' The second notice may not exceed the first: with first 3 and second picked as 5, 5 > 3,
        ' so the dialog shows and cmbDays2 is reset to a fixed value.
        If CInt(cmbDays2.Text) > CInt(cmbDays.Text) Then

            FrmError.PictureBox1.Image = SystemIcons.Information.ToBitmap()
            FrmError.lblErrorText.Text = ResStrings.SecondNoticeTooLate
            FrmError.ShowDialog()

            cmbDays2.Text = n.ft(-1149338514)
        End If
    End Sub

    Private Sub cmbDays_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDays.SelectedIndexChanged

        If Unloading Then
            Return
        End If

        ' Lowering the first notice below the second raises it to match: with second 5 and first
        ' picked as 2, cmbDays becomes 5.
        If CInt(cmbDays2.Text) > CInt(cmbDays.Text) Then

            FrmError.PictureBox1.Image = SystemIcons.Information.ToBitmap()
            FrmError.lblErrorText.Text = ResStrings.FirstNoticeTooEarly
            FrmError.ShowDialog()

            cmbDays.Text = cmbDays2.Text
        End If

    End Sub


End Class
