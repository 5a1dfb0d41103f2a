''' <summary>
''' The user settings. Current2 is My.Settings itself, so a change made through either name is seen
''' through the other.
''' </summary>
Module AppSettings

    Public ReadOnly Property Current2 As My.MySettings
        Get
            Return My.Settings
        End Get
    End Property

End Module
