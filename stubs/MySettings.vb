' Stands in for a part of Mono's settings provider that fails here: on Save it writes every user
' setting that was not changed during the run as an empty value, so at the next start
' ParameterList, ParameterNames, RestoreSettings and the rest come back empty or at their defaults
' instead of their stored values. Marking each value as changed before the save makes it write
' them all. Compiled into WELDAVO.exe only where the OS is not Windows (see WELDAVO.vbproj).
Namespace My

    Partial Friend NotInheritable Class MySettings

        Private Sub AlleWerteSchreiben(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.SettingsSaving
            For Each wert As System.Configuration.SettingsPropertyValue In PropertyValues
                wert.PropertyValue = wert.PropertyValue
            Next
        End Sub
    End Class
End Namespace
