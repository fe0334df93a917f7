''' <summary>Settings of this part, from the program's configuration file.</summary>
Friend Module Configuracion

    ''' <summary>
    ''' The address of a tax agency's service as it is reached: the scheme and host of the setting
    ''' ServidorHacienda (by default this machine, where stubs/ServicioHacienda answers) take the
    ''' place of those the code names; the path is kept.
    ''' </summary>
    Friend Function DireccionServicio(ByVal url As String) As String
        Dim servidor As String = System.Configuration.ConfigurationManager.AppSettings("ServidorHacienda")
        If String.IsNullOrEmpty(servidor) Then servidor = "http://localhost:8760"
        Return servidor.TrimEnd("/"c) & New Uri(url).PathAndQuery
    End Function

End Module
