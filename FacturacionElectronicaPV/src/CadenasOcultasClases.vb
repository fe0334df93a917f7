' Stand-ins for the hidden texts these classes read from fields that no file sets: SQL and its
' pieces, table, column and element names, captions, messages, keys and folder names whose text
' is not in the repository. Each is the empty value of its type; nothing is decoded.

Partial Class AbonoFacturaVF_F
    ''' <summary>
    ''' Every member of this part of AbonoFacturaVF_F is a Private Const. Its value is fixed when
    ''' the project compiles and is copied into each expression that reads it, so it can't be
    ''' assigned at run time. It is reachable from every Partial declaration of AbonoFacturaVF_F and
    ''' from nothing outside the class. To change a value, edit its declaration and rebuild; no
    ''' run-time step can alter it.
    ''' </summary>
    Private Const Asiento1 As String = ""
    Private Const Asiento1v1 As String = ""
    ''' <summary>
    ''' cIdMovimiento is the one Integer among these String constants, so it can take part in
    ''' Integer arithmetic and comparisons without a conversion. Under Option Strict On it can't
    ''' stand where a String is expected without CStr or ToString.
    ''' </summary>
    Private Const cIdMovimiento As Integer = 0
    Private Const ESTRUCTURAV1 As String = ""
    Private Const StrDonanIdMovimiento As String = ""
    Private Const StrFiltroFactura As String = ""
    Private Const StrFiltroFacturaMonitoreo As String = ""
    ''' <summary>
    ''' VB ignores letter case in names. A new constant here may not differ from an existing one
    ''' only in its capitals: strIdFactura and a second StrIdFactura in the same class would be a
    ''' duplicate declaration, even when written in another Partial block.
    ''' </summary>
    Private Const strIdFactura As String = ""
    Private Const strIdFacturaMonitoreo As String = ""
    ''' <summary>
    ''' A Const is implicitly Shared. Strsql1, like every constant above, is the same for all
    ''' instances of AbonoFacturaVF_F, and shared members can read it without an object.
    ''' </summary>
    Private Const Strsql1 As String = ""
End Class

Partial Class AnulacionFacturaPV_F
    ''' <summary>
    ''' This part of AnulacionFacturaPV_F holds only Private String constants, each fixed at compile
    ''' time and visible to every Partial declaration of the class. Declaration order has no effect
    ''' on a Const, so a new one can go anywhere in the block without changing how the others
    ''' compile.
    ''' </summary>
    Private Const _AEAT7 As String = ""
    Private Const _AUTOCLOSE As String = ""
    Private Const _BASE_IMPONIBLE As String = ""
    Private Const _BASE_IMPONIBLE_LINEA As String = ""
    Private Const _baseANULADO As String = ""
    Private Const _BUSCO_FACTURAS As String = ""
    Private Const _CAMPO_DESCRIPCION As String = ""
    Private Const _CAMPO_FECHA As String = ""
    Private Const _CAMPO_ID_VENTA As String = ""
    Private Const _CANT_FACTURADA As String = ""
    Private Const _CANTIDAD As String = ""
    Private Const _CARPETA_COMPROBANTE_ANULADO_ELECTRONICA As String = ""
    Private Const _CARPETA_FACTURA_ELECTRONICA As String = ""
    Private Const _CARPETA_PDF As String = ""
    ''' <summary>
    ''' _CLOSE_AEAT and _CLOSE_TICKETBAI are separate constants with separate values. Nothing ties
    ''' one to the other, so editing one leaves the other untouched.
    ''' </summary>
    Private Const _CLOSE_AEAT As String = ""
    Private Const _CLOSE_TICKETBAI As String = ""
    Private Const _CNV_TXT As String = ""
    Private Const _COD_IMPUESTO As String = ""
    Private Const _COD_PRODUCTO As String = ""
    Private Const _CODIGO_CLIENTE_GENERICO As String = ""
    Private Const _CODIGO_PRODUCTO_SERVICIO As String = ""
    Private Const _CONCEPTO_FACT As String = ""
    Private Const _CUOTA_IMPUESTO As String = ""
    Private Const _DESCRIPCION_ERROR As String = ""
    Private Const _DESCUENTO As String = ""
    Private Const _ES_IMPUESTO_INCLUIDO As String = ""
    Private Const _ESTADO As String = ""
    Private Const _ESTADO_ENVIADO As String = ""
    Private Const _ESTADO_FIRMA_XML As String = ""
    Private Const _EXTENSIONXML As String = ""
    Private Const _FIN_CAMPO As String = ""
    Private Const _FORMATO_FECHASTRING As String = ""
    Private Const _FORMATO_FECHAV1 As String = ""
    Private Const _ID_VENTA As String = ""
    Private Const _IMPORTE As String = ""
    Private Const _IMPORTE_BONIFICADO As String = ""
    Private Const _IMPORTE_IMPUESTO As String = ""
    Private Const _IMPORTE_IMPUESTO_LINEA As String = ""
    Private Const _IMPORTE_NETO As String = ""
    Private Const _IMPORTE_TOTAL_COMPLETO As String = ""
    Private Const _IMPORTEPROD As String = ""
    Private Const _IMPUESTO As String = ""
    Private Const _IMPUESTO_APLICABLE As String = ""
    Private Const _IMPUESTO_EXENTO As String = ""
    Private Const _LICENCIA_FACTELECPRUEBAS As String = ""
    Private Const _MENSAJE_ERROR_FINCERT As String = ""
    Private Const _NOMBRE_CLIENTE_GENERICO As String = ""
    Private Const _NOMBRE_EMPRESA_PRUEBAS As String = ""
    Private Const _NUMERO_IDENTIFICACION_FISCAL_OTRO As String = ""
    Private Const _NUMERO_UNIDADES_DESC As String = ""
    Private Const _PAIS_BLANCO As String = ""
    Private Const _PORC_DESCUENTO As String = ""
    Private Const _PORC_IMPUESTO As String = ""
    Private Const _PORC_IVA As String = ""
    Private Const _PRECIO_SIN_IMPUESTO As String = ""
    Private Const _PRECIOVENTA As String = ""
    Private Const _PRIMATE As String = ""
    Private Const _PRODUCTO_TARIFICACION As String = ""
    Private Const _PROVINCIA_BLANCO As String = ""
    Private Const _RECHAZADO As String = ""
    Private Const _REGIMEN_GENERAL_NO_IVA As String = ""
    Private Const _SEPARADOR_CAMPOS As String = ""
    Private Const _SERIE_FACTURA As String = ""
    Private Const _SIN_DESCUENTO As String = ""
    Private Const _SLASH As String = ""
    Private Const _SQL_BEGIN As String = ""
    Private Const _SQL_OBTENER_CLIENTE_PV As String = ""
    Private Const _SQL_OBTENER_DATOS_EMPRESA As String = ""
    Private Const _SQL_OBTENER_DATOS_FACTURA_TIPO_IVA2 As String = ""
    Private Const _SQL_OBTENER_DATOS_FACTURA_WHERE As String = ""
    Private Const _SQL_OBTENER_FACTURA_ANULADA As String = ""
    Private Const _SQL_OBTENER_FACTURA_NUMERO As String = ""
    Private Const _SQL_OBTENER_FACTURA_NUMERO2 As String = ""
    Private Const _SQL_OBTENER_FACTURA_NumSerie As String = ""
    Private Const _SQL_OBTENER_PRODUCTO_PEDIDO As String = ""
    ''' <summary>
    ''' _SQL_RESUMEN_IVA_1 through _SQL_RESUMEN_IVA_8 are eight independent constants whose names
    ''' share a stem. A Const can't be indexed or looked up by number, so code that needs them in
    ''' sequence has to name each one, and a ninth would need its own declaration.
    ''' </summary>
    Private Const _SQL_RESUMEN_IVA_1 As String = ""
    Private Const _SQL_RESUMEN_IVA_2 As String = ""
    Private Const _SQL_RESUMEN_IVA_3 As String = ""
    Private Const _SQL_RESUMEN_IVA_4 As String = ""
    Private Const _SQL_RESUMEN_IVA_5 As String = ""
    Private Const _SQL_RESUMEN_IVA_6 As String = ""
    Private Const _SQL_RESUMEN_IVA_7 As String = ""
    Private Const _SQL_RESUMEN_IVA_8 As String = ""
    Private Const _SQL_ROLLBACK As String = ""
    Private Const _SQLORDERFECHAENCABEZADO As String = ""
    Private Const _SUFIJO_ANULADA As String = ""
    Private Const _SUMA_BASE As String = ""
    Private Const _TABLA_CABECERA As String = ""
    Private Const _TABLA_FACTURA As String = ""
    Private Const _TABLA_FACTURA_BOLETAS As String = ""
    Private Const _TABLA_RESUMEN As String = ""
    ''' <summary>
    ''' _TICKET_BAI and _TICKETBAI differ only by an underscore, which VB counts as part of an
    ''' identifier, so they are two members with independent values. They would collide only if they
    ''' differed in letter case alone.
    ''' </summary>
    Private Const _TICKET_BAI As String = ""
    Private Const _TICKETBAI As String = ""
    Private Const _TIPO_IMPOSITIVO As String = ""
    Private Const _TIPO_IMPUESTO As String = ""
    Private Const _TIPO_IMPUESTO_IVA As String = ""
    Private Const _TIPO_IVA As String = ""
    Private Const _TIPOUNIDAD As String = ""
    Private Const _TOTAL_IMPORTE As String = ""
    Private Const _TOTAL_PRODUCTO As String = ""
    Private Const _UPDATE_ESTADO_ANULACION As String = ""
    Private Const _URL_Entorno_Pruebas As String = ""
    Private Const _VERSIONTBai As String = ""
    ''' <summary>
    ''' CNV_TXT lacks the leading underscore of _CNV_TXT declared earlier in this block. The two are
    ''' distinct members, so a caller gets whichever spelling it writes, and changing one does not
    ''' change the other.
    ''' </summary>
    Private Const CNV_TXT As String = ""
End Class

Partial Class EnviarFacturaVF_R
    ''' <summary>
    ''' This part of EnviarFacturaVF_R adds just these two Private String constants. Only code
    ''' inside EnviarFacturaVF_R can reach them, and every instance sees the same values.
    ''' </summary>
    Private Const DirectoryV As String = ""
    Private Const ClienteVarios As String = ""
End Class

Partial Class EnviarFacturaVF_T
    ''' <summary>
    ''' EnviarFacturaVF_T adds two Private String constants here. Both are fixed at compile time, so
    ''' a different value needs a rebuild rather than a setting.
    ''' </summary>
    Private Const pathError As String = ""
    Private Const PathVerifactuFirmadas As String = ""
End Class

Partial Class FacturaElectronicaVF
    ''' <summary>
    ''' FacturaElectronicaVF's constants are grouped by the word before each number. Within a group
    ''' they are ordered by that number read as text: estandar1631 to estandar1635 come before
    ''' estandar287, and estandar32 follows estandar315. Placement carries no meaning for the
    ''' compiler, so a new constant compiles the same wherever it is put.
    ''' </summary>
    Private Const codigo1258 As String = ""
    Private Const codigo1262 As String = ""
    Private Const codigo1264 As String = ""
    Private Const codigo1265 As String = ""
    Private Const codigo1267 As String = ""
    Private Const codigo1268 As String = ""
    Private Const codigo1269 As String = ""
    Private Const codigo1270 As String = ""
    Private Const codigo1271 As String = ""
    Private Const codigo1276 As String = ""
    Private Const codigo1277 As String = ""
    Private Const codigo1287 As String = ""
    Private Const codigo1288 As String = ""
    Private Const codigo1353 As String = ""
    Private Const columna1204 As String = ""
    Private Const columna1247 As String = ""
    Private Const enlace767 As String = ""
    Private Const estandar1631 As String = ""
    Private Const estandar1634 As String = ""
    Private Const estandar1635 As String = ""
    Private Const estandar287 As String = ""
    Private Const estandar291 As String = ""
    Private Const estandar305 As String = ""
    Private Const estandar307 As String = ""
    Private Const estandar314 As String = ""
    Private Const estandar315 As String = ""
    Private Const estandar32 As String = ""
    Private Const estandar402 As String = ""
    Private Const etiqueta2207 As String = ""
    Private Const etiqueta2209 As String = ""
    Private Const etiqueta2210 As String = ""
    Private Const formato642 As String = ""
    Private Const formato643 As String = ""
    ''' <summary>
    ''' The prefijo constants follow the same text order, which is why prefijo667 through prefijo860
    ''' come after prefijo1396. Each is an independent String; a shared prefix or a close number
    ''' links no values.
    ''' </summary>
    Private Const prefijo1149 As String = ""
    Private Const prefijo1171 As String = ""
    Private Const prefijo1272 As String = ""
    Private Const prefijo1274 As String = ""
    Private Const prefijo1278 As String = ""
    Private Const prefijo1280 As String = ""
    Private Const prefijo1282 As String = ""
    Private Const prefijo1291 As String = ""
    Private Const prefijo1315 As String = ""
    Private Const prefijo1316 As String = ""
    Private Const prefijo1359 As String = ""
    Private Const prefijo1360 As String = ""
    Private Const prefijo1361 As String = ""
    Private Const prefijo1362 As String = ""
    Private Const prefijo1364 As String = ""
    Private Const prefijo1366 As String = ""
    Private Const prefijo1368 As String = ""
    Private Const prefijo1370 As String = ""
    Private Const prefijo1379 As String = ""
    Private Const prefijo1382 As String = ""
    Private Const prefijo1388 As String = ""
    Private Const prefijo1390 As String = ""
    Private Const prefijo1391 As String = ""
    Private Const prefijo1392 As String = ""
    Private Const prefijo1394 As String = ""
    Private Const prefijo1395 As String = ""
    Private Const prefijo1396 As String = ""
    Private Const prefijo667 As String = ""
    Private Const prefijo721 As String = ""
    Private Const prefijo763 As String = ""
    Private Const prefijo792 As String = ""
    Private Const prefijo860 As String = ""
    Private Const tabla636 As String = ""
End Class

Partial Module FuncionesHistorialModificacioes
    ''' <summary>
    ''' ConstInMod and ConstInsert are Private, so only code inside FuncionesHistorialModificacioes
    ''' can read them. The four Friend constants below can be read from anywhere in the assembly,
    ''' and because they are module members, code in the same namespace can name them without the
    ''' module prefix.
    ''' </summary>
    Private Const ConstInMod As String = ""
    Private Const ConstInsert As String = ""
    ''' <summary>
    ''' A class that declares a member with one of these Friend names hides the module constant
    ''' inside that class. Code there must write FuncionesHistorialModificacioes followed by a dot
    ''' and the name to reach the module's constant.
    ''' </summary>
    Friend Const escmceven As String = ""
    Friend Const escmdld As String = ""
    Friend Const escovcan As String = ""
    Friend Const gc As String = ""
