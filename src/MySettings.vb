Namespace My
    
    Partial Friend NotInheritable Class MySettings
        
        'Mono's Save writes every user-scoped setting from its SerializedValue, which is empty for one at its default:
        'write the default instead. PropertyValue is read first, since that loads the value and settles UsingDefaultValue.
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In Me.PropertyValues
                If value.PropertyValue Is Nothing OrElse value.UsingDefaultValue Then value.SerializedValue = value.Property.DefaultValue
            Next
        End Sub
    End Class
End Namespace
