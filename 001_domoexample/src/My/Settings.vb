Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono's settings provider writes a value that was only loaded, never assigned, as blank text,
        ' so each value is assigned to itself before every save.
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In Me.PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
        End Sub
    End Class
End Namespace
