Namespace My

    ' The project's settings, read by name: the query text AbonoFacturaVF_F starts from and the
    ' version shown with the certificate notice. No settings file ships with the part: both are empty.
    Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Public Shared ReadOnly Property [Default] As MySettings = New MySettings()

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("")>
        Public Property Fconsulta_num_factura As String
            Get
                Return CStr(Me("Fconsulta_num_factura"))
            End Get
            Set(ByVal value As String)
                Me("Fconsulta_num_factura") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSetting(), Global.System.Configuration.DefaultSettingValue("")>
        Public Property Version As String
            Get
                Return CStr(Me("Version"))
            End Get
            Set(ByVal value As String)
                Me("Version") = value
            End Set
        End Property
    End Class

    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module

End Namespace
