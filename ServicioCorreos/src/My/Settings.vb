' The project's settings: the addresses of the outside mail services, pointed at this machine, where
' the stand-ins in stubs/ApiCorreo and stubs/ServicioCorreosWCF answer. The program's .config can
' point them elsewhere (section applicationSettings/ServicioCorreos.My.MySettings).
Namespace My
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8092/tpv/extra/correosMasivos/ControladorCorreo.asmx/SendMail")>
        Public ReadOnly Property UrlServicioCorreo() As String
            Get
                Return CType(Me("UrlServicioCorreo"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8093/ServicioCorreosWCF/Service1.svc")>
        Public ReadOnly Property UrlServicioCorreosWCF() As String
            Get
                Return CType(Me("UrlServicioCorreosWCF"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.ServicioCorreos.My.MySettings
            Get
                Return Global.ServicioCorreos.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
