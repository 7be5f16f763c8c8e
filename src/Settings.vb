Namespace My

    'Under Mono, the settings provider merges in the user's own config by dropping the values that
    'MyMoviesCleanTool.exe.config gives, so that the defaults stand: this takes those values back.
    Partial Friend NotInheritable Class MySettings

        Private Sub MySettings_SettingsLoaded(ByVal sender As Object, ByVal e As System.Configuration.SettingsLoadedEventArgs) Handles Me.SettingsLoaded
            Dim section As System.Configuration.ClientSettingsSection = _
                CType(System.Configuration.ConfigurationManager.GetSection("userSettings/" & Me.GetType().FullName), System.Configuration.ClientSettingsSection)
            If section Is Nothing Then Return
            For Each setting As System.Configuration.SettingElement In section.Settings
                Dim value As System.Configuration.SettingsPropertyValue = Me.PropertyValues(setting.Name)
                If value IsNot Nothing AndAlso Object.Equals(value.SerializedValue, value.Property.DefaultValue) Then
                    value.SerializedValue = setting.Value.ValueXml.InnerText
                End If
            Next
        End Sub

    End Class

End Namespace
