Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono's settings provider saves every user setting that is still at its default, or not read since the
        ''' last load, as an empty value, which the next start then reads; setting each to its own value before
        ''' a save makes it write them all.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each Setting As System.Configuration.SettingsProperty In Me.Properties
                Me(Setting.Name) = Me(Setting.Name)
            Next
        End Sub

    End Class

End Namespace
