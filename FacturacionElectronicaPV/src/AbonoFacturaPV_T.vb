' Builds, signs, records and may send the electronic document for a customer credit note tied to a
' sale; CrearTicket builds a modified-ticket document instead. A constructor puts the database
' connection into Principal and reads the sale header and the earlier credit reference through
' DatosFactura. CrearFactura or CrearTicket then reads issuer, customer, line and tax rows into
' DataSets and private totals, hands them to an XML builder and passes the result to Procesa.
' Procesa writes the file, signs it, stores QR data in AbonosClientes and may print copies; unless
' the send type is "TBAI" it posts the signed XML and records the reply. The reading methods add
' into fields and never reset them, so a second build on the same instance adds onto the first
' totals.
Imports System.Text
Imports System.Xml

''' <summary>
''' The private fields carry data between the steps: the readers fill them, and CrearFactura,
''' CrearTicket and Procesa use them, so the order of calls decides which values exist.
''' </summary>
Public Class AbonoFacturaPV_T
    ''' <summary>
    ''' Key of the credit note. It is matched to CveAbono in the AbonosClientes updates and to
    ''' NumAbono in AbonosClientesLineas. Both constructors pass it through CLng, so text that is
    ''' not numeric throws at construction.
    ''' </summary>
    Private numAbono As String
    ''' <summary>
    ''' Sale key. It is joined unquoted into every query on the sale tables, so it must hold numeric
    ''' text.
    ''' </summary>
    Private cveVenta As String
    ''' <summary>
    ''' Number of the document being built. CrearFactura or CrearTicket sets it, Procesa uses it as
    ''' the file-name prefix, and ImprimirTBai converts it with CLng. Until one of those runs it
    ''' stays "0".
    ''' </summary>
    Private cveAbonoFacRect As String = "0"
    Private ivaFactura As String
    Private versionFactura As String = "1.1"
    Private usuarioToken As String = "USUARIO_TOKEN"
    Private pwdToken As String = "PWD_TOKEN"
    Private rutaCertificado As String
    Private pwdCertificadoTBai As String
    ''' <summary>
    ''' Bases of the original sale lines, split into services or goods and subject or not subject.
    ''' obtenerDatosFactura adds into them from BaseLinea and then sets the totals below.
    ''' </summary>
    Private baseServiciosSujeta As Decimal
    Private baseServiciosNoSujeta As Decimal
    Private baseBienesSujeta As Decimal
    Private baseBienesNoSujeta As Decimal
    Private totalBaseSujeta As Decimal
    Private totalBaseNoSujeta As Decimal
    Private totalBaseImponible As Decimal
    Private totalImporteLineas As Decimal
    Private diferenciaBase As Decimal
    Private totalImpuesto As Decimal
    Private totalFactura As Decimal
    ''' <summary>
    ''' The same bases for the credit lines. The second loop of ObtenerDatosDesglose adds into them,
    ''' so they stay zero until that method runs.
    ''' </summary>
    Private baseServiciosSujetaRect As Decimal
    Private baseServiciosNoSujetaRect As Decimal
    Private baseBienesSujetaRect As Decimal
    Private baseBienesNoSujetaRect As Decimal
    Private totalBaseSujetaRect As Decimal
    Private totalBaseNoSujetaRect As Decimal
    Private totalBaseImponibleRect As Decimal
    Private totalImporteLineasRect As Decimal
    Private diferenciaBaseRect As Decimal
    Private totalImpuestoRect As Decimal
    Private totalFacturaRect As Decimal
    Private importeRecargoEquiv As Decimal
    Private importeRecargoEquivRect As Decimal
    Private importeDescuento As Decimal
    Private importeDescuentoRect As Decimal
    ''' <summary>
    ''' Net figures of the credit. CrearFactura combines them from the original and credit totals;
    ''' only totalBaseImponibleAbono reaches the XML builder.
    ''' </summary>
    Private totalBaseSujetaAbono As Decimal
    Private totalBaseNoSujetaAbono As Decimal
    Private totalBaseImponibleAbono As Decimal
    Private totalImporteLineasAbono As Decimal
    Private diferenciaBaseAbono As Decimal
    Private totalImpuestoAbono As Decimal
    Private totalBaseSinCantidad As Decimal
    ''' <summary>
    ''' Taken from the header flag TotalImpuestoIncluido. It decides whether ObtenerImpuestosAbono
    ''' treats a base as tax-inclusive, and how the ImporteTotal columns are computed.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Private fechaHoraFactura As Date
    Private identificadorFactura As String = ""
    ''' <summary>
    ''' "N" by default. DatosFactura overwrites it from descEstado: 1 gives "N", 2 gives "01", and
    ''' any other non-null value gives "A".
    ''' </summary>
    Private tipoEstadoFactura As String = "N"
    Private tipoComprobante As String = "N"
    Private descripcionfactura As String = ""
    Private idTipoPaisEmisor As String = " "
    Private direccionEmisor As String = " "
    Private cifEmisor As String = "00000000T"
    Private codigoPostalEmisor As String
    Private idCliente As Integer
    ''' <summary>
    ''' Generic tax id that getDatosReceptor keeps when the customer has no NIF or cannot be found.
    ''' </summary>
    Private cifReceptor As String = "999999999"
    Private tipoIvaReceptor As String
    ''' <summary>
    ''' Output folder for the unsigned, signed and reply XML files. Procesa adds a backslash and the
    ''' file name to it.
    ''' </summary>
    Private rutaFacturas As String = Application.StartupPath & "\Facturae"
    Private esBoleta As Boolean = False
    Private codImpresora As String
    Private numCaracteresTicket As Integer
    Private pieTicket As String
    Private entregaTicket As String
    Private cambioTicket As String
    Private nomPuertoTickets As String
    Private secuenciaCorte As String
    Private numDecimalesTicket As Integer = 2
    Private terminalCaja As String
    Private imprimirTicket As Boolean = False
    Private nroCopias As Integer = 1
    ''' <summary>
    ''' getDatosReceptor sets it to True only for a found customer with a non-empty NIF. It is
    ''' passed on to both XML builders.
    ''' </summary>
    Private esFactura As Boolean = False
    ''' <summary>
    ''' Number of the earlier credit note being referenced, or -1 when there is none. DatosFactura
    ''' sets it first, and CrearFactura may overwrite it with the rectifying number minus one.
    ''' </summary>
    Private numAbonoFacRect As Long = -1
    Private serieFacturaRectificada As String = ""
    Private fechaFacturaRectificada As String = ""
    Private identificadorFacturaRectificada As String = ""
    Private prefijoFactura As String
    Private cantidadProductosDevueltos As Decimal
    Private cantidadProductosAbonados As Decimal
    Private caducidad As String
    Private codigoAgencia As String
    Private tablaAbonos As String = "AbonosClientes"
    Private versionTicketBai As String = "V 1.0"
    Private municipioEmisor As String
    Private observacionesFacRec As String = " "
    Private versionTBai As String = ""
    ''' <summary>
    ''' When greater than zero, the header and line reads use the VentaCabecera_M and VentaLinea_M
    ''' snapshot of that modification instead of the live tables.
    ''' </summary>
    Private numModificacionFactura As Long = -1
    Private servidorPruebas As Boolean = False
    Private descOperacion As String = ""
    ''' <summary>
    ''' getDatosEmisor rewrites both from the empresa row. confMantisa always ends as "SI" or "NO"
    ''' when that row exists.
    ''' </summary>
    Private confAuxiliar As String = "N"
    Private confMantisa As String = "0"

    ''' <summary>
    ''' Constructor for the build-and-send path. Sale and credit keys arrive as text and are
    ''' normalised before DatosFactura loads the header.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, _numAbono As String, numero As String, _esboleta As Boolean)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        ' CLng then CStr normalises the text, for example "00042" becomes "42". Any non-numeric
        ' value throws here.
        cveVenta = CStr(CLng(numero))
        esBoleta = _esboleta
        numAbono = CStr(CLng(_numAbono))
        Principal.tipo_programa = obtenerNombreBD()
        servidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        ' CreateDirectory leaves an existing folder as it is, so repeated construction keeps both
        ' folders in place.
        If Not System.IO.File.Exists(Application.StartupPath & "\Prefacturae") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Prefacturae")
        End If
        If Not System.IO.File.Exists(rutaFacturas) Then
            My.Computer.FileSystem.CreateDirectory(rutaFacturas)
        End If
        ' Must come last: DatosFactura reads cveVenta, esBoleta and Principal.bd, which are all
        ' set above.
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Constructor for the path that also prints. It stores the printer, port, cut sequence,
    ''' terminal and copy settings that ImprimirTBai passes on.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, _numAbono As String, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String,
                   _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional ByVal boleta As Boolean = False, Optional _nroCopias As Integer = 1,
                   Optional _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        ' The Long sale number is converted implicitly to text here, without the CLng round trip
        ' the other key gets.
        cveVenta = numVenta
        esBoleta = boleta
        codImpresora = _impresora
        numCaracteresTicket = _numCaracteres
        entregaTicket = _entrega
        cambioTicket = _cambio
        secuenciaCorte = _secuenciaCorte
        nomPuertoTickets = _puerto
        numDecimalesTicket = _numDecimales
        terminalCaja = _iderminal
        nroCopias = _nroCopias
        numAbono = CStr(CLng(_numAbono))
        ' When True, Procesa calls ImprimirTBai after it has written the QR fields.
        imprimirTicket = _imprimir
        Principal.tipo_programa = obtenerNombreBD()
        servidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        If Not System.IO.File.Exists(Application.StartupPath & "\Prefacturae") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Prefacturae")
        End If
        If Not System.IO.File.Exists(rutaFacturas) Then
            My.Computer.FileSystem.CreateDirectory(rutaFacturas)
        End If
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Takes the part of the data source file name before the first underscore, for example
    ''' "tienda_01.sdf" gives "TIENDA". A server-style connection string uses the database name
    ''' instead. The result is upper-cased and stored in Principal.tipo_programa for the licence
    ''' lookup.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombrebd As String = ""
        nombrebd = Split(IO.Path.GetFileName(Principal.con.DataSource), "_")(0)
        ' Both Contains tests run because Or does not short-circuit. Either key word in the
        ' lower-cased connection string selects Database.
        If LCase(Principal.con.ConnectionString).Contains("initial catalog") Or LCase(Principal.con.ConnectionString).Contains("integrated security") Then
            nombrebd = Principal.con.Database
        End If
        Return UCase(nombrebd)
    End Function

    ''' <summary>
    ''' Loads the sale header fields, the agency and expiry text from Campos_LibresVentas, and the
    ''' identifiers of the earlier credit note. Only the first row of each query is read, and a
    ''' missing row leaves the field defaults in place.
    ''' </summary>
    Public Sub DatosFactura()
        Dim lineaVenta As String = "V01VC0"

        If esBoleta Then
            lineaVenta = "V21VC0"
        End If

        Dim consulta As String = "select * from " & lineaVenta & " where CveVenta=" & cveVenta
        numModificacionFactura = FuncionesHistorialModificacioes.ObtenerNumUltimaModificacion(Principal.bd, CLng(cveVenta), esBoleta)
        ' A recorded modification replaces the header view with the snapshot row for that
        ' NumModif.
        If numModificacionFactura > 0 Then
            consulta = "select * from VentaCabecera_M where CveVenta=" & cveVenta & " and NumModif=" & numModificacionFactura
        End If
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then
            ' IIf evaluates both branches, which is fine here because reading a null column
            ' returns DBNull instead of throwing.
            fechaHoraFactura = IIf(IsDBNull(reader.Item("FechaVenta")), Date.Now, reader.Item("FechaVenta"))
            idCliente = IIf(IsDBNull(reader.Item("IdCliente")), 0, reader.Item("IdCliente"))
            ' Any non-zero value in TotalImpuestoIncluido counts as tax included.
            ImpuestoIncluido = IIf(reader.Item("TotalImpuestoIncluido") = 0, False, True)
            cantidadProductosDevueltos = IIf(IsDBNull(reader.Item("Cantidad_V")), 0, reader.Item("Cantidad_V"))
            cantidadProductosAbonados = IIf(IsDBNull(reader.Item("Cantidad_A")), 0, reader.Item("Cantidad_A"))
            ' Devueltos is stored net of the credited amount. For example, Cantidad_V 121 and
            ' Cantidad_A 21 leave 100.
            cantidadProductosDevueltos -= cantidadProductosAbonados
            observacionesFacRec = IIf(IsDBNull(reader.Item("Comentario")), " ", reader.Item("Comentario"))
            ' A null descEstado keeps the default "N".
            If Not IsDBNull(reader.Item("descEstado")) Then
                Select Case reader.Item("descEstado")
                    Case 1
                        tipoEstadoFactura = "N"
                    Case 2
                        tipoEstadoFactura = "01"
                    Case Else
                        tipoEstadoFactura = "A"
                End Select
            End If
        End If
        reader.Close()
        consulta = "select codCentro,txt3 from Campos_LibresVentas where CveVenta=" & cveVenta
        reader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then
            codigoAgencia = IIf(IsDBNull(reader.Item("codCentro")), "", reader.Item("codCentro"))
            caducidad = IIf(IsDBNull(reader.Item("txt3")), "", reader.Item("txt3"))
        End If
        reader.Close()
        ' The first AbonosClientes row for this sale supplies the reference. Its codCentro, txt3
        ' and descfecha become the identifier, series and date of the document being rectified.
        numAbonoFacRect = obtenerUltimaFactura()
        If numAbonoFacRect > 0 Then
            consulta = "select * from AbonosClientes where NumAbono=" & CStr(numAbonoFacRect)
            reader = Principal.bd.ConsultaBD_DataTableReader(consulta)
            If reader.Read Then
                identificadorFacturaRectificada = IIf(IsDBNull(reader.Item("codCentro")), "", reader.Item("codCentro"))
                serieFacturaRectificada = IIf(IsDBNull(reader.Item("txt3")), "", reader.Item("txt3"))
                fechaFacturaRectificada = IIf(IsDBNull(reader.Item("descfecha")), "", reader.Item("descfecha"))
            End If
            reader.Close()
        End If
    End Sub

    ''' <summary>
    ''' AbonosClientes is searched by NumVenta using cveVenta. Only the first row is
    ''' read; no row or a null NumAbono returns -1.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim retorno As Long = -1
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("select NumAbono from AbonosClientes where NumVenta=" & cveVenta)
        If reader.Read Then
            retorno = IIf(IsDBNull(reader.Item("NumAbono")), -1, reader.Item("NumAbono"))
        End If
        reader.Close()
        Return retorno
    End Function

    ''' <summary>
    ''' Reads the "FAC" row of contadores and returns one less than the stored value. Stored 57
    ''' returns 56, and a missing row returns 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim numCalculadoRet As Long = 1
        Dim cve As String = "FAC"
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT Numcalculado from contadores where cveContador ='" & cve & "'")
        If reader.Read Then
            numCalculadoRet = reader.Item("Numcalculado")
        Else
            'Imposible obtener el último número creado
        End If
        reader.Close()
        numCalculadoRet = numCalculadoRet - 1
        Return numCalculadoRet
    End Function

    Public Sub Enviar()
        CrearFactura()
    End Sub

    ''' <summary>
    ''' Adds the absolute Cantidad_V of every VentaLinea row of the sale. Lines of -2.5 and 3 give
    ''' 5.5. It always reads VentaLinea, whatever esBoleta or the modification number say.
    ''' </summary>
    Private Function obtenerTotalCantidad() As Double
        Dim retorno As Double = 0
        Dim tablaLineas As String = "VentaLinea"
        Dim consulta As String = "select * from " & tablaLineas & " where CveVenta = " & cveVenta
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While reader.Read
            retorno += Math.Abs(reader.Item("Cantidad_V"))
        End While
        reader.Close()
        Return retorno
    End Function

    ''' <summary>
    ''' Builds the credit-note document and hands it to Procesa. The readers must run before the
    ''' totals below because they fill the fields those totals use.
    ''' </summary>
    Public Sub CrearFactura()
        ' getDatosEmisor also fills municipioEmisor, descOperacion, the certificate path and
        ' password, and the conf fields that are used further down and in Procesa.
        Dim emisor As EmisorPV = getDatosEmisor()
        Dim receptor As ReceptorPV = getDatosReceptor()

        ' The returned line set is not passed on, but the call adds the original bases,
        ' totalImporteLineas and totalImpuesto into the fields.
        Dim factura_T As DataSet = obtenerDatosFactura()
        Dim factura_impuestos As DataSet = ObtenerDatosImpuestosFactura()
        ' Also adds the credit-line bases and totals into the Rect fields, which the next lines
        ' combine.
        Dim factura_detallado As DataSet = ObtenerDatosDesglose()
        Dim rectificativa_impuestos As DataSet = ObtenerDatosImpuestosFacturaRectificativa()
        ' Merges the original and rectifying rate rows per rate; see ObtenerImpuestosAbono.
        Dim impuestos_abono As DataSet = ObtenerImpuestosAbono(factura_impuestos, rectificativa_impuestos)

        totalBaseSujetaAbono = baseServiciosSujeta + baseBienesSujeta
        totalBaseNoSujetaAbono = baseBienesNoSujeta + baseServiciosNoSujeta
        totalBaseImponibleAbono = totalBaseSujetaAbono + totalBaseNoSujetaAbono
        totalImporteLineasAbono = totalImporteLineas + totalImporteLineasRect
        diferenciaBaseAbono = totalBaseImponibleAbono
        totalImpuestoAbono = totalImpuesto + totalImpuestoRect

        ' The absolute quantity sum from obtenerTotalCantidad is subtracted from the credit base.
        ' For example, a combined base of 150 and quantities totalling 5.5 give 144.5.
        Dim cantidadTotal As Double = obtenerTotalCantidad()
        totalBaseSinCantidad = totalBaseImponible - cantidadTotal
        totalBaseImponibleAbono = totalBaseImponibleAbono - cantidadTotal

        ' The result has the form "AB", a 14-digit timestamp, "PV", then "-" and the municipality
        ' when there is one, then a final "R".
        identificadorFactura = "AB" & Date.Now.ToString("yyyyMMddHHmmss") & "PV"
        If municipioEmisor.Length > 0 Then
            identificadorFactura = identificadorFactura & "-" & municipioEmisor
        End If
        identificadorFactura &= "R"

        Dim abonoFacturaRectificadaSimplificada As AbonoElectronicoPV

        ' The stored string comes from the history helper with esBoleta fixed to False.
        cveAbonoFacRect = CStr(FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, CLng(cveVenta), False))

        ' The string is converted for the numeric comparison. "8" sets numAbonoFacRect to 7, while
        ' "1" or "0" keep the value DatosFactura found.
        If cveAbonoFacRect > 1 Then
            numAbonoFacRect = cveAbonoFacRect - 1
        End If

        ' The three locals start empty and are passed with descOperacion to
        ' ObtenerLicenciaPrograma before they reach the builder.
        Dim licencia = "", usuario = "", pwd = ""

        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, usuario, licencia, pwd, servidorPruebas, descOperacion)
        versionTBai = FuncionesComunes.ObtenerVersion(Principal.bd, observacionesFacRec)
        ' Only for send type "TBAI" on a test server are the credentials replaced by fixed test
        ' values and the version forced to "1_0".
        If descOperacion.Length > 0 Then

            Select Case descOperacion
                Case "TBAI"

                    If servidorPruebas Then
                        licencia = "LICENCIA_PRUEBAS"
                        pwd = "PWD_PRUEBAS"
                        usuario = "USUARIO_PRUEBAS"
                        versionTBai = "1_0"
                    End If
            End Select
        End If

        ' The builder gets the merged tax rows and the net credit base. The other totals passed
        ' are those of the original sale.
        abonoFacturaRectificadaSimplificada = New AbonoElectronicoPV(cveAbonoFacRect, versionFactura, emisor, receptor, tipoComprobante,
                                                descripcionfactura, tipoEstadoFactura, factura_detallado, impuestos_abono, identificadorFactura,
                                                baseServiciosSujeta, baseServiciosNoSujeta, baseBienesSujeta, baseBienesNoSujeta,
                                                totalBaseSujeta, totalBaseNoSujeta, totalBaseImponibleAbono, totalImporteLineas, diferenciaBase,
                                                totalImpuesto, totalFactura, licencia, usuario, esFactura, numAbonoFacRect,
                                                identificadorFacturaRectificada, serieFacturaRectificada, fechaFacturaRectificada, cveVenta,
                                                cantidadProductosDevueltos, cantidadProductosAbonados, caducidad, codigoAgencia, versionTBai, pwd,
                                                confAuxiliar, confMantisa)

        Dim xmlFacturaRectificadaSimpli = abonoFacturaRectificadaSimplificada.CreaXMLFacturaElectronica()
        Procesa(xmlFacturaRectificadaSimpli)
    End Sub

    ''' <summary>
    ''' Builds a modified-ticket document numbered from the "FAC" counter and hands it to Procesa.
    ''' obtenerDatosFactura is not called here, so the original base fields passed below keep
    ''' whatever earlier calls on this instance left, which is zero on a fresh instance.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim emisor As EmisorPV = getDatosEmisor()
            Dim receptor As ReceptorPV = getDatosReceptor()

            ' Fills the credit-line Rect fields as a side effect. The rectifying rate rows go to
            ' the builder without merging.
            Dim factura_detallado As DataSet = ObtenerDatosDesglose()
            Dim rectificativa_impuestos As DataSet = ObtenerDatosImpuestosFacturaRectificativa()

            ' The counter value minus one, as returned by ObtenerNumFacConsecutivo.
            cveAbonoFacRect = CStr(ObtenerNumFacConsecutivo())

            Dim licencia = "", usuario = "", pwd = ""

            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, usuario, licencia, pwd, servidorPruebas, descOperacion)
            versionTBai = FuncionesComunes.ObtenerVersion(Principal.bd, observacionesFacRec)
            If descOperacion.Length > 0 Then

                Select Case descOperacion
                    Case "TBAI"

                        If servidorPruebas Then
                            licencia = "LICENCIA_PRUEBAS"
                            pwd = "PWD_PRUEBAS"
                            usuario = "USUARIO_PRUEBAS"
                            versionTBai = "1_0"
                        End If
                End Select
            End If

            Dim facturaRectificada As FacturaModificadaPV = New FacturaModificadaPV(cveAbonoFacRect, versionFactura, emisor, receptor, tipoComprobante,
                                                           descripcionfactura, tipoEstadoFactura, factura_detallado, rectificativa_impuestos, identificadorFactura,
                                                           baseServiciosSujeta, baseServiciosNoSujeta, baseBienesSujeta, baseBienesNoSujeta,
                                                           totalBaseSujeta, totalBaseNoSujeta, totalBaseImponible, totalImporteLineas, diferenciaBase,
                                                           totalImpuesto, totalFactura, licencia, usuario, esFactura, numAbonoFacRect,
                                                           identificadorFacturaRectificada, serieFacturaRectificada, fechaFacturaRectificada, cveVenta,
                                                           0, 0, caducidad, codigoAgencia, versionTicketBai, versionTBai, pwd, confAuxiliar, confMantisa, 0)
            Dim xmlFacturaRectificada = facturaRectificada.CreaXMLFacturaElectronica()
            Procesa(xmlFacturaRectificada)

        Catch ex As Exception
            ' Any failure while reading, building or processing is shown in a message box and not
            ' rethrown, so the caller cannot tell success from failure.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints nroCopias copies of the document numbered cveAbonoFacRect, so CrearFactura or
    ''' CrearTicket must have set that number first. A copy count of zero or less prints nothing.
    ''' </summary>
    Public Sub ImprimirTBai()
        For i As Integer = 1 To nroCopias
            Dim imprimir_c As New Imprimir_T(Principal.bd, terminalCaja, numDecimalesTicket)
            imprimir_c.ImprimirTicketBai(codImpresora, numCaracteresTicket, CLng(cveAbonoFacRect), "TICKET RECTIFICATIVO", "FACTURA RECTIFICATIVA", secuenciaCorte,
                                       nomPuertoTickets, True, False, False)
        Next
    End Sub

    ''' <summary>
    ''' Writes the XML as "&lt;number&gt;_ABONO.xml" in rutaFacturas, signs it, and loads the signed
    ''' copy, which the signer writes beside it with "Firmado" added to the name. The QR data and
    ''' the first 100 characters of the signature value are stored in AbonosClientes, and copies may
    ''' be printed. Unless the send type is "TBAI", the signed XML is then sent and the reply code
    ''' recorded.
    ''' </summary>
    Public Sub Procesa(xmlFactura As XmlDocument)
        Dim rutaFichero As String = rutaFacturas & "\"
        Dim nombreFichero As String = cveAbonoFacRect & "_ABONO"
        Dim xmlSigned As XmlDocument = xmlFactura
        ' Save writes the file first. The XmlTextWriter then rewrites the same path as UTF-8
        ' without a byte-order mark, and that second write is the one the signer reads.
        xmlSigned.Save(rutaFichero & nombreFichero & ".xml")
        Dim xtw As XmlTextWriter = New XmlTextWriter(rutaFichero & nombreFichero & ".xml", New UTF8Encoding(False))
        xmlSigned.WriteTo(xtw)
        xtw.Close()
        xmlSigned = Nothing
        Dim rutaCert As String = Application.StartupPath & "\" & rutaCertificado
        Dim miFirma As FirmaPV = New FirmaPV
        ' The signer receives the path without its extension.
        miFirma.FirmaXML_Xades(rutaFichero & nombreFichero, rutaCert, False, pwdCertificadoTBai, descOperacion)
        Dim oXmlDocFactura As XmlDocument = New XmlDocument
        oXmlDocFactura.Load(rutaFichero & nombreFichero & "Firmado.xml")

        ' Only the first ds:SignatureValue element is read. The document has to contain one, or
        ' indexing the list fails.
        Dim identificadorFirma As String = oXmlDocFactura.GetElementsByTagName("ds:SignatureValue")(0).InnerText
        ' The QR text joins the issuer tax id, a millisecond timestamp and the first 13 characters
        ' of the signature value, separated by "?". The signature value must therefore hold at
        ' least 13 characters.
        Dim qrFactura As String = "https://qr.factura.example/?id=" & cifEmisor & "?" & Date.Now.ToString("yyyyMMddHHmmssfff") & "?" & identificadorFirma.Substring(0, 13) & "?"
        ' The helper receives the QR text before the CRC is added. Its result is written to
        ' inforqr for this credit note.
        Dim instruccionSQLString = FuncionesComunes.ObtenerWebQr(qrFactura, identificadorFactura, cveVenta, totalBaseImponible, descOperacion, servidorPruebas)
        Dim enviarFactura As Boolean = True
        ' Only send type "TBAI" turns sending off. "NA", any other value and an empty value all
        ' keep it on.
        If descOperacion.Length > 0 Then
            Select Case descOperacion
                Case "NA"

                Case "TBAI"
                    enviarFactura = False
            End Select
        End If
        ' The CRC8 is taken over the QR text without its checksum and then appended. So the
        ' CodigoBarrasTicketBai column holds the checksummed form, while inforqr was built from
        ' the plain one.
        Dim crcFac As String = ComprobacionQR.CRC8.calculate(qrFactura)
        qrFactura = qrFactura & crcFac
        'Grabacion de Ticket Bai
        Principal.bd.GrabacionBD("update AbonosClientes set inforqr='" & instruccionSQLString & "' where CveAbono=" & numAbono)
        ' Quotes are doubled in the text values because they are embedded in SQL literals. The
        ' date and time are written as separate text columns.
        Dim updateTicketBai = "CodigoBarrasTicketBai='" & qrFactura.Replace("'", "''") & "'"
        updateTicketBai = updateTicketBai & ",ArchivoEnviado='" & identificadorFactura.Replace("'", "''") & "'"
        updateTicketBai = updateTicketBai & ",fechaTBaiTicket='" & Date.Now.ToString("yyyy-MM-dd") & "'"
        ' Substring(0, 100) needs a signature value of at least 100 characters.
        updateTicketBai = updateTicketBai & ",FirmaTBai='" & identificadorFirma.Substring(0, 100) & "'"
        updateTicketBai = updateTicketBai & ",HoraTBaiTicket='" & Date.Now.ToString("HH:mm:ss") & "'"
        Dim condicionAbono As String = "where CveAbono=" & numAbono
        ' This update is limited to the current credit note by its CveAbono.
        Principal.bd.Update_BD_Local("AbonosClientes", updateTicketBai, "", False, condicionAbono, False, "", "", "", -1)

        ' Printing happens after the QR fields are stored and before the document is sent.
        If imprimirTicket Then
            ImprimirTBai()
        End If
        If enviarFactura Then
            Dim recepcion = New RecepcionPV()
            ' The signed document is sent as its full outer XML.
            recepcion.comprobanteXml = oXmlDocFactura.OuterXml
            oXmlDocFactura = Nothing

            Dim comuntarRecepcion As New ComunicacionPV
            comuntarRecepcion.EnvioDatosWR(rutaCert, pwdCertificadoTBai, recepcion, servidorPruebas, descOperacion)
            Dim jsonStringEnviado As String = ""
            jsonStringEnviado = comuntarRecepcion.jsonEnvio
            Dim jsonStringRespuesta As String = ""
            jsonStringRespuesta = comuntarRecepcion.jsonRespuesta

            ' A reply document means the service answered. Without one, the credit note is handled
            ' as pending in the Else branch.
            If Not IsNothing(comuntarRecepcion.xmlRespuesta) Then

                comuntarRecepcion.xmlRespuesta.Save(rutaFichero & nombreFichero & "Respuesta.xml")
                ' Both the CSV and CodigoRespuesta elements must exist, since the first match of
                ' each is read. The CSV value is only read.
                Dim csv As String = comuntarRecepcion.xmlRespuesta.GetElementsByTagName("ns2:CSV")(0).InnerText
                Dim estado = comuntarRecepcion.xmlRespuesta.GetElementsByTagName("ns2:CodigoRespuesta")(0).InnerText
                Dim codRespuesta As String = estado
                Dim desEnvio As String = ""
                desEnvio = "DesEnv='Recibida'"
                desEnvio += ","
                desEnvio = desEnvio & "CodEnv='" & codRespuesta.Replace("'", "''") & "'"
                Dim condicionRespuesta As String = "where CveAbono=" & numAbono
                ' Marks this credit note as received and stores the reply code in CodEnv.
                Principal.bd.Update_BD_Local("AbonosClientes", desEnvio, "", False, condicionRespuesta, False, "", "", "", -1)
                ' These statements have no credit-note filter. Every AbonosClientes row whose
                ' CodEnv is '9999' loses its barcode, file name and TBAI date.
                Principal.bd.GrabacionBD("update AbonosClientes set CodigoBarrasTicketBai = '', ArchivoEnviado='', FechaTBaiTicket=null where CodEnv='9999'")
                Principal.bd.GrabacionBD("update AbonosClientes set CodigoBarrasTicketBai = '', ArchivoEnviado='', FechaTBaiTicket=null where CodEnv='9999'")
                ' A reply code without "202" counts as an error. The reply file is copied into the
                ' Errores folder, and CodEnv gets the code plus the RespuestaErrorSistema text.
                If Not estado.Contains("202") Then
                    Dim rutaCopiaFichero = comuntarRecepcion.xmlRespuesta.GetElementsByTagName("ns2:RespuestaErrorSistema")(0).InnerText
                    If Not IO.Directory.Exists(Application.StartupPath & "\Errores") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Errores")
                    End If
                    My.Computer.FileSystem.CopyFile(rutaFichero & nombreFichero & "Respuesta.xml", Application.StartupPath & "\Errores\" & nombreFichero & "Respuesta.xml", True)
                    desEnvio = "CodEnv='" & codRespuesta.Replace("'", "''") & " " & rutaCopiaFichero.Replace("'", "''") & "'"
                    Principal.bd.Update_BD_Local("AbonosClientes", desEnvio, "", False, condicionRespuesta, False, "", "", "", -1)
                End If
            Else
                ' No reply: the rows already marked '9999' are cleared first. Then every row with
                ' a null CodEnv, this one included, is marked '9999' and 'Pendiente', so its QR
                ' fields stay until a later run clears them.
                Principal.bd.GrabacionBD("update AbonosClientes set CodigoBarrasTicketBai = '', ArchivoEnviado='', FechaTBaiTicket=null where CodEnv='9999'")
                Principal.bd.GrabacionBD("update AbonosClientes set CodEnv='9999', DesEnv='Pendiente' where CodEnv is null")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Requests an access token with usuarioToken and pwdToken. These hold the class defaults
    ''' unless getDatosEmisor has already loaded them from empresa. Errors are shown and then
    ''' rethrown.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim tokenHacienda As New TokenHaciendaPV()
            tokenHacienda.GetTokenHacienda(usuarioToken, pwdToken)
            Return tokenHacienda.accessToken

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the first empresa row into an EmisorPV and into the issuer, certificate, send-type and
    ''' conf fields. With no row it returns Nothing and every field keeps its previous value.
    ''' </summary>
    Private Function getDatosEmisor() As EmisorPV
        Dim emisor As EmisorPV = Nothing
        Dim consulta As String = "select * from empresa"
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then
            emisor = New EmisorPV(IIf(IsDBNull(reader.Item("Nombre")), "", reader.Item("Nombre")),
                               IIf(IsDBNull(reader.Item("strCodPostal")), "", reader.Item("strCodPostal")),
                               IIf(IsDBNull(reader.Item("cifRef")), "", reader.Item("cifRef")),
                               IIf(IsDBNull(reader.Item("strDireccion")), "", reader.Item("strDireccion")),
                               IIf(IsDBNull(reader.Item("strProvincia")), "", reader.Item("strProvincia")),
                               IIf(IsDBNull(reader.Item("TipoEnvio")), "", reader.Item("TipoEnvio")),
                               IIf(IsDBNull(reader.Item("strMunicipio")), "", reader.Item("strMunicipio")),
                               IIf(IsDBNull(reader.Item("strLocalidad")), "", reader.Item("strLocalidad")),
                               IIf(IsDBNull(reader.Item("strTelefono1")), "", reader.Item("strTelefono1")),
                               IIf(IsDBNull(reader.Item("strEmail")), "", reader.Item("strEmail")))
            direccionEmisor = IIf(IsDBNull(reader.Item("strDireccion")), "", reader.Item("strDireccion"))
            cifEmisor = IIf(IsDBNull(reader.Item("cifRef")), "", reader.Item("cifRef"))
            codigoPostalEmisor = IIf(IsDBNull(reader.Item("strCodPostal")), "", reader.Item("strCodPostal"))
            ' The columns cif2Ref and pwdCertificadoTBa feed both the token credentials and,
            ' further down, confAuxiliar and confMantisa.
            usuarioToken = IIf(IsDBNull(reader.Item("cif2Ref")), "", reader.Item("cif2Ref"))
            pwdToken = IIf(IsDBNull(reader.Item("pwdCertificadoTBa")), "", reader.Item("pwdCertificadoTBa"))
            rutaCertificado = IIf(IsDBNull(reader.Item("certificado")), "", reader.Item("certificado"))
            pwdCertificadoTBai = IIf(IsDBNull(reader.Item("pwdCertificado")), "", reader.Item("pwdCertificado"))
            municipioEmisor = IIf(IsDBNull(reader.Item("strMunicipio")), "", reader.Item("strMunicipio"))
            descOperacion = IIf(IsDBNull(reader.Item("TipoEnvio")), "", reader.Item("TipoEnvio"))
            confAuxiliar = IIf(IsDBNull(reader.Item("cif2Ref")), "N", reader.Item("cif2Ref"))
            confMantisa = IIf(IsDBNull(reader.Item("pwdCertificadoTBa")), "0", reader.Item("pwdCertificadoTBa"))
            ' The stored text "true" gives "SI" and any other value gives "NO". confAuxiliar "S"
            ' or "T" then forces "SI": for example, cif2Ref "T" with "false" still ends as "SI".
            If confMantisa = "true" Then
                confMantisa = "SI"
            Else
                confMantisa = "NO"
            End If
            If confAuxiliar = "S" Or confAuxiliar = "T" Then
                confMantisa = "SI"
            End If
        End If
        reader.Close()
        Return emisor

    End Function

    ''' <summary>
    ''' Builds the receiver from the Clientes row of idCliente. Without a row it uses a generic
    ''' final consumer. esFactura records which case applied.
    ''' </summary>
    Private Function getDatosReceptor() As ReceptorPV
        Dim receptor As ReceptorPV = Nothing
        Dim consulta As String = "select * from Clientes where IdCliente = " & idCliente

        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then
            ' tipoIvaReceptor is "N" for a found customer, while the generic consumer below uses
            ' "01".
            cifReceptor = IIf(IsDBNull(reader.Item("strNIF")), "999999999", reader.Item("strNIF"))
            tipoIvaReceptor = "N"
            esFactura = True
            ' An empty NIF falls back to the generic id and makes the document non-invoice, just
            ' as a null NIF would give the generic id.
            If cifReceptor.Length < 1 Then
                cifReceptor = "999999999"
                esFactura = False
            End If
            Dim recargoEquivalencia As Boolean = IIf(IsDBNull(reader.Item("RecargoEquivalencia")), False, reader.Item("RecargoEquivalencia"))

            ' First name and first surname are joined with a space and trimmed when passed on, so
            ' a missing surname leaves no trailing space.
            Dim nombreReceptor As String = IIf(IsDBNull(reader.Item("Nombre")), "", reader.Item("Nombre")) & " " & IIf(IsDBNull(reader.Item("strApellido1")), "", reader.Item("strApellido1"))
            receptor = New ReceptorPV(nombreReceptor.Trim, tipoIvaReceptor, cifReceptor, "ES",
                                      IIf(IsDBNull(reader.Item("CodPostal")), "00000", reader.Item("CodPostal")),
                                      IIf(IsDBNull(reader.Item("Email")), "info@factura.example", reader.Item("Email")),
                                      IIf(IsDBNull(reader.Item("strApellido2")), "", reader.Item("strApellido2")),
                                      IIf(IsDBNull(reader.Item("strPais")), "", reader.Item("strPais")),
                                      recargoEquivalencia, "")
        Else
            esFactura = False
            receptor = New ReceptorPV("CONSUMIDOR FINAL", "01", "999999999", "ES", "00000", "info@factura.example", "", "", False, "")
        End If
        Return receptor
    End Function

    ''' <summary>
    ''' Turns each original sale line into a row of the line table and adds its BaseLinea,
    ''' ImporteLinea and Cantidad_A into the original-sale fields. Signs are negated where the
    ''' credit needs them.
    ''' </summary>
    Private Function obtenerDatosFactura() As DataSet
        Dim tablaFactura As String = "ventalinea"
        If Me.esBoleta Then
            tablaFactura = "ventalineaticket"
        End If

        Dim factura_T As DataSet = New DataSet
        Dim tb = factura_T.Tables.Add("row")
        tb.Columns.Add("NumLinea")
        tb.Columns.Add("TipoProducto")
        tb.Columns.Add("CodTipoArticulo")
        tb.Columns.Add("Unidades")
        tb.Columns.Add("UnidadMedida")
        tb.Columns.Add("Descripcion")
        tb.Columns.Add("Descuento")
        tb.Columns.Add("DescuentoValor")
        tb.Columns.Add("ImpuestoLinea")
        tb.Columns.Add("CausaExencion")
        tb.Columns.Add("ImporteSinDto")
        tb.Columns.Add("NumDecimales")
        tb.Columns.Add("TipoImpositivo")
        tb.Columns.Add("CuotaImpuesto")
        tb.Columns.Add("ImporteTotal")
        tb.Columns.Add("TipoRecargo")

        Dim conta As Integer = 1

        Dim consulta As String = "select * from " & tablaFactura & " where CveVenta = " & cveVenta
        If numModificacionFactura > 0 Then
            consulta = "select * from VentaLinea_M where CveVenta=" & cveVenta & " AND NumModif=" & numModificacionFactura
        End If
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While reader.Read
            ' With True, ObtenerValorImpuesto returns the tax contained in the amount, so
            ' base_imponible holds the tax part of PrecioUd. For example, 12.10 at 21 gives 2.10.
            Dim base_imponible As Double = ObtenerValorImpuesto(True, reader.Item("PrecioUd"), reader.Item("PorcImpuesto"))
            Dim impuestoLinea As Double = ObtenerValorImpuesto(True, reader.Item("ImporteLinea"), reader.Item("PorcImpuesto"))
            Dim Nfila As DataRow = tb.NewRow
            Nfila.Item("NumLinea") = conta
            Nfila.Item("TipoProducto") = ObtenerTipoProducto(reader.Item("cveTipoArticulo"))
            Nfila.Item("CodTipoArticulo") = reader.Item("cveTipoArticulo")
            Nfila.Item("Unidades") = FormatNumber(reader.Item("Cantidad"), 8)
            Nfila.Item("UnidadMedida") = "UDS"
            Nfila.Item("Descripcion") = reader.Item("descArticulo")
            ' Price minus its contained tax, negated: 12.10 at 21 gives -10.00.
            Nfila.Item("Descuento") = FormatNumber((reader.Item("PrecioUd") - base_imponible) * -1, 8)
            Nfila.Item("DescuentoValor") = FormatNumber((reader.Item("PrecioUd") * reader.Item("Cantidad") - reader.Item("ImporteLinea")) * -1, 8)
            ' ImporteLinea minus its contained tax is the net line amount. For example, 121 at 21
            ' gives 100.
            Nfila.Item("ImpuestoLinea") = FormatNumber(reader.Item("ImporteLinea") - impuestoLinea, 8)
            Nfila.Item("CausaExencion") = "E1"
            Nfila.Item("ImporteSinDto") = reader.Item("PrecioUd") * reader.Item("Cantidad") - reader.Item("DtoLinea")
            Nfila.Item("NumDecimales") = 2
            Nfila.Item("TipoImpositivo") = reader.Item("PorcImpuesto")
            ' The line tax Cantidad_A is written negated with two decimals.
            Nfila.Item("CuotaImpuesto") = FormatNumber(reader.Item("Cantidad_A") * -1, 2)
            ' With tax included, the total is price times quantity. Otherwise the line tax
            ' Cantidad_A is added to it.
            Nfila.Item("ImporteTotal") = IIf(ImpuestoIncluido, reader.Item("PrecioUd") * reader.Item("Cantidad"), reader.Item("PrecioUd") * reader.Item("Cantidad") + reader.Item("Cantidad_A"))
            Dim tipoImpuesto As Double
            ' EsServicio "SI" selects the services bases, and a positive Sujeta selects the
            ' subject one. BaseLinea is added to the matching one of the four fields.
            If reader.Item("EsServicio") = "SI" Then
                If reader.Item("Sujeta") > 0 Then
                    baseServiciosSujeta += reader.Item("BaseLinea")
                Else
                    baseServiciosNoSujeta += reader.Item("BaseLinea")
                End If
            Else
                If reader.Item("Sujeta") > 0 Then
                    baseBienesSujeta += reader.Item("BaseLinea")
                Else
                    baseBienesNoSujeta += reader.Item("BaseLinea")
                End If
            End If
            tipoImpuesto = reader.Item("PorcImpuesto")
            ' Rate 12 maps to recargo type 2, rate 14 to type 3, and every other rate to 0.
            Select Case tipoImpuesto
                Case 12
                    Nfila.Item("TipoRecargo") = 2
                Case 14
                    Nfila.Item("TipoRecargo") = 3
                Case Else
                    Nfila.Item("TipoRecargo") = 0
            End Select
            totalImporteLineas += reader.Item("ImporteLinea")
            totalImpuesto += reader.Item("Cantidad_A")
            tb.Rows.Add(Nfila)
            conta += 1
        End While
        reader.Close()

        totalBaseSujeta = baseServiciosSujeta + baseBienesSujeta
        totalBaseNoSujeta = baseBienesNoSujeta + baseServiciosNoSujeta
        totalBaseImponible = totalBaseSujeta + totalBaseNoSujeta
        ' Example: bases of 100, line amounts of 121 and tax of 21 give diferenciaBase -21 and
        ' totalFactura 121.
        diferenciaBase = totalBaseImponible - totalImporteLineas
        totalFactura = totalBaseImponible + totalImpuesto
        Return factura_T
    End Function

    ''' <summary>
    ''' Groups the sale lines by tax rate, with the summed Cantidad_V as the base and the summed
    ''' Cantidad_A as the cuota. It returns one row per rate.
    ''' </summary>
    Private Function ObtenerDatosImpuestosFactura() As DataSet
        Dim tablaFactura As String = "ventalinea"
        Dim tablaCabecera As String = "V01VC0"
        Dim sufijoImpuestos As String = "impuestos"
        If Me.esBoleta Then
            tablaFactura = "ventalineaticket"
            tablaCabecera = "V21VC0"
        End If

        Dim factura_impuestos As DataSet = New DataSet
        Dim tb = factura_impuestos.Tables.Add("Impuestos")
        tb.Columns.Add("Porcentaje")
        tb.Columns.Add("Base")
        tb.Columns.Add("Cuota")

        Dim conta As Integer = 1
        Dim consulta As String = "select * from " & tablaFactura & " where CveVenta = " & cveVenta
        ' The inner join with the header table keeps only lines whose sale has a header row.
        consulta = "select " & tablaFactura & ".PorcImpuesto AS Porc, sum(" & tablaFactura & ".Cantidad_V) AS Cantidad_V, sum(" & tablaFactura &
            ".Cantidad_A) AS CuotaImp from " & tablaCabecera & " inner join " & tablaFactura & " on " & tablaCabecera &
            ".CveVenta = " & tablaFactura & ".CveVenta where " & tablaFactura & ".CveVenta = " & cveVenta & " group by " & tablaFactura & ".PorcImpuesto"
        ' For a modification the snapshot tables are joined on both NumModif and CveVenta and
        ' filtered to that modification.
        If numModificacionFactura > 0 Then
            tablaFactura = "VentaLinea_M"
            tablaCabecera = "VentaCabecera_M"
            consulta = "select " & tablaFactura & ".PorcImpuesto AS Porc, sum(" & tablaFactura & ".Cantidad_V) AS Cantidad_V, sum(" & tablaFactura &
                ".Cantidad_A) AS CuotaImp from " & tablaCabecera & " inner join " & tablaFactura & " on " & tablaFactura & ".NumModif=" & tablaCabecera & ".NumModif and " & tablaCabecera & ".CveVenta = " &
                tablaFactura & ".CveVenta where " & tablaFactura & ".CveVenta = " & cveVenta & " and " & tablaFactura & ".NumModif=" &
                numModificacionFactura & " group by " & tablaFactura & ".PorcImpuesto"
        End If
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While reader.Read
            Dim Nfila As DataRow = tb.NewRow
            Dim cuotaimp As Double = reader.Item("CuotaImp")
            Dim base_imponible As Double = reader.Item("Cantidad_V")
            Nfila.Item("Porcentaje") = reader.Item("Porc")
            ' FormatNumber stores the values as text in the current regional format.
            ' ObtenerImpuestosAbono converts them back by implicit conversion.
            Nfila.Item("Base") = FormatNumber(base_imponible, 2)
            Nfila.Item("Cuota") = FormatNumber(cuotaimp, 2)
            tb.Rows.Add(Nfila)
            conta += 1
        End While
        reader.Close()
        Return factura_impuestos
    End Function

    ''' <summary>
    ''' Returns descTipoProducto of the product type, truncated to two characters. "0345" gives
    ''' "03", and a missing row or a null value gives "01".
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim descTipoProducto As String = "01"
        Dim consulta As String = "select * from TiposProductos where id =" & cod
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then
            descTipoProducto = IIf(IsDBNull(reader.Item("descTipoProducto")), "01", reader.Item("descTipoProducto"))
        End If
        reader.Close()
        If descTipoProducto.Length > 2 Then
            descTipoProducto = descTipoProducto.Substring(0, 2)
        End If
        Return descTipoProducto
    End Function

    ''' <summary>
    ''' Returns the txt3 column of the product type, truncated to two characters. A missing row or a
    ''' null value gives "N".
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim codImp As String = "N"
        Dim consulta As String = "select * from TiposProductos where id =" & cod
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then
            codImp = IIf(IsDBNull(reader.Item("txt3")), "N", reader.Item("txt3"))
        End If
        reader.Close()
        If codImp.Length > 2 Then
            codImp = codImp.Substring(0, 2)
        End If
        Return codImp
    End Function

    ''' <summary>
    ''' Builds the line table in two blocks: first the sale lines with positive amounts, then the
    ''' credit lines from AbonosClientesLineas. Only the second block adds into the Rect fields and
    ''' sets their totals.
    ''' </summary>
    Private Function ObtenerDatosDesglose() As DataSet
        Dim tablaFactura As String = "AbonosClientesLineas"
        Dim factura_detallado As DataSet = New DataSet
        Dim tb = factura_detallado.Tables.Add("row")
        tb.Columns.Add("NumLinea")
        tb.Columns.Add("TipoProducto")
        tb.Columns.Add("CodTipoArticulo")
        tb.Columns.Add("Unidades")
        tb.Columns.Add("UnidadMedida")
        tb.Columns.Add("Descripcion")
        tb.Columns.Add("Descuento")
        tb.Columns.Add("DescuentoValor")
        tb.Columns.Add("ImpuestoLinea")
        tb.Columns.Add("CausaExencion")
        tb.Columns.Add("ImporteSinDto")
        tb.Columns.Add("NumDecimales")
        tb.Columns.Add("TipoImpositivo")
        tb.Columns.Add("CuotaImpuesto")
        tb.Columns.Add("ImporteTotal")
        tb.Columns.Add("TipoRecargo")
        tablaFactura = "ventalinea"
        If esBoleta Then
            tablaFactura = "ventalineaticket"
        End If
        Dim conta As Integer = 1
        Dim consulta As String = "select * from " & tablaFactura & " where CveVenta = " & cveVenta
        If numModificacionFactura > 0 Then
            consulta = "select * from VentaLinea_M where CveVenta=" & cveVenta & " AND NumModif=" & numModificacionFactura
        End If
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While reader.Read()
            Dim base_imponible As Double = ObtenerValorImpuesto(True, reader.Item("PrecioUd"), reader.Item("PorcImpuesto"))
            Dim impuestoLinea As Double = ObtenerValorImpuesto(True, reader.Item("ImporteLinea"), reader.Item("PorcImpuesto"))
            Dim Nfila As DataRow = tb.NewRow()
            Nfila.Item("NumLinea") = conta
            Nfila.Item("TipoProducto") = ObtenerTipoProducto(reader.Item("cveTipoArticulo"))
            Nfila.Item("CodTipoArticulo") = reader.Item("cveTipoArticulo")
            ' Quantities are written as absolute values in this block. The discount and tax
            ' columns below keep their stored sign.
            Nfila.Item("Unidades") = FormatNumber(Math.Abs(reader.Item("Cantidad")), 8)
            Nfila.Item("UnidadMedida") = "UDS"
            Nfila.Item("Descripcion") = reader.Item("descArticulo")
            Nfila.Item("Descuento") = FormatNumber(reader.Item("PrecioUd") - base_imponible, 8)
            Nfila.Item("DescuentoValor") = FormatNumber(reader.Item("PrecioUd") * reader.Item("Cantidad") - reader.Item("ImporteLinea"), 8)
            Nfila.Item("ImpuestoLinea") = FormatNumber(reader.Item("ImporteLinea") - impuestoLinea, 8)
            Nfila.Item("CausaExencion") = "E1"
            Nfila.Item("ImporteSinDto") = reader.Item("PrecioUd") * reader.Item("Cantidad") - reader.Item("DtoLinea")
            Nfila.Item("NumDecimales") = 2
            Nfila.Item("TipoImpositivo") = reader.Item("PorcImpuesto")
            Nfila.Item("CuotaImpuesto") = FormatNumber(reader.Item("Cantidad_A"), 2)
            Nfila.Item("ImporteTotal") = IIf(ImpuestoIncluido, reader.Item("PrecioUd") * reader.Item("Cantidad"), reader.Item("PrecioUd") * reader.Item("Cantidad") + reader.Item("Cantidad_A"))
            Dim tipoImpuesto As Double = reader.Item("PorcImpuesto")
            Select Case tipoImpuesto
                Case 12
                    Nfila.Item("TipoRecargo") = 2
                Case 14
                    Nfila.Item("TipoRecargo") = 3
                Case Else
                    Nfila.Item("TipoRecargo") = 0
            End Select
            tb.Rows.Add(Nfila)
            conta += 1
        End While
        reader.Close()

        ' Second block: the lines of this credit note, found by NumAbono.
        tablaFactura = "AbonosClientesLineas"
        ' Line numbers restart at 1, so the two blocks share the same NumLinea values.
        conta = 1
        consulta = "select * from " & tablaFactura & " where NumAbono = " & numAbono
        reader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While reader.Read()
            Dim base_imponible As Double = ObtenerValorImpuesto(True, reader.Item("PrecioUd"), reader.Item("PorcImpuesto"))
            Dim impuestoLinea As Double = ObtenerValorImpuesto(True, reader.Item("ImporteLinea"), reader.Item("PorcImpuesto"))
            Dim Nfila As DataRow = tb.NewRow()
            Nfila.Item("NumLinea") = conta
            Nfila.Item("TipoProducto") = ObtenerTipoProducto(reader.Item("cveTipoArticulo"))
            Nfila.Item("CodTipoArticulo") = reader.Item("cveTipoArticulo")
            Nfila.Item("Unidades") = FormatNumber(reader.Item("Cantidad"), 8)
            Nfila.Item("UnidadMedida") = "UDS"
            Nfila.Item("Descripcion") = reader.Item("descArticulo")
            Nfila.Item("Descuento") = FormatNumber(reader.Item("PrecioUd") - base_imponible, 8)
            Nfila.Item("DescuentoValor") = FormatNumber(reader.Item("BaseLinea"), 2)
            ' The net amount is rounded to two decimals as text, converted back and negated.
            ' ImporteLinea 121 at 21 gives -100.
            Nfila.Item("ImpuestoLinea") = CDbl(FormatNumber(reader.Item("ImporteLinea") - impuestoLinea, 2)) * -1
            Nfila.Item("CausaExencion") = "E1"
            Nfila.Item("ImporteSinDto") = reader.Item("PrecioUd") * reader.Item("Cantidad") - reader.Item("DtoLinea")
            Nfila.Item("NumDecimales") = 2
            Nfila.Item("TipoImpositivo") = reader.Item("PorcImpuesto")
            Nfila.Item("CuotaImpuesto") = FormatNumber(reader.Item("Cantidad_A"), 2)
            Nfila.Item("ImporteTotal") = IIf(ImpuestoIncluido, reader.Item("PrecioUd") * reader.Item("Cantidad"), reader.Item("PrecioUd") * reader.Item("Cantidad") + reader.Item("Cantidad_A"))
            Dim tipoImpuesto As Double
            ' Same services or goods and subject classification as in obtenerDatosFactura, but the
            ' amounts go into the Rect fields.
            If reader.Item("EsServicio") = "SI" Then
                If reader.Item("Sujeta") > 0 Then
                    baseServiciosSujetaRect += reader.Item("BaseLinea")
                Else
                    baseServiciosNoSujetaRect += reader.Item("BaseLinea")
                End If
            Else
                If reader.Item("Sujeta") > 0 Then
                    baseBienesSujetaRect += reader.Item("BaseLinea")
                Else
                    baseBienesNoSujetaRect += reader.Item("BaseLinea")
                End If
            End If
            tipoImpuesto = reader.Item("PorcImpuesto")
            Select Case tipoImpuesto
                Case 12
                    Nfila.Item("TipoRecargo") = 2
                Case 14
                    Nfila.Item("TipoRecargo") = 3
                Case Else
                    Nfila.Item("TipoRecargo") = 0
            End Select
            totalImporteLineasRect += reader.Item("ImporteLinea")
            totalImpuestoRect += reader.Item("Cantidad_A")
            tb.Rows.Add(Nfila)
            conta += 1
        End While
        reader.Close()

        ' The credit totals: diferenciaBaseRect equals the rectifying base, and totalFacturaRect
        ' adds the credit tax to it.
        totalBaseSujetaRect = baseServiciosSujetaRect + baseBienesSujetaRect
        totalBaseNoSujetaRect = baseBienesNoSujetaRect + baseServiciosNoSujetaRect
        totalBaseImponibleRect = totalBaseSujetaRect + totalBaseNoSujetaRect
        diferenciaBaseRect = totalBaseImponibleRect
        totalFacturaRect = diferenciaBaseRect + totalImpuestoRect
        Return factura_detallado
    End Function

    ''' <summary>
    ''' Groups the AbonosLineas rows of the sale by rate and writes absolute sums. For example,
    ''' bases of -60.50 and a cuota of -10.50 become 60.50 and 10.50.
    ''' </summary>
    Private Function ObtenerDatosImpuestosFacturaRectificativa() As DataSet
        Dim tablaAbono As String = "AbonosLineas"
        Dim sufijoImpuestos As String = "imp"

        Dim factura_impuestos_rect As DataSet = New DataSet
        Dim tb = factura_impuestos_rect.Tables.Add("Impuestos")
        tb.Columns.Add("Porcentaje")
        tb.Columns.Add("Base")
        tb.Columns.Add("Cuota")

        Dim conta As Integer = 1
        Dim consulta As String = ""
        ' This reads AbonosLineas filtered by CveVenta, a different table from the
        ' AbonosClientesLineas rows read by NumAbono in ObtenerDatosDesglose.
        consulta = "select " & tablaAbono & ".PorcImpuesto AS Porc, sum(" & tablaAbono & ".Cantidad_V) AS Cantidad_V, sum(" & tablaAbono &
            ".Cantidad_A) AS CuotaImp from " & tablaAbono & " where " & tablaAbono & ".CveVenta = " & cveVenta & " group by " & tablaAbono & ".PorcImpuesto"
        Dim reader As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While reader.Read
            Dim Nfila As DataRow = tb.NewRow
            Dim cuotaimp As Double = Math.Abs(reader.Item("CuotaImp"))
            Dim base_imponible As Double = Math.Abs(reader.Item("Cantidad_V"))
            Nfila.Item("Porcentaje") = reader.Item("Porc")
            Nfila.Item("Base") = FormatNumber(base_imponible, 2)
            Nfila.Item("Cuota") = FormatNumber(cuotaimp, 2)
            tb.Rows.Add(Nfila)
            conta += 1
        End While
        reader.Close()
        Return factura_impuestos_rect
    End Function

    ''' <summary>
    ''' Every original rate row is compared with every rectifying rate row. A matching rate gives a
    ''' net row, and an original row with no match is copied once on its own. With no rectifying
    ''' rows the original rows are copied. Example
    ''' with tax included: original Base 121 at 21 and rectifying Base 60.50 give a net base of
    ''' 60.50, a cuota of 60.50 - 60.50/1.21 = 10.50, and a written Base of 50.00.
    ''' </summary>
    Private Function ObtenerImpuestosAbono(factura_impuestos As DataSet, rect_impuestos As DataSet) As DataSet
        Dim impuestos_abono As DataSet = New DataSet
        Dim tb = impuestos_abono.Tables.Add("Impuestos")
        tb.Columns.Add("Porcentaje")
        tb.Columns.Add("Base")
        tb.Columns.Add("Cuota")
        For Each filaFactura As DataRow In factura_impuestos.Tables("Impuestos").Rows
            Dim coincide As Boolean = False
            For Each filaRect As DataRow In rect_impuestos.Tables("Impuestos").Rows
                ' Columns added without a type hold text, so two rates match only when their
                ' formatted strings are equal.
                If filaFactura.Item("Porcentaje") = filaRect.Item("Porcentaje") Then
                    coincide = True
                    Dim Nfila As DataRow = tb.NewRow
                    Nfila.Item("Porcentaje") = filaFactura.Item("Porcentaje")
                    Dim baseRect As Double = filaRect.Item("Base")
                    Dim baseNeta As Double = filaFactura.Item("Base") - Math.Abs(baseRect)
                    ' The rectifying base is already absolute, so the cuota is computed on the
                    ' same net difference as baseNeta.
                    Dim cuotaimp As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaFactura.Item("Base") - baseRect, filaFactura.Item("Porcentaje"))
                    Nfila.Item("Cuota") = FormatNumber(cuotaimp, 2)
                    Nfila.Item("Base") = FormatNumber(baseNeta - cuotaimp, 2)
                    tb.Rows.Add(Nfila)
                End If
            Next
            ' A rate with no rectifying row keeps its whole base. With tax excluded, Base 100 at
            ' 21 gives a cuota of 21 and a written Base of 79.
            If Not coincide Then
                Dim Nfila As DataRow = tb.NewRow
                Nfila.Item("Porcentaje") = filaFactura.Item("Porcentaje")
                Dim baseFactura As Double = filaFactura.Item("Base")
                baseFactura = Math.Abs(baseFactura)
                Dim cuotaimp As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaFactura.Item("Base"), filaFactura.Item("Porcentaje"))
                Nfila.Item("Cuota") = FormatNumber(cuotaimp, 2)
                Nfila.Item("Base") = FormatNumber(baseFactura - cuotaimp, 2)
                tb.Rows.Add(Nfila)
            End If
        Next
        Return impuestos_abono
    End Function

    ''' <summary>
    ''' With tax included, returns the tax contained in the amount: 121 at 21 gives 121 - 100 = 21.
    ''' Otherwise returns the tax added on top: 100 at 21 gives 21. A zero rate gives 0 in both
    ''' modes.
    ''' </summary>
    Public Function ObtenerValorImpuesto(esImpuestoIncluido As Boolean, base As Double, tipoImpuesto As Double) As Double
        Dim valorImpuesto As Double = 0
        If esImpuestoIncluido Then
            valorImpuesto = base - base / (1 + tipoImpuesto / 100)
        Else
            valorImpuesto = base * (tipoImpuesto / 100)
        End If
        Return valorImpuesto
    End Function

End Class
