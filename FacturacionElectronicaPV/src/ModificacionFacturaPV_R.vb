Imports ComprobacionQR
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Security.Cryptography
Imports Newtonsoft.Json


''' <summary>
''' Builds, signs, stores and optionally sends the electronic rectifying invoice for a point-of-sale
''' sale, identified by a sale number and a credit-note number. A constructor stores those numbers
''' and any printing settings, then DatosFactura loads the sale, its FAC_RECTIFICATIVAS row and the
''' original invoice's identifiers into fields. CrearFactura (through Enviar) or CrearTicket gathers
''' issuer, receiver, line and tax-breakdown data sets, builds a FacturaModificadaPV and passes its
''' XML to Procesa. Procesa saves and signs the XML, derives the TBAI identifier and QR, updates
''' local tables, optionally prints and, unless the 2D symbology is configured, sends the document
''' and records the reply. Totals build up in instance fields as the get methods run, so each of
''' them should run once per instance.
''' </summary>
Public Class ModificacionFacturaPV_R
    ''' <summary>
    ''' Credit-note number. It is concatenated unquoted into SQL as FAC_RECTIFICATIVAS.SERIEFACTO,
    ''' RENABONOS.NUMABONO and VENTAS.NUMVENTA, and CrearFactura uses it as the invoice number and
    ''' file name, so it must be numeric text.
    ''' </summary>
    Private _numAbono As String
    Private numVenta As String
    ''' <summary>
    ''' Set by CrearFactura or CrearTicket. Procesa uses it as the file base name and ImprimirTBai
    ''' converts it with CLng, so one of those two must run first.
    ''' </summary>
    Private NumFactura As String = ""
    Private numFacRectificada As String
    Private SerieFactura As String = ""
    ''' <summary>
    ''' Datos_Emisor overwrites both credentials from FISDOMAIN and FISSCOMERCIAL, so getToken only
    ''' sees database values after Datos_Emisor has run.
    ''' </summary>
    Private tokenUsuario As String = "CLIENT_ID_PLACEHOLDER"
    Private tokenClave As String = "CLIENT_SECRET_PLACEHOLDER"
    Private rutaCertificado As String
    Private claveCertificado As String
    ''' <summary>
    ''' Fields without the O prefix hold totals of the sale lines and are accumulated by
    ''' getDatosResumen.
    ''' </summary>
    Private dblBase As Decimal
    Private dblTotalIva As Decimal
    Private dblBaseSujeta As Decimal
    Private dblBaseExenta As Decimal
    Private dblTotalSujeta As Decimal
    Private dblTotalExenta As Decimal
    Private dblBaseTotal As Decimal
    Private dblTotalDescuentos As Decimal
    Private dblTotalNeto As Decimal
    Private dblTotalCuotas As Decimal
    Private dblImporteTotal As Decimal
    ''' <summary>
    ''' Fields with the O prefix hold totals of the credit-note lines and are accumulated by
    ''' getDatosDetalle.
    ''' </summary>
    Private dblOBase As Decimal
    Private dblOTotalIva As Decimal
    Private dblOBaseSujeta As Decimal
    Private dblOBaseExenta As Decimal
    Private dblOTotalSujeta As Decimal
    Private dblOTotalExenta As Decimal
    Private dblOBaseTotal As Decimal
    Private dblOTotalDescuentos As Decimal
    Private dblOTotalNeto As Decimal
    Private dblOTotalCuotas As Decimal
    Private dblOImporteTotal As Decimal
    Private dblCuotaRetencion As Decimal
    Private dblCuotaRepercutida As Decimal
    Private dblBaseRetencion As Decimal
    Private dblBaseRetenIrpf As Decimal
    Private dblImporteTransmisionInmueblesSujetoNoExentoNOSP As Decimal
    Private dblTransmisionExentaInmueblesNOSP As Decimal
    Private dblNuevoTotal As Decimal
    Private obasesRect As Decimal
    Private oCuotasRect As Decimal
    Private oimporteRectificativo As Decimal
    Private ogastoUrgente As Decimal
    Public ImpuestoIncluido As Boolean
    Private ofechaFac As Date
    ''' <summary>
    ''' Rebuilt by CrearFactura or CrearTicket as "F", a timestamp, "T", an optional "P" plus
    ''' TBaiId, then "Z". Procesa stores it and passes it to ObtenerWebQr.
    ''' </summary>
    Private FechaEmision As String = "0"
    ''' <summary>
    ''' Starts as "L". DatosFactura changes it only when FAC_RECT_FACTURA_LLENO is not null.
    ''' </summary>
    Private oTipoFactura As String = "L"
    Private TicketBaiId As String = "L"
    Private esSimplificada As String = ""
    Private viaLic As String = ""
    Private localidadLic As String = ""
    Private nifEmisor As String = "B00000000"
    Private nombreEmisor As String
    Private numCliente As Integer
    Private numClienteOriginal As Integer
    Private tipoReceptorId As String = "02"
    Private tipoPersona As String
    ''' <summary>
    ''' Already ends in a backslash. Procesa appends one more before the file name.
    ''' </summary>
    Private pathFacturas As String = Application.StartupPath & "\Facturas\_facturaPV\"
    Private esBoleta As Boolean = False
    Private impresora As String
    Private numCaracteres As Integer
    Private impresoraTexto As String
    Private entrega As String
    Private cambio As String
    Private puerto As String
    Private secuenciaCorte As String
    Private numDecimales As Integer = 2
    Private idTerminal As String
    Private imprimir As Boolean = False
    Private nroCopiasTickets As Integer = 1
    Private receptorIdentificado As Boolean = False
    ''' <summary>
    ''' -1 means no identifier for the original invoice was found. DatosFactura only looks up the
    ''' original sale when this is above zero.
    ''' </summary>
    Private idUltimaFactura As Long = -1
    Private codImpuestoOriginal As String = ""
    Private rectTicketbaiIdOriginal As String = ""
    Private SerieTBaiOriginal As String = ""
    Private importeOriginal As Decimal
    Private cuotaOriginal As Decimal
    Private codImpuestoVenta As String
    Private serieVenta As String
    ''' <summary>
    ''' "I" by default. DatosFactura switches it to "S" when the sale now belongs to a different,
    ''' non-zero client.
    ''' </summary>
    Private tipoRectificativa As String = "I"
    Private TBaiId As String
    Private codigoAdmin As String = ""
    Private versionFactura As String = ""
    Private servidorPrueba As Boolean = False
    Private simbologiaTipoCodigoQR As String = ""
    ''' <summary>
    ''' Both are replaced by Datos_Emisor, which also turns regimenComercial into "0" or "1".
    ''' </summary>
    Private dominioFiscal As String = "L"
    Private regimenComercial As String = "N"

    ''' <summary>
    ''' Minimal constructor, with no printing settings, so imprimir stays False and Procesa never
    ''' prints.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _numAbono As String, _esboleta As Boolean)
        ' Principal.bd is shared state. Every query in this class goes through it, so it has to be
        ' set before obtenerNombreBD and DatosFactura run.
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        numVenta = numero
        Me._numAbono = _numAbono
        esBoleta = _esboleta
        Principal.tipo_programa = obtenerNombreBD()

        ' The test-server flag later selects test QR values in CrearFactura and CrearTicket, and
        ' is passed to ObtenerWebQr and the web-service call.
        servidorPrueba = FuncionesComunes.ServidorPruebas(Principal.bd)

        'Validar ruta de directorios
        If Not IO.File.Exists(Application.StartupPath & "\Facturas\") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Facturas\")
        ' The base Facturas folder is created before the subfolder. CreateDirectory accepts an
        ' existing folder without error.
        If Not IO.File.Exists(pathFacturas) Then My.Computer.FileSystem.CreateDirectory(pathFacturas)

        ' Runs last because it needs numVenta, _numAbono and esBoleta already stored.
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Constructor used when the ticket must be printed. It stores the printer settings that
    ''' ImprimirTBai later passes to Imprimir_R.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _numAbono As String,
                   _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer,
                   _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1,
                   Optional _imprimir As Boolean = False)

        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        Me._numAbono = _numAbono
        ' Stored as text because every query concatenates it into SQL.
        Me.numVenta = CStr(numVenta)
        esBoleta = boleta

        impresora = _impresora
        numCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimales = _numDecimales
        idTerminal = _iderminal
        nroCopiasTickets = _nroCopias
        imprimir = _imprimir

        ' Runs after Principal.bd and Principal.con are set, because obtenerNombreBD reads the
        ' connection.
        Principal.tipo_programa = obtenerNombreBD()

        servidorPrueba = FuncionesComunes.ServidorPruebas(Principal.bd)

        'Validar ruta de directorios
        If Not IO.File.Exists(Application.StartupPath & "\Facturas\") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Facturas\")
        If Not IO.File.Exists(pathFacturas) Then My.Computer.FileSystem.CreateDirectory(pathFacturas)

        DatosFactura()
    End Sub


    ''' <summary>
    ''' Returns the upper-cased program name. For a DataSource of "TIENDA.mdb" it takes the part
    ''' before the first dot, giving "TIENDA". For server connections it uses the database name
    ''' instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String

        Dim resultado As String = ""

        resultado = Split(System.IO.Path.GetFileName(Principal.con.DataSource), ".")(0)

        ' LCase makes the match case-insensitive. Either marker in the connection string switches
        ' to the Database property.
        If LCase(Principal.con.ConnectionString).Contains("mssql") Or LCase(Principal.con.ConnectionString).Contains("servidordesarrollo") Then
            resultado = Principal.con.Database
        End If


        Return UCase(resultado)
    End Function

    ''' <summary>
    ''' Loads the fields that CrearFactura and CrearTicket pass to FacturaModificadaPV. It reads the
    ''' current sale, the FAC_RECTIFICATIVAS row, the original invoice found through
    ''' obtenerUltimaFactura, and the series and tax code of the sale.
    ''' </summary>
    Public Sub DatosFactura()
        Dim tablaVentas As String = "VENTAS"
        ' Boletas are kept in the historical table VENTASH, so the header is read from there.
        If esBoleta Then tablaVentas = "VENTASH"

        Dim gastosUrgentes As Double = 0
        Dim strSQL As String = "SELECT * FROM " & tablaVentas & " WHERE NUMVENTA=" & numVenta
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQL)

        If reader.Read Then
            ' A null FECHAINFOVE falls back to the current date and time. A null client becomes 0.
            ofechaFac = IIf(IsDBNull(reader("FECHAINFOVE")), Date.Now, reader("FECHAINFOVE"))
            numCliente = IIf(IsDBNull(reader("CODCLIENTE")), 0, reader("CODCLIENTE"))
            ' A non-zero VENIVAS means prices already include tax. This flag decides how
            ' ObtenerValorImpuesto splits amounts later.
            ImpuestoIncluido = IIf(reader("VENIVAS") = 0, False, True)
            gastosUrgentes = IIf(IsDBNull(reader("IMPORTETOTAL")), 0, reader("IMPORTETOTAL"))
            codigoAdmin = IIf(IsDBNull(reader("CODADMIN")), "", reader("CODADMIN"))

            ' 1 maps to "L", 2 maps to "H" and any other non-null value maps to "LF". A null value
            ' keeps "L".
            If Not IsDBNull(reader("FAC_RECT_FACTURA_LLENO")) Then
                Select Case reader("FAC_RECT_FACTURA_LLENO")
                    Case 1
                        oTipoFactura = "L"
                    Case 2
                        oTipoFactura = "H"
                    Case Else
                        oTipoFactura = "LF"
                End Select
            End If
        End If
        reader.Close()

        ' The credit-note row supplies the original client and the original amounts.
        strSQL = "SELECT * FROM FAC_RECTIFICATIVAS WHERE SERIEFACTO=" & _numAbono
        reader = Principal.bd.ConsultaBD_DataTableReader(strSQL)
        If reader.Read Then
            numClienteOriginal = IIf(IsDBNull(reader("CODCLIENTE")), 0, reader("CODCLIENTE"))
            importeOriginal = IIf(IsDBNull(reader("IMPORTETOTAL")), 0, reader("IMPORTETOTAL"))
            cuotaOriginal = IIf(IsDBNull(reader("CUOTAREPERCUTIDA")), 0, reader("CUOTAREPERCUTIDA"))
            ' Stores the original amount without tax. For IMPORTETOTAL 121 and CUOTAREPERCUTIDA
            ' 21, importeOriginal becomes 100.
            importeOriginal = importeOriginal - cuotaOriginal
        End If
        reader.Close()

        ' For numCliente 15 and an original client of 0 the type becomes "S". For numCliente 0 and
        ' an original client of 15 it stays "I".
        If numCliente <> numClienteOriginal Then
            If numCliente > 0 Then tipoRectificativa = "S"
        End If

        idUltimaFactura = obtenerUltimaFactura()
        If idUltimaFactura > 0 Then
            ' Finds the original sale by its identifier to get its series, tax code and stored
            ' invoice identifier.
            strSQL = "SELECT * FROM VENTAS WHERE TICKETBAIID=" & CStr(idUltimaFactura)
            reader = Principal.bd.ConsultaBD_DataTableReader(strSQL)
            If reader.Read Then
                SerieTBaiOriginal = IIf(IsDBNull(reader("NUMSERIETFACT")), "", reader("NUMSERIETFACT"))
                codImpuestoOriginal = IIf(IsDBNull(reader("CODIMPUESTO")), "", reader("CODIMPUESTO"))
                rectTicketbaiIdOriginal = IIf(IsDBNull(reader("TICKETBAIINV")), "", reader("TICKETBAIINV"))
            End If
            reader.Close()
        End If

        ' This query always reads VENTAS, even for boletas.
        strSQL = "SELECT * FROM VENTAS WHERE NUMVENTA=" & numVenta
        reader = Principal.bd.ConsultaBD_DataTableReader(strSQL)
        If reader.Read Then
            serieVenta = IIf(IsDBNull(reader("NUMSERIETFACT")), "", reader("NUMSERIETFACT"))
            codImpuestoVenta = IIf(IsDBNull(reader("CODIMPUESTO")), "", reader("CODIMPUESTO"))
        End If
        reader.Close()

    End Sub

    ''' <summary>
    ''' Returns the highest CONTADORFACT for COD 'C', minus one. A maximum of 57 gives 56. A null
    ''' maximum or no row gives 1 - 1 = 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim nfactura As Long = 1
        Dim _codAPV As String = "C"
        Dim readerciasTmp As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT MAX(CONTADORFACT) AS MCONTADOR FROM PARAMETROS2 WHERE COD LIKE '" & _codAPV & "'")

        If readerciasTmp.Read Then
            If Not IsDBNull(readerciasTmp("MCONTADOR")) Then nfactura = readerciasTmp("MCONTADOR")
        End If
        readerciasTmp.Close()
        nfactura = nfactura - 1
        Return nfactura
    End Function

    ''' <summary>
    ''' Reads TICKETBAIID of the credit note. A missing row or a null value returns -1.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim id_ultimaFactura As Long = -1
        Dim readObt As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT TICKETBAIID FROM FAC_RECTIFICATIVAS WHERE SERIEFACTO=" & _numAbono)
        If readObt.Read Then
            id_ultimaFactura = IIf(IsDBNull(readObt("TICKETBAIID")), -1, readObt("TICKETBAIID"))
        End If
        readObt.Close()

        Return id_ultimaFactura
    End Function

    ''' <summary>
    ''' Public entry point for the invoice path. It only delegates to CrearFactura.
    ''' </summary>
    Public Sub Enviar()


        CrearFactura()

    End Sub
    ''' <summary>
    ''' Invoice path. Unlike CrearTicket it has no exception handler, so errors reach the caller.
    ''' </summary>
    Public Sub CrearFactura()
        ' Datos_Emisor must run before FechaEmision is built, because it sets TBaiId, whose Length
        ' is read below. It also sets the certificate and symbology fields that Procesa uses.
        Dim emisor As EmisorPV = Datos_Emisor()

        Dim receptor As ReceptorPV = Datos_Receptor()

        ' The returned set is not passed on, but the call fills the sale totals, including
        ' dblBaseTotal, which Procesa sends to ObtenerWebQr.
        Dim datosResumen As DataSet = getDatosResumen()
        Dim ppagos As DataSet = getDatosPagos()
        Dim lineasDetalle As DataSet = getDatosDetalle()
        Dim lineasDetalleTipo As DataSet = getDatosDetalleTIPO()

        ' Builds the per-rate breakdown from the sale rates and the credit-note rates. The result
        ' is not passed on.
        Dim tipoImpuestosDetalles As DataSet = getTiposImponibleDesglose(ppagos, lineasDetalleTipo)

        FechaEmision = "F" & Date.Now.ToString("yyyy-MM-ddTHH:mm:ss") & "T"
        If TBaiId.Length > 0 Then FechaEmision = FechaEmision & "P" & TBaiId
        FechaEmision += "Z"

        ' The credit-note number becomes the invoice number and therefore the file name in
        ' Procesa.
        NumFactura = _numAbono

        Dim simboligiaQR As String = ""
        Dim simboligiaQRNombre As String = ""
        Dim textoQR As String = ""

        ' Fills the QR values and simbologiaTipoCodigoQR through its reference arguments. The next
        ' step depends on them.
        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, simboligiaQRNombre, simboligiaQR, textoQR, servidorPrueba, simbologiaTipoCodigoQR)
        versionFactura = FuncionesComunes.ObtenerVersion(Principal.bd, codigoAdmin)

        ' Only with the 2D symbology on the test server are the licence QR values and the version
        ' replaced with fixed test values.
        If simbologiaTipoCodigoQR.Length > 0 Then
            If simbologiaTipoCodigoQR = FacturaPV.SIMBOLOGIA_2D Then
                If servidorPrueba Then
                    simboligiaQR = "www.tbai.ejiedo.net"
                    textoQR = "QRTICKEBAIPRUEBAS"
                    simboligiaQRNombre = "URJ011"
                    versionFactura = NUM_VERSION_HAC
                End If
            End If

        End If


        ' Base total, discounts and cuotas come from the credit-note totals (O fields). Net and
        ' total amounts come from the sale totals. Original amount and cuota come from
        ' DatosFactura.
        Dim factura As New FacturaModificadaPV(NumFactura, SerieFactura, emisor, receptor,
                                       TicketBaiId, esSimplificada, oTipoFactura, lineasDetalle,
                                       lineasDetalleTipo, FechaEmision, dblBase, dblTotalIva, dblBaseSujeta,
                                       dblBaseExenta, dblTotalSujeta, dblTotalExenta, dblOBaseTotal,
                                       dblOTotalDescuentos, dblTotalNeto, dblOTotalCuotas, dblImporteTotal,
                                       simboligiaQR, simboligiaQRNombre, receptorIdentificado, idUltimaFactura,
                                       SerieTBaiOriginal, codImpuestoOriginal, rectTicketbaiIdOriginal, numVenta,
                                       importeOriginal, cuotaOriginal, codImpuestoVenta, serieVenta, tipoRectificativa,
                                       versionFactura, textoQR, dominioFiscal, regimenComercial, 0D)

        Dim xmlFactura As XmlDocument = factura.CreaXMLFacturaElectronica()

        Procesa(xmlFactura)

    End Sub

    ''' <summary>
    ''' Ticket path. Any exception, including those from Procesa, is shown in a message box and not
    ''' rethrown.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim emisor As EmisorPV = Datos_Emisor()

            Dim receptor As ReceptorPV = Datos_Receptor()

            Dim datosResumen As DataSet = getDatosResumen()
            Dim ppagos As DataSet = getDatosPagos()

            ' Same format as in CrearFactura. TBaiId must already be set by Datos_Emisor.
            FechaEmision = "F" & Date.Now.ToString("yyyy-MM-ddTHH:mm:ss") & "T"
            If TBaiId.Length > 0 Then FechaEmision = FechaEmision & "P" & TBaiId
            FechaEmision += "Z"

            ' Uses the previous consecutive counter as the number, not the credit-note number.
            NumFactura = CStr(ObtenerNumFacConsecutivo())


            Dim simboligiaQR As String = ""
            Dim simboligiaQRNombre As String = ""
            Dim textoQR As String = ""

            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, simboligiaQRNombre, simboligiaQR, textoQR, servidorPrueba, simbologiaTipoCodigoQR)


            If simbologiaTipoCodigoQR.Length > 0 Then
                If simbologiaTipoCodigoQR = FacturaPV.SIMBOLOGIA_2D Then
                    If servidorPrueba Then
                        simboligiaQR = "www.tbai.ejiedo.net"
                        textoQR = "QRTICKEBAIPRUEBAS"
                        simboligiaQRNombre = "URJ011"
                        versionFactura = NUM_VERSION_HAC
                    End If
                End If

            End If

            ' The sale line set and the sale rate set take the places of the detail line and
            ' detail rate sets. Original amount and cuota are passed as zero, and all totals come
            ' from the sale fields.
            Dim factura As New FacturaModificadaPV(NumFactura, SerieFactura, emisor, receptor,
                                       TicketBaiId, esSimplificada, oTipoFactura, datosResumen,
                                       ppagos, FechaEmision, dblBase, dblTotalIva, dblBaseSujeta,
                                       dblBaseExenta, dblTotalSujeta, dblTotalExenta, dblBaseTotal,
                                       dblTotalDescuentos, dblTotalNeto, dblTotalCuotas, dblImporteTotal,
                                       simboligiaQR, simboligiaQRNombre, receptorIdentificado, idUltimaFactura,
                                       SerieTBaiOriginal, codImpuestoOriginal, rectTicketbaiIdOriginal, numVenta,
                                       0D, 0D, codImpuestoVenta, serieVenta, tipoRectificativa,
                                       versionFactura, textoQR, dominioFiscal, regimenComercial, 0D)


            Dim xmlFactura As XmlDocument = factura.CreaXMLFacturaElectronica()

            Procesa(xmlFactura)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Prints nroCopiasTickets copies. With zero copies the loop does not run. NumFactura must be
    ''' numeric for CLng.
    ''' </summary>
    Public Sub ImprimirTBai()
        For i As Integer = 1 To nroCopiasTickets
            Dim imprimirTBAITicket As New Imprimir_R(Principal.bd, idTerminal, numDecimales, -1, 1)
            imprimirTBAITicket.ImprimirTicket(impresora, numCaracteres, CLng(NumFactura), entrega, cambio, secuenciaCorte, puerto, False, True, False)
        Next


    End Sub

    ''' <summary>
    ''' Uses the fields set by the earlier steps: NumFactura, the certificate fields, FechaEmision,
    ''' dblBaseTotal and simbologiaTipoCodigoQR. The order is save, sign, derive the identifier and
    ''' QR, update local tables, print, then send.
    ''' </summary>
    Public Sub Procesa(ByVal xmlFactura As XmlDocument)

        Dim rutaFacturas As String = pathFacturas & "\"
        Dim nombreFicheroFactura As String = NumFactura & ""

        Dim doc As XmlDocument = xmlFactura
        ' The second write to the same path replaces this file, producing UTF-8 without a
        ' byte-order mark.
        doc.Save(rutaFacturas & nombreFicheroFactura & ".xml")

        Dim writer As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter(rutaFacturas & nombreFicheroFactura & ".xml", New System.Text.UTF8Encoding(False))
        doc.WriteTo(writer)
        writer.Close()

        doc = Nothing

        Dim rutaFicheroCertificado As String = Application.StartupPath & "\" & rutaCertificado

        ' Firmamos con el certificado
        Dim firma As FirmaPV = New FirmaPV()
        ' The path is passed without an extension. The signer is expected to write the same name
        ' with "_firmado.xml", which is loaded next.
        firma.FirmaXML_Xades(rutaFacturas & nombreFicheroFactura, rutaFicheroCertificado, False, claveCertificado, simbologiaTipoCodigoQR)

        Dim xmlRecobro As New XmlDocument()

        xmlRecobro.Load(rutaFacturas & nombreFicheroFactura & "_firmado.xml")

        ' Item(0) is Nothing when the signed file has no dsig:Signature element, and then
        ' InnerText throws. The signature text must be at least 100 characters for the substrings
        ' below.
        Dim cabecera As String = xmlRecobro.GetElementsByTagName("dsig:Signature").Item(0).InnerText
        ' Identifier layout: "TBAI-", the issuer NIF, the current date as yyyyMMdd, the first 13
        ' signature characters, then a trailing dash that the CRC follows.
        Dim cabObtenida As String = "TBAI-" & nifEmisor & "-" & DateTime.Now.ToString("yyyyMMdd") & "-" & cabecera.Substring(0, 13) & "-"

        ' The QR is computed before the CRC is appended, so it receives the identifier ending in
        ' "-". It also uses dblBaseTotal from getDatosResumen.
        Dim Webqr As String = FuncionesComunes.ObtenerWebQr(cabObtenida, FechaEmision, numVenta, dblBaseTotal, simbologiaTipoCodigoQR, servidorPrueba)
        Dim _grabar As Boolean = True
        Dim telCRC, datosActualizar, where As String

        ' The 2D symbology turns off sending. The QR symbology and any other value keep _grabar
        ' True.
        If simbologiaTipoCodigoQR.Length > 0 Then
            Select Case simbologiaTipoCodigoQR
                Case FacturaPV.SIMBOLOGIA_QR
                Case FacturaPV.SIMBOLOGIA_2D
                    _grabar = False
            End Select

        End If


        ' The CRC8 of the identifier text is appended to complete it.
        telCRC = CRC8.calculate(cabObtenida)
        cabObtenida = cabObtenida & telCRC


        'Grabamos el QR en la BD Local
        Principal.bd.GrabacionBD("UPDATE VENTAS SET AUXFECHA04='" & Webqr & "' WHERE NUMVENTA =" & _numAbono)
        'Grabamos el TBaiID en la BD Local
        datosActualizar = "TICKETBAIINV='" & cabObtenida & "',"
        datosActualizar = datosActualizar & "FECHACAH0='" & FechaEmision & "',"
        datosActualizar = datosActualizar & "TIPOSUCURC='" & DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss") & "',"
        ' Stores the first 100 characters of the signature text.
        datosActualizar = datosActualizar & "TIDASDEPENDIENT='" & cabecera.Substring(0, 100) & "',"
        datosActualizar = datosActualizar & "DISTMOSISPFACT='" & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "',"
        where = "SERIEFACTO=" & _numAbono
        Principal.bd.Update_BD_Local("FAC_RECTIFICATIVAS", datosActualizar, "", False, where, False, "", "", "", -1)

        ' Printing happens before sending, so a failed send still leaves a printed ticket.
        If imprimir Then ImprimirTBai()


        If _grabar Then
            Dim recepcionPv As New RecepcionPV()

            ' Sends the signed document as read from disk, not the unsigned one.
            recepcionPv.comprobanteXml = xmlRecobro.OuterXml

            xmlRecobro = Nothing

            Dim tok As String = ""
            Dim comunicacionWS As New ComunicacionPV()
            comunicacionWS.EnvioDatosWR(rutaFicheroCertificado, claveCertificado, recepcionPv, servidorPrueba, simbologiaTipoCodigoQR)


            Dim json As String = ""
            json = comunicacionWS.jsonEnvio

            Dim jsonR As String = ""
            jsonR = comunicacionWS.jsonRespuesta


            ' A response document exists only when the service replied. Otherwise the else branch
            ' records the error state.
            If Not IsNothing(comunicacionWS.xmlRespuesta) Then

                comunicacionWS.xmlRespuesta.Save(rutaFacturas & nombreFicheroFactura & "_RES.xml")

                ' NumRegistro and Codigo must be present in the reply, or Item(0) is Nothing and
                ' InnerText throws.
                Dim numRegistro As String = comunicacionWS.xmlRespuesta.GetElementsByTagName("NumRegistro").Item(0).InnerText
                Dim cadena_xml_respuesta As String = comunicacionWS.xmlRespuesta.GetElementsByTagName("Codigo").Item(0).InnerText
                Dim codRespuesta As String = cadena_xml_respuesta
                Dim datosAct As String = ""

                datosAct = "ENVIADA='S',"
                datosAct += "ESTADOENVIO='ENVIADA',"
                datosAct = datosAct & "DATOSENVIO='" & codRespuesta & "',"

                Dim where2 As String = "SERIEFACTO=" & _numAbono
                Principal.bd.Update_BD_Local("FAC_RECTIFICATIVAS", datosAct, "", False, where2, False, "", "", "", -1)

                ' This statement has no WHERE clause, so it marks every row of FRAS_PASARELAS.
                Principal.bd.GrabacionBD("UPDATE FRAS_PASARELAS SET CORRECTO='S', OBSERVACIONES = 'ENVIADA'")

                ' Any code that does not contain "0000" counts as a rejection. The reply is copied
                ' aside and its description is appended to DATOSENVIO.
                If Not cadena_xml_respuesta.Contains("0000") Then


                    Dim descRes As String = comunicacionWS.xmlRespuesta.GetElementsByTagName("Descripcion").Item(0).InnerText

                    If Not IO.Directory.Exists(Application.StartupPath & "\ENVIOSERRONEOS") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\ENVIOSERRONEOS")
                    End If


                    ' The last argument overwrites an earlier copy with the same name.
                    My.Computer.FileSystem.CopyFile(rutaFacturas & nombreFicheroFactura & "_RES.xml", Application.StartupPath & "\ENVIOSERRONEOS\" & nombreFicheroFactura & "_RES.xml", True)

                    datosAct = "DATOSENVIO='" & codRespuesta & " " & descRes & "',"
                    Principal.bd.Update_BD_Local("FAC_RECTIFICATIVAS", datosAct, "", False, where2, False, "", "", "", -1)
                End If
            Else
                ' The two updates run in order, so every FRAS_PASARELAS row ends as CORRECTO='N'
                ' with 'ENVIADA ERROR'.
                Principal.bd.GrabacionBD("UPDATE FRAS_PASARELAS SET CORRECTO='S', OBSERVACIONES = 'ENVIADA'")
                Principal.bd.GrabacionBD("UPDATE FRAS_PASARELAS SET CORRECTO='N', OBSERVACIONES = 'ENVIADA ERROR' ")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the access token for the current credentials. After showing the message it rethrows
    ''' with Throw, which keeps the original stack trace.
    ''' </summary>
    Public Function getToken() As String

        Try

            Dim tkw As New TokenHaciendaPV()
            tkw.GetTokenHacienda(tokenUsuario, tokenClave)
            Return tkw.accessToken
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)

            Throw
        End Try


    End Function


    ''' <summary>
    ''' Reads the first DATOSFISCALES row into an EmisorPV and sets the fields that later steps
    ''' need: NIF, certificate path and password, TBaiId, symbology and fiscal settings. With no row
    ''' it returns Nothing and leaves those fields unchanged.
    ''' </summary>
    Private Function Datos_Emisor() As EmisorPV
        Dim emisor As EmisorPV = Nothing

        Dim strSQL As String = " SELECT * FROM DATOSFISCALES"
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQL)
        If reader.Read() Then

            emisor = New EmisorPV _
                (
                    IIf(IsDBNull(reader("NOMBRE")), "", reader("NOMBRE")),
                    IIf(IsDBNull(reader("RAZONSOSOC")), "", reader("RAZONSOSOC")),
                    IIf(IsDBNull(reader("CIANIF")), "", reader("CIANIF")),
                    IIf(IsDBNull(reader("CIALOCALIDAD")), "", reader("CIALOCALIDAD")),
                    IIf(IsDBNull(reader("CIADOMICILIO")), "", reader("CIADOMICILIO")),
                    IIf(IsDBNull(reader("CIACODPOSTAL")), "", reader("CIACODPOSTAL")),
                    IIf(IsDBNull(reader("TIPOSUCURSAL")), "", reader("TIPOSUCURSAL")),
                    IIf(IsDBNull(reader("CIAPROVINCIA")), "", reader("CIAPROVINCIA")),
                    IIf(IsDBNull(reader("CIAPAIS")), "", reader("CIAPAIS")),
                    IIf(IsDBNull(reader("EMAIL")), "", reader("EMAIL"))
                )

            localidadLic = IIf(IsDBNull(reader("CIALOCALIDAD")), "", reader("CIALOCALIDAD"))
            nifEmisor = IIf(IsDBNull(reader("CIANIF")), "", reader("CIANIF"))
            nombreEmisor = IIf(IsDBNull(reader("RAZONSOSOC")), "", reader("RAZONSOSOC"))
            ' FISDOMAIN and FISSCOMERCIAL also feed dominioFiscal and regimenComercial below.
            tokenUsuario = IIf(IsDBNull(reader("FISDOMAIN")), "", reader("FISDOMAIN"))
            tokenClave = IIf(IsDBNull(reader("FISSCOMERCIAL")), "", reader("FISSCOMERCIAL"))
            rutaCertificado = IIf(IsDBNull(reader("RUTA_CERTIFICADOVERI")), "", reader("RUTA_CERTIFICADOVERI"))
            claveCertificado = IIf(IsDBNull(reader("VSUBTIPO")), "", reader("VSUBTIPO"))
            ' TIPOSUCURSAL feeds TBaiId, the optional "P" part of FechaEmision.
            TBaiId = IIf(IsDBNull(reader("TIPOSUCURSAL")), "", reader("TIPOSUCURSAL"))
            ' CIACODPOSTAL holds the symbology code that CrearFactura, CrearTicket and Procesa
            ' compare with the FacturaPV constants.
            simbologiaTipoCodigoQR = IIf(IsDBNull(reader("CIACODPOSTAL")), "", reader("CIACODPOSTAL"))
            dominioFiscal = IIf(IsDBNull(reader("FISDOMAIN")), "L", reader("FISDOMAIN"))
            regimenComercial = IIf(IsDBNull(reader("FISSCOMERCIAL")), "N", reader("FISSCOMERCIAL"))

            ' "S" maps to "1" and any other value maps to "0". A null value becomes "N" first,
            ' which gives "0".
            If regimenComercial = "S" Then
                regimenComercial = "1"
            Else
                regimenComercial = "0"
            End If

            ' Domain "T" or "X" forces "1" whatever FISSCOMERCIAL held.
            If dominioFiscal = "T" Or dominioFiscal = "X" Then regimenComercial = "1"
        End If
        reader.Close()


        Return emisor
    End Function

    ''' <summary>
    ''' funcion para cargar los datos del receptor de la factura rectificativa
    ''' </summary>
    ''' <returns></returns>
    Private Function Datos_Receptor() As ReceptorPV
        ' Uses numCliente from DatosFactura. It also sets receptorIdentificado, which the invoice
        ' constructors receive.
        Dim receptor As ReceptorPV = Nothing

        Dim strSQL As String = "SELECT * FROM CLIENTES WHERE CODCLIENTE=" & CStr(numCliente)

        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQL)

        If reader.Read Then
            ' A null identifier type becomes "02" but still counts as identified. Only an empty
            ' string clears receptorIdentificado.
            tipoReceptorId = IIf(IsDBNull(reader("TIPOIDENTIFICADOR")), "02", reader("TIPOIDENTIFICADOR"))
            tipoPersona = "L"
            receptorIdentificado = True

            If tipoReceptorId.Length < 1 Then
                tipoReceptorId = "02"
                receptorIdentificado = False
            End If

            ' When the surname is empty, Trim below removes the trailing space.
            Dim nombreCompleto As String = IIf(IsDBNull(reader("NOMBRE")), "", reader("NOMBRE")) & " " & IIf(IsDBNull(reader("APELLICLIENTE")), "", reader("APELLICLIENTE"))

            receptor = New ReceptorPV _
                (
                    nombreCompleto.Trim,
                    tipoPersona,
                    tipoReceptorId,
                    "ES",
                    IIf(IsDBNull(reader("CIAPAIS")), "00000000T", reader("CIAPAIS")),
                    IIf(IsDBNull(reader("POSTALADDRESS")), "Cliente Factura", reader("POSTALADDRESS")),
                    IIf(IsDBNull(reader("POSTALCITY")), "", reader("POSTALCITY")),
                    IIf(IsDBNull(reader("POSTALARRDET")), "", reader("POSTALARRDET")),
                    False, ""
                )
        Else
            'Cliente sin identificar
            receptorIdentificado = False
            ' With no client row, a generic receptor of person type "H" is built with fixed
            ' placeholder identity values.
            receptor = New ReceptorPV("Cliente sin identificar", "H", "02", "ES", "00000000T", "Cliente Factura", "", "", False, "")
        End If


        Return receptor
    End Function

    ''' <summary>
    ''' funcion que obtiene los datos del resumen de la factura
    ''' </summary>
    ''' <returns></returns>
    Private Function getDatosResumen() As DataSet
        ' Builds the sale detail lines from RENVENTA, or from RENVENTAHIS for boletas, and adds to
        ' the sale totals. The totals are fields, so a second call would add the lines again.
        Dim tablaLineas As String = "RENVENTA"

        If esBoleta Then tablaLineas = "RENVENTAHIS"

        Dim datasetDetalles As New DataSet

        Dim tablaDetalles As DataTable = datasetDetalles.Tables.Add("Detalles")
        tablaDetalles.Columns.Add("numLinea")
        tablaDetalles.Columns.Add("tipoProducto")
        tablaDetalles.Columns.Add("idProducto")
        tablaDetalles.Columns.Add("cantidad")
        tablaDetalles.Columns.Add("unidadMedida")
        tablaDetalles.Columns.Add("desProducto")
        tablaDetalles.Columns.Add("precioUnidad")
        tablaDetalles.Columns.Add("importeBruto")
        tablaDetalles.Columns.Add("descuento")
        tablaDetalles.Columns.Add("tipoDescuento")
        tablaDetalles.Columns.Add("importeNeto")
        tablaDetalles.Columns.Add("numDecimales")
        tablaDetalles.Columns.Add("tipoIVA")
        tablaDetalles.Columns.Add("cuotaIVA")
        tablaDetalles.Columns.Add("importeTotal")
        tablaDetalles.Columns.Add("recargo")

        Dim i As Integer = 1

        Dim strSQLLineas As String = "SELECT * FROM " & tablaLineas & " WHERE NUMVENTA = " & numVenta

        Dim readerLineas As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQLLineas)

        While readerLineas.Read()
            ' Splits the tax out of a tax-included price. For PRECIONETO 12.10 at 21%, the cuota
            ' is 2.10, so precioUnidad below is 10.00.
            Dim cuotaPrecio As Double = ObtenerValorImpuesto(True, readerLineas("PRECIONETO"), readerLineas("TIPOIVAARTI"))
            Dim cuotaDescuento As Double = ObtenerValorImpuesto(True, readerLineas("IMPORTEDCTOPUNT"), readerLineas("TIPOIVAARTI"))

            Dim fila As DataRow = tablaDetalles.NewRow
            fila("numLinea") = i
            fila("tipoProducto") = ObtenerTipoProducto(readerLineas("CODIGOPRODUCTO"))
            fila("idProducto") = readerLineas("CODIGOPRODUCTO")
            fila("cantidad") = FormatNumber(readerLineas("CANTSERVIDA"), 8)
            fila("unidadMedida") = "UNI"
            fila("desProducto") = readerLineas("DESCRIPCION")
            fila("precioUnidad") = FormatNumber(readerLineas("PRECIONETO") - cuotaPrecio, 8)
            fila("importeBruto") = FormatNumber(readerLineas("PRECIONETO") * readerLineas("CANTSERVIDA") - readerLineas("IMPORTEDESCUENTO"), 8)
            fila("descuento") = FormatNumber(readerLineas("IMPORTEDCTOPUNT") - cuotaDescuento, 8)
            fila("tipoDescuento") = "N"
            fila("importeNeto") = readerLineas("PRECIONETO") * readerLineas("CANTSERVIDA") - readerLineas("IMPORTEDESCUENTO")
            fila("numDecimales") = 2
            fila("tipoIVA") = readerLineas("TIPOIVAARTI")
            fila("cuotaIVA") = FormatNumber(readerLineas("CUOTAREPERCUTIDA"), 2)
            fila("importeTotal") = IIf(ImpuestoIncluido, readerLineas("PRECIONETO") * readerLineas("CANTSERVIDA"), readerLineas("PRECIONETO") * readerLineas("CANTSERVIDA") + readerLineas("CUOTAREPERCUTIDA"))

            ' A line with EXENTO above zero is added to dblBaseSujeta. Any other line is added to
            ' dblBaseExenta.
            If readerLineas("EXENTO") > 0 Then
                dblBaseSujeta += readerLineas("BASEIMPRETTOT")
            Else
                dblBaseExenta += readerLineas("BASEIMPRETTOT")
            End If

            ' A 12% rate gets recargo 2 and a 14% rate gets recargo 3. Every other rate gets 0.
            Dim tipoImpuesto As Double = readerLineas("TIPOIVAARTI")
            Select Case tipoImpuesto
                Case 12
                    fila("recargo") = 2
                Case 14
                    fila("recargo") = 3
                Case Else
                    fila("recargo") = 0
            End Select

            dblTotalDescuentos += readerLineas("IMPORTEDCTOPUNT")
            dblTotalCuotas += readerLineas("CUOTAREPERCUTIDA")

            tablaDetalles.Rows.Add(fila)
            i += 1
        End While

        readerLineas.Close()

        ' With dblBase and dblTotalIva at zero, a subject base of 100, discounts of 5 and cuotas
        ' of 21 give dblBaseTotal 95 and dblImporteTotal 116.
        dblTotalSujeta = dblBase + dblBaseSujeta
        dblTotalExenta = dblBaseExenta + dblTotalIva
        dblBaseTotal = dblTotalSujeta + dblTotalExenta - dblTotalDescuentos
        dblTotalNeto = dblBaseTotal
        dblImporteTotal = dblTotalNeto + dblTotalCuotas

        Return datasetDetalles
    End Function

    ''' <summary>
    ''' Groups the sale lines by VAT rate into rate, base and cuota rows. CrearTicket passes them in
    ''' place of detail rates, and getTiposImponibleDesglose compares them with the credit-note
    ''' rates.
    ''' </summary>
    Private Function getDatosPagos() As DataSet
        Dim tablaLineas As String = "RENVENTA"
        Dim tablaVentas As String = "VENTAS"
        Dim campoVenta As String = "NUMVENTA"
        If esBoleta Then
            tablaLineas = "RENVENTAHIS"
            tablaVentas = "VENTASH"
        End If

        Dim dsPagos As New DataSet()
        Dim dtPagos As DataTable = dsPagos.Tables.Add("TiposIVA")
        dtPagos.Columns.Add("tipoIVA")
        dtPagos.Columns.Add("Base")
        dtPagos.Columns.Add("Cuota")

        Dim i As Integer = 1
        Dim strSQL As String = "SELECT " & tablaLineas & ".TIPOIVAARTI AS TIPOIVA, SUM(" & tablaLineas & ".CUOTAREPERCUTIDA) AS CUOTA, SUM(" & tablaLineas & ".IMPORTETOTAL) AS IMPORTETOTAL, SUM(IMPORTEDCTOPUNT) AS DESCUENTO, MAX(SUJETO) AS SUJETO FROM " & tablaLineas & " INNER JOIN " & tablaVentas & " ON " & tablaLineas & "." & campoVenta & " = " & tablaVentas & ".NUMVENTA WHERE " & tablaLineas & "." & campoVenta & "=" & numVenta & " GROUP BY TIPOIVAARTI"

        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQL)
        While reader.Read()
            Dim fila As DataRow = dtPagos.NewRow
            Dim cuota As Double = reader("CUOTA")
            Dim base As Double
            ' When SUJETO is 0 the tax is not subtracted. For IMPORTETOTAL 121, CUOTA 21,
            ' DESCUENTO 0 and SUJETO 1, the base is 100.
            If reader("SUJETO") = 0 Then
                base = reader("IMPORTETOTAL") - reader("DESCUENTO")
            Else
                base = reader("IMPORTETOTAL") - cuota - reader("DESCUENTO")
            End If
            fila("tipoIVA") = reader("TIPOIVA")
            fila("Base") = FormatNumber(base, 2)
            fila("Cuota") = FormatNumber(cuota, 2)
            dtPagos.Rows.Add(fila)
            i += 1
        End While
        reader.Close()

        Return dsPagos
    End Function

    ''' <summary>
    ''' Compares every sale rate row with every credit-note rate row, and each pair adds one row to
    ''' the result. With two rows on each side the result has four rows.
    ''' </summary>
    Private Function getTiposImponibleDesglose(ppagos As DataSet, lineasDetalle As DataSet) As DataSet
        Dim dsDesglose As New DataSet
        Dim tablaDesglose As DataTable = dsDesglose.Tables.Add("TiposIVA")
        tablaDesglose.Columns.Add("tipoIVA")
        tablaDesglose.Columns.Add("Base")
        tablaDesglose.Columns.Add("Cuota")

        For Each filaPago As DataRow In ppagos.Tables("TiposIVA").Rows
            For Each filaDetalle As DataRow In lineasDetalle.Tables("TiposIVA").Rows
                If filaPago("tipoIVA") = filaDetalle("tipoIVA") Then
                    Dim fila As DataRow = tablaDesglose.NewRow
                    fila("tipoIVA") = filaPago("tipoIVA")
                    Dim baseDiferencia As Double = filaPago("Base") - filaDetalle("Base")
                    ' The base difference is treated as an amount at the sale rate. With tax
                    ' included, a difference of 121 at 21% gives cuota 21 and base 100.
                    Dim cuotaDiferencia As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaPago("Base") - filaDetalle("Base"), filaPago("tipoIVA"))
                    fila("Cuota") = FormatNumber(cuotaDiferencia, 2)
                    fila("Base") = FormatNumber(baseDiferencia - cuotaDiferencia, 2)
                    tablaDesglose.Rows.Add(fila)
                Else
                    Dim filaSinDetalle As DataRow = tablaDesglose.NewRow
                    filaSinDetalle("tipoIVA") = filaPago("tipoIVA")
                    Dim basePago As Double = filaPago("Base")
                    Dim cuotaPago As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaPago("Base"), filaPago("tipoIVA"))
                    filaSinDetalle("Cuota") = FormatNumber(cuotaPago, 2)
                    filaSinDetalle("Base") = FormatNumber(basePago - cuotaPago, 2)
                    tablaDesglose.Rows.Add(filaSinDetalle)
                End If
            Next
        Next

        Return dsDesglose
    End Function

    ''' <summary>
    ''' With tax included it returns the tax inside the amount: 121 at 21% gives 121 - 100 = 21.
    ''' Otherwise it returns the tax on top: 100 at 21% gives 21.
    ''' </summary>
    Public Function ObtenerValorImpuesto(impIncluido As Boolean, base As Double, tipoImpuesto As Double) As Double
        Dim valor As Double = 0
        If impIncluido Then
            valor = base - base / (1 + tipoImpuesto / 100)
        Else
            valor = base * (tipoImpuesto / 100)
        End If
        ' Rounds to three decimals. Callers format the result to 2 or 8 decimals.
        valor = Math.Round(valor, 3)
        Return valor
    End Function

    ''' <summary>
    ''' Returns the first two characters of PRODUCTOTIPO. It falls back to "01" when the product is
    ''' missing or the value is null.
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim tipo As String = "01"
        Dim strSQL As String = "SELECT * FROM PRODUCTOS WHERE PRODUCT_ID=" & CStr(cod)
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQL)
        If reader.Read Then tipo = IIf(IsDBNull(reader("PRODUCTOTIPO")), "01", reader("PRODUCTOTIPO"))
        reader.Close()
        If tipo.Length > 2 Then tipo = tipo.Substring(0, 2)
        Return tipo
    End Function

    ''' <summary>
    ''' Same lookup as ObtenerTipoProducto, but it returns CODIMPUESTO, with "L" when missing, cut
    ''' to two characters.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim codigo As String = "L"
        Dim strSQL As String = "SELECT * FROM PRODUCTOS WHERE PRODUCT_ID=" & CStr(cod)
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQL)
        If reader.Read Then codigo = IIf(IsDBNull(reader("CODIMPUESTO")), "L", reader("CODIMPUESTO"))
        reader.Close()
        If codigo.Length > 2 Then codigo = codigo.Substring(0, 2)
        Return codigo
    End Function

    ''' <summary>
    '''   Funcion que obtiene los datos para crear los detalles de la factura
    ''' </summary>
    ''' <returns></returns>
    Private Function getDatosDetalle() As DataSet
        ' Builds the credit-note detail lines from RENABONOS and adds to the O totals. The totals
        ' are fields, so it should run once per instance.
        Dim tablaLineas As String = "RENABONOS"

        Dim datasetDetalles As New DataSet

        Dim tablaDetalles As DataTable = datasetDetalles.Tables.Add("Detalles")
        tablaDetalles.Columns.Add("numLinea")
        tablaDetalles.Columns.Add("tipoProducto")
        tablaDetalles.Columns.Add("idProducto")
        tablaDetalles.Columns.Add("cantidad")
        tablaDetalles.Columns.Add("unidadMedida")
        tablaDetalles.Columns.Add("desProducto")
        tablaDetalles.Columns.Add("precioUnidad")
        tablaDetalles.Columns.Add("importeBruto")
        tablaDetalles.Columns.Add("descuento")
        tablaDetalles.Columns.Add("tipoDescuento")
        tablaDetalles.Columns.Add("importeNeto")
        tablaDetalles.Columns.Add("numDecimales")
        tablaDetalles.Columns.Add("tipoIVA")
        tablaDetalles.Columns.Add("cuotaIVA")
        tablaDetalles.Columns.Add("importeTotal")
        tablaDetalles.Columns.Add("recargo")

        Dim i As Integer = 1

        Dim strSQLLineas As String = "SELECT * FROM " & tablaLineas & " WHERE NUMABONO=" & _numAbono

        Dim readerLineas As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQLLineas)

        While readerLineas.Read()
            Dim cuotaPrecio As Double = ObtenerValorImpuesto(True, readerLineas("PRECIONETO"), readerLineas("TIPOIVAARTI"))
            Dim cuotaDescuento As Double = ObtenerValorImpuesto(True, readerLineas("IMPORTEDCTOPUNT"), readerLineas("TIPOIVAARTI"))

            Dim fila As DataRow = tablaDetalles.NewRow
            fila("numLinea") = i
            fila("tipoProducto") = ObtenerTipoProducto(readerLineas("CODIGOPRODUCTO"))
            fila("idProducto") = readerLineas("CODIGOPRODUCTO")
            fila("cantidad") = FormatNumber(readerLineas("CANTSERVIDA"), 8)
            fila("unidadMedida") = "UNI"
            fila("desProducto") = readerLineas("DESCRIPCION")
            fila("precioUnidad") = FormatNumber(readerLineas("PRECIONETO") - cuotaPrecio, 8)
            ' For negative prices the discount is added, so for BASEIMPRETTOT -100 and
            ' IMPORTEDCTOPUNT 5 the gross is -95. For positive prices it is subtracted.
            If readerLineas("PRECIONETO") < 0 Then
                fila("importeBruto") = FormatNumber(readerLineas("BASEIMPRETTOT") + readerLineas("IMPORTEDCTOPUNT"), 8)
            Else
                fila("importeBruto") = FormatNumber(readerLineas("BASEIMPRETTOT") - readerLineas("IMPORTEDCTOPUNT"), 8)
            End If
            fila("descuento") = FormatNumber(readerLineas("IMPORTEDCTOPUNT") - cuotaDescuento, 8)
            fila("tipoDescuento") = "N"
            fila("importeNeto") = readerLineas("PRECIONETO") * readerLineas("CANTSERVIDA") - readerLineas("IMPORTEDESCUENTO")
            fila("numDecimales") = 2
            fila("tipoIVA") = readerLineas("TIPOIVAARTI")
            fila("cuotaIVA") = FormatNumber(readerLineas("CUOTAREPERCUTIDA"), 2)
            fila("importeTotal") = IIf(ImpuestoIncluido, readerLineas("PRECIONETO") * readerLineas("CANTSERVIDA"), readerLineas("PRECIONETO") * readerLineas("CANTSERVIDA") + readerLineas("CUOTAREPERCUTIDA"))

            If readerLineas("EXENTO") > 0 Then
                dblOBaseSujeta += readerLineas("BASEIMPRETTOT")
            Else
                dblOBaseExenta += readerLineas("BASEIMPRETTOT")
            End If

            Dim tipoImpuesto As Double = readerLineas("TIPOIVAARTI")
            Select Case tipoImpuesto
                Case 12
                    fila("recargo") = 2
                Case 14
                    fila("recargo") = 3
                Case Else
                    fila("recargo") = 0
            End Select

            ' Negative-price lines subtract their discount, which keeps the discount total in step
            ' with the sign of the line.
            If readerLineas("PRECIONETO") < 0 Then
                dblOTotalDescuentos -= readerLineas("IMPORTEDCTOPUNT")
            Else
                dblOTotalDescuentos += readerLineas("IMPORTEDCTOPUNT")
            End If
            dblOTotalCuotas += readerLineas("CUOTAREPERCUTIDA")

            tablaDetalles.Rows.Add(fila)
            i += 1
        End While

        readerLineas.Close()

        ' Same combination as in getDatosResumen, using the credit-note fields. dblOBaseTotal,
        ' dblOTotalDescuentos and dblOTotalCuotas are then passed by CrearFactura.
        dblOTotalSujeta = dblOBase + dblOBaseSujeta
        dblOTotalExenta = dblOBaseExenta + dblOTotalIva
        dblOBaseTotal = dblOTotalSujeta + dblOTotalExenta - dblOTotalDescuentos
        dblOTotalNeto = dblOBaseTotal
        dblOImporteTotal = dblOTotalNeto + dblOTotalCuotas

        Return datasetDetalles
    End Function


    ''' <summary>
    ''' Groups the credit-note lines by VAT rate into rate, base and cuota rows, which CrearFactura
    ''' passes as the detail rates and to getTiposImponibleDesglose.
    ''' </summary>
    Private Function getDatosDetalleTIPO() As DataSet
        Dim tablaLineas As String = "RENABONOS"
        Dim tablaAbonos As String = "ABONOS"
        Dim campoAbono As String = "NUMABONO"

        Dim datasetDetalles As New DataSet

        Dim tablaDetalles As DataTable = datasetDetalles.Tables.Add("TiposIVA")
        tablaDetalles.Columns.Add("tipoIVA")
        tablaDetalles.Columns.Add("Base")
        tablaDetalles.Columns.Add("Cuota")

        Dim i As Integer = 1
        Dim strSQLLineas As String = ""
        ' The join matches RENABONOS.NUMABONO with ABONOS.NUMVENTA.
        strSQLLineas = "SELECT " & tablaLineas & ".TIPOIVAARTI AS TIPOIVA, SUM(" & tablaLineas & ".CUOTAREPERCUTIDA) AS CUOTA, SUM(" & tablaLineas & ".IMPORTETOTAL) AS IMPORTETOTAL, SUM(IMPORTEDCTOPUNT) AS DESCUENTO, MAX(SUJETO) AS SUJETO FROM " & tablaLineas & " INNER JOIN " & tablaAbonos & " ON " & tablaLineas & "." & campoAbono & " = " & tablaAbonos & ".NUMVENTA WHERE " & tablaLineas & "." & campoAbono & "=" & _numAbono & " GROUP BY TIPOIVAARTI"

        Dim readerLineas As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strSQLLineas)
        While readerLineas.Read()
            Dim fila As DataRow = tablaDetalles.NewRow
            Dim cuota, base As Double
            Dim descuento As Double = readerLineas("DESCUENTO")
            ' For a negative total the discount changes sign. For IMPORTETOTAL -121, CUOTA -21,
            ' DESCUENTO 5 and SUJETO 1, the base is -121 + 21 + 5 = -95.
            If readerLineas("IMPORTETOTAL") < 0 Then descuento *= -1
            cuota = readerLineas("CUOTA")
            If readerLineas("SUJETO") = 0 Then
                base = readerLineas("IMPORTETOTAL") - descuento
            Else
                base = readerLineas("IMPORTETOTAL") - cuota - descuento
            End If
            fila("tipoIVA") = readerLineas("TIPOIVA")
            fila("Base") = FormatNumber(base, 2)
            fila("Cuota") = FormatNumber(cuota, 2)
            tablaDetalles.Rows.Add(fila)
            i += 1
        End While
        readerLineas.Close()


        Return datasetDetalles
    End Function
End Class
