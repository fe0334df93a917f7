' Builds, signs, sends and records the cancellation of a stored sale as an electronic invoice
' record, for either a regular invoice or a ticket ("boleta"). Both constructors set the shared
' Principal connection, create the output folders and call DatosFactura to load the sale's date,
' tax type and stored status, fingerprint and tax values. Enviar then chooses CrearFactura or
' CrearTicket. Each loads the issuer through CargarEmisor, builds the identifier and a SHA-256
' chain value, has an XML document produced and hands it to Procesa. Procesa saves, signs and
' sends it, parses the reply and writes the outcome back to TicketBai_Facturas.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class SubsanacionAnulacionVF_T
    ''' <summary>
    ''' Sale number kept as text and concatenated straight into every SQL WHERE clause and into the
    ''' output file names.
    ''' </summary>
    Private _numVenta As String
    Private _numFactura As String = "B-00000000"
    Private _razonEmpresa As String
    Private _certPassword As String = "<CERT_PASSWORD>"
    Private _idCertificado As String = "<ID_CERTIFICADO>"
    Private _certPasswordToken As String = "00000000T CERTIFICADO EJEMPLO 0000000000000.pfx"
    Private _certNombre As String
    Private _certpasswordcontra As String
    Private _baseImponible As Decimal
    Private _baseImpExenta As Decimal
    Private _baseImpNoSujeta As Decimal
    Private _baseImpNoSujetaExenta As Decimal
    Private _totalBaseImponible As Decimal
    Private _totalBaseExenta As Decimal
    Private _totalFactura As Decimal
    Private _totalDescuentos As Decimal
    Private _totalNeto As Decimal
    Private _totalIVARepercutido As Decimal
    Private _totalConImpuestos As Decimal
    Public ImpuestoIncluido As Boolean
    Private _fechaFactura As Date
    Private _identificador As String = "Factura Electrónica"
    Private _tipoImpuesto As String = "T1"
    Private _impuestoDefecto As String = "T1"
    Private _estadoImpuesto As String = ""
    Private _tipoFacturaOriginal As String = "F"
    Private _provinciaEmisor As String = "F"
    Private _municipioEmisor As String = "Desconocido"
    Private _nombreEstablecimiento As String
    Private _agenciaOrigen As Integer
    Private _nifReceptor As String = "B00000000"
    Private _codigoReceptor As String
    ''' <summary>
    ''' Root output folder, resolved once per instance from the executable's folder; Procesa writes
    ''' into its Certificados subfolder.
    ''' </summary>
    Private _carpetaFacturas As String = Application.StartupPath & "\FacturasVF"
    ''' <summary>
    ''' Selects the ticket tables (FacRestHistBoletas, TBai_FacRestHistBoletas), TicketBai_Facturas
    ''' row id 2 and the CrearTicket path instead of the invoice ones.
    ''' </summary>
    Private _esboleta As Boolean = False
    Private _nombreImpresora As String
    Private _numCaracteres As Integer
    Private _observaciones As String
    Private _entrega As String
    Private _cambio As String
    Private _puerto As String
    Private _secuenciaCorte As String
    Private _numDecimales As Integer = 2
    Private _idTerminal As String
    Private _imprimirTicket As Boolean = False
    Private _nroCopias As Integer = 1
    Private _conReceptor As Boolean = False
    Private _ventaActual As Long = -1
    Private _impuestoFactura As String = ""
    Private _encadenamientoAnterior As String = ""
    Private _estadoFactura As String = ""
    Private _NumeroFacturaRectificada As String
    Private _TipoFactura As String = "F"
    Private _version_programa_text As String = ""
    Private _envio_serv_pruebas As Boolean = False
    Private _numeroEmisor As String = ""
    Private _huellaFactura As String = ""
    Private _Encadenamiento As String = ""
    ''' <summary>
    ''' SHA-256 value computed in CrearFactura or CrearTicket and written by Procesa into both
    ''' DatosAuxiliares01 and DatosAuxiliares02.
    ''' </summary>
    Private _EncadenamientoHuella01 As String = ""

    ''' <summary>
    ''' The numero text must parse as a whole number with invariant culture, so "123" is accepted
    ''' and "12a" or "" throw ArgumentException before any field or shared state is touched.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean)
        ' Principal.bd and Principal.con are shared and replaced here, so every later query in
        ' this class, and anything else using Principal, runs on this connection.
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        Dim numeroVenta As Long
        If Not Long.TryParse(numero, NumberStyles.Integer, CultureInfo.InvariantCulture, numeroVenta) Then
            Throw New ArgumentException("Número de venta no válido.", "numero")
        End If

        _numVenta = numero
        Me._esboleta = _esboleta

        ' The program type must be set before CrearFactura or CrearTicket, which pass it to
        ' ObtenerLicenciaProgramaVeriFactu.
        Principal.tipo_programa = obtenerNombreBD()
        _envio_serv_pruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        ' Creates the output folders at construction so Procesa can write files without checking
        ' for them.
        If Not System.IO.File.Exists(Application.StartupPath & "\FacRectificadas") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\FacRectificadas")

        If Not System.IO.File.Exists(_carpetaFacturas) Then My.Computer.FileSystem.CreateDirectory(_carpetaFacturas)

        ' Loads the sale data last, after _esboleta is set, because that flag chooses the tables
        ' DatosFactura reads.
        DatosFactura()
    End Sub
    'Constructor Servicios
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        ' The Long sale number is converted to text here, so the same string form is used in SQL
        ' and file names.
        _numVenta = numVenta
        _esboleta = boleta
        _nombreImpresora = _impresora
        Me._numCaracteres = _numCaracteres
        Me._entrega = _entrega
        Me._cambio = _cambio
        Me._secuenciaCorte = _secuenciaCorte
        Me._puerto = _puerto
        Me._numDecimales = _numDecimales
        _idTerminal = _iderminal
        Me._nroCopias = _nroCopias

        _imprimirTicket = True

        Principal.tipo_programa = obtenerNombreBD()
        _envio_serv_pruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        If Not System.IO.File.Exists(Application.StartupPath & "\FacRectificadas") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\FacRectificadas")

        If Not System.IO.File.Exists(_carpetaFacturas) Then My.Computer.FileSystem.CreateDirectory(_carpetaFacturas)

        DatosFactura()

    End Sub

    ''' <summary>
    ''' Takes the data source file name up to its first dot and upper-cases it, so a data source of
    ''' C:\Datos\Caja.sdf gives "CAJA"; when the connection string contains "rtpos" or "hostess" in
    ''' any letter case, the Database property is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim retorno As String = ""
        retorno = Split(System.IO.Path.GetFileName(Principal.con.DataSource), ".")(0)
        'Obtengo el nombre de la base de datos Micros
        If (LCase(Principal.con.ConnectionString).Contains("rtpos")) Or (LCase(Principal.con.ConnectionString).Contains("hostess")) Then
            retorno = Principal.con.Database
        End If
        Return UCase(retorno)
    End Function

    ''' <summary>
    ''' Reads the sale header and then its electronic invoice record; if either query returns no
    ''' row, the matching fields keep their defaults (today's date is used only when TBai_Fecha is
    ''' null).
    ''' </summary>
    Public Sub DatosFactura()

        Dim tabla As String = "FacRestHist"
        If _esboleta Then
            tabla = "FacRestHistBoletas"
        End If

        Dim impVenta As Double = 0
        Dim strSQL As String = "SELECT * FROM " & tabla & " Where NumVenta=" & _numVenta

        Dim dtrFactura As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQL)

        If dtrFactura.Read() Then

            _fechaFactura = IIf(IsDBNull(dtrFactura("TBai_Fecha")), DateTime.Now, dtrFactura("TBai_Fecha"))
            _agenciaOrigen = IIf(IsDBNull(dtrFactura("CFESuc")), 0, dtrFactura("CFESuc"))
            ' Any non-zero Imp_Incluido means prices include tax; this flag later picks between
            ' the two Operacion_Exenta formulas.
            ImpuestoIncluido = IIf(dtrFactura("Imp_Incluido") = 0, False, True)
            impVenta = IIf(IsDBNull(dtrFactura("ImpVenta")), 0, dtrFactura("ImpVenta"))
            _TipoFactura = IIf(IsDBNull(dtrFactura("TipoFactura")), "F", dtrFactura("TipoFactura"))

            ' Maps the stored tax type to a code: 1 gives "T1", 2 gives "T3" and any other value
            ' gives "T2"; a null leaves the default "T1".
            If Not IsDBNull(dtrFactura("TipoImpuesto")) Then
                Select Case dtrFactura("TipoImpuesto")
                    Case 1
                        _tipoImpuesto = "T1"
                    Case 2
                        _tipoImpuesto = "T3"
                    Case Else
                        _tipoImpuesto = "T2"
                End Select
            End If

        End If

        dtrFactura.Close()

        'tomo la informacion de TicketBai_Facturas para comprobar si esta emitida o anulada y los datos adicionales para las facturas sobre tickets
        strSQL = "select fac.Impuesto, fac.ImpuestoPCom, fac.NumeroFacturaRectificada,'' as Filler1,fac.TipoFacturaEmitida as tipoFacturaTBai,fac.EstadoFactura, fac.TbaiId, " _
                 & " CASE WHEN fac.PruebasTbai=1 THEN fac.EmisorNIFPruebas ELSE fac.EmisorNIFProduccion END as EmisorNIF," _
                & "  CASE WHEN fac.PruebasTbai=1 THEN fac.IdFacturaPruebas ELSE fac.IdFacturaProduccion END as IdFactura, " _
                 & "  CASE WHEN fac.PruebasTbai=1 THEN fac.EmisorLRNumSerieFacturaPruebas ELSE fac.EmisorLRNumSerieFacturaProduccion END AS EmisorLRNumSerieFactura, " _
                & " CASE WHEN fac.PruebasTbai=1 THEN fac.HuellaPruebas ELSE fac.HuellaProduccion END AS HuellaTBai, " _
                & " CASE WHEN fac.PruebasTbai=1 THEN fac.QRPruebas ELSE fac.QRProduccion END AS QRTBai,  " _
                & " CASE WHEN fac.PruebasTbai=1 THEN fac.EnlaceWebQRPruebas ELSE fac.EnlaceWebQRProduccion END AS EnlaceWebQRTBai, " _
                & " CASE WHEN fac.PruebasTbai=1 THEN fac.EnlaceWebResPruebas ELSE fac.EnlaceWebResProduccion END AS EnlaceWebResTBai " _
                 & " from TicketBai_Facturas fac " _
                 & " where fac.NumVenta=" & _numVenta & " and fac.id=" & IIf(Not _esboleta, 1, 2)

        ' The second query reads TicketBai_Facturas with id 1 for invoices and 2 for tickets, and
        ' each CASE picks the test or production column according to PruebasTbai, so the
        ' fingerprint loaded is the one for the environment the sale was sent to.
        dtrFactura = Principal.bd.ConsultaBD_DataTableReader(strSQL)

        If dtrFactura.Read() Then
            _estadoFactura = IIf(IsDBNull(dtrFactura("EstadoFactura")), "", dtrFactura("EstadoFactura"))
            _impuestoFactura = IIf(IsDBNull(dtrFactura("Impuesto")), "", dtrFactura("Impuesto"))
            _huellaFactura = IIf(IsDBNull(dtrFactura("HuellaTBai")), "", dtrFactura("HuellaTBai"))
        End If
        dtrFactura.Close()

    End Sub

    ''' <summary>
    ''' Returns the "Siguiente" counter for TicketBai_FacturasRectificada minus one, so Siguiente 8
    ''' gives 7; with no NumerosSeries row the start value 1 gives 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long

        Dim ultima As Long = 1
        Dim tabla As String = "TicketBai_FacturasRectificada"

        Dim dtrFactura As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("Select Siguiente from NumerosSeries where Tabla='" & tabla & "'")

        If dtrFactura.Read() Then
            ultima = dtrFactura("Siguiente")
        Else

        End If

        dtrFactura.Close()

        ultima -= 1

        Return ultima

    End Function

    ''' <summary>
    ''' MAX(Id) is NULL on an empty FacRestHistBases, which maps to -1, so -1 means no rows.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim ultima As Long = -1
        Dim dtrFactura As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT MAX(Id) as Siguiente FROM FacRestHistBases")
        If dtrFactura.Read() Then
            ultima = IIf(IsDBNull(dtrFactura("Siguiente")), -1, dtrFactura("Siguiente"))
        End If
        dtrFactura.Close()
        Return ultima

    End Function

    ''' <summary>
    ''' CrearFactura lets exceptions reach the caller, while CrearTicket catches them and only shows
    ''' a message box.
    ''' </summary>
    Public Sub Enviar()

        If Not _esboleta Then
            CrearFactura()
        Else
            CrearTicket()
        End If

    End Sub

    Public Sub CrearFactura()
        ' CargarEmisor must run first: it fills the certificate fields Procesa uses and
        ' _NumeroFacturaRectificada, which is read just below.
        Dim emisorEnt As EmisorPV = CargarEmisor()
        ' Identifier is "TBAI", today's date as yyyyMMdd and "T", then "RP" plus the rectified
        ' number plus "RP", or just "RP" when that number is empty; for number 45 this gives
        ' "TBAI<yyyyMMdd>TRP45RP", and the sale number is appended wherever the identifier is
        ' used.
        _identificador = "TBAI" & DateTime.Now.ToString("yyyyMMdd") & "T"

        If _NumeroFacturaRectificada.Length > 0 Then
            _identificador = _identificador & "RP" & _NumeroFacturaRectificada & "RP"
        Else
            _identificador &= "RP"
        End If

        ' From here on _numFactura holds the sale number, which also names the XML files in
        ' Procesa.
        _numFactura = _numVenta

        Dim _nombre As String = ""
        Dim _entidad_emisora As String = ""
        Dim _entidad_receptora As String = ""

        ' The version text is an input that ObtenerLicenciaProgramaVeriFactu receives by reference
        ' together with the three empty strings, which it may fill before they are passed to the
        ' XML builder.
        _version_programa_text = FuncionesComunes.ObtenerVersion(Principal.bd, _TipoFactura)

        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, _entidad_emisora, _nombre, _entidad_receptora, _version_programa_text)

        Dim gen_qr As New GenerarQr()
        ' Builds the verification URL from the issuer NIF, identifier plus number, the invoice
        ' date as dd-MM-yyyy and the total; the result is kept in _Encadenamiento.
        _Encadenamiento = gen_qr.GenerarURL(emisorEnt.Identificacion_Numero, _identificador & _numFactura, _fechaFactura.ToString("dd-MM-yyyy"), _totalFactura, False, _envio_serv_pruebas)

        Dim genHuella As New GenerarHuella()
        ' The chain string uses type "F4", the stored tax total and invoice total, the previous
        ' chain value (empty unless set elsewhere) and the current local time, so hashing twice
        ' for the same sale gives different values when the seconds differ.
        Dim cadenaHuella As String = genHuella.GenerarCadenaBaseAlta(emisorEnt.Identificacion_Numero, _identificador & _numFactura, _fechaFactura.ToString("dd-MM-yyyy"), "F4", _totalIVARepercutido, _totalFactura, _encadenamientoAnterior, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
        _EncadenamientoHuella01 = genHuella.GenerarHuellaSHA256(cadenaHuella)

        ' The XML builder receives the new SHA-256 value plus the stored tax, status and
        ' fingerprint read by DatosFactura.
        Dim objFact As New FacturaAnulacionReenvioVF(_numFactura, _EncadenamientoHuella01, emisorEnt, _identificador, _nombre, _entidad_emisora, _conReceptor, _version_programa_text, _entidad_receptora, CLng(_numVenta), _impuestoFactura, _estadoFactura, _huellaFactura)

        Dim xmlFactura As XmlDocument = objFact.CreaXMLFacturaElectronica()
        Procesa(xmlFactura)

    End Sub

    ''' <summary>
    ''' Same sequence as CrearFactura with "A" instead of "T" in the identifier and a different XML
    ''' builder; any failure is shown in a message box and swallowed, so the caller cannot tell that
    ''' nothing was sent.
    ''' </summary>
    Public Sub CrearTicket()
        Try

            Dim emisorEnt As EmisorPV = CargarEmisor()
            _numFactura = ObtenerNumFacConsecutivo()
            _identificador = "TBAI" & DateTime.Now.ToString("yyyyMMdd") & "A"

            If _NumeroFacturaRectificada.Length > 0 Then
                _identificador = _identificador & "RP" & _NumeroFacturaRectificada & "RP"
            Else
                _identificador &= "RP"
            End If

            ' The consecutive number fetched above is replaced by the sale number, so file names
            ' and identifiers use the sale number.
            _numFactura = _numVenta

            Dim _nombre As String = ""
            Dim _entidad_emisora As String = ""
            Dim _entidad_receptora As String = ""

            _version_programa_text = FuncionesComunes.ObtenerVersion(Principal.bd, _TipoFactura)

            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, _entidad_emisora, _nombre, _entidad_receptora, _version_programa_text)

            Dim gen_qr As New GenerarQr()
            _Encadenamiento = gen_qr.GenerarURL(emisorEnt.Identificacion_Numero, _identificador & _numFactura, _fechaFactura.ToString("dd-MM-yyyy"), _totalFactura, False, _envio_serv_pruebas)

            Dim genHuella As New GenerarHuella()
            Dim cadenaHuella As String = genHuella.GenerarCadenaBaseAlta(emisorEnt.Identificacion_Numero, _identificador & _numFactura, _fechaFactura.ToString("dd-MM-yyyy"), "F4", _totalIVARepercutido, _totalFactura, _encadenamientoAnterior, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss"))
            _EncadenamientoHuella01 = genHuella.GenerarHuellaSHA256(cadenaHuella)

            Dim objFact As New FacturaReenvioAnulacion(_numFactura, _certPassword, emisorEnt, _identificador, _nombre, _entidad_emisora, _conReceptor, _version_programa_text, _entidad_receptora, _huellaFactura)

            Dim xmlFactura As XmlDocument = objFact.CreaXMLFacturaElectronica()
            Procesa(xmlFactura)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new printer object for each copy and prints the same sale each time; a copy count
    ''' of 0 or less prints nothing.
    ''' </summary>
    Public Sub ImprimirTBai()
        For i As Integer = 1 To _nroCopias

            Dim ImprimirTickets As New Imprimir_T(Principal.bd, _idTerminal, _numDecimales)
            ImprimirTickets.ImprimirTicketBai(
            _nombreImpresora,
            _numCaracteres,
            CLng(_numVenta),
            _entrega,
            _cambio,
            _secuenciaCorte,
            _puerto, False, False, False)
        Next
    End Sub

    ''' <summary>
    ''' Order matters: the XML is written, signed into a file next to it, reloaded and sent; the
    ''' reply is then saved, parsed and stored, so each step reads the file the previous step wrote.
    ''' </summary>
    Public Sub Procesa(xmlFactura As XmlDocument)

        ' Declaraciones
        Dim carpetaFacturas As String = _carpetaFacturas & "\Certificados\"
        ' For sale 123 the files are 123_AN.xml, 123_AN_signed.xml and 123_AN_response.xml in the
        ' Certificados subfolder of the output folder.
        Dim nombreFichero As String = _numFactura & "_AN"
        '***************************************************************************************************
        ' Integración XML-Firma
        '***************************************************************************************************
        Dim documento As XmlDocument
        ' 1- Tomar el documento a firmar y guardarlo.
        documento = xmlFactura
        ' Save writes the file first and the XmlTextWriter then rewrites the same path as UTF-8
        ' without a byte order mark, so the signer reads the BOM-less version.
        documento.Save(carpetaFacturas & nombreFichero & ".xml")
        ' Guardar fichero XML con codificación UTF-8 sin BOM

        Dim xmlFactura2 As New XmlTextWriter(carpetaFacturas & nombreFichero & ".xml", New UTF8Encoding(False))
        documento.WriteTo(xmlFactura2)
        xmlFactura2.Close()
        documento = Nothing

        ' 2- Obtener el fichero de certificado a utilizar, de la carpeta certificados.
        Dim ficheroCertificado As String = Application.StartupPath & "\Certificados\" & _certNombre

        ' 3- Firmar el XML
        Dim libreriaFirmar As New FirmaVF
        ' The signer is given the path without extension, and the next step loads "_signed.xml"
        ' from that path, so the signer must create that file or Load throws.
        libreriaFirmar.FirmaXML_Verifactu(carpetaFacturas & nombreFichero, ficheroCertificado, False, _certpasswordcontra)

        ' 4- Cargar el archivo XML firmado.

        Dim XMLFirmada As XmlDocument
        XMLFirmada = New XmlDocument()
        XMLFirmada.Load(carpetaFacturas & nombreFichero & "_signed.xml")

        '***************************************************************************************************
        ' FIN Integración XML-Firma
        '***************************************************************************************************

        ' Proceso de comunicación con la AEAT

        Dim _devolver_resultado As Boolean = True

        ' Always True, so the send and reply handling below always run after signing.
        If _devolver_resultado Then
            Dim ent2 As New RecepcionPV()
            ent2.comprobanteXml = XMLFirmada.OuterXml
            XMLFirmada = Nothing

            Dim jsonEnvioStr As String = ""

            Dim comunicacVF As New ComunicacionVF
            ' Sends the signed XML with the certificate file and its password from CargarEmisor,
            ' to the test or production service as chosen at construction; the sent JSON, the
            ' reply JSON and the reply XML are then read back from the comunicacVF object.
            comunicacVF.EnvioDatosWR(ficheroCertificado, _certpasswordcontra, ent2, _envio_serv_pruebas, False)
            Dim jsonEnvio As String = ""
            jsonEnvio = comunicacVF.jsonEnvio

            Dim jsonRespuesta As String = ""
            jsonRespuesta = comunicacVF.jsonRespuesta
            'obtener datos del documento xml respuesta

            If Not IsNothing(comunicacVF.xmlRespuesta) Then

                ' The raw reply is kept on disk before parsing so it survives a parse failure.
                comunicacVF.xmlRespuesta.Save(carpetaFacturas & nombreFichero & "_response.xml")

                Dim document As New XmlDocument()
                ' The reply's inner XML is reparsed into a separate document; the XPath below uses
                ' unprefixed names, so it matches elements that have no namespace.
                document.LoadXml(comunicacVF.xmlRespuesta.InnerXml)

                ' Create an XmlNamespaceManager instance to manage the namespaces
                Dim namespaceManager As New XmlNamespaceManager(document.NameTable)
                namespaceManager.AddNamespace("ns1", "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/es/aeat/tike/cont/ws/RespuestaSuministro.xsd")

                ' XPath query to select the value of the desired element
                Dim messageNode As XmlNode = document.SelectSingleNode("/RespuestaRegFactuSistemaFacturacion/RespuestaLinea[1]/CodigoErrorRegistro", namespaceManager)

                ' Retrieve the value of the element
                Dim messageValue As String = ""
                ' A missing CodigoErrorRegistro node gives an empty message, which counts as
                ' accepted below.
                If messageNode IsNot Nothing Then
                    Dim element As String = messageNode.InnerText
                    messageValue = element
                Else
                    messageValue = ""
                End If
                Dim xmlcodigo_error As String = ""
                Dim _id_tbai As String

                ' The sale is marked F4 / Anulada only when the reply accepts the record. The only
                ' place the error code is kept is EnlaceWebRes.
                Dim aceptada As Boolean = messageValue = "" OrElse messageValue.Contains("3000") OrElse messageValue.Contains("3002")
                ' An empty code or one containing "3000" or "3002" counts as accepted and adds
                ' TipoFactura F4 and EstadoFactura Anulada; for example, a code of 1100 skips
                ' them, so only the chain value, code and time are stored.
                xmlcodigo_error = ""
                If aceptada Then
                    xmlcodigo_error = "<TipoFactura valor=""F4""/>"
                    xmlcodigo_error &= "<EstadoFactura valor=""Anulada""/>"
                End If
                ' The auxiliary, response and time fields are always written, whatever the
                ' outcome, so the error code stays in EnlaceWebRes for later reading.
                xmlcodigo_error &= "<DatosAuxiliares01 valor=""" & _EncadenamientoHuella01 & """/>"
                xmlcodigo_error &= "<DatosAuxiliares02 valor=""" & _EncadenamientoHuella01 & """/>"
                xmlcodigo_error &= "<EnlaceWebRes valor=""" & messageValue & """/>"
                xmlcodigo_error &= "<HoraTBai valor=""" & DateTime.Now.ToString("yyyy-MM-dd'T'HH:mm:ss") & """/>"

                ' Key of the TicketBai_Facturas row to update, for example "TBAI_A123" for sale
                ' 123.
                _id_tbai = "TBAI_A" & _numVenta

                'la factura se guarda en TicketBai_Facturas
                Principal.bd.Update_BD_Local("Actualizar_TBaiFacturasAnuladas", xmlcodigo_error, "", False, _id_tbai, False, "", "", "", -1)
                ' Committed right after the first update so the result is stored even if the copy
                ' or the second update below fails.
                Principal.bd.GrabacionBD("commit")

                ' Uses the same test as aceptada, so this block runs only for accepted replies.
                If messageValue = "" OrElse messageValue.Contains("3000") OrElse messageValue.Contains("3002") Then

                    ' EstadoRegistro is appended to the code in EnlaceWebRes, so a reply with code
                    ' 3000 and a status gives "3000 <status>", and an empty code gives "
                    ' <status>".
                    Dim ImagennumAut As XmlNode = document.SelectSingleNode("/RespuestaRegFactuSistemaFacturacion/RespuestaLinea[1]/EstadoRegistro", namespaceManager)

                    Dim messageNumAut As String = ""
                    If ImagennumAut IsNot Nothing Then
                        Dim element As String = ImagennumAut.InnerText
                        messageNumAut = element
                    End If

                    'Copy file XML into FacRect
                    If Not System.IO.Directory.Exists(Application.StartupPath & "\FacRect") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\FacRect")
                    ' A copy already there from an earlier reply is replaced.
                    My.Computer.FileSystem.CopyFile(carpetaFacturas & nombreFichero & "_response.xml", Application.StartupPath & "\FacRect\" & nombreFichero & "_response.xml", True)

                    xmlcodigo_error = "<EnlaceWebRes valor=""" & messageValue & " " & messageNumAut & """/>"
                    ' This second update is not followed by its own commit in this method.
                    Principal.bd.Update_BD_Local("Actualizar_TBaiFacturasAnuladas", xmlcodigo_error, "", False, _id_tbai, False, "", "", "", -1)

                End If
            Else

                Principal.bd.GrabacionBD("commit")
                Principal.bd.GrabacionBD("commit")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Requests an access token with the certificate identifier and password fields; these hold the
    ''' Restaurante values only after CargarEmisor has run, otherwise the field initial values. Any
    ''' error is shown in a message box and then rethrown.
    ''' </summary>
    Public Function getToken() As String

        Try

            Dim token As New TokenHaciendaPV
            token.GetTokenHacienda(_idCertificado, _certPasswordToken)

            Return token.accessToken

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads the first Restaurante row into a new EmisorPV, with empty text for null columns, and
    ''' copies location, certificate and number fields into this instance; with no row it returns
    ''' Nothing and leaves those fields unchanged.
    ''' </summary>
    Private Function CargarEmisor() As EmisorPV

        Dim emisor As EmisorPV = Nothing
        Dim strSqlEmisor As String = "SELECT * FROM Restaurante"
        Dim dtrEmisor As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSqlEmisor)

        If dtrEmisor.Read() Then
            emisor = New EmisorPV(
                                    IIf(IsDBNull(dtrEmisor("Identificacion_Numero")), "", dtrEmisor("Identificacion_Numero")),
                                    IIf(IsDBNull(dtrEmisor("NombreEstablecimiento")), "", dtrEmisor("NombreEstablecimiento")),
                                    IIf(IsDBNull(dtrEmisor("Municipio")), "", dtrEmisor("Municipio")),
                                    IIf(IsDBNull(dtrEmisor("Provincia")), "", dtrEmisor("Provincia")),
                                    IIf(IsDBNull(dtrEmisor("Domicilio")), "", dtrEmisor("Domicilio")),
                                    IIf(IsDBNull(dtrEmisor("Numero")), "", dtrEmisor("Numero")),
                                    IIf(IsDBNull(dtrEmisor("CodigoPostal")), "", dtrEmisor("CodigoPostal")),
                                    IIf(IsDBNull(dtrEmisor("Web")), "", dtrEmisor("Web")),
                                    IIf(IsDBNull(dtrEmisor("Telefono1")), "", dtrEmisor("Telefono1")),
                                    IIf(IsDBNull(dtrEmisor("Email")), "", dtrEmisor("Email")))

            _provinciaEmisor = IIf(IsDBNull(dtrEmisor("Provincia")), "", dtrEmisor("Provincia"))
            _municipioEmisor = IIf(IsDBNull(dtrEmisor("Municipio")), "", dtrEmisor("Municipio"))
            _nombreEstablecimiento = IIf(IsDBNull(dtrEmisor("NombreEstablecimiento")), "", dtrEmisor("NombreEstablecimiento"))
            ' These four certificate values feed getToken and Procesa; a null column becomes an
            ' empty name or password.
            _idCertificado = IIf(IsDBNull(dtrEmisor("Certificado64_1")), "", dtrEmisor("Certificado64_1"))
            _certPasswordToken = IIf(IsDBNull(dtrEmisor("Certificado")), "", dtrEmisor("Certificado"))
            _certNombre = IIf(IsDBNull(dtrEmisor("Certificado64_2")), "", dtrEmisor("Certificado64_2"))
            _certpasswordcontra = IIf(IsDBNull(dtrEmisor("Certificado358")), "", dtrEmisor("Certificado358"))
            _NumeroFacturaRectificada = IIf(IsDBNull(dtrEmisor("CodigoPostal")), "", dtrEmisor("CodigoPostal"))
            _numeroEmisor = IIf(IsDBNull(dtrEmisor("Numero")), "", dtrEmisor("Numero"))

        End If

        dtrEmisor.Close()

        Return emisor

    End Function

    ''' <summary>
    ''' Looks up the receiver by the sale's CFESuc value; a row with an empty CF keeps the default
    ''' NIF and clears _conReceptor, and a missing row gives a placeholder receiver with code "T3".
    ''' </summary>
    Private Function CargarReceptor() As ReceptorPV
        Dim receptor As ReceptorPV = Nothing
        Dim strSqlReceptor As String = "SELECT * FROM NTEFPV WHERE Organizacion=" & _agenciaOrigen
        Dim dtrReceptor As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSqlReceptor)

        If dtrReceptor.Read() Then
            ' _conReceptor is set here and is passed to the XML builders, so it only reflects this
            ' lookup if this method runs before CrearFactura or CrearTicket.
            _nifReceptor = IIf(IsDBNull(dtrReceptor("CF")), "B00000000", dtrReceptor("CF"))
            _codigoReceptor = "T1"
            _conReceptor = True
            If _nifReceptor.Length < 1 Then
                _nifReceptor = "B00000000"
                _conReceptor = False
            End If
            ' Name is Identificacion_Numero and Pais joined with a space and trimmed, so two nulls
            ' give an empty name.
            Dim nombreReceptor As String = IIf(IsDBNull(dtrReceptor("Identificacion_Numero")), "", dtrReceptor("Identificacion_Numero")) & " " & IIf(IsDBNull(dtrReceptor("Pais")), "", dtrReceptor("Pais"))
            receptor = New ReceptorPV(
                                    nombreReceptor.Trim(),
                                    _codigoReceptor,
                                    _nifReceptor,
                                    "Desconocido",
                                    IIf(IsDBNull(dtrReceptor("Provincia")), "Desconocido", dtrReceptor("Provincia")),
                                    IIf(IsDBNull(dtrReceptor("Municipio")), "Desconocido", dtrReceptor("Municipio")),
                                    IIf(IsDBNull(dtrReceptor("CP")), "", dtrReceptor("CP")),
                                    IIf(IsDBNull(dtrReceptor("Phone")), "", dtrReceptor("Phone")),
                                    False,
                                    ""
                                     )
        Else
            _conReceptor = False
            receptor = New ReceptorPV("Desconocido", "T3", "B00000000", "Desconocido", "Desconocido", "Desconocido", "", "", False, "")
        End If

        Return receptor

    End Function

    ''' <summary>
    ''' Builds one line row per sale detail and adds to the running base, discount and tax totals;
    ''' the totals are instance fields that are never reset, so calling it twice counts every line
    ''' twice.
    ''' </summary>
    Private Function CargarDatosFacturaMes() As DataSet
        'Crea y carga la primera tabla del dataset
        Dim tabla As String = "TBai_DescuentosParcialesHist"
        If _esboleta Then
            tabla = "TBai_FacRestHistBoletas"
        End If

        ' Columns are added without types, so every value is stored as text.
        Dim dts As New DataSet()

        Dim tablaFctMes As DataTable = dts.Tables.Add("Fct_Mes")
        tablaFctMes.Columns.Add("CantidadItems")
        tablaFctMes.Columns.Add("DescripcionDetalle")
        tablaFctMes.Columns.Add("codigoBarras")
        tablaFctMes.Columns.Add("cantidad")
        tablaFctMes.Columns.Add("unidadMedida")
        tablaFctMes.Columns.Add("impUnitarioSinDto")
        tablaFctMes.Columns.Add("importeUnitarioConDto")
        tablaFctMes.Columns.Add("baseImponible")
        tablaFctMes.Columns.Add("Estado_Impuesto")
        tablaFctMes.Columns.Add("impuesto")
        tablaFctMes.Columns.Add("tipoImpositivoInd")
        tablaFctMes.Columns.Add("Tipo_Impuesto")
        tablaFctMes.Columns.Add("recargoEquivalencia")
        tablaFctMes.Columns.Add("tipoEquivReq")
        tablaFctMes.Columns.Add("Operacion_Exenta")
        tablaFctMes.Columns.Add("tipoServicio")

        Dim contador As Integer = 1

        Dim Consulta As String = "SELECT * FROM " & tabla & " WHERE NumVenta=" & _numVenta
        Dim dtrFctMes As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(Consulta)
        While dtrFctMes.Read()
            Dim filaFctMes As DataRow = tablaFctMes.NewRow()

            filaFctMes("CantidadItems") = contador
            filaFctMes("DescripcionDetalle") = ObtenerTipoProducto(dtrFctMes("CodigoRecargo"))
            filaFctMes("codigoBarras") = dtrFctMes("CodigoRecargo")
            filaFctMes("cantidad") = dtrFctMes("Unidades")
            filaFctMes("unidadMedida") = "58"
            filaFctMes("impUnitarioSinDto") = dtrFctMes("PVP")
            filaFctMes("importeUnitarioConDto") = dtrFctMes("P_UnitCon")
            ' Line base is unit price with discount times units; for example 2.50 × 4 = 10.00. The
            ' tax column below is that product minus BaseImp.
            filaFctMes("baseImponible") = dtrFctMes("P_UnitCon") * dtrFctMes("Unidades")
            filaFctMes("Estado_Impuesto") = dtrFctMes("DesImporte")
            filaFctMes("impuesto") = "01"
            filaFctMes("tipoImpositivoInd") = dtrFctMes("P_UnitCon") * dtrFctMes("Unidades") - dtrFctMes("BaseImp")
            filaFctMes("Tipo_Impuesto") = 2
            filaFctMes("recargoEquivalencia") = dtrFctMes("Un_de_Medida")
            filaFctMes("tipoEquivReq") = FormatNumber(dtrFctMes("PvpIVA"), 2)
            ' With tax included the line total is the base; otherwise the line's PvpIVA is added,
            ' so 10.00 plus 2.10 gives 12.10.
            filaFctMes("Operacion_Exenta") = IIf(ImpuestoIncluido, dtrFctMes("P_UnitCon") * dtrFctMes("Unidades"), dtrFctMes("P_UnitCon") * dtrFctMes("Unidades") + dtrFctMes("PvpIVA"))

            ' The line Importe goes to one of four bases: Impuestos "False" with PorImpInc above 0
            ' goes to _baseImponible, and with 0 to _baseImpExenta; any other Impuestos value goes
            ' to _baseImpNoSujeta or _baseImpNoSujetaExenta in the same way.
            If dtrFctMes("Impuestos") = "False" Then
                If dtrFctMes("PorImpInc") > 0 Then
                    _baseImponible += dtrFctMes("Importe")
                Else
                    _baseImpExenta += dtrFctMes("Importe")
                End If
            Else

                If dtrFctMes("PorImpInc") > 0 Then
                    _baseImpNoSujeta += dtrFctMes("Importe")
                Else
                    _baseImpNoSujetaExenta += dtrFctMes("Importe")
                End If

            End If

            ' Un_de_Medida 12 gives service type 2, 14 gives 3 and any other value gives 0; a
            ' value that cannot be converted to Double throws.
            Select Case CDbl(dtrFctMes("Un_de_Medida"))
                Case 12
                    filaFctMes("tipoServicio") = 2
                Case 14
                    filaFctMes("tipoServicio") = 3
                Case Else
                    filaFctMes("tipoServicio") = 0
            End Select

            _totalDescuentos += dtrFctMes("DesImporte")
            _totalIVARepercutido += dtrFctMes("PvpIVA")

            tablaFctMes.Rows.Add(filaFctMes)
            contador += 1

        End While
        dtrFctMes.Close()

        ' Example: one taxed line of 10 and one exempt line of 5, with discounts 1 and tax 2.10,
        ' give base 10, exempt 5, total 15, net 14 and total with tax 16.10.
        _totalBaseImponible = _baseImponible + _baseImpNoSujeta
        _totalBaseExenta = _baseImpNoSujetaExenta + _baseImpExenta
        _totalFactura = _totalBaseImponible + _totalBaseExenta
        _totalNeto = _totalFactura - _totalDescuentos
        _totalConImpuestos = _totalNeto + _totalIVARepercutido

        Return dts
    End Function

    ''' <summary>
    ''' Builds one payment row per discount line, joined with the sale header to get ImpVenta and
    ''' sorted by concept.
    ''' </summary>
    Private Function CargarDatosFacturaProv() As DataSet
        'Carga tabla de pagos
        Dim tabla As String = "TBai_DescuentosParcialesHist"
        Dim fretabla As String = "FacRestHist"
        Dim campoVenta As String = "NumVenta"
        If _esboleta Then
            tabla = "TBai_FacRestHistBoletas"
            fretabla = "FacRestHistBoletas"
        End If

        Dim dts As New DataSet()

        Dim tablaProv As DataTable = dts.Tables.Add("Fct_Prov")
        tablaProv.Columns.Add("FormaPago")
        tablaProv.Columns.Add("importe")
        tablaProv.Columns.Add("descuento")

        Dim contador As Integer = 1

        Dim strSQLCliente As String = "SELECT * FROM " & tabla & " WHERE NumVenta=" & _numVenta
        strSQLCliente = "SELECT " & tabla & ".DesImporte as Descuento, TipoDto as TipoDescuento, " & tabla & ".Des as Concepto, ImpVenta FROM " & tabla & " INNER JOIN " & fretabla & " ON " & tabla & "." & campoVenta & " = " & fretabla & ".NumVenta WHERE " & tabla & "." & campoVenta & "=" & _numVenta & " ORDER BY Concepto"

        Dim dtrProveedor As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQLCliente)

        While dtrProveedor.Read()
            Dim filaProv As DataRow = tablaProv.NewRow()
            Dim descuento As Double = CDbl(dtrProveedor("Descuento"))
            Dim importe As Double
            ' TipoDescuento 0 keeps the full sale amount; any other value subtracts the discount,
            ' so ImpVenta 50 with Descuento 5 gives 45.00.
            If dtrProveedor("TipoDescuento") = 0 Then
                importe = dtrProveedor("ImpVenta")
            Else
                importe = dtrProveedor("ImpVenta") - descuento
            End If
            filaProv("FormaPago") = dtrProveedor("Concepto")
            ' Amounts are stored as text formatted with two decimals in the current culture.
            filaProv("importe") = FormatNumber(importe, 2)
            filaProv("descuento") = FormatNumber(descuento, 2)
            tablaProv.Rows.Add(filaProv)
            contador += 1

        End While
        dtrProveedor.Close()

        Return dts

    End Function

    ''' <summary>
    ''' Returns the product's CodTipoImpuesto cut to its first two characters, or "00" when the
    ''' product is missing or the value is null; "045" becomes "04".
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim tiposProductos As String = "00"

        Dim strSQL_tipoProducto As String = "Select * from Productos where CodigoRecargo=" & cod
        Dim dtrTipoProducto As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQL_tipoProducto)

        If dtrTipoProducto.Read() Then
            tiposProductos = IIf(IsDBNull(dtrTipoProducto("CodTipoImpuesto")), "00", dtrTipoProducto("CodTipoImpuesto"))

        End If

        dtrTipoProducto.Close()

        If tiposProductos.Length > 2 Then
            tiposProductos = tiposProductos.Substring(0, 2)
        End If

        Return tiposProductos
    End Function

    ''' <summary>
    ''' Same lookup as ObtenerTipoProducto on the Impuesto column, defaulting to "T1" and cut to two
    ''' characters.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim codigoImp As String = "T1"

        Dim strSQL_tipoProducto As String = "Select * from Productos where CodigoRecargo=" & cod
        Dim dtrTipoProducto As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQL_tipoProducto)

        If dtrTipoProducto.Read() Then
            codigoImp = IIf(IsDBNull(dtrTipoProducto("Impuesto")), "T1", dtrTipoProducto("Impuesto"))

        End If

        dtrTipoProducto.Close()

        If codigoImp.Length > 2 Then
            codigoImp = codigoImp.Substring(0, 2)
        End If

        Return codigoImp
    End Function

End Class
