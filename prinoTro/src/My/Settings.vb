Namespace My
    ''' <summary>
    ''' prinoTro's settings: the addresses of the licence service (ServicioAz) and of the registration pages
    ''' (ServicioRegistro). They point at this machine, where stubs/ServicioLicencias and stubs/ServicioRegistro
    ''' stand in for the vendor's.
    ''' </summary>
    <Global.System.Configuration.SettingsProvider(GetType(Global.System.Configuration.LocalFileSettingsProvider))> _
    Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' A single shared instance wrapped by ApplicationSettingsBase.Synchronized, so access
        ''' through Default is synchronized across threads.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Application-scoped, so the property has no setter. The value comes from the application
        ''' configuration, and the attribute's address is used when the configuration sets none.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8740/Service1.svc")> _
        Public ReadOnly Property ServicioAz() As String
            Get
                ' The indexer looks the setting up by name, so this string must stay equal to the
                ' property name.
                Return CType(Me("ServicioAz"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8744/")> _
        Public ReadOnly Property ServicioRegistro() As String
            Get
                ' Callers append a relative path to this value directly, so it must end in "/" as
                ' the default does.
                Return CType(Me("ServicioRegistro"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        ''' <summary>
        ''' HideModuleName lets code write My.Settings, which always returns the shared Default
        ''' instance.
        ''' </summary>
        Friend ReadOnly Property Settings() As Global.prinoTro.My.MySettings
            Get
                Return Global.prinoTro.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
