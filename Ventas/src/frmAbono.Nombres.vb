' Names that the files use and no file declares, left with the empty value of their kind (Nothing) so
' that the class compiles. None of them is filled, for the reason their readers give:
' - nothing in the build calls InsertarMovimientosProveedores (10 names).
' - nothing in the build calls InsertarMovimientosProveedores_Anticipos (10 names).

Partial Class frmAbono

    Private C_Producto As Object
    Private C_ProductoCodigo As Object
    Private C_ProductoNombre As Object
    Private C_Cantidad As Object
    Private C_Pvp As Object
    Private C_TotalSinIva As Object
    Private C_ImporteIva As Object
    Private C_IvaV As Object
    Private C_IvaP As Object
    Private C_Estado As Object



End Class
