' Builds, signs and submits a modification document for the record identified by numAbono, issued
' as an invoice or, when esBoleta is set, as a ticket. A constructor sets the shared Principal
' connection and loads header amounts, the rectified document's series and number, and the
' customer document into fields. Enviar then calls CrearFactura or CrearTicket, which build
' issuer, receptor and line DataSets, add up totals in class fields, compute a QR URL and a
' SHA-256 hash, and pass everything to a FacturaModificacionVF builder. Procesa saves and signs
' the resulting XML, writes the hash and URL into the history row and, when online, sends it and
' records the response code or SOAP fault. The totals only add up, with no reset, so each instance
' should run Enviar once, and obtenerEmisor must run before anything that reads serieEmpresa,
' cdXAdES or directorio.
Imports System.IO

Public Class ModificacionFacturaVF_F_Melsarex
    'facturación
    Dim numAbono As String
    Dim numVenta As String
    ''' <summary>
    ''' Replaced by the number from ObtenerNumAbonoRectificativo before use. Although declared as
    ''' String, it is compared with 1 and has 1 subtracted from it through implicit numeric
    ''' conversion, and Procesa uses it as the stem of every file name it writes.
    ''' </summary>
    Dim numFactura As String = Cadenas.Leer(15514)
    Dim numFactura_generado As String
    Dim secretId As String = Cadenas.Leer(15555)
    ''' <summary>
    ''' Replaced by obtenerEmisor with the issuer row's value, so getToken uses the database value
    ''' only after an issuer lookup has run.
    ''' </summary>
    Dim clientId As String = Cadenas.Leer(15656)
    Dim ClienteSecret As String = Cadenas.Leer(15761)
    Dim cdXAdES As String
    Dim directorio As String
    Dim serieEmpresa As String
    ''' <summary>
    ''' The four modelos/otros accumulators are filled only by CabeceraFactura with +=, split by
    ''' line kind and by whether the tax type is positive. They are never reset, so a second
    ''' CabeceraFactura call on the same instance would add the lines again.
    ''' </summary>
    Dim modelosConImpuesto As Decimal
    Dim modelosSinImpuesto As Decimal
    Dim otrosConImpuesto As Decimal
    Dim otrosSinImpuesto As Decimal
    Dim totalConImpuesto As Decimal
    Dim totalSinImpuesto As Decimal
    ''' <summary>
    ''' Sum of the with-tax and without-tax buckets set at the end of CabeceraFactura. CrearFactura
    ''' and CrearTicket may then add pts_Regalo, and this is the amount given to the QR URL, the
    ''' hash and the builder.
    ''' </summary>
    Dim g_ImporteTotal As Decimal
    Dim totalDescuentos As Decimal
    Dim totalNeto As Decimal
    Dim totalIva As Decimal
    Dim totalFinal As Decimal
    ''' <summary>
    ''' The imp_ accumulators mirror the fields above but are filled only by ImpuestosFactura, from
    ''' its own query and price column.
    ''' </summary>
    Dim imp_ModelosConImpuesto As Decimal
    Dim imp_ModelosSinImpuesto As Decimal
    Dim imp_OtrosConImpuesto As Decimal
    Dim imp_OtrosSinImpuesto As Decimal
    Dim imp_TotalConImpuesto As Decimal
    Dim imp_TotalSinImpuesto As Decimal
    Dim imp_Total As Decimal
    Dim imp_Descuentos As Decimal
    Dim imp_Neto As Decimal
    Dim imp_Iva As Decimal
    Dim imp_Final As Decimal
    Dim totalBaseGeneral As Decimal
    Dim totalBaseReducida As Decimal
    Dim totalBaseSuperreducida As Decimal
    Dim totalBaseExenta As Decimal
    Dim totalCuotaGeneral As Decimal
    Dim totalCuotaReducida As Decimal
    Dim totalCuotaSuperreducida As Decimal
    Dim totalRecargo As Decimal
    Dim totalRetencion As Decimal
    Dim totalPagado As Decimal
    Dim totalPendiente As Decimal
    ''' <summary>
    ''' Read from the header in DatosFactura and passed as the last builder argument by
    ''' CrearFactura; CrearTicket passes 0 instead.
    ''' </summary>
    Dim importeIva As Decimal
    ''' <summary>
    ''' Set from a header column in DatosFactura (any nonzero value means True). It chooses between
    ''' the tax-included and tax-excluded formulas in CabeceraFactura, ImpuestosFactura and
    ''' calculoBasesImponibles.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Dim fecha_F As Date
    Dim numfactura_informado As String = Cadenas.Leer(15802)
    Dim immtConsulta As String = Cadenas.Leer(13289)
    Dim idcabecera As String = Cadenas.Leer(13289)
    Dim keyApi As String = ""
    Dim opcioneslector As String = Cadenas.Leer(2504)
    Dim paisEmisor_VF As String = Cadenas.Leer(2504)
    Dim nombre_razon_VF As String = Cadenas.Leer(15807)
    Dim nombre_razon_comercial_VF As String
    Dim identificadorCliente As Integer
    Dim codModelo As Integer
    Dim nombreEmpresaCliente As String = Cadenas.Leer(13388)
    Dim pais_cliente As String
    Dim carpetaXML_Completo As String = (Application.StartupPath + Cadenas.Leer(324900))
    ''' <summary>
    ''' Picks the ticket variants of every query and the type codes used in the WHERE fragments: 3
    ''' or 4 for history rows and 1 or 2 for the customer document.
    ''' </summary>
    Dim esBoleta As Boolean = False
    Dim cd_impresora As String
    Dim num_caracteres As Integer
    Dim numSerieRectificativo As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    ''' <summary>
    ''' Despite the name, the second constructor fills this from its _numDecimales argument, and
    ''' ImprimirVeriFactu passes it to each ImprimirVF_F.
    ''' </summary>
    Dim numLineas As Integer = 2
    Dim idTerminal As String
    ''' <summary>
    ''' Only the second constructor can set this. When it is True, Procesa prints after storing the
    ''' hash and URL and before any sending.
    ''' </summary>
    Dim imprimir As Boolean = False
    Dim nroCopias As Integer = 1
    Dim EsFactura As Boolean = False
    ''' <summary>
    ''' Starts at -1 so that DatosFactura skips the rectified-document lookup when
    ''' obtenerUltimaFactura finds nothing. CrearFactura and CrearTicket later overwrite it with
    ''' numFactura - 1 when numFactura is above 1.
    ''' </summary>
    Dim numFacRectificada As Long = -1
    Dim serie_fact_rectificada As String = ""
    Dim num_doc_Rectificada As String = ""
    Dim serieDoc As String = ""
    Dim importeBase_Abono As Decimal
    Dim importeIva_Abono As Decimal
    Dim cliente_descDocumento As String
    Dim cliente_numeroDocumento As String
    Dim tipoFactura_VF As String = Cadenas.Leer(15873)
    Dim codigoCaja As String = Cadenas.Leer(2504)
    Dim versionMelsarex As String = ""
    Dim esPruebas As Boolean = False
    Dim codigoPaisAsociado As String = ""
    Dim numFacOriginal As Long = -1
    Dim tipo_impuestoEmpresa As String = Cadenas.Leer(13289)
    Dim tipo_regimenVF As String = Cadenas.Leer(13294)
    Dim URL_VF As String = ""
    Dim huella As String = ""
    ''' <summary>
    ''' Overwritten at the end of DatosFactura. When False, Procesa only marks the history row as
    ''' pending and sends nothing.
    ''' </summary>
    Dim modoOnline As Boolean = True
    ''' <summary>
    ''' Any nonzero value adds it to g_ImporteTotal, selects the FacturaModificacionVF_RE builder in
    ''' CrearFactura, and turns on the extra tax amounts in CabeceraFactura and LineasFacturas.
    ''' </summary>
    Dim pts_Regalo As Double = 0

    ''' <summary>
    ''' Constructor without printer settings: imprimir keeps its False default, so Procesa never
    ''' prints for instances built this way.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal numero As String, ByVal _numAbono As String, ByVal _esboleta As Boolean)
        ' Principal.con must be assigned before obtenerNombreBD, which reads its DataSource and
        ' ConnectionString.
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        numVenta = numero
        numAbono = _numAbono
        esBoleta = _esboleta
        Principal.tipo_programa = obtenerNombreBD()
        esPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        ' File.Exists returns False for a folder, so this calls CreateDirectory on every
        ' construction. CreateDirectory does nothing when the folder already exists.
        If Not File.Exists(System.Windows.Forms.Application.StartupPath + Cadenas.Leer(324965)) Then My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath + Cadenas.Leer(324965))
        If Not File.Exists(carpetaXML_Completo) Then My.Computer.FileSystem.CreateDirectory(carpetaXML_Completo)

        ' Runs last because its queries depend on numAbono and esBoleta, which are assigned just
        ' above.
        DatosFactura() 'Necesitamos los datos del abono.

    End Sub
    ''' <summary>
    ''' The numVenta parameter hides the field, so Me.numVenta is needed and the Long is stored in
    ''' the String field by implicit conversion.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, _impresora As String, _numCaracteres As Integer, ByVal numVenta As Long, _numAbono As String, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional ByVal boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional ByVal _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        numAbono = _numAbono
        Me.numVenta = numVenta
        Me.esBoleta = boleta
        cd_impresora = _impresora
        num_caracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numLineas = _numDecimales
        idTerminal = _iderminal
        Me.nroCopias = _nroCopias
        Me.imprimir = _imprimir
        Principal.tipo_programa = obtenerNombreBD()
        esPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not File.Exists(System.Windows.Forms.Application.StartupPath + Cadenas.Leer(324965)) Then My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath + Cadenas.Leer(324965))
        If Not File.Exists(carpetaXML_Completo) Then My.Computer.FileSystem.CreateDirectory(carpetaXML_Completo)
        ' Same loading step as the first constructor. Every printing field above must already be
        ' set, since Procesa may print straight away.
        DatosFactura()
    End Sub
    ''' <summary>
    ''' Uses the file name of the data source up to the first separator, or the database name when
    ''' the connection string contains either marker. Principal.bdGarravio is set to True here and is
    ''' not set back to False in this method. The result is upper-cased.
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim nombre As String = ""
        ' Split keeps the part of the data source's file name before the first separator. If the
        ' separator does not occur, the whole file name is used.
        nombre = Split(Path.GetFileName(Principal.con.DataSource), Cadenas.Leer(2222))(0)
        If LCase(Principal.con.ConnectionString).Contains(Cadenas.Leer(627)) Or LCase(Principal.con.ConnectionString).Contains(Cadenas.Leer(10634)) Then
            nombre = Principal.con.Database
            ' This check is reached only after one of the outer markers has matched, so a
            ' database-name result can still be replaced by a fixed name.
            If LCase(Principal.con.ConnectionString).Contains(Cadenas.Leer(636)) Or LCase(Principal.con.ConnectionString).Contains(Cadenas.Leer(691)) Then
                Principal.bdGarravio = True
                nombre = Cadenas.Leer(2225)
            End If
        End If
        Return UCase(nombre)
    End Function
    ''' <summary>
    ''' Reads the header row of numAbono twice. The first pass fills date, customer, tax flag,
    ''' cash-register code, tax amount and pts_Regalo; the second fills codModelo and the base and
    ''' tax amounts used for the modification. It then looks up the rectified document's series and
    ''' number, the customer document, and the online mode.
    ''' </summary>
    Sub DatosFactura()
        Dim sql As String = Cadenas.Leer(288667)

        If esBoleta Then
            sql = Cadenas.Leer(288966)
        End If
        Dim dto_cabeceraFactura As Double = 0

        Dim consulta As String = Cadenas.Leer(10713) & sql & Cadenas.Leer(10742) & numAbono

        Dim dRFacturas As DataTableReader
        dRFacturas = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If dRFacturas.Read Then
            ' Every nullable column falls back to a default. A null date becomes the current time,
            ' so the QR URL and hash then carry the run date.
            fecha_F = IIf(IsDBNull(dRFacturas(Cadenas.Leer(10909))), Date.Now, dRFacturas(Cadenas.Leer(10909)))
            identificadorCliente = IIf(IsDBNull(dRFacturas(Cadenas.Leer(10920))), 0, dRFacturas(Cadenas.Leer(10920)))
            ImpuestoIncluido = IIf(dRFacturas(Cadenas.Leer(10935)) = 0, False, True)
            dto_cabeceraFactura = IIf(IsDBNull(dRFacturas(Cadenas.Leer(10968))), 0, dRFacturas(Cadenas.Leer(10968)))
            codigoCaja = IIf(IsDBNull(dRFacturas(Cadenas.Leer(10996))), Cadenas.Leer(2504), dRFacturas(Cadenas.Leer(10996)))
            importeIva = IIf(IsDBNull(dRFacturas(Cadenas.Leer(16467))), 0, dRFacturas(Cadenas.Leer(16467)))
            pts_Regalo = IIf(IsDBNull(dRFacturas(Cadenas.Leer(16436))), 0, dRFacturas(Cadenas.Leer(16436)))
        End If
        dRFacturas.Close()
        ' The reader was closed above, so the same query is run again to read a second set of
        ' columns from the header.
        consulta = Cadenas.Leer(10713) & sql & Cadenas.Leer(10742) & numAbono
        dRFacturas = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If dRFacturas.Read Then

            ' Reads the same column that gave identificadorCliente in the first pass.
            codModelo = IIf(IsDBNull(dRFacturas(Cadenas.Leer(10920))), 0, dRFacturas(Cadenas.Leer(10920)))
            importeBase_Abono = IIf(IsDBNull(dRFacturas(Cadenas.Leer(10968))), 0, dRFacturas(Cadenas.Leer(10968)))
            importeIva_Abono = IIf(IsDBNull(dRFacturas(Cadenas.Leer(10979))), 0, dRFacturas(Cadenas.Leer(10979)))
            ' The stored amount includes tax, so tax is subtracted to get the base. For example,
            ' 121 with 21 tax gives 100.
            importeBase_Abono -= importeIva_Abono
        End If
        dRFacturas.Close()

        ' A positive customer id switches the document type code sent in the hash and the XML;
        ' customer 0 or a missing customer keeps the default.
        If identificadorCliente > 0 Then
            tipoFactura_VF = Cadenas.Leer(77540)
        End If

        numFacRectificada = obtenerUltimaFactura()
        If numFacRectificada > 0 Then
            ' Looks up the rectified document under history type 3 for invoices or 4 for tickets,
            ' keyed by the number obtenerUltimaFactura found.
            consulta = Cadenas.Leer(324021) & numFacRectificada & Cadenas.Leer(11100) & IIf(esBoleta = False, 3, 4)
            dRFacturas = Principal.bd.ConsultaBD_DataTableReader(consulta)
            If dRFacturas.Read Then
                serieDoc = IIf(IsDBNull(dRFacturas(Cadenas.Leer(11131))), "", dRFacturas(Cadenas.Leer(11131)))
                serie_fact_rectificada = IIf(IsDBNull(dRFacturas(Cadenas.Leer(11144))), "", dRFacturas(Cadenas.Leer(11144)))
                num_doc_Rectificada = IIf(IsDBNull(dRFacturas(Cadenas.Leer(11236))), "", dRFacturas(Cadenas.Leer(11236)))
            End If
            dRFacturas.Close()
        End If

        ' Unlike the other lookups, this one is keyed on numVenta and uses type 1 or 2. The column
        ' names match the series lookup above, but here they are stored as the customer document
        ' number and description.
        consulta = Cadenas.Leer(324118) & Me.numVenta & Cadenas.Leer(11100) & IIf(esBoleta = False, 1, 2)
        dRFacturas = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If dRFacturas.Read Then
            cliente_numeroDocumento = IIf(IsDBNull(dRFacturas(Cadenas.Leer(11131))), "", dRFacturas(Cadenas.Leer(11131)))
            cliente_descDocumento = IIf(IsDBNull(dRFacturas(Cadenas.Leer(11144))), "", dRFacturas(Cadenas.Leer(11144)))
        End If
        dRFacturas.Close()

        modoOnline = FuncionesComunes.VeriFactuModoOnline(Principal.bd)
    End Sub
    ''' <summary>
    ''' Reads the stored next number for one application code and returns it minus one. For example,
    ''' a stored 57 gives 56; with no row the starting value 1 gives 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim numProximo As Long = 1
        Dim codAplicativo As String = Cadenas.Leer(11392)
        Dim SQL As String = Cadenas.Leer(11445) & codAplicativo & Cadenas.Leer(886)
        Dim dRNum As DataTableReader
        dRNum = Principal.bd.ConsultaBD_DataTableReader(SQL)
        If dRNum.Read Then
            numProximo = dRNum(Cadenas.Leer(3265))
        Else

        End If
        dRNum.Close()
        numProximo -= 1
        Return numProximo
    End Function

    ''' <summary>
    ''' Returns the number column of the history row for numAbono and the document type (3 invoice,
    ''' 4 ticket). Both a missing row and a null value give -1, which DatosFactura treats as "no
    ''' rectified document".
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim num As Long = -1
        Dim sql As String = Cadenas.Leer(324268) & numAbono & Cadenas.Leer(11100) & IIf(esBoleta = False, 3, 4)
        Dim dRNum As DataTableReader
        dRNum = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dRNum.Read Then
            num = IIf(IsDBNull(dRNum(Cadenas.Leer(11379))), -1, dRNum(Cadenas.Leer(11379)))
        End If
        dRNum.Close()
        Return num
    End Function

    ''' <summary>
    ''' Entry point after construction. The two paths share the numbering, hash and signing steps
    ''' but differ in their queries, builder and error handling.
    ''' </summary>
    Public Sub Enviar()
        If esBoleta = False Then
            CrearFactura()
        Else
            CrearTicket()
        End If

    End Sub

    Sub CrearFactura()

        ' Must run first: it fills serieEmpresa, cdXAdES, directorio and the tax-regime fields
        ' used below. If no issuer row exists, Emisor is Nothing and the later
        ' Identificacion_Numero access fails.
        Dim Emisor = obtenerEmisor()
        Dim Receptores = obtenerReceptor()
        ' CabeceraFactura must run before g_ImporteTotal, totalIva and the other totals are read
        ' below, because it is what fills them.
        Dim datosFacturas = CabeceraFactura()
        Dim datosFacturas_lineas = LineasFacturas()
        Dim datosFacturas_impuestos = ImpuestosFactura()
        Dim datosImpuestos_lineas = LineasImpuestos()
        Dim basesImponibles = calculoBasesImponibles(datosFacturas_lineas, datosImpuestos_lineas)
        'incluimos el valor aregalo correspodiente para los sitemas que tenga activo el cobro de pts
        If pts_Regalo <> 0 Then
            g_ImporteTotal += pts_Regalo
        End If
        ' The displayed document id is built from a prefix, today's date in a fixed format, an
        ' invoice-specific segment, the optional company series and a suffix. The number itself is
        ' appended later, when the URL and hash are built.
        numfactura_informado = Cadenas.Leer(321759) & System.DateTime.Now.ToString(Cadenas.Leer(11651)) & Cadenas.Leer(11660)
        ' serieEmpresa is only assigned when obtenerEmisor found a row; otherwise it is Nothing
        ' and Length cannot be read.
        If serieEmpresa.Length > 0 Then
            numfactura_informado = numfactura_informado & Cadenas.Leer(12366) & serieEmpresa

        End If
        numfactura_informado &= Cadenas.Leer(321766)

        ' False asks for invoice numbering; CrearTicket passes True.
        numFactura = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, numVenta, False)
        ' The returned text is compared as a number. For example, "3" sets numFacRectificada to 2,
        ' replacing what DatosFactura loaded.
        If numFactura > 1 Then
            'Se renombra la facura original si la tiene siempre =>2
            numFacRectificada = numFactura - 1
        End If

        Dim nombre_licencia As String = ""
        Dim hardWare_licencia As String = ""
        Dim codigoLicencia_bd As String = ""

        versionMelsarex = FuncionesComunes.ObtenerVersion(Principal.bd, codigoCaja)

        ' The three licence strings start empty and go into the builder after this call together
        ' with the version read just above.
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, hardWare_licencia, nombre_licencia, codigoLicencia_bd, versionMelsarex)


        Dim simbolo_moneda As String = Cadenas.Leer(316949)

        ' For program types containing this marker, the currency symbol and licence code are
        ' replaced with fixed values after the licence call, so any value the call left is
        ' overwritten.
        If Principal.tipo_programa.ToLower.Contains(Cadenas.Leer(231767)) Then
            simbolo_moneda = Cadenas.Leer(320234)
            codigoLicencia_bd = Cadenas.Leer(320257)
        End If

        Dim getQr As New GenerarQr

        ' Uses the same id (numfactura_informado plus numFactura), date format and total as the
        ' hash below, so the QR URL and the hash refer to the same record.
        URL_VF = getQr.GenerarURL(Emisor.Identificacion_Numero,
                                 numfactura_informado & numFactura,
                                 fecha_F.ToString(Cadenas.Leer(8306)),
                                 g_ImporteTotal, modoOnline, esPruebas)

        Dim Huellas = New GenerarHuella
        ' The last input is the current time in its own format, so two runs on identical data give
        ' different hashes.
        Dim texto_huella = Huellas.GenerarCadenaBaseAlta(Emisor.Identificacion_Numero,
                                 numfactura_informado & numFactura,
                                 fecha_F.ToString(Cadenas.Leer(8306)),
                                 tipoFactura_VF,
                                 totalIva,
                                 g_ImporteTotal,
                                 num_doc_Rectificada,
                                 System.DateTime.Now.ToString(Cadenas.Leer(316660)))

        huella = Huellas.GenerarHuellaSHA256(texto_huella)

        ' A nonzero pts_Regalo also replaces the company tax type before it is passed to the _RE
        ' builder; the other branch keeps the value from obtenerEmisor.
        If pts_Regalo <> 0 Then
            tipo_impuestoEmpresa = Cadenas.Leer(221969)
            Dim RectificativaRE = New FacturaModificacionVF_RE(modoOnline,
                                                 numFactura,
                                                 huella,
                                                 Emisor,
                                                 Receptores,
                                                 simbolo_moneda,
                                                 datosFacturas,
                                                 datosFacturas_lineas,
                                                 numfactura_informado,
                                                 modelosConImpuesto,
                                                 modelosSinImpuesto,
                                                 otrosConImpuesto,
                                                 otrosSinImpuesto,
                                                 totalConImpuesto,
                                                 totalSinImpuesto,
                                                 g_ImporteTotal,
                                                 totalDescuentos,
                                                 totalNeto,
                                                 totalIva,
                                                 totalFinal,
                                                 nombre_licencia,
                                                 hardWare_licencia,
                                                 EsFactura,
                                                 numFacRectificada,
                                                 serieDoc,
                                                 serie_fact_rectificada,
                                                 num_doc_Rectificada,
                                                 numVenta,
                                                 importeBase_Abono,
                                                 importeIva_Abono,
                                                 cliente_descDocumento,
                                                 cliente_numeroDocumento,
                                                 tipoFactura_VF,
                                                 versionMelsarex,
                                                 codigoLicencia_bd,
                                                 tipo_impuestoEmpresa,
                                                 tipo_regimenVF,
                                                 importeIva)


            Dim datosFacturaXML = RectificativaRE.CreaXMLFacturaElectronica
            ' The certificate path is StartupPath plus a folder plus cdXAdES. If cdXAdES is empty
            ' the path names a folder, File.Exists returns False, and the document is only marked
            ' pending.
            Dim carpetaXAdEs_Completo As String = Application.StartupPath + Cadenas.Leer(11819) & cdXAdES
            If System.IO.File.Exists(carpetaXAdEs_Completo) Then

                Procesa(datosFacturaXML)
            Else
                ' Nothing is written to disk on this path. The pending state plus the message box
                ' is the only result.
                FuncionesComunes.PonerEstadoPendienteVeriFactu(Principal.bd)
                MsgBox(Cadenas.Leer(12083))
            End If

        Else

            ' Receives the same arguments as the _RE builder, in the same order.
            Dim RectificativaS = New FacturaModificacionVF(modoOnline,
                                                 numFactura,
                                                 huella,
                                                 Emisor,
                                                 Receptores,
                                                 simbolo_moneda,
                                                 datosFacturas,
                                                 datosFacturas_lineas,
                                                 numfactura_informado,
                                                 modelosConImpuesto,
                                                 modelosSinImpuesto,
                                                 otrosConImpuesto,
                                                 otrosSinImpuesto,
                                                 totalConImpuesto,
                                                 totalSinImpuesto,
                                                 g_ImporteTotal,
                                                 totalDescuentos,
                                                 totalNeto,
                                                 totalIva,
                                                 totalFinal,
                                                 nombre_licencia,
                                                 hardWare_licencia,
                                                 EsFactura,
                                                 numFacRectificada,
                                                 serieDoc,
                                                 serie_fact_rectificada,
                                                 num_doc_Rectificada,
                                                 numVenta,
                                                 importeBase_Abono,
                                                 importeIva_Abono,
                                                 cliente_descDocumento,
                                                 cliente_numeroDocumento,
                                                 tipoFactura_VF,
                                                 versionMelsarex,
                                                 codigoLicencia_bd,
                                                 tipo_impuestoEmpresa,
                                                 tipo_regimenVF,
                                                 importeIva)
            Dim datosFacturaXML = RectificativaS.CreaXMLFacturaElectronica
            Dim carpetaXAdEs_Completo As String = Application.StartupPath + Cadenas.Leer(11819) & cdXAdES
            If System.IO.File.Exists(carpetaXAdEs_Completo) Then
                Procesa(datosFacturaXML)
            Else
                FuncionesComunes.PonerEstadoPendienteVeriFactu(Principal.bd)
                MsgBox(Cadenas.Leer(12083))
            End If

        End If
    End Sub

    ''' <summary>
    ''' Ticket version of CrearFactura. It skips the tax DataSets, uses a different id segment and
    ''' ticket numbering, always uses FacturaModificacionVF, and passes 0 as the tax amount.
    ''' </summary>
    Sub CrearTicket()
        Try
            Dim Emisor = obtenerEmisor()
            Dim Receptores = obtenerReceptor()
            Dim datosFacturas = CabeceraFactura()
            Dim datosFacturas_lineas = LineasFacturas()
            ' Only a positive pts_Regalo is added here, while CrearFactura adds any nonzero value.
            If pts_Regalo > 0 Then

                g_ImporteTotal += pts_Regalo
            End If
            ' Same layout as the invoice id but with a ticket-specific segment in place of the
            ' invoice one.
            numfactura_informado = Cadenas.Leer(321759) & System.DateTime.Now.ToString(Cadenas.Leer(11651)) & Cadenas.Leer(12249)
            If serieEmpresa.Length > 0 Then
                numfactura_informado = numfactura_informado & Cadenas.Leer(12366) & serieEmpresa
            End If
            numfactura_informado &= Cadenas.Leer(321766)
            ' True asks for ticket numbering; a result above 1 points numFacRectificada at the
            ' previous number, e.g. "2" gives 1.
            numFactura = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, numVenta, True)
            If numFactura > 1 Then
                'Se renombra la facura original
                numFacRectificada = numFactura - 1
            End If
            Dim nombre_licencia As String = ""
            Dim hardWare_licencia As String = ""
            Dim codigoLicencia_bd As String = ""

            versionMelsarex = FuncionesComunes.ObtenerVersion(Principal.bd, codigoCaja)
            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, hardWare_licencia, nombre_licencia, codigoLicencia_bd, versionMelsarex)
            Dim simbolo_moneda As String = Cadenas.Leer(316949)
            If Principal.tipo_programa.ToLower.Contains(Cadenas.Leer(231767)) Then
                simbolo_moneda = Cadenas.Leer(320234)
                codigoLicencia_bd = Cadenas.Leer(320257)
            End If

            Dim getQr As New GenerarQr

            URL_VF = getQr.GenerarURL(Emisor.Identificacion_Numero,
                                     numfactura_informado & numFactura,
                                     fecha_F.ToString(Cadenas.Leer(8306)),
                                     g_ImporteTotal, modoOnline, esPruebas)

            Dim Huellas = New GenerarHuella
            Dim texto_huella = Huellas.GenerarCadenaBaseAlta(Emisor.Identificacion_Numero,
                                     numfactura_informado & numFactura,
                                     fecha_F.ToString(Cadenas.Leer(8306)),
                                     tipoFactura_VF,
                                     totalIva,
                                     g_ImporteTotal,
                                     num_doc_Rectificada,
                                     System.DateTime.Now.ToString(Cadenas.Leer(316660)))

            huella = Huellas.GenerarHuellaSHA256(texto_huella)


            ' The final 0 replaces importeIva, so the ticket builder never receives the header tax
            ' amount.
            Dim rectificativaS As New FacturaModificacionVF(modoOnline,
                                                 numFactura,
                                                 huella,
                                                 Emisor,
                                                 Receptores,
                                                 simbolo_moneda,
                                                 datosFacturas,
                                                 datosFacturas_lineas,
                                                 numfactura_informado,
                                                 modelosConImpuesto,
                                                 modelosSinImpuesto,
                                                 otrosConImpuesto,
                                                 otrosSinImpuesto,
                                                 totalConImpuesto,
                                                 totalSinImpuesto,
                                                 g_ImporteTotal,
                                                 totalDescuentos,
                                                 totalNeto,
                                                 totalIva,
                                                 totalFinal,
                                                 nombre_licencia,
                                                 hardWare_licencia,
                                                 EsFactura,
                                                 numFacRectificada,
                                                 serieDoc,
                                                 serie_fact_rectificada,
                                                 num_doc_Rectificada,
                                                 numVenta,
                                                 importeBase_Abono,
                                                 importeIva_Abono,
                                                 cliente_descDocumento,
                                                 cliente_numeroDocumento,
                                                 tipoFactura_VF,
                                                 versionMelsarex,
                                                 codigoLicencia_bd,
                                                 tipo_impuestoEmpresa,
                                                 tipo_regimenVF, 0
                                                 )

            Dim datosFacturaXML = rectificativaS.CreaXMLFacturaElectronica
            Dim carpetaXAdEs_Completo As String = Application.StartupPath + Cadenas.Leer(11819) & cdXAdES
            If System.IO.File.Exists(carpetaXAdEs_Completo) Then

                Procesa(datosFacturaXML)
            Else
                FuncionesComunes.PonerEstadoPendienteVeriFactu(Principal.bd)
                MsgBox(Cadenas.Leer(12083))
            End If
        Catch ex As Exception
            ' Any failure, including one inside Procesa after files or rows were already written,
            ' is shown and swallowed, so Enviar returns normally either way.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new ImprimirVF_F for each copy. A copy count of 0 or less prints nothing.
    ''' </summary>
    Public Sub ImprimirVeriFactu()

        For copia As Integer = 1 To nroCopias
            Dim impresion = New ImprimirVF_F(Principal.bd, numLineas)
            impresion.ImprimirVeriFactu(cd_impresora, num_caracteres, numVenta, entrega, cambio, secuenciaCorte, puerto, False, False, False, False)
        Next

    End Sub
    ''' <summary>
    ''' Every file it writes shares the stem folder + separator + numFactura + suffix; only the
    ''' final extension changes between the unsigned XML, the signed XML and the response.
    ''' </summary>
    Sub Procesa(ByVal xmlFactura As Xml.XmlDocument)

        Dim carpetaXML_Completo_Numero As String = carpetaXML_Completo + Cadenas.Leer(11819)
        Dim carpetaComprimida As String = Me.numFactura & Cadenas.Leer(12254)


        Dim xmlFacturaRectificativa As Xml.XmlDocument = xmlFactura
        xmlFacturaRectificativa.Save(carpetaXML_Completo_Numero + carpetaComprimida + Cadenas.Leer(12268))


        ' Save the document to a file. White space is
        ' preserved (no white space).
        Dim writer As New Xml.XmlTextWriter(carpetaXML_Completo_Numero + carpetaComprimida + Cadenas.Leer(12268), New System.Text.UTF8Encoding(False))
        xmlFacturaRectificativa.WriteTo(writer)
        writer.Close()

        xmlFacturaRectificativa = Nothing

        Dim carpeta_AdES As String = System.Windows.Forms.Application.StartupPath + Cadenas.Leer(11819) & cdXAdES

        'Firmamos el XML de la factura
        Dim firmaXml As New FirmaVF
        ' The signer receives the path stem without extension, the certificate path and the output
        ' folder from the issuer row.
        firmaXml.FirmaXML_Verifactu(carpetaXML_Completo_Numero + carpetaComprimida, carpeta_AdES, False, directorio)

        Dim xml_Firmado As New Xml.XmlDocument

        ' The signed file is read from the stem with its own suffix; Load throws if that file does
        ' not exist.
        xml_Firmado.Load(carpetaXML_Completo_Numero + carpetaComprimida + Cadenas.Leer(12289))

        Dim MarcaPendiente_F As Boolean = True

        ' Builds a SET fragment of column=value pairs, each closed by the same terminator. The
        ' hash goes into two columns, and the current date and time into two more with different
        ' formats.
        Dim joinCamposHuella As String = Cadenas.Leer(12570) & huella & Cadenas.Leer(2307)
        joinCamposHuella &= Cadenas.Leer(12585) & numfactura_informado & Cadenas.Leer(2307)
        joinCamposHuella &= Cadenas.Leer(12600) & System.DateTime.Now.ToString(Cadenas.Leer(8306)) & Cadenas.Leer(2307)
        joinCamposHuella &= Cadenas.Leer(12615) & huella & Cadenas.Leer(2307)
        joinCamposHuella &= Cadenas.Leer(12630) & System.DateTime.Now.ToString(Cadenas.Leer(12645)) & Cadenas.Leer(2307)


        ' Same key as obtenerUltimaFactura: numAbono plus type 3 for invoices or 4 for tickets.
        ' Every update in this method targets that one history row.
        Dim join_historico As String = Cadenas.Leer(12393) & numAbono & Cadenas.Leer(11100) & IIf(esBoleta = False, 3, 4)


        Principal.bd.Update_BD_Local(Cadenas.Leer(286261), joinCamposHuella, "", False, join_historico, False, "", "", "", -1)

        ' With bdGarravio the link is written through GrabacionBDSinCambio as a full statement
        ' instead of through Update_BD_Local.
        If Principal.bdGarravio = True Then
            Principal.bd.GrabacionBDSinCambio(Cadenas.Leer(324416) & URL_VF & Cadenas.Leer(12553) & join_historico)
        Else
            Principal.bd.Update_BD_Local(Cadenas.Leer(286261), Cadenas.Leer(324507) & URL_VF & Cadenas.Leer(2307), "", False, join_historico, False, "", "", "", -1)
        End If


        ' Printing happens before sending, so a printed copy exists even when the send later fails
        ' or is left pending.
        If imprimir = True Then
            ImprimirVeriFactu()
        End If

        ' Offline: the status field is set to the pending marker and changes are saved with
        ' GrabacionBD; the signed XML stays on disk for a later send.
        If modoOnline = False Then
            Dim marca_pendiente As String = Cadenas.Leer(229408)

            Dim campos As String = ""
            campos = Cadenas.Leer(12756)
            campos &= Cadenas.Leer(12775)
            campos &= Cadenas.Leer(12800) & marca_pendiente & Cadenas.Leer(2307)
            Dim clausulas As String = Cadenas.Leer(12393) & numAbono & Cadenas.Leer(11100) & IIf(esBoleta = False, 3, 4)
            Principal.bd.Update_BD_Local(Cadenas.Leer(286261), campos, "", False, clausulas, False, "", "", "", -1)
            Principal.bd.GrabacionBD(Cadenas.Leer(281920))


        Else
            ' The signed XML is passed as text through comprobanteXml. The local document is then
            ' released and only the string is sent.
            Dim recepcionPV As New RecepcionPV

            recepcionPV.comprobanteXml = xml_Firmado.OuterXml
            xml_Firmado = Nothing
            Dim miRespuesta As String = ""

            Dim miComunicación = New ComunicacionVF()

            ' esPruebas makes the send target the test service whenever
            ' FuncionesComunes.ServidorPruebas flagged the connection.
            miComunicación.EnvioDatosWR(carpeta_AdES, directorio, recepcionPV, esPruebas, False)
            Dim json_Envio_F As String = ""
            json_Envio_F = miComunicación.jsonEnvio

            Dim json_Respuesta_F As String = ""
            json_Respuesta_F = miComunicación.jsonRespuesta

            If IsNothing(miComunicación.xmlRespuesta) = False Then
                ' The raw response is kept next to the request under the stem plus a response
                ' suffix, and the error branches copy it from there.
                miComunicación.xmlRespuesta.Save(carpetaXML_Completo_Numero + carpetaComprimida + Cadenas.Leer(12695))
                Dim xmlSalida As New Xml.XmlDocument

                ' Reloaded from InnerXml into a fresh document so TryGetSoapFault and the XPath
                ' queries below work on their own copy.
                xmlSalida.LoadXml(miComunicación.xmlRespuesta.InnerXml)
                Dim faultString As String = Nothing
                Dim faultCode As Integer? = Nothing
                ' On a SOAP fault the status is set with the error marker and the fault text, the
                ' response is copied to the error folder, changes are saved, and the method ends
                ' without reading a response code.
                If FuncionesComunes.TryGetSoapFault(xmlSalida, faultString, faultCode) = True Then
                    Dim campos As String = ""
                    campos = Cadenas.Leer(12756)
                    campos &= Cadenas.Leer(16073)
                    ' TextoLiteralSQL doubles single quotes so the fault text can sit inside a
                    ' quoted SQL literal; for example O'Neil is stored as O''Neil.
                    campos &= Cadenas.Leer(12800) & TextoLiteralSQL(faultString) & Cadenas.Leer(2307)
                    Dim clausulas As String = Cadenas.Leer(12393) & numAbono & Cadenas.Leer(11100) & IIf(esBoleta = False, 3, 4)
                    Principal.bd.Update_BD_Local(Cadenas.Leer(286261), campos, "", False, clausulas, False, "", "", "", -1)

                    If Not Directory.Exists(System.Windows.Forms.Application.StartupPath + Cadenas.Leer(324536)) Then My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath + Cadenas.Leer(324536))
                    My.Computer.FileSystem.CopyFile(carpetaXML_Completo_Numero + carpetaComprimida + Cadenas.Leer(12695), System.Windows.Forms.Application.StartupPath + Cadenas.Leer(324597) + carpetaComprimida + Cadenas.Leer(12695), True)
                    Principal.bd.GrabacionBD(Cadenas.Leer(281920))

                    Exit Sub

                Else

                    ' The response elements are namespaced, so the XPath below needs this prefix
                    ' registered.
                    Dim nsMgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(xmlSalida.NameTable)
                    nsMgr.AddNamespace(Cadenas.Leer(211721), Cadenas.Leer(211730))

                    Dim xmlRespuesta_codigoRespuesta As Xml.XmlNode
                    Dim xmlRespuesta_descRespuesta As Xml.XmlNode
                    Dim codigoRespuesta As String
                    ' A missing node leaves codigoRespuesta empty, which the check below treats as
                    ' an error.
                    xmlRespuesta_codigoRespuesta = xmlSalida.SelectSingleNode(Cadenas.Leer(320672), nsMgr)
                    codigoRespuesta = ""
                    If Not xmlRespuesta_codigoRespuesta Is Nothing Then
                        Dim hola As String = xmlRespuesta_codigoRespuesta.InnerText
                        codigoRespuesta = hola
                    Else
                        codigoRespuesta = ""
                    End If

                    Dim campos_actualiza As String = ""
                    campos_actualiza = Cadenas.Leer(12756)
                    campos_actualiza &= Cadenas.Leer(12775)
                    ' The response code is written and saved before it is checked, so even a
                    ' rejected send leaves its code in the row.
                    campos_actualiza &= Cadenas.Leer(12800) & TextoLiteralSQL(codigoRespuesta) & Cadenas.Leer(2307)
                    Dim clausulas_1 As String = Cadenas.Leer(12393) & numAbono & Cadenas.Leer(11100) & IIf(esBoleta = False, 3, 4)
                    Principal.bd.Update_BD_Local(Cadenas.Leer(286261), campos_actualiza, "", False, clausulas_1, False, "", "", "", -1)

                    Principal.bd.GrabacionBD(Cadenas.Leer(281920))

                    ' An empty code, or one containing the error marker, starts the error
                    ' handling: the description node is read and the response is copied to the
                    ' error folder.
                    If codigoRespuesta = "" OrElse codigoRespuesta.ToLower.Contains(Cadenas.Leer(211680)) Then
                        'buscamos el porque del error

                        xmlRespuesta_descRespuesta = xmlSalida.SelectSingleNode(Cadenas.Leer(321777), nsMgr)

                        Dim descripcion As String = ""

                        If Not xmlRespuesta_descRespuesta Is Nothing Then
                            Dim hola As String = xmlRespuesta_descRespuesta.InnerText
                            descripcion = hola
                        End If

                        If Not Directory.Exists(System.Windows.Forms.Application.StartupPath + Cadenas.Leer(324536)) Then My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath + Cadenas.Leer(324536))
                        My.Computer.FileSystem.CopyFile(carpetaXML_Completo_Numero + carpetaComprimida + Cadenas.Leer(12695), System.Windows.Forms.Application.StartupPath + Cadenas.Leer(324597) + carpetaComprimida + Cadenas.Leer(12695), True)

                        ' The field list is rebuilt from the start rather than appended to, so
                        ' this update writes the code and description but not the earlier status
                        ' field.
                        campos_actualiza = Cadenas.Leer(12800) & TextoLiteralSQL(codigoRespuesta) & Cadenas.Leer(12931) & TextoLiteralSQL(descripcion) & Cadenas.Leer(2307)

                        If descripcion.Length > 0 Then
                            Dim nuevoValorPendiente As String = ""
                            ' The description text is converted with CInt and passed to
                            ' DebeMarcarPendienteEnvio; when that returns True, the same pending
                            ' fragment used for SOAP faults is added.
                            If FuncionesComunes.DebeMarcarPendienteEnvio(CInt(descripcion), nuevoValorPendiente) Then
                                campos_actualiza &= Cadenas.Leer(16073)
                            End If
                        End If
                        Principal.bd.Update_BD_Local(Cadenas.Leer(286261), campos_actualiza, "", False, clausulas_1, False, "", "", "", -1)
                    End If
                End If


            Else
                ' No response document at all leaves the document in the pending state, like a
                ' missing certificate.
                FuncionesComunes.PonerEstadoPendienteVeriFactu(Principal.bd)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Returns "" for Nothing and doubles every single quote, e.g. it's becomes it''s.
    ''' </summary>
    Private Function TextoLiteralSQL(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("'", "''")
    End Function
    ''' <summary>
    ''' The credentials are the fields obtenerEmisor overwrites. The message box is shown and the
    ''' exception is rethrown, so the caller still sees the failure.
    ''' </summary>
    Function getToken() As String
        Try
            Dim miToken = New TokenHaciendaPV()
            miToken.GetTokenHacienda(clientId, ClienteSecret)
            Return miToken.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns Nothing when no issuer row exists. Besides the EmisorPV, it fills the class fields
    ''' later used for paths, series, credentials and tax regime, so it has side effects even though
    ''' it looks like a pure lookup.
    ''' </summary>
    Private Function obtenerEmisor() As EmisorPV
        Dim emisor As EmisorPV = Nothing
        Dim sqlEmisor As String = Cadenas.Leer(324660)
        Dim dREmisor As DataTableReader
        dREmisor = Principal.bd.ConsultaBD_DataTableReader(sqlEmisor)
        If dREmisor.Read Then

            emisor = New EmisorPV(IIf(IsDBNull(dREmisor(Cadenas.Leer(12995))), "", dREmisor(Cadenas.Leer(12995))),
                                      IIf(IsDBNull(dREmisor(Cadenas.Leer(13008))), "", dREmisor(Cadenas.Leer(13008))),
                                      IIf(IsDBNull(dREmisor(Cadenas.Leer(13021))), "", dREmisor(Cadenas.Leer(13021))),
                                      IIf(IsDBNull(dREmisor(Cadenas.Leer(13038))), "", dREmisor(Cadenas.Leer(13038))),
                                      IIf(IsDBNull(dREmisor(Cadenas.Leer(13057))), "", dREmisor(Cadenas.Leer(13057))),
                                      IIf(IsDBNull(dREmisor(Cadenas.Leer(13082))), "", dREmisor(Cadenas.Leer(13082))),
                                      IIf(IsDBNull(dREmisor(Cadenas.Leer(13113))), "", dREmisor(Cadenas.Leer(13113))),
                                      IIf(IsDBNull(dREmisor(Cadenas.Leer(13124))), "", dREmisor(Cadenas.Leer(13124))),
                                      IIf(IsDBNull(dREmisor(Cadenas.Leer(13139))), "", dREmisor(Cadenas.Leer(13139))),
                                      IIf(IsDBNull(dREmisor(Cadenas.Leer(13156))), "", dREmisor(Cadenas.Leer(13156))))

            paisEmisor_VF = IIf(IsDBNull(dREmisor(Cadenas.Leer(13038))), "", dREmisor(Cadenas.Leer(13038)))
            nombre_razon_VF = IIf(IsDBNull(dREmisor(Cadenas.Leer(13021))), "", dREmisor(Cadenas.Leer(13021)))
            nombre_razon_comercial_VF = IIf(IsDBNull(dREmisor(Cadenas.Leer(13008))), "", dREmisor(Cadenas.Leer(13008)))
            clientId = IIf(IsDBNull(dREmisor(Cadenas.Leer(13167))), "", dREmisor(Cadenas.Leer(13167)))
            ClienteSecret = IIf(IsDBNull(dREmisor(Cadenas.Leer(13198))), "", dREmisor(Cadenas.Leer(13198)))
            cdXAdES = IIf(IsDBNull(dREmisor(Cadenas.Leer(13221))), "", dREmisor(Cadenas.Leer(13221)))
            directorio = IIf(IsDBNull(dREmisor(Cadenas.Leer(13256))), "", dREmisor(Cadenas.Leer(13256)))
            serieEmpresa = IIf(IsDBNull(dREmisor(Cadenas.Leer(13113))), "", dREmisor(Cadenas.Leer(13113)))

            codigoPaisAsociado = IIf(IsDBNull(dREmisor(Cadenas.Leer(13082))), "", dREmisor(Cadenas.Leer(13082)))
            tipo_impuestoEmpresa = IIf(IsDBNull(dREmisor(Cadenas.Leer(13167))), Cadenas.Leer(13289), dREmisor(Cadenas.Leer(13167)))
            tipo_regimenVF = IIf(IsDBNull(dREmisor(Cadenas.Leer(13198))), Cadenas.Leer(13294), dREmisor(Cadenas.Leer(13198)))
            ' The regime ends as one of two codes: the first when the stored value equals the
            ' compared string, otherwise the second.
            If tipo_regimenVF = Cadenas.Leer(468) Then
                tipo_regimenVF = Cadenas.Leer(8426)
            Else
                tipo_regimenVF = Cadenas.Leer(10496)

            End If

            ' Either of these company tax types forces the first regime code, whatever the stored
            ' regime was.
            If tipo_impuestoEmpresa = Cadenas.Leer(9026) Or tipo_impuestoEmpresa = Cadenas.Leer(13299) Then
                tipo_regimenVF = Cadenas.Leer(8426)
            End If
        End If

        dREmisor.Close()
        Return emisor

    End Function
    ''' <summary>
    ''' Returns a generic receptor when no customer row exists, e.g. for identificadorCliente 0.
    ''' EsFactura ends True only when a row is found, its name is not empty and, with bdGarravio, the
    ''' flag column is not 1.
    ''' </summary>
    Private Function obtenerReceptor() As ReceptorPV
        Dim receptor As ReceptorPV = Nothing
        ' identificadorCliente is appended directly, so 0 or -1 simply looks for a customer with
        ' that id.
        Dim sqlReceptor As String = Cadenas.Leer(13304) & identificadorCliente

        Dim dRReceptor As DataTableReader
        dRReceptor = Principal.bd.ConsultaBD_DataTableReader(sqlReceptor)
        If dRReceptor.Read Then

            nombreEmpresaCliente = IIf(IsDBNull(dRReceptor(Cadenas.Leer(13381))), "", dRReceptor(Cadenas.Leer(13381)))
            ' The customer country passed to ReceptorPV is always this fixed value, while the
            ' separate country code comes from the row.
            pais_cliente = Cadenas.Leer(13289)
            EsFactura = True
            If nombreEmpresaCliente.Length < 1 Then
                nombreEmpresaCliente = Cadenas.Leer(13388)
                EsFactura = False
            End If

            'aqui comprobamos si es una factura abono 
            If Principal.bdGarravio Then
                If IsDBNull(dRReceptor(Cadenas.Leer(322069))) = False Then
                    If dRReceptor(Cadenas.Leer(322069)) = 1 Then
                        ' Setting identificadorCliente to -1 here does not undo the document type
                        ' DatosFactura already chose from the original id.
                        identificadorCliente = -1
                        EsFactura = False
                    End If
                End If

            End If

            Dim codigoPais_Cliente As String = IIf(IsDBNull(dRReceptor(Cadenas.Leer(12995))), "", dRReceptor(Cadenas.Leer(12995)))


            ' Each nullable column has its own fallback, so a partly filled customer row still
            ' builds a receptor.
            receptor = New ReceptorPV(codigoPais_Cliente.Trim, pais_cliente, nombreEmpresaCliente, Cadenas.Leer(13409), IIf(IsDBNull(dRReceptor(Cadenas.Leer(13139))), Cadenas.Leer(13416), dRReceptor(Cadenas.Leer(13139))),
                                     IIf(IsDBNull(dRReceptor(Cadenas.Leer(13433))), Cadenas.Leer(13444), dRReceptor(Cadenas.Leer(13433))), IIf(IsDBNull(dRReceptor(Cadenas.Leer(13463))), "", dRReceptor(Cadenas.Leer(13463))), IIf(IsDBNull(dRReceptor(Cadenas.Leer(13478))), "", dRReceptor(Cadenas.Leer(13478))), False, "")

        Else
            ' With no customer row, a generic receptor made only of fixed values is used and the
            ' document is not treated as an invoice to a named customer.
            EsFactura = False
            receptor = New ReceptorPV(Cadenas.Leer(13507),
                                     Cadenas.Leer(13540), Cadenas.Leer(13388), Cadenas.Leer(13409), Cadenas.Leer(13416),
                                     Cadenas.Leer(13444), "", "", False, "")

        End If
        Return receptor


    End Function
    ''' <summary>
    ''' Builds the header DataSet: one table with 16 columns and one row per line of numAbono, with
    ''' numbering starting at 1. While doing so it fills the modelos/otros buckets and
    ''' totalDescuentos and totalIva, which the end of the method turns into the document totals.
    ''' </summary>
    Private Function CabeceraFactura() As DataSet


        Dim sql As String = Cadenas.Leer(289300)


        If esBoleta Then
            sql = Cadenas.Leer(324739)
        End If

        Dim dsDatos = New DataSet
        Dim dtDatosFactura = dsDatos.Tables.Add(Cadenas.Leer(8600))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13605))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13630))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13657))
        dtDatosFactura.Columns.Add(Cadenas.Leer(3664))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13688))
        dtDatosFactura.Columns.Add(Cadenas.Leer(8685))
        dtDatosFactura.Columns.Add(Cadenas.Leer(8769))
        dtDatosFactura.Columns.Add(Cadenas.Leer(8875))
        dtDatosFactura.Columns.Add(Cadenas.Leer(8819))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13715))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13756))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13775))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13806))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13837))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13866))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13889))
        Dim linea As Integer = 1

        sql = Cadenas.Leer(10713) & sql & Cadenas.Leer(15163) & numAbono


        Dim dR1 As DataTableReader
        dR1 = Principal.bd.ConsultaBD_DataTableReader(sql)


        While dR1.Read
            Dim nuevafila As DataRow
            Dim precio_base As Double = 0
            ' Uses the tax-included formula on the unit price. For example, 121 at type 21 gives
            ' 121 - 121/1.21 = 21.
            Dim valorImpuestoModelo As Double = ObtenerValorImpuesto(True, dR1(Cadenas.Leer(14027)), dR1(Cadenas.Leer(14056)))
            Dim valordescuento As Double = ObtenerValorImpuesto(True, dR1(Cadenas.Leer(14081)), dR1(Cadenas.Leer(14056)))
            Dim descripcion As String = IIf(IsDBNull(dR1(Cadenas.Leer(14100))), Cadenas.Leer(12366), dR1(Cadenas.Leer(14100)))
            ' Descriptions longer than 250 characters are cut to their first 250.
            If descripcion.Length > 250 Then
                descripcion = descripcion.Substring(0, 250)
            End If
            nuevafila = dtDatosFactura.NewRow
            nuevafila(Cadenas.Leer(13605)) = linea
            nuevafila(Cadenas.Leer(13630)) = Cadenas.Leer(10193)    ' al facturar para tpv siempre facturamos los datos del modelo luego el tipo de elemento a facturar es un modelo, producto 
            nuevafila(Cadenas.Leer(13657)) = dR1(Cadenas.Leer(14123)) 'codigo modelo 
            nuevafila(Cadenas.Leer(3664)) = FormatNumber(dR1(Cadenas.Leer(3664)), 8)
            nuevafila(Cadenas.Leer(13688)) = Cadenas.Leer(14138)  ' seleeciona la unidad de medida
            nuevafila(Cadenas.Leer(8685)) = descripcion   'producto.Descripcion
            If ImpuestoIncluido Then
                'claculamos pts_Regalo
                If pts_Regalo <> 0 Then
                    ' With tax included, the pts_Regalo tax is worked out on line amount minus
                    ' discount minus tax, rounded to 2 decimals, and then subtracted from the line
                    ' total below.
                    precio_base = CalcularImpuestoRegalo(dR1(Cadenas.Leer(14205)), FormatNumber((dR1(Cadenas.Leer(14027)) * dR1(Cadenas.Leer(3664))) - dR1(Cadenas.Leer(8800)) - dR1(Cadenas.Leer(10979)), 2))
                End If

                ' Net unit price is the price minus its included tax; for example 121 at 21 gives
                ' 100.
                nuevafila(Cadenas.Leer(8769)) = FormatNumber(dR1(Cadenas.Leer(14027)) - valorImpuestoModelo, 8)
                ' Line total is price times quantity minus discount minus the pts_Regalo tax. For
                ' example, 121 × 2 - 2 - 0 = 240.
                nuevafila(Cadenas.Leer(8875)) = FormatNumber((dR1(Cadenas.Leer(14027)) * dR1(Cadenas.Leer(3664))) - dR1(Cadenas.Leer(8800)) - precio_base, 8)
            Else
                'claculamos pts_Regalo
                If pts_Regalo <> 0 Then
                    precio_base = CalcularImpuestoRegalo(dR1(Cadenas.Leer(14205)), FormatNumber((dR1(Cadenas.Leer(14027)) * dR1(Cadenas.Leer(3664))) - dR1(Cadenas.Leer(8800)), 2))
                End If
                nuevafila(Cadenas.Leer(8769)) = FormatNumber(dR1(Cadenas.Leer(14027)), 8)
                ' Without included tax, the line total adds the tax column and the pts_Regalo tax
                ' instead of subtracting them. For example, 100 × 2 - 2 + 42 = 240.
                nuevafila(Cadenas.Leer(8875)) = FormatNumber((dR1(Cadenas.Leer(14027)) * dR1(Cadenas.Leer(3664))) - dR1(Cadenas.Leer(8800)) + CDbl(dR1(Cadenas.Leer(10979))) + precio_base, 8)
            End If

            nuevafila(Cadenas.Leer(8819)) = FormatNumber(dR1(Cadenas.Leer(14081)) - valordescuento, 8)
            nuevafila(Cadenas.Leer(13715)) = Cadenas.Leer(14147)
            nuevafila(Cadenas.Leer(13756)) = (dR1(Cadenas.Leer(14027)) * dR1(Cadenas.Leer(3664))) - dR1(Cadenas.Leer(8800))
            nuevafila(Cadenas.Leer(13775)) = 2
            nuevafila(Cadenas.Leer(13806)) = dR1(Cadenas.Leer(14056))
            nuevafila(Cadenas.Leer(13837)) = FormatNumber(dR1(Cadenas.Leer(10979)), 2)
            ' Gross amount: price times quantity when tax is included; otherwise the tax column is
            ' added to that product.
            nuevafila(Cadenas.Leer(13866)) = IIf(ImpuestoIncluido, dR1(Cadenas.Leer(14027)) * dR1(Cadenas.Leer(3664)), (dR1(Cadenas.Leer(14027)) * dR1(Cadenas.Leer(3664))) + dR1(Cadenas.Leer(10979)))
            If ImpuestoIncluido Then

                ' Four buckets: line kind (the compared code or any other) crossed with a positive
                ' or non-positive tax type. Without included tax, each bucket also gets the line's
                ' tax.
                If dR1(Cadenas.Leer(14188)) = Cadenas.Leer(8426) Then  ' Es un modelo y no un cambio 
                    If dR1(Cadenas.Leer(14205)) > 0 Then
                        modelosConImpuesto += dR1(Cadenas.Leer(14230))
                    Else
                        modelosSinImpuesto += dR1(Cadenas.Leer(14230))
                    End If

                Else

                    If dR1(Cadenas.Leer(14205)) > 0 Then
                        otrosConImpuesto += dR1(Cadenas.Leer(14230))
                    Else
                        otrosSinImpuesto += dR1(Cadenas.Leer(14230))
                    End If

                End If
            Else
                If dR1(Cadenas.Leer(14188)) = Cadenas.Leer(8426) Then  ' Es un modelo y no un cambio 
                    If dR1(Cadenas.Leer(14205)) > 0 Then
                        modelosConImpuesto += dR1(Cadenas.Leer(14230)) + dR1(Cadenas.Leer(10979))
                    Else
                        modelosSinImpuesto += dR1(Cadenas.Leer(14230)) + dR1(Cadenas.Leer(10979))
                    End If

                Else

                    If dR1(Cadenas.Leer(14205)) > 0 Then
                        otrosConImpuesto += dR1(Cadenas.Leer(14230)) + dR1(Cadenas.Leer(10979))
                    Else
                        otrosSinImpuesto += dR1(Cadenas.Leer(14230)) + dR1(Cadenas.Leer(10979))
                    End If

                End If
            End If

            ' Tax type 12 maps to code 2 and 14 to code 3; every other type gets 0.
            Select Case dR1(Cadenas.Leer(14056))
                Case 12
                    nuevafila(Cadenas.Leer(13889)) = 2
                Case 14
                    nuevafila(Cadenas.Leer(13889)) = 3
                Case Else
                    nuevafila(Cadenas.Leer(13889)) = 0
            End Select
            ' The raw discount and tax columns are added for every line whatever its bucket.
            totalDescuentos += dR1(Cadenas.Leer(14081))
            totalIva += dR1(Cadenas.Leer(10979))

            dtDatosFactura.Rows.Add(nuevafila)
            linea += 1
        End While
        dR1.Close()
        ' For example, with-tax 100 and without-tax 20 give a total of 120; discounts of 5 give a
        ' net of 115; tax of 21 gives a final of 136. With no lines every total stays 0.
        totalConImpuesto = modelosConImpuesto + otrosConImpuesto
        totalSinImpuesto = otrosSinImpuesto + modelosSinImpuesto
        g_ImporteTotal = totalConImpuesto + totalSinImpuesto
        totalNeto = g_ImporteTotal - totalDescuentos
        totalFinal = totalNeto + totalIva
        Return dsDatos
    End Function
    ''' <summary>
    ''' The Double type is turned into text for the percentage lookup. A percentage of 0, or no
    ''' matching row, gives 0; for example 50 at 21 gives 10.5.
    ''' </summary>
    Private Function CalcularImpuestoRegalo(ByVal tipo As Double, ByVal importe As Double) As Double

        Dim valor As Double = ObtenerPorcentajeImpuesto(tipo)
        Dim resultado As Double = 0
        If valor > 0 Then
            resultado = importe * (valor / 100)
        End If

        Return resultado
    End Function

    Private Function ObtenerPorcentajeImpuesto(ByVal tipo As String) As Double
        'En la base de datos almacenmos 12.0%, buscamos por 12%, si encontramos el iva 12 devuelve 12, si no lo encuentra devuelve 0
        Dim valor As Double = 0

        ' The type text has one substring swapped for another before it is appended to the query,
        ' so the stored format can be matched.
        Dim sql As String = Cadenas.Leer(16850) & tipo.Replace(Cadenas.Leer(8735), Cadenas.Leer(2222))
        Dim drSql As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        ' With no matching row the result stays 0, which also turns off the pts_Regalo tax.
        If drSql.Read Then
            valor = IIf(IsDBNull(drSql(Cadenas.Leer(16953))), 0, drSql(Cadenas.Leer(16978)))

        End If
        drSql.Close()

        Return valor

    End Function
    ''' <summary>
    ''' Builds a five-column line table for numAbono from a combined query over the line source and
    ''' its history join. The price column is reduced by the total discount only when the flag
    ''' column is nonzero.
    ''' </summary>
    Private Function LineasFacturas() As DataSet
        Dim sql As String = Cadenas.Leer(15250)
        Dim join_historico As String = Cadenas.Leer(11540)
        Dim detalles As String = Cadenas.Leer(14819)
        If esBoleta Then
            sql = Cadenas.Leer(36376)
            join_historico = Cadenas.Leer(36417)
        End If
        Dim dsLineas = New DataSet
        Dim dtDatosFactura = dsLineas.Tables.Add(Cadenas.Leer(9201))
        dtDatosFactura.Columns.Add(Cadenas.Leer(9324))
        dtDatosFactura.Columns.Add(Cadenas.Leer(9266))
        dtDatosFactura.Columns.Add(Cadenas.Leer(9378))
        dtDatosFactura.Columns.Add(Cadenas.Leer(9407))
        dtDatosFactura.Columns.Add(Cadenas.Leer(9432))

        Dim linea As Integer = 1

        ' The same query layout is used by LineasImpuestos; only the source fragments differ, and
        ' numAbono is appended as a literal.
        Dim sql2 As String = Cadenas.Leer(14266) & sql & Cadenas.Leer(14317) & sql & Cadenas.Leer(14426) & sql & Cadenas.Leer(14537) & join_historico & Cadenas.Leer(14562) & sql & Cadenas.Leer(2222) & detalles & Cadenas.Leer(14571) & join_historico & Cadenas.Leer(14574) & sql & Cadenas.Leer(2222) & detalles & Cadenas.Leer(14603) & numAbono & Cadenas.Leer(14610)
        Dim dR As DataTableReader
        dR = Principal.bd.ConsultaBD_DataTableReader(sql2)
        While dR.Read

            Dim nuevafila As DataRow
            nuevafila = dtDatosFactura.NewRow

            Dim Dto_total As Double = dR(Cadenas.Leer(14838))
            Dim precioIva As Double
            ' A zero flag keeps the stored price; otherwise the total discount is removed, e.g. 50
            ' with a discount of 5 gives 45.
            If dR(Cadenas.Leer(14863)) = 0 Then
                precioIva = dR(Cadenas.Leer(10968))
            Else
                precioIva = dR(Cadenas.Leer(10968)) - Dto_total
            End If
            nuevafila(Cadenas.Leer(9324)) = dR(Cadenas.Leer(14896)) 'producto.Codigo pista descripcion modelo y descuentos
            nuevafila(Cadenas.Leer(9266)) = FormatNumber(precioIva, 2)

            nuevafila(Cadenas.Leer(9378)) = FormatNumber(Dto_total, 2)
            ' The last two columns are only filled when pts_Regalo is nonzero; otherwise they stay
            ' empty. For example, 45 at 21 gives 9.45.
            If pts_Regalo <> 0 Then
                Dim tipo_descuento As Double = ObtenerPorcentajeImpuesto(dR(Cadenas.Leer(14896)))
                nuevafila(Cadenas.Leer(9407)) = FormatNumber(tipo_descuento, 2)
                nuevafila(Cadenas.Leer(9432)) = FormatNumber(precioIva * (tipo_descuento / 100), 2)

            End If
            dtDatosFactura.Rows.Add(nuevafila)

            linea += 1
        End While
        dR.Close()
        Return dsLineas
    End Function

    ''' <summary>
    ''' Pairs every row of the first table with every row of the second, so the output has
    ''' rows(first) × rows(second) rows, and none when either table is empty. When the codes match,
    ''' the second table's price is subtracted first; the tax is then split off with
    ''' ObtenerValorImpuesto under the current ImpuestoIncluido.
    ''' </summary>
    Private Function calculoBasesImponibles(dsDatos_impuestos As DataSet, dsDatos_lineas As DataSet) As DataSet
        Dim basesImponibles = New DataSet
        Dim dtImpuestos = basesImponibles.Tables.Add(Cadenas.Leer(9201))
        dtImpuestos.Columns.Add(Cadenas.Leer(9324))
        dtImpuestos.Columns.Add(Cadenas.Leer(9266))
        dtImpuestos.Columns.Add(Cadenas.Leer(9378))
        Dim filaImpuesto As DataRow
        For Each filaBI As DataRow In dsDatos_impuestos.Tables(Cadenas.Leer(9201)).Rows
            For Each filaLineas As DataRow In dsDatos_lineas.Tables(Cadenas.Leer(9201)).Rows
                If filaBI(Cadenas.Leer(9324)) = filaLineas(Cadenas.Leer(9324)) Then
                    filaImpuesto = dtImpuestos.NewRow
                    filaImpuesto(Cadenas.Leer(9324)) = filaBI(Cadenas.Leer(9324))
                    ' For example, 100 - 20 gives 80. With tax included at 21, the tax is 80 -
                    ' 80/1.21 ≈ 13.88, leaving a base of 66.12.
                    Dim productoBase As Double = filaBI(Cadenas.Leer(9266)) - filaLineas(Cadenas.Leer(9266))
                    Dim impuesto_producto As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaBI(Cadenas.Leer(9266)) - filaLineas(Cadenas.Leer(9266)), filaBI(Cadenas.Leer(9324)))
                    filaImpuesto(Cadenas.Leer(9378)) = FormatNumber(impuesto_producto, 2)
                    filaImpuesto(Cadenas.Leer(9266)) = FormatNumber(productoBase - impuesto_producto, 2)
                    dtImpuestos.Rows.Add(filaImpuesto)
                Else

                    ' With no matching code, the first table's price is used whole, so one
                    ' first-table row can yield both adjusted and unadjusted rows.
                    filaImpuesto = dtImpuestos.NewRow
                    filaImpuesto(Cadenas.Leer(9324)) = filaBI(Cadenas.Leer(9324))
                    Dim productoBase As Double = filaBI(Cadenas.Leer(9266))
                    Dim impuesto_producto As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaBI(Cadenas.Leer(9266)), filaBI(Cadenas.Leer(9324)))

                    filaImpuesto(Cadenas.Leer(9378)) = FormatNumber(impuesto_producto, 2)
                    filaImpuesto(Cadenas.Leer(9266)) = FormatNumber(productoBase - impuesto_producto, 2)

                    dtImpuestos.Rows.Add(filaImpuesto)
                End If

            Next
        Next
        Return basesImponibles

    End Function
    ''' <summary>
    ''' Included: tax = base - base/(1 + t/100), e.g. 121 at 21 gives 21. Excluded: tax = base ×
    ''' t/100, e.g. 100 at 21 gives 21. A type of 0 gives 0 either way.
    ''' </summary>
    Public Function ObtenerValorImpuesto(esImpuestoIncluido As Boolean, base As Double, tipoImpuesto As Double) As Double


        Dim valor_impuesto As Double = 0
        If esImpuestoIncluido Then
            valor_impuesto = base - (base / (1 + (tipoImpuesto / 100)))

        Else

            valor_impuesto = base * (tipoImpuesto / 100)
        End If

        Return valor_impuesto


    End Function
    ''' <summary>
    ''' Falls back to the default when there is no row or the value is null, and keeps at most the
    ''' first two characters, e.g. "ABC" becomes "AB".
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim tipoProducto As String = Cadenas.Leer(10193)
        Dim sql As String = Cadenas.Leer(14921) & cod
        Dim dR As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dR.Read Then
            tipoProducto = IIf(IsDBNull(dR(Cadenas.Leer(15034))), Cadenas.Leer(10193), dR(Cadenas.Leer(15034)))
        End If
        dR.Close()
        If tipoProducto.Length > 2 Then
            tipoProducto = tipoProducto.Substring(0, 2)
        End If
        Return tipoProducto
    End Function
    ''' <summary>
    ''' Same product query as ObtenerTipoProducto but reads another column, with its own default and
    ''' the same two-character cut.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim cod_Impuesto As String = Cadenas.Leer(13289)
        Dim sql As String = Cadenas.Leer(14921) & cod
        Dim dR As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dR.Read Then
            cod_Impuesto = IIf(IsDBNull(dR(Cadenas.Leer(11144))), Cadenas.Leer(13289), dR(Cadenas.Leer(11144)))
        End If
        dR.Close()
        If cod_Impuesto.Length > 2 Then
            cod_Impuesto = cod_Impuesto.Substring(0, 2)
        End If
        Return cod_Impuesto
    End Function
    ''' <summary>
    ''' Same 16-column layout as CabeceraFactura, but from tax-specific sources and another
    ''' unit-price column, with no pts_Regalo adjustment. It fills only the imp_ totals, so running
    ''' it never changes what CabeceraFactura computed.
    ''' </summary>
    Private Function ImpuestosFactura() As DataSet
        Dim sql As String = Cadenas.Leer(15047)
        If esBoleta Then
            sql = Cadenas.Leer(15106)
        End If
        Dim dsDatos = New DataSet
        Dim dtDatosFactura = dsDatos.Tables.Add(Cadenas.Leer(8600))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13605))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13630))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13657))
        dtDatosFactura.Columns.Add(Cadenas.Leer(3664))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13688))
        dtDatosFactura.Columns.Add(Cadenas.Leer(8685))
        dtDatosFactura.Columns.Add(Cadenas.Leer(8769))
        dtDatosFactura.Columns.Add(Cadenas.Leer(8875))
        dtDatosFactura.Columns.Add(Cadenas.Leer(8819))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13715))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13756))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13775))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13806))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13837))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13866))
        dtDatosFactura.Columns.Add(Cadenas.Leer(13889))
        Dim linea As Integer = 1

        sql = Cadenas.Leer(10713) & sql & Cadenas.Leer(15163) & numAbono

        Dim dR1 As DataTableReader
        dR1 = Principal.bd.ConsultaBD_DataTableReader(sql)


        While dR1.Read
            Dim nuevafila As DataRow
            Dim valorImpuestoModelo As Double = ObtenerValorImpuesto(True, dR1(Cadenas.Leer(15198)), dR1(Cadenas.Leer(14056)))
            Dim valordescuento As Double = ObtenerValorImpuesto(True, dR1(Cadenas.Leer(14081)), dR1(Cadenas.Leer(14056)))
            Dim descripcion As String = IIf(IsDBNull(dR1(Cadenas.Leer(14100))), Cadenas.Leer(12366), dR1(Cadenas.Leer(14100)))
            If descripcion.Length > 250 Then
                descripcion = descripcion.Substring(0, 250)
            End If
            nuevafila = dtDatosFactura.NewRow
            nuevafila(Cadenas.Leer(13605)) = linea
            nuevafila(Cadenas.Leer(13630)) = Cadenas.Leer(10193)    ' al facturar para tpv siempre facturamos los datos del modelo luego el tipo de elemento a facturar es un modelo, producto 
            nuevafila(Cadenas.Leer(13657)) = dR1(Cadenas.Leer(14123)) 'codigo modelo 
            nuevafila(Cadenas.Leer(3664)) = FormatNumber(dR1(Cadenas.Leer(3664)), 8)
            nuevafila(Cadenas.Leer(13688)) = Cadenas.Leer(14138)  ' seleeciona la unidad de medida
            nuevafila(Cadenas.Leer(8685)) = descripcion   'producto.Descripcion
            If ImpuestoIncluido Then
                nuevafila(Cadenas.Leer(8769)) = FormatNumber(dR1(Cadenas.Leer(15198)) - valorImpuestoModelo, 8)
                nuevafila(Cadenas.Leer(8875)) = FormatNumber((dR1(Cadenas.Leer(15198)) * dR1(Cadenas.Leer(3664))) - dR1(Cadenas.Leer(14081)), 8)
            Else

                nuevafila(Cadenas.Leer(8769)) = FormatNumber(dR1(Cadenas.Leer(15198)), 8)
                ' Without included tax, the line total is price × quantity - (discount - tax). For
                ' example, 100 × 1 - (5 - 21) = 116.
                nuevafila(Cadenas.Leer(8875)) = FormatNumber((dR1(Cadenas.Leer(15198)) * dR1(Cadenas.Leer(3664))) - (dR1(Cadenas.Leer(14081)) - dR1(Cadenas.Leer(10979))), 8)
            End If


            nuevafila(Cadenas.Leer(8819)) = FormatNumber(dR1(Cadenas.Leer(14081)) - valordescuento, 8)
            nuevafila(Cadenas.Leer(13715)) = Cadenas.Leer(14147)
            ' This amount subtracts a different column from the one used as the discount above, as
            ' in CabeceraFactura.
            nuevafila(Cadenas.Leer(13756)) = (dR1(Cadenas.Leer(15198)) * dR1(Cadenas.Leer(3664))) - dR1(Cadenas.Leer(8800))
            nuevafila(Cadenas.Leer(13775)) = 2
            nuevafila(Cadenas.Leer(13806)) = dR1(Cadenas.Leer(14056))
            nuevafila(Cadenas.Leer(13837)) = FormatNumber(dR1(Cadenas.Leer(10979)), 2)
            nuevafila(Cadenas.Leer(13866)) = IIf(ImpuestoIncluido, dR1(Cadenas.Leer(15198)) * dR1(Cadenas.Leer(3664)), (dR1(Cadenas.Leer(15198)) * dR1(Cadenas.Leer(3664))) + dR1(Cadenas.Leer(10979)))
            If ImpuestoIncluido Then

                If dR1(Cadenas.Leer(14188)) = Cadenas.Leer(8426) Then  ' Es un modelo y no un cambio 

                    If dR1(Cadenas.Leer(14205)) > 0 Then
                        imp_ModelosConImpuesto += dR1(Cadenas.Leer(14230))
                    Else
                        imp_ModelosSinImpuesto += dR1(Cadenas.Leer(14230))
                    End If

                Else

                    If dR1(Cadenas.Leer(14205)) > 0 Then
                        imp_OtrosConImpuesto += dR1(Cadenas.Leer(14230))
                    Else
                        imp_OtrosSinImpuesto += dR1(Cadenas.Leer(14230))
                    End If

                End If
            Else
                If dR1(Cadenas.Leer(14188)) = Cadenas.Leer(8426) Then  ' Es un modelo y no un cambio 

                    If dR1(Cadenas.Leer(14205)) > 0 Then
                        imp_ModelosConImpuesto += dR1(Cadenas.Leer(14230)) + dR1(Cadenas.Leer(10979))
                    Else
                        imp_ModelosSinImpuesto += dR1(Cadenas.Leer(14230)) + dR1(Cadenas.Leer(10979))
                    End If

                Else

                    If dR1(Cadenas.Leer(14205)) > 0 Then
                        imp_OtrosConImpuesto += dR1(Cadenas.Leer(14230)) + dR1(Cadenas.Leer(10979))
                    Else
                        imp_OtrosSinImpuesto += dR1(Cadenas.Leer(14230)) + dR1(Cadenas.Leer(10979))
                    End If

                End If
            End If
            Select Case dR1(Cadenas.Leer(14056))
                Case 12
                    nuevafila(Cadenas.Leer(13889)) = 2
                Case 14
                    nuevafila(Cadenas.Leer(13889)) = 3

                Case Else
                    nuevafila(Cadenas.Leer(13889)) = 0
            End Select
            imp_Descuentos += dR1(Cadenas.Leer(14081))
            imp_Iva += dR1(Cadenas.Leer(10979))

            dtDatosFactura.Rows.Add(nuevafila)
            linea += 1
        End While
        dR1.Close()

        imp_TotalConImpuesto = imp_ModelosConImpuesto + imp_OtrosConImpuesto
        imp_TotalSinImpuesto = imp_OtrosSinImpuesto + imp_ModelosSinImpuesto
        imp_Total = imp_TotalConImpuesto + imp_TotalSinImpuesto
        imp_Neto = imp_Total - imp_Descuentos
        imp_Final = imp_Neto + imp_Iva
        Return dsDatos

    End Function

    ''' <summary>
    ''' Tax counterpart of LineasFacturas: same combined query layout with tax sources, but the
    ''' price is kept as stored, with no discount subtracted, and there are only code, price and
    ''' discount columns. The result is the second table calculoBasesImponibles receives from
    ''' CrearFactura.
    ''' </summary>
    Private Function LineasImpuestos() As DataSet
        Dim sql As String = Cadenas.Leer(15047)
        Dim join_historico As String = Cadenas.Leer(324780)
        Dim detalles As String = Cadenas.Leer(14819)

        If esBoleta Then
            sql = Cadenas.Leer(15106)
            join_historico = Cadenas.Leer(324841)
        End If
        Dim dsLineas = New DataSet
        Dim dtDatosFactura = dsLineas.Tables.Add(Cadenas.Leer(9201))
        dtDatosFactura.Columns.Add(Cadenas.Leer(9324))
        dtDatosFactura.Columns.Add(Cadenas.Leer(9266))
        dtDatosFactura.Columns.Add(Cadenas.Leer(9378))

        Dim linea As Integer = 1

        Dim sql2 As String = ""
        sql2 = Cadenas.Leer(14266) & sql & Cadenas.Leer(14317) & sql & Cadenas.Leer(14426) & sql & Cadenas.Leer(14537) & join_historico & Cadenas.Leer(14562) & sql & Cadenas.Leer(2222) & detalles & Cadenas.Leer(14571) & join_historico & Cadenas.Leer(14574) & sql & Cadenas.Leer(2222) & detalles & Cadenas.Leer(14603) & numAbono & Cadenas.Leer(14610)
        Dim dR As DataTableReader
        dR = Principal.bd.ConsultaBD_DataTableReader(sql2)
        While dR.Read

            Dim nuevafila As DataRow
            nuevafila = dtDatosFactura.NewRow

            Dim Dto_total As Double = dR(Cadenas.Leer(14838))
            Dim precio_Producto As Double = dR(Cadenas.Leer(10968))
            nuevafila(Cadenas.Leer(9324)) = dR(Cadenas.Leer(14896)) 'producto.Codigo pista descripcion modelo y descuentos 
            nuevafila(Cadenas.Leer(9266)) = FormatNumber(precio_Producto, 2)
            nuevafila(Cadenas.Leer(9378)) = FormatNumber(Dto_total, 2)
            dtDatosFactura.Rows.Add(nuevafila)

            linea += 1
        End While
        dR.Close()
        Return dsLineas
    End Function
End Class
