Namespace My

    ''' <summary>
    ''' Gives My.Settings, the one shared MySettings instance.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.MP3_Reverse_Entropy.My.MySettings
            Get
                Return Global.MP3_Reverse_Entropy.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
