''' <summary>Settings of this part, from the program's configuration file.</summary>
Module Ajustes
    ''' <summary>Address of the support-request service (setting UrlConsultasAsistencia; by default, on this machine).</summary>
    Friend ReadOnly Property UrlConsultasAsistencia As String
        Get
            Dim url As String = System.Configuration.ConfigurationManager.AppSettings("UrlConsultasAsistencia")
            Return If(String.IsNullOrEmpty(url), "http://localhost:8750/api/HttpTrigger1", url)
        End Get
    End Property
End Module
