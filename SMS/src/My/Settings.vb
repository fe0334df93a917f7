' The project's settings: the address of the SMS gateway and of the server whose answer tells that
' the network is up, both pointed at this machine, where the stand-in of stubs/PasarelaSms answers.
' The program's .config can point them elsewhere (section applicationSettings/SMS.My.MySettings).
Namespace My
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ' The requests' own (encoded) path and query follow this address.
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8094/sms?")>
        Public ReadOnly Property PasarelaSms() As String
            Get
                Return CType(Me("PasarelaSms"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8094/")>
        Public ReadOnly Property ServidorComprobacion() As String
            Get
                Return CType(Me("ServidorComprobacion"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.SMS.My.MySettings
            Get
                Return Global.SMS.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
