Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono writes an empty value for each setting not changed since the start, so every value is
        ''' set again before the settings are written.
        ''' </summary>
        Public Overrides Sub Save()
            For Each p As Global.System.Configuration.SettingsProperty In MyBase.Properties
                Me(p.Name) = Me(p.Name)
            Next
            MyBase.Save()
        End Sub

    End Class

End Namespace