End Module

Partial Class GenerarListado
    ''' <summary>
    ''' GenerarListado spreads its Private members over several Partial Class blocks in this file,
    ''' which the compiler merges into one type. A name declared in one block can't be declared
    ''' again in another, not even with different capitals, since VB compares names without regard
    ''' to case.
    ''' </summary>
    Private Const _ProvinciaSL As String = ""
    Private Const _UrlSL_PROV As String = ""
    Private Const anchoBorde As String = ""
    Private Const anchoLinea As String = ""
    Private Const baseImponibleAux As String = ""
    Private Const cadenaCFTMiNombre As String = ""
    Private Const CampoAseguradora As String = ""
    Private Const CampoAutorizoVehiculoAlt As String = ""
    Private Const CampoCantidad As String = ""
    Private Const CampoClienteCP As String = ""
    Private Const CampoClienteDireccion As String = ""
    Private Const CampoClienteEmail As String = ""
    Private Const CampoClienteExtra As String = ""
    Private Const CampoClienteNif As String = ""
    Private Const CampoClienteNombre As String = ""
    Private Const CampoClientePoblacion As String = ""
    Private Const CampoClienteProvincia As String = ""
    Private Const CampoClienteTelefono As String = ""
    Private Const CampoCodigoArticulo As String = ""
    Private Const CampoComentarios As String = ""
    Private Const CampoContacto1 As String = ""
    Private Const CampoContacto2 As String = ""
    Private Const CampoDescripcion As String = ""
    Private Const CampoDocAnio As String = ""
    Private Const CampoDocNumero As String = ""
    Private Const CampoDocSerie As String = ""
    Private Const CampoFecha As String = ""
    Private Const CampoFechaDocumento As String = ""
    Private Const CampoFirmaAsegurado As String = ""
    Private Const CampoFormaPago As String = ""
    Private Const CampoIdCliente As String = ""
    Private Const CampoIdVehiculo As String = ""
    Private Const CampoImporteArticulo As String = ""
    Private Const CampoImporteMatricula As String = ""
    Private Const CampoImporteNeto As String = ""
    Private Const CampoImportePago As String = ""
    Private Const CampoImporteVehiculo As String = ""
    Private Const CampoImpuesto As String = ""
    Private Const CampoObs1 As String = ""
    Private Const CampoObs1Extra As String = ""
    Private Const CampoObs1ExtraTexto As String = ""
    Private Const CampoObs1Texto As String = ""
    Private Const CampoObs2 As String = ""
    Private Const CampoObs2Extra As String = ""
    Private Const CampoObs2ExtraTexto As String = ""
    Private Const CampoObservaciones As String = ""
    Private Const CampoPendiente As String = ""
    Private Const CampoPorcentaje As String = ""
    Private Const CampoPrecio As String = ""
    Private Const CampoPromocion As String = ""
    Private Const CampoSub1 As String = ""
    Private Const CampoSub2 As String = ""
    Private Const CampoSub3 As String = ""
    Private Const CampoSub4 As String = ""
    Private Const CampoTipoCliente As String = ""
    Private Const CampoTotal As String = ""
    Private Const CampoVehiculo As String = ""
    Private Const CifrasPedirAbono As String = ""
    Private Const CifrasPedirFactura As String = ""
    Private Const CodMoneda As String = ""
    Private Const coletillaCodigoBarra As String = ""
    Private Const colorLetra As String = ""
    Private Const colorLinea As String = ""
    Private Const comillas_ODBC As String = ""
    Private Const condiPago As String = ""
    Private Const constAbono_deposito As String = ""
    Private Const ConstanteVL_SQL_LITE As String = ""
    Private Const constEn_deposito As String = ""
    Private Const constEuros As String = ""
    Private Const constImagenes As String = ""
    Private Const constPorcentaje As String = ""
    Private Const constPPC As String = ""
    Private Const constSI As String = ""
    Private Const constSoporte As String = ""
    Private Const constVenta As String = ""
    Private Const ContadorDeCopia As String = ""
    Private Const country As String = ""
    Private Const cPostalEmpresa As String = ""
    Private Const empresaNif As String = ""
    Private Const empresaserieTPV As String = ""
    Private Const ErrorComprobarNumeroFactura As String = ""
    Private Const ErrorComprobarNumeroFactura2 As String = ""
    Private Const ErrorConexion As String = ""
    Private Const EtiquetaMemo5 As String = ""
    Private Const EtiquetaTexto22 As String = ""
    Private Const EtiquetaTexto23 As String = ""
    Private Const EtiquetaTexto24 As String = ""
    Private Const EtiquetaTexto25 As String = ""
    Private Const EtiquetaTexto26 As String = ""
    Private Const EtiquetaTexto27 As String = ""
    Private Const EtiquetaTexto28 As String = ""
    Private Const EtiquetaTexto36 As String = ""
    Private Const EtiquetaTexto37 As String = ""
    Private Const EtiquetaTexto38 As String = ""
    Private Const EtiquetaTexto39 As String = ""
    Private Const EtiquetaTexto40 As String = ""
    Private Const EtiquetaTexto41 As String = ""
    Private Const EtiquetaTexto42 As String = ""
    Private Const EtiquetaTexto43 As String = ""
    Private Const EtiquetaTexto44 As String = ""
    Private Const EtiquetaTexto45 As String = ""
    Private Const EtiquetaTexto46 As String = ""
    Private Const EtiquetaTexto47 As String = ""
    Private Const EtiquetaTexto48 As String = ""
    Private Const EtiquetaTexto49 As String = ""
    Private Const EtiquetaTexto50 As String = ""
    Private Const EtiquetaTexto51 As String = ""
    Private Const EtiquetaTexto52 As String = ""
    Private Const EtiquetaTexto53 As String = ""
    Private Const EtiquetaTexto54 As String = ""
    Private Const EtiquetaTexto55 As String = ""
    Private Const EtiquetaTexto56 As String = ""
    Private Const EtiquetaTexto57 As String = ""
    Private Const EtiquetaTexto58 As String = ""
    Private Const EtiquetaTexto59 As String = ""
    Private Const facSimplificada As String = ""
    Private Const FaxEmpesa As String = ""
    Private Const FlagEuskera As String = ""
    Private Const formaEnvio As String = ""
    Private Const formatoImpresion As String = ""
    Private Const Header As String = ""
    Private Const l_textos_nuevoRegistro1 As String = ""
    Private Const l_textos_nuevoRegistro2 As String = ""
    Private Const l_textos_nuevoRegistro3 As String = ""
    Private Const listadoOperacionesBlanco As String = ""
    Private Const nombrecomercial As String = ""
    Private Const NombreEmpresa As String = ""
    Private Const NombreTaller As String = ""
    Private Const numAlbaran As String = ""
    Private Const numBYEmpresa As String = ""
    Private Const numClientePorEmpresa As String = ""
    ''' <summary>
    ''' numDecimal8 is declared As Integer, unlike its String neighbours, so it can go straight into
    ''' numeric arguments. Its value is compiled into each use.
    ''' </summary>
    Private Const numDecimal8 As Integer = 0
    Private Const NumeroApendFicha As String = ""
    Private Const NumeroPoliza As String = ""
    Private Const numeroSamsung As String = ""
    Private Const numVentaTorrerix As String = ""
    Private Const PendienteEnviar As String = ""
    Private Const PorcCambioBase As String = ""
    Private Const prefijoFactura As String = ""
    Private Const Proveedor_Seccional As String = ""
    Private Const rectificaSerie As String = ""
    Private Const RutaFicheros As String = ""
    Private Const RutaImagenes As String = ""
    Private Const RutaImagenVerifactu As String = ""
    Private Const RutaNombreFiscal As String = ""
    Private Const RutaNombreFiscalFac As String = ""
    Private Const SectorCifGrupoTaller As String = ""
    Private Const serieDocumento As String = ""
    Private Const SerieFacturas As String = ""
    Private Const SimboloMoneda As String = ""
    Private Const SqlAnd As String = ""
    ''' <summary>
    ''' The SqlCab constants run from SqlCab1 to SqlCab34, ordered by their names as text: SqlCab10
    ''' to SqlCab19 sit between SqlCab1 and SqlCab2, and SqlCab30 to SqlCab34 between SqlCab3 and
    ''' SqlCab4. Each is independent, and the order means nothing to the compiler.
    ''' </summary>
    Private Const SqlCab1 As String = ""
    Private Const SqlCab10 As String = ""
    Private Const SqlCab11 As String = ""
    Private Const SqlCab12 As String = ""
    Private Const SqlCab13 As String = ""
    Private Const SqlCab14 As String = ""
    Private Const SqlCab15 As String = ""
    Private Const SqlCab16 As String = ""
    Private Const SqlCab17 As String = ""
    Private Const SqlCab18 As String = ""
    Private Const SqlCab19 As String = ""
    Private Const SqlCab2 As String = ""
    Private Const SqlCab20 As String = ""
    Private Const SqlCab21 As String = ""
    Private Const SqlCab22 As String = ""
    Private Const SqlCab23 As String = ""
    Private Const SqlCab24 As String = ""
    Private Const SqlCab25 As String = ""
    Private Const SqlCab26 As String = ""
    Private Const SqlCab27 As String = ""
    Private Const SqlCab28 As String = ""
    Private Const SqlCab29 As String = ""
    Private Const SqlCab3 As String = ""
    Private Const SqlCab30 As String = ""
    Private Const SqlCab31 As String = ""
    Private Const SqlCab32 As String = ""
    Private Const SqlCab33 As String = ""
    Private Const SqlCab34 As String = ""
    Private Const SqlCab4 As String = ""
    Private Const SqlCab5 As String = ""
    Private Const SqlCab6 As String = ""
    Private Const SqlCab7 As String = ""
    Private Const SqlCab8 As String = ""
    Private Const SqlCab9 As String = ""
    Private Const SqlCabFactura As String = ""
    Private Const SqlCabPresupuesto As String = ""
    Private Const SqlFiltroLinea As String = ""
    Private Const SqlFrom As String = ""
    Private Const SqlJoin As String = ""
    ''' <summary>
    ''' SqlLineas1 to SqlLineas8, like SqlPagos1 to SqlPagos3 after them, follow the same numbered
    ''' scheme. A caller can't loop over them by number; each has to be named, and adding one means
    ''' adding a declaration.
    ''' </summary>
    Private Const SqlLineas1 As String = ""
    Private Const SqlLineas2 As String = ""
    Private Const SqlLineas3 As String = ""
    Private Const SqlLineas4 As String = ""
    Private Const SqlLineas5 As String = ""
    Private Const SqlLineas6 As String = ""
    Private Const SqlLineas7 As String = ""
    Private Const SqlLineas8 As String = ""
    Private Const SqlLineasFactura As String = ""
    Private Const SqlPagos1 As String = ""
    Private Const SqlPagos2 As String = ""
    Private Const SqlPagos3 As String = ""
    Private Const SqlPagosOrden As String = ""
    Private Const SqlPagosPendientes As String = ""
    Private Const SqlSelect As String = ""
    Private Const SqlSubFactura As String = ""
    Private Const SqlSubOrden As String = ""
    Private Const SqlSubPresentado As String = ""
    Private Const SqlSubWhere As String = ""
    Private Const SqlWhereCabecera As String = ""
    Private Const SqlWhereLineas As String = ""
    Private Const SubTablaFacturas As String = ""
    Private Const SubTablaPresupuestos As String = ""
    Private Const TablaFacturas As String = ""
    Private Const TablaPresupuestos As String = ""
    Private Const TD_01 As String = ""
    Private Const TD_Presupuesto As String = ""
    Private Const TD_Presupuesto_Trabajo As String = ""
    Private Const TextoBuscado As String = ""
    Private Const textoCabecera1 As String = ""
    Private Const textoCabecera2 As String = ""
    Private Const textoCabecera20 As String = ""
    Private Const textoCabecera3 As String = ""
    Private Const textoCabecera6 As String = ""
    Private Const textoCabecera7 As String = ""
    Private Const TextoDCabeceraInformeAbono As String = ""
    Private Const TextoEnLetras As String = ""
    Private Const textoFacSimplificada As String = ""
    Private Const textoGeneral As String = ""
    Private Const textoMemo As String = ""
    Private Const textoPie As String = ""
    Private Const textoPie2 As String = ""
    Private Const textoQrHTML As String = ""
    Private Const TipoDesc As String = ""
    Private Const TituloCodigoBarras As String = ""
    Private Const TituloInforme As String = ""
    Private Const TituloIva As String = ""
    Private Const tituloPresupuesto As String = ""
    Private Const TotalFacturaServicioHost As String = ""
    Private Const TxtBastidor As String = ""
    Private Const TxtClienteContado As String = ""
    Private Const TxtDocumento As String = ""
    Private Const TxtFechaDoc As String = ""
    Private Const TxtMatriculacion As String = ""
    Private Const TxtObs1 As String = ""
    Private Const TxtObs2 As String = ""
    Private Const TxtPagado As String = ""
    Private Const TxtPago1 As String = ""
    Private Const TxtPago2 As String = ""
    Private Const TxtPago3 As String = ""
    Private Const TxtRelleno As String = ""
    Private Const TxtSeparadorObs As String = ""
    Private Const TxtSinBastidor2 As String = ""
    Private Const TxtSinMatricula2 As String = ""
    Private Const TxtVehiculo As String = ""
    Private Const usuario_cif As String = ""
    Private Const Usuario_Persona1 As String = ""
    Private Const Usuario_Persona2 As String = ""
    Private Const Usuario_Persona3 As String = ""
    Private Const ValorFirmaNecesaria As String = ""
    Private Const valorListado28 As String = ""
    Private Const valorListado29 As String = ""
End Class

