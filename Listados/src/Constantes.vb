''' <summary>
''' The fixed texts the invoice listing (CrearListadoFacturas) compares and writes: the kind of
''' listing, the payment methods it totals and the names it shows for documents without one.
''' </summary>
Public Class Constantes
    Public Const _Facturas As String = "facturas"
    Public Const _AbonosFacturas As String = "abonos facturas"
    Public Const _AbonosPresupuestos As String = "abonos presupuestos"
    Public Const _TarjetaCredito As String = "Tarjeta"
    Public Const _Metalico As String = "Metálico"
    Public Const _Vencimiento1 As String = "Vencimiento 1"
    Public Const _Vencimiento2 As String = "Vencimiento 2"
    Public Const _TicketSimplificado As String = "Ticket simplificado"
    Public Const _SinNombre As String = "Sin nombre"
    Public Const _SinFacturaVenta As String = "Sin factura de venta"
    Public Const _NumeroTicket As String = "NumeroTicket"
    Public Const _TotalTickets As String = "Total tickets"
End Class
