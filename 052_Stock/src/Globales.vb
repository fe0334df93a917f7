' Stand-in for the settings the host program shares with the stock screens (company ids, help paths and
' buttons, keyboard options, panel offsets, the stock query and its filters, movement kinds and names).
' The host program is not part of these sources: each value is its type's empty value, but for the
' panel states, whose use shows them (an open panel is visible, a closed one is not).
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

    Public gsqlStock As String = ""
    Public gsqlGroupBy As String = ""
    Public gpNombre As String = ""
    Public gpCodigo As String = ""
    Public gpCodProveedor As String = ""
    Public gSqlFechas As String = ""
    Public gFechabasedatos As Date
    Public SqlConfiguracion As String = ""
    Public CONF_NUM_DECIMALES As String = ""
    Public CONF_NUM_DEC_DEFECTO As Integer
    Public CONF_ARTICULO As String = ""
    Public CONF_NOM_ARTICULO As String = ""
    Public CONF_REF_ARTICULO As String = ""
    Public TABLA_PRODUCTO As String = ""

    Public NULO As Integer
    Public VALOR_NULO As Integer
    Public VALOR_DOUBLE As Double
    Public INICIAL As Integer
    Public stockENTRADA As Integer
    Public stockSALIDA As Integer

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
