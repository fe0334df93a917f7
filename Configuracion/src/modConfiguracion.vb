''' <summary>
''' Settings that other parts read as Configuracion.* names.
''' </summary>
Public Module modConfiguracion
    ''' <summary>
    ''' The order number the stock menus open the order and goods-receipt screens with: none, so
    ''' they start a new one (008 loads an order only for a number other than 0).
    ''' </summary>
    Public Const TipoProveedor As Long = 0
End Module
