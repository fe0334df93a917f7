' Registers one sale as a VeriFactu invoice or ticket: it builds the record, signs it, then either
' submits it or records it as offline, and writes each outcome back to the database. A constructor
' stores the sale id and calls DatosFactura, which loads the sale header and the previous chain
' record for that sale. Enviar then runs CrearFactura or CrearTicket. Each of these gathers the
' issuer, the receiver and two line datasets, derives the QR URL and the SHA-256 chain hash,
' builds the XML, and hands it to Procesa. Procesa saves and signs the XML, stores the QR URL and
' hash trace, optionally prints, and then sends the record and parses the reply, or marks it
' offline. All of these steps share the class fields. The totals, bool_simplificada, nombre_pfx,
' FE_clave_privada and clave_ofus are filled by the Datos* functions, so those functions must run
' before the hash, the QR URL or the certificate check use those fields.
Imports System.Xml
Imports System.IO
Imports System.Text
Imports ComprobacionQR

''' <summary>
''' One instance handles one sale. Its fields are filled step by step and read by later steps, so
''' the public methods depend on the constructor having already called DatosFactura.
''' </summary>
Public Class EnviarFacturaVF_F
    ''' <summary>
    ''' Sale id, concatenated unquoted into every SQL statement in this class, so it must hold a
    ''' numeric id.
    ''' </summary>
    Dim numFactura As String
    ''' <summary>
    ''' Copy of numFactura taken when the record is built. It is appended to the series prefix to
    ''' form the invoice number and is used as the base name of the XML files in Procesa.
    ''' </summary>
    Dim numeroBDFactura As String = "0"
    Dim FE_urlHacienda_Post As String
    Dim FE_Client_id_Hacienda As String = "CLIENT_ID_PLACEHOLDER"
    Dim FE_username_hacienda As String = "USUARIO_PLACEHOLDER"
    Dim FE_password_hacienda As String = "PASSWORD_PLACEHOLDER"
    ''' <summary>
    ''' File name of the signing certificate. DatosEmisor loads it from FE_nombre_pfx, and the
    ''' certificate is looked up under the application's tmp folder.
    ''' </summary>
    Dim nombre_pfx As String
    ''' <summary>
    ''' Key passed with the certificate to FirmaVF and ComunicacionVF. DatosEmisor loads it from the
    ''' id_integrador_veri column.
    ''' </summary>
    Dim FE_clave_privada As String
    ''' <summary>
    ''' Extra series segment read from clave_ofuscacion. When it is not empty it is inserted between
    ''' the series prefix and the sale id.
    ''' </summary>
    Dim clave_ofus As String = ""
    ''' <summary>
    ''' Running sums that DatosProductosNoServicio fills line by line. They start at zero for each
    ''' instance and are only ever added to, so they reflect a single pass over the sale lines.
    ''' </summary>
    Dim impBaseSujetaConIva As Decimal
    Dim impBaseSujetaSinIva As Decimal
    Dim impBaseNoSujetaConIva As Decimal
    Dim impBaseNoSujetaSinIva As Decimal
    Dim impTotalConIva As Decimal
    Dim impTotalSinIva As Decimal
    Dim importeTotalVerifactu As Decimal
    Dim impSumaImporteTotal As Decimal
    Dim impTotalNeto As Decimal
    Dim cuotaTotalVerifactu As Decimal
    Dim impTotalConImpuestos As Decimal
    Dim importeAdicional As Decimal
    ''' <summary>
    ''' True when the sale header marks prices as tax-included. It switches how
    ''' DatosProductosNoServicio derives quantities, line amounts and base buckets.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Dim fecha_factura As Date
    ''' <summary>
    ''' The name suggests a file path, but CrearFactura and CrearTicket set this field to the series
    ''' prefix, which ends in " - ". The sale id is appended to it wherever it is used.
    ''' </summary>
    Dim FE_ruta_xml_factura_firmado_VF As String = "F1"
    Dim cod_tipo_factura As String = "00000000"
    Dim cod_clase_factura As String = "00000000"
    Dim tipoOperacion As String = ""
    Dim fact_elect_lic As String = "0"
    Dim identificacionExtranjero As String = "0"
    Dim numIdEmisor As String = "00000000"
    Dim nombreComercialEmisor As String
    Dim idCliente As Integer
    Dim idReceptor As String = "00000000T"
    Dim codigoReceptor As String
    ''' <summary>
    ''' Application folder with a trailing backslash. Procesa appends "\tmp\" to it to get the
    ''' folder where the XML files are written.
    ''' </summary>
    Dim ruta_base As String = Application.StartupPath & "\"
    ''' <summary>
    ''' True for tickets. It selects the TICKET and ticket_nutricion tables and id_tipo 2 instead of
    ''' VENTA_LINEA, venta_linea_nutricion and id_tipo 1.
    ''' </summary>
    Dim tiket As Boolean = False
    Dim impresora As String
    Dim numCaracteres As Integer
    Dim impresora_cabecera As String
    Dim cambio_save As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim decimales As Integer = 2
    Dim iderminal As String
    Dim impresion_automatica As Boolean = False
    ''' <summary>
    ''' Number of printed copies. ImprimirVeriFactu loops from 1 to this value, so 0 prints nothing.
    ''' </summary>
    Dim tickets As Integer = 1
    ''' <summary>
    ''' Set by DatosReceptor: True when the receiver row has a NIF. It picks "F2" instead of "F1" in
    ''' the hash base string and is passed to the document classes.
    ''' </summary>
    Dim bool_simplificada As Boolean = False
    ''' <summary>
    ''' Highest secuencia already stored for this sale and type, or -1 when no record exists. It is
    ''' written into every status trace as SECUENCIA.
    ''' </summary>
    Dim numFacConsecutivo As Long = -1
    Dim clave_sesion As String = ""
    ''' <summary>
    ''' Hash of the previous record, read from clave_integrador. It stays empty when no earlier
    ''' record exists and chains the new hash to the old one.
    ''' </summary>
    Dim huellaAnterior As String = ""
    Dim numSerieFactura As String = ""
    Dim tabla_facturas_VF As String = "facturas_electronicas_pvarios"
    Dim importeDescuentoCabecera As Double = 0
    ''' <summary>
    ''' Provider id from the sale header, defaulting to "0". CrearFactura and CrearTicket pass it to
    ''' FuncionesComunes.ObtenerVersion to get version_consulta_SII.
    ''' </summary>
    Dim version_veri As String = "0"
    Dim version_consulta_SII As String = ""

    ''' <summary>
    ''' Set True by Procesa when ComunicacionVF reports a server error after the record has been
    ''' marked pending, so a caller can check this field after Enviar.
    ''' </summary>
    Public ErrorServidor As Boolean = False

    ''' <summary>
    ''' Test-server flag from FuncionesComunes.ServidorPruebas. It is passed to both the QR URL
    ''' builder and the sender.
    ''' </summary>
    Dim serv_prueba As Boolean = False

    Dim direccionEmisor As String = ""
    ''' <summary>
    ''' Regime code and indicator that DatosEmisor derives from the usuarioAPI and claveAPI columns.
    ''' Both are passed to FacturaElectronicaVF and TiqueteElectronicoVF.
    ''' </summary>
    Dim codigoRegimenEmisor As String = "00000000"
    Dim indicadorRegimenEmisor As String = "0"
    ''' <summary>
    ''' Original date and time of the sale when stored, otherwise fecha_factura. It is passed to the
    ''' document classes.
    ''' </summary>
    Dim fecha_hora_extra As Date

    ''' <summary>
    ''' QR URL that CrearFactura or CrearTicket builds. Procesa stores it in url_qr on the matching
    ''' record.
    ''' </summary>
    Dim urlQr As String = ""

    ''' <summary>
    ''' SHA-256 chain hash of the new record. It goes into the XML and into the HUELLA trace that
    ''' Procesa writes.
    ''' </summary>
    Dim huellaFactura As String = ""

    ''' <summary>
    ''' Taken from FuncionesComunes.VeriFactuModoOnline. When False, Procesa records the offline
    ''' state instead of sending.
    ''' </summary>
    Dim bool_verifactu_online As Boolean = True

    Dim desgloseOnline As Boolean = False

    ''' <summary>
    ''' Constructor for sending without printing. Principal.bd and Principal.con are shared, so this
    ''' constructor also switches the connection that obtenerNombreBD and the other Principal
    ''' helpers use.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal numero As String, ByVal _esboleta As Boolean)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        numFactura = numero
        tiket = _esboleta
        Principal.tipo_programa = obtenerNombreBD()
        serv_prueba = FuncionesComunes.ServidorPruebas(Principal.bd)
        ' Makes sure the tmp folder exists, because the certificate and the XML files live there.
        If Not System.IO.File.Exists(Application.StartupPath & "/tmp/") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "/tmp/")
        End If
        If Not System.IO.File.Exists(ruta_base) Then
            My.Computer.FileSystem.CreateDirectory(ruta_base)
        End If
        ' Runs last because it needs numFactura and tiket, and because it opens the chain state
        ' that the build steps read.
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Constructor for the point-of-sale flow. It stores the printer settings, copy count and
    ''' auto-print flag that ImprimirVeriFactu uses, and it converts the Long sale number to the
    ''' string numFactura.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal _impresora As String, ByVal _numCaracteres As Integer, ByVal numVenta As Long, ByVal _entrega As String, ByVal _cambio As String, ByVal _secuenciaCorte As String, ByVal _puerto As String, ByVal _numDecimales As Integer, ByVal _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        numFactura = numVenta
        tiket = boleta
        impresora = _impresora
        numCaracteres = _numCaracteres
        cambio_save = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        decimales = _numDecimales
        iderminal = _iderminal

        tickets = _nroCopias
        impresion_automatica = _imprimir

        Principal.tipo_programa = obtenerNombreBD()
        serv_prueba = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not System.IO.File.Exists(Application.StartupPath & "/tmp/") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "/tmp/")
        End If
        If Not System.IO.File.Exists(ruta_base) Then
            My.Computer.FileSystem.CreateDirectory(ruta_base)
        End If
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Returns the database name in upper case: the file name of DataSource up to its first dot.
    ''' E.g. "C:\Datos\Tienda.mdb" gives "TIENDA". With a catalog in the connection string, the
    ''' Database name is used instead. Two specific user ids force "GARRAVIO" and set
    ''' Principal.bdGarravio, which changes how Procesa and DatosReceptor behave.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombre_bd As String = ""
        nombre_bd = Split(System.IO.Path.GetFileName(Principal.con.DataSource), ".")(0)
        If LCase(Principal.con.ConnectionString).Contains("catalog=") Or LCase(Principal.con.ConnectionString).Contains("initial_catalog=") Then
            nombre_bd = Principal.con.Database
            If LCase(Principal.con.ConnectionString).Contains("user id=css2") Or LCase(Principal.con.ConnectionString).Contains("user id=ccl1") Then
                Principal.bdGarravio = True
                nombre_bd = "GARRAVIO"
            End If
        End If
        Return UCase(nombre_bd)
    End Function

    ''' <summary>
    ''' Loads the sale header and the last stored record for the sale. If the header row is missing,
    ''' the date, client and amount fields keep their default values.
    ''' </summary>
    Sub DatosFactura()
        Dim tabla As String = "VENTA_LINEA"
        If tiket Then
            tabla = "TICKET"
        End If
        Dim importeTotalCab As Double = 0
        Dim query As String = "SELECT * FROM " & tabla & " WHERE ID = " & numFactura
        Dim tablatemp As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        If tablatemp.Read Then
            ' IIf evaluates both of its arguments, so a missing column throws even when the value
            ' is not NULL. Only the NULL checks decide the fallbacks here.
            fecha_factura = IIf(IsDBNull(tablatemp.Item("FECHA")), Date.Now, tablatemp.Item("FECHA"))
            ' A NULL client id becomes 0, which DatosReceptor then uses to look up a branch.
            idCliente = IIf(IsDBNull(tablatemp.Item("id_clienteweb_fac")), 0, tablatemp.Item("id_clienteweb_fac"))
            ImpuestoIncluido = IIf(tablatemp.Item("IMPUESTOS_INCLUIDOS") = 0, False, True)
            importeTotalCab = IIf(IsDBNull(tablatemp.Item("importe_total")), 0, tablatemp.Item("importe_total"))
            importeDescuentoCabecera = IIf(IsDBNull(tablatemp.Item("DESCUENTO_CABECERA")), 0, tablatemp.Item("DESCUENTO_CABECERA"))
            version_veri = IIf(IsDBNull(tablatemp.Item("id_proveedor_factura_electronica")), "0", tablatemp.Item("id_proveedor_factura_electronica"))
            importeAdicional = IIf(IsDBNull(tablatemp.Item("importe_adicional")), 0, tablatemp.Item("importe_adicional"))
            ' Falls back to the sale date when no original date and time is stored.
            If IsDBNull(tablatemp.Item("fecha_hora_original")) = False Then
                fecha_hora_extra = tablatemp.Item("FECHA_HORA_ORIGINAL")
            Else
                fecha_hora_extra = fecha_factura
            End If
        End If
        tablatemp.Close()
        ' A positive result means a record already exists for this sale and type. Its series,
        ' session code and hash are reloaded so the new record links to it.
        numFacConsecutivo = obtenerUltimaFactura()
        If numFacConsecutivo > 0 Then

            ' Filters by id_tipo, 1 for invoices and 2 for tickets, so the two kinds never share a
            ' chain lookup.
            query = "SELECT * FROM facturas_electronicas_pvarios WHERE secuencia = " & numFacConsecutivo & " AND id_tipo = " & IIf(Not tiket, 1, 2)
            tablatemp = Principal.bd.ConsultaBD_DataTableReader(query)
            If tablatemp.Read Then
                numSerieFactura = IIf(IsDBNull(tablatemp.Item("secuencial_pvarios")), "", tablatemp.Item("secuencial_pvarios"))
                clave_sesion = IIf(IsDBNull(tablatemp.Item("cod_impuesto_facturae")), "", tablatemp.Item("cod_impuesto_facturae"))
                ' clave_integrador holds the stored hash, which becomes huellaAnterior in the new
                ' hash base string.
                huellaAnterior = IIf(IsDBNull(tablatemp.Item("clave_integrador")), "", tablatemp.Item("clave_integrador"))
            End If
            tablatemp.Close()
        End If


        ' Read once per instance. Procesa later branches on this value.
        bool_verifactu_online = FuncionesComunes.VeriFactuModoOnline(Principal.bd)

    End Sub


#Region "GENERAR FACTURAS-VERIFACTU"
    ''' <summary>
    ''' Reads the company-wide send counter and returns it minus one. Example: a stored 15 gives 14.
    ''' With no EMPRESAS row the start value 1 gives 0.
    ''' </summary>
    Function ObtenerNumFacConsecutivo() As Long
        Dim nroFac As Long = 1
        Dim nombreCampo As String = "num_envios_verifactu"
        Dim tablatemp As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT " & nombreCampo & " AS valor FROM EMPRESAS")
        If tablatemp.Read Then
            nroFac = CLng(tablatemp.Item("valor"))
        End If
        tablatemp.Close()
        nroFac -= 1
        Return nroFac
    End Function

    ''' <summary>
    ''' Returns MAX(secuencia) over the records for this sale and type. Both "no rows" and a NULL
    ''' maximum give -1.
    ''' </summary>
    Function obtenerUltimaFactura() As Long
        Dim nroFac As Long = -1
        Dim tablatemp As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT max(secuencia) as secuencia FROM facturas_electronicas_pvarios " &
                                                                                     "WHERE id_venta = " & numFactura & " AND id_tipo = " & IIf(Not tiket, 1, 2))
        If tablatemp.Read Then
            nroFac = IIf(IsDBNull(tablatemp.Item("secuencia")), -1, tablatemp.Item("secuencia"))
        End If
        tablatemp.Close()
        Return nroFac
    End Function

    ''' <summary>
    ''' Only entry point that picks between the two builders, based on the flag set in the
    ''' constructor.
    ''' </summary>
    Public Sub Enviar()
        If Not tiket Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' The Datos* calls must come first. DatosEmisor sets nombre_pfx, FE_clave_privada and
    ''' clave_ofus. DatosReceptor sets bool_simplificada. DatosProductosNoServicio sets the totals
    ''' that the QR URL and the hash use.
    ''' </summary>
    Public Sub CrearFactura()
        Dim emisor As EmisorPV = DatosEmisor()
        Dim receptor As ReceptorPV = DatosReceptor()
        Dim ds_productos_no_serv As DataSet = DatosProductosNoServicio()
        Dim ds_productos_servicio As DataSet = DatosProductosServicio()
        Dim licenciaESPro As String
        Dim nombreESPro As String
        Dim nombreCampoFirma As String
        Dim cadena_sistema As String

        ' A header discount is added back to the reported total. Example: lines summing to 90 with
        ' a header discount of 10 report 100.
        If importeDescuentoCabecera > 0 Then
            importeTotalVerifactu += importeDescuentoCabecera
        End If

        ' The series string is "BRIRAVIA" plus today as dd-MM-yy plus "VF.xml - ". When clave_ofus
        ' is set, it and " - " are inserted before the sale id. numeroBDFactura is appended where
        ' the string is used, e.g. "BRIRAVIA<dd-MM-yy>VF.xml - 123".
        FE_ruta_xml_factura_firmado_VF = "BRIRAVIA" & DateTime.Now.ToString("dd-MM-yy") & "VF.xml"
        If clave_ofus.Length > 0 Then
            FE_ruta_xml_factura_firmado_VF = FE_ruta_xml_factura_firmado_VF & " - " & clave_ofus & " - "
        Else
            FE_ruta_xml_factura_firmado_VF &= " - "
        End If


        ' The sale id is copied here and appended to the series prefix for the QR URL, the hash
        ' and the file names.
        numeroBDFactura = numFactura
        licenciaESPro = ""
        nombreESPro = ""
        nombreCampoFirma = ""
        version_consulta_SII = FuncionesComunes.ObtenerVersion(Principal.bd, version_veri)
        ' Fills nombreESPro, licenciaESPro and nombreCampoFirma by reference for the current
        ' database type and version.
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, nombreESPro, licenciaESPro, nombreCampoFirma, version_consulta_SII)
        ' Garravio databases move the system string into nombreCampoFirma and pass "0" as
        ' cadena_sistema.
        cadena_sistema = "#\= VERIFACTU \= SALIDA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= ESTADO HUELLA: "
        If Principal.tipo_programa.ToLower.Contains("garravio") Then
            cadena_sistema = "0"
            nombreCampoFirma = "#\= VERIFACTU \= SALIDA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= ESTADO HUELLA: "
        End If
        Dim gqr As New GenerarQr
        ' The QR URL is built from the issuer NIF, the full invoice number (prefix plus sale id),
        ' the invoice date as dd-MM-yyyy, the total, the online flag and the test-server flag.
        urlQr = gqr.GenerarURL(emisor.Identificacion_Numero, FE_ruta_xml_factura_firmado_VF & numeroBDFactura, fecha_factura.ToString("dd-MM-yyyy"), importeTotalVerifactu, bool_verifactu_online, serv_prueba)

        Dim ghCadenaAlta As New GenerarHuella
        ' Hash base from the issuer NIF, invoice number, date, type F2 when bool_simplificada is
        ' True (else F1), tax quota, total, previous hash, and the current time with its UTC
        ' offset. A change to any of these gives a different hash.
        Dim cadenaAlta As String = ghCadenaAlta.GenerarCadenaBaseAlta(emisor.Identificacion_Numero, FE_ruta_xml_factura_firmado_VF & numeroBDFactura, fecha_factura.ToString("dd-MM-yyyy"), IIf(bool_simplificada, "F2", "F1"), cuotaTotalVerifactu, importeTotalVerifactu, huellaAnterior, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
        huellaFactura = ghCadenaAlta.GenerarHuellaSHA256(cadenaAlta)

        ' With a header discount the FacturaElectronicaVF_RE builder is used. Its argument list
        ' has no regime code, indicator or importeAdicional.
        If importeDescuentoCabecera > 0 Then

            Dim fact_elect_RE As New FacturaElectronicaVF_RE(bool_verifactu_online, numeroBDFactura, huellaFactura, emisor, receptor, cadena_sistema, ds_productos_no_serv, ds_productos_servicio, FE_ruta_xml_factura_firmado_VF, impBaseSujetaConIva, impBaseSujetaSinIva, impBaseNoSujetaConIva, impBaseNoSujetaSinIva, impTotalConIva, impTotalSinIva, importeTotalVerifactu, impSumaImporteTotal, impTotalNeto, cuotaTotalVerifactu, impTotalConImpuestos, licenciaESPro, nombreESPro, bool_simplificada, numFacConsecutivo, numSerieFactura, clave_sesion, huellaAnterior, version_consulta_SII, fecha_factura, nombreCampoFirma, fecha_hora_extra)

            Dim xmlVerifactuRE As XmlDocument = fact_elect_RE.CreaXMLFacturaElectronica()

            ' Without the certificate file nothing is signed or sent. The company is marked
            ' pending via PonerEstadoPendienteVeriFactu and the user sees a message.
            Dim ruta_pfx As String = Application.StartupPath & "\tmp\" & nombre_pfx
            If System.IO.File.Exists(ruta_pfx) Then
                Procesa(xmlVerifactuRE)
            Else
                FuncionesComunes.PonerEstadoPendienteVeriFactu(Principal.bd)
                MsgBox("No se encuentra el archivo XML de Verifactu", MsgBoxStyle.OkOnly)
            End If

        Else
            ' Standard invoice builder. It also receives the issuer regime code, the indicator and
            ' importeAdicional.
            Dim fact_elect As New FacturaElectronicaVF(bool_verifactu_online, numeroBDFactura, huellaFactura, emisor, receptor, cadena_sistema, ds_productos_no_serv, ds_productos_servicio, FE_ruta_xml_factura_firmado_VF, impBaseSujetaConIva, impBaseSujetaSinIva, impBaseNoSujetaConIva, impBaseNoSujetaSinIva, impTotalConIva, impTotalSinIva, importeTotalVerifactu, impSumaImporteTotal, impTotalNeto, cuotaTotalVerifactu, impTotalConImpuestos, licenciaESPro, nombreESPro, bool_simplificada, numFacConsecutivo, numSerieFactura, clave_sesion, huellaAnterior, version_consulta_SII, fecha_factura, nombreCampoFirma, codigoRegimenEmisor, indicadorRegimenEmisor, importeAdicional, fecha_hora_extra)

            Dim xmlVerifactu As XmlDocument = fact_elect.CreaXMLFacturaElectronica()

            Dim ruta_pfx As String = Application.StartupPath & "\tmp\" & nombre_pfx
            If System.IO.File.Exists(ruta_pfx) Then
                Procesa(xmlVerifactu)
            Else
                FuncionesComunes.PonerEstadoPendienteVeriFactu(Principal.bd)
                MsgBox("No se encuentra el archivo XML de Verifactu", MsgBoxStyle.OkOnly)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same sequence as CrearFactura, with three differences: the series uses a "TK.xml" suffix,
    ''' TiqueteElectronicoVF always builds the XML, and any exception is shown in a message box
    ''' rather than passed to the caller.
    ''' </summary>
    Public Sub CrearTicket()
        Try

            Dim emisor As EmisorPV = DatosEmisor()
            Dim receptor As ReceptorPV = DatosReceptor()
            Dim ds_productos_no_serv As DataSet = DatosProductosNoServicio()
            Dim ds_productos_servicio As DataSet = DatosProductosServicio()
            Dim licenciaESPro As String
            Dim nombreESPro As String
            Dim nombreCampoFirma As String
            Dim cadena_sistema As String

            ' As for invoices, a header discount is added back to importeTotalVerifactu before the
            ' QR URL and the hash use it.
            If importeDescuentoCabecera > 0 Then
                importeTotalVerifactu += importeDescuentoCabecera
            End If

            FE_ruta_xml_factura_firmado_VF = "BRIRAVIA" & DateTime.Now.ToString("dd-MM-yy") & "TK.xml"
            If clave_ofus.Length > 0 Then
                FE_ruta_xml_factura_firmado_VF = FE_ruta_xml_factura_firmado_VF & " - " & clave_ofus & " - "
            Else
                FE_ruta_xml_factura_firmado_VF &= " - "
            End If

            numeroBDFactura = numFactura
            licenciaESPro = ""
            nombreESPro = ""
            nombreCampoFirma = ""
            version_consulta_SII = FuncionesComunes.ObtenerVersion(Principal.bd, version_veri)
            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, nombreESPro, licenciaESPro, nombreCampoFirma, version_consulta_SII)
            cadena_sistema = "#\= VERIFACTU \= SALIDA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= ESTADO HUELLA: "
            ' Same switch as in CrearFactura: when Principal.tipo_programa contains "garravio",
            ' the system string moves to nombreCampoFirma and cadena_sistema is "0".
            If Principal.tipo_programa.ToLower.Contains("garravio") Then
                cadena_sistema = "0"
                nombreCampoFirma = "#\= VERIFACTU \= SALIDA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= ESTADO HUELLA: "
            End If

            Dim gqr As New GenerarQr
            urlQr = gqr.GenerarURL(emisor.Identificacion_Numero, FE_ruta_xml_factura_firmado_VF & numeroBDFactura, fecha_factura.ToString("dd-MM-yyyy"), importeTotalVerifactu, bool_verifactu_online, serv_prueba)

            Dim ghCadenaAlta As New GenerarHuella
            ' Ticket hash base, built the same way as for invoices. It uses the "TK" series string
            ' and the same F1/F2 choice.
            Dim cadenaAlta As String = ghCadenaAlta.GenerarCadenaBaseAlta(emisor.Identificacion_Numero, FE_ruta_xml_factura_firmado_VF & numeroBDFactura, fecha_factura.ToString("dd-MM-yyyy"), IIf(bool_simplificada, "F2", "F1"), cuotaTotalVerifactu, importeTotalVerifactu, huellaAnterior, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
            huellaFactura = ghCadenaAlta.GenerarHuellaSHA256(cadenaAlta)

            Dim fact_elect As New TiqueteElectronicoVF(bool_verifactu_online, numeroBDFactura, huellaFactura, emisor, receptor, cadena_sistema, ds_productos_no_serv, ds_productos_servicio, FE_ruta_xml_factura_firmado_VF, impBaseSujetaConIva, impBaseSujetaSinIva, impBaseNoSujetaConIva, impBaseNoSujetaSinIva, impTotalConIva, impTotalSinIva, importeTotalVerifactu, impSumaImporteTotal, impTotalNeto, cuotaTotalVerifactu, impTotalConImpuestos, licenciaESPro, nombreESPro, bool_simplificada, numFacConsecutivo, numSerieFactura, clave_sesion, huellaAnterior, version_consulta_SII, fecha_factura, nombreCampoFirma, codigoRegimenEmisor, indicadorRegimenEmisor)
            Dim xmlVerifactu As XmlDocument
            xmlVerifactu = fact_elect.CreaXMLFacturaElectronica()

            ' The ticket follows the same certificate check as the invoice before Procesa runs.
            Dim ruta_pfx As String = Application.StartupPath & "\tmp\" & nombre_pfx
            If System.IO.File.Exists(ruta_pfx) Then
                Procesa(xmlVerifactu)
            Else
                FuncionesComunes.PonerEstadoPendienteVeriFactu(Principal.bd)
                MsgBox("No se encuentra el archivo XML de Verifactu", MsgBoxStyle.OkOnly)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new ImprimirVF_F per copy, passing the sale id and the tiket flag so the printer
    ''' reads the matching record.
    ''' </summary>
    Public Sub ImprimirVeriFactu()
        For t As Integer = 1 To tickets
            Dim imprimir As New ImprimirVF_F(Principal.bd, decimales)
            imprimir.ImprimirVeriFactu(impresora, numCaracteres, numFactura, cambio_save, cambio, secuenciaCorte, puerto, False, False, tiket, False)
        Next
    End Sub

    ''' <summary>
    ''' Saves and signs the XML, then stores the QR URL and hash trace, optionally prints, and
    ''' finally marks the record offline or sends it and records the reply. The EMPRESAS counter
    ''' num_envios_verifactu grows only when the record is marked offline or when a reply document
    ''' comes back.
    ''' </summary>
    Sub Procesa(ByVal xmlFactura As XmlDocument)
        Dim rutaXml_VF As String = ruta_base & "\tmp\"
        Dim nombreSinExt As String = numeroBDFactura

        ' The ticket suffix keeps the files for an invoice and a ticket with the same id apart.
        ' Example: ticket 123 is written as "123 - TICKET.xml".
        If tiket Then
            nombreSinExt &= " - TICKET"
        End If

        Dim xmlDoc As XmlDocument = xmlFactura
        xmlDoc.Save(rutaXml_VF & nombreSinExt & ".xml")

        Dim xmlwriter As XmlTextWriter
        ' Rewrites the same file through XmlTextWriter with UTF-8 without a byte order mark,
        ' replacing the output of the Save above.
        xmlwriter = New XmlTextWriter(rutaXml_VF & nombreSinExt & ".xml", New UTF8Encoding(False))
        xmlDoc.WriteTo(xmlwriter)
        xmlwriter.Close()
        xmlDoc = Nothing

        Dim ruta_pfx As String = Application.StartupPath & "\tmp\" & nombre_pfx
        Dim fact_elect As New FirmaVF

        'y se firma el xml
        fact_elect.FirmaXML_Verifactu(rutaXml_VF & nombreSinExt, ruta_pfx, False, FE_clave_privada)

        Dim xmlFirmado As New XmlDocument
        xmlFirmado.Load(rutaXml_VF & nombreSinExt & "_firmado.xml")

        Dim valida As Boolean = True
        ' Garravio databases force licenciaActiva and write through GrabacionBDSinCambio; others
        ' use GrabacionBD. Single quotes in the URL are doubled for the SQL literal.
        If Principal.bdGarravio Then
            FuncionesComunes.licenciaActiva = True
            Principal.bd.GrabacionBDSinCambio("update facturas_electronicas_pvarios set url_qr = '" & urlQr.Replace("'", "''") & "' WHERE id_venta = " & numFactura & " and id_tipo = " & IIf(Not tiket, 1, 2))
        Else
            Principal.bd.GrabacionBD("update facturas_electronicas_pvarios set url_qr = '" & urlQr.Replace("'", "''") & "' WHERE id_venta = " & numFactura & " and id_tipo = " & IIf(Not tiket, 1, 2))
        End If
        ' The hash trace is a series of segments, each ending in "#". It records the hash, the
        ' series prefix, today's date, the previous hash, today's date again in yyyy-MM-dd form,
        ' and the sequence number.
        Dim cadena_huella2 As String = "#\= VERIFACTU \= ENTRADA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= HUELLA: " & huellaFactura & "#"
        cadena_huella2 &= " \= VERIFACTU \= ENTRADA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= NUMSERIE: " & FE_ruta_xml_factura_firmado_VF & "#"
        cadena_huella2 &= " \= VERIFACTU \= ENTRADA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= FECHA_HORA_HUSO_GEN_REG: " & DateTime.Now.ToString("dd-MM-yyyy") & "#"
        cadena_huella2 &= " \= VERIFACTU \= ENTRADA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= HUELLA_ANTERIOR: " & huellaAnterior & "#"
        cadena_huella2 &= " \= VERIFACTU \= ENTRADA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= FECHA_HORA_HUSO_ANT_REG: " & DateTime.Now.ToString("yyyy-MM-dd") & "#"
        cadena_huella2 &= " \= VERIFACTU \= ENTRADA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= SECUENCIA: " & numFacConsecutivo & "#"

        ' Every status write in this method selects the record by id_venta and id_tipo, so all the
        ' updates land on the same row.
        Dim CadenaTabla As String = "select * from facturas_electronicas_pvarios WHERE id_venta = " & numFactura & " AND id_tipo = " & IIf(Not tiket, 1, 2)

        Principal.bd.Update_BD_Local("facturas_electronicas_pvarios", cadena_huella2, "", False, CadenaTabla, False, "", "", "", -1)

        ' Printing happens before submission, so the ticket is printed whatever the later send
        ' outcome is.
        If impresion_automatica Then
            ImprimirVeriFactu()
        End If

        ' Offline mode: a status naming the VERIFACTU_NO_ONLINE report is written and the send
        ' counter still goes up, but nothing is transmitted.
        If Not bool_verifactu_online Then

            Dim nombreReporte As String = "VERIFACTU_NO_ONLINE.trdp"
            Dim cadenaXml As String = ""
            cadenaXml = "#\= VERIFACTU \= SALIDA HUELLA {AEAT_VERI_FACTU_SERVICIOS} #"
            cadenaXml &= " \= VERIFACTU \= ENTRADA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= SECUENCIA: " & numFacConsecutivo & "#"
            cadenaXml &= " \= VERIFACTU \= SALIDA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= ESTADO HUELLA: " & nombreReporte & "#"
            Dim CadenaTablaOffline As String = "select * from facturas_electronicas_pvarios WHERE id_venta = " & numFactura & " AND id_tipo = " & IIf(Not tiket, 1, 2)
            Principal.bd.Update_BD_Local("facturas_electronicas_pvarios", cadenaXml, "", False, CadenaTablaOffline, False, "", "", "", -1)
            Principal.bd.GrabacionBD("UPDATE EMPRESAS SET num_envios_verifactu = num_envios_verifactu + 1")
        Else

            ' The signed document is passed to the sender as its serialized OuterXml string.
            Dim recepcionPV As New RecepcionPV With {
                .comprobanteXml = xmlFirmado.OuterXml
            }
            xmlFirmado = Nothing

            Dim estadoRechazo As String = ""
            Dim comVerifactu As New ComunicacionVF
            comVerifactu.EnvioDatosWR(ruta_pfx, FE_clave_privada, recepcionPV, serv_prueba, False)
            ' On a server error the company is marked pending and ErrorServidor is set. No status
            ' is written and the counter is not incremented.
            If comVerifactu.errorServ Then
                FuncionesComunes.PonerEstadoPendienteVeriFactu(Principal.bd)
                ErrorServidor = True
            Else

                Dim jsonEnvio As String = ""
                jsonEnvio = comVerifactu.jsonEnvio
                Dim jsonRespuesta As String = ""
                jsonRespuesta = comVerifactu.jsonRespuesta

                ' A reply with no XML document is also treated as pending.
                If Not IsNothing(comVerifactu.xmlRespuesta) Then

                    ' The raw reply is kept next to the request files as "<name>_respuesta.xml".
                    comVerifactu.xmlRespuesta.Save(rutaXml_VF & nombreSinExt & "_respuesta.xml")

                    Dim xmlRespuesta As New XmlDocument
                    xmlRespuesta.LoadXml(comVerifactu.xmlRespuesta.InnerXml)

                    'comprobamos si ha habido rechazo
                    Dim faultstring As String = Nothing
                    Dim faultcode As Integer? = Nothing
                    ' On a SOAP fault the fault text and code go into the status, the reply is
                    ' copied to PDFFirmaAutomatica, the counter goes up, and the method returns
                    ' before any state parsing.
                    If FuncionesComunes.TryGetSoapFault(xmlRespuesta, faultstring, faultcode) Then
                        Dim cadena_error As String = ""
                        cadena_error = "Sistema Seguridad Ejemplo VeriFactu:"
                        cadena_error &= " \= VERIFACTU \= ENTRADA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= SECUENCIA: " & numFacConsecutivo & "#"
                        cadena_error &= " \= VERIFACTU \= SALIDA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= ESTADO HUELLA: " & (faultstring & If(faultcode.HasValue, "(" & faultcode.Value.ToString(), "")).Trim() & "#"
                        Dim CadenaTablaError As String = "select * from facturas_electronicas_pvarios WHERE id_venta = " & numFactura & " AND id_tipo = " & If(Not tiket, 1, 2)
                        Principal.bd.Update_BD_Local("facturas_electronicas_pvarios", cadena_error, "", False, CadenaTablaError, False, "", "", "", -1)
                        If Not System.IO.Directory.Exists(Application.StartupPath & "\PDFFirmaAutomatica\") Then
                            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\PDFFirmaAutomatica\")
                        End If
                        My.Computer.FileSystem.CopyFile(rutaXml_VF & nombreSinExt & "_respuesta.xml", Application.StartupPath & "\PDFFirmaAutomatica\" & nombreSinExt & "_respuesta.xml", True)
                        Principal.bd.GrabacionBD("UPDATE EMPRESAS SET num_envios_verifactu = num_envios_verifactu + 1")
                        Return
                    End If

                    Dim nodeManager As New XmlNamespaceManager(xmlRespuesta.NameTable)
                    ' The reply elements live in the tax agency's RespuestaSuministroInformacion
                    ' namespace, so XPath needs this prefix to match them.
                    nodeManager.AddNamespace("hvg", "https://ws.agenciatributaria.gob.es/RespuestaSuministroInformacion.xsd")

                    Dim node_estado As XmlNode = xmlRespuesta.SelectSingleNode("*//hvg:Estado", nodeManager)
                    Dim EstadoDescripcion As String = ""
                    If Not node_estado Is Nothing Then
                        Dim estado As String = node_estado.InnerText
                        EstadoDescripcion = estado
                    Else
                        EstadoDescripcion = ""
                    End If

                    Dim bd_campo_VF As String = ""
                    bd_campo_VF = "#\= VERIFACTU \= SALIDA HUELLA {AEAT_VERI_FACTU_SERVICIOS} #"
                    bd_campo_VF &= " \= VERIFACTU \= ENTRADA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= SECUENCIA: " & numFacConsecutivo & "#"
                    bd_campo_VF &= " \= VERIFACTU \= SALIDA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= ESTADO HUELLA: " & EstadoDescripcion & "#"

                    Dim CadenaTablafe As String = "select * from facturas_electronicas_pvarios WHERE id_venta = " & numFactura & " AND id_tipo = " & IIf(Not tiket, 1, 2)

                    Principal.bd.Update_BD_Local("facturas_electronicas_pvarios", bd_campo_VF, "", False, CadenaTablafe, False, "", "", "", -1)

                    ' Here the counter goes up once for each reply that reaches state parsing.
                    Principal.bd.GrabacionBD("UPDATE EMPRESAS SET num_envios_verifactu = num_envios_verifactu + 1")

                    ' The CSV is read only when the state is empty or contains "registrofactura",
                    ' compared case-insensitively.
                    If EstadoDescripcion = "" OrElse EstadoDescripcion.ToLower.Contains("registrofactura") Then

                        Dim nodeCSV As XmlNode = xmlRespuesta.SelectSingleNode("*//hvg:CSV", nodeManager)
                        Dim csv_VF As String = ""
                        If Not nodeCSV Is Nothing Then
                            Dim estado As String = nodeCSV.InnerText
                            csv_VF = estado
                        End If

                        If Not System.IO.Directory.Exists(Application.StartupPath & "\PDFFirmaAutomatica\") Then
                            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\PDFFirmaAutomatica\")
                        End If

                        My.Computer.FileSystem.CopyFile(rutaXml_VF & nombreSinExt & "_respuesta.xml", Application.StartupPath & "\PDFFirmaAutomatica\" & nombreSinExt & "_respuesta.xml", True)
                        ' The second status write replaces bd_campo_VF with the state and CSV
                        ' only. It is written to the same row selected by CadenaTablafe.
                        bd_campo_VF = " \= VERIFACTU \= SALIDA HUELLA {AEAT_VERI_FACTU_SERVICIOS} \= ESTADO HUELLA: " & EstadoDescripcion & "(" & csv_VF & "#"

                        If csv_VF.Length > 0 Then
                            Dim motivoPendiente As String = ""
                            Dim csvNumerico As Integer
                            ' A CSV is checked only when it parses as an Integer. Non-numeric CSV
                            ' values skip the pending check.
                            If Integer.TryParse(csv_VF, csvNumerico) AndAlso FuncionesComunes.DebeMarcarPendienteEnvio(csvNumerico, motivoPendiente) Then
                                bd_campo_VF &= "Sistema Seguridad Ejemplo VeriFactu:"
                            End If
                        End If

                        Principal.bd.Update_BD_Local("facturas_electronicas_pvarios", bd_campo_VF, "", False, CadenaTablafe, False, "", "", "", -1)

                    End If

                Else
                    FuncionesComunes.PonerEstadoPendienteVeriFactu(Principal.bd)
                End If

            End If

        End If


    End Sub


#End Region

    ''' <summary>
    ''' Uses FE_username_hacienda and FE_password_hacienda, which DatosEmisor overwrites from
    ''' usuarioAPI and claveAPI. Errors are shown and then rethrown to the caller.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim tH As New TokenHaciendaPV
            tH.GetTokenHacienda(FE_username_hacienda, FE_password_hacienda)
            Return tH.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

#Region "HACIENDA-FACTURAS"

    ''' <summary>
    ''' Reads the first EMPRESAS row into an EmisorPV and copies several of its columns into fields
    ''' that later steps use. With no row it returns Nothing and leaves those fields unchanged.
    ''' </summary>
    Private Function DatosEmisor() As EmisorPV
        Dim emisor As EmisorPV = Nothing
        Dim query As String = "select * from empresas"
        Dim tablatemp As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)

        If tablatemp.Read Then
            emisor = New EmisorPV(
                IIf(IsDBNull(tablatemp.Item("nombre")), "", tablatemp.Item("nombre")),
                IIf(IsDBNull(tablatemp.Item("EMP_NOMCOMERCIAL")), "", tablatemp.Item("EMP_NOMCOMERCIAL")),
                IIf(IsDBNull(tablatemp.Item("EMP_CIF")), "", tablatemp.Item("EMP_CIF")),
                IIf(IsDBNull(tablatemp.Item("identificacion_extranjero")), "", tablatemp.Item("identificacion_extranjero")),
                IIf(IsDBNull(tablatemp.Item("identificacion_n_c")), "", tablatemp.Item("identificacion_n_c")),
                IIf(IsDBNull(tablatemp.Item("EMP_DIRECCION")), "", tablatemp.Item("EMP_DIRECCION")),
                IIf(IsDBNull(tablatemp.Item("clave_ofuscacion")), "", tablatemp.Item("clave_ofuscacion")),
                IIf(IsDBNull(tablatemp.Item("EMP_POBLACION")), "", tablatemp.Item("EMP_POBLACION")),
                IIf(IsDBNull(tablatemp.Item("tipo_nif_id")), "", tablatemp.Item("tipo_nif_id")),
                IIf(IsDBNull(tablatemp.Item("EMP_PROVINCIA")), "", tablatemp.Item("EMP_PROVINCIA"))
            )
            identificacionExtranjero = IIf(IsDBNull(tablatemp.Item("identificacion_extranjero")), "", tablatemp.Item("identificacion_extranjero"))
            numIdEmisor = IIf(IsDBNull(tablatemp.Item("EMP_CIF")), "", tablatemp.Item("EMP_CIF"))
            nombreComercialEmisor = IIf(IsDBNull(tablatemp.Item("EMP_NOMCOMERCIAL")), "", tablatemp.Item("EMP_NOMCOMERCIAL"))
            ' The same usuarioAPI and claveAPI columns fill both the API credentials here and the
            ' regime code and indicator below.
            FE_username_hacienda = IIf(IsDBNull(tablatemp.Item("usuarioAPI")), "", tablatemp.Item("usuarioAPI"))
            FE_password_hacienda = IIf(IsDBNull(tablatemp.Item("claveAPI")), "", tablatemp.Item("claveAPI"))
            nombre_pfx = IIf(IsDBNull(tablatemp.Item("FE_nombre_pfx")), "", tablatemp.Item("FE_nombre_pfx"))
            FE_clave_privada = IIf(IsDBNull(tablatemp.Item("id_integrador_veri")), "", tablatemp.Item("id_integrador_veri"))
            clave_ofus = IIf(IsDBNull(tablatemp.Item("clave_ofuscacion")), "", tablatemp.Item("clave_ofuscacion"))
            direccionEmisor = IIf(IsDBNull(tablatemp.Item("EMP_DIRECCION")), "", tablatemp.Item("EMP_DIRECCION"))
            codigoRegimenEmisor = IIf(IsDBNull(tablatemp.Item("usuarioAPI")), "00000000", tablatemp.Item("usuarioAPI"))
            ' A claveAPI of "1" maps to "S" and anything else to "N". A regime code of "02" or
            ' "03" then forces "S". Example: code "02" with claveAPI "0" ends as "S".
            indicadorRegimenEmisor = IIf(IsDBNull(tablatemp.Item("claveAPI")), "0", tablatemp.Item("claveAPI"))
            If indicadorRegimenEmisor = "1" Then
                indicadorRegimenEmisor = "S"
            Else
                indicadorRegimenEmisor = "N"
            End If
            If codigoRegimenEmisor = "02" Or codigoRegimenEmisor = "03" Then
                indicadorRegimenEmisor = "S"
            End If
        End If
        tablatemp.Close()
        Return emisor
    End Function

    ''' <summary>
    ''' Looks up the branch idCliente joined to its parent client. When no branch matches, for
    ''' example idCliente 0, it returns the generic "CLIENTES VARIOS" receiver and sets
    ''' bool_simplificada to False.
    ''' </summary>
    Private Function DatosReceptor() As ReceptorPV
        Dim receptor As ReceptorPV = Nothing
        Dim query As String = "SELECT *,CL_PV_SUCURSALES.tipo_nif_id,CL_PV_SUCURSALES.direccion FROM CL_PV_SUCURSALES left join CL_PV_CLIENTES " &
            "on CL_PV_SUCURSALES.cliente_padre_id=CL_PV_CLIENTES.ID where CL_PV_SUCURSALES.id = " & idCliente
        Dim tablatemp As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        If tablatemp.Read Then
            idReceptor = IIf(IsDBNull(tablatemp.Item("numero_nif")), "", tablatemp.Item("numero_nif"))
            codigoReceptor = "00000000"
            bool_simplificada = True
            ' An empty NIF falls back to the default id "00000000T" and clears bool_simplificada,
            ' so the hash type becomes F1.
            If idReceptor.Length < 1 Then
                idReceptor = "00000000T"
                bool_simplificada = False
            End If
            ' On Garravio, a branch flagged cliente_generico = 1 is treated as no customer.
            ' idCliente becomes -1 and bool_simplificada False.
            If Principal.bdGarravio Then
                If Not IsDBNull(tablatemp.Item("cliente_generico")) Then
                    If tablatemp.Item("cliente_generico") = 1 Then
                        idCliente = -1
                        bool_simplificada = False
                    End If
                End If
            End If
            Dim es_otro_nacional_inscrito As Boolean = IIf(IsDBNull(tablatemp.Item("otro_nacional_inscrito")), False, tablatemp.Item("otro_nacional_inscrito"))
            Dim Cliente_pv_nombre_receptor As String = IIf(IsDBNull(tablatemp.Item("nombre")), "", tablatemp.Item("nombre"))
            Dim Cliente_pv_codigo_postal As String = IIf(IsDBNull(tablatemp.Item("codigo_postal")), "", tablatemp.Item("codigo_postal"))
            ' The country is always "ES". A NULL document type defaults to "NIF" and a NULL email
            ' to "sin email".
            receptor = New ReceptorPV(Cliente_pv_nombre_receptor.Trim, codigoReceptor, idReceptor, "ES", IIf(IsDBNull(tablatemp.Item("tipo_nif_id")), "NIF", tablatemp.Item("tipo_nif_id")), IIf(IsDBNull(tablatemp.Item("email")), "sin email", tablatemp.Item("email")), IIf(IsDBNull(tablatemp.Item("PROVINCIA")), "", tablatemp.Item("PROVINCIA")), IIf(IsDBNull(tablatemp.Item("POBLACION")), "", tablatemp.Item("POBLACION")), es_otro_nacional_inscrito, Cliente_pv_codigo_postal)
        Else
            bool_simplificada = False
            ' Generic receiver used when no branch row is found. Its code is "07" and its NIF is
            ' the default id.
            receptor = New ReceptorPV("CLIENTES VARIOS", "07", "00000000T", "ES", "NIF", "sin email", "", "", False, "")
        End If
        Return receptor
    End Function


    ''' <summary>
    ''' Looks up the rate percentage for idImpuesto and applies it to the amount. Example: rate 10
    ''' on 50 gives 5. A rate of 0 or a missing rate gives 0.
    ''' </summary>
    Private Function CalcularImporteIva_Descuento(ByVal idImpuesto As Double, ByVal ImporteTotal As Double) As Double
        Dim valorImpuesto As Double = ObtenerValorImpuesto(idImpuesto)
        Dim impuesto As Double = 0
        If valorImpuesto > 0 Then
            impuesto = ImporteTotal * (valorImpuesto / 100)
        End If

        Return impuesto
    End Function

    ''' <summary>
    ''' Builds the "linea" table, one row per sale line numbered from 1. Along the way it adds to
    ''' the base, quota and total fields that the XML, QR URL and hash depend on.
    ''' </summary>
    Private Function DatosProductosNoServicio() As DataSet
        Dim tabla As String = "venta_linea_nutricion"
        If tiket Then
            tabla = "ticket_nutricion"
        End If
        Dim ds As New DataSet
        Dim tbl1 As DataTable = ds.Tables.Add("linea")
        tbl1.Columns.Add("Numero_Linea")
        tbl1.Columns.Add("Tipo_Codigo")
        tbl1.Columns.Add("Codigo")
        tbl1.Columns.Add("precio_unidad")
        tbl1.Columns.Add("Unidad_Medida")
        tbl1.Columns.Add("Detalle")
        tbl1.Columns.Add("Cantidad")
        tbl1.Columns.Add("Monto_Total")
        tbl1.Columns.Add("Importe_Sin_Impuesto")
        tbl1.Columns.Add("Naturaleza_Descuento")
        tbl1.Columns.Add("Monto_Descuento")
        tbl1.Columns.Add("Decimales")
        tbl1.Columns.Add("Codigo_Impuesto")
        tbl1.Columns.Add("Importe_Impuestos")
        tbl1.Columns.Add("Monto_Total_Linea")
        tbl1.Columns.Add("Clave_Regimen")
        Dim contador As Integer = 1
        Dim consulta As String = "SELECT * FROM " & tabla & " WHERE linea_id = " & numFactura
        Dim tablatemp As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While tablatemp.Read
            Dim importeIva As Double = 0
            ' Tax-included amounts come from Principal.ObtenerValorImpuesto, once for the quantity
            ' and once for the initial amount, using the line's tax code.
            Dim importeImpuestos As Double = Principal.ObtenerValorImpuesto(True, CDbl(tablatemp.Item("unidades")), CDbl(tablatemp.Item("cod_impuesto")))
            Dim importeImpuestosInicial As Double = Principal.ObtenerValorImpuesto(True, CDbl(tablatemp.Item("importe_inicial")), CDbl(tablatemp.Item("cod_impuesto")))
            Dim DescripcionLinea As String = IIf(IsDBNull(tablatemp.Item("descripcion")), " - ", tablatemp.Item("descripcion"))
            ' Long descriptions are cut to their first 250 characters. A NULL description becomes
            ' " - ".
            If DescripcionLinea.Length > 250 Then
                DescripcionLinea = DescripcionLinea.Substring(0, 250)
            End If
            Dim row As DataRow = tbl1.NewRow
            row("Numero_Linea") = contador
            row("Tipo_Codigo") = "04"
            row("Codigo") = tablatemp.Item("CUENTA")
            row("precio_unidad") = FormatNumber(tablatemp.Item("precio_unidad"), 8)
            row("Unidad_Medida") = "Unid"
            row("Detalle") = DescripcionLinea
            If ImpuestoIncluido Then
                ' Only with a header discount, extra tax is computed on the line net of discount
                ' and of its stored tax, and added to Monto_Total.
                If importeDescuentoCabecera > 0 Then importeIva = CalcularImporteIva_Descuento(tablatemp.Item("id_impuestos_incluye"), FormatNumber(tablatemp.Item("unidades") * tablatemp.Item("precio_unidad") - tablatemp.Item("importe_descuento") - tablatemp.Item("importe_impuestos"), 2))
                row("Cantidad") = FormatNumber(tablatemp.Item("unidades") - importeImpuestos, 8)
                row("Monto_Total") = FormatNumber(tablatemp.Item("unidades") * tablatemp.Item("precio_unidad") - tablatemp.Item("importe_descuento") + importeIva, 8)
                row("Importe_Sin_Impuesto") = FormatNumber(tablatemp.Item("importe_inicial") - importeImpuestosInicial, 8)
            Else
                ' Tax-exclusive lines compute the same extra tax on the line net of discount,
                ' without subtracting stored tax.
                If importeDescuentoCabecera > 0 Then importeIva = CalcularImporteIva_Descuento(tablatemp.Item("id_impuestos_incluye"), FormatNumber(tablatemp.Item("unidades") * tablatemp.Item("precio_unidad") - tablatemp.Item("importe_descuento"), 2))
                row("Cantidad") = FormatNumber(tablatemp.Item("unidades"), 8)
                row("Monto_Total") = FormatNumber(tablatemp.Item("unidades") * tablatemp.Item("precio_unidad") - tablatemp.Item("importe_descuento") + tablatemp.Item("importe_impuestos") + importeIva, 8)
                row("Importe_Sin_Impuesto") = FormatNumber(tablatemp.Item("importe_inicial"), 8)
            End If
            row("Naturaleza_Descuento") = "Descuento"
            ' Monto_Descuento holds units × price minus the discount, that is, the net line
            ' amount, not the discount itself.
            row("Monto_Descuento") = tablatemp.Item("unidades") * tablatemp.Item("precio_unidad") - tablatemp.Item("importe_descuento")
            row("Decimales") = 2
            row("Codigo_Impuesto") = tablatemp.Item("cod_impuesto")
            row("Importe_Impuestos") = FormatNumber(tablatemp.Item("importe_impuestos"), 2)
            row("Monto_Total_Linea") = IIf(ImpuestoIncluido, tablatemp.Item("unidades") * tablatemp.Item("precio_unidad"), tablatemp.Item("unidades") * tablatemp.Item("precio_unidad") + tablatemp.Item("importe_impuestos"))
            ' Each line's importe_importe goes into one of four buckets, chosen by sujeto = "S"
            ' and by whether id_impuestos_incluye is positive. Tax-exclusive lines also add their
            ' importe_impuestos.
            If ImpuestoIncluido Then
                If tablatemp.Item("sujeto") = "S" Then
                    If tablatemp.Item("id_impuestos_incluye") > 0 Then
                        impBaseSujetaConIva += tablatemp.Item("importe_importe")
                    Else
                        impBaseSujetaSinIva += tablatemp.Item("importe_importe")
                    End If
                Else
                    If tablatemp.Item("id_impuestos_incluye") > 0 Then
                        impBaseNoSujetaConIva += tablatemp.Item("importe_importe")
                    Else
                        impBaseNoSujetaSinIva += tablatemp.Item("importe_importe")
                    End If
                End If
            Else
                If tablatemp.Item("sujeto") = "S" Then
                    If tablatemp.Item("id_impuestos_incluye") > 0 Then
                        impBaseSujetaConIva += tablatemp.Item("importe_importe") + tablatemp.Item("importe_impuestos")
                    Else
                        impBaseSujetaSinIva += tablatemp.Item("importe_importe") + tablatemp.Item("importe_impuestos")
                    End If
                Else
                    If tablatemp.Item("id_impuestos_incluye") > 0 Then
                        impBaseNoSujetaConIva += tablatemp.Item("importe_importe") + tablatemp.Item("importe_impuestos")
                    Else
                        impBaseNoSujetaSinIva += tablatemp.Item("importe_importe") + tablatemp.Item("importe_impuestos")
                    End If
                End If
            End If
            ' Clave_Regimen is 2 for tax code 12, 3 for tax code 14, and 0 for any other code.
            Select Case CDbl(tablatemp.Item("cod_impuesto"))
                Case 12
                    row("Clave_Regimen") = 2
                Case 14
                    row("Clave_Regimen") = 3
                Case Else
                    row("Clave_Regimen") = 0
            End Select
            impSumaImporteTotal += tablatemp.Item("importe_inicial")
            cuotaTotalVerifactu += tablatemp.Item("importe_impuestos")
            tbl1.Rows.Add(row)
            contador += 1
        End While
        tablatemp.Close()
        ' Example: with-tax bases of 100 and without-tax bases of 20 give a total of 120. An
        ' importe_inicial sum of 110 leaves a net of 10, and a quota of 21 makes
        ' impTotalConImpuestos 31.
        impTotalConIva = impBaseSujetaConIva + impBaseNoSujetaConIva
        impTotalSinIva = impBaseNoSujetaSinIva + impBaseSujetaSinIva
        importeTotalVerifactu = impTotalConIva + impTotalSinIva
        impTotalNeto = importeTotalVerifactu - impSumaImporteTotal
        impTotalConImpuestos = impTotalNeto + cuotaTotalVerifactu
        Return ds
    End Function


    ''' <summary>
    ''' Builds the "desglose" table with one row per tax id, by summing tax and initial amounts over
    ''' the sale's lines joined to their header.
    ''' </summary>
    Private Function DatosProductosServicio() As DataSet
        Dim tabla As String = "venta_linea_nutricion"
        Dim tabla_lineas As String = "VENTA_LINEA"
        Dim campo_linea As String = "linea_id"
        If tiket Then
            tabla = "ticket_nutricion"
            tabla_lineas = "TICKET"
        End If
        Dim ds As New DataSet
        Dim tbl1 As DataTable = ds.Tables.Add("desglose")
        tbl1.Columns.Add("Clave_Impuesto")
        tbl1.Columns.Add("Base_Imponible")
        tbl1.Columns.Add("Cuota_Recargo_Equivalencia")
        tbl1.Columns.Add("TipoImpositivo")
        tbl1.Columns.Add("Cuota_Repercutida")
        Dim contador As Integer = 1
        Dim consulta As String = "SELECT * FROM " & tabla & " WHERE linea_id = " & numFactura
        ' Replaces the query above. Because impuestos_incluidos is returned as the constant 1, the
        ' base is always importe_total minus total_impuestos. Example: 121 and 21 give 100.
        consulta = "SELECT " & tabla & ".id_impuestos_incluye AS id_impuesto, SUM(" & tabla & ".importe_impuestos) AS total_impuestos, SUM(importe_inicial) AS importe_total, 1 AS impuestos_incluidos FROM " & tabla & " INNER JOIN " & tabla_lineas & " ON " & tabla & "." & campo_linea & " = " & tabla_lineas & ".ID WHERE " & tabla & "." & campo_linea & " = " & numFactura & " GROUP BY id_impuestos_incluye"
        Dim tablatemp As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While tablatemp.Read
            Dim row As DataRow = tbl1.NewRow
            Dim importeImpuestos As Double = tablatemp.Item("total_impuestos")
            Dim baseImponible As Double
            If tablatemp.Item("impuestos_incluidos") = 0 Then
                baseImponible = tablatemp.Item("importe_total")
            Else
                baseImponible = tablatemp.Item("importe_total") - importeImpuestos
            End If
            row("Clave_Impuesto") = tablatemp.Item("id_impuesto")
            row("Base_Imponible") = FormatNumber(baseImponible, 2)
            row("Cuota_Recargo_Equivalencia") = FormatNumber(importeImpuestos, 2)
            ' The rate and quota columns are filled only when a header discount exists. Example: a
            ' base of 100 at rate 10 gives a quota of 10.00.
            If importeDescuentoCabecera > 0 Then
                Dim porcentaje As Double = ObtenerValorImpuesto(tablatemp.Item("id_impuesto"))
                row("TipoImpositivo") = FormatNumber(porcentaje, 2)
                row("Cuota_Repercutida") = FormatNumber(baseImponible * (porcentaje / 100), 2)
            End If
            tbl1.Rows.Add(row)
            contador += 1
        End While
        tablatemp.Close()

        Return ds
    End Function

    ''' <summary>
    ''' Same grouping as DatosProductosServicio, but it always fills the rate and quota. Example: a
    ''' base of 200 at rate 5 gives a quota of 10.00.
    ''' </summary>
    Private Function DatosDesgloseImpuestos() As DataSet
        Dim tabla As String = "venta_linea_nutricion"
        Dim tabla_lineas As String = "VENTA_LINEA"
        Dim campo_linea As String = "linea_id"
        If tiket Then
            tabla = "ticket_nutricion"
            tabla_lineas = "TICKET"
        End If
        Dim ds As New DataSet
        Dim tbl1 As DataTable = ds.Tables.Add("impuestos")
        tbl1.Columns.Add("TipoImpositivo")
        tbl1.Columns.Add("Cuota_Repercutida")
        Dim contador As Integer = 1
        Dim consulta As String = "SELECT * FROM " & tabla & " WHERE linea_id = " & numFactura
        consulta = "SELECT " & tabla & ".id_impuestos_incluye AS id_impuesto, SUM(" & tabla & ".importe_impuestos) AS total_impuestos, SUM(importe_inicial) AS importe_total, 1 AS impuestos_incluidos FROM " & tabla & " INNER JOIN " & tabla_lineas & " ON " & tabla & "." & campo_linea & " = " & tabla_lineas & ".ID WHERE " & tabla & "." & campo_linea & " = " & numFactura & " GROUP BY id_impuestos_incluye"
        Dim tablatemp As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While tablatemp.Read
            Dim row As DataRow = tbl1.NewRow
            Dim importeImpuestos As Double = tablatemp.Item("total_impuestos")
            Dim baseImponible As Double
            If tablatemp.Item("impuestos_incluidos") = 0 Then
                baseImponible = tablatemp.Item("importe_total")
            Else
                baseImponible = tablatemp.Item("importe_total") - importeImpuestos
            End If
            Dim porcentaje As Double = ObtenerValorImpuesto(tablatemp.Item("id_impuesto"))
            row("TipoImpositivo") = FormatNumber(porcentaje, 2)
            row("Cuota_Repercutida") = FormatNumber(baseImponible * (porcentaje / 100), 2)
            tbl1.Rows.Add(row)
            contador += 1
        End While
        tablatemp.Close()

        Return ds
    End Function

    ''' <summary>
    ''' A Double id converted to text may use a decimal comma, so commas become dots to keep the SQL
    ''' numeric. A missing row or a NULL rate returns 0.
    ''' </summary>
    Private Function ObtenerValorImpuesto(ByVal id As String) As Double
        Dim cont As Double = 0
        Dim consulta As String = "select porc_iva from IMPUESTOS where id = " & id.Replace(",", ".")
        Dim tablatemp As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If tablatemp.Read Then
            cont = IIf(IsDBNull(tablatemp.Item("porc_iva")), 0, tablatemp.Item("PORC_IVA"))
        End If
        tablatemp.Close()
        Return cont
    End Function

    ''' <summary>
    ''' Returns the article's DEPARTAMENTO cut to two characters. It defaults to "04" when the
    ''' article or the value is missing.
    ''' </summary>
    Public Function ObtenerTipoProducto(ByVal cod As Long) As String
        Dim departamento As String = "04"
        Dim consulta As String
        consulta = "SELECT * FROM VENTA_ARTICULOS WHERE ARTICULO_ID = " & cod
        Dim tablatemp As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If tablatemp.Read Then
            departamento = IIf(IsDBNull(tablatemp.Item("DEPARTAMENTO")), "04", tablatemp.Item("DEPARTAMENTO"))
        End If
        tablatemp.Close()
        If departamento.Length > 2 Then
            departamento = departamento.Substring(0, 2)
        End If
        Return departamento
    End Function

    ''' <summary>
    ''' Returns cod_impuesto_facturae cut to two characters, so the default "00000000" comes back as
    ''' "00".
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(ByVal cod As Long) As String
        Dim tipoIVA As String = "00000000"

        Dim consulta As String = "SELECT * FROM VENTA_ARTICULOS WHERE ARTICULO_ID = " & cod
        Dim tablatemp As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If tablatemp.Read Then
            tipoIVA = IIf(IsDBNull(tablatemp.Item("cod_impuesto_facturae")), "00000000", tablatemp.Item("cod_impuesto_facturae"))
        End If
        tablatemp.Close()
        If tipoIVA.Length > 2 Then
            tipoIVA = tipoIVA.Substring(0, 2)
        End If
        Return tipoIVA
    End Function

#End Region


End Class
