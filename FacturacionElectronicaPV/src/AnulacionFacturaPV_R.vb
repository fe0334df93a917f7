' Builds, signs and submits the cancellation document for a point-of-sale sale or ticket, then
' records the outcome in the local database. A constructor binds the shared Principal connection,
' loads the sale header and first line through DatosFactura, and creates the FE_Lista output
' folder. Enviar then picks CrearFactura or CrearTicket from the esBoleta flag. Both paths call
' CrearEmisor first, because it fills the certificate file, PIN, series and external-server fields
' that later steps read, and then pass a FacturaAnulacionPV XML to Procesa. Procesa writes the
' XML, signs it with XAdES, and either only marks the invoice cancelled locally or sends it and
' stores the returned status in num_fac.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Xml
Imports FirmaXadesNet
Imports Newtonsoft.Json
Imports ComunicacionAlvatec

Public Class AnulacionFacturaPV_R
    ''' <summary>
    ''' Sale number as text; the first constructor receives it as text and the second as a Long.
    ''' DatosFactura, Procesa and the line queries all key on it, so it must hold a value that CLng
    ''' can parse.
    ''' </summary>
    Dim numfac As String
    ''' <summary>
    ''' Document number placed in the XML and in the output file names. CrearFactura copies numfac
    ''' into it, while CrearTicket takes it from the num_sec counter.
    ''' </summary>
    Private numDoc As String = ""
    Dim nombreArchivoFactura As String
    Dim serieFac As String = "C"

    ''' <summary>
    ''' Default gateway credentials. CrearEmisor overwrites both from the empresa row, so getToken
    ''' only uses these defaults when CrearEmisor has not run or found no row.
    ''' </summary>
    Dim usuario_pasarela_fact As String = "<USUARIO_PASARELA>"
    Dim pwd_pasarela_fact As String = "<PASSWORD_PASARELA>"

    ''' <summary>
    ''' Certificate file name and PIN, both filled by CrearEmisor. Procesa needs them to sign and to
    ''' send, so CrearEmisor must run before Procesa.
    ''' </summary>
    Dim xadesFileName As String
    Dim pinCertificado As String

    ''' <summary>
    ''' Running sums built by CrearLineasDetalles. They start at zero only once per instance and are
    ''' never reset.
    ''' </summary>
    Dim totalServiciosGravados As Decimal
    Dim totalServiciosExentos As Decimal
    Dim totalMercanciasGravadas As Decimal
    Dim totalMercanciasExentas As Decimal
    Dim totalGravado As Decimal
    Dim totalExento As Decimal
    Dim totalVenta As Decimal
    Dim totalDescuentos As Decimal
    Dim totalVentaNeta As Decimal
    Dim totalImpuesto As Decimal
    Dim totalComprobante As Decimal

    Public ImpuestoIncluido As Boolean

    Dim fechaCFDI As DateTime

    ''' <summary>
    ''' Prefix used as the document code. CrearFactura rebuilds it from the current date, but
    ''' CrearTicket leaves it at this default.
    ''' </summary>
    Dim codFacturaFE As String = "FT"
    ''' <summary>
    ''' Document type set by DatosFactura from the header's movimiento column. It stays "01" when
    ''' that column is null or no header row exists.
    ''' </summary>
    Dim tipodoc As String = "01"
    Dim tipoDocReferencia As String = "01"
    Dim textoImpuesto As String = ""

    Dim nombreempresa As String = ""
    Dim ciudadempresa As String = ""
    Dim direccion2empresa As String = ""
    Dim direccionempresa As String

    Dim formaspago As Integer

    Dim cif As String = "0"
    Dim tipoIdentificacion As String

    ''' <summary>
    ''' Output folder for the unsigned, signed and response XML files. The trailing backslash is
    ''' part of the path.
    ''' </summary>
    Dim rutaFEListaEnviados As String = Application.StartupPath + "\FE_Lista\"

    Dim esBoleta As Boolean = False

    Dim impresora As String
    Dim numCaracteres As Integer
    Dim cadena As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim numDecimales As Integer = 2

    Dim iderminal As String

    Dim ticket As Boolean = False

    Dim nroCopias As Integer = 1

    Dim hayClienteRegistrado As Boolean = False

    ''' <summary>
    ''' Set from numfac by DatosFactura. It stays -1 until then, and the line lookup only runs when
    ''' it is positive.
    ''' </summary>
    Dim idventa As Long = -1

    Dim codImpuesto As String = ""
    Dim compReferenciada As String = ""
    Dim testTBai As String = ""

    Dim serieNumero As String

    Dim versionTBAI As String = ""
    Dim versionTBAIFactura As String = ""

    Dim servidorPruebas As Boolean = False

    ''' <summary>
    ''' External-server selector, read from the empresa Provincia column by CrearEmisor. Its value
    ''' decides whether Procesa sends the document or only updates the local row.
    ''' </summary>
    Dim nomserservidor_externo As String = ""


    ''' <summary>
    ''' Invoice-mode constructor. It must set the shared Principal connection before obtenerNombreBD
    ''' and ServidorPruebas run, because both read it, and it calls DatosFactura last so the header
    ''' fields are loaded once setup is done.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean)

        ' Principal.bd and Principal.con are shared, program-wide state, so building this object
        ' rebinds the connection for every other user of Principal.
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        numfac = numero
        esBoleta = _esboleta
        Principal.tipo_programa = obtenerNombreBD()

        servidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        ' The folder test runs first so CreateDirectory is reached for the output folder.
        ' rutaFEListaEnviados names the same folder with a trailing backslash.
        If Not System.IO.File.Exists(Application.StartupPath + "\FE_Lista") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\FE_Lista")
        End If
        If Not System.IO.File.Exists(rutaFEListaEnviados) Then
            My.Computer.FileSystem.CreateDirectory(rutaFEListaEnviados)
        End If

        DatosFactura()


    End Sub

    ''' <summary>
    ''' Ticket-mode constructor. It stores printer and cash settings, sets ticket to True, and
    ''' otherwise repeats the invoice constructor's setup order.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String,
                   _cambio As String, _secuenciaCorte As String,
                   _puerto As String, _numDecimales As Integer, _iderminal As String,
                   Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1)

        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        ' The Long sale number is converted implicitly to text, so numfac ends up in the same form
        ' as in the other constructor.
        numfac = numVenta
        esBoleta = boleta
        impresora = _impresora
        numCaracteres = _numCaracteres

        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto

        numDecimales = _numDecimales
        iderminal = _iderminal

        nroCopias = _nroCopias
        ticket = True

        Principal.tipo_programa = obtenerNombreBD()

        servidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        If Not System.IO.File.Exists(Application.StartupPath + "\FE_Lista") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\FE_Lista")
        End If
        If Not System.IO.File.Exists(rutaFEListaEnviados) Then
            My.Computer.FileSystem.CreateDirectory(rutaFEListaEnviados)
        End If

        DatosFactura()

    End Sub


    ''' <summary>
    ''' Derives the program name from the connection. It takes the data-source file name, keeps the
    ''' part before the first underscore and upper-cases it; for a data source ending in
    ''' "tienda_2.mdb" the result is "TIENDA".
    ''' </summary>
    Public Function obtenerNombreBD() As String

        Dim bdName As String = ""

        bdName = Split(IO.Path.GetFileName(Principal.con.DataSource), "_")(0)

        ' When the connection string contains either of two fixed substrings, the database name
        ' replaces the file-derived name. The test is case-insensitive because the connection
        ' string is lower-cased first.
        If LCase(Principal.con.ConnectionString).Contains("quabebex") Or LCase(Principal.con.ConnectionString).Contains("cyrerio_sa") Then
            bdName = Principal.con.Database
        End If

        Return UCase(bdName)
    End Function


    ''' <summary>
    ''' Loads header fields and the first line's reference fields for numfac. If no row matches,
    ''' every field keeps its default.
    ''' </summary>
    Public Sub DatosFactura()
        Dim tablaCabecera As String = "cabeceras"
        If esBoleta Then
            tablaCabecera = "cabeceras_boleta"
        End If

        Dim importeDescuentos As Double = 0

        ' numfac goes through CLng and CStr, so a non-numeric sale number throws here instead of
        ' reaching the SQL text.
        Dim consultaSql As String = "select * from " + tablaCabecera + " where numventa=" + CStr(CLng(numfac))
        Dim registro As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consultaSql)
        If registro.Read Then

            fechaCFDI = IIf(IsDBNull(registro("fecha")), Date.Now, registro("fecha"))

            formaspago = IIf(IsDBNull(registro("formapago")), 0, registro("formapago"))

            ' Any non-zero impuestoincluido means prices already include tax. CrearLineasDetalles
            ' reads this flag for each line total.
            ImpuestoIncluido = IIf(registro("impuestoincluido") = 0, False, True)
            importeDescuentos = IIf(IsDBNull(registro("importedescuentos")), 0, registro("importedescuentos"))

            versionTBAI = IIf(IsDBNull(registro("VersionTBai")), "", registro("VersionTBai"))

            If Not IsDBNull(registro("movimiento")) Then
                ' movimiento 1 maps to document type "01" and 2 maps to "04". Any other non-null
                ' value gives "00".
                Select Case registro("movimiento")
                    Case 1
                        tipodoc = "01"
                    Case 2
                        tipodoc = "04"
                    Case Else
                        tipodoc = "00"
                End Select
            End If

        End If
        registro.Close()

        idventa = CLng(numfac)

        If idventa > 0 Then
            ' Always reads the "lineas" table, even for a boleta, and only uses the first row
            ' returned.
            consultaSql = "select * from lineas where numventa=" + CStr(idventa)
            registro = Principal.bd.ConsultaBD_DataTableReader(consultaSql)
            If registro.Read Then
                testTBai = IIf(IsDBNull(registro("TestTBai")), "", registro("TestTBai"))
                codImpuesto = IIf(IsDBNull(registro("CodImpuesto")), "", registro("CodImpuesto"))
                compReferenciada = IIf(IsDBNull(registro("ComprobanteReferencia")), "", registro("ComprobanteReferencia"))

            End If
            registro.Close()


        End If


    End Sub

    ''' <summary>
    ''' Returns the stored numserieFactura from num_sec minus one. A stored 101 yields 100, and a
    ''' missing row yields 1 - 1 = 0. serie is empty, so the table name is plain num_sec.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim ultimaFac As Long = 1

        Dim serie As String = ""


        Dim registro As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("select numserieFactura as ultimo from num_sec" + serie + " where codigo=1")
        If registro.Read Then
            ultimaFac = registro("ultimo")
        End If
        registro.Close()

        ultimaFac = ultimaFac - 1

        Return ultimaFac
    End Function

    ''' <summary>
    ''' Returns the highest numfactura in factu, or -1 when the table is empty or the maximum is
    ''' null.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim ultimaFactura As Long = -1

        Dim registro As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT MAX(numfactura) as ultimo from factu")
        If registro.Read Then
            ultimaFactura = IIf(IsDBNull(registro("ultimo")), -1, registro("ultimo"))
        End If
        registro.Close()

        Return ultimaFactura
    End Function

    ''' <summary>
    ''' Single entry point: invoices go through CrearFactura and boletas through CrearTicket.
    ''' </summary>
    Public Sub Enviar()
        If esBoleta = False Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' Unlike CrearTicket, this path has no Try block, so any failure propagates to the caller.
    ''' </summary>
    Public Sub CrearFactura()
        ' CrearEmisor has to run first because it fills serieNumero, which is read two lines
        ' below, and nomserservidor_externo, which the licence lookup uses.
        Dim emisor As EmisorPV = CrearEmisor()

        ' The code becomes "FE", the current date as ddMMyy, and "_". A series "X" then appends
        ' "-X", giving the form FEddMMyy_-X.
        codFacturaFE = "FE" + Date.Now.ToString("ddMMyy") + "_"

        If serieNumero.Length > 0 Then
            codFacturaFE = codFacturaFE + "-" + serieNumero
        End If

        numDoc = numfac

        Dim licenciaTBAI As String = ""
        Dim urlTBai As String = ""
        Dim urlLicenciaTBAI As String = ""

        ' Fills urlTBai, the licence and the licence URL through ByRef arguments, chosen by
        ' program name, test-server flag and external-server name.
        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, urlTBai, licenciaTBAI, urlLicenciaTBAI, servidorPruebas, nomserservidor_externo)

        versionTBAIFactura = FuncionesComunes.ObtenerVersion(Principal.bd, versionTBAI)

        ' For one specific external server on the test environment, the licence values and version
        ' are replaced with fixed test values before the XML is built.
        If nomserservidor_externo.Length > 0 Then
            If nomserservidor_externo = "Mantenimiento Modelo" Then
                If servidorPruebas Then

                    licenciaTBAI = "<LICENCIA_PRUEBAS>"
                    urlLicenciaTBAI = "https://licencias.example/"

                    urlTBai = "2.0.e13-movimientos-1.0.0-SNAPSHOT"

                    versionTBAIFactura = "test"

                End If

            End If
        End If
        Dim factura As New FacturaAnulacionPV(numDoc, serieFac, emisor, codFacturaFE, licenciaTBAI, urlTBai,
                                         hayClienteRegistrado, versionTBAIFactura, urlLicenciaTBAI)

        Dim doc As XmlDocument = factura.CreaXMLFacturaElectronica()
        Procesa(doc)



    End Sub

    Public Sub CrearTicket()
        Try
            Dim emisor As EmisorPV = CrearEmisor()
            ' Tickets are numbered from the num_sec counter minus one, not from the sale number,
            ' and they keep the default codFacturaFE.
            numDoc = ObtenerNumFacConsecutivo()

            Dim licenciaTBAI As String = ""
            Dim urlTBai As String = ""
            Dim urlLicenciaTBAI As String = ""


            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, urlTBai, licenciaTBAI, urlLicenciaTBAI, servidorPruebas, nomserservidor_externo)

            versionTBAIFactura = FuncionesComunes.ObtenerVersion(Principal.bd, versionTBAI)

            If nomserservidor_externo.Length > 0 Then
                If nomserservidor_externo = "Mantenimiento Modelo" Then
                    If servidorPruebas Then

                        licenciaTBAI = "<LICENCIA_PRUEBAS>"
                        urlLicenciaTBAI = "https://licencias.example/"

                        urlTBai = "2.0.e13-movimientos-1.0.0-SNAPSHOT"

                        versionTBAIFactura = "test"
                    End If
                End If
            End If

            Dim factura As New FacturaAnulacionPV(numDoc, serieFac, emisor, codFacturaFE, licenciaTBAI, urlTBai,
                                         hayClienteRegistrado, versionTBAIFactura, urlLicenciaTBAI)

            Dim doc As XmlDocument = factura.CreaXMLFacturaElectronica()
            Procesa(doc)
        Catch ex As Exception
            ' Errors are only shown to the user and not rethrown, so Enviar returns normally even
            ' when the ticket was not processed.
            MsgBox(ex.Message)

        End Try

    End Sub

    Sub ImprimirTBai()

    End Sub


    ''' <summary>
    ''' Persists, signs and dispatches the cancellation XML. Every artefact is written under
    ''' FE_Lista with the base name numDoc + "_Anulacion".
    ''' </summary>
    Sub Procesa(xmlFactura As XmlDocument)

        Dim rutaServidor As String = rutaFEListaEnviados + "\"

        Dim nombreArchivo As String = numDoc + "_Anulacion"

        Dim xml As XmlDocument = xmlFactura
        ' The document is saved once by XmlDocument.Save and then written again to the same path
        ' with a UTF-8 encoding without a BOM. The second write replaces the first file.
        xml.Save(rutaServidor + nombreArchivo + ".xml")

        Dim xmlWriter As New XmlTextWriter(rutaServidor + nombreArchivo + ".xml", New UTF8Encoding(False))
        xml.WriteTo(xmlWriter)
        xmlWriter.Close()

        xml = Nothing


        Dim rutaFirma As String = Application.StartupPath + "\" + xadesFileName
        Dim firma As New FirmaPV()

        ' The signer receives the base path without an extension. The signed copy is read back
        ' from the _Firmado.xml path, so the signer must write it there.
        firma.FirmaXML_Xades(rutaServidor + nombreArchivo, rutaFirma, False, pinCertificado, nomserservidor_externo)


        Dim xmlFacturaFirmada As New XmlDocument()
        xmlFacturaFirmada.Load(rutaServidor + nombreArchivo + "_Firmado.xml")
        Dim actualizaDatosFirma As Boolean = True

        ' One external-server name leaves the flag True, so the document is sent. The other shown
        ' name turns sending off and only marks the local num_fac row as cancelled, with an empty
        ' error and today's date as yyyyMMdd.
        If nomserservidor_externo.Length > 0 Then
            Select Case nomserservidor_externo
                Case "Eulen"
                Case "Mantenimiento Modelo"
                    actualizaDatosFirma = False
                    Dim sqlFirma As String = ""
                    sqlFirma = "anulada=1"
                    sqlFirma += ",anid_error_factu=''"
                    sqlFirma = sqlFirma + ",fecha_procesada = '" + Date.Now.ToString("yyyyMMdd") + "'"

                    Dim condicion As String = "nfac=" + numfac
                    Principal.bd.Update_BD_Local("num_fac", sqlFirma, "", False, condicion, False, "", "", "", -1)

            End Select
        End If

        If actualizaDatosFirma Then

            Dim recepcion As New RecepcionPV
            recepcion.comprobanteXml = xmlFacturaFirmada.OuterXml
            xmlFacturaFirmada = Nothing


            Dim resultadoEnvio As String = ""

            Dim comunicacion As New ComunicacionPV()
            ' Sends the signed XML with the certificate path and PIN. The request and response
            ' JSON are read back from the communication object afterwards.
            comunicacion.AnulacionDatosWR(rutaFirma, pinCertificado, recepcion, servidorPruebas, nomserservidor_externo)

            Dim peticion As String = ""
            peticion = comunicacion.jsonEnvio

            Dim respuestaPeticion As String = ""
            respuestaPeticion = comunicacion.jsonRespuesta

            ' A missing response XML skips every num_fac update. Only the two GrabacionBD calls in
            ' the Else branch run.
            If Not IsNothing(comunicacion.xmlRespuesta) Then



                comunicacion.xmlRespuesta.Save(rutaServidor + nombreArchivo + "_Respuesta.xml")

                ' Takes the first ExecutionResult and StatusDescription elements. A response
                ' lacking either element throws at the indexer.
                Dim codigoRespuesta As String = comunicacion.xmlRespuesta.GetElementsByTagName("ExecutionResult")(0).InnerText
                Dim descripcionRespuesta As String = comunicacion.xmlRespuesta.GetElementsByTagName("StatusDescription")(0).InnerText

                ' Single quotes are doubled because the description is embedded in an SQL string
                ' literal.
                Dim Dscr As String = descripcionRespuesta.Replace("'", "''")

                Dim sqlRespuesta As String = ""
                sqlRespuesta = "anulada=1"
                sqlRespuesta += ","
                sqlRespuesta = sqlRespuesta + "anid_error_factu='" + Dscr + "'"
                sqlRespuesta = sqlRespuesta + ",fecha_procesada = '" + Date.Now.ToString("yyyyMMdd") + "'"

                Dim condicion As String = "nfac=" + numfac
                Principal.bd.Update_BD_Local("num_fac", sqlRespuesta, "", False, condicion, False, "", "", "", -1)

                Principal.bd.GrabacionBD("lineas_facturas_grabar_Fel")

                ' When the description does not contain the text "ExecutionResult", the response
                ' is copied to facturas_enviadas, overwriting any earlier copy. The error column
                ' is then rewritten as the description followed by the execution result.
                If Not descripcionRespuesta.Contains("ExecutionResult") Then
                    Dim errorEjecucion As String = comunicacion.xmlRespuesta.GetElementsByTagName("ExecutionResult")(0).InnerText

                    If Not System.IO.Directory.Exists(Application.StartupPath + "\facturas_enviadas") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\facturas_enviadas")
                    End If

                    My.Computer.FileSystem.CopyFile(rutaServidor + nombreArchivo + "_Respuesta.xml", Application.StartupPath + "\facturas_enviadas\" + nombreArchivo + "_Respuesta.xml", True)

                    sqlRespuesta = "anid_error_factu='" + Dscr + " " + errorEjecucion.Replace("'", "''") + "'"

                    Principal.bd.Update_BD_Local("num_fac", sqlRespuesta, "", False, condicion, False, "", "", "", -1)

                End If

            Else
                Principal.bd.GrabacionBD("lineas_facturas_grabar_Fel")
                Principal.bd.GrabacionBD("lineas_facturas_grabar_Fel__AlvaTec")
            End If


        End If

    End Sub

    ''' <summary>
    ''' Requests an OAuth access token with the current gateway credentials. Failures are shown in a
    ''' message box and then rethrown, so callers still see the exception.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim tokenOauth As New TokenHaciendaPV
            tokenOauth.GetTokenHacienda(usuario_pasarela_fact, pwd_pasarela_fact)

            Return tokenOauth.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the issuer from the first empresa row and, as side effects, fills the fields that
    ''' Procesa and the send step need. It returns Nothing when the table is empty, and those fields
    ''' then keep their previous values.
    ''' </summary>
    Private Function CrearEmisor() As EmisorPV
        Dim emisor As EmisorPV = Nothing

        Dim consultaSql = "Select * from empresa"
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consultaSql)

        If reader.Read() Then
            emisor = New EmisorPV(IIf(IsDBNull(reader("Razon_Social")), "", reader("Razon_Social")),
            IIf(IsDBNull(reader("Direccion")), "", reader("Direccion")),
            IIf(IsDBNull(reader("Direccion2")), "", reader("Direccion2")),
            IIf(IsDBNull(reader("Poblacion")), "", reader("Poblacion")),
            IIf(IsDBNull(reader("CPos")), "", reader("CPos")),
            IIf(IsDBNull(reader("Provincia")), "", reader("Provincia")),
            IIf(IsDBNull(reader("Pais")), "", reader("Pais")),
            IIf(IsDBNull(reader("Cif")), "", reader("Cif")),
            IIf(IsDBNull(reader("nomcomercial")), "", reader("nomcomercial")),
            IIf(IsDBNull(reader("nombre")), "", reader("nombre")))

            ciudadempresa = IIf(IsDBNull(reader("Poblacion")), "", reader("Poblacion"))
            direccion2empresa = IIf(IsDBNull(reader("Direccion2")), "", reader("Direccion2"))
            direccionempresa = IIf(IsDBNull(reader("Direccion")), "", reader("Direccion"))

            usuario_pasarela_fact = IIf(IsDBNull(reader("usuario_pas")), "", reader("usuario_pas"))
            pwd_pasarela_fact = IIf(IsDBNull(reader("password")), "", reader("password"))
            xadesFileName = IIf(IsDBNull(reader("xadesFileName")), "", reader("xadesFileName"))
            pinCertificado = IIf(IsDBNull(reader("anid_contrato")), "", reader("anid_contrato"))

            ' The series comes from the Pais column and the external-server selector from
            ' Provincia. Both columns are also passed to EmisorPV as country and province.
            serieNumero = IIf(IsDBNull(reader("Pais")), "", reader("Pais"))
            nomserservidor_externo = IIf(IsDBNull(reader("Provincia")), "", reader("Provincia"))

        End If
        reader.Close()

        Return emisor
    End Function

    ''' <summary>
    ''' Looks up the customer whose codigo_c equals formaspago, the header's payment-form value. It
    ''' also sets hayClienteRegistrado as a side effect.
    ''' </summary>
    Private Function CrearReceptor() As ReceptorPV
        Dim receptor As ReceptorPV = Nothing

        Dim consultaSql = "Select * from clientes where codigo_c=" & CStr(formaspago)
        Dim cliente As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consultaSql)
        If cliente.Read Then
            ' A null cif becomes "0". An empty cif also becomes "0" and clears
            ' hayClienteRegistrado, so only a non-empty tax id counts as a registered customer.
            cif = IIf(IsDBNull(cliente("cif_empresa")), "0", cliente("cif_empresa"))
            tipoIdentificacion = "01"
            hayClienteRegistrado = True
            If cif.Length < 1 Then
                cif = "0"
                hayClienteRegistrado = False
            End If

            ' Joins company and personal names with a space and trims the result. A Razon_Social
            ' of "Tienda" with a null Nombre gives "Tienda".
            Dim nombreCliente As String = IIf(IsDBNull(cliente("Razon_Social")), "", cliente("Razon_Social")) & " " & IIf(IsDBNull(cliente("Nombre")), "", cliente("Nombre"))

            receptor = New ReceptorPV(nombreCliente.Trim(),
                                    tipoIdentificacion,
                                    cif,
                                    "01",
                                    IIf(IsDBNull(cliente("Direccion")), "", cliente("Direccion")),
                                    IIf(IsDBNull(cliente("Cpos")), "", cliente("Cpos")),
                                    IIf(IsDBNull(cliente("Poblacion")), "", cliente("Poblacion")),
                                    IIf(IsDBNull(cliente("Email")), "", cliente("Email")),
                                    False, "")
        Else
            ' Cliente sin asignar (numero 0)
            hayClienteRegistrado = False
            ' Without a matching customer, a generic receptor with identification type "04" and id
            ' "0" is used.
            receptor = New ReceptorPV("Cliente varios",
                                    "04",
                                    "0",
                                    "01",
                                    "",
                                    "",
                                    "",
                                    "", False, "")

        End If


        Return receptor
    End Function

    ''' <summary>
    ''' Builds the LineaDetalle table from the sale lines and accumulates the class totals as it
    ''' goes. A second call on the same instance adds onto the sums from the first.
    ''' </summary>
    Private Function CrearLineasDetalles() As DataSet
        Dim tablaLineas As String = "lineas"
        If esBoleta Then
            tablaLineas = "lineas_boleta"
        End If

        Dim ds As New DataSet()
        Dim tabla As DataTable = ds.Tables.Add("LineaDetalle")
        tabla.Columns.Add("NumeroLinea")
        tabla.Columns.Add("Tipo")
        tabla.Columns.Add("Codigo")
        tabla.Columns.Add("Cantidad")
        tabla.Columns.Add("UnidadMedida")
        tabla.Columns.Add("Detalle")
        tabla.Columns.Add("PrecioUnitario")
        tabla.Columns.Add("MontoTotal")
        tabla.Columns.Add("MontoDescuento")
        tabla.Columns.Add("NaturalezaDescuento")
        tabla.Columns.Add("SubTotal")
        tabla.Columns.Add("CodigoImpuesto")
        tabla.Columns.Add("Tarifa")
        tabla.Columns.Add("MontoImpuesto")
        tabla.Columns.Add("MontoTotalLinea")
        tabla.Columns.Add("CodigoPorcentaje")

        Dim numLinea As Integer = 1
        Dim consultaSql As String = "select * from " + tablaLineas + " where numventa = " + numfac

        Dim registro As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consultaSql)
        While registro.Read()
            Dim fila As DataRow = tabla.NewRow()
            fila("NumeroLinea") = numLinea
            fila("Tipo") = ObtenerTipoProducto(CLng(registro("codigo")))
            fila("Codigo") = registro("codigo")
            fila("Cantidad") = registro("cantidad")
            fila("UnidadMedida") = "Unid"
            fila("Detalle") = registro("descripcion")
            fila("PrecioUnitario") = registro("precio")
            ' With precio 10, cantidad 3 and importedescuento 2, MontoTotal is 30 and SubTotal is
            ' 28. MontoDescuento and totalDescuentos, however, read the separate descuento column.
            fila("MontoTotal") = registro("precio") * registro("cantidad")
            fila("MontoDescuento") = registro("descuento")
            fila("NaturalezaDescuento") = "Descuento"
            fila("SubTotal") = registro("precio") * registro("cantidad") - registro("importedescuento")
            fila("CodigoImpuesto") = 2
            fila("Tarifa") = registro("tipoiva")
            fila("MontoImpuesto") = FormatNumber(registro("importeiva"), 2)
            ' With importeiva 6.3, the line total is 30 when tax is included and 36.3 when it is
            ' not.
            fila("MontoTotalLinea") = IIf(ImpuestoIncluido, registro("precio") * registro("cantidad"), registro("precio") * registro("cantidad") + registro("importeiva"))

            ' Type "S" lines count as services and all others as goods. A positive cuotaiva puts
            ' the line's importe into the taxed total, otherwise into the exempt total.
            If registro("tipo") = "S" Then
                If registro("cuotaiva") > 0 Then
                    totalServiciosGravados += registro("importe")
                Else
                    totalServiciosExentos += registro("importe")
                End If
            Else
                If registro("cuotaiva") > 0 Then
                    totalMercanciasGravadas += registro("importe")
                Else
                    totalMercanciasExentas += registro("importe")
                End If
            End If

            Dim tarifa As Double = CDbl(registro("tipoiva"))
            ' A rate of 12 maps to percentage code 2 and 14 to code 3. Every other rate, including
            ' 0, maps to 0.
            Select Case tarifa
                Case 12
                    fila("CodigoPorcentaje") = 2
                Case 14
                    fila("CodigoPorcentaje") = 3
                Case Else
                    fila("CodigoPorcentaje") = 0
            End Select

            totalDescuentos += registro("descuento")
            totalImpuesto += registro("importeiva")

            tabla.Rows.Add(fila)
            numLinea += 1
        End While
        registro.Close()

        ' With 100 taxed, 20 exempt, 5 of discounts and 12 of tax: totalVenta is 120,
        ' totalVentaNeta is 115 and totalComprobante is 127.
        totalGravado = totalServiciosGravados + totalMercanciasGravadas
        totalExento = totalMercanciasExentas + totalServiciosExentos
        totalVenta = totalGravado + totalExento
        totalVentaNeta = totalVenta - totalDescuentos
        totalComprobante = totalVentaNeta + totalImpuesto

        Return ds
    End Function

    ''' <summary>
    ''' Produces one Impuestos row per VAT rate, with the rate, the taxable base and the tax amount,
    ''' each rounded to two decimals by FormatNumber.
    ''' </summary>
    Private Function CreaLineaImpuestos() As DataSet
        Dim tablaLineas As String = "lineas"
        Dim tablaCabecera As String = "cabeceras"
        Dim tablaImpuestos As String = "impuestos"
        If esBoleta Then
            tablaLineas = "lineas_boleta"
            tablaCabecera = "cabeceras_boleta"
        End If

        Dim ds As New DataSet()
        Dim tabla As DataTable = ds.Tables.Add("Impuestos")
        tabla.Columns.Add("Codigo")
        tabla.Columns.Add("BaseImponible")
        tabla.Columns.Add("Valor")

        Dim numLinea As Integer = 1
        Dim consultaSql As String = "select * from " + tablaLineas + " where numventa = " + numfac

        ' This query replaces the one above. It sums cuotaiva and importe from the lines_impuestos
        ' table grouped by tipoiva, and takes the maximum impuestoincluido from the header table
        ' as the included-tax flag.
        consultaSql = "select " + tablaLineas + "_impuestos.tipoiva, sum(" + tablaLineas + "_impuestos.cuotaiva) as cuota, sum(" + tablaLineas + "_impuestos.importe) as importedescuentos, max(" + tablaCabecera + ".impuestoincluido) as incluido from " + tablaLineas + "_" + tablaImpuestos + " inner join " + tablaCabecera + " on " + tablaLineas + "_" + tablaImpuestos + ".numventa = " + numfac + " group by tipoiva"

        Dim registro As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consultaSql)
        While registro.Read()
            Dim fila As DataRow = tabla.NewRow()
            Dim impuesto As Double = CDbl(registro("cuota"))
            Dim baseImponible As Double
            ' When prices include tax, the base is the summed importe minus the tax. For a sum of
            ' 121 with tax 21, the base is 100; otherwise the summed importe is the base as it
            ' stands.
            If registro("incluido") = 0 Then
                baseImponible = CDbl(registro("importedescuentos"))
            Else
                baseImponible = registro("importedescuentos") - impuesto
            End If

            fila("Codigo") = registro("tipoiva")
            fila("BaseImponible") = FormatNumber(baseImponible, 2)
            fila("Valor") = FormatNumber(impuesto, 2)

            tabla.Rows.Add(fila)
            numLinea += 1
        End While
        registro.Close()

        Return ds
    End Function

    ''' <summary>
    ''' Returns the product type from equiv_tipos for the code, defaulting to "SV" when no row or a
    ''' null value is found. The result is cut to two characters, so "SERV" becomes "SE".
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim tipo As String = "SV"

        Dim consultaSql As String = "select * from equiv_tipos where anid_equiv_tipos=" + CStr(cod)

        Dim registro As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consultaSql)
        If registro.Read Then
            tipo = IIf(IsDBNull(registro("tipo_prod")), "SV", registro("tipo_prod"))
        End If
        registro.Close()
        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If
        Return tipo
    End Function

    ''' <summary>
    ''' Same lookup as ObtenerTipoProducto but for the CodImpuesto column, defaulting to "01" and
    ''' also truncated to two characters.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim tipo As String = "01"

        Dim consultaSql As String = "select * from equiv_tipos where anid_equiv_tipos=" + CStr(cod)

        Dim registro As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consultaSql)
        If registro.Read Then
            tipo = IIf(IsDBNull(registro("CodImpuesto")), "01", registro("CodImpuesto"))
        End If
        registro.Close()
        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If
        Return tipo
    End Function
End Class
