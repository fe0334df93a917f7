' Stand-in for the advanced configuration and the queries the ticket printing reads through
' Comunicacion, whose values are hidden from this copy: every setting is 0, the font name and every
' other query is empty (an empty query reads no rows), so the printing keeps its own defaults.
Friend Module Comunicacion

    Friend Function ObtenerConfiguracionAvanzada(ByVal clave As String) As Integer
        Return 0
    End Function

    Friend ReadOnly publica As New ConfiguracionPublica
    Friend ReadOnly infPantalla As New ConsultasPantalla
    Friend ReadOnly infPagosVentas As New ConsultasPagosVentas
    Friend ReadOnly infMConfiguracion As New ConsultasConfiguracion
    Friend ReadOnly infBDAnexoNegocio As New ConsultasNegocio

    Friend Class ConfiguracionPublica
        Public ReadOnly Property TipoLetraAGenerar As String = ""
        Public Function ObtenerConfiguracionAvanzada(ByVal clave As String) As Integer
            Return 0
        End Function
    End Class

    Friend Class ConsultasPantalla
        ' The print-data table is the one CrearDiseñoTicketPredefinido fills.
        Public ReadOnly Property ObtenerTablaDatosImpresion As String = "SELECT * FROM diseno_ticket"
    End Class

    Friend Class ConsultasPagosVentas
        Public ReadOnly Property ObtenerNumFacturaEspecial As String = ""
    End Class

    Friend Class ConsultasConfiguracion
        Public ReadOnly Property obtenerURLQR As String = ""
        Public ReadOnly Property DatosConfQR As String = ""
    End Class

    Friend Class ConsultasNegocio
        Public ReadOnly Property obtenerTamLogoTicketEmpConfigurados As String = ""
        Public ReadOnly Property obtenerDireccionLogoTicketEmpConfigurados As String = ""
        Public ReadOnly Property obtenerDatosClienteEmpresa As String = ""
    End Class

End Module
