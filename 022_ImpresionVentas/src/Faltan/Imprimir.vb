' Names the ticket printing reads that no file of this copy declares. Most stand for texts, queries,
' column names and settings whose values are hidden from this copy (as with StringTable and
' NumericConstants): they hold their type's empty value ("" / 0 / False / Nothing), so a query built
' from them reads no rows and a text built from them prints nothing. The few whose value the code
' itself shows (an empty string, a line break, the decimal and thousands separators) hold it.
Partial Public Class Imprimir

    ' Values the code shows.
    Private Const CADENA_VACIA As String = ""
    Private Const VACIO As Integer = 0
    Private Const LINEA_VACIA As String = vbCrLf
    Private Const CADENA_ESPACIO_LINEA As String = vbCrLf
    Private Const CADENA_COMA_ESPACIO As String = ", "
    Private Const CINCO_LINEAS As Integer = 5
    Private Const PORCENTAJE As String = "%"
    Private Const Comillas As String = ""
    Private Shared ReadOnly SEPARADOR_MILES As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
    Private Shared ReadOnly SEPARADOR_DECIMAL As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

    ' Hidden texts and queries of the ticket layouts.
    Private Const gLin1CabTick As String = ""
    Private Const gLin2CabTick As String = ""
    Private Const gLin3CabTick As String = ""
    Private Const gLin4CabTick As String = ""
    Private Const gLin5CabTick As String = ""
    Private Const gLin8CabTick As String = ""
    Private Const gLin9CabTick As String = ""
    Private Const gLin10CabTick As String = ""
    Private Const gLin11CabTick As String = ""
    Private Const gLin12CabTick As String = ""
    Private Const gCampoDescripcion As String = ""
    Private Const gCadenaNumFactura As String = ""
    Private Const gCadenaNumFacturaOriginal As String = ""
    Private Const gCadenaFechaFactura As String = ""
    Private Const SELECT_CABECERAS As String = ""
    Private Const SELECT_FACTURARECTIFICATIVAS As String = ""
    Private Const SELECT_FACTURARECTIFICATIVAS_AND As String = ""
    Private Const SELECT_IMPORTE_NUM_ZERO As String = ""
    Private Const SELECT_IMPORTE_TOTAL_SINABONOVALE_TABLA As String = ""
    Private Const SELECT_IMPORTE_TOTAL_SINABONOVALE_TABLA_AND As String = ""
    Private Const SELECT_DESGLOSE_IMPORTES As String = ""
    Private Const SELECT_FECHAS_STARTUP_LIQ_BY_CODIGO As String = ""
    Private Const SELECT_FECHAS_STARTUP_LIQ_BY_VENTAS As String = ""
    Private Const FORMATO As String = ""
    Private Const SQL_TARJETA_REGALO_CABECERA As String = ""
    Private Const SQL_OBTENER_DATOS_EMPRESA As String = ""
    Private Const SQL_OBTENER_DATOS_TARJETA_REGALO As String = ""
    Private Const SQL_NOMBRE_IVA As String = ""
    Private Const SQL_FORMAS_PAGO_VENTA_1 As String = ""
    Private Const SQL_FORMAS_PAGO_VENTA_2 As String = ""
    Private Const SQL_OBSERVACIONES_VALES_DESCUENTO As String = ""
    Private Const SQL_OBS_CABECERA_TRegalo As String = ""
    Private Const CAMPO_FECHA_FAC_REC As String = ""
    Private Const CAMPO_DIRECCION_2 As String = ""
    Private Const CAMPO_DIRECCION_2_CLIENTE As String = ""
    Private Const CAMPO_VARIOS_IMPUESTOS As String = ""
    Private Const CAMPO_DESGLOSE_IVA As String = ""
    Private Const CAMPO_TEXTO_IVA As String = ""
    Private Const CAMPO_TEXTO_TOTAL As String = ""
    Private Const CAMPO_TEXTO_ENTREGA As String = ""
    Private Const CAMPO_TEXTO_CAMBIO As String = ""
    Private Const CAMPO_IMPORTE_LETRAS As String = ""
    Private Const CAMPO_PRECIO_UNITARIO As String = ""
    Private Const CAMPO_TITULOS_IMPUESTOS As String = ""
    Private Const CAMPO_TITULO_IMPUESTO As String = ""
    Private Const CAMPO_TEXTO_BASE_IMPONIBLE As String = ""
    Private Const CAMPO_TEXTO_FORMA_PAGO As String = ""
    Private Const CAMPO_TEXTO_COMENTARIO As String = ""
    Private Const CAMPO_TEXTO_CUENTA As String = ""
    Private Const CAMPO_TEXTO_PIE As String = ""
    Private Const CAMPO_LINEAS_FINALES As String = ""
    Private Const CAMPO_CODIGO_BARRAS_LINEA As String = ""
    Private Const CAMPO_FORMATO_PRECIO_UNIT As String = ""
    Private Const CAMPO_UNIDADES_LINEA As String = ""
    Private Const CAMPO_IMPORTE_LINEA As String = ""
    Private Const CAMPO_DESCRIPCION As String = ""
    Private Const CAMPO_IMPUESTOS As String = ""
    Private Const CAMPO_RECARGO As String = ""
    Private Const CAMPO_SIN_VALOR As Double = 0
    Private Const CAMPO_NOMBRE As String = ""
    Private Const CAMPO_NEGRITA As String = ""
    Private Const CAMPO_EMP_CABECERA As String = ""
    Private Const CAMPO_EMP1 As String = ""
    Private Const CAMPO_EMP2 As String = ""
    Private Const CAMPO_EMP3 As String = ""
    Private Const CAMPO_EMP5 As String = ""
    Private Const CAMPO_EMP6 As String = ""
    Private Const CAMPO_EMP_LINEA_A As String = ""
    Private Const CAMPO_EMP_LINEA_B As String = ""
    Private Const CAMPO_IMPORTE As String = ""
    Private Const CAMPO_FECHA_CADUCIDAD As String = ""
    Private Const CAMPO_INDICE_IVA_TICKET As String = ""
    Private Const CAMPO_VALOR_VARCHAR As String = ""
    Private Const TABLA_FACTURA As String = ""
    Private Const TABLA_FACTURA_COMPLETO As String = ""
    Private Const TABLA_FACTURA_SIMPLIFICADA_1 As String = ""
    Private Const TABLA_FACTURA_SIMPLIFICADA_COMPLETO As String = ""
    Private Const TABLA_PRESUPUESTO As String = ""
    Private Const TABLA_PRESUPUESTO_COMPLETO As String = ""
    Private Const TABLA_PEDIDO As String = ""
    Private Const TABLA_PEDIDO_COMPLETO As String = ""
    Private Const TEXTO_CUENTAS As String = ""
    Private Const TEXTO_FORMAS_PAGOS_COMPLETO As String = ""
    Private Const TEXTO_FORMAS_PAGOS_SIMPLIFICADA_COMPLETO As String = ""
    Private Const TEXTO_TOTAL_RECARGO As String = ""
    Private Const TEXT_NUM_FACTURA_ABONO As String = ""
    Private Const NOMBRE_PRESUPUESTO_1 As String = ""
    Private Const NOMBRE_PEDIDO_1 As String = ""
    Private Const NOMBRE_FACTURA_SIMPLIFICADA_1 As String = ""
    Private Const NOMBRE_FACTURA_2 As String = ""
    Private Const NOMBRE_PROGRAMA As String = ""
    Private Const PAIS_CODIGO_ESPAÑA As String = ""
    Private Const PAIS_CODIGO_MALTA As String = ""
    Private Const PRUEBA_CODIGO As String = ""
    Private Const PRUEBA_CODIGO_BARRAS As String = ""
    Private Const PRUEBA_DESCRIPCION As String = ""
    Private Const PRUEBA_UNIDADES As String = ""
    Private Const DESGLOCE_IVA As String = ""
    Private Const BASE_IMPONIBLE As String = ""
    Private Const IMPORTES_IMPUESTOS As String = ""
    Private Const CODIGO_IVA_EXENTO As String = ""
    Private Const VENTA_NORMAL As Integer = 0
    Private Const NUM_CARACTERES_MINIMO As Integer = 0
    Private Const TAL_COLUMNA As Integer = 0
    Private Const CLI_LOPD5 As String = ""
    Private Const PIE_TARJETA_REGALO As String = ""
    Private Const SELECCIONAR_IMPRESORA As String = ""
    Private Const TITULO_MENSAJES As String = ""
    Private Const AlriRoPV As String = ""
    Private Const CadenaImporteTotal As String = ""
    Private Const CadenaImporteUnit As String = ""
    Private Const CadenaPrecioUnit As String = ""
    Private Const strLinDetalle As String = ""
    Private Const strTitDetalles As String = ""
    Private Const mensajeBaseImponible As String = ""
    Private Const FormatoFecha As String = ""
    Private Const documento_entrega As Integer = 0
    Private Const numCaracteresSinEspacioDoble As Integer = 0
    Private Const mostrarNumTicketYFecha As Integer = 0
    Private Const obtNumTicket As Integer = 0
    Private Const variableNombreTienda As String = ""
    Private Const tablaFacturacionElectronica As String = ""
    Private Const iIdFacturacionElectronica As String = ""
    Private Const sInicioComprobante As String = ""
    Private Const sNombreEmpresa As String = ""
    Private Const sDireccion As String = ""
    Private Const sRfc As String = ""
    Private Const sRegimenFiscal As String = ""
    Private Const sTelefono As String = ""
    Private Const sCorreo As String = ""
    Private Const sPaginaWeb As String = ""
    Private Const tablaTarjetasRegalo As String = ""
    Private Const iNumVentaTR As String = ""
    Private Const sImporteTR As String = ""
    Private Const sFechaTR As String = ""
    Friend Const TIPO_IMPRESIORA_WINDOWS As Integer = 0
    Friend Const TIPO_IMPRESORA_ESC As Integer = 0
    Friend Const TIPO_IMPRESORA_PDF As Integer = 0

    Private Function ConsultarFormatoLinea(ByVal formato As Integer) As String
        Return ""
    End Function

    Private Function obtenerOcultarPrecioVentas() As Integer
        Return 0
    End Function

    Private Function CrearCodigoBarrasTicket() As String
        Return ""
    End Function

    Private Enum SiNo
        No = 0
        Si = 1
    End Enum

    Private Enum ImpNum
        No = 0
        Si = 1
    End Enum

    Private Enum ImpCliente
        No = 0
        Si = 1
    End Enum

    Private Enum ImpCostoynumex
        No = 0
        Si = 1
    End Enum

    Private Enum ImpVendEntrega
        No = 0
        Si = 1
    End Enum

    Private Enum ModosImpresion
        Texto = 0
    End Enum

    Private Enum ModoImpresion
        Comandas = 0
    End Enum

    Private Class Strings
        Public Const AGG_CodigoSQL_end_of_query As String = ""
        Public Const AGG_Imprimir_String_Fecha_valedto As String = ""
        Public Const AGG_Imprimir_String_cod_letra_valido_hasta_text As String = ""
        Public Const AGG_Imprimir_String_hasta_fecha As String = ""
        Public Const AGG_Imprimir_Tabla_Codigos_Qry_SQL_textos_caje_agg As String = ""
        Public Const AGG_Imprimir_Tabla_Codigos_Qry_SQL_textos_caje_ctagg As String = ""
        Public Const AGG_Imprimir_Tabla_Codigos_Qry_SQL_textos_label As String = ""
        Public Const AGG_Imprimir_Tabla_Codigos_Qry_textos_actividad As String = ""
        Public Const AGG_Imprimir_Tabla_Codigos_Qry_textos_cab_secundario As String = ""
        Public Const AGG_Imprimir_Tabla_Codigos_Qry_textos_caje As String = ""
        Public Const AGG_Imprimir_Tabla_Codigos_Qry_textos_vale_titulo As String = ""
        Public Const AGG_Imprimir_Tabla_Codigos_cajeSQLagg As String = ""
        Public Const AGG_Imprimir_Tabla_Spool_Valedescuento As String = ""
        Public Const AGP_Imprimir_ValeDto_Long_NumeroDeco As String = ""
        Public Const AGP_Papel_Guion_Simple As String = ""
        Public Const IMP_Recordatorio_vale As String = ""
        Public Const IMP_descuento_vale As String = ""
        Public Const IMP_solo_un_uso As String = ""
    End Class

    Private Class CONSTANTES
        Public Const SI As Boolean = True
        Public Const NO As Boolean = False
    End Class
    Private Const NO As Boolean = False

    Private Class VENTANA_CONSTANTES
        Public Const NUMERO_SERIE As String = ""
        Public Const DISTRIBUIDORA As String = ""
        Public Const COMANDOS_I As String = ""
    End Class

    Private Class CONSTANTES_IMPRIMIR
        Public Const MONOFFONT_CB As String = ""
    End Class

    Private Class GlobalCadenas
        Public Const telefono_web As String = ""
    End Class

    Private Class NSExtrasTickets
        Public Const CargarTextoPublicitarioTicket As String = ""
    End Class

    Private Class ModuloImpresionVentas
        Public Const tamLetraCodBarSalida As Single = 0
    End Class

    Private Class ImageResources
        Public Shared ReadOnly Property Placeholder As Image
            Get
                Return Nothing
            End Get
        End Property
    End Class

    Private Class eGlobal
        Public Const TablaAsociadosVentas As String = ""
        Public Const TablaAsociadosProductos As String = ""
        Public Class Settings
            Public Const CodigoTienda As String = ""
            Public Const NumCaja As String = ""
        End Class
    End Class

    ''' <summary>
    ''' Array helpers the layout code builds its split separators and query pieces with: an array of
    ''' the given length.
    ''' </summary>
    Private Class CharArrayFactory
        Public Shared Function Create(ByVal longitud As Integer) As Char()
            Return New Char(longitud - 1) {}
        End Function
    End Class

    Private Class StringArrayFactory
        Public Shared Function Create(ByVal longitud As Integer) As String()
            Return New String(longitud - 1) {}
        End Function
    End Class

End Class
