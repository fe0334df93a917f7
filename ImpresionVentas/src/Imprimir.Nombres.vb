' Names the ticket printing reads that no file of this copy declares. Those the sale's ticket reads
' (CrearCabeceraTicket, CrearDetallesTicket, CrearTotalesTicket) hold the query, column or value their
' callers need: the header lines of the ticket design (diseno_ticket, one row per line number), the
' sale and its lines as the till's payment records them (FacturasABono and FacturasABono_Det, seen
' through the schema's views AsociadosVentas / AsociadosProductos), the tax name of the company data
' (configuracion) and the sale's payment method. The rest stand for texts, queries, column names and
' settings of layouts that no job of this program reaches (the graphic ticket, gift cards, vouchers,
' other countries): they hold their type's empty value ("" / 0 / False / Nothing), so a query built
' from them reads no rows and a text built from them prints nothing.
Partial Public Class Imprimir

    ' Values the code shows.
    Private Const CADENA_VACIA As String = ""
    Private Const VACIO As Integer = 0
    ''' <summary>
    ''' LINEA_VACIA and CADENA_ESPACIO_LINEA are both the two-character CR LF pair, not a blank or a
    ''' space. Appending either one ends the current text line. Text split on Chr(13) alone keeps
    ''' the LF at the start of the next piece.
    ''' </summary>
    Private Const LINEA_VACIA As String = vbCrLf
    Private Const CADENA_ESPACIO_LINEA As String = vbCrLf
    ''' <summary>
    ''' Two characters long: a comma, then a space.
    ''' </summary>
    Private Const CADENA_COMA_ESPACIO As String = ", "
    Private Const CINCO_LINEAS As Integer = 5
    Private Const PORCENTAJE As String = "%"
    ''' <summary>
    ''' Inside VB quotes a doubled quote is one character, so Comillas is a single double-quote mark
    ''' of length 1.
    ''' </summary>
    Private Const Comillas As String = """"
    ''' <summary>
    ''' Shared ReadOnly fields are read once, when the class's shared data is first initialized,
    ''' from the culture of the thread that does it. A later change to CurrentCulture does not
    ''' change them. With es-ES they hold "." and ","; with en-US they hold "," and ".".
    ''' </summary>
    Private Shared ReadOnly SEPARADOR_MILES As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
    Private Shared ReadOnly SEPARADOR_DECIMAL As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

    ' Texts, queries and columns of the ticket layouts.
    Private Const gLin1CabTick As String = "SELECT texto FROM diseno_ticket WHERE linea = '1'"
    Private Const gLin2CabTick As String = "SELECT texto FROM diseno_ticket WHERE linea = '2'"
    Private Const gLin3CabTick As String = "SELECT texto FROM diseno_ticket WHERE linea = '3'"
    Private Const gLin4CabTick As String = "SELECT texto FROM diseno_ticket WHERE linea = '4'"
    Private Const gLin5CabTick As String = "SELECT texto FROM diseno_ticket WHERE linea = '5'"
    Private Const gLin8CabTick As String = "SELECT texto FROM diseno_ticket WHERE linea = '8'"
    Private Const gLin9CabTick As String = "SELECT texto FROM diseno_ticket WHERE linea = '9'"
    Private Const gLin10CabTick As String = "SELECT texto FROM diseno_ticket WHERE linea = '10'"
    Private Const gLin11CabTick As String = "SELECT texto FROM diseno_ticket WHERE linea = '11'"
    Private Const gLin12CabTick As String = "SELECT texto FROM diseno_ticket WHERE linea = '12'"
    ''' <summary>
    ''' This is the same column name the header queries select, so a reader of their result can
    ''' fetch it by this name.
    ''' </summary>
    Private Const gCampoDescripcion As String = "texto"
    Private Const gCadenaNumFactura As String = "[numVenta]"
    ''' <summary>
    ''' This marker is empty. String.Replace throws ArgumentException when asked to replace an empty
    ''' string, while VB's Replace returns the text unchanged.
    ''' </summary>
    Private Const gCadenaNumFacturaOriginal As String = ""
    Private Const gCadenaFechaFactura As String = "[fecha]"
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
    ''' <summary>
    ''' Selects NomImpuesto, the same name CAMPO_INDICE_IVA_TICKET holds, so the column read back by
    ''' that constant is the one selected here.
    ''' </summary>
    Private Const SQL_NOMBRE_IVA As String = "SELECT NomImpuesto FROM configuracion"
    ''' <summary>
    ''' Ends in "IdFactura = " so the caller appends the invoice number as text, for example 125
    ''' gives ... WHERE IdFactura = 125. The result column is aliased Nombre, which matches
    ''' CAMPO_NOMBRE.
    ''' </summary>
    Private Const SQL_FORMAS_PAGO_VENTA_1 As String = "SELECT Forma_Pago AS Nombre FROM FacturasABono WHERE IdFactura = "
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
    Private Const CAMPO_NOMBRE As String = "Nombre"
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
    Private Const CAMPO_INDICE_IVA_TICKET As String = "NomImpuesto"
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
    ''' <summary>
    ''' Column headings of 7 and 6 characters. Both fit the 8-wide price column that
    ''' LineaDetallesEmail pads to. IMPORTE also fits the 8-wide total column used there with zero
    ''' decimals.
    ''' </summary>
    Private Const CadenaImporteUnit As String = "IMPORTE"
    Private Const CadenaPrecioUnit As String = "P.Unit"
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
    ''' <summary>
    ''' All three printer kinds equal 0, so they cannot be told apart. In a Select Case over them
    ''' the first matching Case always wins, and an equality test against any one of them holds for
    ''' all three.
    ''' </summary>
    Friend Const TIPO_IMPRESIORA_WINDOWS As Integer = 0
    Friend Const TIPO_IMPRESORA_ESC As Integer = 0
    Friend Const TIPO_IMPRESORA_PDF As Integer = 0

    ''' <summary>
    ''' Ignores formato and returns an empty text for every value.
    ''' </summary>
    Private Function ConsultarFormatoLinea(ByVal formato As Integer) As String
        Return ""
    End Function

    ''' <summary>
    ''' Returns 0 whatever the settings hold.
    ''' </summary>
    Private Function obtenerOcultarPrecioVentas() As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Returns an empty text on every call.
    ''' </summary>
    Private Function CrearCodigoBarrasTicket() As String
        Return ""
    End Function

    ''' <summary>
    ''' The five yes/no enums here all use No = 0 and Si = 1. In VB, CInt(True) is -1, so a Boolean
    ''' converted with CInt never equals Si. CBool maps Si to True and No to False.
    ''' </summary>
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

    ''' <summary>
    ''' Each of these two enums has one member, and it is 0. An enum variable left unassigned also
    ''' holds 0, so it reads as Texto or Comandas.
    ''' </summary>
    Private Enum ModosImpresion
        Texto = 0
    End Enum

    Private Enum ModoImpresion
        Comandas = 0
    End Enum

    ''' <summary>
    ''' Inside Imprimir the name Strings finds this nested class before the
    ''' Microsoft.VisualBasic.Strings module. A call written Strings.Left here fails unless that
    ''' module is named in full; unqualified calls such as Left or Len still resolve.
    ''' </summary>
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

    ''' <summary>
    ''' CONSTANTES.SI and CONSTANTES.NO are True and False. The class-level NO below repeats False,
    ''' so inside Imprimir an unqualified NO means that field.
    ''' </summary>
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
        ''' <summary>
        ''' A Font needs a size above zero, so constructing one with this 0 size throws
        ''' ArgumentException.
        ''' </summary>
        Public Const tamLetraCodBarSalida As Single = 0
    End Class

    ''' <summary>
    ''' Placeholder returns Nothing on every read. Graphics.DrawImage throws ArgumentNullException
    ''' for a Nothing image, so a user must test for Nothing before drawing it.
    ''' </summary>
    Private Class ImageResources
        Public Shared ReadOnly Property Placeholder As Image
            Get
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The sales and their lines that the ticket lists, and the shop and till they are read for. The
    ''' till numbers its invoices in one sequence for every till of the one shop, so the views leave
    ''' the shop and till codes empty, as these settings do.
    ''' </summary>
    Private Class eGlobal
        Public Const TablaAsociadosVentas As String = "AsociadosVentas"
        Public Const TablaAsociadosProductos As String = "AsociadosProductos"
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
        ''' <summary>
        ''' A length n gives an upper bound of n - 1, so Create(1) yields one slot at index 0 and
        ''' Create(0) an empty array. A negative length puts the bound below -1, and the array
        ''' creation throws OverflowException. New slots hold Chr(0), and when the array is used as
        ''' Split separators, an unset slot also splits on that character.
        ''' </summary>
        Public Shared Function Create(ByVal longitud As Integer) As Char()
            Return New Char(longitud - 1) {}
        End Function
    End Class

    ''' <summary>
    ''' Slots start as Nothing. String.Concat treats Nothing as empty, so an index left unset adds
    ''' no text to a query joined from the array.
    ''' </summary>
    Private Class StringArrayFactory
        Public Shared Function Create(ByVal longitud As Integer) As String()
            Return New String(longitud - 1) {}
        End Function
    End Class

End Class
