Namespace My

    ''' <summary>
    ''' My.Settings: the settings designer's accessor for MySettings.Default, which the
    ''' designer file MySettings.Designer.vb leaves out.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.ElreLio.My.MySettings
            Get
                Return Global.ElreLio.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
