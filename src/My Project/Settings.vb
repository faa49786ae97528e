Namespace My

    'This class allows you to handle specific events on the settings class:
    ' The SettingsSaving event is raised before the setting values are saved.
    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono's settings provider writes every user setting on Save, and writes one that was never
        ''' assigned as an empty value, which then reads back empty. Assigning each user setting the
        ''' value in force just before the save makes it write that value.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.SettingsSaving
            For Each Setting As System.Configuration.SettingsProperty In Me.Properties
                If Setting.Attributes.Contains(GetType(System.Configuration.UserScopedSettingAttribute)) Then Me(Setting.Name) = Me(Setting.Name)
            Next
        End Sub

    End Class
End Namespace
