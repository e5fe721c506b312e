' CheckKeys: the keyboard component behind the program's shortcuts. The Windows system-wide
' keyboard hook cannot be had here, so it covers the program's own windows instead: it filters
' their key messages (Application.AddMessageFilter) and raises KeyDown and KeyUp for each one.
' Setting Handled in a handler swallows the key.

Public Class CheckKeysEventArgs
    Inherits KeyEventArgs

    Public Sub New(ByVal keyData As Keys)
        MyBase.New(keyData)
    End Sub

End Class

Public Class CheckKeys
    Inherits System.ComponentModel.Component
    Implements IMessageFilter

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_SYSKEYDOWN As Integer = &H104
    Private Const WM_SYSKEYUP As Integer = &H105

    Private Started As Boolean

    Public Event KeyDown(ByVal sender As Object, ByVal e As CheckKeysEventArgs)
    Public Event KeyUp(ByVal sender As Object, ByVal e As CheckKeysEventArgs)

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        container.Add(Me)
    End Sub

    ''' <summary>
    ''' Starts filtering the key messages; True when the filter is in place.
    ''' </summary>
    Public Function Start() As Boolean
        If Not Started Then
            Application.AddMessageFilter(Me)
            Started = True
        End If
        Return True
    End Function

    Public Sub [Stop]()
        If Started Then
            Application.RemoveMessageFilter(Me)
            Started = False
        End If
    End Sub

    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage

        Dim msg As Integer = m.Msg
        If msg <> WM_KEYDOWN AndAlso msg <> WM_KEYUP AndAlso msg <> WM_SYSKEYDOWN AndAlso msg <> WM_SYSKEYUP Then Return False

        Dim e As New CheckKeysEventArgs(CType(m.WParam.ToInt32() And Keys.KeyCode, Keys) Or Control.ModifierKeys)

        If msg = WM_KEYDOWN OrElse msg = WM_SYSKEYDOWN Then
            RaiseEvent KeyDown(Me, e)
        Else
            RaiseEvent KeyUp(Me, e)
        End If

        Return e.Handled

    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        [Stop]()
        MyBase.Dispose(disposing)
    End Sub

End Class
