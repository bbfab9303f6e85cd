' Stand-in for a fault of Mono's settings provider: it saves a setting that still holds its
' default value as an empty value, which later reads back as "" (a fresh install would lose
' "13", "59190" and the options on its first save). Each such setting is given its value
' explicitly before My.Settings is saved.
Namespace My
    Partial Friend NotInheritable Class MySettings
        Private Sub KeepDefaults(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In Me.PropertyValues
                Dim current As Object = value.PropertyValue
                If value.UsingDefaultValue Then value.PropertyValue = current
            Next
        End Sub
    End Class
End Namespace
