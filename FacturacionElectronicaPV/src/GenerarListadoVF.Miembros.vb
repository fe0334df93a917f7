Partial Class GenerarListadoVF

    ' The connection the files use under these names: the one the constructor keeps as bd.
    Private ReadOnly Property AccesoBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property ConectorBasedeDatos As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property conexBDD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property conexionBD As ConexionNet
        Get
            Return bd
        End Get
    End Property
    Private ReadOnly Property miConexion As ConexionNet
        Get
            Return bd
        End Get
    End Property

    ' Set by the report screens before a pick-up listing; nothing in the listing reads it.
    Friend IdCliente As Integer

    ' State the printer or report builder sets and reads as it works, which no file declared.
    Private bEsGarantia As Object
    Private EsConfirmacionPedido As Object
    Private esFacturaSimplificada As Object
    Private existeFacturaCorreccion As Object
    Private ImportadoGT As Object
    Private imprimiendoAbono As Object
    Private NumeroVenta As Object
    Private PrecioConIVA As Object
    Private RECargoOk As Object
    Private tienePropina As Object
    Private TotalesPorIvas As Object

End Class
