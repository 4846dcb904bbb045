Namespace My

    ' My.Settings keeps its user settings in the user.config that ConfigurationManager names, the
    ' file that Backup copies and Restore replaces.
    <SettingsProvider(GetType(UserConfigSettingsProvider))>
    Partial Friend NotInheritable Class MySettings
    End Class

End Namespace
