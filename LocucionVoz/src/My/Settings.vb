' The project's settings: the database that holds the recorded help audios that frmConsultas lists (the
' program's own, as 027's AbrirConexion opens it) and the table of those audios. The program's .config
' can change them (section applicationSettings/LocucionVoz.My.MySettings).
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
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=belmemex_master.accdb;Persist Security Info=False")>
        Public ReadOnly Property CadenaConexion() As String
            Get
                Return CType(Me("CadenaConexion"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("AUDIOS_AYUDA")>
        Public ReadOnly Property TablaReporte() As String
            Get
                Return CType(Me("TablaReporte"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.LocucionVoz.My.MySettings
            Get
                Return Global.LocucionVoz.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
