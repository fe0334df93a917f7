'proveedor al que se hace un pedido: su codigo y su nombre (los botones del panel de proveedores lo llevan como valor)
Public Class Proveedor
    Public Property codigo As String
    Public Property nombre As String
End Class
