Partial Class GenerarListado

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property accesoDatos As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property conexionBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property oConsulta As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property conn2 As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property CapaDatos As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property ConsultaDB As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property cConexion As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property cBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property cn2 As ConexionNet
        Get
            Return bd
        End Get
    End Property

    ' Set by the report screens before a pick-up listing; nothing in the listing reads it.
    Friend btnPrespuestoTaller As Integer

    ' State the printer or report builder sets and reads as it works, which no file declared.
    Private cargoCli As Object
    Private coloresFacturaSimplificadaAmericana As Object
    Private EsAbono As Object
    Private esCorrecta As Object
    Private esNotaEntrega As Object
    Private PresentadoenBase As Object
    Private sinImpuestos As Object
    Private SinIVA As Object
    Private totalNegativo As Object
    Private trazaIVA As Object

End Class
