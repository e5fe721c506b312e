Imports System.Data.OleDb
Imports System.Globalization
Imports Pabo.Calendar


Public Class FrmRecurrences
    Private Unloading As Boolean
    Private comb_apri As Boolean
    Private datasel As Date

    Sub New()
        MyBase.New()
        ' Unloading stays True until Shown, so the SelectedIndexChanged and VisibleChanged
        ' handlers ignore changes made while the form is built and loaded. At that point the other
        ' notice list may still be empty, and CInt on its text would throw.
        Unloading = True
        InitializeComponent()

        ' Load and DayClick are attached here instead of with Handles clauses.
        AddHandler Me.Load, AddressOf FrmRecurrences_Load
        AddHandler MonthCalendar1.DayClick, AddressOf MonthCalendar1_DayClick
    End Sub 'New

    Private Sub FrmRecurrences_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        StaticBehaviour.Check = 241
        StaticBehaviour.SetWindowPos(Me.Handle)
        btnClose.Select()
        Unloading = False
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Both notice lists are DropDownLists, so their Text is an item or empty. CInt on empty
        ' text throws, so each list needs a selection before closing.
        Preferenze.Notify = chkNotify.Checked
        Preferenze.NotifyDays = CInt(cmbDays.Text)
        Preferenze.NotifyDays2 = CInt(cmbDays2.Text)
        Preferenze.Save()

        Me.Close()
    End Sub

    Private Sub Load_Form_Personalization()
        StaticBehaviour.Check = 242

        Dim file As String = StaticBehaviour.StickiesFolder & n.ft(-1149337606)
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
            ' FillSchema loads the primary key so the command builder can generate update and
            ' delete commands. AddWithKey keeps the key on later fills.
            da.FillSchema(ds, SchemaType.Source, table)
            da.MissingSchemaAction = MissingSchemaAction.AddWithKey
            da.Fill(ds, table)


            dt = ds.Tables(table)

            Dim row As DataRow = Nothing

            ' Clears the grid so each reload after an add or delete does not duplicate rows.
            Me.DataGrid1.RowCount = 0

            Dim state As String

            For Each row In dt.Rows

                ' The year is dropped from the shown text. Day 5 of month 3 shows as "3",
                ' separator, "5" for formats matching the first prefixes, and "5", separator, "3"
                ' otherwise.
                Dim ddate1 As Date = CDate(row.ItemArray(1))
                Dim dateString1 As String

                If (Preferenze.FormatoDate.StartsWith(n.ft(-1149343706), StringComparison.Ordinal) OrElse Preferenze.FormatoDate.StartsWith(n.ft(-1149343698), StringComparison.Ordinal)) Then
                    dateString1 = ddate1.Month.ToString(CultureInfo.CurrentCulture) & StaticBehaviour.DayMonthSeparator & ddate1.Day.ToString(CultureInfo.CurrentCulture)
                Else
                    dateString1 = ddate1.Day.ToString(CultureInfo.CurrentCulture) & StaticBehaviour.DayMonthSeparator & ddate1.Month.ToString(CultureInfo.CurrentCulture)
                End If

                Dim ddate As Date = CDate(row.ItemArray(1))
                ' This hidden sort key joins year, month and day. Ordinal order matches date order
                ' only if the format renders month and day at a fixed width.
                Dim dateString As String = ddate.Year.ToString(CultureInfo.InvariantCulture) & ddate.Month.ToString(n.ft(-1149338521), CultureInfo.InvariantCulture) & ddate.Day.ToString(n.ft(-1149338521), CultureInfo.InvariantCulture)


                ' Add stores 1 for the first cmbNotify item and 0 otherwise. Here a value equal to
                ' the constant shows the second item and anything else shows the first, so the
                ' item order must suit both places.
                Dim stas As String = row.ItemArray(3).ToString()

                If stas = n.ft(-1149338514) Then
                    state = Me.cmbNotify.Items(1).ToString()
                Else
                    state = Me.cmbNotify.Items(0).ToString()
                End If

                ' Values must follow the column order C2, C3, Notify, Cancel, VereDate. Column 4
                ' is the sort key.
                Me.DataGrid1.Rows.Add(dateString1, row.ItemArray(2), state, Captions.DeleteText, dateString)

            Next row


            Me.DataGrid1.Sort(Me.DataGrid1.Columns(4), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception

            ' Any failure is swallowed, and the grid keeps whatever rows were added before it.
            StaticBehaviour.Check = 243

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
        StaticBehaviour.Check = 244

        ' Only an exactly empty string is rejected. Text made only of spaces is stored.
        If Me.txtRecourrence.Text = String.Empty Then


            Forms_Mod.frmParent.Alert.PictureBox1.Image = SystemIcons.Exclamation.ToBitmap()
            Forms_Mod.frmParent.Alert.Label1.Text = Messages.EmptyRecurrence
            Forms_Mod.frmParent.Alert.ShowDialog()
            Forms_Mod.frmParent.Alert.Dispose()

            Exit Sub
        End If

        ' The grid is reloaded from the database, so it shows what was actually stored.
        Add_record_to_Database()

        Load_Form_Personalization()

        Me.txtRecourrence.Text = String.Empty

        Me.MonthCalendar1.Visible = False

        btnClose.Select()

    End Sub

    Private Sub Add_record_to_Database()
        StaticBehaviour.Check = 245

        Dim file As String = StaticBehaviour.StickiesFolder & n.ft(-1149337606)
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

            ' The time part is dropped, so only the date is stored.
            row(1) = datasel.Date
            row(2) = txtRecourrence.Text

            Dim sel As String = cmbNotify.Text

            ' Any other text, including no selection, stores 0.
            If sel = cmbNotify.Items(0).ToString() Then
                row(3) = 1
            Else
                row(3) = 0
            End If

            dt.Rows.Add(row)

            'Update dataset.
            da.Update(ds, table)

        Catch ex As Exception

            StaticBehaviour.Check = 246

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
        StaticBehaviour.Check = 247

        ' Only clicks in the button column (index 3) delete. Clicks elsewhere are ignored.
        If DataGrid1.CurrentCell.ColumnIndex <> 3 Then Exit Sub

        ' Cell 0 holds only day and month text. Delete_Record reads only the Day of the converted
        ' date.
        Delete_Record(CType(DataGrid1.CurrentRow.Cells(0).Value, DateTime), DataGrid1.CurrentRow.Cells(1).Value.ToString())

        Load_Form_Personalization()
    End Sub

    ''' <summary>
    ''' Shared because it touches no form state.
    ''' </summary>
    Private Shared Sub Delete_Record(ddate As Date, test As String)
        StaticBehaviour.Check = 248

        Dim file As String = StaticBehaviour.StickiesFolder & n.ft(-1149337606)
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

                ' Rows match on day of month and trimmed text only. Month and year are not
                ' compared, so the first row found with that day and text is removed.
                If (date1.Day = ddate.Day) AndAlso (row(2).ToString().Trim() = test.Trim()) Then

                    row.BeginEdit()
                    row.Delete()
                    row.EndEdit()
                    ' Update accepts changes and removes the deleted row from dt.Rows. Continuing
                    ' the For Each after that would throw, so the loop exits at once and removes
                    ' at most one row.
                    da.Update(ds, table)

                    Exit For
                End If
            Next

        Catch ex As Exception

            StaticBehaviour.Check = 249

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

    ''' <summary>
    ''' This fires when the combo is added to the form in InitializeComponent, so the calendar
    ''' starts hidden.
    ''' </summary>
    Private Sub cmbNotify_ParentChanged(sender As Object, e As EventArgs) Handles cmbNotify.ParentChanged
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub cmbNotify_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNotify.SelectedIndexChanged
        Me.btnAdd.Select()
    End Sub

    Private Sub FrmRecurrences_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    ''' <summary>
    ''' cmbData's own list is one pixel high, and opening it shows the calendar instead.
    ''' </summary>
    Private Sub cmbData_DropDown(sender As Object, e As EventArgs) Handles cmbData.DropDown

        ' Marks that the Click arriving with the drop-down should leave the calendar open. A later
        ' click on the combo hides it.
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
        If comb_apri Then
            comb_apri = False
            Exit Sub
        End If

        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub MonthCalendar1_MouseLeave(sender As Object, e As EventArgs) Handles MonthCalendar1.MouseLeave
        Me.MonthCalendar1.Visible = False
    End Sub

    Private Sub MonthCalendar1_VisibleChanged(sender As Object, e As EventArgs) Handles MonthCalendar1.VisibleChanged
        StaticBehaviour.Check = 251

        If Unloading Then
            Return
        End If


        If Me.MonthCalendar1.Visible Then
            ' The timer is one-shot (AutoReset False) and defaults to 100 ms. SynchronizingObject
            ' runs Elapsed on the UI thread, so focus moves to the calendar after the combo's own
            ' drop-down handling ends.
            Me.Timer_Seleziona.Start()
        End If
    End Sub

    Private Sub Timer_Seleziona_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles Timer_Seleziona.Elapsed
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

    ''' <summary>
    ''' The notice lists are only disabled here, and btnClose still saves their values when
    ''' unchecked.
    ''' </summary>
    Private Sub chkNotify_CheckedChanged(sender As Object, e As EventArgs) Handles chkNotify.CheckedChanged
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

        ' The second notice may not come more days ahead than the first. For example, first 7 and
        ' second 10 is rejected.
        If CInt(cmbDays2.Text) > CInt(cmbDays.Text) Then

            Forms_Mod.frmParent.Alert.PictureBox1.Image = SystemIcons.Information.ToBitmap()
            Forms_Mod.frmParent.Alert.Label1.Text = Messages.SecondNoticeTooLate
            Forms_Mod.frmParent.Alert.ShowDialog()

            ' Setting Text raises this handler again, so the reset value is checked against
            ' cmbDays too.
            cmbDays2.Text = n.ft(-1149338514)
        End If
    End Sub

    Private Sub cmbDays_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDays.SelectedIndexChanged

        If Unloading Then
            Return
        End If

        If CInt(cmbDays2.Text) > CInt(cmbDays.Text) Then

            Forms_Mod.frmParent.Alert.PictureBox1.Image = SystemIcons.Information.ToBitmap()
            Forms_Mod.frmParent.Alert.Label1.Text = Messages.FirstNoticeTooEarly
            Forms_Mod.frmParent.Alert.ShowDialog()

            ' The first notice is raised to match the second, for example 5 becomes 10. This
            ' requires that value to exist in cmbDays. After this the two are equal, so the
            ' handler raised again passes.
            cmbDays.Text = cmbDays2.Text
        End If

    End Sub


End Class
