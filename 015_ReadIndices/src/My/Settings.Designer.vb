Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The project's settings. ReadIndices_ForeinExhReaderWS_Service is the foreign-indices web
    ''' service's address; the program's config (applicationSettings, ReadIndices.My.MySettings) may
    ''' override it.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8086/ForeinExhReaderWS/ForeignExchIndices.asmx")> _
        Public ReadOnly Property ReadIndices_ForeinExhReaderWS_Service() As String
            Get
                Return CType(Me("ReadIndices_ForeinExhReaderWS_Service"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.ReadIndices.My.MySettings
            Get
                Return Global.ReadIndices.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
