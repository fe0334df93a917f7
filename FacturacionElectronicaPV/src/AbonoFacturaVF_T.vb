''' <summary>
''' Builds, signs, stores and sends the electronic record for a rectifying credit note (abono) of a
''' sale. The constructors set the shared connection in Principal, normalise the note numbers and
''' call DatosFactura, which loads header values and the previously emitted record for chaining.
''' CrearFactura or CrearTicket then build the emitter, receiver, line and tax-breakdown datasets,
''' whose builders add into shared total fields. They derive the QR URL and a SHA-256 fingerprint
''' chained to the previous record's fingerprint, create the XML through AbonoElectronicoVF and pass
''' it to Procesa. Procesa writes and signs the file, updates JAVIASAI and FacturasEmitidasVF, can
''' print, and either marks the note pending (offline) or sends it and stores the reply. The totals
''' only ever grow with +=, so each instance should build one document.
''' </summary>
Public Class AbonoFacturaVF_T
    Dim numAbono As String
    Dim numFactura As String
    ''' <summary>
    ''' Replaced in CrearFactura or CrearTicket by the number from ObtenerNumAbonoRectificativo
    ''' before anything reads it. That number then names the XML files, follows the GeneraNumDoc
    ''' prefix in the QR and fingerprint, and is passed to the printer.
    ''' </summary>
    Dim numAbonoRectificativo As String = "USUARIO_FIRMA"
    Dim numAbono_rec As String
    Dim passwordSecFirma As String = "<CLAVE_FIRMA>"
    ''' <summary>
    ''' Replaced by the DATOSFAC TIPO_ID and LICENCIA values in CrearDatos_Emisor. getToken reads
    ''' these two fields, so it only uses database values after an emitter build has run.
    ''' </summary>
    Dim usuTokenHacienda As String = "<USUARIO_TOKEN>"
    Dim passwordTokenHacienda As String = "<CLAVE_TOKEN>"
    ''' <summary>
    ''' A file name relative to the application startup folder, filled from DATOSFAC CERT_FIRMA.
    ''' Procesa uses it with passwordCertificado both to sign and to send.
    ''' </summary>
    Dim nombreCertificado As String
    Dim passwordCertificado As String

    ' Datos del total del abono
    Dim netoNormal As Decimal
    ''' <summary>
    ''' Line NETO amounts are split by CrearDatos_Detalles. Lines with ESPECIAL = "S" go to the
    ''' netoNormal pair and all others to the netoEspecial pair. CANTIDAD &gt; 0 picks the positive
    ''' field; zero or negative picks the Negativo one.
    ''' </summary>
    Dim netoNormalNegativo As Decimal
    Dim netoEspecial As Decimal
    Dim netoEspecialNegativo As Decimal
    Dim netoPositivo As Decimal
    Dim netoNegativo As Decimal
    Dim netoAbono As Decimal
    Dim baseImponible As Decimal
    Dim diferenciaBase As Decimal
    Dim cuotaTotal As Decimal
    Dim totalDiferencia As Decimal
    ''' <summary>
    ''' Counterparts of the fields above, filled only from ACUENTAS rows in
    ''' CrearDatos_Detalles_NumerosAbono, using the same ESPECIAL and CANTIDAD split.
    ''' </summary>
    Dim netoNormalNeas As Decimal
    Dim netoNormalNegativoNeas As Decimal
    Dim netoEspecialNeas As Decimal
    Dim netoEspecialNegativoNeas As Decimal
    Dim netoPositivoNeas As Decimal
    Dim netoNegativoNeas As Decimal
    Dim netoAbonoNeas As Decimal
    Dim baseImponibleNeas As Decimal
    Dim totalNeas As Decimal
    Dim cuotaTotalNeas As Decimal
    Dim importeTotalNeas As Decimal
    Dim recargoEquivalencia As Decimal
    Dim importeReet As Decimal
    Dim pagosEuros As Decimal
    Dim seguroAbono As Decimal
    ''' <summary>
    ''' Set in CrearFactura and CrearTicket from the accumulated fields once every dataset builder
    ''' has run.
    ''' </summary>
    Dim netoPositivoTotal As Decimal
    Dim netoNegativoTotal As Decimal
    Dim importeTotal As Decimal
    Dim baseImponibleTotal As Decimal
    Dim totalAbono As Decimal
    Dim cuotaTotalAbono As Decimal
    Dim netoSinNumerosAbono As Decimal

    ''' <summary>
    ''' Set to True in DatosFactura when header NORECARGO is non-zero. It decides whether
    ''' ObtenerValorImpuesto takes the tax out of a gross amount or adds it to a net one in
    ''' CombinarDiscriminacionImpuestos. It also decides whether the ImporteTotal column of a line
    ''' already includes BASE2.
    ''' </summary>
    Public ImpuestoIncluido As Boolean

    ' Datos del nuevo abono
    Dim fechaAbono As Date
    ''' <summary>
    ''' Rebuilt as a prefix before use. For example, with serie "S1" CrearFactura gives "AB", the
    ''' current four-digit year, then "F-S1-". CrearTicket uses "T" in place of "F". With an empty
    ''' serie the "-S1" part is left out.
    ''' </summary>
    Dim GeneraNumDoc As String = "AB"
    ''' <summary>
    ''' Set by DatosFactura from header FORMATO: 1 gives "01", 2 gives "02", and any other value
    ''' gives "03". A null FORMATO keeps "01".
    ''' </summary>
    Dim modoFact As String = "01"
    Dim ClaveRegimen As String = "01"
    Dim rutaEntorno As String = ""
    Dim rutaImgLogo As String = ""
    Dim direccionEmpresa As String = ""
    Dim nombre2Empresa As String = "SIN NOMBRE"
    Dim cifEmpresa As String
    Dim codCliente As Integer
    Dim nifCodigoUnico As String = "NO TIENE"
    Dim tipoIdentificacion As String
    ''' <summary>
    ''' The same startup-folder path that both constructors make sure exists. Procesa writes the
    ''' unsigned XML, the signed output and the service reply here.
    ''' </summary>
    Dim folderPDFFirmados As String = System.Windows.Forms.Application.StartupPath & "\FacturasFirmadas"
    ''' <summary>
    ''' When True, the BONOSERIERECTI and LINEASBONOSERIERECTI tables are read in place of
    ''' ABONOSERIERECTI and LINEASABONOSERIERECTI. It does not change the MOD tables.
    ''' </summary>
    Dim esFacturaSimplificada As Boolean = False
    Dim impresora As String
    Dim numCaracteres As Integer
    Dim printerPrev As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim numDecimales As Integer = 2
    Dim iderminal As String
    Dim imprimir As Boolean = False
    Dim nroCopias As Integer = 1
    ''' <summary>
    ''' Set by CrearDatos_Receptor. It is True only when the client row exists and has a non-empty
    ''' NIFCLI. CrearFactura then switches tipoFacturaSimplificada to "Si".
    ''' </summary>
    Dim receptorIdentificado As Boolean = False

    'VERIFACTU
    Dim numFacturaRectificada As Long = -1
    Dim tipoImpuestoRect As String = ""
    ''' <summary>
    ''' Fingerprint of the earlier FacturasEmitidasVF row found by DatosFactura. It is empty when
    ''' there is none. It feeds GenerarCadenaBaseAlta so that each new fingerprint is chained to the
    ''' previous one.
    ''' </summary>
    Dim huellaAbonoRectificado As String = ""
    Dim numAbonoRect As String = ""
    Dim numAnticiposFactura As String
    Dim netoAbonoNormal As Decimal
    Dim netoAbonoEspecial As Decimal
    Dim tipoImpuestoOriginal As String
    Dim numAbonoOriginal As String
    Dim tablaAbonos As String = "JAVIASAI"
    ''' <summary>
    ''' Holds "No" or "Si". It goes into both the fingerprint base string and the XML, so the two
    ''' always agree for one build.
    ''' </summary>
    Dim tipoFacturaSimplificada As String = "No"
    Dim serieEmpresa As String
    Dim comercio As String = ""
    Dim versionVeriFactu As String = ""
    ''' <summary>
    ''' A value above zero sends the header and line queries to the ABONOSERIERECTIMOD and
    ''' LINEASABONOSERIERECTIMOD tables, filtered by this modification number.
    ''' </summary>
    Dim numUltimaModificacion As Long = -1
    Dim esServidorPruebas As Boolean = False
    Dim nombreEmpVF As String = ""
    ''' <summary>
    ''' tipoEmisor and emitidaPorTerceros are overwritten in CrearDatos_Emisor. The defaults only
    ''' remain when DATOSFAC has no row.
    ''' </summary>
    Dim tipoEmisor As String = "01"
    Dim emitidaPorTerceros As String = "0"
    ''' <summary>
    ''' The QR URL built during the document build. Procesa stores it, with quotes doubled, in
    ''' FacturasEmitidasVF.RutaPDF.
    ''' </summary>
    Dim urlQR As String = ""
    Dim huellaAbono As String = ""
    ''' <summary>
    ''' Read at the end of DatosFactura. False makes Procesa only mark the note as pending; True
    ''' makes it send the signed XML.
    ''' </summary>
    Dim modoOnline As Boolean = True

    ''' <summary>
    ''' Constructor for building without printing. It writes the shared Principal.bd and
    ''' Principal.con first, because obtenerNombreBD and every query in this class go through them.
    ''' Both numbers pass through NumeroEntero, so text that is not an integer throws here before
    ''' any query runs.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _numAbono As String, numero As String, _esboleta As Boolean)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        numFactura = NumeroEntero(numero)
        esFacturaSimplificada = _esboleta
        numAbono = NumeroEntero(_numAbono)
        ' Principal.tipo_programa is checked later for "salon" to choose invoice type F1 and model
        ' VF.
        Principal.tipo_programa = obtenerNombreBD()

        esServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        'Si no existe la carpeta puede dar problemas para guardarse el xml o carpetas temporales necesarias
        'Se vuelve a crear por si se ha borrado por error
        If Not IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\FacturasFirmadas") Then
            My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\FacturasFirmadas")
        End If
        ' folderPDFFirmados points to the same path, so this repeats the step above.
        If Not IO.File.Exists(folderPDFFirmados) Then
            My.Computer.FileSystem.CreateDirectory(folderPDFFirmados)
        End If

        ' Runs last because it needs numFactura, numAbono and esFacturaSimplificada to be set
        ' already.
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Printing constructor. It also stores printer, port, cut sequence, decimals, terminal, copy
    ''' count and the imprimir flag for ImprimirTBai. numVenta is a Long and is stored directly as
    ''' text, without NumeroEntero.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _numAbono As String, _impresora As String, _numCaracteres As Integer,
                   numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String,
                   _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1,
                   Optional _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        numFactura = numVenta
        esFacturaSimplificada = boleta
        impresora = _impresora
        numCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimales = _numDecimales
        iderminal = _iderminal
        nroCopias = _nroCopias
        numAbono = NumeroEntero(_numAbono)
        ' When True, Procesa calls ImprimirTBai after the database update and before the send
        ' step.
        imprimir = _imprimir
        Principal.tipo_programa = obtenerNombreBD()

        esServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        'Si no existe la carpeta puede dar problemas para guardarse el xml o carpetas temporales necesarias
        'Se vuelve a crear por si se ha borrado por error
        If Not IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\FacturasFirmadas") Then
            My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\FacturasFirmadas")
        End If
        If Not IO.File.Exists(folderPDFFirmados) Then
            My.Computer.FileSystem.CreateDirectory(folderPDFFirmados)
        End If

        DatosFactura()
    End Sub

    ''' <summary>
    ''' Trims, parses with invariant culture (optional sign only) and prints the number back as
    ''' plain digits. For example, " 0042 " becomes "42" and "-7" stays "-7". Non-numeric text
    ''' throws FormatException, values outside the Long range throw OverflowException, and Nothing
    ''' fails on Trim.
    ''' </summary>
    Private Shared Function NumeroEntero(valor As String) As String
        Return Long.Parse(valor.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Takes the file name of DataSource and keeps the part before any backslash; for example
    ''' "C:\datos\tienda.mdb" gives "tienda.mdb". When the connection string names a database or
    ''' initial catalog (any case), the Database property is used instead. The result is uppercased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""
        nombre = Split(IO.Path.GetFileName(Principal.con.DataSource), "\")(0)

        If LCase(Principal.con.ConnectionString).Contains("database") Or LCase(Principal.con.ConnectionString).Contains("initial catalog") Then
            nombre = Principal.con.Database
        End If

        Return UCase(nombre)
    End Function

    ''' <summary>
    ''' Loads what the document build needs from the credit-note header: date, client, tax-included
    ''' flag, the two base amounts, the comercio code and the format. It then reads the original
    ''' emitted record for this sale, then the latest emitted record for numAbono, whose fingerprint
    ''' will be chained. It ends with the online mode.
    ''' </summary>
    Public Sub DatosFactura()
        Dim NumFact As String = "ABONOSERIERECTI"
        If esFacturaSimplificada Then
            NumFact = "BONOSERIERECTI"
        End If

        Dim sqlConsulta As String = "SELECT * FROM " & NumFact & " WHERE NUMFAC=" & numFactura
        numUltimaModificacion = FuncionesHistorialModificacioes.ObtenerNumUltimaModificacion(Principal.bd, numFactura,
                                                                                            esFacturaSimplificada)
        ' A header modification always uses ABONOSERIERECTIMOD, even for a simplified note.
        If numUltimaModificacion > 0 Then
            sqlConsulta = "SELECT * FROM ABONOSERIERECTIMOD WHERE NUMFAC=" & numFactura & " and NUMMODIFICACION=" & numUltimaModificacion
        End If

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sqlConsulta)

        If dr.Read = True Then
            ' IIf evaluates both branches, but reading a DBNull column does not throw, so a null
            ' FECHA falls back to the current time and a null CODCLI to 0. Client 0 then matches
            ' no CLIENTES row in CrearDatos_Receptor.
            fechaAbono = IIf(IsDBNull(dr("FECHA")), Date.Now, dr("FECHA"))
            codCliente = IIf(IsDBNull(dr("CODCLI")), 0, dr("CODCLI"))

            ' NORECARGO has no null check. Any non-zero value makes tax-included True.
            ImpuestoIncluido = IIf(dr("NORECARGO") = 0, False, True)

            netoAbonoNormal = IIf(IsDBNull(dr("BASE3")), 0, dr("BASE3"))
            netoAbonoEspecial = IIf(IsDBNull(dr("BASE2")), 0, dr("BASE2"))
            ' Keeps BASE3 minus BASE2. For example, BASE3 121 and BASE2 21 leave netoAbonoNormal
            ' at 100 and netoAbonoEspecial at 21.
            netoAbonoNormal = netoAbonoNormal - netoAbonoEspecial

            comercio = IIf(IsDBNull(dr("LOCALIZA")), "", dr("LOCALIZA"))

            If Not IsDBNull(dr("FORMATO")) Then
                Select Case dr("FORMATO")
                    Case 1
                        modoFact = "01"
                    Case 2
                        modoFact = "02"
                    Case Else
                        modoFact = "03"
                End Select
            End If
        End If
        ' Each reader is closed before the variable is reused for the next query.
        dr.Close()

        ' Looks up the original emitted row by sale number. With no row, numAbonoOriginal and
        ' tipoImpuestoOriginal stay Nothing.
        sqlConsulta = "SELECT * FROM FacturasEmitidasVF WHERE NumFactura=" & numFactura
        dr = Principal.bd.ConsultaBD_DataTableReader(sqlConsulta)
        If dr.Read = True Then
            numAbonoOriginal = IIf(IsDBNull(dr("NumAbono")), "", dr("NumAbono"))
            tipoImpuestoOriginal = IIf(IsDBNull(dr("TipoImpuesto")), "", dr("TipoImpuesto"))
        End If
        dr.Close()

        ' Only a positive Id leads to loading the number, tax type and fingerprint of the record
        ' being rectified. Otherwise those fields keep their empty defaults.
        numFacturaRectificada = obtenerUltimaFactura()
        If numFacturaRectificada > 0 Then
            sqlConsulta = "SELECT * FROM FacturasEmitidasVF WHERE Id=" & numFacturaRectificada
            dr = Principal.bd.ConsultaBD_DataTableReader(sqlConsulta)
            If dr.Read = True Then
                numAbonoRect = IIf(IsDBNull(dr("NumAbono")), "", dr("NumAbono"))
                tipoImpuestoRect = IIf(IsDBNull(dr("TipoImpuesto")), "", dr("TipoImpuesto"))
                huellaAbonoRectificado = IIf(IsDBNull(dr("Huella")), "", dr("Huella"))
            End If
            dr.Close()
        End If

        modoOnline = FuncionesComunes.VeriFactuModoOnline(Principal.bd)
    End Sub

    Public Function obtenerUltimaFactura() As Long
        Dim resUltimaFactura As Long = -1
        ' MAX over no rows still returns one row, with NULL, so the function returns -1 when this
        ' numAbono has never been emitted.
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT MAX(Id) AS Id FROM FacturasEmitidasVF WHERE NumAbono=" & numAbono)
        If dr.Read = True Then
            resUltimaFactura = IIf(IsDBNull(dr("Id")), -1, dr("Id"))
        End If
        dr.Close()
        Return resUltimaFactura
    End Function

    ''' <summary>
    ''' Reads the highest NUMFAC of serie ABONOSERIERECTI in JAVIASAI and subtracts one. For
    ''' example, 57 gives 56. With no rows the start value 1 gives 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim result As Long = 1
        Dim serieFac = "ABONOSERIERECTI"

        'El SQL debe coger la ultima
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT TOP 1 * FROM JAVIASAI WHERE SERIEFAC = '" & serieFac & "' ORDER BY NUMFAC DESC")
        If dr.Read Then
            result = dr.Item("NUMFAC")
        End If
        dr.Close()

        result = result - 1

        Return result
    End Function

    ''' <summary>
    ''' Entry point that only builds the full (F) document; CrearTicket is the separate path for the
    ''' T prefix.
    ''' </summary>
    Public Sub Enviar()
        CrearFactura()
    End Sub

    ''' <summary>
    ''' Adds up the absolute BASE3 of every NUMEROSABONO row for this sale, whatever its sign. For
    ''' example, -10 and 5 give 15; no rows give 0. CrearFactura and CrearTicket subtract it from
    ''' importeTotal.
    ''' </summary>
    Private Function obtenerSumatorioImportes_NEAS() As Double
        Dim sumatorio As Double = 0
        Dim serieFac = "NUMEROSABONO"
        Dim sql As String
        sql = "SELECT * FROM " & serieFac & " WHERE NUMFAC=" & numFactura
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)

        While dr.Read
            sumatorio += Math.Abs(dr("BASE3"))
        End While
        dr.Close()

        Return sumatorio
    End Function

    ''' <summary>
    ''' Same as the function above but over BASE2. The result is subtracted from cuotaTotal.
    ''' </summary>
    Private Function obtenerSumatorioImportes_NVRED() As Double
        Dim sumatorio As Double = 0
        Dim serieFac = "NUMEROSABONO"
        Dim sql As String
        sql = "SELECT * FROM " & serieFac & " WHERE NUMFAC=" & numFactura
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)

        While dr.Read
            sumatorio += Math.Abs(dr("BASE2"))
        End While
        dr.Close()

        Return sumatorio
    End Function

    ''' <summary>
    ''' Order matters here. The emitter build sets serieEmpresa, the certificate and emitter-type
    ''' fields. The receiver build sets receptorIdentificado. CrearDatos_Detalles fills the neto,
    ''' base and tax fields, and the NumerosAbono builder fills the Neas fields. The plain detail
    ''' and breakdown datasets feed only the combined breakdown; the XML receives the NumerosAbono
    ''' detail dataset.
    ''' </summary>
    Public Sub CrearFactura()
        'Cabeceras
        Dim emisor As EmisorPV = CrearDatos_Emisor()
        Dim receptor As ReceptorPV = CrearDatos_Receptor()

        'Detalles
        Dim dsDetalles As DataSet = CrearDatos_Detalles()
        Dim dsDiscriminacionImpuestos As DataSet = CrearDatos_DiscriminacionImpuestos()
        Dim dsDetallesNumerosAbono As DataSet = CrearDatos_Detalles_NumerosAbono()
        Dim dsDiscriminacionImpuestosNeas As DataSet = CrearDatos_DiscriminacionImpuestos_NumerosAbono()
        Dim dsDiscriminacionImpuestosNumerosAbono As DataSet = CombinarDiscriminacionImpuestos(dsDiscriminacionImpuestos, dsDiscriminacionImpuestosNeas)

        'Totales
        netoPositivoTotal = netoNormal + netoEspecial
        netoNegativoTotal = netoEspecialNegativo + netoNormalNegativo
        importeTotal = netoPositivoTotal + netoNegativoTotal
        baseImponibleTotal = baseImponible + baseImponibleNeas
        totalAbono = importeTotal
        cuotaTotalAbono = cuotaTotal + cuotaTotalNeas

        'Si lo de numeros de abono no genera registro en abonos, se resta de la base imponible
        Dim importeTotal_NumerosAbono As Double = obtenerSumatorioImportes_NEAS()
        netoSinNumerosAbono = netoAbono - importeTotal_NumerosAbono
        importeTotal = importeTotal - importeTotal_NumerosAbono

        Dim cuotaTotal_NumerosAbono As Double = obtenerSumatorioImportes_NVRED()
        cuotaTotal = cuotaTotal - cuotaTotal_NumerosAbono

        ' Needs a DATOSFAC row. Without one, serieEmpresa is still Nothing and Length throws, and
        ' emisor is Nothing for the QR call below.
        GeneraNumDoc = "AB" & Date.Now.ToString("yyyy") & "F"
        If serieEmpresa.Length > 0 Then GeneraNumDoc = GeneraNumDoc & "-" & serieEmpresa
        GeneraNumDoc &= "-"

        'Generar XML Factura Electrónica
        numAbonoRectificativo = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, numFactura, False)
        If numAbonoRectificativo > 1 Then
            numFacturaRectificada = CLng(numAbonoRectificativo - 1)
        End If

        Dim serieVF As String = ""
        Dim licenciaVF As String = ""
        Dim modelo As String = ""

        ' The version depends on the comercio code read from header LOCALIZA. It is passed on with
        ' the empty serie, licence and model locals, which then go to AbonoElectronicoVF.
        versionVeriFactu = FuncionesComunes.ObtenerVersion(Principal.bd, comercio)
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, licenciaVF, serieVF, modelo,
                                                           versionVeriFactu)
        Dim tipoFacturaAbono As String = "F2"
        ' A program name containing "salon" (any case) switches the type from F2 to F1 and forces
        ' model "VF".
        If Principal.tipo_programa.ToLower.Contains("salon") Then
            tipoFacturaAbono = "F1"
            modelo = "VF"
        End If

        If receptorIdentificado Then tipoFacturaSimplificada = "Si"

        ' The QR takes the emitter id, the full number (prefix plus rectifying number), the date
        ' as dd-MM-yyyy, the reduced importeTotal, the online flag and the test-server flag.
        Dim generaQr As New GenerarQr
        urlQR = generaQr.GenerarURL(emisor.Identificacion_Numero, GeneraNumDoc & numAbonoRectificativo,
                                    fechaAbono.ToString("dd-MM-yyyy"), importeTotal, modoOnline, esServidorPruebas)

        ' The base string joins the same number, date, simplified flag, cuotaTotal and
        ' importeTotal as the XML, plus the previous fingerprint and the current time with offset.
        ' If any of these changes, the other places must change with it. Procesa later writes the
        ' SHA-256 result into JAVIASAI.
        Dim generaHuella As New GenerarHuella
        Dim cadenaHuella As String = generaHuella.GenerarCadenaBaseAlta(emisor.Identificacion_Numero, GeneraNumDoc & numAbonoRectificativo,
                                                            fechaAbono.ToString("dd-MM-yyyy"), tipoFacturaSimplificada, cuotaTotal, importeTotal, huellaAbonoRectificado,
                                                            Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzzz"))
        huellaAbono = generaHuella.GenerarHuellaSHA256(cadenaHuella)
        ' Every total passed here is a field value after the reductions above. numAbonoRect and
        ' huellaAbonoRectificado describe the chained earlier record.
        Dim facturaElectronicaPV As New AbonoElectronicoVF(numAbonoRectificativo, huellaAbono, emisor, receptor, tipoFacturaAbono, dsDetallesNumerosAbono, dsDiscriminacionImpuestosNumerosAbono, GeneraNumDoc,
                                                      netoNormal, netoNormalNegativo, netoEspecial, netoEspecialNegativo, netoPositivo, netoNegativo,
                                                      importeTotal, baseImponible, diferenciaBase, cuotaTotal, totalDiferencia, serieVF, licenciaVF,
                                                      receptorIdentificado, numFacturaRectificada, numAbonoRect, tipoImpuestoRect, huellaAbonoRectificado, numFactura,
                                                      netoAbonoNormal, netoAbonoEspecial, tipoImpuestoOriginal, numAbonoOriginal, versionVeriFactu, modelo,
                                                      tipoEmisor, emitidaPorTerceros, tipoFacturaSimplificada)
        Dim xmlFactura As Xml.XmlDocument = facturaElectronicaPV.CreaXMLFacturaElectronica()
        Procesa(xmlFactura)
    End Sub

    ''' <summary>
    ''' Same flow as CrearFactura, with three differences: the prefix letter is T, the rectifying
    ''' number is requested with True, and tipoFacturaSimplificada is not switched to "Si" for an
    ''' identified receiver.
    ''' </summary>
    Public Sub CrearTicket()
        'Cabeceras
        Dim emisor As EmisorPV = CrearDatos_Emisor()
        Dim receptor As ReceptorPV = CrearDatos_Receptor()

        'Detalles
        Dim dsDetalles As DataSet = CrearDatos_Detalles()
        Dim dsDiscriminacionImpuestos As DataSet = CrearDatos_DiscriminacionImpuestos()
        Dim dsDetallesNumerosAbono As DataSet = CrearDatos_Detalles_NumerosAbono()
        Dim dsDiscriminacionImpuestosNeas As DataSet = CrearDatos_DiscriminacionImpuestos_NumerosAbono()
        Dim dsDiscriminacionImpuestosNumerosAbono As DataSet = CombinarDiscriminacionImpuestos(dsDiscriminacionImpuestos, dsDiscriminacionImpuestosNeas)

        'Totales
        netoPositivoTotal = netoNormal + netoEspecial
        netoNegativoTotal = netoEspecialNegativo + netoNormalNegativo
        importeTotal = netoPositivoTotal + netoNegativoTotal
        baseImponibleTotal = baseImponible + baseImponibleNeas
        totalAbono = importeTotal
        cuotaTotalAbono = cuotaTotal + cuotaTotalNeas

        'Si lo de numeros de abono no genera registro en abonos, se resta de la base imponible
        Dim importeTotal_NumerosAbono As Double = obtenerSumatorioImportes_NEAS()
        netoSinNumerosAbono = netoAbono - importeTotal_NumerosAbono
        importeTotal = importeTotal - importeTotal_NumerosAbono

        Dim cuotaTotal_NumerosAbono As Double = obtenerSumatorioImportes_NVRED()
        cuotaTotal = cuotaTotal - cuotaTotal_NumerosAbono

        GeneraNumDoc = "AB" & Date.Now.ToString("yyyy") & "T"
        If serieEmpresa.Length > 0 Then GeneraNumDoc = GeneraNumDoc & "-" & serieEmpresa
        GeneraNumDoc &= "-"

        'Generar XML Ticket Electrónico
        numAbonoRectificativo = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, numFactura, True)
        If numAbonoRectificativo > 1 Then
            numFacturaRectificada = CLng(numAbonoRectificativo - 1)
        End If

        Dim serieVF As String = ""
        Dim licenciaVF As String = ""
        Dim modelo As String = ""

        versionVeriFactu = FuncionesComunes.ObtenerVersion(Principal.bd, comercio)
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, licenciaVF, serieVF, modelo,
                                                           versionVeriFactu)
        Dim tipoFacturaAbono As String = "F2"
        If Principal.tipo_programa.ToLower.Contains("salon") Then
            tipoFacturaAbono = "F1"
            modelo = "VF"
        End If

        Dim generaQr As New GenerarQr
        urlQR = generaQr.GenerarURL(emisor.Identificacion_Numero, GeneraNumDoc & numAbonoRectificativo,
                                    fechaAbono.ToString("dd-MM-yyyy"), importeTotal, modoOnline, esServidorPruebas)

        Dim generaHuella As New GenerarHuella
        Dim cadenaHuella As String = generaHuella.GenerarCadenaBaseAlta(emisor.Identificacion_Numero, GeneraNumDoc & numAbonoRectificativo,
                                                            fechaAbono.ToString("dd-MM-yyyy"), tipoFacturaSimplificada, cuotaTotal, importeTotal, huellaAbonoRectificado,
                                                            Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzzz"))
        huellaAbono = generaHuella.GenerarHuellaSHA256(cadenaHuella)
        Dim facturaElectronicaPV As New AbonoElectronicoVF(numAbonoRectificativo, huellaAbono, emisor, receptor, tipoFacturaAbono, dsDetallesNumerosAbono, dsDiscriminacionImpuestosNumerosAbono, GeneraNumDoc,
                                                      netoNormal, netoNormalNegativo, netoEspecial, netoEspecialNegativo, netoPositivo, netoNegativo,
                                                      importeTotal, baseImponible, diferenciaBase, cuotaTotal, totalDiferencia, serieVF, licenciaVF,
                                                      receptorIdentificado, numFacturaRectificada, numAbonoRect, tipoImpuestoRect, huellaAbonoRectificado, numFactura,
                                                      netoAbonoNormal, netoAbonoEspecial, tipoImpuestoOriginal, numAbonoOriginal, versionVeriFactu, modelo,
                                                      tipoEmisor, emitidaPorTerceros, tipoFacturaSimplificada)
        Dim xmlFactura As Xml.XmlDocument = facturaElectronicaPV.CreaXMLFacturaElectronica()
        Procesa(xmlFactura)
    End Sub

    Public Sub ImprimirTBai()
        ' Creates a new printer object for each copy. A copy count of 0 or less prints nothing. It
        ' passes numAbonoRectificativo, so it must run after a document build has set that number.
        For i = 1 To nroCopias
            Dim ImprimirTBAI_V As New ImprimirVF_T(Principal.bd, iderminal, numDecimales)
            ImprimirTBAI_V.ImprimirVeriFactu(impresora, numCaracteres, numAbonoRectificativo, "ABONO", "01", secuenciaCorte, puerto, True, False, False)
        Next
    End Sub

    ''' <summary>
    ''' Works with files named after the rectifying number, for example "5_AbonoVF.xml" in the
    ''' signed folder. The order is: write, sign, reload the signed copy, store fingerprint, number
    ''' and time in JAVIASAI, store the QR URL, optionally print, then either mark pending or send
    ''' and record the reply. Every update targets NUMFAC = numAbono.
    ''' </summary>
    Public Sub Procesa(xmlFactura As Xml.XmlDocument)
        Dim fichero As String = folderPDFFirmados & "\"
        Dim nombreXmlFirmado As String = numAbonoRectificativo & "_AbonoVF"

        'Graba fichero sin firmar
        Dim xmlDoc As Xml.XmlDocument = xmlFactura
        xmlDoc.Save(fichero & nombreXmlFirmado & ".xml")

        'Para firmado es necesario cargar en memoria el XML con formato
        Dim tw As New Xml.XmlTextWriter(fichero & nombreXmlFirmado & ".xml", New System.Text.UTF8Encoding(False))
        xmlDoc.WriteTo(tw)
        tw.Close()
        xmlDoc = Nothing

        Dim rutaCertificado As String = System.Windows.Forms.Application.StartupPath & "\" & nombreCertificado
        Dim firma As New FirmaPV
        ' The signer receives the base path without an extension. The next load expects it to have
        ' made a folder of that name that contains facturaxades.xml.
        firma.FirmaXML_Xades(fichero & nombreXmlFirmado, rutaCertificado, False, passwordCertificado, nombreEmpVF)

        'Recupera XML ya firmado
        Dim xmlFirmado As New Xml.XmlDocument()
        xmlFirmado.Load(fichero & nombreXmlFirmado & "\facturaxades.xml")

        ' Huella and huelllaAbonoRect both get this document's fingerprint. FechaVF uses
        ' dd-MM-yyyy and HoraVF uses HH:mm:ss local time.
        Dim consultaUpdate As String = "Huella='" & huellaAbono & "'"
        consultaUpdate = consultaUpdate & ", GeneraNumDoc='" & GeneraNumDoc & "'"
        consultaUpdate = consultaUpdate & ", FechaVF='" & Date.Now.ToString("dd-MM-yyyy") & "'"
        consultaUpdate = consultaUpdate & ", huelllaAbonoRect='" & huellaAbono & "'"
        consultaUpdate = consultaUpdate & ", HoraVF='" & Date.Now.ToString("HH:mm:ss") & "'"
        Dim condicion As String = "NUMFAC=" & numAbono
        Principal.bd.Update_BD_Local("JAVIASAI", consultaUpdate, "", False, condicion, False, "", "", "", -1)
        Principal.bd.GrabacionBD("update FacturasEmitidasVF set RutaPDF='" & Replace(urlQR, "'", "''") & "' where " & condicion)

        If imprimir Then ImprimirTBai()

        ' Offline: EstadoTBAI is set to 1 with the message "Pendiente de envio" and the
        ' last-communication time is refreshed. The signed XML stays on disk only.
        If Not modoOnline Then
            Dim estado As String = "Pendiente de envio"
            Dim consultaPendiente As String = ""
            consultaPendiente = "EstadoTBAI=1"
            consultaPendiente &= ", FechaEstadoTBAI=GETDATE(), "
            consultaPendiente = consultaPendiente & "mensajeErrorTBAI='" & estado & "'"
            Dim condicionPendiente As String = "NUMFAC=" & numAbono
            Principal.bd.Update_BD_Local("JAVIASAI", consultaPendiente, "", False, condicionPendiente, False, "", "", "", -1)
            Principal.bd.GrabacionBD("UPDATE DatosVF SET UltimaComunicacion=GETDATE()")
        Else
            'Envio a VF
            Dim recepcion As New RecepcionPV()
            ' The service call gets the signed document as text together with the certificate path
            ' and password.
            recepcion.comprobanteXml = xmlFirmado.OuterXml
            xmlFirmado = Nothing

            Dim comunicacion As New ComunicacionVF()
            comunicacion.EnvioDatosWR(rutaCertificado, passwordCertificado, recepcion, esServidorPruebas, False)

            Dim dataEnvioVF As String = ""
            dataEnvioVF = comunicacion.jsonEnvio
            Dim respuestaVF As String = ""
            respuestaVF = comunicacion.jsonRespuesta

            If Not IsNothing(comunicacion.xmlRespuesta) Then
                ' The reply is saved next to the signed file with a "_TBAI" suffix and no
                ' extension. The error branch copies that exact name.
                comunicacion.xmlRespuesta.Save(fichero & nombreXmlFirmado & "_TBAI")

                Dim xmlRespuestaVF As New Xml.XmlDocument
                xmlRespuestaVF.LoadXml(comunicacion.xmlRespuesta.InnerXml)
                'Buscamos en la respuesta
                Dim nsmgr As New Xml.XmlNamespaceManager(xmlRespuestaVF.NameTable)
                'Deben declararse los namespaces que se van a usar
                nsmgr.AddNamespace("tbai", "http://www.batuz.eus/fitxategiak/batuz/ticketbai/sinadura_elektronikoaren_xsd")
                Dim codigoRespuesta As Xml.XmlNode = xmlRespuestaVF.SelectSingleNode(".//LROE_RespuestaAlta", nsmgr)
                Dim codigoVF As String = ""
                If codigoRespuesta IsNot Nothing Then
                    codigoVF = codigoRespuesta.InnerText
                Else
                    codigoVF = ""
                End If

                'GUARDAR RESPUESTA DEL ENVÍO:
                Dim consultaRespuesta As String = ""
                ' EstadoTBAI is set to 1 whatever the reply says. mensajeErrorTBAI holds the reply
                ' text, with quotes doubled, or empty.
                consultaRespuesta = "EstadoTBAI=1"
                consultaRespuesta &= ", FechaEstadoTBAI=GETDATE(), "
                consultaRespuesta = consultaRespuesta & "mensajeErrorTBAI='" & Replace(codigoVF, "'", "''") & "'"
                Dim condicionRespuesta As String = "NUMFAC=" & numAbono
                Principal.bd.Update_BD_Local("JAVIASAI", consultaRespuesta, "", False, condicionRespuesta, False, "", "", "", -1)
                Principal.bd.GrabacionBD("UPDATE DatosVF SET UltimaComunicacion=GETDATE()")

                ' An empty result, or one containing "incorrecto" in any case, is handled as an
                ' error. The reply is copied to ErroresVF, and the message is rewritten as the
                ' reply text plus the error code.
                If codigoVF = "" OrElse codigoVF.ToLower.Contains("incorrecto") Then
                    Dim nodoError As Xml.XmlNode = xmlRespuestaVF.SelectSingleNode(".//CodigoErrorRegistro", nsmgr)
                    Dim codigoError As String = ""
                    If nodoError IsNot Nothing Then
                        codigoError = nodoError.InnerText
                    End If

                    If Not IO.Directory.Exists(System.Windows.Forms.Application.StartupPath & "\ErroresVF") Then
                        My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\ErroresVF")
                    End If
                    ' CopyFile replaces any file with this name that is already in ErroresVF.
                    My.Computer.FileSystem.CopyFile(fichero & nombreXmlFirmado & "_TBAI", System.Windows.Forms.Application.StartupPath & "\ErroresVF\" & nombreXmlFirmado & "_TBAI", True)

                    consultaRespuesta = "mensajeErrorTBAI='" & Replace(codigoVF, "'", "''") & " " & Replace(codigoError, "'", "''") & "'"
                    If codigoError.Length > 0 Then
                        Dim mensajePendiente As String = ""
                        ' CInt throws when CodigoErrorRegistro holds non-numeric text.
                        ' DebeMarcarPendienteEnvio decides whether PendienteEnvio = 1 is added to
                        ' the same update.
                        If FuncionesComunes.DebeMarcarPendienteEnvio(CInt(codigoError), mensajePendiente) Then consultaRespuesta &= ", PendienteEnvio=1"
                    End If
                    Principal.bd.Update_BD_Local("JAVIASAI", consultaRespuesta, "", False, condicionRespuesta, False, "", "", "", -1)
                End If
            Else
                ' With no reply XML, the last-communication time is refreshed and the
                ' communication-error counter goes up by one.
                Principal.bd.GrabacionBD("UPDATE DatosVF SET UltimaComunicacion=GETDATE()")
                Principal.bd.GrabacionBD("UPDATE DatosVF SET ErroresComunicacion=ErroresComunicacion+1")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the token credential fields, which hold DATOSFAC values only after CrearDatos_Emisor
    ''' has run. A failure shows a message box and is then rethrown with its original stack.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim auth As New TokenHaciendaPV()
            auth.GetTokenHacienda(usuTokenHacienda, passwordTokenHacienda)
            Return auth.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the first DATOSFAC row and returns Nothing when the table is empty. Besides building
    ''' EmisorPV, it fills the company, certificate, serie, alias and emitter-type fields that later
    ''' steps rely on. TIPO_ID feeds both the token user and tipoEmisor, and LICENCIA feeds both the
    ''' token password and emitidaPorTerceros.
    ''' </summary>
    Private Function CrearDatos_Emisor() As EmisorPV
        Dim emisor As EmisorPV = Nothing 'Inicialización de clase
        Dim sql As String = "SELECT * FROM DATOSFAC"
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)

        If dr.Read Then
            emisor = New EmisorPV(IIf(IsDBNull(dr("NOMBRE")), "", dr("NOMBRE")),
                                  IIf(IsDBNull(dr("CIF2")), "", dr("CIF2")),
                                  IIf(IsDBNull(dr("NOMBRE2")), "", dr("NOMBRE2")),
                                  IIf(IsDBNull(dr("DIRECCION")), "", dr("DIRECCION")),
                                  IIf(IsDBNull(dr("CODPOS")), "", dr("CODPOS")),
                                  IIf(IsDBNull(dr("ALIAS")), "", dr("ALIAS")),
                                  IIf(IsDBNull(dr("SERIE")), "", dr("SERIE")),
                                  IIf(IsDBNull(dr("POBLACION")), "", dr("POBLACION")),
                                  IIf(IsDBNull(dr("PROVINCIA")), "", dr("PROVINCIA")),
                                  IIf(IsDBNull(dr("PAIS")), "", dr("PAIS")))
            direccionEmpresa = IIf(IsDBNull(dr("DIRECCION")), "", dr("DIRECCION"))
            nombre2Empresa = IIf(IsDBNull(dr("NOMBRE2")), "", dr("NOMBRE2"))
            cifEmpresa = IIf(IsDBNull(dr("CIF2")), "", dr("CIF2"))
            usuTokenHacienda = IIf(IsDBNull(dr("TIPO_ID")), "", dr("TIPO_ID"))
            passwordTokenHacienda = IIf(IsDBNull(dr("LICENCIA")), "", dr("LICENCIA"))
            nombreCertificado = IIf(IsDBNull(dr("CERT_FIRMA")), "", dr("CERT_FIRMA"))
            passwordCertificado = IIf(IsDBNull(dr("CLAVE_FIRMA")), "", dr("CLAVE_FIRMA"))
            serieEmpresa = IIf(IsDBNull(dr("SERIE")), "", dr("SERIE"))
            nombreEmpVF = IIf(IsDBNull(dr("ALIAS")), "", dr("ALIAS"))
            tipoEmisor = IIf(IsDBNull(dr("TIPO_ID")), "01", dr("TIPO_ID"))
            emitidaPorTerceros = IIf(IsDBNull(dr("LICENCIA")), "0", dr("LICENCIA"))
            ' For example, LICENCIA "1" gives "S" and any other value gives "N". TIPO_ID "02" or
            ' "03" then forces "S", so TIPO_ID "02" with LICENCIA "0" ends as "S".
            If emitidaPorTerceros = "1" Then
                emitidaPorTerceros = "S"
            Else
                emitidaPorTerceros = "N"
            End If
            If tipoEmisor = "02" Or tipoEmisor = "03" Then emitidaPorTerceros = "S"
        End If
        dr.Close()

        Return emisor
    End Function

    'Cabecera Receptor
    Private Function CrearDatos_Receptor() As ReceptorPV
        Dim receptor As ReceptorPV = Nothing
        Dim sql As String = "SELECT * FROM CLIENTES WHERE CODIGO=" & codCliente
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read = True Then
            nifCodigoUnico = IIf(IsDBNull(dr("NIFCLI")), "NO TIENE", dr("NIFCLI"))
            tipoIdentificacion = "01"
            receptorIdentificado = True
            ' Catches an empty NIFCLI string, which the DBNull check above lets through.
            If nifCodigoUnico.Length < 1 Then
                nifCodigoUnico = "NO TIENE"
                receptorIdentificado = False
            End If
            Dim nifExtranjero As Boolean = IIf(IsDBNull(dr("NIF_EXTRANJERO")), False, dr("NIF_EXTRANJERO"))
            Dim nombreCliente As String = IIf(IsDBNull(dr("NOMBRE")), "", dr("NOMBRE")) & " " & IIf(IsDBNull(dr("APELLIDOS")), "", dr("APELLIDOS"))
            receptor = New ReceptorPV(nombreCliente.Trim, tipoIdentificacion, nifCodigoUnico, "Completo",
                                      IIf(IsDBNull(dr("DOMICILIO2")), "Calle Ejemplo 1", dr("DOMICILIO2")),
                                      IIf(IsDBNull(dr("COD_PROV")), "Madrid", dr("COD_PROV")),
                                      IIf(IsDBNull(dr("LOCALIDAD")), "", dr("LOCALIDAD")),
                                      IIf(IsDBNull(dr("PAISCLI")), "", dr("PAISCLI")), nifExtranjero, "")
        Else
            receptorIdentificado = False
            receptor = New ReceptorPV("Sin Datos", "02", "NO TIENE", "Completo", "Calle Ejemplo 1", "Madrid", "", "", False, "")
        End If

        Return receptor
    End Function

    'Líneas de Detalle
    Private Function CrearDatos_Detalles() As DataSet
        Dim tablaDatosFacturas As String = "LINEASABONOSERIERECTI"
        If esFacturaSimplificada Then tablaDatosFacturas = "LINEASBONOSERIERECTI"

        Dim ds As New DataSet 'Dataset que contendrá la tabla con datos
        Dim dt As DataTable = ds.Tables.Add("Detalles") ' Datatable en demanda

        'Columnas de la tabla (datos a rellenar de la línea de Detalles)
        dt.Columns.Add("NumLinea")
        dt.Columns.Add("TipoLinea")
        dt.Columns.Add("CodProducto")
        dt.Columns.Add("CantidadProducto")
        dt.Columns.Add("UnidadMedida")
        dt.Columns.Add("DescripcionProducto")
        dt.Columns.Add("PrecioSinIVA")
        dt.Columns.Add("ImporteBonificacionSinIva")
        dt.Columns.Add("ImporteTotalSinIVA")
        dt.Columns.Add("CodImpuesto")
        dt.Columns.Add("ValorDescuento")
        dt.Columns.Add("TipoDescuento")
        dt.Columns.Add("TipoImpositivo")
        dt.Columns.Add("ImporteIVA")
        dt.Columns.Add("ImporteTotal")
        dt.Columns.Add("RegimenEspecial")

        'Consulta que trae detalles
        Dim numLinea = 1
        Dim sql As String = "SELECT * FROM " & tablaDatosFacturas & " WHERE NUMFAC=" & numFactura

        'Para modificaciones posteriores al envío
        If numUltimaModificacion > 0 Then
            sql = "SELECT * FROM LINEASABONOSERIERECTIMOD WHERE NUMFAC=" & numFactura & " AND NUMMODIFICACION=" & numUltimaModificacion
        End If

        'Inicio lectura de las líneas según las condiciones del SQL
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        While dr.Read
            ' True treats PRECIO and IMPOR3 as tax-inclusive. For example, PRECIO 12.10 at TIPO3
            ' 21 gives 2.10 of tax, so PrecioSinIVA becomes -10 with eight decimals.
            Dim impuestoPrecio As Double = ObtenerValorImpuesto(True, dr("PRECIO"), dr("TIPO3"))
            Dim impuestoBase As Double = ObtenerValorImpuesto(True, dr("IMPOR3"), dr("TIPO3"))

            'Agrega detalle a datable
            Dim drNew As DataRow = dt.NewRow
            drNew("NumLinea") = numLinea
            drNew("TipoLinea") = ObtenerTipoProducto(dr("TIPO"))
            drNew("CodProducto") = dr("TIPO")
            drNew("CantidadProducto") = FormatNumber(dr("UNID3"), 8)
            drNew("UnidadMedida") = "Unidades"
            drNew("DescripcionProducto") = dr("DESCRIPCION")
            ' Price, bonus and tax are sign-flipped here, while ImporteTotalSinIVA keeps the
            ' stored sign. CrearDatos_Detalles_NumerosAbono keeps all of them unflipped.
            drNew("PrecioSinIVA") = FormatNumber((dr("PRECIO") - impuestoPrecio) * -1, 8)
            drNew("ImporteBonificacionSinIva") = FormatNumber((dr("PRECIO") * dr("UNID3") - dr("IMPOR3")) * -1, 8)
            drNew("ImporteTotalSinIVA") = FormatNumber(dr("IMPOR3") - impuestoBase, 8)
            drNew("CodImpuesto") = "Impuestos sobre el valor añadido"
            drNew("ValorDescuento") = dr("PRECIO") * dr("UNID3") - dr("IMPNETO")
            drNew("TipoDescuento") = 2
            drNew("TipoImpositivo") = dr("TIPO3")
            drNew("ImporteIVA") = FormatNumber(dr("BASE2") * -1, 2)
            ' When tax is included, the total is price times units. Otherwise BASE2 is added on
            ' top.
            drNew("ImporteTotal") = IIf(ImpuestoIncluido, dr("PRECIO") * dr("UNID3"), dr("PRECIO") * dr("UNID3") + dr("BASE2"))

            If dr("ESPECIAL") = "S" Then
                If dr("CANTIDAD") > 0 Then
                    netoNormal += dr("NETO")
                Else
                    netoNormalNegativo += dr("NETO")
                End If
            Else
                If dr("CANTIDAD") > 0 Then
                    netoEspecial += dr("NETO")
                Else
                    netoEspecialNegativo += dr("NETO")
                End If
            End If

            ' A TIPO3 of exactly 12 gives RegimenEspecial 2, 14 gives 3, and any other rate gives
            ' 0.
            Dim tipoIva As Double = dr("TIPO3")
            Select Case tipoIva
                Case 12
                    drNew("RegimenEspecial") = 2
                Case 14
                    drNew("RegimenEspecial") = 3
                Case Else
                    drNew("RegimenEspecial") = 0
            End Select

            baseImponible += dr("IMPOR3")
            cuotaTotal += dr("BASE2")

            'Agrega el detalle al dataset
            dt.Rows.Add(drNew)
            numLinea = numLinea + 1
        End While
        dr.Close()

        ' Derived values. For example, netoAbono 121, baseImponible 100 and cuotaTotal 21 give
        ' diferenciaBase 21 and totalDiferencia 42.
        netoPositivo = netoNormal + netoEspecial
        netoNegativo = netoEspecialNegativo + netoNormalNegativo
        netoAbono = netoPositivo + netoNegativo
        diferenciaBase = netoAbono - baseImponible
        totalDiferencia = diferenciaBase + cuotaTotal

        Return ds
    End Function

    ''' <summary>
    ''' Sums IMPOR3 and BASE2 per TIPO3 over lines that join to their header, giving one row per
    ''' rate with two-decimal text. For a modification, the join and the filter also match
    ''' NUMMODIFICACION, so lines from other modifications are left out.
    ''' </summary>
    Private Function CrearDatos_DiscriminacionImpuestos() As DataSet
        Dim tablaLineas As String = "LINEASABONOSERIERECTI"
        Dim tablaAbono As String = "ABONOSERIERECTI"
        Dim campoUnion As String = "NUMFAC"

        If esFacturaSimplificada Then
            tablaLineas = "LINEASBONOSERIERECTI"
            tablaAbono = "BONOSERIERECTI"
        End If
        Dim ds As New DataSet 'Dataset que contendrá la tabla con datos
        Dim dt As DataTable = ds.Tables.Add("DiscriminacionImpuestos") ' Datatable en demanda

        'Columnas de la tabla
        dt.Columns.Add("TipoImpositivo")
        dt.Columns.Add("BaseImponibleCoste")
        dt.Columns.Add("CuotaImpuesto")

        Dim numLinea As Integer = 1
        Dim sql As String
        sql = "SELECT " & tablaLineas & ".TIPO3 AS TIPO, SUM(" & tablaLineas & ".IMPOR3) AS BASE3, SUM(BASE2) AS CUOTA FROM " & tablaLineas &
            " INNER JOIN " & tablaAbono & " ON " & tablaLineas & "." & campoUnion & "=" & tablaAbono & ".NUMFAC WHERE " & tablaLineas & "." & campoUnion &
            "=" & numFactura & " GROUP BY TIPO3"

        'Para modificaciones posteriores al envío
        If numUltimaModificacion > 0 Then
            tablaLineas = "LINEASABONOSERIERECTIMOD"
            tablaAbono = "ABONOSERIERECTIMOD"
            sql = "SELECT " & tablaLineas & ".TIPO3 AS TIPO, SUM(" & tablaLineas & ".IMPOR3) AS BASE3, SUM(BASE2) AS CUOTA FROM " & tablaLineas &
                " INNER JOIN " & tablaAbono & " ON " & tablaLineas & "." & campoUnion & "=" & tablaAbono & ".NUMFAC AND " & tablaLineas & ".NUMMODIFICACION=" & tablaAbono & ".NUMMODIFICACION WHERE " & tablaLineas & "." & campoUnion &
                "=" & numFactura & " AND " & tablaLineas & ".NUMMODIFICACION=" & numUltimaModificacion & " GROUP BY TIPO3"
        End If

        'Inicio lectura de las líneas según las condiciones del SQL
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        While dr.Read
            Dim drNew As DataRow = dt.NewRow
            Dim cuota As Double = dr("CUOTA")
            Dim baseImp As Double = dr("BASE3")
            drNew("TipoImpositivo") = dr("TIPO")
            drNew("BaseImponibleCoste") = FormatNumber(baseImp, 2)
            drNew("CuotaImpuesto") = FormatNumber(cuota, 2)

            'Agrega el detalle al dataset
            dt.Rows.Add(drNew)
            numLinea = numLinea + 1
        End While
        dr.Close()

        Return ds
    End Function

    ''' <summary>
    ''' Returns the article's TIPOPRODUCTO cut to two characters, for example "015" gives "01". A
    ''' missing article or a null value gives "00".
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim tipo As String = "00"
        Dim sql As String = "SELECT * FROM ARTICULOS WHERE CODIGO=" & cod
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then tipo = IIf(IsDBNull(dr("TIPOPRODUCTO")), "00", dr("TIPOPRODUCTO"))
        dr.Close()
        If tipo.Length > 2 Then tipo = tipo.Substring(0, 2)
        Return tipo
    End Function

    ''' <summary>
    ''' Same pattern over the article's TipoImpuesto, with "01" as the default.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim codigo As String = "01"
        Dim sql As String = "SELECT * FROM ARTICULOS WHERE CODIGO=" & cod
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then codigo = IIf(IsDBNull(dr("TipoImpuesto")), "01", dr("TipoImpuesto"))
        dr.Close()
        If codigo.Length > 2 Then codigo = codigo.Substring(0, 2)
        Return codigo
    End Function

    'Líneas de Detalle con numeros de abono
    Private Function CrearDatos_Detalles_NumerosAbono() As DataSet
        Dim tablaDatosFacturas As String = "ACUENTAS"
        Dim ds As New DataSet 'Dataset que contendrá la tabla con datos
        Dim dt As DataTable = ds.Tables.Add("Detalles") ' Datatable en demanda

        'Columnas de la tabla (datos a rellenar de la línea de Detalles)
        dt.Columns.Add("NumLinea")
        dt.Columns.Add("TipoLinea")
        dt.Columns.Add("CodProducto")
        dt.Columns.Add("CantidadProducto")
        dt.Columns.Add("UnidadMedida")
        dt.Columns.Add("DescripcionProducto")
        dt.Columns.Add("PrecioSinIVA")
        dt.Columns.Add("ImporteBonificacionSinIva")
        dt.Columns.Add("ImporteTotalSinIVA")
        dt.Columns.Add("CodImpuesto")
        dt.Columns.Add("ValorDescuento")
        dt.Columns.Add("TipoDescuento")
        dt.Columns.Add("TipoImpositivo")
        dt.Columns.Add("ImporteIVA")
        dt.Columns.Add("ImporteTotal")
        dt.Columns.Add("RegimenEspecial")

        ' Replaces the ACUENTAS value set above; that table is only read in the second pass.
        tablaDatosFacturas = "LINEASABONOSERIERECTI"
        If esFacturaSimplificada Then tablaDatosFacturas = "LINEASBONOSERIERECTI"

        'Consulta que trae detalles
        Dim numLinea = 1
        Dim sql As String = "SELECT * FROM " & tablaDatosFacturas & " WHERE NUMFAC=" & numFactura

        'Para modificaciones posteriores al envío
        If numUltimaModificacion > 0 Then
            sql = "SELECT * FROM LINEASABONOSERIERECTIMOD WHERE NUMFAC=" & numFactura & " AND NUMMODIFICACION=" & numUltimaModificacion
        End If

        'Inicio lectura de las líneas según las condiciones del SQL
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        While dr.Read
            Dim impuestoPrecio As Double = ObtenerValorImpuesto(True, dr("PRECIO"), dr("TIPO3"))
            Dim impuestoBase As Double = ObtenerValorImpuesto(True, dr("IMPOR3"), dr("TIPO3"))

            'Agrega detalle a datable
            Dim drNew As DataRow = dt.NewRow
            drNew("NumLinea") = numLinea
            drNew("TipoLinea") = ObtenerTipoProducto(dr("TIPO"))
            drNew("CodProducto") = dr("TIPO")
            drNew("CantidadProducto") = FormatNumber(dr("UNID3"), 8)
            drNew("UnidadMedida") = "Unidades"
            drNew("DescripcionProducto") = dr("DESCRIPCION")
            drNew("PrecioSinIVA") = FormatNumber(dr("PRECIO") - impuestoPrecio, 8)
            drNew("ImporteBonificacionSinIva") = FormatNumber(dr("PRECIO") * dr("UNID3") - dr("IMPOR3"), 8)
            drNew("ImporteTotalSinIVA") = FormatNumber(dr("IMPOR3") - impuestoBase, 8)
            drNew("CodImpuesto") = "Impuestos sobre el valor añadido"
            drNew("ValorDescuento") = dr("PRECIO") * dr("UNID3") - dr("IMPNETO")
            drNew("TipoDescuento") = 2
            drNew("TipoImpositivo") = dr("TIPO3")
            drNew("ImporteIVA") = FormatNumber(dr("BASE2"), 2)
            drNew("ImporteTotal") = IIf(ImpuestoIncluido, dr("PRECIO") * dr("UNID3"), dr("PRECIO") * dr("UNID3") + dr("BASE2"))

            Dim tipoIva As Double = dr("TIPO3")
            Select Case tipoIva
                Case 12
                    drNew("RegimenEspecial") = 2
                Case 14
                    drNew("RegimenEspecial") = 3
                Case Else
                    drNew("RegimenEspecial") = 0
            End Select

            'Agrega el detalle al dataset
            dt.Rows.Add(drNew)
            numLinea = numLinea + 1
        End While
        dr.Close()

        'Las comandas que se han abonado con numero de abono no van en la tabla de abonos, van en la tabla ACUENTAS
        tablaDatosFacturas = "ACUENTAS"
        numLinea = 1
        sql = "SELECT * FROM " & tablaDatosFacturas & " WHERE Codigo=" & numAbono

        'Inicio lectura de las líneas según las condiciones del SQL
        dr = Principal.bd.ConsultaBD_DataTableReader(sql)
        While dr.Read
            Dim impuestoPrecio As Double = ObtenerValorImpuesto(True, dr("PRECIO"), dr("TIPO3"))
            Dim impuestoBase As Double = ObtenerValorImpuesto(True, dr("IMPOR3"), dr("TIPO3"))

            'Agrega detalle a datable
            Dim drNew As DataRow = dt.NewRow
            drNew("NumLinea") = numLinea
            drNew("TipoLinea") = ObtenerTipoProducto(dr("TIPO"))
            drNew("CodProducto") = dr("TIPO")
            drNew("CantidadProducto") = FormatNumber(dr("UNID3"), 8)
            drNew("UnidadMedida") = "Unidades"
            drNew("DescripcionProducto") = dr("DESCRIPCION")
            drNew("PrecioSinIVA") = FormatNumber(dr("PRECIO") - impuestoPrecio, 8)
            ' For ACUENTAS rows the bonus column holds NETO with two decimals.
            drNew("ImporteBonificacionSinIva") = FormatNumber(dr("NETO"), 2)
            ' Rounded to two decimals as text, read back as a Double under the current culture,
            ' then negated.
            drNew("ImporteTotalSinIVA") = CDbl(FormatNumber(dr("IMPOR3") - impuestoBase, 2)) * -1
            drNew("CodImpuesto") = "Impuestos sobre el valor añadido"
            drNew("ValorDescuento") = dr("PRECIO") * dr("UNID3") - dr("IMPNETO")
            drNew("TipoDescuento") = 2
            drNew("TipoImpositivo") = dr("TIPO3")
            drNew("ImporteIVA") = FormatNumber(dr("BASE2"), 2)
            drNew("ImporteTotal") = IIf(ImpuestoIncluido, dr("PRECIO") * dr("UNID3"), dr("PRECIO") * dr("UNID3") + dr("BASE2"))

            If dr("ESPECIAL") = "S" Then
                If dr("CANTIDAD") > 0 Then
                    netoNormalNeas += dr("NETO")
                Else
                    netoNormalNegativoNeas += dr("NETO")
                End If
            Else
                If dr("CANTIDAD") > 0 Then
                    netoEspecialNeas += dr("NETO")
                Else
                    netoEspecialNegativoNeas += dr("NETO")
                End If
            End If

            Dim tipoIva As Double = dr("TIPO3")
            Select Case tipoIva
                Case 12
                    drNew("RegimenEspecial") = 2
                Case 14
                    drNew("RegimenEspecial") = 3
                Case Else
                    drNew("RegimenEspecial") = 0
            End Select

            baseImponibleNeas += dr("IMPOR3")
            cuotaTotalNeas += dr("BASE2")

            'Agrega el detalle al dataset
            dt.Rows.Add(drNew)
            numLinea = numLinea + 1
        End While
        dr.Close()

        ' importeTotalNeas is the Neas net plus cuotaTotalNeas. For example, net 100 and tax 21
        ' give 121.
        netoPositivoNeas = netoNormalNeas + netoEspecialNeas
        netoNegativoNeas = netoEspecialNegativoNeas + netoNormalNegativoNeas
        netoAbonoNeas = netoPositivoNeas + netoNegativoNeas
        totalNeas = netoAbonoNeas
        importeTotalNeas = totalNeas + cuotaTotalNeas

        Return ds
    End Function

    ''' <summary>
    ''' Per-rate absolute base and tax from LINEASNUMEROSABONO for this sale. Only rows with NUMAIVA
    ''' = 0 are included. For example, a summed base of -50 is stored as "50.00".
    ''' </summary>
    Private Function CrearDatos_DiscriminacionImpuestos_NumerosAbono() As DataSet
        Dim tablaNumerosAbono As String = "LINEASNUMEROSABONO"
        Dim campoFactura As String = "NUMFACTURA"

        Dim ds As New DataSet 'Dataset que contendrá la tabla con datos
        Dim dt As DataTable = ds.Tables.Add("DiscriminacionImpuestos") ' Datatable en demanda

        'Columnas de la tabla
        dt.Columns.Add("TipoImpositivo")
        dt.Columns.Add("BaseImponibleCoste")
        dt.Columns.Add("CuotaImpuesto")

        Dim numLinea As Integer = 1
        Dim sql As String = ""
        'Solo tiene en cuenta los registros de numeros de abono en los que no genera registro en abonos
        sql = "SELECT " & tablaNumerosAbono & ".TIPO3 AS TIPO, SUM(" & tablaNumerosAbono & ".IMPOR3) AS BASE3, SUM(BASE2) AS CUOTA FROM " & tablaNumerosAbono &
            " WHERE " & tablaNumerosAbono & "." & campoFactura & "=" & numFactura & " AND NUMAIVA=0 GROUP BY TIPO3"

        'Inicio lectura de las líneas según las condiciones del SQL
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        While dr.Read
            Dim drNew As DataRow = dt.NewRow
            Dim cuota As Double = Math.Abs(dr("CUOTA"))
            Dim baseImp As Double = Math.Abs(dr("BASE3"))
            drNew("TipoImpositivo") = dr("TIPO")
            drNew("BaseImponibleCoste") = FormatNumber(baseImp, 2)
            drNew("CuotaImpuesto") = FormatNumber(cuota, 2)

            'Agrega el detalle al dataset
            dt.Rows.Add(drNew)
            numLinea = numLinea + 1
        End While
        dr.Close()

        Return ds
    End Function

    ''' <summary>
    ''' Walks the rates of the credit-note breakdown. Each rate takes the last matching rate from
    ''' the second set; rates that exist only in the second set are dropped. Values come back as
    ''' text formatted earlier and are parsed again here. CuotaImpuesto is the tax over the adjusted
    ''' base, and BaseImponibleCoste is the adjusted base minus that tax.
    ''' </summary>
    Private Function CombinarDiscriminacionImpuestos(dsImpuestos As DataSet, dsImpuestosNumerosAbono As DataSet) As DataSet
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("DiscriminacionImpuestos")
        dt.Columns.Add("TipoImpositivo")
        dt.Columns.Add("BaseImponibleCoste")
        dt.Columns.Add("CuotaImpuesto")

        For Each drImpuesto As DataRow In dsImpuestos.Tables("DiscriminacionImpuestos").Rows
            Dim drNumeroAbono As DataRow = Nothing
            For Each drCandidato As DataRow In dsImpuestosNumerosAbono.Tables("DiscriminacionImpuestos").Rows
                If drImpuesto("TipoImpositivo") = drCandidato("TipoImpositivo") Then drNumeroAbono = drCandidato
            Next
                ' For example, with tax included at rate 21, base 121 and a matching 21: 121 - 21
                ' = 100, tax 100 - 100/1.21 = 17.36, and the stored base is 100 - 17.3554, shown
                ' as 82.64.
                If drNumeroAbono IsNot Nothing Then
                    Dim drNew As DataRow = dt.NewRow
                    drNew("TipoImpositivo") = drImpuesto("TipoImpositivo")
                    Dim baseNumerosAbono As Double = drNumeroAbono("BaseImponibleCoste")
                    Dim baseImp As Double = drImpuesto("BaseImponibleCoste") - Math.Abs(baseNumerosAbono)
                    Dim cuota As Double = ObtenerValorImpuesto(ImpuestoIncluido, drImpuesto("BaseImponibleCoste") - baseNumerosAbono, drImpuesto("TipoImpositivo"))
                    drNew("CuotaImpuesto") = FormatNumber(cuota, 2)
                    drNew("BaseImponibleCoste") = FormatNumber(baseImp - cuota, 2)
                    dt.Rows.Add(drNew)
                Else
                    ' With no match and tax included, base 121 at rate 21 gives tax 21 and a
                    ' stored base of 100.
                    Dim drNew As DataRow = dt.NewRow
                    drNew("TipoImpositivo") = drImpuesto("TipoImpositivo")
                    Dim baseImp As Double = drImpuesto("BaseImponibleCoste")
                    baseImp = Math.Abs(baseImp)
                    Dim cuota As Double = ObtenerValorImpuesto(ImpuestoIncluido, drImpuesto("BaseImponibleCoste"), drImpuesto("TipoImpositivo"))
                    drNew("CuotaImpuesto") = FormatNumber(cuota, 2)
                    drNew("BaseImponibleCoste") = FormatNumber(baseImp - cuota, 2)
                    dt.Rows.Add(drNew)
                End If
        Next

        Return ds
    End Function

    ''' <summary>
    ''' With tax included, the tax is taken out of a gross amount: 121 at 21 gives 121 - 100 = 21.
    ''' Otherwise it is added on a net amount: 100 at 21 gives 21. A zero rate gives 0, and a
    ''' negative base gives a negative tax in both modes.
    ''' </summary>
    Public Function ObtenerValorImpuesto(ByVal impuestoIncluido As Boolean, ByVal base As Double, ByVal tipoImpuesto As Double) As Double
        Dim totalImpuesto As Double = 0

        If impuestoIncluido Then
            totalImpuesto = base - (base / (1 + (tipoImpuesto / 100)))
        Else
            totalImpuesto = (base * (tipoImpuesto / 100))
        End If

        Return totalImpuesto
    End Function
End Class
