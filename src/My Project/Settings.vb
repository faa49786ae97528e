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

        ''' <summary>
        ''' CustomSharepointCredentials is stored as XML with an empty SecurePassword after its Password;
        ''' reading it back sets SecurePassword last, which clears the password, so it is set again
        ''' from the stored Password. The stored XML is taken first: once the value has been read, it
        ''' serializes anew, without the password.
        ''' </summary>
        Private Sub MySettings_SettingsLoaded(ByVal sender As Object, ByVal e As System.Configuration.SettingsLoadedEventArgs) Handles MyBase.SettingsLoaded
            Dim Stored As String = TryCast(Me.PropertyValues("CustomSharepointCredentials").SerializedValue, String)
            If Me.CustomSharepointCredentials IsNot Nothing Then Me.CustomSharepointCredentials.Password = XElement.Parse(Stored).<Password>.Value
        End Sub

    End Class
End Namespace
