Imports System.IO

''' <summary>
''' The program's shared state and helpers, used by every form.
''' </summary>
Public Module Globals

    ''' <summary>The last code position reached, for diagnostics.</summary>
    Public CodePosition As Integer

    ''' <summary>
    ''' How a note opens: 1 a new blank note (tray, menu, shortcut); 2 a due alarm's row from
    ''' Timer_Alert; 3 a row reopened from the active list; 4 a new note on the day picked in the
    ''' calendar.
    ''' </summary>
    Public LaunchFromWhere As Integer

    ''' <summary>Handles of the open notes.</summary>
    Public OpenedPostitlist As New List(Of IntPtr)

    ''' <summary>The last key combination formatted by KeyDown.</summary>
    Public LastKeyCombination As String
    ''' <summary>True while FrmShort captures a combination.</summary>
    Public EditingShortcut As Boolean

    ''' <summary>The date-time format of the chosen date group.</summary>
    Public gbl_DateFormat As String = "dd/MM/yyyy H:mm:ss"

    ''' <summary>The per-user data folder, no trailing separator.</summary>
    Public LogPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "AlarmStickies2")

    Public Const Dbname As String = "\Stickies.mdb"
    Public Const DbnameLogs As String = "\StickiesLogs.mdb"
    Public Const ImportStz As String = "\Rubrica.mdb"
    Public Const ShortcFile As String = "Shortcuts.ini"
    Public Const DbTablename As String = "Post"
    Public Const AppProv As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

    Public Const REG_EXE_STARTUP_KEY As String = "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run"
    Public Const REG_EXE_STARTUP_KEY2 As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    ''' <summary>True while the looping alarm sound plays.</summary>
    Public suonando As Boolean
    Public strMemosFontName As String = My.Settings.P_Font.FontFamily.Name
    Public LOCK_FRM_Graffiti As Boolean
    Public LOCK_FRM_Lavag As Boolean

    Public ReadOnly Property Screen1Primary As Integer
        Get
            Return Screen.PrimaryScreen.Bounds.Width
        End Get
    End Property

    Public NotInheritable Class MyInfo

        ''' <summary>
        ''' The handle of the program's active form, IntPtr.Zero when none. With no window manager
        ''' (Xvfb) no form is marked active, and the form that holds the keyboard focus stands for it.
        ''' </summary>
        Public Shared ReadOnly Property Handle As IntPtr
            Get
                Dim f As Form = Form.ActiveForm
                If f Is Nothing Then f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.ContainsFocus)
                If f Is Nothing Then Return IntPtr.Zero
                Return f.Handle
            End Get
        End Property

        ''' <summary>
        ''' Whether the start-up version check runs.
        ''' </summary>
        Public Shared Function ReadAlert(ByVal a As Integer, ByVal b As Integer) As Boolean
            Return My.Settings.NewVersion
        End Function

    End Class

    ''' <summary>
    ''' Brings the program's form with that handle to the front.
    ''' </summary>
    Public Sub BringToFront(ByVal handle As IntPtr)
        Dim f As Form = TryCast(Control.FromHandle(handle), Form)
        If f Is Nothing Then Exit Sub
        If f.WindowState = FormWindowState.Minimized Then f.WindowState = FormWindowState.Normal
        f.BringToFront()
        f.Activate()
    End Sub

    ''' <summary>
    ''' Creates LogPath and copies the per-user files there from the program folder when missing.
    ''' </summary>
    Public Sub CopyUserFiles()
        Directory.CreateDirectory(LogPath)
        For Each name As String In New String() {Dbname, DbnameLogs, ImportStz, "\" & ShortcFile}
            Dim source As String = Application.StartupPath & name
            If Not File.Exists(LogPath & name) AndAlso File.Exists(source) Then File.Copy(source, LogPath & name)
        Next
    End Sub

End Module
