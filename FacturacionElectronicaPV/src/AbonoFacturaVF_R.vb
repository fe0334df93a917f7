' Builds, signs, records and optionally sends and prints a rectifying credit note (abono) for an
' earlier sale, which is either an invoice or a cash ticket. A constructor stores the sale and
' credit note numbers and calls DatosFactura, which loads the sale header, the original record and
' the previous chained record. Enviar/CrearFactura or CrearTicket then run the Obtener* readers.
' These fill many class-level accumulators with += and produce the line and tax-breakdown
' datasets, which CombinarDatasets merges per tax rate. The fingerprint and QR URL are then
' computed, and the XML is handed to Procesa to save, sign, update Registros_VeriFactu, print and
' send. Because the accumulators are only ever added to, a second build on the same instance
' starts from the previous run's totals.
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Math
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Public Class AbonoFacturaVF_R

    ''' <summary>
    ''' Credit note number. It selects the credited lines (nComprobante_abono), the facturas row
    ''' used for chaining, and the Registros_VeriFactu row that Procesa updates.
    ''' </summary>
    Dim cnumAbono As String
    ''' <summary>
    ''' Number of the sale being rectified, kept as text because it is concatenated into every query
    ''' on the header, line and distribution tables.
    ''' </summary>
    Dim cnumFacturaCte As String
    ''' <summary>
    ''' Rectifying number returned by FuncionesHistorialModificacioes. It becomes the document
    ''' number inside the series, the base of the XML file names and the ticket number passed to the
    ''' printer.
    ''' </summary>
    Dim cnumAbonoRectificativo As String = ""
    Dim caut_empresa As String
    ''' <summary>
    ''' ObtenerEmisor fills the next two fields from the clave_regimen and calificacion columns, and
    ''' getToken sends them as user and password.
    ''' </summary>
    Dim ckey_enviar As String = ""
    Dim cusuario_hacienda As String = ""
    Dim cpassword_usuario As String = ""
    ''' <summary>
    ''' Certificate file name relative to the startup folder, plus its password. Both come from
    ''' Configuracion and are used by Procesa for signing and sending.
    ''' </summary>
    Dim ccertificado As String
    Dim cpassword_certificado As String

    ''' <summary>
    ''' Original-sale accumulators filled by ObtenerItems. The subtotal and importe pairs are summed
    ''' into the services, goods, base and surcharge totals.
    ''' </summary>
    Dim csubtotalServicios As Decimal
    Dim csubtotalMercaderias As Decimal
    Dim cimporteServicios As Decimal
    Dim cimporteMercaderias As Decimal
    Dim ctotalServicios As Decimal
    Dim ctotalMercaderias As Decimal
    Dim ctotalImporte As Decimal
    Dim ctotalIva As Decimal
    Dim ctotalBase As Decimal
    Dim ctotalRecargo As Decimal
    Dim ctotalConRecargo As Decimal
    ''' <summary>
    ''' Credited-line accumulators, filled only by the second pass of ObtenerItemsAbono.
    ''' </summary>
    Dim csubtotalServiciosAbono As Decimal
    Dim csubtotalMercaderiasAbono As Decimal
    Dim cimporteServiciosAbono As Decimal
    Dim cimporteMercaderiasAbono As Decimal
    Dim ctotalServiciosAbono As Decimal
    Dim ctotalMercaderiasAbono As Decimal
    Dim ctotalImporteAbono As Decimal
    Dim ctotalIvaAbono As Decimal
    Dim ctotalBaseAbono As Decimal
    Dim ctotalRecargoAbono As Decimal
    Dim ctotalConRecargoAbono As Decimal
    Dim ttotal_neto5 As Decimal
    Dim ttotal_neto10 As Decimal
    Dim ttotal_grav As Decimal
    Dim ttotal_liq As Decimal
    ''' <summary>
    ''' Combined figures computed in CrearFactura/CrearTicket. Of these, ctotalFinal is the one that
    ''' feeds the QR, the fingerprint and the XML.
    ''' </summary>
    Dim ctotalServiciosFinal As Decimal
    Dim ctotalMercaderiasFinal As Decimal
    Dim ctotalFinal As Decimal
    Dim ctotalIvaFinal As Decimal
    Dim ctotalGeneralFinal As Decimal
    Dim ctotalRecargoFinal As Decimal
    Dim ctotalBaseFinal As Decimal

    ''' <summary>
    ''' Set by DatosFactura from impuesto_incluido. It decides whether ObtenerValorImpuesto extracts
    ''' tax from a gross amount or adds it to a net one, and whether vTotalItem includes
    ''' importe_exenta.
    ''' </summary>
    Public ImpuestoIncluido As Boolean

    Dim cfechaFactura As Date
    Dim cserieFactura As String = ""
    ''' <summary>
    ''' Becomes "1" or "2" from tipo_venta 1 or 2, and "0" for any other value. It keeps "1" when
    ''' there is no header row or tipo_venta is null.
    ''' </summary>
    Dim ctipoFactura As String = "1"
    Dim ctipoCambio As String = "1"
    Dim ctipoDestinatario As String = ""
    Dim cindicadorPV As String = ""
    Dim cnombreComercial As String = ""
    Dim crazonSocialEmisor As String = ""
    Dim cdvEmisor As String

    Dim cidCliente As Integer
    Dim cmerchant_empresa As String = "MERCHANT_ID"
    Dim ctipoIdReceptor As String

    ''' <summary>
    ''' Folder where Procesa writes the unsigned, signed and response XML files for each credit
    ''' note.
    ''' </summary>
    Dim crutaArchivosAux As String = Application.StartupPath + "\Facturas\Abonos"

    ''' <summary>
    ''' When True, headers and lines are read from the Ventas_Contado tables instead of
    ''' Facturas_Ventas.
    ''' </summary>
    Dim cesBoleta As Boolean = False

    Dim cimpresora As String
    Dim cnumCaracteres As Integer

    Dim cservidor As String
    Dim centrega As String
    Dim ccambio As String
    Dim cpuerto As String
    Dim csecuenciaCorte As String
    Dim cnumDecimales As Integer = 2

    Dim ciderminal As String

    Dim impresion As Boolean = False

    ''' <summary>
    ''' Number of printed copies. ImprimirVeriFactu loops 1 To cnroCopias, so 0 prints nothing.
    ''' </summary>
    Dim cnroCopias As Integer = 1

    ''' <summary>
    ''' Set by ObtenerReceptor when the client row has a non-empty merchant_empresa. CrearFactura
    ''' then switches the record type from R5 to R1.
    ''' </summary>
    Dim ctieneNif As Boolean = False

    ''' <summary>
    ''' Id of the preceding invoice (-1 if none). It is first taken from obtenerUltimaFactura and
    ''' later replaced by the rectifying number minus one when that number is above 1.
    ''' </summary>
    Dim numFacturaOriginal As Long = -1

    ''' <summary>
    ''' Number, codigo and fingerprint of the previous Registros_VeriFactu row. The fingerprint is
    ''' chained into this record's hash. All three stay empty when no previous row is found.
    ''' </summary>
    Dim cfechaRegistroAnterior As String = ""
    Dim chuellaAnterior As String = ""
    Dim cnumRegistroAnterior As String = ""
    Dim cnomGrupoEmisor As String

    Dim ttotal_general As Decimal
    Dim ttotal_exenta As Decimal

    ''' <summary>
    ''' Numero and codigo of the original sale's own Registros_VeriFactu row, passed to the XML as
    ''' the reference to the rectified document.
    ''' </summary>
    Dim cfechaFacturaOriginal As String
    Dim cnumFacturaOriginalVF As String

    Dim cnomTablaRegistros As String = "Registros_VeriFactu"

    ''' <summary>
    ''' Record type written to the fingerprint and XML. R1 replaces it only in CrearFactura, for
    ''' clients with an identifier.
    ''' </summary>
    Dim ctipoFacturaVF As String = "R5"

    Dim cserie As String

    Dim cversionBase As String = ""
    Dim cversionPrograma As String = ""

    ''' <summary>
    ''' History snapshot id. Above 0, header and lines are read from the historial_modificaciones
    ''' tables instead of the live ones.
    ''' </summary>
    Dim cnumComprobanteHis As Long = -1

    Dim modoPruebas As Boolean = False

    Dim crolFirma As String = ""

    ''' <summary>
    ''' Defaults used when Configuracion has nulls. ObtenerEmisor maps calificacion to S1/S2 before
    ''' use.
    ''' </summary>
    Dim cclaveRegimen As String = "1"
    Dim ccalificacion As String = "0"

    ''' <summary>
    ''' QR URL and SHA-256 fingerprint computed during the build. Procesa stores both in
    ''' Registros_VeriFactu and also places the fingerprint in the XML.
    ''' </summary>
    Dim curlQr As String = ""

    Dim chuella As String = ""

    ''' <summary>
    ''' When False, Procesa marks the record as processed without contacting the web service.
    ''' </summary>
    Dim verifactuOnline As Boolean = True

    ''' <summary>
    ''' Non-printing constructor: impresion stays False, so Procesa saves and sends but never
    ''' prints. It sets the shared Principal connection that every query in the class uses.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _numAbono As String, numero As String, _esboleta As Boolean)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        cnumFacturaCte = numero
        cesBoleta = _esboleta
        cnumAbono = _numAbono

        ' Must be set before CrearFactura/CrearTicket, which check it for "pruebas" to choose the
        ' test emission type.
        Principal.tipo_programa = obtenerNombreBD()

        modoPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        ' Creates the Facturas folder and then its Abonos subfolder, so Procesa can save files
        ' there.
        If Not System.IO.File.Exists(Application.StartupPath + "\Facturas") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\Facturas")
        End If
        If Not System.IO.File.Exists(crutaArchivosAux) Then
            My.Computer.FileSystem.CreateDirectory(crutaArchivosAux)
        End If

        ' Loads header data now, so the date, client, tax mode and chain fields are ready before
        ' any build method runs.
        DatosFactura()

    End Sub

    ''' <summary>
    ''' Printing constructor: it also stores printer, port, cut sequence, decimals, terminal and
    ''' copies for ImprimirVeriFactu, and _imprimir decides whether Procesa prints.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _numAbono As String, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        cnumFacturaCte = CStr(numVenta)
        cesBoleta = boleta

        cimpresora = _impresora
        cnumCaracteres = _numCaracteres

        centrega = _entrega
        ccambio = _cambio
        csecuenciaCorte = _secuenciaCorte
        cpuerto = _puerto

        cnumDecimales = _numDecimales
        ciderminal = _iderminal

        cnroCopias = _nroCopias
        cnumAbono = _numAbono

        impresion = _imprimir

        Principal.tipo_programa = obtenerNombreBD()

        modoPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        If Not System.IO.File.Exists(Application.StartupPath + "\Facturas") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\Facturas")
        End If
        If Not System.IO.File.Exists(crutaArchivosAux) Then
            My.Computer.FileSystem.CreateDirectory(crutaArchivosAux)
        End If

        DatosFactura()

    End Sub

    ''' <summary>
    ''' Returns the upper-cased DataSource file name up to its first dot, for example
    ''' "PC01\SQLEXPRESS" gives "SQLEXPRESS". For two specific database names found in the
    ''' connection string, the connection's Database name is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String

        Dim nombre_bd As String = ""

        nombre_bd = Split(Path.GetFileName(Principal.con.DataSource), ".")(0)

        If LCase(Principal.con.ConnectionString).Contains("bd_cliente_a") Or LCase(Principal.con.ConnectionString).Contains("bd_cliente_b") Then
            nombre_bd = Principal.con.Database
        End If

        Return UCase(nombre_bd)

    End Function


    ''' <summary>
    ''' Reads the sale header (or its history snapshot), the original sale's record, and the
    ''' previous chained record into fields, and finally the online/offline mode.
    ''' </summary>
    Public Sub DatosFactura()

        Dim nom_tabla_ As String = "Facturas_Ventas"

        If cesBoleta Then
            nom_tabla_ = "Ventas_Contado"
        End If

        Dim stotal As Double = 0


        Dim query As String = "select * from " & nom_tabla_ & " where nComprobante = " & cnumFacturaCte


        ' A positive history id redirects the header query to historial_modificaciones_fact for
        ' that snapshot.
        cnumComprobanteHis = FuncionesHistorialModificacioes.ObtenerNumUltimaModificacion(Principal.bd, CLng(cnumFacturaCte), cesBoleta)

        If cnumComprobanteHis > 0 Then
            query = "select * from historial_modificaciones_fact where nComprobante = " & cnumFacturaCte & " and idHistorial = " & CStr(cnumComprobanteHis)
        End If

        Dim dt_ As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        If dt_.Read Then
            ' A null date falls back to the current time, and a null client becomes 0, which
            ' ObtenerReceptor then fails to find, producing the generic receptor.
            cfechaFactura = IIf(IsDBNull(dt_("fecha")), Date.Now, dt_("fecha"))
            cidCliente = IIf(IsDBNull(dt_("idCliente")), 0, dt_("idCliente"))

            ' Any non-zero impuesto_incluido value means prices already include tax.
            ImpuestoIncluido = IIf(dt_("impuesto_incluido") = 0, False, True)
            ' Net general amount: total minus iva_total, then minus importe_exenta below. For
            ' example, 110 - 10 - 5 = 95; nulls count as 0.
            ttotal_general = IIf(IsDBNull(dt_("total")), 0, dt_("total")) - IIf(IsDBNull(dt_("iva_total")), 0, dt_("iva_total"))

            ttotal_exenta = IIf(IsDBNull(dt_("importe_exenta")), 0, dt_("importe_exenta"))

            ttotal_general = ttotal_general - ttotal_exenta

            cversionBase = IIf(IsDBNull(dt_("version")), "", dt_("version"))

            If Not IsDBNull(dt_("tipo_venta")) Then
                Select Case dt_("tipo_venta")
                    Case 1
                        ctipoFactura = "1"
                    Case 2
                        ctipoFactura = "2"
                    Case Else
                        ctipoFactura = "0"
                End Select
            End If

        End If
        dt_.Close()

        ' The original sale's own record supplies the reference number and the codigo value used
        ' as the original date in the XML.
        query = "select * from Registros_VeriFactu where nComprobante = " & cnumFacturaCte
        dt_ = Principal.bd.ConsultaBD_DataTableReader(query)
        If dt_.Read Then
            cnumFacturaOriginalVF = IIf(IsDBNull(dt_("numero")), "", dt_("numero"))
            cfechaFacturaOriginal = IIf(IsDBNull(dt_("codigo")), "", dt_("codigo"))
        End If
        dt_.Close()

        ' Chaining: the facturas row for this credit note gives an idFactura, whose
        ' Registros_VeriFactu row supplies the previous number, codigo and fingerprint.
        numFacturaOriginal = obtenerUltimaFactura()

        If numFacturaOriginal > 0 Then
            query = "select * from Registros_VeriFactu where idFactura = " & CStr(numFacturaOriginal)
            dt_ = Principal.bd.ConsultaBD_DataTableReader(query)
            If dt_.Read Then
                cnumRegistroAnterior = IIf(IsDBNull(dt_("numero")), "", dt_("numero"))
                cfechaRegistroAnterior = IIf(IsDBNull(dt_("codigo")), "", dt_("codigo"))
                chuellaAnterior = IIf(IsDBNull(dt_("huella")), "", dt_("huella"))
            End If
            dt_.Close()
        End If

        verifactuOnline = FuncionesComunes.VeriFactuModoOnline(Principal.bd)

    End Sub

    ''' <summary>
    ''' Returns the facturas.idFactura whose nComprobante_int equals the credit note number, or -1
    ''' when no row exists or the value is null.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long

        Dim num As Long = -1

        Dim dt_ As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("select idFactura from facturas where nComprobante_int = " & cnumAbono)
        If dt_.Read Then
            num = IIf(IsDBNull(dt_("idFactura")), -1, dt_("idFactura"))
        End If
        dt_.Close()

        Return num

    End Function

    ''' <summary>
    ''' Returns num_actual minus one from the 'abonos' counter row. For example, 15 gives 14, and a
    ''' missing row gives 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long

        Dim num As Long = 1

        Dim nombreBd_ As String = "abonos"

        Dim dt As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("Select * from nums_facturas_electronicas where idNums = '" + nombreBd_ + "'")
        If dt.Read Then
            num = dt("num_actual")
        End If
        dt.Close()

        num = num - 1

        Return num
    End Function


    ''' <summary>
    ''' Public entry point for the invoice variant; all work happens in CrearFactura.
    ''' </summary>
    Sub Enviar()

        CrearFactura()

    End Sub


    ''' <summary>
    ''' Sums the absolute total of every free-distribution line of the original sale, so mixed signs
    ''' add up (-3 and 2 give 5). No rows give 0.
    ''' </summary>
    Private Function ObtenerSumCantidadDistGratis() As Double

        Dim total As Double = 0

        Dim nom_tabla As String = "Facturas_Ventas_Art_Dist"

        Dim query As String = "select * from " + nom_tabla + " where num_fact = " + cnumFacturaCte

        Dim dt As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        While dt.Read
            total += Math.Abs(dt("total"))
        End While
        dt.Close()

        Return total

    End Function

    ''' <summary>
    ''' Same summation as above, but over importe_exenta, to take the free lines' surcharge out of
    ''' the total surcharge.
    ''' </summary>
    Private Function ObtenerSumImpuestoDistGratis() As Double

        Dim total As Double = 0

        Dim nom_tabla As String = "Facturas_Ventas_Art_Dist"

        Dim query As String = "select * from " + nom_tabla + " where num_fact = " + cnumFacturaCte

        Dim dt As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        While dt.Read
            total += Math.Abs(dt("importe_exenta"))
        End While
        dt.Close()

        Return total

    End Function


    ''' <summary>
    ''' Builds the invoice credit note. The readers must run first because the totals below depend
    ''' on the accumulators they fill. Then it derives the series, number, chain data, QR and
    ''' fingerprint, creates the XML and hands it to Procesa.
    ''' </summary>
    Sub CrearFactura()

        Dim emisor As EmisorPV = ObtenerEmisor()
        Dim receptor As ReceptorPV = ObtenerReceptor()

        ' Fills ctotalBase, ctotalIva and ctotalRecargo from the original sale's lines. Those
        ' totals are needed a few lines below.
        Dim items As System.Data.DataSet = ObtenerItems()

        Dim itemsImpuestos As DataSet = ObtenerDesgloseImpuestos()
        ' Fills the credited-line accumulators (ctotalIvaAbono, ctotalRecargoAbono). Its rows
        ' become the detail lines of the XML.
        Dim itemsAbono As DataSet = ObtenerItemsAbono()
        Dim impuestosAbono As DataSet = ObtenerDesgloseImpuestosAbono()

        ' Merges the original and credited breakdowns per tax rate into the single desglose that
        ' goes into the XML.
        Dim desglose As DataSet = CombinarDatasets(itemsImpuestos, impuestosAbono)

        'Calculo de totales
        ctotalServiciosFinal = csubtotalServicios + cimporteServicios
        ctotalMercaderiasFinal = cimporteMercaderias + csubtotalMercaderias
        ctotalFinal = ctotalServiciosFinal + ctotalMercaderiasFinal
        ctotalIvaFinal = ctotalIva + ctotalIvaAbono
        ctotalGeneralFinal = ctotalFinal
        ctotalRecargoFinal = ctotalRecargo + ctotalRecargoAbono

        Dim dtDistGratis As Double = ObtenerSumCantidadDistGratis()

        'Descontar los productos gratis del total de la factura
        ctotalBaseFinal = ctotalBase - dtDistGratis
        ' ctotalFinal is overwritten with the original base minus the free-distribution total, for
        ' example 100 - 20 = 80. This is the amount used by the QR, the fingerprint and the XML.
        ctotalFinal = ctotalBase - dtDistGratis

        Dim dtImpDistGratis As Double = ObtenerSumImpuestoDistGratis()
        ' The surcharge passed to the fingerprint and XML excludes the free lines' importe_exenta.
        ctotalRecargo = ctotalRecargo - dtImpDistGratis

        ' The series ends in "/" so that appending the rectifying number yields the full document
        ' id. With series "A" and number 7 this gives "01<date>01-A/7". The ticket variant uses
        ' "02" as the suffix.
        cserieFactura = "01" + Date.Now.ToString("yyyyMMdd") + "01"

        If cserie.Length > 0 Then cserieFactura = cserieFactura + "-" + cserie

        cserieFactura &= "/"

        ' False requests the invoice numbering; CrearTicket passes True for tickets.
        cnumAbonoRectificativo = CStr(FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, CLng(cnumFacturaCte), False))

        ' For example, a rectifying number of 8 sets numFacturaOriginal to 7. A value of 1 or less
        ' keeps the id found by DatosFactura.
        If CDbl(cnumAbonoRectificativo) > 1 Then numFacturaOriginal = CLng(CDbl(cnumAbonoRectificativo) - 1)

        Dim versionPrograma_ As String = ""
        Dim nomPrograma_ As String = ""
        Dim idSistema_ As String = ""

        cversionPrograma = FuncionesComunes.ObtenerVersion(Principal.bd, cversionBase)

        ' The three empty locals are passed in here and afterwards used as the program name,
        ' version and system id in the XML.
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, nomPrograma_, versionPrograma_, idSistema_, cversionPrograma)

        Dim tipo_emision As String = "1"

        ' A database name containing "pruebas" switches to emission type 2 with system id DEMO.
        If Principal.tipo_programa.ToLower().Contains("pruebas") Then
            tipo_emision = "2"
            idSistema_ = "DEMO"
        End If

        If ctieneNif Then ctipoFacturaVF = "R1"

        Dim qr As New GenerarQr()
        ' The QR URL encodes the issuer id, the full document id, the sale date, the final total
        ' and the online/test flags. The same values go into the fingerprint.
        curlQr = qr.GenerarURL(emisor.Identificacion_Numero, cserieFactura + cnumAbonoRectificativo, cfechaFactura.ToString("dd-MM-yyyy"), ctotalFinal, verifactuOnline, modoPruebas)

        Dim huella As New GenerarHuella()
        ' The base string includes the previous record's fingerprint, which links this record to
        ' the chain, and a timestamp taken now with its UTC offset. An empty previous fingerprint
        ' is passed as is.
        Dim cadenaBase As String = huella.GenerarCadenaBaseAlta(emisor.Identificacion_Numero, cserieFactura + cnumAbonoRectificativo, cfechaFactura.ToString("dd-MM-yyyy"), ctipoFacturaVF, ctotalRecargo, ctotalFinal, chuellaAnterior, Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
        chuella = huella.GenerarHuellaSHA256(cadenaBase)

        ' The XML uses the credited items and the merged breakdown, alongside the original-sale
        ' totals and the chain fields loaded by DatosFactura.
        Dim cabAbonoElectronico As New AbonoElectronicoVF(cnumAbonoRectificativo, chuella, emisor, receptor, tipo_emision, itemsAbono, desglose, cserieFactura, csubtotalServicios, csubtotalMercaderias, cimporteServicios, cimporteMercaderias, ctotalServicios, ctotalMercaderias, ctotalFinal, ctotalIva, ctotalBase, ctotalRecargo, ctotalConRecargo, versionPrograma_, nomPrograma_, ctieneNif, numFacturaOriginal, cnumRegistroAnterior, cfechaRegistroAnterior, chuellaAnterior, cnumFacturaCte, ttotal_general, ttotal_exenta, cfechaFacturaOriginal, cnumFacturaOriginalVF, cversionPrograma, idSistema_, cclaveRegimen, ccalificacion, ctipoFacturaVF)

        Dim doc As XmlDocument = cabAbonoElectronico.CreaXMLFacturaElectronica

        Procesa(doc)

    End Sub

    ''' <summary>
    ''' Ticket variant of CrearFactura. It uses the credited items as its detail source, a "02"
    ''' series suffix and ticket numbering, and keeps ctipoFacturaVF as is. Any exception is shown
    ''' in a message box and not rethrown.
    ''' </summary>
    Public Sub CrearTicket()

        Try

            Dim emisor As EmisorPV = ObtenerEmisor()
            Dim receptor As ReceptorPV = ObtenerReceptor()

            Dim items As DataSet = ObtenerItemsAbono()
            Dim itemsImpuestos As DataSet = ObtenerDesgloseImpuestosAbono()
            Dim itemsAbono As DataSet = ObtenerItemsAbono()
            Dim impuestosAbono As DataSet = ObtenerDesgloseImpuestosAbono()

            Dim desglose As DataSet = CombinarDatasets(itemsImpuestos, impuestosAbono)

            'Calculo de totales
            ctotalServiciosFinal = csubtotalServicios + cimporteServicios
            ctotalMercaderiasFinal = cimporteMercaderias + csubtotalMercaderias
            ctotalFinal = ctotalServiciosFinal + ctotalMercaderiasFinal
            ctotalIvaFinal = ctotalIva + ctotalIvaAbono
            ctotalGeneralFinal = ctotalFinal
            ctotalRecargoFinal = ctotalRecargo + ctotalRecargoAbono

            Dim dtDistGratis As Double = ObtenerSumCantidadDistGratis()

            ' Here the base uses ctotalImporte, and the total is the combined services-plus-goods
            ' figure minus the free lines; for example 50 - 5 = 45.
            ctotalBaseFinal = ctotalImporte - dtDistGratis
            ctotalFinal = ctotalFinal - dtDistGratis

            Dim dtImpDistGratis As Double = ObtenerSumImpuestoDistGratis()
            ctotalRecargo = ctotalRecargo - dtImpDistGratis

            cserieFactura = "01" + Date.Now.ToString("yyyyMMdd") + "02"

            If cserie.Length > 0 Then cserieFactura = cserieFactura + "-" + cserie

            cserieFactura &= "/"

            cnumAbonoRectificativo = CStr(FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, CLng(cnumFacturaCte), True))

            If CDbl(cnumAbonoRectificativo) > 1 Then numFacturaOriginal = CLng(CDbl(cnumAbonoRectificativo) - 1)

            Dim versionPrograma_ As String = ""
            Dim nomPrograma_ As String = ""
            Dim idSistema_ As String = ""

            cversionPrograma = FuncionesComunes.ObtenerVersion(Principal.bd, cversionBase)

            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, nomPrograma_, versionPrograma_, idSistema_, cversionPrograma)

            Dim tipo_emision As String = "1"

            If Principal.tipo_programa.ToLower().Contains("pruebas") Then
                tipo_emision = "2"
                idSistema_ = "DEMO"
            End If

            Dim qr As New GenerarQr()
            curlQr = qr.GenerarURL(emisor.Identificacion_Numero, cserieFactura + cnumAbonoRectificativo, cfechaFactura.ToString("dd-MM-yyyy"), ctotalFinal, verifactuOnline, modoPruebas)

            Dim huella As New GenerarHuella()
            Dim cadenaBase As String = huella.GenerarCadenaBaseAlta(emisor.Identificacion_Numero, cserieFactura + cnumAbonoRectificativo, cfechaFactura.ToString("dd-MM-yyyy"), ctipoFacturaVF, ctotalRecargo, ctotalFinal, chuellaAnterior, Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
            chuella = huella.GenerarHuellaSHA256(cadenaBase)

            Dim cabAbonoElectronico As New AbonoElectronicoVF(cnumAbonoRectificativo, chuella, emisor, receptor, tipo_emision, itemsAbono, desglose, cserieFactura, csubtotalServicios, csubtotalMercaderias, cimporteServicios, cimporteMercaderias, ctotalServicios, ctotalMercaderias, ctotalFinal, ctotalIva, ctotalBase, ctotalRecargo, ctotalConRecargo, versionPrograma_, nomPrograma_, ctieneNif, numFacturaOriginal, cnumRegistroAnterior, cfechaRegistroAnterior, chuellaAnterior, cnumFacturaCte, ttotal_general, ttotal_exenta, cfechaFacturaOriginal, cnumFacturaOriginalVF, cversionPrograma, idSistema_, cclaveRegimen, ccalificacion, ctipoFacturaVF)

            Dim doc As XmlDocument = cabAbonoElectronico.CreaXMLFacturaElectronica

            Procesa(doc)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Prints cnroCopias copies, each through a new ImprimirVF_R. It needs cnumAbonoRectificativo,
    ''' so it only works after a build has set it.
    ''' </summary>
    Public Sub ImprimirVeriFactu()

        For i As Integer = 1 To cnroCopias

            Dim imp As New ImprimirVF_R(Principal.bd, ciderminal, cnumDecimales, -1, 1)
            imp.ImprimirTicket(cimpresora, cnumCaracteres, CLng(cnumAbonoRectificativo), "Abono", "Rectificativa", csecuenciaCorte, cpuerto, False, True, False)
        Next

    End Sub

    ''' <summary>
    ''' Saves the XML, signs it, writes the fingerprint, series, dates and QR to
    ''' Registros_VeriFactu, prints if requested, and then either records offline mode or sends the
    ''' signed XML and stores the response.
    ''' </summary>
    Public Sub Procesa(xmlFactura As XmlDocument)
        Dim rutaOrigen As String = crutaArchivosAux + "\"
        Dim nomArchivoOrigen As String = cnumAbonoRectificativo + "_abono"

        Dim xmlFacturaSinFirmar As XmlDocument = xmlFactura
        xmlFacturaSinFirmar.Save(rutaOrigen + nomArchivoOrigen + ".xml")

        ' Rewrites the same file as UTF-8 without a byte-order mark, replacing the Save output, so
        ' the signer reads BOM-less UTF-8.
        Dim xmlTxtWriter As New XmlTextWriter(rutaOrigen + nomArchivoOrigen + ".xml", New System.Text.UTF8Encoding(False))
        xmlFacturaSinFirmar.WriteTo(xmlTxtWriter)
        xmlTxtWriter.Close()

        xmlFacturaSinFirmar = Nothing

        'firmar factura
        Dim rutaCertificado As String = System.Windows.Forms.Application.StartupPath & "\" & ccertificado

        Dim firma As New FirmaPV()
        ' The signer receives the path without extension. Its output is then loaded from the same
        ' base name with "_firmado.xml".
        firma.FirmaXML_Xades(rutaOrigen + nomArchivoOrigen, rutaCertificado, False, cpassword_certificado, crolFirma)

        Dim xmlDoc As XmlDocument = New XmlDocument()

        xmlDoc.Load(rutaOrigen + nomArchivoOrigen + "_firmado.xml")

        Dim guardar As Boolean = True

        ' The fingerprint is written to both huella and huella_registro. The expedition date uses
        ' dd-MM-yyyy and the timestamp uses yyyy-MM-dd HH:mm:ss.
        Dim datos As String = "huella = '" + chuella + "'"
        datos = datos + ", serie = '" + cserieFactura + "'"
        datos = datos + ", fecha_expedicion = '" + Date.Now.ToString("dd-MM-yyyy") + "'"
        datos = datos + ", huella_registro = '" + chuella + "'"
        datos = datos + ", fecha_huso = '" + Date.Now.ToString("yyyy-MM-dd HH:mm:ss") + "'"

        ' Every update in this method targets the row whose nComprobante is the credit note
        ' number.
        Dim condicion As String = "nComprobante = " + cnumAbono

        Principal.bd.Update_BD_Local("Registros_VeriFactu", datos, "", False, condicion, False, "", "", "", -1)
        Principal.bd.GrabacionBD("Update Registros_VeriFactu set url_qr = '" + curlQr + "' where " + condicion)

        ' Printing happens before sending, so the ticket is printed whatever the send outcome.
        If impresion Then ImprimirVeriFactu()

        ' In offline mode the record is marked PROCESADO with a fixed message, and Configuracion's
        ' last-send time is updated.
        If Not verifactuOnline Then

            Dim respuestaOffline As String = "SIN ENVIO (MODO NO VERIFACTU)"
            Dim datosOffline As String = ""
            datosOffline = "estado_envio = 'PROCESADO', "
            datosOffline &= "fecha_envio = GETDATE(), "
            datosOffline = datosOffline + "respuesta_envio = '" + respuestaOffline + "'"

            Dim condicionOffline As String = "nComprobante = " + cnumAbono

            Principal.bd.Update_BD_Local("Registros_VeriFactu", datosOffline, "", False, condicionOffline, False, "", "", "", -1)
            Principal.bd.GrabacionBD("Update Configuracion set ultimo_envio_vf = GETDATE()")

        Else

            'Enviar datos al web receiber
            Dim recepcion As New RecepcionPV()
            recepcion.comprobanteXml = xmlDoc.OuterXml

            xmlDoc = Nothing

            Dim infoProdsErr As String = ""

            Dim comunicacion As New ComunicacionVF()
            ' Sends the signed XML with the same certificate used for signing, against the test or
            ' production service according to modoPruebas.
            comunicacion.EnvioDatosWR(rutaCertificado, cpassword_certificado, recepcion, modoPruebas, False)

            Dim jsonEnvio As String = ""
            jsonEnvio = comunicacion.jsonEnvio

            Dim jsonRespuesta As String = ""
            jsonRespuesta = comunicacion.jsonRespuesta

            ' A response document means the exchange completed. Nothing returned is treated as a
            ' network error in the Else branch.
            If Not IsNothing(comunicacion.xmlRespuesta) Then

                comunicacion.xmlRespuesta.Save(rutaOrigen + nomArchivoOrigen + "_resp.xml")


                Dim xmlDocRta As XmlDocument = New XmlDocument()
                ' Reloads the response from its InnerXml so the namespace-qualified XPath queries
                ' below run on a fresh document.
                xmlDocRta.LoadXml(comunicacion.xmlRespuesta.InnerXml)

                Dim nsMgr = New XmlNamespaceManager(xmlDocRta.NameTable)
                nsMgr.AddNamespace("ns", "http://ekuatia.set.gov.py/sifen/xsd")

                ' The error text is taken from the first mError found anywhere under gCamGen. No
                ' such node means an empty description.
                Dim nodeDescError As XmlNode = xmlDocRta.SelectSingleNode("//ns:rDE/ns:DE/ns:gCamGen//ns:mError", nsMgr)
                Dim desc_error As String = ""
                If Not nodeDescError Is Nothing Then
                    Dim valorAux As String = nodeDescError.InnerText
                    desc_error = valorAux
                Else
                    desc_error = ""
                End If

                Dim comp_query As String = ""
                comp_query = "estado_envio = 'PROCESADO', "
                comp_query &= "fecha_envio = GETDATE(), "
                ' Single quotes are doubled so the response text stays inside its SQL string
                ' literal.
                comp_query = comp_query + "respuesta_envio = '" + desc_error.Replace("'", "''") + "'"

                Dim condicionRta As String = "nComprobante = " + cnumAbono

                Principal.bd.Update_BD_Local("Registros_VeriFactu", comp_query, "", False, condicionRta, False, "", "", "", -1)
                Principal.bd.GrabacionBD("Update Configuracion set ultimo_envio_vf = GETDATE()")

                ' An empty description or one containing "aprobado" is treated as accepted. Only
                ' then is the security code read and the response copied.
                If desc_error = "" OrElse desc_error.ToLower.Contains("aprobado") Then

                    Dim nodeCodSeg As XmlNode = xmlDocRta.SelectSingleNode("//ns:rDE/ns:dCodSeg", nsMgr)
                    Dim cod_seg As String = ""
                    If Not nodeCodSeg Is Nothing Then
                        Dim valorAux As String = nodeCodSeg.InnerText
                        cod_seg = valorAux
                    End If

                    If Not System.IO.Directory.Exists(System.Windows.Forms.Application.StartupPath + "\Facturas\Respuestas") Then
                        My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath + "\Facturas\Respuestas")
                    End If

                    ' Keeps a copy of the response in Facturas\Respuestas, overwriting any earlier
                    ' copy with the same name.
                    My.Computer.FileSystem.CopyFile(rutaOrigen + nomArchivoOrigen + "_resp.xml", System.Windows.Forms.Application.StartupPath + "\Facturas\Respuestas\" + nomArchivoOrigen + "_resp.xml", True)

                    ' respuesta_envio is replaced with "description-code". An empty code leaves a
                    ' trailing dash.
                    comp_query = "respuesta_envio = '" + desc_error.Replace("'", "''") + "-" + cod_seg.Replace("'", "''") + "'"

                    If cod_seg.Length > 0 Then
                        Dim mensaje As String = ""
                        ' When DebeMarcarPendienteEnvio returns True for the numeric code, the
                        ' record is also flagged pendiente_envio = 1.
                        If FuncionesComunes.DebeMarcarPendienteEnvio(CInt(cod_seg), mensaje) Then comp_query &= ", pendiente_envio = 1"
                    End If

                    Principal.bd.Update_BD_Local("Registros_VeriFactu", comp_query, "", False, condicionRta, False, "", "", "", -1)

                End If

            Else

                '----------------- ERROR EN LA TRANSACCION DE RED ------------------
                Principal.bd.GrabacionBD("Update Configuracion set ultimo_envio_vf = GETDATE()")
                ' Flags a network error in Configuracion as well as updating the last-send time;
                ' the record row is left unchanged.
                Principal.bd.GrabacionBD("Update Configuracion set error_red_vf = 1")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Requests an access token with the credentials loaded by ObtenerEmisor. On failure it shows
    ''' the message and rethrows, so the caller still receives the exception.
    ''' </summary>
    Public Function getToken() As String

        Try

            Dim token As New TokenHaciendaPV
            token.GetTokenHacienda(cusuario_hacienda, cpassword_usuario)
            Return token.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Reads the first Configuracion row into an EmisorPV and also fills the class fields needed
    ''' later: certificate, series, signing role, regime and qualification. It returns Nothing when
    ''' the table is empty.
    ''' </summary>
    Private Function ObtenerEmisor() As EmisorPV

        Dim emisor As EmisorPV = Nothing

        Dim query As String = "select * from Configuracion"
        Dim dt_ As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        If dt_.Read Then

            emisor = New EmisorPV(IIf(IsDBNull(dt_("RUC")), "", dt_("RUC")),
                                  IIf(IsDBNull(dt_("dv_ruc")), "", dt_("dv_ruc")),
                                  IIf(IsDBNull(dt_("RazonSocial")), "", dt_("RazonSocial")),
                                  IIf(IsDBNull(dt_("NombrePrograma")), "", dt_("NombrePrograma")),
                                  IIf(IsDBNull(dt_("Direccion")), "", dt_("Direccion")),
                                  IIf(IsDBNull(dt_("rol_firma")), "", dt_("rol_firma")),
                                  IIf(IsDBNull(dt_("serie")), "", dt_("serie")),
                                  IIf(IsDBNull(dt_("Telefonos")), "", dt_("Telefonos")),
                                  IIf(IsDBNull(dt_("cnombre")), "", dt_("cnombre")),
                                  IIf(IsDBNull(dt_("email1")), "", dt_("email1")))

            cnombreComercial = IIf(IsDBNull(dt_("NombrePrograma")), "", dt_("NombrePrograma"))
            crazonSocialEmisor = IIf(IsDBNull(dt_("RazonSocial")), "", dt_("RazonSocial"))
            cdvEmisor = IIf(IsDBNull(dt_("dv_ruc")), "", dt_("dv_ruc"))
            cusuario_hacienda = IIf(IsDBNull(dt_("clave_regimen")), "", dt_("clave_regimen"))
            cpassword_usuario = IIf(IsDBNull(dt_("calificacion")), "", dt_("calificacion"))
            ccertificado = IIf(IsDBNull(dt_("certificado")), "", dt_("certificado"))
            cpassword_certificado = IIf(IsDBNull(dt_("contrasena_certificado")), "", dt_("contrasena_certificado"))
            cserie = IIf(IsDBNull(dt_("serie")), "", dt_("serie"))
            crolFirma = IIf(IsDBNull(dt_("rol_firma")), "", dt_("rol_firma"))
            cclaveRegimen = IIf(IsDBNull(dt_("clave_regimen")), "1", dt_("clave_regimen"))
            ccalificacion = IIf(IsDBNull(dt_("calificacion")), "0", dt_("calificacion"))

            ' Qualification "1" becomes S1 and every other value, including the null default "0",
            ' becomes S2.
            If ccalificacion = "1" Then
                ccalificacion = "S1"
            Else
                ccalificacion = "S2"
            End If

            ' Regime 02 or 03 forces S1 whatever the qualification was; for example, regime 02
            ' with qualification 0 gives S1.
            If cclaveRegimen = "02" Or cclaveRegimen = "03" Then ccalificacion = "S1"

        End If
        dt_.Close()

        Return emisor

    End Function


    ''' <summary>
    ''' Builds the receptor from the sale's client. An empty merchant id means no identifier, and a
    ''' missing client row produces a generic "SIN NIF" receptor of type 2.
    ''' </summary>
    Private Function ObtenerReceptor() As ReceptorPV

        Dim receptor As ReceptorPV = Nothing


        Dim query As String = "select * from Clientes where idCliente = " + CStr(cidCliente)
        Dim dt_ As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        If dt_.Read Then

            cmerchant_empresa = IIf(IsDBNull(dt_("merchant_empresa")), "MERCHANT_ID", dt_("merchant_empresa"))

            ctipoIdReceptor = "1"
            ctieneNif = True

            If cmerchant_empresa.Length < 1 Then
                cmerchant_empresa = "MERCHANT_ID"
                ctieneNif = False
            End If

            ' The identifier is RUC and check digit joined by a dash, for example "123" and "4"
            ' give "123-4". Nulls give empty parts around the dash.
            Dim rucCompleto As String = IIf(IsDBNull(dt_("RUC")), "", dt_("RUC")) & "-" & IIf(IsDBNull(dt_("dv")), "", dt_("dv"))

            receptor = New ReceptorPV(rucCompleto.Trim(), ctipoIdReceptor, cmerchant_empresa, "NIF",
                                      IIf(IsDBNull(dt_("cnombre")), "SIN NOMBRE", dt_("cnombre")),
                                      IIf(IsDBNull(dt_("pais")), "PRY", dt_("pais")),
                                      IIf(IsDBNull(dt_("cEmail_1")), "", dt_("cEmail_1")),
                                      IIf(IsDBNull(dt_("telefono1")), "", dt_("telefono1")), False, "")

        Else

            ctieneNif = False
            receptor = New ReceptorPV("SIN NIF", "2", "MERCHANT_ID", "NIF", "SIN NOMBRE", "PRY", "", "", False, "")

        End If

        Return receptor

    End Function

    ''' <summary>
    ''' Reads the original sale's lines (or their history snapshot) into a Detalle table with
    ''' amounts negated to express the reversal. It also adds each line's importe, iva_total and
    ''' importe_exenta to the original-sale accumulators.
    ''' </summary>
    Private Function ObtenerItems() As System.Data.DataSet

        Dim nom_tabla As String = "Facturas_Ventas_Art"

        If cesBoleta Then nom_tabla = "Ventas_Contado_Art"

        Dim dtAux As New System.Data.DataSet
        Dim tableAux As DataTable = dtAux.Tables.Add("Detalle")
        tableAux.Columns.Add("nLinea")
        tableAux.Columns.Add("cTipoProducto")
        tableAux.Columns.Add("cCodigo")
        tableAux.Columns.Add("nCantidad")
        tableAux.Columns.Add("cUnidad")
        tableAux.Columns.Add("cNombre_Producto")
        tableAux.Columns.Add("nPrecio")
        tableAux.Columns.Add("nTotal")
        tableAux.Columns.Add("vImporteItem")
        tableAux.Columns.Add("vCodTasa")
        tableAux.Columns.Add("vBaseEstimada_item")
        tableAux.Columns.Add("iAfeIVA")
        tableAux.Columns.Add("impuesto_porcentaje")
        tableAux.Columns.Add("vRecargo")
        tableAux.Columns.Add("vTotalItem")
        tableAux.Columns.Add("cod_imp_1")

        Dim numLinea As Integer = 1

        Dim query As String = "select * from " + nom_tabla + " where num_fact = " + cnumFacturaCte

        If cnumComprobanteHis > 0 Then query = "select * from historial_modificaciones_art where num_fact = " + cnumFacturaCte + " and id_historial = " + CStr(cnumComprobanteHis)

        Dim dt As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        While dt.Read

            ' Tax contained in the price, always treated as tax-included. For example, a price of
            ' 110 at 10% gives 10, so nPrecio becomes (110 - 10) * -1 = -100.
            Dim impPrecio As Double = ObtenerValorImpuesto(True, dt("precio"), dt("porcentaje_iva"))
            Dim impIva As Double = ObtenerValorImpuesto(True, dt("iva_total"), dt("porcentaje_iva"))

            Dim row As DataRow = tableAux.NewRow()
            row("nLinea") = numLinea
            row("cTipoProducto") = ObtenerTipoProducto(dt("impuesto_1_int"))
            row("cCodigo") = dt("impuesto_1_int")
            row("nCantidad") = FormatNumber(dt("cantidad"), 8)
            row("cUnidad") = "unid"
            row("cNombre_Producto") = dt("nombre_producto")
            row("nPrecio") = FormatNumber((dt("precio") - impPrecio) * -1, 8)
            row("nTotal") = FormatNumber((dt("precio") * dt("cantidad") - dt("iva_total")) * -1, 8)
            row("vImporteItem") = FormatNumber(dt("iva_total") - impIva, 8)
            row("vCodTasa") = "10"
            row("vBaseEstimada_item") = dt("precio") * dt("cantidad") - dt("descuento")
            row("iAfeIVA") = 2
            row("impuesto_porcentaje") = dt("porcentaje_iva")
            row("vRecargo") = FormatNumber(dt("importe_exenta") * -1, 2)
            row("vTotalItem") = IIf(ImpuestoIncluido, dt("precio") * dt("cantidad"), dt("precio") * dt("cantidad") + dt("importe_exenta"))

            ' A positive tipo_item counts the line as a service, and zero or negative counts it as
            ' goods.
            If dt("tipo_item") > 0 Then
                cimporteServicios += dt("importe")
            Else
                cimporteMercaderias += dt("importe")
            End If

            ' Rate 12 maps to tax code 2, rate 14 to code 3, and any other rate to 0.
            Select Case CDbl(dt("porcentaje_iva"))
                Case 12
                    row("cod_imp_1") = 2
                Case 14
                    row("cod_imp_1") = 3
                Case Else
                    row("cod_imp_1") = 0
            End Select

            ctotalIva += dt("iva_total")
            ctotalRecargo += dt("importe_exenta")

            tableAux.Rows.Add(row)
            numLinea += 1

        End While
        dt.Close()

        ' ctotalBase is the importe total minus tax, and ctotalConRecargo adds the surcharge back.
        ' For example, an importe of 220 with 20 tax gives a base of 200.
        ctotalServicios = csubtotalServicios + cimporteServicios
        ctotalMercaderias = cimporteMercaderias + csubtotalMercaderias
        ctotalImporte = ctotalServicios + ctotalMercaderias
        ctotalBase = ctotalImporte - ctotalIva
        ctotalConRecargo = ctotalBase + ctotalRecargo

        Return dtAux

    End Function

    ''' <summary>
    ''' Groups the original sale's lines by VAT rate into DesgloseIVA rows. The base is the summed
    ''' total minus the absolute summed importe_exenta, and the quota is the summed iva_total.
    ''' </summary>
    Private Function ObtenerDesgloseImpuestos() As System.Data.DataSet

        Dim nom_tabla As String = "Facturas_Ventas_Art"
        Dim nom_tabla_cab As String = "Facturas_Ventas"
        Dim campo_union As String = "nComprobante"

        If cesBoleta Then
            nom_tabla = "Ventas_Contado_Art"
            nom_tabla_cab = "Ventas_Contado"
        End If

        Dim dsAux As New System.Data.DataSet
        Dim tablaAux As DataTable = dsAux.Tables.Add("DesgloseIVA")
        tablaAux.Columns.Add("TipoImpositivo")
        tablaAux.Columns.Add("BaseImponible")
        tablaAux.Columns.Add("CuotaRepercutida")

        Dim numLinea As Integer = 1

        Dim query As String = "select * from " + nom_tabla + " where num_fact = " + cnumFacturaCte

        ' Replaces the plain query above with a per-rate aggregate joined to the header table.
        query = "select " + nom_tabla + ".porcentaje_iva as porcentaje, sum(" + nom_tabla + ".total) as total, sum(iva_total) as cuota, sum(importe_exenta) as recargo from " + nom_tabla + " inner join " + nom_tabla_cab + " on " + nom_tabla + "." + campo_union + " = " + nom_tabla_cab + ".nComprobante where " + nom_tabla + "." + campo_union + " = " + cnumFacturaCte + " group by porcentaje_iva"

        If cnumComprobanteHis > 0 Then
            nom_tabla = "historial_modificaciones_art"
            nom_tabla_cab = "historial_modificaciones_fact"
            ' The history version joins the line and header snapshots on idHistorial and limits
            ' the result to the selected snapshot.
            query = "select " + nom_tabla + ".porcentaje_iva as porcentaje, sum(" + nom_tabla + ".total) as total, sum(iva_total) as cuota, sum(importe_exenta) as recargo from " + nom_tabla + " inner join " + nom_tabla_cab + " on " + nom_tabla + ".idHistorial = " + nom_tabla_cab + ".nComprobante where " + nom_tabla + "." + campo_union + " = " + cnumFacturaCte + " and " + nom_tabla + ".idHistorial = " + CStr(cnumComprobanteHis) + " group by porcentaje_iva"
        End If

        Dim dt As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        While dt.Read

            Dim row As DataRow = tablaAux.NewRow()

            Dim cuota As Double = dt("cuota")
            Dim total As Double = dt("total")
            ' A null surcharge counts as 0. Otherwise its absolute value is removed, so a total of
            ' 110 with a surcharge of -5 gives a base of 105.
            Dim recargo As Double = IIf(IsDBNull(dt("recargo")), 0, Math.Abs(dt("recargo")))

            row("TipoImpositivo") = dt("porcentaje")
            row("BaseImponible") = FormatNumber(total - recargo, 2)
            row("CuotaRepercutida") = FormatNumber(cuota, 2)

            tablaAux.Rows.Add(row)
            numLinea += 1

        End While
        dt.Close()

        Return dsAux

    End Function

    ''' <summary>
    ''' Looks up codigoSet for the tax id, defaulting to "80" when the row is missing or the value
    ''' is null, and keeps at most two characters; for example, "801" becomes "80".
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String

        Dim tipProd As String = "80"

        Dim query As String = "select * from Impuestos where idImpuesto = " + CStr(cod)
        Dim dt_ As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        If dt_.Read Then

            tipProd = IIf(IsDBNull(dt_("codigoSet")), "80", dt_("codigoSet"))

        End If
        dt_.Close()

        If tipProd.Length > 2 Then tipProd = tipProd.Substring(0, 2)

        Return tipProd

    End Function

    ''' <summary>
    ''' Same lookup on the codigo column, with default "1" and the same two-character cut.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String

        Dim tipImp As String = "1"

        Dim query As String = "select * from Impuestos where idImpuesto = " + CStr(cod)
        Dim dt_ As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        If dt_.Read Then

            tipImp = IIf(IsDBNull(dt_("codigo")), "1", dt_("codigo"))

        End If
        dt_.Close()

        If tipImp.Length > 2 Then tipImp = tipImp.Substring(0, 2)

        Return tipImp

    End Function


    ''' <summary>
    ''' Builds one Detalle table in two passes. First come the original sale's lines with positive
    ''' prices; then come the credit note's lines from Abonos_Ventas_Art, whose amounts also feed
    ''' the abono accumulators.
    ''' </summary>
    Private Function ObtenerItemsAbono() As System.Data.DataSet

        Dim nom_tabla As String = "Abonos_Ventas_Art"

        Dim dtAux As New System.Data.DataSet
        Dim tableAux As DataTable = dtAux.Tables.Add("Detalle")
        tableAux.Columns.Add("nLinea")
        tableAux.Columns.Add("cTipoProducto")
        tableAux.Columns.Add("cCodigo")
        tableAux.Columns.Add("nCantidad")
        tableAux.Columns.Add("cUnidad")
        tableAux.Columns.Add("cNombre_Producto")
        tableAux.Columns.Add("nPrecio")
        tableAux.Columns.Add("nTotal")
        tableAux.Columns.Add("vImporteItem")
        tableAux.Columns.Add("vCodTasa")
        tableAux.Columns.Add("vBaseEstimada_item")
        tableAux.Columns.Add("iAfeIVA")
        tableAux.Columns.Add("impuesto_porcentaje")
        tableAux.Columns.Add("vRecargo")
        tableAux.Columns.Add("vTotalItem")
        tableAux.Columns.Add("cod_imp_1")

        nom_tabla = "Facturas_Ventas_Art"

        ' Cash tickets read their lines from Ventas_Contado_Detalle; a history snapshot overrides
        ' either table.
        If cesBoleta Then nom_tabla = "Ventas_Contado_Detalle"

        Dim numLinea As Integer = 1

        Dim query As String = "select * from " + nom_tabla + " where num_fact = " + cnumFacturaCte

        If cnumComprobanteHis > 0 Then query = "select * from historial_modificaciones_art where num_fact = " + cnumFacturaCte + " and id_historial = " + CStr(cnumComprobanteHis)

        Dim dt As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        While dt.Read

            ' Absolute price, so the tax split and totals are computed on positive amounts
            ' whatever sign the stored price has.
            Dim precio As Double = Math.Abs(dt("precio"))
            Dim impPrecio As Double = ObtenerValorImpuesto(True, precio, dt("porcentaje_iva"))
            Dim impIva As Double = ObtenerValorImpuesto(True, dt("iva_total"), dt("porcentaje_iva"))

            Dim row As DataRow = tableAux.NewRow()
            row("nLinea") = numLinea
            row("cTipoProducto") = ObtenerTipoProducto(dt("impuesto_1_int"))
            row("cCodigo") = dt("impuesto_1_int")
            row("nCantidad") = FormatNumber(dt("cantidad"), 8)
            row("cUnidad") = "unid"
            row("cNombre_Producto") = dt("nombre_producto")
            row("nPrecio") = FormatNumber(precio - impPrecio, 8)
            row("nTotal") = FormatNumber(precio * dt("cantidad") - dt("iva_total"), 8)
            row("vImporteItem") = FormatNumber(dt("iva_total") - impIva, 8)
            row("vCodTasa") = "10"
            row("vBaseEstimada_item") = precio * dt("cantidad") - dt("descuento")
            row("iAfeIVA") = 2
            row("impuesto_porcentaje") = dt("porcentaje_iva")
            row("vRecargo") = FormatNumber(dt("importe_exenta"), 2)
            row("vTotalItem") = IIf(ImpuestoIncluido, precio * dt("cantidad"), precio * dt("cantidad") + dt("importe_exenta"))

            Select Case CDbl(dt("porcentaje_iva"))
                Case 12
                    row("cod_imp_1") = 2
                Case 14
                    row("cod_imp_1") = 3
                Case Else
                    row("cod_imp_1") = 0
            End Select

            tableAux.Rows.Add(row)
            numLinea += 1

        End While
        dt.Close()

        nom_tabla = "Abonos_Ventas_Art"

        numLinea = 1

        ' Second pass: the credit note's own lines, numbered again from 1.
        query = "select * from " + nom_tabla + " where nComprobante_abono = " + cnumAbono

        dt = Principal.bd.ConsultaBD_DataTableReader(query)
        While dt.Read

            Dim precio As Double = Math.Abs(dt("precio"))
            Dim impPrecio As Double = ObtenerValorImpuesto(True, precio, dt("porcentaje_iva"))
            Dim impIva As Double = ObtenerValorImpuesto(True, dt("iva_total"), dt("porcentaje_iva"))

            Dim row As DataRow = tableAux.NewRow()
            row("nLinea") = numLinea
            row("cTipoProducto") = ObtenerTipoProducto(dt("impuesto_1_int"))
            row("cCodigo") = dt("impuesto_1_int")
            row("nCantidad") = FormatNumber(dt("cantidad"), 8)
            row("cUnidad") = "unid"
            row("cNombre_Producto") = dt("nombre_producto")
            row("nPrecio") = FormatNumber(precio - impPrecio, 8)
            ' For credited lines, nTotal is the stored importe rounded to 2 decimals instead of a
            ' value derived from price and quantity.
            row("nTotal") = FormatNumber(dt("importe"), 2)
            row("vImporteItem") = CDbl(FormatNumber(dt("iva_total") - impIva, 2)) * -1
            row("vCodTasa") = "10"
            row("vBaseEstimada_item") = precio * dt("cantidad") - dt("descuento")
            row("iAfeIVA") = 2
            row("impuesto_porcentaje") = dt("porcentaje_iva")
            row("vRecargo") = FormatNumber(dt("importe_exenta"), 2)
            row("vTotalItem") = IIf(ImpuestoIncluido, precio * dt("cantidad"), precio * dt("cantidad") + dt("importe_exenta"))

            ' Only credited lines update the abono services/goods accumulators, which are split by
            ' tipo_item in the same way as in ObtenerItems.
            If dt("tipo_item") > 0 Then
                cimporteServiciosAbono += dt("importe")
            Else
                cimporteMercaderiasAbono += dt("importe")
            End If

            Select Case CDbl(dt("porcentaje_iva"))
                Case 12
                    row("cod_imp_1") = 2
                Case 14
                    row("cod_imp_1") = 3
                Case Else
                    row("cod_imp_1") = 0
            End Select

            ctotalIvaAbono += dt("iva_total")
            ctotalRecargoAbono += dt("importe_exenta")

            tableAux.Rows.Add(row)
            numLinea += 1

        End While
        dt.Close()

        ' Unlike ObtenerItems, the abono base equals the importe total with no tax subtracted.
        ctotalServiciosAbono = csubtotalServiciosAbono + cimporteServiciosAbono
        ctotalMercaderiasAbono = cimporteMercaderiasAbono + csubtotalMercaderiasAbono
        ctotalImporteAbono = ctotalServiciosAbono + ctotalMercaderiasAbono
        ctotalBaseAbono = ctotalImporteAbono
        ctotalConRecargoAbono = ctotalBaseAbono + ctotalRecargoAbono

        Return dtAux

    End Function

    ''' <summary>
    ''' Per-rate breakdown of the credit note's distribution lines, selected by the original sale
    ''' number, with absolute totals and quotas ordered by rate.
    ''' </summary>
    Private Function ObtenerDesgloseImpuestosAbono() As System.Data.DataSet

        Dim nom_tabla As String = "Abonos_Ventas_Art_Dist"
        Dim nom_tabla_dist As String = "Facturas_Ventas_Art_Dist"
        Dim campo_union As String = "num_fact"

        Dim dsAux As New System.Data.DataSet
        Dim tablaAux As DataTable = dsAux.Tables.Add("DesgloseIVA")
        tablaAux.Columns.Add("TipoImpositivo")
        tablaAux.Columns.Add("BaseImponible")
        tablaAux.Columns.Add("CuotaRepercutida")

        Dim numLinea As Integer = 1

        Dim query As String = ""

        query = "select " + nom_tabla + ".porcentaje_iva as porcentaje, sum(" + nom_tabla + ".total) as total, sum(iva_total) as cuota from " + nom_tabla + " where " + nom_tabla + "." + campo_union + " = " + cnumFacturaCte + " group by porcentaje_iva order by porcentaje_iva"

        Dim dt As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        While dt.Read

            Dim row As DataRow = tablaAux.NewRow()

            Dim cuota As Double = Math.Abs(dt("cuota"))
            Dim total As Double = Math.Abs(dt("total"))

            row("TipoImpositivo") = dt("porcentaje")
            row("BaseImponible") = FormatNumber(total, 2)
            row("CuotaRepercutida") = FormatNumber(cuota, 2)

            tablaAux.Rows.Add(row)
            numLinea += 1

        End While
        dt.Close()

        Return dsAux

    End Function

    ''' <summary>
    ''' Produces one DesgloseIVA row per matching rate pair and one per rate found only in ds1.
    ''' Rates present only in ds2 are dropped.
    ''' </summary>
    Private Function CombinarDatasets(ds1 As System.Data.DataSet, ds2 As System.Data.DataSet) As System.Data.DataSet

        Dim dsMix As System.Data.DataSet = New System.Data.DataSet()

        Dim tablaAux As DataTable = dsMix.Tables.Add("DesgloseIVA")

        tablaAux.Columns.Add("TipoImpositivo")
        tablaAux.Columns.Add("BaseImponible")
        tablaAux.Columns.Add("CuotaRepercutida")


        For Each row1 As DataRow In ds1.Tables("DesgloseIVA").Rows
            Dim coincide As Boolean = False
            For Each row2 As DataRow In ds2.Tables("DesgloseIVA").Rows
                If row1.Item("TipoImpositivo") = row2.Item("TipoImpositivo") Then
                    coincide = True

                    Dim rowAux As DataRow = tablaAux.NewRow()
                    rowAux.Item("TipoImpositivo") = row1.Item("TipoImpositivo")

                    Dim vb As Double = row2.Item("BaseImponible")
                    ' The gross amount is the ds1 base minus the absolute ds2 base. With tax
                    ' included, a rate of 10, a ds1 base of 110 and a ds2 base of 11, the gross is
                    ' 99, the tax is 99 - 99/1.1 = 9, and the base written is 90.
                    Dim precio As Double = row1.Item("BaseImponible") - Math.Abs(vb)
                    Dim iva As Double = ObtenerValorImpuesto(ImpuestoIncluido, row1.Item("BaseImponible") - vb, row1.Item("TipoImpositivo"))

                    rowAux.Item("CuotaRepercutida") = FormatNumber(iva, 2)
                    rowAux.Item("BaseImponible") = FormatNumber(precio - iva, 2)

                    tablaAux.Rows.Add(rowAux)
                End If

            Next

            ' Rates present only in ds1 keep their absolute base less the tax computed on the
            ' signed base.
            If Not coincide Then

                Dim rowAux As DataRow = tablaAux.NewRow()
                rowAux.Item("TipoImpositivo") = row1.Item("TipoImpositivo")
                Dim mont_ex As Double = row1.Item("BaseImponible")
                mont_ex = Math.Abs(mont_ex)
                Dim iva As Double = ObtenerValorImpuesto(ImpuestoIncluido, row1.Item("BaseImponible"), row1.Item("TipoImpositivo"))
                rowAux.Item("CuotaRepercutida") = FormatNumber(iva, 2)
                rowAux.Item("BaseImponible") = FormatNumber(mont_ex - iva, 2)
                tablaAux.Rows.Add(rowAux)

            End If
        Next

        Return dsMix
    End Function

    ''' <summary>
    ''' With tax included, it returns the tax inside base, for example 121 at 21% gives 121 - 100 =
    ''' 21. Otherwise it returns the tax on top of base, for example 100 at 21% gives 21. A rate of
    ''' 0 gives 0.
    ''' </summary>
    Public Function ObtenerValorImpuesto(conImpuestoIncluido As Boolean, base As Double, tipoImpuesto As Double) As Double

        Dim res As Double = 0

        If conImpuestoIncluido Then
            res = base - base / (1 + tipoImpuesto / 100)
        Else
            res = base * (tipoImpuesto / 100)
        End If

        Return res

    End Function


End Class
