' Names that the files of frmAbono use and no file declares, outside the jobs' paths: declared with the
' empty value of their kind (Nothing) so that the class compiles; the jobs' own names are written in full
' beside the code that uses them.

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
