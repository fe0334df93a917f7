' The user settings the sales screens read (My.Settings.X) that the settings file lacked, with their defaults;
' only frmHistoricoDistribucion, which nothing in the program opens, reads them.

Namespace My
    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Each property here is user-scoped, so a value stored at run time belongs to the current
        ''' Windows user and overrides the attribute's default. With no stored value, the settings
        ''' system converts the default string, here "False", to the property's type.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property MostrarHoraVentas() As Boolean
            Get
                ' The indexer key must match the property name exactly. A different key makes
                ' ApplicationSettingsBase throw instead of returning the default.
                Return CType(Me("MostrarHoraVentas"), Boolean)
            End Get
            Set(value As Boolean)
                ' Assigning changes only the in-memory value. It reaches the user's settings file
                ' only when Save is called on the settings object.
                Me("MostrarHoraVentas") = value
            End Set
        End Property

        ''' <summary>
        ''' The default is True, so a user with no stored value reads True here.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property MostrarMenu() As Boolean
            Get
                Return CType(Me("MostrarMenu"), Boolean)
            End Get
            Set(value As Boolean)
                Me("MostrarMenu") = value
            End Set
        End Property

        ''' <summary>
        ''' Together with MostrarMenu, this is one of only two properties in the class whose default
        ''' is True.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property MostrarBotoneraNavegacion() As Boolean
            Get
                Return CType(Me("MostrarBotoneraNavegacion"), Boolean)
            End Get
            Set(value As Boolean)
                Me("MostrarBotoneraNavegacion") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property HistoricoCompleto() As Boolean
            Get
                Return CType(Me("HistoricoCompleto"), Boolean)
            End Get
            Set(value As Boolean)
                Me("HistoricoCompleto") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property GenerarPDF() As Boolean
            Get
                Return CType(Me("GenerarPDF"), Boolean)
            End Get
            Set(value As Boolean)
                Me("GenerarPDF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property AbrirPDF() As Boolean
            Get
                Return CType(Me("AbrirPDF"), Boolean)
            End Get
            Set(value As Boolean)
                Me("AbrirPDF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ImpresionDirecta() As Boolean
            Get
                Return CType(Me("ImpresionDirecta"), Boolean)
            End Get
            Set(value As Boolean)
                Me("ImpresionDirecta") = value
            End Set
        End Property

        ''' <summary>
        ''' This is the only text property in the class. The reader gets the attribute's default
        ''' until a value is stored, and CType to String passes the stored text through unchanged.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ImpresoraDirecta() As String
            Get
                Return CType(Me("ImpresoraDirecta"), String)
            End Get
            Set(value As String)
                Me("ImpresoraDirecta") = value
            End Set
        End Property
    End Class
End Namespace
