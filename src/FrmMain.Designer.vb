<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'Deve essere richiamato da Dispose per pulire le risorse del progetto.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RegisterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.LanguagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FrenchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItalianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DateFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DdmmyyyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MmddyyyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YyymmddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.DdmmyyyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MmddyyyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.YyymmddToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.DdmmyyyToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MmddyyyToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.YyymmddToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SoundSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.RubricToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecourrencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuarterlyCalendarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShortCutsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowActivePostitListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowOldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.LanciaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RunAtWindowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnabledToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisabledToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer_Alert = New System.Timers.Timer()
        Me.BW_ControlloPostitAttivi = New System.ComponentModel.BackgroundWorker()
        Me.btnMinimize = New System.Windows.Forms.Button()
        Me.BW1 = New System.ComponentModel.BackgroundWorker()
        Me.Timer_Notify = New System.Timers.Timer()
        Me.Timer_AggiornaLista = New System.Timers.Timer()
        Me.CheckKeys1 = New AlarmStickies2.CheckKeys(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.Timer_Alert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Timer_Notify, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Timer_AggiornaLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipText = Global.AlarmStickies2.My.Resources.Resources.VI06
        Me.NotifyIcon1.BalloonTipTitle = Global.AlarmStickies2.My.Resources.Resources.VI06
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.NotifyIcon1, "NotifyIcon1")
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegisterToolStripMenuItem1, Me.ToolStripSeparator4, Me.InfoToolStripMenuItem, Me.HelpToolStripMenuItem, Me.ToolStripSeparator7, Me.LanguagesToolStripMenuItem, Me.DateFormatToolStripMenuItem, Me.SoundSettingsToolStripMenuItem, Me.ToolStripSeparator6, Me.RubricToolStripMenuItem, Me.RecourrencesToolStripMenuItem, Me.QuarterlyCalendarToolStripMenuItem, Me.ToolStripSeparator1, Me.ShortCutsToolStripMenuItem, Me.ShowActivePostitListToolStripMenuItem, Me.ShowOldToolStripMenuItem, Me.ToolStripSeparator2, Me.LanciaToolStripMenuItem, Me.ToolStripSeparator3, Me.RunAtWindowsToolStripMenuItem, Me.EsciToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowItemToolTips = False
        '
        'RegisterToolStripMenuItem1
        '
        resources.ApplyResources(Me.RegisterToolStripMenuItem1, "RegisterToolStripMenuItem1")
        Me.RegisterToolStripMenuItem1.Image = Global.AlarmStickies2.My.Resources.Resources.register
        Me.RegisterToolStripMenuItem1.Name = "RegisterToolStripMenuItem1"
        '
        'ToolStripSeparator4
        '
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'InfoToolStripMenuItem
        '
        resources.ApplyResources(Me.InfoToolStripMenuItem, "InfoToolStripMenuItem")
        Me.InfoToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.info
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        '
        'HelpToolStripMenuItem
        '
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        Me.HelpToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.help
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        '
        'ToolStripSeparator7
        '
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'LanguagesToolStripMenuItem
        '
        resources.ApplyResources(Me.LanguagesToolStripMenuItem, "LanguagesToolStripMenuItem")
        Me.LanguagesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishToolStripMenuItem, Me.FrenchToolStripMenuItem, Me.ItalianToolStripMenuItem})
        Me.LanguagesToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.globo
        Me.LanguagesToolStripMenuItem.Name = "LanguagesToolStripMenuItem"
        '
        'EnglishToolStripMenuItem
        '
        resources.ApplyResources(Me.EnglishToolStripMenuItem, "EnglishToolStripMenuItem")
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        '
        'FrenchToolStripMenuItem
        '
        resources.ApplyResources(Me.FrenchToolStripMenuItem, "FrenchToolStripMenuItem")
        Me.FrenchToolStripMenuItem.Name = "FrenchToolStripMenuItem"
        '
        'ItalianToolStripMenuItem
        '
        resources.ApplyResources(Me.ItalianToolStripMenuItem, "ItalianToolStripMenuItem")
        Me.ItalianToolStripMenuItem.Name = "ItalianToolStripMenuItem"
        '
        'DateFormatToolStripMenuItem
        '
        resources.ApplyResources(Me.DateFormatToolStripMenuItem, "DateFormatToolStripMenuItem")
        Me.DateFormatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DdmmyyyToolStripMenuItem, Me.MmddyyyToolStripMenuItem, Me.YyymmddToolStripMenuItem, Me.ToolStripSeparator8, Me.DdmmyyyToolStripMenuItem1, Me.MmddyyyToolStripMenuItem1, Me.YyymmddToolStripMenuItem1, Me.ToolStripSeparator9, Me.DdmmyyyToolStripMenuItem2, Me.MmddyyyToolStripMenuItem2, Me.YyymmddToolStripMenuItem2})
        Me.DateFormatToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.Calendar
        Me.DateFormatToolStripMenuItem.Name = "DateFormatToolStripMenuItem"
        '
        'DdmmyyyToolStripMenuItem
        '
        resources.ApplyResources(Me.DdmmyyyToolStripMenuItem, "DdmmyyyToolStripMenuItem")
        Me.DdmmyyyToolStripMenuItem.Name = "DdmmyyyToolStripMenuItem"
        '
        'MmddyyyToolStripMenuItem
        '
        resources.ApplyResources(Me.MmddyyyToolStripMenuItem, "MmddyyyToolStripMenuItem")
        Me.MmddyyyToolStripMenuItem.Name = "MmddyyyToolStripMenuItem"
        '
        'YyymmddToolStripMenuItem
        '
        resources.ApplyResources(Me.YyymmddToolStripMenuItem, "YyymmddToolStripMenuItem")
        Me.YyymmddToolStripMenuItem.Name = "YyymmddToolStripMenuItem"
        '
        'ToolStripSeparator8
        '
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'DdmmyyyToolStripMenuItem1
        '
        resources.ApplyResources(Me.DdmmyyyToolStripMenuItem1, "DdmmyyyToolStripMenuItem1")
        Me.DdmmyyyToolStripMenuItem1.Name = "DdmmyyyToolStripMenuItem1"
        '
        'MmddyyyToolStripMenuItem1
        '
        resources.ApplyResources(Me.MmddyyyToolStripMenuItem1, "MmddyyyToolStripMenuItem1")
        Me.MmddyyyToolStripMenuItem1.Name = "MmddyyyToolStripMenuItem1"
        '
        'YyymmddToolStripMenuItem1
        '
        resources.ApplyResources(Me.YyymmddToolStripMenuItem1, "YyymmddToolStripMenuItem1")
        Me.YyymmddToolStripMenuItem1.Name = "YyymmddToolStripMenuItem1"
        '
        'ToolStripSeparator9
        '
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'DdmmyyyToolStripMenuItem2
        '
        resources.ApplyResources(Me.DdmmyyyToolStripMenuItem2, "DdmmyyyToolStripMenuItem2")
        Me.DdmmyyyToolStripMenuItem2.Name = "DdmmyyyToolStripMenuItem2"
        '
        'MmddyyyToolStripMenuItem2
        '
        resources.ApplyResources(Me.MmddyyyToolStripMenuItem2, "MmddyyyToolStripMenuItem2")
        Me.MmddyyyToolStripMenuItem2.Name = "MmddyyyToolStripMenuItem2"
        '
        'YyymmddToolStripMenuItem2
        '
        resources.ApplyResources(Me.YyymmddToolStripMenuItem2, "YyymmddToolStripMenuItem2")
        Me.YyymmddToolStripMenuItem2.Name = "YyymmddToolStripMenuItem2"
        '
        'SoundSettingsToolStripMenuItem
        '
        resources.ApplyResources(Me.SoundSettingsToolStripMenuItem, "SoundSettingsToolStripMenuItem")
        Me.SoundSettingsToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.Speaker
        Me.SoundSettingsToolStripMenuItem.Name = "SoundSettingsToolStripMenuItem"
        '
        'ToolStripSeparator6
        '
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'RubricToolStripMenuItem
        '
        resources.ApplyResources(Me.RubricToolStripMenuItem, "RubricToolStripMenuItem")
        Me.RubricToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.rubrica
        Me.RubricToolStripMenuItem.Name = "RubricToolStripMenuItem"
        '
        'RecourrencesToolStripMenuItem
        '
        resources.ApplyResources(Me.RecourrencesToolStripMenuItem, "RecourrencesToolStripMenuItem")
        Me.RecourrencesToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.recurrence
        Me.RecourrencesToolStripMenuItem.Name = "RecourrencesToolStripMenuItem"
        '
        'QuarterlyCalendarToolStripMenuItem
        '
        resources.ApplyResources(Me.QuarterlyCalendarToolStripMenuItem, "QuarterlyCalendarToolStripMenuItem")
        Me.QuarterlyCalendarToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.calendar3
        Me.QuarterlyCalendarToolStripMenuItem.Name = "QuarterlyCalendarToolStripMenuItem"
        '
        'ToolStripSeparator1
        '
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ShortCutsToolStripMenuItem
        '
        resources.ApplyResources(Me.ShortCutsToolStripMenuItem, "ShortCutsToolStripMenuItem")
        Me.ShortCutsToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.shortcut
        Me.ShortCutsToolStripMenuItem.Name = "ShortCutsToolStripMenuItem"
        '
        'ShowActivePostitListToolStripMenuItem
        '
        resources.ApplyResources(Me.ShowActivePostitListToolStripMenuItem, "ShowActivePostitListToolStripMenuItem")
        Me.ShowActivePostitListToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.active
        Me.ShowActivePostitListToolStripMenuItem.Name = "ShowActivePostitListToolStripMenuItem"
        '
        'ShowOldToolStripMenuItem
        '
        resources.ApplyResources(Me.ShowOldToolStripMenuItem, "ShowOldToolStripMenuItem")
        Me.ShowOldToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.old
        Me.ShowOldToolStripMenuItem.Name = "ShowOldToolStripMenuItem"
        '
        'ToolStripSeparator2
        '
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'LanciaToolStripMenuItem
        '
        resources.ApplyResources(Me.LanciaToolStripMenuItem, "LanciaToolStripMenuItem")
        Me.LanciaToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.NewNote2
        Me.LanciaToolStripMenuItem.Name = "LanciaToolStripMenuItem"
        '
        'ToolStripSeparator3
        '
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'RunAtWindowsToolStripMenuItem
        '
        resources.ApplyResources(Me.RunAtWindowsToolStripMenuItem, "RunAtWindowsToolStripMenuItem")
        Me.RunAtWindowsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnabledToolStripMenuItem, Me.DisabledToolStripMenuItem})
        Me.RunAtWindowsToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.Settings
        Me.RunAtWindowsToolStripMenuItem.Name = "RunAtWindowsToolStripMenuItem"
        '
        'EnabledToolStripMenuItem
        '
        resources.ApplyResources(Me.EnabledToolStripMenuItem, "EnabledToolStripMenuItem")
        Me.EnabledToolStripMenuItem.Name = "EnabledToolStripMenuItem"
        '
        'DisabledToolStripMenuItem
        '
        resources.ApplyResources(Me.DisabledToolStripMenuItem, "DisabledToolStripMenuItem")
        Me.DisabledToolStripMenuItem.Name = "DisabledToolStripMenuItem"
        '
        'EsciToolStripMenuItem
        '
        resources.ApplyResources(Me.EsciToolStripMenuItem, "EsciToolStripMenuItem")
        Me.EsciToolStripMenuItem.Image = Global.AlarmStickies2.My.Resources.Resources.exit
        Me.EsciToolStripMenuItem.Name = "EsciToolStripMenuItem"
        '
        'Timer_Alert
        '
        Me.Timer_Alert.Interval = 5000.0R
        Me.Timer_Alert.SynchronizingObject = Me
        '
        'BW_ControlloPostitAttivi
        '
        '
        'btnMinimize
        '
        resources.ApplyResources(Me.btnMinimize, "btnMinimize")
        Me.btnMinimize.BackColor = System.Drawing.Color.LightGray
        Me.btnMinimize.ImageKey = Global.AlarmStickies2.My.Resources.Resources.VI06
        Me.btnMinimize.Name = "btnMinimize"
        Me.btnMinimize.UseVisualStyleBackColor = False
        '
        'BW1
        '
        '
        'Timer_Notify
        '
        Me.Timer_Notify.AutoReset = False
        Me.Timer_Notify.Interval = 10000.0R
        Me.Timer_Notify.SynchronizingObject = Me
        '
        'Timer_AggiornaLista
        '
        Me.Timer_AggiornaLista.AutoReset = False
        Me.Timer_AggiornaLista.Interval = 400.0R
        Me.Timer_AggiornaLista.SynchronizingObject = Me
        '
        'CheckKeys1
        '
        '
        'FrmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnMinimize)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMain"
        Me.ShowInTaskbar = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.Timer_Alert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Timer_Notify, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Timer_AggiornaLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EsciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckKeys1 As AlarmStickies2.CheckKeys
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Timer_Alert As System.Timers.Timer
    Friend WithEvents BW_ControlloPostitAttivi As System.ComponentModel.BackgroundWorker
    Friend WithEvents ShortCutsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowActivePostitListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowOldToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SoundSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnMinimize As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RegisterToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunAtWindowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BW1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LanguagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnglishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FrenchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItalianToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuarterlyCalendarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecourrencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer_Notify As System.Timers.Timer
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Timer_AggiornaLista As System.Timers.Timer
    Friend WithEvents RubricToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DateFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DdmmyyyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MmddyyyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YyymmddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DdmmyyyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MmddyyyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YyymmddToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DdmmyyyToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MmddyyyToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YyymmddToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EnabledToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisabledToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
