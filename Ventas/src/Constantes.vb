''' <summary>
''' The fixed values that the sales screens read as Constantes.X and no file held: the document types
''' of a work order's save (the same names its item-limit check uses), the detail-grid column names,
''' and the tables the save writes.
''' </summary>
Friend Class Constantes
    Public Const STR_FACTURAS As String = "Facturas"
    Public Const STR_ALBARANES As String = "Albaranes"
    Public Const STR_DEVOLUCIONES As String = "Devoluciones"
    Public Const STR_TICKETS As String = "Tickets"
    Public Const OPCION_FACTURA As String = "FACTURA"
    ' Prefix of the columns of the document detail tables (nv_det_id, nv_det_cod, ...).
    Public Const PREFIJO_CAMPOS_NOTAS_VENTAS As String = "nv"
    Public Const TIPO_LINEA_PRODUCTO As String = "P"
    Public Const valorTipoServicio_SinLineaServicio As Integer = -1
    ' Columns of the work order's detail grid.
    Public Const colCodigo As String = "codigo"
    Public Const colRef As String = "referencia"
    Public Const colDescripcion As String = "descripcion"
    Public Const colCantidades As String = "cantidad"
    Public Const colImporte As String = "importe"
    Public Const colIVA As String = "iva"
    Public Const colPrecio As String = "precio"
    Public Const colDesc As String = "descuentoLinea"
    Public Const colNumLinea As String = "numLinea"
    Public Const colDescuento As String = "descuento"
    Public Const colServicio As String = "idServicio"
    Public Const colLineaServicio As String = "lineaServicio"
    Public Const colTipo As String = "tipo"
    Public Const colAlbaran As String = "albaran"
    Public Const colFechaAlbaran As String = "fechaAlbaran"
    ' Stock of a product.
    Public Const strTablaProductos As String = "Producto"
    Public Const strStock As String = "Stock"
    Public Const strCodigo As String = "Codigo"
    Public Const strTablaCAMBIOS_STOCK As String = "CAMBIOS_STOCK"
    ' The licence type that ObtenerTipoLic gives when no licence is in force.
    Public Const ID_LICENCIA_CADUCADA As Integer = Utilidades.Utilidades1.Licencias.modoCaducado
End Class
