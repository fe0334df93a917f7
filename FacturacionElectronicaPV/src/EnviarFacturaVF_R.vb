' Builds, signs, stores and optionally submits the electronic invoice or ticket for one sale,
' reading the sale, issuer, customer and line data through the shared bd connection. A constructor
' loads the sale header and its electronic log record, then Enviar picks CrearFactura or
' CrearTicket. Those gather issuer, receiver, detail and header data, compute a QR link and a
' SHA-256 fingerprint, build the XML and pass it to Procesa. Procesa saves and signs the file,
' writes the QR link and log data, prints if asked, then either records a pending state or sends
' the document and stores the reply. The steps share state through fields, and the totals only
' grow, so one instance serves one sale and one call to Enviar.
Imports System.Xml
Imports ComprobacionQR

Public Class EnviarFacturaVF_R

    ''' <summary>
    ''' Sale number, placed unquoted into SQL WHERE clauses, so it must hold numeric text.
    ''' </summary>
    Dim num_factura As String
    ''' <summary>
    ''' Starts from a resource value, but CrearFactura and CrearTicket overwrite it with the sale
    ''' number before Procesa uses it as the file name.
    ''' </summary>
    Dim numeroVenta As String = My.Resources.RutaOrigenWS_FA_Recepcion
    Dim rutaOrigenXSD As String
    Dim nombreArchivoXSD As String = My.Resources.NombreArchivoXSD_FA_Facturas
    ''' <summary>
    ''' Credentials for getToken. clieSecr is overwritten by GetDatosEmisor, so a token requested
    ''' after that uses the company's stored value.
    ''' </summary>
    Dim clieId As String = My.Resources.X_Client_ID
    Dim clieSecr As String = My.Resources.X_Client_Secr
    ''' <summary>
    ''' Certificate file name and PIN, both filled by GetDatosEmisor and used by Procesa to sign and
    ''' send.
    ''' </summary>
    Dim certificadoHacienda2 As String
    Dim Pin As String
    ''' <summary>
    ''' Running totals that only GetDatosDetalle adds to. The service totals are never added to in
    ''' this class and stay zero.
    ''' </summary>
    Dim totalServGravados, totalServExentos, totalMercGravada, totalMercExenta As Decimal
    Dim totalGravado, totalExento, totalVenta, totalDescuentos As Decimal
    Dim totalVentaNeta, totalImpuestos, totalComprobante As Decimal
    ''' <summary>
    ''' Set by DatosFactura: False when CODIGO_MONEDA is zero, True for any other value.
    ''' GetDatosDetalle uses it to decide whether taxes are added to totalVenta.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Dim fechaEmision As DateTime
    Dim consecutivoFinal As String = ""
    ''' <summary>
    ''' Sale condition code. It keeps "01" when idcond_venta is null or when no header row exists.
    ''' </summary>
    Dim condTA As String = "01"
    Dim Pais_EC As String = "01"
    Dim nombreMetodo_EC As String = ""
    Dim codProv As String = ""
    Dim direccionEmisor As String = ""
    Dim casaEmisor As String = ""
    Dim NumeroCedulaEmisor As String
    Dim cliente As Integer
    ''' <summary>
    ''' Falls back to ClienteVarios when there is no customer identification.
    ''' </summary>
    Dim identificacionReceptor As String = ClienteVarios
    Dim tipoIdentificacion As String
    Dim Directorio As String = Application.StartupPath & ""
    Dim esBoleta As Boolean = False
    Dim impresora As String
    Dim caracteresPapel As Integer
    Dim txt_tipobd As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    ''' <summary>
    ''' Decimal places passed to the ticket printer. The print constructor replaces it.
    ''' </summary>
    Dim numDecimales As Integer = 2
    Dim Idterminal As String
    Dim Imprimir As Boolean = False
    ''' <summary>
    ''' Copy count for ImprimirVeriFactu. A value of zero or less prints nothing.
    ''' </summary>
    Dim nroCopias As Integer = 1
    ''' <summary>
    ''' Set by GetDatosReceptor. True only when a customer row with a non-empty identification is
    ''' found. It chooses the document-type resource in the fingerprint chain.
    ''' </summary>
    Dim consecutivoInterno As Boolean = False
    ''' <summary>
    ''' Log record number from obtenerUltimaFactura. -1 means no record. It is passed to the
    ''' document builders and written into each log update.
    ''' </summary>
    Dim Actual As Long = -1
    Dim numVentasCorte As String = ""
    ''' <summary>
    ''' Chain values read from the log record in DatosFactura. decClave feeds the fingerprint chain
    ''' string, and all three go into the XML builders.
    ''' </summary>
    Dim decClave As String = ""
    Dim numSecuenciaCliente As String = ""
    Dim tablaLogFacturas As String = "FAC_NUMERACION"
    Dim serieFactura As String
    Dim tipo_nombreBD As String = ""
    Dim nameBD_twoVersion As String = ""
    ''' <summary>
    ''' Public so callers can check it after Enviar. It is set True only when the communication
    ''' layer reports a server error.
    ''' </summary>
    Public ErrorServidor As Boolean = False
    ''' <summary>
    ''' Selects the test endpoints for the QR link and for sending.
    ''' </summary>
    Dim Tipo_ServidorPruebas As Boolean = False
    Dim aliasEmisor As String = ""
    Dim tipoImpuesto As String = "01"
    Dim claveRegimen As String = ""
    Dim linkQR As String = ""
    Dim hash256 As String = ""
    ''' <summary>
    ''' Overwritten in DatosFactura by VeriFactuModoOnline. In Procesa, True sends the document and
    ''' False only records a pending state.
    ''' </summary>
    Dim tipoMonedaDolar As Boolean = True

    ''' <summary>
    ''' Constructor for sending without printing. Imprimir keeps its False default, so Procesa never
    ''' prints for instances made here.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal numero As String, _esboleta As Boolean)
        bd = _bd
        con = bd._conexion
        num_factura = numero
        esBoleta = _esboleta
        ' Must follow the assignment of con, because obtenerNombreBD reads the connection.
        tipo_programa = obtenerNombreBD()

        Tipo_ServidorPruebas = FuncionesComunes.ServidorPruebas(bd)

        ' CreateDirectory leaves an existing folder as it is, so repeating this call on every
        ' construction is harmless.
        If Not IO.File.Exists(Application.StartupPath & DirectoryV) Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & DirectoryV)
        End If

        If Not IO.File.Exists(Directorio) Then
            My.Computer.FileSystem.CreateDirectory(Directorio)
        End If

        ' Runs last because it needs bd, num_factura and esBoleta to be set.
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Constructor used when printing may be wanted. The Long sale number becomes text in
    ''' num_factura, and the printer settings are kept for ImprimirVeriFactu.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal _impresora As String, _numCaracteres As Integer, ByVal numVenta As Long,
                   _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer,
                   _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        bd = _bd
        con = bd._conexion
        num_factura = numVenta
        esBoleta = boleta
        impresora = _impresora
        caracteresPapel = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimales = _numDecimales
        Idterminal = _iderminal
        nroCopias = _nroCopias
        Imprimir = _imprimir
        ' Same ordering as the other constructor: the connection is assigned before the program
        ' name is resolved and DatosFactura runs.
        tipo_programa = obtenerNombreBD()

        Tipo_ServidorPruebas = FuncionesComunes.ServidorPruebas(bd)

        If Not IO.File.Exists(Application.StartupPath & DirectoryV) Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & DirectoryV)
        End If

        If Not IO.File.Exists(Directorio) Then
            My.Computer.FileSystem.CreateDirectory(Directorio)
        End If

        DatosFactura()
    End Sub

    ''' <summary>
    ''' Uppercased program identifier taken from the connection. Normally it is the data source's
    ''' file name up to the first backslash, for example "C:\datos\tienda.mdb" gives "TIENDA.MDB".
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim tipo_BD As String = ""

        tipo_BD = Split(IO.Path.GetFileName(con.DataSource), "\")(0)

        ' When the connection string contains "travel" or "msaccess" (case-insensitive), the
        ' database name is used in place of the data source.
        If LCase(con.ConnectionString).Contains("travel") Or LCase(con.ConnectionString).Contains("msaccess") Then
            tipo_BD = con.Database
        End If

        Return UCase(tipo_BD)
    End Function

    ''' <summary>
    ''' Loads the sale header from VEN_FACTURAS, or from VEN_TICKETE for tickets, then the matching
    ''' electronic log record, then the sending-mode flag. If no header row exists, the fields keep
    ''' their defaults.
    ''' </summary>
    Public Sub DatosFactura()
        Dim tabla As String = "VEN_FACTURAS"

        If esBoleta Then
            tabla = "VEN_TICKETE"
        End If

        Dim sContado As Double = 0
        Dim strSelect As String = "SELECT * FROM " & tabla & " WHERE FAC_NUMERO = " & num_factura
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(strSelect)
        If reader.Read Then
            ' A null document date falls back to the current time, and this date appears in the QR
            ' link and the fingerprint.
            fechaEmision = IIf(IsDBNull(reader("FECHA_DOCUMENTO")) = True, Date.Now, reader("FECHA_DOCUMENTO"))
            cliente = IIf(IsDBNull(reader("FAC_CLIENTE_DEV")) = True, 0, reader("FAC_CLIENTE_DEV"))
            ' A null CODIGO_MONEDA is not guarded against, unlike the other columns read here.
            ImpuestoIncluido = IIf(reader("CODIGO_MONEDA") = 0, False, True)
            sContado = IIf(IsDBNull(reader("fac_contado")) = True, 0, reader("fac_contado"))
            ' ID_VENTA later selects the version through FuncionesComunes.ObtenerVersion.
            tipo_nombreBD = IIf(IsDBNull(reader("ID_VENTA")) = True, "", reader("ID_VENTA"))
            If Not IsDBNull(reader("idcond_venta")) Then
                ' Maps the condition: 1 gives "01", 2 gives "02", and any other value, such as 5,
                ' gives "09".
                Select Case reader("idcond_venta")
                    Case 1
                        condTA = "01"
                    Case 2
                        condTA = "02"
                    Case Else
                        condTA = "09"
                End Select
            End If
        End If
        reader.Close()

        ' Only a positive log record number loads the chain values. Otherwise they stay empty.
        Actual = obtenerUltimaFactura()
        If Actual > 0 Then
            ' enops goes to numSecuenciaCliente, numero_resolucion_elect to numVentasCorte, and
            ' FAC_CONSECUTIVO_INTERNO to decClave.
            strSelect = "SELECT FAC_CONSECUTIVO_INTERNO, clave_elect, fecha_vencimiento_elect, enops, numero_resolucion_elect from FAC_LOG_FACTURAS_ELECT where faclo_numero = " & Actual
            reader = bd.ConsultaBD_DataTableReader(strSelect)
            If reader.Read Then
                numSecuenciaCliente = IIf(IsDBNull(reader("enops")) = True, "", reader("enops"))
                numVentasCorte = IIf(IsDBNull(reader("numero_resolucion_elect")) = True, "", reader("numero_resolucion_elect"))
                decClave = IIf(IsDBNull(reader("FAC_CONSECUTIVO_INTERNO")) = True, "", reader("FAC_CONSECUTIVO_INTERNO"))
            End If
            reader.Close()

        End If

        ' Decides later in Procesa whether the document is sent or only marked pending.
        tipoMonedaDolar = FuncionesComunes.VeriFactuModoOnline(bd)

    End Sub

    ''' <summary>
    ''' Inserts a numbering row and reads back the inserted num_factura through the OUTPUT clause.
    ''' It returns that value minus one: 57 yields 56, and no returned row yields 0.
    ''' </summary>
    Function ObtenerNumFacConsecutivo() As Long
        ' This local hides the num_factura field inside this function.
        Dim num_factura As Long = 1
        Dim nombreTabla As String = "FAC_NUMERACION"

        Dim reader As DataTableReader
        reader = bd.ConsultaBD_DataTableReader("INSERT INTO " & nombreTabla & " output INSERTED.* INTO FAC_RESPALDO_NUMERACION (num_factura) VALUES(1)")

        If reader.Read Then
            num_factura = reader("num_factura")
        Else

        End If
        reader.Close()
        num_factura -= 1

        Return num_factura
    End Function

    ''' <summary>
    ''' Finds the log record for this sale and document type, where 1 is an invoice and 2 is a
    ''' ticket. It returns -1 when there is no row or faclo_numero is null.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim UltimaFactura As Long
        UltimaFactura = -1

        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT top 1 faclo_numero FROM FAC_LOG_FACTURAS_ELECT WHERE faclo_factura = " & num_factura & " and faclo_tipo_doc = " & IIf(esBoleta = False, 1, 2))
        If reader.Read Then
            UltimaFactura = IIf(IsDBNull(reader("faclo_numero")), -1, reader("faclo_numero"))
        End If
        reader.Close()

        Return UltimaFactura
    End Function

    ''' <summary>
    ''' Single entry point for sending. esBoleta chooses the ticket path.
    ''' </summary>
    Public Sub Enviar()
        If esBoleta = False Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' Crear FE a través de API Veri*Factu
    ''' </summary>
    Public Sub CrearFactura()
        ' The loads must run in this order. GetDatosEmisor sets serieFactura, the certificate and
        ' the PIN, GetDatosReceptor sets consecutivoInterno, and GetDatosDetalle fills the totals
        ' read below.
        Try
            'Recuperar Datos
            Dim Emisor As EmisorPV = GetDatosEmisor()
            Dim Receptor As ReceptorPV = GetDatosReceptor()
            ' GetDatosDetalle adds to the total fields, so a second call on the same instance
            ' would count the lines twice.
            Dim DatosDetalle As DataSet = GetDatosDetalle()
            Dim DatosEncabezado As DataSet = GetDatosEncabezado()
            ' If EMPRESA has no row, serieFactura stays Nothing and the Length check throws, which
            ' ends in the message box below.
            consecutivoFinal = "" & DateTime.Now.ToString("") & ""
            If serieFactura.Length > 0 Then
                consecutivoFinal = consecutivoFinal & "" & serieFactura & ""
            Else
                consecutivoFinal &= ""
            End If

            ' From here on, the sale number names the files and appears in the QR link and the
            ' fingerprint together with consecutivoFinal.
            numeroVenta = num_factura

            Dim strPass As String = ""
            Dim strAPI As String = ""
            Dim strResolucion As String = ""
            ' The version is looked up from the ID_VENTA value loaded in DatosFactura.
            nameBD_twoVersion = FuncionesComunes.ObtenerVersion(bd, tipo_nombreBD)

            ' strPass, strResolucion and strAPI start empty, and whatever they hold after this
            ' call goes into the document.
            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, strPass, strResolucion, strAPI, nameBD_twoVersion)

            Dim resolucion = My.Resources.NumResolucion_FE_VeriFactu
            ' Programs whose name contains "travel" use their own resolution resource and an empty
            ' API value.
            If tipo_programa.ToLower.Contains("travel") Then
                resolucion = My.Resources.NumResolucion_FE_VeriFactuTravel
                strAPI = ""
            End If
            Dim gen As New GenerarQr()
            ' The link combines the issuer identification, the full number, the date as
            ' dd-MM-yyyy, totalVenta and both mode flags. It is kept in linkQR for Procesa to
            ' store.
            linkQR = gen.GenerarURL(Emisor.Identificacion_Numero, consecutivoFinal & numeroVenta, fechaEmision.ToString("dd-MM-yyyy"), totalVenta, tipoMonedaDolar, Tipo_ServidorPruebas)

            Dim hfac As New GenerarHuella()
            ' The document-type resource depends on consecutivoInterno. decClave chains this
            ' record to the earlier one, and the timestamp includes the time-zone offset.
            Dim cadena = hfac.GenerarCadenaBaseAlta(Emisor.Identificacion_Numero,
                consecutivoFinal & numeroVenta, fechaEmision.ToString("dd-MM-yyyy"), IIf(consecutivoInterno, My.Resources.TipoDoc_FacturaElectronica, My.Resources.TipoDoc_FacturaElectronicaError),
                totalImpuestos, totalVenta, decClave, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))

            ' The fingerprint is kept in hash256 for the XML and for the log update in Procesa.
            hash256 = hfac.GenerarHuellaSHA256(cadena)

            Dim facturaElect As FacturaElectronicaVF = New FacturaElectronicaVF(tipoMonedaDolar, numeroVenta, hash256, Emisor, Receptor, resolucion, DatosDetalle, DatosEncabezado,
                                                                                consecutivoFinal, totalServGravados, totalServExentos, totalMercGravada, totalMercExenta, totalGravado, totalExento,
                                                                                totalVenta, totalDescuentos, totalVentaNeta, totalImpuestos, totalComprobante,
                                                                                strResolucion, strPass, consecutivoInterno, Actual, numSecuenciaCliente, numVentasCorte, decClave, nameBD_twoVersion,
                                                                                fechaEmision, strAPI, tipoImpuesto, claveRegimen, 0, Date.MinValue)

            Dim xmlFactura As XmlDocument = facturaElect.CreaXMLFacturaElectronica()
            ' Signing, storing and sending all happen in Procesa.
            Procesa(xmlFactura)

        Catch ex As Exception
            ' Errors are shown and not rethrown, so Enviar returns normally and ErrorServidor
            ' keeps its previous value.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Crear FE a través de API Veri*Factu
    ''' </summary>
    Public Sub CrearTicket()
        ' Same sequence as CrearFactura, but with no resolution override for travel programs. It
        ' builds a TiqueteElectronicoPV, which takes the country, method and sale-condition codes.
        Try
            'Recuperar Datos
            Dim Emisor As EmisorPV = GetDatosEmisor()
            Dim Receptor As ReceptorPV = GetDatosReceptor()
            Dim DatosDetalle As DataSet = GetDatosDetalle()
            Dim DatosEncabezado As DataSet = GetDatosEncabezado()
            consecutivoFinal = "" & DateTime.Now.ToString("") & ""
            If serieFactura.Length > 0 Then
                consecutivoFinal = consecutivoFinal & "" & serieFactura & ""
            Else
                consecutivoFinal &= ""
            End If

            numeroVenta = num_factura

            Dim strPass As String = ""
            Dim strAPI As String = ""
            Dim strResolucion As String = ""
            nameBD_twoVersion = FuncionesComunes.ObtenerVersion(bd, tipo_nombreBD)

            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, strPass, strResolucion, strAPI, nameBD_twoVersion)
            Dim gen As New GenerarQr()
            linkQR = gen.GenerarURL(Emisor.Identificacion_Numero, consecutivoFinal & numeroVenta, fechaEmision.ToString("dd-MM-yyyy"), totalVenta, tipoMonedaDolar, Tipo_ServidorPruebas)

            Dim hfac As New GenerarHuella()
            Dim cadena = hfac.GenerarCadenaBaseAlta(Emisor.Identificacion_Numero,
                consecutivoFinal & numeroVenta, fechaEmision.ToString("dd-MM-yyyy"), IIf(consecutivoInterno, My.Resources.TipoDoc_FacturaElectronica, My.Resources.TipoDoc_FacturaElectronicaError),
                totalImpuestos, totalVenta, decClave, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
            hash256 = hfac.GenerarHuellaSHA256(cadena)

            ' The ticket builder receives Pais_EC, nombreMetodo_EC and condTA, which the invoice
            ' builder does not take.
            Dim facturaElect As New TiqueteElectronicoPV(numeroVenta, hash256, Emisor, Receptor, Pais_EC, nombreMetodo_EC,
                condTA, DatosDetalle, DatosEncabezado,
                consecutivoFinal, totalServGravados, totalServExentos, totalMercGravada, totalMercExenta, totalGravado, totalExento,
                totalVenta, totalDescuentos, totalVentaNeta, totalImpuestos, totalComprobante,
                strResolucion, strPass, consecutivoInterno, Actual, numSecuenciaCliente, numVentasCorte, decClave, nameBD_twoVersion,
                fechaEmision, strAPI, tipoImpuesto, claveRegimen)

            Dim xmlFactura As XmlDocument = facturaElect.CreaXMLFacturaElectronica()
            Procesa(xmlFactura)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Prints nroCopias copies, creating a new ImprimirVF_R for each one and passing the same sale
    ''' and printer settings.
    ''' </summary>
    Public Sub ImprimirVeriFactu()
        Dim veces = nroCopias
        For i = 1 To veces
            Dim imprime As New ImprimirVF_R(bd, Idterminal, numDecimales, -1, 1)
            imprime.ImprimirTicket(impresora, caracteresPapel, num_factura, entrega, cambio, secuenciaCorte, puerto, False, False, esBoleta)
        Next
    End Sub

    ''' <summary>
    ''' Saves the XML, signs it, records the QR link and log data, and prints if requested. It then
    ''' either marks the record pending or sends the document and stores the reply state.
    ''' </summary>
    Public Sub Procesa(xmlFactura As XmlDocument)
        ' Working folder for the request and response files: the startup path plus DirectoryV.
        Dim pathXMLFirmarIn As String = Directorio & DirectoryV & "\"
        ' Tickets get a "T-" suffix, so sale 120 is written as "120.xml" for an invoice and
        ' "120T-.xml" for a ticket.
        Dim fileXMLFirmado As String = numeroVenta
        If esBoleta = True Then
            fileXMLFirmado &= "T-"
        End If

        Dim xmlFacturaFirmada As XmlDocument = xmlFactura

        ' The second write overwrites the first with UTF-8 without a byte-order mark, and that is
        ' the file the signer reads.
        xmlFacturaFirmada.Save(pathXMLFirmarIn & fileXMLFirmado & ".xml")
        Dim txCabecera As New XmlTextWriter(pathXMLFirmarIn & fileXMLFirmado & ".xml", New System.Text.UTF8Encoding(False))
        xmlFacturaFirmada.WriteTo(txCabecera)
        txCabecera.Close()
        xmlFacturaFirmada = Nothing
        'Firmar XML
        Dim pathCertificado As String = Application.StartupPath & DirectoryV & "\" & certificadoHacienda2
        ' The certificate is looked up under the startup path and DirectoryV, using the file name
        ' read from EMPRESA.
        Dim firma As New FirmaVF()

        ' The next step reloads the same .xml path, so the signed content is expected to be there
        ' once this call returns.
        firma.FirmaXML_Verifactu(pathXMLFirmarIn & fileXMLFirmado, pathCertificado, False, Pin)

        Dim xmlEnvio As New XmlDocument
        xmlEnvio.Load(pathXMLFirmarIn & fileXMLFirmado & ".xml")

        ' Stores the QR link for this sale and document type (1 invoice, 2 ticket).
        bd.GrabacionBD("" & linkQR & "" & num_factura & "" & IIf(esBoleta = False, 1, 2))

        ' Log data combines the fingerprint, the full number, today's date and the log record
        ' number, matched by sale number and document type.
        Dim datosLog As String = "" & hash256 & ""
        datosLog = datosLog & "" & consecutivoFinal & ""
        datosLog = datosLog & "" & DateTime.Now.ToString("dd-MM-yyyy") & ""
        datosLog = datosLog & "" & hash256 & ""
        datosLog = datosLog & "" & DateTime.Now.ToString("") & ""
        datosLog = datosLog & "" & Actual & ""
        Dim condicionLog As String = "" & num_factura & " and faclo_tipo_doc = " & IIf(esBoleta = False, 1, 2)
        bd.Update_BD_Local("FAC_NUMERACION", datosLog, "", False, condicionLog, False, "", "", "", -1)

        ' Printing happens before any sending, so the printout does not depend on the server's
        ' reply.
        If Imprimir Then
            ImprimirVeriFactu()
        End If

        ' In this mode no network call is made. Only a pending state is written for the log
        ' record.
        If tipoMonedaDolar = False Then
            Dim estadoPendiente As String = ""
            Dim datosEstado As String = ""
            datosEstado = ""
            datosEstado = datosEstado & "" & Actual & ""
            datosEstado = datosEstado & "" & estadoPendiente & ""
            Dim condicionEstado As String = "" & num_factura & " and faclo_tipo_doc = " & IIf(esBoleta = False, 1, 2)
            bd.Update_BD_Local("FAC_NUMERACION", datosEstado, "", False, condicionEstado, False, "", "", "", -1)
            bd.GrabacionBD("SELECT MIN(faclo_numero) FROM FAC_LOG_FACTURAS_ELECT")
        Else
            ' Sends the signed XML text with the certificate and PIN. Afterwards errorServ, the
            ' JSON texts and xmlRespuesta are read from the communication object.
            Dim WR As New RecepcionPV()
            WR.comprobanteXml = xmlEnvio.OuterXml
            xmlEnvio = Nothing

            Dim jsonBase64 As String = ""
            Dim comunicacion As ComunicacionVF = New ComunicacionVF()
            comunicacion.EnvioDatosWR(pathCertificado, Pin, WR, Tipo_ServidorPruebas, False)

            ' On a server error no reply state is recorded. Only the two writes run and
            ' ErrorServidor is raised for the caller.
            If comunicacion.errorServ = True Then
                bd.GrabacionBD("SELECT MIN(faclo_numero) FROM FAC_LOG_FACTURAS_ELECT")
                bd.GrabacionBD("SELECT MIN(faclo_numero) FROM FAC_ARCHIVOS_VERIFACCTU ")
                ErrorServidor = True
            Else
                Dim jsonEnvioHacienda As String = ""
                jsonEnvioHacienda = comunicacion.jsonEnvio
                Dim jsonRespuestaHacienda As String = ""
                jsonRespuestaHacienda = comunicacion.jsonRespuesta

                ' A reply XML is saved beside the request and copied into a separate document
                ' before it is inspected.
                If Not IsNothing(comunicacion.xmlRespuesta) Then
                    comunicacion.xmlRespuesta.Save(pathXMLFirmarIn & fileXMLFirmado & "")
                    Dim xmlRespuesta As New XmlDocument
                    xmlRespuesta.LoadXml(comunicacion.xmlRespuesta.InnerXml)
                    Dim mensajeFalta As String = Nothing
                    Dim codigoFalta As Integer? = Nothing

                    ' For a SOAP fault, the message and, when present, the code are joined and
                    ' trimmed, then stored. The file is copied to a folder under the startup path,
                    ' and the method returns before any state parsing.
                    If FuncionesComunes.TryGetSoapFault(xmlRespuesta, mensajeFalta, codigoFalta) Then
                        Dim datosFalta As String = ""
                        datosFalta = ""
                        datosFalta = datosFalta & "" & Actual & ""
                        datosFalta = datosFalta & "" & (mensajeFalta & If(codigoFalta.HasValue, "" & codigoFalta.Value.ToString(), "")).Trim() & ""
                        Dim condicionFalta As String = "" & num_factura & " and faclo_tipo_doc = " & If(esBoleta = False, 1, 2)
                        bd.Update_BD_Local("FAC_NUMERACION", datosFalta, "", False, condicionFalta, False, "", "", "", -1)
                        If Not IO.Directory.Exists(Application.StartupPath & "") Then
                            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "")
                        End If
                        My.Computer.FileSystem.CopyFile(pathXMLFirmarIn & fileXMLFirmado & "", Application.StartupPath & "" & fileXMLFirmado & "", True)
                        bd.GrabacionBD("SELECT MIN(faclo_numero) FROM FAC_LOG_FACTURAS_ELECT")
                        Return
                    End If

                    ' A missing state node leaves estadoRespuesta empty, which the check further
                    ' down then treats as a failure.
                    Dim nsManager As New XmlNamespaceManager(xmlRespuesta.NameTable)
                    nsManager.AddNamespace("", "")
                    Dim nodoEstado As XmlNode = xmlRespuesta.SelectSingleNode("", nsManager)
                    Dim estadoRespuesta As String = ""
                    If nodoEstado IsNot Nothing Then
                        Dim textoEstado As String = nodoEstado.InnerText
                        estadoRespuesta = textoEstado
                    Else
                        estadoRespuesta = ""
                    End If

                    ' The reply state is stored for the log record before deciding whether it
                    ' counts as an error.
                    Dim datosRespuesta As String = ""
                    datosRespuesta = ""
                    datosRespuesta = datosRespuesta & "" & Actual & ""
                    datosRespuesta = datosRespuesta & "" & estadoRespuesta & ""
                    Dim condicionRespuesta As String = "" & num_factura & " and faclo_tipo_doc = " & IIf(esBoleta = False, 1, 2)
                    bd.Update_BD_Local("FAC_NUMERACION", datosRespuesta, "", False, condicionRespuesta, False, "", "", "", -1)
                    bd.GrabacionBD("SELECT MIN(faclo_numero) FROM FAC_LOG_FACTURAS_ELECT")

                    ' For an empty or matching state, the error code is read and the response file
                    ' is copied, then the state and code are stored together, overwriting the
                    ' previous update.
                    If estadoRespuesta = "" OrElse estadoRespuesta.ToLower.Contains("") Then
                        Dim nodoError As XmlNode = xmlRespuesta.SelectSingleNode("", nsManager)
                        Dim codigoError As String = ""
                        If nodoError IsNot Nothing Then
                            Dim textoError As String = nodoError.InnerText
                            codigoError = textoError
                        End If
                        If Not IO.Directory.Exists(Application.StartupPath & "") Then
                            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "")
                        End If
                        My.Computer.FileSystem.CopyFile(pathXMLFirmarIn & fileXMLFirmado & "", Application.StartupPath & "" & fileXMLFirmado & "", True)
                        datosRespuesta = "" & estadoRespuesta & "" & codigoError & ""
                        If codigoError.Length > 0 Then
                            Dim descripcionError As String = ""
                            ' CInt throws on a non-numeric error code. The Catch in CrearFactura
                            ' or CrearTicket then shows the message, after the state has already
                            ' been written.
                            If FuncionesComunes.DebeMarcarPendienteEnvio(CInt(codigoError), descripcionError) Then
                                datosRespuesta &= ""
                            End If
                        End If
                        bd.Update_BD_Local("FAC_NUMERACION", datosRespuesta, "", False, condicionRespuesta, False, "", "", "", -1)
                    End If
                Else
                    ' With no reply XML, the same two writes as for a server error run, but
                    ' ErrorServidor stays unchanged.
                    bd.GrabacionBD("SELECT MIN(faclo_numero) FROM FAC_LOG_FACTURAS_ELECT")
                    bd.GrabacionBD("SELECT MIN(faclo_numero) FROM FAC_ARCHIVOS_VERIFACCTU ")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Obtener Token
    ''' </summary>
    Public Function getToken() As String
        ' Requests a token with the stored client credentials and returns its access token.
        Try
            Dim token As New TokenHaciendaPV()
            token.GetTokenHacienda(clieId, clieSecr)
            Return token.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            ' The error is shown and then rethrown, so the caller still sees the failure.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the first EMPRESA row into an EmisorPV and stores the signing, series and tax settings
    ''' in fields. With no row it returns Nothing and leaves those fields unchanged.
    ''' </summary>
    Private Function GetDatosEmisor() As EmisorPV

        Dim Emisor As EmisorPV = Nothing
        Dim query = "Select * from EMPRESA"
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(query)
        If reader.Read Then

            Emisor = New EmisorPV(IIf(IsDBNull(reader("RAZON_SOCIAL")) = True, "", reader("RAZON_SOCIAL")),
                                  IIf(IsDBNull(reader("CEDULA_JURIDICA")) = True, "", reader("CEDULA_JURIDICA")),
                                  IIf(IsDBNull(reader("CASA")) = True, "", reader("CASA")),
                                  IIf(IsDBNull(reader("DIRECCION")) = True, "", reader("DIRECCION")),
                                  IIf(IsDBNull(reader("PROVINCIA")) = True, "", reader("PROVINCIA")),
                                  IIf(IsDBNull(reader("ALIAS")) = True, "", reader("ALIAS")),
                                  IIf(IsDBNull(reader("PROVINCIA")) = True, "", reader("PROVINCIA")),
                                  IIf(IsDBNull(reader("CANTON")) = True, "", reader("CANTON")),
                                  IIf(IsDBNull(reader("DISTRITO")) = True, "", reader("DISTRITO")),
                                  IIf(IsDBNull(reader("EMAIL")) = True, "", reader("EMAIL")))

            direccionEmisor = IIf(IsDBNull(reader("DIRECCION")) = True, "", reader("DIRECCION"))
            casaEmisor = IIf(IsDBNull(reader("CASA")) = True, "", reader("CASA"))
            NumeroCedulaEmisor = IIf(IsDBNull(reader("CEDULA_JURIDICA")) = True, "", reader("CEDULA_JURIDICA"))
            ' Replaces the client secret from the company row, and getToken uses the new value
            ' afterwards.
            clieSecr = IIf(IsDBNull(reader("")) = True, "", reader(""))
            certificadoHacienda2 = IIf(IsDBNull(reader("")) = True, "", reader(""))
            Pin = IIf(IsDBNull(reader("")) = True, "", reader(""))
            ' serieFactura takes the PROVINCIA column, and CrearFactura and CrearTicket append it
            ' to consecutivoFinal.
            serieFactura = IIf(IsDBNull(reader("PROVINCIA")) = True, "", reader("PROVINCIA"))
            aliasEmisor = IIf(IsDBNull(reader("ALIAS")) = True, "", reader("ALIAS"))
            ' A null value keeps the "01" tax type.
            tipoImpuesto = IIf(IsDBNull(reader("")) = True, "01", reader(""))
            claveRegimen = IIf(IsDBNull(reader("")) = True, "", reader(""))
            If claveRegimen = "" Then
                claveRegimen = ""
            Else
                claveRegimen = ""
            End If
            If tipoImpuesto = "" Or tipoImpuesto = "" Then
                claveRegimen = ""
            End If

        End If

        reader.Close()
        Return Emisor
    End Function

    ''' <summary>
    ''' Looks up the sale's customer. A missing row gives a "Consumidor final" receiver with type
    ''' "02" and consecutivoInterno False.
    ''' </summary>
    Private Function GetDatosReceptor() As ReceptorPV
        Dim receptor As ReceptorPV = Nothing
        Dim query As String = "select * from VEN_CLIENTES where cliente = " & cliente

        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(query)
        If reader.Read Then
            ' Found customers always get type "01" and start with consecutivoInterno True.
            identificacionReceptor = IIf(IsDBNull(reader("cli_num_identificacion")) = True, ClienteVarios, reader("cli_num_identificacion"))
            tipoIdentificacion = "01"
            consecutivoInterno = True
            ' An identification of zero length is replaced by ClienteVarios and clears
            ' consecutivoInterno.
            If identificacionReceptor.Length < 1 Then
                identificacionReceptor = ClienteVarios
                consecutivoInterno = False
            End If

            ' The name joins RAZON_SOCIAL and C_BUSQUEDA, and the result is trimmed before use.
            Dim nombreCliente As String = IIf(IsDBNull(reader("RAZON_SOCIAL")) = True, "", reader("RAZON_SOCIAL")) & "" & IIf(IsDBNull(reader("C_BUSQUEDA")) = True, "", reader("C_BUSQUEDA"))
            ' Null province and canton fall back to San José and Carmen.
            receptor = New ReceptorPV(nombreCliente.Trim,
                               tipoIdentificacion,
                               identificacionReceptor,
                               "San José",
                               IIf(IsDBNull(reader("PROVINCIA")) = True, "San José", reader("PROVINCIA")),
                               IIf(IsDBNull(reader("CANTON")) = True, "Carmen", reader("CANTON")),
                               IIf(IsDBNull(reader("DISTRITO")) = True, "", reader("DISTRITO")),
                               IIf(IsDBNull(reader("CORREO")) = True, "", reader("CORREO")),
                               False, "")
        Else
            consecutivoInterno = False
            receptor = New ReceptorPV("Consumidor final", "02", ClienteVarios, "San José", "San José", "Carmen", "", "", False, "")
        End If
        Return receptor
    End Function

    ''' <summary>
    ''' Builds the "Detalle" table with one row per detail line, numbered from 1, and adds each
    ''' line's amounts to the total fields. It then derives the sale totals.
    ''' </summary>
    Private Function GetDatosDetalle() As DataSet
        Dim tabla As String = "VEN_detalle_facturas"
        If esBoleta = True Then
            tabla = "VEN_detalle_tiquete"
        End If

        Dim ds As New DataSet()
        Dim dt1 As DataTable = ds.Tables.Add("Detalle")
        dt1.Columns.Add("NumeroLinea")
        dt1.Columns.Add("")
        dt1.Columns.Add("")
        dt1.Columns.Add("")
        dt1.Columns.Add("")
        dt1.Columns.Add("")
        dt1.Columns.Add("SubTotal")
        dt1.Columns.Add("")
        dt1.Columns.Add("MontoTotal")
        dt1.Columns.Add("NaturalezaDescuento")
        dt1.Columns.Add("MontoDescuento")
        dt1.Columns.Add("")
        dt1.Columns.Add("")
        dt1.Columns.Add("")
        dt1.Columns.Add("")
        dt1.Columns.Add("")

        Dim cont1 As Integer = 1
        Dim query As String = "SELECT * FROM " & tabla & "" & num_factura
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(query)
        While reader.Read
            ' Both tax amounts come from ObtenerValorImpuesto with the line's rate in iv, one on
            ' potaje and one on another column.
            Dim txImpuesto As Double = ObtenerValorImpuesto(True, reader("potaje"), reader("iv"))
            Dim impSinServ As Double = ObtenerValorImpuesto(True, reader(""), reader("iv"))

            Dim row As DataRow = dt1.NewRow()
            row("NumeroLinea") = cont1
            row("") = ObtenerTipoProducto(reader(""))
            row("") = reader("")
            row("") = FormatNumber(reader(""), 8)
            row("") = ""
            row("") = reader("")
            row("SubTotal") = FormatNumber(reader("potaje") - txImpuesto, 8)
            row("") = FormatNumber(reader("potaje") * reader("") - reader(""), 8)
            row("MontoTotal") = FormatNumber(reader("") - impSinServ, 8)
            row("NaturalezaDescuento") = ""
            row("MontoDescuento") = reader("potaje") * reader("") - reader("")
            row("") = 2
            row("") = reader("iv")
            row("") = FormatNumber(reader(""), 2)
            row("") = IIf(ImpuestoIncluido, reader("potaje") * reader(""), reader("potaje") * reader("") + reader(""))

            ' A line whose checked amount is positive counts toward totalMercGravada, and any
            ' other line toward totalMercExenta.
            If reader("") > 0 Then
                totalMercGravada += reader("")
            Else
                totalMercExenta += reader("")
            End If

            ' Rate 12 gives code 2, rate 14 gives 3, and every other rate gives 0.
            Select Case CDbl(reader("iv"))
                Case 12
                    row("") = 2
                Case 14
                    row("") = 3
                Case Else
                    row("") = 0
            End Select

            totalDescuentos += reader("")
            totalImpuestos += reader("")
            dt1.Rows.Add(row)
            cont1 += 1
        End While
        reader.Close()

        ' Example with taxes not included: gravada 100, exenta 20, descuentos 10 and impuestos 13
        ' give totalVenta 100+20-10+13=123, totalVentaNeta 123 and totalComprobante 136.
        totalGravado = totalServGravados + totalMercGravada
        totalExento = totalMercExenta + totalServExentos
        totalVenta = totalGravado + totalExento - totalDescuentos

        If ImpuestoIncluido = False Then
            totalVenta += totalImpuestos
        End If

        totalVentaNeta = totalVenta
        totalComprobante = totalVentaNeta + totalImpuestos

        Return ds

    End Function

    ''' <summary>
    ''' Builds the "Encabezado" table with one row per query result. Each row holds a key, an amount
    ''' and a tax amount, both with two decimals.
    ''' </summary>
    Private Function GetDatosEncabezado() As DataSet
        Dim tabla As String = "VEN_detalle_facturas"
        Dim tablaCabecera As String = "VEN_FACTURAS"
        Dim campo As String = ""
        If esBoleta = True Then
            tabla = "VEN_detalle_tiquete"
            tablaCabecera = "VEN_TICKETE"
        End If

        Dim ds As New DataSet()
        Dim dt1 As DataTable = ds.Tables.Add("Encabezado")
        dt1.Columns.Add("Llave")
        dt1.Columns.Add("Valor")
        dt1.Columns.Add("")

        Dim cont1 As Integer = 1
        Dim query As String = "select " & tabla & ".*, idcond_venta, " & tabla & "_resolucion.numero_resolucion, " & tabla & "_resolucion.fecha_vencimiento from " & tablaCabecera & " left join " & tabla & "\" & campo & "" & tablaCabecera & "" & tabla & "\" & campo & ".fac_numero = " & num_factura & ""
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(query)
        While reader.Read
            Dim row As DataRow = dt1.NewRow()
            Dim impuesto As Double = reader("")
            Dim monto As Double
            ' The amount is fac_contado minus one column. When the flag column is non-zero, the
            ' tax is subtracted as well.
            If reader("") = 0 Then
                monto = reader("fac_contado") - reader("")
            Else
                monto = reader("fac_contado") - impuesto - reader("")
            End If

            row("Llave") = reader("")
            row("Valor") = FormatNumber(monto, 2)
            row("") = FormatNumber(impuesto, 2)
            dt1.Rows.Add(row)
            cont1 += 1
        End While
        reader.Close()
        Return ds
    End Function

    ''FUNCIONES AUXILIARES
    Public Function ObtenerTipoProducto(ByVal cod As Long) As String
        ' Returns the class tax code, or "00" when the class has no row or a null code.
        Dim clase As String = "00"
        Dim query As String = "select CLAS_TAX_CODE from INV_CLASES where clas_cod=" & cod
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(query)
        If reader.Read Then
            clase = IIf(IsDBNull(reader("CLAS_TAX_CODE")) = True, "00", reader("CLAS_TAX_CODE"))
        End If
        reader.Close()

        ' Codes longer than two characters are cut, so "0123" becomes "01".
        If clase.Length > 2 Then
            clase = clase.Substring(0, 2)
        End If

        Return clase
    End Function

    Public Function ObtenerCodigoImpuesto(ByVal cod As Long) As String
        ' Same lookup as ObtenerTipoProducto but reading categ_tax_code, with a resource default
        ' in place of "00".
        Dim iv As String = My.Resources.COD_Impuesto_Defecto
        Dim query As String = "select categ_tax_code from INV_CLASES where clas_cod=" & cod
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(query)
        If reader.Read Then
            iv = IIf(IsDBNull(reader("categ_tax_code")) = True, My.Resources.COD_Impuesto_Defecto, reader("categ_tax_code"))
        End If
        reader.Close()

        ' Keeps only the first two characters, as ObtenerTipoProducto does.
        If iv.Length > 2 Then
            iv = iv.Substring(0, 2)
        End If

        Return iv
    End Function

End Class
