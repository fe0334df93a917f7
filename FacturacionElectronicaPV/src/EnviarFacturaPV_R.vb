' Turns one stored sale into a signed electronic invoice or ticket, saves it locally and,
' depending on the license type, submits it and records the reply. A constructor loads the sale
' header and the newest related INTERNAS document. Enviar then chooses CrearFactura or
' CrearTicket, which load issuer, receiver, lines and payments, build the XML and hand it to
' Procesa for signing, QR text, database updates, printing and sending. Class fields carry state
' between these steps: DatosEmisor fills the certificate, license and QR fields, and
' getDetalleFactura accumulates the totals, so both must run before the document is built and
' processed.
Imports System.IO
Imports FirmaXadesNet
Imports FirmaXadesNet.Signature
Imports FirmaXadesNet.Upgraders
Imports FirmaXadesNet.Crypto
Imports System.Xml
Imports System.Globalization
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports ComprobacionQR

Public Class EnviarFacturaPV_R

    Private numeroFactura As String ' numero de factura
    ''' <summary>
    ''' Replaced by the sale number in CrearFactura and CrearTicket before Procesa uses it as the
    ''' base of every file name.
    ''' </summary>
    Private numeracionDocumento As String = "809050295710000062" ' numeracion del documento
    Private datoAuxiliar As String
    ''' <summary>
    ''' Passed unchanged to both document builders; nothing in this class reassigns it.
    ''' </summary>
    Private codigoSeguridad As String = "8-090-502" ' codigo seguridad
    Private usuarioConfiguracion As String = "user_aprobacion" 'usuario de configuracion
    ''' <summary>
    ''' Overwritten from the ENTIDAD column TELEMERCA by DatosEmisor, so getToken uses this default
    ''' only if DatosEmisor has not run or found no row.
    ''' </summary>
    Private passwordUsuario As String = "password_usuario" 'contraseña de usuario
    ''' <summary>
    ''' Certificate file name and its password, set only by DatosEmisor from TELEFABRI and
    ''' LICImportacion and read by Procesa for signing and sending.
    ''' </summary>
    Private nombreCertificado As String
    Private claveCertificado As String
    ''' <summary>
    ''' Running totals for the document, built with += in getDetalleFactura; nothing in this class
    ''' assigns the two service totals, so they stay zero.
    ''' </summary>
    Private totalServiciosGravados As Decimal
    Private totalServiciosExentos As Decimal
    Private totalMercanciasGravadas As Decimal
    Private totalMercanciasExentas As Decimal
    Private totalGravado As Decimal
    Private totalExento As Decimal
    Private totalVenta As Decimal
    Private totalDescuentos As Decimal
    Private totalVentaNeta As Decimal
    Private totalImpuesto As Decimal
    Private totalComprobante As Decimal
    ''' <summary>
    ''' Set from the header column IMPINCLUIDO; it decides whether the line tax amount is added into
    ''' the TipoExoneracion column.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    ''' <summary>
    ''' Taken once at construction, so the consecutive number, QR timestamp and stored date and time
    ''' all share the same instant.
    ''' </summary>
    Private fechaEmision As Date = Date.Now
    'datos emisor
    Private numeroConsecutivo As String = "numeroconsecutivo" ' numero consecutivo
    ''' <summary>
    ''' Default kept when the header has no OCUPANTE value; DatosFactura overwrites it otherwise.
    ''' </summary>
    Private condicionFiscal As String = "02"
    'datos receptor
    Private tipoIdentificacion As String = "02" 'tipo identificacion
    Private numeroIdentificacion As String = "" 'numero identificacion
    Private numReferencia As String = "numreferencia"
    Private codSeguridad As String = "numreferencia"  'codigo de seguridad
    ''' <summary>
    ''' Replaced by the ENTIDAD column CODCOM and placed as the first query value of the QR text.
    ''' </summary>
    Private buenasPracticas As String = "BuenasPracticas" 'BuenasPracticas
    Private nombreNegocio As String
    ''' <summary>
    ''' IDRECEPTOR of the sale, 0 when null; DatosReceptor looks up CLIENTES with it and falls back
    ''' to a generic receiver when no row matches.
    ''' </summary>
    Private codReceptor As Integer ' intCodReceptor
    Private nombreReceptor As String = "VARIOS" 'nombre receptor
    Private tipoIdentReceptor As String 'tipo identificacion receptor
    Private rutaFacturas As String = Application.StartupPath & "/FacturasElectronicasPV/"
    ''' <summary>
    ''' Picks the TICKET or FACTURA tables, the ticket or invoice builder, the "_T" file suffix and
    ''' the TDOCUMEN value (2 or 1) used to find INTERNAS rows.
    ''' </summary>
    Private esTicket As Boolean = False 'determina si se va a generar una factura o un tiquete 
    Private nombreImpresora As String 'nombre de impresora
    Private numCaracteres As Integer ' num de caracteres
    Private numProductos As String ' num de productos
    Private entrega As String ' entrega efectivo
    Private cambio As String ' cambio
    Private puerto As String ' puerto
    Private secuenciaCorte As String
    Private numDecimales As Integer = 2 ' num decimales
    Private idTerminal As String ' terminal
    Private debeImprimir As Boolean = False ' imprimir
    ''' <summary>
    ''' ImprimirTBai prints this many copies; zero or a negative value prints none.
    ''' </summary>
    Private nroCopias As Integer = 1
    Private receptorIdentificado As Boolean = False
    ''' <summary>
    ''' Stays -1 when no INTERNAS document matches the sale, and the three original-document fields
    ''' below then stay empty.
    ''' </summary>
    Private ultimaFactura As Int64 = -1
    Private condicionOriginal As String = ""
    Private fechaFacturaOriginal As String = ""
    Private tipoDocOriginal As String = ""
    Private numReferenciaDefecto As String = "INTERNAS"
    Private codMunicipio As String
    Private sucursal As String = "numreferencia"
    Private versionPrograma As String = ""
    ''' <summary>
    ''' Set only when the submission step reports a communication error; callers read it after
    ''' Enviar.
    ''' </summary>
    Public ErrorServidor As Boolean = False
    Private esServidorPruebas As Boolean = False
    ''' <summary>
    ''' Filled from the ENTIDAD column CODPOSTAL; "VPOSH" swaps in fixed test credentials on the
    ''' test server and turns off sending in Procesa.
    ''' </summary>
    Private tipoLicencia As String = ""
    ''' <summary>
    ''' Filled from PREDS; "TPV" and "TPVPC" force the first component name in DatosEmisor.
    ''' </summary>
    Private layoutVenta As String = "02" 'Layout # VENTA
    Private nombreImpresoraComponente As String = "--" 'Nombre de la impr. desde componente


    ''' <summary>
    ''' The sale number is concatenated unquoted into SQL WHERE clauses, so this constructor rejects
    ''' anything that does not parse as a whole number.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean)
        Dim valorNumero As Long
        If numero Is Nothing OrElse Not Long.TryParse(numero, NumberStyles.Integer, CultureInfo.InvariantCulture, valorNumero) Then
            Throw New ArgumentException("Numero de venta no valido.", "numero")
        End If
        bd = _bd
        ' obtenerNombreBD reads con, so con must be assigned before it is called.
        con = bd._conexion
        numeroFactura = numero
        esTicket = _esboleta
        tipo_programa = obtenerNombreBD()
        esServidorPruebas = ServidorPruebas(bd)
        ' CreateDirectory does nothing when the folder already exists; both checks name the same
        ' folder, the second with a trailing slash.
        If Not File.Exists(Application.StartupPath & "/FacturasElectronicasPV") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "/FacturasElectronicasPV")
        End If
        If Not File.Exists(rutaFacturas) Then
            My.Computer.FileSystem.CreateDirectory(rutaFacturas)
        End If
        ' Must run after numeroFactura and esTicket are set, since they choose the table and the
        ' row it reads.
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Printing variant: keeps the printer settings that ImprimirTBai later needs and skips the
    ''' numeric check of the other constructor, as the sale number already arrives as Int64.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Int64, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        bd = _bd
        con = bd._conexion
        numeroFactura = numVenta
        esTicket = boleta
        nombreImpresora = _impresora
        numCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimales = _numDecimales
        idTerminal = _iderminal
        nroCopias = _nroCopias
        debeImprimir = _imprimir
        tipo_programa = obtenerNombreBD()
        esServidorPruebas = ServidorPruebas(bd)

        If Not File.Exists(Application.StartupPath & "/FacturasElectronicasPV") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "/FacturasElectronicasPV")
        End If
        If Not File.Exists(rutaFacturas) Then
            My.Computer.FileSystem.CreateDirectory(rutaFacturas)
        End If
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Returns the database name in upper case: by default the DataSource file name up to its first
    ''' dot, so a DataSource ending in tienda.mdb gives TIENDA.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim cadenaNombre As String = ""
        cadenaNombre = Split(Path.GetFileName(con.DataSource), ".")(0)

        ' When the connection string names a catalog or database, that name wins over the
        ' file-based one.
        If LCase(con.ConnectionString).Contains("initial catalog=") Or LCase(con.ConnectionString).Contains("database=") Then
            cadenaNombre = con.Database
        End If
        Return UCase(cadenaNombre)
    End Function

    ''' <summary>
    ''' Reads only the first header row for the sale, then finds the newest INTERNAS document for it
    ''' to serve as the original-document reference.
    ''' </summary>
    Public Sub DatosFactura()

        Dim nameTable As String = "FACTURA"
        If esTicket Then
            nameTable = "TICKET"
        End If

        Dim impInclido As Double = 0
        Dim _strSQL As String = "SELECT * FROM [" & nameTable & "] WHERE VENTA = " & numeroFactura
        Dim tFact As DataTableReader = bd.ConsultaBD_DataTableReader(_strSQL)
        If tFact.Read() Then
            codReceptor = IIf(IsDBNull(tFact("IDRECEPTOR")), 0, tFact("IDRECEPTOR"))
            ImpuestoIncluido = IIf(tFact("IMPINCLUIDO") = 0, False, True)
            impInclido = IIf(IsDBNull(tFact("PORIMPUESTO")), 0, tFact("PORIMPUESTO"))

            sucursal = IIf(IsDBNull(tFact("SUCURSAL")), "numreferencia", tFact("SUCURSAL"))

            If Not IsDBNull(tFact("OCUPANTE")) Then
                ' OCUPANTE 1 maps to "02", 2 to "04", and any other non-null value to "99".
                Select Case tFact("OCUPANTE")
                    Case 1
                        condicionFiscal = "02"
                    Case 2
                        condicionFiscal = "04"
                    Case Else
                        condicionFiscal = "99"
                End Select
            End If
        End If
        tFact.Close()

        ' The highest N_DOCUMENTO among the INTERNAS rows that FiltroVenta ties to this sale.
        ultimaFactura = obtenerUltimaFactura()
        If ultimaFactura > 0 Then
            _strSQL = "SELECT * FROM [INTERNAS] WHERE N_DOCUMENTO = " & ultimaFactura
            tFact = bd.ConsultaBD_DataTableReader(_strSQL)
            If tFact.Read() Then
                ' Type, condition and date of that document reach the builders as the
                ' original-document data; null columns become empty strings.
                tipoDocOriginal = IIf(IsDBNull(tFact("TDOCUMEN")), "", tFact("TDOCUMEN"))
                condicionOriginal = IIf(IsDBNull(tFact("CONDICION")), "", tFact("CONDICION"))
                fechaFacturaOriginal = IIf(IsDBNull(tFact("FECHAFECL")), "", tFact("FECHAFECL"))
            End If
            tFact.Close()
        End If

    End Sub

    ''' <summary>
    ''' Reads VALOR for ULTIMOFACTFE and returns one less; VALOR 150 gives 149, and a missing row
    ''' gives 0 from the default of 1.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Int64
        Dim nFact As Int64 = 1
        Dim nameValue As String = "ULTIMOFACTFE"
        Dim tFact As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT VALOR FROM VALORES WHERE NOMBRE= '" & nameValue & "'")
        If tFact.Read() Then
            nFact = tFact("VALOR")
        End If
        tFact.Close()
        nFact = nFact - 1
        Return nFact
    End Function
    ''' <summary>
    ''' Consulta el ultimo numero de factura que se envió a TBAI
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function obtenerUltimaFactura() As Int64
        ' When FiltroVenta returns "1 = 0", MAX runs over no rows and returns NULL, which becomes
        ' -1.
        Dim result As Int64 = -1
        Dim tibai As DataTableReader = bd.ConsultaBD_DataTableReader("select max(N_DOCUMENTO) UFACT from internas where " & FiltroVenta())
        If tibai.Read() Then
            result = IIf(IsDBNull(tibai("UFACT")), -1, tibai("UFACT"))
        End If
        tibai.Close()
        Return result
    End Function

    ''' <summary>
    ''' Entry point after construction; the ticket flag chosen in the constructor decides which
    ''' builder runs.
    ''' </summary>
    Public Sub Enviar()
        If Not esTicket Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' Any exception from loading, building or Procesa ends this method without a message or a
    ''' rethrown error.
    ''' </summary>
    Public Sub CrearFactura()
        Try
            ' Order matters: DatosEmisor sets codMunicipio, which is read a few lines below, and
            ' getDetalleFactura fills the totals passed to the builder.
            Dim _emisorPV As EmisorPV = DatosEmisor()
            Dim _receptorPV As ReceptorPV = DatosReceptor()
            Dim _detalleFacturaPV As DataSet = getDetalleFactura()
            Dim _detallePagos As DataSet = getListaPagos()
            ' Fixed prefix, the 14-digit yyyyMMddHHmmss timestamp and "F"; a non-empty
            ' municipality code is appended after "&".
            numeroConsecutivo = "JallevikRef" & fechaEmision.ToString("yyyyMMddHHmmss") & "F"
            If codMunicipio.Length > 0 Then
                numeroConsecutivo = numeroConsecutivo & "&" & codMunicipio
            End If

            ' From here on the sale number is the document number and the base of the XML file
            ' names.
            numeracionDocumento = numeroFactura

            Dim usuariohacienda As String = ""
            Dim passhacienda As String = ""
            ' This local shadows the class-level tipo_programa set in the constructor; the local
            ' value is the one given to the builder.
            Dim tipo_programa As String = ""
            ObtenerLicenciaPrograma(Principal.tipo_programa, passhacienda, usuariohacienda, tipo_programa, esServidorPruebas, tipoLicencia)


            ' Version looked up for the branch taken from the sale header's SUCURSAL.
            versionPrograma = ObtenerVersion(bd, sucursal)
            ' Only the VPOSH license on the test server replaces user, password, program type and
            ' version with fixed test values; every other case keeps what the licence lookup
            ' returned.
            If tipoLicencia.Length > 0 Then
                Select Case tipoLicencia
                    Case "VPOSH"
                        If esServidorPruebas Then
                            usuariohacienda = "cpf-00-0000-0000"
                            tipo_programa = "CEL"
                            passhacienda = "<PASSWORD>"
                            versionPrograma = "TEST-"
                        End If

                End Select
            End If

            ' Same arguments as the ticket builder plus two trailing ones, passed here as zero and
            ' Date.MinValue.
            Dim _factura As New FacturaElectronicaPV(numeracionDocumento, codigoSeguridad, _emisorPV, _receptorPV, tipoIdentificacion,
                                                     numeroIdentificacion, condicionFiscal, _detalleFacturaPV, _detallePagos, numeroConsecutivo,
                                                     totalServiciosGravados, totalServiciosExentos, totalMercanciasGravadas, totalMercanciasExentas, totalGravado,
                                                     totalExento, totalVenta, totalDescuentos, totalVentaNeta, totalImpuesto,
                                                     totalComprobante, usuariohacienda, passhacienda, receptorIdentificado, ultimaFactura, tipoDocOriginal, condicionOriginal,
                                                     fechaFacturaOriginal, versionPrograma, fechaEmision, tipo_programa, layoutVenta, nombreImpresoraComponente, 0D, Date.MinValue)

            Dim xmlFactura As XmlDocument = _factura.CreaXMLFacturaElectronica()
            Procesa(xmlFactura)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same steps as CrearFactura, except the consecutive number ends in "T" without the
    ''' municipality code, the ticket builder is used, and errors are shown in a message box.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim _emisorPV As EmisorPV = DatosEmisor()
            Dim _receptorPV As ReceptorPV = DatosReceptor()
            Dim _detalleFacturaPV As DataSet = getDetalleFactura()
            Dim _detallePagos As DataSet = getListaPagos()
            numeroConsecutivo = "JallevikRef" & fechaEmision.ToString("yyyyMMddHHmmss") & "T"

            numeracionDocumento = numeroFactura

            Dim usuariohacienda As String = ""
            Dim passhacienda As String = ""
            Dim tipo_programa As String = ""
            ObtenerLicenciaPrograma(Principal.tipo_programa, passhacienda, usuariohacienda, tipo_programa, esServidorPruebas, tipoLicencia)
            versionPrograma = ObtenerVersion(bd, sucursal)
            If tipoLicencia.Length > 0 Then
                Select Case tipoLicencia
                    Case "VPOSH"
                        If esServidorPruebas Then
                            usuariohacienda = "cpf-00-0000-0000"
                            tipo_programa = "CEL"
                            passhacienda = "<PASSWORD>"
                            versionPrograma = "TEST-"
                        End If

                End Select
            End If

            Dim _ticket As New TiqueteElectronicoPV(numeracionDocumento, codigoSeguridad, _emisorPV, _receptorPV, tipoIdentificacion,
                                                     numeroIdentificacion, condicionFiscal, _detalleFacturaPV, _detallePagos, numeroConsecutivo,
                                                     totalServiciosGravados, totalServiciosExentos, totalMercanciasGravadas, totalMercanciasExentas, totalGravado,
                                                     totalExento, totalVenta, totalDescuentos, totalVentaNeta, totalImpuesto,
                                                     totalComprobante, usuariohacienda, passhacienda, receptorIdentificado, ultimaFactura, tipoDocOriginal, condicionOriginal,
                                                     fechaFacturaOriginal, versionPrograma, fechaEmision, tipo_programa, layoutVenta, nombreImpresoraComponente)
            Dim xmlFactura As XmlDocument = _ticket.CreaXMLFacturaElectronica()
            Procesa(xmlFactura)
        Catch ex As Exception
            MsgBox(ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new Imprimir_R for each copy, using the printer settings that only the second
    ''' constructor fills.
    ''' </summary>
    Public Sub ImprimirTBai()
        For i As Integer = 1 To nroCopias
            Dim _Imprimir As New Imprimir_R(bd, idTerminal, numDecimales, -1, 1)
            _Imprimir.ImprimirTicket(nombreImpresora, numCaracteres, numeroFactura, entrega, cambio, secuenciaCorte, puerto, False, False, esTicket)
        Next
    End Sub

    ''' <summary>
    ''' Writes the XML, signs it, builds the QR text, stores the local record in INTERNAS,
    ''' optionally prints, and then, unless the license is VPOSH, sends the signed XML and stores
    ''' the reply.
    ''' </summary>
    Public Sub Procesa(xmlFactura As XmlDocument)
        'carpeta para guardar los datos
        Dim rutaXml As String = rutaFacturas & "/"
        Dim archivoFac As String = ""
        Dim archivoXMlFinal As String

        archivoFac = numeracionDocumento
        ' The suffix keeps a ticket and an invoice with the same sale number from overwriting each
        ' other's files.
        If esTicket Then archivoFac = archivoFac & "_T"

        Dim dox As XmlDocument = xmlFactura
        ' Save writes the file, then the XmlTextWriter rewrites the same path as UTF-8 without a
        ' byte-order mark, replacing the first write.
        dox.Save(rutaXml & archivoFac & "-obj.xml")

        Dim xmlWriter As New XmlTextWriter(rutaXml & archivoFac & "-obj.xml", New System.Text.UTF8Encoding(False))

        dox.WriteTo(xmlWriter)
        xmlWriter.Close()
        dox = Nothing

        Dim rutaP12 As String = Application.StartupPath & "/" & nombreCertificado

        'FIRMA Objeto 
        Dim firma As New FirmaPV()
        ' The signer receives the base path without a suffix; the next step loads the
        ' "-firmado.xml" file it is expected to write there.
        firma.FirmaXML_Xades(rutaXml & archivoFac, rutaP12, False, claveCertificado, tipoLicencia)

        Dim doc As New XmlDocument()
        doc.Load(rutaXml & archivoFac & "-firmado.xml")
        ' Text of the first digestValue element in the signed file; its first 13 characters go
        ' into the QR text and up to 100 into the stored record, so Substring needs at least 13.
        Dim xmlString As String = doc.GetElementsByTagName("digestValue")(0).InnerText

        'CREAMOS CODIGO QR FISCALIZACION
        Dim cadenaQr As String = "https://www.hacienda.go.cr/ATV/ComprobanteElectronico/docs/esquemas/2016/v4.2/FacturaElectronica_V4.2.xsd?" & buenasPracticas & "&" & fechaEmision.ToString("yyyy-MM-ddTHH:mm:ss") & "&" & xmlString.Substring(0, 13) & "&"

        ' Computed from the QR text before the CRC8 value is appended; this is the value stored in
        ' QRIMPRESO.
        Dim strQr As String = ObtenerWebQr(cadenaQr, numeroConsecutivo, numeroFactura, totalVenta, tipoLicencia, esServidorPruebas)

        Dim bGenerarQr As Boolean = True
        Dim salidaQr As String
        Dim sql_factura As String

        ' VPOSH turns off sending; VPOSC and every other value keep the default of sending.
        If tipoLicencia.Length > 0 Then
            Select Case tipoLicencia
                Case "VPOSC"
                Case "VPOSH"
                    bGenerarQr = False
            End Select
        End If

        ' Only cadenaQr receives the CRC8 suffix; strQr keeps the form it had before.
        salidaQr = CRC8.calculate(cadenaQr)
        cadenaQr = cadenaQr & salidaQr

        'Grabacion BD:
        Dim filtroInternas As String = FiltroVenta()
        ' Single quotes are doubled so the value stays a valid SQL literal; every INTERNAS row
        ' that FiltroVenta matches is updated.
        bd.GrabacionBD("UPDATE INTERNAS SET QRIMPRESO = '" & Replace(strQr, "'", "''") & "' WHERE " & filtroInternas)
        ' The record is a chain of "<Tag>value;" pairs, not XML, for example
        ' "<Comprobante>...;<NumComprobante>...;".
        archivoXMlFinal = "<Comprobante>" & cadenaQr & ";"

        archivoXMlFinal = archivoXMlFinal & "<NumComprobante>" & numeroConsecutivo & ";"
        archivoXMlFinal = archivoXMlFinal & "<Fecha>" & fechaEmision.ToString("yyyy-MM-dd") & ";"
        archivoXMlFinal = archivoXMlFinal & "<DigestValue>" & xmlString.Substring(0, Math.Min(100, xmlString.Length)) & ";"
        archivoXMlFinal = archivoXMlFinal & "<Hora>" & fechaEmision.ToString("HH:mm:ss") & ";"
        archivoXMlFinal = archivoXMlFinal & "<XMLFILE>" & ultimaFactura & ";"


        sql_factura = "update internas set enviado = 1 where " & filtroInternas
        ' Saves the record and marks the matched rows as sent (enviado = 1); this runs before
        ' printing and before any send attempt.
        bd.Update_BD_Local("INTERNAS", archivoXMlFinal, "", False, sql_factura, False, "", "", "", -1L)

        ' Printing happens after the local save and before sending, so a communication error does
        ' not stop it.
        If debeImprimir Then
            ImprimirTBai()
        End If


        'ENVIO ARCHIVO
        If bGenerarQr Then
            Dim recepcionPv As New RecepcionPV()
            ' The receiver object carries the signed document as text; the local document
            ' reference is then dropped.
            recepcionPv.comprobanteXml = doc.OuterXml
            doc = Nothing
            Dim jsonRPA As String = ""
            Dim comunicacionPV As New ComunicacionPV()
            comunicacionPV.EnvioDatosWR(rutaP12, claveCertificado, recepcionPv, esServidorPruebas, tipoLicencia)
            ' On a communication error, ROLLBACK and COMMIT are issued, ErrorServidor is set and
            ' no reply is stored.
            If comunicacionPV.errorServ Then
                bd.GrabacionBD("ROLLBACK")
                bd.GrabacionBD("COMMIT")
                ErrorServidor = True
                Exit Sub 'Error de enlace
            End If

            Dim jsonEnvio As String = ""
            jsonEnvio = comunicacionPV.jsonEnvio
            Dim jsonRespuesta As String = ""
            jsonRespuesta = comunicacionPV.jsonRespuesta
            If IsNothing(comunicacionPV.xmlRespuesta) = False Then
                ' The reply is kept beside the signed XML as "-RC.xml".
                comunicacionPV.xmlRespuesta.Save(rutaXml & archivoFac & "-RC.xml")

                Dim estadoHacienda As String = comunicacionPV.xmlRespuesta.GetElementsByTagName("estadoHacienda")(0).InnerText
                ' Only the mensaje text decides the branch below; its text is also stored as the
                ' sent status.
                Dim resHaciendaMsg As String = comunicacionPV.xmlRespuesta.GetElementsByTagName("mensaje")(0).InnerText
                Dim enviadoH As String = resHaciendaMsg
                Dim xmlRespuestaFinal As String = ""
                xmlRespuestaFinal = "<Respuesta>"
                ' Second record, with the same pair format, holding the document number and the
                ' reply message.
                xmlRespuestaFinal = xmlRespuestaFinal & "<XMLFILE>" & ultimaFactura & ";"
                xmlRespuestaFinal = xmlRespuestaFinal & "<EnviadoHacienda>" & enviadoH & ";"
                Dim sqlRespuesta As String = "update internas set enviado = 1 where " & filtroInternas
                bd.Update_BD_Local("INTERNAS", xmlRespuestaFinal, "", False, sqlRespuesta, False, "", "", "", -1L)
                bd.GrabacionBD("ROLLBACK") 'Reset de transaccion SQL
                ' Success means the message does not contain "Error"; the check is case-sensitive.
                If Not resHaciendaMsg.Contains("Error") Then
                    Dim resHacienda As String = comunicacionPV.xmlRespuesta.GetElementsByTagName("consecutivoHacienda")(0).InnerText
                    ' Replies are also copied into a separate FacturasElectronicas folder, created
                    ' on first use.
                    If Not Directory.Exists(Application.StartupPath & "/FacturasElectronicas") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "/FacturasElectronicas")
                    End If

                    ' A copy already there from an earlier reply is replaced.
                    My.Computer.FileSystem.CopyFile(rutaXml & archivoFac & "-RC.xml", Application.StartupPath & "/FacturasElectronicas/" & archivoFac & "-RC.xml", True)

                    ' A third update appends the consecutive number from the reply to the stored
                    ' message.
                    xmlRespuestaFinal = "<EnviadoHacienda>" & enviadoH & " " & resHacienda & ";"
                    bd.Update_BD_Local("INTERNAS", xmlRespuestaFinal, "", False, sqlRespuesta, False, "", "", "", -1L)
                End If
            Else
                ' When there is no reply XML, the transaction is reset and ErrorServidor stays
                ' False.
                bd.GrabacionBD("ROLLBACK") 'Reset de transaccion SQL
                bd.GrabacionBD("COMMIT")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Requests a token with usuarioConfiguracion and passwordUsuario; an error is shown in a
    ''' message box and then rethrown to the caller.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim token As New TokenHaciendaPV()
            token.GetTokenHacienda(usuarioConfiguracion, passwordUsuario)
            Return token.accessToken
        Catch ex As Exception
            MsgBox(ex.Message())
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Cargamos los datos del emisor
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DatosEmisor() As EmisorPV
        ' Returns Nothing and leaves every side field unchanged when ENTIDAD has no row; only the
        ' first row is read.
        Dim _entidadPV As EmisorPV = Nothing
        Dim _strSQL As String = "SELECT * FROM [ENTIDAD]"
        Dim _tablaVentas As DataTableReader = bd.ConsultaBD_DataTableReader(_strSQL)
        If _tablaVentas.Read() Then
            _entidadPV = New EmisorPV(IIf(IsDBNull(_tablaVentas("TITULO")), "", _tablaVentas("TITULO")), IIf(IsDBNull(_tablaVentas("NOMBRENEGO")), "", _tablaVentas("NOMBRENEGO")), IIf(IsDBNull(_tablaVentas("CODCOM")), "", _tablaVentas("CODCOM")),
                        IIf(IsDBNull(_tablaVentas("POBLACION")), "", _tablaVentas("POBLACION")), IIf(IsDBNull(_tablaVentas("FAX")), "", _tablaVentas("FAX")), IIf(IsDBNull(_tablaVentas("CODPOSTAL")), "", _tablaVentas("CODPOSTAL")), IIf(IsDBNull(_tablaVentas("CODMUNICIPIO")), "", _tablaVentas("CODMUNICIPIO")),
                        IIf(IsDBNull(_tablaVentas("CORREO")), "", _tablaVentas("CORREO")), IIf(IsDBNull(_tablaVentas("NIF")), "", _tablaVentas("NIF")), IIf(IsDBNull(_tablaVentas("ESTADO")), "", _tablaVentas("ESTADO")))
            ' Besides building the issuer, this fills the fields that later steps read:
            ' codMunicipio in CrearFactura, buenasPracticas and the certificate fields in Procesa,
            ' and tipoLicencia in both.
            codSeguridad = IIf(IsDBNull(_tablaVentas("POBLACION")), "", _tablaVentas("POBLACION"))
            buenasPracticas = IIf(IsDBNull(_tablaVentas("CODCOM")), "", _tablaVentas("CODCOM"))
            nombreNegocio = IIf(IsDBNull(_tablaVentas("NOMBRENEGO")), "", _tablaVentas("NOMBRENEGO"))
            passwordUsuario = IIf(IsDBNull(_tablaVentas("TELEMERCA")), "", _tablaVentas("TELEMERCA"))
            nombreCertificado = IIf(IsDBNull(_tablaVentas("TELEFABRI")), "", _tablaVentas("TELEFABRI"))
            claveCertificado = IIf(IsDBNull(_tablaVentas("LICImportacion")), "", _tablaVentas("LICImportacion"))
            codMunicipio = IIf(IsDBNull(_tablaVentas("CODMUNICIPIO")), "", _tablaVentas("CODMUNICIPIO"))
            tipoLicencia = IIf(IsDBNull(_tablaVentas("CODPOSTAL")), "", _tablaVentas("CODPOSTAL"))
            layoutVenta = IIf(IsDBNull(_tablaVentas("PREDS")), "02", _tablaVentas("PREDS"))
            ' TELEMERCA is read twice, as passwordUsuario and here; "." selects the first
            ' component name, and any other value, including the "--" used for null, selects the
            ' second.
            nombreImpresoraComponente = IIf(IsDBNull(_tablaVentas("TELEMERCA")), "--", _tablaVentas("TELEMERCA"))
            If nombreImpresoraComponente = "." Then
                nombreImpresoraComponente = "CoreBiz+"
            Else
                nombreImpresoraComponente = "CoreBiz+PLUS"
            End If
            ' These layouts override the TELEMERCA choice above.
            If (layoutVenta = "TPV") Or (layoutVenta = "TPVPC") Then
                nombreImpresoraComponente = "CoreBiz+"
            End If

        End If
        _tablaVentas.Close()
        Return _entidadPV
    End Function
    ''' <summary>
    ''' Cargar los datos del cliente
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DatosReceptor() As ReceptorPV
        ' A matching client counts as identified unless the name is empty; the business name is
        ' TITULO and LABELFATU joined by a space and trimmed, so an empty TITULO with LABELFATU
        ' "X" gives "X".
        Dim receptorPV As ReceptorPV = Nothing
        ' With codReceptor 0 this looks up CODCLI 0; when no row is found, the fixed
        ' consumer-final receiver with type "04" is used.
        Dim _strSQL As String = "SELECT * FROM [CLIENTES] WHERE CODCLI = " & codReceptor
        Dim _tablaClientes As DataTableReader = bd.ConsultaBD_DataTableReader(_strSQL)
        If _tablaClientes.Read() Then
            nombreReceptor = IIf(IsDBNull(_tablaClientes("NOMCLI")), "VARIOS", _tablaClientes("NOMCLI"))
            tipoIdentReceptor = "02"
            receptorIdentificado = True
            If nombreReceptor.Length < 1 Then
                nombreReceptor = "VARIOS"
                receptorIdentificado = False
            End If


            Dim strRazon As String = IIf(IsDBNull(_tablaClientes("TITULO")), "", _tablaClientes("TITULO")) & " " & IIf(IsDBNull(_tablaClientes("LABELFATU")), "", _tablaClientes("LABELFATU"))
            receptorPV = New ReceptorPV(strRazon.Trim(), tipoIdentReceptor, nombreReceptor, "01", IIf(IsDBNull(_tablaClientes("NIF")), "none", _tablaClientes("NIF")),
                                        IIf(IsDBNull(_tablaClientes("DIRFATU")), "N/A", _tablaClientes("DIRFATU")), IIf(IsDBNull(_tablaClientes("POLANTI")), "", _tablaClientes("POLANTI")), IIf(IsDBNull(_tablaClientes("EMAIL")), "", _tablaClientes("EMAIL")), False, "")
        Else
            receptorIdentificado = False
            receptorPV = New ReceptorPV("Consumidor Final", "04", "VARIOS", "01", "none", "N/A", "", "", False, "")
        End If

        Return receptorPV
    End Function
    ''' <summary>
    ''' Recogemos los items de detalle de factura
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getDetalleFactura() As DataSet
        ' One output row per sale line, numbered from 1; the column values come from the sale line
        ' as traced below, not from what the column names suggest.
        Dim nameTable As String = "LINEAS_FACTURA"
        Dim tableFact = "FACTURA"
        If esTicket Then
            nameTable = "LINEAS_TICKET"
            tableFact = "TICKET"
        End If
        Dim tTotal As New DataSet()
        Dim _tablaTotal As DataTable = tTotal.Tables.Add("TotalesFact")
        _tablaTotal.Columns.Add("LineaNumerArticulo")
        _tablaTotal.Columns.Add("CodigoProducto")
        _tablaTotal.Columns.Add("Cantidad")
        _tablaTotal.Columns.Add("UnidadMedida")
        _tablaTotal.Columns.Add("PrecioUnitario")
        _tablaTotal.Columns.Add("MontoTotal")
        _tablaTotal.Columns.Add("MontoDescuento")
        _tablaTotal.Columns.Add("SubTotal")
        _tablaTotal.Columns.Add("BaseImponible")
        _tablaTotal.Columns.Add("MontoTotalImpuesto")
        _tablaTotal.Columns.Add("NaturalezaDescuento")
        _tablaTotal.Columns.Add("CodigoImpuesto")
        _tablaTotal.Columns.Add("TarifaImpuesto")
        _tablaTotal.Columns.Add("CodTipoImpuesto")
        _tablaTotal.Columns.Add("ImpuestoNeto")
        _tablaTotal.Columns.Add("MontoTotalLinea")
        _tablaTotal.Columns.Add("TipoExoneracion")
        Dim linea As Integer = 1

        ' Header columns are joined to each line; with the left join, a line without a matching
        ' header still appears, with null header columns.
        Dim strSQL As String = "SELECT " & tableFact & ".*, " & nameTable & ".*, " & tableFact & ".DESGLOSE FROM " & nameTable & " left JOIN " & tableFact & " ON " & nameTable & ".IDVENTA = " & tableFact & ".ID  WHERE " & nameTable & ".VENTA = " & numeroFactura
        Dim _tablaDetalleFact As DataTableReader = bd.ConsultaBD_DataTableReader(strSQL)

        While _tablaDetalleFact.Read()
            ' The results of ObtenerValorImpuesto for DTO and IMPAPLIC are subtracted from BRUTO
            ' and from IMPAPLIC for MontoTotal and SubTotal.
            Dim dtoImp As Double = (ObtenerValorImpuesto(True, _tablaDetalleFact("DTO"), _tablaDetalleFact("TIPIMPUESTO")))
            Dim impAplic As Double = (ObtenerValorImpuesto(True, _tablaDetalleFact("IMPAPLIC"), _tablaDetalleFact("TIPIMPUESTO")))
            Dim nfile As DataRow = _tablaTotal.NewRow()
            nfile("LineaNumerArticulo") = linea
            nfile("CodigoProducto") = ObtenerTipoProducto(_tablaDetalleFact("ARTICULO"))
            ' Cantidad holds the article code and UnidadMedida the units, formatted with eight
            ' decimals in the current culture.
            nfile("Cantidad") = _tablaDetalleFact("ARTICULO")
            nfile("UnidadMedida") = FormatNumber(_tablaDetalleFact("UNIDADES"), 8)
            nfile("CodTipoImpuesto") = "01"
            nfile("PrecioUnitario") = _tablaDetalleFact("BRUTO")
            nfile("MontoTotal") = FormatNumber(_tablaDetalleFact("BRUTO") - dtoImp, 8)
            ' Example with BRUTO 10, UNIDADES 3, IMPAPLIC 27, DTO 3, BASEIMP 4.05: MontoDescuento
            ' 3, BaseImponible 30, NaturalezaDescuento 27, MontoTotalLinea 4.05.
            nfile("MontoDescuento") = FormatNumber((_tablaDetalleFact("BRUTO") * _tablaDetalleFact("UNIDADES")) - _tablaDetalleFact("IMPAPLIC"), 8)
            nfile("SubTotal") = FormatNumber(_tablaDetalleFact("IMPAPLIC") - impAplic, 8)
            nfile("BaseImponible") = FormatNumber((_tablaDetalleFact("BRUTO") * _tablaDetalleFact("UNIDADES")), 8)
            nfile("MontoTotalImpuesto") = "0"
            nfile("NaturalezaDescuento") = (_tablaDetalleFact("BRUTO") * _tablaDetalleFact("UNIDADES")) - _tablaDetalleFact("DTO")
            nfile("CodigoImpuesto") = 2
            nfile("ImpuestoNeto") = _tablaDetalleFact("TIPIMPUESTO")
            nfile("MontoTotalLinea") = FormatNumber(_tablaDetalleFact("BASEIMP"), 2)

            ' With the same numbers, TipoExoneracion is 30 when tax is included and 34.05 when it
            ' is not.
            nfile("TipoExoneracion") = If(ImpuestoIncluido, (_tablaDetalleFact("BRUTO") * _tablaDetalleFact("UNIDADES")), (_tablaDetalleFact("BRUTO") * _tablaDetalleFact("UNIDADES")) + _tablaDetalleFact("BASEIMP"))

            ' IMPORTE counts as taxed when TIPIMPUESTO is above zero, otherwise as exempt.
            If _tablaDetalleFact("TIPIMPUESTO") > 0 Then
                totalMercanciasGravadas += _tablaDetalleFact("IMPORTE")
            Else
                totalMercanciasExentas += _tablaDetalleFact("IMPORTE")
            End If

            'Información del Impuesto 
            Select Case (_tablaDetalleFact("TIPIMPUESTO"))
                Case 12
                    nfile("TarifaImpuesto") = 3
                Case 14
                    nfile("TarifaImpuesto") = 4
                Case Else
                    nfile("TarifaImpuesto") = 1
            End Select

            ' Fields accumulate with +=, so calling this method twice on one instance doubles
            ' every total.
            totalDescuentos += _tablaDetalleFact("BRUTO") * _tablaDetalleFact("UNIDADES")
            totalImpuesto += _tablaDetalleFact("BASEIMP")

            _tablaTotal.Rows.Add(nfile)
            linea += 1

        End While
        _tablaDetalleFact.Close()

        'sumas 
        totalGravado = totalServiciosGravados + totalMercanciasGravadas
        'sumas
        totalExento = totalMercanciasExentas + totalServiciosExentos
        'sumas
        totalVenta = totalGravado + totalExento - totalDescuentos
        ' One line with IMPORTE 27, BRUTO times UNIDADES 30 and BASEIMP 4.05 gives gravado 27,
        ' descuentos 30, venta -3 and comprobante 1.05.
        totalVentaNeta = totalVenta
        totalComprobante = totalVentaNeta + totalImpuesto


        Return tTotal
    End Function
    ''' <summary>
    ''' Obtener la lista de medios de pago para este documento
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getListaPagos() As DataSet

        ' Returns one payment row per sale line, ordered by TIPOPAGO, each with an amount and a
        ' tax rounded to two decimals.
        Dim typeNameTable = "LINEAS_FACTURA"
        Dim tableFact = "FACTURA"
        Dim campoVenta = "VENTA"
        If esTicket Then
            typeNameTable = "LINEAS_TICKET"
            tableFact = "TICKET"
        End If


        Dim t As New DataSet()
        Dim _tablaPagos As DataTable = t.Tables.Add("FORMAPAGO")
        _tablaPagos.Columns.Add("TipoMedioPago")
        _tablaPagos.Columns.Add("TotalMedioPago")
        _tablaPagos.Columns.Add("ImpuestoMedioPago")
        Dim linea As Integer = 1

        Dim strSQL As String = "SELECT * FROM [" & typeNameTable & "] WHERE VENTA= " & numeroFactura
        ' The line table is joined to its header on VENTA, and ORDER BY 1 sorts by TIPOPAGO.
        strSQL = "SELECT " & typeNameTable & ".TIPOPAGO, " & typeNameTable & ".TOTALIMP, EXENTO, PORIMPUESTO, DESCUENTO FROM " & typeNameTable & " INNER JOIN " & tableFact & " ON " & typeNameTable & "." & campoVenta & " = " & tableFact & ".VENTA WHERE " & typeNameTable & "." & campoVenta & " = " & numeroFactura & " ORDER BY 1"
        Dim _tablaDetalleFact As DataTableReader = bd.ConsultaBD_DataTableReader(strSQL)

        While _tablaDetalleFact.Read()
            Dim nfile As DataRow = _tablaPagos.NewRow()
            Dim impuestoPago As Double = _tablaDetalleFact("TOTALIMP")
            Dim totalPago As Double
            ' With PORIMPUESTO 113, TOTALIMP 13 and DESCUENTO 0, EXENTO 0 gives 113 and any other
            ' EXENTO value gives 100.
            If _tablaDetalleFact("EXENTO") = 0 Then
                totalPago = _tablaDetalleFact("PORIMPUESTO") - _tablaDetalleFact("DESCUENTO")
            Else
                totalPago = _tablaDetalleFact("PORIMPUESTO") - impuestoPago - _tablaDetalleFact("DESCUENTO")
            End If
            nfile("TipoMedioPago") = _tablaDetalleFact("TIPOPAGO")
            nfile("TotalMedioPago") = FormatNumber(totalPago, 2)
            nfile("ImpuestoMedioPago") = FormatNumber(impuestoPago, 2)

            _tablaPagos.Rows.Add(nfile)
            linea += 1
        End While
        _tablaDetalleFact.Close()

        Return t
    End Function

    ''' <summary>
    ''' Looks up OTROCARGO for the article code, defaulting to "NA", and keeps at most two
    ''' characters, so "ABC" becomes "AB".
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Int64) As String
        Dim tipoProducto As String = "NA"
        Dim strSQL As String = "SELECT SINC16TCPROD.* FROM SINC16TCPROD WHERE SINC16TCPROD.CODIGO = " & cod
        Dim _tablaTipoProd As DataTableReader = bd.ConsultaBD_DataTableReader(strSQL)

        If _tablaTipoProd.Read Then
            tipoProducto = IIf(IsDBNull(_tablaTipoProd("OTROCARGO")), "NA", _tablaTipoProd("OTROCARGO"))
        End If

        _tablaTipoProd.Close()
        If tipoProducto.Length > 2 Then
            tipoProducto = tipoProducto.Substring(0, 2)
        End If
        Return tipoProducto

    End Function

    ''' <summary>
    ''' Same lookup for CONDICION with default "02", also cut to two characters.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Int64) As String
        Dim tipoProducto As String = "02"
        Dim strSQL As String = "SELECT SINC16TCPROD.* FROM SINC16TCPROD WHERE SINC16TCPROD.CODIGO = " & cod
        Dim _tablaTipoProd As DataTableReader = bd.ConsultaBD_DataTableReader(strSQL)

        If _tablaTipoProd.Read Then
            tipoProducto = IIf(IsDBNull(_tablaTipoProd("CONDICION")), "02", _tablaTipoProd("CONDICION"))
        End If

        _tablaTipoProd.Close()
        If tipoProducto.Length > 2 Then
            tipoProducto = tipoProducto.Substring(0, 2)
        End If
        Return tipoProducto

    End Function

    ''' <summary>
    ''' The LIKE clause preselects rows, then the regex keeps only those where the sale number is
    ''' not part of a longer number: for sale 12, "V-12" matches but "V-123" and "112" do not.
    ''' </summary>
    Private Function DocumentosVenta() As List(Of Int64)
        Dim docs As New List(Of Int64)
        Dim patron As New Regex("(?<![0-9])" & Regex.Escape(numeroFactura) & "(?![0-9])")
        Dim t As DataTableReader = bd.ConsultaBD_DataTableReader("select N_DOCUMENTO, CONDICION from internas where condicion like '%" & numeroFactura & "%' and tdocumen = " & IIf(Not esTicket, 1, 2))
        While t.Read()
            If Not IsDBNull(t("N_DOCUMENTO")) AndAlso Not IsDBNull(t("CONDICION")) AndAlso patron.IsMatch(t("CONDICION").ToString()) Then
                docs.Add(CLng(t("N_DOCUMENTO")))
            End If
        End While
        t.Close()
        Return docs
    End Function

    ''' <summary>
    ''' Rebuilt with a new query on each call; Procesa builds it once and reuses the string for all
    ''' its updates.
    ''' </summary>
    Private Function FiltroVenta() As String
        Dim docs As List(Of Int64) = DocumentosVenta()
        ' "1 = 0" matches no row, so updates change nothing and MAX returns NULL.
        If docs.Count = 0 Then Return "1 = 0"
        ' With documents 5 and 9 on an invoice this gives "N_DOCUMENTO IN (5,9) AND TDOCUMEN = 1".
        Return "N_DOCUMENTO IN (" & String.Join(",", docs.ConvertAll(Function(d) d.ToString(CultureInfo.InvariantCulture)).ToArray()) & ") AND TDOCUMEN = " & IIf(Not esTicket, 1, 2)
    End Function

End Class
