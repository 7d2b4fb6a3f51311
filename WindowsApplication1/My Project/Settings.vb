Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono saves every setting that was never assigned as an empty value, which reads back as ""
        ''' (GammaFactor then gives a gamma factor of 0). Assigning each value to itself before the
        ''' save makes it write the real one.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each v As System.Configuration.SettingsPropertyValue In PropertyValues
                v.PropertyValue = v.PropertyValue
            Next
        End Sub
    End Class
End Namespace
