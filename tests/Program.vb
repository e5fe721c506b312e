Imports System.Threading
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program through its own start class on a UI thread of its own, with a fresh LogPath,
''' and hands work to that thread.
''' </summary>
Friend Module Program

    Private UiThread As Thread
    Private Failure As Exception

    ''' <summary>The program's main form, as its UI thread opened it.</summary>
    Friend ReadOnly Property Main As FrmMain
        Get
            Return Application.OpenForms.OfType(Of FrmMain)().FirstOrDefault()
        End Get
    End Property

    ''' <summary>Starts the program unless it runs already, on a fresh LogPath or on a prepared one.</summary>
    Friend Sub Start(Optional ByVal preparedLogPath As String = Nothing)
        If UiThread IsNot Nothing AndAlso UiThread.IsAlive Then
            If Main IsNot Nothing AndAlso Not Main.IsDisposed Then Exit Sub
            ' A program still closing is waited for before the next one starts.
            Ended(30)
        End If
        Globals.LogPath = If(preparedLogPath, Path.Combine(Path.GetTempPath(), "as2-" & Guid.NewGuid().ToString("N")))
        Failure = Nothing
        UiThread = New Thread(Sub()
                                  Try
                                      ' Mono's WindowsFormsSynchronizationContext posts through one
                                      ' static control, made on the first UI thread: a program
                                      ' started again on a new thread gets one of its own, or its
                                      ' BackgroundWorkers never complete.
                                      Dim post As Reflection.FieldInfo = GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
                                      If post IsNot Nothing Then
                                          Dim c As New Control()
                                          c.CreateControl()
                                          post.SetValue(Nothing, c)
                                      End If
                                      Dim app As New My.MyApplication()
                                      app.Run(New String() {})
                                  Catch ex As Exception
                                      Failure = ex
                                  End Try
                              End Sub)
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        WaitFor(Function() Failure IsNot Nothing OrElse Not UiThread.IsAlive OrElse (Main IsNot Nothing AndAlso Main.IsHandleCreated))
        If Failure IsNot Nothing Then Throw New Exception("start failed", Failure)
    End Sub

    ''' <summary>Ends the program, if it runs, through its Exit menu item.</summary>
    Friend Sub Quit()
        If UiThread Is Nothing OrElse Not UiThread.IsAlive Then Exit Sub
        If Main IsNot Nothing AndAlso Not Main.IsDisposed Then Post(Sub() Main.EsciToolStripMenuItem.PerformClick())
        Ended(30)
    End Sub

    ''' <summary>Waits until the program's UI thread has ended, True when it ended with no exception.</summary>
    Friend Function Ended(Optional ByVal seconds As Integer = 10) As Boolean
        Return UiThread.Join(seconds * 1000) AndAlso Failure Is Nothing
    End Function

    ''' <summary>Runs f on the UI thread and returns its result.</summary>
    Friend Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return DirectCast(Main.Invoke(f), T)
    End Function

    Friend Sub Ui(ByVal a As Action)
        Main.Invoke(a)
    End Sub

    ''' <summary>Runs a on the UI thread without waiting, for code that opens a modal window.</summary>
    Friend Sub Post(ByVal a As Action)
        Main.BeginInvoke(a)
    End Sub

    ''' <summary>Waits for a visible form of type T (a message, a dialog) and returns it.</summary>
    Friend Function Shown(Of T As Form)() As T
        Dim f As T = Nothing
        WaitFor(Function()
                    f = Application.OpenForms.OfType(Of T)().LastOrDefault(Function(o) o.Visible)
                    Return f IsNot Nothing
                End Function)
        Return f
    End Function

    ''' <summary>Answers the modal window f with a (a button's PerformClick, a DialogResult) and waits until it is gone.</summary>
    Friend Sub Answer(ByVal f As Form, ByVal a As Action)
        Post(a)
        WaitFor(Function() Not f.Visible)
    End Sub

    ''' <summary>Waits for a window of WinForms' own (a message box, the print dialog) and returns it.</summary>
    Friend Function SystemDialog() As Form
        WaitFor(Function() Application.OpenForms.Cast(Of Form)().Last().GetType().Assembly Is GetType(Form).Assembly)
        Return Application.OpenForms.Cast(Of Form)().Last()
    End Function

    ''' <summary>Runs the protected On... method of a control (a click, a scroll), as the user's action would.</summary>
    Friend Sub Raise(ByVal target As Object, ByVal method As String, ParamArray args() As Object)
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly
        Dim t As Type = target.GetType()
        Do Until t.GetMethod(method, flags) IsNot Nothing
            t = t.BaseType
        Loop
        t.GetMethod(method, flags).Invoke(target, args)
    End Sub

    ''' <summary>Sets LogPath to a new folder holding the program folder's databases, for rows put in before Start.</summary>
    Friend Function Prepare() As String
        Globals.LogPath = Path.Combine(Path.GetTempPath(), "as2-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(LogPath)
        For Each name As String In New String() {Dbname, DbnameLogs, ImportStz}
            File.Copy(Path.Combine(Application.StartupPath, name.Substring(1)), Path.Combine(LogPath, name.Substring(1)))
        Next
        Return LogPath
    End Function

    ''' <summary>Runs sql, its ? marks taking values, on a database under LogPath; returns the first value.</summary>
    Friend Function Sql(ByVal db As String, ByVal text As String, ParamArray values() As Object) As Object
        Using con As New SqliteConnection("Data Source=" & Path.Combine(LogPath, db.Substring(1)))
            con.Open()
            Using cmd As New SqliteCommand(text, con)
                For Each v As Object In values
                    cmd.Parameters.Add(New SqliteParameter() With {.Value = v})
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Puts a note row (created, alarm, text, state) into the notes or expired-notes database.</summary>
    Friend Sub AddNote(ByVal db As String, ByVal created As Date, ByVal alarm As Date, ByVal text As String, ByVal state As Integer)
        Sql(db, "INSERT INTO Post VALUES (?, ?, 250, 175, -32, 'Arial', 0, ?, ?, 12, 0)", created, alarm, text, state)
    End Sub

    ''' <summary>Polls a condition on the UI thread for up to seconds.</summary>
    Friend Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        Do
            Try
                If cond() Then Return True
            Catch
            End Try
            Thread.Sleep(100)
        Loop While Now < limit
        Return False
    End Function

End Module

''' <summary>Ends the program after each test, so that the next one starts it afresh.</summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Program.Quit()
    End Sub

End Class
