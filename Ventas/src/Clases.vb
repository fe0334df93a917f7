' The state codes of the reservation, order and quote documents that a forecast shows. The codes are
' the program's own data and are not in the repository: each is the empty text.

Namespace Global.Reservas
    Friend Class clsReservas
        Public ReadOnly codEstadoAbierto As String = ""
        Public ReadOnly codEstadoCerradoPagado As String = ""
    End Class
    Friend Class clsPedidos
        Public ReadOnly codEstadoAbierto As String = ""
        Public ReadOnly codEstadoPendiente As String = ""
        Public ReadOnly codEstadoCerradoPagado As String = ""
    End Class
    Friend Class clsPresupuestosReserva
        Public ReadOnly codEstadoAbierto As String = ""
        Public ReadOnly codEstadoCerradoPagado As String = ""
    End Class
End Namespace

Namespace Global.Presupuestos
    Friend Class clsPresupuestos
        Public ReadOnly codEstadoAbierto As String = ""
        Public ReadOnly codEstadoCerradoPagado As String = ""
    End Class
End Namespace

Friend Class PendienteEntregar
    Public ReadOnly codEstadoAbierto As String = ""
    Public ReadOnly codEstadoCerradoPagado As String = ""
End Class
