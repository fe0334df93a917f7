' Issues an electronic credit note (abono) against an existing invoice or ticket: it gathers the
' data, builds and signs the XML, stores the result in facturas_abono and, for most territories,
' submits it. A constructor stores the invoice and credit numbers and calls DatosFactura, which
' reads the header (or its latest modification) and the credit's link to the last credited
' invoice. CrearFactura or CrearTicket then gather issuer, receiver, line and tax-breakdown
' datasets, and pass them to a document builder that returns XML. Procesa saves, signs, stamps and
' optionally prints and sends that XML. The line readers add into class fields that start at zero
' and are never reset, so every total depends on which readers ran before the document is built.
' ObtenerDatosEmisor must run before Procesa, because it sets the certificate, the issuer NIF and
' the territory that Procesa uses.
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class AbonoFacturaPV_R
    ''' <summary>
    ''' Credit number, joined unquoted into the queries on facturas_abono.abono and
    ''' lineasabono.Abono, so it must be numeric text.
    ''' </summary>
    Dim numAbono As String
    ''' <summary>
    ''' Number of the invoice being credited. It is joined unquoted into the cabfactura, detfactura
    ''' and detabono queries and quoted in the modificacionesfac and moddetfactura queries.
    ''' </summary>
    Dim numFactura As String
    ''' <summary>
    ''' Number given to the emitted document. Procesa builds file names from it as
    ''' "&lt;number&gt;_Abono", and printing converts it with CLng, so it must hold an integer.
    ''' </summary>
    Dim numFacturaEmitida As String = ""
    Dim certificadoP12 As String
    Dim serieNombreDato As String = ""

    ''' <summary>
    ''' Hacienda token credentials. ObtenerDatosEmisor fills them from Empresa and getToken reads
    ''' them.
    ''' </summary>
    Dim AutorizacionTBAIUser As String = ""
    Dim AutorizacionTBAIPass As String = ""

    ''' <summary>
    ''' Certificate file name, relative to the application folder, and its password. Both come from
    ''' Empresa and are used for signing and sending in Procesa.
    ''' </summary>
    Dim certificado As String
    Dim passCertificado As String

    ''' <summary>
    ''' Invoice-side accumulators. The *LineasFactura values are summed per line in
    ''' ObtenerDatosCabecera, and the totals after them are derived from those sums when the loop
    ''' ends.
    ''' </summary>
    Dim baseSujetaFactura As Decimal
    Dim baseExentaFactura As Decimal
    Dim baseSujetaLineasFactura As Decimal
    Dim baseExentaLineasFactura As Decimal
    Dim totalSujetaFactura As Decimal
    Dim totalExentaFactura As Decimal
    Dim totalBaseFactura As Decimal
    Dim totalLineasFactura As Decimal
    Dim diferenciaFactura As Decimal
    Dim totalCuotaFactura As Decimal
    Dim totalImporteFactura As Decimal
    ''' <summary>
    ''' Credit-side accumulators, summed over the lineasabono rows in the second loop of
    ''' ObtenerDatosCabeceraTicket.
    ''' </summary>
    Dim baseSujetaAbono As Decimal
    Dim baseExentaAbono As Decimal
    Dim baseSujetaLineasAbono As Decimal
    Dim baseExentaLineasAbono As Decimal
    Dim totalSujetaAbono As Decimal
    Dim totalExentaAbono As Decimal
    Dim totalBaseAbono As Decimal
    Dim totalLineasAbono As Decimal
    Dim baseAbono As Decimal
    Dim totalCuotaAbono As Decimal
    Dim totalImporteAbono As Decimal
    Dim totalRecargoEquivalencia As Decimal
    Dim totalDescuento3 As Decimal
    Dim retencion As Decimal
    Dim totalretencion As Decimal
    ''' <summary>
    ''' Combined invoice-and-credit figures, computed in CrearFactura. Of these, only
    ''' totalBaseRectificada reaches the document builder.
    ''' </summary>
    Dim totalSujetaRectificada As Decimal
    Dim totalExentaRectificada As Decimal
    Dim totalBaseRectificada As Decimal
    Dim totalLineasRectificada As Decimal
    Dim totalBaseRectificadaInicial As Decimal
    Dim totalCuotaRectificada As Decimal
    Dim totalBaseFacturaSinAbonos As Decimal

    ''' <summary>
    ''' Read from the header. When true, prices include tax, which changes the ObtenerValorImpuesto
    ''' formula in the breakdown merge and the ImporteTotal column on every line.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Dim fechaDato As Date
    Dim descripcionDato As String = ""
    ''' <summary>
    ''' Stays "NO" unless the header's MostrarQRFactura column equals 2.
    ''' </summary>
    Dim MostrarQRFactura As String = "NO"
    Dim tipoFact As String = "NO"
    Dim tipoFacturaRectificativaDato As String = ""
    Dim ciudadDato As String = ""
    Dim provinciaDato As String = ""
    Dim NIF_Emisor As String = ""
    Dim direccionClienteEmpresa As String
    Dim numFacConsecutivo As Integer
    Dim nifCliente As String = ""
    Dim tipoReceptor As String
    ''' <summary>
    ''' Folder where Procesa writes the unsigned XML, the signed XML and the reply XML for each
    ''' credit.
    ''' </summary>
    Dim RUTA_TICKET_BAI As String = Application.StartupPath + "\TicketBAI"
    Dim esBoleta As Boolean = False
    Dim impresora As String
    Dim cabLenght As Integer
    Dim licenciaExtension As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim numDecimales As Integer = 2
    Dim idterminal As String

    Dim reimprimir As Boolean = False
    Dim nroCopias As Integer = 1
    Dim receptorIdentificado As Boolean = False
    ''' <summary>
    ''' Stays -1 when facturas_abono has no ultima_factura value. CrearFactura replaces it when the
    ''' history helper returns a number above 1.
    ''' </summary>
    Dim ultimaFacturaAbonada As Long = -1
    Dim NroFactura_Anulada As String = ""
    Dim web_qr_anulacion As String = ""
    Dim idFacturaTBai_Anulada As String = ""
    Dim ID_Operacion As String
    Dim totalImporteReglamentarioExento As Decimal
    Dim totalImporteReglamentario0 As Decimal
    Dim TipoDato As String
    Dim codCliente As String
    Dim tablaAbonos As String = "facturas_abono"
    Dim Nombre_Tipo_Documento As String = ""
    Dim descripcionReceptor As String
    Dim alerta_MensajesTICKETBAI As String = ""
    Dim ver_programa As String = ""
    ''' <summary>
    ''' At zero or below, lines and headers are read from cabfactura/detfactura (or their ticket
    ''' tables). Above zero, every read goes to modificacionesfac/moddetfactura for that
    ''' NumModificacion.
    ''' </summary>
    Dim nroFacturaRectificada As Long = -1
    Dim servidorPruebas As Boolean = False
    ''' <summary>
    ''' Territory read from Empresa.Territorio. It selects the test-licence override and decides
    ''' whether Procesa submits the document.
    ''' </summary>
    Dim breraSII As String = ""
    Dim MostrarQRFactura_EnImpresion As String = "NO"
    ''' <summary>
    ''' ObtenerDatosEmisor reduces this to "S" or "N" before it is passed to the document builders.
    ''' </summary>
    Dim tipoLista_Original As String = "0"

    ''' <summary>
    ''' Constructor for building and sending without printing. nroCopias stays 1 and reimprimir
    ''' stays False, so Procesa never prints from an instance made this way. It also replaces the
    ''' shared Principal.bd and Principal.con that every query here goes through.
    ''' </summary>
    Sub New(_bd As ConexionNet, _numAbono As String, numero As String, _esboleta As Boolean)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        numFactura = numero
        esBoleta = _esboleta
        numAbono = _numAbono
        Principal.tipo_programa = obtenerNombreBD()
        servidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        ' Makes sure the certificate and TicketBAI folders exist before Procesa writes and reads
        ' files in them.
        If Not File.Exists(Application.StartupPath + "\Certificados") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\Certificados")
        End If

        If Not File.Exists(RUTA_TICKET_BAI) Then
            My.Computer.FileSystem.CreateDirectory(RUTA_TICKET_BAI)
        End If

        ' Must come last, because DatosFactura reads numFactura, esBoleta and numAbono, which are
        ' set above.
        DatosFactura()

    End Sub

    ''' <summary>
    ''' Constructor used when printing is needed. numVenta is stored as text in numFactura, and
    ''' _imprimir decides whether Procesa prints nroCopias copies through ImprimirTBai.
    ''' </summary>
    Sub New(_bd As ConexionNet, _numAbono As String, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        numFactura = numVenta
        esBoleta = boleta

        impresora = _impresora
        cabLenght = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimales = _numDecimales
        idterminal = _iderminal
        nroCopias = _nroCopias
        numAbono = _numAbono
        reimprimir = _imprimir
        Principal.tipo_programa = obtenerNombreBD()
        servidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        If Not File.Exists(Application.StartupPath + "\Certificados") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\Certificados")
        End If

        If Not File.Exists(RUTA_TICKET_BAI) Then
            My.Computer.FileSystem.CreateDirectory(RUTA_TICKET_BAI)
        End If

        DatosFactura()
    End Sub

    ''' <summary>
    ''' Derives the program name used for the licence lookup. By default it takes the DataSource
    ''' file name up to its first dot and upper-cases it, so a DataSource of "C:\datos\tienda.db"
    ''' gives "TIENDA" and a name with no dot is kept whole.
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim bd As String = ""
        bd = Split(System.IO.Path.GetFileName(Principal.con.DataSource), ".")(0)
        ' When the connection string points at either of the two named server hosts, the database
        ' name replaces the file-derived name.
        If LCase(Principal.con.ConnectionString).Contains("data source=devhost.example") Or LCase(Principal.con.ConnectionString).Contains("data source=shophost.example") Then
            bd = Principal.con.Database
        End If

        Return UCase(bd)
    End Function

    ''' <summary>
    ''' Loads the header values needed later: date, consecutive number, the tax-included flag, the
    ''' reglamentary amounts and the QR flag. It then reads the client and list type, and the data
    ''' of the last credited invoice. The first query comes from cabfactura or cabfacturaticket, or
    ''' from modificacionesfac when a modification exists.
    ''' </summary>
    Sub DatosFactura()
        Dim tablaconsulta As String = "cabfactura"

        If esBoleta Then
            tablaconsulta = "cabfacturaticket"
        End If

        Dim numcabecera As Double = 0
        Dim sqlcab As String = "SELECT * FROM " + tablaconsulta + " where Numero=" + numFactura

        ' A positive result means the invoice was modified, and all later line and header reads
        ' use that modification number.
        nroFacturaRectificada = FuncionesHistorialModificacioes.ObtenerNumUltimaModificacion(Principal.bd, CLng(numFactura), esBoleta)

        If nroFacturaRectificada > 0 Then
            sqlcab = "select * from modificacionesfac where Factura='" & numFactura & "' and NumModificacion=" & nroFacturaRectificada
        End If

        Dim ds As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sqlcab)

        If ds.Read Then
            fechaDato = IIf(IsDBNull(ds.Item("Fecha")), Date.Now, ds.Item("Fecha"))
            numFacConsecutivo = IIf(IsDBNull(ds.Item("numFacConsecutivo")), 0, ds.Item("numFacConsecutivo"))
            ' Any nonzero stored value counts as tax included.
            ImpuestoIncluido = IIf(ds.Item("ImpuestoIncluido") = 0, False, True)
            totalImporteReglamentarioExento = IIf(IsDBNull(ds.Item("TotalImporteExento")), 0, ds.Item("TotalImporteExento"))
            totalImporteReglamentario0 = IIf(IsDBNull(ds.Item("TotalImporteReglamentario0")), 0, ds.Item("TotalImporteReglamentario0"))
            ' The stored exempt total includes the zero-rate amount, so that amount is taken out.
            ' For example, 100 exempt with 30 at zero rate leaves 70.
            totalImporteReglamentarioExento = totalImporteReglamentarioExento - totalImporteReglamentario0

            alerta_MensajesTICKETBAI = IIf(IsDBNull(ds.Item("alerta_MensajesTICKETBAI")), "", ds.Item("alerta_MensajesTICKETBAI"))

            If Not IsDBNull(ds.Item("MostrarQRFactura")) Then
                Select Case ds.Item("MostrarQRFactura")
                    Case 1
                        MostrarQRFactura = "NO"
                    Case 2
                        MostrarQRFactura = "SI"
                    Case Else
                        MostrarQRFactura = "NO"
                End Select
            End If

        End If
        ds.Close()

        ' The client and TipoLista always come from cabfactura, even for tickets or modified
        ' invoices.
        sqlcab = "SELECT * FROM cabfactura WHERE Numero=" & numFactura
        ds = Principal.bd.ConsultaBD_DataTableReader(sqlcab)
        If ds.Read Then
            codCliente = IIf(IsDBNull(ds.Item("Cliente")), "", ds.Item("Cliente"))
            TipoDato = IIf(IsDBNull(ds.Item("TipoLista")), "", ds.Item("TipoLista"))
        End If
        ds.Close()

        ' When the credit row names a previously credited invoice, its registro_bai row supplies
        ' the three fields that link to the cancelled document. They stay empty when no row
        ' matches.
        ultimaFacturaAbonada = obtenerUltimaFactura()

        If ultimaFacturaAbonada > 0 Then
            sqlcab = "select * from registro_bai where num = " & ultimaFacturaAbonada
            ds = Principal.bd.ConsultaBD_DataTableReader(sqlcab)
            If ds.Read Then
                idFacturaTBai_Anulada = IIf(IsDBNull(ds.Item("Cliente")), "", ds.Item("Cliente"))
                NroFactura_Anulada = IIf(IsDBNull(ds.Item("TipoLista")), "", ds.Item("TipoLista"))
                web_qr_anulacion = IIf(IsDBNull(ds.Item("web_qr")), "", ds.Item("web_qr"))
            End If
            ds.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns -1 when there is no facturas_abono row for this credit or its ultima_factura is
    ''' NULL.
    ''' </summary>
    Function obtenerUltimaFactura() As Long
        Dim ultimaFactura As Long = -1
        Dim tablaDatos As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("select ultima_factura from facturas_abono where abono=" & numAbono)
        If tablaDatos.Read Then
            ultimaFactura = IIf(IsDBNull(tablaDatos.Item("ultima_factura")), -1, tablaDatos.Item("ultima_factura"))
        End If
        tablaDatos.Close()

        Return ultimaFactura
    End Function

    ''' <summary>
    ''' Returns the highest numFacConsecutivo plus one, e.g. 57 gives 58. On an empty table MAX is
    ''' NULL and the assignment throws.
    ''' </summary>
    Function ObtenerNumFacConsecutivo() As Long
        Dim numFra As Long = 1
        Dim tablaconsulta As String = "cabFactura"
        Dim datos As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT MAX(numFacConsecutivo) AS Ultimo FROM `" & tablaconsulta & "`")

        If datos.Read Then
            numFra = datos.Item("Ultimo")
        End If
        datos.Close()
        ' If Read returned no row, numFra keeps its start value of 1, and the result is 2.
        numFra = numFra + 1
        Return numFra
    End Function

    ''' <summary>
    ''' Runs the invoice path only. CrearTicket has to be called directly.
    ''' </summary>
    Sub Enviar()
        CrearFactura()
    End Sub

    ''' <summary>
    ''' Sums the absolute TotalImporteExento of every detabono row for this invoice, so signs are
    ''' ignored. For example, rows of -20 and 15 give 35. With no rows it returns 0.
    ''' </summary>
    Private Function ObtenerImporteDFacturados() As Double
        Dim importeDFacturados As Double = 0
        Dim tabla As String = "detabono"
        Dim strDats As String
        strDats = "SELECT * FROM " & tabla & " WHERE Factura=" & numFactura

        Dim dtsCli As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strDats)

        While dtsCli.Read
            importeDFacturados += Math.Abs(dtsCli.Item("TotalImporteExento"))
        End While
        dtsCli.Close()

        Return importeDFacturados
    End Function

    ''' <summary>
    ''' Order matters here. The emitter call must come first, because it sets descripcionReceptor
    ''' (used below), the certificate, the NIF and the territory that Procesa needs. Each reader
    ''' then adds into the class accumulators before the totals below are combined.
    ''' </summary>
    Public Sub CrearFactura()
        Dim emisor As EmisorPV = ObtenerDatosEmisor()
        Dim receptor As ReceptorPV = ObtenerReceptor()

        ' DsCabecera is not passed on. The call is still needed, because it fills the invoice-side
        ' line accumulators and totals.
        Dim DsCabecera As DataSet = ObtenerDatosCabecera()
        Dim DsDesglose As DataSet = ObtenerDatosCabeceraImpuesto()
        ' Returns the invoice lines followed by the credit lines, and fills the credit-side
        ' accumulators. This dataset becomes the detail table of the document.
        Dim DsDirectorio As DataSet = ObtenerDatosCabeceraTicket()
        Dim DsDetalles As DataSet = ObtenerDatosCabeceraImpuestoTicket()

        ' Combines the invoice breakdown with the credit breakdown, one row per invoice rate,
        ' giving the tax table sent to the builder.
        Dim total As DataSet = Unir2DataSetsPVAbono(DsDesglose, DsDetalles)

        ' Each pair adds the invoice and credit sums. For example, subject lines of 80 and exempt
        ' lines of 20 give totalBaseRectificada 100.
        totalSujetaRectificada = baseSujetaFactura + baseSujetaLineasFactura
        totalExentaRectificada = baseExentaLineasFactura + baseExentaFactura
        totalBaseRectificada = totalSujetaRectificada + totalExentaRectificada
        totalLineasRectificada = totalLineasFactura + totalLineasAbono
        totalBaseRectificadaInicial = totalBaseRectificada
        totalCuotaRectificada = totalCuotaFactura + totalCuotaAbono

        Dim importeDFacturados As Double = ObtenerImporteDFacturados()
        ' Subtracts amounts already credited in detabono. With a base of 100 and 35 already
        ' credited, 65 is the base passed to the builder.
        totalBaseFacturaSinAbonos = CDbl(totalBaseFactura) - importeDFacturados
        totalBaseRectificada = CDbl(totalBaseRectificada) - importeDFacturados

        ' Requires an Empresa row, since descripcionReceptor is only assigned when
        ' ObtenerDatosEmisor reads one. The text ends with a trailing space.
        descripcionDato = "Factura modificada con fecha " + Date.Now.ToString("dd/MM/yyyy") + " por"
        If descripcionReceptor.Length > 0 Then
            descripcionDato += " " & descripcionReceptor
        End If
        descripcionDato += " "

        Dim abonoRectificativo As Boolean = False
        ' CDbl below throws if the helper's result is not numeric text.
        numFacturaEmitida = CStr(FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, CLng(numFactura), abonoRectificativo))

        ' The previous number becomes the last credited invoice. A result of 58 sets 57. For 1 or
        ' below, the value from DatosFactura is kept.
        If CDbl(numFacturaEmitida) > 1 Then
            ultimaFacturaAbonada = CLng(CDbl(numFacturaEmitida) - 1)
        End If

        Dim licencia As String = ""
        Dim claveLicencia As String = ""
        Dim nombreSoftware As String = ""

        ' The licence, key and software name are read back from these variables after this call.
        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, claveLicencia, licencia, nombreSoftware, servidorPruebas, breraSII)
        ver_programa = FuncionesComunes.ObtenerVersion(Principal.bd, alerta_MensajesTICKETBAI)

        ' Only BIZKAIA on the test server replaces the helper's values with fixed test values and
        ' version "1.0". Every other combination keeps the helper's values.
        If breraSII.Length > 0 Then
            If breraSII = "BIZKAIA" Then
                If servidorPruebas Then
                    licencia = "LICENCIA_PRUEBAS"
                    nombreSoftware = "SOFTWARE_PRUEBAS"
                    claveLicencia = "CLAVE_PRUEBAS"
                    ver_programa = "1.0"
                End If
            End If
        End If

        ' The merged breakdown goes in as the tax table, and totalBaseRectificada (net of earlier
        ' credits) goes in the base-total position.
        Dim FacturaEmitida As New AbonoElectronicoPV(numFacturaEmitida, serieNombreDato, emisor, receptor, tipoFact, tipoFacturaRectificativaDato, MostrarQRFactura, DsDirectorio, total, descripcionDato, baseSujetaFactura, baseExentaFactura, baseSujetaLineasFactura, baseExentaLineasFactura, totalSujetaFactura, totalExentaFactura, totalBaseRectificada, totalLineasFactura, diferenciaFactura, totalCuotaFactura, totalImporteFactura, licencia, claveLicencia, receptorIdentificado, ultimaFacturaAbonada, idFacturaTBai_Anulada, NroFactura_Anulada, web_qr_anulacion, numFactura, totalImporteReglamentarioExento, totalImporteReglamentario0, TipoDato, codCliente, ver_programa, nombreSoftware, MostrarQRFactura_EnImpresion, tipoLista_Original)

        Dim xmlFactura As XmlDocument = FacturaEmitida.CreaXMLFacturaElectronica()

        Procesa(xmlFactura)

    End Sub

    ''' <summary>
    ''' Ticket path. The number is the next consecutive from cabFactura rather than the history
    ''' helper, and the credit breakdown is passed without merging it with the invoice breakdown.
    ''' Any exception, including one from signing or sending in Procesa, ends in a message box and
    ''' is not rethrown.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim emisor As EmisorPV = ObtenerDatosEmisor()
            Dim receptor As ReceptorPV = ObtenerReceptor()

            Dim DsCabecera As DataSet = ObtenerDatosCabeceraTicket()
            Dim DsDesglose As DataSet = ObtenerDatosCabeceraImpuestoTicket()

            numFacturaEmitida = CStr(ObtenerNumFacConsecutivo())

            Dim licencia As String = ""
            Dim claveLicencia As String = ""
            Dim nombreSoftware As String = ""

            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, claveLicencia, licencia, nombreSoftware, servidorPruebas, breraSII)
            ver_programa = FuncionesComunes.ObtenerVersion(Principal.bd, alerta_MensajesTICKETBAI)

            If breraSII.Length > 0 Then
                If breraSII = "BIZKAIA" Then
                    If servidorPruebas Then
                        licencia = "LICENCIA_PRUEBAS"
                        nombreSoftware = "SOFTWARE_PRUEBAS"
                        claveLicencia = "CLAVE_PRUEBAS"
                        ver_programa = "1.0"
                    End If
                End If
            End If

            Dim FacturaEmitida As New FacturaModificadaPV(numFacturaEmitida, serieNombreDato, emisor, receptor, tipoFact, tipoFacturaRectificativaDato, MostrarQRFactura, DsCabecera, DsDesglose, descripcionDato, baseSujetaFactura, baseExentaFactura, baseSujetaLineasFactura, baseExentaLineasFactura, totalSujetaFactura, totalExentaFactura, totalBaseFactura, totalLineasFactura, diferenciaFactura, totalCuotaFactura, totalImporteFactura, licencia, claveLicencia, receptorIdentificado, ultimaFacturaAbonada, idFacturaTBai_Anulada, NroFactura_Anulada, web_qr_anulacion, numFactura, 0D, 0D, TipoDato, codCliente, Nombre_Tipo_Documento, ver_programa, nombreSoftware, MostrarQRFactura_EnImpresion, tipoLista_Original, 0D)

            Dim xmlFactura As XmlDocument = FacturaEmitida.CreaXMLFacturaElectronica()

            Procesa(xmlFactura)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints nroCopias copies, using a new Imprimir_R for each copy. Procesa calls it only when
    ''' reimprimir is set, after the credit row has been updated.
    ''' </summary>
    Sub ImprimirTBai()
        For i As Integer = 1 To nroCopias
            Dim ticket As New Imprimir_R(Principal.bd, idterminal, numDecimales, -1, 1)

            ticket.ImprimirTicket(impresora, cabLenght, CLng(numFacturaEmitida), "DGV_Totales_df", "DGV_Desglose_df", secuenciaCorte, puerto, False, True, False)
        Next

    End Sub

    ''' <summary>
    ''' Saves the XML, has it signed, and derives the barcode code and the QR link from the
    ''' signature. It stores these in the credit row and prints if requested. Unless the territory
    ''' is BIZKAIA, it then submits the signed XML and records the reply state.
    ''' </summary>
    Sub Procesa(xmlFactura As XmlDocument)

        Dim rutaFichero As String = RUTA_TICKET_BAI + "\"
        Dim nombreFichero As String = numFacturaEmitida & "_Abono"

        Dim documentoXml As XmlDocument = xmlFactura

        ' The writer below writes to the same path again, so the file left on disk is the one
        ' written as UTF-8 without a byte order mark.
        documentoXml.Save(rutaFichero & nombreFichero & ".xml")

        Dim myXmlTextWriter As XmlTextWriter = New XmlTextWriter(rutaFichero & nombreFichero & ".xml", New UTF8Encoding(False))

        'Save file with format
        documentoXml.WriteTo(myXmlTextWriter)

        'Close the Writer
        myXmlTextWriter.Close()
        documentoXml = Nothing

        Dim pathCertificado As String = Application.StartupPath + "\" + certificado

        Dim firma As New FirmaPV
        ' The signer is given the path without its extension. Its output is read back from the
        ' same name plus "_firmado.xml", and the Load below throws if that file is missing.
        firma.FirmaXML_Xades(rutaFichero & nombreFichero, pathCertificado, False, passCertificado, breraSII)

        Dim xml_firmado As XmlDocument = New XmlDocument()
        xml_firmado.Load(rutaFichero & nombreFichero & "_firmado.xml")

        ' Takes the text of the first ds:SignatureValue element. The code below uses its first 13
        ' characters and the stored signature uses its first 100, so shorter values throw.
        Dim hash_actual As String = xml_firmado.GetElementsByTagName("ds:SignatureValue")(0).InnerText

        ' Code layout: "T", issuer NIF, "F", current timestamp as yyyyMMddHHmmss, "F", the first
        ' 13 signature characters, "F". The CRC is appended after the final F.
        Dim codigoE As String = "T" & NIF_Emisor & "F" & Date.Now.ToString("yyyyMMddHHmmss") & "F" & hash_actual.Substring(0, 13) & "F"

        Dim web_qr As String = FuncionesComunes.ObtenerWebQr(codigoE, descripcionDato, numFactura, totalBaseFactura, breraSII, servidorPruebas)

        Dim enviar As Boolean = True
        Dim crc As String
        Dim actualizaciones As String
        Dim condicionSelected As String

        ' Only BIZKAIA turns sending off. GIPUZKOA and any other territory keep enviar True.
        If breraSII.Length > 0 Then
            Select Case breraSII
                Case "GIPUZKOA"
                Case "BIZKAIA"
                    enviar = False
            End Select
        End If

        ' The check value is computed over the code without the CRC, then appended, and the full
        ' string is what is stored as Codigo_Barras.
        crc = ComprobacionQR.CRC8.calculate(codigoE)
        codigoE += crc

        Principal.bd.GrabacionBD("UPDATE facturas_abono SET web_qr='" & web_qr & "' WHERE abono=" & numAbono)

        ' These values are stored before sending, so the credit row holds its barcode, signature
        ' and dates even when sending fails or is skipped. The description has its single quotes
        ' doubled before it goes into SQL.
        actualizaciones = "Codigo_Barras='" & codigoE & "'"
        actualizaciones = actualizaciones & ", descripcion='" & descripcionDato.Replace("'", "''") & "'"
        actualizaciones = actualizaciones & ", fechayhora_firma='" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'"
        actualizaciones = actualizaciones & ", firma='" & hash_actual.Substring(0, 100) & "'"
        actualizaciones = actualizaciones & ", fecha_expedicion='" & Date.Now.ToString("dd-MM-yyyy") & "'"

        condicionSelected = "abono=" & numAbono

        Principal.bd.Update_BD_Local("facturas_abono", actualizaciones, "", False, condicionSelected, False, "", "", "", -1)

        If reimprimir Then
            ImprimirTBai()
        End If

        If enviar Then
            Dim recepcion As New RecepcionPV
            ' The whole signed document goes over as a string. The XmlDocument reference is
            ' dropped once it has been copied.
            recepcion.comprobanteXml = xml_firmado.OuterXml
            xml_firmado = Nothing

            Dim respuesta As String = ""

            Dim comunicacion As New ComunicacionPV
            comunicacion.EnvioDatosWR(pathCertificado, passCertificado, recepcion, servidorPruebas, breraSII)

            Dim jsonEnvio As String = ""
            jsonEnvio = comunicacion.jsonEnvio
            Dim jsonRespuesta As String = ""
            jsonRespuesta = comunicacion.jsonRespuesta

            ' No reply XML means nothing was received. That branch only logs, and enviado stays
            ' unchanged.
            If Not IsNothing(comunicacion.xmlRespuesta) Then
                comunicacion.xmlRespuesta.Save(rutaFichero & nombreFichero & "_respuesta.xml")

                Dim identificador As String = comunicacion.xmlRespuesta.GetElementsByTagName("IdentificadorTBAI")(0).InnerText
                Dim estado As String = comunicacion.xmlRespuesta.GetElementsByTagName("Estado")(0).InnerText
                Dim descripcionEstado As String = estado

                Dim actualizacion As String = ""
                ' enviado, the send time and the state text are written for every reply, whether
                ' accepted or not.
                actualizacion = "enviado=1"
                actualizacion += ", fecha_envio=NOW(), "
                actualizacion = actualizacion & "respuesta='" & descripcionEstado.Replace("'", "''") & "'"

                Dim condicion As String = "abono=" & numAbono

                Principal.bd.Update_BD_Local("facturas_abono", actualizacion, "", False, condicion, False, "", "", "", -1)

                ' One ABONO log row is written for each reply received.
                Principal.bd.GrabacionBD("INSERT INTO log_ticketbai (fecha, tipo) VALUES (NOW(), 'ABONO')")

                ' Any state whose text lacks "Recibido" is handled as a rejection: the reply is
                ' copied to Errores and respuesta is rewritten as state, space, description. For
                ' example, state "Rechazado" with description "X" gives "Rechazado X".
                If Not estado.Contains("Recibido") Then
                    Dim mensaje As String = comunicacion.xmlRespuesta.GetElementsByTagName("Descripcion")(0).InnerText

                    If Not Directory.Exists(Application.StartupPath + "\TicketBAI\Errores") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath + "\TicketBAI\Errores")
                    End If

                    ' A reply with this name already in Errores, as when the same credit number is
                    ' rejected twice, is replaced.
                    My.Computer.FileSystem.CopyFile(rutaFichero & nombreFichero & "_respuesta.xml", Application.StartupPath + "\TicketBAI\Errores\" & nombreFichero & "_respuesta.xml", True)

                    actualizacion = "respuesta='" & descripcionEstado.Replace("'", "''") & " " & mensaje.Replace("'", "''") & "'"

                    Principal.bd.Update_BD_Local("facturas_abono", actualizacion, "", False, condicion, False, "", "", "", -1)
                End If
            Else
                ' Without a reply, two log rows are written: the usual ABONO and an
                ' ABONO_SIN_RESPUESTA marker.
                Principal.bd.GrabacionBD("INSERT INTO log_ticketbai (fecha, tipo) VALUES (NOW(), 'ABONO')")
                Principal.bd.GrabacionBD("INSERT INTO log_ticketbai (fecha, tipo) VALUES (NOW(), 'ABONO_SIN_RESPUESTA')")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Requests a token with the Empresa credentials, so ObtenerDatosEmisor must have run first.
    ''' Errors are shown and then rethrown to the caller.
    ''' </summary>
    Function getToken() As String

        Try
            Dim _token As New TokenHaciendaPV

            _token.GetTokenHacienda(AutorizacionTBAIUser, AutorizacionTBAIPass)

            Return _token.accessToken

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the issuer from the first Empresa row and copies several of its columns into class
    ''' fields that later steps depend on. With no row it returns Nothing and leaves those fields
    ''' unset.
    ''' </summary>
    Private Function ObtenerDatosEmisor() As EmisorPV
        Dim _emisor As EmisorPV = Nothing
        Dim strDats As String

        strDats = "SELECT * FROM Empresa"
        Dim dtsCli As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strDats)

        If dtsCli.Read Then
            _emisor = New EmisorPV(IIf(IsDBNull(dtsCli.Item("Nombre")), "", dtsCli.Item("Nombre")), IIf(IsDBNull(dtsCli.Item("Direccion")), "", dtsCli.Item("Direccion")), IIf(IsDBNull(dtsCli.Item("Cif")), "", dtsCli.Item("Cif")), IIf(IsDBNull(dtsCli.Item("Provincia")), "", dtsCli.Item("Provincia")), IIf(IsDBNull(dtsCli.Item("CPostal")), "", dtsCli.Item("CPostal")), IIf(IsDBNull(dtsCli.Item("Territorio")), "", dtsCli.Item("Territorio")), IIf(IsDBNull(dtsCli.Item("NombreComercial")), "", dtsCli.Item("NombreComercial")), IIf(IsDBNull(dtsCli.Item("Poblacion")), "", dtsCli.Item("Poblacion")), IIf(IsDBNull(dtsCli.Item("Pais")), "", dtsCli.Item("Pais")), IIf(IsDBNull(dtsCli.Item("Web")), "", dtsCli.Item("Web")))

            provinciaDato = IIf(IsDBNull(dtsCli.Item("Provincia")), "", dtsCli.Item("Provincia"))
            NIF_Emisor = IIf(IsDBNull(dtsCli.Item("Cif")), "", dtsCli.Item("Cif"))
            direccionClienteEmpresa = IIf(IsDBNull(dtsCli.Item("Direccion")), "", dtsCli.Item("Direccion"))
            AutorizacionTBAIUser = IIf(IsDBNull(dtsCli.Item("TBAI_Usuario")), "", dtsCli.Item("TBAI_Usuario"))
            AutorizacionTBAIPass = IIf(IsDBNull(dtsCli.Item("TBAI_Clave")), "", dtsCli.Item("TBAI_Clave"))
            certificado = IIf(IsDBNull(dtsCli.Item("Certificado")), "", dtsCli.Item("Certificado"))
            passCertificado = IIf(IsDBNull(dtsCli.Item("Certificado_Pass")), "", dtsCli.Item("Certificado_Pass"))
            descripcionReceptor = IIf(IsDBNull(dtsCli.Item("NombreComercial")), "", dtsCli.Item("NombreComercial"))
            breraSII = IIf(IsDBNull(dtsCli.Item("Territorio")), "", dtsCli.Item("Territorio"))
            MostrarQRFactura_EnImpresion = IIf(IsDBNull(dtsCli.Item("TBAI_Usuario")), "NO", dtsCli.Item("TBAI_Usuario"))
            tipoLista_Original = IIf(IsDBNull(dtsCli.Item("TBAI_Clave")), "0", dtsCli.Item("TBAI_Clave"))

            ' Only the exact text "1" gives "S". Any other value, including the default "0", gives
            ' "N".
            If tipoLista_Original = "1" Then
                tipoLista_Original = "S"
            Else
                tipoLista_Original = "N"
            End If

            ' "SI" or "1" forces "S", whatever the previous step produced.
            If MostrarQRFactura_EnImpresion = "SI" Or MostrarQRFactura_EnImpresion = "1" Then
                tipoLista_Original = "S"
            End If

        End If

        dtsCli.Close()

        Return _emisor

    End Function

    Private Function ObtenerReceptor() As ReceptorPV
        Dim _receptor As ReceptorPV = Nothing
        Dim strDats As String

        ' The client is looked up by codCliente, which DatosFactura sets. With no match, a
        ' generic "Cliente" receptor with "SI" is built and marked unidentified.
        strDats = "SELECT * FROM clientes WHERE ID=" & Val(codCliente)
        Dim dtsCli As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strDats)

        If dtsCli.Read Then
            nifCliente = IIf(IsDBNull(dtsCli.Item("Cif")), "", dtsCli.Item("Cif"))
            ' Every client found in the table gets "NO" here. The fallback receptor below gets
            ' "SI".
            tipoReceptor = "NO"
            receptorIdentificado = True

            ' A found client with an empty Cif is still used by name, but is marked unidentified.
            If nifCliente.Length < 1 Then
                nifCliente = ""
                receptorIdentificado = False
            End If

            ' Name and surname are joined with a space and trimmed later, so a client with no
            ' surname gets no trailing space.
            Dim nombreCompleto As String = IIf(IsDBNull(dtsCli.Item("Nombre")), "", dtsCli.Item("Nombre")) & " " & IIf(IsDBNull(dtsCli.Item("Apellidos")), "", dtsCli.Item("Apellidos"))

            _receptor = New ReceptorPV(nombreCompleto.Trim(), tipoReceptor, nifCliente, "", IIf(IsDBNull(dtsCli.Item("Pais")), "", dtsCli.Item("Pais")), IIf(IsDBNull(dtsCli.Item("Email2")), "", dtsCli.Item("Email2")), IIf(IsDBNull(dtsCli.Item("Contacto")), "", dtsCli.Item("Contacto")), IIf(IsDBNull(dtsCli.Item("Email")), "", dtsCli.Item("Email")), False, "")
        Else
            receptorIdentificado = False
            _receptor = New ReceptorPV("Cliente", "SI", "", "", "", "", "", "", False, "")
        End If

        Return _receptor

    End Function

    ''' <summary>
    ''' Builds one detail row per invoice line, numbered from 1, and adds each line's Base, Total
    ''' and quota into the invoice accumulators. Unit price, discount and quota are negated here,
    ''' but BaseImponible is not.
    ''' </summary>
    Private Function ObtenerDatosCabecera() As DataSet

        Dim tabla As String = "detfactura"

        If esBoleta Then
            tabla = "detfacturaticket"
        End If

        Dim ds As New DataSet
        Dim DtReporte As DataTable = ds.Tables.Add("Detalles")

        DtReporte.Columns.Add("NumLinea")
        DtReporte.Columns.Add("TipoProductoServicio")
        DtReporte.Columns.Add("Descripcion")
        DtReporte.Columns.Add("Unidades")
        DtReporte.Columns.Add("TipoDescuento")
        DtReporte.Columns.Add("PorcentajeDescuento")
        DtReporte.Columns.Add("ImporteUnitario")
        DtReporte.Columns.Add("ImporteDescuento")
        DtReporte.Columns.Add("BaseImponible")
        DtReporte.Columns.Add("TipoOperacion")
        DtReporte.Columns.Add("ImporteBruto")
        DtReporte.Columns.Add("TipoLinea")
        DtReporte.Columns.Add("TipoImpuesto")
        DtReporte.Columns.Add("CuotaImpuesto")
        DtReporte.Columns.Add("ImporteTotal")
        DtReporte.Columns.Add("CodigoImpuesto")

        Dim i As Integer = 1

        Dim strDats As String = "SELECT * FROM " & tabla & " WHERE Factura=" & numFactura

        If nroFacturaRectificada > 0 Then
            strDats = "SELECT * FROM moddetfactura WHERE Factura='" & numFactura & "' AND NumModificacion=" & nroFacturaRectificada
        End If

        Dim dtsFra As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strDats)

        While dtsFra.Read

            ' Always computed as tax-included, whatever ImpuestoIncluido says. A Precio of 12.10
            ' at TipoIVA 21 gives 12.10 - 12.10/1.21 = 2.10 of tax, so ImporteUnitario is
            ' -10.00000000.
            Dim impuestoPrecio As Double = ObtenerValorImpuesto(True, dtsFra.Item("Precio"), dtsFra.Item("TipoIVA"))
            Dim impuestoTotal As Double = ObtenerValorImpuesto(True, dtsFra.Item("Total"), dtsFra.Item("TipoIVA"))

            Dim nuevaFila As DataRow = DtReporte.NewRow

            nuevaFila("NumLinea") = i
            nuevaFila("TipoProductoServicio") = ObtenerTipoProducto(dtsFra.Item("Codigo"))
            nuevaFila("Descripcion") = dtsFra.Item("Codigo")
            nuevaFila("Unidades") = FormatNumber(dtsFra.Item("Cantidad"), 8)
            nuevaFila("TipoDescuento") = "1"
            nuevaFila("PorcentajeDescuento") = dtsFra.Item("PorcentajeDto")
            nuevaFila("ImporteUnitario") = FormatNumber((dtsFra.Item("Precio") - impuestoPrecio) * -1, 8)
            nuevaFila("ImporteDescuento") = FormatNumber((dtsFra.Item("Precio") * dtsFra.Item("Cantidad") - dtsFra.Item("Total")) * -1, 8)
            nuevaFila("BaseImponible") = FormatNumber(dtsFra.Item("Total") - impuestoTotal, 8)
            nuevaFila("TipoOperacion") = "S2"
            nuevaFila("ImporteBruto") = dtsFra.Item("Precio") * dtsFra.Item("Cantidad") - dtsFra.Item("ImporteDto")
            nuevaFila("TipoLinea") = 2
            nuevaFila("TipoImpuesto") = dtsFra.Item("TipoIVA")
            nuevaFila("CuotaImpuesto") = FormatNumber(dtsFra.Item("TotalImporteReglamentario0") * -1, 2)
            ' Tax included: price times quantity. Otherwise, the line's reglamentary amount is
            ' added on top.
            nuevaFila("ImporteTotal") = IIf(ImpuestoIncluido, dtsFra.Item("Precio") * dtsFra.Item("Cantidad"), dtsFra.Item("Precio") * dtsFra.Item("Cantidad") + dtsFra.Item("TotalImporteReglamentario0"))

            Dim tipoIVA As Double

            ' Lines with Sujeto above 0 count as subject base. Zero or negative counts as exempt.
            If dtsFra.Item("Sujeto") > 0 Then
                baseSujetaLineasFactura += dtsFra.Item("Base")
            Else
                baseExentaLineasFactura += dtsFra.Item("Base")
            End If

            tipoIVA = dtsFra.Item("TipoIVA")
            ' Only rates 12 and 14 get their own codes, 2 and 3. Every other rate gets 0.
            Select Case tipoIVA
                Case 12
                    nuevaFila("CodigoImpuesto") = 2
                Case 14
                    nuevaFila("CodigoImpuesto") = 3
                Case Else
                    nuevaFila("CodigoImpuesto") = 0
            End Select

            totalLineasFactura += dtsFra.Item("Total")
            totalCuotaFactura += dtsFra.Item("TotalImporteReglamentario0")

            DtReporte.Rows.Add(nuevaFila)

            i += 1

        End While

        dtsFra.Close()

        ' Derived once all lines are read. With the header bases at 0, subject lines of 80, exempt
        ' lines of 20 and line totals of 100 give a base of 100 and a difference of 0. A quota of
        ' 21 then makes the importe 121.
        totalSujetaFactura = baseSujetaFactura + baseSujetaLineasFactura
        totalExentaFactura = baseExentaLineasFactura + baseExentaFactura
        totalBaseFactura = totalSujetaFactura + totalExentaFactura
        diferenciaFactura = totalBaseFactura - totalLineasFactura
        totalImporteFactura = totalBaseFactura + totalCuotaFactura

        Return ds

    End Function

    ''' <summary>
    ''' Groups the invoice lines by TipoIVA. Each row holds the rate in Cabe, the summed Total in
    ''' Desgl and the summed Cuota in pie, the last two formatted to 2 decimals.
    ''' </summary>
    Private Function ObtenerDatosCabeceraImpuesto() As DataSet
        Dim tabla As String = "detfactura"
        Dim tablaconsulta As String = "cabfactura"
        Dim campoFactura As String = "Factura"

        If esBoleta Then
            tabla = "detfacturaticket"
            tablaconsulta = "cabfacturaticket"
        End If

        Dim ds As New DataSet
        Dim DtReporte As DataTable = ds.Tables.Add("Desglose")

        DtReporte.Columns.Add("Cabe")
        DtReporte.Columns.Add("Desgl")
        DtReporte.Columns.Add("pie")

        Dim i As Integer = 1

        Dim strDats As String = "SELECT * FROM " & tabla & " WHERE Factura=" & numFactura

        strDats = "SELECT " & tabla & ".TipoIVA AS Tipo, SUM(" & tabla & ".Total) AS TotalImporteExento, SUM(Cuota) AS Cuota FROM " & tabla & " INNER JOIN " & tablaconsulta & " ON " & tabla & "." & campoFactura & " = " & tablaconsulta & ".Numero WHERE " & tabla & "." & campoFactura & " = " & numFactura & " GROUP BY TipoIVA"

        ' For a modified invoice, the lines are joined to their modification header on
        ' NumModificacion and filtered to that modification.
        If nroFacturaRectificada > 0 Then
            tabla = "moddetfactura"
            tablaconsulta = "modificacionesfac"
            strDats = "SELECT " & tabla & ".TipoIVA AS Tipo, SUM(" & tabla & ".Total) AS TotalImporteExento, SUM(Cuota) AS Cuota FROM " & tabla & " INNER JOIN " & tablaconsulta & " ON " & tabla & ".NumModificacion = " & tablaconsulta & ".Numero WHERE " & tabla & "." & campoFactura & " = " & numFactura & " AND " & tabla & ".NumModificacion = " & nroFacturaRectificada & " GROUP BY TipoIVA"
        End If

        Dim dtsFraTipoImp As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strDats)

        Dim nuevaFila As DataRow
        Dim cuota As Double
        Dim base As Double

        While dtsFraTipoImp.Read
            nuevaFila = DtReporte.NewRow

            cuota = dtsFraTipoImp.Item("Cuota")
            base = dtsFraTipoImp.Item("TotalImporteExento")

            nuevaFila("Cabe") = dtsFraTipoImp.Item("Tipo")
            nuevaFila("Desgl") = FormatNumber(base, 2)
            nuevaFila("pie") = FormatNumber(cuota, 2)

            DtReporte.Rows.Add(nuevaFila)

            i += 1
        End While

        dtsFraTipoImp.Close()

        Return ds
    End Function

    ''' <summary>
    ''' Defaults to "01" when the product is missing or its TipoProducto is NULL. Longer values are
    ''' cut to their first two characters, so "015" becomes "01".
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim tipo As String = "01"
        Dim strDats As String = "SELECT * FROM productos WHERE Codigo=" & cod

        Dim dtsProd As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strDats)

        If dtsProd.Read Then
            tipo = IIf(IsDBNull(dtsProd.Item("TipoProducto")), "01", dtsProd.Item("TipoProducto"))
        End If
        dtsProd.Close()

        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If

        Return tipo
    End Function

    ''' <summary>
    ''' Same lookup as ObtenerTipoProducto, but on TipoLista, with "NO" as the default and the same
    ''' two-character cut.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim codigo As String = "NO"
        Dim strDats As String = "SELECT * FROM productos WHERE Codigo=" & cod

        Dim dtsProd As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strDats)

        If dtsProd.Read Then
            codigo = IIf(IsDBNull(dtsProd.Item("TipoLista")), "NO", dtsProd.Item("TipoLista"))
        End If
        dtsProd.Close()

        If codigo.Length > 2 Then
            codigo = codigo.Substring(0, 2)
        End If

        Return codigo
    End Function

    ''' <summary>
    ''' Fills one Detalles table in two passes: the invoice lines, then this credit's lines. Each
    ''' pass numbers from 1, so NumLinea values repeat. Prices are made absolute, so signs follow
    ''' Cantidad. Only the credit pass adds into the credit accumulators.
    ''' </summary>
    Private Function ObtenerDatosCabeceraTicket() As DataSet

        Dim tabla As String = "lineasabono"

        Dim ds As New DataSet
        Dim DtReporte As DataTable = ds.Tables.Add("Detalles")

        DtReporte.Columns.Add("NumLinea")
        DtReporte.Columns.Add("TipoProductoServicio")
        DtReporte.Columns.Add("Descripcion")
        DtReporte.Columns.Add("Unidades")
        DtReporte.Columns.Add("TipoDescuento")
        DtReporte.Columns.Add("PorcentajeDescuento")
        DtReporte.Columns.Add("ImporteUnitario")
        DtReporte.Columns.Add("ImporteDescuento")
        DtReporte.Columns.Add("BaseImponible")
        DtReporte.Columns.Add("TipoOperacion")
        DtReporte.Columns.Add("ImporteBruto")
        DtReporte.Columns.Add("TipoLinea")
        DtReporte.Columns.Add("TipoImpuesto")
        DtReporte.Columns.Add("CuotaImpuesto")
        DtReporte.Columns.Add("ImporteTotal")
        DtReporte.Columns.Add("CodigoImpuesto")

        tabla = "detfactura"

        If esBoleta Then
            tabla = "DetFacturaTicket"
        End If

        Dim i As Integer = 1

        Dim strDats As String = "SELECT * FROM " & tabla & " WHERE Factura=" & numFactura

        If nroFacturaRectificada > 0 Then
            strDats = "SELECT * FROM moddetfactura WHERE Factura='" & numFactura & "' AND NumModificacion=" & nroFacturaRectificada
        End If

        Dim dtsFra As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strDats)

        While dtsFra.Read

            ' Taking the absolute value gives positive unit amounts whatever sign the stored price
            ' has. Unlike ObtenerDatosCabecera, nothing on these invoice lines is negated.
            Dim precio As Double = Math.Abs(dtsFra.Item("Precio"))
            Dim impuestoPrecio As Double = ObtenerValorImpuesto(True, precio, dtsFra.Item("TipoIVA"))
            Dim impuestoTotal As Double = ObtenerValorImpuesto(True, dtsFra.Item("Total"), dtsFra.Item("TipoIVA"))

            Dim nuevaFila As DataRow = DtReporte.NewRow

            nuevaFila("NumLinea") = i
            nuevaFila("TipoProductoServicio") = ObtenerTipoProducto(dtsFra.Item("Codigo"))
            nuevaFila("Descripcion") = dtsFra.Item("Codigo")
            nuevaFila("Unidades") = FormatNumber(dtsFra.Item("Cantidad"), 8)
            nuevaFila("TipoDescuento") = "1"
            nuevaFila("PorcentajeDescuento") = dtsFra.Item("PorcentajeDto")
            nuevaFila("ImporteUnitario") = FormatNumber(precio - impuestoPrecio, 8)
            nuevaFila("ImporteDescuento") = FormatNumber(precio * dtsFra.Item("Cantidad") - dtsFra.Item("Total"), 8)
            nuevaFila("BaseImponible") = FormatNumber(dtsFra.Item("Total") - impuestoTotal, 8)
            nuevaFila("TipoOperacion") = "S2"
            nuevaFila("ImporteBruto") = precio * dtsFra.Item("Cantidad") - dtsFra.Item("ImporteDto")
            nuevaFila("TipoLinea") = 2
            nuevaFila("TipoImpuesto") = dtsFra.Item("TipoIVA")
            nuevaFila("CuotaImpuesto") = FormatNumber(dtsFra.Item("TotalImporteReglamentario0"), 2)
            nuevaFila("ImporteTotal") = IIf(ImpuestoIncluido, precio * dtsFra.Item("Cantidad"), precio * dtsFra.Item("Cantidad") + dtsFra.Item("TotalImporteReglamentario0"))

            Dim tipoIVA As Double = dtsFra.Item("TipoIVA")
            Select Case tipoIVA
                Case 12
                    nuevaFila("CodigoImpuesto") = 2
                Case 14
                    nuevaFila("CodigoImpuesto") = 3
                Case Else
                    nuevaFila("CodigoImpuesto") = 0
            End Select

            DtReporte.Rows.Add(nuevaFila)

            i += 1

        End While

        dtsFra.Close()

        ' Second pass: the lines of this credit, renumbered from 1.
        tabla = "lineasabono"
        i = 1

        strDats = "SELECT * FROM " & tabla & " WHERE Abono=" & numAbono

        dtsFra = Principal.bd.ConsultaBD_DataTableReader(strDats)

        While dtsFra.Read

            Dim precioAbono As Double = Math.Abs(dtsFra.Item("Precio"))
            Dim impuestoPrecioAbono As Double = ObtenerValorImpuesto(True, precioAbono, dtsFra.Item("TipoIVA"))
            Dim impuestoTotalAbono As Double = ObtenerValorImpuesto(True, dtsFra.Item("Total"), dtsFra.Item("TipoIVA"))

            Dim filaAbono As DataRow = DtReporte.NewRow

            filaAbono("NumLinea") = i
            filaAbono("TipoProductoServicio") = ObtenerTipoProducto(dtsFra.Item("Codigo"))
            filaAbono("Descripcion") = dtsFra.Item("Codigo")
            filaAbono("Unidades") = FormatNumber(dtsFra.Item("Cantidad"), 8)
            filaAbono("TipoDescuento") = "1"
            filaAbono("PorcentajeDescuento") = dtsFra.Item("PorcentajeDto")
            filaAbono("ImporteUnitario") = FormatNumber(precioAbono - impuestoPrecioAbono, 8)
            ' For credit lines, this column carries the stored Base rounded to 2 decimals, not a
            ' computed discount.
            filaAbono("ImporteDescuento") = FormatNumber(dtsFra.Item("Base"), 2)
            ' Rounded to 2 decimals, then negated. A Total of 12.10 at 21 loses 2.10 of tax and is
            ' stored as -10.
            filaAbono("BaseImponible") = CDbl(FormatNumber(dtsFra.Item("Total") - impuestoTotalAbono, 2)) * -1
            filaAbono("TipoOperacion") = "S2"
            filaAbono("ImporteBruto") = precioAbono * dtsFra.Item("Cantidad") - dtsFra.Item("ImporteDto")
            filaAbono("TipoLinea") = 2
            filaAbono("TipoImpuesto") = dtsFra.Item("TipoIVA")
            filaAbono("CuotaImpuesto") = FormatNumber(dtsFra.Item("TotalImporteReglamentario0"), 2)
            filaAbono("ImporteTotal") = IIf(ImpuestoIncluido, precioAbono * dtsFra.Item("Cantidad"), precioAbono * dtsFra.Item("Cantidad") + dtsFra.Item("TotalImporteReglamentario0"))

            Dim tipoIVAAbono As Double

            If dtsFra.Item("Sujeto") > 0 Then
                baseSujetaLineasAbono += dtsFra.Item("Base")
            Else
                baseExentaLineasAbono += dtsFra.Item("Base")
            End If

            tipoIVAAbono = dtsFra.Item("TipoIVA")
            Select Case tipoIVAAbono
                Case 12
                    filaAbono("CodigoImpuesto") = 2
                Case 14
                    filaAbono("CodigoImpuesto") = 3
                Case Else
                    filaAbono("CodigoImpuesto") = 0
            End Select

            totalLineasAbono += dtsFra.Item("Total")
            totalCuotaAbono += dtsFra.Item("TotalImporteReglamentario0")

            DtReporte.Rows.Add(filaAbono)

            i += 1

        End While

        dtsFra.Close()

        ' Credit totals come from the line sums plus the header-level credit bases, and the
        ' importe adds the summed quota. For example, a base of 50 and a quota of 10.50 give
        ' 60.50.
        totalSujetaAbono = baseSujetaAbono + baseSujetaLineasAbono
        totalExentaAbono = baseExentaLineasAbono + baseExentaAbono
        totalBaseAbono = totalSujetaAbono + totalExentaAbono
        baseAbono = totalBaseAbono
        totalImporteAbono = baseAbono + totalCuotaAbono

        Return ds

    End Function

    ''' <summary>
    ''' Groups impuestosabono by Tipo for every row whose NumFactura is this invoice, so all credits
    ''' recorded against it are summed. Abs makes both amounts positive before they are formatted.
    ''' </summary>
    Private Function ObtenerDatosCabeceraImpuestoTicket() As DataSet

        Dim tabla As String = "impuestosabono"
        Dim tablaconsulta As String = "detabono"
        Dim campoFactura As String = "NumFactura"

        Dim ds As New DataSet
        Dim DtReporte As DataTable = ds.Tables.Add("Desglose")

        DtReporte.Columns.Add("Cabe")
        DtReporte.Columns.Add("Desgl")
        DtReporte.Columns.Add("pie")

        Dim i As Integer = 1

        Dim strDats As String = ""
        strDats = "SELECT " & tabla & ".TipoIVA AS Tipo, SUM(" & tabla & ".Total) AS TotalImporteExento, SUM(CuotaIVA) AS Cuota FROM " & tabla & " WHERE " & tabla & "." & campoFactura & " = " & numFactura & " GROUP BY Tipo"

        Dim dtsFraTipoImp As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(strDats)

        Dim nuevaFila As DataRow
        Dim cuota As Double
        Dim base As Double

        While dtsFraTipoImp.Read
            nuevaFila = DtReporte.NewRow

            cuota = Math.Abs(dtsFraTipoImp.Item("Cuota"))
            base = Math.Abs(dtsFraTipoImp.Item("TotalImporteExento"))

            nuevaFila("Cabe") = dtsFraTipoImp.Item("Tipo")
            nuevaFila("Desgl") = FormatNumber(base, 2)
            nuevaFila("pie") = FormatNumber(cuota, 2)

            DtReporte.Rows.Add(nuevaFila)

            i += 1
        End While

        dtsFraTipoImp.Close()

        Return ds

    End Function

    ''' <summary>
    ''' Adds one row per invoice rate row. When the credit breakdown has the same rate, the row
    ''' holds the invoice amount minus the credit amount. When no credit row has that rate, the
    ''' row repeats the invoice amount with its own tax.
    ''' </summary>
    Private Function Unir2DataSetsPVAbono(dsFactura As DataSet, dsAbono As DataSet) As DataSet
        Dim ds As New DataSet
        Dim DtReporte As DataTable = ds.Tables.Add("Desglose")

        DtReporte.Columns.Add("Cabe")
        DtReporte.Columns.Add("Desgl")
        DtReporte.Columns.Add("pie")

        ' Rates that appear only in the credit breakdown produce no row, because the outer loop
        ' walks only the invoice rates.
        For Each filaFactura As DataRow In dsFactura.Tables("Desglose").Rows
            Dim conAbono As Boolean = False
            For Each filaAbono As DataRow In dsAbono.Tables("Desglose").Rows
                If filaFactura("Cabe") = filaAbono("Cabe") Then
                    conAbono = True
                    Dim nuevaFila As DataRow = DtReporte.NewRow

                    nuevaFila("Cabe") = filaFactura("Cabe")

                    Dim importeAbono As Double = filaAbono("Desgl")
                    ' With tax included, invoice 121 and credit 60.50 at rate 21 give an importe
                    ' of 60.50 and a cuota of 60.50 - 60.50/1.21 = 10.50. The row then holds Desgl
                    ' 50.00 and pie 10.50.
                    Dim importe As Double = filaFactura("Desgl") - Math.Abs(importeAbono)
                    Dim cuota As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaFactura("Desgl") - importeAbono, filaFactura("Cabe"))

                    nuevaFila("pie") = FormatNumber(cuota, 2)
                    nuevaFila("Desgl") = FormatNumber(importe - cuota, 2)

                    DtReporte.Rows.Add(nuevaFila)
                End If
            Next

            If Not conAbono Then
                Dim filaSinAbono As DataRow = DtReporte.NewRow

                filaSinAbono("Cabe") = filaFactura("Cabe")

                Dim importeFactura As Double = filaFactura("Desgl")
                importeFactura = Math.Abs(importeFactura)

                ' Example for a rate with no credit: 100 at rate 10 with tax not included gives
                ' cuota 10.00 and Desgl 90.00, since Desgl is always importe minus cuota.
                Dim cuotaFactura As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaFactura("Desgl"), filaFactura("Cabe"))

                filaSinAbono("pie") = FormatNumber(cuotaFactura, 2)
                filaSinAbono("Desgl") = FormatNumber(importeFactura - cuotaFactura, 2)

                DtReporte.Rows.Add(filaSinAbono)
            End If
        Next

        Return ds
    End Function

    ''' <summary>
    ''' With tax included, returns the tax contained in a gross amount: 121 at 21 gives 121 - 100 =
    ''' 21. Otherwise it applies the rate to a net amount: 100 at 21 gives 21. A zero rate gives 0,
    ''' and a negative base gives a negative result.
    ''' </summary>
    Public Function ObtenerValorImpuesto(_impuestoIncluido As Boolean, base As Double, tipoImpuesto As Double) As Double
        Dim valor As Double = 0

        If _impuestoIncluido Then
            valor = base - base / (1 + tipoImpuesto / 100)
        Else
            valor = base * (tipoImpuesto / 100)
        End If

        Return valor
    End Function
End Class
