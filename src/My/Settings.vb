Namespace My

    ' Mono's settings provider saves a setting still at its default as an empty value, which then
    ' loads back empty (Lang, the shortcut keys, the note defaults...). Setting each one to its own
    ' value just before a save makes Mono write them all.
    Partial Friend NotInheritable Class MySettings

        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each p As Global.System.Configuration.SettingsProperty In Me.Properties
                Me(p.Name) = Me(p.Name)
            Next
        End Sub

    End Class

End Namespace
