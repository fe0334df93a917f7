' Builds a rectifying record for a sale that has a return (abono), signs it, and then either
' submits it to the tax web service or queues it, recording the outcome in tVentasVFCab. Each
' constructor stores the sale and return numbers and calls DatosFactura, which loads the sale
' header, the return header and the previous chained record into fields. Enviar runs CrearFactura.
' CrearFactura fills the emitter, customer, original-sale totals and return totals (the _rect
' fields), builds the QR URL and the SHA-256 hash from them, and hands the XML to Procesa. Procesa
' saves, signs, stores, optionally prints and sends the XML. State moves between methods through
' class fields, and the totals are accumulated with +=, so running the data methods a second time
' on the same instance adds the lines again.
Imports System.IO
Imports System.Text
Imports System.Xml

''' <summary>
''' Crea facturas rectificativas, enviar a hacienda y almacenar en la BD
''' </summary>
''' <remarks></remarks>
Public Class ModificacionFacturaVF_R

    ''' <summary>
    ''' Number of the return whose tAbonosCab and tAbonosDetalle rows are read, and whose
    ''' tVentasVFCab row is updated by Procesa.
    ''' </summary>
    Dim numeroAbono_ant As String
    ''' <summary>
    ''' Sale number, kept as text because it is concatenated directly into the SQL for tVentas or
    ''' tVentasBol and their detail tables.
    ''' </summary>
    Dim numFactura_ As String
    ''' <summary>
    ''' Set by ObtenerNumAbonoRectificativo in CrearFactura. It becomes the file name, is appended
    ''' to lastNum to form the series number, and is compared and subtracted as a number through
    ''' implicit conversion.
    ''' </summary>
    Dim numeroAbono_rect As String = "0"

    'variables de la factura

    Dim CUFVFE_ant As String
    Dim CodigoPais As String = "724"
    ''' <summary>
    ''' Passed to TokenHaciendaPV by getToken. DatosEmisor overwrites it with the ImpuestoVF column,
    ''' so the value sent depends on whether DatosEmisor ran first.
    ''' </summary>
    Dim usuarioSifen As String = "<USUARIO>"
    ''' <summary>
    ''' Overwritten by DatosEmisor with the CalificacionVF column, the same way as usuarioSifen.
    ''' </summary>
    Dim claveSifen As String = "<CLAVE>"
    ''' <summary>
    ''' Certificate file name read from Empresas.FirmaDigital. Procesa resolves it relative to the
    ''' application startup folder for both signing and sending.
    ''' </summary>
    Dim nombreFirmaDigital As String
    ''' <summary>
    ''' Read from Empresas.ClaveCertificado and passed with the certificate to the signer and to the
    ''' sender.
    ''' </summary>
    Dim cod_dosificacion As String

    ''' <summary>
    ''' Totals from here down to importeTotalVenta describe the original sale. DatosItem accumulates
    ''' them, and the CrearFactura path passes several of them unchanged next to the return totals.
    ''' </summary>
    Dim totalDescuento As Decimal
    Dim iceTotalDesc As Decimal
    Dim totalMontoGravable As Decimal
    Dim totalNoSujetoIVA As Decimal
    Dim importeBaseDebitoFiscal As Decimal
    Dim totalImporteTasaCero As Decimal
    Dim subtotal As Decimal
    Dim descuentoAdicional As Decimal
    Dim montoTotal As Decimal
    Dim TotalImporteiva As Decimal
    Dim importeTotalVenta As Decimal

    ''' <summary>
    ''' The _rect totals describe the return lines. Only DatosIva fills them, and CrearFactura uses
    ''' subtotal_rect and TotalImporteiva_rect for the QR URL and the hash.
    ''' </summary>
    Dim totalDescuento_rect As Decimal
    Dim iceTotalDesc_rect As Decimal
    Dim totalMontoGravable_rect As Decimal
    Dim totalNoSujetoIVA_rect As Decimal
    Dim importeBaseDebitoFiscal_rect As Decimal
    Dim totalImporteTasaCero_rect As Decimal
    Dim subtotal_rect As Decimal
    Dim descuentoAdicional_rect As Decimal
    Dim montoTotal_rect As Decimal
    Dim TotalImporteiva_rect As Decimal
    Dim importeTotalVenta_rect As Decimal

    Dim IceTotal As Decimal
    Dim totalLineaIce As Decimal
    Dim TotalImporteIcePorc As Decimal
    Dim TotalImporteIceItems As Decimal
    Dim TotalImportesIcePorc As Decimal
    Dim TotalImportesIceItems As Decimal

    Dim montoTotalMoneda As Decimal
    Dim TotalImporteBedo As Decimal
    Dim ImporteRetencionBeb As Decimal
    Dim montoGiftCard As Decimal
    Dim montoGiftCardSinFormatear As Decimal

    ''' <summary>
    ''' True when the sale's ConDescuento is nonzero. It decides whether tax is extracted from gross
    ''' amounts or added to net ones in DatosItem, DatosIva and CalcularValoresFactura_IVA.
    ''' </summary>
    Public ImpuestoIncluido As Boolean

    'datos del formulario adicional
    Dim fechaFactura As DateTime
    ''' <summary>
    ''' Series prefix rebuilt in CrearFactura or CrearTicket. The full series number is this prefix
    ''' followed by numeroAbono_rect.
    ''' </summary>
    Dim lastNum As String = "R"
    Dim codigoLeyenda As String = "01"
    Dim leyenda As String = "01"
    Dim facturaTelefono As String = ""
    Dim puntoVenta As String = "0"
    Dim codigoPostal As String = "0"
    Dim nIT_Emisor As String = "N/D"
    Dim direccion As String
    Dim id_cliente As Integer
    Dim id_cliente_abono As Integer
    ''' <summary>
    ''' Customer CIF. It falls back to "00000000" when the customer is absent or has an empty CIF.
    ''' </summary>
    Dim numeroDocumento As String = "00000000"
    Dim tipoDocumento As String
    ''' <summary>
    ''' Folder that receives the unsigned, signed and response XML files written by Procesa.
    ''' </summary>
    Dim rutaFacturas As String = Application.StartupPath & "\facturaElectronica"

    Dim esBoleta As Boolean = False
    Dim impresora As String
    Dim numCaracteres As Integer
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim numDecimales As Integer = 2
    Dim iderminal As String
    Dim imprimir As Boolean = False
    ''' <summary>
    ''' Number of printed copies. The loop in ImprimirVeriFactu does not run when this is below 1.
    ''' </summary>
    Dim nroCopias As Integer = 1
    ''' <summary>
    ''' Set by DatosReceptor: True only when the customer row exists with a non-empty CIF. It is
    ''' passed to FacturaModificacionVF.
    ''' </summary>
    Dim existeDatos As Boolean = False
    ''' <summary>
    ''' Number of the previous chained record. It stays -1 when tVentasVFCab holds no other return,
    ''' and CrearFactura may replace it with numeroAbono_rect minus one.
    ''' </summary>
    Dim numero_abono As Long = -1
    ''' <summary>
    ''' These three chaining values stay empty unless DatosFactura finds a previous record. With an
    ''' empty huellaAnterior the hash starts a new chain.
    ''' </summary>
    Dim fechaExpedicionAnterior As String = ""
    Dim huellaAnterior As String = ""
    Dim numSerieAnterior As String = ""

    Dim monto_basico As Decimal
    Dim monto_ice As Decimal
    Dim fecha_factura_rectificar As String
    Dim numeroDocumento_rectificar As String
    ''' <summary>
    ''' Defaults to R5 and becomes R1 in DatosFactura when the sale has a customer code above zero.
    ''' </summary>
    Dim tipoFactura As String = "R5"
    Dim serieEmisor As String
    Dim codigo_sucursal As String = "0"
    Dim versionPrograma As String = ""
    Dim UsoPruebas As Boolean = False
    Dim telefonoEmisor As String = ""
    Dim impuestoVF As String = "01"
    Dim calificacionOperacion As String = "S"
    Dim urlQR As String = ""
    ''' <summary>
    ''' SHA-256 hash computed in CrearFactura and written by Procesa to both HuellaVF and Huella.
    ''' </summary>
    Dim huellaFactura As String = ""
    ''' <summary>
    ''' Captured once per record and reused both in the hash input and in the stored
    ''' FechaHoraHusoGenRegistro, so the stored row reproduces the hash input.
    ''' </summary>
    Dim fechaHoraGenRegistro As String = ""

    ''' <summary>
    ''' Overwritten in DatosFactura from VeriFactuModoOnline. When True, Procesa sends the record at
    ''' once; when False, Procesa only marks it pending.
    ''' </summary>
    Dim modeloVF As Boolean = True

    ''' <summary>
    ''' Constructor without printing: the printer fields stay empty and imprimir stays False, so
    ''' Procesa never calls ImprimirVeriFactu.
    ''' </summary>
    Sub New(ByVal _bd As ConexionNet, ByVal numero As String, ByVal _numAbono As String, _esboleta As Boolean)
        bd = _bd
        con = bd._conexion
        numFactura_ = numero
        numeroAbono_ant = _numAbono

        esBoleta = _esboleta

        tipo_programa = obtenerNombreBD()
        UsoPruebas = FuncionesComunes.ServidorPruebas(bd)
        ' CreateDirectory leaves an existing folder untouched, so reaching this call when the
        ' folder already exists does no harm.
        If Not System.IO.File.Exists(Application.StartupPath & "\FACTURAS_VERIFACTU") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\FACTURAS_VERIFACTU")
        End If
        If Not System.IO.File.Exists(rutaFacturas) Then
            My.Computer.FileSystem.CreateDirectory(rutaFacturas)
        End If
        ' Must run last, after numFactura_, numeroAbono_ant and esBoleta are set, because its
        ' queries are built from them.
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Constructor for printing. It stores the ticket printer settings that ImprimirVeriFactu
    ''' passes to ImprimirVF_R, and _imprimir decides whether Procesa prints after recording.
    ''' </summary>
    Sub New(ByVal _bd As ConexionNet, ByVal _impresora As String, ByVal _numCaracteres As Integer, ByVal numVenta As Long, ByVal _numAbono As String, ByVal _entrega As String, ByVal _cambio As String, ByVal _secuenciaCorte As String, ByVal _puerto As String, ByVal _numDecimales As Integer, ByVal _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        bd = _bd
        con = bd._conexion
        numeroAbono_ant = _numAbono
        numFactura_ = CType(numVenta, String)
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
        imprimir = _imprimir

        tipo_programa = obtenerNombreBD()
        UsoPruebas = FuncionesComunes.ServidorPruebas(bd)
        If Not System.IO.File.Exists(Application.StartupPath & "\FACTURAS_VERIFACTU") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\FACTURAS_VERIFACTU")
        End If
        If Not System.IO.File.Exists(rutaFacturas) Then
            My.Computer.FileSystem.CreateDirectory(rutaFacturas)
        End If
        DatosFactura()

    End Sub

    ''' <summary>
    ''' Takes the DataSource file name up to its first dot, for example "Demo.mdf" gives "DEMO".
    ''' When the connection string contains either keyword, compared in lower case, the catalog name
    ''' is used instead. The upper-cased result goes into tipo_programa, which CrearFactura searches
    ''' for "tpv".
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim nombre As String = ""
        nombre = Split(Path.GetFileName(con.DataSource), ".")(0)
        If LCase(con.ConnectionString).Contains("facturacionpv") Or LCase(con.ConnectionString).Contains("comercioejemplo") Then
            nombre = con.Database
        End If

        Return UCase(nombre)
    End Function

    ''' <summary>
    ''' Loads every field that the later steps read: sale date, customer and tax mode from the sale
    ''' header, the return amounts, the invoice type, the previous chained record, and the series
    ''' and date of the invoice being rectified.
    ''' </summary>
    Sub DatosFactura()

        ' Boletas live in parallel tables with the Bol suffix, so the same query serves both kinds
        ' of sale.
        Dim vtaTablaSQL As String = "tVentas"
        If esBoleta Then
            vtaTablaSQL = "tVentasBol"
        End If
        Dim total As Double = 0
        Dim consul As String = "select * from " & vtaTablaSQL & " where Numero = " & numFactura_
        Dim dtsfactura As DataTableReader = bd.ConsultaBD_DataTableReader(consul)

        If dtsfactura.Read Then
            ' A sale without FechaHora is dated now. That date is later used, as dd-MM-yyyy, in
            ' the QR URL, the hash and FechaExpedicion.
            fechaFactura = IIf(IsDBNull(dtsfactura("FechaHora")), DateTime.Now, dtsfactura("FechaHora"))
            id_cliente = IIf(IsDBNull(dtsfactura("Codigo_Cliente")), 0, dtsfactura("Codigo_Cliente"))
            ImpuestoIncluido = IIf(dtsfactura("ConDescuento") = 0, False, True)
            total = IIf(IsDBNull(dtsfactura("Total")), 0, dtsfactura("Total"))
            ' codigo_sucursal is taken from the sale's Codigo_Moneda column and is later passed to
            ' ObtenerVersion.
            codigo_sucursal = IIf(IsDBNull(dtsfactura("Codigo_Moneda")), "0", dtsfactura("Codigo_Moneda"))
            If Not IsDBNull(dtsfactura("descuento1")) Then
                ' descuento1 values 1 and 2 map to legend codes "01" and "02". Any other non-null
                ' value gives "00", and a null value keeps the default "01".
                Select Case dtsfactura("descuento1")
                    Case 1
                        codigoLeyenda = "01"
                    Case 2
                        codigoLeyenda = "02"
                    Case Else
                        codigoLeyenda = "00"
                End Select
            End If
        End If
        dtsfactura.Close()

        'obtener datos abono
        consul = "select * from tAbonosCab where Numero_abono = " & numeroAbono_ant
        ' The return header. If no row is found, monto_basico and monto_ice stay 0.
        dtsfactura = bd.ConsultaBD_DataTableReader(consul)

        If dtsfactura.Read Then
            id_cliente_abono = IIf(IsDBNull(dtsfactura("Codigo_Cliente")), 0, dtsfactura("Codigo_Cliente"))
            monto_basico = IIf(IsDBNull(dtsfactura("Total")), 0, dtsfactura("Total"))
            monto_ice = IIf(IsDBNull(dtsfactura("Iva_Desglosado")), 0, dtsfactura("Iva_Desglosado"))
            ' The net amount is the total minus its broken-down tax. For example, Total 121 with
            ' Iva_Desglosado 21 leaves monto_basico 100 and monto_ice 21.
            monto_basico = monto_basico - monto_ice
        End If
        dtsfactura.Close()

        ' A sale with a customer code above zero becomes an R1 rectification. Code 0, which is
        ' also the fallback for a null customer, keeps R5.
        If id_cliente > 0 Then
            tipoFactura = "R1"
        End If

        ' This returns the highest Numero_abono in tVentasVFCab other than this return, and -1
        ' when there is none. Only in the first case are the previous serial, date and hash loaded
        ' for chaining.
        numero_abono = obtenerUltimaFactura()

        ' Only a positive number loads the chain. The -1 sentinel, and also 0, leave the previous
        ' serial, date and hash empty.
        If numero_abono > 0 Then
            consul = "select * from tVentasVFCab where Numero_abono = " & numero_abono
            dtsfactura = bd.ConsultaBD_DataTableReader(consul)
            If dtsfactura.Read Then
                numSerieAnterior = IIf(IsDBNull(dtsfactura("NumSerieFactura")), "", dtsfactura("NumSerieFactura"))
                fechaExpedicionAnterior = IIf(IsDBNull(dtsfactura("FechaExpedicion")), "", dtsfactura("FechaExpedicion"))
                huellaAnterior = IIf(IsDBNull(dtsfactura("Huella")), "", dtsfactura("Huella"))
            End If
            dtsfactura.Close()
        End If

        ' The original sale's own VF record supplies the series number and issue date of the
        ' invoice being rectified. Both stay Nothing when the sale has no such row.
        consul = "select * from tVentasVFCab where Numero_factura = " & numFactura_
        dtsfactura = bd.ConsultaBD_DataTableReader(consul)
        If dtsfactura.Read Then
            numeroDocumento_rectificar = IIf(IsDBNull(dtsfactura("NumSerieFactura")), "", dtsfactura("NumSerieFactura"))
            fecha_factura_rectificar = IIf(IsDBNull(dtsfactura("FechaExpedicion")), "", dtsfactura("FechaExpedicion"))
        End If
        dtsfactura.Close()
        modeloVF = FuncionesComunes.VeriFactuModoOnline(bd)
    End Sub

    ''' <summary>
    ''' Obtiene el número de factura a crear
    ''' </summary>
    ''' <returns></returns>
    Function ObtenerNumFacConsecutivo() As Long
        ' The SQL returns the highest Consecutivo plus one, and the code subtracts one again, so
        ' the result is the current highest value. For example, a maximum of 41 is read as 42 and
        ' returned as 41. If no row is read, the default 1 minus 1 gives 0.
        Dim num As Long = 1
        Dim consul As String = "select isnull(Consecutivo, 0) as consecutivo from VentasMaestroSeries"
        Dim QryNumFactura As DataTableReader = bd.ConsultaBD_DataTableReader("select cast(max(consecutivo) as bigint) + 1 as consecutivo from (" & consul & ") A")

        If QryNumFactura.Read Then
            num = QryNumFactura("consecutivo")
        End If
        QryNumFactura.Close()
        num = num - 1
        Return num
    End Function

    Function obtenerUltimaFactura() As Long

        Dim resultado As Long = -1
        ' The max skips this return's own row, and isnull turns NULL into -1.
        Dim consul As String = "select isnull(max(Numero_abono), -1) as numFactura from tVentasVFCab where Numero_abono <> " & numeroAbono_ant
        Dim dtsfactura As DataTableReader = bd.ConsultaBD_DataTableReader(consul)

        If dtsfactura.Read Then
            resultado = IIf(IsDBNull(dtsfactura("numFactura")), -1, dtsfactura("numFactura"))
        End If
        dtsfactura.Close()

        Return resultado
    End Function

    'FUNCIONES RELACIONADAS CON FACTURACION ELECTRONICA

    Public Sub Enviar()

        ' Public entry point. It always takes the CrearFactura path, not CrearTicket.
        CrearFactura()

    End Sub


    ''' <summary>
    ''' Order matters here. DatosEmisor sets serieEmisor, the signer fields and the credentials
    ''' before they are read. DatosItem and DatosIva fill the field totals before the QR URL and the
    ''' hash use them.
    ''' </summary>
    Sub CrearFactura()
        Dim MomFactura As EmisorPV = DatosEmisor()
        Dim ClienteFactura As ReceptorPV = DatosReceptor()
        Dim itemsFact As DataSet = DatosItem()
        Dim impuestos As DataSet = TablaRecaudacion()
        Dim valoresIva As DataSet = DatosIva()
        Dim valoresIva_ant As DataSet = DatosIva_anterior()
        ' Per-rate amounts of the sale set against the per-rate amounts of the return.
        Dim valoresIva_facturar As DataSet = CalcularValoresFactura_IVA(impuestos, valoresIva_ant)

        ' "mmssff" is minutes, seconds and hundredths of a second. At 14:07:09.53 with series "A"
        ' the prefix is "R-070953-01-A-", and appending return number 15 gives "R-070953-01-A-15".
        ' Without a series the prefix is "R-070953-01-".
        lastNum = "R-" & Date.Now.ToString("mmssff") & "-01"
        If serieEmisor.Length > 0 Then
            lastNum = lastNum & "-" & serieEmisor
        End If
        lastNum &= "-"

        Dim existeRect As Boolean = False
        ' The returned number is stored as text. When it is above 1, the record before it becomes
        ' the chained predecessor. Only numero_abono changes here: the previous serial, date and
        ' hash keep the values DatosFactura loaded.
        numeroAbono_rect = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(bd, numFactura_, existeRect)
        If numeroAbono_rect > 1 Then
            numero_abono = numeroAbono_rect - 1
        End If

        Dim idSistema As String = ""
        Dim nombreSistema As String = ""
        Dim numeroInstalacion As String = ""
        versionPrograma = FuncionesComunes.ObtenerVersion(bd, codigo_sucursal)
        ' Called with the empty locals and versionPrograma, which feed the system fields of the
        ' XML.
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, nombreSistema, idSistema, numeroInstalacion, versionPrograma)
        Dim descripcionOperacion As String = "Rectificacion de factura"
        ' The check on the upper-cased name is case-insensitive because of ToLower. A program name
        ' containing "tpv" gets the ticket description and installation number "2", whatever the
        ' licence call returned.
        If tipo_programa.ToLower.Contains("tpv") Then
            descripcionOperacion = "Rectificacion de ticket"
            numeroInstalacion = "2"
        End If

        Dim qr As New GenerarQr
        ' The QR URL is built from the emitter NIF, the full series number, the sale date and the
        ' return subtotal, and differs between online mode and test servers.
        urlQR = qr.GenerarURL(MomFactura.Identificacion_Numero, lastNum & numeroAbono_rect, fechaFactura.ToString("dd-MM-yyyy"), subtotal_rect, modeloVF, UsoPruebas)
        Dim huella As New GenerarHuella
        ' Second precision plus the zone offset, for example a value ending in "T14:07:09+01:00".
        fechaHoraGenRegistro = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz")
        ' The hash input carries the return's tax total and subtotal and the previous record's
        ' hash. Changing any of these values after this point would leave the stored hash out of
        ' step with the XML.
        Dim cadenaHuella As String = huella.GenerarCadenaBaseAlta(MomFactura.Identificacion_Numero, lastNum & numeroAbono_rect, fechaFactura.ToString("dd-MM-yyyy"), tipoFactura, TotalImporteiva_rect, subtotal_rect, huellaAnterior, fechaHoraGenRegistro)
        huellaFactura = huella.GenerarHuellaSHA256(cadenaHuella)

        ' The return's line table and per-rate table go in with the return subtotal and tax total,
        ' while most other totals are those of the original sale. monto_basico and monto_ice
        ' describe the return header.
        Dim FacturaElect As New FacturaModificacionVF(modeloVF, numeroAbono_rect, huellaFactura, MomFactura, ClienteFactura, descripcionOperacion, valoresIva, valoresIva_ant, lastNum,
                      totalDescuento, iceTotalDesc, totalMontoGravable, totalNoSujetoIVA, importeBaseDebitoFiscal, totalImporteTasaCero, subtotal_rect, descuentoAdicional, montoTotal, TotalImporteiva_rect, importeTotalVenta,
                      idSistema, nombreSistema, existeDatos, numero_abono, numSerieAnterior, fechaExpedicionAnterior, huellaAnterior, numFactura_, monto_basico, monto_ice,
                      fecha_factura_rectificar, numeroDocumento_rectificar, tipoFactura, versionPrograma, numeroInstalacion, impuestoVF, calificacionOperacion, 0D)
        Dim xmlFactura As XmlDocument = FacturaElect.CreaXMLFacturaElectronica()
        Procesa(xmlFactura)
    End Sub


    ''' <summary>
    ''' Variant that rectifies with the original sale lines and totals: a "-12" series suffix, the
    ''' sale subtotal and tax in the hash and the QR URL, and zero basic and ICE amounts. Any
    ''' exception is shown in a message box and not rethrown.
    ''' </summary>
    Sub CrearTicket()
        Try

            Dim MomFactura As EmisorPV = DatosEmisor()
            Dim ClienteFactura As ReceptorPV = DatosReceptor()
            Dim itemsFact As DataSet = DatosItem()
            Dim impuestos As DataSet = TablaRecaudacion()

            ' Same prefix layout as in CrearFactura, with "-12" instead of "-01".
            lastNum = "R-" & Date.Now.ToString("mmssff") & "-12"
            If serieEmisor.Length > 0 Then
                lastNum = lastNum & "-" & serieEmisor
            End If
            lastNum &= "-"

            ' Starts as True here, while CrearFactura starts the same flag as False before the
            ' same call.
            Dim existeRect As Boolean = True
            numeroAbono_rect = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(bd, numFactura_, existeRect)
            If numeroAbono_rect > 1 Then
                numero_abono = numeroAbono_rect - 1
            End If

            Dim idSistema As String = ""
            Dim nombreSistema As String = ""
            Dim numeroInstalacion As String = ""
            versionPrograma = FuncionesComunes.ObtenerVersion(bd, codigo_sucursal)
            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, nombreSistema, idSistema, numeroInstalacion, versionPrograma)
            Dim descripcionOperacion As String = "Rectificacion de factura"
            If tipo_programa.ToLower.Contains("tpv") Then
                descripcionOperacion = "Rectificacion de ticket"
                numeroInstalacion = "2"
            End If

            Dim qr As New GenerarQr
            ' Uses subtotal and TotalImporteiva from DatosItem, not the _rect values from
            ' DatosIva, which this path never calls.
            urlQR = qr.GenerarURL(MomFactura.Identificacion_Numero, lastNum & numeroAbono_rect, fechaFactura.ToString("dd-MM-yyyy"), subtotal, modeloVF, UsoPruebas)
            Dim huella As New GenerarHuella
            fechaHoraGenRegistro = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz")
            Dim cadenaHuella As String = huella.GenerarCadenaBaseAlta(MomFactura.Identificacion_Numero, lastNum & numeroAbono_rect, fechaFactura.ToString("dd-MM-yyyy"), tipoFactura, TotalImporteiva, subtotal, huellaAnterior, fechaHoraGenRegistro)
            huellaFactura = huella.GenerarHuellaSHA256(cadenaHuella)

            Dim FacturaElect As New FacturaModificacionVF(modeloVF, numeroAbono_rect, huellaFactura, MomFactura, ClienteFactura, descripcionOperacion, itemsFact, impuestos, lastNum,
                      totalDescuento, iceTotalDesc, totalMontoGravable, totalNoSujetoIVA, importeBaseDebitoFiscal, totalImporteTasaCero, subtotal, descuentoAdicional, montoTotal, TotalImporteiva, importeTotalVenta,
                      idSistema, nombreSistema, existeDatos, numero_abono, numSerieAnterior, fechaExpedicionAnterior, huellaAnterior, numFactura_, 0D, 0D,
                      fecha_factura_rectificar, numeroDocumento_rectificar, tipoFactura, versionPrograma, numeroInstalacion, impuestoVF, calificacionOperacion, 0D)

            Dim xmlFactura As XmlDocument = FacturaElect.CreaXMLFacturaElectronica()
            Procesa(xmlFactura)

        Catch ex As Exception
            ' The error stops here, so the caller cannot tell whether the record was produced.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Prints nroCopias copies, each with a fresh ImprimirVF_R, of the rectifying record identified
    ''' by numeroAbono_rect.
    ''' </summary>
    Sub ImprimirVeriFactu()

        For i As Integer = 1 To nroCopias
            Dim vf As New ImprimirVF_R(bd, iderminal, numDecimales, -1, 1)
            ' CLng needs numeroAbono_rect to be numeric text, otherwise the conversion throws
            ' before printing.
            vf.ImprimirTicket(impresora, numCaracteres, CLng(numeroAbono_rect), entrega, cambio, secuenciaCorte, puerto, False, True, False)
        Next

    End Sub


    ''' <summary>
    ''' Writes the XML to disk, signs it and stores the hash, series, dates and QR URL on the
    ''' return's tVentasVFCab row. It then queues the record when offline, or sends it and records
    ''' the reply. Each failure path sets Empresas.VFPendientesEnvio so the record can be sent
    ''' again.
    ''' </summary>
    Sub Procesa(ByVal xmlFactura As XmlDocument)
        Dim pathRoute As String = rutaFacturas & "\"
        ' File names derive from numeroAbono_rect, for example "15_R.xml", "15_R_firmado.xml" and
        ' "15_R_resp.xml".
        Dim nombreArchivo As String = numeroAbono_rect & "_R"

        Dim xmlPrueba As XmlDocument = xmlFactura
        xmlPrueba.Save(pathRoute & nombreArchivo & ".xml")
        ' The second write replaces the file just saved, with UTF-8 encoding and no byte-order
        ' mark.
        Dim xw As XmlTextWriter = New XmlTextWriter(pathRoute & nombreArchivo & ".xml", New UTF8Encoding(False))
        xmlPrueba.WriteTo(xw)
        xw.Close()
        xmlPrueba = Nothing

        'firma xml
        Dim fichercert As String = Application.StartupPath & "\" & nombreFirmaDigital

        Dim objSigner As New FirmaVF
        ' The signer receives the path without an extension. The next load expects it to have
        ' written the same name with "_firmado.xml" added.
        objSigner.FirmaXML_Verifactu(pathRoute & nombreArchivo, fichercert, False, cod_dosificacion)
        ' Load the XML to validate
        Dim doc As New XmlDocument()
        doc.Load(pathRoute & nombreArchivo & "_firmado.xml")
        Dim conEmail As Boolean = True
        ' The same hash goes into both HuellaVF and Huella. The series stored is lastNum as it
        ' stands, and the date is in the same dd-MM-yyyy form used in the hash.
        Dim strUpate As String = "HuellaVF = '" & huellaFactura & "'"
        strUpate = strUpate & ", NumSerieFactura = '" & lastNum & "'"
        strUpate = strUpate & ", FechaExpedicion = '" & fechaFactura.ToString("dd-MM-yyyy") & "'"
        strUpate = strUpate & ", Huella = '" & huellaFactura & "'"
        strUpate = strUpate & ", FechaHoraHusoGenRegistro = '" & fechaHoraGenRegistro & "'"
        ' Every update here targets the return's row, keyed by numeroAbono_ant, not by
        ' numeroAbono_rect.
        Dim strDocumento As String = "Numero_abono = " & numeroAbono_ant
        bd.Update_BD_Local("tVentasVFCab", strUpate, "", False, strDocumento, False, "", "", "", -1)
        bd.GrabacionBD("update tVentasVFCab set UrlQR = '" & urlQR & "' where " & strDocumento)
        ' Printing happens after the row is updated and before any sending, so a ticket is printed
        ' even if the later submission fails.
        If imprimir = True Then ImprimirVeriFactu()

        ' Offline mode leaves the signed file on disk and only flags the row and the company as
        ' waiting to be sent.
        If Not modeloVF Then
            Dim estadoPendiente As String = "Pendiente de envio"
            Dim strEstado As String = ""
            strEstado = "EstadoVF = 0, "
            strEstado &= "VFaEnviarNota = 1, "
            strEstado = strEstado & "RespuestaVFMsg = '" & estadoPendiente & "'"
            Dim strWhere As String = "Numero_abono = " & numeroAbono_ant
            bd.Update_BD_Local("tVentasVFCab", strEstado, "", False, strWhere, False, "", "", "", -1)
            bd.GrabacionBD("update Empresas set VFPendientesEnvio = 1")
        Else
            Dim recepcion As New RecepcionPV
            ' The signed document's full markup is what gets sent.
            recepcion.comprobanteXml = doc.OuterXml
            doc = Nothing

            Dim mensaje As String = ""

            Dim enviarNota As New ComunicacionVF
            ' The certificate and its key are reused to send. The final argument selects the test
            ' server from UsoPruebas.
            enviarNota.EnvioDatosWR(fichercert, cod_dosificacion, recepcion, UsoPruebas, False)
            Dim cadJsonEnv As String = ""
            cadJsonEnv = enviarNota.jsonEnvio

            Dim cadJsonResp As String = ""
            cadJsonResp = enviarNota.jsonRespuesta
            ' A missing response object is handled below by flagging the company as pending and as
            ' having a last send without a response.
            If Not IsNothing(enviarNota.xmlRespuesta) Then
                enviarNota.xmlRespuesta.Save(pathRoute & nombreArchivo & "_resp.xml")

                Dim respuesta As New XmlDocument
                ' Reparsed into a separate document so the namespace manager and XPath queries
                ' work on it.
                respuesta.LoadXml(enviarNota.xmlRespuesta.InnerXml)
                Dim faultstring As String = Nothing
                Dim faultcode As Integer? = Nothing
                ' A SOAP fault stores its text with single quotes doubled so the SQL literal stays
                ' intact. It archives the response under ERRORES_WS and returns before the
                ' registration reply is read.
                If FuncionesComunes.TryGetSoapFault(respuesta, faultstring, faultcode) Then
                    Dim message As String = ""

                    message = "EstadoVF = 0, "
                    message &= "VFPendienteEnvio = 1, "
                    message = message & "RespuestaVFMsg = '" & Replace(faultstring, "'", "''") & "'"
                    Dim strWhereFault As String = "Numero_abono = " & numeroAbono_ant

                    bd.Update_BD_Local("tVentasVFCab", message, "", False, strWhereFault, False, "", "", "", -1)
                    If Not System.IO.Directory.Exists(Application.StartupPath & "\ERRORES_WS") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\ERRORES_WS")
                    End If
                    ' The true argument lets a later failure for the same number overwrite the
                    ' archived copy.
                    My.Computer.FileSystem.CopyFile(pathRoute & nombreArchivo & "_resp.xml", Application.StartupPath & "\ERRORES_WS\" & nombreArchivo & "_resp.xml", True)
                    bd.GrabacionBD("update Empresas set VFPendientesEnvio = 1")

                    Exit Sub
                End If

                Dim nsMgr As New XmlNamespaceManager(respuesta.NameTable)
                ' The prefix tikR is bound to the namespace of the registration reply, so the
                ' XPath queries below only match elements in that namespace.
                nsMgr.AddNamespace("tikR", "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/es/aeat/tike/cont/ws/RespuestaSuministro.xsd")

                'Ahora creamos un nodo que va a leer el elemento tema de la lista
                Dim nodoMessage As XmlNode = respuesta.SelectSingleNode("//tikR:DescripcionErrorRegistro", nsMgr)
                Dim retError As String = ""
                ' With no error description, retError is empty and the row is still written with
                ' an empty message.
                If Not nodoMessage Is Nothing Then

                    Dim retornoMsgError As String = nodoMessage.InnerText
                    retError = retornoMsgError

                Else
                    retError = ""
                End If

                Dim message1 As String = ""
                ' This write runs for every reply that is not a SOAP fault, and it also sets the
                ' company flag, whether or not an error description was found.
                message1 = "EstadoVF = 0, "
                message1 &= "VFaEnviarNota = 1, "
                message1 = message1 & "RespuestaVFMsg = '" & Replace(retError, "'", "''") & "'"
                Dim strWhere As String = "Numero_abono = " & numeroAbono_ant
                bd.Update_BD_Local("tVentasVFCab", message1, "", False, strWhere, False, "", "", "", -1)
                bd.GrabacionBD("update Empresas set VFPendientesEnvio = 1")
                ' This branch runs when there is an error description that does not contain
                ' "probando". The response is archived and the stored message is rebuilt to
                ' include the error code.
                If retError <> "" AndAlso Not retError.ToLower.Contains("probando") Then

                    'Ahora creamos un nodo que va a leer el elemento tema de la lista
                    Dim nodo As XmlNode = respuesta.SelectSingleNode("//tikR:CodigoErrorRegistro", nsMgr)
                    Dim retValue As String = ""
                    ' When CodigoErrorRegistro is absent, retValue stays empty and no pending flag
                    ' is considered.
                    If Not nodo Is Nothing Then

                        Dim retornoCodigoProcesamiento As String = nodo.InnerText

                        retValue = retornoCodigoProcesamiento
                    End If
                    If Not System.IO.Directory.Exists(Application.StartupPath & "\ERRORES_WS") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\ERRORES_WS")
                    End If
                    My.Computer.FileSystem.CopyFile(pathRoute & nombreArchivo & "_resp.xml", Application.StartupPath & "\ERRORES_WS\" & nombreArchivo & "_resp.xml", True)
                    ' The new text replaces the whole SET clause, so EstadoVF and VFaEnviarNota
                    ' keep the values written just above. For example, description "X" with code
                    ' "1100" is stored as "X 1100".
                    message1 = "RespuestaVFMsg = '" & Replace(retError, "'", "''") & " " & Replace(retValue, "'", "''") & "'"
                    If retValue.Length > 0 Then
                        Dim mensajeEnvio As String = ""
                        ' CInt throws if the code is not numeric. The helper decides from the code
                        ' whether the row should be retried.
                        If FuncionesComunes.DebeMarcarPendienteEnvio(CInt(retValue), mensajeEnvio) Then
                            message1 &= ", VFPendienteEnvio = 1"
                        End If
                    End If
                    bd.Update_BD_Local("tVentasVFCab", message1, "", False, strWhere, False, "", "", "", -1)
                End If
            Else
                ' No response at all: the record is left for a later send, and the company is
                ' marked as having a last send without a reply.
                bd.GrabacionBD("update Empresas set VFPendientesEnvio = 1")
                bd.GrabacionBD("update Empresas set VFUltimoEnvioSinRespuesta = 1")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Requests a token with the two credential fields and returns only the access token. Errors
    ''' are shown and then rethrown to the caller.
    ''' </summary>
    Function getToken() As String

        Try
            Dim tokenHacienda As New TokenHaciendaPV
            tokenHacienda.GetTokenHacienda(usuarioSifen, claveSifen)

            Return tokenHacienda.accessToken

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Reads the first company row into an EmisorPV and copies several of its columns into fields
    ''' used later for signing, the series prefix and the tax codes. It returns Nothing and leaves
    ''' the fields unchanged when Empresas is empty.
    ''' </summary>
    Private Function DatosEmisor() As EmisorPV
        Dim datos As EmisorPV = Nothing
        Dim sql As String = "select top 1 * from Empresas"
        Dim QryEmisor As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        If QryEmisor.Read Then

            datos = New EmisorPV(
            IIf(IsDBNull(QryEmisor("Nombre")), "", QryEmisor("Nombre")),
            IIf(IsDBNull(QryEmisor("Direccion")), "", QryEmisor("Direccion")),
            IIf(IsDBNull(QryEmisor("NIF")), "", QryEmisor("NIF")),
            IIf(IsDBNull(QryEmisor("CodigoPostal")), "", QryEmisor("CodigoPostal")),
            IIf(IsDBNull(QryEmisor("Poblacion")), "", QryEmisor("Poblacion")),
            IIf(IsDBNull(QryEmisor("Telefono")), "", QryEmisor("Telefono")),
            IIf(IsDBNull(QryEmisor("Serie")), "", QryEmisor("Serie")),
            IIf(IsDBNull(QryEmisor("Provincia")), "", QryEmisor("Provincia")),
            IIf(IsDBNull(QryEmisor("Email")), "", QryEmisor("Email")),
            IIf(IsDBNull(QryEmisor("Pais")), "", QryEmisor("Pais"))
            )
            codigoPostal = IIf(IsDBNull(QryEmisor("CodigoPostal")), "", QryEmisor("CodigoPostal"))
            nIT_Emisor = IIf(IsDBNull(QryEmisor("NIF")), "", QryEmisor("NIF"))
            direccion = IIf(IsDBNull(QryEmisor("Direccion")), "", QryEmisor("Direccion"))
            ' These two columns are also read below as the tax code and the operation
            ' qualification, so the credential fields and those codes share the same values.
            usuarioSifen = IIf(IsDBNull(QryEmisor("ImpuestoVF")), "", QryEmisor("ImpuestoVF"))
            claveSifen = IIf(IsDBNull(QryEmisor("CalificacionVF")), "", QryEmisor("CalificacionVF"))
            nombreFirmaDigital = IIf(IsDBNull(QryEmisor("FirmaDigital")), "", QryEmisor("FirmaDigital"))
            cod_dosificacion = IIf(IsDBNull(QryEmisor("ClaveCertificado")), "", QryEmisor("ClaveCertificado"))
            serieEmisor = IIf(IsDBNull(QryEmisor("Serie")), "", QryEmisor("Serie"))
            telefonoEmisor = IIf(IsDBNull(QryEmisor("Telefono")), "", QryEmisor("Telefono"))
            ' A null ImpuestoVF defaults to "01", and a null CalificacionVF defaults to "S".
            impuestoVF = IIf(IsDBNull(QryEmisor("ImpuestoVF")), "01", QryEmisor("ImpuestoVF"))
            calificacionOperacion = IIf(IsDBNull(QryEmisor("CalificacionVF")), "S", QryEmisor("CalificacionVF"))
            ' Only "S" becomes "S1", and every other value becomes "N1". For example, "N" gives
            ' "N1", while a null column, read as "S", gives "S1".
            If calificacionOperacion = "S" Then
                calificacionOperacion = "S1"
            Else
                calificacionOperacion = "N1"
            End If
            ' Tax codes "02" and "03" force "S1" regardless of the column. For example,
            ' CalificacionVF "N" with ImpuestoVF "03" ends as "S1".
            If impuestoVF = "02" Or impuestoVF = "03" Then
                calificacionOperacion = "S1"
            End If
        End If
        QryEmisor.Close()

        Return datos
    End Function


    ''' <summary>
    ''' Builds the recipient from the sale's customer. A customer that is not found, including code
    ''' 0 when no such client exists, becomes a generic final consumer with document type "02" and
    ''' number "00000000".
    ''' </summary>
    Private Function DatosReceptor() As ReceptorPV
        Dim recept As ReceptorPV = Nothing

        Dim consul As String = "select * from Clientes where Codigo = " & id_cliente
        Dim dtsfactura As DataTableReader = bd.ConsultaBD_DataTableReader(consul)

        If dtsfactura.Read Then
            ' Found customers always get document type "01". existeDatos is True only if the CIF
            ' is non-empty.
            numeroDocumento = IIf(IsDBNull(dtsfactura("CIF")), "00000000", dtsfactura("CIF"))
            tipoDocumento = "01"
            existeDatos = True
            If numeroDocumento.Length < 1 Then
                numeroDocumento = "00000000"
                existeDatos = False
            End If
            ' Name and surname are joined with a space and then trimmed, so a customer with only a
            ' name has no trailing space.
            Dim nombreCliente As String = IIf(IsDBNull(dtsfactura("Nombre")), "", dtsfactura("Nombre")) & " " & IIf(IsDBNull(dtsfactura("Apellidos")), "", dtsfactura("Apellidos"))

            recept = New ReceptorPV(nombreCliente.Trim, tipoDocumento, numeroDocumento, "ES",
                IIf(IsDBNull(dtsfactura("Email")), "SIN EMAIL", dtsfactura("Email")),
                IIf(IsDBNull(dtsfactura("Domicilio")), "SIN DOMICILIO", dtsfactura("Domicilio")),
                IIf(IsDBNull(dtsfactura("Localidad")), "", dtsfactura("Localidad")),
                IIf(IsDBNull(dtsfactura("CodPostal")), "", dtsfactura("CodPostal")),
                False, "")
        Else
            existeDatos = False
            recept = New ReceptorPV("CONSUMIDOR FINAL", "02", "00000000", "ES", "SIN EMAIL", "SIN DOMICILIO", "", "", False, "")
        End If

        Return recept
    End Function

    ''' <summary>
    ''' Turns each line of the original sale into an item row and accumulates the sale totals into
    ''' fields. It assumes the fields start at 0, because every amount is added with +=.
    ''' </summary>
    Private Function DatosItem() As DataSet
        Dim vtaDetalleTablaSQL As String = "tVentasDetalle"
        If esBoleta Then
            vtaDetalleTablaSQL = "tVentasDetalleBol"
        End If

        Dim datsetItems As DataSet = New DataSet
        Dim tabladetalle As DataTable = datsetItems.Tables.Add("itemsDetalle")
        tabladetalle.Columns.Add("CodigoProducto")
        tabladetalle.Columns.Add("CodigoSIN")
        tabladetalle.Columns.Add("NombreProducto")
        tabladetalle.Columns.Add("Cantidad")
        tabladetalle.Columns.Add("UnidadMedida")
        tabladetalle.Columns.Add("DescripcionProducto")
        tabladetalle.Columns.Add("PrecioUnitario")
        tabladetalle.Columns.Add("Subtotal")
        tabladetalle.Columns.Add("DescuentoSinIva")
        tabladetalle.Columns.Add("IndicadorFacturacion")
        tabladetalle.Columns.Add("ImporteTotal")
        tabladetalle.Columns.Add("Tipo_iva")
        tabladetalle.Columns.Add("ValorTasaIVA")
        tabladetalle.Columns.Add("ValorIVA")
        tabladetalle.Columns.Add("Importemontoiva")
        tabladetalle.Columns.Add("Codigo_SIN_tasa")

        'variables auxiliares
        Dim numRowID_Item = 1
        Dim consul As String = "select * from " & vtaDetalleTablaSQL & " where Codigo_venta = " & numFactura_
        Dim qryItems As DataTableReader = bd.ConsultaBD_DataTableReader(consul)

        While qryItems.Read

            ' The tax is only extracted from the unit price when prices include tax. Otherwise the
            ' price is already net and nothing is taken off.
            Dim IVaDesg As Double = IIf(ImpuestoIncluido, ObtenerValorImpuesto(True, qryItems("Precio"), qryItems("iva")), 0)
            Dim IVaDesg_Desc As Double = ObtenerValorImpuesto(True, qryItems("DescuentoImporte"), qryItems("iva"))

            Dim row_tablaDet As DataRow = tabladetalle.NewRow
            row_tablaDet.Item("CodigoProducto") = numRowID_Item
            row_tablaDet.Item("CodigoSIN") = ObtenerTipoProducto(qryItems("Codigo"))
            row_tablaDet.Item("NombreProducto") = qryItems("Codigo")
            row_tablaDet.Item("Cantidad") = FormatNumber(qryItems("Unidades"), 8)
            row_tablaDet.Item("UnidadMedida") = "UNI"
            row_tablaDet.Item("DescripcionProducto") = qryItems("Descripcion")
            ' For a gross price of 121 at 21%, the tax is 121 - 121/1.21 = 21, so PrecioUnitario
            ' is 100 written with 8 decimals. FormatNumber produces culture-formatted text.
            row_tablaDet.Item("PrecioUnitario") = FormatNumber(qryItems("Precio") - IVaDesg, 8)
            ' Subtotal and ImporteTotal are the same quantity, price times units minus Descuento,
            ' once as formatted text and once as a raw number.
            row_tablaDet.Item("Subtotal") = FormatNumber(qryItems("Precio") * qryItems("Unidades") - qryItems("Descuento"), 8)
            row_tablaDet.Item("DescuentoSinIva") = FormatNumber(qryItems("DescuentoImporte") - IVaDesg_Desc, 8)
            row_tablaDet.Item("IndicadorFacturacion") = "2"
            row_tablaDet.Item("ImporteTotal") = qryItems("Precio") * qryItems("Unidades") - qryItems("Descuento")
            row_tablaDet.Item("Tipo_iva") = 2
            row_tablaDet.Item("ValorTasaIVA") = qryItems("iva")
            row_tablaDet.Item("ValorIVA") = FormatNumber(qryItems("Iva_Desglosado"), 2)
            ' With tax included, price times units already holds the tax. Otherwise Iva_Desglosado
            ' is added on top.
            row_tablaDet.Item("Importemontoiva") = IIf(ImpuestoIncluido, qryItems("Precio") * qryItems("Unidades"), qryItems("Precio") * qryItems("Unidades") + qryItems("Iva_Desglosado"))

            'totales
            If qryItems("TasaTraslado") > 0 Then
                ' A line with a positive TasaTraslado counts as taxable, otherwise as not subject
                ' to tax. Both totals use mPrecio, not price times units.
                totalMontoGravable += qryItems("mPrecio")
            Else
                totalNoSujetoIVA += qryItems("mPrecio")
            End If

            ' Only rates 12 and 14 have their own codes, 2 and 3. Every other rate, including 0,
            ' maps to 0.
            Select Case CDbl(qryItems("iva"))
                Case 12
                    row_tablaDet.Item("Codigo_SIN_tasa") = 2
                Case 14
                    row_tablaDet.Item("Codigo_SIN_tasa") = 3
                Case Else
                    row_tablaDet.Item("Codigo_SIN_tasa") = 0
            End Select

            descuentoAdicional += qryItems("DescuentoImporte")
            TotalImporteiva += qryItems("Iva_Desglosado")

            tabladetalle.Rows.Add(row_tablaDet)

            numRowID_Item += 1
        End While
        qryItems.Close()

        'calculo general
        importeBaseDebitoFiscal = totalDescuento + totalMontoGravable
        totalImporteTasaCero = totalNoSujetoIVA + iceTotalDesc
        ' For example, taxable 100, not subject 20, discount 10 and tax 21 give a subtotal of 110
        ' and a sale total of 131, since the tax is only added at the last step.
        subtotal = importeBaseDebitoFiscal + totalImporteTasaCero - descuentoAdicional
        montoTotal = subtotal
        importeTotalVenta = montoTotal + TotalImporteiva

        Return datsetItems

    End Function

    ''' <summary>
    ''' Groups the original sale's lines by tax rate into Tasa, BaseImponible and Cuota rows, both
    ''' amounts formatted with 2 decimals.
    ''' </summary>
    Private Function TablaRecaudacion() As DataSet
        Dim vtaDetalleTablaSQL As String = "tVentasDetalle"
        Dim vtaTablaSQL As String = "tVentas"
        Dim campoRelacion As String = "Codigo_venta"
        If esBoleta Then
            vtaDetalleTablaSQL = "tVentasDetalleBol"
            vtaTablaSQL = "tVentasBol"
        End If

        Dim datsetItems As DataSet = New DataSet
        Dim tabladetalle As DataTable = datsetItems.Tables.Add("itemsImpuestos")

        tabladetalle.Columns.Add("Tasa")
        tabladetalle.Columns.Add("BaseImponible")
        tabladetalle.Columns.Add("Cuota")

        Dim numRow As Integer = 1
        ' The join ties each detail line to its sale header. ConIva and DescuentoTotal are fixed
        ' at 0 in the SQL.
        Dim consul As String = "select " & vtaDetalleTablaSQL & ".iva as Tasa, sum(" & vtaDetalleTablaSQL & ".mPrecio) as Total, sum(" & vtaDetalleTablaSQL &
            ".Iva_Desglosado) as Cuota, 0 as ConIva, 0 as DescuentoTotal from " & vtaTablaSQL & ", " & vtaDetalleTablaSQL & " where " & vtaDetalleTablaSQL & "." & campoRelacion & " = " &
            vtaTablaSQL & ".Numero and " & vtaDetalleTablaSQL & "." & campoRelacion & " = " & numFactura_ & " group by " & vtaDetalleTablaSQL & ".iva"

        Dim qryItems As DataTableReader = bd.ConsultaBD_DataTableReader(consul)

        While qryItems.Read
            Dim row_tablaDet As DataRow = tabladetalle.NewRow
            Dim cuota As Double = qryItems("Cuota")
            Dim baseImponible As Double
            ' Because the query fixes ConIva at 0, the first branch is the one taken, and the base
            ' is the summed mPrecio for that rate.
            If qryItems("ConIva") = 0 Then
                baseImponible = qryItems("Total") - qryItems("DescuentoTotal")
            Else
                baseImponible = qryItems("Total") - cuota - qryItems("DescuentoTotal")
            End If

            row_tablaDet.Item("Tasa") = qryItems("Tasa")
            row_tablaDet.Item("BaseImponible") = FormatNumber(baseImponible, 2)
            row_tablaDet.Item("Cuota") = FormatNumber(cuota, 2)

            tabladetalle.Rows.Add(row_tablaDet)
            numRow += 1
        End While
        qryItems.Close()

        Return datsetItems

    End Function


    ''' <summary>
    ''' With conImpuesto, the tax is extracted from a gross amount: 121 at 21 gives 121 - 100 = 21.
    ''' Otherwise it is added to a net amount: 100 at 21 gives 21. A zero rate gives 0 either way.
    ''' </summary>
    Function ObtenerValorImpuesto(conImpuesto As Boolean, base As Double, tipoImpuesto As Double) As Double
        Dim monto As Double = 0
        If conImpuesto Then
            monto = base - (base / (1 + tipoImpuesto / 100))
        Else
            monto = base * (tipoImpuesto / 100)
        End If
        ' Math.Round with a digit count rounds midpoints to even, so a value ending exactly in 5
        ' at the fourth decimal goes to the even neighbour.
        monto = Math.Round(monto, 3)
        Return monto
    End Function


    ''' <summary>
    ''' Looks up the line's tLineas row and keeps the first two characters of CodigoActividad. A
    ''' missing row or a null value gives "99100", which is cut to "99".
    ''' </summary>
    Function ObtenerTipoProducto(cod As Long) As String
        Dim res As String = "99100"
        Dim consulta As String = "select * from tLineas where ID = " & cod
        Dim qryResultado As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If qryResultado.Read Then
            res = IIf(IsDBNull(qryResultado("CodigoActividad")), "99100", qryResultado("CodigoActividad"))
        End If
        qryResultado.Close()

        If res.Length > 2 Then
            res = res.Substring(0, 2)
        End If

        Return res
    End Function

    ''' <summary>
    ''' Same lookup pattern as ObtenerTipoProducto, but it reads the FechaExpedicion column of
    ''' tLineas, with default "01", and keeps the first two characters.
    ''' </summary>
    Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim res As String = "01"
        Dim consulta As String = "select * from tLineas where ID = " & cod
        Dim qryResultado As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If qryResultado.Read Then
            res = IIf(IsDBNull(qryResultado("FechaExpedicion")), "01", qryResultado("FechaExpedicion"))
        End If
        qryResultado.Close()

        If res.Length > 2 Then
            res = res.Substring(0, 2)
        End If

        Return res
    End Function

    ''' <summary>
    ''' Builds item rows from the return's detail lines and accumulates the _rect totals. Unlike
    ''' DatosItem, it always extracts tax from the price as if the price included it.
    ''' </summary>
    Private Function DatosIva() As DataSet
        Dim vtaTablaSQL As String = "tAbonosDetalle"

        Dim datsetItems As DataSet = New DataSet
        Dim tabladetalle As DataTable = datsetItems.Tables.Add("itemsDetalle")
        tabladetalle.Columns.Add("CodigoProducto")
        tabladetalle.Columns.Add("CodigoSIN")
        tabladetalle.Columns.Add("NombreProducto")
        tabladetalle.Columns.Add("Cantidad")
        tabladetalle.Columns.Add("UnidadMedida")
        tabladetalle.Columns.Add("DescripcionProducto")
        tabladetalle.Columns.Add("PrecioUnitario")
        tabladetalle.Columns.Add("Subtotal")
        tabladetalle.Columns.Add("DescuentoSinIva")
        tabladetalle.Columns.Add("IndicadorFacturacion")
        tabladetalle.Columns.Add("ImporteTotal")
        tabladetalle.Columns.Add("Tipo_iva")
        tabladetalle.Columns.Add("ValorTasaIVA")
        tabladetalle.Columns.Add("ValorIVA")
        tabladetalle.Columns.Add("Importemontoiva")
        tabladetalle.Columns.Add("Codigo_SIN_tasa")

        Dim numRowID_Item = 1
        Dim consul As String = "select * from " & vtaTablaSQL & " where Numero_abono = " & numeroAbono_ant
        Dim qryItems As DataTableReader = bd.ConsultaBD_DataTableReader(consul)

        While qryItems.Read
            Dim IVaDesg As Double = ObtenerValorImpuesto(True, qryItems("Precio"), qryItems("iva"))
            Dim IVaDesg_Desc As Double = ObtenerValorImpuesto(True, qryItems("DescuentoImporte"), qryItems("iva"))

            Dim row_tablaDet As DataRow = tabladetalle.NewRow
            row_tablaDet.Item("CodigoProducto") = numRowID_Item
            row_tablaDet.Item("CodigoSIN") = ObtenerTipoProducto(qryItems("Codigo"))
            row_tablaDet.Item("NombreProducto") = qryItems("Codigo")
            row_tablaDet.Item("Cantidad") = FormatNumber(qryItems("Unidades"), 8)
            row_tablaDet.Item("UnidadMedida") = "UNI"
            row_tablaDet.Item("DescripcionProducto") = qryItems("Descripcion")
            row_tablaDet.Item("PrecioUnitario") = FormatNumber(qryItems("Precio") - IVaDesg, 8)
            ' For negative-price lines, the discount is added to mPrecio instead of subtracted, so
            ' it shrinks the amount's size in both cases. mPrecio -50 with discount 5 gives -45,
            ' and mPrecio 50 gives 45.
            If qryItems("Precio") < 0 Then
                row_tablaDet.Item("Subtotal") = FormatNumber(qryItems("mPrecio") + qryItems("DescuentoImporte"), 8)
            Else
                row_tablaDet.Item("Subtotal") = FormatNumber(qryItems("mPrecio") - qryItems("DescuentoImporte"), 8)
            End If
            row_tablaDet.Item("DescuentoSinIva") = FormatNumber(qryItems("DescuentoImporte") - IVaDesg_Desc, 8)
            row_tablaDet.Item("IndicadorFacturacion") = "2"
            row_tablaDet.Item("ImporteTotal") = qryItems("Precio") * qryItems("Unidades") - qryItems("Descuento")
            row_tablaDet.Item("Tipo_iva") = 2
            row_tablaDet.Item("ValorTasaIVA") = qryItems("iva")
            row_tablaDet.Item("ValorIVA") = FormatNumber(qryItems("Iva_Desglosado"), 2)
            row_tablaDet.Item("Importemontoiva") = IIf(ImpuestoIncluido, qryItems("Precio") * qryItems("Unidades"), qryItems("Precio") * qryItems("Unidades") + qryItems("Iva_Desglosado"))

            If qryItems("TasaTraslado") > 0 Then
                totalMontoGravable_rect += qryItems("mPrecio")
            Else
                totalNoSujetoIVA_rect += qryItems("mPrecio")
            End If

            Select Case CDbl(qryItems("iva"))
                Case 12
                    row_tablaDet.Item("Codigo_SIN_tasa") = 2
                Case 14
                    row_tablaDet.Item("Codigo_SIN_tasa") = 3
                Case Else
                    row_tablaDet.Item("Codigo_SIN_tasa") = 0
            End Select

            ' Same sign rule as the subtotal above: discounts on negative lines reduce
            ' descuentoAdicional_rect.
            If qryItems("Precio") < 0 Then
                descuentoAdicional_rect -= qryItems("DescuentoImporte")
            Else
                descuentoAdicional_rect += qryItems("DescuentoImporte")
            End If
            TotalImporteiva_rect += qryItems("Iva_Desglosado")

            tabladetalle.Rows.Add(row_tablaDet)
            numRowID_Item += 1
        End While
        qryItems.Close()

        importeBaseDebitoFiscal_rect = totalDescuento_rect + totalMontoGravable_rect
        totalImporteTasaCero_rect = totalNoSujetoIVA_rect + iceTotalDesc_rect
        subtotal_rect = importeBaseDebitoFiscal_rect + totalImporteTasaCero_rect - descuentoAdicional_rect
        ' When prices exclude tax, the return's tax is folded into subtotal_rect, which is the
        ' amount CrearFactura puts into the QR URL and the hash.
        If Not ImpuestoIncluido Then
            subtotal_rect += TotalImporteiva_rect
        End If
        ' For example, with tax included, taxable -100, no discount and tax -21 give subtotal_rect
        ' -100 and importeTotalVenta_rect -121.
        montoTotal_rect = subtotal_rect
        importeTotalVenta_rect = montoTotal_rect + TotalImporteiva_rect

        Return datsetItems
    End Function

    ''' <summary>
    ''' Groups the return's lines by tax rate into Tasa, BaseImponible and Cuota rows, the same
    ''' shape as TablaRecaudacion, which lets CalcularValoresFactura_IVA pair them by rate.
    ''' </summary>
    Private Function DatosIva_anterior() As DataSet
        Dim vtaDetalleTablaSQL As String = "tAbonosDetalle"
        Dim vtaTablaSQL As String = "tAbonosCab"
        Dim campoRelacion As String = "Numero_abono"

        Dim datsetdetafact As DataSet = New DataSet
        Dim tabladetalle As DataTable = datsetdetafact.Tables.Add("itemsImpuestos")

        tabladetalle.Columns.Add("Tasa")
        tabladetalle.Columns.Add("BaseImponible")
        tabladetalle.Columns.Add("Cuota")

        Dim numRow As Integer = 1
        Dim consulta As String = ""
        consulta = "select " & vtaDetalleTablaSQL & ".iva as Tasa, sum(" & vtaDetalleTablaSQL & ".mPrecio) as Total, sum(" & vtaDetalleTablaSQL &
            ".Iva_Desglosado) as Cuota, 0 as ConIva, 0 as DescuentoTotal from " & vtaTablaSQL & ", " & vtaDetalleTablaSQL & " where " & vtaDetalleTablaSQL & "." & campoRelacion & " = " &
            vtaTablaSQL & "." & campoRelacion & " and " & vtaDetalleTablaSQL & "." & campoRelacion & " = " & numeroAbono_ant & " group by " & vtaDetalleTablaSQL & ".iva"

        Dim qrydetafact As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)

        While qrydetafact.Read
            Dim row_tablaDet As DataRow = tabladetalle.NewRow
            Dim cuota As Double = qrydetafact("Cuota")
            Dim baseImponible As Double
            ' A negative total adds the discount rather than subtracting it, the same sign rule as
            ' DatosIva. With ConIva and DescuentoTotal fixed at 0 in the query, the base reduces
            ' to the summed mPrecio.
            If qrydetafact("Total") < 0 Then
                If qrydetafact("ConIva") = 0 Then
                    baseImponible = qrydetafact("Total") + qrydetafact("DescuentoTotal")
                Else
                    baseImponible = qrydetafact("Total") - cuota + qrydetafact("DescuentoTotal")
                End If
            Else
                If qrydetafact("ConIva") = 0 Then
                    baseImponible = qrydetafact("Total") - qrydetafact("DescuentoTotal")
                Else
                    baseImponible = qrydetafact("Total") - qrydetafact("DescuentoTotal") - cuota
                End If
            End If
            row_tablaDet.Item("Tasa") = qrydetafact("Tasa")
            row_tablaDet.Item("BaseImponible") = FormatNumber(baseImponible, 2)
            row_tablaDet.Item("Cuota") = FormatNumber(cuota, 2)
            tabladetalle.Rows.Add(row_tablaDet)
            numRow += 1
        End While
        qrydetafact.Close()

        Return datsetdetafact
    End Function

    ''' <summary>
    ''' Compares every sale rate row with every return rate row, so n sale rates and m return rates
    ''' give n times m rows. For example, rates 21 and 10 on both sides give four rows: two
    ''' differences and two unmatched sale rows.
    ''' </summary>
    Private Function CalcularValoresFactura_IVA(tablaImpuestos As DataSet, tablaImpuestos_ant As DataSet) As DataSet

        Dim tablaCalculo As DataSet = New DataSet

        Dim tablaDetalle As DataTable = tablaCalculo.Tables.Add("itemsImpuestos")

        tablaDetalle.Columns.Add("Tasa")
        tablaDetalle.Columns.Add("BaseImponible")
        tablaDetalle.Columns.Add("Cuota")

        For Each row As DataRow In tablaImpuestos.Tables("itemsImpuestos").Rows
            For Each row2 As DataRow In tablaImpuestos_ant.Tables("itemsImpuestos").Rows
                ' The rates are compared as the cell values stored by FormatNumber and the query,
                ' so equal rates must match exactly as stored.
                If row.Item("Tasa") = row2.Item("Tasa") Then
                    Dim row_tablaDet As DataRow = tablaDetalle.NewRow

                    row_tablaDet.Item("Tasa") = row.Item("Tasa")
                    Dim diferencia As Double = row.Item("BaseImponible") - row2.Item("BaseImponible")
                    ' The tax on the difference follows ImpuestoIncluido. With sale base 100 and
                    ' return base -100 at 21%, the difference is 200. With tax included, the cuota
                    ' is 34.711 and the base 165.29. Without it, the cuota is 42 and the base 158,
                    ' since the cuota is subtracted in both modes.
                    Dim montoI As Double = ObtenerValorImpuesto(ImpuestoIncluido, row.Item("BaseImponible") - row2.Item("BaseImponible"), row.Item("Tasa"))
                    row_tablaDet.Item("Cuota") = FormatNumber(montoI, 2)
                    row_tablaDet.Item("BaseImponible") = FormatNumber(diferencia - montoI, 2)
                    tablaDetalle.Rows.Add(row_tablaDet)

                Else
                    ' A non-matching pair repeats the sale row's own base and tax, split with the
                    ' same rule as above.
                    Dim row_tablaDet As DataRow = tablaDetalle.NewRow
                    row_tablaDet.Item("Tasa") = row.Item("Tasa")
                    Dim monto As Double = row.Item("BaseImponible")
                    Dim montoI As Double = ObtenerValorImpuesto(ImpuestoIncluido, row.Item("BaseImponible"), row.Item("Tasa"))
                    row_tablaDet.Item("Cuota") = FormatNumber(montoI, 2)
                    row_tablaDet.Item("BaseImponible") = FormatNumber(monto - montoI, 2)
                    tablaDetalle.Rows.Add(row_tablaDet)
                End If

            Next
        Next

        Return tablaCalculo
    End Function

End Class