Partial Class GenerarListadoVF
    ''' <summary>
    ''' GenerarListadoVF is a separate class from GenerarListado despite the similar name. textoPie
    ''' and textoPie2, declared Private in both, are four distinct constants, and editing
    ''' GenerarListadoVF's pair leaves GenerarListado's as they are.
    ''' </summary>
    Private Const AgenciaPreferente As String = ""
    Private Const altoLogo As String = ""
    Private Const AnchoCuadroFirma As String = ""
    Private Const anchoLogo As String = ""
    Private Const cabe2 As String = ""
    Private Const cabe3 As String = ""
    Private Const cabe4 As String = ""
    Private Const cabe5 As String = ""
    Private Const cabe6 As String = ""
    Private Const cabe7 As String = ""
    Private Const CadenaHuellaLeida As String = ""
    Private Const cadenarefsufijo As String = ""
    Private Const CampoVentaConcatenar As String = ""
    Private Const CampoVentaConcatenarReg As String = ""
    Private Const carpetaPlantillas As String = ""
    Private Const CDTO_Rectificar As String = ""
    Private Const CImporteDev As String = ""
    Private Const CodigoDescripcionTienda As String = ""
    Private Const ColorCabeceraTablas As String = ""
    Private Const ColorFondoTablas As String = ""
    Private Const CommentVentaComision As String = ""
    Private Const cs_cabecera As String = ""
    Private Const CSU As String = ""
    Private Const DatosVehiculoVendedor As String = ""
    Private Const direccionEntidadGestora As String = ""
    Private Const EmpImpl As String = ""
    Private Const Empresa2 As String = ""
    Private Const Empresa3 As String = ""
    Private Const Empresa4 As String = ""
    Private Const Empresa5 As String = ""
    Private Const Empresa6 As String = ""
    Private Const Empresa7 As String = ""
    Private Const EXU As String = ""
    Private Const FirmaCliente As String = ""
    Private Const FXU As String = ""
    Private Const ImporteIRPFFactura As String = ""
    Private Const ImprmirCodeBar As String = ""
    Private Const IMVentaCajero As String = ""
    Private Const IRPFFactura As String = ""
    Private Const letraSerieFacturacion As String = ""
    Private Const letraSerieIPFacturacion As String = ""
    Private Const LogoPie1 As String = ""
    Private Const LogoPie2 As String = ""
    Private Const LogoPie3 As String = ""
    Private Const LogoPie4 As String = ""
    Private Const LogoPie5 As String = ""
    Private Const LogoPie7 As String = ""
    Private Const LogoPie8 As String = ""
    Private Const MedioPago As String = ""
    Private Const mkm As String = ""
    Private Const MLU As String = ""
    Private Const mostrarVivienda2 As String = ""
    Private Const MuestraVendedor As String = ""
    Private Const nifconcepto1 As String = ""
    Private Const nifconcepto2 As String = ""
    Private Const NombreClientePorDefectoSegunPais As String = ""
    Private Const nombreconcepto As String = ""
    Private Const nombreUsuarioSinAcentos As String = ""
    Private Const NumeroFacturacionTaller As String = ""
    Private Const NumeroModelo As String = ""
    Private Const obserevcion1 As String = ""
    Private Const observacionesFactura As String = ""
    Private Const PermisoVendedorNunca As String = ""
    Private Const pie1 As String = ""
    Private Const pie2 As String = ""
    Private Const pie3 As String = ""
    Private Const PrevisualizarCodeBar As String = ""
    Private Const relacionEntrega As String = ""
    ''' <summary>
    ''' serieDocumento is also declared, as a separate Private constant, in GenerarListado and in
    ''' ImprimirFactura_T. Each class sees only its own, so changing this one affects
    ''' GenerarListadoVF alone.
    ''' </summary>
    Private Const serieDocumento As String = ""
    Private Const strDefaultImage As String = ""
    Private Const STU As String = ""
    Private Const Sucursal As String = ""
    ''' <summary>
    ''' Tabla_VENTAS, Tabla_VENTAS_LINEAS and the two _TICKET variants are four independent
    ''' constants. The stem they share creates no link between their values.
    ''' </summary>
    Private Const Tabla_VENTAS As String = ""
    Private Const Tabla_VENTAS_LINEAS As String = ""
    Private Const Tabla_VENTAS_TICKET As String = ""
    Private Const Tabla_VENTAS_TICKET_LINEAS As String = ""
    Private Const TablaVentaActiva As String = ""
    Private Const TablaVentaActivaL As String = ""
    Private Const TerminoPagoNumero As String = ""
    Private Const textoAdicional1 As String = ""
    Private Const textoAdicional2 As String = ""
    Private Const textoAdicional3 As String = ""
    Private Const textoB1 As String = ""
    Private Const textoB2 As String = ""
    Private Const textoB3 As String = ""
    Private Const TextocodigoQR As String = ""
    Private Const textocontroladoraserie As String = ""
    Private Const TextoDatosEnvio As String = ""
    Private Const TextoFacturar As String = ""
    Private Const TextoFechaFacturacion As String = ""
    Private Const TextoNumeroSeguro As String = ""
    Private Const TextoPeluquero As String = ""
    Private Const textoPie As String = ""
    Private Const textoPie2 As String = ""
    Private Const TextoPieAlbaranPersonalizado As String = ""
    Private Const textoTicket As String = ""
    Private Const TextoVentaSimplificada As String = ""
    Private Const tiendaconcepto1 As String = ""
    Private Const tiendaconcepto2 As String = ""
    Private Const tipoIP As String = ""
    Private Const TituloPresupuesto As String = ""
    Private Const totalIRPF As String = ""
    Private Const valorconcepto1 As String = ""
    Private Const valorconcepto2 As String = ""
End Class

Partial Class ImprimirFacturaVF_R
    ''' <summary>
    ''' ImprimirFacturaVF_R has a second block of Private constants further down this file. Both
    ''' blocks merge into one class, so every name across them must be unique, ignoring letter case.
    ''' </summary>
    Private Const cCodigo As String = ""
    Private Const cDineroEntregado As String = ""
    Private Const cNumero As String = ""
    Private Const cPuntoVenta As String = ""
    Private Const Dependienta As String = ""
    Private Const DV As String = ""
    Private Const empIdStelorder As String = ""
    Private Const empIdStelorder2 As String = ""
    Private Const empRegBolWEB As String = ""
    Private Const empRegFacWEB As String = ""
    Private Const LeyendaRec As String = ""
    Private Const lt As String = ""
    Private Const nCampoObservaciones As String = ""
    Private Const PV As String = ""
    Private Const QR_Image As String = ""
    Private Const RCM_Condiciones As String = ""
    Private Const serieF10 As String = ""
    Private Const sqlTicketDer As String = ""
    Private Const TablaEmpresa As String = ""
    ''' <summary>
    ''' TablaFacturas and TABLAFACTURAS10 are distinct because of the trailing digits. A new
    ''' TABLAFACTURAS would clash with TablaFacturas, since only the case would differ.
    ''' GenerarListado declares its own TablaFacturas, which this class can't see.
    ''' </summary>
    Private Const TablaFacturas As String = ""
    Private Const TABLAFACTURAS10 As String = ""
    Private Const tCampoTipoMoneda As String = ""
    Private Const tFactura As String = ""
End Class

Partial Class ImprimirFacturaVF_T
    ''' <summary>
    ''' ImprimirFacturaVF_T's constants here are all Strings. sucursal here and Sucursal in
    ''' GenerarListadoVF are unrelated Private members of different classes, even though their names
    ''' match ignoring case.
    ''' </summary>
    Private Const CajaActiva As String = ""
    Private Const cfdi33 As String = ""
    Private Const descripcionCliente As String = ""
    Private Const domicilioCliente As String = ""
    Private Const emailCliente As String = ""
    Private Const folio As String = ""
    Private Const formaPago As String = ""
    Private Const int_cliente As String = ""
    Private Const nom_clie As String = ""
    Private Const observaciones As String = ""
    Private Const observacionesAdicionales As String = ""
    Private Const paisCliente As String = ""
    Private Const RFC As String = ""
    Private Const sucursal As String = ""
    Private Const TasaIva As String = ""
    Private Const techo As String = ""
    Private Const tlfnoCliente As String = ""
End Class

Partial Class ImprimirFactura_T
    ''' <summary>
    ''' ImprimirFactura_T mixes String constants with one instance field, sLog. The constants belong
    ''' to the class and are the same for every instance; sLog is held separately by each object.
    ''' </summary>
    Private Const c_CarpetaLogosCampanyas As String = ""
    Private Const c_CodigoClientePVDefecto As String = ""
    Private Const CADENA_CONEXION As String = ""
    Private Const campanya As String = ""
    Private Const cnt As String = ""
    Private Const COBRAR_IVA As String = ""
    Private Const CODIGO_QR As String = ""
    Private Const cpCliente As String = ""
    Private Const DatoCabecera1 As String = ""
    Private Const DatoCabecera2 As String = ""
    Private Const DatoCabecera3 As String = ""
    Private Const DatoCabecera4 As String = ""
    Private Const DatoCabecera5 As String = ""
    Private Const DatoCabecera6 As String = ""
    Private Const DatoCabecera7 As String = ""
    Private Const DIRECCION_EMPRESA As String = ""
    Private Const direccionMatriz As String = ""
    Private Const GENERAR_CODIGO_QR As String = ""
    Private Const idTransaccion As String = ""
    Private Const IMPORTE_CON_LETRA As String = ""
    Private Const LEYENDA As String = ""
    Private Const NOMBRE_EMPRESA As String = ""
    Private Const nombreOperador As String = ""
    Private Const numeroCaja As String = ""
    Private Const numeroEstablecimiento As String = ""
    Private Const numFacturaActual As String = ""
    Private Const PEDIDO As String = ""
    Private Const precioDescuentoCliente As String = ""
    Private Const razonSocial As String = ""
    Private Const RFC_EMPRESA As String = ""
    Private Const serieDocumento As String = ""
    ''' <summary>
    ''' sLog is neither Const nor ReadOnly and has no initializer, so a new ImprimirFactura_T starts
    ''' with sLog set to Nothing. A member access through it before a ConexionNet is assigned throws
    ''' NullReferenceException, and, not being ReadOnly, it can be reassigned at any time.
    ''' </summary>
    Private sLog As ConexionNet
    Private Const SQL_SELECT_TXT_PRO_DATOS As String = ""
    Private Const TELEFONO_EMPRESA As String = ""
    Private Const TIPO_REPORTE As String = ""
    Private Const tipoEmision As String = ""
End Class

Partial Class ImprimirVF_F
    ' Whether the ticket shows the series: a setting read, like this printer's other settings,
    ' through a hidden query.
    Private Function ObtenerMostrarSerie() As Boolean
        ' The function takes no parameters and reads no field, so this Return yields False on
        ' every call, whatever the state of the ImprimirVF_F instance.
        Return False
    End Function
    ''' <summary>
    ''' These ImprimirVF_F constants sit beside Globales, the only field in this block that holds a
    ''' per-instance value rather than a compile-time one.
    ''' </summary>
    Private Const CharEstandarCodigosBarra As String = ""
    Private Const CharEstandarNoImprimir As String = ""
    Private Const espacio As String = ""
    Private Const getFuente As String = ""
    ''' <summary>
    ''' Globales is a per-instance ConexionNet with no initializer, so it is Nothing in a new
    ''' ImprimirVF_F until something assigns it. Reading a ConexionNet property such as Global1
    ''' through it while it is Nothing throws NullReferenceException.
    ''' </summary>
    Private Globales As ConexionNet
    Private Const textoFinalTicket As String = ""
    Private Const textoFirma As String = ""
End Class

