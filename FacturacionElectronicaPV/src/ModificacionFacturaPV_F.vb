' Builds, signs, records and sends an electronic rectifying document for a point-of-sale sale that
' was corrected by a credit note (numAbono), either as an invoice or as a ticket (esboleta). A
' constructor stores the sale and credit-note numbers, points the shared Principal connection at
' the given database and calls DatosFactura, which loads header values, credit-note amounts and
' the hash-chaining data of the previous and current records into fields. Enviar then runs
' CrearFactura or CrearTicket, and both follow the same path. They build the issuer, the receiver
' and the line and tax DataSets, whose builders add into the total fields, then create the XML
' through FacturaModificadaPV and hand it to Procesa. Procesa saves and signs the file, builds the
' QR text, writes results back to the credit-note row, optionally prints, and submits the signed
' XML. Totals are added with += and never reset, so each instance is meant to produce one
' document.
Imports FacturacionElectronicaPV.ComponenteXADES
Imports FacturacionElectronicaPV.ComercioElectronico
Imports System.Xml
Imports System.IO
Imports System.Text

Public Class ModificacionFacturaPV_F

    ''' <summary>
    ''' Credit-note sale number; it is the NumVenta that Procesa's updates target and the key for
    ''' the credit-note line and tax queries.
    ''' </summary>
    Private numAbono As String
    ''' <summary>
    ''' Number of the sale being modified, kept as text but converted with CLng in several places,
    ''' so it must hold a whole number.
    ''' </summary>
    Private numeroVenta As String
    ''' <summary>
    ''' Set by CrearFactura/CrearTicket from ObtenerNumAbonoRectificativo; it must be numeric for
    ''' CDbl and also becomes the base name of the saved XML file in Procesa.
    ''' </summary>
    Private numFacturaRectificada As String = ""
    Private token As String
    Private numFacturaModificada As String = ""
    ''' <summary>
    ''' loginMod and claveMod are only filled by Crear_Emisor, so getToken must not run before an
    ''' issuer has been built.
    ''' </summary>
    Private loginMod As String = ""
    Private claveMod As String = ""
    ''' <summary>
    ''' File name of the signing certificate, resolved under StartupPath\XMLFiles; it stays Nothing
    ''' until Crear_Emisor reads an empresas row.
    ''' </summary>
    Private rutaCertificado As String
    Private DedAgenciaTributaria As String
    ''' <summary>
    ''' Set in Crear_Emisor; CrearFactura and CrearTicket read its Length, so an empresas row must
    ''' exist before the file name is built.
    ''' </summary>
    Private sufijoFichero As String
    ''' <summary>
    ''' Base accumulators for the sale's own lines, filled by Crear_Detalle: type 1 versus type 2 is
    ''' chosen per line by a column comparison, and positive versus negative by the sign of the
    ''' amount.
    ''' </summary>
    Private baseTipo1Positiva As Decimal
    Private baseTipo1Negativa As Decimal
    Private baseTipo2Positiva As Decimal
    Private baseTipo2Negativa As Decimal
    ''' <summary>
    ''' Derived at the end of Crear_Detalle from the four base accumulators and the running discount
    ''' and tax sums.
    ''' </summary>
    Private totalPositivo As Decimal
    Private totalNegativo As Decimal
    Private totalFactura As Decimal
    Private totalDescuentos As Decimal
    Private totalNeto As Decimal
    Private totalImpuestos As Decimal
    Private totalConImpuestos As Decimal
    ''' <summary>
    ''' Same accumulators and totals as above, but filled by Crear_DetalleFacturasRecti from the
    ''' credit-note lines.
    ''' </summary>
    Private baseTipo1PositivaRect As Decimal
    Private baseTipo1NegativaRect As Decimal
    Private baseTipo2PositivaRect As Decimal
    Private baseTipo2NegativaRect As Decimal
    Private totalPositivoRect As Decimal
    Private totalNegativoRect As Decimal
    Private totalFacturaRect As Decimal
    Private totalDescuentosRect As Decimal
    Private totalNetoRect As Decimal
    Private totalImpuestosRect As Decimal
    Private totalConImpuestosRect As Decimal
    Private baseRecargo As Decimal
    Private importeVenta As Decimal
    Private baseImponible As Decimal
    Private impuestoTotal As Decimal
    Private importeTarifa1 As Decimal
    Private importeTarifa2 As Decimal
    Private importeTarifa3 As Decimal
    Private importe_01_tarifa3 As Decimal
    Private importe_02_tarifa3 As Decimal
    Private importe_03_tarifa3 As Decimal
    Private Tarifa4 As Decimal
    Private importeAdicional As Decimal
    ''' <summary>
    ''' Loaded by DatosFactura from the header; when True, line amounts are treated as tax-inclusive
    ''' and tax is extracted from them rather than added on top.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Private fechaUltimaFactura As DateTime
    Private nombre_arch As String = ""
    Private codTipoRectificativa As String = ""
    Private codTipoFactura As String = ""
    Private observaciones As String = ""
    Private codPaisEmpresa As String = ""
    Private codPostalEmpresa As String = ""
    Private direccionEmpresa As String = ""
    Private nombreEmpresa As String
    Private codCliente As Integer
    Private codClienteAbono As Integer
    Private nombreCliente As String = ""
    Private tipoIdCliente As String
    ''' <summary>
    ''' Root folder for generated files; Procesa writes into its XMLFiles subfolder.
    ''' </summary>
    Private dirfichgenerado As String = System.Windows.Forms.Application.StartupPath + ""
    Private esboleta As Boolean = False
    Private impresora As String
    Private numCaracteres As Integer
    Private tienda As String
    Private entrega As String
    Private cambio As String
    Private puerto As String
    Private secuenciaCorte As String
    Private numDecimales As Integer = 2
    Private idTerminal As String
    Private imprimir As Boolean = False
    Private numeroCopias As Integer = 1
    Private clienteIdentificado As Boolean = False
    ''' <summary>
    ''' -1 means no previous chained record was found; CrearFactura/CrearTicket may later replace it
    ''' with the rectifying number minus one.
    ''' </summary>
    Private idUltimaFactura As Long = -1
    ''' <summary>
    ''' Chaining data of the previous record; these fields stay empty strings when DatosFactura
    ''' finds no previous record.
    ''' </summary>
    Private numSerieAnterior As String = ""
    Private fechaAnterior As String = ""
    Private huellaAnterior As String = ""
    Private importeAbono As Decimal
    Private impuestoAbono As Decimal
    Private numSerieActual As String
    Private huellaActual As String
    Private tipoOperacion As String = ""
    Private claveVersion As String = ""
    Private versionSistema As String = ""
    Private ServidorPruebas As Boolean = False
    Private codemp As String = ""
    ''' <summary>
    ''' Latest modification number of the sale; a value above zero makes DatosFactura, Crear_Detalle
    ''' and Crear_Impuestos read the history version instead of the live tables.
    ''' </summary>
    Private NumModificaciones As Long = -1
    Private tipoSistema As String = ""
    Private indicadorSistema As String = ""

    ''' <summary>
    ''' Constructor without printer settings: imprimir keeps its default False, so Procesa never
    ''' prints for instances created this way.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _numAbono As String, _esboleta As Boolean)
        ' Principal.bd and Principal.con are shared, so constructing an instance repoints every
        ' other piece of code that uses Principal at this database.
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        numeroVenta = numero
        numAbono = _numAbono
        esboleta = _esboleta
        ' Must follow the assignment of Principal.con, because obtenerNombreBD reads its
        ' DataSource and ConnectionString.
        Principal.tipo_programa = obtenerNombreBD()
        ServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        ' Ensures the XMLFiles folder exists before Procesa saves the unsigned XML and the
        ' response file there.
        If Not File.Exists(System.Windows.Forms.Application.StartupPath & "\XMLFiles") Then
            My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\XMLFiles")
        End If

        If Not File.Exists(dirfichgenerado) Then
            My.Computer.FileSystem.CreateDirectory(dirfichgenerado)
        End If

        ' Runs last because it needs numeroVenta, numAbono, esboleta and Principal.bd to already
        ' be set.
        DatosFactura()

    End Sub

    ''' <summary>
    ''' Constructor used when printing: the printer, width, cash, cut-sequence, port and decimals
    ''' values are kept only for ImprimirTBai, and _nroCopias sets how many copies it prints.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _numAbono As String, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        numAbono = _numAbono
        numeroVenta = CStr(numVenta)
        esboleta = boleta
        impresora = _impresora
        numCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimales = _numDecimales
        idTerminal = _iderminal
        numeroCopias = _nroCopias
        imprimir = _imprimir
        Principal.tipo_programa = obtenerNombreBD()
        ServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        If Not File.Exists(System.Windows.Forms.Application.StartupPath & "\XMLFiles") Then
            My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\XMLFiles")
        End If

        If Not File.Exists(dirfichgenerado) Then
            My.Computer.FileSystem.CreateDirectory(dirfichgenerado)
        End If

        DatosFactura()

    End Sub


    ''Función que devuelve el nombre de la Base de Datos General (EMPRESA)
    Public Function obtenerNombreBD() As String
        ' Keeps the part of the DataSource file name before "Bases de Datos"; for example a file
        ' name "ACME Bases de Datos" yields "ACME ", and a name without that text is kept whole.
        Dim nom_bd As String = ""
        nom_bd = Split(IO.Path.GetFileName(Principal.con.DataSource), "Bases de Datos")(0)
        ' For connection strings containing "easy" or "optipropiedades" in any case, the catalog
        ' name replaces the file-derived name; either result is upper-cased before returning.
        If (LCase(Principal.con.ConnectionString).Contains("easy") Or LCase(Principal.con.ConnectionString).Contains("optipropiedades")) Then
            nom_bd = Principal.con.Database
        End If
        Return UCase(nom_bd)
    End Function


    ''' <summary>
    ''' Loads every value the document needs before any entity is built: the header (live table or
    ''' latest history entry), the credit note's net amount and tax, and the hash, series and date
    ''' of the previous and current chained records.
    ''' </summary>
    Public Sub DatosFactura()
        Dim tabla_destino = "albcli"
        If esboleta Then
            tabla_destino = "albclipos"
        End If
        Dim totalDescuento As Double = 0

        Dim SqlUA = "SELECT * FROM " + tabla_destino + " WHERE NumVenta = " & numeroVenta
        NumModificaciones = FuncionesModificacionFacturas.ObtenerNumUltimaModificacion_F(Principal.bd, CLng(numeroVenta), esboleta)
        ' With at least one modification, the header comes from hist_FacturasModificadas for the
        ' latest NumHistorial, and there NumVenta is compared as quoted text.
        If NumModificaciones > 0 Then
            SqlUA = "SELECT  * FROM hist_FacturasModificadas WHERE NumVenta = '" & numeroVenta & "' AND NumHistorial = " & NumModificaciones
        End If

        Dim drUA As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(SqlUA)
        If drUA.Read Then
            ' A missing date falls back to the current moment and a missing client to 0, which
            ' later makes Crear_Receptor find no client.
            fechaUltimaFactura = IIf(IsDBNull(drUA("Fecha")), Date.Now, drUA("Fecha"))
            codCliente = IIf(IsDBNull(drUA("ID")), 0, drUA("ID"))
            ' Any non-zero value marks the sale as tax-inclusive.
            ImpuestoIncluido = IIf(drUA("ImpuestoIncluido") = 0, False, True)
            totalDescuento = IIf(IsDBNull(drUA("TotalDescuento")), 0, drUA("TotalDescuento"))
            claveVersion = IIf(IsDBNull(drUA("")), "", drUA(""))
            importeAdicional = IIf(IsDBNull(drUA("")), 0, drUA(""))
        End If
        drUA.Close()

        ' Reads the credit-note row; its net amount is TotalDescuento minus its tax, for example
        ' 121 − 21 = 100.
        SqlUA = "" & numAbono
        If esboleta Then
            SqlUA = "" & numAbono
        End If
        drUA = Principal.bd.ConsultaBD_DataTableReader(SqlUA)
        If drUA.Read Then
            codClienteAbono = IIf(IsDBNull(drUA("ID")), 0, drUA("ID"))
            importeAbono = IIf(IsDBNull(drUA("TotalDescuento")), 0, drUA("TotalDescuento"))
            impuestoAbono = IIf(IsDBNull(drUA("")), 0, drUA(""))
            importeAbono = importeAbono - impuestoAbono
        End If
        drUA.Close()

        ' tipoOperacion is changed only when the header names a client.
        If codCliente > 0 Then
            tipoOperacion = ""
        End If

        ' Previous-record chaining data is looked up only when obtenerUltimaFactura returns a
        ' positive id; otherwise the three fields keep their empty defaults.
        idUltimaFactura = obtenerUltimaFactura()
        If idUltimaFactura > 0 Then
            ' The trailing number differs between invoices (3) and tickets (4), so each document
            ' kind chains only with records of its own kind.
            SqlUA = "" & idUltimaFactura & "" & IIf(Not esboleta, 3, 4)
            drUA = Principal.bd.ConsultaBD_DataTableReader(SqlUA)
            If drUA.Read Then
                huellaAnterior = IIf(IsDBNull(drUA("")), "", drUA(""))
                numSerieAnterior = IIf(IsDBNull(drUA("")), "", drUA(""))
                fechaAnterior = IIf(IsDBNull(drUA("")), "", drUA(""))
            End If
            drUA.Close()
        End If

        ' Reads the hash and series already stored for this sale, using 1 for invoices and 2 for
        ' tickets in the same way.
        SqlUA = "" & numeroVenta & "" & IIf(Not esboleta, 1, 2)
        drUA = Principal.bd.ConsultaBD_DataTableReader(SqlUA)
        If drUA.Read Then
            huellaActual = IIf(IsDBNull(drUA("")), "", drUA(""))
            numSerieActual = IIf(IsDBNull(drUA("")), "", drUA(""))
        End If
        drUA.Close()
    End Sub

    ''' <summary>
    ''' Returns totalnumfact from the first row of numseriesfacclientes minus one, for example 57
    ''' gives 56; an empty table gives 1 − 1 = 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim numFactura As Long = 1
        Dim tabla As String = "numseriesfacclientes"
        Dim ds As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT * FROM " & tabla & " LIMIT 1")

        If ds.Read Then
            numFactura = ds("totalnumfact")
        End If
        ds.Close()

        numFactura -= 1
        Return numFactura
    End Function

    ''' <summary>
    ''' Returns the id of the record that precedes the credit note in the chain, or -1 when no row
    ''' or a null id is read.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim idFactura As Long = -1
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("" & numAbono & "" & IIf(Not esboleta, 3, 4))
        If dr.Read Then
            idFactura = IIf(IsDBNull(dr("")), -1, dr(""))
        End If
        dr.Close()
        Return idFactura
    End Function

    ''' <summary>
    ''' Single entry point after construction; invoice errors propagate to the caller, while
    ''' CrearTicket catches them and shows them in a message box.
    ''' </summary>
    Public Sub Enviar()
        If Not esboleta Then
            Call CrearFactura()
        Else
            Call CrearTicket()
        End If

    End Sub

    ''' <summary>
    ''' Crear_Emisor must run first because it fills rutaCertificado, sufijoFichero, codemp and the
    ''' system fields used further down; the two detail builders fill the totals that are passed to
    ''' FacturaModificadaPV.
    ''' </summary>
    Public Sub CrearFactura()

        ''Creamos entidades
        Dim emisor = Crear_Emisor()
        Dim receptor = Crear_Receptor()
        Dim detalleFacturas As DataSet = Crear_Detalle()
        Dim impuestosFacturas As DataSet = Crear_Impuestos()
        Dim DetallesFacturasRectificadas As DataSet = Crear_DetalleFacturasRecti()
        Dim impuestosFacturasRectificadas As DataSet = Crear_impuestoRectificativas()
        Dim DetalleTotalFactura As DataSet = crear_DetalleTotal(impuestosFacturas, impuestosFacturasRectificadas)

        'Creamos nombre de archivo
        nombre_arch = "TCKB" + DateTime.Now.ToString("yyyy") + ""

        ' The invoice path joins the suffix with "&", whereas CrearTicket joins it with "_".
        If sufijoFichero.Length > 0 Then
            nombre_arch = nombre_arch + "&" + sufijoFichero
        End If
        nombre_arch += ".xml"

        'Creamos Factura
        numFacturaRectificada = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, CLng(numeroVenta), False)
        If CDbl(numFacturaRectificada) > 1 Then
            idUltimaFactura = CLng(CDbl(numFacturaRectificada) - 1)
        End If

        Dim proveedorSistema As String = ""
        Dim nombreSistema As String = ""
        Dim idSistema As String = ""
        ' The three locals are passed to ObtenerLicenciaPrograma together with codemp and the
        ' test-server flag, and then go into FacturaModificadaPV as the software identification.
        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, nombreSistema, proveedorSistema, idSistema, ServidorPruebas, codemp)
        versionSistema = FuncionesComunes.ObtenerVersion(Principal.bd, claveVersion)
        ' Only for the one compared company code, and only on the test server, the four system
        ' identification values are overwritten before the document is built.
        If codemp.Length > 0 Then
            If codemp = "" Then
                If ServidorPruebas Then
                    proveedorSistema = ""
                    idSistema = ""
                    nombreSistema = ""
                    versionSistema = ""
                End If
            End If
        End If

        ' The argument order must match FacturaModificadaPV's constructor; bases, totalNeto and
        ' totalConImpuestos come from the sale's lines, while totalFacturaRect,
        ' totalDescuentosRect and totalImpuestosRect come from the credit-note lines.
        Dim FacturaRectificativa As New FacturaModificadaPV(numFacturaRectificada, numFacturaModificada, emisor, receptor, codTipoFactura, observaciones, codTipoRectificativa, DetallesFacturasRectificadas, impuestosFacturasRectificadas,
                                                                  nombre_arch, baseTipo1Positiva, baseTipo1Negativa, baseTipo2Positiva, baseTipo2Negativa, totalPositivo, totalNegativo,
                                                                  totalFacturaRect, totalDescuentosRect, totalNeto, totalImpuestosRect, totalConImpuestos, proveedorSistema, nombreSistema,
                                                                  clienteIdentificado, idUltimaFactura, huellaAnterior, numSerieAnterior, fechaAnterior, numeroVenta, importeAbono, impuestoAbono,
                                                                  numSerieActual, huellaActual, tipoOperacion, versionSistema, idSistema, tipoSistema, indicadorSistema, importeAdicional)
        Dim xmlFactura As XmlDocument = FacturaRectificativa.CreaXMLFacturaElectronica()

        ' Signing needs the certificate file; without it the transaction is committed and a
        ' message is shown, and nothing is signed, stored or sent.
        Dim rutaCert As String = System.Windows.Forms.Application.StartupPath + "\XMLFiles\" + rutaCertificado
        If File.Exists(rutaCert) Then
            Procesa(xmlFactura)
        Else
            Principal.bd.GrabacionBD("Commit")
            Principal.bd.GrabacionBD("Commit")
            MsgBox("")
        End If

    End Sub

    ''' <summary>
    ''' Follows the same steps as CrearFactura but asks ObtenerNumAbonoRectificativo for the ticket
    ''' number (True), joins the suffix with "_", and catches any exception, showing its message
    ''' instead of letting it propagate.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim emisor = Crear_Emisor()
            Dim receptor = Crear_Receptor()
            Dim detalleFacturas As DataSet = Crear_Detalle()
            Dim impuestosFacturas As DataSet = Crear_Impuestos()
            Dim DetallesFacturasRectificadas As DataSet = Crear_DetalleFacturasRecti()
            Dim impuestosFacturasRectificadas As DataSet = Crear_impuestoRectificativas()

            'Creamos nombre de archivo
            nombre_arch = "TCKB" + DateTime.Now.ToString("yyyy") + ""

            If sufijoFichero.Length > 0 Then
                nombre_arch = nombre_arch + "_" + sufijoFichero
            End If
            nombre_arch += ".xml"

            'Creamos Factura
            numFacturaRectificada = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, CLng(numeroVenta), True)
            If CDbl(numFacturaRectificada) > 1 Then
                idUltimaFactura = CLng(CDbl(numFacturaRectificada) - 1)
            End If

            Dim proveedorSistema As String = ""
            Dim nombreSistema As String = ""
            Dim idSistema As String = ""
            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, nombreSistema, proveedorSistema, idSistema, ServidorPruebas, codemp)
            versionSistema = FuncionesComunes.ObtenerVersion(Principal.bd, claveVersion)
            If codemp.Length > 0 Then
                If codemp = "" Then
                    If ServidorPruebas Then
                        proveedorSistema = ""
                        idSistema = ""
                        nombreSistema = ""
                        versionSistema = ""
                    End If
                End If
            End If

            Dim FacturaRectificativa As New FacturaModificadaPV(numFacturaRectificada, numFacturaModificada, emisor, receptor, codTipoFactura, observaciones, codTipoRectificativa, DetallesFacturasRectificadas, impuestosFacturasRectificadas,
                                                  nombre_arch, baseTipo1Positiva, baseTipo1Negativa, baseTipo2Positiva, baseTipo2Negativa, totalPositivo, totalNegativo,
                                                  totalFacturaRect, totalDescuentosRect, totalNeto, totalImpuestosRect, totalConImpuestos, proveedorSistema, nombreSistema,
                                                  clienteIdentificado, idUltimaFactura, huellaAnterior, numSerieAnterior, fechaAnterior, numeroVenta, importeAbono, impuestoAbono,
                                                  numSerieActual, huellaActual, tipoOperacion, versionSistema, idSistema, tipoSistema, indicadorSistema, importeAdicional)
            Dim xmlFactura As XmlDocument = FacturaRectificativa.CreaXMLFacturaElectronica()

            Dim rutaCert As String = System.Windows.Forms.Application.StartupPath + "\XMLFiles\" + rutaCertificado
            If File.Exists(rutaCert) Then
                Procesa(xmlFactura)
            Else
                Principal.bd.GrabacionBD("Commit")
                Principal.bd.GrabacionBD("Commit")
                MsgBox("")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Prints numeroCopias copies of the sale's ticket, creating one Imprimir_F for each copy; a
    ''' count below 1 prints nothing.
    ''' </summary>
    Public Sub ImprimirTBai()
        Dim nCopias As Integer
        nCopias = numeroCopias
        For i As Integer = 1 To nCopias
            Dim objImprimir As New Imprimir_F(Principal.bd, numDecimales)
            objImprimir.ImprimirTicketBai(impresora, numCaracteres, CLng(numeroVenta), entrega, cambio, secuenciaCorte, puerto, False, False, False, False)
        Next
    End Sub

    ''' <summary>
    ''' Saves the XML to disk, signs it in place, reloads it, derives the QR text from the
    ''' signature, writes the QR and file data to the credit-note row, prints when requested, and
    ''' finally submits the signed document and records the reply.
    ''' </summary>
    Public Sub Procesa(xmlFactura As XmlDocument)
        Dim dirfichgeneradoticket As String = dirfichgenerado + "\XMLFiles\"
        ' For tickets the suffix goes after the extension, so number 15 gives "15.xml_boleta".
        Dim nombre_archFich As String = numFacturaRectificada + ".xml"

        If esboleta Then
            nombre_archFich = nombre_archFich + "_boleta"
        End If

        Dim FicheroFacturaXml As XmlDocument = xmlFactura
        FicheroFacturaXml.Save(dirfichgeneradoticket + nombre_archFich + "")

        ' The document is written again over the same path with a UTF-8 encoding that has no
        ' byte-order mark, so that is the form of the file that gets signed.
        Dim writer As XmlTextWriter = New XmlTextWriter(dirfichgeneradoticket + nombre_archFich + "", New System.Text.UTF8Encoding(False))
        FicheroFacturaXml.WriteTo(writer)
        writer.Close()
        FicheroFacturaXml = Nothing

        'Firmamos factura
        Dim dirFirma As String
        dirFirma = System.Windows.Forms.Application.StartupPath + "\XMLFiles\" + rutaCertificado

        Dim fp As New FirmaPV
        ' The signer receives the file path and certificate path; the signed content is then read
        ' back from the same path, so signing must write its result into that file.
        fp.FirmaXML_Xades(dirfichgeneradoticket + nombre_archFich, dirFirma, False, DedAgenciaTributaria, codemp)

        Dim FicheroFacturaXmlFirmada As New XmlDocument
        FicheroFacturaXmlFirmada.Load(dirfichgeneradoticket + nombre_archFich + "")

        ' Indexing an empty node list yields Nothing, so a signed file without fe:SignatureValue
        ' makes this line throw; the value must also be at least 100 characters long for the
        ' Substring calls below.
        Dim xmlEnvioS As String = FicheroFacturaXmlFirmada.GetElementsByTagName("fe:SignatureValue")(0).InnerText

        'Construimos el texto y la URL del QR
        Dim textoQR As String = "time=" + direccionEmpresa + "&" + DateTime.Now.ToString("dd-MM-yyy") + "&" + xmlEnvioS.Substring(0, 13) + "&"
        ' The URL is built from the text before the CRC is appended, whereas the text stored in
        ' the database includes the CRC.
        Dim urlQR As String = FuncionesComunes.ObtenerWebQr(textoQR, nombre_arch, numeroVenta, totalFactura, codemp, ServidorPruebas)

        ' Sending is on by default; the Select Case turns it off for certain company codes, while
        ' signing, storing and printing still happen.
        Dim bEnviar As Boolean = True
        Dim crc, condicionQR, datos, condicion As String
        If codemp.Length > 0 Then
            Select Case codemp
                Case ""
                Case ""
                    bEnviar = False
            End Select
        End If

        ' A CRC-8 of the QR text is appended to it as a check value.
        crc = ComprobacionQR.CRC8.calculate(textoQR)
        textoQR += crc

        condicionQR = "NumVenta = '" + numAbono + "' "
        If esboleta Then
            condicionQR = "NumVenta = '" + numAbono + ""
        End If
        ' Single quotes in the URL are doubled so that the value can sit inside an SQL string
        ' literal.
        Principal.bd.GrabacionBD("" + Replace(urlQR, "'", "''") + "" + condicionQR)

        ' Builds the column assignments: QR text, file name, two timestamps and the first 100
        ' characters of the signature, with quotes doubled where the value comes from variable
        ' data.
        datos = "xmlfichfactReceptor = '" + Replace(textoQR, "'", "''") + "'"
        datos = datos + "" + Replace(nombre_arch, "'", "''") + "'"
        datos = datos + "" + DateTime.Now.ToString("") + "'"
        datos = datos + "" + xmlEnvioS.Substring(0, 100) + "'"
        datos = datos + "" + DateTime.Now.ToString("") + "'"

        condicion = "NumVenta = '" + numAbono + "' "
        If esboleta Then
            condicion = "NumVenta = '" + numAbono + ""
        End If
        Principal.bd.Update_BD_Local("albcli", datos, "", False, condicion, False, "", "", "", -1)

        ' Printing happens before submission, so the ticket is printed even when the send step
        ' fails or is skipped.
        If imprimir Then
            ImprimirTBai()
        End If

        If bEnviar Then
            ' The signed XML travels as a string in RecepcionPV, and the XmlDocument reference is
            ' released afterwards.
            Dim ticket As New RecepcionPV
            ticket.comprobanteXml = FicheroFacturaXmlFirmada.OuterXml
            FicheroFacturaXmlFirmada = Nothing
            Dim resultado As String = ""

            Dim objRecepcion As New ComunicacionPV()
            ' Submission uses the same certificate and DedAgenciaTributaria value that were used
            ' for signing; the outcome is then read from objRecepcion's properties.
            objRecepcion.EnvioDatosWR(dirFirma, DedAgenciaTributaria, ticket, ServidorPruebas, codemp)
            Dim jsonEnviar As String = ""
            jsonEnviar = objRecepcion.jsonEnvio
            Dim jsonrespuesta As String = ""
            jsonrespuesta = objRecepcion.jsonRespuesta
            ' Without a response document only a commit is made and no status is stored.
            If Not IsNothing(objRecepcion.xmlRespuesta) Then
                ' The reply is kept beside the signed file under the same name plus
                ' "_respuesta.xml".
                objRecepcion.xmlRespuesta.Save(dirfichgeneradoticket + nombre_archFich + "_respuesta.xml")
                Dim respuestaTesoreria As String = objRecepcion.xmlRespuesta.GetElementsByTagName("cadena")(0).InnerText
                Dim estado As String = objRecepcion.xmlRespuesta.GetElementsByTagName("estado")(0).InnerText
                Dim estadocorrecto As String = estado
                Dim ar_linea As String = ""
                ar_linea = ""
                ar_linea += ""
                ' The estado text of the reply is what gets written into the cadena column.
                ar_linea = ar_linea + "cadena = '" + Replace(estadocorrecto, "'", "''") + "'"
                Dim condicionRespuesta As String = "NumVenta = '" + numAbono + "' "
                If esboleta Then
                    condicionRespuesta = "NumVenta = '" + numAbono + ""
                End If
                Principal.bd.Update_BD_Local("albcli", ar_linea, "", False, condicionRespuesta, False, "", "", "", -1)
                Principal.bd.GrabacionBD("Commit")
                ' Contains is case-sensitive, so any estado that does not include exactly
                ' "Incorrecta" counts as accepted.
                If Not estado.Contains("Incorrecta") Then
                    ' The identificadorFactura of the reply is stored as ubicacion_xml, and the
                    ' reply file is copied into StartupPath\Comprobante_xml, which is created when
                    ' missing.
                    Dim fic_comprobante_xml As String = objRecepcion.xmlRespuesta.GetElementsByTagName("identificadorFactura")(0).InnerText
                    If Not IO.Directory.Exists(System.Windows.Forms.Application.StartupPath + "\Comprobante_xml") Then
                        My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath + "\Comprobante_xml")
                    End If
                    ' A copy already there from an earlier reply is replaced.
                    My.Computer.FileSystem.CopyFile(dirfichgeneradoticket + nombre_archFich + "_respuesta.xml", System.Windows.Forms.Application.StartupPath + "\Comprobante_xml\" + nombre_archFich + "_respuesta.xml", True)
                    ar_linea = "cadena = '" + Replace(estadocorrecto, "'", "''") + "' ubicacion_xml = '" + Replace(fic_comprobante_xml, "'", "''") + "'"
                    Principal.bd.Update_BD_Local("albcli", ar_linea, "", False, condicionRespuesta, False, "", "", "", -1)
                End If
            Else
                Principal.bd.GrabacionBD("Commit")
                Principal.bd.GrabacionBD("Commit")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Requests an access token with the credentials that Crear_Emisor loaded; on failure it shows
    ''' the message and rethrows with Throw, keeping the original stack trace.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim Ticket As New TokenHaciendaPV
            Ticket.GetTokenHacienda(loginMod, claveMod)
            Return Ticket.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

    '
    ' Crear Emisor
    '
    Private Function Crear_Emisor() As EmisorPV
        ' Builds the issuer from the first empresas row and also fills fields used later; some
        ' columns feed two fields, for example tlfempresa is both the phone and the file suffix,
        ' and versisttbaimod both an issuer value and codemp; with no row it returns Nothing and
        ' those fields keep their defaults.
        Dim Emp As EmisorPV = Nothing
        Dim Consulta As String = "SELECT *	FROM empresas"

        Dim dr = Principal.bd.ConsultaBD_DataTableReader(Consulta)
        If dr.Read Then
            Emp = New EmisorPV(IIf(IsDBNull(dr("nombreempresa")), "", dr("nombreempresa")),
                               IIf(IsDBNull(dr("direccionempresa")), "", dr("direccionempresa")),
                               IIf(IsDBNull(dr("nifempresa")), "", dr("nifempresa")),
                               IIf(IsDBNull(dr("codigopostalempresa")), "", dr("codigopostalempresa")),
                               IIf(IsDBNull(dr("poblacionempresa")), "", dr("poblacionempresa")),
                               IIf(IsDBNull(dr("versisttbaimod")), "", dr("versisttbaimod")),
                               IIf(IsDBNull(dr("tlfempresa")), "", dr("tlfempresa")),
                               IIf(IsDBNull(dr("")), "", dr("")),
                               IIf(IsDBNull(dr("codprovincia")), "", dr("codprovincia")),
                               IIf(IsDBNull(dr("codtipoid")), "", dr("codtipoid")))
            codPostalEmpresa = IIf(IsDBNull(dr("codigopostalempresa")), "", dr("codigopostalempresa"))
            direccionEmpresa = IIf(IsDBNull(dr("direccionempresa")), "", dr("direccionempresa"))
            nombreEmpresa = IIf(IsDBNull(dr("nombreempresa")), "", dr("nombreempresa"))
            loginMod = IIf(IsDBNull(dr("loginprogramador")), "", dr("loginprogramador"))
            claveMod = IIf(IsDBNull(dr("clave")), "", dr("clave"))
            rutaCertificado = IIf(IsDBNull(dr("")), "", dr(""))
            DedAgenciaTributaria = IIf(IsDBNull(dr("codactividadsiimodificaciones")), "", dr("codactividadsiimodificaciones"))
            sufijoFichero = IIf(IsDBNull(dr("tlfempresa")), "", dr("tlfempresa"))
            codemp = IIf(IsDBNull(dr("versisttbaimod")), "", dr("versisttbaimod"))
            tipoSistema = IIf(IsDBNull(dr("loginprogramador")), "", dr("loginprogramador"))
            indicadorSistema = IIf(IsDBNull(dr("clave")), "", dr("clave"))
            ' The stored indicator is mapped to one of two fixed codes, and certain tipoSistema
            ' values then override that mapping.
            If indicadorSistema = "" Then
                indicadorSistema = ""
            Else
                indicadorSistema = ""
            End If
            If tipoSistema = "" Or tipoSistema = "" Then
                indicadorSistema = ""
            End If
        End If
        dr.Close()

        Return Emp
    End Function

    '
    ' Crear Receptor
    '
    Private Function Crear_Receptor() As ReceptorPV
        Dim Rcp As ReceptorPV = Nothing
        ' Looks up the client by codCliente; with codCliente 0 from DatosFactura, no matching row
        ' is expected.
        Dim Consulta As String = "clientes WHERE CodCli = " & codCliente

        Dim dr = Principal.bd.ConsultaBD_DataTableReader(Consulta)
        If dr.Read Then
            ' The client counts as identified only when CargoCliente is not empty; an empty name
            ' is replaced and clienteIdentificado is set back to False.
            nombreCliente = IIf(IsDBNull(dr("CargoCliente")), "", dr("CargoCliente"))
            tipoIdCliente = ""
            clienteIdentificado = True
            If nombreCliente.Length < 1 Then
                nombreCliente = ""
                clienteIdentificado = False
            End If

            ' The identifier is trimmed before being passed to ReceptorPV.
            Dim identificacion As String = IIf(IsDBNull(dr("nifempresa")), "", dr("nifempresa"))

            Rcp = New ReceptorPV(identificacion.Trim, tipoIdCliente, nombreCliente, "",
                IIf(IsDBNull(dr("codprovincia")), "", dr("codprovincia")),
                IIf(IsDBNull(dr("codposcliente")), "", dr("codposcliente")),
                IIf(IsDBNull(dr("poblacioncliente")), "", dr("poblacioncliente")),
                IIf(IsDBNull(dr("")), "", dr("")), False, "")
        Else
            ' When no client row is read, an anonymous receiver with empty fields is returned, so
            ' the caller always gets an object.
            clienteIdentificado = False
            Rcp = New ReceptorPV("", "", "", "", "", "", "", "", False, "")
        End If

        Return Rcp
    End Function

    '
    ' Crear Detalle de facturas
    '
    Private Function Crear_Detalle() As DataSet
        ' Builds the line table of the sale, or of its latest history version when
        ' NumModificaciones > 0, numbering rows from 1 and adding each line's amounts into the
        ' base, discount and tax fields used for the totals.
        Dim tabla_destino = ""
        If esboleta Then
            tabla_destino = "bol_lineaspv"
        End If

        Dim ds As New DataSet
        Dim dt As DataTable

        dt = ds.Tables.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("precio")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")

        Dim count As Integer = 1

        'LINEAS FACTURA
        Dim Consulta As String = String.Concat("SELECT * FROM ", tabla_destino, "", numeroVenta)
        If NumModificaciones > 0 Then
            Consulta = String.Concat("", CStr(NumModificaciones))
        End If

        Dim dr = Principal.bd.ConsultaBD_DataTableReader(Consulta)
        Do While dr.Read()
            ' Both tax values are extracted as if the amounts included tax, and they are
            ' subtracted only in the tax-inclusive branches below.
            Dim impuestoLinea As Double = ObtenerValorImpuesto(True, dr(""), dr(""))
            Dim impuestoDescuento As Double = ObtenerValorImpuesto(True, dr(""), dr(""))
            ' A null description becomes "&", and descriptions longer than 250 characters are cut
            ' to 250.
            Dim articulo As String = IIf(IsDBNull(dr("descripcion")), "&", dr("descripcion"))
            If articulo.Length > 250 Then articulo = articulo.Substring(0, 250)

            Dim dRow = dt.NewRow
            dRow("") = count
            dRow("") = ObtenerTipoProducto(dr(""))
            dRow("") = dr("")
            ' FormatNumber with UseDefault follows the regional settings for group and decimal
            ' separators, so these strings depend on the machine's culture.
            dRow("precio") = FormatNumber(dr("precio"), 8, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            dRow("") = ""
            dRow("") = articulo
            ' Tax-inclusive lines get their tax removed from the unit value, while tax-exclusive
            ' lines add a column to the line total.
            If ImpuestoIncluido Then
                dRow("") = FormatNumber(dr("") - impuestoLinea, 8, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                dRow("") = FormatNumber(dr("") * dr("precio") - dr(""), 8, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            Else
                dRow("") = FormatNumber(dr(""), 8, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                dRow("") = FormatNumber(dr("") * dr("precio") - dr("") + dr(""), 8, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            End If
            dRow("") = FormatNumber(dr("") - impuestoDescuento, 8, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            dRow("") = ""
            dRow("") = dr("") * dr("precio") - dr("")
            dRow("") = 2
            dRow("") = dr("")
            dRow("") = FormatNumber(dr(""), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            dRow("") = IIf(ImpuestoIncluido, dr("") * dr("precio"), dr("") * dr("precio") + dr(""))

            If ImpuestoIncluido Then
                If dr("") = "" Then
                    ' A zero amount is not greater than 0, so it is added to the negative bucket;
                    ' for tax-exclusive sales, two columns are summed for each line.
                    If dr("") > 0 Then
                        baseTipo1Positiva += dr("")
                    Else
                        baseTipo1Negativa += dr("")
                    End If
                Else
                    If dr("") > 0 Then
                        baseTipo2Positiva += dr("")
                    Else
                        baseTipo2Negativa += dr("")
                    End If
                End If
            Else
                If dr("") = "" Then
                    If dr("") > 0 Then
                        baseTipo1Positiva += dr("") + dr("")
                    Else
                        baseTipo1Negativa += dr("") + dr("")
                    End If
                Else
                    If dr("") > 0 Then
                        baseTipo2Positiva += dr("") + dr("")
                    Else
                        baseTipo2Negativa += dr("") + dr("")
                    End If
                End If
            End If

            ' The tax-rate column is mapped as 12 → 2 and 14 → 3, and any other rate → 0.
            Select Case CDbl(dr(""))
                Case 12
                    dRow("") = 2
                Case 14
                    dRow("") = 3
                Case Else
                    dRow("") = 0
            End Select

            totalDescuentos += dr("")
            totalImpuestos += dr("")
            dt.Rows.Add(dRow)

            count = count + 1
        Loop
        dr.Close()

        ' Example: positive bases 150 and negative −20 give totalFactura 130; discounts of 10 give
        ' totalNeto 120, and taxes of 25.2 give totalConImpuestos 145.2.
        totalPositivo = baseTipo1Positiva + baseTipo2Positiva
        totalNegativo = baseTipo2Negativa + baseTipo1Negativa
        totalFactura = totalPositivo + totalNegativo
        totalNeto = totalFactura - totalDescuentos
        totalConImpuestos = totalNeto + totalImpuestos

        Return ds
    End Function

    ''' <summary>
    ''' Builds one row per tax group of the sale, taking its grouping, base and tax amount from the
    ''' query; with modifications the query targets history tables.
    ''' </summary>
    Private Function Crear_Impuestos() As DataSet
        Dim tablaLineas = ""
        Dim tablaCabecera = "albcli"
        Dim columnaEnlace = ""

        If esboleta Then
            tablaLineas = "bol_lineaspv"
            tablaCabecera = "albclipos"
        End If

        Dim ds As New DataSet
        Dim dt As DataTable

        dt = ds.Tables.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")

        'TIPOS IMPOSITIVOS
        Dim count As Integer = 1

        Dim Consulta As String = "SELECT * FROM " & tablaLineas & "" & numeroVenta
        ' This query replaces the SELECT built on the previous line, so only this one runs.
        Consulta = "" & tablaLineas & "" & tablaLineas & "" & tablaLineas & "" & tablaCabecera & "" & tablaLineas & "Bases de Datos" & columnaEnlace & "" & tablaCabecera & "" & tablaLineas & "Bases de Datos" & columnaEnlace & "" & numeroVenta & ""
        ' The three table and column names are reset before the history query is built.
        If NumModificaciones > 0 Then
            tablaLineas = ""
            tablaCabecera = ""
            columnaEnlace = ""
            Consulta = "" & tablaLineas & "" & tablaLineas & "" & tablaLineas & "" & tablaCabecera & "" & tablaLineas & "Bases de Datos" & columnaEnlace & "" & tablaCabecera & "" & tablaLineas & "Bases de Datos" & columnaEnlace & "" & CStr(NumModificaciones) & ""
        End If

        Dim dr = Principal.bd.ConsultaBD_DataTableReader(Consulta)
        Do While dr.Read()
            Dim dRow = dt.NewRow
            Dim cuota As Double = dr("")
            Dim base As Double
            ' When the flag column is 0, TotalDescuento is used as the base as it is; otherwise
            ' the quota is removed, for example 121 − 21 = 100.
            If dr("") = 0 Then
                base = dr("TotalDescuento")
            Else
                base = dr("TotalDescuento") - cuota
            End If
            dRow("") = dr("")
            dRow("") = FormatNumber(base, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            dRow("") = FormatNumber(cuota, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

            dt.Rows.Add(dRow)
            count = count + 1
        Loop

        dr.Close()

        Return ds
    End Function

    ''' <summary>
    ''' Combines the sale's and the credit note's tax rows pair by pair, so N sale rows and M credit
    ''' rows always give N×M rows, and none at all when the credit note has no tax rows.
    ''' </summary>
    Private Function crear_DetalleTotal(impuestosFactura As DataSet, impuestosRectificativa As DataSet) As DataSet
        Dim ds As New DataSet
        Dim dt As DataTable

        dt = ds.Tables.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")

        For Each filaFactura As DataRow In impuestosFactura.Tables("").Rows
            For Each filaRectificativa As DataRow In impuestosRectificativa.Tables("").Rows
                ' Matching keys give a row built from the difference of the two amounts; for
                ' example a difference of 121 at 21% with tax included yields tax 21 and base 100.
                If filaFactura("") = filaRectificativa("") Then
                    Dim fila = dt.NewRow()
                    fila("") = filaFactura("")

                    Dim diferencia As Double = filaFactura("") - filaRectificativa("")
                    Dim Impuesto As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaFactura("") - filaRectificativa(""), filaFactura(""))
                    fila("") = FormatNumber(Impuesto, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    fila("") = FormatNumber(diferencia - Impuesto, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    dt.Rows.Add(fila)
                Else
                    Dim row = dt.NewRow()
                    row("") = filaFactura("")
                    Dim baseFactura As Double = filaFactura("")
                    Dim Impuesto As Double = ObtenerValorImpuesto(ImpuestoIncluido, filaFactura(""), filaFactura(""))
                    row("") = FormatNumber(Impuesto, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    row("") = FormatNumber(baseFactura - Impuesto, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    dt.Rows.Add(row)
                End If
            Next
        Next

        Return ds
    End Function

    ''FUNCION PARA CALCULAR CUOTA
    Public Function ObtenerValorImpuesto(conImpuestoIncluido As Boolean, base As Double, tipoImpuesto As Double) As Double
        ' With tax included the quota is extracted, for example 121 at 21 gives 121 − 121/1.21 =
        ' 21; without it the quota is added, for example 100 at 21 gives 21; a rate of 0 gives 0.
        Dim impuesto As Double = 0

        If conImpuestoIncluido Then
            impuesto = base - (base / (1 + (tipoImpuesto / 100)))
        Else
            impuesto = base * (tipoImpuesto / 100)
        End If

        Return impuesto
    End Function

    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim TipoProducto As String = ""

        ' The code is placed directly into the SQL text; a column value passed as cod is converted
        ' to Long at the call.
        Dim DatosImpto = "SELECT * FROM  tipoiva WHERE tipoiva.Tipo = " & cod
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(DatosImpto)

        If dr.Read Then
            TipoProducto = IIf(IsDBNull(dr("")), "", dr(""))
        End If
        dr.Close()

        ' Returns at most the first two characters, or an empty string when no tipoiva row
        ' matches.
        If TipoProducto.Length > 2 Then TipoProducto = TipoProducto.Substring(0, 2)

        Return TipoProducto
    End Function

    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim CodImpuesto As String = ""

        ' Uses the same lookup as ObtenerTipoProducto but reads a different column, also cut to
        ' two characters.
        Dim DatosImpto = "SELECT * FROM  tipoiva WHERE tipoiva.Tipo = " & cod
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(DatosImpto)

        If dr.Read Then
            CodImpuesto = IIf(IsDBNull(dr("")), "", dr(""))
        End If
        dr.Close()

        If CodImpuesto.Length > 2 Then CodImpuesto = CodImpuesto.Substring(0, 2)

        Return CodImpuesto
    End Function

    ''' <summary>
    ''' Same line builder as Crear_Detalle, applied to the credit note's lines, with no history
    ''' branch; it fills the *Rect accumulators used for the credit-note totals.
    ''' </summary>
    Private Function Crear_DetalleFacturasRecti() As DataSet
        Dim tabla_Destino As String = ""
        Dim ds As New DataSet
        Dim dt As DataTable

        dt = ds.Tables.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("precio")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")

        Dim count As Integer = 1

        'LINEAS FACTURA
        Dim Consulta As String = String.Concat("SELECT * FROM ", tabla_Destino, "", numAbono)

        Dim dr = Principal.bd.ConsultaBD_DataTableReader(Consulta)
        Do While dr.Read()
            Dim impuestoLinea As Double = ObtenerValorImpuesto(True, dr(""), dr(""))
            Dim impuestoDescuento As Double = ObtenerValorImpuesto(True, dr(""), dr(""))
            Dim articulo As String = IIf(IsDBNull(dr("descripcion")), "&", dr("descripcion"))
            If articulo.Length > 250 Then articulo = articulo.Substring(0, 250)

            Dim dRow = dt.NewRow
            dRow("") = count
            dRow("") = ObtenerTipoProducto(dr(""))
            dRow("") = dr("")
            ' Prices are written as absolute values, so a credit-note price of −12.5 appears as
            ' 12.5 with eight decimals.
            dRow("precio") = FormatNumber(Math.Abs(dr("precio")), 8, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            dRow("") = ""
            dRow("") = articulo
            ' Unlike Crear_Detalle, the line total here is taken from the stored columns and not
            ' recomputed from quantity times price.
            If ImpuestoIncluido Then
                dRow("") = FormatNumber(dr("") - impuestoLinea, 8, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                dRow("") = FormatNumber(dr(""), 8, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            Else
                dRow("") = FormatNumber(dr(""), 8, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                dRow("") = FormatNumber(dr("") + dr(""), 8, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            End If
            dRow("") = FormatNumber(dr("") - impuestoDescuento, 8, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            dRow("") = ""
            dRow("") = dr("") * dr("precio") - dr("")
            dRow("") = 2
            dRow("") = dr("")
            dRow("") = FormatNumber(dr(""), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            dRow("") = IIf(ImpuestoIncluido, dr("") * dr("precio"), dr("") * dr("precio") + dr(""))

            If ImpuestoIncluido Then
                If dr("") = "" Then
                    If dr("") > 0 Then
                        baseTipo1PositivaRect += dr("")
                    Else
                        baseTipo1NegativaRect += dr("")
                    End If
                Else
                    If dr("") > 0 Then
                        baseTipo2PositivaRect += dr("")
                    Else
                        baseTipo2NegativaRect += dr("")
                    End If
                End If
            Else
                If dr("") = "" Then
                    If dr("") > 0 Then
                        baseTipo1PositivaRect += dr("") + dr("")
                    Else
                        baseTipo1NegativaRect += dr("") + dr("")
                    End If
                Else
                    If dr("") > 0 Then
                        baseTipo2PositivaRect += dr("") + dr("")
                    Else
                        baseTipo2NegativaRect += dr("") + dr("")
                    End If
                End If
            End If

            Select Case CDbl(dr(""))
                Case 12
                    dRow("") = 2
                Case 14
                    dRow("") = 3
                Case Else
                    dRow("") = 0
            End Select

            totalDescuentosRect += dr("")
            totalImpuestosRect += dr("")
            dt.Rows.Add(dRow)

            count = count + 1
        Loop
        dr.Close()

        ' Same total derivation as in Crear_Detalle, kept in the separate *Rect fields so the
        ' sale's totals are not changed.
        totalPositivoRect = baseTipo1PositivaRect + baseTipo2PositivaRect
        totalNegativoRect = baseTipo2NegativaRect + baseTipo1NegativaRect
        totalFacturaRect = totalPositivoRect + totalNegativoRect
        totalNetoRect = totalFacturaRect - totalDescuentosRect
        totalConImpuestosRect = totalNetoRect + totalImpuestosRect

        Return ds
    End Function

    ''' <summary>
    ''' Tax-group builder for the credit note, with the same base/quota rule as Crear_Impuestos and
    ''' no history branch.
    ''' </summary>
    Private Function Crear_impuestoRectificativas() As DataSet
        Dim columnaEnlace = ""
        Dim tablaLineas = ""
        Dim tablaCabecera = ""

        Dim ds As New DataSet
        Dim dt As DataTable
        dt = ds.Tables.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")
        dt.Columns.Add("")

        'TIPOS IMPOSITIVOS
        Dim count As Integer = 1

        Dim Consulta As String = ""
        Consulta = "" & tablaLineas & "" & tablaLineas & "" & tablaLineas & "" & tablaCabecera & "" & tablaLineas & "Bases de Datos" & columnaEnlace & "" & tablaCabecera & "" & tablaLineas & "Bases de Datos" & columnaEnlace & "" & numAbono & ""

        Dim dr = Principal.bd.ConsultaBD_DataTableReader(Consulta)
        Do While dr.Read()
            Dim dRow = dt.NewRow
            Dim cuota As Double = dr("")
            Dim base As Double
            ' A zero flag keeps TotalDescuento as the base; otherwise the quota is subtracted from
            ' it.
            If dr("") = 0 Then
                base = dr("TotalDescuento")
            Else
                base = dr("TotalDescuento") - cuota
            End If
            dRow("") = dr("")
            dRow("") = FormatNumber(base, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            dRow("") = FormatNumber(cuota, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

            dt.Rows.Add(dRow)
            count = count + 1
        Loop

        dr.Close()

        Return ds
    End Function


End Class
