''' <summary>
''' Builds, signs and submits an electronic credit note for a sale (invoice) or a ticket (boleta),
''' then stores the signature data, QR link and submission state on the credit-note record. A
''' constructor loads the header through DatosFactura, and Enviar then runs CrearFactura or
''' CrearTicket according to esBoleta. Each of those loads the issuer and the recipient, turns the
''' sold and credited lines into DataSets while adding their amounts into the Decimal fields, merges
''' the tax breakdown with the fixed-fee rates and hands everything to AbonoElectronicoPV to build
''' the XML. Procesa saves and signs that XML, builds the chain string with its CRC8, updates
''' Historial_abonoVenta and, unless the SII user is "Usuario - Prueba", sends it through
''' ComunicacionPV and records the returned state. The line sums are only ever added to, so calling
''' Enviar twice on one instance adds the second pass on top of the first.
''' </summary>
Public Class AbonoFacturaPV_F

    ''' <summary>
    ''' Credit-note number: obtenerUltimaFactura, the credited-lines query and every WHERE NumAbono=
    ''' condition in Procesa filter on it.
    ''' </summary>
    Dim numAbono As String
    ''' <summary>
    ''' DatosFactura matches this value against numAbono in the header table, while the line and
    ''' fixed-fee queries match it against id_Ventas. It is also the number ImprimirTBai prints and
    ''' the one passed to ObtenerWebQr.
    ''' </summary>
    Dim num_factura As String
    ''' <summary>
    ''' Set from ObtenerNumAbonoRectificativo before the XML is built; its text starts every file
    ''' name that Procesa writes.
    ''' </summary>
    Dim numFactura As String = "$DEFAULT"
    Dim nomEmisor As String
    Dim codigo_impuesto As String = "$DEFAULT"
    Dim cert_thumbPrint As String = "$DEFAULT"
    Dim clave_thumbPrint As String = "$DEFAULT"
    Dim id_xml_Factura As String
    Dim clave_impuesto As String
    Dim cadCanjeado As String
    ''' <summary>
    ''' Running sums of the sold lines, split into two buckets by a column comparison and by sign
    ''' (strictly positive versus zero or negative); only obtenerArticulosXML fills them.
    ''' </summary>
    Dim ImportePos8 As Decimal
    Dim ImporteNeg8 As Decimal
    Dim ImportePos12 As Decimal
    Dim ImporteNeg12 As Decimal
    Dim ImporteTotPos As Decimal
    Dim ImporteTotNeg As Decimal
    Dim ImporteTotalFactura As Decimal
    Dim TotalIVAPos As Decimal
    Dim ImporteBaseTotal As Decimal
    Dim TotalImpFijo As Decimal
    Dim ImporteBaseConImpFijo As Decimal
    ''' <summary>
    ''' The same split for the credited lines; only obtenerArticulosAbonoXML fills these.
    ''' </summary>
    Dim ImportePos8Abono As Decimal
    Dim ImporteNeg8Abono As Decimal
    Dim ImportePos12Abono As Decimal
    Dim ImporteNeg12Abono As Decimal
    Dim ImporteTotPosAbono As Decimal
    Dim ImporteTotNegAbono As Decimal
    Dim ImporteTotalAbono As Decimal
    Dim TotalIVANeg As Decimal
    Dim ImporteBaseAbono As Decimal
    Dim TotalImpFijoAbono As Decimal
    Dim ImporteBaseConImpFijoAbono As Decimal
    Dim ImporteTotBase8 As Decimal
    Dim ImporteTotBase12 As Decimal
    Dim ImporteTotNeto12 As Decimal
    Dim impTotBaseNeta As Decimal
    Dim ImportePosTax As Decimal
    Dim ImporteNegTax As Decimal
    Dim ImporteTotalVenta As Decimal
    Dim TotalIVA As Decimal
    Dim ImporteTotalCanjeado As Decimal
    Dim TotalImpFijoVentas As Decimal
    Dim ImporteTotalSinTasa As Decimal
    ''' <summary>
    ''' True whenever the header's SinImpuestos is nonzero. Line prices are then treated as
    ''' tax-included, and ObtenerValorImpuesto extracts the tax from them instead of adding it.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Dim fechaFactura As Date
    Dim fecha_factura_emitida As String = "$DEFAULT"
    Dim serie_numero_factura As String = "$DEFAULT"
    Dim referenciamandato_entrada As String = "$DEFAULT"
    Dim identificativo_entrada As String = ""
    Dim cod_color_recibo As String = "$DEFAULT"
    Dim direccion_empresa As String = "$DEFAULT"
    Dim cif_empresa_compl As String = "$DEFAULT"
    Dim nombre_comercial As String
    Dim Id_Cliente As Integer
    Dim email_cliente As String = "$DEFAULT"
    Dim nombre As String
    ''' <summary>
    ''' Working folder under the startup path; Procesa writes the unsigned, reformatted, signed and
    ''' response XML files here.
    ''' </summary>
    Dim carpetaFicheros As String = Application.StartupPath & "$DEFAULT"
    Dim esBoleta As Boolean = False
    Dim impresora As String
    Dim numCaracteres As Integer
    Dim num_venta As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim numDecimales As Integer = 2
    Dim idTerminal As String
    Dim imprimir As Boolean = False
    Dim nroCopias As Integer = 1
    Dim correoElectronicoReceptorCorrecto As Boolean = False
    ''' <summary>
    ''' -1 means no linked original was found. CrearFactura and CrearTicket overwrite it with the
    ''' rectifying number minus one when that number exceeds 1.
    ''' </summary>
    Dim num_factura_original As Long = -1
    Dim serie_abono_devolucion As String = ""
    Dim numero_abono_devolucion As String = ""
    Dim numero_serie_devolucion As String = ""
    Dim numero_serie As String
    Dim importe_detalle As Decimal
    Dim importe_impFijo As Decimal
    Dim codigo_serie_factura As String
    Dim numero_dispositivo As String
    Dim nombreTablaAbonos As String = "Historial_abonoVenta"
    Dim TipoImpuesto_F As String = "$DEFAULT"
    Dim tipoVenta As String = "$DEFAULT"
    Dim version_programa As String = ""
    Dim esServidorPruebas As Boolean = False
    Dim usuarioSII As String = ""
    ''' <summary>
    ''' Stays -1 unless the header has modifications. Any value above 0 switches the header, line
    ''' and breakdown queries to the modification data for that number.
    ''' </summary>
    Dim _numUltimaModificacion As Long = -1
    Dim pais_factura_SAT As String = "$DEFAULT"
    Dim tipoNif_receptor As String = "$DEFAULT"

    ''' <summary>
    ''' Sets the object up for sending only: it stores the connection, the sale number and the
    ''' credit-note number, prepares the folders and then loads the header. numAbono must be
    ''' assigned before DatosFactura runs, because obtenerUltimaFactura filters on it.
    ''' </summary>
    Sub New(_bd As ConexionNet, _numAbono As String, numero As String, _esboleta As Boolean)

        bd = _bd
        con = bd._conexion
        num_factura = numero
        esBoleta = _esboleta
        numAbono = _numAbono

        ' tipo_programa feeds the license lookup in CrearFactura and CrearTicket.
        tipo_programa = obtenerNombreBD()

        esServidorPruebas = FuncionesComunes.ServidorPruebas(bd)

        ' Both folders are created before any file is written; CreateDirectory does nothing when
        ' the folder already exists.
        If Not IO.File.Exists(Application.StartupPath & "/FacturasPV") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "/FacturasPV")
        End If

        If Not IO.File.Exists(carpetaFicheros) Then
            My.Computer.FileSystem.CreateDirectory(carpetaFicheros)
        End If

        DatosFactura()

    End Sub
    ''' <summary>
    ''' Same setup as the first constructor, plus the printer settings that ImprimirTBai uses.
    ''' numVenta is converted to text for num_factura. With the defaults, one copy is printed and
    ''' the document is treated as an invoice.
    ''' </summary>
    Sub New(_bd As ConexionNet, _numAbono As String, _impresora As String, _numCaracteres As Integer,
        numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String,
        _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False,
        Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)

        bd = _bd
        con = bd._conexion
        num_factura = numVenta
        esBoleta = boleta
        impresora = _impresora
        numCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimales = _numDecimales
        idTerminal = _iderminal
        nroCopias = _nroCopias
        numAbono = _numAbono
        imprimir = _imprimir

        tipo_programa = obtenerNombreBD()

        esServidorPruebas = FuncionesComunes.ServidorPruebas(bd)

        If Not IO.File.Exists(Application.StartupPath & "/FacturasPV") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "/FacturasPV")
        End If

        If Not IO.File.Exists(carpetaFicheros) Then
            My.Computer.FileSystem.CreateDirectory(carpetaFicheros)
        End If

        ' Runs last so that every field it reads, including numAbono and esBoleta, is already set.
        DatosFactura()

    End Sub
    ''' <summary>
    ''' Derives the program name from the connection: the data source file name up to its first dot,
    ''' so "Tienda.v2.mdb" gives "TIENDA". When the connection string mentions firebird or
    ''' cabecerafactura_sql, in any letter case, the database name is used instead. The result is
    ''' always upper-cased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim tipoPrograma As String = ""
        tipoPrograma = Split(IO.Path.GetFileName(con.DataSource), ".")(0)
        If LCase(con.ConnectionString).Contains("firebird") Or LCase(con.ConnectionString).Contains("cabecerafactura_sql") Then

            tipoPrograma = con.Database
        End If
        Return UCase(tipoPrograma)
    End Function
    ''' <summary>
    ''' Loads the credit-note header, its device and series codes and, when present, the linked
    ''' original's series and number. Every later step reads the fields set here, so it must run
    ''' before Enviar.
    ''' </summary>
    Sub DatosFactura()
        'Recuperamos los datos de la factura

        Dim tablaPrincipal As String = "Historial_abonoVenta"

        ' Ticket credit-note headers live in their own table, so the header is read from there
        ' when esBoleta is set.
        If esBoleta Then
            tablaPrincipal = "Historial_Abonotpv"
        End If

        Dim impFijoAnyadido As Double = 0
        Dim _sql = "Select * from [" & tablaPrincipal & "] where numAbono = " & num_factura

        'Ahora voy a comprobar si ha habido alguna modificacion en la Factura ( facturasRectificaivas)
        ' En caso de haber modificacion debemos coger los datos de la factura de la tabla correspondiente
        _numUltimaModificacion = FuncionesModificacionFacturas.ObtenerNumUltimaModificacion_F(bd, num_factura, esBoleta)
        ' When a modification exists, the header comes from the row of the latest modification
        ' instead of the base header row.
        If _numUltimaModificacion > 0 Then
            _sql = "$DEFAULT" & num_factura & " and numModificacion = " & _numUltimaModificacion

        End If
        Dim _reader = bd.ConsultaBD_DataTableReader(_sql)

        ' Only the first row is used. With no row the fields keep their defaults, and the later
        ' steps work with zero amounts and client 0.
        If _reader.Read Then
            fechaFactura = IIf(IsDBNull(_reader.Item("fecha")), Date.Now, _reader.Item("fecha"))
            Id_Cliente = IIf(IsDBNull(_reader.Item("idcliente")), 0, _reader.Item("idcliente"))
            ' Any nonzero SinImpuestos value makes the lines count as tax-included.
            ImpuestoIncluido = IIf(_reader.Item("SinImpuestos") = 0, False, True)

            ' importe_detalle ends up net of the fixed fee: importe 12.50 with impImpFijo 0.50
            ' gives 12.00. Both values default to 0 when null.
            importe_detalle = IIf(IsDBNull(_reader.Item("importe")), 0, _reader.Item("importe"))

            importe_impFijo = IIf(IsDBNull(_reader.Item("impImpFijo")), 0, _reader.Item("impImpFijo"))
            importe_detalle = importe_detalle - importe_impFijo
            tipoVenta = IIf(IsDBNull(_reader.Item("tipoventa")), "$DEFAULT", _reader.Item("tipoventa"))
        End If
        _reader.Close()

        'codigo dispositivo
        _sql = "$DEFAULT" & num_factura & " and idEstado = " & IIf(esBoleta = False, 1, 2)
        ' The device number and the invoice series come from the row for this number with state 1
        ' for invoices or 2 for tickets. Both stay Nothing if no row matches.
        _reader = bd.ConsultaBD_DataTableReader(_sql)
        If _reader.Read Then
            numero_dispositivo = IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT"))
            codigo_serie_factura = IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT"))
        End If
        _reader.Close()

        ' The linked original is looked up by credit-note number with state 3 (invoice) or 4
        ' (ticket); only a positive ID triggers the second lookup.
        num_factura_original = obtenerUltimaFactura()
        If num_factura_original > 0 Then

            ' Reads the return series, the credit-note series and the credit-note number for that
            ' ID with the same state 3 or 4; each becomes "" when null.
            _sql = "$DEFAULT" & num_factura_original & " and idEstado = " & IIf(esBoleta = False, 3, 4)

            _reader = bd.ConsultaBD_DataTableReader(_sql)
            If _reader.Read Then
                numero_serie_devolucion = IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT"))
                serie_abono_devolucion = IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT"))
                numero_abono_devolucion = IIf(IsDBNull(_reader.Item("numAbono")), "", _reader.Item("numAbono"))
            End If

            _reader.Close()
        End If

    End Sub
    ''' <summary>
    ''' Returns the ID of the first row for this credit note with state 3 (invoice) or 4 (ticket),
    ''' or -1 when there is no row or the ID is null.
    ''' </summary>
    Function obtenerUltimaFactura() As Long
        Dim _res As Long = -1

        Dim _reader = bd.ConsultaBD_DataTableReader("$DEFAULT" & numAbono & " and idEstado = " & IIf(esBoleta = False, 3, 4))

        If _reader.Read Then
            _res = IIf(IsDBNull(_reader.Item("ID")), -1, _reader.Item("ID"))
        End If
        _reader.Close()

        Return _res
    End Function
    ''' <summary>
    ''' Reads the highest num_factura in facturasClientes and returns it minus one, so 57 gives 56.
    ''' An empty table leaves the starting 1, which gives 0. The local num_factura hides the field
    ''' of the same name.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long

        Dim num_factura As Long = 1

        Dim cad_tabla As String = "facturasClientes"

        Dim _readerFact = bd.ConsultaBD_DataTableReader("Select top 1 num_factura From " & cad_tabla & " ORDER BY num_factura DESC")
        If _readerFact.Read Then
            num_factura = _readerFact.Item("num_factura")
        Else

        End If

        _readerFact.Close()

        num_factura = num_factura - 1

        Return num_factura
    End Function
    ''' <summary>
    ''' Single entry point for sending; the choice rests only on the esBoleta value fixed by the
    ''' constructor.
    ''' </summary>
    Public Sub Enviar()
        If Not esBoleta Then CrearFactura() Else CrearTicket()
    End Sub
    ''' <summary>
    ''' Total of the fixed fees on this sale. It adds the absolute value of every impFijo importe,
    ''' so rows of -0.30 and 0.20 give 0.50, and no rows give 0. The Boolean is concatenated into
    ''' the SQL as the text True or False.
    ''' </summary>
    Private Function CalcularImporteTasa(Optional ByVal bolean_esBoleta As Boolean = False) As Double
        Dim _importeImpFijo As Double = 0
        Dim _clave_impfijo As String = "impFijo"
        Dim _ConsultaCF = "Select * from [" & _clave_impfijo & "] where id_Ventas= " & num_factura & " and EsBoleta=" & bolean_esBoleta
        Dim _reader2 = bd.ConsultaBD_DataTableReader(_ConsultaCF)

        While _reader2.Read

            _importeImpFijo += Math.Abs(_reader2.Item("importe"))

        End While

        _reader2.Close()

        Return _importeImpFijo

    End Function

    ''' <summary>
    ''' Call order matters. cargarDatosEmisor sets id_xml_Factura, cadCanjeado, clave_impuesto and
    ''' usuarioSII, which are used below and in Procesa. obtenerArticulosXML fills the sale sums and
    ''' ImporteTotalFactura, and obtenerArticulosAbonoXML fills the credited sums. The DataSet
    ''' returned by obtenerArticulosXML is not passed on, but its sums are.
    ''' </summary>
    Sub CrearFactura()
        Dim emisor = cargarDatosEmisor()
        Dim destinatario = cargarDatosReceptor()
        Dim ArticulosXML = obtenerArticulosXML()
        Dim ImpuestosDesglose = cargarDatosImpuestosPorDesglose()
        Dim ArticulosAbonoXML = obtenerArticulosAbonoXML()
        Dim ImpuestosTasa = cargarDatosImpuestosTasa()
        Dim ImpuestosFinales = restarDesgloseImpuestos(ImpuestosDesglose, ImpuestosTasa)

        ' Combines the buckets: positive sums of 10.00 and 22.40 with a negative sum of -5.00 give
        ' ImporteTotalVenta 27.40.
        ImportePosTax = ImportePos8 + ImportePos12
        ImporteNegTax = ImporteNeg12 + ImporteNeg8

        ImporteTotalVenta = ImportePosTax + ImporteNegTax
        ' TotalIVAPos comes from the sale lines and TotalIVANeg from the credited lines, each
        ' summed from importeIvaDto as stored.
        TotalIVA = TotalIVAPos + TotalIVANeg

        ' ImporteTotalCanjeado keeps the total from before the fee deduction below.
        ImporteTotalCanjeado = ImporteTotalVenta

        TotalImpFijoVentas = TotalImpFijo + TotalImpFijoAbono

        ' Fixed fees are removed from both totals: ImporteTotalFactura 20.00 with fees of 0.50
        ' gives ImporteTotalSinTasa 19.50, and ImporteTotalVenta drops by the same 0.50.
        Dim cambioTotal = CalcularImporteTasa(False)
        ImporteTotalSinTasa = ImporteTotalFactura - cambioTotal

        ImporteTotalVenta = ImporteTotalVenta - cambioTotal

        ' This text becomes the huella column, is passed to ObtenerWebQr and goes into the XML, so
        ' changing its wording changes all three.
        fecha_factura_emitida = "Fecha y hora de creación de la factura: " & Date.Now.ToString("dd-MM-yyyy HH:mm") & "$DEFAULT"

        ' cadCanjeado comes from the issuer row; when it is not empty, it is appended as a state
        ' suffix.
        If cadCanjeado.Length > 0 Then
            fecha_factura_emitida = fecha_factura_emitida & ".        Estado: " & cadCanjeado
        End If

        fecha_factura_emitida += "."

        ' The rectifying number replaces numFactura. When that number is above 1, the linked
        ' original becomes the number minus one, so 5 gives 4.
        numFactura = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(bd, num_factura, False)
        If numFactura > 1 Then num_factura_original = numFactura - 1

        Dim usuarioApp As String = ""
        Dim claveApp As String = ""
        Dim idApp As String = ""
        ' The three credentials start empty and are passed, together with tipo_programa, the
        ' server flag and usuarioSII, to the license lookup.
        FuncionesComunes.ObtenerLicenciaPrograma(tipo_programa, claveApp, usuarioApp, idApp, esServidorPruebas, usuarioSII)
        version_programa = FuncionesComunes.ObtenerVersion(bd, tipoVenta)

        ' Only the test user on the test server gets the alternate credentials and version. Every
        ' other combination keeps the values from the calls above.
        If usuarioSII.Length > 0 Then
            If usuarioSII = "Usuario - Prueba" Then
                If esServidorPruebas Then
                    usuarioApp = "$DEFAULT"
                    idApp = "$DEFAULT"
                    claveApp = "$DEFAULT"
                    version_programa = "$DEFAULT"
                End If
            End If
        End If

        ' The argument order must match the AbonoElectronicoPV constructor. Only the
        ' credited-lines DataSet and the merged breakdown are passed, together with the sale sums
        ' and the fee-adjusted ImporteTotalVenta.
        Dim abonoElectronico As New AbonoElectronicoPV(numFactura, codigo_impuesto, emisor, destinatario, referenciamandato_entrada, identificativo_entrada, serie_numero_factura,
                                                       ArticulosAbonoXML, ImpuestosFinales, fecha_factura_emitida, ImportePos8, ImporteNeg8, ImportePos12, ImporteNeg12,
                                                       ImporteTotPos, ImporteTotNeg, ImporteTotalVenta, TotalIVAPos, ImporteBaseTotal, TotalImpFijo, ImporteBaseConImpFijo,
                                                       usuarioApp, claveApp, correoElectronicoReceptorCorrecto, num_factura_original, numero_serie_devolucion, serie_abono_devolucion,
                                                       numero_abono_devolucion, num_factura, importe_detalle, importe_impFijo, codigo_serie_factura, numero_dispositivo,
                                                       version_programa, idApp, pais_factura_SAT, tipoNif_receptor)

        Dim xmlFactura = abonoElectronico.CreaXMLFacturaElectronica()
        ' Procesa runs only when the file named by id_xml_Factura exists under the startup path.
        ' Otherwise two database writes run, the user is told to wait between clicks, and nothing
        ' is signed or sent.
        Dim ficheroRepetido As String = Application.StartupPath & "$DEFAULT" & id_xml_Factura

        If IO.File.Exists(ficheroRepetido) Then
            Procesa(xmlFactura)
        Else
            bd.GrabacionBD("$DEFAULT")
            bd.GrabacionBD("$DEFAULT")
            MsgBox("No puedes hacer más de 1 clic cada 5 segundos espera unos segundos y vuelve a hacer clic")
        End If
    End Sub
    ''' <summary>
    ''' Same sequence as CrearFactura, for tickets, with two differences. Fees are summed with
    ''' EsBoleta True, and everything runs inside a Try, so any exception, including one from
    ''' Procesa, is shown in a message box and not rethrown.
    ''' </summary>
    Sub CrearTicket()

        Try

            Dim emisor = cargarDatosEmisor()
            Dim destinatario = cargarDatosReceptor()
            Dim ArticulosXML = obtenerArticulosXML()
            Dim ImpuestosDesglose = cargarDatosImpuestosPorDesglose()
            Dim ArticulosAbonoXML = obtenerArticulosAbonoXML()
            Dim ImpuestosTasa = cargarDatosImpuestosTasa()
            Dim ImpuestosFinales = restarDesgloseImpuestos(ImpuestosDesglose, ImpuestosTasa)

            fecha_factura_emitida = "Fecha y hora de creación de la factura: " & Date.Now.ToString("dd-MM-yyyy HH:mm") & "$DEFAULT"

            If cadCanjeado.Length > 0 Then
                fecha_factura_emitida = fecha_factura_emitida & ".        Estado: " & cadCanjeado
            End If

            fecha_factura_emitida += "."
            ' Temporary value; ObtenerNumAbonoRectificativo replaces it further down, before the
            ' XML is built.
            numFactura = numAbono

            ImportePosTax = ImportePos8 + ImportePos12
            ImporteNegTax = ImporteNeg12 + ImporteNeg8

            ImporteTotalVenta = ImportePosTax + ImporteNegTax
            TotalIVA = TotalIVAPos + TotalIVANeg

            ImporteTotalCanjeado = ImporteTotalVenta

            TotalImpFijoVentas = TotalImpFijo + TotalImpFijoAbono

            ' Ticket fees are read with the flag True, so they come from the impFijo rows marked
            ' as tickets.
            Dim cambioTotal = CalcularImporteTasa(True)
            ImporteTotalSinTasa = ImporteTotalFactura - cambioTotal

            ImporteTotalVenta = ImporteTotalVenta - cambioTotal

            ' Passes True to the rectifying-number lookup, where the invoice path passes False.
            numFactura = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(bd, num_factura, True)
            If numFactura > 1 Then num_factura_original = numFactura - 1

            Dim usuarioApp As String = ""
            Dim claveApp As String = ""
            Dim idApp As String = ""
            FuncionesComunes.ObtenerLicenciaPrograma(tipo_programa, claveApp, usuarioApp, idApp, esServidorPruebas, usuarioSII)
            version_programa = FuncionesComunes.ObtenerVersion(bd, tipoVenta)

            If usuarioSII.Length > 0 Then
                If usuarioSII = "Usuario - Prueba" Then
                    If esServidorPruebas Then
                        usuarioApp = "$DEFAULT"
                        idApp = "$DEFAULT"
                        claveApp = "$DEFAULT"
                        version_programa = "$DEFAULT"
                    End If
                End If
            End If

            Dim abonoElectronico As New AbonoElectronicoPV(numFactura, codigo_impuesto, emisor, destinatario, referenciamandato_entrada, identificativo_entrada, serie_numero_factura,
                                                           ArticulosAbonoXML, ImpuestosFinales, fecha_factura_emitida, ImportePos8, ImporteNeg8, ImportePos12, ImporteNeg12,
                                                           ImporteTotPos, ImporteTotNeg, ImporteTotalVenta, TotalIVAPos, ImporteBaseTotal, TotalImpFijo, ImporteBaseConImpFijo,
                                                           usuarioApp, claveApp, correoElectronicoReceptorCorrecto, num_factura_original, numero_serie_devolucion, serie_abono_devolucion,
                                                           numero_abono_devolucion, num_factura, importe_detalle, importe_impFijo, codigo_serie_factura, numero_dispositivo,
                                                           version_programa, idApp, pais_factura_SAT, tipoNif_receptor)

            Dim xmlFactura = abonoElectronico.CreaXMLFacturaElectronica()
            Dim ficheroRepetido As String = Application.StartupPath & "$DEFAULT" & id_xml_Factura

            If IO.File.Exists(ficheroRepetido) Then
                Procesa(xmlFactura)
            Else
                bd.GrabacionBD("$DEFAULT")
                bd.GrabacionBD("$DEFAULT")
                MsgBox("No puedes hacer más de 1 clic cada 5 segundos espera unos segundos y vuelve a hacer clic")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Prints nroCopias copies, each with a new Imprimir_F, so a count of 0 or less prints nothing.
    ''' The four trailing False flags are passed as they stand.
    ''' </summary>
    Public Sub ImprimirTBai()
        For index = 1 To nroCopias

            Dim impresion As Imprimir_F = New Imprimir_F(bd, numDecimales)

            impresion.ImprimirTicketBai(impresora, numCaracteres, num_factura, entrega, cambio, secuenciaCorte, puerto, False, False, False, False)
        Next
    End Sub
    ''' <summary>
    ''' Saves, reformats and signs the XML, and builds the chain string from the signature. It then
    ''' writes the QR link, chain, huella, dates and CSV code to the credit-note row, and sends the
    ''' document unless the SII user is "Usuario - Prueba". cargarDatosEmisor must have run first,
    ''' because this method reads id_xml_Factura, clave_impuesto, cif_empresa_compl and usuarioSII.
    ''' </summary>
    Sub Procesa(xmlFactura As Xml.XmlDocument)

        Dim pathEnvioFactura As String = carpetaFicheros & "$DEFAULT"
        ' File name stem: the credit-note number followed by AbonoF, with an extra suffix for
        ' tickets.
        Dim nomRectificar As String = numFactura & "AbonoF"

        If esBoleta Then
            nomRectificar += "$DEFAULT"
        End If
        xmlFactura.Save(pathEnvioFactura & nomRectificar & "$DEFAULT")
        'Formateamos el XML para que al firmarlo y enviarlo no tenga ningún error.
        Dim xmlTextWriter As Xml.XmlTextWriter =
        New Xml.XmlTextWriter(pathEnvioFactura & nomRectificar & "$DEFAULT",
                              New System.Text.UTF8Encoding(False))
        ' The document is written a second time through an XmlTextWriter with UTF8Encoding(False),
        ' which emits no byte order mark. The writer is closed before signing, so the file is
        ' complete on disk.
        xmlFactura.WriteTo(xmlTextWriter)
        xmlTextWriter.Close()
        xmlFactura = Nothing

        ' File under the startup path named by id_xml_Factura; it goes to both FirmaXML_Xades and
        ' EnvioDatosWR, each time together with clave_impuesto.
        Dim pathfirma As String = Application.StartupPath & "$DEFAULT" & id_xml_Factura

        Dim firmaXmlXades As FirmaPV = New FirmaPV
        ' FirmaXML_Xades receives the stem without a suffix, and the signed result is read back
        ' from disk right after.
        firmaXmlXades.FirmaXML_Xades(pathEnvioFactura & nomRectificar, pathfirma, False, clave_impuesto, usuarioSII)
        'XML FIRMADO !

        Dim FacturaFirmada As Xml.XmlDocument = New Xml.XmlDocument
        ' The signed file must contain a SignatureValue element. If it does not, indexing the
        ' empty list yields Nothing and reading InnerText throws.
        FacturaFirmada.Load(pathEnvioFactura & nomRectificar & "$DEFAULT")
        Dim cf As String = FacturaFirmada.GetElementsByTagName("SignatureValue")(0).InnerText

        ' The chain string is TBAI-, the company CIF, today's date as yyyy-MM-dd and the first 13
        ' characters of the signature value, ending in a dash; CIF B12345678 gives
        ' "TBAI-B12345678-<date>-ABCDEFGHIJKLM-". The signature value needs at least 13
        ' characters, or Substring throws.
        Dim DatosFactura As String = "TBAI-" & cif_empresa_compl & "-" & Date.Now.ToString("yyyy-MM-dd") & "-" & cf.Substring(0, 13) & "-"

        ' The QR link is built from the chain string before the CRC8 is appended below, together
        ' with the huella text, the sale number and ImporteTotalFactura.
        Dim web_QR = FuncionesComunes.ObtenerWebQr(DatosFactura, fecha_factura_emitida, num_factura, ImporteTotalFactura, usuarioSII, esServidorPruebas)
        ' True means the send block below runs. Only "Usuario - Prueba" turns it off; "Equipo -
        ' Demo", any other name and an empty usuarioSII all keep it on.
        Dim isTestSII = True
        Dim ComprobacionQRmsg As String
        Dim condicionTickect As String
        Dim qr_y_huella As String
        Dim condicionUpdate As String

        If usuarioSII.Length > 0 Then

            Select Case usuarioSII
                Case "Equipo - Demo"
                Case "Usuario - Prueba"
                    isTestSII = False
            End Select

        End If

        ' The CRC8 of the chain string is appended to it, so the stored cadenaFirma is the chain
        ' followed by its checksum.
        ComprobacionQRmsg = ComprobacionQR.CRC8.calculate(DatosFactura)

        DatosFactura = DatosFactura & ComprobacionQRmsg

        ' Every update in this method targets the row with this NumAbono and EsBoleta 0 for
        ' invoices or 1 for tickets; the table written is Historial_Abonoventa in both cases.
        condicionTickect = "WHERE NumAbono= " & numAbono & " And EsBoleta= 0"

        If esBoleta Then condicionTickect = "WHERE NumAbono= " & numAbono & " And EsBoleta = 1 "

        ' Single quotes are doubled so the URL stays a valid SQL literal; the chain, huella and
        ' state text get the same treatment below.
        bd.GrabacionBD("Update Historial_Abonoventa SET urlQr = '" & web_QR.Replace("'", "''") & "'  " & condicionTickect)

        qr_y_huella = "UPDATE  [Historial_abonoVenta] SET  [cadenaFirma] = '" & DatosFactura.Replace("'", "''") & "'"
        qr_y_huella = qr_y_huella & ", [huella]= '" & fecha_factura_emitida.Replace("'", "''") & "'"
        ' Both dates are written as text in the dd-MM-yyyy HH:mm:ss format, using the current
        ' time.
        qr_y_huella = qr_y_huella & ", [fechahoraenviofacturaelectronica] = '" & Date.Now.ToString("dd-MM-yyyy HH:mm:ss") & "'"
        ' The CSV code is the first 100 characters of the signature value. A shorter value makes
        ' Substring throw before any of these columns is written.
        qr_y_huella = qr_y_huella & ", [codigoCSV] = '" & cf.Substring(0, 100) & "'"
        qr_y_huella = qr_y_huella & ", [fechaloteenviofactelectr] ='" & Date.Now.ToString("dd-MM-yyyy HH:mm:ss") & "'"

        condicionUpdate = "WHERE NumAbono= " & numAbono & " And EsBoleta= 0"
        If esBoleta Then condicionUpdate = "WHERE NumAbono= " & numAbono & " And EsBoleta = 1 "

        ' Update_BD_Local receives the full SET clause built above and the WHERE clause as a
        ' separate argument.
        bd.Update_BD_Local("Historial_abonoVenta", qr_y_huella, "", False, condicionUpdate, False, "", "", "", -1)

        If isTestSII Then

            Dim xmlRecepcionPV As New RecepcionPV
            xmlRecepcionPV.comprobanteXml = FacturaFirmada.OuterXml
            FacturaFirmada = Nothing

            Dim respuestaHacienda As String = ""
            Dim servicioPV = New ComunicacionPV()

            ' EnvioDatosWR sends the signed XML wrapped in RecepcionPV; its results are read
            ' afterwards from jsonEnvio, jsonRespuesta and xmlRespuesta.
            servicioPV.EnvioDatosWR(pathfirma, clave_impuesto, xmlRecepcionPV, esServidorPruebas, usuarioSII)
            Dim json_Envio As String = ""
            json_Envio = servicioPV.jsonEnvio
            Dim json_Respuesta As String = ""
            json_Respuesta = servicioPV.jsonRespuesta
            ' With an XML response, the response is saved next to the sent file with the
            ' _EnvioAEAT.xml suffix and its state is stored. Without one, only the two writes in
            ' the Else branch run and no state is recorded.
            If Not IsNothing(servicioPV.xmlRespuesta) Then

                '  Se graba el fichero y su respuesta
                servicioPV.xmlRespuesta.Save(pathEnvioFactura & nomRectificar & "_EnvioAEAT.xml")
                ' The response must contain Clave and Estado elements; if either is missing,
                ' reading InnerText throws.
                Dim num_csv = servicioPV.xmlRespuesta.GetElementsByTagName("Clave")(0).InnerText

                Dim estado = servicioPV.xmlRespuesta.GetElementsByTagName("Estado")(0).InnerText
                Dim estado_sin_unescape = estado
                Dim update_estado As String = ""

                update_estado = "$DEFAULT"
                update_estado += "$DEFAULT"
                ' The raw Estado text goes into estado_envio_factura with its quotes doubled.
                update_estado = update_estado & "[estado_envio_factura] = '" & estado_sin_unescape.Replace("'", "''") & "'"

                Dim condicionEstado As String = "WHERE NumAbono= " & numAbono & " And EsBoleta= 0"

                If esBoleta Then condicionEstado = "WHERE NumAbono= " & numAbono & " And EsBoleta = 1 "

                bd.Update_BD_Local("Historial_abonoVenta", update_estado, "", False, condicionEstado, False, "", "", "", -1)

                bd.GrabacionBD("$DEFAULT")

                bd.GrabacionBD("$DEFAULT")

                ' A state containing "Incorrecto" triggers the error path. The DatosErroneos text
                ' is read, the response file is copied (overwriting any existing copy) into a
                ' separate folder under the startup path, and the state column is rewritten as
                ' "state , error".
                If estado.Contains("Incorrecto") Then

                    Dim xmlError As String = servicioPV.xmlRespuesta.GetElementsByTagName("DatosErroneos")(0).InnerText

                    If Not IO.Directory.Exists(Application.StartupPath & "$DEFAULT") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "$DEFAULT")
                    'Copia del documento
                    My.Computer.FileSystem.CopyFile(pathEnvioFactura & nomRectificar & "_EnvioAEAT.xml", Application.StartupPath & "$DEFAULT" & nomRectificar & "_EnvioAEAT.xml", True)

                    update_estado = "[estado_envio_factura] = '" & estado_sin_unescape.Replace("'", "''") & " , " & xmlError.Replace("'", "''") & "'"
                    bd.Update_BD_Local("Historial_abonoVenta", update_estado, "", False, condicionEstado, False, "", "", "", -1)

                End If
            Else
                bd.GrabacionBD("$DEFAULT")
                bd.GrabacionBD("$DEFAULT")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fetches an access token using cert_thumbPrint and clave_thumbPrint, which hold their initial
    ''' values until cargarDatosEmisor loads them. On failure the message is shown and the exception
    ''' is rethrown to the caller.
    ''' </summary>
    Function getToken() As String
        Try
            Dim Tokenhacienda As New TokenHaciendaPV
            Tokenhacienda.GetTokenHacienda(cert_thumbPrint, clave_thumbPrint)

            'obtenemos Token Hacienda
            Return Tokenhacienda.accessToken

        Catch ex As Exception

            MsgBox(ex.Message)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads the first issuer row and builds EmisorPV from ten columns. It also sets the fields
    ''' later used for signing, the QR and sending. With no row it returns Nothing and those fields
    ''' keep their initial values.
    ''' </summary>
    Private Function cargarDatosEmisor() As EmisorPV
        Dim emisor_pv As EmisorPV = Nothing

        Dim sql As String = "$DEFAULT"

        Dim _reader As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        If _reader.Read Then
            emisor_pv = New EmisorPV(IIf(IsDBNull(_reader.Item("DniNif_Cliente")), "", _reader.Item("DniNif_Cliente")),
                                     IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT")),
                                     IIf(IsDBNull(_reader.Item("cif")), "", _reader.Item("cif")),
                                     IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT")),
                                     IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT")),
                                     IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT")),
                                     IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT")),
                                     IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT")),
                                     IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT")),
                                     IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT")))

            ' cif_empresa_compl is the same cif column passed to EmisorPV, and it goes into the
            ' chain string in Procesa.
            direccion_empresa = IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT"))
            cif_empresa_compl = IIf(IsDBNull(_reader.Item("cif")), "", _reader.Item("cif"))
            nombre_comercial = IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT"))
            cert_thumbPrint = IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT"))
            clave_thumbPrint = IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT"))
            id_xml_Factura = IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT"))
            clave_impuesto = IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT"))
            cadCanjeado = IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT"))
            usuarioSII = IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT"))
            ' Both values have a default when null. The two checks below then reduce
            ' tipoNif_receptor to one of two codes, and the country check has the last word.
            pais_factura_SAT = IIf(IsDBNull(_reader.Item("$DEFAULT")), "$DEFAULT", _reader.Item("$DEFAULT"))
            tipoNif_receptor = IIf(IsDBNull(_reader.Item("$DEFAULT")), "$DEFAULT", _reader.Item("$DEFAULT"))

            If tipoNif_receptor = "$DEFAULT" Then
                tipoNif_receptor = "$DEFAULT"
            Else
                tipoNif_receptor = "$DEFAULT"
            End If

            If pais_factura_SAT = "$DEFAULT" Or pais_factura_SAT = "$DEFAULT" Then tipoNif_receptor = "$DEFAULT"

        End If
        _reader.Close()

        Return emisor_pv
    End Function

    ''' <summary>
    ''' Loads the recipient by Id_Cliente. correoElectronicoReceptorCorrecto is True only when a row
    ''' exists and its email is not empty; otherwise it is False and fixed defaults fill the missing
    ''' parts.
    ''' </summary>
    Private Function cargarDatosReceptor() As ReceptorPV

        Dim receptor_pv As ReceptorPV = Nothing

        Dim sql As String = "$DEFAULT" & Id_Cliente

        Dim _reader As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        If _reader.Read Then

            email_cliente = IIf(IsDBNull(_reader.Item("email_cliente")), "", _reader.Item("email_cliente"))
            nombre = "$DEFAULT"
            correoElectronicoReceptorCorrecto = True

            ' An empty email is replaced by a default value and marked as not correct, so the flag
            ' passed to AbonoElectronicoPV reflects the stored email, not the substitute.
            If email_cliente.Length < 1 Then
                email_cliente = "$DEFAULT"
                correoElectronicoReceptorCorrecto = False
            End If

            ' The NIF is trimmed before use, and null becomes "".
            Dim nif As String = IIf(IsDBNull(_reader.Item("DniNif_Cliente")), "", _reader.Item("DniNif_Cliente"))

            receptor_pv = New ReceptorPV(nif.Trim, nombre, email_cliente, "$DEFAULT",
                                         IIf(IsDBNull(_reader.Item("$DEFAULT")), "$DEFAULT", _reader.Item("$DEFAULT")),
                                         IIf(IsDBNull(_reader.Item("$DEFAULT")), "$DEFAULT", _reader.Item("$DEFAULT")),
                                         IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT")),
                                         IIf(IsDBNull(_reader.Item("$DEFAULT")), "", _reader.Item("$DEFAULT")), False, "")

        Else
            correoElectronicoReceptorCorrecto = False
            ' With no client row, every recipient field gets a fixed default.
            receptor_pv = New ReceptorPV("$DEFAULT", "$DEFAULT", "$DEFAULT", "$DEFAULT", "$DEFAULT", "$DEFAULT", "", "", False, "")
        End If

        Return receptor_pv
    End Function

    ''' <summary>
    ''' Builds the Articulo_Detalle table from the sold lines. As a side effect it adds each line
    ''' into the sale sums and tax totals used by CrearFactura and CrearTicket. Rows come from
    ''' factura or boleta by id_Ventas, or from the modification data when _numUltimaModificacion is
    ''' above 0.
    ''' </summary>
    Private Function obtenerArticulosXML() As DataSet

        Dim _todosArts As String = "factura"

        If esBoleta Then
            _todosArts = "boleta"
        End If

        Dim db As New DataSet
        Dim dt As DataTable = db.Tables.Add("Articulo_Detalle")

        dt.Columns.Add("NumeroLinea")
        dt.Columns.Add("TipoProducto")
        dt.Columns.Add("IGI")
        dt.Columns.Add("Cantidad")
        dt.Columns.Add("TipoIGI")
        dt.Columns.Add("NombreProducto")
        dt.Columns.Add("PrecioUnitario")
        dt.Columns.Add("BaseImponible")
        dt.Columns.Add("CuotaIgi")
        dt.Columns.Add("Descuento")
        dt.Columns.Add("ImporteBruto")
        dt.Columns.Add("TipoImpositivo")
        dt.Columns.Add("UnidadMedida")
        dt.Columns.Add("$DEFAULT")
        dt.Columns.Add("$DEFAULT2")
        dt.Columns.Add("IGIItem")

        Dim fila As Integer = 1
        Dim consultaRegistrosAnyadir As String

        consultaRegistrosAnyadir = "Select * from [" & _todosArts & "] where id_Ventas= " & num_factura

        If _numUltimaModificacion > 0 Then

            consultaRegistrosAnyadir = "$DEFAULT" & _numUltimaModificacion

        End If
        Dim _readerRegAnyadir As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(consultaRegistrosAnyadir)

        While _readerRegAnyadir.Read

            ' Tax portions of the unit price and of the discounted tax amount, both treated as
            ' tax-included; importe 11.20 at tipo_iva 12 gives 11.20 - 11.20/1.12 = 1.20.
            Dim _tipoIva As Double = ObtenerValorImpuesto(True, _readerRegAnyadir.Item("importe"), _readerRegAnyadir.Item("tipo_iva"))
            Dim _tipoIvaConDescuento As Double = ObtenerValorImpuesto(True, _readerRegAnyadir.Item("importeIvaDto"), _readerRegAnyadir.Item("tipo_iva"))
            Dim descripcion As String = IIf(IsDBNull(_readerRegAnyadir.Item("producto")), "-", _readerRegAnyadir.Item("producto"))

            ' Product names are cut to 250 characters, and null becomes "-".
            If descripcion.Length > 250 Then descripcion = descripcion.Substring(0, 250)

            Dim dr As DataRow = dt.NewRow()

            dr("NumeroLinea") = fila
            ' tipo_iva is converted to Long for the product-type lookup, so a rate of 12 looks up
            ' code 12.
            dr("TipoProducto") = ObtenerTipoProducto(_readerRegAnyadir.Item("tipo_iva"))
            dr("IGI") = _readerRegAnyadir.Item("tipo_iva")
            ' FormatNumber returns text with 8 decimals in the current culture, group separators
            ' included; 1234.5 becomes "1,234.50000000" under an English culture.
            dr("Cantidad") = FormatNumber(_readerRegAnyadir.Item("Cantidad"), 8)
            dr("TipoIGI") = "0%"
            dr("NombreProducto") = descripcion
            ' When tax is included, the unit price drops the tax portion (11.20 becomes 10.00),
            ' while BaseImponible stays gross: importe times Cantidad minus Descuento, so 11.20 x
            ' 2 - 0 = 22.40. Otherwise the price is kept and the fixed fee is added to the base.
            If ImpuestoIncluido Then
                dr("PrecioUnitario") = FormatNumber(_readerRegAnyadir.Item("importe") - _tipoIva, 8)
                dr("BaseImponible") = FormatNumber(((_readerRegAnyadir.Item("importe") * _readerRegAnyadir.Item("Cantidad")) - _readerRegAnyadir.Item("Descuento")), 8)
                dr("CuotaIgi") = FormatNumber(_readerRegAnyadir.Item("importeIvaDto") - _tipoIvaConDescuento, 8)
            Else
                dr("PrecioUnitario") = FormatNumber(_readerRegAnyadir.Item("importe"), 8)
                dr("BaseImponible") = FormatNumber(((_readerRegAnyadir.Item("importe") * _readerRegAnyadir.Item("Cantidad")) - _readerRegAnyadir.Item("Descuento") + _readerRegAnyadir.Item("impImpFijo")), 8)
                dr("CuotaIgi") = FormatNumber(_readerRegAnyadir.Item("importeIvaDto"), 8)
            End If

            ' Descuento is always written as "0%"; the line's discount is already subtracted from
            ' BaseImponible and ImporteBruto.
            dr("Descuento") = "0%"
            ' ImporteBruto is stored unformatted and never includes the fixed fee.
            dr("ImporteBruto") = _readerRegAnyadir.Item("importe") * _readerRegAnyadir.Item("Cantidad") - _readerRegAnyadir.Item("Descuento")
            dr("TipoImpositivo") = 2
            dr("UnidadMedida") = _readerRegAnyadir.Item("tipo_iva")
            dr("$DEFAULT") = FormatNumber(_readerRegAnyadir.Item("impImpFijo"), 2)
            ' Gross line amount before the discount, with the fixed fee added only when prices
            ' exclude tax.
            dr("$DEFAULT2") = IIf(ImpuestoIncluido, _readerRegAnyadir.Item("importe") * _readerRegAnyadir.Item("Cantidad"), _readerRegAnyadir.Item("importe") * _readerRegAnyadir.Item("Cantidad") + _readerRegAnyadir.Item("impImpFijo"))

            ' Each line goes into one of four sums. A column comparison picks the bucket, and a
            ' strictly positive value picks the positive sum, so a zero lands in the negative sum.
            ' When tax is not included, the fixed fee is added as well.
            If ImpuestoIncluido Then
                If _readerRegAnyadir.Item("$DEFAULT") = "$DEFAULT" Then
                    If _readerRegAnyadir.Item("$DEFAULT") > 0 Then
                        ImportePos8 += _readerRegAnyadir.Item("$DEFAULT")
                    Else
                        ImporteNeg8 += _readerRegAnyadir.Item("$DEFAULT")
                    End If
                Else
                    If _readerRegAnyadir.Item("$DEFAULT") > 0 Then
                        ImportePos12 += _readerRegAnyadir.Item("$DEFAULT")
                    Else
                        ImporteNeg12 += _readerRegAnyadir.Item("$DEFAULT")
                    End If
                End If
            Else
                If _readerRegAnyadir.Item("$DEFAULT") = "$DEFAULT" Then
                    If _readerRegAnyadir.Item("$DEFAULT") > 0 Then
                        ImportePos8 += _readerRegAnyadir.Item("$DEFAULT") + _readerRegAnyadir.Item("impImpFijo")
                    Else
                        ImporteNeg8 += _readerRegAnyadir.Item("$DEFAULT") + _readerRegAnyadir.Item("impImpFijo")
                    End If
                Else
                    If _readerRegAnyadir.Item("$DEFAULT") > 0 Then
                        ImportePos12 += _readerRegAnyadir.Item("$DEFAULT") + _readerRegAnyadir.Item("impImpFijo")
                    Else
                        ImporteNeg12 += _readerRegAnyadir.Item("$DEFAULT") + _readerRegAnyadir.Item("impImpFijo")
                    End If
                End If
            End If

            Dim tasaIva As Double = _readerRegAnyadir.Item("tipo_iva")

            ' Maps the rate to an item code: 12 gives 2, 14 gives 3, and any other rate, including
            ' 0, gives 0.
            Select Case tasaIva
                Case 12
                    dr("IGIItem") = 2
                Case 14
                    dr("IGIItem") = 3
                Case Else
                    dr("IGIItem") = 0

            End Select

            ' importeIvaDto and the fixed fee are summed for every line, whatever its sign.
            TotalIVAPos += _readerRegAnyadir.Item("importeIvaDto")
            TotalImpFijo += _readerRegAnyadir.Item("impImpFijo")

            dt.Rows.Add(dr)

            fila = fila + 1
        End While
        _readerRegAnyadir.Close()

        ' Totals over the sale: bucket sums of 10.00 and 22.40 with nothing negative give
        ' ImporteTotalFactura 32.40. Subtracting TotalIVAPos 3.00 gives ImporteBaseTotal 29.40,
        ' and adding TotalImpFijo 0.50 gives ImporteBaseConImpFijo 29.90.
        ImporteTotPos = ImportePos8 + ImportePos12
        ImporteTotNeg = ImporteNeg12 + ImporteNeg8

        ImporteTotalFactura = ImporteTotPos + ImporteTotNeg
        ImporteBaseTotal = ImporteTotalFactura - TotalIVAPos
        ImporteBaseConImpFijo = ImporteBaseTotal + TotalImpFijo

        Return db
    End Function

    ''' <summary>
    ''' Builds the sale's tax breakdown with one row per result of a joined query. Each row holds
    ''' the key column, the line importe as the base and a cuota column, both formatted to 2
    ''' decimals. Ticket sales use boleta and Historial_Abonotpv.
    ''' </summary>
    Private Function cargarDatosImpuestosPorDesglose() As DataSet

        Dim tablaDetalle As String = "factura"
        Dim tablaPrincipal As String = "Historial_abonoVenta"
        Dim campoId As String = "$DEFAULT"

        If esBoleta Then
            tablaDetalle = "boleta"
            tablaPrincipal = "Historial_Abonotpv"
        End If

        Dim db As New DataSet
        Dim dt As DataTable = db.Tables.Add("$DEFAULT")

        dt.Columns.Add("$DEFAULT")
        dt.Columns.Add("$DEFAULT2")
        dt.Columns.Add("$DEFAULT3")

        Dim fila As Integer = 1
        Dim consultaDesglose As String = "Select * from [" & tablaDetalle & "] where id_Ventas= " & num_factura

        consultaDesglose = "$DEFAULT" & tablaDetalle & "$DEFAULT" & tablaDetalle & "$DEFAULT" & tablaDetalle & "$DEFAULT" & tablaPrincipal & "$DEFAULT" & tablaDetalle & "." & campoId & "$DEFAULT" & tablaPrincipal & "$DEFAULT" & tablaDetalle & "." & campoId & "$DEFAULT" & num_factura & "$DEFAULT"

        ' A modification replaces all three names and filters on the modification number instead
        ' of the sale number.
        If _numUltimaModificacion > 0 Then
            tablaDetalle = "$DEFAULT"
            tablaPrincipal = "$DEFAULT"
            campoId = "$DEFAULT"
            consultaDesglose = "$DEFAULT" & tablaDetalle & "$DEFAULT" & tablaDetalle & "$DEFAULT" & tablaDetalle & "$DEFAULT" & tablaPrincipal & "$DEFAULT" & tablaDetalle & "." & campoId & "$DEFAULT" & tablaPrincipal & "$DEFAULT" & tablaDetalle & "." & campoId & "$DEFAULT" & _numUltimaModificacion & "$DEFAULT"
        End If

        Dim _readerDesglose As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(consultaDesglose)

        While _readerDesglose.Read

            Dim dr As DataRow = dt.NewRow()
            Dim cuota As Double = _readerDesglose.Item("$DEFAULT")
            Dim baseImponible As Double

            ' Both branches take importe, so the base is the same whatever the checked column
            ' holds.
            If _readerDesglose.Item("$DEFAULT") = 0 Then
                baseImponible = _readerDesglose.Item("importe")
            Else
                baseImponible = _readerDesglose.Item("importe")
            End If

            dr("$DEFAULT") = _readerDesglose.Item("$DEFAULT")
            dr("$DEFAULT2") = FormatNumber(baseImponible, 2)
            dr("$DEFAULT3") = FormatNumber(cuota, 2)

            dt.Rows.Add(dr)

            fila += 1
        End While
        _readerDesglose.Close()

        Return db

    End Function

    ''' <summary>
    ''' Looks up the product type for a code and falls back to "62" when there is no row or the
    ''' value is null. It keeps at most the first 2 characters, so "621" becomes "62".
    ''' </summary>
    Public Function ObtenerTipoProducto(ByVal cod As Long) As String
        Dim sql_imp As String
        Dim tipo_producto As String = "62"
        Dim _readerImp As System.Data.DataTableReader

        sql_imp = "$DEFAULT" & cod
        _readerImp = bd.ConsultaBD_DataTableReader(sql_imp)
        If _readerImp.Read = True Then

            tipo_producto = IIf(IsDBNull(_readerImp.Item("codigo1")), "62", _readerImp.Item("codigo1"))
        End If

        _readerImp.Close()
        If tipo_producto.Length > 2 Then tipo_producto = tipo_producto.Substring(0, 2)

        Return tipo_producto
    End Function
    ''' <summary>
    ''' Same lookup pattern for a tax code, also cut to 2 characters.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(ByVal cod As Long) As String
        Dim sql_imp As String
        Dim codigo_impuesto As String = "$DEFAULT"
        Dim _readerImp As System.Data.DataTableReader

        sql_imp = "$DEFAULT" & cod
        _readerImp = bd.ConsultaBD_DataTableReader(sql_imp)
        If _readerImp.Read = True Then

            codigo_impuesto = IIf(IsDBNull(_readerImp.Item("$DEFAULT")), "$DEFAULT", _readerImp.Item("$DEFAULT"))
        End If

        _readerImp.Close()
        If codigo_impuesto.Length > 2 Then codigo_impuesto = codigo_impuesto.Substring(0, 2)

        Return codigo_impuesto
    End Function

    ''' <summary>
    ''' Builds the line table sent in the credit note. First come all the sold lines, as in
    ''' obtenerArticulosXML but without touching any sum. Then come the credited lines for numAbono,
    ''' with quantity, base and fixed fee negated. Only the credited pass fills the Abono sums,
    ''' TotalIVANeg and TotalImpFijoAbono.
    ''' </summary>
    Private Function obtenerArticulosAbonoXML() As DataSet

        Dim _todosArts As String = "$DEFAULT"

        If esBoleta Then _todosArts = "$DEFAULT"

        Dim db As New DataSet
        Dim dt As DataTable = db.Tables.Add("Articulo_Detalle")

        dt.Columns.Add("NumeroLinea")
        dt.Columns.Add("TipoProducto")
        dt.Columns.Add("IGI")
        dt.Columns.Add("Cantidad")
        dt.Columns.Add("TipoIGI")
        dt.Columns.Add("NombreProducto")
        dt.Columns.Add("PrecioUnitario")
        dt.Columns.Add("BaseImponible")
        dt.Columns.Add("CuotaIgi")
        dt.Columns.Add("Descuento")
        dt.Columns.Add("ImporteBruto")
        dt.Columns.Add("TipoImpositivo")
        dt.Columns.Add("UnidadMedida")
        dt.Columns.Add("$DEFAULT")
        dt.Columns.Add("$DEFAULT2")
        dt.Columns.Add("IGIItem")

        ' These assignments replace the earlier ones, so the sold lines are read from factura or
        ' boleta.
        _todosArts = "factura"

        If esBoleta Then _todosArts = "boleta"

        Dim fila As Integer = 1
        Dim consultaRegistrosAnyadir As String

        consultaRegistrosAnyadir = "Select * from [" & _todosArts & "] where id_Ventas= " & num_factura

        If _numUltimaModificacion > 0 Then

            consultaRegistrosAnyadir = "$DEFAULT" & _numUltimaModificacion

        End If
        Dim _readerRegAnyadir As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(consultaRegistrosAnyadir)

        While _readerRegAnyadir.Read

            Dim _tipoIva As Double = ObtenerValorImpuesto(True, _readerRegAnyadir.Item("importe"), _readerRegAnyadir.Item("tipo_iva"))
            Dim _tipoIvaConDescuento As Double = ObtenerValorImpuesto(True, _readerRegAnyadir.Item("importeIvaDto"), _readerRegAnyadir.Item("tipo_iva"))
            Dim descripcion As String = IIf(IsDBNull(_readerRegAnyadir.Item("producto")), "-", _readerRegAnyadir.Item("producto"))

            If descripcion.Length > 250 Then descripcion = descripcion.Substring(0, 250)

            Dim dr As DataRow = dt.NewRow()

            dr("NumeroLinea") = fila
            dr("TipoProducto") = ObtenerTipoProducto(_readerRegAnyadir.Item("tipo_iva"))
            dr("IGI") = _readerRegAnyadir.Item("tipo_iva")
            dr("Cantidad") = FormatNumber(_readerRegAnyadir.Item("Cantidad"), 8)
            dr("TipoIGI") = "0%"
            dr("NombreProducto") = descripcion
            If ImpuestoIncluido Then
                dr("PrecioUnitario") = FormatNumber(_readerRegAnyadir.Item("importe") - _tipoIva, 8)
                dr("BaseImponible") = FormatNumber(((_readerRegAnyadir.Item("importe") * _readerRegAnyadir.Item("Cantidad")) - _readerRegAnyadir.Item("Descuento")), 8)
                dr("CuotaIgi") = FormatNumber(_readerRegAnyadir.Item("importeIvaDto") - _tipoIvaConDescuento, 8)
            Else
                dr("PrecioUnitario") = FormatNumber(_readerRegAnyadir.Item("importe"), 8)
                dr("BaseImponible") = FormatNumber(((_readerRegAnyadir.Item("importe") * _readerRegAnyadir.Item("Cantidad")) - _readerRegAnyadir.Item("Descuento") + _readerRegAnyadir.Item("impImpFijo")), 8)
                dr("CuotaIgi") = FormatNumber(_readerRegAnyadir.Item("importeIvaDto"), 8)
            End If

            dr("Descuento") = "0%"
            dr("ImporteBruto") = _readerRegAnyadir.Item("importe") * _readerRegAnyadir.Item("Cantidad") - _readerRegAnyadir.Item("Descuento")
            dr("TipoImpositivo") = 2
            dr("UnidadMedida") = _readerRegAnyadir.Item("tipo_iva")
            dr("$DEFAULT") = FormatNumber(_readerRegAnyadir.Item("impImpFijo"), 2)
            dr("$DEFAULT2") = IIf(ImpuestoIncluido, _readerRegAnyadir.Item("importe") * _readerRegAnyadir.Item("Cantidad"), _readerRegAnyadir.Item("importe") * _readerRegAnyadir.Item("Cantidad") + _readerRegAnyadir.Item("impImpFijo"))

            Dim tasaIva As Double = _readerRegAnyadir.Item("tipo_iva")

            Select Case tasaIva
                Case 12
                    dr("IGIItem") = 2
                Case 14
                    dr("IGIItem") = 3
                Case Else
                    dr("IGIItem") = 0

            End Select

            dt.Rows.Add(dr)

            fila += 1
        End While
        _readerRegAnyadir.Close()

        _todosArts = "$DEFAULT"

        If esBoleta Then _todosArts = "$DEFAULT"

        ' Numbering of the credited lines starts again at 1.
        fila = 1

        consultaRegistrosAnyadir = "Select * from [" & _todosArts & "$DEFAULT" & numAbono

        _readerRegAnyadir = bd.ConsultaBD_DataTableReader(consultaRegistrosAnyadir)

        While _readerRegAnyadir.Read

            ' Credited lines take their price from a different column than the sold lines; the tax
            ' portion is again taken as tax-included.
            Dim _tipoIva As Double = ObtenerValorImpuesto(True, _readerRegAnyadir.Item("$DEFAULT"), _readerRegAnyadir.Item("tipo_iva"))
            Dim _tipoIvaConDescuento As Double = ObtenerValorImpuesto(True, _readerRegAnyadir.Item("importeIvaDto"), _readerRegAnyadir.Item("tipo_iva"))
            Dim descripcion As String = IIf(IsDBNull(_readerRegAnyadir.Item("producto")), "-", _readerRegAnyadir.Item("producto"))

            If descripcion.Length > 250 Then descripcion = descripcion.Substring(0, 250)

            Dim dr As DataRow = dt.NewRow()

            dr("NumeroLinea") = fila
            dr("TipoProducto") = ObtenerTipoProducto(_readerRegAnyadir.Item("tipo_iva"))
            dr("IGI") = _readerRegAnyadir.Item("tipo_iva")
            ' FormatNumber returns text, and multiplying by -1 turns it back into a number, so a
            ' quantity of 2 is stored as -2.
            dr("Cantidad") = FormatNumber(_readerRegAnyadir.Item("Cantidad"), 8) * -1
            dr("TipoIGI") = "0%"
            dr("NombreProducto") = descripcion
            ' When tax is included, the base is the negated price column. Otherwise the fee is
            ' subtracted as well, so a price of 10.00 with a fee of 0.50 gives -10.50.
            If ImpuestoIncluido Then
                dr("PrecioUnitario") = FormatNumber(_readerRegAnyadir.Item("$DEFAULT") - _tipoIva, 8)
                dr("BaseImponible") = FormatNumber(-_readerRegAnyadir.Item("$DEFAULT"), 8)
                dr("CuotaIgi") = FormatNumber(_readerRegAnyadir.Item("importeIvaDto") - _tipoIvaConDescuento, 8)
            Else
                dr("PrecioUnitario") = FormatNumber(_readerRegAnyadir.Item("$DEFAULT"), 8)
                dr("BaseImponible") = FormatNumber(-_readerRegAnyadir.Item("$DEFAULT") - _readerRegAnyadir.Item("impImpFijo"), 8)
                dr("CuotaIgi") = FormatNumber(_readerRegAnyadir.Item("importeIvaDto"), 8)
            End If

            dr("Descuento") = "0%"
            ' Unlike BaseImponible, ImporteBruto keeps the sign of the stored values.
            dr("ImporteBruto") = _readerRegAnyadir.Item("$DEFAULT") * _readerRegAnyadir.Item("Cantidad") - _readerRegAnyadir.Item("Descuento")
            dr("TipoImpositivo") = 2
            dr("UnidadMedida") = _readerRegAnyadir.Item("tipo_iva")
            dr("$DEFAULT") = FormatNumber(-_readerRegAnyadir.Item("impImpFijo"), 2)
            dr("$DEFAULT2") = IIf(ImpuestoIncluido, _readerRegAnyadir.Item("$DEFAULT") * _readerRegAnyadir.Item("Cantidad"), _readerRegAnyadir.Item("$DEFAULT") * _readerRegAnyadir.Item("Cantidad") + _readerRegAnyadir.Item("impImpFijo"))

            ' Same four-way split as for the sold lines, but into the Abono sums.
            If ImpuestoIncluido Then
                If _readerRegAnyadir.Item("$DEFAULT") = "$DEFAULT" Then
                    If _readerRegAnyadir.Item("$DEFAULT") > 0 Then
                        ImportePos8Abono += _readerRegAnyadir.Item("$DEFAULT")
                    Else
                        ImporteNeg8Abono += _readerRegAnyadir.Item("$DEFAULT")
                    End If
                Else
                    If _readerRegAnyadir.Item("$DEFAULT") > 0 Then
                        ImportePos12Abono += _readerRegAnyadir.Item("$DEFAULT")
                    Else
                        ImporteNeg12Abono += _readerRegAnyadir.Item("$DEFAULT")
                    End If
                End If
            Else
                If _readerRegAnyadir.Item("$DEFAULT") = "$DEFAULT" Then
                    If _readerRegAnyadir.Item("$DEFAULT") > 0 Then
                        ImportePos8Abono += _readerRegAnyadir.Item("$DEFAULT") + _readerRegAnyadir.Item("impImpFijo")
                    Else
                        ImporteNeg8Abono += _readerRegAnyadir.Item("$DEFAULT") + _readerRegAnyadir.Item("impImpFijo")
                    End If
                Else
                    If _readerRegAnyadir.Item("$DEFAULT") > 0 Then
                        ImportePos12Abono += _readerRegAnyadir.Item("$DEFAULT") + _readerRegAnyadir.Item("impImpFijo")
                    Else
                        ImporteNeg12Abono += _readerRegAnyadir.Item("$DEFAULT") + _readerRegAnyadir.Item("impImpFijo")
                    End If
                End If
            End If

            Dim tasaIva As Double = _readerRegAnyadir.Item("tipo_iva")

            Select Case tasaIva
                Case 12
                    dr("IGIItem") = 2
                Case 14
                    dr("IGIItem") = 3
                Case Else
                    dr("IGIItem") = 0

            End Select

            ' TotalIVANeg and TotalImpFijoAbono take the stored values without changing their
            ' sign.
            TotalIVANeg += _readerRegAnyadir.Item("importeIvaDto")
            TotalImpFijoAbono += _readerRegAnyadir.Item("impImpFijo")

            dt.Rows.Add(dr)

            fila += 1
        End While
        _readerRegAnyadir.Close()

        ' ImporteBaseAbono is set equal to ImporteTotalAbono with no tax subtracted. A negative
        ' sum of -10.50 and TotalImpFijoAbono 0.50 give ImporteBaseConImpFijoAbono -10.00.
        ImporteTotPosAbono = ImportePos8Abono + ImportePos12Abono
        ImporteTotNegAbono = ImporteNeg12Abono + ImporteNeg8Abono
        ImporteTotalAbono = ImporteTotPosAbono + ImporteTotNegAbono
        ImporteBaseAbono = ImporteTotalAbono
        ImporteBaseConImpFijoAbono = ImporteBaseAbono + TotalImpFijoAbono

        Return db

    End Function

    ''' <summary>
    ''' Returns the given column from the last impFijo row for this sale and flag, or 0 when there
    ''' are none.
    ''' </summary>
    Private Function ObtenerValorTasa(Optional ByVal bolean_esBoleta As Boolean = False) As Double
        Dim _valorTasa As Double = 0
        Dim _clave_impfijo As String = "impFijo"
        Dim _ConsultaCF = "Select * from [" & _clave_impfijo & "] where id_Ventas= " & num_factura & " and EsBoleta=" & bolean_esBoleta
        Dim _reader2 = bd.ConsultaBD_DataTableReader(_ConsultaCF)

        While _reader2.Read
            _valorTasa = _reader2.Item("$DEFAULT")
        End While

        _reader2.Close()

        Return _valorTasa
    End Function

    ''' <summary>
    ''' Builds the fixed-fee breakdown from a join of a rates table with impFijo for this sale and
    ''' esBoleta. Each row holds the key column, plus the base and cuota as absolute values
    ''' formatted to 2 decimals. restarDesgloseImpuestos subtracts these rows from the sale
    ''' breakdown.
    ''' </summary>
    Private Function cargarDatosImpuestosTasa() As DataSet
        Dim idTasa As Long = ObtenerValorTasa(esBoleta)
        Dim tablaTasas As String = "$DEFAULT"
        Dim tablaImpFijo As String = "impFijo"
        Dim campoId As String = "$DEFAULT"

        Dim db As New DataSet
        Dim dt As DataTable = db.Tables.Add("$DEFAULT")

        dt.Columns.Add("$DEFAULT")
        dt.Columns.Add("$DEFAULT2")
        dt.Columns.Add("$DEFAULT3")

        Dim fila As Integer = 1
        Dim consultaTasa As String = ""

        consultaTasa = "$DEFAULT" & tablaTasas & "$DEFAULT" & tablaTasas & "$DEFAULT" & tablaTasas & "$DEFAULT" & tablaImpFijo & "$DEFAULT" & tablaTasas & "." & campoId & "$DEFAULT" & tablaImpFijo & "$DEFAULT" & tablaImpFijo & "$DEFAULT" & num_factura & "$DEFAULT" & esBoleta & "$DEFAULT"

        Dim _readerTasa As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(consultaTasa)

        While _readerTasa.Read

            Dim dr As DataRow = dt.NewRow()
            Dim cuota As Double = Math.Abs(_readerTasa.Item("$DEFAULT"))
            Dim baseImponible As Double

            ' Both branches take the absolute importe.
            If Not ImpuestoIncluido Then
                baseImponible = Math.Abs(_readerTasa.Item("importe"))
            Else
                baseImponible = Math.Abs(_readerTasa.Item("importe"))
            End If

            dr("$DEFAULT") = _readerTasa.Item("$DEFAULT")
            dr("$DEFAULT2") = FormatNumber(baseImponible, 2)
            dr("$DEFAULT3") = FormatNumber(cuota, 2)

            dt.Rows.Add(dr)

            fila += 1
        End While
        _readerTasa.Close()

        Return db
    End Function

    ''' <summary>
    ''' Builds the final tax breakdown: one row per sale row. When a fee row has the same first
    ''' column its base is subtracted; otherwise the sale base is kept as it is.
    ''' </summary>
    Private Function restarDesgloseImpuestos(desgloseVenta As DataSet, desgloseTasa As DataSet) As DataSet
        Dim db As New DataSet
        Dim dt As DataTable = db.Tables.Add("$DEFAULT")

        dt.Columns.Add("$DEFAULT")
        dt.Columns.Add("$DEFAULT2")
        dt.Columns.Add("$DEFAULT3")

        ' Each sale row is compared with every fee row, so several matching fee rows produce
        ' several output rows for one sale row.
        For Each filaVenta As DataRow In desgloseVenta.Tables("$DEFAULT").Rows
            Dim conTasa As Boolean = False
            For Each filaTasa As DataRow In desgloseTasa.Tables("$DEFAULT").Rows

                ' Keys are compared as stored values; a sale row with no match still yields one
                ' row below.
                If filaVenta("$DEFAULT") = filaTasa("$DEFAULT") Then
                    conTasa = True

                    Dim dr As DataRow = dt.NewRow()
                    dr("$DEFAULT") = filaVenta("$DEFAULT")

                    ' Worked example with tax included: a sale base of 22.40 at 12 less a fee base
                    ' of 0.50 gives 21.90. The cuota, 21.90 - 21.90/1.12, rounds to 2.346 and
                    ' shows as 2.35, and the base becomes 21.90 - 2.346 = 19.554, shown as 19.55.
                    Dim baseImponible As Double = filaVenta("$DEFAULT2") - filaTasa("$DEFAULT2")
                    Dim cuota As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaVenta("$DEFAULT2") - filaTasa("$DEFAULT2"), filaVenta("$DEFAULT"))

                    dr("$DEFAULT3") = FormatNumber(cuota, 2)

                    ' When tax is excluded, the cuota sits on top of the base, so the base stays
                    ' as subtracted.
                    If ImpuestoIncluido Then
                        dr("$DEFAULT2") = FormatNumber(baseImponible - cuota, 2)
                    Else
                        dr("$DEFAULT2") = FormatNumber(baseImponible, 2)
                    End If

                    dt.Rows.Add(dr)
                End If

            Next

            ' An unmatched sale row gets the same computation, with no fee subtracted.
            If Not conTasa Then

                Dim dr As DataRow = dt.NewRow()
                dr("$DEFAULT") = filaVenta("$DEFAULT")

                Dim baseVenta As Double = filaVenta("$DEFAULT2")
                Dim cuotaVenta As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaVenta("$DEFAULT2"), filaVenta("$DEFAULT"))

                dr("$DEFAULT3") = FormatNumber(cuotaVenta, 2)

                If ImpuestoIncluido Then
                    dr("$DEFAULT2") = FormatNumber(baseVenta - cuotaVenta, 2)
                Else
                    dr("$DEFAULT2") = FormatNumber(baseVenta, 2)
                End If

                dt.Rows.Add(dr)
            End If
        Next

        Return db
    End Function

    ''' <summary>
    ''' Tax amount for a base and a rate in percent. With tax included it is extracted, so 112 at 12
    ''' gives 112 - 100 = 12; otherwise it is added on, so 100 at 12 gives 12. A rate of 0 gives 0.
    ''' The result is rounded to 3 decimals with Math.Round's default banker's rounding.
    ''' </summary>
    Public Function ObtenerValorImpuesto(conImpuestoIncluido As Boolean, base As Double, tipoImpuesto As Double) As Double
        Dim valorImpuesto As Double = 0

        If conImpuestoIncluido Then
            valorImpuesto = base - base / (1 + tipoImpuesto / 100)
        Else
            valorImpuesto = base * (tipoImpuesto / 100)
        End If

        valorImpuesto = Math.Round(valorImpuesto, 3)

        Return valorImpuesto
    End Function
End Class