Partial Class ImprimirVF_R
    ''' <summary>
    ''' Constants whose names are long runs of letters and digits behave like any other constant of
    ''' their declared type. This one is an Integer; the others in the block are Strings.
    ''' </summary>
    Private Const c04afefdc47bb9e6b124b77c86c7f3850 As Integer = 0
    Private Const C16 As String = ""
    Private Const c41ee3b7a12b06dee3539336cbe7a8f98 As String = ""
    Private Const c67549401bae699e488cdc3696b7c29f5 As String = ""
    Private Const c83a9cf42330a27a4c17c57f758a365c4 As String = ""
    Private Const c95cdf29b18215fc99ecad53e52e32157 As String = ""
    ''' <summary>
    ''' Some CADENA_TEXTO_ constants come in pairs that differ only by a trailing underscore, such
    ''' as CADENA_TEXTO_COMANDA_ETIQ and CADENA_TEXTO_COMANDA_ETIQ_, or CADENA_TEXTO_NORMAL and
    ''' CADENA_TEXTO_NORMAL_. The underscore makes each pair two members, so the exact spelling
    ''' decides which value a caller gets.
    ''' </summary>
    Private Const CADENA_TEXTO_COMANDA_ETIQ As String = ""
    Private Const CADENA_TEXTO_COMANDA_ETIQ_ As String = ""
    Private Const CADENA_TEXTO_COMANDA_TITU As String = ""
    Private Const CADENA_TEXTO_NEGRITA As String = ""
    Private Const CADENA_TEXTO_NEGRITA_ANAQUELES As String = ""
    Private Const CADENA_TEXTO_NEGRITA_REST As String = ""
    Private Const CADENA_TEXTO_NORMAL As String = ""
    Private Const CADENA_TEXTO_NORMAL_ As String = ""
    Private Const CADENA_TEXTO_NORMAL_MARKET As String = ""
    Private Const cc544c9419009f854645d4e111855f984 As String = ""
    Private Const ClienteTitulo As String = ""
    Private Const CODIGO_NEGOCIO_FARMACIA As String = ""
    Private Const CODIGO_NEGOCIO_MARKET As String = ""
    Private Const CteVIP As String = ""
    Private Const FAMILIA_DEL_PRODUCTO As String = ""
    Private Const gIdEnvioCocina As String = ""
    Private Const gNumeroComanda As String = ""
    Private Const gTipoDocFiscal As String = ""
    Private Const ID_GRUPO_COCINA_DEFECTO As String = ""
    Private Const LineasEnBlanco As String = ""
    Private Const lRs As String = ""
    Private Const numeroControlNotaCreditoStr As String = ""
    Private Const SC_NC_TIPO_Corto As String = ""
    Private Const SC_NC_TITULO_Corto As String = ""
    Private Const SC_NO_DEFINIDO As String = ""
    Private Const SC_VF_Factura_TIPO As String = ""
    Private Const SC_VF_Factura_TIPO_Electronica As String = ""
    Private Const SC_VF_Factura_TITULO As String = ""
    Private Const Sp01 As String = ""
    Private Const Sp02 As String = ""
    Private Const Sp03 As String = ""
    Private Const Sp12 As String = ""
    ''' <summary>
    ''' SqlFacBoleta1 and SqlFacBoleta2, like SqlFacSoloCliente1 and SqlFacSoloCliente2, are
    ''' numbered pairs. Nothing here joins the two halves of a pair; code that wants both has to
    ''' combine them itself.
    ''' </summary>
    Private Const SqlFacBoleta1 As String = ""
    Private Const SqlFacBoleta2 As String = ""
    Private Const SqlFacSoloCliente1 As String = ""
    Private Const SqlFacSoloCliente2 As String = ""
    Private Const SqlParametroFAB As String = ""
    Private Const SqlSoloVentas As String = ""
    Private Const SqlTituloEncabezado As String = ""
    Private Const textofinal As String = ""
End Class

Partial Class ImprimirVF_T
    ''' <summary>
    ''' ImprimirVF_T's names start with either Constante or Constantes, which are different
    ''' prefixes. ConstantesAnularNegrita and a new ConstanteAnularNegrita would therefore be two
    ''' members, not a clash.
    ''' </summary>
    Private Const AbreNegrita As String = ""
    Private Const ConstanteDescuento As String = ""
    Private Const ConstanteDescuento2 As String = ""
    Private Const ConstanteEspacioLibre As String = ""
    Private Const ConstanteEtiquetaErrores As String = ""
    Private Const ConstanteMarcaEntidad As String = ""
    Private Const ConstanteNegrita As String = ""
    Private Const ConstanteNull As String = ""
    Private Const ConstantePago As String = ""
    Private Const ConstantePagoDev As String = ""
    Private Const ConstantePrefijoReferencia As String = ""
    Private Const ConstanteSaltoDeLinea As String = ""
    Private Const ConstantesAnularNegrita As String = ""
    Private Const ConstantesAnularSaltarComa As String = ""
    Private Const ConstantesAnularSaltarUn As String = ""
    Private Const ConstanteSeparadorDescripcion As String = ""
    Private Const ConstanteSimboloErrores As String = ""
    Private Const ConstanteSimboloSerie As String = ""
    Private Const ConstanteSimboloSinValor As String = ""
    Private Const ConstanteStringMenos As String = ""
    Private Const ConstanteStringPago As String = ""
    Private Const ConstanteTituloDescripcionFactura As String = ""
    ''' <summary>
    ''' GetNumNLinesTicketPie, GetTamFuenteImpresora1 and GetTamFuenteImpresora2 are String
    ''' constants despite their Get prefix. Reading one is a constant lookup, not a call, so it
    ''' takes no arguments and runs no code.
    ''' </summary>
    Private Const GetNumNLinesTicketPie As String = ""
    Private Const GetTamFuenteImpresora1 As String = ""
    Private Const GetTamFuenteImpresora2 As String = ""
    Private Const Letra7 As String = ""
    Private Const LineaBlanco As String = ""
    Private Const LineaDomi As String = ""
    Private Const LineaSeparadoraCortaSimple As String = ""
    Private Const PuntosSuspensivos As String = ""
    Private Const sMoneda As String = ""
    Private Const sNombreBaseDatos As String = ""
    Private Const TextoCorte As String = ""
End Class

Partial Class Imprimir_F
    ' imprimir_F.CargarInformacionFactura.vb reads the hidden texts as Textos(n), through an instance.
    Private ReadOnly Textos As New Textos()
    ''' <summary>
    ''' Imprimir_F's members in this block are String constants except ParamNumAbonoImpresionF, an
    ''' Integer, and Representante_Segunda_Linea_Mensaje_Two, a ReadOnly field rather than a
    ''' constant.
    ''' </summary>
    Private Const C_CLEAR_FONT As String = ""
    Private Const Caracter_Centrar As String = ""
    Private Const caracterEspacio As String = ""
    Private Const CD_TIPOTRIBUTO_DESCRIPCION As String = ""
    Private Const colCodigo As String = ""
    Private Const colNombre As String = ""
    Private Const consultaEmpresas As String = ""
    Private Const consultaPOSPagos As String = ""
    Private Const IdiomaSegundario As String = ""
    Private Const MENSAJE_ESPANIOL As String = ""
    Private Const MENSAJE_SEGUNDARIO As String = ""
    ''' <summary>
    ''' ParamNumAbonoImpresionF is an Integer constant, so it compares with numeric values without a
    ''' conversion. Like every Const, it belongs to the class and is the same for all Imprimir_F
    ''' objects.
    ''' </summary>
    Private Const ParamNumAbonoImpresionF As Integer = 0
    Private Const REMPLAZAR_CARACTER_NEWLINE As String = ""
    ''' <summary>
    ''' Representante_Segunda_Linea_Mensaje_Two is a ReadOnly field, not a Const, typed As Object
    ''' and initialised with a String. Each Imprimir_F sets it while being built. Using it as text
    ''' needs CStr or late binding, since under Option Strict On an Object does not convert to
    ''' String implicitly.
    ''' </summary>
    Private ReadOnly Representante_Segunda_Linea_Mensaje_Two As Object = ""
    Private Const Resaltar_Completo As String = ""
    Private Const retorneLinea As String = ""
    Private Const sEmpresaFacturacion As String = ""
    Private Const sFormatoNumero As String = ""
    Private Const sMonedaImporteLetras As String = ""
    Private Const sParamOpcionPortugal As String = ""
    Private Const sTextoOrigen As String = ""
    Private Const sTextoPagos As String = ""
    Private Const sTotalPagar As String = ""
End Class

Partial Class Imprimir_R
    ''' <summary>
    ''' Imprimir_R has a second block of constants and many functions later in this file, all merged
    ''' into one class. Prefixes such as linea_, msg_ and SQL_ group names for the reader only and
    ''' create no link between values.
    ''' </summary>
    Private Const _Nombre_Columna_Nombre_Empresa As String = ""
    Private Const _Sentencia_Datos_Empresa As String = ""
    Private Const APP_MULTI As String = ""
    Private Const Campo_Articulos As String = ""
    Private Const Campo_CampoTienda As String = ""
    Private Const Campo_Descripcion As String = ""
    Private Const Campo_PrecioArticulo As String = ""
    Private Const Campo_RazonSocial As String = ""
    Private Const Campo_TimeStamp As String = ""
    Private Const cCampoDireccion As String = ""
    Private Const cCampoFijo As String = ""
    Private Const cCampoImpresoraModo As String = ""
    Private Const cCampoMovilesAtencionCliente As String = ""
    Private Const cCampoNIF As String = ""
    Private Const cCampoNombreEmpresa As String = ""
    Private Const cCampoNulo As String = ""
    Private Const cCampoTelefono As String = ""
    Private Const cCampoValor As String = ""
    Private Const cFinCampo As String = ""
    Private Const CHR_0_167_A3 As String = ""
    Private Const CHR_27_264_CHR_2 As String = ""
    Private Const cIntroducidoPor As String = ""
    Private Const Cmd_codigoNP As String = ""
    Private Const ConstCorte As String = ""
    Private Const cPDF As String = ""
    Private Const cPuntoYComa As String = ""
    Private Const cRecibo As String = ""
    Private Const cTablaTempTicket As String = ""
    Private Const linea_base As String = ""
    Private Const linea_cab_cant As String = ""
    Private Const linea_cab_dia As String = ""
    Private Const linea_cab_fech As String = ""
    Private Const linea_cab_IVA As String = ""
    Private Const linea_empleado As String = ""
    Private Const linea_hora As String = ""
    Private Const linea_iva As String = ""
    Private Const linea_producto As String = ""
    Private Const linea_pvp As String = ""
    Private Const linea_pvp_sin_iva As String = ""
    Private Const linea_pvp_total As String = ""
    Private Const linea_referencia As String = ""
    Private Const ls_cn_MO As String = ""
    ''' <summary>
    ''' ls_cn_mysql is declared As Integer while the other ls_cn_ constants are Strings. Under
    ''' Option Strict On it can't stand where one of those Strings is expected without CStr or
    ''' ToString.
    ''' </summary>
    Private Const ls_cn_mysql As Integer = 0
    Private Const ls_cn_mysql_Atendido As String = ""
    Private Const ls_cn_Referencia As String = ""
    Private Const ls_obtenerIdEnviococina As String = ""
    Private Const moneda_1 As String = ""
    Private Const msg_Articulos_PagadosEnEstaTienda As String = ""
    Private Const msg_Cierre As String = ""
    Private Const msg_Cifra_Pagada As String = ""
    Private Const msg_Cliente As String = ""
    Private Const msg_Descripcion As String = ""
    Private Const msg_Descripcion_Defecto As String = ""
    Private Const msg_Descuento As String = ""
    Private Const msg_Devolucion As String = ""
    Private Const msg_Establecimiento As String = ""
    Private Const msg_Establecimiento_Devolucion As String = ""
    Private Const msg_Fecha_Devolucion As String = ""
    Private Const msg_Fecha_Impresion As String = ""
    Private Const msg_FechaNC As String = ""
    Private Const msg_No_Identificacion As String = ""
    Private Const msg_No_Unidades As String = ""
    Private Const msg_No_Unidades_Devueltas As String = ""
    Private Const msg_Observaciones As String = ""
    Private Const msg_Separador_Fecha As String = ""
    Private Const msg_Total_Pagado As String = ""
    Private Const Param2 As String = ""
    Private Const Recibo1 As String = ""
    Private Const SQL_Articulos_Devueltos As String = ""
    Private Const SQL_Articulos_Pagados As String = ""
    Private Const SQL_Datos_Ticket_Carrito As String = ""
    Private Const SQL_Detalle_Ticket As String = ""
    Private Const SQL_From_DatosFiscales As String = ""
    Private Const SQL_Texto_Descripcion As String = ""
    Private Const SQLObtenerCodigoLocalCOCI As String = ""
    Private Const TextoFormaPago As String = ""
    Private Const textoTextoFinalTicket As String = ""
End Class

Partial Class Imprimir_T
    ''' <summary>
    ''' Imprimir_T's first block holds String constants and one per-instance field,
    ''' cLanzaComprobantes. The constants are fixed at compile time; the field is not.
    ''' </summary>
    Private Const c679cf273b86a88113767c4ae289848e9 As String = ""
    Private Const CadenaConfiguracion As String = ""
    Private Const CadenaOpciones As String = ""
    ''' <summary>
    ''' cLanzaComprobantes has no initializer and is not ReadOnly, so it is Nothing in each new
    ''' Imprimir_T until assigned. Member access through it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private cLanzaComprobantes As ConexionNet
    Private Const TablaDocumento As String = ""
    Private Const TextoAdicional As String = ""
End Class

Partial Class ModificacionFacturaPV_R
    ''' <summary>
    ''' NUM_VERSION_HAC is the only member in this part of ModificacionFacturaPV_R. It is a String,
    ''' so under Option Strict On any numeric comparison needs an explicit conversion.
    ''' </summary>
    Private Const NUM_VERSION_HAC As String = ""
End Class

Partial Class ServicioEventosVF
End Class

Partial Class frmConsultaFacturas
    ''' <summary>
    ''' These frmConsultaFacturas constants are Strings fixed at compile time. The form reads the
    ''' same value every time, whatever its state or the rows it shows.
    ''' </summary>
    Private Const CAMPO_ID As String = ""
    Private Const COMTICKERBAI_COLUMNA_NUMERO As String = ""
    Private Const EnvioAnulacionTicketBai As String = ""
    Private Const EnvioTicketBai As String = ""
    Private Const EnvioTicketBaiAbonos As String = ""
    Private Const LLAMADA_AbonoFactura As String = ""
    Private Const LLAMADA_EmiteAnulacionFactura As String = ""
    Private Const LLAMADA_EmiteFactura As String = ""
End Class

Partial Class frmConsultasFacturaVF
    ''' <summary>
    ''' frmConsultasFacturaVF declares two alphabetical runs of Private String constants, and the
    ''' second run starts over from the beginning of the alphabet. Declaration order has no effect;
    ''' a new name must differ from every existing one, ignoring letter case.
    ''' </summary>
    Private Const cadena00 As String = ""
    Private Const cadena02 As String = ""
    Private Const cadena03 As String = ""
    Private Const cadena04 As String = ""
    Private Const cadena05 As String = ""
    Private Const cadena06 As String = ""
    Private Const cadena07 As String = ""
    Private Const cadena19 As String = ""
    Private Const cadena26 As String = ""
    Private Const cadena34 As String = ""
    Private Const cadena38 As String = ""
    Private Const caraCalabaza As String = ""
    Private Const cierreConsulta As String = ""
    Private Const columnaFactura As String = ""
    Private Const deckard As String = ""
    Private Const detector As String = ""
    Private Const Eclipse02 As String = ""
    Private Const FACTURA_COMPLETA As String = ""
    Private Const FACTURA_RECTIFICATIVA As String = ""
    Private Const fantastico As String = ""
    Private Const Jose_Diaz As String = ""
    Private Const pato As String = ""
    Private Const pgc As String = ""
    Private Const Samanta As String = ""
    Private Const silencio As String = ""
    Private Const SISTEMA As String = ""
    Private Const strEnviada As String = ""
    Private Const superclave As String = ""
    Private Const superclave2 As String = ""
    Private Const superclave3 As String = ""
    Private Const szBackend As String = ""
    Private Const talha As String = ""
    Private Const termonuclear As String = ""
    Private Const textoPgc As String = ""
    Private Const ayuda As String = ""
    Private Const batman As String = ""
    Private Const chavegorda As String = ""
    Private Const couldbeworse As String = ""
    Private Const Diomedes As String = ""
    Private Const galleta As String = ""
    Private Const llave_bd As String = ""
    Private Const papa As String = ""
    Private Const piense As String = ""
    Private Const pin As String = ""
    Private Const ticket As String = ""
    Private Const venganza As String = ""
    Private Const ZelGordaMala As String = ""
End Class

Partial Class frmDatosPV
    ''' <summary>
    ''' frmDatosPV's five constants are Private Strings, readable only inside the form and identical
    ''' for every instance of it.
    ''' </summary>
    Private Const COMUNICACION_SERVIDOR As String = ""
    Private Const ENLACE_INSTALACION_FACTURACION_ELECTRONICA As String = ""
    Private Const MODO_AUTOMATICO As String = ""
    Private Const MODO_DEMO As String = ""
    Private Const MOSTRAR_PASS As String = ""
End Class

Partial Class frmEnvioFactura
    ''' <summary>
    ''' VB ignores case in names, so the Sql_ and SQL_ prefixes here are the same prefix to the
    ''' compiler. The text after the prefix is what keeps Sql_RecAbono and
    ''' SQL_RecFacturasSimplificadas apart. The class also declares a function, C, further down; it
    ''' shares this scope.
    ''' </summary>
    Private Const Sql_RecAbono As String = ""
    Private Const Sql_RecFactura As String = ""
    Private Const SQL_RecFacturasSimplificadas As String = ""
    Private Const Sql_RecFacturasSimplificadasAnulacion As String = ""
    Private Const Sql_RecRectificativa_abono As String = ""
    Private Const SQL_RecRectificativasAnulacion As String = ""
End Class

Partial Class frmEnvioFacturaVF
    ''' <summary>
    ''' CODIGO_CLIENTE and CodigoCliente compare as codigo_cliente and codigocliente once case is
    ''' ignored. The underscore keeps them distinct, so both can be declared here with separate
    ''' values.
    ''' </summary>
    Private Const CODIGO_CLIENTE As String = ""
    Private Const CodigoCliente As String = ""
    Private Const MSG_CAMBIO_ADMIN As String = ""
    Private Const MSG_FACT As String = ""
    Private Const MSG_NO_RESPUESTA As String = ""
    Private Const NumeroFactura As String = ""
    Private Const NumeroOriginal As String = ""
    Private Const SELECT_CODCLI_VFS As String = ""
    Private Const TipoFacturaFormato As String = ""
