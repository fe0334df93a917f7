' Stand-ins for the program's hidden strings and constants: the getters and constant holders that
' the files call with a numeric key, an encoded text or a name, and whose data is not in the
' repository. Each returns the empty value of its type (""); none decodes anything.

Friend Class Alvatec
    ''' <summary>
    ''' The nested classes only add qualification, so the call is written
    ''' Alvatec.Genesis.Funciones.CodigoPrograma. Inside Genesis, the name Funciones binds to this
    ''' nested class rather than to the top-level Funciones, whose rc_leerIni lives elsewhere.
    ''' </summary>
    Public Class Genesis
        Public Class Funciones
            ''' <summary>
            ''' CodigoPrograma takes any number of arguments of any type, including none, and never
            ''' reads them. Neither a missing key nor a Nothing argument can raise an error inside
            ''' it, and every call returns the empty string.
            ''' </summary>
            Public Shared Function CodigoPrograma(ByVal ParamArray valores() As Object) As String
                Return ""
            End Function
        End Class
    End Class
End Class

''' <summary>
''' Ar has the same ParamArray-of-Object shape as the other getters here. The arguments are ignored,
''' so a different count or type of argument changes nothing, and the result is the empty string.
''' </summary>
Friend Class ArrayRec
    Public Shared Function Ar(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

''' <summary>
''' CR is read as a field, with no parentheses, and is fixed when the class is first used. Being
''' ReadOnly rather than Const, it cannot serve where the language demands a constant, such as an
''' attribute argument or an Optional parameter default.
''' </summary>
Friend Class ASCII
    Public Shared ReadOnly CR As String = ""
End Class

Friend Class At
    ''' <summary>
    ''' Base mixes two kinds of member: Erg and Lh are functions called with arguments, while the
    ''' other names are Shared ReadOnly fields read without parentheses. Both kinds yield the empty
    ''' string, but turning a field into a function or the reverse changes every call site.
    ''' </summary>
    Public Class Base
        ''' <summary>
        ''' Erg ignores every argument it receives and returns the empty string, so callers that
        ''' branch on its length or content always take the empty-text path.
        ''' </summary>
        Public Shared Function Erg(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
        Public Shared ReadOnly Fd As String = ""
        Public Shared ReadOnly Hds As String = ""
        Public Shared ReadOnly Imp As String = ""
        ''' <summary>
        ''' Lh behaves like Erg: the ParamArray may be empty or hold Nothing, and because it is
        ''' never indexed, no IndexOutOfRange or null error can come from here.
        ''' </summary>
        Public Shared Function Lh(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
        Public Shared ReadOnly P3h As String = ""
        Public Shared ReadOnly P5h As String = ""
        Public Shared ReadOnly Phs As String = ""
        Public Shared ReadOnly Pre As String = ""
        Public Shared ReadOnly Rse As String = ""
        Public Shared ReadOnly Sg As String = ""
        Public Shared ReadOnly Spd As String = ""
        Public Shared ReadOnly Spm As String = ""
        Public Shared ReadOnly Td As String = ""
        Public Shared ReadOnly Uds As String = ""
    End Class
    ''' <summary>
    ''' Strings holds a single field, reached as At.Strings.Error1006. It is a nested class of At,
    ''' separate from Microsoft.VisualBasic.Strings; inside At, the unqualified name Strings means
    ''' this class.
    ''' </summary>
    Public Class Strings
        Public Shared ReadOnly Error1006 As String = ""
    End Class
    ''' <summary>
    ''' XMLElements keeps each element, prefix and namespace name as a separate Shared ReadOnly
    ''' field. All of them are initialised together when the class is first touched, and none can be
    ''' reassigned outside a Shared constructor.
    ''' </summary>
    Public Class XMLElements
        Public Shared ReadOnly BaseRectificada As String = ""
        Public Shared ReadOnly Cabecera As String = ""
        Public Shared ReadOnly ClaveRegimen As String = ""
        Public Shared ReadOnly CodigoMoneda As String = ""
        Public Shared ReadOnly CodigoTipo As String = ""
        Public Shared ReadOnly CodMonedaEuro As String = ""
        Public Shared ReadOnly Cuerpo As String = ""
        Public Shared ReadOnly CuotaRectificada As String = ""
        Public Shared ReadOnly CuotaTotal As String = ""
        Public Shared ReadOnly DatosEmision As String = ""
        Public Shared ReadOnly DatosFactura As String = ""
        Public Shared ReadOnly Detalle_Cantidad As String = ""
        Public Shared ReadOnly Detalle_Precio_Total As String = ""
        Public Shared ReadOnly Detalle_Precio_Unit As String = ""
        Public Shared ReadOnly DetalleServicio As String = ""
        Public Shared ReadOnly Emisor As String = ""
        Public Shared ReadOnly EmisorAnterior As String = ""
        Public Shared ReadOnly Encabezado As String = ""
        Public Shared ReadOnly Encadenamiento As String = ""
        Public Shared ReadOnly EncadenamientoAnterior As String = ""
        Public Shared ReadOnly EsRegimenSimplificado As String = ""
        Public Shared ReadOnly FacturaElectronica As String = ""
        Public Shared ReadOnly FacturaElectronica_a As String = ""
        Public Shared ReadOnly FechaEmision As String = ""
        Public Shared ReadOnly FechaFacturaAnt As String = ""
        Public Shared ReadOnly FechaFacturaAnterior As String = ""
        Public Shared ReadOnly FechaFacturaRectificada As String = ""
        Public Shared ReadOnly FechaHoraGeneracion As String = ""
        Public Shared ReadOnly Firma As String = ""
        Public Shared ReadOnly HuellaAnterior As String = ""
        Public Shared ReadOnly HusoHorario As String = ""
        Public Shared ReadOnly IdEmisorFactura As String = ""
        Public Shared ReadOnly IdEncabezado As String = ""
        Public Shared ReadOnly Identificacion As String = ""
        Public Shared ReadOnly Identificacion_CodigoPais As String = ""
        Public Shared ReadOnly Identificacion_Id As String = ""
        Public Shared ReadOnly Identificacion_Numero As String = ""
        Public Shared ReadOnly Identificacion_Tipo As String = ""
        Public Shared ReadOnly IdentificacionFactura As String = ""
        Public Shared ReadOnly IdSistema As String = ""
        Public Shared ReadOnly ImporteRectificacion As String = ""
        Public Shared ReadOnly ImporteTotal As String = ""
        Public Shared ReadOnly IndicadorSistemaA As String = ""
        Public Shared ReadOnly IndicadorSistemaB As String = ""
        Public Shared ReadOnly LineaDetalle As String = ""
        Public Shared ReadOnly Nombre As String = ""
        Public Shared ReadOnly NombreEmisor As String = ""
        Public Shared ReadOnly NombreSistema As String = ""
        Public Shared ReadOnly NumeroFacturaElec As String = ""
        Public Shared ReadOnly NumeroInstalacion As String = ""
        Public Shared ReadOnly NumSerieFacturaAnterior As String = ""
        Public Shared ReadOnly NumSerieFacturaRectificada As String = ""
        Public Shared ReadOnly Periodo As String = ""
        Public Shared ReadOnly PrefijoDatos As String = ""
        Public Shared ReadOnly PrefijoFirma As String = ""
        Public Shared ReadOnly PrefijoRaiz As String = ""
        Public Shared ReadOnly PrefijoXSD As String = ""
        Public Shared ReadOnly PrimerRegistro As String = ""
        Public Shared ReadOnly Receptor As String = ""
        Public Shared ReadOnly Receptores As String = ""
        Public Shared ReadOnly Rectificacion_Tipo As String = ""
        Public Shared ReadOnly RefCodigoTipo As String = ""
        Public Shared ReadOnly RefPeriodo As String = ""
        Public Shared ReadOnly RefTipoFactura As String = ""
        Public Shared ReadOnly RegistroAnterior As String = ""
        Public Shared ReadOnly RegistroFactura As String = ""
        ''' <summary>
        ''' SistemaInformatico is one of many fields here that share the empty value, so comparing
        ''' two of these fields for equality cannot tell them apart.
        ''' </summary>
        Public Shared ReadOnly SistemaInformatico As String = ""
        Public Shared ReadOnly TipoFactura As String = ""
        Public Shared ReadOnly Version As String = ""
        Public Shared ReadOnly XmlNameSpace As String = ""
        Public Shared ReadOnly XmlNameSpace_Datos As String = ""
        Public Shared ReadOnly XmlNameSpace_Firma As String = ""
        Public Shared ReadOnly XmlNameSpace_XSD As String = ""
        ''' <summary>
        ''' Xmlns and Xmlns_XSD are ordinary string fields. Nothing in this class joins them with
        ''' the namespace fields above, so any pairing of a prefix with its namespace happens in the
        ''' calling code.
        ''' </summary>
        Public Shared ReadOnly Xmlns As String = ""
        Public Shared ReadOnly Xmlns_XSD As String = ""
    End Class
End Class

''' <summary>
''' The outer class BR holds no members itself. Every name is read through BR.CadenasGenerales,
''' whose fields are all Shared ReadOnly strings set once when the class is first used.
''' </summary>
Friend Class BR
    Public Class CadenasGenerales
        Public Shared ReadOnly Abonado As String = ""
        Public Shared ReadOnly AbonadoDevolucion As String = ""
        Public Shared ReadOnly AbonadoText As String = ""
        Public Shared ReadOnly CODCLIENTE As String = ""
        Public Shared ReadOnly CODIGOCUPON As String = ""
        Public Shared ReadOnly CodigoPostal As String = ""
        Public Shared ReadOnly CP As String = ""
        Public Shared ReadOnly CUENTADESCUENTO As String = ""
        Public Shared ReadOnly DescuentoEnPrecio As String = ""
        Public Shared ReadOnly DevolucionEfectivo As String = ""
        Public Shared ReadOnly DevolucionText As String = ""
        Public Shared ReadOnly DIRECCION As String = ""
        Public Shared ReadOnly DomicilioFiscal As String = ""
        Public Shared ReadOnly FacturadoText As String = ""
        Public Shared ReadOnly FECHA As String = ""
        Public Shared ReadOnly IDPais As String = ""
        Public Shared ReadOnly IDSERIETPV As String = ""
        Public Shared ReadOnly IMPORTEBASE As String = ""
        Public Shared ReadOnly IMPORTEIVA As String = ""
        Public Shared ReadOnly IMPORTETOTALCABECERA As String = ""
        Public Shared ReadOnly IMPORTETOTALLINEA As String = ""
        Public Shared ReadOnly KT10 As String = ""
        Public Shared ReadOnly KT11 As String = ""
        Public Shared ReadOnly KT13 As String = ""
        Public Shared ReadOnly LblCupon As String = ""
        Public Shared ReadOnly LblDescuento As String = ""
        Public Shared ReadOnly Localidad As String = ""
        Public Shared ReadOnly NIFEMPRESA As String = ""
        Public Shared ReadOnly NombreCliente As String = ""
        Public Shared ReadOnly NOMBREPRODUCTO As String = ""
        Public Shared ReadOnly NumeroSerieTPV As String = ""
        Public Shared ReadOnly NUMEROUNIDADESPEDIDAS As String = ""
        Public Shared ReadOnly OBSERVACIONES As String = ""
        Public Shared ReadOnly Pais As String = ""
        Public Shared ReadOnly PlantillaFacturaPDF As String = ""
        Public Shared ReadOnly PlantillasFolder As String = ""
        Public Shared ReadOnly POBLACION As String = ""
        Public Shared ReadOnly PorcentajeIVA As String = ""
        Public Shared ReadOnly PRECIOSINIVA As String = ""
        Public Shared ReadOnly PRECIOSINIVACONDESCUENTO As String = ""
        Public Shared ReadOnly PROVINCIA As String = ""
        Public Shared ReadOnly RectificadaText As String = ""
        Public Shared ReadOnly REFERENCIAPRODUCTO As String = ""
        ''' <summary>
        ''' The SELECT and WHERE fields are plain strings like the rest. Any query text built from
        ''' them is assembled by the callers, and this class does no joining, quoting or parameter
        ''' handling.
        ''' </summary>
        Public Shared ReadOnly SELECT_ALL_FROM As String = ""
        Public Shared ReadOnly SELECT_FROM_SUM As String = ""
        Public Shared ReadOnly SELECT_FROM_SUM_ABONO As String = ""
        Public Shared ReadOnly SELECT_TBAI_FROM_KT11BAIPDF As String = ""
        Public Shared ReadOnly SerieTpv As String = ""
        Public Shared ReadOnly TBAI_ID As String = ""
        Public Shared ReadOnly TBAI_QR As String = ""
        Public Shared ReadOnly Telefono As String = ""
        Public Shared ReadOnly TOTALOPERACION As String = ""
        Public Shared ReadOnly WHERE1 As String = ""
        Public Shared ReadOnly WHERE10KT1011 As String = ""
        Public Shared ReadOnly WHERE11KT1011 As String = ""
        Public Shared ReadOnly WHERE12KT1011 As String = ""
        Public Shared ReadOnly WHERE14 As String = ""
        Public Shared ReadOnly WHERE16 As String = ""
        Public Shared ReadOnly WHERE1A As String = ""
        Public Shared ReadOnly WHERE1KT1011 As String = ""
        Public Shared ReadOnly WHERE2 As String = ""
        Public Shared ReadOnly WHERE2KT1011 As String = ""
        Public Shared ReadOnly WHERE3 As String = ""
        Public Shared ReadOnly WHERE3_KT11ABONO As String = ""
        Public Shared ReadOnly WHERE3KT1011 As String = ""
        Public Shared ReadOnly WHERE4 As String = ""
        Public Shared ReadOnly WHERE4KT1011 As String = ""
        Public Shared ReadOnly WHERE5 As String = ""
        Public Shared ReadOnly WHERE5KT1011 As String = ""
        Public Shared ReadOnly WHERE6 As String = ""
        Public Shared ReadOnly WHERE6KT1011 As String = ""
        Public Shared ReadOnly WHERE7 As String = ""
        Public Shared ReadOnly WHERE7KT1011 As String = ""
        Public Shared ReadOnly WHERE8KT1011 As String = ""
        Public Shared ReadOnly WHERE9KT1011 As String = ""
        Public Shared ReadOnly WHERE_KT11 As String = ""
        Public Shared ReadOnly WHERE_TBAI_KT11ABONO As String = ""
        Public Shared ReadOnly WHEREKT1011 As String = ""
    End Class
End Class

''' <summary>
''' This class holds one function with the same name and ParamArray signature as the one in Cadenas.
''' A call written against either class compiles the same way and returns the empty string.
''' </summary>
Friend Class c8bc10cb5d25b7161c1a6f181b2f5607a
    ''' <summary>
    ''' The method never reads its arguments, so no argument count or value can make it throw, and
    ''' it returns the empty string.
    ''' </summary>
    Public Shared Function c2116125bdef47f9f4bdc5304693b00c1(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

''' <summary>
''' Cadenas groups several getters of one shape, each taking a ParamArray of Object. None of them
''' checks its keys, so an out-of-range or duplicate key produces the same empty result as a valid
''' one.
''' </summary>
Friend Class Cadenas
    ' Also reached as Cadenas.c2116...(n) where a file aliases Cadenas to A.c8bc10...: this class hides the alias.
    Public Shared Function c2116125bdef47f9f4bdc5304693b00c1(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' GTS returns the empty string whatever it is passed, including no arguments at all.
    ''' </summary>
    Public Shared Function GTS(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' Leer ignores its arguments and returns the empty string. It has the same name as
    ''' CadenasProtegidas.Leer but is a separate member, so calls must be qualified with the right
    ''' class.
    ''' </summary>
    Public Shared Function Leer(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' Obtener here returns the empty string for any input. Several other classes also define a
    ''' Shared Obtener, so the class name in front of a call decides which one runs.
    ''' </summary>
    Public Shared Function Obtener(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' Tabla is nested, so its single function is called as Cadenas.Tabla.DcRnd. It is not visible
    ''' as a bare DcRnd outside Cadenas.
    ''' </summary>
    Public Class Tabla
        ''' <summary>
        ''' DcRnd ignores its arguments and returns the empty string. Despite the name, nothing here
        ''' produces varying or random output; repeated calls give the same result.
        ''' </summary>
        Public Shared Function DcRnd(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Texto accepts any arguments and always yields the empty string, so callers formatting its
    ''' result get a zero-length text.
    ''' </summary>
    Public Shared Function Texto(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

''' <summary>
''' CadenasCifradas has a single Obtener, independent of Cadenas.Obtener, TextosCifrados.Obtener and
''' the others with that name. Each returns the empty string on its own.
''' </summary>
Friend Class CadenasCifradas
    Public Shared Function Obtener(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

''' <summary>
''' CadenasProtegidas offers two getters, Leer and Obtener, with the same signature. Neither reads
''' its arguments, and both return the empty string.
''' </summary>
Friend Class CadenasProtegidas
    Public Shared Function Leer(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Public Shared Function Obtener(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class cg
    Public Shared ReadOnly impresoraPdf As String = ""
End Class

''' <summary>
''' claves is all lowercase, but VB names are not case-sensitive, so a reference written as Claves
''' binds to this class as well.
''' </summary>
Friend Class claves
    Public Shared ReadOnly coma As String = ""
    Public Shared ReadOnly Correspondencia As String = ""
    Public Shared ReadOnly definicionImportesTicketBai As String = ""
    Public Shared ReadOnly HistoricoAST As String = ""
    Public Shared ReadOnly HistoricoCliente As String = ""
    Public Shared ReadOnly HistoricoMivolio As String = ""
    Public Shared ReadOnly impuestos As String = ""
    Public Shared ReadOnly LocalAST As String = ""
    Public Shared ReadOnly LocalClientes As String = ""
    Public Shared ReadOnly LocalMivolio As String = ""
    Public Shared ReadOnly LocalOtros As String = ""
    Public Shared ReadOnly punto As String = ""
    Public Shared ReadOnly PVALVATEC As String = ""
    Public Shared ReadOnly PVAST As String = ""
    Public Shared ReadOnly PVCliente As String = ""
    Public Shared ReadOnly PVMivolio As String = ""
End Class

Friend Class CodigosVF
    Public Shared ReadOnly FacturaSinBloque As String = ""
    Public Shared ReadOnly SinIdentificarDestinatario As String = ""
End Class

''' <summary>
''' The Shared ReadOnly fields of comando are not compile-time constants, so they cannot be used to
''' initialise a Const or as an Optional parameter default elsewhere.
''' </summary>
Friend Class comando
    Public Shared ReadOnly Barra_espacio_importe As String = ""
    Public Shared ReadOnly Cambio As String = ""
    Public Shared ReadOnly Campo_Total As String = ""
    Public Shared ReadOnly CampoCambio As String = ""
    Public Shared ReadOnly CampoConcepto As String = ""
    Public Shared ReadOnly CampoConceptoCambio As String = ""
    Public Shared ReadOnly CampoDatos As String = ""
    Public Shared ReadOnly CampoDireccionNTienda As String = ""
    Public Shared ReadOnly CampoFecha As String = ""
    Public Shared ReadOnly CampoHora As String = ""
    Public Shared ReadOnly CampoImporte As String = ""
    Public Shared ReadOnly CampoImpuestoRepercutido As String = ""
    Public Shared ReadOnly CampoLinea As String = ""
    Public Shared ReadOnly CampoNIFTitular As String = ""
    Public Shared ReadOnly CampoNombreTienda As String = ""
    Public Shared ReadOnly CampoNombreTitular As String = ""
    Public Shared ReadOnly CampoNTicket As String = ""
    Public Shared ReadOnly CampoTextoPie As String = ""
    Public Shared ReadOnly Cierre_formas_pago As String = ""
    Public Shared ReadOnly Cliente_text As String = ""
    Public Shared ReadOnly ConcatDenominacionFmtNombreTPagoCambioNombre2 As String = ""
    Public Shared ReadOnly DireccionNGeneral As String = ""
    Public Shared ReadOnly Formas_de_pago_efectivo As String = ""
    Public Shared ReadOnly FormatoHora As String = ""
    Public Shared ReadOnly Gasto_efectivo_estado_100_TPAG_1_NUMREG As String = ""
    Public Shared ReadOnly Gasto_en_efectivo As String = ""
    Public Shared ReadOnly Hr As String = ""
    Public Shared ReadOnly Impuesto_repercutido As String = ""
    Public Shared ReadOnly ModoNegrita As String = ""
    Public Shared ReadOnly NFacturaNGeneral As String = ""
    Public Shared ReadOnly SelectCamposDatosEmpresaTicket As String = ""
    Public Shared ReadOnly SelectDatosClienteTicket As String = ""
    Public Shared ReadOnly SelectDatosNombreThorasTPVIDNombre As String = ""
    Public Shared ReadOnly Sufijo_concepto As String = ""
    Public Shared ReadOnly Tienda_en As String = ""
    Public Shared ReadOnly TotalDenominacionFmT As String = ""
End Class

Friend Class Comunes
    Public Shared ReadOnly PROCESO_TABLE_CLIENTES As String = ""
End Class

''' <summary>
''' The fields sit in the nested class Instance despite its name. They are Shared, so no object is
''' created and they are read as ConsClave31.Instance.BarraBaja and so on.
''' </summary>
Friend Class ConsClave31
    Public Class Instance
        Public Shared ReadOnly BarraBaja As String = ""
        Public Shared ReadOnly Cadena_V As String = ""
        Public Shared ReadOnly ComillaPuntoComa As String = ""
        Public Shared ReadOnly DescripcionDeclaracionVeriFactu As String = ""
        Public Shared ReadOnly DosPuntos As String = ""
        Public Shared ReadOnly Empresa As String = ""
        Public Shared ReadOnly FacturacionSimplificado As String = ""
        Public Shared ReadOnly LikeFacturar As String = ""
        Public Shared ReadOnly LikeFacturarX As String = ""
        Public Shared ReadOnly LikeFxA As String = ""
        Public Shared ReadOnly LikeVeriFactu As String = ""
        Public Shared ReadOnly ReemplazarIdsistema As String = ""
        Public Shared ReadOnly ReemplazarOperador As String = ""
        Public Shared ReadOnly ReemplazarVersion As String = ""
        Public Shared ReadOnly SelectV2 As String = ""
        Public Shared ReadOnly TextoDeclaracionFacturacionSimplificado As String = ""
        Public Shared ReadOnly TextoDeclaracionVeriFactu As String = ""
        Public Shared ReadOnly TextoSustituirDeclaracion As String = ""
        Public Shared ReadOnly VeriFactu As String = ""
        Public Shared ReadOnly Version As String = ""
        Public Shared ReadOnly VersionVF As String = ""
    End Class
End Class

''' <summary>
''' Constantes mixes plain fields, nested classes and one getter. Inside this class, unqualified
''' names resolve to its own members first, which affects the names Xml and vbNewLine below.
''' </summary>
Friend Class Constantes
    Public Shared ReadOnly Contraseña As String = ""
    Public Class Almacen
        Public Shared ReadOnly Tienda As String = ""
    End Class
    Public Shared ReadOnly campo_tabla_config_ticket_text As String = ""
    ''' <summary>
    ''' Carpetas.Xml and Extensiones.Xml are string fields with the same name, told apart only by
    ''' their enclosing class. Writing Xml alone inside Constantes means the nested class Xml
    ''' further down, not either of these fields.
    ''' </summary>
    Public Class Carpetas
        Public Shared ReadOnly Xml As String = ""
    End Class
    Public Shared ReadOnly CONSTANTE_FORMATO_FECHA As String = ""
    Public Shared ReadOnly consultaExpVale As String = ""
    Public Shared ReadOnly consultaTextoCabeceraTicket As String = ""
    Public Shared ReadOnly consultaTextoCambio As String = ""
    Public Shared ReadOnly consultaTextoPieFinal As String = ""
    Public Shared ReadOnly consultaTextoPieFinal2 As String = ""
    Public Shared ReadOnly consultaTextoPieVale1 As String = ""
    Public Shared ReadOnly consultaTextoPieVale2 As String = ""
    Public Shared ReadOnly consultaTextoPieVale3 As String = ""
    Public Shared ReadOnly consultaTextoPieVale4 As String = ""
    Public Shared ReadOnly consultaTextoTotal As String = ""
    Public Shared ReadOnly Contrase As String = ""
    Public Class EstadosFactura
        Public Shared ReadOnly Firmada As String = ""
        Public Shared ReadOnly Rechazada As String = ""
    End Class
    Public Class Extensiones
        Public Shared ReadOnly Xml As String = ""
    End Class
    Public Shared ReadOnly impresoraNoDefinidaEnParametros As String = ""
    Public Shared ReadOnly literalAstericos As String = ""
    Public Shared ReadOnly literalDemo As String = ""
    Public Shared ReadOnly literalIDNoDefinida As String = ""
    Public Shared ReadOnly literalNombreComercioClienteVF As String = ""
    Public Shared ReadOnly literalReprint As String = ""
    Public Shared ReadOnly literalReprintEXP As String = ""
    Public Shared ReadOnly literalreprints_nombrecomercio As String = ""
    Public Shared ReadOnly literalReprints_numEXP As String = ""
    Public Class Mensajes
        Public Shared ReadOnly IntroducirContraseña As String = ""
        Public Shared ReadOnly Informacion As String = ""
        Public Shared ReadOnly IntroducirContrase As String = ""
        Public Shared ReadOnly NoFacturaVeriFact As String = ""
    End Class
    ''' <summary>
    ''' ObtenerCadena ignores every argument and returns the empty string. It is independent of
    ''' RutinasComunes.ObtenerCadena, which has the same shape.
    ''' </summary>
    Public Shared Function ObtenerCadena(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    Public Shared ReadOnly PathFuenteCodigoBarra As String = ""
    Public Shared ReadOnly reprintPrintString As String = ""
    Public Class ResumenLote
        Public Shared ReadOnly NumeroFacturaNoEnviada As String = ""
        Public Shared ReadOnly TextoNoEnviado As String = ""
        Public Shared ReadOnly TextoPlazo As String = ""
        Public Shared ReadOnly TextoRemesa As String = ""
    End Class
    Public Shared ReadOnly StringConsumoCliente As String = ""
    Public Shared ReadOnly StringVenta As String = ""
    Public Class TextoBuscarSerie
        Public Shared ReadOnly Anuladas As String = ""
        Public Shared ReadOnly Rectificativas As String = ""
    End Class
    ''' <summary>
    ''' A field named vbNewLine inside Constantes hides the Microsoft.VisualBasic constant of that
    ''' name for all code written in this class and its nested classes. There, an unqualified
    ''' vbNewLine reads this field instead of a line break.
    ''' </summary>
    Public Shared ReadOnly vbNewLine As String = ""
    ''' <summary>
    ''' Code inside Constantes that names Xml binds to this class. Its three fields are therefore
    ''' read as Constantes.Xml.CodigoError, Constantes.Xml.Namespace and Constantes.Xml.Prefix.
    ''' </summary>
    Public Class Xml
        Public Shared ReadOnly CodigoError As String = ""
        ''' <summary>
        ''' The brackets are needed because Namespace is a VB keyword. Callers can still write
        ''' Constantes.Xml.Namespace after the dot without brackets.
        ''' </summary>
        Public Shared ReadOnly [Namespace] As String = ""
        Public Shared ReadOnly Prefix As String = ""
    End Class
    Public Class XPath
        Public Shared ReadOnly ListaFirmas As String = ""
    End Class
End Class

''' <summary>
''' The name CONSTANTES_JSON is only an identifier. The class holds two ordinary strings and does no
''' JSON parsing or formatting itself.
''' </summary>
Friend Class CONSTANTES_JSON
    Public Shared ReadOnly CAMPO_OBSERVACIONES_FACTURAS As String = ""
    Public Shared ReadOnly TEXTO_PROTECCION_LOPD As String = ""
End Class

Friend Class ConstantesBD
    Public Shared ReadOnly CampoCantidad As String = ""
    Public Shared ReadOnly CampoDescripcionAbreviada As String = ""
    Public Shared ReadOnly CampoDescripcionEmpresa As String = ""
    Public Shared ReadOnly CampoDescripcionEntidad As String = ""
    Public Shared ReadOnly CampoDescripcionVenta As String = ""
    Public Shared ReadOnly CampoDireccion As String = ""
    Public Shared ReadOnly CampoEliminar As String = ""
    Public Shared ReadOnly CampoEmpresa As String = ""
    Public Shared ReadOnly CampoLineamiento As String = ""
    Public Shared ReadOnly CampoSimbolo As String = ""
    Public Shared ReadOnly CampoValor As String = ""
    Public Shared ReadOnly filtroSql_CODIGO As String = ""
    Public Shared ReadOnly filtroSql_CODIGO_EXTERNO As String = ""
    Public Shared ReadOnly filtroSql_CODIGO_INTERNO As String = ""
    Public Shared ReadOnly filtroSql_CODIGO_ORIGINAL As String = ""
    Public Shared ReadOnly filtroSql_CODIGO_REFERENCIA As String = ""
    Public Shared ReadOnly filtroSql_OrdenDescripcion As String = ""
    Public Shared ReadOnly filtroSql_Y_DescripcionLineamiento As String = ""
    Public Shared ReadOnly filtroSql_Y_IndicadorActivo As String = ""
    Public Shared ReadOnly LineaCantidad1DL As String = ""
    Public Shared ReadOnly LineaCantidad2DL As String = ""
    Public Shared ReadOnly RecordatorioTicketOriginal As String = ""
    Public Shared ReadOnly SqlDescripcionFactura As String = ""
    Public Shared ReadOnly sqlDireccion As String = ""
    Public Shared ReadOnly sqlLineamientoFacturaCabecera As String = ""
    Public Shared ReadOnly SqlLineamientoFacturaDetalle1 As String = ""
    Public Shared ReadOnly SqlLineamientoFacturaDetalle2 As String = ""
    Public Shared ReadOnly SqlLineamientoFacturaDetalle3 As String = ""
    Public Shared ReadOnly SqlLineamientoFacturaDetalle4 As String = ""
    Public Shared ReadOnly sqlRazonSocial As String = ""
    Public Shared ReadOnly SqlReporteVentaDesdeTablaDescripcionGeneral As String = ""
End Class

Friend Class ConstantesFE
    Public Shared ReadOnly rutaFuente As String = ""
End Class

''' <summary>
''' Each of these many fields is initialised once, when ConstantesGenerales is first accessed, and
''' all of them hold the same empty value.
''' </summary>
Friend Class ConstantesGenerales
    Public Shared ReadOnly ActualizarDocLoyaltyApp As String = ""
    Public Shared ReadOnly apellidoCliente As String = ""
    Public Shared ReadOnly CadenaVacia As String = ""
    Public Shared ReadOnly calculoIva As String = ""
    Public Shared ReadOnly campoCliente1 As String = ""
    Public Shared ReadOnly campoCliente2 As String = ""
    Public Shared ReadOnly campoCliente3 As String = ""
    Public Shared ReadOnly campoCliente4 As String = ""
    Public Shared ReadOnly campoCuentaBancaria As String = ""
    Public Shared ReadOnly cedulaCliente As String = ""
    Public Shared ReadOnly ciudad As String = ""
    Public Shared ReadOnly ciudadInexistente As String = ""
    Public Shared ReadOnly clienteNA As String = ""
    Public Shared ReadOnly Cod_punto As String = ""
    Public Shared ReadOnly cod_punto2 As String = ""
    Public Shared ReadOnly codigoEstablecimiento As String = ""
    Public Shared ReadOnly codigoPunto As String = ""
    Public Shared ReadOnly columnaCliente1 As String = ""
    Public Shared ReadOnly columnaCliente2 As String = ""
    Public Shared ReadOnly columnaCliente3 As String = ""
    Public Shared ReadOnly columnaCliente4 As String = ""
    Public Shared ReadOnly comprobanteFiscal As String = ""
    Public Shared ReadOnly ConsultaCuentaBancariaParte1 As String = ""
    Public Shared ReadOnly ConsultaCuentaBancariaParte2 As String = ""
    Public Shared ReadOnly ConsultaCuentaBancariaParte3 As String = ""
    Public Shared ReadOnly ConsultaCuentaBancariaParte4 As String = ""
    Public Shared ReadOnly correo As String = ""
    Public Shared ReadOnly CrearDT As String = ""
    Public Shared ReadOnly cuentaBancaria As String = ""
    Public Shared ReadOnly descuento As String = ""
    Public Shared ReadOnly descuentoFinal As String = ""
    Public Shared ReadOnly dir1 As String = ""
    Public Shared ReadOnly direccionCliente As String = ""
    Public Shared ReadOnly direccionDomiclioCliente As String = ""
    Public Shared ReadOnly direccionFiscal As String = ""
    Public Shared ReadOnly emailCliente As String = ""
    Public Shared ReadOnly espacioString As String = ""
    Public Shared ReadOnly etiquetaTelefono As String = ""
    Public Shared ReadOnly fecha As String = ""
    Public Shared ReadOnly fechaHora As String = ""
    Public Shared ReadOnly formaPago As String = ""
    Public Shared ReadOnly GrupoDatosFiscales As String = ""
    Public Shared ReadOnly idcliente As String = ""
    Public Shared ReadOnly imagen As String = ""
    Public Shared ReadOnly inscrito As String = ""
    Public Shared ReadOnly inscritoCliente As String = ""
    Public Shared ReadOnly letraY As String = ""
    Public Shared ReadOnly leyendaIva As String = ""
    Public Shared ReadOnly leyendaPrecioConIva As String = ""
    Public Shared ReadOnly leyendaPrecioSinIva As String = ""
    Public Shared ReadOnly linea2 As String = ""
    Public Shared ReadOnly montoIva As String = ""
    Public Shared ReadOnly nombre As String = ""
    Public Shared ReadOnly nombreGrupoDatosFiscales As String = ""
    Public Shared ReadOnly numeroCuentaBancaria As String = ""
    Public Shared ReadOnly numeroOrden As String = ""
    Public Shared ReadOnly numeroPedido As String = ""
    Public Shared ReadOnly numFactura As String = ""
    Public Shared ReadOnly ObtenerDetalleFactura As String = ""
    Public Shared ReadOnly ObtenerInformacionCliente As String = ""
    Public Shared ReadOnly provincia As String = ""
    Public Shared ReadOnly Punto As String = ""
    Public Shared ReadOnly reporteTicket As String = ""
    Public Shared ReadOnly rucCliente As String = ""
    Public Shared ReadOnly rucComercio As String = ""
    Public Shared ReadOnly rutaLogoPorDefecto As String = ""
    Public Shared ReadOnly sector As String = ""
    Public Shared ReadOnly simboloAmpersand As String = ""
    Public Shared ReadOnly StringDatosEmpresa As String = ""
    Public Shared ReadOnly StringObtenerDatosCabeceraFactura As String = ""
    Public Shared ReadOnly subtotal As String = ""
    Public Shared ReadOnly SubTotal0 As String = ""
    Public Shared ReadOnly SubTotalSinIva As String = ""
    Public Shared ReadOnly telefono1 As String = ""
    Public Shared ReadOnly telefono2 As String = ""
    Public Shared ReadOnly timeLocalFechaFactura As String = ""
    Public Shared ReadOnly total As String = ""
    Public Shared ReadOnly TotalFactura As String = ""
    Public Shared ReadOnly valorIva As String = ""
    Public Shared ReadOnly valTotalIva As String = ""
End Class

Friend Class ConstantesREST
    Public Shared ReadOnly GUADALAJARA As String = ""
End Class

''' <summary>
''' Aplicacion returns the empty string for any arguments, so code that tests its result against a
''' known name never finds a match.
''' </summary>
Friend Class cTransp
    Public Shared Function Aplicacion(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

''' <summary>
''' ObtenerSerie ignores its arguments and returns the empty string, so callers that build a
''' document number from it get no series part.
''' </summary>
Friend Class DatosDGI
    Public Shared Function ObtenerSerie(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

''' <summary>
''' Inside Diccionario, the name Constantes binds to the nested class below rather than the
''' top-level Constantes. Members of the outer class must be qualified fully from code written here.
''' </summary>
Friend Class Diccionario
    Public Class Constantes
        Public Shared ReadOnly AVISO_POR_DEFECTO As String = ""
        Public Shared ReadOnly LEYENDA_DESCUENTO_POR_DEFECTO As String = ""
        Public Shared ReadOnly SEPARADOR_AVISO As String = ""
    End Class
    ''' <summary>
    ''' Fields is a nested class of strings, read as Diccionario.Fields.Descuento and so on. Its
    ''' members are fixed at first use and cannot be assigned.
    ''' </summary>
    Public Class Fields
        Public Shared ReadOnly Descuento As String = ""
        Public Shared ReadOnly FechaHora As String = ""
        Public Shared ReadOnly FechaHoraReal As String = ""
        Public Shared ReadOnly LeyendaEfectivo As String = ""
        Public Shared ReadOnly LeyendaEntidadFinanciera As String = ""
        Public Shared ReadOnly LeyendaFacturaVenta As String = ""
        Public Shared ReadOnly LeyendaNroAvisoVentaMonedaExtr As String = ""
        Public Shared ReadOnly LeyendaPromocion As String = ""
        Public Shared ReadOnly LeyendaSecundaria As String = ""
        Public Shared ReadOnly LeyendaTipo As String = ""
        Public Shared ReadOnly LeyendaTotalVenta As String = ""
        Public Shared ReadOnly LeyendaVentaMonedaExtr As String = ""
        Public Shared ReadOnly LeyendaVentas As String = ""
        Public Shared ReadOnly LineaDescriptiva1 As String = ""
        Public Shared ReadOnly LineaDescriptiva2 As String = ""
        Public Shared ReadOnly LineaDescriptiva3 As String = ""
        Public Shared ReadOnly LineaDescriptiva4 As String = ""
        Public Shared ReadOnly LineaDescriptiva5 As String = ""
        Public Shared ReadOnly LineaDescriptiva6 As String = ""
        Public Shared ReadOnly LineaDescriptiva7 As String = ""
        Public Shared ReadOnly LineaDescriptiva8 As String = ""
        Public Shared ReadOnly Negrita As String = ""
        Public Shared ReadOnly NroAviso As String = ""
        Public Shared ReadOnly NroComprobante As String = ""
        Public Shared ReadOnly TicketeraId As String = ""
        Public Shared ReadOnly TipoFactura As String = ""
    End Class
End Class

''' <summary>
''' DesencriptarMD5 takes any arguments and returns the empty string. No input is examined, so the
''' output does not depend on what is passed.
''' </summary>
Friend Class Encriptacion
    Public Shared Function DesencriptarMD5(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class EntornoActual
    Public Shared ReadOnly BaseDatosGeneral As String = ""
    Public Shared ReadOnly BaseDatosIFCGENERAL As String = ""
    Public Shared ReadOnly NombreServidor As String = ""
    Public Shared ReadOnly NombreServidor2 As String = ""
    Public Shared ReadOnly NombreServidor24 As String = ""
End Class

''' <summary>
''' Despite its name, enum_TipoCorreo is a class and not an Enum. TFinal is a String, so it cannot
''' be used where an integer enum value or a numeric comparison is expected.
''' </summary>
Friend Class enum_TipoCorreo
    Public Shared ReadOnly TFinal As String = ""
End Class

''' <summary>
''' EnumeracionesFE is likewise a class. Its nested EtiquetasXML holds strings only, and no Enum
''' members or numeric values are defined here.
''' </summary>
Friend Class EnumeracionesFE
    Public Class EtiquetasXML
        Public Shared ReadOnly CodigoPais As String = ""
        Public Shared ReadOnly Coma As String = ""
        Public Shared ReadOnly ComaDecimal As String = ""
        Public Shared ReadOnly CP As String = ""
        Public Shared ReadOnly DatosFactura As String = ""
        Public Shared ReadOnly DatosReceptor As String = ""
        Public Shared ReadOnly Desglose As String = ""
        Public Shared ReadOnly DesgloseEntrega As String = ""
        Public Shared ReadOnly DesgloseOperacion As String = ""
        Public Shared ReadOnly DesSubTotalIVA As String = ""
        Public Shared ReadOnly DesSubTotalSinIVA As String = ""
        Public Shared ReadOnly DesTarifaIVA As String = ""
        Public Shared ReadOnly DetalleNoExenta As String = ""
        Public Shared ReadOnly DetalleTransaccio As String = ""
        Public Shared ReadOnly DetLineaNum As String = ""
        Public Shared ReadOnly DetMontoCargo As String = ""
        Public Shared ReadOnly DetMontoTotal As String = ""
        Public Shared ReadOnly DetMontoTotalLinea As String = ""
        Public Shared ReadOnly DetPrecioTotal As String = ""
        Public Shared ReadOnly DocReferencia As String = ""
        Public Shared ReadOnly DocReferenciaValue As String = ""
        Public Shared ReadOnly Emisor As String = ""
        Public Shared ReadOnly Factura As String = ""
        Public Shared ReadOnly Fecha As String = ""
        Public Shared ReadOnly FechaGeneracion As String = ""
        Public Shared ReadOnly FechaGeneracionValue As String = ""
        Public Shared ReadOnly FechaVentaValue As String = ""
        Public Shared ReadOnly FirmaDigital As String = ""
        Public Shared ReadOnly IDFactura As String = ""
        Public Shared ReadOnly InfoLicencia As String = ""
        Public Shared ReadOnly InfoMinistHacienda As String = ""
        Public Shared ReadOnly InfoNombreProg As String = ""
        Public Shared ReadOnly InfoProgramator As String = ""
        Public Shared ReadOnly InfoProgramatorVersion As String = ""
        Public Shared ReadOnly InformacionReferencia As String = ""
        Public Shared ReadOnly InfoSistema As String = ""
        Public Shared ReadOnly ItemData As String = ""
        Public Shared ReadOnly ItemDataDesglose As String = ""
        Public Shared ReadOnly LineaNum As String = ""
        Public Shared ReadOnly LineasDetalle As String = ""
        Public Shared ReadOnly LineasDetalleDesglose As String = ""
        Public Shared ReadOnly MontoCargo As String = ""
        Public Shared ReadOnly MontoTotal As String = ""
        Public Shared ReadOnly MontoTotalLinea As String = ""
        Public Shared ReadOnly NadaCero As String = ""
        Public Shared ReadOnly NoExenta As String = ""
        Public Shared ReadOnly Nombre As String = ""
        Public Shared ReadOnly Numero As String = ""
        Public Shared ReadOnly NumFE As String = ""
        Public Shared ReadOnly NumReceptorExtranjero As String = ""
        Public Shared ReadOnly NumReceptorExtranjero_Tipo As String = ""
        Public Shared ReadOnly PrecioTotal As String = ""
        Public Shared ReadOnly Razon As String = ""
        Public Shared ReadOnly Receptor As String = ""
        Public Shared ReadOnly ReceptorExtranjero As String = ""
        Public Shared ReadOnly RegimenFE As String = ""
        Public Shared ReadOnly RegimenFiscal As String = ""
        Public Shared ReadOnly RegimenIva As String = ""
        Public Shared ReadOnly RegimenSimEq As String = ""
        Public Shared ReadOnly RegimenSimEqDefecto As String = ""
        Public Shared ReadOnly Serie As String = ""
        Public Shared ReadOnly SubTotalIVA As String = ""
        Public Shared ReadOnly SubTotalSinIVA As String = ""
        Public Shared ReadOnly Sujeta As String = ""
        Public Shared ReadOnly Sujetos As String = ""
        Public Shared ReadOnly TablaDesglose As String = ""
        Public Shared ReadOnly TablaDetalle As String = ""
        Public Shared ReadOnly TarifaIVA As String = ""
        Public Shared ReadOnly TipoDoc As String = ""
        Public Shared ReadOnly TipoDocValue As String = ""
        Public Shared ReadOnly TipoFactura As String = ""
        Public Shared ReadOnly TipoFacturaValue As String = ""
        Public Shared ReadOnly TotalGravado As String = ""
        Public Shared ReadOnly Ubicacion As String = ""
        Public Shared ReadOnly ValorTotal As String = ""
        Public Shared ReadOnly xmlns As String = ""
        Public Shared ReadOnly xmlnsvalue As String = ""
    End Class
End Class

''' <summary>
''' EnumIdiomas is a class of two independent string fields, not an Enum. Espa and Español are
''' separate members, and both hold the empty string.
''' </summary>
Friend Class EnumIdiomas
    Public Shared ReadOnly Espa As String = ""
    Public Shared ReadOnly Español As String = ""
End Class

Friend Class F
    Public Shared Function Intf(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class FacturaPV
    Public Shared ReadOnly SIMBOLOGIA_2D As String = ""
    Public Shared ReadOnly SIMBOLOGIA_QR As String = ""
End Class

''' <summary>
''' DesEncriptar sits two levels down and is called as FicherosInternos.cifrado.DesEncriptar.
''' Reglas.DesEncriptar has the same signature but is a different member.
''' </summary>
Friend Class FicherosInternos
    Public Class cifrado
        ''' <summary>
        ''' DesEncriptar ignores its arguments and returns the empty string, so callers get no text
        ''' back from any input.
        ''' </summary>
        Public Shared Function DesEncriptar(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
    End Class
End Class

Friend Class Frame
    Public Shared ReadOnly Prg_direccion_est As String = ""
    Public Shared ReadOnly Prg_Maquina_Registradora As String = ""
    Public Shared ReadOnly Prg_NETCOM As String = ""
    Public Shared ReadOnly Prg_No_Razon_social As String = ""
    Public Shared ReadOnly Prg_Nom_Cajero As String = ""
    Public Shared ReadOnly Prg_NRO_NOTA_VENTA As String = ""
    Public Shared ReadOnly Prg_Nu_DocSerie As String = ""
    Public Shared ReadOnly Prg_Nu_Plazo_Credito_titulo As String = ""
    Public Shared ReadOnly Prg_RegimeAFir_Empresa As String = ""
    Public Shared ReadOnly Prg_Ruc_Cliente As String = ""
    Public Shared ReadOnly Prg_Ruc_Empresa As String = ""
End Class

''' <summary>
''' Inside Alvatec.Genesis, the name Funciones refers to the nested class there, so this top-level
''' class must be named fully from that scope.
''' </summary>
Friend Class Funciones
    ''' <summary>
    ''' rc_leerIni returns the empty string for any arguments, so a caller reading a setting through
    ''' it gets an empty value.
    ''' </summary>
    Public Shared Function rc_leerIni(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class g
    ''' <summary>
    ''' traducirFrase returns the empty string whatever phrase or arguments are passed, so callers
    ''' that display its result show nothing.
    ''' </summary>
    Public Shared Function traducirFrase(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class I18N
    ''' <summary>
    ''' tTicket ignores its arguments and returns the empty string.
    ''' </summary>
    Public Shared Function tTicket(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class Idioma
    Public Shared ReadOnly c21_msgNoImpresora As String = ""
End Class

Friend Class leerTextoInternacionalizacion
    ''' <summary>
    ''' BuscarValor never looks anything up. Every call, with any key, returns the empty string.
    ''' </summary>
    Public Shared Function BuscarValor(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class Literal
    ''' <summary>
    ''' ObtieneLiteral gives the empty string for any input, the same as reading any field of the
    ''' Literales class.
    ''' </summary>
    Public Shared Function ObtieneLiteral(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class Literales
    Public Shared ReadOnly Abono As String = ""
    Public Shared ReadOnly AbonoTicket As String = ""
    Public Shared ReadOnly Albaran As String = ""
    Public Shared ReadOnly Atendido As String = ""
    Public Shared ReadOnly Boleta As String = ""
    Public Shared ReadOnly BotonAyuda_Direccion As String = ""
    Public Shared ReadOnly BotonAyuda_Info1 As String = ""
    Public Shared ReadOnly BotonAyuda_Info2 As String = ""
    Public Shared ReadOnly BotonAyuda_Nombre As String = ""
    Public Shared ReadOnly CabeceraTicket As String = ""
    Public Shared ReadOnly DatosFechaOperacionF As String = ""
    Public Shared ReadOnly DatosNumeroFacturaDV As String = ""
    Public Shared ReadOnly FechaOperacion As String = ""
    Public Shared ReadOnly Integridad As String = ""
    Public Shared ReadOnly ManualFeed As String = ""
    Public Shared ReadOnly PrintXServer_NoCaja As String = ""
    Public Shared ReadOnly PrintXServer_NombreConfigPrintX As String = ""
    Public Shared ReadOnly PrintXTicket_CentrarTexto As String = ""
    Public Shared ReadOnly PrintXTicket_Config As String = ""
    Public Shared ReadOnly PrintXTicket_ConfigFormat As String = ""
    Public Shared ReadOnly PrintXTicket_Detalle As String = ""
    Public Shared ReadOnly PrintXTicket_EntregaCambio As String = ""
    Public Shared ReadOnly PrintXTicket_FechaVenta As String = ""
    Public Shared ReadOnly PrintXTicket_LineaVacia As String = ""
    Public Shared ReadOnly PrintXTicket_NumeroTPV As String = ""
    Public Shared ReadOnly PrintXTicket_NumeroVenta As String = ""
    Public Shared ReadOnly PrintXTicket_Pie As String = ""
    Public Shared ReadOnly PrintXTicket_Separador As String = ""
    Public Shared ReadOnly PrintXTicket_Type As String = ""
    Public Shared ReadOnly Reimprimir As String = ""
    Public Shared ReadOnly SaltoLineaTicket As String = ""
    Public Shared ReadOnly Ticket_Empresa_Razon_Social_PropiedadHorizontal As String = ""
    Public Shared ReadOnly Ticket_Mensaje1 As String = ""
    Public Shared ReadOnly TicketCM As String = ""
End Class

Friend Class ManejoLenguaje
    ''' <summary>
    ''' DatosBase64 does no Base64 work. It ignores its arguments and returns the empty string.
    ''' </summary>
    Public Shared Function DatosBase64(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class mINT_FACT_ELEC
    Public Shared ReadOnly Calles_Fact As String = ""
    Public Shared ReadOnly cComprobante As String = ""
    Public Shared ReadOnly cCondicion As String = ""
    Public Shared ReadOnly cDuplicado As String = ""
    Public Shared ReadOnly cFact As String = ""
    Public Shared ReadOnly cFormatFecha As String = ""
    Public Shared ReadOnly cNumero As String = ""
    Public Shared ReadOnly cPresupuesto As String = ""
    Public Shared ReadOnly cPtoVta As String = ""
    Public Shared ReadOnly cStrComp As String = ""
    Public Shared ReadOnly cTipoComp As String = ""
    Public Shared ReadOnly cVendedorN As String = ""
    Public Shared ReadOnly DescrRsocial As String = ""
    Public Shared ReadOnly DescrTipoIVA As String = ""
    Public Shared ReadOnly Domicilio_Fact As String = ""
    Public Shared ReadOnly Localidad_Fact As String = ""
    Public Shared ReadOnly strEntre As String = ""
    Public Shared ReadOnly strFacturacion As String = ""
    Public Shared ReadOnly strPresupuesto As String = ""
    Public Shared ReadOnly strRemito As String = ""
    Public Shared ReadOnly strRemitoAlt As String = ""
    Public Shared ReadOnly strSepara As String = ""
    Public Shared ReadOnly strSinComprobante As String = ""
End Class

Friend Class mINT_QUERYS
    Public Shared ReadOnly cEmpresaEmisora As String = ""
    Public Shared ReadOnly cTipoComp1 As String = ""
    Public Shared ReadOnly cTipoComp2 As String = ""
    Public Shared ReadOnly cTipoComp3 As String = ""
    Public Shared ReadOnly cTipoComp4 As String = ""
    Public Shared ReadOnly cTipoComp5 As String = ""
    Public Shared ReadOnly cTipoComp6 As String = ""
    Public Shared ReadOnly cTipoComp7 As String = ""
    Public Shared ReadOnly cTipoComp8 As String = ""
    Public Shared ReadOnly cTipoComp9 As String = ""
End Class

Friend Class mod_General
    Public Shared ReadOnly FormatoFechaHoraMin As String = ""
End Class

Friend Class ModuloGeneral
    Public Shared ReadOnly cCOPETAR_FECHAPEDIDOS As String = ""
    Public Shared ReadOnly CODIGO_NEGOCIO_LADRILLO As String = ""
    Public Shared ReadOnly gCadenaFeedVariante As String = ""
    Public Shared ReadOnly gCadenaSaltoLinea As String = ""
    Public Shared ReadOnly NEGOCIO_ANAQUELES As String = ""
    Public Shared ReadOnly ORDEN_VENTA_REST_ As String = ""
    Public Shared ReadOnly SQL_ComandaCocina_CAB As String = ""
End Class

Friend Class ModuloIdiomas
    ''' <summary>
    ''' DevuelveTextoTraducido returns the empty string for every argument list, including an empty
    ''' one.
    ''' </summary>
    Public Shared Function DevuelveTextoTraducido(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class oPv
    Public Shared ReadOnly Tr_Td_TD01 As String = ""
    Public Shared ReadOnly Tr_Td_TD13 As String = ""
    Public Shared ReadOnly Tr_Ts_TS01 As String = ""
    Public Shared ReadOnly Tr_Ts_TS22 As String = ""
End Class

Friend Class Publicos
    Public Shared ReadOnly modo_cliente As String = ""
    Public Shared ReadOnly modo_clienteInst As String = ""
    Public Shared ReadOnly modo_clienteWeb As String = ""
    Public Shared ReadOnly modo_servidor As String = ""
    Public Shared ReadOnly modo_servidorInst As String = ""
    Public Shared ReadOnly modo_servidorWeb As String = ""
    Public Shared ReadOnly preBD_Guion As String = ""
End Class

Friend Class Reglas
    ''' <summary>
    ''' Reglas.DesEncriptar returns the empty string without reading its arguments. It is separate
    ''' from FicherosInternos.cifrado.DesEncriptar despite the shared name.
    ''' </summary>
    Public Shared Function DesEncriptar(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class Robotic
    ''' <summary>
    ''' CalculaCadena computes nothing from its arguments and returns the empty string on every
    ''' call.
    ''' </summary>
    Public Shared Function CalculaCadena(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class RutasReportes
    Public Shared ReadOnly Presupuestos As String = ""
    Public Shared ReadOnly Ventas_Domicilio As String = ""
End Class

Friend Class RutinasComunes
    ''' <summary>
    ''' RutinasComunes.ObtenerCadena returns the empty string. It shares its name with
    ''' Constantes.ObtenerCadena but is resolved by the class written before it.
    ''' </summary>
    Public Shared Function ObtenerCadena(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class S
    Public Class R
        Public Shared ReadOnly _CLIENTE As String = ""
        Public Shared ReadOnly _CP As String = ""
        Public Shared ReadOnly _DIRECCION As String = ""
        Public Shared ReadOnly _DOCUMENTO As String = ""
        Public Shared ReadOnly _POBLACION As String = ""
        Public Shared ReadOnly _RecibidoPor As String = ""
        Public Shared ReadOnly _TELEFONO As String = ""
        Public Shared ReadOnly _WEBCLIENTE As String = ""
    End Class
    ''' <summary>
    ''' Every field here starts with an underscore, which VB accepts because letters follow it. Each
    ''' is read through its enclosing classes.
    ''' </summary>
    Public Class TXT
        Public Shared ReadOnly _Cliente As String = ""
        Public Shared ReadOnly _ClienteGeneral As String = ""
        Public Shared ReadOnly _Direccion As String = ""
        Public Shared ReadOnly _Fecha As String = ""
        Public Shared ReadOnly _GetUltimomsgBlsaPlst As String = ""
        Public Shared ReadOnly _Mensaje As String = ""
        Public Shared ReadOnly _NumVentaWEB As String = ""
        Public Shared ReadOnly _Poblacion As String = ""
        Public Shared ReadOnly _Telefono As String = ""
    End Class
End Class

''' <summary>
''' SentenciasBD pairs the getter DameSentencia with the nested class EnumSent. The getter returns
''' the empty string no matter which EnumSent value or other argument is passed.
''' </summary>
Friend Class SentenciasBD
    ''' <summary>
    ''' DameSentencia never reads valores, so passing a field from EnumSent, another string or
    ''' nothing at all gives the same empty result.
    ''' </summary>
    Public Shared Function DameSentencia(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
    ''' <summary>
    ''' EnumSent is a class of String fields, not an Enum. Its members cannot be converted to or
    ''' compared with integers as enum values could.
    ''' </summary>
    Public Class EnumSent
        Public Shared ReadOnly se_dameInfoEmpresaTextoProteccionDatos As String = ""
        Public Shared ReadOnly se_dameInfoTextoProteccionDatos As String = ""
        Public Shared ReadOnly se_dameObservacionesFactura As String = ""
        Public Shared ReadOnly se_DameOserFactura As String = ""
    End Class
End Class

Friend Class SIP
    Public Class DatosSistema
        Public Class Mensajes
            ''' <summary>
            ''' Mensaje is reached through three nested classes as
            ''' SIP.DatosSistema.Mensajes.Mensaje. It ignores its arguments and returns the empty
            ''' string.
            ''' </summary>
            Public Shared Function Mensaje(ByVal ParamArray valores() As Object) As String
                Return ""
            End Function
        End Class
    End Class
End Class

Friend Class SqlConstantes
    Public Shared ReadOnly SQL_Obtener_Serie_Fecha As String = ""
    Public Shared ReadOnly SQL_TP_comprobante As String = ""
End Class

Friend Class Struc_Detalle_Abono
    Public Shared ReadOnly Cantidad As String = ""
    Public Shared ReadOnly Codigo As String = ""
    Public Shared ReadOnly Codigo_Alternativo As String = ""
    Public Shared ReadOnly Codigo_SII_Otra_Moneda As String = ""
    Public Shared ReadOnly Descripcion As String = ""
    Public Shared ReadOnly Folio_Docto_Ext As String = ""
    Public Shared ReadOnly Indicador_Bien_Servicio As String = ""
    Public Shared ReadOnly Item As String = ""
    Public Shared ReadOnly Motivo_Exencion As String = ""
    Public Shared ReadOnly NombreTabla As String = ""
    Public Shared ReadOnly Precio_Neto_Unitario As String = ""
    Public Shared ReadOnly Tipo_Docto_Ext As String = ""
    Public Shared ReadOnly Tipo_Producto As String = ""
    Public Shared ReadOnly Unidad_Medida As String = ""
    Public Shared ReadOnly Valor_IVA As String = ""
    Public Shared ReadOnly Valor_Neto As String = ""
    Public Shared ReadOnly Valor_Total As String = ""
End Class

Friend Class TablasBDFacturacionElectronica
    Public Shared ReadOnly DescripcionGeneral As String = ""
End Class

''' <summary>
''' Textos combines an instance indexer with Shared getters. Textos(n) needs an object of this
''' class, while Textos.Obtener and Textos.Cadenas.Obtener are called on the type itself.
''' </summary>
Friend Class Textos
    ' Imprimir_F also reads these texts as Textos(n), through an instance.
    Default Public ReadOnly Property Item(ByVal clave As Integer) As String
        Get
            ' The key clave is never read, so any Integer, whether negative, zero or beyond any
            ' table size, yields the empty string without a range error.
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Inside Textos, the name Cadenas resolves to this nested class ahead of the top-level
    ''' Cadenas. Code added here that means the outer class must name it fully.
    ''' </summary>
    Public Class Cadenas
        ''' <summary>
        ''' This Obtener returns the empty string for any arguments, as does the outer
        ''' Textos.Obtener.
        ''' </summary>
        Public Shared Function Obtener(ByVal ParamArray valores() As Object) As String
            Return ""
        End Function
    End Class
    ''' <summary>
    ''' Textos.Obtener is Shared and can be called without the instance that the default Item
    ''' property requires. It still returns the empty string.
    ''' </summary>
    Public Shared Function Obtener(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class TextosCifrados
    ''' <summary>
    ''' TextosCifrados.Obtener accepts any argument list and returns the empty string.
    ''' </summary>
    Public Shared Function Obtener(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class TextosSistema
    ''' <summary>
    ''' NombreSistema returns the empty string, so text built around it gets no system name from
    ''' here.
    ''' </summary>
    Public Shared Function NombreSistema(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

Friend Class TitulosListados
    Public Shared ReadOnly Texto164 As String = ""
    Public Shared ReadOnly Texto26 As String = ""
    Public Shared ReadOnly Texto30 As String = ""
    Public Shared ReadOnly Texto31 As String = ""
    Public Shared ReadOnly Texto32 As String = ""
    Public Shared ReadOnly Texto41 As String = ""
    Public Shared ReadOnly Texto44 As String = ""
    Public Shared ReadOnly Texto46 As String = ""
    Public Shared ReadOnly Texto47 As String = ""
    Public Shared ReadOnly Texto48 As String = ""
    Public Shared ReadOnly Texto50 As String = ""
    Public Shared ReadOnly Texto52 As String = ""
    Public Shared ReadOnly Texto53 As String = ""
    Public Shared ReadOnly Texto54 As String = ""
    Public Shared ReadOnly Texto55 As String = ""
End Class

Friend Class tls
    Public Shared ReadOnly HtmlTagCorteTicket As String = ""
    Public Shared ReadOnly HtmlTagRegleta As String = ""
    Public Shared ReadOnly HtmlTagRetornoCarro As String = ""
End Class

Friend Class TradNet
    Public Class Traduccion
        Public Class TraduccionNet
            ''' <summary>
            ''' obtenerTraduccion is reached through three nested class levels. It ignores every
            ''' argument and returns the empty string.
            ''' </summary>
            Public Shared Function obtenerTraduccion(ByVal ParamArray valores() As Object) As String
                Return ""
            End Function
        End Class
    End Class
End Class

''' <summary>
''' Inside tratarmensaje, the name Textos means this function, which hides the class Textos. Code
''' here that needs that class must qualify it fully.
''' </summary>
Friend Class tratarmensaje
    ''' <summary>
    ''' Textos is a Shared function and is called with parentheses, as tratarmensaje.Textos(...). It
    ''' returns the empty string for any arguments.
    ''' </summary>
    Public Shared Function Textos(ByVal ParamArray valores() As Object) As String
        Return ""
    End Function
End Class

''' <summary>
''' Inside UtilidadesFacElectronica, the fields N and S hide any type of the same name, so the
''' top-level class S must be qualified fully from code written here.
''' </summary>
Friend Class UtilidadesFacElectronica
    Public Shared ReadOnly BARRA_INVERTIDA As String = ""
    Public Shared ReadOnly CLIENTE_GENERICO_WR As String = ""
    Public Shared ReadOnly CODIGO_RECARGO_ADUANERO As String = ""
    Public Shared ReadOnly DIRECTORIO_PLANTILLAS As String = ""
    Public Shared ReadOnly DIRECTORIO_TBAI As String = ""
    Public Shared ReadOnly EXTENSION_XML As String = ""
    Public Shared ReadOnly FORMATO_FECHA_CARPETA_DOCUMENTOS As String = ""
    Public Shared ReadOnly FORMATO_IMPORTE_FACTURA_LINEA_NEO As String = ""
    Public Shared ReadOnly GetDirectorioFacturas As String = ""
    Public Shared ReadOnly INSERT_BBDD_TBAI_COD As String = ""
    Public Shared ReadOnly LITERAL_DOS_SN As String = ""
    Public Shared ReadOnly LITERAL_VALOR_TBAI_VALIDO As String = ""
    Public Shared ReadOnly N As String = ""
    Public Shared ReadOnly NOMBRE_FICHERO_FACTURA_ELECTRONICA_XML As String = ""
    Public Shared ReadOnly NOMBRE_FICHERO_TICKET_ELECTRONICO_XML As String = ""
    Public Shared ReadOnly S As String = ""
    Public Shared ReadOnly SEPARADOR_NUMERO_VENTA_RECTIFICATIVA As String = ""
    Public Shared ReadOnly SERIE_BLANCO As String = ""
    Public Shared ReadOnly SIMPLE_COMILLA_SQL As String = ""
    Public Shared ReadOnly SQL_SELECT_TIPOPRODUCTO_ARTICULOS As String = ""
    Public Shared ReadOnly SUFIJO_RESPUESTA_TELETRABAJO_XML As String = ""
    Public Shared ReadOnly TABLA_VENTA As String = ""
    Public Shared ReadOnly TBaiXML As String = ""
    Public Shared ReadOnly TIPO_PRODUCTO_NO_ESPECIFICADO As String = ""
End Class

Friend Class ValorParametroFAB
    Public Shared ReadOnly RenglonesAntesDeCorte As String = ""
End Class

Friend Class VARIABLES
    Public Shared ReadOnly SERIES_ALTAS As String = ""
    Public Shared ReadOnly SERIES_ANULACIONES As String = ""
    Public Shared ReadOnly SERIES_MODIFICACIONES As String = ""
End Class

Friend Class VariablesGlobales
    Public Shared ReadOnly c_brandID As String = ""
End Class

''' <summary>
''' vehiculo is lowercase, but VB is not case-sensitive, so a reference written as Vehiculo binds to
''' this class and its string fields as well.
''' </summary>
Friend Class vehiculo
    Public Shared ReadOnly AnoVehiculo As String = ""
    Public Shared ReadOnly CilindradaVehiculo As String = ""
    Public Shared ReadOnly LogoVehiculo As String = ""
    Public Shared ReadOnly MarcaVehiculo As String = ""
    Public Shared ReadOnly MatriculaVehiculo As String = ""
    Public Shared ReadOnly ModeloVehiculo As String = ""
    Public Shared ReadOnly NombreVehiculo As String = ""
    Public Shared ReadOnly VersionVehiculo As String = ""
    Public Shared ReadOnly VINVehiculo As String = ""
End Class

