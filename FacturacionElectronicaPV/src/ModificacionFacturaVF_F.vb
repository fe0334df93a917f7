' Builds, signs and submits the tax record for a corrective sale (abono) that amends an earlier
' invoice or boleta ticket, then records the outcome in FacturasVF. Either constructor normalises
' the sale and abono numbers and calls DatosFactura, which loads header values, the previous
' record's chaining hash and the rectification details into fields. Enviar then hands off to
' CrearFactura or CrearTicket. Each of these reads issuer, receiver, lines and tax breakdown,
' adding line amounts into the shared Decimal totals, and builds the series, QR URL and SHA-256
' hash. Procesa saves and signs the XML, writes the hash and QR back, optionally prints, and in
' online mode sends the record and stores the response state.
Imports System.Web
Imports System.Xml
Imports ComprobacionQR
Imports FacturacionElectronicaPV.FirmaXadesNet
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class ModificacionFacturaVF_F
    ''' <summary>
    ''' Abono number after normalisation in the constructor; it is the key for num_factura,
    ''' num_abono and num_ticket in nearly every query here.
    ''' </summary>
    Dim numeroAbono As String
    ''' <summary>
    ''' Number of the original sale being amended. It selects the original in vwFacturasVF, seeds
    ''' ObtenerNumAbonoRectificativo and is the number printed by ImprimirVeriFactu.
    ''' </summary>
    Dim numFactura As String
    ''' <summary>
    ''' Corrective record number, held as text. CrearFactura and CrearTicket compare it with 1 and
    ''' subtract from it through implicit numeric conversion, and Procesa uses it as the prefix of
    ''' every XML file name.
    ''' </summary>
    Dim numeroFactura As String = "0"
    Dim numeroSerie As String
    Dim URL As String = "N/A"
    ''' <summary>
    ''' The defaults here and on the next line are replaced by ObtenerEmisor, which fills them from
    ''' the clave_impuesto and calificacion columns; getToken sends whatever they hold at call time.
    ''' </summary>
    Dim usuario_envio_facturae As String = "usuario"
    Dim passwd_envio_facturae As String = "password"
    ''' <summary>
    ''' Certificate file name relative to the startup folder, and its password on the next line.
    ''' Both become "" when the issuer row has nulls, and the File.Exists check in CrearFactura and
    ''' CrearTicket then routes to the pending state.
    ''' </summary>
    Dim _certificado As String
    Dim _cadenaCertificado As String
    ''' <summary>
    ''' Series suffix, filled by ObtenerEmisor from the provincia column. If the issuer query
    ''' returns no row it stays Nothing, and the .Length test when the series is built throws.
    ''' </summary>
    Dim Numero_Serie_Factura As String

    'totales de las lineas del abono
    Dim baseSujetaConImp As Decimal
    ''' <summary>
    ''' These totals only grow with += inside ObtenerLineas and are never reset, so each instance
    ''' must read its lines once; a second call would double every figure used in the QR and hash.
    ''' </summary>
    Dim baseSujetaSinImp As Decimal
    Dim baseNoSujetaConImp As Decimal
    Dim baseNoSujetaSinImp As Decimal
    Dim totalConImp As Decimal
    Dim totalSinImp As Decimal
    Dim importeTotal As Decimal
    Dim totalDescuentoLineas As Decimal
    Dim totalNeto As Decimal
    Dim cuotaTotal As Decimal
    Dim totalConCuota As Decimal

    'totales de las lineas originales
    Dim baseSujetaConImpOriginal As Decimal
    ''' <summary>
    ''' Counterparts filled by ObtenerLineasOriginales from the original ticket's lines; only
    ''' CrearFactura calls that method, so on the boleta path they stay zero.
    ''' </summary>
    Dim baseSujetaSinImpOriginal As Decimal
    Dim baseNoSujetaConImpOriginal As Decimal
    Dim baseNoSujetaSinImpOriginal As Decimal
    Dim totalConImpOriginal As Decimal
    Dim totalSinImpOriginal As Decimal
    Dim importeTotalOriginal As Decimal
    Dim totalDescuentoLineasOriginal As Decimal
    Dim totalNetoOriginal As Decimal
    Dim cuotaTotalOriginal As Decimal
    Dim totalConCuotaOriginal As Decimal

    Dim baseOpAfecIgic As Decimal
    Dim basesOpSujIgic As Decimal
    Dim baseOpIgic As Decimal
    Dim imRepIgic As Decimal
    Dim cuotRepRecIgic As Decimal
    Dim baseOpNoSujetaIgic As Decimal
    Dim baseOpSujPC As Decimal
    Dim precioConSujIgic As Decimal
    Dim baseOpSujAlt As Decimal
    Dim imRepSujAlt As Decimal
    Dim baseOpImgCeutaMelilla As Decimal
    ''' <summary>
    ''' Loaded from total_importe_imp_ex of the abono row. CrearFactura passes it as the last
    ''' constructor argument, while CrearTicket passes 0 in its place.
    ''' </summary>
    Dim totalImporteImpEx As Decimal

    ''' <summary>
    ''' Set by DatosFactura to True when PRECIO_VENTA_IVA_INCLUDED is non-zero. It decides whether
    ''' line prices are treated as tax-included in ObtenerLineas, ObtenerLineasOriginales and
    ''' RepartoCuotas, and it stays False if the abono row is not found.
    ''' </summary>
    Public ImpuestoIncluido As Boolean

    'datos cabecera factura
    Dim fechaExpedición As Date
    ''' <summary>
    ''' Rebuilt before use as "R" + current year + "-F" or "-T", an optional "-" plus
    ''' Numero_Serie_Factura, and a trailing "/". With series "3" this gives R&lt;year&gt;-F-3/, and
    ''' the record number is appended to it for the QR and the hash.
    ''' </summary>
    Dim serieFactura As String = "F"
    Dim claveRegimen As String = "01"
    Dim claveImpuestoLinea As String = "01"
    Dim NIF_Representante As String = ""
    Dim versionXml As String = "1.0"
    Dim direccion As String = "1.0"
    Dim cif As String = "N/A"
    Dim nombre_comercial As String
    Dim numCliente As Integer
    Dim idcliente As Integer
    ''' <summary>
    ''' "NO_EXISTE" marks an absent NIF. ObtenerReceptor puts it back whenever the customer NIF is
    ''' empty, and it clears tieneNifReceptor at the same time.
    ''' </summary>
    Dim nifReceptor As String = "NO_EXISTE"
    Dim idTipoReceptor As String
    ''' <summary>
    ''' Folder that receives the generated XML, the signer's output and the saved response, all
    ''' named from numeroFactura.
    ''' </summary>
    Dim rutaReportes As String = Application.StartupPath + "\VF_F_XML_Enviado"
    Dim esBoleta As Boolean = False
    Dim impresora As String
    Dim numCaracteres As Integer
    Dim zona As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    ''' <summary>
    ''' Used only to build the ImprimirVF_F printer; it does not affect the amounts sent in the
    ''' record.
    ''' </summary>
    Dim numDecimalesTarifa As Integer = 2
    Dim iderminal As String
    ''' <summary>
    ''' Only the TPV constructor sets this and nroCopias. Procesa prints nroCopias copies when it is
    ''' True.
    ''' </summary>
    Dim imprimir As Boolean = False
    Dim nroCopias As Integer = 1
    Dim tieneNifReceptor As Boolean = False
    ''' <summary>
    ''' -1 means no previous record. DatosFactura sets it from obtenerUltimaFactura, and
    ''' CrearFactura/CrearTicket overwrite it with numeroFactura - 1 when the new number is above 1.
    ''' </summary>
    Dim numrectificativa As Long = -1
    Dim Facturas_Rectificadas_Autofactura As String = ""
    ''' <summary>
    ''' Hash of the previous record, fed into GenerarCadenaBaseAlta to chain this record to it. It
    ''' stays "" when DatosFactura finds no earlier record or that record has no hash.
    ''' </summary>
    Dim huella_anterior As String = ""
    Dim Tipo_Rectificativa As String = ""
    Dim totalDevolucion As Decimal
    Dim cuotaDevolucion As Decimal
    Dim Facturas_Rectificadas_Factura As String
    Dim Tipo_Rectificativa_Factura As String
    ''' <summary>
    ''' Starts as "R5". DatosFactura switches it to "R1" when the abono has a customer, and
    ''' ObtenerReceptor can set it back to "R5" for an unidentified customer. The hash is computed
    ''' after both, so it uses the final value.
    ''' </summary>
    Dim tipoFactura As String = "R5"
    Dim nmrVersion As String = "1.0"
    Dim version As String = ""
    ''' <summary>
    ''' Passed to both the QR builder and EnvioDatosWR to choose the test or live endpoint.
    ''' </summary>
    Dim servidor_pruebasVeriFactu As Boolean = False
    Dim poblacion As String = ""
    Dim idAnticipada As Long = -1
    Dim claveImpuesto As String = "01"
    Dim calificacion As String = "0"
    ''' <summary>
    ''' qrURL, huella and fechaHoraHusoGen are computed in CrearFactura/CrearTicket and persisted by
    ''' Procesa, which those methods call only after setting all three.
    ''' </summary>
    Dim qrURL As String = ""
    Dim huella As String = ""
    Dim fechaHoraHusoGen As String = ""
    ''' <summary>
    ''' Replaced in DatosFactura by VeriFactuModoOnline. When False, Procesa marks the row as sent
    ''' with an explanatory detail and makes no network call.
    ''' </summary>
    Dim modo As Boolean = True
    ''' <summary>
    ''' Bonus amount from the abono's bonificacion column. Any non-zero value adds a per-line bonus
    ''' in ObtenerLineas and bonus columns in ObtenerImpuestos, and in CrearFactura it also selects
    ''' the FacturaModificacionVF_RE path.
    ''' </summary>
    Dim baseImporteBoniPV As Double = 0


    ''' <summary>
    ''' Constructor a pantalla para comprobar
    ''' </summary>
    ''' <param name="numero"></param>
    ''' <param name="_numAbono"></param>
    ''' <param name="_esboleta"></param>
    Public Sub New(_bd As ConexionNet, numero As String, _numAbono As String, _esboleta As Boolean)
        bd = _bd
        con = bd._conexion
        ' Round-tripping through Long turns "0042" into "42" and throws FormatException for
        ' non-numeric text. The normalised text is what later gets concatenated into the SQL and
        ' the file names.
        numFactura = Long.Parse(numero, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
        numeroAbono = Long.Parse(_numAbono, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
        esBoleta = _esboleta
        ' tipo_programa is later tested, lower-cased, in CrearFactura/CrearTicket to choose
        ' alternate comercial and empresa values.
        tipo_programa = obtenerNombreBD()
        servidor_pruebasVeriFactu = FuncionesComunes.ServidorPruebas(bd)
        ' File.Exists is false for a folder, so CreateDirectory runs on every construction; it
        ' does not fail when the folder already exists.
        If Not System.IO.File.Exists(Application.StartupPath + "\VF_F") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\VF_F")
        End If
        If Not System.IO.File.Exists(rutaReportes) Then
            My.Computer.FileSystem.CreateDirectory(rutaReportes)
        End If

        ' Must run here because Enviar relies on fields it fills: ImpuestoIncluido, tipoFactura,
        ' huella_anterior, the rectification lists and modo.
        DatosFactura()
    End Sub


    ''' <summary>
    ''' Constructor a TPV para imprimir el ticket
    ''' </summary>
    ''' <param name="_impresora"></param>
    ''' <param name="_numCaracteres"></param>
    ''' <param name="numVenta"></param>
    ''' <param name="_numAbono"></param>
    ''' <param name="_entrega"></param>
    ''' <param name="_cambio"></param>
    ''' <param name="_secuenciaCorte"></param>
    ''' <param name="_puerto"></param>
    ''' <param name="_numDecimales"></param>
    ''' <param name="boleta"></param>
    ''' <param name="_nroCopias"></param>
    ''' <param name="_imprimir"></param>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _numAbono As String, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False,
                   Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        bd = _bd
        con = bd._conexion
        ' The abono number is normalised through Long as in the other constructor, while numVenta
        ' is already numeric and only needs formatting.
        numeroAbono = Long.Parse(_numAbono, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
        numFactura = numVenta.ToString(System.Globalization.CultureInfo.InvariantCulture)
        esBoleta = boleta
        impresora = _impresora
        numCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimalesTarifa = _numDecimales
        iderminal = _iderminal
        nroCopias = _nroCopias
        ' imprimir is set only through this constructor, so the screen constructor never prints
        ' from Procesa.
        imprimir = _imprimir
        tipo_programa = obtenerNombreBD()
        servidor_pruebasVeriFactu = FuncionesComunes.ServidorPruebas(bd)

        If Not System.IO.File.Exists(Application.StartupPath + "\VF_F") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\VF_F")
        End If
        If Not System.IO.File.Exists(rutaReportes) Then
            My.Computer.FileSystem.CreateDirectory(rutaReportes)
        End If

        ' Same loading step as the screen constructor, done after the printing fields are stored.
        DatosFactura()

    End Sub


    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""
        ' The default is the file name of the data source without its extension, so
        ' "C:\datos\Tienda.mdb" gives "Tienda" and the return value is "TIENDA".
        nombreBD = Split(IO.Path.GetFileName(con.DataSource), ".")(0)
        ' For connection strings that name a catalog, the catalog reported by the connection
        ' replaces the file-based name.
        If LCase(con.ConnectionString).Contains("catalog=") Or LCase(con.ConnectionString).Contains("initial_catalog") Then
            nombreBD = con.Database
            ' With both a catalog and a server address in the string, bdGarravio is set and a fixed
            ' name is returned.
            If LCase(con.ConnectionString).Contains("ip=") Or LCase(con.ConnectionString).Contains("datasource=") Then 'para saber si nos hemos conectado al servidor de sql de garravio
                bdGarravio = True
                nombreBD = "GARRAVIO"
            End If
        End If

        ' The result is upper-cased, while callers compare it case-insensitively with ToLower.
        Return UCase(nombreBD)
    End Function

    Public Sub DatosFactura()
        ' Boletas keep their headers in BoletasVF and invoices in FacturasVF. Both queries below
        ' read the abono's row in whichever table applies.
        Dim tabla_facturas As String = "FacturasVF"
        If esBoleta Then
            tabla_facturas = "BoletasVF"
        End If

        Dim descuento_factura As Double = 0
        Dim sqlDatosTicketOriginal As String = "select * from " + tabla_facturas + " where num_factura=" + numeroAbono

        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader(sqlDatosTicketOriginal)
        If dr.Read Then
            ' IIf evaluates both branches, but reading a DBNull column is harmless; only the
            ' chosen value is converted. A missing date falls back to the current time.
            fechaExpedición = IIf(IsDBNull(dr("FECHA")), System.DateTime.Now, dr("FECHA"))
            numCliente = IIf(IsDBNull(dr("num_cliente")), 0, dr("num_cliente"))
            ' Any non-zero value means prices include tax; this flag drives all later splits
            ' between base and tax.
            ImpuestoIncluido = IIf(dr("PRECIO_VENTA_IVA_INCLUIDO") = 0, False, True)
            descuento_factura = IIf(IsDBNull(dr("DESCUENTO")), 0, dr("DESCUENTO"))
            ' Version stamp of the abono row, defaulting to "1.0", later passed to ObtenerVersion.
            nmrVersion = IIf(IsDBNull(dr("version")), "1.0", dr("version"))
            totalImporteImpEx = IIf(IsDBNull(dr("total_importe_imp_ex")), 0, dr("total_importe_imp_ex"))
            baseImporteBoniPV = IIf(IsDBNull(dr("bonificacion")), 0, dr("bonificacion"))
        End If
        dr.Close()

        ' Re-reads the same row for the refund figures. With DESCUENTO 121 and importe_impuesto
        ' 21, totalDevolucion becomes 100 and cuotaDevolucion 21.
        sqlDatosTicketOriginal = "select * from " + tabla_facturas + " where num_factura=" + numeroAbono
        dr = bd.ConsultaBD_DataTableReader(sqlDatosTicketOriginal)
        If dr.Read Then
            idcliente = IIf(IsDBNull(dr("num_cliente")), 0, dr("num_cliente"))
            totalDevolucion = IIf(IsDBNull(dr("DESCUENTO")), 0, dr("DESCUENTO"))
            cuotaDevolucion = IIf(IsDBNull(dr("importe_impuesto")), 0, dr("importe_impuesto"))
            totalDevolucion = Decimal.Subtract(totalDevolucion, cuotaDevolucion)
        End If
        dr.Close()

        ' A positive customer number selects "R1"; a null customer reads as 0 and keeps "R5".
        If numCliente > 0 Then
            tipoFactura = "R1"
        End If

        ' When no earlier record exists the result is -1, the block is skipped and huella_anterior
        ' stays "", so the hash has no predecessor.
        numrectificativa = obtenerUltimaFactura()
        If numrectificativa > 0 Then
            ' Corrective records are stored with tipo_factura 3 for invoices and 4 for boletas,
            ' while original sales use 1 and 2, as in the view query below.
            sqlDatosTicketOriginal = "select * from FacturasVF where num_factura=" & numrectificativa & " and tipo_factura=" & IIf(Not esBoleta, 3, 4)
            dr = bd.ConsultaBD_DataTableReader(sqlDatosTicketOriginal)
            If dr.Read Then
                Tipo_Rectificativa = IIf(IsDBNull(dr("tipo_rectificativa")), "", dr("tipo_rectificativa"))
                Facturas_Rectificadas_Autofactura = IIf(IsDBNull(dr("Facturas_rectificadas_autofactura_tipo_4")), "", dr("Facturas_rectificadas_autofactura_tipo_4"))
                huella_anterior = IIf(IsDBNull(dr("huella")), "", dr("huella"))
            End If
            dr.Close()
        End If

        ' Reads the original sale's rectification type and list of rectified invoices; both stay
        ' Nothing if the view has no matching row.
        sqlDatosTicketOriginal = "select * from vwFacturasVF where num_factura=" + numFactura + " and tipo_factura=" & IIf(Not esBoleta, 1, 2)
        dr = bd.ConsultaBD_DataTableReader(sqlDatosTicketOriginal)
        If dr.Read Then
            Tipo_Rectificativa_Factura = IIf(IsDBNull(dr("tipo_rectificativa")), "", dr("tipo_rectificativa"))
            Facturas_Rectificadas_Factura = IIf(IsDBNull(dr("Facturas_rectificadas_autofactura_tipo_4")), "", dr("Facturas_rectificadas_autofactura_tipo_4"))
        End If
        dr.Close()

        ' Read last, so the online/offline decision reflects the setting at construction time, not
        ' at sending time.
        modo = FuncionesComunes.VeriFactuModoOnline(bd)

    End Sub

    ''' <summary>
    ''' Takes the highest num_factura in the view and returns it minus one; a top value of 57
    ''' returns 56, and an empty view leaves id at 1 and returns 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim id As Long = 1
        Dim tabla As String = "VEvwUltimaFacturaEmitidaTerminal"

        Dim drNumFac As DataTableReader
        drNumFac = bd.ConsultaBD_DataTableReader("SELECT num_factura FROM " + tabla + " order by num_factura desc")
        If drNumFac.Read Then
            id = drNumFac("num_factura")

        Else

        End If
        drNumFac.Close()
        id = id - 1
        Return id
    End Function

    ''' <summary>
    ''' Devuelve el numero de la ultima factura anticipada del abono
    ''' </summary>
    ''' <returns>numero de la factura o -1 en caso de que no exista</returns>
    Public Function obtenerUltimaFactura() As Long
        ' -1 is returned both when there is no row and when numero_anticipada is null.
        Dim id As Long = -1

        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader("select numero_anticipada from vwUltimaFacturaAnterior where num_factura=" + numeroAbono + " and tipo_factura=" & IIf(Not esBoleta, 3, 4))
        If dr.Read Then
            id = IIf(IsDBNull(dr("numero_anticipada")), -1, dr("numero_anticipada"))
        End If
        dr.Close()
        Return id
    End Function

    ''' <summary>
    ''' Boletas go through CrearTicket, which skips the original-line and bonus-record steps and
    ''' reports errors in a message box instead of throwing.
    ''' </summary>
    Public Sub Enviar()
        If Not esBoleta Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    Public Sub CrearFactura()

        ' Call order matters. ObtenerEmisor fills the certificate and series fields,
        ' ObtenerReceptor may change tipoFactura, and ObtenerLineas fills the totals that the QR
        ' and hash read below.
        Dim emisor As EmisorPV = ObtenerEmisor()
        Dim receptor As ReceptorPV = ObtenerReceptor()
        Dim lineas As DataSet = ObtenerLineas()
        Dim impuesto As DataSet = ObtenerImpuestos()
        ' Fills the *Original totals, and RepartoCuotas pairs current and original tax rows by
        ' rate.
        Dim lineasOriginales As DataSet = ObtenerLineasOriginales()
        Dim impuestosOriginales As DataSet = ObtenerImpuestosOriginales()
        Dim reparto_cuotas As DataSet = RepartoCuotas(impuesto, impuestosOriginales)

        ' The bonus is added before the QR and the hash, so both carry it: an importeTotal of 100
        ' with a bonus of 5 gives 105. Unlike CrearTicket, a negative bonus is also added here.
        If baseImporteBoniPV <> 0 Then
            importeTotal += baseImporteBoniPV
        End If

        'Formamos la serie de la factura
        serieFactura = "R" + DateTime.Now.ToString("yyyy") + "-F"
        If Numero_Serie_Factura.Length > 0 Then
            serieFactura = serieFactura + "-" + Numero_Serie_Factura
        End If
        serieFactura &= "/"

        ' False selects the invoice numbering. If the new number is 8, numrectificativa becomes 7
        ' and replaces the value DatosFactura found.
        numeroFactura = ObtenerNumAbonoRectificativo(bd, numFactura, False)
        If numeroFactura > 1 Then
            numrectificativa = numeroFactura - 1
        End If
        Dim nombre_programa As String = ""
        Dim version As String = ""
        Dim empresa As String = ""
        ' The local version shadows the field inside this method, so Me.version is needed to reach
        ' the field. The locals nombre_programa, version and empresa go to the licence call and
        ' then to the record constructor.
        Me.version = FuncionesComunes.ObtenerVersion(bd, nmrVersion)
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, nombre_programa, version, empresa, Me.version)
        ' comercial and empresa switch to alternate literal values when the database name from
        ' obtenerNombreBD contains the fixed server name.
        Dim comercial = "992220"
        If tipo_programa.ToLower.Contains("garravio") Then
            comercial = "942240"
            empresa = "EMPRESA DEMO"
        End If
        Dim qr As GenerarQr = New GenerarQr
        ' The QR encodes the issuer NIF, series plus number (for example R<year>-F-3/8), the issue
        ' date as dd-MM-yyyy, the total, the mode and the test-server flag.
        qrURL = qr.GenerarURL(emisor.Identificacion_Numero, serieFactura & numeroFactura, fechaExpedición.ToString("dd-MM-yyyy"), importeTotal, modo, servidor_pruebasVeriFactu)

        Dim generardadoshuella As GenerarHuella = New GenerarHuella
        ' The timestamp with time-zone offset is taken once and reused both in the hash string and
        ' in Procesa's UPDATE, so the stored value matches the hashed one.
        fechaHoraHusoGen = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz")
        Dim cadenaHuella = generardadoshuella.GenerarCadenaBaseAlta(emisor.Identificacion_Numero, serieFactura & numeroFactura, fechaExpedición.ToString("dd-MM-yyyy"), tipoFactura,
                                                                    cuotaTotal, importeTotal, huella_anterior, fechaHoraHusoGen)
        ' The same digest is saved by Procesa as both huella and huella_registro.
        huella = generardadoshuella.GenerarHuellaSHA256(cadenaHuella)

        ' A bonus switches claveImpuesto to "05" and uses the _RE record class. ObtenerEmisor
        ' already ran, so this "05" does not affect the calificacion it derived.
        If baseImporteBoniPV <> 0 Then
            claveImpuesto = "05"
            Dim facturaVF As FacturaModificacionVF_RE

            facturaVF = New FacturaModificacionVF_RE(modo, numeroFactura, huella, emisor, receptor, comercial, lineas, impuesto, serieFactura, baseSujetaConImp, baseSujetaSinImp, baseNoSujetaConImp, baseNoSujetaSinImp,
            totalConImp, totalSinImp, importeTotal, totalDescuentoLineas, totalNeto, cuotaTotal, totalConCuota, version, nombre_programa,
            tieneNifReceptor, numrectificativa, Tipo_Rectificativa, Facturas_Rectificadas_Autofactura, huella_anterior, numFactura, totalDevolucion, cuotaDevolucion,
            Facturas_Rectificadas_Factura, Tipo_Rectificativa_Factura, tipoFactura, Me.version, empresa, claveImpuesto, calificacion, totalImporteImpEx)

            Dim facturaVxXml As System.Xml.XmlDocument = facturaVF.CreaXMLFacturaElectronica()
            ' The certificate is only checked for existence. If the file is absent, no XML is
            ' saved, the pending state is set and the user is warned.
            Dim _fileCertificado As String = Application.StartupPath + "\" + _certificado

            If System.IO.File.Exists(_fileCertificado) Then
                Procesa(facturaVxXml)
            Else
                FuncionesComunes.PonerEstadoPendienteVeriFactu(bd)
                MsgBox("AVISO: No se ha completado el envío por no existir el certificado. Puedes continuar con la emisión de facturas pero no se enviará nada a Hacienda. A la espera de que cargues el certificado electrónico.")
            End If
        Else
            Dim facturaVF As FacturaModificacionVF

            ' Same arguments as the bonus branch but with the plain record class; claveImpuesto
            ' keeps the value from ObtenerEmisor.
            facturaVF = New FacturaModificacionVF(modo, numeroFactura, huella, emisor, receptor, comercial, lineas, impuesto, serieFactura, baseSujetaConImp, baseSujetaSinImp, baseNoSujetaConImp, baseNoSujetaSinImp,
            totalConImp, totalSinImp, importeTotal, totalDescuentoLineas, totalNeto, cuotaTotal, totalConCuota, version, nombre_programa,
            tieneNifReceptor, numrectificativa, Tipo_Rectificativa, Facturas_Rectificadas_Autofactura, huella_anterior, numFactura, totalDevolucion, cuotaDevolucion,
            Facturas_Rectificadas_Factura, Tipo_Rectificativa_Factura, tipoFactura, Me.version, empresa, claveImpuesto, calificacion, totalImporteImpEx)

            Dim facturaVxXml As System.Xml.XmlDocument = facturaVF.CreaXMLFacturaElectronica()
            Dim _fileCertificado As String = Application.StartupPath + "\" + _certificado

            If System.IO.File.Exists(_fileCertificado) Then
                Procesa(facturaVxXml)
            Else
                FuncionesComunes.PonerEstadoPendienteVeriFactu(bd)
                MsgBox("AVISO: No se ha completado el envío por no existir el certificado. Puedes continuar con la emisión de facturas pero no se enviará nada a Hacienda. A la espera de que cargues el certificado electrónico.")
            End If
        End If
    End Sub


    Public Sub CrearTicket()
        ' Any exception from the database reads, the numbering, the hash or Procesa is shown to
        ' the user and swallowed, so callers cannot tell that sending failed.
        Try
            Dim emisor As EmisorPV = ObtenerEmisor()
            Dim receptor As ReceptorPV = ObtenerReceptor()
            Dim lineas As DataSet = ObtenerLineas()
            Dim impuesto As DataSet = ObtenerImpuestos()

            ' Only a positive bonus is added here, while CrearFactura adds any non-zero bonus.
            If baseImporteBoniPV > 0 Then
                importeTotal += baseImporteBoniPV
            End If

            'Formamos la serie del ticket
            serieFactura = "R" + DateTime.Now.ToString("yyyy") + "-T"
            If Numero_Serie_Factura.Length > 0 Then
                serieFactura = serieFactura + "-" + Numero_Serie_Factura
            End If
            serieFactura &= "/"

            ' True asks for boleta numbering; the previous-number rule is the same as for
            ' invoices.
            numeroFactura = ObtenerNumAbonoRectificativo(bd, numFactura, True)
            If numeroFactura > 1 Then
                numrectificativa = numeroFactura - 1
            End If
            Dim nombre_programa As String = ""
            Dim version As String = ""
            Dim empresa As String = ""
            Me.version = FuncionesComunes.ObtenerVersion(bd, nmrVersion)
            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, nombre_programa, version, empresa, Me.version)
            Dim comercial = "992220"
            If tipo_programa.ToLower.Contains("garravio") Then
                comercial = "942240"
                empresa = "EMPRESA DEMO"
            End If
            Dim qr As GenerarQr = New GenerarQr
            qrURL = qr.GenerarURL(emisor.Identificacion_Numero, serieFactura & numeroFactura, fechaExpedición.ToString("dd-MM-yyyy"), importeTotal, modo, servidor_pruebasVeriFactu)

            Dim generardadoshuella As GenerarHuella = New GenerarHuella
            fechaHoraHusoGen = DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz")
            Dim cadenaHuella = generardadoshuella.GenerarCadenaBaseAlta(emisor.Identificacion_Numero, serieFactura & numeroFactura, fechaExpedición.ToString("dd-MM-yyyy"), tipoFactura,
                                                                        cuotaTotal, importeTotal, huella_anterior, fechaHoraHusoGen)
            huella = generardadoshuella.GenerarHuellaSHA256(cadenaHuella)

            Dim facturaVF As FacturaModificacionVF

            facturaVF = New FacturaModificacionVF(modo, numeroFactura, huella, emisor, receptor, comercial, lineas, impuesto, serieFactura, baseSujetaConImp, baseSujetaSinImp, baseNoSujetaConImp, baseNoSujetaSinImp,
            totalConImp, totalSinImp, importeTotal, totalDescuentoLineas, totalNeto, cuotaTotal, totalConCuota, version, nombre_programa,
            tieneNifReceptor, numrectificativa, Tipo_Rectificativa, Facturas_Rectificadas_Autofactura, huella_anterior, numFactura, totalDevolucion, cuotaDevolucion,
            Facturas_Rectificadas_Factura, Tipo_Rectificativa_Factura, tipoFactura, Me.version, empresa, claveImpuesto, calificacion, 0)

            Dim facturaVxXml As System.Xml.XmlDocument
            facturaVxXml = facturaVF.CreaXMLFacturaElectronica()
            Dim _fileCertificado As String = Application.StartupPath + "\" + _certificado

            If System.IO.File.Exists(_fileCertificado) Then
                Procesa(facturaVxXml)
            Else
                FuncionesComunes.PonerEstadoPendienteVeriFactu(bd)
                MsgBox("AVISO: No se ha completado el envío por no existir el certificado. Puedes continuar con la emisión de facturas pero no se enviará nada a Hacienda. A la espera de que cargues el certificado electrónico.")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub ImprimirVeriFactu()
        ' A new printer object prints each copy; with nroCopias at 0 or less nothing is printed.
        For i = 1 To nroCopias
            Dim Imprimirpv As ImprimirVF_F = New ImprimirVF_F(bd, numDecimalesTarifa)
            Imprimirpv.ImprimirVeriFactu(impresora, numCaracteres, numFactura, entrega, cambio, secuenciaCorte, puerto, False, False, False, False)
        Next
    End Sub


    Public Sub Procesa(xmlFactura As System.Xml.XmlDocument)
        Dim rutaXml As String = rutaReportes + "\"
        ' With numeroFactura "8" the files are 8_VF.xml, 8_VF_firmado_echo.xml and
        ' 8_VF_Respuesta.xml, all in rutaReportes.
        Dim nombreFichero As String = numeroFactura + "_VF"
        Dim xmlGuardar As System.Xml.XmlDocument = xmlFactura
        ' The document is saved and then immediately rewritten through an XmlTextWriter with
        ' UTF8Encoding(False), so the file left on disk is UTF-8 without a byte-order mark.
        xmlGuardar.Save(rutaXml + nombreFichero + ".xml")
        Dim escritor As New System.Xml.XmlTextWriter(rutaXml + nombreFichero + ".xml", New System.Text.UTF8Encoding(False))
        xmlGuardar.WriteTo(escritor)
        escritor.Close()
        ' This clears only the local reference; the caller's document is not affected.
        xmlGuardar = Nothing

        Dim _fileCertificado As String = Application.StartupPath + "\" + _certificado

        Dim firmado1 As New FirmaVF
        ' The signer receives the path without extension, and the next load expects its output as
        ' <name>_firmado_echo.xml in the same folder.
        firmado1.FirmaXML_Verifactu(rutaXml + nombreFichero, _fileCertificado, False, _cadenaCertificado)
        Dim mXml As New System.Xml.XmlDocument
        mXml.Load(rutaXml + nombreFichero + "_firmado_echo.xml")

        Dim correcto As Boolean = True
        ' The SET clause stores the hash twice, the series as Id_VeriFactu, the hashed timestamp
        ' and the send time. Values are inserted between quotes without escaping, except the QR
        ' below.
        Dim sqlNumFat As String = "huella='" + huella + "'"
        sqlNumFat = sqlNumFat + ",Id_VeriFactu='" + serieFactura + "'"
        sqlNumFat = sqlNumFat + ",fecha_hora_huso_gen_alta_registro='" + fechaHoraHusoGen + "'"
        sqlNumFat = sqlNumFat + ",huella_registro='" + huella + "'"
        sqlNumFat = sqlNumFat + ",fecha_envio='" + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + "'"
        ' The row is found by abono number and the corrective type, 3 for invoices and 4 for
        ' boletas. The same condition is rebuilt for every later state update.
        Dim sqlWhere As String = "num_abono=" + numeroAbono + " and tipo_factura=" & IIf(Not esBoleta, 3, 4)

        'Guardamos el número de factura
        bd.Update_BD_Local("FacturasVF", sqlNumFat, "", False, sqlWhere, False, "", "", "", -1)

        ' On the server connection licenciaActiva is set and the non-tracking write is used. In
        ' both cases single quotes in the QR are doubled, so "a'b" is stored as "a''b".
        If bdGarravio Then
            FuncionesComunes.licenciaActiva = True
            bd.GrabacionBDSinCambio("update FacturasVF set qr='" + Replace(qrURL, "'", "''") + "', seVaEnviarHacienda=1 where " + sqlWhere)
        Else
            bd.GrabacionBD("update FacturasVF set qr='" + Replace(qrURL, "'", "''") + "', seVaEnviarHacienda=1 where " + sqlWhere)
        End If

        ' Printing comes after the hash and QR are stored and before any submission, so it happens
        ' whether or not the send later succeeds.
        If imprimir Then ImprimirVeriFactu()

        ' Offline mode writes estadoVeriFactu 'Enviado' with a fixed detail, hides the BotonesVF
        ' buttons and ends without any network call.
        If Not modo Then
            Dim detalle As String = "Sin envío a Hacienda (modo no VeriFactu)"
            Dim sqlEstado As String = ""
            sqlEstado = "estadoVeriFactu='"
            sqlEstado &= "Enviado'"
            sqlEstado = sqlEstado + ",VF_Detalle_Error='" + detalle + "'"
            Dim sqlWhereEstado As String = "num_abono=" + numeroAbono + " and tipo_factura=" & IIf(Not esBoleta, 3, 4)
            bd.Update_BD_Local("FacturasVF", sqlEstado, "", False, sqlWhereEstado, False, "", "", "", -1)
            bd.GrabacionBD("update BotonesVF set visible=0")
        Else
            Dim recepcion As New RecepcionPV()
            'agregamos el comprobante en string al xml
            recepcion.comprobanteXml = mXml.OuterXml
            mXml = Nothing

            Dim mensaje = ""

            ' Tratamos envio
            Dim envio As New ComunicacionVF()
            ' The certificate path and password are passed directly; the response, if any, comes
            ' back in envio.xmlRespuesta.
            envio.EnvioDatosWR(_fileCertificado, _cadenaCertificado, recepcion, servidor_pruebasVeriFactu, False)

            Dim jsonEnvio As String = ""
            jsonEnvio = envio.jsonEnvio

            Dim jsonRespuesta As String = ""
            jsonRespuesta = envio.jsonRespuesta

            ' With no XML response only PonerEstadoPendienteVeriFactu runs, and this row's
            ' estadoVeriFactu is left unchanged.
            If Not IsNothing(envio.xmlRespuesta) Then
                envio.xmlRespuesta.Save(rutaXml + nombreFichero + "_Respuesta.xml")
                ' Manejo de Errores 
                Dim xmlDoc As New XmlDocument()
                ' Loading InnerXml into a fresh document makes the later XPath queries start from
                ' a clean root.
                xmlDoc.LoadXml(envio.xmlRespuesta.InnerXml)

                ' Buscamos Envelope / Body / Fault
                Dim msgError As String = Nothing
                Dim codError As Integer? = Nothing

                ' A SOAP fault marks the row 'Pendiente' with the fault text, copies the response
                ' into VF_F_Fichero_Error, hides the buttons and returns before the normal
                ' response handling.
                If FuncionesComunes.TryGetSoapFault(xmlDoc, msgError, codError) Then
                    Dim mensajeFault As String = ""
                    mensajeFault = "estadoVeriFactu='"
                    mensajeFault &= "Pendiente'"
                    mensajeFault = mensajeFault + ",VF_Detalle_Error='" + Replace(msgError, "'", "''") + "'"
                    Dim sqlWhereFault As String = "num_abono=" + numeroAbono + " and tipo_factura=" & IIf(Not esBoleta, 3, 4)
                    bd.Update_BD_Local("FacturasVF", mensajeFault, "", False, sqlWhereFault, False, "", "", "", -1)

                    If Not System.IO.Directory.Exists(Application.StartupPath + "\VF_F_Fichero_Error") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\VF_F_Fichero_Error")
                    End If
                    My.Computer.FileSystem.CopyFile(rutaXml + nombreFichero + "_Respuesta.xml", Application.StartupPath + "\VF_F_Fichero_Error\" + nombreFichero + "_Respuesta.xml", True)

                    bd.GrabacionBD("update BotonesVF set visible=0")
                    Exit Sub
                End If

                ' Manejo de Nodos por Namespaces 
                Dim nameSpaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
                nameSpaceManager.AddNamespace("soap", "http://schemas.xmlsoap.org/soap/envelope/")

                ' The path starts at the document node, so it goes through "soap:Envelope" to "soap:Body". The
                ' unprefixed ConfirmarResponse only matches an element in no namespace.
                Dim rootNode As XmlNode = xmlDoc.SelectSingleNode("soap:Envelope/soap:Body/ConfirmarResponse", nameSpaceManager)
                Dim msgTxt As String = ""

                ' msgTxt is "" when ConfirmarResponse is absent, and that empty value triggers the
                ' error branch below.
                If rootNode IsNot Nothing Then
                    Dim lng As String = rootNode.InnerText
                    msgTxt = lng
                Else
                    msgTxt = ""
                End If

                ' The row is first marked 'Enviado' with msgTxt as detail. The branch below can
                ' then overwrite the detail and, for some codes, the state.
                Dim sqlFact As String = ""
                sqlFact = "estadoVeriFactu='"
                sqlFact &= "Enviado'"
                sqlFact = sqlFact + ",VF_Detalle_Error='" + Replace(msgTxt, "'", "''") + "'"
                Dim sqlWhereRespuesta As String = "num_abono=" + numeroAbono + " and tipo_factura=" & IIf(Not esBoleta, 3, 4)
                bd.Update_BD_Local("FacturasVF", sqlFact, "", False, sqlWhereRespuesta, False, "", "", "", -1)
                bd.GrabacionBD("update BotonesVF set visible=0")

                ' An empty message or one containing "server has invalid state" (checked
                ' case-insensitively) is treated as a failed registration, and the error code is
                ' then looked up under AltaResponse/RespuestaLinea.
                If msgTxt = "" OrElse msgTxt.ToLower.Contains("server has invalid state") Then
                    Dim rootRespuesta As XmlNode = xmlDoc.SelectSingleNode("soap:Envelope/soap:Body/AltaResponse/RespuestaLinea/CodigoErrorRegistro", nameSpaceManager)
                    Dim FicheroError As String = ""
                    If rootRespuesta IsNot Nothing Then
                        Dim FER As String = rootRespuesta.InnerText
                        FicheroError = FER
                    End If

                    If Not System.IO.Directory.Exists(Application.StartupPath + "\VF_F_Fichero_Error") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\VF_F_Fichero_Error")
                    End If
                    My.Computer.FileSystem.CopyFile(rutaXml + nombreFichero + "_Respuesta.xml", Application.StartupPath + "\VF_F_Fichero_Error\" + nombreFichero + "_Respuesta.xml", True)

                    ' The message and the code are joined by a closing and opening
                    ' DescripcionErrorVF tag pair, so an empty message with code 123 stores
                    ' "</DescripcionErrorVF><DescripcionErrorVF>123".
                    sqlFact = "VF_Detalle_Error='" + Replace(msgTxt, "'", "''") + "</DescripcionErrorVF><DescripcionErrorVF>" + Replace(FicheroError, "'", "''") + "'"
                    If FicheroError.Length > 0 Then
                        Dim descripcionPendiente As String = ""
                        ' CInt throws if the code is not numeric. When DebeMarcarPendienteEnvio
                        ' returns False, the state stays 'Enviado' from the earlier update.
                        If FuncionesComunes.DebeMarcarPendienteEnvio(CInt(FicheroError), descripcionPendiente) Then sqlFact &= ",estadoVeriFactu='Pendiente'"
                    End If

                    bd.Update_BD_Local("FacturasVF", sqlFact, "", False, sqlWhereRespuesta, False, "", "", "", -1)
                End If
            Else
                ' Ponemos estado pendiente
                FuncionesComunes.PonerEstadoPendienteVeriFactu(bd)
            End If
        End If
    End Sub

    Public Function getToken() As String
        Try
            ' Uses the credentials ObtenerEmisor put into the two fields; called earlier, it sends
            ' their default values. Errors are shown and then re-thrown to the caller.
            Dim tk As New TokenHaciendaPV
            tk.GetTokenHacienda(usuario_envio_facturae, passwd_envio_facturae)
            Return tk.accessToken

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Devuelve los datos del emisor
    ''' </summary>
    ''' <returns>EmisorPV</returns>
    Private Function ObtenerEmisor() As EmisorPV
        'obtenemos los datos del emisor, en nuestro caso, los datos de la empresa
        Dim emisor As EmisorPV = Nothing
        Dim sqlDatosEmpresa As String
        ' Only the first row of the procedure's result is used, and nulls become "".
        sqlDatosEmpresa = "Exec SP_DatosEmpresaVeriFactu"
        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader(sqlDatosEmpresa)
        If dr.Read Then
            emisor = New EmisorPV(IIf(IsDBNull(dr("Nombre_Razon_Emisor")), "", dr("Nombre_Razon_Emisor")), IIf(IsDBNull(dr("nombre_comercial")), "", dr("nombre_comercial")), IIf(IsDBNull(dr("CIF")), "", dr("CIF")), IIf(IsDBNull(dr("direccion")), "", dr("direccion")), IIf(IsDBNull(dr("cp")), "", dr("cp")), IIf(IsDBNull(dr("poblacion")), "", dr("poblacion")), IIf(IsDBNull(dr("provincia")), "", dr("provincia")), IIf(IsDBNull(dr("Pais")), "", dr("Pais")), IIf(IsDBNull(dr("email")), "", dr("email")), IIf(IsDBNull(dr("telefono")), "", dr("telefono")))
            direccion = IIf(IsDBNull(dr("direccion")), "", dr("direccion"))
            cif = IIf(IsDBNull(dr("CIF")), "", dr("CIF"))
            nombre_comercial = IIf(IsDBNull(dr("nombre_comercial")), "", dr("nombre_comercial"))
            ' The submission credentials come from the clave_impuesto and calificacion columns,
            ' the same columns read again below for claveImpuesto and calificacion.
            usuario_envio_facturae = IIf(IsDBNull(dr("clave_impuesto")), "", dr("clave_impuesto"))
            passwd_envio_facturae = IIf(IsDBNull(dr("calificacion")), "", dr("calificacion"))
            _certificado = IIf(IsDBNull(dr("Certificado")), "", dr("Certificado"))
            _cadenaCertificado = IIf(IsDBNull(dr("PasswordCertificado")), "", dr("PasswordCertificado"))
            ' The series suffix is taken from the provincia column.
            Numero_Serie_Factura = IIf(IsDBNull(dr("provincia")), "", dr("provincia"))
            poblacion = IIf(IsDBNull(dr("poblacion")), "", dr("poblacion"))
            claveImpuesto = IIf(IsDBNull(dr("clave_impuesto")), "01", dr("clave_impuesto"))
            calificacion = IIf(IsDBNull(dr("calificacion")), "0", dr("calificacion"))
            ' "1" maps to "S1" and anything else, including the default "0", maps to "S2". A
            ' claveImpuesto of "02" or "03" then forces "S1", so clave "03" with calificacion "0"
            ' gives "S1".
            If calificacion = "1" Then
                calificacion = "S1"
            Else
                calificacion = "S2"
            End If
            If claveImpuesto = "03" Or claveImpuesto = "02" Then
                calificacion = "S1"
            End If
        End If
        dr.Close()
        ' Nothing is returned when the procedure gives no row, and the
        ' emisor.Identificacion_Numero access in the callers then throws.
        Return emisor

    End Function

    ''' <summary>
    ''' Devuelve los datos del receptor
    ''' </summary>
    ''' <returns>Receptor</returns>
    Private Function ObtenerReceptor() As ReceptorPV
        Dim receptor As ReceptorPV = Nothing
        ' numCliente is concatenated as-is, so a 0 from a null customer still runs the procedure;
        ' no row leads to the "Cliente contado" receiver with identifier type "02".
        Dim sqlDatosClienteReceptor As String = "Exec SP_DatosCabeceraFacturaVeriFactu " & numCliente
        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader(sqlDatosClienteReceptor)
        If dr.Read Then
            nifReceptor = IIf(IsDBNull(dr("NIF")), "", dr("NIF"))
            ' Any returned row gets identifier type "01", even when its NIF is empty and replaced
            ' by "NO_EXISTE".
            idTipoReceptor = "01"
            tieneNifReceptor = True
            If nifReceptor.Length < 1 Then
                nifReceptor = "NO_EXISTE"
                tieneNifReceptor = False
            End If
            ' Only on the server connection, a sin_identificar value of 1 turns the receiver into
            ' an unidentified one: numCliente becomes -1 and tipoFactura is set back to "R5".
            If bdGarravio Then
                If Not IsDBNull(dr("sin_identificar")) Then
                    If dr("sin_identificar") = 1 Then
                        numCliente = -1
                        tieneNifReceptor = False
                        tipoFactura = "R5"
                    End If
                End If
            End If
            Dim nombre As String = IIf(IsDBNull(dr("Nombre_Razon_Emisor")), "", dr("Nombre_Razon_Emisor"))
            ' Country is always "ES". A null email becomes "NO_EXISTE" and a null factura_pais
            ' becomes "00000".
            receptor = New ReceptorPV(nombre.Trim, idTipoReceptor, nifReceptor, "ES", IIf(IsDBNull(dr("email")), "NO_EXISTE", dr("email")), IIf(IsDBNull(dr("factura_pais")), "00000", dr("factura_pais")), IIf(IsDBNull(dr("factura_poblacion")), "", dr("factura_poblacion")), IIf(IsDBNull(dr("factura_provincia")), "", dr("factura_provincia")), False, "")
        Else
            tieneNifReceptor = False
            receptor = New ReceptorPV("Cliente contado", "02", "NO_EXISTE", "ES", "NO_EXISTE", "00000", "", "", False, "")
        End If
        Return receptor
    End Function

    ''' <summary>
    ''' Devuelve las líneas del detalle del ticket
    ''' </summary>
    ''' <returns>DataSet</returns>
    Private Function ObtenerLineas() As DataSet
        Dim tabla_tickets As String = "TiquetsVF"
        If esBoleta Then tabla_tickets = "TiquetsBoletasVF"

        Dim dsLineas As New DataSet
        ' Columns added by name only are String columns, so every numeric value assigned below is
        ' stored as text, formatted by FormatNumber under the current culture.
        Dim dt As DataTable = dsLineas.Tables.Add("lineas")
        dt.Columns.Add("NumLinea")
        dt.Columns.Add("TipoCodigo")
        dt.Columns.Add("ValorCodigo")
        dt.Columns.Add("cantidad")
        dt.Columns.Add("UnidadMedida")
        dt.Columns.Add("Descripcion")
        dt.Columns.Add("PrecioUnitarioSinIva")
        dt.Columns.Add("PrecioTotalSinIva")
        dt.Columns.Add("DescuentoImporte")
        dt.Columns.Add("DescuentoMotivo")
        dt.Columns.Add("ImporteBruto")
        dt.Columns.Add("ClaveImpuesto")
        dt.Columns.Add("ImpuestoTipoImpositivo")
        dt.Columns.Add("ImpuestoCuota")
        dt.Columns.Add("ImporteTotal")
        dt.Columns.Add("TipoRecargo")

        Dim nLinFacturas As Integer = 1
        ' Lines are read from the abono's ticket rows, keyed by num_ticket equal to the abono
        ' number.
        Dim sqlDetalleTicketRectificado As String = "select * from " + tabla_tickets + " where num_ticket=" + numeroAbono

        Dim drDetalleTicketRectificado As DataTableReader
        drDetalleTicketRectificado = bd.ConsultaBD_DataTableReader(sqlDetalleTicketRectificado)
        While drDetalleTicketRectificado.Read
            Dim bonificacion As Double = 0
            ' The tax share is extracted as if the price included tax, whatever ImpuestoIncluido
            ' says; a precio of 121 at 21 gives 21.
            Dim impuestoPrecio As Double = ObtenerValorImpuesto(True, drDetalleTicketRectificado("precio"), drDetalleTicketRectificado("tipo_iva"))
            Dim impuestoDescuento As Double = ObtenerValorImpuesto(True, drDetalleTicketRectificado("descuento_linea"), drDetalleTicketRectificado("tipo_iva"))
            Dim descripcion As String = IIf(IsDBNull(drDetalleTicketRectificado("descripcion")), "-", drDetalleTicketRectificado("descripcion"))
            ' Descriptions longer than 250 characters are cut to 250; a null description becomes
            ' "-".
            If descripcion.Length > 250 Then descripcion = descripcion.Substring(0, 250)

            Dim row As DataRow = dt.NewRow
            row("NumLinea") = nLinFacturas
            row("TipoCodigo") = "S"
            row("ValorCodigo") = drDetalleTicketRectificado("cod_barras")
            row("cantidad") = FormatNumber(drDetalleTicketRectificado("cantidad"), 8)
            row("UnidadMedida") = "UN"
            row("Descripcion") = descripcion
            If ImpuestoIncluido Then
                ' With tax included, the bonus base is precio×cantidad − descuento −
                ' importe_impuesto rounded to 2 places. For 10×2 − 0 − 3.47 = 16.53 at a 10% rate,
                ' 1.653 is added to PrecioTotalSinIva.
                If baseImporteBoniPV <> 0 Then bonificacion = CalcularBonificacion(drDetalleTicketRectificado("cod_impuesto"), FormatNumber(drDetalleTicketRectificado("precio") * drDetalleTicketRectificado("cantidad") - drDetalleTicketRectificado("descuento") - drDetalleTicketRectificado("importe_impuesto"), 2))
                row("PrecioUnitarioSinIva") = FormatNumber(drDetalleTicketRectificado("precio") - impuestoPrecio, 8)
                row("PrecioTotalSinIva") = FormatNumber(drDetalleTicketRectificado("precio") * drDetalleTicketRectificado("cantidad") - drDetalleTicketRectificado("descuento") + bonificacion, 8)
            Else
                ' With prices excluding tax, the bonus base leaves out the tax, and the total
                ' below then adds importe_impuesto back.
                If baseImporteBoniPV <> 0 Then bonificacion = CalcularBonificacion(drDetalleTicketRectificado("cod_impuesto"), FormatNumber(drDetalleTicketRectificado("precio") * drDetalleTicketRectificado("cantidad") - drDetalleTicketRectificado("descuento"), 2))
                row("PrecioUnitarioSinIva") = FormatNumber(drDetalleTicketRectificado("precio"), 8)
                row("PrecioTotalSinIva") = FormatNumber(drDetalleTicketRectificado("precio") * drDetalleTicketRectificado("cantidad") - drDetalleTicketRectificado("descuento") + drDetalleTicketRectificado("importe_impuesto") + bonificacion, 8)
            End If
            row("DescuentoImporte") = FormatNumber(drDetalleTicketRectificado("descuento_linea") - impuestoDescuento, 8)
            row("DescuentoMotivo") = "Descuento"
            row("ImporteBruto") = drDetalleTicketRectificado("precio") * drDetalleTicketRectificado("cantidad") - drDetalleTicketRectificado("descuento")
            ' ClaveImpuesto is the literal 2 on every line, independent of the claveImpuesto
            ' field.
            row("ClaveImpuesto") = 2
            row("ImpuestoTipoImpositivo") = drDetalleTicketRectificado("tipo_iva")
            row("ImpuestoCuota") = FormatNumber(drDetalleTicketRectificado("importe_impuesto"), 2)
            ' ImporteTotal is gross quantity times price, plus the line tax when prices exclude
            ' it.
            row("ImporteTotal") = IIf(ImpuestoIncluido, drDetalleTicketRectificado("precio") * drDetalleTicketRectificado("cantidad"), drDetalleTicketRectificado("precio") * drDetalleTicketRectificado("cantidad") + drDetalleTicketRectificado("importe_impuesto"))

            ' Each line's base goes into one of four buckets by tipo_producto "S1" and whether
            ' cod_impuesto is positive. When prices exclude tax, the line tax is added to the
            ' bucket as well.
            If ImpuestoIncluido Then
                If drDetalleTicketRectificado("tipo_producto") = "S1" Then
                    If drDetalleTicketRectificado("cod_impuesto") > 0 Then
                        baseSujetaConImp += drDetalleTicketRectificado("base_imponible")
                    Else
                        baseSujetaSinImp += drDetalleTicketRectificado("base_imponible")
                    End If
                Else
                    If drDetalleTicketRectificado("cod_impuesto") > 0 Then
                        baseNoSujetaConImp += drDetalleTicketRectificado("base_imponible")
                    Else
                        baseNoSujetaSinImp += drDetalleTicketRectificado("base_imponible")
                    End If
                End If
            Else
                If drDetalleTicketRectificado("tipo_producto") = "S1" Then
                    If drDetalleTicketRectificado("cod_impuesto") > 0 Then
                        baseSujetaConImp += drDetalleTicketRectificado("base_imponible") + drDetalleTicketRectificado("importe_impuesto")
                    Else
                        baseSujetaSinImp += drDetalleTicketRectificado("base_imponible") + drDetalleTicketRectificado("importe_impuesto")
                    End If
                Else
                    If drDetalleTicketRectificado("cod_impuesto") > 0 Then
                        baseNoSujetaConImp += drDetalleTicketRectificado("base_imponible") + drDetalleTicketRectificado("importe_impuesto")
                    Else
                        baseNoSujetaSinImp += drDetalleTicketRectificado("base_imponible") + drDetalleTicketRectificado("importe_impuesto")
                    End If
                End If
            End If

            ' A rate of exactly 12 gives TipoRecargo 2, 14 gives 3, and any other rate gives 0.
            Dim tipoIva As Double = drDetalleTicketRectificado("tipo_iva")
            Select Case tipoIva
                Case 12
                    row("TipoRecargo") = 2
                Case 14
                    row("TipoRecargo") = 3
                Case Else
                    row("TipoRecargo") = 0
            End Select

            totalDescuentoLineas += drDetalleTicketRectificado("descuento_linea")
            cuotaTotal += drDetalleTicketRectificado("importe_impuesto")
            dt.Rows.Add(row)
            nLinFacturas += 1
        End While

        drDetalleTicketRectificado.Close()

        ' With baseSujetaConImp 100, baseNoSujetaConImp 20 and no untaxed bases, importeTotal is
        ' 120. Line discounts of 5 give totalNeto 115, and a cuota of 21 gives totalConCuota 136.
        totalConImp = Decimal.Add(baseSujetaConImp, baseNoSujetaConImp)
        totalSinImp = Decimal.Add(baseNoSujetaSinImp, baseSujetaSinImp)
        importeTotal = Decimal.Add(totalConImp, totalSinImp)
        totalNeto = Decimal.Subtract(importeTotal, totalDescuentoLineas)
        totalConCuota = Decimal.Add(totalNeto, cuotaTotal)

        Return dsLineas
    End Function

    ''' <summary>
    ''' The percentage is looked up by tax code; a zero or negative percentage returns 0, and an
    ''' importe of 50 at 10% returns 5.
    ''' </summary>
    Private Function CalcularBonificacion(codImpuesto As Double, importe As Double) As Double
        Dim porcentaje As Double = ObtenerPorcentajeBonificacion("cod_impuesto", codImpuesto)
        Dim bonificacion As Double = 0
        If porcentaje > 0 Then bonificacion = importe * (porcentaje / 100)
        Return bonificacion
    End Function

    ''' <summary>
    ''' The bonus percentage of the impuestos row whose column, the tax code or the rate, holds
    ''' the value.
    ''' </summary>
    Private Function ObtenerPorcentajeBonificacion(columna As String, valor As Double) As Double
        Dim porcentaje As Double = 0
        ' CStr follows the current culture, so a decimal comma is swapped for a point: 10,5
        ' becomes 10.5 in the SQL. Only the first matching row is read, and no match gives 0.
        Dim sql As String = "select * from impuestos where " + columna + "=" + CStr(valor).Replace(",", ".")
        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            porcentaje = IIf(IsDBNull(dr("porcentaje_bonificacion")), 0, dr("porcentaje_bonificacion"))
        End If
        dr.Close()
        Return porcentaje
    End Function



    ''' <summary>
    ''' Obtienes los impuestos que han sido calculado para hacer la reagrupación a Hacienda.
    ''' </summary>
    ''' <returns>Dataset</returns>
    Private Function ObtenerImpuestos() As DataSet
        Dim tcuerpoRe As String = "LineasFacturasVF"
        Dim tcabeceraRe As String = "CabeceraFacturasVF"
        Dim campoCabecera As String = "id_cabecera"
        If esBoleta Then
            tcuerpoRe = "LineasBoletasVF"
            tcabeceraRe = "CabeceraBoletasVF"
        End If

        Dim dsImpuestos As New DataSet
        Dim dtImpuestos As DataTable = dsImpuestos.Tables.Add("impuesto")
        dtImpuestos.Columns.Add("TipoImpositivo")
        dtImpuestos.Columns.Add("BaseImponible")
        dtImpuestos.Columns.Add("Cuota")
        dtImpuestos.Columns.Add("PorcentajeBonificacion")
        dtImpuestos.Columns.Add("CuotaBonificacion")

        Dim nLinea As Integer = 1
        ' Sums the lines of every FacturasVF header whose num_abono is this abono, grouped by
        ' rate. The importe sum is aliased DESCUENTO and max(iva_incluido) tells whether it
        ' includes tax.
        Dim sqlDesgloseImpuestosTicketRectificado As String = "select " + tcuerpoRe + ".tipo_iva as tipo_imp, sum(" + tcuerpoRe + ".importe) as DESCUENTO, sum(" + tcuerpoRe + ".importe_impuesto) as cuota, max(iva_incluido) as iva_incluido from " + tcabeceraRe + " inner join " + tcuerpoRe + " on " + tcuerpoRe + "." + campoCabecera + " = " + tcabeceraRe + ".id where " + tcuerpoRe + "." + campoCabecera + " in (select id from FacturasVF where num_abono=" + numeroAbono + ") group by tipo_iva"

        Dim drDesgloseImpuestosTicketRectificado As DataTableReader
        drDesgloseImpuestosTicketRectificado = bd.ConsultaBD_DataTableReader(sqlDesgloseImpuestosTicketRectificado)

        While drDesgloseImpuestosTicketRectificado.Read
            Dim row As DataRow = dtImpuestos.NewRow
            Dim cuota As Double = drDesgloseImpuestosTicketRectificado("cuota")
            Dim baseImponible As Double
            ' When the lines include tax, the tax is removed from the sum: 121 with a cuota of 21
            ' gives a base of 100.
            If drDesgloseImpuestosTicketRectificado("iva_incluido") = 0 Then
                baseImponible = drDesgloseImpuestosTicketRectificado("DESCUENTO")
            Else
                baseImponible = drDesgloseImpuestosTicketRectificado("DESCUENTO") - cuota
            End If
            row("TipoImpositivo") = drDesgloseImpuestosTicketRectificado("tipo_imp")
            row("BaseImponible") = FormatNumber(baseImponible, 2)
            row("Cuota") = FormatNumber(cuota, 2)
            ' With a bonus, the percentage is looked up by rate in the porcentaje column: a base
            ' of 100 at 5% gives CuotaBonificacion 5.00. Without a bonus both columns stay DBNull.
            If baseImporteBoniPV <> 0 Then
                Dim porcentaje As Double = ObtenerPorcentajeBonificacion("porcentaje", CDbl(drDesgloseImpuestosTicketRectificado("tipo_imp")))
                row("PorcentajeBonificacion") = FormatNumber(porcentaje, 2)
                row("CuotaBonificacion") = FormatNumber(baseImponible * (porcentaje / 100), 2)
            End If
            dtImpuestos.Rows.Add(row)
            nLinea += 1
        End While
        drDesgloseImpuestosTicketRectificado.Close()

        Return dsImpuestos
    End Function


    ''' <summary>
    ''' Reparto de cuotas entre los impuestos actuales y los originales
    ''' </summary>
    ''' <returns>Dataset</returns>
    Private Function RepartoCuotas(impuestos As DataSet, impuestosOriginales As DataSet) As DataSet
        Dim dsReparto As New DataSet
        Dim dtReparto As DataTable = dsReparto.Tables.Add("impuesto")
        dtReparto.Columns.Add("TipoImpositivo")
        dtReparto.Columns.Add("BaseImponible")
        dtReparto.Columns.Add("Cuota")

        ' Every current row is paired with every original row, giving one output row per pair. A
        ' matching rate yields the difference in base, and a non-matching rate yields the full
        ' current base, so empty originals produce no rows at all.
        For Each fila As DataRow In impuestos.Tables("impuesto").Rows
            For Each filaOriginal As DataRow In impuestosOriginales.Tables("impuesto").Rows
                If fila("TipoImpositivo") = filaOriginal("TipoImpositivo") Then
                    Dim row As DataRow = dtReparto.NewRow
                    row("TipoImpositivo") = fila("TipoImpositivo")
                    Dim importe As Double = fila("BaseImponible") - filaOriginal("BaseImponible")
                    ' With tax included, a base difference of 20 at 21% gives a cuota of 3.47 and
                    ' a stored base of 16.53. The text values from FormatNumber are converted back
                    ' to numbers by implicit conversion.
                    Dim cuota As Double = ObtenerValorImpuesto(ImpuestoIncluido, fila("BaseImponible") - filaOriginal("BaseImponible"), fila("TipoImpositivo"))
                    row("Cuota") = FormatNumber(cuota, 2)
                    row("BaseImponible") = FormatNumber(importe - cuota, 2)
                    dtReparto.Rows.Add(row)
                Else
                    Dim row As DataRow = dtReparto.NewRow
                    row("TipoImpositivo") = fila("TipoImpositivo")
                    Dim importe As Double = fila("BaseImponible")
                    Dim cuota As Double = ObtenerValorImpuesto(ImpuestoIncluido, fila("BaseImponible"), fila("TipoImpositivo"))
                    row("Cuota") = FormatNumber(cuota, 2)
                    row("BaseImponible") = FormatNumber(importe - cuota, 2)
                    dtReparto.Rows.Add(row)
                End If
            Next
        Next

        Return dsReparto
    End Function

    ''' <summary>
    ''' Tax included: 121 at 21% gives 121 − 121/1.21 = 21. Tax excluded: 100 at 21% gives 21. A
    ''' rate of 0 returns 0 either way.
    ''' </summary>
    Public Function ObtenerValorImpuesto(conImpuestoIncluido As Boolean, base As Double, tipoImpuesto As Double) As Double
        Dim valor As Double = 0
        If conImpuestoIncluido Then
            valor = base - base / (1 + tipoImpuesto / 100)
        Else
            valor = base * (tipoImpuesto / 100)
        End If
        Return valor
    End Function

    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim tipo As String = "S"
        ' Only the first article with this barcode is read. A missing row or a null description
        ' keeps "S", and longer values are cut to two characters, so "S1X" gives "S1".
        Dim sqlDatosRectificar As String = "select * from articulos where cod_barras=" & cod
        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader(sqlDatosRectificar)
        If dr.Read Then
            tipo = IIf(IsDBNull(dr("descripcion_impuesto")), "S", dr("descripcion_impuesto"))
        End If
        dr.Close()
        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If
        Return tipo

    End Function

    ''' <summary>
    ''' Serían las condiciones impositivas que aplican a las líneas
    ''' </summary>
    ''' <param name="cod"></param>
    ''' <returns></returns>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim tipo As String = "01"
        Dim sqlDatosRectificar As String = "select * from articulos where cod_barras=" & cod
        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader(sqlDatosRectificar)
        If dr.Read Then
            ' The code is read from the article's Facturas_rectificadas_autofactura_tipo_4 column,
            ' defaulting to "01", and cut to two characters like the product type.
            tipo = IIf(IsDBNull(dr("Facturas_rectificadas_autofactura_tipo_4")), "01", dr("Facturas_rectificadas_autofactura_tipo_4"))
        End If
        dr.Close()
        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If
        Return tipo
    End Function

    ''' <summary>
    ''' Devuelve las líneas del ticket original
    ''' </summary>
    ''' <returns>DataSet</returns>
    Private Function ObtenerLineasOriginales() As DataSet
        ' Mirrors ObtenerLineas for the original ticket but uses precio_original, applies no bonus
        ' and adds into the *Original totals.
        Dim tabla_tickets As String = "TiquetsOriginalesVF"
        If esBoleta Then tabla_tickets = "TiquetsOriginalesBoletasVF"

        Dim dsLineas As New DataSet
        Dim dt As DataTable = dsLineas.Tables.Add("lineas")
        dt.Columns.Add("NumLinea")
        dt.Columns.Add("TipoCodigo")
        dt.Columns.Add("ValorCodigo")
        dt.Columns.Add("cantidad")
        dt.Columns.Add("UnidadMedida")
        dt.Columns.Add("Descripcion")
        dt.Columns.Add("PrecioUnitarioSinIva")
        dt.Columns.Add("PrecioTotalSinIva")
        dt.Columns.Add("DescuentoImporte")
        dt.Columns.Add("DescuentoMotivo")
        dt.Columns.Add("ImporteBruto")
        dt.Columns.Add("ClaveImpuesto")
        dt.Columns.Add("ImpuestoTipoImpositivo")
        dt.Columns.Add("ImpuestoCuota")
        dt.Columns.Add("ImporteTotal")
        dt.Columns.Add("TipoRecargo")

        Dim nLinFacturas As Integer = 1
        Dim sqlDetalleTicketOriginal As String = "select * from " + tabla_tickets + " where num_ticket=" + numeroAbono

        Dim drDetalleTicketOriginal As DataTableReader
        drDetalleTicketOriginal = bd.ConsultaBD_DataTableReader(sqlDetalleTicketOriginal)
        While drDetalleTicketOriginal.Read
            Dim impuestoPrecio As Double = ObtenerValorImpuesto(True, drDetalleTicketOriginal("precio_original"), drDetalleTicketOriginal("tipo_iva"))
            Dim impuestoDescuento As Double = ObtenerValorImpuesto(True, drDetalleTicketOriginal("descuento_linea"), drDetalleTicketOriginal("tipo_iva"))
            Dim descripcion As String = IIf(IsDBNull(drDetalleTicketOriginal("descripcion")), "-", drDetalleTicketOriginal("descripcion"))
            If descripcion.Length > 250 Then descripcion = descripcion.Substring(0, 250)

            Dim row As DataRow = dt.NewRow
            row("NumLinea") = nLinFacturas
            row("TipoCodigo") = "S"
            row("ValorCodigo") = drDetalleTicketOriginal("cod_barras")
            row("cantidad") = FormatNumber(drDetalleTicketOriginal("cantidad"), 8)
            row("UnidadMedida") = "UN"
            row("Descripcion") = descripcion
            If ImpuestoIncluido Then
                row("PrecioUnitarioSinIva") = FormatNumber(drDetalleTicketOriginal("precio_original") - impuestoPrecio, 8)
                ' PrecioTotalSinIva subtracts descuento_linea here, while ImporteBruto below
                ' subtracts descuento.
                row("PrecioTotalSinIva") = FormatNumber(drDetalleTicketOriginal("precio_original") * drDetalleTicketOriginal("cantidad") - drDetalleTicketOriginal("descuento_linea"), 8)
            Else
                row("PrecioUnitarioSinIva") = FormatNumber(drDetalleTicketOriginal("precio_original"), 8)
                row("PrecioTotalSinIva") = FormatNumber(drDetalleTicketOriginal("precio_original") * drDetalleTicketOriginal("cantidad") - drDetalleTicketOriginal("descuento_linea") + drDetalleTicketOriginal("importe_impuesto"), 8)
            End If
            row("DescuentoImporte") = FormatNumber(drDetalleTicketOriginal("descuento_linea") - impuestoDescuento, 8)
            row("DescuentoMotivo") = "Descuento"
            row("ImporteBruto") = drDetalleTicketOriginal("precio_original") * drDetalleTicketOriginal("cantidad") - drDetalleTicketOriginal("descuento")
            row("ClaveImpuesto") = 2
            row("ImpuestoTipoImpositivo") = drDetalleTicketOriginal("tipo_iva")
            row("ImpuestoCuota") = FormatNumber(drDetalleTicketOriginal("importe_impuesto"), 2)
            row("ImporteTotal") = IIf(ImpuestoIncluido, drDetalleTicketOriginal("precio_original") * drDetalleTicketOriginal("cantidad"), drDetalleTicketOriginal("precio_original") * drDetalleTicketOriginal("cantidad") + drDetalleTicketOriginal("importe_impuesto"))

            If ImpuestoIncluido Then
                If drDetalleTicketOriginal("tipo_producto") = "S1" Then
                    If drDetalleTicketOriginal("cod_impuesto") > 0 Then
                        baseSujetaConImpOriginal += drDetalleTicketOriginal("base_imponible")
                    Else
                        baseSujetaSinImpOriginal += drDetalleTicketOriginal("base_imponible")
                    End If
                Else
                    If drDetalleTicketOriginal("cod_impuesto") > 0 Then
                        baseNoSujetaConImpOriginal += drDetalleTicketOriginal("base_imponible")
                    Else
                        baseNoSujetaSinImpOriginal += drDetalleTicketOriginal("base_imponible")
                    End If
                End If
            Else
                If drDetalleTicketOriginal("tipo_producto") = "S1" Then
                    If drDetalleTicketOriginal("cod_impuesto") > 0 Then
                        baseSujetaConImpOriginal += drDetalleTicketOriginal("base_imponible") + drDetalleTicketOriginal("importe_impuesto")
                    Else
                        baseSujetaSinImpOriginal += drDetalleTicketOriginal("base_imponible") + drDetalleTicketOriginal("importe_impuesto")
                    End If
                Else
                    If drDetalleTicketOriginal("cod_impuesto") > 0 Then
                        baseNoSujetaConImpOriginal += drDetalleTicketOriginal("base_imponible") + drDetalleTicketOriginal("importe_impuesto")
                    Else
                        baseNoSujetaSinImpOriginal += drDetalleTicketOriginal("base_imponible") + drDetalleTicketOriginal("importe_impuesto")
                    End If
                End If
            End If

            Dim tipoIva As Double = drDetalleTicketOriginal("tipo_iva")
            Select Case tipoIva
                Case 12
                    row("TipoRecargo") = 2
                Case 14
                    row("TipoRecargo") = 3
                Case Else
                    row("TipoRecargo") = 0
            End Select

            totalDescuentoLineasOriginal += drDetalleTicketOriginal("descuento_linea")
            cuotaTotalOriginal += drDetalleTicketOriginal("importe_impuesto")
            dt.Rows.Add(row)
            nLinFacturas += 1
        End While

        drDetalleTicketOriginal.Close()

        ' The same derivation as in ObtenerLineas, applied to the original buckets; these totals
        ' are not passed to the record constructors.
        totalConImpOriginal = Decimal.Add(baseSujetaConImpOriginal, baseNoSujetaConImpOriginal)
        totalSinImpOriginal = Decimal.Add(baseNoSujetaSinImpOriginal, baseSujetaSinImpOriginal)
        importeTotalOriginal = Decimal.Add(totalConImpOriginal, totalSinImpOriginal)
        totalNetoOriginal = Decimal.Subtract(importeTotalOriginal, totalDescuentoLineasOriginal)
        totalConCuotaOriginal = Decimal.Add(totalNetoOriginal, cuotaTotalOriginal)

        Return dsLineas
    End Function

    ''' <summary>
    ''' Devuelve los impuestos del ticket original
    ''' </summary>
    ''' <returns>Dataset</returns>
    Private Function ObtenerImpuestosOriginales() As DataSet
        Dim tcuerpoRe As String = "TiquetsOriginalesVF"
        Dim tcabeceraRe As String = "CabeceraFacturasOriginalesVF"
        Dim campoCabecera As String = "id_cabecera"
        If esBoleta Then
            tcuerpoRe = "TiquetsOriginalesBoletasVF"
            tcabeceraRe = "CabeceraBoletasOriginalesVF"
        End If

        Dim dsImpuestos As New DataSet
        Dim dtImpuestos As DataTable = dsImpuestos.Tables.Add("impuesto")
        dtImpuestos.Columns.Add("TipoImpositivo")
        dtImpuestos.Columns.Add("BaseImponible")
        dtImpuestos.Columns.Add("Cuota")

        Dim nLinea As Integer = 1
        Dim sqlDesgloseImpuestos As String = ""
        ' The same grouping as ObtenerImpuestos over the original tables, still filtered by
        ' FacturasVF headers for this abono.
        sqlDesgloseImpuestos = "select " + tcuerpoRe + ".tipo_iva as tipo_imp, sum(" + tcuerpoRe + ".importe) as DESCUENTO, sum(" + tcuerpoRe + ".importe_impuesto) as cuota, max(iva_incluido) as iva_incluido from " + tcabeceraRe + " inner join " + tcuerpoRe + " on " + tcuerpoRe + "." + campoCabecera + " = " + tcabeceraRe + ".id where " + tcuerpoRe + "." + campoCabecera + " in (select id from FacturasVF where num_abono=" + numeroAbono + ") group by tipo_iva"

        Dim drDesgloseImpuestos As DataTableReader
        drDesgloseImpuestos = bd.ConsultaBD_DataTableReader(sqlDesgloseImpuestos)
        Dim row As DataRow
        Dim cuota As Double
        Dim importe As Double
        While drDesgloseImpuestos.Read
            row = dtImpuestos.NewRow
            cuota = drDesgloseImpuestos("cuota")
            importe = drDesgloseImpuestos("DESCUENTO")
            row("TipoImpositivo") = drDesgloseImpuestos("tipo_imp")
            ' The summed importe is used as the base without removing the cuota, even when
            ' iva_incluido is set, and no bonus columns are added.
            row("BaseImponible") = FormatNumber(importe, 2)
            row("Cuota") = FormatNumber(cuota, 2)
            dtImpuestos.Rows.Add(row)
            nLinea += 1
        End While
        drDesgloseImpuestos.Close()

        Return dsImpuestos
    End Function

End Class
