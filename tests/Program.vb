Imports System.Threading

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

    ''' <summary>Starts the program unless it runs already.</summary>
    Friend Sub Start()
        If UiThread IsNot Nothing AndAlso UiThread.IsAlive Then Exit Sub
        Globals.LogPath = Path.Combine(Path.GetTempPath(), "as2-" & Guid.NewGuid().ToString("N"))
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

    ''' <summary>Waits until the program's UI thread has ended.</summary>
    Friend Function Ended(Optional ByVal seconds As Integer = 10) As Boolean
        Return UiThread.Join(seconds * 1000)
    End Function

    ''' <summary>Runs f on the UI thread and returns its result.</summary>
    Friend Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return DirectCast(Main.Invoke(f), T)
    End Function

    Friend Sub Ui(ByVal a As Action)
        Main.Invoke(a)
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
