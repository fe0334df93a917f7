Namespace Licensing
''' <summary>Claves con que las tablas de promociones guardan las filas de este equipo.</summary>
Friend Module _Tablas
    ''' <summary>El usuario de las promociones: el equipo, con su código de producto y su clave de procesador.</summary>
    Friend ReadOnly Property Usuario As String
        Get
            Return StartupModule.ProductCode & StartupModule.ProcessorKey
        End Get
    End Property
End Module
End Namespace
