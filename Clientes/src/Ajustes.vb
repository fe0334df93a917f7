''' <summary>Formats and settings of this part.</summary>
Public Module Ajustes
    ''' <summary>Dates inside SQL text: year-month-day, which the database reads whatever the regional settings.</summary>
    Friend Const FORMATO_FECHA_SQLSERVER As String = "yyyy-MM-dd"

    ''' <summary>Address of the licence service (setting RutaServiciosAzure; by default, on this machine).</summary>
    Public ReadOnly Property RutaServiciosAzure As String
        Get
            Dim ruta As String = System.Configuration.ConfigurationManager.AppSettings("RutaServiciosAzure")
            Return If(String.IsNullOrEmpty(ruta), "http://localhost:8740/Service1.svc", ruta)
        End Get
    End Property
End Module
