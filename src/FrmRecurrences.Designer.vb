<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRecurrences
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRecurrences))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGrid1 = New System.Windows.Forms.DataGridView()
        Me.C2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Notify = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cancel = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.VereDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRecourrence = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbNotify = New System.Windows.Forms.ComboBox()
        Me.chkNotify = New System.Windows.Forms.CheckBox()
        Me.cmbDays = New System.Windows.Forms.ComboBox()
        Me.MonthCalendar1 = New Pabo.Calendar.MonthCalendar()
        Me.cmbData = New System.Windows.Forms.ComboBox()
        Me.Timer_Seleziona = New System.Timers.Timer()
        Me.cmbDays2 = New System.Windows.Forms.ComboBox()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Timer_Seleziona, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGrid1
        '
        Me.DataGrid1.AllowUserToAddRows = False
        Me.DataGrid1.AllowUserToDeleteRows = False
        Me.DataGrid1.AllowUserToResizeColumns = False
        Me.DataGrid1.AllowUserToResizeRows = False
        Me.DataGrid1.BackgroundColor = System.Drawing.Color.Ivory
        Me.DataGrid1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font(n.ft(-1149338116), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGrid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGrid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.C2, Me.C3, Me.Notify, Me.Cancel, Me.VereDate})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font(n.ft(-1149338116), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid1.DefaultCellStyle = DataGridViewCellStyle3
        resources.ApplyResources(Me.DataGrid1, n.ft(-1149340378))
        Me.DataGrid1.MultiSelect = False
        Me.DataGrid1.Name = n.ft(-1149340378)
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle5.Font = New System.Drawing.Font(n.ft(-1149338116), 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid1.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGrid1.RowHeadersVisible = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font(n.ft(-1149338116), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGrid1.ShowCellToolTips = False
        Me.DataGrid1.ShowEditingIcon = False
        '
        'C2
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.C2.DefaultCellStyle = DataGridViewCellStyle4
        Me.C2.Frozen = True
        resources.ApplyResources(Me.C2, n.ft(-1149340387))
        Me.C2.Name = n.ft(-1149340387)
        Me.C2.ReadOnly = True
        Me.C2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'C3
        '
        Me.C3.Frozen = True
        resources.ApplyResources(Me.C3, n.ft(-1149340412))
        Me.C3.Name = n.ft(-1149340412)
        Me.C3.ReadOnly = True
        Me.C3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Notify
        '
        Me.Notify.Frozen = True
        resources.ApplyResources(Me.Notify, n.ft(-1149342151))
        Me.Notify.Name = n.ft(-1149342151)
        Me.Notify.ReadOnly = True
        Me.Notify.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Cancel
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightGray
        Me.Cancel.DefaultCellStyle = DataGridViewCellStyle6
        Me.Cancel.Frozen = True
        resources.ApplyResources(Me.Cancel, n.ft(-1149340273))
        Me.Cancel.Name = n.ft(-1149340273)
        Me.Cancel.ReadOnly = True
        Me.Cancel.Text = n.ft(-1149340558)
        '
        'VereDate
        '
        Me.VereDate.Frozen = True
        resources.ApplyResources(Me.VereDate, n.ft(-1149340187))
        Me.VereDate.Name = n.ft(-1149340187)
        Me.VereDate.ReadOnly = True
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.btnClose, n.ft(-1149338491))
        Me.btnClose.Name = n.ft(-1149338491)
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, n.ft(-1149338253))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Name = n.ft(-1149338253)
        '
        'txtRecourrence
        '
        resources.ApplyResources(Me.txtRecourrence, n.ft(-1149342164))
        Me.txtRecourrence.Name = n.ft(-1149342164)
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.btnAdd, n.ft(-1149342201))
        Me.btnAdd.Name = n.ft(-1149342201)
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, n.ft(-1149338349))
        Me.Label4.Name = n.ft(-1149338349)
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, n.ft(-1149338308))
        Me.Label3.Name = n.ft(-1149338308)
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, n.ft(-1149338279))
        Me.Label2.Name = n.ft(-1149338279)
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, n.ft(-1149337764))
        Me.Label5.Name = n.ft(-1149337764)
        '
        'cmbNotify
        '
        Me.cmbNotify.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbNotify, n.ft(-1149342198))
        Me.cmbNotify.FormattingEnabled = True
        Me.cmbNotify.Items.AddRange(New Object() {resources.GetString(n.ft(-1149341958)), resources.GetString(n.ft(-1149341996))})
        Me.cmbNotify.Name = n.ft(-1149342198)
        '
        'chkNotify
        '
        resources.ApplyResources(Me.chkNotify, n.ft(-1149342003))
        Me.chkNotify.Name = n.ft(-1149342003)
        Me.chkNotify.UseVisualStyleBackColor = True
        '
        'cmbDays
        '
        Me.cmbDays.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDays, n.ft(-1149342019))
        Me.cmbDays.FormattingEnabled = True
        Me.cmbDays.Items.AddRange(New Object() {resources.GetString(n.ft(-1149342033)), resources.GetString(n.ft(-1149342053)), resources.GetString(n.ft(-1149343370)), resources.GetString(n.ft(-1149343391)), resources.GetString(n.ft(-1149343396)), resources.GetString(n.ft(-1149343433)), resources.GetString(n.ft(-1149343454)), resources.GetString(n.ft(-1149343459)), resources.GetString(n.ft(-1149343480))})
        Me.cmbDays.Name = n.ft(-1149342019)
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.ActiveMonth.Month = 8
        Me.MonthCalendar1.ActiveMonth.Year = 2013
        Me.MonthCalendar1.Culture = New System.Globalization.CultureInfo(n.ft(-1149338360))
        Me.MonthCalendar1.FirstDayOfWeek = 2
        Me.MonthCalendar1.Footer.Font = New System.Drawing.Font(n.ft(-1149338116), 8.25!, System.Drawing.FontStyle.Bold)
        Me.MonthCalendar1.Header.BackColor1 = System.Drawing.Color.SteelBlue
        Me.MonthCalendar1.Header.Font = New System.Drawing.Font(n.ft(-1149338116), 8.25!, System.Drawing.FontStyle.Bold)
        Me.MonthCalendar1.Header.TextColor = System.Drawing.Color.White
        Me.MonthCalendar1.ImageList = Nothing
        Me.MonthCalendar1.KeyboardEnabled = False
        resources.ApplyResources(Me.MonthCalendar1, n.ft(-1149338159))
        Me.MonthCalendar1.MaxDate = New Date(2023, 8, 10, 23, 48, 4, 546)
        Me.MonthCalendar1.MinDate = New Date(2003, 8, 10, 23, 48, 4, 546)
        Me.MonthCalendar1.Month.BackgroundImage = Nothing
        Me.MonthCalendar1.Month.DateFont = New System.Drawing.Font(n.ft(-1149338116), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonthCalendar1.Month.TextFont = New System.Drawing.Font(n.ft(-1149338116), 8.25!)
        Me.MonthCalendar1.Name = n.ft(-1149338159)
        Me.MonthCalendar1.SelectionMode = Pabo.Calendar.mcSelectionMode.One
        Me.MonthCalendar1.ShowFooter = False
        Me.MonthCalendar1.ShowToday = False
        Me.MonthCalendar1.ShowWeekdays = False
        Me.MonthCalendar1.Weekdays.Font = New System.Drawing.Font(n.ft(-1149338116), 8.25!)
        Me.MonthCalendar1.Weeknumbers.Font = New System.Drawing.Font(n.ft(-1149338116), 8.25!)
        '
        'cmbData
        '
        Me.cmbData.DropDownHeight = 1
        resources.ApplyResources(Me.cmbData, n.ft(-1149338362))
        Me.cmbData.FormattingEnabled = True
        Me.cmbData.Name = n.ft(-1149338362)
        '
        'Timer_Seleziona
        '
        Me.Timer_Seleziona.AutoReset = False
        Me.Timer_Seleziona.SynchronizingObject = Me
        '
        'cmbDays2
        '
        Me.cmbDays2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbDays2, n.ft(-1149343261))
        Me.cmbDays2.FormattingEnabled = True
        Me.cmbDays2.Items.AddRange(New Object() {resources.GetString(n.ft(-1149343276)), resources.GetString(n.ft(-1149343281)), resources.GetString(n.ft(-1149343303)), resources.GetString(n.ft(-1149343341)), resources.GetString(n.ft(-1149343347)), resources.GetString(n.ft(-1149343641)), resources.GetString(n.ft(-1149343663))})
        Me.cmbDays2.Name = n.ft(-1149343261)
        '
        'FrmRecurrences
        '
        resources.ApplyResources(Me, n.ft(-1149338180))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Controls.Add(Me.cmbDays2)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.Controls.Add(Me.cmbData)
        Me.Controls.Add(Me.cmbDays)
        Me.Controls.Add(Me.chkNotify)
        Me.Controls.Add(Me.cmbNotify)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txtRecourrence)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.DataGrid1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = n.ft(-1149343669)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Timer_Seleziona, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRecourrence As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbNotify As System.Windows.Forms.ComboBox
    Friend WithEvents chkNotify As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDays As System.Windows.Forms.ComboBox
    Friend WithEvents MonthCalendar1 As Pabo.Calendar.MonthCalendar
    Friend WithEvents cmbData As System.Windows.Forms.ComboBox
    Friend WithEvents Timer_Seleziona As System.Timers.Timer
    Friend WithEvents C2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Notify As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cancel As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents VereDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmbDays2 As System.Windows.Forms.ComboBox
End Class