End Class

Partial Class frmOpcionesVF
    ''' <summary>
    ''' frmOpcionesVF holds two runs of Private String constants, most ending in Actions. The suffix
    ''' is part of each name; dropping it from a reference names a different, possibly undeclared,
    ''' member.
    ''' </summary>
    Private Const activar_verifactActions As String = ""
    Private Const actualizarVersionVeriFactActions As String = ""
    Private Const cadenaConexionActions As String = ""
    Private Const cadenaConexionArchivoAccdbDatosActions As String = ""
    Private Const campoDiscoActions As String = ""
    Private Const campoEmpresaActions As String = ""
    Private Const campoNHGM As String = ""
    Private Const campoPaisKeyActions As String = ""
    Private Const campoProcesadorActions As String = ""
    Private Const consulta_DatosGeneralesVeriFactuActions As String = ""
    Private Const consulta_SELECT_FROM_actions As String = ""
    Private Const consultaContadorNhgActions As String = ""
    Private Const consultaDiscoProcesadorActions As String = ""
    Private Const consultaEmpresaActions As String = ""
    Private Const consultaPaisActions As String = ""
    Private Const dalronixServerKeyActions As String = ""
    Private Const dalronixServicesActionsSQL As String = ""
    Private Const diiNoVeriFactActions As String = ""
    Private Const formatoFechaFacturaActions As String = ""
    Private Const formatoFechaHoraFacturaActions As String = ""
    Private Const formatoFechaKeyActions As String = ""
    Private Const formatoMMSS As String = ""
    Private Const formatoNHGMActionsSQL As String = ""
    Private Const formatoSS As String = ""
    Private Const formatosSQLActions As String = ""
    Private Const formatoTABDDKeyActions As String = ""
    Private Const mdbAccessFicherosFiltroKey As String = ""
    Private Const modoWayActionsSQL As String = ""
    Private Const online_verifacActions As String = ""
    Private Const patron_MM_SS As String = ""
    Private Const simboloHastaActions As String = ""
    Private Const textoEmpleadoCompletoKeyActions As String = ""
    Private Const textoEmpleadoKeyActions As String = ""
    Private Const textoHoraKeyActions As String = ""
    Private Const textoLiteralApellidosKeyActions As String = ""
    Private Const textoLiteralNombrekeyAFEActions As String = ""
    Private Const TextoNoActivadoKeyActions As String = ""
    Private Const textoSinEmpleadoKeyActions As String = ""
    Private Const TituloOpenDialogKeyActions As String = ""
    Private Const valorModoVerifacVeriFacActions As String = ""
    Private Const versionCeroActions As String = ""
    Private Const versionMayorVersionVeriFactActions As String = ""
    Private Const versionVeriFactuControlKeyActions As String = ""
    ''' <summary>
    ''' The second run starts again from the beginning of the alphabet. Its constants live in the
    ''' same class scope as the first run, so a name here may not repeat one there, ignoring letter
    ''' case.
    ''' </summary>
    Private Const activadoVeriFactActions As String = ""
    Private Const atributoVacioActions As String = ""
    Private Const CodEmpleadoActions As String = ""
    Private Const espacioBlancoActions As String = ""
    Private Const fecha_verifacActions As String = ""
    Private Const generarFEV4Actions As String = ""
    Private Const guionKeyActions As String = ""
    Private Const idiomaCastellanoActions As String = ""
    Private Const modoUsoPasosActions As String = ""
    Private Const nombreModoUsoVeriFactActions As String = ""
    Private Const patronSoloNumerosyPuntos As String = ""
    Private Const pendienteActions As String = ""
    Private Const puntoActions As String = ""
    Private Const simboloInterrogacionCierraActions As String = ""
    Private Const vacioBackUpBDActions As String = ""
    Private Const vacioPrinActions As String = ""
    Private Const versionActualizacionActions As String = ""
    Private Const versionVacio2Actions As String = ""
End Class

Partial Module Principal
    ' The settings the printers check and the extra texts of a product they print, all read
    ' through hidden queries like the other settings of Principal.
    Friend Function ComprSiEsCodBarras(ByVal bd As ConexionNet) As Boolean
        ' ComprSiEsCodBarras returns False whatever bd is, Nothing included, and sends no query
        ' through the connection.
        Return False
    End Function
    ''' <summary>
    ''' ComprobarTipoPrinter and the Boolean functions that follow take the same single ConexionNet
    ''' and, like ComprSiEsCodBarras, return False without touching it. A caller's If on any of them
    ''' therefore goes to its Else branch.
    ''' </summary>
    Friend Function ComprobarTipoPrinter(ByVal bd As ConexionNet) As Boolean
        Return False
    End Function
    Friend Function EsModoTactil(ByVal bd As ConexionNet) As Boolean
        Return False
    End Function
    Friend Function MostrarCodigoBarras(ByVal bd As ConexionNet) As Boolean
        Return False
    End Function
    Friend Function MostrarVeriFact(ByVal bd As ConexionNet) As Boolean
        Return False
    End Function
    Friend Function ObtenerMostrarStampsTicket(ByVal bd As ConexionNet) As Boolean
        Return False
    End Function
    Friend Function TienePromocionesActivadas(ByVal bd As ConexionNet) As Boolean
        Return False
    End Function
    Friend Function bImprimirEMail(ByVal bd As ConexionNet) As Boolean
        Return False
    End Function
    ''' <summary>
    ''' ImprimirVF_R and Imprimir_R each declare a parameterless function with this same name.
    ''' Inside those classes their own member hides this module function, so a call there with a bd
    ''' argument binds only when written with the Principal prefix.
    ''' </summary>
    Friend Function ca7d55d54b0c6039bf4109fc8363dc30c(ByVal bd As ConexionNet) As Boolean
        Return False
    End Function
    Friend Function esrecepcion(ByVal bd As ConexionNet) As Boolean
        Return False
    End Function
    Friend Function getImagenFacturar(ByVal bd As ConexionNet) As Boolean
        Return False
    End Function
    ''' <summary>
    ''' The four String functions here take a connection and two Strings, codigo and codigoNombre.
    ''' Each returns "" whatever those arguments hold, Nothing included, so every product code gives
    ''' the same result.
    ''' </summary>
    Friend Function ObtenerDescripcionAdicional(ByVal bd As ConexionNet, ByVal codigo As String, ByVal codigoNombre As String) As String
        Return ""
    End Function
    Friend Function ObtenerDescripcionVariante(ByVal bd As ConexionNet, ByVal codigo As String, ByVal codigoNombre As String) As String
        Return ""
    End Function
    Friend Function ObtenerDetalleAdicional(ByVal bd As ConexionNet, ByVal codigo As String, ByVal codigoNombre As String) As String
        Return ""
    End Function
    Friend Function ObtenerTextoAdicionalProducto(ByVal bd As ConexionNet, ByVal codigo As String, ByVal codigoNombre As String) As String
        Return ""
    End Function
    ''' <summary>
    ''' Friend module constants can be read anywhere in the assembly without the module name. Inside
    ''' a class that declares a member with the same name, the class's own member is found first.
    ''' </summary>
    Friend Const cadenaautenthisdll As String = ""
    Friend Const codPais As String = ""
    ''' <summary>
    ''' For example, Imprimir_R declares its own Titulo constant. Because VB ignores case and class
    ''' members come before module members, the bare name titulo inside Imprimir_R means
    ''' Imprimir_R's constant; Principal.titulo reaches this one.
    ''' </summary>
    Friend Const titulo As String = ""
End Module

