Namespace My
    ''' <summary>
    ''' Panel1's settings: the address of the registration pages (ServicioRegistro). It points at this machine,
    ''' where stubs/ServicioRegistro stands in for the vendor's.
    ''' </summary>
    <Global.System.Configuration.SettingsProvider(GetType(Global.System.Configuration.LocalFileSettingsProvider))> _
    Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps this single instance so reads from several threads are serialized,
        ''' and every caller shares it.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Application scope makes the value read-only at run time. frmSolicitar appends
        ''' "solicitud.aspx?" straight to it, so any configured address needs its trailing slash.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8744/")> _
        Public ReadOnly Property ServicioRegistro() As String
            Get
                ' The indexer finds the value by setting name, so this string must match the
                ' property name exactly.
                Return CType(Me("ServicioRegistro"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        ''' <summary>
        ''' HideModuleName lets callers write My.Settings, which always returns the shared Default
        ''' instance.
        ''' </summary>
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                Return Global.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
