' Stand-in for the hidden texts the ticket printing appends under FacturacionElectronicaPV.TipoFactura
' (nothing in 004 holds them): each is the empty string.
Namespace Global.FacturacionElectronicaPV
    Friend Class TipoFactura
        Public Const BoletaVenta As String = ""
        Public Const TicketVenta As String = ""
    End Class
End Namespace