Partial Module FuncionesComunes
    ''' <summary>
    ''' IVA_VDI and Version are Friend, so code anywhere in the assembly can read them. They are
    ''' fixed at compile time like the module's other constants.
    ''' </summary>
    Friend Const IVA_VDI As String = ""
    Friend Const Version As String = ""
    ''' <summary>
    ''' sqlCreacionTablaVeriFactu is a parameterless Friend function rather than a constant, so each
    ''' call runs this body and returns "". Unlike a Const, its result could come from run-time
    ''' logic without any change to the code that calls it.
    ''' </summary>
    Friend Function sqlCreacionTablaVeriFactu() As String
        Return ""
    End Function
End Module

Partial Class CompruebaAz

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function LlaveSecApp(ByVal ParamArray valores() As Object) As String
        ' LlaveSecApp is Private Shared: any member of CompruebaAz, shared or instance, can call
        ' it without an object, and nothing outside the class can. Its ParamArray takes any number
        ' of arguments of any type. LlaveSecApp() receives an empty array and LlaveSecApp(4, "x")
        ' a two-element one; both return "" because the array plays no part in the result.
        Return ""
    End Function

End Class

Partial Class CompruebaAzControlHorario

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function LoadString(ByVal ParamArray valores() As Object) As String
        ' LoadString works the same way for CompruebaAzControlHorario. Inside the class a bare
        ' LoadString call binds to this member before any imported member of that name, and its
        ' result is "" for any keys passed.
        Return ""
    End Function

End Class

Partial Public Class ComunicacionPV
    ' Stand-in for the hidden strings this class reads as Strings.Encrypt(n): each returns the empty
    ' string; nothing is decoded.
    Private Class Strings
        ''' <summary>
        ''' Inside ComunicacionPV, the bare name Strings resolves to this nested class before the
        ''' Microsoft.VisualBasic.Strings module, so Strings.Encrypt(n) binds here. Without the
        ''' nested class the name would fall back to that module, which has no Encrypt member.
        ''' Because the class is Private, Encrypt is reachable only from ComunicacionPV even though
        ''' it is Public Shared.
        ''' </summary>
        Public Shared Function Encrypt(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
    End Class
End Class

Partial Class Listado_Ventas_R

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function NuestroSql(ByVal ParamArray valores() As Object) As String
        ' NuestroSql is Private Shared and takes a ParamArray, so a call with any keys, or none,
        ' returns "" and reaches no database.
        Return ""
    End Function

End Class

Partial Class Listado_Ventas_VF_R

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function A5300(ByVal ParamArray valores() As Object) As String
        ' A5300 follows the same pattern in Listado_Ventas_VF_R: Private Shared, any number of
        ' arguments, and "" as the result for every one of them.
        Return ""
    End Function

End Class

Partial Class frmReenvioTB

    ' Stand-ins for the hidden strings these files read by key: each returns the empty string;
    ' nothing is decoded.
    Private Shared Function L01(ByVal ParamArray valores() As Object) As String
        ' L01 returns "" for any argument list. Two calls with different keys therefore give equal
        ' results.
        Return ""
    End Function

End Class

Partial Class frmNoHayDatos

    ' Stand-in for the hidden strings frmNoHayDatos's form reads as VB.frmPrincipal.modcontrol.RecuperarValor(n):
    ' each returns the empty string; nothing is decoded.
    Private Class VB
        ''' <summary>
        ''' This chain of nested classes makes the dotted name VB.frmPrincipal.modcontrol resolve
        ''' inside frmNoHayDatos. A nested type named VB is found before any namespace of that name,
        ''' so the call binds here. Being Private, VB is invisible outside the form.
        ''' </summary>
        Public Class frmPrincipal
            Public Class modcontrol
                ''' <summary>
                ''' RecuperarValor is Public Shared but reachable only through the Private VB class.
                ''' It returns "" for every argument list, so results never vary with the key.
                ''' </summary>
                Public Shared Function RecuperarValor(ByVal ParamArray valores() As Object) As String
                    Return ""
                End Function
            End Class
        End Class
    End Class

End Class

Partial Class frmNoPuedeAnular

    ' Stand-in for the hidden strings frmNoPuedeAnular's form reads as VB.frmPrincipal.modcontrol.RecuperarValor(n):
    ' each returns the empty string; nothing is decoded.
    Private Class VB
        ''' <summary>
        ''' frmNoPuedeAnular has its own Private copy of the same nested chain. The two chains are
        ''' distinct types, so a change to one does not reach the other form.
        ''' </summary>
        Public Class frmPrincipal
            Public Class modcontrol
                ''' <summary>
                ''' As in frmNoHayDatos, this RecuperarValor returns "" whatever key it is given.
                ''' </summary>
                Public Shared Function RecuperarValor(ByVal ParamArray valores() As Object) As String
                    Return ""
                End Function
            End Class
        End Class
    End Class

End Class

Partial Public Class ConexionNet

    ' Stand-ins for the hidden SQL texts, column names and ticket captions the printers and listings
    ' read through the connection: each is the empty string; nothing is decoded.
    Public ReadOnly Property Global1 As String = ""
    ''' <summary>
    ''' Each ReadOnly auto-property gets its initial value when a ConexionNet is constructed, before
    ''' any constructor body runs. Code outside the class can read it but not set it; only a
    ''' ConexionNet constructor may assign it again. Each instance holds its own copy.
    ''' </summary>
    Public ReadOnly Property Global2 As String = ""
    Public ReadOnly Property Global3 As String = ""
    ''' <summary>
    ''' Unlike a Const, reading one of these properties is a property get on an object. Callers need
    ''' a ConexionNet instance, and a Nothing reference throws NullReferenceException before any
    ''' value is returned.
    ''' </summary>
    Public ReadOnly Property CampoLeyenda As String = ""
    Public ReadOnly Property SeparadorFecha As String = ""
    Public ReadOnly Property LeyendaSocio As String = ""
    Public ReadOnly Property Leyenda1 As String = ""
    Public ReadOnly Property Leyenda2 As String = ""
    Public ReadOnly Property Leyenda3 As String = ""
    Public ReadOnly Property Leyenda4 As String = ""
    Public ReadOnly Property Leyenda5 As String = ""
    Public ReadOnly Property Leyenda6 As String = ""
    Public ReadOnly Property FinFecha As String = ""
    Public ReadOnly Property ConsultaVFyClientes As String = ""
    Public ReadOnly Property ConsultaClientey1 As String = ""
    Public ReadOnly Property CAE As String = ""
    Public ReadOnly Property LineaFechaEmision As String = ""
    Public ReadOnly Property LineaFecha As String = ""
    Public ReadOnly Property LeyendaImporte As String = ""
    Public ReadOnly Property Importe As String = ""
    Public ReadOnly Property FechaEmision As String = ""
    Public ReadOnly Property Fecha As String = ""
    Public ReadOnly Property ConsultaVF As String = ""
    Public ReadOnly Property ConsultaSocio As String = ""
    Public ReadOnly Property ConsultaLeyendaImporte As String = ""
    Public ReadOnly Property ConsultaLeyenda As String = ""
    Public ReadOnly Property ConsultaImpresoraLAN As String = ""
    ''' <summary>
    ''' Texts is created with New for each ConexionNet, so two connections hold two different
    ''' TextosConexion objects. Being ReadOnly, the reference can't be swapped after construction.
    ''' </summary>
    Public ReadOnly Property Texts As New TextosConexion()

    ''' <summary>
    ''' TextosConexion is a Public nested class, so outside code can create one as New
    ''' ConexionNet.TextosConexion(), independent of any connection's Texts.
    ''' </summary>
    Public Class TextosConexion
        ''' <summary>
        ''' These properties are ordered by the number in their names read as text, which puts
        ''' ListadoVF457 last, after ListadoVF32796. Each is a separate ReadOnly property whose
        ''' value is set when its TextosConexion is built.
        ''' </summary>
        Public ReadOnly Property ListadoVF10742 As String = ""
        Public ReadOnly Property ListadoVF12995 As String = ""
        Public ReadOnly Property ListadoVF13139 As String = ""
        Public ReadOnly Property ListadoVF13381 As String = ""
        Public ReadOnly Property ListadoVF16172 As String = ""
        Public ReadOnly Property ListadoVF16177 As String = ""
        Public ReadOnly Property ListadoVF18121 As String = ""
        Public ReadOnly Property ListadoVF18140 As String = ""
        Public ReadOnly Property ListadoVF18159 As String = ""
        Public ReadOnly Property ListadoVF32118 As String = ""
        Public ReadOnly Property ListadoVF32187 As String = ""
        Public ReadOnly Property ListadoVF32214 As String = ""
        Public ReadOnly Property ListadoVF32305 As String = ""
        Public ReadOnly Property ListadoVF32605 As String = ""
        Public ReadOnly Property ListadoVF32656 As String = ""
        Public ReadOnly Property ListadoVF32681 As String = ""
        Public ReadOnly Property ListadoVF32796 As String = ""
        Public ReadOnly Property ListadoVF457 As String = ""
    End Class

End Class

Partial Class frmEnvioFacturaVF
    ''' <summary>
    ''' ValorDefecto belongs to frmEnvioFacturaVF, the same class as the constants declared earlier
    ''' for it. The Partial blocks merge into one scope, so this function's name must not match any
    ''' of those constants, ignoring letter case.
    ''' </summary>
    Private Shared Function ValorDefecto(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class frmEnvioFactura
    ''' <summary>
    ''' C is Private Shared in frmEnvioFactura and returns "" whatever it is passed, so every call
    ''' gives the same result.
    ''' </summary>
    Private Shared Function C(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class ImprimirVF_F
    ''' <summary>
    ''' ImprimirVF_F and Imprimir_R each declare a Private Shared function with this same name.
    ''' Being Private, each is seen only by its own class, so either can change without affecting
    ''' the other.
    ''' </summary>
    Private Shared Function c2116125bdef47f9f4bdc5304693b00c1(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class Imprimir_R
    ''' <summary>
    ''' This is Imprimir_R's own copy. It returns "" for any arguments, like the ImprimirVF_F one,
    ''' but the two share no code.
    ''' </summary>
    Private Shared Function c2116125bdef47f9f4bdc5304693b00c1(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

' Values the printers read through members whose names are hidden and that take nothing: their
' texts, flags and settings are not in the repository, so each gives back the empty value.

Partial Class ImprimirVF_R
    ''' <summary>
    ''' These functions return Object and give back Nothing. Converting that result yields the
    ''' default of the target type: CInt of it is 0 and CBool of it is False. Calling a member on
    ''' the result directly throws NullReferenceException.
    ''' </summary>
    Private Function c47adc03c5a741a925b441418b47b952c() As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' Inside ImprimirVF_R, this parameterless function hides Principal's function of the same
    ''' name, which takes a ConexionNet, so a bare call here binds only to this one.
    ''' </summary>
    Private Function ca7d55d54b0c6039bf4109fc8363dc30c() As Object
        Return Nothing
    End Function
    Private Function cacd3b666ef40f41ed2ddafb2f1e12c79() As Object
        Return Nothing
    End Function
    Private Function ca67b90ba78000054be9294f4201bd9a8() As Object
        Return Nothing
    End Function
End Class

Partial Class Imprimir_R
    ''' <summary>
    ''' Imprimir_R's two Object functions return Nothing too. A caller that casts the result with
    ''' DirectCast to a value type gets an exception rather than a default, whereas CType or CInt
    ''' gives the type's default.
    ''' </summary>
    Private Function c6242f4d18b3e9bf8e52395e3919b39c9() As Object
        Return Nothing
    End Function
    ''' <summary>
    ''' This is Imprimir_R's own member, separate from the same-named one in ImprimirVF_R. Inside
    ''' Imprimir_R it also hides the Principal module function of that name.
    ''' </summary>
    Private Function ca7d55d54b0c6039bf4109fc8363dc30c() As Object
        Return Nothing
    End Function
End Class

Partial Class Imprimir_T
    ''' <summary>
    ''' Imprimir_T's five parameterless Object functions are instance members. A Shared member of
    ''' Imprimir_T can call them only through an Imprimir_T object. Each returns Nothing.
    ''' </summary>
    Private Function c47adc03c5a741a925b441418b47b952c() As Object
        Return Nothing
    End Function
    Private Function c6242f4d18b3e9bf8e52395e3919b39c9() As Object
        Return Nothing
    End Function
    Private Function c8bb8a2be804196ee7e54a31d9247f6af() As Object
        Return Nothing
    End Function
    Private Function cacd3b666ef40f41ed2ddafb2f1e12c79() As Object
        Return Nothing
    End Function
    Private Function ccd2e6da109c6c02a0866449d4293ea3b() As Object
        Return Nothing
    End Function
End Class

' Getters the files call with numeric keys (or a group and a key) for texts the repository does not
' hold: each returns the empty string; nothing is decoded.

Partial Class GenerarListadoVF
    ''' <summary>
    ''' LetterToNumber returns a String, always "", for any argument list. Despite its name, no
    ''' conversion from letters to numbers takes place in its body.
    ''' </summary>
    Private Shared Function LetterToNumber(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class ImprimirFacturaVF_T
    ''' <summary>
    ''' LogSCP is Private Shared and returns "" whatever arguments it gets. It writes nothing and
    ''' reads nothing.
    ''' </summary>
    Private Shared Function LogSCP(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class ImprimirVF_F
    ''' <summary>
    ''' Obtener_Text_Documento_Formateado and ObtenerTexto are Shared, so they can be called without
    ''' an ImprimirVF_F object. Both return "" for any keys passed.
    ''' </summary>
    Private Shared Function Obtener_Text_Documento_Formateado(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Shared Function ObtenerTexto(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class ImprimirVF_R
    ''' <summary>
    ''' AString takes any arguments and returns "". Its result is the same for every key.
    ''' </summary>
    Private Shared Function AString(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class ImprimirVF_T
    ''' <summary>
    ''' rbConsultaBD returns "" and touches no connection. No database query runs in its body,
    ''' whatever it is passed.
    ''' </summary>
    Private Shared Function rbConsultaBD(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class Imprimir_F
    ''' <summary>
    ''' Descifrar returns "" for any input. Its body transforms nothing, so its result does not
    ''' depend on the text or key given.
    ''' </summary>
    Private Shared Function Descifrar(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class Imprimir_T
    ''' <summary>
    ''' Cadena, L and ObtenerCadena are three Private Shared functions of Imprimir_T with the same
    ''' shape: any number of arguments in, "" out.
    ''' </summary>
    Private Shared Function Cadena(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' L takes any arguments and returns "", the same for every call.
    ''' </summary>
    Private Shared Function L(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' ObtenerCadena is Shared here, while ImprimirVF_F has an instance ObtenerCadena. Both are
    ''' Private to their own classes, so they are unrelated members.
    ''' </summary>
    Private Shared Function ObtenerCadena(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class GenerarListado
    ''' <summary>
    ''' RecuperarDatos is an instance function, unlike DatosIniciales below, so a Shared member of
    ''' GenerarListado can call it only through a GenerarListado object. It returns "" for any
    ''' arguments.
    ''' </summary>
    Private Function RecuperarDatos(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

' Getters the files call with numeric keys (or a group and a key) for texts the repository does not
' hold: each returns the empty string; nothing is decoded.

Partial Class GenerarListado
    ''' <summary>
    ''' DatosIniciales is Shared, callable without an object, and returns "" whatever keys it is
    ''' given.
    ''' </summary>
    Private Shared Function DatosIniciales(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class Imprimir_T
    ''' <summary>
    ''' ObtenerConsulta is Shared while ObtenerConsulta2, declared further down in Imprimir_T, is an
    ''' instance function. Their names differ, so neither overloads nor hides the other.
    ''' </summary>
    Private Shared Function ObtenerConsulta(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

' Data the printers and report builders read from fields that no file sets: the company's, customer's,
' vehicle's and user's details, logos and printing options, which the program loads through queries
' and settings the repository hides. Each is the empty value of its type; nothing is decoded.

Partial Class GenerarListado
    ''' <summary>
    ''' GenerarListado's second block adds Boolean and Integer constants beside Strings. It merges
    ''' with the earlier block, so Serie here and SerieFacturas there are distinct, but a second
    ''' Serie anywhere in the class would not compile.
    ''' </summary>
    Private Const bLimpiarCentroOperativo As String = ""
    Private Const Caja As String = ""
    Private Const chasis As String = ""
    Private Const CifCentro As String = ""
    Private Const cifEurope As String = ""
    Private Const CodigoPostal As String = ""
    Private Const Comentario As String = ""
    Private Const comillas As String = ""
    ''' <summary>
    ''' Boolean constants such as ComprobarVencimiento hold False. Because a Const is known at
    ''' compile time, an If that tests one has the same outcome on every run until the declaration
    ''' is changed.
    ''' </summary>
    Private Const ComprobarVencimiento As Boolean = False
    Private Const CPEmpresa As String = ""
    Private Const cuentaBancoDesdeFactura As Boolean = False
    ''' <summary>
    ''' Decimales, decimalesRedondeo, decimalesUnidades and Descuento are Integer constants, usable
    ''' as counts or amounts without a conversion, and the same for every GenerarListado.
    ''' </summary>
    Private Const Decimales As Integer = 0
    Private Const decimalesRedondeo As Integer = 0
    Private Const decimalesUnidades As Integer = 0
    Private Const descgrupoCliente As String = ""
    Private Const Descuento As Integer = 0
    Private Const DesignFacturaCabeceraPDF As String = ""
    Private Const direccionClienteAjeno As String = ""
    Private Const DireccionEmpresa As String = ""
    Private Const DomicilioFiscal As String = ""
    Private Const eliminarDecimalesTotal As Integer = 0
    Private Const EmailEmpresa As String = ""
    Private Const Empresa As String = ""
    Private Const empresaDireccion As String = ""
    Private Const empresaEmail As String = ""
    Private Const empresaFax As String = ""
    Private Const empresaMostrarSerie As Boolean = False
    Private Const empresaPoblacion As String = ""
    Private Const empresaTelefono As String = ""
    Private Const empresaWeb As String = ""
    Private Const esMultiCliente As Boolean = False
    Private Const Facturacion_DatosExtTicketJSON As Boolean = False
    Private Const FacturaEmitidaAnyoActual As Boolean = False
    Private Const fecha_entrega As String = ""
    Private Const ficheroLogo As String = ""
    Private Const historicoNumeroCodigoBarra As Boolean = False
    Private Const identFiscalAjeno As String = ""
    Private Const identificadorModulo As String = ""
    Private Const idiomaUsuario As String = ""
    Private Const l_id As String = ""
    Private Const l_nombre As String = ""
    Private Const l_textos As String = ""
    Private Const l_textos_ultimoId As String = ""
    Private Const LetraController As String = ""
    Private Const LetraSerie As String = ""
    Private Const letraVenta As String = ""
    Private Const Localidad As String = ""
    Private Const LocalObra As String = ""
    Private Const LogoCentroVentas As String = ""
    Private Const LogoEmpresa As String = ""
    Private Const logoTienda As String = ""
    Private Const logotipoEmpresa As String = ""
    Private Const logoTipoFirma As String = ""
    Private Const LongitudSalto As Integer = 0
    Private Const medico As String = ""
    Private Const memoFactura As String = ""
    Private Const modelo As String = ""
    Private Const mostrarAnoEnNumero As Boolean = False
    Private Const MostrarVendedor As Boolean = False
    Private Const muestraserie As Boolean = False
    Private Const MugaEmpresa As String = ""
    Private Const NombreClienteAjeno As String = ""
    Private Const NumBastidor As String = ""
    Private Const NumDecimales As Integer = 0
    Private Const NumeroDecimales As Integer = 0
    Private Const NumeroLineaImprimir As String = ""
    Private Const numeroPedidoVL As String = ""
    Private Const NumMatricula As String = ""
    Private Const NumMotor As String = ""
    Private Const Poblacion As String = ""
    Private Const PoblacionEmpresa As String = ""
    Private Const porcentaje As String = ""
    Private Const Provincia As String = ""
    Private Const ProvinciaEmpresa As String = ""
    Private Const RazonSocialEmpresa As String = ""
    Private Const RutaDefectoVentas As String = ""
    Private Const SDx As String = ""
    Private Const Sector As String = ""
    Private Const Serie As String = ""
    Private Const SiglasIva As String = ""
    Private Const SubDocumento As String = ""
    Private Const Taller As String = ""
    Private Const TD_Factura As String = ""
    Private Const Telefono As String = ""
    Private Const Telefono2Emp As String = ""
    Private Const TelefonoEmpresa As String = ""
    Private Const tickecolor_Principal As String = ""
    Private Const tickecolor_Secundario As String = ""
    Private Const tickecolor_Tercario As String = ""
    Private Const tipoPresupuesto As String = ""
    Private Const TipoSerieTaller As String = ""
    Private Const traerAno As Boolean = False
    Private Const TxtColor As String = ""
    Private Const TxtEspacio As String = ""
    Private Const TxtMatricula As String = ""
    Private Const TxtNo As String = ""
    Private Const TxtSeparadorDoc As String = ""
    Private Const TxtSi As String = ""
    Private Const TxtSinBastidor As String = ""
    Private Const TxtSinColor As String = ""
    Private Const TxtSinMarca As String = ""
    Private Const TxtSinMatricula As String = ""
    Private Const TxtSinModelo As String = ""
    Private Const TxtSinPoliza As String = ""
    Private Const UsarAnyoDocumento As String = ""
    Private Const UsarConexionEntrega As String = ""
    Private Const usarDatosEnvioAlternativos As String = ""
    Private Const v6impcomet As String = ""
    Private Const v6plancab As String = ""
    Private Const v6plazomont As String = ""
    Private Const VehiculoPedido As String = ""
    Private Const Vendedor As String = ""
    ''' <summary>
    ''' verdadero is a Boolean constant holding False. Its name is no guide to its value; go by the
    ''' declaration.
    ''' </summary>
    Private Const verdadero As Boolean = False
    Private Const CodigoDocumento As String = ""
    Private Const logo_trazar As String = ""
    Private Const tmpColor As String = ""
    Private Const tmpMarca As String = ""
    Private Const tmpMatricula As String = ""
    Private Const tmpModelo As String = ""
    Private Const tmpNombrefichero As String = ""
    Private Const tmpNumBastidor As String = ""
    Private Const tmpSerieContrato As String = ""
    Private Const tmxBastidor As String = ""
    Private Const tmxColor As String = ""
    Private Const tmxMarca As String = ""
    Private Const tmxMatricula As String = ""
    Private Const tmxModelo As String = ""
    Private Const usuario_codigopostal As String = ""
    Private Const usuario_correo As String = ""
    Private Const usuario_direccion As String = ""
    Private Const usuario_dni As String = ""
    Private Const usuario_marca As String = ""
    Private Const usuario_modelo As String = ""
    Private Const usuario_poblacion As String = ""
    Private Const usuario_provincia As String = ""
    Private Const usuario_vendedor As String = ""
End Class

Partial Class GenerarListadoVF
    ''' <summary>
    ''' GenerarListadoVF's second block merges with its first, mixing String, Integer and Boolean
    ''' constants. A name here may not repeat one there, ignoring letter case.
    ''' </summary>
    Private Const apartadoUsuario As String = ""
    Private Const AutoPresConcatenarSeguro As String = ""
    ''' <summary>
    ''' BArsNumRedondeo and baseImponible are Integer constants, so any value they hold is a whole
    ''' number. A fractional amount would need Decimal or Double instead.
    ''' </summary>
    Private Const BArsNumRedondeo As Integer = 0
    Private Const basedatos As String = ""
    Private Const baseImponible As Integer = 0
    ''' <summary>
    ''' bGarantiaProveedor, chkMostrarAnyoRectificativa and ClienteGT are Boolean constants holding
    ''' False. An If on any of them takes its Else branch on every run.
    ''' </summary>
    Private Const bGarantiaProveedor As Boolean = False
    Private Const chkMostrarAnyoRectificativa As Boolean = False
    Private Const cifEmpresa As String = ""
    Private Const ciudadEmpresa As String = ""
    Private Const ClienteGT As Boolean = False
    Private Const cooperativaUsuario As String = ""
    Private Const cpEmpresa As String = ""
    ''' <summary>
    ''' decimales, decimalesTotal, iDec, noDecimales, numeroDecimales and TotalDecimalesImpresion
    ''' are six separate Integer constants of GenerarListadoVF. Changing one does not change the
    ''' others.
    ''' </summary>
    Private Const decimales As Integer = 0
    Private Const decimalesTotal As Integer = 0
    Private Const direccionEmpresa As String = ""
    Private Const EmpCiudad As String = ""
    Private Const EmpDireccion As String = ""
    Private Const EmpEmail As String = ""
    Private Const EmpNIF As String = ""
    Private Const EmpNorma As String = ""
    Private Const Empresa_Asunto_XDefecto As String = ""
    Private Const Empresa_Metodopago_XDefecto As String = ""
    Private Const Empresa_Observaciones_XDefecto As String = ""
    Private Const EmpTelefono As String = ""
    Private Const EmpWeb As String = ""
    Private Const EsFacturacionEspana As Boolean = False
    Private Const extensionUsuario As String = ""
    Private Const fact_f_l As String = ""
    Private Const fact_f_r As String = ""
    Private Const faxUsuario As String = ""
    Private Const Fecha As String = ""
    Private Const FlagAnioActualTicket As Boolean = False
    Private Const Flogo As String = ""
    Private Const IDDelegacion As String = ""
    Private Const iDec As Integer = 0
    Private Const imagenfondo As String = ""
    ''' <summary>
    ''' Identifiers may contain letters such as ñ, as LimitarAño does. Callers must spell it the
    ''' same way, since LimitarAno would be a different, undeclared name.
    ''' </summary>
    Private Const LimitarAño As Boolean = False
    Private Const LogoIMP As String = ""
    Private Const LogoPiePaginaVertical As String = ""
    Private Const logoPV As String = ""
    Private Const mailUsuario As String = ""
    Private Const Marca As String = ""
    Private Const matricula As String = ""
    Private Const Modelo As String = ""
    Private Const mostrarAnoEnNumero As Boolean = False
    Private Const Mostraranyoenserie As Boolean = False
    Private Const mostrarClienteAsociado As Boolean = False
    Private Const movilUsuario As String = ""
    Private Const noDecimales As Integer = 0
    Private Const nombreArchivoLogo As String = ""
    Private Const nombreBBDD As String = ""
    Private Const nombreImagenLogo As String = ""
    Private Const numeroDecimales As Integer = 0
    Private Const numFacturaEmpieZeroCeros As Boolean = False
    Private Const observacion2 As String = ""
    Private Const observacionesDetalle As String = ""
    Private Const observacionesDocumento As String = ""
    Private Const paginaWebUsuario As String = ""
    Private Const paisEmpresa As String = ""
    Private Const PaisFacturacion As String = ""
    Private Const prevDireccion As String = ""
    Private Const prevEmail As String = ""
    Private Const prevLocalidadProvincia As String = ""
    Private Const prevTelefono As String = ""
    Private Const prevWEB As String = ""
    Private Const RutaFirmaDist As String = ""
    Private Const RutaImagenPieFactura As String = ""
    Private Const SerieFactura As String = ""
    Private Const telefonoEmpresa As String = ""
    Private Const TextoObservaciones As String = ""
    Private Const TipocarroceriaReg As String = ""
    Private Const TipoCombustible As String = ""
    Private Const tlfUsuario As String = ""
    Private Const TotalDecimalesImpresion As Integer = 0
    Private Const usarDatosBanco As Boolean = False
    Private Const UsarDatosEnvioVenta As Boolean = False
    Private Const UsarSituacionBanco As Boolean = False
    Private Const VariosAlbaran As String = ""
    Private Const VentaCIF As String = ""
    Private Const VerEnvio_Seguimiento_Activado As Boolean = False
End Class

Partial Class ImprimirFacturaVF_R
    ''' <summary>
    ''' In ImprimirFacturaVF_R's second block, nDecimales is a String constant. Numeric use of it
    ''' needs an explicit conversion under Option Strict On.
    ''' </summary>
    Private Const empCodigoPostal As String = ""
    ''' <summary>
    ''' esVeriFactu and esVisor are Boolean constants holding False, fixed at compile time for every
    ''' instance of the class.
    ''' </summary>
    Private Const esVeriFactu As Boolean = False
    Private Const esVisor As Boolean = False
    Private Const FacturaA5H As String = ""
    Private Const FormatoFechaPD As String = ""
    Private Const nDecimales As String = ""
    Private Const nSerie As String = ""
    Private Const rptSinBB As String = ""
    Private Const TipoDocumentoReceptor As String = ""
End Class

Partial Class ImprimirFacturaVF_T
    ''' <summary>
    ''' ImprimirFacturaVF_T's second block adds three Boolean constants, GenerarUUID,
    ''' mostrarEurosPorfact and preciosIvaIncluido; the other names here are Strings.
    ''' </summary>
    Private Const cta_serie As String = ""
    Private Const fol_ctb As String = ""
    Private Const GenerarUUID As Boolean = False
    Private Const inscripcionA As String = ""
    Private Const mostrarEurosPorfact As Boolean = False
    Private Const nifCliente As String = ""
    Private Const preciosIvaIncluido As Boolean = False
End Class

Partial Class ImprimirFactura_T
    ''' <summary>
    ''' ImprimirFactura_T's Boolean constants here, such as apruebaFacturacionElectronica and
    ''' modoDevolucion, hold False. The String ones hold "". All are fixed at compile time.
    ''' </summary>
    Private Const ambiente As String = ""
    Private Const apruebaFacturacionElectronica As Boolean = False
    Private Const cuentaCliente As String = ""
    Private Const facturaElectronica As Boolean = False
    Private Const HayQueNOMBSinIVA As Boolean = False
    Private Const idTransaccionInsert As Boolean = False
    Private Const ImproPrecioSimple As String = ""
    Private Const modoDevolucion As Boolean = False
    Private Const nombreCliente As String = ""
    Private Const nombreDeudor As String = ""
    Private Const numeroPuntoEmision As String = ""
    Private Const terminalId As String = ""
    Private Const vImprimirNumeroFamAcreditadaAlbaran As Boolean = False
End Class

Partial Class ImprimirVF_F
    ''' <summary>
    ''' ImprimirVF_F's second block holds two ReadOnly Image fields among its constants. Unlike the
    ''' constants, those fields have one value per object.
    ''' </summary>
    Private Const _origen As String = ""
    ''' <summary>
    ''' bmpLogoCanvas is ReadOnly with no initializer, so it is Nothing until a constructor of
    ''' ImprimirVF_F assigns it. Afterwards the reference can't be replaced, though the Image it
    ''' points to can still be drawn on or disposed.
    ''' </summary>
    Private ReadOnly bmpLogoCanvas As Image
    Private Const CharEstandarSoloTxt As String = ""
    Private Const formaPago As String = ""
    Private Const getTamLetraCabecera As String = ""
    Private Const getTamLetraDetalle As String = ""
    Private Const gsMonedaLetras As String = ""
    Private Const importeCambio As String = ""
    Private Const importeEfectivo As String = ""
    Private Const importeEntregado As String = ""
    ''' <summary>
    ''' logoEmpresa follows the same rule as bmpLogoCanvas. Code that draws it must handle Nothing
    ''' whenever no constructor has set it.
    ''' </summary>
    Private ReadOnly logoEmpresa As Image
    Private Const Moneda As String = ""
    Private Const monedaFactura As String = ""
    Private Const nombreMoneda As String = ""
    Private Const Numerador As String = ""
    Private Const numerador_habilitado As Boolean = False
    Private Const NumFac As String = ""
    Private Const soloFechaFactura As Boolean = False
    Private Const tipoDocumento As String = ""
    Private Const tipoPresupuesto As String = ""
End Class

Partial Class ImprimirVF_R
    ''' <summary>
    ''' ImprimirVF_R's second block merges with its first. gCodigoCliente is an Integer constant;
    ''' the other members here are Strings or Booleans, plus one Image field.
    ''' </summary>
    Private Const codMoneda As String = ""
    Private Const Deimpvf As String = ""
    Private Const FacturaEnvioRestaurante As Boolean = False
    Private Const gCadenaSaltoLinea As String = ""
    Private Const gCodigoCliente As Integer = 0
    Private Const gFechaDocumento As String = ""
    Private Const gNumeroCaja As String = ""
    Private Const gNumeroMesa As String = ""
    Private Const gNumeroTransaccion As String = ""
    Private Const gTrazaFechasEnvio As String = ""
    Private Const HabilitarBusquedasNumVenta As String = ""
    ''' <summary>
    ''' imagenlogo is a ReadOnly Image that only a constructor can assign. Left unset, it stays
    ''' Nothing for the life of the object.
    ''' </summary>
    Private ReadOnly imagenlogo As Image
    ''' <summary>
    ''' ImprimirEnDolares, ImprimirEnEuros and ImprimirEnOtraMoneda are three independent Boolean
    ''' constants, all False. Nothing in their declarations makes them mutually exclusive.
    ''' </summary>
    Private Const ImprimirEnDolares As Boolean = False
    Private Const ImprimirEnEuros As Boolean = False
    Private Const ImprimirEnOtraMoneda As Boolean = False
    Private Const LineaPuntos As String = ""
    Private Const longitudLineaDetalleImpresionLocalCocina As Integer = 0
    Private Const LopdActivado As Boolean = False
    ''' <summary>
    ''' MaxCaracterDecimales is an Integer constant, as is longitudLineaDetalleImpresionLocalCocina
    ''' above. Both can serve as counts without a conversion.
    ''' </summary>
    Private Const MaxCaracterDecimales As Integer = 0
    Private Const modoCompacto As Boolean = False
    Private Const monedaLetras As String = ""
    Private Const MostrarPagoPendiente As Boolean = False
    Private Const NuevoDocumento As Boolean = False
    Private Const numeroPersonas As String = ""
    Private Const NumFact As String = ""
    Private Const OcultarDatosCliente As Boolean = False
    Private Const SC_VF_Formato_Fecha_NET As String = ""
    Private Const Soles As String = ""
    Private Const TextoPie1 As String = ""
    Private Const TextoPie2 As String = ""
    Private Const TipoFacturaName As String = ""
    Private Const usarTituloAlterno As Boolean = False
    ''' <summary>
    ''' These three constants with long letter-and-digit names, one Integer and two Strings, share
    ''' ImprimirVF_R's scope with those in its first block, so each must have a unique name.
    ''' </summary>
    Private Const c232e87f18fad1594db9008eedf8e193d As Integer = 0
    Private Const c51df7c9a2079c88fbb27f1f45cefcd7b As String = ""
    Private Const c93960e7be17fa48c854f5c3beaea418d As String = ""
End Class

Partial Class ImprimirVF_T
    ''' <summary>
    ''' ByteImageLogotipo is typed As Image, not as a byte array, despite its name. It is ReadOnly
    ''' and stays Nothing unless a constructor sets it.
    ''' </summary>
    Private ReadOnly ByteImageLogotipo As Image
    Private Const Cambio As String = ""
    Private Const ConfiguracionTicket As String = ""
    Private Const cuantos_decimales As String = ""
    Private Const Efectivo As String = ""
    Private Const firmaCliente As String = ""
    Private Const Folio As String = ""
    Private Const identificadorEmpresa As String = ""
    Private Const importeCambio As String = ""
    Private Const importeEntregado As String = ""
    ''' <summary>
    ''' logo is a second ReadOnly Image field of ImprimirVF_T. It is separate from
    ''' ByteImageLogotipo, and each needs its own assignment in a constructor.
    ''' </summary>
    Private ReadOnly logo As Image
    Private Const Moneda As String = ""
    Private Const nombreMoneda As String = ""
    Private Const numFactura As String = ""
    Private Const tipoDocumento As String = ""
    Private Const wMonedaLetras As String = ""
End Class

Partial Class Imprimir_F
    ''' <summary>
    ''' Imprimir_F's second block merges with its first. _numDecimales is a String constant here, so
    ''' arithmetic with it needs a conversion.
    ''' </summary>
    Private Const _monedaActual As String = ""
    Private Const _numDecimales As String = ""
    Private Const _Tipo_Letra As String = ""
    Private Const AplicarFormatoFecha As Boolean = False
    Private Const bParamFechaCorte As Boolean = False
    Private Const cod_factura As String = ""
    Private Const cod_impresion As String = ""
    Private Const cod_Imprimir As String = ""
    ''' <summary>
    ''' img_logo and oImagenReporte are ReadOnly Image fields. Each is Nothing until a constructor
    ''' of Imprimir_F assigns it, and neither can be replaced afterwards.
    ''' </summary>
    Private ReadOnly img_logo As Image
    Private Const monedaEnLetras As String = ""
    Private ReadOnly oImagenReporte As Image
    Private Const RegimenSimple As String = ""
    Private Const Reporte As String = ""
    Private Const TotDesct As String = ""
End Class

Partial Class Imprimir_R
    ''' <summary>
    ''' Imprimir_R's second block mixes Integer constants such as anchoTicket,
    ''' CodClienteSeleccionado and codigoCliente with Booleans and Strings. VB ignores case, so
    ''' CodClienteSeleccionado and codigoCliente are distinct only by their spelling.
    ''' </summary>
    Private Const _LineasTicket As String = ""
    Private Const anchoTicket As Integer = 0
    Private Const bloqueoCodigoNotasPresencialesEnvioCocina As String = ""
    Private Const CodClienteSeleccionado As Integer = 0
    Private Const codigoCliente As Integer = 0
    Private Const EsFacMN As Boolean = False
    Private Const esReimpresion As Boolean = False
    Private Const EsSerieTicket As Boolean = False
    Private Const FacturaOriginal As String = ""
    Private Const formaPago As String = ""
    Private Const idPedido As String = ""
    Private Const idPuntoVenta As String = ""
    Private Const ImporteDolares As Boolean = False
    Private Const ImporteEuros As Boolean = False
    Private Const ImporteOtro As Boolean = False
    Private Const ImportePersonas As String = ""
    Private Const ImportePorPersona As Boolean = False
    ''' <summary>
    ''' Logo is Imprimir_R's ReadOnly Image field, Nothing until a constructor assigns it.
    ''' </summary>
    Private ReadOnly Logo As Image
    Private Const modoCompacto As Boolean = False
    Private Const moneda As String = ""
    Private Const numeroComensales As String = ""
    Private Const numeroPedido As String = ""
    Private Const observacionesDespuesReferencia As Boolean = False
    Private Const Reimprimir_EnvioCocina As Boolean = False
    Private Const s_Detalle As String = ""
    Private Const secuenciaEnvioCocina As String = ""
    Private Const Serie As String = ""
    Private Const ticketera As String = ""
    Private Const Tiquet_Selecionado As String = ""
    Private Const Titulo As String = ""
    Private Const UsuarioNombre As String = ""
End Class

Partial Class Imprimir_T
    ''' <summary>
    ''' Imprimir_T's second block holds two ReadOnly Image fields, Img_Prin and LogoFact, among
    ''' String constants. It merges with the first block into one scope.
    ''' </summary>
    Private Const ClsP_LimpiaRepLegacy_TipoMoneda As String = ""
    Private Const FirmaCliente As String = ""
    Private Const IdDocumento As String = ""
    ''' <summary>
    ''' Img_Prin, like LogoFact below, can be assigned only in a constructor. It holds Nothing
    ''' otherwise.
    ''' </summary>
    Private ReadOnly Img_Prin As Image
    Private Const ImporteCambio As String = ""
    Private Const ImporteEntregado As String = ""
    Private ReadOnly LogoFact As Image
    Private Const Moneda As String = ""
    Private Const NomMoneda As String = ""
    Private Const NumAbono As String = ""
    Private Const p_nomAbrTipoCompr As String = ""
    Private Const p_NomMoneda As String = ""
    Private Const TipoFactura As String = ""
End Class

' The texts, fonts, sizes, codes and settings the printers and report builders read for a ticket or a
' document (its configured header and footer texts, font and letter sizes, line counts, product
' codes and references, the SQL of their headers): read, like their other settings, through queries
' and texts the repository hides. Each gives back the empty value of its type; nothing is decoded.

Partial Class GenerarListadoVF
    ''' <summary>
    ''' ObtenerNumero and ObtenerTipoVentaTickets are instance functions returning String.
    ''' ObtenerNumero gives "" rather than a number, whatever it is passed.
    ''' </summary>
    Private Function ObtenerNumero(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTipoVentaTickets(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class ImprimirFactura_T
    ''' <summary>
    ''' ObtenerCodigoImpuesto is an instance function of ImprimirFactura_T. It returns "" for any
    ''' arguments, so every line or tax passed gets the same code.
    ''' </summary>
    Private Function ObtenerCodigoImpuesto(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class ImprimirVF_F
    ''' <summary>
    ''' ImprimirVF_F's instance getters in this block take any arguments. The String ones return ""
    ''' and the Boolean ones False, so the results do not vary with the ticket or document passed.
    ''' </summary>
    Private Function GetLineasPieFacturas(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' HayModuloCabeceraNuevo and the other Boolean getters of ImprimirVF_F return False for every
    ''' call.
    ''' </summary>
    Private Function HayModuloCabeceraNuevo(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function ImprimirClienteEnFactura(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function ImprimirClienteEnTicket(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function MostrarTextoRecibi(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function ObtenerCadena(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerCadenaFuente(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerCodigoVerificacion(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerImporteAnticipos(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerNombreEmpresa(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' ObtenerNumLineasAvance returns a String, not a count. Callers needing a number must convert
    ''' it, and as written it returns "".
    ''' </summary>
    Private Function ObtenerNumLineasAvance(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerPieRegalo(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerReferenciaArticulo(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTamañoFuenteDetalles(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTamañoFuenteTitulo(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTextoDescClientes(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTextoPieValeDevolucion(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTextoRegistro(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTextoTarjetaRegalo(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTextoVenta(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function Obtener_Num_Arreglos_Pedido(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function RequiereNCF(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function UsaPrescripcionImpresaSegunFechaVigencia(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function getCopiasTicket(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class ImprimirVF_R
    ''' <summary>
    ''' ImprimirVF_R's instance getters here follow the same pattern: any arguments, "" or False
    ''' out, and none of them calls another.
    ''' </summary>
    Private Function ObtenerClaveProducto(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerCodigoVenta(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerDescripcionEnvioCocina(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerDiseñoImpresion(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerLineasAvance(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerLugarEntrega(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerNombreSalon(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerNumeroImpresiones(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' The thirteen SQLInfoEncabezado functions are independent. Each returns "" on its own; none
    ''' builds on another's result.
    ''' </summary>
    Private Function SQLInfoEncabezadoEmpleado(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function SQLInfoEncabezadoFinal(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function SQLInfoEncabezadoVenta(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function SQLInfoEncabezadoVentaCliente(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function SQLInfoEncabezadoVentaComprobante(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function SQLInfoEncabezadoVentaDireccion(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function SQLInfoEncabezadoVentaEmpresa(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function SQLInfoEncabezadoVentaFechaHora(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function SQLInfoEncabezadoVentaFolio(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function SQLInfoEncabezadoVentaNota(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function SQLInfoEncabezadoVentaTelefono(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function SQLInfoEncabezadoVentaTicket(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function SQLInfoEncabezadoVentaVisita(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' TieneFolioFiscal, esPVTU and mostrarLogoPrimero return False whatever they are passed.
    ''' </summary>
    Private Function TieneFolioFiscal(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function esPVTU(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function mostrarLogoPrimero(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function obtenerCodigoArticulo(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerFuenteBoton(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerImagenCodigo(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerNombreFuente(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerReferenciaDocumento(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerSizeBoton(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerTamañoFuente(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class ImprimirVF_T
    ''' <summary>
    ''' ImprimirVF_T's Boolean getters, EsPeru and MostrarLeyendaDeClienteEnTicket, return False.
    ''' Its String getters return "".
    ''' </summary>
    Private Function EsPeru(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function GetFuenteImpresora(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function MostrarLeyendaDeClienteEnTicket(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    ''' <summary>
    ''' ObtenerClaveProducto is also declared in ImprimirVF_R. Both are Private instance members of
    ''' their own classes, so they are separate functions.
    ''' </summary>
    Private Function ObtenerClaveProducto(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerCodigoBarras(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerFactorLetra(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerFolioFiscal(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerFuente(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerImporteAnticipo(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerNumeroComprobante(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerNumeroLineasFinales(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerPrefijoProducto(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerReferenciaArticulo(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' ObtenerTamanioFuente and ObtenerTamanioFuente2 are distinct functions. Each returns "" for
    ''' any arguments.
    ''' </summary>
    Private Function ObtenerTamanioFuente(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTamanioFuente2(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTamanoLetra(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTextoPago(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTextoPie(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerCadenaCodigoQr(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerFuenteImprimir(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerTamFuenteImprimir(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerTamFuenteLineaImprimir(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class Imprimir_F
    ''' <summary>
    ''' Imprimir_F's Boolean getters, EsUsuarioAdministrador and ObtenerFirmaDigital, return False
    ''' for every call. Its String getters return "".
    ''' </summary>
    Private Function EsUsuarioAdministrador(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function ObtenerCadenaLibreTicket(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerFirmaDigital(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function ObtenerNombreProducto(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' ObtenerNumeroComprobante also exists, separately and Private, in ImprimirVF_T and
    ''' Imprimir_R. This copy belongs to Imprimir_F alone.
    ''' </summary>
    Private Function ObtenerNumeroComprobante(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerPrefijoLinea(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTamanioLetraLineasTicket(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTamanioLetraTicket(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTextoPie(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenFuenteTicket(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenLineasPieTicket(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenNumeroAutorizacion(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenTamFuenteProductosTicket(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenTamFuenteTicket(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' obtenerLetraImpresionF, obtenerTamañoLetraImpresionF and obtenerTamañoLetraImpresionFPie are
    ''' three independent getters. The ñ is part of the last two names.
    ''' </summary>
    Private Function obtenerLetraImpresionF(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerTamañoLetraImpresionF(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerTamañoLetraImpresionFPie(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class Imprimir_R
    ''' <summary>
    ''' Imprimir_R's Boolean getters, ComprobarImpresora, EsDiseñoEcuador, UsaNumeracionPropia,
    ''' VerificarImprimirFechas and VerificarValoresCampo, return False. ComprobarImpresora contacts
    ''' no printer in its body.
    ''' </summary>
    Private Function ComprobarImpresora(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function EsDiseñoEcuador(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function ObtenerCodigoArticulo(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerCodigoVenta(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerDescripcionComanda(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerDescripcionServicio(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerEspaciadoEntreLineas(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerFSCuerpoFactura(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerFSTitulosFactura(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerFuenteFactura(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerFuenteTicket(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerInfoDesgloseLineas(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerLineasAvance(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerMontoAnticipo(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerNombreFuente(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerNumeroComprobante(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerNumeroImpresiones(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' ObtenerQuery_VentasDetalles_NN_X_IdWWWS returns "" for any arguments. It builds no query
    ''' text from them.
    ''' </summary>
    Private Function ObtenerQuery_VentasDetalles_NN_X_IdWWWS(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerReferencia(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTextoPedido(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTextoPie(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function Obtener_Lineas_Finales(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function UsaNumeracionPropia(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function VerificarImprimirFechas(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function VerificarValoresCampo(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    ''' <summary>
    ''' obtenerIPImpresora_Via_IP returns "" and performs no network lookup, whatever printer
    ''' arguments it gets.
    ''' </summary>
    Private Function obtenerIPImpresora_Via_IP(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Partial Class Imprimir_T
    ''' <summary>
    ''' Imprimir_T's Boolean getters, MostrarDatosCliente and MostrarTipoServicio, return False. Its
    ''' String getters return "".
    ''' </summary>
    Private Function GetCadenaPosPedido(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function GetNumSaltos(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function GetPrefijoIva(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function MostrarDatosCliente(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function MostrarTipoServicio(ByVal ParamArray valores() As Object) As Boolean
        Return False
    End Function
    Private Function ObtenerCodigoBarras(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerCodigoProducto(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' ObtenerConsulta2 is an instance function, unlike the Shared ObtenerConsulta declared earlier
    ''' in Imprimir_T. It returns "" for any arguments.
    ''' </summary>
    Private Function ObtenerConsulta2(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerLineasAvance(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerMensajePie(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerNomTipoLetra(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerNombreAtendio(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerNombreFuente(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' ObtenerNroComprobante and ObtenerNumeroFactura are separate functions. Both return "", so
    ''' neither yields a usable number as written.
    ''' </summary>
    Private Function ObtenerNroComprobante(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerNumeroFactura(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerPagoAnticipos(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerPrefijoArticulo(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTamLetraDetalle(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTamLetraTitulo(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' ObtenerTamañoFuenteGrande and ObtenerTamañoFuentePequeño use ñ in their names, while
    ''' obtenerTamano and obtenerTamanoGrande below do not. The spelling must match exactly for a
    ''' call to bind.
    ''' </summary>
    Private Function ObtenerTamañoFuenteGrande(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function ObtenerTamañoFuentePequeño(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerFuente(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerTamano(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Private Function obtenerTamanoGrande(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class
