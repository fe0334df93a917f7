' Names the sales files read from the namespace Utilidades that only they use: the series (document
' type) codes, the sales tables and the work order mail.
Namespace Global.Utilidades

    Friend Class CodigoSeries
        Public Const Factura As String = "FACTURA"
        Public Const Albaran As String = "ALBARAN"
        Public Const Presupuesto As String = "PRESUPUESTO"
    End Class

    Friend Module ConstantesVentas
        Public Const VENTA_FAC As String = CodigoSeries.Factura
        Public Const TABLA_VENTAS As String = "Ventas"
        Public Const TABLA_FACTURASVENTA As String = "FacturasVenta"
    End Module

End Namespace

Namespace Global.Utilidades

    ''' <summary>The work order sent by mail to the customer, through the program's mail sender (025).</summary>
    Friend Class EmailsSesion
        Public Shared Sub EnviarCorreoBelbedex(ByVal bd As ConexionBD.ConexionBD, ByVal ut As Utilidades1, ByVal codigoOT As String,
                                               ByVal idOrdenTrabajo As Long, ByVal email As String, ByVal idCliente As Long)
            Dim correo As New EnvioEmail.EnviarCorreo(bd, ut)
            correo.EnviarMensajeSimple(email, "Orden de trabajo " & codigoOT, "Orden de trabajo " & codigoOT & " (" & idOrdenTrabajo & ")", "")
        End Sub
    End Class

End Namespace
