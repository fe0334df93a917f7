' Builds, sends and records a correction or annulment request for an earlier sale, reading
' everything from the database behind the shared Principal connection. Each constructor points
' Principal at the given connection, stores the sale number and mode, makes sure the output
' folders exist and calls DatosFactura to load header data. Enviar then runs CrearFactura for
' invoices or CrearTicket for tickets. Both call obtenerEmisor first, because it fills the
' certificate, key, licence and shop fields that the later steps read. Each builds a
' FacturaReenvioAnulacion document and hands it to Procesa, which saves the request, sends it
' through ComunicacionPV, saves the response and writes the outcome into serieNumFacTBai.
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports FirmaXadesNet
Imports FirmaXadesNet.Signature
Imports FirmaXadesNet.Crypto
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Globalization

''' <summary>
''' Instance state is filled in stages (constructor, DatosFactura, obtenerEmisor, the Crear
''' methods), so a method that reads a field gets whatever an earlier stage left there, or the
''' initial value shown here.
''' </summary>
Public Class SubsanacionAnulacionPV_T
    Private _numfactura As String
    ''' <summary>
    ''' Replaced by CrearFactura or CrearTicket before Procesa, which uses it as the base of the
    ''' saved file names.
    ''' </summary>
    Private _numfacmodificada As String = "0"
    Private _numVenta As String
    ''' <summary>
    ''' Series passed to every FacturaReenvioAnulacion built here.
    ''' </summary>
    Private _serieAnulacion As String = "A"
    ''' <summary>
    ''' This and the next field are overwritten by obtenerEmisor from empresa columns; getToken
    ''' sends whatever they hold at call time.
    ''' </summary>
    Private _refClaveEncToken As String = "<REF_CLAVE_ENC_TOKEN>"
    Private _claveEncriptacionToken As String = "<CLAVE_ENCRIPTACION_TOKEN>"
    Private _firmaArchivo As String
    Private _refClave As String
    ''' <summary>
    ''' The totals in this block are only accumulated with += in TablaDetalleFactura and never
    ''' reset, so each call adds on top of the earlier values.
    ''' </summary>
    Private _baseBienesGravados As Decimal
    Private _baseBienesExentos As Decimal
    Private _baseServiciosGravados As Decimal
    Private _baseServiciosExentos As Decimal
    Private _baseGravada As Decimal
    Private _baseExenta As Decimal
    Private _totalSinImpuestos As Decimal
    Private _totalDescuento As Decimal
    Private _totalNeto As Decimal
    Private _totalImpuestos As Decimal
    Private _importeTotal As Decimal
    Public ImpuestoIncluido As Boolean
    Private _fechaFactura As Date
    ''' <summary>
    ''' CrearFactura replaces this with a dated folder; CrearTicket leaves it as it is.
    ''' </summary>
    Private _rutaFactura As String = "\"
    Private _codigoImpuesto As String = "01"
    Private _tipofac As String = "01"
    Private _expedido_nif As String = ""
    Private _expedido_cpostal As String = "_"
    Private _expedido_localidad As String = "_"
    Private _expedido_calle As String = "-"
    Private _expedido_direccion As String
    Private _codCliente As Integer
    Private _nifReceptor As String = "-"
    Private _tipoIdentificacion As String
    ''' <summary>
    ''' Folder where Procesa saves the request and response XML files.
    ''' </summary>
    Private _ruta As String = Application.StartupPath & "\xml_fact_electronica"
    ''' <summary>
    ''' True switches every query to the *noinv tables and makes Enviar take the ticket path.
    ''' </summary>
    Private _esBoletaVenta As Boolean = False
    Private _impresora As String
    Private _numCaracteres As Integer
    Private _idTienda As String
    Private _entrega As String
    Private _cambio As String
    Private _puerto As String
    Private _secuenciaCorte As String
    Private _numDecimales As Integer = 2
    Private _idTerminal As String
    Private _facturar As Boolean = False
    Private _numCopias As Integer = 1
    ''' <summary>
    ''' Set only by obtenerReceptor and passed to FacturaReenvioAnulacion.
    ''' </summary>
    Private _certificadoPerteneceFirma As Boolean = False
    Private numFacConsecutivo As Long = -1
    Private id_emisor As String = ""
    Private id_receptor As String = ""
    Private _token As String = ""
    Private _idTerminalXTienda As String
    Private _versionXML As String = "_"
    Private versionTicketBai As String = ""
    Private _pruebas As Boolean = False
    Private _idLicencia As String = ""
    Private _reciboFactura As String = ""


    ''' <summary>
    ''' Constructor for sending only; the printer fields stay empty, so ImprimirTBai is meant for
    ''' the other constructor.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean)
        ' Principal.bd and Principal.con are shared, so this redirects the rest of the program to
        ' the same connection.
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        Me._numfactura = numero
        _esBoletaVenta = _esboleta
        ' Must follow the Principal.con assignment, since obtenerNombreBD reads it.
        Principal.tipo_programa = obtenerNombreBD()
        Me._pruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        ' File.Exists returns False for a directory, so CreateDirectory runs every time; it does
        ' nothing when the folder already exists.
        If Not File.Exists(Application.StartupPath & "\licencias_emisor") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\licencias_emisor")
        End If
        If Not File.Exists(_ruta) Then
            My.Computer.FileSystem.CreateDirectory(_ruta)
        End If
        DatosFactura()
    End Sub
    ''' <summary>
    ''' Constructor that also stores printing settings for ImprimirTBai; the Long sale number is
    ''' stored as text in _numfactura.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        Me._numfactura = numVenta
        _esBoletaVenta = boleta
        Me._impresora = _impresora
        Me._numCaracteres = _numCaracteres
        Me._entrega = _entrega
        Me._cambio = _cambio
        Me._secuenciaCorte = _secuenciaCorte
        Me._puerto = _puerto
        Me._numDecimales = _numDecimales
        _idTerminal = _iderminal
        _numCopias = _nroCopias
        _facturar = True
        Principal.tipo_programa = obtenerNombreBD()
        Me._pruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not File.Exists(Application.StartupPath & "\licencias_emisor") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\licencias_emisor")
        End If
        If Not File.Exists(_ruta) Then
            My.Computer.FileSystem.CreateDirectory(_ruta)
        End If
        DatosFactura()
    End Sub
    ''' <summary>
    ''' Derives an upper-case name for the program type: a DataSource of C:\datos\Tienda.mdb gives
    ''' TIENDA, but a connection string containing "catalog" or "name" (compared in lower case) uses
    ''' the Database property instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombre_empresa = ""
        nombre_empresa = Split(Path.GetFileName(Principal.con.DataSource), ".")(0)
        If LCase(Principal.con.ConnectionString).Contains("catalog") = True Or LCase(Principal.con.ConnectionString).Contains("name") = True Then
            nombre_empresa = Principal.con.Database
        End If
        Return UCase(nombre_empresa)
    End Function

    ''' <summary>
    ''' Loads header fields for the sale; if no row matches, the fields keep their initial values.
    ''' </summary>
    Public Sub DatosFactura()
        Dim tabla As String = "cabventasinv"
        If _esBoletaVenta Then tabla = "cabventasnoinv"
        Dim importeTotal As Double = 0
        Dim numFactura As String = NumFacturaSql()
        ' numventa may carry an 'F', which is stripped before comparing with the bare number.
        Dim sql As String = "select * from " & tabla & " where replace(numventa,'F','') = " & numFactura
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            _fechaFactura = IIf(IsDBNull(reader("fecha_factura")), Date.Now, reader("fecha_factura"))
            _codCliente = IIf(IsDBNull(reader("codcliente")), 0, reader("codcliente"))
            ' Any nonzero siniva counts as tax included.
            ImpuestoIncluido = IIf(reader("siniva") = 0, False, True)
            importeTotal = IIf(IsDBNull(reader("importe_total")), 0, reader("importe_total"))
            Me._versionXML = IIf(IsDBNull(reader("versionXML")), "_", reader("versionXML"))
            ' 1 maps to "01", 2 to "02" and any other value to "03"; a null leaves the initial
            ' "01".
            If Not IsDBNull(reader("codigoImp")) Then
                Select Case reader("codigoImp")
                    Case 1
                        _codigoImpuesto = "01"
                    Case 2
                        _codigoImpuesto = "02"
                    Case Else
                        _codigoImpuesto = "03"
                End Select
            End If
        End If
        reader.Close()

        ' Receipt type is 1 for invoices and 2 for tickets; with no row, _reciboFactura stays
        ' empty.
        sql = "select recibo_factura from recibosventas where numventa = " & numFactura & " and tipo = " & IIf(Not _esBoletaVenta, 1, 2)
        reader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            Me._reciboFactura = IIf(IsDBNull(reader("recibo_factura")), "", reader("recibo_factura"))
        End If
        reader.Close()
    End Sub

    ''' <summary>
    ''' Parses with invariant culture so only optional whitespace, a sign and digits are accepted: "
    ''' 0042" gives "42", while "F42" throws FormatException before any SQL runs.
    ''' </summary>
    Private Function NumFacturaSql() As String
        Return Long.Parse(_numfactura, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Returns the numFac stored for a fixed series minus one: a stored 57 gives 56, and no row
    ''' gives 1 - 1 = 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim res As Long = 1
        Dim serieTBai = "AQR"
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("select numFac as id from serieNumFacTBai where serieFactura = '" & serieTBai & "'")

        If reader.Read Then
            res = reader("id")
        End If

        reader.Close()
        res = res - 1
        Return res
    End Function

    ''' <summary>
    ''' Highest sale number among rows with a non-blank NUMERO_FACTURA; the ORDER BY converts to
    ''' int, so F10 ranks above F9. Returns -1 when there is no row or the value is null.
    ''' </summary>
    Function obtenerUltimaFactura() As Long
        Dim ultimo As Long = -1
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("select  top 1 replace(numventa, 'F', '') as id from cabfacturaspv WHERE LTRIM(RTRIM(NUMERO_FACTURA)) <> '' ORDER BY CONVERT(int,  REPLACE(numventa, 'F', '')) DESC")
        If reader.Read Then
            ultimo = IIf(IsDBNull(reader("id")), -1, reader("id"))
        End If
        reader.Close()
        Return ultimo
    End Function

    ''' <summary>
    ''' Single entry point that picks the path from the mode fixed in the constructor.
    ''' </summary>
    Public Sub Enviar()
        If Not _esBoletaVenta Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' Invoice path: the sale number itself becomes the document number and the file name.
    ''' </summary>
    Public Sub CrearFactura()
        ' Must run first: it sets _idTerminalXTienda, _idLicencia, _firmaArchivo and _refClave,
        ' which this method and Procesa use. Without an empresa row, _idTerminalXTienda stays
        ' Nothing and the Length check below throws.
        Dim emisor As EmisorPV = obtenerEmisor()
        _rutaFactura = "xml_fact_electronica\" & DateTime.Now.ToString("yyyy-MM-dd") & "\"
        ' The shop id is appended after the trailing backslash, so shop T1 gives
        ' xml_fact_electronica\<yyyy-MM-dd>\_T1.
        If _idTerminalXTienda.Length > 0 Then _rutaFactura = _rutaFactura & "_" & _idTerminalXTienda
        _numfacmodificada = _numfactura
        Dim nombre_licencia As String = ""
        Dim codigoPrograma As String = ""
        Dim codigoAplicacion As String = ""

        ' Called with the program type, the test flag and the licence id from obtenerEmisor; the
        ' three strings passed here are the ones forwarded to FacturaReenvioAnulacion.
        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, codigoPrograma, nombre_licencia, codigoAplicacion, _pruebas, _idLicencia)

        versionTicketBai = FuncionesComunes.ObtenerVersion(Principal.bd, _versionXML)

        ' Only when the licence id equals this one fixed value and the test server is in use are
        ' the licence values replaced and the version forced to 1.2; either condition alone
        ' changes nothing.
        If _idLicencia.Length > 0 Then
            If _idLicencia = "<CLAVE_INTEGRACION_PRUEBAS>" Then
                If _pruebas Then
                    nombre_licencia = "<NOMBRE_LICENCIA_PRUEBAS>"
                    codigoAplicacion = "<CODIGO_APLICACION_PRUEBAS>"
                    codigoPrograma = "<CODIGO_PROGRAMA_PRUEBAS>"
                    versionTicketBai = "1.2"
                End If
            End If
        End If
        Dim factura As New FacturaReenvioAnulacion(_numfacmodificada, _serieAnulacion, emisor, _rutaFactura, nombre_licencia, codigoPrograma, _certificadoPerteneceFirma, versionTicketBai, codigoAplicacion, _reciboFactura)
        Dim xmlFactura As XmlDocument = factura.CreaXMLFacturaElectronica()
        Procesa(xmlFactura)
    End Sub
    ''' <summary>
    ''' Ticket path: the document number comes from ObtenerNumFacConsecutivo rather than the sale,
    ''' and _rutaFactura keeps its current value. Any exception is shown in a message box and not
    ''' rethrown, while CrearFactura lets exceptions reach the caller.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim emisor As EmisorPV = obtenerEmisor()
            _numfacmodificada = ObtenerNumFacConsecutivo()
            Dim nombre_licencia As String = ""
            Dim codigoPrograma As String = ""
            Dim codigoAplicacion As String = ""

            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, codigoPrograma, nombre_licencia, codigoAplicacion, _pruebas, _idLicencia)

            versionTicketBai = FuncionesComunes.ObtenerVersion(Principal.bd, _versionXML)

            If _idLicencia.Length > 0 Then
                If _idLicencia = "<CLAVE_INTEGRACION_PRUEBAS>" Then
                    If _pruebas Then
                        nombre_licencia = "<NOMBRE_LICENCIA_PRUEBAS>"
                        codigoAplicacion = "<CODIGO_APLICACION_PRUEBAS>"
                        codigoPrograma = "<CODIGO_PROGRAMA_PRUEBAS>"
                        versionTicketBai = "1.2"
                    End If
                End If
            End If
            Dim factura As New FacturaReenvioAnulacion(_numfacmodificada, _serieAnulacion, emisor, _rutaFactura, nombre_licencia, codigoPrograma, _certificadoPerteneceFirma, versionTicketBai, codigoAplicacion, _reciboFactura)
            Dim xmlFactura As XmlDocument = factura.CreaXMLFacturaElectronica()
            Procesa(xmlFactura)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints _numCopias copies of the stored sale using the settings from the second constructor;
    ''' a count of zero or less prints nothing.
    ''' </summary>
    Public Sub ImprimirTBai()
        'Imprimir TBAI!!!
        For i As Integer = 1 To _numCopias
            Dim impresionTicket As New Imprimir_T(Principal.bd, _idTerminal, _numDecimales)
            impresionTicket.ImprimirTicketBai(_impresora, _numCaracteres, _numfactura, _entrega, _cambio, _secuenciaCorte, _puerto, False, False, False)
        Next
    End Sub

    ''' <summary>
    ''' Sends the built document and records the outcome; expects obtenerEmisor to have run so the
    ''' certificate and key fields are filled.
    ''' </summary>
    Public Sub Procesa(xmlFactura As XmlDocument)
        'Envio al servidor
        Dim ruta As String = _ruta & "\"
        Dim nombreArchivoXML As String = _numfacmodificada & ".xml"

        ' Saved as "<number>.xmlEnvio.xml", so sale 42 gives 42.xmlEnvio.xml in _ruta.
        xmlFactura.Save(ruta & nombreArchivoXML & "Envio.xml")

        ' Certificate path is relative to the program folder, taken from ruta_certificado_emisor.
        Dim rutacertificado As String = Application.StartupPath & "\" & _firmaArchivo

        Dim quierefirmar = True

        If quierefirmar Then

            Dim recepcion As New RecepcionPV
            ' The XML is kept as a string here, so clearing the local reference afterwards does
            ' not affect what is sent.
            recepcion.comprobanteXml = xmlFactura.OuterXml
            xmlFactura = Nothing

            Dim id As String = ""
            Dim comunicacion As New ComunicacionPV

            ' Sends using the certificate path, its key, the test flag and the licence id; the
            ' request and reply are then read back from the comunicacion object.
            comunicacion.ReenvioAnulacionDatosWR(rutacertificado, _refClave, recepcion, _pruebas, _idLicencia)
            Dim jsonFichero As String = ""
            jsonFichero = comunicacion.jsonEnvio

            Dim jsonResultado As String = ""
            jsonResultado = comunicacion.jsonRespuesta

            ' Status is written only when a response XML came back.
            If Not IsNothing(comunicacion.xmlRespuesta) Then

                comunicacion.xmlRespuesta.Save(ruta & nombreArchivoXML & "Respuesta.xml")
                ' Only the first resultado and descripcion elements are read; if either is
                ' missing, InnerText is read from Nothing and throws.
                Dim codigoRespuesta As String = comunicacion.xmlRespuesta.GetElementsByTagName("resultado")(0).InnerText
                Dim descripcionRespuesta As String = comunicacion.xmlRespuesta.GetElementsByTagName("descripcion")(0).InnerText
                Dim descError As String = descripcionRespuesta
                Dim consulta As String = ""
                ' Marks both annulment flags as 1, stores the description with single quotes
                ' doubled for SQL, and stores today's date in yyyy-MM-dd form.
                consulta = " estadoAnulacion = 1,"
                consulta &= " EstadoXMLAnulacion = 1,"
                consulta = consulta & " estadoSubsanacionAnulacionXML = '" & descError.Replace("'", "''") & "'"
                consulta = consulta & ", fechaAnulacion = '" & DateTime.Now.ToString("yyyy-MM-dd") & "'"
                ' Rows are matched by serieFactura against the bare numeric sale number.
                Dim condicion As String = "where serieFactura = " & NumFacturaSql()
                Principal.bd.Update_BD_Local("serieNumFacTBai", consulta, "", False, condicion, False, "", "", "", -1)

                Principal.bd.GrabacionBD("commit")
                ' When the reply does not contain this exact phrase, the csv element is read, the
                ' response file is copied into the annulment folder (overwriting any earlier
                ' copy), and the status text becomes the description followed by the CSV.
                If Not descripcionRespuesta.Contains("NO necesita subsanación.") Then
                    Dim CSV As String = comunicacion.xmlRespuesta.GetElementsByTagName("csv")(0).InnerText
                    If Not Directory.Exists(Application.StartupPath & "\xml_fact_electronica_anulacion") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\xml_fact_electronica_anulacion")
                    End If
                    My.Computer.FileSystem.CopyFile(ruta & nombreArchivoXML & "Respuesta.xml", Application.StartupPath & "\xml_fact_electronica_anulacion\" & nombreArchivoXML & "Respuesta.xml", True)

                    consulta = " estadoSubsanacionAnulacionXML = '" & descError.Replace("'", "''") & " " & CSV.Replace("'", "''") & "'"
                    Principal.bd.Update_BD_Local("serieNumFacTBai", consulta, "", False, condicion, False, "", "", "", -1)

                End If
            Else
                ' No response XML means no status update; the pending transaction is ended with a
                ' commit call and then a rollback call.
                Principal.bd.GrabacionBD("commit")
                Principal.bd.GrabacionBD("rollback")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Requests a token with the two key fields; on failure it shows the message and rethrows with
    ''' Throw, which keeps the original stack trace.
    ''' </summary>
    Function getToken() As String
        Try
            Dim peticion As New TokenHaciendaPV
            peticion.GetTokenHacienda(_refClaveEncToken, _claveEncriptacionToken)
            Return peticion.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads only the first empresa row, turning nulls into empty strings so the later Length
    ''' checks work. Returns Nothing when there is no row, and then the instance fields keep their
    ''' earlier values.
    ''' </summary>
    Private Function obtenerEmisor() As EmisorPV
        Dim emisor As EmisorPV = Nothing
        Dim sql As String = "SELECT nombre, direccion_emisor, calle_emisor, localidad_emisor, estado_emisor, id_licencia_emisor, tienda_emisor, ciudad_emisor, cpostal_emisor, pais_emisor, " &
        "refClaveEncToken, claveEncriptacionToken, ruta_certificado_emisor, clave_certificado_emisor FROM empresa"
        Dim drEmpresa As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If drEmpresa.Read Then
            emisor = New EmisorPV(IIf(IsDBNull(drEmpresa("nombre")), "", drEmpresa("nombre")),
                                  IIf(IsDBNull(drEmpresa("direccion_emisor")), "", drEmpresa("direccion_emisor")),
                                  IIf(IsDBNull(drEmpresa("calle_emisor")), "", drEmpresa("calle_emisor")),
                                  IIf(IsDBNull(drEmpresa("localidad_emisor")), "", drEmpresa("localidad_emisor")),
                                  IIf(IsDBNull(drEmpresa("estado_emisor")), "", drEmpresa("estado_emisor")),
                                  IIf(IsDBNull(drEmpresa("id_licencia_emisor")), "", drEmpresa("id_licencia_emisor")),
                                  IIf(IsDBNull(drEmpresa("tienda_emisor")), "", drEmpresa("tienda_emisor")),
                                  IIf(IsDBNull(drEmpresa("ciudad_emisor")), "", drEmpresa("ciudad_emisor")),
                                  IIf(IsDBNull(drEmpresa("cpostal_emisor")), "", drEmpresa("cpostal_emisor")),
                                  IIf(IsDBNull(drEmpresa("pais_emisor")), "", drEmpresa("pais_emisor")))

            ' Side effects that other methods depend on: the shop id feeds the CrearFactura path,
            ' the certificate fields feed Procesa, the token fields feed getToken, and the licence
            ' id feeds the licence checks.
            _expedido_localidad = IIf(IsDBNull(drEmpresa("localidad_emisor")), "", drEmpresa("localidad_emisor"))
            _expedido_calle = IIf(IsDBNull(drEmpresa("calle_emisor")), "", drEmpresa("calle_emisor"))
            _expedido_direccion = IIf(IsDBNull(drEmpresa("direccion_emisor")), "", drEmpresa("direccion_emisor"))
            _refClaveEncToken = IIf(IsDBNull(drEmpresa("refClaveEncToken")), "", drEmpresa("refClaveEncToken"))
            _claveEncriptacionToken = IIf(IsDBNull(drEmpresa("claveEncriptacionToken")), "", drEmpresa("claveEncriptacionToken"))
            _firmaArchivo = IIf(IsDBNull(drEmpresa("ruta_certificado_emisor")), "", drEmpresa("ruta_certificado_emisor"))
            _refClave = IIf(IsDBNull(drEmpresa("clave_certificado_emisor")), "", drEmpresa("clave_certificado_emisor"))
            _idTerminalXTienda = IIf(IsDBNull(drEmpresa("tienda_emisor")), "", drEmpresa("tienda_emisor"))
            _idLicencia = IIf(IsDBNull(drEmpresa("id_licencia_emisor")), "", drEmpresa("id_licencia_emisor"))

        End If

        drEmpresa.Close()
        Return emisor
    End Function

    ''' <summary>
    ''' Builds the customer for _codCliente and sets _certificadoPerteneceFirma. Without a customer
    ''' row it returns a generic receptor with type 02 and the flag set to False.
    ''' </summary>
    Private Function obtenerReceptor() As ReceptorPV
        Dim receptor As ReceptorPV = Nothing
        Dim sql As String = "SELECT nombre, apellidos, id_fiscal, direccion, nombre_pais, codigo_provincia, nombre_provincia " +
                "FROM cliemp" +
                " WHERE codcliente = " & _codCliente
        Dim drCliente As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If drCliente.Read Then
            ' A null fiscal id becomes "-", which has length 1, so the flag stays True; only an
            ' empty string stored in the column turns it to "-" with the flag False.
            _nifReceptor = IIf(IsDBNull(drCliente("id_fiscal")), "-", drCliente("id_fiscal"))
            _tipoIdentificacion = "01"

            _certificadoPerteneceFirma = True
            If _nifReceptor.Length < 1 Then
                _nifReceptor = "-"
                _certificadoPerteneceFirma = False
            End If

            ' Name and surname are joined with a space and trimmed, so two nulls give an empty
            ' name.
            Dim nombre As String = IIf(IsDBNull(drCliente("nombre")), "", drCliente("nombre")) & " " & IIf(IsDBNull(drCliente("apellidos")), "", drCliente("apellidos"))

            receptor = New ReceptorPV(nombre.Trim, _tipoIdentificacion, _nifReceptor, "", IIf(IsDBNull(drCliente("direccion")), "-", drCliente("direccion")), IIf(IsDBNull(drCliente("nombre_pais")), "-", drCliente("nombre_pais")), IIf(IsDBNull(drCliente("codigo_provincia")), "", drCliente("codigo_provincia")), IIf(IsDBNull(drCliente("nombre_provincia")), "", drCliente("nombre_provincia")), False, "")
        Else
            _certificadoPerteneceFirma = False
            receptor = New ReceptorPV("0", "02", "-", "", "-", "-", "", "", False, "")
        End If

        Return receptor
    End Function

    ''' <summary>
    ''' Builds one DataSet row per sale line, numbered from 1, and accumulates the base and total
    ''' fields as a side effect.
    ''' </summary>
    Private Function TablaDetalleFactura() As DataSet
        Dim tabla As String = "lineasventasinv"
        If _esBoletaVenta Then tabla = "lineasventasnoinv"

        Dim ds As New DataSet()

        Dim dt As DataTable = ds.Tables.Add("lineasDetalleFactura")
        dt.Columns.Add("Item")
        dt.Columns.Add("TipoProducto")
        dt.Columns.Add("CodigoProducto")
        dt.Columns.Add("Quantity")
        dt.Columns.Add("UnidadMedida")
        dt.Columns.Add("Description")
        dt.Columns.Add("UnitPriceWithoutTax")
        dt.Columns.Add("TotalCost")
        dt.Columns.Add("DiscountsAndRebates")
        dt.Columns.Add("TaxTypeOutputs")
        dt.Columns.Add("TotalWithoutTax")
        dt.Columns.Add("TaxesOutputs")
        dt.Columns.Add("TaxRateOutputs")
        dt.Columns.Add("TaxAmountOutputs")
        dt.Columns.Add("TotalAmount")
        dt.Columns.Add("TaxRateCode")

        Dim numLinea As Integer = 1
        ' Compares numventa directly with the bare number, without stripping 'F' as DatosFactura
        ' does.
        Dim sql As String = "select * from " & tabla & " where numventa = " & NumFacturaSql()

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)

        While dr.Read

            Dim dRow As DataRow = dt.NewRow()
            dRow("Item") = numLinea
            dRow("TipoProducto") = ObtenerTipoProducto(dr("plu"))
            dRow("CodigoProducto") = dr("plu")
            dRow("Quantity") = dr("cantidad")
            dRow("UnidadMedida") = "UND"
            dRow("Description") = dr("descripcion")
            dRow("UnitPriceWithoutTax") = dr("precio")
            ' TotalCost is price times quantity; TotalWithoutTax below subtracts the dto column,
            ' while DiscountsAndRebates takes the descuento column.
            dRow("TotalCost") = dr("precio") * dr("cantidad")
            dRow("DiscountsAndRebates") = dr("descuento")
            dRow("TaxTypeOutputs") = "IVA"
            dRow("TotalWithoutTax") = dr("precio") * dr("cantidad") - dr("dto")
            dRow("TaxesOutputs") = 2
            dRow("TaxRateOutputs") = dr("piva")
            dRow("TaxAmountOutputs") = FormatNumber(dr("importe_iva"), 2)
            ' With price 10, quantity 3 and importe_iva 6.3: tax included gives 30, otherwise
            ' 36.3.
            dRow("TotalAmount") = IIf(ImpuestoIncluido, dr("precio") * dr("cantidad"), dr("precio") * dr("cantidad") + dr("importe_iva"))

            ' Type "B" lines count as goods and all others as services; an iva above zero puts the
            ' line's importe into the taxed base, otherwise into the exempt base.
            If dr("tipo") = "B" Then
                If dr("iva") > 0 Then
                    _baseBienesGravados += dr("importe")
                Else
                    _baseBienesExentos += dr("importe")
                End If
            Else
                If dr("iva") > 0 Then
                    _baseServiciosGravados += dr("importe")
                Else
                    _baseServiciosExentos += dr("importe")
                End If
            End If

            ' Exact match on the numeric rate: 12 gives code 2, 14 gives code 3, and any other
            ' rate, such as 12.5, gives 0.
            Select Case CDbl(dr("piva"))
                Case 12
                    dRow("TaxRateCode") = 2
                Case 14
                    dRow("TaxRateCode") = 3
                Case Else
                    dRow("TaxRateCode") = 0
            End Select

            _totalDescuento += dr("descuento")
            _totalImpuestos += dr("importe_iva")

            dt.Rows.Add(dRow)
            numLinea += 1

        End While
        dr.Close()

        ' Example: taxed goods 100, exempt services 20, discounts 5 and taxes 21 give a taxed base
        ' of 100, an exempt base of 20, 120 before tax, 115 net and a total of 136.
        _baseGravada = _baseBienesGravados + _baseServiciosGravados
        _baseExenta = _baseServiciosExentos + _baseBienesExentos
        _totalSinImpuestos = _baseGravada + _baseExenta
        _totalNeto = _totalSinImpuestos - _totalDescuento
        _importeTotal = _totalNeto + _totalImpuestos

        Return ds
    End Function

    ''' <summary>
    ''' Produces one row per tax rate, with the summed taxable base and tax for the sale, joined to
    ''' its header so the header's siniva is available.
    ''' </summary>
    Private Function TablaImpuestosFactura() As DataSet
        Dim tabla As String = "lineasventasinv"
        Dim cabecera As String = "cabventasinv"
        Dim campo As String = "numventa"
        If _esBoletaVenta Then
            tabla = "lineasventasnoinv"
            cabecera = "cabventasnoinv"
        End If

        Dim ds As New DataSet()

        Dim dt As DataTable = ds.Tables.Add("impuestosFactura")
        dt.Columns.Add("TaxRate")
        dt.Columns.Add("TaxableBase")
        dt.Columns.Add("TaxAmount")

        Dim numLinea As Integer = 1
        Dim numFactura As String = NumFacturaSql()
        Dim sql As String = "select * from " & tabla & " where numventa = " & numFactura
        ' Groups lines by piva; max(siniva) is nonzero if any line in the group comes from a
        ' tax-included header.
        sql = "select " & tabla & ".piva, sum(" & tabla & ".importe_iva) as importe_impuesto, sum(importe) as importe_total, max(siniva) as exento from " & tabla & " inner join " & cabecera & " on " & tabla & "." & campo & " = " & cabecera & ".numventa where replace(" & tabla & "." & campo & ",'F','') = " & numFactura & " group by piva"

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)

        While dr.Read

            Dim dRow As DataRow = dt.NewRow()
            Dim impuesto As Double = dr("importe_impuesto")
            Dim baseImponible As Double
            ' With tax included, the base is the summed importe minus the tax: importe 121 and tax
            ' 21 give 100; otherwise the summed importe is the base.
            If dr("exento") = 0 Then
                baseImponible = dr("importe_total")
            Else
                baseImponible = dr("importe_total") - impuesto
            End If
            dRow("TaxRate") = dr("piva")
            ' FormatNumber uses the current culture, so the stored text may carry group and
            ' decimal separators of that culture.
            dRow("TaxableBase") = FormatNumber(baseImponible, 2)
            dRow("TaxAmount") = FormatNumber(impuesto, 2)

            dt.Rows.Add(dRow)
            numLinea += 1

        End While
        dr.Close()

        Return ds
    End Function

    ''' <summary>
    ''' Reads the article's product type, defaulting to "00" when the article is missing or the
    ''' value is null, and keeps only the first two characters: "015" becomes "01".
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim tipo As String = "00"
        Dim sql As String = "select * from articulos where codigo = " & cod
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            tipo = IIf(IsDBNull(reader("tipo_producto")), "00", reader("tipo_producto"))
        End If
        reader.Close()
        If tipo.Length > 2 Then tipo = tipo.Substring(0, 2)
        Return tipo
    End Function

    ''' <summary>
    ''' Same pattern for the article's tax code, defaulting to "01" and truncating to two
    ''' characters.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim codigo As String = "01"
        Dim sql As String = "select * from articulos where codigo = " & cod
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            codigo = IIf(IsDBNull(reader("codigo_impuesto")), "01", reader("codigo_impuesto"))
        End If
        reader.Close()
        If codigo.Length > 2 Then codigo = codigo.Substring(0, 2)
        Return codigo
    End Function

End Class
