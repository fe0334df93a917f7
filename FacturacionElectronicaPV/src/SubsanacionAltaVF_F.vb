' Loads one sale, either an invoice or a ticket depending on esBoleta, from the local database and
' sends it again to the remote service, then records the reply. The constructors store the
' connection on Principal and call DatosFactura, which fills header fields such as the customer
' key, the tax-included flag and the surcharge amount. Enviar routes to CrearFactura or
' CrearTicket. Each of these first calls obtenerDatosEmisor, which sets claveTBAI and the
' credentials, then builds the receptor, the line dataset (adding into the decimal total fields)
' and the totals dataset, and hands everything to an XML builder. Only when a file named after
' claveTBAI exists does Procesa save the XML, send it through ComunicacionPV and write the
' returned status back with Update_BD_Local.
Imports System.Xml
Imports FacturaElectronicaPV
Imports ThoughtWorks.QRCode.Codec
Imports ComprobacionQR
Public Class SubsanacionAltaVF_F

    ''' <summary>
    ''' Sale number as text. It is concatenated into the header, line and status queries, copied
    ''' into serieFactura before sending, and converted with CLng when printing. The second
    ''' constructor assigns a Long to it.
    ''' </summary>
    Dim numFactura As String

    ''' <summary>
    ''' Starts from a resource value, but CrearFactura and CrearTicket overwrite it with numFactura
    ''' before Procesa uses it as the base of the saved file names.
    ''' </summary>
    Dim serieFactura As String = My.Resources.Resource.AltaTBAI9

    Dim CodigoQR As String

    Dim NumSerieFactura As String = My.Resources.Resource.AltaTBAI10

    ''' <summary>
    ''' The resource defaults for KeyClient and SecretCli are replaced with the company row's values
    ''' (or empty text) once obtenerDatosEmisor finds a row. getToken passes whatever they hold at
    ''' that moment.
    ''' </summary>
    Dim KeyClient As String = My.Resources.Resource.AltaTBAI11

    Dim SecretCli As String = My.Resources.Resource.AltaTBAI12

    ''' <summary>
    ''' Filled from the company row in obtenerDatosEmisor and passed unchanged to ReenvioDatosWR in
    ''' Procesa.
    ''' </summary>
    Dim FacturaClienteConID As String

    ''' <summary>
    ''' Filled from the company row in obtenerDatosEmisor. It is appended to the startup path to
    ''' name a file, and whether that file exists decides if the document is processed or only the
    ''' fallback writes and message run.
    ''' </summary>
    Dim claveTBAI As String

    ''' <summary>
    ''' When the company row gives a non-empty value, it is appended to FechaFacturaExpedida after a
    ''' separator resource.
    ''' </summary>
    Dim impRetencion As String = ""

    ''' <summary>
    ''' Running sums filled by obtenerLineasFactura with +=, and nothing shown resets them. A second
    ''' Enviar on the same instance therefore adds onto the sums from the first.
    ''' ImporteTotalFactura_NUM is also raised by RecargoEquivalencia in CrearFactura and
    ''' CrearTicket.
    ''' </summary>
    Dim BaseSujetaConIva_NUM, BaseSujetaSinIva_NUM, BaseNoSujetaConIva_NUM, BaseNoSujetaSinIva_NUM, TotalConIva_NUM, TotalSinIva_NUM,
        ImporteTotalFactura_NUM, ImporteImpuesto_NUM, BaseImponible_NUM, TotalRecargoEquivalencia_NUM, BaseMasRecargo_NUM As Decimal

    ''' <summary>
    ''' Read from the header in DatosFactura, where any non-zero value gives True. It decides
    ''' whether line prices are split into base and tax or taken as net, and whether the surcharge
    ''' column is added into the base buckets.
    ''' </summary>
    Public ImpuestoIncluido As Boolean

    '****************************** FACTURA DE SIMPLIFICADA ******************************
    Dim fechaFactura As Date

    ''' <summary>
    ''' Rebuilt from the current time each time CrearFactura or CrearTicket runs, not from the
    ''' sale's own date, and extended with impRetencion when that is set.
    ''' </summary>
    Dim FechaFacturaExpedida As String = My.Resources.Resource.AltaTBAI13

    Dim fechaVencimiento1 As String = My.Resources.Resource.AltaTBAI14

    Dim NombreProductos As String = My.Resources.Resource.AltaTBAI14

    Dim DescripProductos As String = ""

    Dim importeTotal As String = My.Resources.Resource.AltaTBAI15

    Dim nifEmisor As String = My.Resources.Resource.AltaTBAI15

    Dim NumNif As String = My.Resources.Resource.AltaTBAI16

    Dim NumIdVer As String

    ''' <summary>
    ''' Taken from the header in DatosFactura (0 when null) and used as the key of the customer
    ''' query in obtenerDatosReceptor.
    ''' </summary>
    Dim numFac_Consecutivo As Integer

    Dim cpPais As String = My.Resources.Resource.AltaTBAI17

    Dim tipoIdentificacion As String

    ''' <summary>
    ''' Created by both constructors. Procesa saves the outgoing XML and the response under this
    ''' directory.
    ''' </summary>
    Dim path_ficheros_CPE As String = System.Windows.Forms.Application.StartupPath + My.Resources.Resource.AltaTBAI18

    ''' <summary>
    ''' Selects the header and line tables, the 1 or 2 code appended to status queries, the
    ''' file-name suffix in Procesa, and CrearTicket instead of CrearFactura.
    ''' </summary>
    Dim esBoleta As Boolean = False

    'IMPRIMIR TICKET
    Dim impresora As String
    ''' <summary>
    ''' The printing fields below are set only by the second constructor and read only by
    ''' ImprimirTBai.
    ''' </summary>
    Dim numCaracteres As Integer
    Dim mensajeTicket As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim numDecimales As Integer = 2
    Dim iderminal As String
    Dim imprimirTicket As Boolean = False
    Dim numCopias As Integer = 1

    ''' <summary>
    ''' Set by obtenerDatosReceptor: True only when the customer row has a non-empty country value.
    ''' </summary>
    Dim TienePasaporte As Boolean = False
    ''' <summary>
    ''' Stays -1 here and is passed only to the surcharge invoice builder.
    ''' </summary>
    Dim numFacturaReferencia As Long = -1
    Dim referenciaExterna As String = ""
    Dim descripReferenciaExterna As String = ""
    Dim ObservacionesDatosAdicionales As String = ""

    Dim bd_tabla As String = My.Resources.Resource.AltaTBAI19

    ''' <summary>
    ''' Surcharge amount from the header (0 when null). A value above zero adds it to the invoice
    ''' total, chooses FacturaElectronicaPV_RE in CrearFactura, and turns on the per-line and
    ''' per-total surcharge calculation.
    ''' </summary>
    Dim RecargoEquivalencia As Double = 0

    ''' <summary>
    ''' Defaults to a resource, is replaced by the header value in DatosFactura, and is passed to
    ''' ObtenerVersion to produce numFacturaCli.
    ''' </summary>
    Dim versionPrograma As String = My.Resources.Resource.AltaTBAI15
    Dim numFacturaCli As String = ""

    ''' <summary>
    ''' Set to True only when Procesa sees the communication error flag, so a caller can check it
    ''' after Enviar. A missing response XML leaves it False.
    ''' </summary>
    Public ErrorServidor As Boolean = False
    Dim ServidorPruebas As Boolean = False

    Dim ComprobacionLicencia As String = ""

    ''' <summary>
    ''' Filled by DatosFactura from the status query and passed to FacturaReenvioAlta together with
    ''' accionFactura from the first constructor.
    ''' </summary>
    Dim idFacturaExterno As String = ""
    Dim accionFactura As String = ""
    Dim tipoClienteTBai As String = My.Resources.Resource.AltaTBAI14
    Dim tipoEntornoTBai As String = My.Resources.Resource.AltaTBAI20

    ''' <summary>
    ''' Used when resending a known sale number with an action code. The connection must be placed
    ''' on Principal first, because obtenerNombreBD and DatosFactura query the database right after
    ''' it.
    ''' </summary>
    Sub New(ByVal _bd As ConexionNet, ByVal numero As String, ByVal _esboleta As Boolean, ByVal _accion As String)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        numFactura = numero
        esBoleta = _esboleta
        accionFactura = _accion


        ' The upper-cased database name stored in tipo_programa is what CrearFactura and
        ' CrearTicket later pass to the licence lookup.
        tipo_programa = obtenerNombreBD()
        ServidorPruebas = ComunicacionProsegur.FuncionesComunes.ServidorPruebas(bd)

        ' CreateDirectory does nothing when the folder is already there, so running this on every
        ' construction is harmless.
        If Not System.IO.File.Exists(Application.StartupPath + My.Resources.Resource.AltaTBAI21) Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + My.Resources.Resource.AltaTBAI21)
        End If

        If Not System.IO.File.Exists(path_ficheros_CPE) Then
            My.Computer.FileSystem.CreateDirectory(path_ficheros_CPE)
        End If

        ' Must run here, because the customer key, the tax-included flag, the surcharge, the sale
        ' date and the external id it loads are read by every later step.
        DatosFactura()

    End Sub

    ''' <summary>
    ''' Used at the point of sale: it also stores the printer settings and copy count that
    ''' ImprimirTBai needs. numVenta is converted to text when it is stored in numFactura.
    ''' </summary>
    Sub New(ByVal _bd As ConexionNet, ByVal _impresora As String, ByVal _numCaracteres As Integer, ByVal numVenta As Long, ByVal _entrega As String, ByVal _cambio As String,
            ByVal _secuenciaCorte As String, ByVal _puerto As String, ByVal _numDecimales As Integer, ByVal _iderminal As String, Optional ByVal boleta As Boolean = False, Optional ByVal _nroCopias As Integer = 1, Optional ByVal _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        numFactura = numVenta
        esBoleta = boleta
        impresora = _impresora
        numCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimales = _numDecimales
        iderminal = _iderminal
        numCopias = _nroCopias
        imprimirTicket = _imprimir

        tipo_programa = obtenerNombreBD()
        ServidorPruebas = ComunicacionProsegur.FuncionesComunes.ServidorPruebas(bd)

        If Not System.IO.File.Exists(Application.StartupPath + My.Resources.Resource.AltaTBAI21) Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + My.Resources.Resource.AltaTBAI21)
        End If

        If Not System.IO.File.Exists(path_ficheros_CPE) Then
            My.Computer.FileSystem.CreateDirectory(path_ficheros_CPE)
        End If

        DatosFactura()

    End Sub

    ''' <summary>
    ''' Takes the file name of the data source and keeps the part before the first separator
    ''' resource. For example, a name made of two parts joined by that separator yields the first
    ''' part. When the lower-cased connection string contains either marker resource, it uses
    ''' con.Database instead. The result is returned in upper case.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim bd As String = ""
        bd = Split(System.IO.Path.GetFileName(con.DataSource), My.Resources.Resource.AltaTBAI22)(0)
        If LCase(con.ConnectionString).Contains(My.Resources.Resource.AltaTBAI23) Or LCase(con.ConnectionString).Contains(My.Resources.Resource.AltaTBAI24) Then
            bd = con.Database
        End If

        Return UCase(bd)
    End Function


    ''' <summary>
    ''' Reads the header row for the sale and then the status row that holds the external id. Fields
    ''' are left at their defaults when a query returns no row.
    ''' </summary>
    Sub DatosFactura()

        Dim cabecera = My.Resources.Resource.AltaTBAI25
        If esBoleta = True Then cabecera = My.Resources.Resource.AltaTBAI26


        Dim impuesto As Double = 0

        'Cabecera
        Dim consultaSQL As String = My.Resources.Resource.AltaTBAI27 + cabecera + My.Resources.Resource.AltaTBAI28 + numFactura
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consultaSQL)
        If dt.Read = True Then
            ' A null sale date falls back to the current time. If there is no header row at all,
            ' fechaFactura keeps the default Date value.
            fechaFactura = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI29)) = True,
                                    Date.Now, dt(My.Resources.Resource.AltaTBAI29))
            numFac_Consecutivo = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI30)) = True, 0,
                             dt(My.Resources.Resource.AltaTBAI30))
            ' Any non-zero header value means prices already include tax.
            ImpuestoIncluido = IIf(dt(My.Resources.Resource.AltaTBAI31) = 0, False, True)

            impuesto = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI32)) = True, 0, dt(My.Resources.Resource.AltaTBAI32))

            RecargoEquivalencia = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI33)) = True, 0, dt(My.Resources.Resource.AltaTBAI33))


            versionPrograma = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI34)) = True, My.Resources.Resource.AltaTBAI15, dt(My.Resources.Resource.AltaTBAI34))
        End If
        dt.Close()

        ' Uses code 1 for an invoice and 2 for a ticket. The same convention appears in
        ' obtenerUltimaFactura and in the status update in Procesa. With no row or a null value,
        ' idFacturaExterno stays empty.
        consultaSQL = My.Resources.Resource.AltaTBAI35 + numFactura + My.Resources.Resource.AltaTBAI36 & IIf(esBoleta = False, 1, 2)
        dt = bd.ConsultaBD_DataTableReader(consultaSQL)
        If dt.Read Then
            idFacturaExterno = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI37)) = True, "", dt(My.Resources.Resource.AltaTBAI37))
        End If
        dt.Close()
    End Sub

    ''' <summary>
    ''' Reads one value from a counter table and returns one less than it. A stored 15 returns 14,
    ''' and when no row comes back the default 1 becomes 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim num_tabla As Long = 1

        Dim tabla As String = My.Resources.Resource.AltaTBAI38
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(My.Resources.Resource.AltaTBAI39 + tabla + My.Resources.Resource.AltaTBAI40)
        If dt.Read = True Then
            num_tabla = dt(My.Resources.Resource.AltaTBAI41)
        End If
        dt.Close()

        num_tabla -= 1

        Return num_tabla
    End Function


    ''' <summary>
    ''' Returns -1 when the status query finds no row or the column is null; otherwise it returns
    ''' the stored value for this sale and document type.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim resultado As Long = -1
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(My.Resources.Resource.AltaTBAI42 + numFactura + My.Resources.Resource.AltaTBAI36 & IIf(esBoleta = False, 1, 2))

        If dt.Read Then
            resultado = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI43)) = True, -1, dt(My.Resources.Resource.AltaTBAI43))
        End If
        dt.Close()

        Return resultado
    End Function


    ''' <summary>
    ''' The dispatch uses only esBoleta: invoices go to CrearFactura and tickets to CrearTicket.
    ''' </summary>
    Public Sub Enviar()
        If esBoleta = False Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub


    ''' <summary>
    ''' The order matters. obtenerDatosEmisor sets claveTBAI, impRetencion and ComprobacionLicencia,
    ''' which are used below, and obtenerLineasFactura must fill the total fields before they are
    ''' read. No exception handler is present here, unlike CrearTicket.
    ''' </summary>
    Public Sub CrearFactura()
        Dim EmisorRE As EmisorPV = obtenerDatosEmisor()

        Dim ReceptorRE As ReceptorPV = obtenerDatosReceptor()


        Dim FacturasDS As DataSet = obtenerLineasFactura()

        Dim TotalesFacDS As DataSet = ObtenerTotales()

        ' The line totals are already summed at this point, so the header surcharge is added on
        ' top. Lines totalling 121.00 with a surcharge of 5.20 give 126.20.
        If (RecargoEquivalencia > 0) Then
            ImporteTotalFactura_NUM += RecargoEquivalencia
        End If

        FechaFacturaExpedida = My.Resources.Resource.AltaTBAI44 + Date.Now.ToString(My.Resources.Resource.AltaTBAI45) + My.Resources.Resource.AltaTBAI46

        If impRetencion.Length > 0 Then
            FechaFacturaExpedida += My.Resources.Resource.AltaTBAI47 + impRetencion
        End If

        ' From here on the sale number is the series text that Procesa uses in its file names.
        serieFactura = numFactura

        Dim Tienda As String = ""
        Dim Licencia As String = ""
        Dim NumTPV As String = ""

        ' The three empty locals and ComprobacionLicencia are handed to the licence lookup
        ' together with the program name and test-server flag. Their values after this call feed
        ' the builder.
        ComunicacionProsegur.FuncionesComunes.ObtenerLicenciaPrograma(tipo_programa, Licencia, Tienda, NumTPV, ServidorPruebas, ComprobacionLicencia)

        numFacturaCli = ComunicacionProsegur.FuncionesComunes.ObtenerVersion(bd, versionPrograma)
        ' Only when the licence check text is non-empty, equals the NUelam2 resource, and the test
        ' server is in use, are the shop, terminal, licence and client number replaced by fixed
        ' resource values.
        If ComprobacionLicencia.Length > 0 Then
            If ComprobacionLicencia = My.Resources.Resource.NUelam2 Then
                If ServidorPruebas = True Then
                    Tienda = My.Resources.Resource.AltaTBAI48
                    NumTPV = My.Resources.Resource.AltaTBAI49
                    Licencia = My.Resources.Resource.AltaTBAI50
                    numFacturaCli = My.Resources.Resource.AltaTBAI51
                End If
            End If
        End If

        ' A positive surcharge selects the builder that takes the reference and observation fields
        ' and Date.MinValue. Otherwise FacturaReenvioAlta receives the external id, action, client
        ' type and environment instead.
        If RecargoEquivalencia > 0 Then
            Dim FE As New FacturaElectronicaPV_RE(serieFactura, NumSerieFactura, EmisorRE, ReceptorRE, NombreProductos,
                    DescripProductos, fechaVencimiento1, FacturasDS, TotalesFacDS, FechaFacturaExpedida,
                    BaseSujetaConIva_NUM,
                    BaseSujetaSinIva_NUM,
                    BaseNoSujetaConIva_NUM,
                    BaseNoSujetaSinIva_NUM,
                    TotalConIva_NUM,
                    TotalSinIva_NUM,
                    ImporteTotalFactura_NUM,
                    ImporteImpuesto_NUM,
                    BaseImponible_NUM,
                    TotalRecargoEquivalencia_NUM,
                    BaseMasRecargo_NUM,
                    Tienda, Licencia, TienePasaporte, numFacturaReferencia, ObservacionesDatosAdicionales,
                    referenciaExterna, descripReferenciaExterna, numFacturaCli, fechaFactura, NumTPV, Date.MinValue)

            Dim doc As XmlDocument = FE.CreaXMLFacturaElectronica()
            ' The document is only sent when this file exists. Otherwise the two fixed database
            ' writes run and a message is shown, and nothing is saved to path_ficheros_CPE.
            Dim pathFacturaFirmada As String = Application.StartupPath + My.Resources.Resource.AltaTBAI52 + claveTBAI
            If IO.File.Exists(pathFacturaFirmada) Then
                Procesa(doc)
            Else
                bd.GrabacionBD(My.Resources.Resource.AltaTBAI53)
                bd.GrabacionBD(My.Resources.Resource.AltaTBAI54)

                MsgBox(My.Resources.Resource.AltaTBAI55)

            End If

        Else

            Dim FE As New FacturaReenvioAlta(serieFactura, NumSerieFactura, EmisorRE, ReceptorRE, NombreProductos,
                    DescripProductos, fechaVencimiento1, FacturasDS, TotalesFacDS, FechaFacturaExpedida,
                    BaseSujetaConIva_NUM,
                    BaseSujetaSinIva_NUM,
                    BaseNoSujetaConIva_NUM,
                    BaseNoSujetaSinIva_NUM,
                    TotalConIva_NUM,
                    TotalSinIva_NUM,
                    ImporteTotalFactura_NUM,
                    ImporteImpuesto_NUM,
                    BaseImponible_NUM,
                    TotalRecargoEquivalencia_NUM,
                    BaseMasRecargo_NUM,
                    Tienda, Licencia, TienePasaporte, numFacturaCli, fechaFactura, NumTPV,
                    idFacturaExterno, accionFactura, tipoClienteTBai, tipoEntornoTBai)

            Dim doc As XmlDocument = FE.CreaXMLFacturaElectronica()

            Dim pathFacturaFirmada As String = Application.StartupPath + My.Resources.Resource.AltaTBAI52 + claveTBAI

            If IO.File.Exists(pathFacturaFirmada) Then
                Procesa(doc)
            Else
                bd.GrabacionBD(My.Resources.Resource.AltaTBAI53)
                bd.GrabacionBD(My.Resources.Resource.AltaTBAI54)

                MsgBox(My.Resources.Resource.AltaTBAI55)

            End If
        End If

    End Sub


    ''' <summary>
    ''' Follows the same steps as CrearFactura, with a different suffix resource in
    ''' FechaFacturaExpedida. It always uses FacturaReenvioAlta, even when RecargoEquivalencia is
    ''' positive. Any exception in loading, building or sending is caught and shown as a message
    ''' instead of reaching the caller.
    ''' </summary>
    Public Sub CrearTicket()

        Try
            Dim EmisorRE As EmisorPV = obtenerDatosEmisor()

            Dim ReceptorRE As ReceptorPV = obtenerDatosReceptor()


            Dim FacturasDS As DataSet = obtenerLineasFactura()

            Dim TotalesFacDS As DataSet = ObtenerTotales()

            If (RecargoEquivalencia > 0) Then
                ImporteTotalFactura_NUM += RecargoEquivalencia
            End If

            FechaFacturaExpedida = My.Resources.Resource.AltaTBAI44 + Date.Now.ToString(My.Resources.Resource.AltaTBAI45) + My.Resources.Resource.AltaTBAI56

            If impRetencion.Length > 0 Then
                FechaFacturaExpedida += My.Resources.Resource.AltaTBAI47 + impRetencion
            End If

            serieFactura = numFactura

            Dim Tienda As String = ""
            Dim Licencia As String = ""
            Dim NumTPV As String = ""

            ComunicacionProsegur.FuncionesComunes.ObtenerLicenciaPrograma(tipo_programa, Licencia, Tienda, NumTPV, ServidorPruebas, ComprobacionLicencia)

            numFacturaCli = ComunicacionProsegur.FuncionesComunes.ObtenerVersion(bd, versionPrograma)
            If ComprobacionLicencia.Length > 0 Then
                If ComprobacionLicencia = My.Resources.Resource.NUelam2 Then
                    If ServidorPruebas = True Then
                        Tienda = My.Resources.Resource.AltaTBAI48
                        NumTPV = My.Resources.Resource.AltaTBAI49
                        Licencia = My.Resources.Resource.AltaTBAI50
                        numFacturaCli = My.Resources.Resource.AltaTBAI51
                    End If
                End If
            End If

            Dim FE As New FacturaReenvioAlta(serieFactura, NumSerieFactura, EmisorRE, ReceptorRE, NombreProductos,
                    DescripProductos, fechaVencimiento1, FacturasDS, TotalesFacDS, FechaFacturaExpedida,
                    BaseSujetaConIva_NUM,
                    BaseSujetaSinIva_NUM,
                    BaseNoSujetaConIva_NUM,
                    BaseNoSujetaSinIva_NUM,
                    TotalConIva_NUM,
                    TotalSinIva_NUM,
                    ImporteTotalFactura_NUM,
                    ImporteImpuesto_NUM,
                    BaseImponible_NUM,
                    TotalRecargoEquivalencia_NUM,
                    BaseMasRecargo_NUM,
                    Tienda, Licencia, TienePasaporte, numFacturaCli, fechaFactura, NumTPV,
                    idFacturaExterno, accionFactura, tipoClienteTBai, tipoEntornoTBai)

            Dim doc As XmlDocument = FE.CreaXMLFacturaElectronica()
            Dim pathFacturaFirmada As String = Application.StartupPath + My.Resources.Resource.AltaTBAI52 + claveTBAI
            If IO.File.Exists(pathFacturaFirmada) Then
                Procesa(doc)
            Else
                bd.GrabacionBD(My.Resources.Resource.AltaTBAI53)
                bd.GrabacionBD(My.Resources.Resource.AltaTBAI54)

                MsgBox(My.Resources.Resource.AltaTBAI55)

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Creates a new Imprimir_F for each copy and prints numCopias times, which is 1 unless the
    ''' second constructor set it. CLng(numFactura) throws if the sale number is not numeric.
    ''' </summary>
    Sub ImprimirTBai()
        For a As Integer = 1 To numCopias
            Dim ticket As New Imprimir_F(bd, numDecimales)
            ticket.ImprimirTicketBai(impresora, numCaracteres, CLng(numFactura), entrega, cambio, secuenciaCorte, puerto, False, False, esBoleta, False)
        Next
    End Sub

    ''' <summary>
    ''' Saves the request, sends it, saves the response and writes the status back for this sale.
    ''' When the service reports an error, only the two fixed database writes run and ErrorServidor
    ''' is set before returning.
    ''' </summary>
    Public Sub Procesa(ByVal xmlFactura As XmlDocument)
        Dim ruta As String = path_ficheros_CPE + My.Resources.Resource.AltaTBAI52
        Dim serieFicheroCPE As String = serieFactura

        ' Tickets get an extra suffix, so an invoice and a ticket with the same number do not
        ' overwrite each other's files.
        If esBoleta = True Then serieFicheroCPE += My.Resources.Resource.AltaTBAI57

        'FACTURA XML 
        Dim docFactura As XmlDocument = xmlFactura
        ' Saved before sending, so the request stays on disk even if the send fails.
        docFactura.Save(ruta + serieFicheroCPE + My.Resources.Resource.AltaTBAI58)

        Dim ficheroSalidaCPe As String = Application.StartupPath + My.Resources.Resource.AltaTBAI52 + claveTBAI

        'firma
        Dim firmado As Boolean = True

        If firmado Then
            Dim frmEnvio As New RecepcionPV()
            frmEnvio.comprobanteXml = docFactura.OuterXml

            'liberamos la memoria de la factura xml
            docFactura = Nothing

            Dim mensaje As String = ""

            Dim Comunicacion As New ComunicacionPV()
            ' The sending object receives the path built from claveTBAI, the client id, the XML
            ' wrapper, the test-server flag and the licence check text. Its errorServ,
            ' xmlRespuesta and json properties are read afterwards.
            Comunicacion.ReenvioDatosWR(ficheroSalidaCPe, FacturaClienteConID, frmEnvio, ServidorPruebas, ComprobacionLicencia)

            ' On a service error no response is saved and no status is written. The method leaves
            ' after the two fixed writes.
            If Comunicacion.errorServ Then
                bd.GrabacionBD(My.Resources.Resource.AltaTBAI53)
                bd.GrabacionBD(My.Resources.Resource.AltaTBAI54)
                ErrorServidor = True
                Exit Sub
            End If

            Dim json_envio As String = ""
            json_envio = Comunicacion.jsonEnvio

            Dim json_recibidos As String = ""
            json_recibidos = Comunicacion.jsonRespuesta

            If Not IsNothing(Comunicacion.xmlRespuesta) Then
                ' The response is saved next to the request, under the same series name with a
                ' different suffix.
                Comunicacion.xmlRespuesta.Save(ruta + serieFicheroCPE + My.Resources.Resource.AltaTBAI59)


                ' Both tags are read as the first match. If either is missing, the indexer gives
                ' Nothing and reading InnerText throws.
                Dim codigoEstadoTBAI As String = Comunicacion.xmlRespuesta.GetElementsByTagName(My.Resources.Resource.AltaTBAI60)(0).InnerText

                Dim estadoTBAI As String = Comunicacion.xmlRespuesta.GetElementsByTagName(My.Resources.Resource.AltaTBAI61)(0).InnerText

                Dim descripcion_estado_recibido As String = estadoTBAI

                Dim Param As String = ""
                Param = My.Resources.Resource.AltaTBAI62
                Param += My.Resources.Resource.AltaTBAI63 + descripcion_estado_recibido + My.Resources.Resource.AltaTBAI64

                ' The status row is found by sale number plus document code (1 invoice, 2 ticket),
                ' the same key used in DatosFactura.
                Dim where As String = My.Resources.Resource.AltaTBAI65 + numFactura + My.Resources.Resource.AltaTBAI36 & IIf(esBoleta = False, 1, 2)

                'Grabación parámetros TicketBAI
                bd.Update_BD_Local(My.Resources.Resource.AltaTBAI19, Param, "", False, where, False, "", "", "", -1)


                ' After a response, only the first of the two fixed writes runs. The failure paths
                ' run both.
                bd.GrabacionBD(My.Resources.Resource.AltaTBAI53)


                ' When the state text does not contain the marker resource, the csv tag is read,
                ' the response is copied into a second folder (overwriting any earlier copy), and
                ' the status is written again with the csv added.
                If estadoTBAI.Contains(My.Resources.Resource.AltaTBAI66) = False Then
                    Dim csv As String = Comunicacion.xmlRespuesta.GetElementsByTagName(My.Resources.Resource.AltaTBAI67)(0).InnerText

                    If System.IO.Directory.Exists(Application.StartupPath + My.Resources.Resource.AltaTBAI68) = False Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath + My.Resources.Resource.AltaTBAI68)
                    End If

                    My.Computer.FileSystem.CopyFile(ruta + serieFicheroCPE + My.Resources.Resource.AltaTBAI59, Application.StartupPath + My.Resources.Resource.AltaTBAI69 + serieFicheroCPE + My.Resources.Resource.AltaTBAI59, True)

                    Param = My.Resources.Resource.AltaTBAI63 + descripcion_estado_recibido + My.Resources.Resource.AltaTBAI70 + csv + My.Resources.Resource.AltaTBAI64

                    bd.Update_BD_Local(My.Resources.Resource.AltaTBAI19, Param, "", False, where, False, "", "", "", -1)


                End If
            Else

                ' A send without a response XML runs the same two writes as the error path but
                ' leaves ErrorServidor False.
                bd.GrabacionBD(My.Resources.Resource.AltaTBAI53)
                bd.GrabacionBD(My.Resources.Resource.AltaTBAI54)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses whichever KeyClient and SecretCli the instance holds at that moment. It shows the error
    ''' and then rethrows, so the caller still receives the exception.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim token As New TokenHaciendaPV()
            token.GetTokenHacienda(KeyClient, SecretCli)

            Return token.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Returns Nothing when the company query finds no row. In that case claveTBAI, the credentials
    ''' and the other fields set here are left as they were. Null columns become empty text, except
    ''' the two TBAI type fields, which fall back to resource defaults.
    ''' </summary>
    Private Function obtenerDatosEmisor() As EmisorPV
        Dim EmisorRE As EmisorPV = Nothing
        Dim datos_empresa = My.Resources.Resource.AltaTBAI71

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(datos_empresa)
        If dt.Read Then
            EmisorRE = New EmisorPV(IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI72)) = True, "", dt(My.Resources.Resource.AltaTBAI72)),
                IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI73)) = True, "", dt(My.Resources.Resource.AltaTBAI73)),
                IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI74)) = True, "", dt(My.Resources.Resource.AltaTBAI74)),
                IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI75)) = True, "", dt(My.Resources.Resource.AltaTBAI75)),
                IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI76)) = True, "", dt(My.Resources.Resource.AltaTBAI76)),
                IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI77)) = True, "", dt(My.Resources.Resource.AltaTBAI77)),
                IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI78)) = True, "", dt(My.Resources.Resource.AltaTBAI78)),
                IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI79)) = True, "", dt(My.Resources.Resource.AltaTBAI79)),
                IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI80)) = True, "", dt(My.Resources.Resource.AltaTBAI80)),
                IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI81)) = True, "", dt(My.Resources.Resource.AltaTBAI81)))
            ' Three of the values passed to EmisorPV are also kept in fields for later use.
            nifEmisor = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI75)) = True, "", dt(My.Resources.Resource.AltaTBAI75))
            NumNif = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI74)) = True, "", dt(My.Resources.Resource.AltaTBAI74))
            NumIdVer = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI73)) = True, "", dt(My.Resources.Resource.AltaTBAI73))

            KeyClient = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI82)) = True, "", dt(My.Resources.Resource.AltaTBAI82))
            SecretCli = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI83)) = True, "", dt(My.Resources.Resource.AltaTBAI83))
            claveTBAI = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI84)) = True, "", dt(My.Resources.Resource.AltaTBAI84))
            FacturaClienteConID = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI85)) = True, "", dt(My.Resources.Resource.AltaTBAI85))
            impRetencion = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI78)) = True, "", dt(My.Resources.Resource.AltaTBAI78))
            ComprobacionLicencia = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI77)) = True, "", dt(My.Resources.Resource.AltaTBAI77))

            tipoClienteTBai = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI82)) = True, My.Resources.Resource.AltaTBAI14, dt(My.Resources.Resource.AltaTBAI82))
            tipoEntornoTBai = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI83)) = True, My.Resources.Resource.AltaTBAI20, dt(My.Resources.Resource.AltaTBAI83))


            ' Normalises the environment to one of two resource values: an exact match with
            ' AltaTBAI86 gives AltaTBAI87, and anything else gives AltaTBAI88. The client-type
            ' check that follows then forces AltaTBAI87 when the client type equals either of two
            ' resources, overriding this choice.
            If tipoEntornoTBai = My.Resources.Resource.AltaTBAI86 Then
                tipoEntornoTBai = My.Resources.Resource.AltaTBAI87
            Else
                tipoEntornoTBai = My.Resources.Resource.AltaTBAI88
            End If

            If tipoClienteTBai = My.Resources.Resource.AltaTBAI89 Or tipoClienteTBai = My.Resources.Resource.AltaTBAI90 Then
                tipoEntornoTBai = My.Resources.Resource.AltaTBAI87
            End If

        End If

        dt.Close()

        Return EmisorRE
    End Function

    ''' <summary>
    ''' Looks up the customer by numFac_Consecutivo, so DatosFactura must already have run, which
    ''' both constructors ensure. With no row, a generic receptor built from resource values is
    ''' returned and TienePasaporte is False.
    ''' </summary>
    Private Function obtenerDatosReceptor() As ReceptorPV

        Dim ReceptorRE As ReceptorPV = Nothing

        Dim datos_cliente = My.Resources.Resource.AltaTBAI91 + CStr(numFac_Consecutivo)

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(datos_cliente)

        If dt.Read Then

            cpPais = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI92)) = True, "", dt(My.Resources.Resource.AltaTBAI92))
            tipoIdentificacion = My.Resources.Resource.AltaTBAI14
            TienePasaporte = True
            ' A customer with an empty or null country gets the default country resource and is
            ' treated as having no passport. Any non-empty country keeps TienePasaporte True.
            If cpPais.Length < 1 Then
                cpPais = My.Resources.Resource.AltaTBAI17
                TienePasaporte = False
            End If

            Dim nif As String = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI72)) = True, "", dt(My.Resources.Resource.AltaTBAI72))
            Dim indicadorReceptor As Boolean = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI93)) = True, False, dt(My.Resources.Resource.AltaTBAI93))
            Dim codigoReceptor As String = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI94)) = True, "", dt(My.Resources.Resource.AltaTBAI94))

            ' The identifier is trimmed. Null address-like columns fall back to resource defaults
            ' or empty text, and null indicator and code columns fall back to False and empty
            ' text.
            ReceptorRE = New ReceptorPV(nif.Trim, tipoIdentificacion, cpPais,
                                        My.Resources.Resource.AltaTBAI95,
            IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI80)) = True, My.Resources.Resource.AltaTBAI96, dt(My.Resources.Resource.AltaTBAI80)),
            IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI97)) = True, My.Resources.Resource.AltaTBAI98, dt(My.Resources.Resource.AltaTBAI97)),
            IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI99)) = True, "", dt(My.Resources.Resource.AltaTBAI99)),
            IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI100)) = True, "", dt(My.Resources.Resource.AltaTBAI100)),
            indicadorReceptor, codigoReceptor)

        Else
            TienePasaporte = False
            ReceptorRE = New ReceptorPV(My.Resources.Resource.AltaTBAI101,
            My.Resources.Resource.AltaTBAI102, My.Resources.Resource.AltaTBAI17,
        My.Resources.Resource.AltaTBAI95, My.Resources.Resource.AltaTBAI96,
        My.Resources.Resource.AltaTBAI98, "", "", False, "")

        End If


        Return ReceptorRE

    End Function

    ''' <summary>
    ''' Looks up the percentage for the given rate code through ObtenerValorEntero and applies it to
    ''' the net amount. A 5.2 percentage on 100.00 returns 5.2. A lookup result of zero or below
    ''' returns 0.
    ''' </summary>
    Private Function CalcularTotal_posventa(codigo_iva As Double, precio_sin_iva As Double) As Double
        Dim pIva As Double = ObtenerValorEntero(CStr(codigo_iva))
        Dim total As Double = 0
        If pIva > 0 Then
            total = precio_sin_iva * (pIva / 100)
        End If
        Return total
    End Function

    ''' <summary>
    ''' Builds one row per sale line and adds the line's amounts into the decimal total fields, then
    ''' derives the invoice totals from them. The column names come from resources and each row is
    ''' filled by name, so the cells are written as strings from FormatNumber or as raw values.
    ''' </summary>
    Private Function obtenerLineasFactura() As DataSet
        Dim tabla As String = My.Resources.Resource.AltaTBAI103
        If esBoleta = True Then tabla = My.Resources.Resource.AltaTBAI104

        Dim fDS As New DataSet
        Dim tabFacLin As DataTable
        tabFacLin = fDS.Tables.Add(My.Resources.Resource.AltaTBAI105)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI106)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI107)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI108)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI109)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI110)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI111)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI112)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI113)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI114)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI115)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI116)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI117)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI118)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI119)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI120)
        tabFacLin.Columns.Add(My.Resources.Resource.AltaTBAI121)
        ' Line numbers start at 1 and go up by one per row read, in the order the query returns
        ' them.
        Dim contador As Integer = 1
        Dim consultaSQL As String = My.Resources.Resource.AltaTBAI27 + tabla + My.Resources.Resource.AltaTBAI122 + numFactura
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consultaSQL)
        While dt.Read
            Dim recargo As Double = 0

            ' The unit price and the tax amount are each passed with the rate column to
            ' Principal.ObtenerValorImpuesto. The results are subtracted below only when tax is
            ' included.
            Dim base As Double = Principal.ObtenerValorImpuesto(True, CDbl(dt(My.Resources.Resource.AltaTBAI123)), CDbl(dt(My.Resources.Resource.AltaTBAI124)))

            Dim impuesto As Double = Principal.ObtenerValorImpuesto(True, CDbl(dt(My.Resources.Resource.AltaTBAI125)), CDbl(dt(My.Resources.Resource.AltaTBAI124)))

            Dim d As String = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI126)) = True, My.Resources.Resource.AltaTBAI47, dt(My.Resources.Resource.AltaTBAI126))
            ' Descriptions longer than 250 characters are cut to their first 250. A null
            ' description is replaced by the separator resource.
            If d.Length > 250 Then
                d = d.Substring(0, 250)
            End If

            Dim dr As DataRow = tabFacLin.NewRow()

            dr(My.Resources.Resource.AltaTBAI106) = contador
            dr(My.Resources.Resource.AltaTBAI107) = ObtenerTipoProducto(dt(My.Resources.Resource.AltaTBAI127))
            dr(My.Resources.Resource.AltaTBAI108) = dt(My.Resources.Resource.AltaTBAI127)
            ' FormatNumber applies the current regional settings, including digit grouping, so the
            ' numeric cells hold culture-formatted text.
            dr(My.Resources.Resource.AltaTBAI109) = FormatNumber(dt(My.Resources.Resource.AltaTBAI109), 8)
            dr(My.Resources.Resource.AltaTBAI110) = My.Resources.Resource.AltaTBAI128
            dr(My.Resources.Resource.AltaTBAI111) = d
            If ImpuestoIncluido Then
                If RecargoEquivalencia > 0 Then
                    ' With tax included, the surcharge base is price times quantity minus the two
                    ' deducted columns, rounded to two decimals. Without tax included, only the
                    ' first deduction is removed.
                    recargo = CalcularTotal_posventa(dt(My.Resources.Resource.AltaTBAI129),
                    FormatNumber(((dt(My.Resources.Resource.AltaTBAI123) * dt(My.Resources.Resource.AltaTBAI109)) - dt(My.Resources.Resource.AltaTBAI130)) - dt(My.Resources.Resource.AltaTBAI131), 2))
                End If
                ' With tax included, the unit cell holds the price minus the value from
                ' ObtenerValorImpuesto, and the line amount is not reduced by the surcharge
                ' column.
                dr(My.Resources.Resource.AltaTBAI112) = FormatNumber(dt(My.Resources.Resource.AltaTBAI123) - base, 8)
                dr(My.Resources.Resource.AltaTBAI113) = FormatNumber((dt(My.Resources.Resource.AltaTBAI123) * dt(My.Resources.Resource.AltaTBAI109)) - dt(My.Resources.Resource.AltaTBAI130) + recargo, 2)
                dr(My.Resources.Resource.AltaTBAI114) = FormatNumber(dt(My.Resources.Resource.AltaTBAI125) - impuesto, 2)
            Else

                If RecargoEquivalencia > 0 Then
                    recargo = CalcularTotal_posventa(dt(My.Resources.Resource.AltaTBAI129), FormatNumber((dt(My.Resources.Resource.AltaTBAI123) * dt(My.Resources.Resource.AltaTBAI109)) - dt(My.Resources.Resource.AltaTBAI130), 2))
                End If

                ' Without tax included, the unit and tax cells keep the raw values, and the line
                ' amount adds the surcharge column plus the computed recargo.
                dr(My.Resources.Resource.AltaTBAI112) = FormatNumber(dt(My.Resources.Resource.AltaTBAI123), 8)
                dr(My.Resources.Resource.AltaTBAI113) = FormatNumber((dt(My.Resources.Resource.AltaTBAI123) * dt(My.Resources.Resource.AltaTBAI109)) - dt(My.Resources.Resource.AltaTBAI130) + dt(My.Resources.Resource.AltaTBAI131) + recargo, 2)
                dr(My.Resources.Resource.AltaTBAI114) = FormatNumber(dt(My.Resources.Resource.AltaTBAI125), 2)
            End If

            dr(My.Resources.Resource.AltaTBAI115) = My.Resources.Resource.AltaTBAI132
            ' Unlike the other amounts, this one is stored unrounded and without FormatNumber.
            dr(My.Resources.Resource.AltaTBAI116) = (dt(My.Resources.Resource.AltaTBAI123) * dt(My.Resources.Resource.AltaTBAI109)) - dt(My.Resources.Resource.AltaTBAI130)
            dr(My.Resources.Resource.AltaTBAI117) = 2
            dr(My.Resources.Resource.AltaTBAI118) = dt(My.Resources.Resource.AltaTBAI124)
            dr(My.Resources.Resource.AltaTBAI119) = FormatNumber(dt(My.Resources.Resource.AltaTBAI131), 2)

            ' IIf evaluates both branches, so a null in either price or quantity throws even on
            ' the branch that is not chosen. For example, 10.00 times 3 gives 30.00 with tax
            ' included, or 30.00 plus the surcharge column otherwise.
            dr(My.Resources.Resource.AltaTBAI120) = IIf(ImpuestoIncluido = True, dt(My.Resources.Resource.AltaTBAI123) * dt(My.Resources.Resource.AltaTBAI109), (dt(My.Resources.Resource.AltaTBAI123) * dt(My.Resources.Resource.AltaTBAI109)) + dt(My.Resources.Resource.AltaTBAI131))

            ' Each line adds to one of four buckets: subject or not subject (the column equal to
            ' AltaTBAI87), crossed with a rate code above zero or not. Without tax included, the
            ' surcharge column is added to the bucket as well.
            If ImpuestoIncluido Then
                If dt(My.Resources.Resource.AltaTBAI133) = My.Resources.Resource.AltaTBAI87 Then
                    If dt(My.Resources.Resource.AltaTBAI129) > 0 Then
                        BaseSujetaConIva_NUM += dt(My.Resources.Resource.AltaTBAI134)
                    Else
                        BaseSujetaSinIva_NUM += dt(My.Resources.Resource.AltaTBAI134)
                    End If
                Else
                    If dt(My.Resources.Resource.AltaTBAI129) > 0 Then
                        BaseNoSujetaConIva_NUM += dt(My.Resources.Resource.AltaTBAI134)
                    Else
                        BaseNoSujetaSinIva_NUM += dt(My.Resources.Resource.AltaTBAI134)
                    End If
                End If
            Else
                If dt(My.Resources.Resource.AltaTBAI133) = My.Resources.Resource.AltaTBAI87 Then
                    If dt(My.Resources.Resource.AltaTBAI129) > 0 Then
                        BaseSujetaConIva_NUM += dt(My.Resources.Resource.AltaTBAI134) + dt(My.Resources.Resource.AltaTBAI131)
                    Else
                        BaseSujetaSinIva_NUM += dt(My.Resources.Resource.AltaTBAI134) + dt(My.Resources.Resource.AltaTBAI131)
                    End If
                Else
                    If dt(My.Resources.Resource.AltaTBAI129) > 0 Then
                        BaseNoSujetaConIva_NUM += dt(My.Resources.Resource.AltaTBAI134) + dt(My.Resources.Resource.AltaTBAI131)
                    Else
                        BaseNoSujetaSinIva_NUM += dt(My.Resources.Resource.AltaTBAI134) + dt(My.Resources.Resource.AltaTBAI131)
                    End If
                End If
            End If

            ''''Calcula el tipo de iva para indicarlo en la factura
            Dim ivaTipo As Double = dt(My.Resources.Resource.AltaTBAI124)

            Dim ivaSelector As Double = ivaTipo


            ' Only rates of exactly 12 and 14 map to 2 and 3. Every other rate, including
            ' fractional ones, gets 0.
            Select Case ivaSelector
                Case 12
                    dr(My.Resources.Resource.AltaTBAI121) = 2
                Case 14
                    dr(My.Resources.Resource.AltaTBAI121) = 3
                Case Else
                    dr(My.Resources.Resource.AltaTBAI121) = 0
            End Select

            ' The tax and surcharge columns are summed for every line, whatever bucket the line
            ' went to.
            ImporteImpuesto_NUM += dt(My.Resources.Resource.AltaTBAI125)
            TotalRecargoEquivalencia_NUM += dt(My.Resources.Resource.AltaTBAI131)

            tabFacLin.Rows.Add(dr)
            contador += 1
        End While
        dt.Close()

        ' With-tax buckets of 121.00 and without-tax buckets of 10.00 give a total of 131.00. Tax
        ' of 21.00 then leaves a base of 110.00, and a surcharge of 5.20 makes 115.20.
        TotalConIva_NUM = BaseSujetaConIva_NUM + BaseNoSujetaConIva_NUM
        TotalSinIva_NUM = BaseNoSujetaSinIva_NUM + BaseSujetaSinIva_NUM
        ImporteTotalFactura_NUM = TotalConIva_NUM + TotalSinIva_NUM
        BaseImponible_NUM = ImporteTotalFactura_NUM - ImporteImpuesto_NUM
        BaseMasRecargo_NUM = BaseImponible_NUM + TotalRecargoEquivalencia_NUM

        Return fDS
    End Function

    ''' <summary>
    ''' Builds one row per group returned by the composed query, using the same line and header
    ''' tables as obtenerLineasFactura. The amount cell is the group's total, less the payment
    ''' column whenever the flag column is non-zero.
    ''' </summary>
    Private Function ObtenerTotales() As DataSet
        Dim tabla As String = My.Resources.Resource.AltaTBAI103
        Dim cabecera As String = My.Resources.Resource.AltaTBAI25
        Dim tabla_obs As String = My.Resources.Resource.AltaTBAI135
        If esBoleta = True Then
            tabla = My.Resources.Resource.AltaTBAI104
            cabecera = My.Resources.Resource.AltaTBAI26
        End If

        Dim fDS As New DataSet
        Dim tabFacTot As DataTable
        tabFacTot = fDS.Tables.Add(My.Resources.Resource.AltaTBAI136)
        tabFacTot.Columns.Add(My.Resources.Resource.AltaTBAI137)
        tabFacTot.Columns.Add(My.Resources.Resource.AltaTBAI138)
        tabFacTot.Columns.Add(My.Resources.Resource.AltaTBAI139)
        tabFacTot.Columns.Add(My.Resources.Resource.AltaTBAI140)
        tabFacTot.Columns.Add(My.Resources.Resource.AltaTBAI141)
        Dim contador As Integer = 1
        Dim consultaSQL As String = My.Resources.Resource.AltaTBAI27 + tabla + My.Resources.Resource.AltaTBAI122 + numFactura
        consultaSQL = My.Resources.Resource.AltaTBAI142 + tabla + My.Resources.Resource.AltaTBAI143 + tabla + My.Resources.Resource.AltaTBAI144 + tabla + My.Resources.Resource.AltaTBAI145 + cabecera + My.Resources.Resource.AltaTBAI146 + tabla + My.Resources.Resource.AltaTBAI22 + tabla_obs + My.Resources.Resource.AltaTBAI147 + cabecera + My.Resources.Resource.AltaTBAI148 + tabla + My.Resources.Resource.AltaTBAI22 + tabla_obs + My.Resources.Resource.AltaTBAI149 + numFactura + My.Resources.Resource.AltaTBAI150
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consultaSQL)
        While dt.Read
            Dim dr As DataRow = tabFacTot.NewRow()

            ' For a total of 121.00 and a payment value of 21.00: a flag of 0 gives fp 121.00, and
            ' any other flag gives 100.00.
            Dim formaPago As Double = dt(My.Resources.Resource.AltaTBAI151)

            Dim fp As Double
            If dt(My.Resources.Resource.AltaTBAI152) = 0 Then
                fp = dt(My.Resources.Resource.AltaTBAI32)
            Else
                fp = dt(My.Resources.Resource.AltaTBAI32) - formaPago
            End If

            dr(My.Resources.Resource.AltaTBAI137) = dt(My.Resources.Resource.AltaTBAI153)
            dr(My.Resources.Resource.AltaTBAI138) = FormatNumber(fp, 2)
            dr(My.Resources.Resource.AltaTBAI139) = FormatNumber(formaPago, 2)

            ' The two surcharge cells are filled only when RecargoEquivalencia is positive.
            ' Otherwise they stay empty in each row.
            If RecargoEquivalencia > 0 Then
                ' The rate column value is converted to text for the percentage lookup. A 5.2
                ' percentage on an fp of 100.00 writes 5.20 and 5.20.
                Dim pRecargo As Double = ObtenerValorEntero(dt(My.Resources.Resource.AltaTBAI153))
                dr(My.Resources.Resource.AltaTBAI140) = FormatNumber(pRecargo, 2)
                dr(My.Resources.Resource.AltaTBAI141) = FormatNumber(fp * (pRecargo / 100), 2)
            End If

            tabFacTot.Rows.Add(dr)
            contador += 1
        End While
        dt.Close()

        Return fDS
    End Function

    ''' <summary>
    ''' Runs the same grouped query as ObtenerTotales but keeps only the two surcharge cells, and
    ''' fills them for every row whatever RecargoEquivalencia is.
    ''' </summary>
    Private Function obtenerTotales_Import_TBAI() As DataSet
        Dim tabla As String = My.Resources.Resource.AltaTBAI103
        Dim cabecera As String = My.Resources.Resource.AltaTBAI25
        Dim tabla_obs As String = My.Resources.Resource.AltaTBAI135
        If esBoleta = True Then
            tabla = My.Resources.Resource.AltaTBAI104
            cabecera = My.Resources.Resource.AltaTBAI26
        End If

        Dim fDS As New DataSet
        Dim tabFacTot As DataTable
        tabFacTot = fDS.Tables.Add(My.Resources.Resource.AltaTBAI154)
        tabFacTot.Columns.Add(My.Resources.Resource.AltaTBAI140)
        tabFacTot.Columns.Add(My.Resources.Resource.AltaTBAI141)
        Dim contador As Integer = 1
        Dim consultaSQL As String = My.Resources.Resource.AltaTBAI27 + tabla + My.Resources.Resource.AltaTBAI122 + numFactura
        consultaSQL = My.Resources.Resource.AltaTBAI142 + tabla + My.Resources.Resource.AltaTBAI143 + tabla + My.Resources.Resource.AltaTBAI144 + tabla + My.Resources.Resource.AltaTBAI145 + cabecera + My.Resources.Resource.AltaTBAI146 + tabla + My.Resources.Resource.AltaTBAI22 + tabla_obs + My.Resources.Resource.AltaTBAI147 + cabecera + My.Resources.Resource.AltaTBAI148 + tabla + My.Resources.Resource.AltaTBAI22 + tabla_obs + My.Resources.Resource.AltaTBAI149 + numFactura + My.Resources.Resource.AltaTBAI150
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consultaSQL)
        While dt.Read
            Dim dr As DataRow = tabFacTot.NewRow()

            Dim formaPago As Double = dt(My.Resources.Resource.AltaTBAI151)

            Dim fp As Double
            If dt(My.Resources.Resource.AltaTBAI152) = 0 Then
                fp = dt(My.Resources.Resource.AltaTBAI32)
            Else
                fp = dt(My.Resources.Resource.AltaTBAI32) - formaPago
            End If

            Dim pRecargo As Double = ObtenerValorEntero(dt(My.Resources.Resource.AltaTBAI153))
            dr(My.Resources.Resource.AltaTBAI140) = FormatNumber(pRecargo, 2)
            dr(My.Resources.Resource.AltaTBAI141) = FormatNumber(fp * (pRecargo / 100), 2)

            tabFacTot.Rows.Add(dr)
            contador += 1
        End While
        dt.Close()

        Return fDS
    End Function

    ''' <summary>
    ''' Replaces one resource substring with another in the code, appends the result to the lookup
    ''' query, and returns the percentage found. It returns 0 when there is no row or the checked
    ''' column is null.
    ''' </summary>
    Private Function ObtenerValorEntero(ByVal str As String) As Double
        ''Calculamos el tipo de impuesto
        Dim BaseImpuesto As Double = 0
        Dim strTipo As String = My.Resources.Resource.AltaTBAI155 + str.Replace(My.Resources.Resource.AltaTBAI156, My.Resources.Resource.AltaTBAI22)
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(strTipo)
        If dt.Read Then
            BaseImpuesto = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI157)) = True, 0, dt(My.Resources.Resource.AltaTBAI158))
        End If
        dt.Close()

        Return BaseImpuesto
    End Function

    ''' <summary>
    ''' Returns the product's type code, limited to its first two characters, and the default
    ''' resource when the product is not found or the column is null. A three-character code keeps
    ''' its first two characters.
    ''' </summary>
    Public Function ObtenerTipoProducto(ByVal cod As Long) As String
        Dim tipo As String = My.Resources.Resource.AltaTBAI159

        Dim str As String = My.Resources.Resource.AltaTBAI160 + CStr(cod)

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(str)
        If dt.Read Then
            tipo = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI161)) = True, My.Resources.Resource.AltaTBAI159, dt(My.Resources.Resource.AltaTBAI161))
        End If
        dt.Close()
        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If
        Return tipo

    End Function

    ''' <summary>
    ''' Uses the same product query as ObtenerTipoProducto but reads the tax column instead. It
    ''' falls back to a different default resource and applies the same two-character limit.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(ByVal cod As Long) As String
        Dim nTipoImp As String = My.Resources.Resource.AltaTBAI14

        Dim str As String = My.Resources.Resource.AltaTBAI160 + CStr(cod)

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(str)
        If dt.Read Then
            nTipoImp = IIf(IsDBNull(dt(My.Resources.Resource.AltaTBAI162)) = True, My.Resources.Resource.AltaTBAI14, dt(My.Resources.Resource.AltaTBAI162))
        End If
        dt.Close()
        If nTipoImp.Length > 2 Then
            nTipoImp = nTipoImp.Substring(0, 2)
        End If
        Return nTipoImp
    End Function

End Class
