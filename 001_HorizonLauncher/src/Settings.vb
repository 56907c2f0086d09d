Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Under Mono a user setting that was not assigned in this run is saved empty, so each one
        ''' is assigned its own value before the save.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(sender As Object, e As ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each valor As Configuration.SettingsPropertyValue In PropertyValues
                valor.PropertyValue = valor.PropertyValue
            Next
        End Sub

    End Class
End Namespace
