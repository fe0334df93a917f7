' Builds, signs, records and optionally transmits a VeriFactu invoice or simplified ticket for one
' sale, using the local database behind `bd`. Either constructor stores the sale number and
' connection, creates the output folders and calls `DatosFactura`, which loads the sale header and
' any signing data already saved in `loc_tickets`. `Enviar` then picks `CrearFactura` or
' `CrearTicket`. These gather issuer, recipient and line data, and line gathering fills the total
' fields that the QR URL and the SHA-256 fingerprint need, so it must run before them. `Procesa`
' then saves and signs the XML and writes the results to `loc_tickets`, after which it either
' stops for later batch sending or sends the record and stores the reply.
Imports System.Text
Imports System.Xml
Imports FacturacionWR.SOAPCliente

Public Class EnviarFacturaVF_T

    ''' <summary>
    ''' Sale number kept as text and pasted unquoted into most SQL filters, so it must hold plain
    ''' numeric text. It also becomes `NumFactura` and the base of the saved file names.
    ''' </summary>
    Dim numeroventa As String
    ''' <summary>
    ''' The initial value is replaced by `numeroventa` in both `CrearFactura` and `CrearTicket`
    ''' before `Procesa` reads it.
    ''' </summary>
    Dim NumFactura As String = "https://api.example/facturas"
    Dim UrlApi As String
    ''' <summary>
    ''' Passed with the two fields below to `TokenHaciendaPV` by `getToken`.
    ''' </summary>
    Dim Url_Api_refrescarToken As String = "https://api.example/refreshToken"
    Dim Pass_Usuario_Api As String = "<PASSWORD_API>"
    ''' <summary>
    ''' Overwritten by the `email` column whenever `ObtenerDatosEmisor` finds a company row.
    ''' </summary>
    Dim Correo_Usuario_Api As String = "<USUARIO_API>"
    ''' <summary>
    ''' Filled from the company column `clave_firma` and joined to the startup folder in `Procesa`
    ''' to locate the certificate file.
    ''' </summary>
    Dim NombreCertificado As String
    ''' <summary>
    ''' Filled from the company column `certificado_firma`. It is passed both to the XML signer and
    ''' to the sending call.
    ''' </summary>
    Dim PasswordCertificado As String

    ''' <summary>
    ''' The four signed buckets are only ever added to, in `ObtenerDetalleEmisor`, and are never
    ''' reset. Each instance therefore expects the line detail to be built once.
    ''' </summary>
    Dim TotalPositivoIVA As Decimal
    Dim TotalNegativoIVA As Decimal
    Dim TotalPositivoOtros As Decimal
    Dim TotalNegativoOtros As Decimal
    ''' <summary>
    ''' Sum of the two positive buckets, set after the line loop.
    ''' </summary>
    Dim TotalPositivos As Decimal
    Dim TotalNegativos As Decimal
    ''' <summary>
    ''' Positive plus negative totals. It is the amount used in the QR URL and in the fingerprint
    ''' base.
    ''' </summary>
    Dim ImporteTotal As Decimal
    Dim TotalLineas As Decimal
    ''' <summary>
    ''' `ImporteTotal` minus the plain sum of line totals.
    ''' </summary>
    Dim DiferenciaTotal As Decimal
    Dim CuotaTotal As Decimal
    ''' <summary>
    ''' `DiferenciaTotal` plus the summed line tax.
    ''' </summary>
    Dim TotalGeneral As Decimal

    ''' <summary>
    ''' Set from the header's `impuestoincluido` flag. It decides whether line prices are treated as
    ''' containing tax when the detail rows and buckets are built.
    ''' </summary>
    Public ImpuestoIncluido As Boolean

    ''' <summary>
    ''' Header `ffactura` date, or the current time when that column is null.
    ''' </summary>
    Dim FechaEmision As Date
    ''' <summary>
    ''' Built by the create methods as a `FE_` or `TK_` prefix plus a `yyyyMMddHHmmss` timestamp. It
    ''' is stored as `num_serie` in `Procesa`.
    ''' </summary>
    Dim IdFactura As String = ""
    ''' <summary>
    ''' Mapped in `DatosFactura` from the header's numeric `situacion_comprobante`: 1, 2, or any
    ''' other value each give a distinct code.
    ''' </summary>
    Dim SituacionComprobante As String = "28"
    Dim SucursalEmisor As String = "28"
    Dim nombreReceptor As String = ""
    Dim TerminalEmisor As String = ""
    Dim NombreComercial As String = ""
    Dim CiudadEmisor As String = ""
    Dim NombreEmisor As String
    Dim CodigoCliente As Integer
    ''' <summary>
    ''' Default recipient identifier, kept when the customer row has no usable `cif`.
    ''' </summary>
    Dim CifReceptor As String = "00000000T"
    Dim tipoDocReceptor As String
    ''' <summary>
    ''' Folder, under the startup path, that receives the plain XML, the signed file and the saved
    ''' reply.
    ''' </summary>
    Dim pathFirmadas As String = Application.StartupPath + PathVerifactuFirmadas

    ''' <summary>
    ''' True selects the ticket flow: header table `TIC`, `manual=2` rows in `loc_tickets`, a `TK`
    ''' file-name suffix and the `TK_` prefix. False uses `PED`, `manual=1` and `FE_`.
    ''' </summary>
    Dim GeneraTicket As Boolean = False
    Dim impresora As String
    Dim caracteresNumerador As Integer
    Dim TextoPie As String
    Dim Entrega As String
    Dim Cambio As String
    Dim pto As String
    Dim secuenciaCorte As String
    ''' <summary>
    ''' The printing fields below are set only by the second constructor and are read by
    ''' `ImprimirVerifactu`.
    ''' </summary>
    Dim NumDecimales As Integer = 2
    Dim IdTerminal As String
    Dim imprimir As Boolean = False
    ''' <summary>
    ''' Number of times `ImprimirVerifactu` creates a printer object and prints.
    ''' </summary>
    Dim nroCopias As Integer = 1

    ''' <summary>
    ''' Set by `ObtenerDatosReceptor`. It chooses the `"N"` or `"S"` argument of the fingerprint
    ''' base and is passed on to the document classes.
    ''' </summary>
    Dim ReceptorIdentificado As Boolean = False
    ''' <summary>
    ''' -1 means no matching `loc_tickets` row. Signing data is loaded only when
    ''' `obtenerUltimaFactura` returns a value above zero.
    ''' </summary>
    Dim NumTicket As Long = -1
    ''' <summary>
    ''' These three are read from the latest `loc_tickets` row for the sale. `pin_firma` also goes
    ''' into the fingerprint base.
    ''' </summary>
    Dim cert_firma As String = ""
    Dim pin_firma As String = ""
    Dim cad_firma As String = ""
    Dim TablaTickets As String = "loc_tickets"
    Dim Serie As String
    Dim programaVersion As String = ""
    Dim version_php As String = ""

    ''' <summary>
    ''' Set to True only when the send call reports a server error, so callers can tell that case
    ''' apart after `Enviar` returns.
    ''' </summary>
    Public ErrorServidor As Boolean = False

    ''' <summary>
    ''' Decided once per instance by `FuncionesComunes.ServidorPruebas`. It is passed to QR
    ''' generation, to licence lookup and to the send call.
    ''' </summary>
    Private PruebasServidor As Boolean = False
    Dim LicenciaPrograma As String = ""
    ''' <summary>
    ''' Replaced by the company's `codprov`, or kept at this default when that column is null.
    ''' </summary>
    Dim CodigoProvincia As String = "28"
    ''' <summary>
    ''' Starts as an address and then holds the `email` column. `ObtenerDatosEmisor` finally reduces
    ''' it to one of two codes: `"21"` or `"01"`.
    ''' </summary>
    Dim IndicadorEmisor As String = "noemail@example.com"
    ''' <summary>
    ''' `UrlQR` and `Huella` are written by the create methods and saved to `loc_tickets` by
    ''' `Procesa`.
    ''' </summary>
    Dim UrlQR As String = ""
    Dim Huella As String = ""
    ''' <summary>
    ''' Read in `DatosFactura`. When False, `Procesa` records the sale as pending and returns before
    ''' any send.
    ''' </summary>
    Dim ModoOnline As Boolean = True

    ''' <summary>
    ''' Used when only a sale number and the invoice/ticket choice are known. No printing fields are
    ''' set, so `imprimir` stays False and `Procesa` never prints.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean)

        bd = _bd
        con = bd._conexion
        numeroventa = numero

        ' `GeneraTicket` must be set before `DatosFactura`, because it chooses the header table
        ' and the `manual` value used in the lookups.
        GeneraTicket = _esboleta
        tipo_programa = obtenerNombreBD()

        PruebasServidor = FuncionesComunes.ServidorPruebas(bd)

        ' Both output folders must exist before `Procesa` writes into `pathFirmadas`.
        If Not System.IO.File.Exists(Application.StartupPath + "\facturas") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\facturas")
        End If
        If Not System.IO.File.Exists(pathFirmadas) Then
            My.Computer.FileSystem.CreateDirectory(pathFirmadas)
        End If

        ' Loads the header data and signing data now, so they are ready before `Enviar`.
        DatosFactura()

    End Sub
    ''' <summary>
    ''' Used from the payment flow. It also stores the printer settings that `ImprimirVerifactu`
    ''' passes on when `_imprimir` is True.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long,
                   _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String,
                   _numDecimales As Integer,
                   _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        'Constructor empleado para llamarlo desde el proceso "Pagar" como una boleta

        bd = _bd
        con = bd._conexion

        ' The Long sale number is converted to text here, and `ImprimirVerifactu` converts it back
        ' with `CLng`.
        numeroventa = numVenta 'Llegara el número de una Boleta
        GeneraTicket = boleta
        impresora = _impresora
        caracteresNumerador = _numCaracteres

        Entrega = _entrega
        Cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        pto = _puerto
        NumDecimales = _numDecimales
        IdTerminal = _iderminal
        nroCopias = _nroCopias
        imprimir = _imprimir

        tipo_programa = obtenerNombreBD()

        PruebasServidor = FuncionesComunes.ServidorPruebas(bd)

        If Not System.IO.File.Exists(Application.StartupPath + "\facturas") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\facturas")
        End If
        If Not System.IO.File.Exists(pathFirmadas) Then
            My.Computer.FileSystem.CreateDirectory(pathFirmadas)
        End If

        ' Same loading step as the other constructor, after the same folder setup.
        DatosFactura()
    End Sub
    ''' <summary>
    ''' Takes the data-source file name up to its first dot, upper-cased. For example, `tienda.sdf`
    ''' gives `TIENDA`. When the connection string contains either of two fixed words, the database
    ''' name is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombre_programa As String = ""
        ' `Split` on `"."` keeps only the text before the first dot, so a name like `a.b.c` yields
        ' `a`.
        nombre_programa = Split(System.IO.Path.GetFileName(con.DataSource), ".")(0)
        If LCase(con.ConnectionString).Contains("cepforfac") Or LCase(con.ConnectionString).Contains("clinicaoptica") Then
            nombre_programa = con.Database
        End If
        Return UCase(nombre_programa)
    End Function
    ''' <summary>
    ''' Reads the sale header and the latest `loc_tickets` signing data into fields. It also fixes
    ''' `ModoOnline` for the rest of the instance.
    ''' </summary>
    Sub DatosFactura()

        ' Header table name: `PED` for invoices, `TIC` for tickets.
        Dim Numerador As String = "PED"
        If GeneraTicket Then
            Numerador = "TIC" 'Numerador para Tickets
        End If
        Dim Descuento_Factura As Double = 0.0
        'Obtener FechaReferencia de la Factura original
        Dim sql As String = "select * from " + Numerador + " where numero=" + numeroventa
        ' Only the first header row for the number is read. If there is none, the date, customer
        ' and flags keep their defaults.
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            FechaEmision = IIf(IsDBNull(dt("ffactura")), Date.Now, dt("ffactura"))

            ' A null customer code becomes 0. `ObtenerDatosReceptor` then looks up customer 0, and
            ' without a matching row it falls back to an unidentified recipient.
            CodigoCliente = IIf(IsDBNull(dt("lineaexcepcion")), 0, dt("lineaexcepcion"))
            ImpuestoIncluido = IIf(dt("impuestoincluido") = 0, False, True)
            Descuento_Factura = IIf(IsDBNull(dt("dtounidades")), 0, dt("dtounidades"))
            ' The `entregas` column is kept as input to `FuncionesComunes.ObtenerVersion`.
            programaVersion = IIf(IsDBNull(dt("entregas")), "", dt("entregas"))
            If Not IsDBNull(dt("situacion_comprobante")) Then
                Select Case dt("situacion_comprobante")
                    Case 1
                        SituacionComprobante = "28"
                    Case 2
                        SituacionComprobante = "SDDC"
                    Case Else
                        SituacionComprobante = "NOR"
                End Select
            End If

        End If
        dt.Close()

        ' Looks only at rows for this sale whose `manual` value matches the invoice or ticket
        ' flow.
        NumTicket = obtenerUltimaFactura()

        If NumTicket > 0 Then

            sql = "Select * from loc_tickets where Num_Ticket = " + NumTicket.ToString
            dt = bd.ConsultaBD_DataTableReader(sql)
            If dt.Read Then
                ' Note the column pairing: `cert_firma` comes from `codigoimpuesto`, not from a
                ' certificate column.
                cad_firma = IIf(IsDBNull(dt("nodo_firma")), "", dt("nodo_firma"))
                cert_firma = IIf(IsDBNull(dt("codigoimpuesto")), "", dt("codigoimpuesto"))
                pin_firma = IIf(IsDBNull(dt("pin_firma")), "", dt("pin_firma"))
            End If
            dt.Close()
        End If

        ' Online or offline mode is fixed here for the whole instance, not re-checked when
        ' `Procesa` runs.
        ModoOnline = FuncionesComunes.VeriFactuModoOnline(bd)

    End Sub
    ''' <summary>
    ''' Reads `cantidad` from the `cabnum` row for the fixed counter code (only rows with a non-null
    ''' `rowguid`) and returns one less. For example, 150 gives 149. With no row, the starting 1
    ''' gives 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long 'Num Factura Consecutivo(sin letra e inicial)
        Dim num_fac As Long = 1

        Dim Numerador As String = "TARJETERO"
        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader("Select * from cabnum where codigo='" + Numerador + "' and rowguid is not null")
        If dt.Read Then
            num_fac = dt("cantidad")
        End If
        dt.Close()

        num_fac -= 1

        Return num_fac
    End Function
    'La tabla "loc_tickets" no lo vamos a manejar con el mismo Numerados que el programa, sino
    'que lo manejaremos como Tickets Manuales
    Public Function obtenerUltimaFactura() As Long
        ' -1 is the result when the reader has no row or when `MAX` is null because no rows match.
        Dim numfac As Long = -1

        ' Uses `manual=1` for invoices and `manual=2` for tickets, the same convention as every
        ' `loc_tickets` update in `Procesa`.
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("Select Max(Num_Ticket) as num_ticket from loc_tickets where numero_factura=" + numeroventa + " and manual=" & IIf(GeneraTicket = False, 1, 2))
        If dt.Read Then
            numfac = IIf(IsDBNull(dt("num_ticket")), -1, dt("num_ticket"))
        End If
        dt.Close()

        Return numfac

    End Function
    ''' <summary>
    ''' Entry point after construction. Either branch ends in `Procesa`.
    ''' </summary>
    Public Sub Enviar()

        If Not GeneraTicket Then
            CrearFactura()
        Else
            CrearTicket()
        End If

    End Sub
    ''' <summary>
    ''' The call order matters. `ObtenerDatosEmisor` sets `Serie` and the certificate fields,
    ''' `ObtenerDatosReceptor` sets `ReceptorIdentificado`, and `ObtenerDetalleEmisor` fills the
    ''' totals. All of these are read further down and in `Procesa`.
    ''' </summary>
    Public Sub CrearFactura()

        'OBTENER DATOS EMISOR
        Dim DatosEmisor As EmisorPV = ObtenerDatosEmisor()

        'Obtener Datos de Receptor
        Dim DatosReceptor As ReceptorPV = ObtenerDatosReceptor()

        'OBTENER DETALLES EMISOR Y RECEPTOR
        Dim DetallesEmisor As DataSet = ObtenerDetalleEmisor()
        Dim DetallesReceptor As DataSet = ObtenerDetalleReceptor()

        ' Produces `FE_<timestamp>.`, followed by `_<Serie>_` or just `_`. With `Serie` `A` and
        ' sale 57, the identifier passed below is `FE_<timestamp>._A_57`.
        IdFactura = "FE_" + DateTime.Now.ToString("yyyyMMddHHmmss") + "."
        If Serie.Length > 0 Then
            IdFactura = IdFactura + "_" + Serie + "_"
        Else
            IdFactura = IdFactura + "_"
        End If

        ' `NumFactura` is the sale number. It is joined to `IdFactura` for the QR and fingerprint,
        ' and `Procesa` uses it as the file name.
        NumFactura = numeroventa

        Dim ProveedorSis As String = ""
        Dim CodActividad As String = ""
        Dim ProveedorSistemas As String = ""

        version_php = FuncionesComunes.ObtenerVersion(bd, programaVersion)
        ' Fills the activity code and the two provider values through their arguments, using the
        ' program name and the PHP-style version just read.
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, CodActividad, ProveedorSis, ProveedorSistemas, version_php)

        Dim Moneda = "EUR"

        ' Program names containing a fixed prefix get a fixed `ProveedorSistemas` value. The
        ' currency stays EUR either way.
        If tipo_programa.ToLower().Contains("valtevia_") Then
            Moneda = "EUR"
            ProveedorSistemas = "12345678Z"
        End If

        'Generar QR
        Dim QR As New GenerarQr
        ' The invoice QR uses the issue date as dd-MM-yyyy. ImporteTotal is the signed sum of the
        ' line buckets, not TotalGeneral.
        UrlQR = QR.GenerarURL(
            DatosEmisor.Identificacion_Numero,
            IdFactura + NumFactura,
            FechaEmision.ToString("dd-MM-yyyy"),
            ImporteTotal, ModoOnline, PruebasServidor
            )

        ' The base string from the next call is hashed with SHA-256 to give `Huella`, which
        ' `Procesa` stores as both `huella_firma` and `ID_transaccion`.
        Dim generadorHuella As New GenerarHuella
        ' The "S"/"N" argument is "N" only when the customer was identified. The last argument is
        ' the generation time with its offset (yyyy-MM-ddTHH:mm:sszzz), so two runs for the same
        ' sale give different fingerprints.
        Dim BaseAlta As String = generadorHuella.GenerarCadenaBaseAlta(DatosEmisor.Identificacion_Numero,
                                                              IdFactura + NumFactura,
                                                              FechaEmision.ToString("dd-MM-yyyy"),
                                                              IIf(ReceptorIdentificado, "N", "S"),
                                                              CuotaTotal,
                                                              ImporteTotal, pin_firma, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))

        Huella = generadorHuella.GenerarHuellaSHA256(BaseAlta)

        ' All totals computed by `ObtenerDetalleEmisor` go into the document object, along with
        ' the signing data from `loc_tickets`. The last two arguments are a literal zero and
        ' `DateTime.MinValue`.
        Dim FacturaElectronica As New FacturaElectronicaVF(ModoOnline, NumFactura, Huella,
                                                         DatosEmisor, DatosReceptor,
                                                         Moneda,
                                                         DetallesEmisor, DetallesReceptor, IdFactura, TotalPositivoIVA,
                                                         TotalNegativoIVA, TotalPositivoOtros,
                                                         TotalNegativoOtros, TotalPositivos, TotalNegativos,
                                                         ImporteTotal, TotalLineas,
                                                         DiferenciaTotal,
                                                         CuotaTotal, TotalGeneral, ProveedorSis, CodActividad,
                                                         ReceptorIdentificado, NumTicket,
                                                         cad_firma, cert_firma,
                                                         pin_firma, version_php, FechaEmision, ProveedorSistemas,
                                                         CodigoProvincia, IndicadorEmisor, Decimal.Zero, DateTime.MinValue
                                                         )

        ' Builds the XML from the data passed to the constructor. `Procesa` saves it, signs it and
        ' sends it.
        Dim xmlFacturaElectronica As XmlDocument = FacturaElectronica.CreaXMLFacturaElectronica()

        Procesa(xmlFacturaElectronica)

    End Sub
    ''' <summary>
    ''' Same steps as `CrearFactura`, with these differences: the `TK_` identifier has no `Serie`,
    ''' licence lookup uses `ObtenerLicenciaPrograma` (which also receives `PruebasServidor` and
    ''' `LicenciaPrograma`), and the fingerprint uses the issue date in sortable `"s"` format, so
    ''' re-running the same sale reproduces the same timestamp part. Any exception is shown and not
    ''' rethrown.
    ''' </summary>
    Sub CrearTicket()

        Try

            'OBTENER DATOS EMISOR
            Dim DatosEmisor As EmisorPV = ObtenerDatosEmisor()

            'Obtener Datos de Receptor
            Dim DatosReceptor As ReceptorPV = ObtenerDatosReceptor()

            'OBTENER DETALLES EMISOR Y RECEPTOR
            Dim DetallesEmisor As DataSet = ObtenerDetalleEmisor()
            Dim DetallesReceptor As DataSet = ObtenerDetalleReceptor()

            ' For example, sale 57 gives `TK_<timestamp>_57` wherever `IdFactura + NumFactura` is
            ' used.
            IdFactura = "TK_" + DateTime.Now.ToString("yyyyMMddHHmmss") + "_"

            NumFactura = numeroventa

            Dim ProveedorSis As String = ""
            Dim CodActividad As String = ""
            Dim ProveedorSistemas As String = ""

            'Obtener Licencia del Programa
            FuncionesComunes.ObtenerLicenciaPrograma(tipo_programa, CodActividad, ProveedorSis, ProveedorSistemas, PruebasServidor, LicenciaPrograma)
            version_php = FuncionesComunes.ObtenerVersion(bd, programaVersion)

            Dim Moneda = "EUR"

            If tipo_programa.ToLower().Contains("valtevia_") Then
                Moneda = "EUR"
                ProveedorSistemas = "12345678Z"
            End If

            'Generar QR
            Dim QR As New GenerarQr

            ' The ticket QR passes the issue date as dd-MM-yyyy, the same as for invoices.
            UrlQR = QR.GenerarURL(DatosEmisor.Identificacion_Numero,
                                  IdFactura + NumFactura,
                                  FechaEmision.ToString("dd-MM-yyyy"),
                                  ImporteTotal, ModoOnline, PruebasServidor)

            Dim generadorHuella As New GenerarHuella

            ' The last argument is `FechaEmision` in `yyyy-MM-ddTHH:mm:ss` format with no offset,
            ' unlike the invoice path, which uses the current time with its offset.
            Dim BaseAlta As String = generadorHuella.GenerarCadenaBaseAlta(DatosEmisor.Identificacion_Numero,
                                                                  IdFactura + NumFactura,
                                                                  FechaEmision.ToString("dd-MM-yyyy"),
                                                                  IIf(ReceptorIdentificado, "N", "S"),
                                                                  CuotaTotal,
                                                                  ImporteTotal, pin_firma, FechaEmision.ToString("s"))

            Huella = generadorHuella.GenerarHuellaSHA256(BaseAlta)
            'Nota Simplificada
            Dim NotaSimpl As New TiqueteElectronicoVF(ModoOnline, NumFactura, Huella,
                                                      DatosEmisor, DatosReceptor,
                                                     Moneda,
                                                     DetallesEmisor, DetallesReceptor, IdFactura, TotalPositivoIVA,
                                                     TotalNegativoIVA, TotalPositivoOtros,
                                                     TotalNegativoOtros, TotalPositivos, TotalNegativos,
                                                     ImporteTotal, TotalLineas,
                                                     DiferenciaTotal,
                                                     CuotaTotal, TotalGeneral, ProveedorSis, CodActividad,
                                                     ReceptorIdentificado, NumTicket,
                                                     cad_firma, cert_firma, pin_firma,
                                                     version_php, FechaEmision, ProveedorSistemas, CodigoProvincia, IndicadorEmisor)

            Dim xmlNotaSimplificada As XmlDocument = NotaSimpl.CreaXMLFacturaElectronica()

            Procesa(xmlNotaSimplificada)

        Catch ex As Exception
            ' The error only reaches the user as a message box. `Enviar` returns normally and
            ' `ErrorServidor` stays False.
            MsgBox(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Creates a new `ImprimirVF_T` for each copy and prints the sale with the stored printer
    ''' settings. The last argument tells it whether this is a ticket.
    ''' </summary>
    Sub ImprimirVerifactu()

        For i = 1 To nroCopias
            Dim be As New ImprimirVF_T(bd, IdTerminal, NumDecimales)
            be.ImprimirVeriFactu(impresora, caracteresNumerador, CLng(numeroventa), Entrega, Cambio, secuenciaCorte, pto, False, False, GeneraTicket)
        Next

    End Sub
    ''' <summary>
    ''' Saves, signs, records, optionally prints and then sends. The order is fixed: `loc_tickets`
    ''' gets the QR URL, fingerprint and signing time before the mode check, so offline and failed
    ''' sends still leave those columns filled.
    ''' </summary>
    Sub Procesa(xmlFactura As XmlDocument)

        ' File base is `pathFirmadas\<sale>`, with `TK` appended for tickets. For example,
        ' `57TK.xml`, `57TK.xmlsigned` and `57TK.xmlrespuesta`.
        Dim pathFactura As String = pathFirmadas + "\"
        Dim NombreFactura As String = NumFactura
        If GeneraTicket Then
            NombreFactura = NombreFactura + "TK"
        End If

        Dim xmlDoc2 As XmlDocument = xmlFactura
        xmlDoc2.Save(pathFactura + NombreFactura + ".xml")

        ' Rewrites the same file as UTF-8 without a byte-order mark, replacing what `Save` wrote
        ' on the line above.
        Dim xtw As XmlTextWriter = New XmlTextWriter(pathFactura + NombreFactura + ".xml", New UTF8Encoding(False))

        xmlDoc2.WriteTo(xtw)
        xtw.Close()
        xmlDoc2 = Nothing

        Dim pathCertificado As String = Application.StartupPath + "\" + NombreCertificado

        Dim Firma As New FirmaVF
        ' Gets the base path without extension. The next `Load` reads `.xmlsigned` from that base,
        ' and if the file is not there, `Load` throws.
        Firma.FirmaXML_Verifactu(pathFactura + NombreFactura,
                                 pathCertificado, False, PasswordCertificado)

        'Leer XML firmado que se va a adjuntar
        Dim xmlNormal As New XmlDocument
        xmlNormal.Load(pathFactura + NombreFactura + ".xmlsigned")

        '############# GUARDAR INFO EN LA BD ##########
        Dim grabado As Boolean = True
        ' The URL is stored on every row for this sale and flow, matched by `numero_factura` and
        ' the `manual` flag.
        bd.GrabacionBD("update loc_tickets set url_qr='" + UrlQR + "' where numero_factura=" + numeroventa + " and manual=" & IIf(GeneraTicket = False, 1, 2))

        ' Each fragment ends in `", "`, the form used for every `Update_BD_Local` call in this
        ' class. Signing date and time come from the clock, not from `FechaEmision`.
        Dim SentenciaTicket As String = "huella_firma = '" + Huella + "', "
        SentenciaTicket = SentenciaTicket + "num_serie = '" + IdFactura + "', "
        SentenciaTicket = SentenciaTicket + "fecha_firma = '" + DateTime.Now.ToString("dd/MM/yyyy") + "', "
        SentenciaTicket = SentenciaTicket + "ID_transaccion = '" + Huella + "', "
        SentenciaTicket = SentenciaTicket + "hora_firma = '" + DateTime.Now.ToString("HH:mm:ss") + "', "
        SentenciaTicket = SentenciaTicket + "num_firma = '" + NumTicket.ToString + "', "
        Dim ClaveTicket As String = "numero_factura=" + numeroventa + " and manual=" & IIf(GeneraTicket = False, 1, 2)

        ' Updates `loc_tickets` with the fingerprint, series id, signing date/time and `NumTicket`
        ' for rows matching `ClaveTicket`.
        bd.Update_BD_Local("loc_tickets", SentenciaTicket, "", False, ClaveTicket, False, "", "", "", -1)

        ' Printing happens before the mode check and the send, so the receipt prints even when
        ' offline or when the send fails.
        If imprimir Then
            ImprimirVerifactu()
        End If

        'Si estamos en Modo Offline las Facturas se Procesan en lote luego
        If ModoOnline = False Then
            Dim MensajeOffline As String = "Pendiente de envío"
            Dim sentenciaOffline As String = ""
            sentenciaOffline = "reenviar=0, "
            sentenciaOffline = sentenciaOffline + "num_firma = '" + NumTicket.ToString + "', "
            sentenciaOffline = sentenciaOffline + "error = '" + MensajeOffline + "', "
            Dim claveOffline As String = "numero_factura=" + numeroventa + " and manual=" & IIf(GeneraTicket = False, 1, 2)
            bd.Update_BD_Local("loc_tickets", sentenciaOffline, "", False, claveOffline, False, "", "", "", -1)
            ' This statement has no sale filter. It sets `manual=1` on every `loc_tickets` row
            ' whose `manual` is null, and the same statement recurs on each exit path below.
            bd.GrabacionBD("Update loc_tickets set manual=1 where manual is null")
            Exit Sub
        End If

        Dim recepcionPv As New RecepcionPV
        recepcionPv.comprobanteXml = xmlNormal.OuterXml
        xmlNormal = Nothing
        Dim Respuesta As String = ""

        Dim comunicacion As New ComunicacionVF
        ' Sends the signed XML, read into `comprobanteXml`, with the certificate and its password.
        ' Whether the test server is used depends on `PruebasServidor`.
        comunicacion.EnvioDatosWR(pathCertificado, PasswordCertificado, recepcionPv, PruebasServidor, False)

        ' Server error: rows with null `manual` get 1, and rows with null `error` get `'SD'` (both
        ' table-wide). `ErrorServidor` is raised and nothing about the reply is saved.
        If comunicacion.errorServ Then

            bd.GrabacionBD("Update loc_tickets set manual=1 where manual is null")
            bd.GrabacionBD("Update loc_tickets set error = 'SD' where error is null")

            ErrorServidor = True
            Exit Sub
        End If

        Dim paramVF As String = ""
        paramVF = comunicacion.jsonEnvio

        Dim respVF As String = ""
        respVF = comunicacion.jsonRespuesta

        ' A reply document is saved next to the signed file before it is examined.
        If Not IsNothing(comunicacion.xmlRespuesta) Then

            comunicacion.xmlRespuesta.Save(pathFactura + NombreFactura + ".xmlrespuesta")

            Dim doc As New XmlDocument()
            ' Reloads only the inner XML of the reply into a separate document for fault detection
            ' and XPath.
            doc.LoadXml(comunicacion.xmlRespuesta.InnerXml)

            Dim soapFaultMsg As String = Nothing, soapFaultCode As Integer? = Nothing
            ' A SOAP fault marks the row for resending and stores the fault text plus code, with
            ' quotes doubled for SQL. For example, message `Timeout` with code 500 is stored as
            ' `Timeout 500`. The reply is also copied to the error folder.
            If FuncionesComunes.TryGetSoapFault(doc, soapFaultMsg, soapFaultCode) Then
                Dim sentenciaSoap As String = ""
                sentenciaSoap = "reenviar=1, "
                sentenciaSoap = sentenciaSoap + "num_firma = '" + NumTicket.ToString + "', "
                sentenciaSoap = sentenciaSoap + "error = '" + (soapFaultMsg & If(soapFaultCode.HasValue, " " & soapFaultCode.Value.ToString(), "")).Trim().Replace("'", "''") + "', "

                Dim claveUpdate As String = "numero_factura=" + numeroventa + " and manual=" & If(GeneraTicket = False, 1, 2)
                bd.Update_BD_Local("loc_tickets", sentenciaSoap, "", False, claveUpdate, False, "", "", "", -1)

                If Not System.IO.Directory.Exists(Application.StartupPath + pathError) Then
                    My.Computer.FileSystem.CreateDirectory(Application.StartupPath + pathError)
                End If

                My.Computer.FileSystem.CopyFile(pathFactura + NombreFactura + ".xmlrespuesta", Application.StartupPath + pathError + NombreFactura + ".xmlrespuesta", True)

                bd.GrabacionBD("Update loc_tickets set manual=1 where manual is null")
                Exit Sub

            End If

            ' The XPath queries below use unprefixed names, so they do not use the `ns1` prefix
            ' registered here.
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("ns1", "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/es/aeat/tikeV1.0/cabecera/ComunicacionVerifactu.xsd")

            ' The first `Texto` element anywhere in the reply supplies the message stored in
            ' `error`. An absent node leaves it empty.
            Dim nodeText As XmlNode = doc.SelectSingleNode("//Texto", nsmgr)

            'Obtenemos el error
            Dim Message_Error_text As String = ""
            If nodeText IsNot Nothing Then
                Dim nodeTextContent As String = nodeText.InnerText
                Message_Error_text = nodeTextContent
            Else
                Message_Error_text = ""
            End If

            Dim sentencia As String = ""

            ' First the message is stored with `reenviar=0`. The branch below may overwrite
            ' `error` and add `reenviar=1`.
            sentencia = "reenviar=0, "
            sentencia = sentencia + "num_firma = '" + NumTicket.ToString + "', "
            sentencia = sentencia + "error = '" + Message_Error_text.Replace("'", "''") + "', "

            Dim clave As String = "numero_factura=" + numeroventa + " and manual=" & IIf(GeneraTicket = False, 1, 2)

            bd.Update_BD_Local("loc_tickets", sentencia, "", False, clave, False, "", "", "", -1)

            bd.GrabacionBD("Update loc_tickets set manual=1 where manual is null")

            ' An empty message, or one containing `error` in any case, counts as rejection. For
            ' example, `Error en registro` enters this branch, while an empty `Texto` with
            ' `CodigoErrorRegistro` 3000 stores `" 3000"`.
            If Message_Error_text = "" OrElse Message_Error_text.ToLower().Contains("error") Then
                Dim nodeCodigo As XmlNode = doc.SelectSingleNode("//CodigoErrorRegistro", nsmgr)
                Dim CodigoError As String = ""
                If nodeCodigo IsNot Nothing Then
                    Dim nodeCodigoContent As String = nodeCodigo.InnerText
                    CodigoError = nodeCodigoContent
                End If

                If Not System.IO.Directory.Exists(Application.StartupPath + pathError) Then
                    My.Computer.FileSystem.CreateDirectory(Application.StartupPath + pathError)
                End If

                My.Computer.FileSystem.CopyFile(pathFactura + NombreFactura + ".xmlrespuesta", Application.StartupPath + pathError + NombreFactura + ".xmlrespuesta", True)

                ' Rebuilds `error` as the message, a space and the registry code, overwriting the
                ' value written just above.
                sentencia = "error = '" + Message_Error_text.Replace("'", "''") + " " + CodigoError.Replace("'", "''") + "', "
                If CodigoError.Length > 0 Then
                    Dim motivoPendiente As String = ""
                    ' `CInt` expects the code to be numeric text.
                    ' `FuncionesComunes.DebeMarcarPendienteEnvio` decides whether this code also
                    ' sets `reenviar=1`.
                    If FuncionesComunes.DebeMarcarPendienteEnvio(CInt(CodigoError), motivoPendiente) Then sentencia += "reenviar=1, "
                End If

                bd.Update_BD_Local("loc_tickets", sentencia, "", False, clave, False, "", "", "", -1)
            End If
        Else
            ' No reply document: handled like a server error, except that `ErrorServidor` is left
            ' False.
            bd.GrabacionBD("Update loc_tickets set manual=1 where manual is null")
            bd.GrabacionBD("Update loc_tickets set error = 'SD' where error is null")
        End If
    End Sub

    ''' <summary>
    ''' Asks `TokenHaciendaPV` for a token with the API password and user values. After
    ''' `ObtenerDatosEmisor` runs, the user value is the company email. Errors are shown and then
    ''' rethrown.
    ''' </summary>
    Public Function getToken() As String
        Try

            Dim metodoGToken As New TokenHaciendaPV

            metodoGToken.GetTokenHacienda(Pass_Usuario_Api, Correo_Usuario_Api)

            Return metodoGToken.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try

    End Function
    'Recupera información referente al Emisor
    Private Function ObtenerDatosEmisor() As EmisorPV
        Dim datosEmisor As EmisorPV = Nothing
        Dim sql As String = "select * from " & "empresa"
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            datosEmisor = New EmisorPV(IIf(IsDBNull(dt("nif")), "", dt("nif")),
                                     IIf(IsDBNull(dt("nombre")), "", dt("nombre")),
                                     IIf(IsDBNull(dt("localidad")), "", dt("localidad")),
                                     IIf(IsDBNull(dt("direccion")), "", dt("direccion")),
                                     IIf(IsDBNull(dt("provincia")), "", dt("provincia")),
                                     IIf(IsDBNull(dt("direccion2")), "", dt("direccion2")),
                                     IIf(IsDBNull(dt("password_firma")), "", dt("password_firma")),
                                     IIf(IsDBNull(dt("telefono")), "", dt("telefono")),
                                     IIf(IsDBNull(dt("fax")), "", dt("fax")),
                                     IIf(IsDBNull(dt("cp")), "", dt("cp")))

            ' The column pairing is as written: `NombreComercial` comes from `direccion`, and
            ' `Serie` (below) from `password_firma`, which also goes to `EmisorPV`.
            NombreComercial = IIf(IsDBNull(dt("direccion")), "", dt("direccion"))
            CiudadEmisor = IIf(IsDBNull(dt("localidad")), "", dt("localidad"))
            NombreEmisor = IIf(IsDBNull(dt("nombre")), "", dt("nombre"))
            Correo_Usuario_Api = IIf(IsDBNull(dt("email")), "", dt("email"))
            NombreCertificado = IIf(IsDBNull(dt("clave_firma")), "", dt("clave_firma"))
            PasswordCertificado = IIf(IsDBNull(dt("certificado_firma")), "", dt("certificado_firma"))
            ' `Serie` feeds the `FE_` identifier in `CrearFactura`, where its length is checked.
            Serie = IIf(IsDBNull(dt("password_firma")), "", dt("password_firma"))
            LicenciaPrograma = IIf(IsDBNull(dt("direccion2")), "", dt("direccion2"))
            CodigoProvincia = IIf(IsDBNull(dt("codprov")), "28", dt("codprov"))
            IndicadorEmisor = IIf(IsDBNull(dt("email")), "noemail@example.com", dt("email"))

            ' A null email gives the default address and so the code `"01"`. Only an email stored
            ' as an empty string gives `"21"`.
            If IndicadorEmisor = "" Then IndicadorEmisor = "21" Else IndicadorEmisor = "01"

            ' Checked after the email rule, so an empty or `"00"` province code forces `"21"`
            ' whatever the email. For example, email `x` with `codprov` `"00"` gives `"21"`.
            If CodigoProvincia = "" Or CodigoProvincia = "00" Then IndicadorEmisor = "21"
        End If
        dt.Close()
        Return datosEmisor
    End Function
    'Recupera Información referente al Receptor
    Private Function ObtenerDatosReceptor() As ReceptorPV

        Dim datosReceptor As ReceptorPV = Nothing

        Dim sql As String = "Select * from clientes where  codigo = " & CodigoCliente.ToString()
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then

            ' A null `cif` takes the default identifier, which is non-empty, so the identified
            ' flag stays True. Only a `cif` stored as an empty string clears the flag at the next
            ' check.
            CifReceptor = IIf(IsDBNull(dt("cif")), "00000000T", dt("cif"))

            tipoDocReceptor = "28"

            ReceptorIdentificado = True

            If CifReceptor.Length < 1 Then
                CifReceptor = "00000000T"
                ReceptorIdentificado = False

            End If

            Dim telefono As String = IIf(IsDBNull(dt("telefono")), "", dt("telefono"))
            ' A null `esConsumidorFinal` counts as False. The value is passed to `ReceptorPV`
            ' together with the phone.
            Dim ConsideraTieneTelf As Boolean = IIf(IsDBNull(dt("esConsumidorFinal")), False, dt("esConsumidorFinal"))

            ' Joins `nif` and `dtosocial` with a space and trims the result. For example, `"B1"`
            ' and `""` give `"B1"`.
            Dim Direccion As String = IIf(IsDBNull(dt("nif")), "", dt("nif")) & " " & IIf(IsDBNull(dt("dtosocial")), "", dt("dtosocial"))
            datosReceptor = New ReceptorPV(Direccion.Trim(),
                                        tipoDocReceptor, CifReceptor, "ES",
                         IIf(IsDBNull(dt("localidad")), "-", dt("localidad")),
                         IIf(IsDBNull(dt("c_p")), "-", dt("c_p")),
                         IIf(IsDBNull(dt("provincia")), "", dt("provincia")),
                         IIf(IsDBNull(dt("pais")), "", dt("pais")), ConsideraTieneTelf, telefono)

        Else
            ReceptorIdentificado = False
            ' Fixed placeholder recipient with document type `"SDDC"` and the default identifier.
            datosReceptor = New ReceptorPV("-", "SDDC", "00000000T", "ES", "-", "-", "", "", False, "")
        End If

        Return datosReceptor

    End Function

    'Detalles de las líneas de la venta
    Private Function ObtenerDetalleEmisor() As DataSet

        ' Both flows read lines from `ventas`.
        Dim SentenciaTablaVentas As String = "ventas"
        If GeneraTicket Then
            SentenciaTablaVentas = "ventas"
        End If

        Dim DetallesEmisor As New DataSet
        Dim TablaEmisor As System.Data.DataTable = DetallesEmisor.Tables.Add("detalles")

        TablaEmisor.Columns.Add("LineNumber")
        TablaEmisor.Columns.Add("Description")
        TablaEmisor.Columns.Add("ProductCodeEmitter")
        TablaEmisor.Columns.Add("Quantity")
        TablaEmisor.Columns.Add("UnitPrice")
        TablaEmisor.Columns.Add("Discount")
        TablaEmisor.Columns.Add("Total")
        TablaEmisor.Columns.Add("ImporteDescuento")
        TablaEmisor.Columns.Add("BaseImponible")
        TablaEmisor.Columns.Add("TaxName")
        TablaEmisor.Columns.Add("TaxeableIncome")
        TablaEmisor.Columns.Add("TaxSur")
        TablaEmisor.Columns.Add("TaxRate")
        TablaEmisor.Columns.Add("TaxAmount")
        TablaEmisor.Columns.Add("TotalLine")
        TablaEmisor.Columns.Add("SurAmount")

        Dim numLinea As Integer = 1 'Contar # de líneas de detalle

        Dim sql As String = "select * from " + SentenciaTablaVentas + " where numero=" + numeroventa
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        While dt.Read

            ' `ObtenerValorImpuesto` is called with the unit price and with the line total, both
            ' at the line's `iva` rate. When tax is included, its results are subtracted below.
            Dim ImpuestoUnitario As Double = ObtenerValorImpuesto(True, dt("pvp"), dt("iva"))
            Dim ImpuestoLinea As Double = ObtenerValorImpuesto(True, dt("total"), dt("iva"))

            Dim Detalle As DataRow = TablaEmisor.NewRow
            Detalle("LineNumber") = numLinea
            ' Description holds the product type code from `articulo`, not a text description.
            Detalle("Description") = ObtenerTipoProducto(dt("codart"))
            Detalle("ProductCodeEmitter") = dt("codart")
            Detalle("Quantity") = FormatNumber(dt("cant"), 8)
            Detalle("UnitPrice") = "0.00"
            Detalle("Discount") = dt("dto")

            If ImpuestoIncluido Then 'Quitar el Impuesto
                Detalle("Total") = FormatNumber(dt("pvp") - ImpuestoUnitario, 8)
                ' Tax included: discount amount is `pvp×cant − total`. For example, `pvp` 10,
                ' `cant` 3, `total` 27 gives 3.
                Detalle("ImporteDescuento") = FormatNumber(dt("pvp") * dt("cant") - dt("total"), 8)
                Detalle("BaseImponible") = FormatNumber(dt("total") - ImpuestoLinea, 8)
            Else
                Detalle("Total") = FormatNumber(dt("pvp"), 8)
                ' Tax excluded, `totaliva` is added back. For example, 10×3 − 27 + 5.67 gives
                ' 8.67.
                Detalle("ImporteDescuento") = FormatNumber(dt("pvp") * dt("cant") - dt("total") + dt("totaliva"), 8)
                Detalle("BaseImponible") = FormatNumber(dt("total"), 8)
            End If

            Detalle("TaxName") = "IVA"
            ' Gross amount minus the line's `importedto`. It is not formatted, unlike the
            ' neighbouring columns.
            Detalle("TaxeableIncome") = dt("pvp") * dt("cant") - dt("importedto")
            Detalle("TaxSur") = 2
            Detalle("TaxRate") = dt("iva")
            Detalle("TaxAmount") = FormatNumber(dt("totaliva"), 2)
            ' Tax included: `pvp×cant`. Otherwise the line tax is added on top.
            Detalle("TotalLine") = IIf(ImpuestoIncluido, dt("pvp") * dt("cant"), dt("pvp") * dt("cant") + dt("totaliva"))

            ' Buckets: tax code `"21"` vs any other code, split by sign of `unidades`. Zero units
            ' fall into the negative bucket. With tax included only `baseimponible` is added;
            ' otherwise `totaliva` is added as well.
            If ImpuestoIncluido Then
                If dt("codimpuesto") = "21" Then
                    If dt("unidades") > 0 Then
                        TotalPositivoIVA += dt("baseimponible")
                    Else
                        TotalNegativoIVA += dt("baseimponible")
                    End If
                Else
                    If dt("unidades") > 0 Then
                        TotalPositivoOtros += dt("baseimponible")
                    Else
                        TotalNegativoOtros += dt("baseimponible")
                    End If
                End If
            Else
                If dt("codimpuesto") = "21" Then
                    If dt("unidades") > 0 Then
                        TotalPositivoIVA += dt("baseimponible") + dt("totaliva")
                    Else
                        TotalNegativoIVA += dt("baseimponible") + dt("totaliva")
                    End If
                Else
                    If dt("unidades") > 0 Then
                        TotalPositivoOtros += dt("baseimponible") + dt("totaliva")
                    Else
                        TotalNegativoOtros += dt("baseimponible") + dt("totaliva")
                    End If
                End If
            End If

            ' Rate 12 gives 2, rate 14 gives 3, and any other rate gives 0.
            Select Case CDbl(dt("iva"))
                Case 12
                    Detalle("SurAmount") = 2
                Case 14
                    Detalle("SurAmount") = 3
                Case Else
                    Detalle("SurAmount") = 0
            End Select

            ' Plain sums of `total` and `totaliva` over all lines, with no sign split.
            TotalLineas += dt("total")
            CuotaTotal += dt("totaliva")

            TablaEmisor.Rows.Add(Detalle)
            numLinea += 1

        End While

        dt.Close()

        ' Worked example with tax included. One code-21 line (2 units, base 100, tax 21, total
        ' 121) and one other-code line (−1 unit, base −20, tax −4.2, total −24.2). This gives
        ' `ImporteTotal` 80, `TotalLineas` 96.8, `DiferenciaTotal` −16.8 and `CuotaTotal` 16.8.
        TotalPositivos = TotalPositivoIVA + TotalPositivoOtros

        TotalNegativos = TotalNegativoOtros + TotalNegativoIVA

        ImporteTotal = TotalPositivos + TotalNegativos
        DiferenciaTotal = ImporteTotal - TotalLineas

        ' Continuing the example: −16.8 + 16.8 gives a `TotalGeneral` of 0.
        TotalGeneral = DiferenciaTotal + CuotaTotal
        Return DetallesEmisor

    End Function
    'DETALLES RECEPTOR
    Private Function ObtenerDetalleReceptor() As DataSet

        Dim SentenciaTablaVentas As String = "ventas"
        Dim TablaCabecera As String = "PED"
        Dim CampoNumero As String = "numero"
        If GeneraTicket Then
            SentenciaTablaVentas = "ventas"
            TablaCabecera = "TIC"
        End If

        Dim DetallesReceptor As New DataSet
        Dim TablaReceptor As System.Data.DataTable = DetallesReceptor.Tables.Add("detalles")
        TablaReceptor.Columns.Add("Description")
        TablaReceptor.Columns.Add("Total")
        TablaReceptor.Columns.Add("UnitPrice")

        Dim numLinea As Integer = 1 'Contar # de líneas de detalle

        Dim sql As String = "select * from " + SentenciaTablaVentas + " where numero=" + numeroventa
        ' Replaces the query on the previous line. The header's `impuestoincluido` and
        ' `dtounidades` are read alongside each line's tax and description.
        sql = "SELECT " + SentenciaTablaVentas + ".impuesto, " + SentenciaTablaVentas + ".descripcion, impuestoincluido, dtounidades FROM " + SentenciaTablaVentas + " INNER JOIN " + TablaCabecera + " ON " + SentenciaTablaVentas + "." + CampoNumero + " = " + TablaCabecera + ".numero WHERE " + SentenciaTablaVentas + "." + CampoNumero + " = '" + numeroventa + "'"

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        While dt.Read

            Dim Detalle As DataRow = TablaReceptor.NewRow
            Dim ImpuestoLinea As Double = dt("impuesto")
            Dim TotalLinea As Double
            ' Header flag 0 takes `dtounidades` as is. Otherwise the line tax is subtracted. For
            ' example, 50 and 8 give 42.
            If dt("impuestoincluido") = 0 Then
                TotalLinea = dt("dtounidades")
            Else
                TotalLinea = dt("dtounidades") - ImpuestoLinea
            End If

            Detalle("Description") = dt("descripcion")
            Detalle("Total") = FormatNumber(TotalLinea, 2)
            ' `UnitPrice` carries the line tax amount, formatted with two decimals.
            Detalle("UnitPrice") = FormatNumber(ImpuestoLinea, 2)
            TablaReceptor.Rows.Add(Detalle)
            numLinea += 1

        End While

        dt.Close()

        Return DetallesReceptor
    End Function

    ''' <summary>
    ''' Returns the product's `tipo_bienservicio`, cut to two characters (`ABC` gives `AB`). Null or
    ''' missing rows give `"S"`.
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim TipoProducto As String = "S" 'Sin definir
        Dim sql As String = "Select * from articulo where codigo=" & cod
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            TipoProducto = IIf(IsDBNull(dt("tipo_bienservicio")), "S", dt("tipo_bienservicio"))
        End If
        dt.Close()

        'Solo los dos primeros caracteres
        If TipoProducto.Length > 2 Then TipoProducto = TipoProducto.Substring(0, 2)

        Return TipoProducto

    End Function
    ''' <summary>
    ''' Same lookup pattern for `codigoimpuesto`: default `"28"` when null or missing, cut to two
    ''' characters.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim CodigoImpuesto As String = "28"
        Dim sql As String = "Select * from articulo where codigo=" & cod
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            CodigoImpuesto = IIf(IsDBNull(dt("codigoimpuesto")), "28", dt("codigoimpuesto"))
        End If
        dt.Close()

        'Solo los dos primeros caracteres
        If CodigoImpuesto.Length > 2 Then CodigoImpuesto = CodigoImpuesto.Substring(0, 2)

        Return CodigoImpuesto

    End Function
End Class
