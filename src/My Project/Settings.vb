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
        ''' from the stored Password, which Save protects for the current user. The stored XML is
        ''' taken first: once the value has been read, it serializes anew, without the password.
        ''' </summary>
        Private Sub MySettings_SettingsLoaded(ByVal sender As Object, ByVal e As System.Configuration.SettingsLoadedEventArgs) Handles MyBase.SettingsLoaded
            Dim Stored As String = TryCast(Me.PropertyValues("CustomSharepointCredentials").SerializedValue, String)
            If Me.CustomSharepointCredentials IsNot Nothing Then Me.CustomSharepointCredentials.Password = Unprotect(XElement.Parse(Stored).<Password>.Value)
        End Sub

        ''' <summary>
        ''' Writes the settings with the SharePoint password protected for the current user, then
        ''' gives the credentials back their password.
        ''' </summary>
        Public Overrides Sub Save()
            Dim Password As String = Me.CustomSharepointCredentials?.Password
            If Password IsNot Nothing Then Me.CustomSharepointCredentials.Password = Convert.ToBase64String(System.Security.Cryptography.ProtectedData.Protect(Text.Encoding.UTF8.GetBytes(Password), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
            Try
                MyBase.Save()
            Finally
                If Password IsNot Nothing Then Me.CustomSharepointCredentials.Password = Password
            End Try
        End Sub

        ''' <summary>
        ''' A password stored before passwords were protected is taken as it stands, and protected at
        ''' the next save.
        ''' </summary>
        Private Function Unprotect(ByVal Password As String) As String
            Try
                Return Text.Encoding.UTF8.GetString(System.Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(Password), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
            Catch ex As Exception
                Return Password
            End Try
        End Function

    End Class
End Namespace
