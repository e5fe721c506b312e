<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCalendar
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCalendar))
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.MonthCalendar1 = New Pabo.Calendar.MonthCalendar()
        Me.MonthCalendar2 = New Pabo.Calendar.MonthCalendar()
        Me.MonthCalendar3 = New Pabo.Calendar.MonthCalendar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnRecurrences = New System.Windows.Forms.Button()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TrackBar1
        '
        resources.ApplyResources(Me.TrackBar1, "TrackBar1")
        Me.TrackBar1.Maximum = 12
        Me.TrackBar1.Minimum = -12
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Brown
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.ActiveMonth.Month = 8
        Me.MonthCalendar1.ActiveMonth.Year = 2013
        Me.MonthCalendar1.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.MonthCalendar1.ExtendedSelectionKey = Pabo.Calendar.mcExtendedSelectionKey.None
        Me.MonthCalendar1.FirstDayOfWeek = 2
        Me.MonthCalendar1.Footer.Align = Pabo.Calendar.mcTextAlign.Center
        Me.MonthCalendar1.Footer.BackColor1 = System.Drawing.Color.Linen
        Me.MonthCalendar1.Footer.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.MonthCalendar1.Footer.ShowToday = False
        Me.MonthCalendar1.Header.BackColor1 = System.Drawing.Color.SteelBlue
        Me.MonthCalendar1.Header.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonthCalendar1.Header.MonthSelectors = False
        Me.MonthCalendar1.Header.TextColor = System.Drawing.Color.White
        Me.MonthCalendar1.ImageList = Nothing
        Me.MonthCalendar1.KeyboardEnabled = False
        resources.ApplyResources(Me.MonthCalendar1, "MonthCalendar1")
        Me.MonthCalendar1.MaxDate = New Date(2023, 8, 9, 23, 33, 38, 157)
        Me.MonthCalendar1.MinDate = New Date(2003, 8, 9, 23, 33, 38, 157)
        Me.MonthCalendar1.Month.BackgroundImage = Nothing
        Me.MonthCalendar1.Month.Colors.Days.GradientMode = Pabo.Calendar.mcGradientMode.Horizontal
        Me.MonthCalendar1.Month.Colors.Disabled.BackColor1 = System.Drawing.Color.WhiteSmoke
        Me.MonthCalendar1.Month.Colors.Disabled.Date = System.Drawing.Color.Gray
        Me.MonthCalendar1.Month.Colors.Disabled.Text = System.Drawing.Color.Gray
        Me.MonthCalendar1.Month.Colors.Trailing.Date = System.Drawing.Color.Gray
        Me.MonthCalendar1.Month.Colors.Trailing.Text = System.Drawing.Color.Gray
        Me.MonthCalendar1.Month.DateFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MonthCalendar1.Month.TextAlign = Pabo.Calendar.mcItemAlign.TopRight
        Me.MonthCalendar1.Month.TextFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.SelectionMode = Pabo.Calendar.mcSelectionMode.One
        Me.MonthCalendar1.SelectTrailingDates = False
        Me.MonthCalendar1.ShowWeeknumbers = True
        Me.MonthCalendar1.Weekdays.BackColor1 = System.Drawing.Color.Linen
        Me.MonthCalendar1.Weekdays.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MonthCalendar1.Weeknumbers.Align = Pabo.Calendar.mcWeeknumberAlign.Center
        Me.MonthCalendar1.Weeknumbers.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'MonthCalendar2
        '
        Me.MonthCalendar2.ActiveMonth.Month = 8
        Me.MonthCalendar2.ActiveMonth.Year = 2013
        Me.MonthCalendar2.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.MonthCalendar2.ExtendedSelectionKey = Pabo.Calendar.mcExtendedSelectionKey.None
        Me.MonthCalendar2.FirstDayOfWeek = 2
        Me.MonthCalendar2.Footer.Align = Pabo.Calendar.mcTextAlign.Center
        Me.MonthCalendar2.Footer.BackColor1 = System.Drawing.Color.Linen
        Me.MonthCalendar2.Footer.BackColor2 = System.Drawing.Color.Empty
        Me.MonthCalendar2.Footer.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.MonthCalendar2.Footer.ShowToday = False
        Me.MonthCalendar2.Header.BackColor1 = System.Drawing.Color.SteelBlue
        Me.MonthCalendar2.Header.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonthCalendar2.Header.MonthSelectors = False
        Me.MonthCalendar2.Header.TextColor = System.Drawing.Color.White
        Me.MonthCalendar2.ImageList = Nothing
        Me.MonthCalendar2.KeyboardEnabled = False
        resources.ApplyResources(Me.MonthCalendar2, "MonthCalendar2")
        Me.MonthCalendar2.MaxDate = New Date(2023, 8, 9, 23, 33, 38, 157)
        Me.MonthCalendar2.MinDate = New Date(2003, 8, 9, 23, 33, 38, 157)
        Me.MonthCalendar2.Month.BackgroundImage = Nothing
        Me.MonthCalendar2.Month.Colors.Days.GradientMode = Pabo.Calendar.mcGradientMode.Horizontal
        Me.MonthCalendar2.Month.Colors.Disabled.BackColor1 = System.Drawing.Color.WhiteSmoke
        Me.MonthCalendar2.Month.Colors.Disabled.Date = System.Drawing.Color.Gray
        Me.MonthCalendar2.Month.Colors.Disabled.Text = System.Drawing.Color.Gray
        Me.MonthCalendar2.Month.Colors.Trailing.Date = System.Drawing.Color.Gray
        Me.MonthCalendar2.Month.Colors.Trailing.Text = System.Drawing.Color.Gray
        Me.MonthCalendar2.Month.DateFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MonthCalendar2.Month.TextAlign = Pabo.Calendar.mcItemAlign.TopRight
        Me.MonthCalendar2.Month.TextFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MonthCalendar2.Name = "MonthCalendar2"
        Me.MonthCalendar2.SelectionMode = Pabo.Calendar.mcSelectionMode.One
        Me.MonthCalendar2.SelectTrailingDates = False
        Me.MonthCalendar2.ShowWeeknumbers = True
        Me.MonthCalendar2.Weekdays.BackColor1 = System.Drawing.Color.Linen
        Me.MonthCalendar2.Weekdays.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MonthCalendar2.Weeknumbers.Align = Pabo.Calendar.mcWeeknumberAlign.Center
        Me.MonthCalendar2.Weeknumbers.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'MonthCalendar3
        '
        Me.MonthCalendar3.ActiveMonth.Month = 8
        Me.MonthCalendar3.ActiveMonth.Year = 2013
        Me.MonthCalendar3.Culture = New System.Globalization.CultureInfo("es-ES")
        Me.MonthCalendar3.ExtendedSelectionKey = Pabo.Calendar.mcExtendedSelectionKey.None
        Me.MonthCalendar3.FirstDayOfWeek = 2
        Me.MonthCalendar3.Footer.Align = Pabo.Calendar.mcTextAlign.Center
        Me.MonthCalendar3.Footer.BackColor1 = System.Drawing.Color.Linen
        Me.MonthCalendar3.Footer.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.MonthCalendar3.Footer.ShowToday = False
        Me.MonthCalendar3.Header.BackColor1 = System.Drawing.Color.SteelBlue
        Me.MonthCalendar3.Header.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonthCalendar3.Header.MonthSelectors = False
        Me.MonthCalendar3.Header.TextColor = System.Drawing.Color.White
        Me.MonthCalendar3.ImageList = Nothing
        Me.MonthCalendar3.KeyboardEnabled = False
        resources.ApplyResources(Me.MonthCalendar3, "MonthCalendar3")
        Me.MonthCalendar3.MaxDate = New Date(2023, 8, 9, 23, 33, 38, 157)
        Me.MonthCalendar3.MinDate = New Date(2003, 8, 9, 23, 33, 38, 157)
        Me.MonthCalendar3.Month.BackgroundImage = Nothing
        Me.MonthCalendar3.Month.Colors.Days.GradientMode = Pabo.Calendar.mcGradientMode.Horizontal
        Me.MonthCalendar3.Month.Colors.Disabled.BackColor1 = System.Drawing.Color.WhiteSmoke
        Me.MonthCalendar3.Month.Colors.Disabled.Date = System.Drawing.Color.Gray
        Me.MonthCalendar3.Month.Colors.Disabled.Text = System.Drawing.Color.Gray
        Me.MonthCalendar3.Month.Colors.Trailing.Date = System.Drawing.Color.Gray
        Me.MonthCalendar3.Month.Colors.Trailing.Text = System.Drawing.Color.Gray
        Me.MonthCalendar3.Month.DateFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MonthCalendar3.Month.TextAlign = Pabo.Calendar.mcItemAlign.TopRight
        Me.MonthCalendar3.Month.TextFont = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MonthCalendar3.Name = "MonthCalendar3"
        Me.MonthCalendar3.SelectionMode = Pabo.Calendar.mcSelectionMode.One
        Me.MonthCalendar3.SelectTrailingDates = False
        Me.MonthCalendar3.ShowWeeknumbers = True
        Me.MonthCalendar3.Weekdays.BackColor1 = System.Drawing.Color.Linen
        Me.MonthCalendar3.Weekdays.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MonthCalendar3.Weeknumbers.Align = Pabo.Calendar.mcWeeknumberAlign.Center
        Me.MonthCalendar3.Weeknumbers.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Orange
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightGreen
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'btnRecurrences
        '
        Me.btnRecurrences.BackColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.btnRecurrences, "btnRecurrences")
        Me.btnRecurrences.Name = "btnRecurrences"
        Me.btnRecurrences.UseVisualStyleBackColor = False
        '
        'FrmCalendar
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Controls.Add(Me.btnRecurrences)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MonthCalendar3)
        Me.Controls.Add(Me.MonthCalendar2)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TrackBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCalendar"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents MonthCalendar1 As Pabo.Calendar.MonthCalendar
    Friend WithEvents MonthCalendar2 As Pabo.Calendar.MonthCalendar
    Friend WithEvents MonthCalendar3 As Pabo.Calendar.MonthCalendar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnRecurrences As System.Windows.Forms.Button
End Class
