Option Strict On
Option Explicit On

Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "Funzionalità di salvataggio automatico My.Settings"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("250, 175")>  _
        Public Property P_Size() As Global.System.Drawing.Size
            Get
                Return CType(Me("P_Size"),Global.System.Drawing.Size)
            End Get
            Set
                Me("P_Size") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Comic Sans MS, 15.75pt")>  _
        Public Property P_Font() As Global.System.Drawing.Font
            Get
                Return CType(Me("P_Font"),Global.System.Drawing.Font)
            End Get
            Set
                Me("P_Font") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("LightGoldenrodYellow")>  _
        Public Property P_Color() As Global.System.Drawing.Color
            Get
                Return CType(Me("P_Color"),Global.System.Drawing.Color)
            End Get
            Set
                Me("P_Color") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("F5")>  _
        Public Property KeyDefault() As String
            Get
                Return CType(Me("KeyDefault"),String)
            End Get
            Set
                Me("KeyDefault") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Ctrl> P")>  _
        Public Property KeyLancia() As String
            Get
                Return CType(Me("KeyLancia"),String)
            End Get
            Set
                Me("KeyLancia") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Ctrl> D")>  _
        Public Property KeyDayPlus() As String
            Get
                Return CType(Me("KeyDayPlus"),String)
            End Get
            Set
                Me("KeyDayPlus") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Alt> D")>  _
        Public Property KeyDayMinus() As String
            Get
                Return CType(Me("KeyDayMinus"),String)
            End Get
            Set
                Me("KeyDayMinus") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Ctrl> H")>  _
        Public Property KeyHourPlus() As String
            Get
                Return CType(Me("KeyHourPlus"),String)
            End Get
            Set
                Me("KeyHourPlus") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Alt> H")>  _
        Public Property KeyHourMinus() As String
            Get
                Return CType(Me("KeyHourMinus"),String)
            End Get
            Set
                Me("KeyHourMinus") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Ctrl> T")>  _
        Public Property Key10MinutPlus() As String
            Get
                Return CType(Me("Key10MinutPlus"),String)
            End Get
            Set
                Me("Key10MinutPlus") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Alt> T")>  _
        Public Property Key10MinutMinus() As String
            Get
                Return CType(Me("Key10MinutMinus"),String)
            End Get
            Set
                Me("Key10MinutMinus") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Ctrl> M")>  _
        Public Property KeyMinutPlus() As String
            Get
                Return CType(Me("KeyMinutPlus"),String)
            End Get
            Set
                Me("KeyMinutPlus") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Alt> M")>  _
        Public Property KeyMinutMinus() As String
            Get
                Return CType(Me("KeyMinutMinus"),String)
            End Get
            Set
                Me("KeyMinutMinus") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("F8")>  _
        Public Property KeyAlertCustom() As String
            Get
                Return CType(Me("KeyAlertCustom"),String)
            End Get
            Set
                Me("KeyAlertCustom") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Ctrl> F")>  _
        Public Property KeySetFont() As String
            Get
                Return CType(Me("KeySetFont"),String)
            End Get
            Set
                Me("KeySetFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Ctrl> C")>  _
        Public Property KeySetColor() As String
            Get
                Return CType(Me("KeySetColor"),String)
            End Get
            Set
                Me("KeySetColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Ctrl> A")>  _
        Public Property KeyShowActive() As String
            Get
                Return CType(Me("KeyShowActive"),String)
            End Get
            Set
                Me("KeyShowActive") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Ctrl> O")>  _
        Public Property KeyShowOld() As String
            Get
                Return CType(Me("KeyShowOld"),String)
            End Get
            Set
                Me("KeyShowOld") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<Ctrl> S")>  _
        Public Property KeyShowShortCuts() As String
            Get
                Return CType(Me("KeyShowShortCuts"),String)
            End Get
            Set
                Me("KeyShowShortCuts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PlaySound() As Boolean
            Get
                Return CType(Me("PlaySound"),Boolean)
            End Get
            Set
                Me("PlaySound") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property PlayMode() As Integer
            Get
                Return CType(Me("PlayMode"),Integer)
            End Get
            Set
                Me("PlayMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("sound1.wav")>  _
        Public Property SoundFile() As String
            Get
                Return CType(Me("SoundFile"),String)
            End Get
            Set
                Me("SoundFile") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("F12")>  _
        Public Property KeyClose() As String
            Get
                Return CType(Me("KeyClose"),String)
            End Get
            Set
                Me("KeyClose") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SCutsEnabled() As Boolean
            Get
                Return CType(Me("SCutsEnabled"),Boolean)
            End Get
            Set
                Me("SCutsEnabled") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("en")>  _
        Public Property Lang() As String
            Get
                Return CType(Me("Lang"),String)
            End Get
            Set
                Me("Lang") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property MemoShown() As Boolean
            Get
                Return CType(Me("MemoShown"),Boolean)
            End Get
            Set
                Me("MemoShown") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("F2")>  _
        Public Property KeyCalendar() As String
            Get
                Return CType(Me("KeyCalendar"),String)
            End Get
            Set
                Me("KeyCalendar") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property Notify() As Boolean
            Get
                Return CType(Me("Notify"),Boolean)
            End Get
            Set
                Me("Notify") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property NotifyDays() As Integer
            Get
                Return CType(Me("NotifyDays"),Integer)
            End Get
            Set
                Me("NotifyDays") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property P_TextAlign() As Integer
            Get
                Return CType(Me("P_TextAlign"),Integer)
            End Get
            Set
                Me("P_TextAlign") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property NewVersion() As Boolean
            Get
                Return CType(Me("NewVersion"),Boolean)
            End Get
            Set
                Me("NewVersion") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowDelete() As Boolean
            Get
                Return CType(Me("ShowDelete"),Boolean)
            End Get
            Set
                Me("ShowDelete") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NotifyDays2() As Integer
            Get
                Return CType(Me("NotifyDays2"),Integer)
            End Get
            Set
                Me("NotifyDays2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FormatoDate() As String
            Get
                Return CType(Me("FormatoDate"),String)
            End Get
            Set
                Me("FormatoDate") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.AlarmStickies2.My.MySettings
            Get
                Return Global.AlarmStickies2.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
