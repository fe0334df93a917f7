' Builds, signs, stores and submits a modification record for an existing invoice or ticket,
' linked to a refund identified by _numAbono. Either constructor loads the header data through
' DatosFactura. Enviar (which runs CrearFactura) or CrearTicket then collects the issuer,
' receiver, line and tax-breakdown datasets, computes a QR URL and a SHA-256 fingerprint, builds
' the XML with FacturaModificacionVF and hands it to Procesa. Procesa signs the file, writes the
' results to the local database, can print, and sends the record when online mode is on. The
' line-reading methods fill the total fields as a side effect, so they must run before the QR and
' fingerprint are computed. Those totals are only ever added to, so each instance holds the totals
' of a single run.
Imports System.IO
Imports System.Management
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml

Public Class ModificacionFacturaVF_T


    Dim _numAbono As String
    Dim _numFactura As String
    ''' <summary>
    ''' Placeholder until CrearFactura or CrearTicket replaces it with the number from
    ''' FuncionesHistorialModificacioes. It is then appended to codigoFactura as the record
    ''' identifier and used as the base name of the signed files.
    ''' </summary>
    Dim _numRectificativo As String = 15514.ToStr()
    Dim _numSerieFactura As String
    ''' <summary>
    ''' The credential fields start with fixed text and are overwritten by emisorPV_1 from the
    ''' issuer row. getToken reads them.
    ''' </summary>
    Dim urlCertificacion As String = 15555.ToStr()
    Dim userCertificacion As String = 15656.ToStr()
    Dim passwordCertificacion As String = 15761.ToStr()
    ''' <summary>
    ''' Both are empty until emisorPV_1 fills them. Procesa uses them to build the certificate path
    ''' and to sign and send the record.
    ''' </summary>
    Dim certificado_Cliente As String
    Dim claveFirma As String
    ''' <summary>
    ''' Four accumulators filled by pagosPV and by ConsultaLineasDevoluciones. Each row goes into A
    ''' or B according to one column's comparison, and then into the first or second total according
    ''' to the sign of another column.
    ''' </summary>
    Dim totalIRPClaveA As Decimal
    Dim totalIREMClaveA As Decimal
    Dim totalIRPClaveB As Decimal
    Dim totalIREMClaveB As Decimal
    ''' <summary>
    ''' Derived from the A/B accumulators at the end of pagosPV or ConsultaLineasDevoluciones.
    ''' CrearTicket passes them into the QR, the fingerprint and the XML.
    ''' </summary>
    Dim totalIRP_PV As Decimal
    Dim totalREM_PV As Decimal
    Dim totalRecargoEquivalenciaFactura As Decimal
    Dim totalImporteAnticipos As Decimal
    Dim totaDescuentosFactura As Decimal
    Dim totalImporteFormaPago As Decimal
    Dim totalFacturaRectificada As Decimal
    ''' <summary>
    ''' Accumulators filled only by ConsultaLineas from the refund lines. They are kept apart from
    ''' the fields above so the two sets of totals do not mix.
    ''' </summary>
    Dim totalIRPClaveA_VF As Decimal
    Dim totalIREMClaveA_VF As Decimal
    Dim totalIRPClaveB_VF As Decimal
    Dim totalIREMClaveB_VF As Decimal
    Dim totalIRP_VF As Decimal
    Dim totalREM_VF As Decimal
    ''' <summary>
    ''' Set by ConsultaLineas. totalFactura and totalImpuestos feed the QR and the fingerprint in
    ''' CrearFactura.
    ''' </summary>
    Dim totalFactura As Decimal
    Dim totalBaseImp As Decimal
    Dim totalBaseFactura As Decimal
    Dim totalImpuestos As Decimal
    Dim totalFacturaConImpuestos As Decimal
    Dim importeTotalBrutoFactura As Decimal
    Dim importeDtoComercialesLineas As Decimal
    Dim descuentoGeneralFactura As Decimal
    Dim totalDtoComerciales As Decimal
    Dim importeBrutoFacturado As Decimal
    Dim costeTotalTransporteGastosAccesorios As Decimal
    Dim totalFacturaAnterior As Decimal
    Dim cuotaTotalImpuesto As Decimal
    Dim importeFinalFactura As Decimal
    Dim importeEntregado As Decimal
    Dim importeDevuelto As Decimal
    ''' <summary>
    ''' Loaded from the invoice header in DatosFactura. It decides whether ObtenerValorImpuesto
    ''' treats amounts as including tax in DesgloseIVA and in the line totals.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Dim _fechaFactura As DateTime
    ''' <summary>
    ''' Rebuilt from a prefix and the current date on every CrearFactura or CrearTicket call.
    ''' Procesa also stores it in the local record.
    ''' </summary>
    Dim codigoFactura As String = 15802.ToStr()
    ''' <summary>
    ''' DatosFactura sets this from a header column: 1, 2 and any other non-null value each map to
    ''' their own text. If the column is null, the initial value stays.
    ''' </summary>
    Dim _tipoModificacion As String = 13289.ToStr()
    Dim _uuid As String = 13289.ToStr()
    Dim _numSerieTicket As String = ""
    Dim schemaPath As String = 2504.ToStr()
    Dim telefonoEmisor As String = 2504.ToStr()
    Dim provinciaEmisor As String = 15807.ToStr()
    Dim nomComercialEmisor As String
    Dim idClienteFacturar As Integer
    Dim idClienteAbono As Integer
    Dim numDocumentoIdentificacion As String = 13388.ToStr()
    Dim tipoDocumentoIdentificacion As String
    ''' <summary>
    ''' Working folder for the unsigned, signed and response XML files. Both constructors create it
    ''' before any file is written.
    ''' </summary>
    Dim carpeta_Firmado_Cliente As String = Application.StartupPath & 15828.ToStr()
    ''' <summary>
    ''' Switches the header, payment and breakdown queries to the alternative tables when set.
    ''' </summary>
    Dim _esFacturaSimplificada As Boolean = False
    Dim impresora As String
    Dim numeroCaracteres As Integer
    Dim codigoTerminal As String
    Dim importeEntrega As String
    Dim importeCambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim _numDecimales As Integer = 2
    Dim terminal As String
    Dim _imprimir As Boolean = False
    Dim numeroCopias As Integer = 1
    Dim tra_emitidas_recibidas As Boolean = False
    ''' <summary>
    ''' A value of -1 means no earlier rectification exists. obtenerUltimaFactura sets it first,
    ''' then CrearFactura or CrearTicket overwrite it with _numRectificativo minus one when that
    ''' number is above 1.
    ''' </summary>
    Dim idDatosFacturaUltimaRec As Long = -1
    Dim fechaFacturaRectificadaVF As String = ""
    Dim tipoFacturaRectificadaVF As String = ""
    Dim numFacturaRectificadaVF As String = ""
    Dim totalBase As Decimal
    Dim totalDescuento As Decimal
    Dim fechaFacturaRectificadaTBai As String
    Dim numFacturaRectificadaTBai As String
    ''' <summary>
    ''' Replaced with another code in DatosFactura when the invoice has a client id above zero. It
    ''' goes into the fingerprint and the XML.
    ''' </summary>
    Dim tipoFactura As String = 15873.ToStr()
    Dim numSerieTRA As String
    Dim versionPrograma As String = 2504.ToStr()
    Dim version As String = ""
    ''' <summary>
    ''' Stays -1 until DatosFactura runs. A value above zero redirects the header, payment and
    ''' breakdown queries to the latest modification record instead of the original document.
    ''' </summary>
    Dim numModificacion As Long = -1
    ''' <summary>
    ''' Passed to the QR generator and to ComunicacionVF to choose the test or production
    ''' environment.
    ''' </summary>
    Dim _asistenciaTecnica As Boolean = False
    Dim serieDispositivo As String = ""
    ''' <summary>
    ''' Both are recomputed in emisorPV_1. esPagoReal ends up as one of two fixed texts, depending
    ''' on its stored value and on entornoPago.
    ''' </summary>
    Dim entornoPago As String = 13289.ToStr()
    Dim esPagoReal As String = 13294.ToStr()
    Dim QR As String = ""
    Dim HuellaGenerada As String = ""
    ''' <summary>
    ''' Read from FuncionesComunes at the end of DatosFactura. When False, Procesa records the
    ''' offline state and returns without sending.
    ''' </summary>
    Dim ModoOnlineVF As Boolean = True

    ''' <summary>
    ''' Constructor for callers that only submit: no printer settings are kept, and _imprimir stays
    ''' False.
    ''' </summary>
    Sub New(_bd As ConexionNet, numero As String, _numAbono As String, _esboleta As Boolean)

        bd = _bd
        con = bd._conexion

        _numFactura = numero
        Me._numAbono = _numAbono
        _esFacturaSimplificada = _esboleta
        tipo_programa = obtenerNombreBD()
        _asistenciaTecnica = FuncionesComunes.ServidorPruebas(bd)
        ' Makes sure both working folders exist before Procesa writes and copies files into them.
        If Not File.Exists(Application.StartupPath & 15878.ToStr()) Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & 15878.ToStr())
        If Not File.Exists(carpeta_Firmado_Cliente) Then My.Computer.FileSystem.CreateDirectory(carpeta_Firmado_Cliente)

        ' Must run last, because the header queries depend on _numFactura, _numAbono and
        ' _esFacturaSimplificada assigned above.
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Constructor that also keeps the printer, terminal and copy settings used by ImprimirTBai.
    ''' numVenta is a Long and is stored as text in _numFactura.
    ''' </summary>
    Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _numAbono As String, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)

        bd = _bd
        con = bd._conexion
        Me._numAbono = _numAbono

        _numFactura = numVenta
        _esFacturaSimplificada = boleta
        impresora = _impresora
        numeroCaracteres = _numCaracteres
        importeEntrega = _entrega
        importeCambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        Me._numDecimales = _numDecimales
        terminal = _iderminal
        numeroCopias = _nroCopias
        ' Printing happens in Procesa only when this optional argument is True.
        Me._imprimir = _imprimir
        tipo_programa = obtenerNombreBD()
        _asistenciaTecnica = FuncionesComunes.ServidorPruebas(bd)
        If Not File.Exists(Application.StartupPath & 15878.ToStr()) Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & 15878.ToStr())
        If Not File.Exists(carpeta_Firmado_Cliente) Then My.Computer.FileSystem.CreateDirectory(carpeta_Firmado_Cliente)

        DatosFactura()
    End Sub

    ''' <summary>
    ''' Takes the file name of the connection's DataSource up to the first separator. If the
    ''' connection string contains either of two markers, the database name is used instead. The
    ''' result is upper-cased, for example a source file "shop.db" with no marker gives "SHOP" if
    ''' the separator is the dot.
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim nombre As String = ""
        ' If the separator is absent, Split returns the whole name as element 0.
        nombre = Split(Path.GetFileName(con.DataSource), 2222.ToStr())(0)
        If (LCase(con.ConnectionString).Contains(627.ToStr())) Or (LCase(con.ConnectionString).Contains(10634.ToStr())) Then
            nombre = con.Database
        End If
        Return UCase(nombre)
    End Function

    ''' <summary>
    ''' Loads the header and reference data that the later steps rely on, using four reads in a
    ''' fixed order. First the invoice or latest modification header, then the refund's base and
    ''' discount, then the previous rectification, then the second set of rectified-invoice data.
    ''' Finally it reads the online mode.
    ''' </summary>
    Sub DatosFactura()
        Dim tabla As String = 10649.ToStr()
        ' Simplified documents read their header from a different table.
        If (_esFacturaSimplificada) Then tabla = 87981.ToStr()
        Dim importeBase As Double = 0
        Dim consulta As String = 10713.ToStr() & tabla & 10742.ToStr() & _numFactura
        ' When a modification history exists, the header comes from the latest modification
        ' instead of the original document.
        numModificacion = FuncionesHistorialModificacioes.ObtenerNumUltimaModificacion(bd, _numFactura, _esFacturaSimplificada)
        If numModificacion > 0 Then
            consulta = 10771.ToStr() & _numFactura & 10884.ToStr() & numModificacion
        End If
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then
            ' A null date falls back to the current time, so the QR and fingerprint always get a
            ' date.
            _fechaFactura = IIf(IsDBNull(reader(10909.ToStr())), Date.Now, reader(10909.ToStr()))
            idClienteFacturar = IIf(IsDBNull(reader(10920.ToStr())), 0, reader(10920.ToStr()))
            ImpuestoIncluido = IIf(reader(10935.ToStr()) = 0, False, True)
            importeBase = IIf(IsDBNull(reader(10968.ToStr())), 0, reader(10968.ToStr()))
            versionPrograma = IIf(IsDBNull(reader(10996.ToStr())), 2504.ToStr(), reader(10996.ToStr()))
            If Not IsDBNull(reader(87713.ToStr())) Then
                Select Case reader(87713.ToStr())
                    Case 1
                        _tipoModificacion = 13289.ToStr()
                    Case 2
                        _tipoModificacion = 13540.ToStr()
                    Case Else
                        _tipoModificacion = 87722.ToStr()
                End Select
            End If
        End If
        reader.Close()
        ' Reads the refund keyed by _numAbono. totalBase is stored net of discount, for example
        ' base 100 and discount 10 give 90.
        consulta = 77308.ToStr() & _numAbono
        reader = bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then
            idClienteAbono = IIf(IsDBNull(reader(10920.ToStr())), 0, reader(10920.ToStr()))
            totalBase = IIf(IsDBNull(reader(10968.ToStr())), 0, reader(10968.ToStr()))
            totalDescuento = IIf(IsDBNull(reader(10979.ToStr())), 0, reader(10979.ToStr()))
            totalBase -= totalDescuento
        End If
        reader.Close()
        ' Any linked client, meaning an id above zero, switches the document type code.
        If idClienteFacturar > 0 Then tipoFactura = 77540.ToStr()
        ' Data of the previous rectification is read only when obtenerUltimaFactura found a
        ' positive id. Otherwise the three fields stay empty strings.
        idDatosFacturaUltimaRec = obtenerUltimaFactura()
        If idDatosFacturaUltimaRec > 0 Then
            consulta = 11157.ToStr() & idDatosFacturaUltimaRec
            reader = bd.ConsultaBD_DataTableReader(consulta)
            If reader.Read Then
                numFacturaRectificadaVF = IIf(IsDBNull(reader(11131.ToStr())), "", reader(11131.ToStr()))
                fechaFacturaRectificadaVF = IIf(IsDBNull(reader(11144.ToStr())), "", reader(11144.ToStr()))
                tipoFacturaRectificadaVF = IIf(IsDBNull(reader(11236.ToStr())), "", reader(11236.ToStr()))
            End If
            reader.Close()
        End If
        ' This second lookup is keyed by _numFactura rather than the refund. Its two fields are
        ' passed separately to FacturaModificacionVF.
        consulta = 77545.ToStr() & _numFactura
        reader = bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read Then
            numFacturaRectificadaTBai = IIf(IsDBNull(reader(11131.ToStr())), "", reader(11131.ToStr()))
            fechaFacturaRectificadaTBai = IIf(IsDBNull(reader(11144.ToStr())), "", reader(11144.ToStr()))
        End If
        reader.Close()
        ModoOnlineVF = FuncionesComunes.VeriFactuModoOnline(bd)

    End Sub

    ''' <summary>
    ''' Returns the stored counter for a fixed series minus one. When the series has no row, the
    ''' default 1 minus one gives 0.
    ''' </summary>
    Function ObtenerNumFacConsecutivo() As Long
        Dim num As Long = 1
        Dim codigoSerie As String = 11392.ToStr()
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(11445.ToStr() & codigoSerie & 886.ToStr())
        If reader.Read Then
            num = reader(3265.ToStr())
        Else
            'es el primero
        End If
        reader.Close()
        num -= 1
        Return num
    End Function

    ''' <summary>
    ''' Returns -1 both when the refund has no row and when the column is null. DatosFactura treats
    ''' only positive values as a real reference.
    ''' </summary>
    Function obtenerUltimaFactura() As Long
        Dim registro As Long = -1
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(11249.ToStr() & _numAbono)
        If reader.Read Then
            registro = IIf(IsDBNull(reader(11379.ToStr())), -1, reader(11379.ToStr()))
        End If
        reader.Close()
        Return registro
    End Function

    ''' <summary>
    ''' Entry point for the invoice path. The ticket path is reached by calling CrearTicket
    ''' directly.
    ''' </summary>
    Sub Enviar()
        CrearFactura()
    End Sub

    ''' <summary>
    ''' The order matters here. emisorPV_1 must come first because it loads numSerieTRA, the
    ''' certificate and the payment environment. ConsultaLineas must run before the QR and
    ''' fingerprint because it sets totalFactura and totalImpuestos.
    ''' </summary>
    Sub CrearFactura()
        Dim emisorPV As EmisorPV = emisorPV_1()
        Dim receptorPV As ReceptorPV = receptorPV_1()
        ' Called for its side effects as well: pagosPV adds into the A/B accumulators whose totals
        ' are passed to FacturaModificacionVF below.
        Dim pagos As DataSet = pagosPV()
        Dim desgloseIVAorigen As DataSet = devuelveDesgloseIVAorigen()
        Dim lineas As DataSet = ConsultaLineas()
        Dim lineasAgrupadas As DataSet = ConsultaLineasAgrupadas()
        ' Combines the original per-tax amounts with the refund's grouped amounts into net base
        ' and tax columns.
        Dim desgloseIVAResultado As DataSet = DesgloseIVA(desgloseIVAorigen, lineasAgrupadas)

        ' The identifier is a prefix, the current date in a fixed format and a suffix. numSerieTRA
        ' must be set, which requires an issuer row from emisorPV_1; otherwise reading Length
        ' fails.
        codigoFactura = 321759.ToStr() + System.DateTime.Now.ToString(11651.ToStr()) + 11660.ToStr()
        If (numSerieTRA.Length > 0) Then
            codigoFactura = codigoFactura + 12366.ToStr() + numSerieTRA
        End If
        codigoFactura += 321766.ToStr()
        ' The last argument False selects the invoice numbering; CrearTicket passes True. The
        ' result is text, so CDbl is needed for the comparison. For example "3" makes
        ' idDatosFacturaUltimaRec 2.
        _numRectificativo = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(bd, _numFactura, False)
        If CDbl(_numRectificativo) > 1 Then
            idDatosFacturaUltimaRec = _numRectificativo - 1
        End If
        Dim nSerie As String = ""
        Dim pSerie = ""
        Dim desSerie As String = ""
        ' pSerie, nSerie and desSerie are filled through the call below. When the program name
        ' contains the marker, the tax regime and desSerie are overridden.
        version = FuncionesComunes.ObtenerVersion(bd, versionPrograma)
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, pSerie, nSerie, desSerie, version)
        Dim regimenImpuesto As String = 316949.ToStr()
        If (tipo_programa.ToLower().Contains(231767.ToStr())) Then
            regimenImpuesto = 320234.ToStr()
            desSerie = 320257.ToStr()
        End If
        Dim generadorQr As New GenerarQr
        ' The QR and the fingerprint both use codigoFactura plus the rectification number, so they
        ' identify the same record that Procesa stores.
        QR = generadorQr.GenerarURL(emisorPV.Identificacion_Numero, codigoFactura + _numRectificativo, _fechaFactura.ToString(8306.ToStr()), totalFactura, ModoOnlineVF, _asistenciaTecnica)
        Dim huella As New GenerarHuella
        ' The fingerprint input takes the current timestamp, so two runs for the same refund give
        ' different fingerprints.
        Dim cadenaHuella As String = huella.GenerarCadenaBaseAlta(emisorPV.Identificacion_Numero, codigoFactura + _numRectificativo, _fechaFactura.ToString(8306.ToStr()), tipoFactura, totalImpuestos, totalFactura, tipoFacturaRectificadaVF, System.DateTime.Now.ToString(316660.ToStr()))
        HuellaGenerada = huella.GenerarHuellaSHA256(cadenaHuella)
        ' The invoice path passes the refund's lines and grouped lines, along with totalBase and
        ' totalDescuento from DatosFactura.
        Dim facturaPV As New FacturaModificacionVF(ModoOnlineVF, _numRectificativo, HuellaGenerada, emisorPV, receptorPV, regimenImpuesto, lineas, lineasAgrupadas, codigoFactura, totalIRPClaveA, totalIREMClaveA, totalIRPClaveB, totalIREMClaveB, totalIRP_PV, totalREM_PV, totalFactura, totalImporteAnticipos, totalBaseFactura, totalImpuestos, totalFacturaRectificada, nSerie, pSerie, tra_emitidas_recibidas, idDatosFacturaUltimaRec, numFacturaRectificadaVF, fechaFacturaRectificadaVF, tipoFacturaRectificadaVF, _numFactura, totalBase, totalDescuento, fechaFacturaRectificadaTBai, numFacturaRectificadaTBai, tipoFactura, version, desSerie, entornoPago, esPagoReal, 0)
        Dim docuXML As XmlDocument = facturaPV.CreaXMLFacturaElectronica
        Procesa(docuXML)

    End Sub

    ''' <summary>
    ''' Ticket variant of CrearFactura. It uses the ticket numbering flag, takes its totals from
    ''' pagosPV instead of ConsultaLineas, passes the payment and original-breakdown datasets as the
    ''' line data, and sends zero for totalBase and totalDescuento. Any exception, including one
    ''' from Procesa, is shown in a message box and not rethrown.
    ''' </summary>
    Sub CrearTicket()
        Try
            Dim emisorPV As EmisorPV = emisorPV_1()
            Dim receptorPV As ReceptorPV = receptorPV_1()
            Dim pagos As DataSet = pagosPV()
            Dim desgloseIVAorigen As DataSet = devuelveDesgloseIVAorigen()


            ' Same identifier scheme as CrearFactura but with a different fixed suffix, so invoice
            ' and ticket identifiers never match.
            codigoFactura = 321759.ToStr() + System.DateTime.Now.ToString(11651.ToStr()) + 12249.ToStr()
            If (numSerieTRA.Length > 0) Then
                codigoFactura = codigoFactura + 12366.ToStr() + numSerieTRA
            End If
            codigoFactura += 321766.ToStr()
            _numRectificativo = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(bd, _numFactura, True)
            If CDbl(_numRectificativo) > 1 Then
                idDatosFacturaUltimaRec = _numRectificativo - 1
            End If

            Dim nSerie As String = ""
            Dim pSerie = ""
            Dim desSerie As String = ""
            version = FuncionesComunes.ObtenerVersion(bd, versionPrograma)
            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, pSerie, nSerie, desSerie, version)
            Dim regimenImpuesto As String = 316949.ToStr()
            If (tipo_programa.ToLower().Contains(231767.ToStr())) Then
                regimenImpuesto = 320234.ToStr()
                desSerie = 320257.ToStr()
            End If

            Dim generadorQr As New GenerarQr
            ' Here the QR amount is totalRecargoEquivalenciaFactura and the fingerprint uses
            ' totalImporteFormaPago as its tax figure. Both come from pagosPV above.
            QR = generadorQr.GenerarURL(emisorPV.Identificacion_Numero, codigoFactura + _numRectificativo, _fechaFactura.ToString(8306.ToStr()), totalRecargoEquivalenciaFactura, ModoOnlineVF, _asistenciaTecnica)
            Dim huella As New GenerarHuella
            Dim cadenaHuella As String = huella.GenerarCadenaBaseAlta(emisorPV.Identificacion_Numero, codigoFactura + _numRectificativo, _fechaFactura.ToString(8306.ToStr()), tipoFactura, totalImporteFormaPago, totalRecargoEquivalenciaFactura, tipoFacturaRectificadaVF, System.DateTime.Now.ToString(316660.ToStr()))
            HuellaGenerada = huella.GenerarHuellaSHA256(cadenaHuella)
            Dim facturaPV As New FacturaModificacionVF(ModoOnlineVF, _numRectificativo, HuellaGenerada, emisorPV, receptorPV, regimenImpuesto, pagos, desgloseIVAorigen, codigoFactura, totalIRPClaveA, totalIREMClaveA, totalIRPClaveB, totalIREMClaveB, totalIRP_PV, totalREM_PV, totalRecargoEquivalenciaFactura, totalImporteAnticipos, totaDescuentosFactura, totalImporteFormaPago, totalFacturaRectificada, nSerie, pSerie, tra_emitidas_recibidas, idDatosFacturaUltimaRec, numFacturaRectificadaVF, fechaFacturaRectificadaVF, tipoFacturaRectificadaVF, _numFactura, 0, 0, fechaFacturaRectificadaTBai, numFacturaRectificadaTBai, tipoFactura, version, desSerie, entornoPago, esPagoReal, 0)
            Dim docuXML As XmlDocument = facturaPV.CreaXMLFacturaElectronica
            Procesa(docuXML)

        Catch ex As Exception
            ' The caller gets no exception, so it cannot tell from the return whether anything was
            ' sent.
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Prints numeroCopias copies with a new printer object for each one. A value below 1 prints
    ''' nothing. numModificacion tells the printer which modification to print.
    ''' </summary>
    Sub ImprimirTBai()
        For ii = 1 To Me.numeroCopias
            Dim imprimir As New ImprimirVF_T(bd, terminal, _numDecimales)
            imprimir.ImprimirVeriFactu(impresora, numeroCaracteres, numModificacion, 26591.ToStr(), 50445.ToStr(), secuenciaCorte, puerto, True, False, False)
        Next
    End Sub

    ''' <summary>
    ''' Saves the XML, signs it into a second file, records the fingerprint, identifier, timestamps
    ''' and QR in the local refund row, optionally prints, and then either marks the record as
    ''' offline or sends it and stores the outcome. Every local update is keyed by _numAbono.
    ''' </summary>
    Sub Procesa(xmlFactura As XmlDocument)
        Dim rutaFichero As String = carpeta_Firmado_Cliente & 11819.ToStr()

        Dim ficheroAFirmar As String = _numRectificativo & 12254.ToStr()
        Dim xmlDoc As XmlDocument
        xmlDoc = xmlFactura
        ' The second write to the same path replaces the file with UTF-8 without a byte-order
        ' mark, which is the version the signer reads.
        xmlDoc.Save(rutaFichero & ficheroAFirmar & 12268.ToStr())
        Dim writer As XmlTextWriter = New XmlTextWriter(rutaFichero & ficheroAFirmar & 12268.ToStr(), New UTF8Encoding(False))
        xmlDoc.WriteTo(writer)
        writer.Close()
        xmlDoc = Nothing
        Dim rutaCertificado As String = Application.StartupPath & 11819.ToStr() & certificado_Cliente

        Dim firmaXML As New FirmaVF()
        ' FirmaXML_Verifactu writes the signed document to the same base name with another suffix,
        ' which is loaded on the next line.
        firmaXML.FirmaXML_Verifactu(rutaFichero & ficheroAFirmar, rutaCertificado, False, claveFirma)

        Dim xmlDoc_FirmaEnviar As New XmlDocument
        xmlDoc_FirmaEnviar.Load(rutaFichero & ficheroAFirmar & 12289.ToStr())

        Dim DevuelveRespuestaCliente As Boolean = True
        ' The fingerprint is written to two fields, along with the identifier, the current date
        ' and the current time.
        Dim cadenaActualizarRec As String = 12570.ToStr() + HuellaGenerada + 2307.ToStr()
        cadenaActualizarRec += 12585.ToStr() + codigoFactura + 2307.ToStr()
        cadenaActualizarRec += 12600.ToStr() & System.DateTime.Now.ToString(8306.ToStr()) & 2307.ToStr()
        cadenaActualizarRec += 12615.ToStr() + HuellaGenerada & 2307.ToStr()
        cadenaActualizarRec += 12630.ToStr() & System.DateTime.Now.ToString(12645.ToStr()) & 2307.ToStr()

        Dim consulta As String = 12393.ToStr() + _numAbono
        ' The QR is stored in a separate statement after this update, and both happen before any
        ' sending. The local record therefore holds them even if sending fails.
        bd.Update_BD_Local(12678.ToStr(), cadenaActualizarRec, "", False, consulta, False, "", "", "", -1)

        bd.GrabacionBD(12480.ToStr() + QR + 12553.ToStr() + consulta)
        ' Printing happens before the send, so a printed copy exists even when the record goes
        ' offline or is rejected.
        If _imprimir Then ImprimirTBai()

        ' In offline mode the record gets a fixed status text, the changes are committed, and
        ' nothing is sent.
        If ModoOnlineVF = False Then
            Dim MensajeModoOFF As String = 229408.ToStr()
            Dim cadenamensaje As String = ""
            cadenamensaje = 12756.ToStr()
            cadenamensaje += 12775.ToStr()
            cadenamensaje += (12800.ToStr() + MensajeModoOFF + 2307.ToStr())
            Dim consultaOFF As String = 12393.ToStr() + _numAbono
            bd.Update_BD_Local(12678.ToStr(), cadenamensaje, "", False, consultaOFF, False, "", "", "", -1)
            bd.GrabacionBD(281920.ToStr())
            Exit Sub
        End If

        Dim respuestaVF As New RecepcionPV
        respuestaVF.comprobanteXml = xmlDoc_FirmaEnviar.OuterXml
        xmlDoc_FirmaEnviar = Nothing

        Dim rutaAcuse As String = ""
        Dim comunicacionVF As New ComunicacionVF
        ' Sends the signed XML with the same certificate and key used for signing. The response,
        ' if any, is exposed through xmlRespuesta.
        comunicacionVF.EnvioDatosWR(rutaCertificado, claveFirma, respuestaVF, _asistenciaTecnica, False)

        Dim JsonEnvio As String = ""
        JsonEnvio = comunicacionVF.jsonEnvio
        Dim JsonRespuesta As String = ""
        JsonRespuesta = comunicacionVF.jsonRespuesta

        ' With no response XML, the else branch only runs two fixed statements and no status is
        ' written.
        If Not IsNothing(comunicacionVF.xmlRespuesta) Then

            comunicacionVF.xmlRespuesta.Save(rutaFichero & ficheroAFirmar & 12695.ToStr())

            Dim docuXML_Resp As New XmlDocument
            docuXML_Resp.LoadXml(comunicacionVF.xmlRespuesta.InnerXml)
            Dim faultstring As String = Nothing
            Dim faultcode As Integer? = Nothing

            ' A SOAP fault stores the fault text as the status, copies the saved response into the
            ' error folder, commits, and stops.
            If FuncionesComunes.TryGetSoapFault(docuXML_Resp, faultstring, faultcode) Then
                Dim cadenaError As String = ""

                cadenaError = 12756.ToStr()
                cadenaError += 16073.ToStr()
                cadenaError += (12800.ToStr() + faultstring + 2307.ToStr())
                Dim consultaError As String = 12393.ToStr() + _numAbono
                bd.Update_BD_Local(12678.ToStr(), cadenaError, "", False, consultaError, False, "", "", "", -1)
                If Not Directory.Exists(Application.StartupPath + 12847.ToStr()) Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath + 12847.ToStr())
                My.Computer.FileSystem.CopyFile(rutaFichero + ficheroAFirmar + 12695.ToStr(), Application.StartupPath + 12888.ToStr() & ficheroAFirmar + 12695.ToStr(), True)
                bd.GrabacionBD(281920.ToStr())
                Exit Sub
            Else
                Dim ns = New XmlNamespaceManager(docuXML_Resp.NameTable)
                ns.AddNamespace(211721.ToStr(), 211730.ToStr())
                ' The status node is read through the registered namespace prefix. A missing node
                ' becomes an empty status, which the check below treats as an error.
                Dim Resultado As XmlNode = docuXML_Resp.SelectSingleNode(320672.ToStr(), ns)
                Dim Estado_Registro As String = ""
                Estado_Registro = If(Resultado IsNot Nothing, Resultado.InnerText, "")
                Dim cadenaActualizar As String = ""

                cadenaActualizar = 12756.ToStr()
                cadenaActualizar += 12775.ToStr()
                cadenaActualizar += (12800.ToStr() + Estado_Registro + 2307.ToStr())
                Dim consulta_Modificar As String = 12393.ToStr() + _numAbono
                bd.Update_BD_Local(12678.ToStr(), cadenaActualizar, "", False, consulta_Modificar, False, "", "", "", -1)
                bd.GrabacionBD(281920.ToStr())
                ' Both an empty status and one containing the marker text are handled as errors:
                ' the response is archived and the error description is added to the status.
                If Estado_Registro = "" OrElse Estado_Registro.ToLower().Contains(211680.ToStr()) Then
                    Dim Descripcion_Error As XmlNode = docuXML_Resp.SelectSingleNode(321777.ToStr(), ns)
                    Dim descripcionError As String = ""
                    If Descripcion_Error IsNot Nothing Then
                        descripcionError = Descripcion_Error.InnerText
                    End If

                    If Not Directory.Exists(Application.StartupPath + 12847.ToStr()) Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath + 12847.ToStr())
                    My.Computer.FileSystem.CopyFile(rutaFichero & ficheroAFirmar + 12695.ToStr(), Application.StartupPath + 12888.ToStr() & ficheroAFirmar + 12695.ToStr(), True)

                    ' This replaces the text used in the update above with status, separator and
                    ' description. The extra flag is added only when FuncionesComunes says this
                    ' error code should be marked as pending.
                    cadenaActualizar = (12800.ToStr() + Estado_Registro + 12931.ToStr() + descripcionError + 2307.ToStr())
                    If descripcionError.Length > 0 Then
                        Dim motivoPendiente As String = ""
                        ' CInt requires the description to be numeric; otherwise an
                        ' InvalidCastException propagates out of Procesa.
                        If FuncionesComunes.DebeMarcarPendienteEnvio(CInt(descripcionError), motivoPendiente) Then cadenaActualizar += 16073.ToStr()
                    End If

                    bd.Update_BD_Local(12678.ToStr(), cadenaActualizar, "", False, consulta_Modificar, False, "", "", "", -1)
                End If
            End If
        Else
            bd.GrabacionBD(281920.ToStr())
            bd.GrabacionBD(321830.ToStr())
        End If
    End Sub


    ''' <summary>
    ''' Uses the credentials that emisorPV_1 loaded, so it gives the issuer's values only after that
    ''' method has run. Errors are shown and then rethrown.
    ''' </summary>
    Function getToken() As String
        Try
            Dim tokenAccess As New TokenHaciendaPV
            tokenAccess.GetTokenHacienda(userCertificacion, passwordCertificacion)

            Return tokenAccess.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads a single issuer row and returns Nothing when there is none, leaving the certificate,
    ''' key and numSerieTRA fields unchanged. Null columns become empty strings.
    ''' </summary>
    Private Function emisorPV_1() As EmisorPV
        Dim emisor As EmisorPV = Nothing
        Dim consultaEmisor As String = 223892.ToStr()
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consultaEmisor)
        If reader.Read Then
            emisor = New EmisorPV(IIf(IsDBNull(reader(12995.ToStr())), "", reader(12995.ToStr())), IIf(IsDBNull(reader(13008.ToStr())), "", reader(13008.ToStr())), IIf(IsDBNull(reader(13021.ToStr())), "", reader(13021.ToStr())), IIf(IsDBNull(reader(13038.ToStr())), "", reader(13038.ToStr())), IIf(IsDBNull(reader(13057.ToStr())), "", reader(13057.ToStr())), IIf(IsDBNull(reader(13082.ToStr())), "", reader(13082.ToStr())), IIf(IsDBNull(reader(13113.ToStr())), "", reader(13113.ToStr())), IIf(IsDBNull(reader(13124.ToStr())), "", reader(13124.ToStr())), IIf(IsDBNull(reader(13139.ToStr())), "", reader(13139.ToStr())), IIf(IsDBNull(reader(13156.ToStr())), "", reader(13156.ToStr())))
            telefonoEmisor = IIf(IsDBNull(reader(13038.ToStr())), "", reader(13038.ToStr()))
            provinciaEmisor = IIf(IsDBNull(reader(13021.ToStr())), "", reader(13021.ToStr()))
            nomComercialEmisor = IIf(IsDBNull(reader(13008.ToStr())), "", reader(13008.ToStr()))
            ' The same two columns feed both the credentials and, further down, entornoPago and
            ' esPagoReal.
            userCertificacion = IIf(IsDBNull(reader(13167.ToStr())), "", reader(13167.ToStr()))
            passwordCertificacion = IIf(IsDBNull(reader(13198.ToStr())), "", reader(13198.ToStr()))
            certificado_Cliente = IIf(IsDBNull(reader(13221.ToStr())), "", reader(13221.ToStr()))
            claveFirma = IIf(IsDBNull(reader(13256.ToStr())), "", reader(13256.ToStr()))
            numSerieTRA = IIf(IsDBNull(reader(13113.ToStr())), "", reader(13113.ToStr()))
            serieDispositivo = IIf(IsDBNull(reader(13082.ToStr())), "", reader(13082.ToStr()))
            entornoPago = IIf(IsDBNull(reader(13167.ToStr())), 13289.ToStr(), reader(13167.ToStr()))
            esPagoReal = IIf(IsDBNull(reader(13198.ToStr())), 13294.ToStr(), reader(13198.ToStr()))
            ' esPagoReal is collapsed to one of two texts. The first text is chosen when the
            ' stored value matches, or when entornoPago has either of the two listed values.
            If esPagoReal = 468.ToStr() Then
                esPagoReal = 8426.ToStr()
            Else
                esPagoReal = 10496.ToStr()
            End If
            If entornoPago = 9026.ToStr() Or entornoPago = 13299.ToStr() Then
                esPagoReal = 8426.ToStr()
            End If
        End If
        reader.Close()
        Return emisor
    End Function

    ''' <summary>
    ''' Builds the receiver from the client with id idClienteFacturar. With no client row it uses a
    ''' fixed generic receiver and clears tra_emitidas_recibidas.
    ''' </summary>
    Private Function receptorPV_1() As ReceptorPV
        Dim receptor As ReceptorPV = Nothing
        Dim consultaReceptor As String = 13304.ToStr() & idClienteFacturar
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consultaReceptor)
        If reader.Read Then
            ' A null or empty identification number is replaced by a fixed default.
            ' tra_emitidas_recibidas stays True only when a real number is present.
            numDocumentoIdentificacion = IIf(IsDBNull(reader(16127.ToStr())), 13388.ToStr(), reader(16127.ToStr()))
            tipoDocumentoIdentificacion = 13289.ToStr()
            tra_emitidas_recibidas = True
            If numDocumentoIdentificacion.Length < 1 Then
                numDocumentoIdentificacion = 13388.ToStr()
                tra_emitidas_recibidas = False
            End If
            Dim importacion As Boolean = IIf(IsDBNull(reader(16771.ToStr())), False, reader(16771.ToStr()))
            ' Two name columns are joined with a separator, and the result is trimmed when the
            ' receiver is built.
            Dim nombreReceptor As String = IIf(IsDBNull(reader(12995.ToStr())), "", reader(12995.ToStr())) & 12931.ToStr() & IIf(IsDBNull(reader(16134.ToStr())), "", reader(16134.ToStr()))

            receptor = New ReceptorPV(nombreReceptor.Trim(), tipoDocumentoIdentificacion, numDocumentoIdentificacion, 13409.ToStr(), IIf(IsDBNull(reader(16153.ToStr())), 13416.ToStr(), reader(16153.ToStr())), IIf(IsDBNull(reader(13433.ToStr())), 13444.ToStr(), reader(13433.ToStr())), IIf(IsDBNull(reader(16172.ToStr())), "", reader(16172.ToStr())), IIf(IsDBNull(reader(16177.ToStr())), "", reader(16177.ToStr())), importacion, "")
        Else
            tra_emitidas_recibidas = False
            receptor = New ReceptorPV(13507.ToStr(), 13540.ToStr(), 13388.ToStr(), 13409.ToStr(), 13416.ToStr(), 13444.ToStr(), "", "", False, "")
        End If
        Return receptor

    End Function

    ''' <summary>
    ''' Builds a 16-column line table from the original document's lines, or from the latest
    ''' modification when numModificacion is above zero. It adds to the A/B accumulators and then
    ''' derives the ticket totals. Columns are added without a type, so every stored value becomes
    ''' text.
    ''' </summary>
    Private Function pagosPV() As DataSet
        Dim consulta As String = 13545.ToStr()
        If (_esFacturaSimplificada) Then consulta = 87946.ToStr()
        Dim pagos As New DataSet
        Dim tabla As DataTable = pagos.Tables.Add(8600.ToStr())
        tabla.Columns.Add(13605.ToStr())
        tabla.Columns.Add(13630.ToStr())
        tabla.Columns.Add(13657.ToStr())
        tabla.Columns.Add(3664.ToStr())
        tabla.Columns.Add(13688.ToStr())
        tabla.Columns.Add(8685.ToStr())
        tabla.Columns.Add(8769.ToStr())
        tabla.Columns.Add(8875.ToStr())
        tabla.Columns.Add(8819.ToStr())
        tabla.Columns.Add(13715.ToStr())
        tabla.Columns.Add(13756.ToStr())
        tabla.Columns.Add(13775.ToStr())
        tabla.Columns.Add(13806.ToStr())
        tabla.Columns.Add(13837.ToStr())
        tabla.Columns.Add(13866.ToStr())
        tabla.Columns.Add(13889.ToStr())

        Dim i = 1
        Dim consultaPago As String = 10713.ToStr() & consulta & 11569.ToStr() & _numFactura
        If numModificacion > 0 Then
            consultaPago = 87804.ToStr() & _numFactura & 87915.ToStr() & numModificacion
        End If
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consultaPago)
        While reader.Read
            ' Both amounts are treated as tax-included. For example a price of 121 at rate 21
            ' gives 21, so the column below stores 100.
            Dim importeTotal As Double = ObtenerValorImpuesto(True, reader(16243.ToStr()), reader(14056.ToStr()))
            Dim cuotaImpuesto As Double = ObtenerValorImpuesto(True, reader(14081.ToStr()), reader(14056.ToStr()))
            Dim fila As DataRow = tabla.NewRow
            fila(13605.ToStr()) = i
            fila(13630.ToStr()) = ObtenerTipoProducto(reader(16196.ToStr()))
            fila(13657.ToStr()) = reader(16196.ToStr())
            fila(3664.ToStr()) = FormatNumber(reader(16209.ToStr()), 8)
            fila(13688.ToStr()) = 14138.ToStr()
            fila(8685.ToStr()) = reader(16226.ToStr())
            fila(8769.ToStr()) = FormatNumber(reader(16243.ToStr()) - importeTotal, 8)
            fila(8875.ToStr()) = FormatNumber((reader(16243.ToStr()) * reader(16209.ToStr())) - reader(8800.ToStr()), 8)
            fila(8819.ToStr()) = FormatNumber(reader(14081.ToStr()) - cuotaImpuesto, 8)
            fila(13715.ToStr()) = 14147.ToStr()
            fila(13756.ToStr()) = (reader(16243.ToStr()) * reader(16209.ToStr())) - reader(8800.ToStr())
            fila(13775.ToStr()) = 2
            fila(13806.ToStr()) = reader(14056.ToStr())
            fila(13837.ToStr()) = FormatNumber(reader(10979.ToStr()), 2)
            fila(13866.ToStr()) = IIf(ImpuestoIncluido, (reader(16243.ToStr()) * reader(16209.ToStr())), (reader(16243.ToStr()) * reader(16209.ToStr())) + reader(10979.ToStr()))
            ' The row goes into the A or B pair by comparing a column with fixed text. Within that
            ' pair, the sign of another column decides which total receives the amount.
            If reader(16266.ToStr()) = 8426.ToStr Then
                If reader(14205.ToStr()) > 0 Then
                    totalIRPClaveA += reader(14230.ToStr())
                Else
                    totalIREMClaveA += reader(14230.ToStr())
                End If
            Else
                If reader(14205.ToStr()) > 0 Then
                    totalIRPClaveB += reader(14230.ToStr())
                Else
                    totalIREMClaveB += reader(14230.ToStr())
                End If
            End If
            ' Rates of 12 and 14 map to codes 2 and 3; every other rate, including 0, maps to 0.
            Dim valor As Double = reader(14056.ToStr())
            Select Case valor
                Case 12
                    fila(13889.ToStr()) = 2
                Case 14
                    fila(13889.ToStr()) = 3
                Case Else
                    fila(13889.ToStr()) = 0
            End Select
            totalImporteAnticipos += reader(14081.ToStr())
            totalImporteFormaPago += reader(10979.ToStr())
            tabla.Rows.Add(fila)
            i += 1
        End While
        reader.Close()
        ' Derived totals: the two pairs add into totalRecargoEquivalenciaFactura. For example 100
        ' in total, 80 accumulated as anticipos and 16.8 as forma de pago give 20 and then 36.8.
        totalIRP_PV = totalIRPClaveA + totalIRPClaveB
        totalREM_PV = totalIREMClaveB + totalIREMClaveA
        totalRecargoEquivalenciaFactura = totalIRP_PV + totalREM_PV
        totaDescuentosFactura = totalRecargoEquivalenciaFactura - totalImporteAnticipos
        totalFacturaRectificada = totaDescuentosFactura + totalImporteFormaPago
        Return pagos
    End Function

    ''' <summary>
    ''' Returns one row per tax rate with the original and returned amounts for the original
    ''' document. With modifications, the tables and filter switch to the latest modification.
    ''' </summary>
    Private Function devuelveDesgloseIVAorigen() As DataSet
        Dim tablaLinea As String = 13545.ToStr()
        Dim consulta As String = 10649.ToStr()
        Dim tablaImpuestos As String = 14243.ToStr()
        If (_esFacturaSimplificada) Then
            tablaLinea = 87946.ToStr()
            consulta = 87981.ToStr()
        End If
        Dim desglose As New DataSet
        Dim tabla As DataTable = desglose.Tables.Add(9201.ToStr())
        tabla.Columns.Add(9324.ToStr())
        tabla.Columns.Add(9266.ToStr())
        tabla.Columns.Add(9378.ToStr())
        Dim i = 1
        Dim consulta_Original As String = 10713.ToStr() & tablaLinea & 11569.ToStr() & _numFactura
        consulta_Original = 14266.ToStr() & tablaLinea & 14317.ToStr() & tablaLinea & 14426.ToStr() & tablaLinea & 14537.ToStr() & consulta & 14562.ToStr() & tablaLinea & 2222.ToStr() & tablaImpuestos & 14571.ToStr() & consulta & 14574.ToStr() & tablaLinea & 2222.ToStr() & tablaImpuestos & 14603.ToStr() & _numFactura & 14610.ToStr()
        If numModificacion > 0 Then
            tablaLinea = 14735.ToStr()
            consulta = 14776.ToStr()
            consulta_Original = 14266.ToStr() & tablaLinea & 14317.ToStr() & tablaLinea & 14426.ToStr() & tablaLinea & 14537.ToStr() & consulta & 14562.ToStr() & tablaLinea & 33148.ToStr() & consulta & 14574.ToStr() & tablaLinea & 2222.ToStr() & tablaImpuestos & 14603.ToStr() & _numFactura & 21886.ToStr() & tablaLinea & 33148.ToStr() & numModificacion & 14610.ToStr()
        End If
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consulta_Original)
        While reader.Read
            Dim fila As DataRow = tabla.NewRow
            Dim valorDevuelto As Double = reader(14838.ToStr())
            Dim valorOriginal As Double
            ' When the flag column is zero, the stored amount is used as it is. Otherwise the
            ' returned amount is subtracted, for example 200 minus 50 gives 150.
            If reader(14863.ToStr()) = 0 Then
                valorOriginal = reader(10968.ToStr())
            Else
                valorOriginal = reader(10968.ToStr) - valorDevuelto
            End If
            fila(9324.ToStr()) = reader(14896.ToStr())
            fila(9266.ToStr()) = FormatNumber(valorOriginal, 2)
            fila(9378.ToStr()) = FormatNumber(valorDevuelto, 2)

            tabla.Rows.Add(fila)
            i += 1
        End While
        reader.Close()
        Return desglose
    End Function

    ''' <summary>
    ''' For each original row it adds one row per refund row. A row with a matching rate gets the
    ''' net amount, and every non-matching pair gets the full original amount. Two rates on both
    ''' sides therefore give four rows, and an empty refund table gives none.
    ''' </summary>
    Private Function DesgloseIVA(lineas As DataSet, devuelto As DataSet) As DataSet
        Dim DesgloseImpuestos As New DataSet
        Dim tablaDesglose As DataTable = DesgloseImpuestos.Tables.Add(9201.ToStr())
        tablaDesglose.Columns.Add(9324.ToStr())
        tablaDesglose.Columns.Add(9266.ToStr())
        tablaDesglose.Columns.Add(9378.ToStr())

        For Each liniaOriginal As DataRow In lineas.Tables(9201.ToStr()).Rows

            For Each liniaDevuelto As DataRow In devuelto.Tables(9201.ToStr()).Rows
                ' The values are compared as the text stored in untyped columns, so the rates must
                ' be written the same way on both sides to match.
                If liniaOriginal(9324.ToStr()) = liniaDevuelto(9324.ToStr()) Then
                    Dim fila As DataRow = tablaDesglose.NewRow
                    fila(9324.ToStr()) = liniaOriginal(9324.ToStr())
                    ' The base column ends up net of tax. For example 121 minus 60.5 at 21%
                    ' included gives a tax of 10.5 and a base of 50.00.
                    Dim baseImpuesto As Double = liniaOriginal(9266.ToStr()) - liniaDevuelto(9266.ToStr())
                    Dim cuotaImpuesto As Double = ObtenerValorImpuesto(ImpuestoIncluido, liniaOriginal(9266.ToStr()) - liniaDevuelto(9266.ToStr()), liniaOriginal(9324.ToStr()))
                    fila(9378.ToStr()) = FormatNumber(cuotaImpuesto, 2)
                    fila(9266.ToStr()) = FormatNumber(baseImpuesto - cuotaImpuesto, 2)
                    tablaDesglose.Rows.Add(fila)
                Else
                    'No tiene linea de devolución para ese impuesto

                    Dim fila As DataRow = tablaDesglose.NewRow
                    fila(9324.ToStr()) = liniaOriginal(9324.ToStr())
                    Dim baseImpuesto As Double = liniaOriginal(9266.ToStr())
                    Dim cuotaImpuesto As Double = ObtenerValorImpuesto(ImpuestoIncluido, liniaOriginal(9266.ToStr()), liniaOriginal(9324.ToStr()))
                    fila(9378.ToStr()) = FormatNumber(cuotaImpuesto, 2)
                    fila(9266.ToStr()) = FormatNumber(baseImpuesto - cuotaImpuesto, 2)
                    tablaDesglose.Rows.Add(fila)
                End If

            Next
        Next

        Return DesgloseImpuestos
    End Function

    ''' <summary>
    ''' With tax included the tax is extracted from the amount: 121 at 21 gives 121 minus 100, so
    ''' 21. Otherwise it is added on: 100 at 21 gives 21. The result is rounded to three decimals.
    ''' </summary>
    Function ObtenerValorImpuesto(impuestoIncluido As Boolean, base As Double, tipoImpuesto As Double) As Double
        Dim cuota As Double = 0
        If impuestoIncluido Then
            cuota = base - (base / (1 + (tipoImpuesto / 100)))
        Else
            cuota = base * (tipoImpuesto / 100)
        End If
        cuota = Math.Round(cuota, 3)
        Return cuota
    End Function

    ''' <summary>
    ''' Looks up the product's type code and falls back to a default when the row or value is
    ''' missing. The result is cut to its first two characters.
    ''' </summary>
    Function ObtenerTipoProducto(cod As Long) As String
        Dim tipoProducto As String = 10193.ToStr()
        Dim consultaRetencion As String = 14921.ToStr() & CStr(cod)
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consultaRetencion)
        If reader.Read Then
            tipoProducto = IIf(IsDBNull(reader(15034.ToStr())), 10193.ToStr(), reader(15034.ToStr()))
        End If
        reader.Close()
        If tipoProducto.Length > 2 Then
            tipoProducto = tipoProducto.Substring(0, 2)
        End If
        Return tipoProducto
    End Function

    ''' <summary>
    ''' Same lookup as ObtenerTipoProducto, but it reads a different column with its own default,
    ''' also cut to two characters.
    ''' </summary>
    Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim impuesto As String = 13289.ToStr()
        Dim consultaRetencion As String = 14921.ToStr() & CStr(cod)
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consultaRetencion)
        If reader.Read Then
            impuesto = IIf(IsDBNull(reader(11144.ToStr())), 13289.ToStr(), reader(11144.ToStr()))
        End If
        reader.Close()
        If impuesto.Length > 2 Then
            impuesto = impuesto.Substring(0, 2)
        End If
        Return impuesto
    End Function

    ''' <summary>
    ''' Builds the refund's lines, keyed by _numAbono, in the same 16-column layout as pagosPV. The
    ''' amounts go into the _VF accumulators and into totalBaseImp and totalImpuestos, from which
    ''' the invoice totals are derived.
    ''' </summary>
    Private Function ConsultaLineas() As DataSet

        Dim tabla As String = 15250.ToStr()
        Dim lineas As New DataSet
        Dim tablaLinea As DataTable = lineas.Tables.Add(8600.ToStr())
        tablaLinea.Columns.Add(13605.ToStr())
        tablaLinea.Columns.Add(13630.ToStr())
        tablaLinea.Columns.Add(13657.ToStr())
        tablaLinea.Columns.Add(3664.ToStr())
        tablaLinea.Columns.Add(13688.ToStr())
        tablaLinea.Columns.Add(8685.ToStr())
        tablaLinea.Columns.Add(8769.ToStr())
        tablaLinea.Columns.Add(8875.ToStr())
        tablaLinea.Columns.Add(8819.ToStr())
        tablaLinea.Columns.Add(13715.ToStr())
        tablaLinea.Columns.Add(13756.ToStr())
        tablaLinea.Columns.Add(13775.ToStr())
        tablaLinea.Columns.Add(13806.ToStr())
        tablaLinea.Columns.Add(13837.ToStr())
        tablaLinea.Columns.Add(13866.ToStr())
        tablaLinea.Columns.Add(13889.ToStr())

        Dim i = 1

        Dim consulta As String = 10713.ToStr() & tabla & 15163.ToStr() & _numAbono
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        While reader.Read
            Dim importeTotal As Double = ObtenerValorImpuesto(True, reader(16243.ToStr()), reader(14056.ToStr()))
            Dim cuotaImpuesto As Double = ObtenerValorImpuesto(True, reader(14081.ToStr()), reader(14056.ToStr()))
            Dim fila As DataRow = tablaLinea.NewRow
            fila(13605.ToStr()) = i
            fila(13630.ToStr()) = ObtenerTipoProducto(reader(16196.ToStr()))
            fila(13657.ToStr()) = reader(16196.ToStr())
            fila(3664.ToStr()) = FormatNumber(reader(16209.ToStr()), 8)
            fila(13688.ToStr()) = 14138.ToStr()
            fila(8685.ToStr()) = reader(16226.ToStr())
            fila(8769.ToStr()) = FormatNumber(reader(16243.ToStr()) - importeTotal, 8)
            fila(8875.ToStr()) = FormatNumber((reader(16243.ToStr()) * reader(16209.ToStr())) - reader(14081.ToStr()), 8)
            fila(8819.ToStr()) = FormatNumber(reader(14081.ToStr()) - cuotaImpuesto, 8)
            fila(13715.ToStr()) = 14147.ToStr()
            fila(13756.ToStr()) = (reader(16243.ToStr()) * reader(16209.ToStr())) - reader(8800.ToStr())
            fila(13775.ToStr()) = 2
            fila(13806.ToStr()) = reader(14056.ToStr())
            fila(13837.ToStr()) = FormatNumber(reader(10979.ToStr()), 2)
            fila(13866.ToStr()) = IIf(ImpuestoIncluido, (reader(16243.ToStr()) * reader(16209.ToStr())), (reader(16243.ToStr()) * reader(16209.ToStr())) + reader(10979.ToStr()))
            If reader(16266.ToStr()) = 8426.ToStr Then
                If reader(14205.ToStr()) > 0 Then
                    totalIRPClaveA_VF += reader(14230.ToStr())
                Else
                    totalIREMClaveA_VF += reader(14230.ToStr())
                End If
            Else
                If reader(14205.ToStr()) > 0 Then
                    totalIRPClaveB_VF += reader(14230.ToStr())
                Else
                    totalIREMClaveB_VF += reader(14230.ToStr())
                End If
            End If
            Dim valor As Double = reader(14056.ToStr())
            Select Case valor
                Case 12
                    fila(13889.ToStr()) = 2
                Case 14
                    fila(13889.ToStr()) = 3
                Case Else
                    fila(13889.ToStr()) = 0
            End Select
            totalBaseImp += reader(14081.ToStr())
            totalImpuestos += reader(10979.ToStr())
            tablaLinea.Rows.Add(fila)
            i += 1
        End While
        reader.Close()
        totalIRP_VF = totalIRPClaveA_VF + totalIRPClaveB_VF
        totalREM_VF = totalIREMClaveB_VF + totalIREMClaveA_VF
        ' When taxes are not included they are added on. For example accumulators of 100, taxes of
        ' 21 and totalBaseImp of 10 give a totalFactura of 121, a totalBaseFactura of 111 and 132
        ' with taxes.
        totalFactura = totalIRP_VF + totalREM_VF
        If Not ImpuestoIncluido Then
            totalFactura += totalImpuestos
        End If
        totalBaseFactura = totalFactura - totalBaseImp
        totalFacturaConImpuestos = totalBaseFactura + totalImpuestos
        Return lineas
    End Function

    ''' <summary>
    ''' Per-rate grouping of the refund's lines, keyed by _numAbono. It uses the same
    ''' original-minus-returned rule as devuelveDesgloseIVAorigen.
    ''' </summary>
    Private Function ConsultaLineasAgrupadas() As DataSet
        Dim tabla As String = 15250.ToStr()
        Dim consultaDesglose As String = 11540.ToStr()
        Dim where As String = 14819.ToStr()
        Dim Lineas As New DataSet
        Dim tablaLinea As DataTable = Lineas.Tables.Add(9201.ToStr())
        tablaLinea.Columns.Add(9324.ToStr())
        tablaLinea.Columns.Add(9266.ToStr())
        tablaLinea.Columns.Add(9378.ToStr())
        Dim i = 1
        Dim consultaImpuestos As String = ""
        consultaImpuestos = 14266.ToStr() & tabla & 14317.ToStr() & tabla & 14426.ToStr() & tabla & 14537.ToStr() & consultaDesglose & 14562.ToStr() & tabla & 2222.ToStr() & where & 14571.ToStr() & consultaDesglose & 14574.ToStr() & tabla & 2222.ToStr() & where & 14603.ToStr() & _numAbono & 14610.ToStr()
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consultaImpuestos)
        While reader.Read
            Dim fila As DataRow = tablaLinea.NewRow
            Dim valorDevuelto As Double = reader(14838.ToStr())
            Dim valorOriginal As Double
            If reader(14863.ToStr()) = 0 Then
                valorOriginal = reader(10968.ToStr())
            Else
                valorOriginal = reader(10968.ToStr) - valorDevuelto
            End If
            fila(9324.ToStr()) = reader(14896.ToStr())
            fila(9266.ToStr()) = FormatNumber(valorOriginal, 2)
            fila(9378.ToStr()) = FormatNumber(valorDevuelto, 2)
            tablaLinea.Rows.Add(fila)
            i += 1
        End While
        reader.Close()
        Return Lineas
    End Function

    ''' <summary>
    ''' Same layout as ConsultaLineas but keyed by numModificacion. One amount is rounded to two
    ''' decimals and negated. It adds into the same accumulators as pagosPV, so running both on one
    ''' instance sums them.
    ''' </summary>
    Private Function ConsultaLineasDevoluciones() As DataSet
        Dim tabla As String = 15250.ToStr()
        Dim lineas As New DataSet
        Dim tablaLinea As DataTable = lineas.Tables.Add(8600.ToStr())
        tablaLinea.Columns.Add(13605.ToStr())
        tablaLinea.Columns.Add(13630.ToStr())
        tablaLinea.Columns.Add(13657.ToStr())
        tablaLinea.Columns.Add(3664.ToStr())
        tablaLinea.Columns.Add(13688.ToStr())
        tablaLinea.Columns.Add(8685.ToStr())
        tablaLinea.Columns.Add(8769.ToStr())
        tablaLinea.Columns.Add(8875.ToStr())
        tablaLinea.Columns.Add(8819.ToStr())
        tablaLinea.Columns.Add(13715.ToStr())
        tablaLinea.Columns.Add(13756.ToStr())
        tablaLinea.Columns.Add(13775.ToStr())
        tablaLinea.Columns.Add(13806.ToStr())
        tablaLinea.Columns.Add(13837.ToStr())
        tablaLinea.Columns.Add(13866.ToStr())
        tablaLinea.Columns.Add(13889.ToStr())

        Dim i = 1
        Dim consulta As String = 10713.ToStr() & tabla & 15163.ToStr() & numModificacion
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        While reader.Read
            Dim importeTotal As Double = ObtenerValorImpuesto(True, reader(16243.ToStr()), reader(14056.ToStr()))
            Dim cuotaImpuesto As Double = ObtenerValorImpuesto(True, reader(14081.ToStr()), reader(14056.ToStr()))
            Dim fila As DataRow = tablaLinea.NewRow
            fila(13605.ToStr()) = i
            fila(13630.ToStr()) = ObtenerTipoProducto(reader(16196.ToStr()))
            fila(13657.ToStr()) = reader(16196.ToStr())
            fila(3664.ToStr()) = FormatNumber(reader(16209.ToStr()), 8)
            fila(13688.ToStr()) = 14138.ToStr()
            fila(8685.ToStr()) = reader(16226.ToStr())
            fila(8769.ToStr()) = FormatNumber(reader(16243.ToStr()) - importeTotal, 8)
            fila(8875.ToStr()) = CDbl(FormatNumber((reader(16243.ToStr()) * reader(16209.ToStr())) - reader(14081.ToStr()), 2)) * -1
            fila(8819.ToStr()) = FormatNumber(reader(14081.ToStr()) - cuotaImpuesto, 2)
            fila(13715.ToStr()) = 14147.ToStr()
            fila(13756.ToStr()) = (reader(16243.ToStr()) * reader(16209.ToStr())) - reader(8800.ToStr())
            fila(13775.ToStr()) = 2
            fila(13806.ToStr()) = reader(14056.ToStr())
            fila(13837.ToStr()) = FormatNumber(reader(10979.ToStr()), 2)
            fila(13866.ToStr()) = IIf(ImpuestoIncluido, (reader(16243.ToStr()) * reader(16209.ToStr())), (reader(16243.ToStr()) * reader(16209.ToStr())) + reader(10979.ToStr()))
            If reader(16266.ToStr()) = 8426.ToStr Then
                If reader(14205.ToStr()) > 0 Then
                    totalIRPClaveA += reader(14230.ToStr())
                Else
                    totalIREMClaveA += reader(14230.ToStr())
                End If
            Else
                If reader(14205.ToStr()) > 0 Then
                    totalIRPClaveB += reader(14230.ToStr())
                Else
                    totalIREMClaveB += reader(14230.ToStr())
                End If
            End If
            Dim valor As Double = reader(14056.ToStr())
            Select Case valor
                Case 12
                    fila(13889.ToStr()) = 2
                Case 14
                    fila(13889.ToStr()) = 3
                Case Else
                    fila(13889.ToStr()) = 0
            End Select
            totalImporteAnticipos += reader(14081.ToStr())
            totalImporteFormaPago += reader(10979.ToStr())
            tablaLinea.Rows.Add(fila)
            i += 1
        End While
        reader.Close()
        totalIRP_PV = totalIRPClaveA + totalIRPClaveB
        totalREM_PV = totalIREMClaveB + totalIREMClaveA
        totalRecargoEquivalenciaFactura = totalIRP_PV + totalREM_PV
        totaDescuentosFactura = totalRecargoEquivalenciaFactura - totalImporteAnticipos
        totalFacturaRectificada = totaDescuentosFactura + totalImporteFormaPago
        Return lineas
    End Function

    ''' <summary>
    ''' Per-rate grouping for the modification. Unlike ConsultaLineasAgrupadas, it adds the returned
    ''' amount and stores it negated: 200 and 50 give 250 and -50.
    ''' </summary>
    Private Function ConsultaLineasAgrupadasDevoluciones() As DataSet
        Dim tabla As String = 15250.ToStr()
        Dim consultaDesglose As String = 11540.ToStr()
        Dim where As String = 14819.ToStr()
        Dim Lineas As New DataSet
        Dim tablaLinea As DataTable = Lineas.Tables.Add(9201.ToStr())
        tablaLinea.Columns.Add(9324.ToStr())
        tablaLinea.Columns.Add(9266.ToStr())
        tablaLinea.Columns.Add(9378.ToStr())
        Dim i = 1
        Dim consultaImpuestos As String = ""
        consultaImpuestos = 14266.ToStr() & tabla & 14317.ToStr() & tabla & 14426.ToStr() & tabla & 14537.ToStr() & consultaDesglose & 14562.ToStr() & tabla & 2222.ToStr() & where & 14571.ToStr() & consultaDesglose & 14574.ToStr() & tabla & 2222.ToStr() & where & 14603.ToStr() & numModificacion & 14610.ToStr()
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consultaImpuestos)
        While reader.Read
            Dim fila As DataRow = tablaLinea.NewRow
            Dim valorDevuelto As Double = reader(14838.ToStr())
            Dim valorOriginal As Double
            If reader(14863.ToStr()) = 0 Then
                valorOriginal = reader(10968.ToStr())
            Else
                valorOriginal = reader(10968.ToStr) + valorDevuelto
            End If
            fila(9324.ToStr()) = reader(14896.ToStr())
            fila(9266.ToStr()) = FormatNumber(valorOriginal, 2)
            fila(9378.ToStr()) = FormatNumber(-valorDevuelto, 2)
            tablaLinea.Rows.Add(fila)
            i += 1
        End While
        reader.Close()
        Return Lineas
    End Function

End Class
