Namespace My

    Partial Public NotInheritable Class MySettings

        ''' <summary>
        ''' Mono writes a value that was read from its default but never assigned as an empty string:
        ''' each value is assigned again before the save, so that it is written as it stands.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In PropertyValues
                Me(value.Name) = value.PropertyValue
            Next
        End Sub

    End Class

End Namespace
