''' <summary>Ajustes de esta parte, del archivo de configuración del programa.</summary>
Module Configuracion
    ''' <summary>Dirección del servicio de licencias (ajuste RutaServiciosAzure; por defecto, en este equipo).</summary>
    Friend ReadOnly Property RutaServiciosAzure As String
        Get
            Dim ruta As String = System.Configuration.ConfigurationManager.AppSettings("RutaServiciosAzure")
            Return If(String.IsNullOrEmpty(ruta), "http://localhost:8740/Service1.svc", ruta)
        End Get
    End Property
End Module
