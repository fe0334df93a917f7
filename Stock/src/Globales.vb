' The settings the stock screens share. The stock query, its search fields, the stock kinds and the
' configuration query are written over the schema (044's products in Producto, 035's configuracion).
' The company ids, help paths and buttons, keyboard options and panel offsets are one customer's
' installation settings that no file sets: each keeps its type's empty value. The movement kinds and
' their buttons' names only feed frmMovimientos' listing, whose SQL and columns are blank in its own
' text, so they stay empty too. The panel states follow their use (an open panel is visible).
Friend Module Globales
    Public gConfigKeyPress As String = ""
    Public gConfigSupressKeyPress As Boolean
    Public gConfigKeyBuscar As Integer
    Public gConfigKeyNuevo As Integer
    Public gFrBotones_Top As Integer
    Public gFrBotones_Left As Integer
    Public gFrHijoSeparacion As Integer
    Public gFramesSeparacion As Integer

    Public gIdEmpresa As Integer
    Public gIdObriBex As Integer
    Public gIdBrasarel As Integer
    Public gIdPELROZO As Integer
    Public gIDAndorra As Integer
    Public gShowAyudaObriBex As Boolean
    Public gShowAyudaBrasarel As Boolean
    Public gShowAyudaPelrozo As Boolean
    Public gShowYoutubeObriBex As Boolean
    Public gShowYoutubeBrasarel As Boolean
    Public gShowYoutubePelrozo As Boolean
    Public gObriBex_Youtube_Stock As String = ""
    Public gBrasarel_Youtube_Stock As String = ""
    Public gPelrozo_Youtube_Stock As String = ""
    Public gPathAyudas As String = ""
    Public gExpAyudas As String = ""
    Public gAppName As String = ""
    Public serverERP As String = ""
    Public serverRTE As String = ""

    'la lista de stock de frmStockBase: cada producto con su proveedor y su sección, con los nombres que
    'lee su cuadrícula (Nombre muestra Prod_des; lo que pasa a las cajas, sin nulos) y por los que
    'filtran sus búsquedas, que se añaden detrás con " and <campo> ..."; gsqlGroupBy la cierra
    Public gsqlStock As String = "SELECT * FROM (SELECT p.Codigo_Cliente AS Codigo, p.Codigo AS codprod, p.Nombre AS nomprod, " &
        "p.Nombre AS Prod_des, Nz(p.Stock, 0) AS Stock, Nz(p.Stock, 0) AS Unidades, Nz(p.Precio_Coste, 0) AS PrecioCompra, p.Precio_Coste AS coste, " &
        "Nz(p.Precio_Venta, 0) AS PrecioTienda, p.Precio_Venta AS precio, p.Id_Proveedor AS codprov, Nz(pr.nombre, '') AS nomprov, " &
        "p.Id_Seccion AS codsec, s.nombre AS nomsec, p.Fecha_Alta AS alta " &
        "FROM (Producto AS p LEFT JOIN proveedores AS pr ON pr.idproveedor = p.Id_Proveedor) " &
        "LEFT JOIN FYA_SECCIONES AS s ON s.codigo_secc = p.Id_Seccion) AS stock WHERE 1=1"
    'una fila por producto: solo queda ordenarla por nombre
    Public gsqlGroupBy As String = " ORDER BY nomprod"
    'los campos de búsqueda (el nombre de la columna por la que filtra cada uno)
    Public gpNombre As String = "nomprod"
    Public gpCodigo As String = "codprod"
    Public gpCodProveedor As String = "codprov"
    Public gSqlFechas As String = "alta"
    Public gFechabasedatos As Date
    'los decimales y los nombres que la tienda da al artículo, su nombre y su referencia (en los informes)
    Public SqlConfiguracion As String = "SELECT * FROM configuracion"
    Public CONF_NUM_DECIMALES As String = "NumDecimales"
    Public CONF_NUM_DEC_DEFECTO As Integer = 2
    Public CONF_ARTICULO As String = "Articulo"
    Public CONF_NOM_ARTICULO As String = "NomArticulo"
    Public CONF_REF_ARTICULO As String = "RefArticulo"
    Public TABLA_PRODUCTO As String = "Producto"

    Public NULO As Integer
    Public VALOR_NULO As Integer
    Public VALOR_DOUBLE As Double
    Public INICIAL As Integer
    'los modos con que los menús abren frmStockBase: 1 regularización (salida), 2 inventario (el
    'siguiente: fija la cantidad), 3 entrada
    Public stockENTRADA As Integer = 3
    Public stockSALIDA As Integer = 1

    Public Const PanelAbierto As Boolean = True
    Public Const PanelCerrado As Boolean = False
    Public Const ObjetoVisible As Boolean = True
    Public N_ARTICULO_GENERICO As String = ""
    Public N_ARTICULO_SELECCIONAR As String = ""
    Public ART_CONSUMOS As String = ""
    Public ART_DEV_CONSUMO As String = ""
    Public ART_ENTRADAS As String = ""
    Public ART_DEV_PROVEEDOR As String = ""
    Public ART_INVENTARIO As String = ""
    Public VENTA_CONSUMO_BAJA As Integer
    Public DEV_CONSUMO As Integer
    Public ENTRADAS As Integer
    Public DEV_PROVEEDOR As Integer
    Public INVENTARIO As Integer

    'fecha para un literal #...# de la consulta de stock
    Public Function FechaBD(ByVal fecha As Object) As String
        Return Format(CDate(fecha), "MM/dd/yyyy")
    End Function

    'la ventana de movimientos cerrada
    Friend NotInheritable Class MovimientosFormHolder
        Public Shared ReadOnly Value As frmMovimientos = Nothing
    End Class
End Module
