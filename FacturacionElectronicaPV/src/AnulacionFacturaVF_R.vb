' Builds, signs and submits an electronic cancellation record for a stored sale or ticket, then
' writes the outcome back onto that sale row. Either constructor loads the sale header and the
' latest already-submitted invoice of the same document type, whose series, tax code and digest
' are chained into the new record. Enviar picks the invoice or ticket path; both call crearEmisor,
' compute a SHA-256 fingerprint, build the cancellation XML and pass it to Procesa. Procesa saves,
' signs and reloads the XML, then either marks it pending (offline mode) or sends it and turns the
' response into a status string stored on the sale. crearEmisor must run before Procesa, because
' it fills the certificate path and password that signing and sending read.
Imports System.Xml
Imports ComunicacionProsegur

Public Class AnulacionFacturaVF_R
    Dim numFactura As String
    Dim idFactura As String = ""
    Dim tipoDocumento As String
    Dim expuesto As String = "01" '  -->  01 para gravado
    ''' <summary>
    ''' Starting values only: crearEmisor overwrites both from configuration, and getToken reads
    ''' them.
    ''' </summary>
    Dim usuMH As String = "<USUARIO_MH>"
    Dim passMH As String = "<PASSWORD_MH>"
    Dim rutaCertificado As String
    Dim passCertificado As String
    ''' <summary>
    ''' Running totals accumulated by obtenerTablaItems. Lines of type "S" go to TS*, others to TM*,
    ''' and G or E depends on whether impuesto is positive. Nothing resets them, so calling
    ''' obtenerTablaItems twice adds onto the first results.
    ''' </summary>
    Dim TSG As Decimal
    Dim TSE As Decimal
    Dim TMG As Decimal
    Dim TME As Decimal
    Dim TG As Decimal
    Dim TE As Decimal
    Dim TV As Decimal
    Dim TDES As Decimal
    Dim TVN As Decimal
    Dim TIV As Decimal
    Dim TC As Decimal
    Public ImpuestoIncluido As Boolean
    Dim fecha As Date
    Dim idIntOriginal As String = ""
    Dim impuestoXML As String = "02"
    Dim tasaIvaXML As String = "1"
    Dim codigoQR As String = ""
    Dim codActividad As String = "0"    '  -->  0  Opcional cuando lo envia el cliente
    Dim actividadEmisor As String = "0"
    Dim establecimiento As String = "001"
    Dim nombreEmisor As String
    Dim cliente As Integer
    Dim TipoDocReceptor As String = "2"
    Dim NumDocReceptor As String
    Dim rutaXmlVeriFactu As String = Application.StartupPath & "\EnviosVF\"
    Dim esBoleta As Boolean = False
    Dim impresora As String
    Dim numCaracteres As Integer
    Dim codMedioPago As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim numDecimales As Integer = 2
    Dim idTerminal As String
    Dim desglose As Boolean = False
    Dim nCopias As Integer = 1
    Dim esConsumidorFinal As Boolean = False
    ''' <summary>
    ''' Number of the latest submitted invoice, set by obtenerUltimaFactura in DatosFactura; -1
    ''' means none was found and the chain fields below stay empty.
    ''' </summary>
    Dim facturaOriginalRectificada As Long = -1
    Dim codigoImpuestoOriginal As String = ""
    ''' <summary>
    ''' Digest of that previous record, fed into the cancellation fingerprint and into
    ''' FacturaAnulacionVF; stays empty when there is no previous record.
    ''' </summary>
    Dim digestvalueFacturaOriginal As String = ""
    Dim seriePuntoVenta As String = ""
    Dim serieFactura As String
    ''' <summary>
    ''' Read from the sale's versionVF column (default "0") and resolved through
    ''' FuncionesComunes.ObtenerVersion before building the record.
    ''' </summary>
    Dim versionVeriFactu As String = "0"
    Dim version As String = ""
    Dim esPrueba As Boolean = False
    Dim EmisorDocumento As String = ""
    Dim descripcionMedioPago As String
    ''' <summary>
    ''' Set by CrearFactura or CrearTicket and written by Procesa as both the HUELLA and
    ''' HUELLA_ENCADENADA segments of the status string.
    ''' </summary>
    Dim huellaGenerada As String
    ''' <summary>
    ''' Set at the end of DatosFactura; when False, Procesa stores the signed record as pending
    ''' instead of sending it.
    ''' </summary>
    Dim modoVeriFactu As Boolean = True

    ''' <summary>
    ''' Assigns the connection used by every query in the class before anything else, since
    ''' obtenerNombreBD already reads con. Ends with DatosFactura, so the chained previous-record
    ''' data and the online/offline mode are fixed at construction, before Enviar runs.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, numero As String, _esboleta As Boolean)
        bd = _bd
        con = bd._conexion
        Me.numFactura = numero
        Me.esBoleta = _esboleta
        ' tipo_programa later decides, in CrearFactura and CrearTicket, whether the TPV system
        ' identifiers replace the defaults.
        tipo_programa = obtenerNombreBD()
        esPrueba = FuncionesComunes.ServidorPruebas(bd)

        'COMPROBAR QUE EN "file/xml" se generan los archivos .xml
        If System.IO.File.Exists(Application.StartupPath & "\file") = False Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\file")
        If System.IO.File.Exists(rutaXmlVeriFactu) = False Then My.Computer.FileSystem.CreateDirectory(rutaXmlVeriFactu)

        DatosFactura()
    End Sub

    ''' <summary>
    ''' Ticket-printing variant: it stores the printer, layout and payment settings and sets
    ''' desglose, then performs the same setup as the first constructor. numVenta is converted
    ''' implicitly into the string numFactura.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String,
                     _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String,
                    Optional ByVal boleta As Boolean = False, Optional _nroCopias As Integer = 1)
        bd = _bd
        con = bd._conexion
        Me.numFactura = numVenta
        Me.esBoleta = boleta
        'Imprimiendo ticket directamente
        impresora = _impresora
        numCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimales = _numDecimales
        idTerminal = _iderminal
        nCopias = _nroCopias

        desglose = True

        tipo_programa = obtenerNombreBD()
        esPrueba = FuncionesComunes.ServidorPruebas(bd)

        'COMPROBAR QUE EN "file/xml" se generan los archivos .xml
        If System.IO.File.Exists(Application.StartupPath & "\file") = False Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\file")
        If System.IO.File.Exists(rutaXmlVeriFactu) = False Then My.Computer.FileSystem.CreateDirectory(rutaXmlVeriFactu)

        DatosFactura()
    End Sub

    ''' <summary>
    ''' Takes the data source file name up to its first dot, for example "C:\datos\Tienda.mdb" gives
    ''' "Tienda". When the lowercased connection string contains either listed marker, it uses the
    ''' database name instead. The result is upper-cased, for example "TIENDA".
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim salida As String = ""
        salida = Split(System.IO.Path.GetFileName(con.DataSource), ".")(0)
        If LCase(con.ConnectionString).Contains("norrara") Or LCase(con.ConnectionString).Contains("dortevan") Then salida = con.Database
        Return UCase(salida)
    End Function

    ''' <summary>
    ''' Loads the header of the sale (table venta) or ticket (table boleto) identified by
    ''' numFactura, then locates the previous submitted record to chain against.
    ''' </summary>
    Public Sub DatosFactura()
        Dim tablaVenta As String = "venta"

        If esBoleta Then tablaVenta = "boleto"

        Dim expr As String
        expr = "select * from " & tablaVenta & " where numventa=" & numFactura

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(expr)

        If dr.Read Then
            ' A null date falls back to the current time and a null client falls back to 0.
            fecha = IIf(IsDBNull(dr("fecha")), Date.Now, dr("fecha"))
            cliente = IIf(IsDBNull(dr("clie")), 0, dr("clie"))
            ImpuestoIncluido = IIf(dr("ImpuestoIncluido") = 0, False, True)
            versionVeriFactu = IIf(IsDBNull(dr("versionVF")), "0", dr("versionVF"))
            If Not IsDBNull(dr("Incluir_IVA")) Then
                ' Maps Incluir_IVA as follows: 1 gives "02", 2 gives "1", and any other non-null
                ' value gives "-1". A null value keeps the field default "02".
                Select Case dr("Incluir_IVA")
                    Case Is = 1
                        impuestoXML = "02"
                    Case Is = 2
                        impuestoXML = "1"
                    Case Else
                        impuestoXML = "-1"
                End Select
            End If
        End If
        dr.Close()

        ' The previous submitted invoice is looked up before GuardarAnulacionFacturaElectronica
        ' runs for this number, and CLng throws if numFactura is not numeric.
        facturaOriginalRectificada = obtenerUltimaFactura()
        FuncionesComunes.GuardarAnulacionFacturaElectronica(bd, CLng(numFactura))

        ' Only runs when a previous submitted invoice exists. Its row must still have estado
        ' "FACTURA", otherwise the three chain fields stay empty.
        If facturaOriginalRectificada > 0 Then
            expr = "select serie, Codigo_Impuesto, digestvalue from venta where numventa=" & facturaOriginalRectificada & " and estado like 'FACTURA'"

            dr = bd.ConsultaBD_DataTableReader(expr)

            If dr.Read Then
                seriePuntoVenta = IIf(IsDBNull(dr("serie")), "", dr("serie"))
                codigoImpuestoOriginal = IIf(IsDBNull(dr("Codigo_Impuesto")), "", dr("Codigo_Impuesto"))
                digestvalueFacturaOriginal = IIf(IsDBNull(dr("digestvalue")), "", dr("digestvalue"))
            End If
            dr.Close()
        End If

        ' Decides the online/offline branch in Procesa.
        modoVeriFactu = FuncionesComunes.VeriFactuModoOnline(bd)
    End Sub


    ''' <summary>
    ''' Reads the puntoventa counter of the "venta" configuration row and returns it minus one, for
    ''' example 120 gives 119. With no row the start value 1 gives 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim valorDevolver As Long = 1
        Dim tablaVenta As String = "venta"

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("Select puntoventa from configuracionfact where nombrecompleto='" & tablaVenta & "'")
        If dr.Read Then
            valorDevolver = dr("puntoventa")
        End If
        dr.Close()
        valorDevolver -= 1

        Return valorDevolver
    End Function

    ''' <summary>
    ''' Returns the highest numventa with tipoDocumento 1 for invoices or 2 for tickets, estado
    ''' "FACTURA" and a non-null digestvalue. MAX over no rows yields NULL, which maps to -1.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim valorDevolver As Long = -1
        Dim expr As String

        expr = "select max(numventa) as facturaEnviada from venta where tipoDocumento=" & IIf(Not esBoleta, 1, 2) & " and estado like 'FACTURA'"
        expr &= " and digestvalue is not null"

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(expr)

        If dr.Read Then
            valorDevolver = IIf(IsDBNull(dr("facturaEnviada")), -1, dr("facturaEnviada"))
        End If
        dr.Close()

        Return valorDevolver
    End Function

    ''' <summary>
    ''' The ticket path differs from the invoice path only in the identifier suffix, the pre-delete
    ''' of old XML and its catch-all error handling.
    ''' </summary>
    Public Sub Enviar()
        If (esBoleta = False) Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' Relies on crearEmisor having assigned serieFactura before its Length is read. The identifier
    ''' is "ANU", then a 14-digit local timestamp, then "F", then ":serie:" or just ":"; with series
    ''' "A" that is "ANU&lt;timestamp&gt;F:A:".
    ''' </summary>
    Public Sub CrearFactura()
        Dim E As EmisorPV = crearEmisor()
        idIntOriginal = "ANU" & System.DateTime.Now.ToString("yyyyMMddHHmmss") & "F"

        If serieFactura.Length > 0 Then
            idIntOriginal = idIntOriginal & ":" & serieFactura & ":"
        Else
            idIntOriginal &= ":"
        End If

        ' The sale number is appended to idIntOriginal when building the fingerprint, so the
        ' registered identifier is the prefix plus the number.
        idFactura = numFactura

        Dim licenciaEmisor As String = ""
        Dim TipoProgramaLicencia As String = ""
        Dim nombreProgramaEmisor As String = ""

        version = FuncionesComunes.ObtenerVersion(bd, versionVeriFactu)
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, TipoProgramaLicencia, licenciaEmisor, nombreProgramaEmisor, version)
        Dim codigoNombreProgramasVF As String = "<ID_SISTEMA_VERIFACTU>"   '  -->  Código nombre del desarrollador de VeriFactu

        ' The case-insensitive "tpv" match on the database-derived program name swaps in the TPV
        ' system code and program name.
        If tipo_programa.ToLower.Contains("tpv") Then
            codigoNombreProgramasVF = "<ID_SISTEMA_VERIFACTU_TPV>"
            nombreProgramaEmisor = "<NOMBRE_SISTEMA_VERIFACTU>"
        End If

        Dim GH As New GenerarHuella()
        ' The fingerprint base combines the issuer number, the composed identifier, today's date
        ' as dd-MM-yyyy, the previous record's digest and a timestamp with UTC offset.
        ' DateTime.Now is read separately for each of those values.
        Dim cadenaBaseParaEncriptar As String = GH.GenerarCadenaBaseAnulacion(E.Identificacion_Numero, idIntOriginal & idFactura, DateTime.Now.ToString("dd-MM-yyyy"), digestvalueFacturaOriginal, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
        huellaGenerada = GH.GenerarHuellaSHA256(cadenaBaseParaEncriptar)

        'Anular Factura
        Dim factura As New FacturaAnulacionVF(idFactura, huellaGenerada, E, idIntOriginal, licenciaEmisor, TipoProgramaLicencia, esConsumidorFinal, version, nombreProgramaEmisor, facturaOriginalRectificada, seriePuntoVenta, codigoImpuestoOriginal, digestvalueFacturaOriginal, codigoNombreProgramasVF, modoVeriFactu)
        Dim xmlFactura As XmlDocument = factura.CreaXMLFacturaElectronica()

        '  -->  Comprobando si existe el archivo de la factura y eliminándolo
        Dim rutaFacturasElectronicas_XmlFecha As String = rutaXmlVeriFactu & "\"
        Dim nombreArchivoSinExtension As String = idFactura & "Alta"

        Dim rutaArchivoFactura As String = System.IO.Path.Combine(rutaFacturasElectronicas_XmlFecha, nombreArchivoSinExtension & ".xml")
        ' An earlier <number>Alta.xml is deleted first. If deletion fails, a message is shown and
        ' the method returns without saving, signing or sending anything.
        If System.IO.File.Exists(rutaArchivoFactura) Then

            Try
                System.IO.File.Delete(rutaArchivoFactura)
            Catch ex As Exception
                MsgBox("Error al borrar el archivo de la factura eletrónica -> " & rutaArchivoFactura & vbNewLine & vbNewLine & ex.Message)
                Exit Sub
            End Try

        End If

        Procesa(xmlFactura)
    End Sub

    ''' <summary>
    ''' Same flow as CrearFactura with a "T" suffix and no removal of old XML. Any exception,
    ''' including from Procesa, is shown in a message box and not rethrown.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim E As EmisorPV = crearEmisor()
            idIntOriginal = "ANU" & System.DateTime.Now.ToString("yyyyMMddHHmmss") & "T"

            If serieFactura.Length > 0 Then
                idIntOriginal = idIntOriginal & ":" & serieFactura & ":"
            Else
                idIntOriginal &= ":"
            End If

            idFactura = numFactura

            Dim licenciaEmisor As String = ""
            Dim TipoProgramaLicencia As String = ""
            Dim nombreProgramaEmisor As String = ""

            version = FuncionesComunes.ObtenerVersion(bd, versionVeriFactu)
            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, TipoProgramaLicencia, licenciaEmisor, nombreProgramaEmisor, version)
            Dim codigoNombreProgramasVF As String = "<ID_SISTEMA_VERIFACTU>"   '  -->  Código nombre del desarrollador de VeriFactu

            If tipo_programa.ToLower.Contains("tpv") Then
                codigoNombreProgramasVF = "<ID_SISTEMA_VERIFACTU_TPV>"
                nombreProgramaEmisor = "<NOMBRE_SISTEMA_VERIFACTU>"
            End If

            Dim GH As New GenerarHuella()
            Dim cadenaBaseParaEncriptar As String = GH.GenerarCadenaBaseAnulacion(E.Identificacion_Numero, idIntOriginal & idFactura, DateTime.Now.ToString("dd-MM-yyyy"), digestvalueFacturaOriginal, DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
            huellaGenerada = GH.GenerarHuellaSHA256(cadenaBaseParaEncriptar)

            'Anular Factura
            Dim factura As New FacturaAnulacionVF(idFactura, huellaGenerada, E, idIntOriginal, licenciaEmisor, TipoProgramaLicencia, esConsumidorFinal, version, nombreProgramaEmisor, facturaOriginalRectificada, seriePuntoVenta, codigoImpuestoOriginal, digestvalueFacturaOriginal, codigoNombreProgramasVF, modoVeriFactu)
            Dim xmlFactura As XmlDocument = factura.CreaXMLFacturaElectronica()

            Procesa(xmlFactura)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Public Sub ImprimirTBai()

    End Sub

    ''' <summary>
    ''' The file name &lt;number&gt;Alta.xml is shared with CrearFactura's pre-delete. The XML is
    ''' saved with up to 5 attempts spaced by 200 before signing.
    ''' </summary>
    Public Sub Procesa(ByVal xmlFactura As XmlDocument)
        '  -->   Creando ruta donde guardaremos el xml generado de la factura anulada
        Dim rutaFacturasElectronicas_XmlFecha As String = rutaXmlVeriFactu & "\"
        Dim nombreArchivoSinExtension As String = idFactura & "Alta"

        Dim rutaXmlGenerado As String = System.IO.Path.Combine(rutaFacturasElectronicas_XmlFecha, nombreArchivoSinExtension & ".xml")
        FuncionesComunes.SaveXmlWithRetry(xmlFactura, rutaXmlGenerado, 5, 200)

        ' rutaCertificado and passCertificado come from crearEmisor; the path is taken relative to
        ' the application folder.
        Dim RutaCertiFirma As String = System.IO.Path.Combine(Application.StartupPath, rutaCertificado)
        Dim f1 As New FirmaVF()
        ' Signing receives the path without extension, and the next step reads
        ' <number>Alta_Firmado.xml, so the signer must produce that file for LoadXmlWithRetry to
        ' succeed.
        f1.FirmaXML_Verifactu(System.IO.Path.Combine(rutaFacturasElectronicas_XmlFecha, nombreArchivoSinExtension), RutaCertiFirma, False, passCertificado)

        Dim rutaArchivoFactura As String = System.IO.Path.Combine(rutaFacturasElectronicas_XmlFecha, nombreArchivoSinExtension & "_Firmado.xml")
        Dim xmlFirmado As XmlDocument = FuncionesComunes.LoadXmlWithRetry(rutaArchivoFactura, 5, 200)

        ' Offline mode stores a status string such as
        ' "[VERIFACTU][ESTADO][HUELLA]h;[HUELLA_ENCADENADA]h;[ESTADO_REGISTRO]PENDIENTE_ENVIO;[FECHA]dd/MM/yyyy
        ' HH:mm:ss;" on the VENTA row with numVenta equal to numFactura, then logs it.
        If Not modoVeriFactu Then
            'Si es offline grabamos el XML generado con huella encadenada
            Dim tipoHuella As String = "PENDIENTE_ENVIO"
            Dim mensajeHuella As String = ""

            mensajeHuella = "[VERIFACTU]"
            mensajeHuella &= "[ESTADO]"
            mensajeHuella &= "[HUELLA]" & huellaGenerada & ";"
            mensajeHuella &= "[HUELLA_ENCADENADA]" & huellaGenerada & ";"
            mensajeHuella &= "[ESTADO_REGISTRO]" & tipoHuella & ";"
            mensajeHuella &= "[FECHA]" & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & ";"

            Dim updateHuella As String = "numVenta=" & numFactura
            bd.Update_BD_Local("VENTA", mensajeHuella, "", False, updateHuella, False, "", "", "", -1)
            bd.GrabacionBD("LogVeriFactu")
        Else
            Dim rce As New RecepcionPV()
            rce.comprobanteXml = xmlFirmado.OuterXml
            ' Only the serialized text is kept for sending; the document reference is released.
            xmlFirmado = Nothing

            'Envió de la factura electrónica
            Dim wrc As New ComunicacionVF()
            ' esPrueba was computed from the server at construction and is passed through to the
            ' send.
            wrc.EnvioDatosWR(RutaCertiFirma, passCertificado, rce, esPrueba, False)

            ' With no response at all, the sale row is not updated; only the two log writes
            ' happen.
            If Not IsNothing(wrc.xmlRespuesta) Then
                ' The raw response is kept next to the request as <number>Alta_RV.xml and copied
                ' later to FACTURAS_ELECTRONICAS when it is a fault or a rejection.
                wrc.xmlRespuesta.Save(rutaFacturasElectronicas_XmlFecha & nombreArchivoSinExtension & "_RV.xml")

                Dim xmlDocumento As New XmlDocument
                ' Re-parses the response's inner XML into a standalone document, so the XPath
                ' queries below run against it.
                xmlDocumento.LoadXml(wrc.xmlRespuesta.InnerXml)

                ' 1) Intentar leer el SOAP Fault primero
                Dim faultText As String = Nothing
                Dim faultCode As Integer? = Nothing
                ' A SOAP fault takes priority: the state becomes SOAP_FAULT, the fault text
                ' becomes the registration state, the response is copied with overwrite, and the
                ' method returns before any response-line parsing.
                If FuncionesComunes.TryGetSoapFault(xmlDocumento, faultText, faultCode) Then
                    Dim mensajeError As String = ""
                    mensajeError = "[VERIFACTU]"
                    mensajeError &= "[ESTADO]SOAP_FAULT"
                    mensajeError &= "[HUELLA]" & huellaGenerada & ";"
                    mensajeError &= "[HUELLA_ENCADENADA]" & huellaGenerada & ";"
                    mensajeError &= "[ESTADO_REGISTRO]" & faultText & ";"
                    mensajeError &= "[FECHA]" & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & ";"
                    Dim sqlError As String = "numVenta=" & numFactura
                    bd.Update_BD_Local("VENTA", mensajeError, "", False, sqlError, False, "", "", "", -1)

                    If Not System.IO.Directory.Exists(Application.StartupPath & "\FACTURAS_ELECTRONICAS") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\FACTURAS_ELECTRONICAS")
                    My.Computer.FileSystem.CopyFile(rutaFacturasElectronicas_XmlFecha & nombreArchivoSinExtension & "_RV.xml", Application.StartupPath & "\FACTURAS_ELECTRONICAS\" & nombreArchivoSinExtension & "_RV.xml", True)

                    bd.GrabacionBD("LogVeriFactu")

                    Exit Sub
                End If

                ' 2) Flujo normal: error funcional dentro del XML de respuesta
                Dim ns As New XmlNamespaceManager(xmlDocumento.NameTable)
                ' The ns2 prefix must be bound to the response schema namespace, or both XPath
                ' lookups below return nothing.
                ns.AddNamespace("ns2", "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/es/aeat/tike/cont/ws/RespuestaSuministro.xsd")

                ' Buscar el estado del registro en la respuesta
                Dim codigoNode As XmlNode = xmlDocumento.SelectSingleNode("//ns2:RespuestaLinea/ns2:EstadoRegistro", ns)
                Dim codigoEstadoHaciendaTrat As String = ""
                ' Extraer el valor del código si existe
                If codigoNode IsNot Nothing Then
                    Dim codigoEstado As String = codigoNode.InnerText
                    codigoEstadoHaciendaTrat = codigoEstado
                Else
                    codigoEstadoHaciendaTrat = ""
                End If

                ' The status string is written and logged for every response that is not a fault,
                ' before the rejection check.
                Dim mensajeError2 As String = ""
                mensajeError2 = "[VERIFACTU]"
                mensajeError2 &= "[ESTADO]"
                mensajeError2 &= "[HUELLA]" & huellaGenerada & ";"
                mensajeError2 &= "[HUELLA_ENCADENADA]" & huellaGenerada & ";"
                mensajeError2 &= "[ESTADO_REGISTRO]" & codigoEstadoHaciendaTrat & ";"
                mensajeError2 &= "[FECHA]" & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & ";"
                Dim sql As String = "numVenta=" & numFactura
                bd.Update_BD_Local("VENTA", mensajeError2, "", False, sql, False, "", "", "", -1)
                bd.GrabacionBD("LogVeriFactu")

                'COMPROBANDO SI HA SIDO RECHAZADA
                If Not (codigoEstadoHaciendaTrat <> "" AndAlso Not codigoEstadoHaciendaTrat.Contains("Incorrecto")) OrElse codigoEstadoHaciendaTrat.Contains("AceptadoConErrores") Then
                    ' Buscar el elemento Descripcion en cualquier nivel de la respuesta
                    Dim descripcionNode As XmlNode = xmlDocumento.SelectSingleNode("//ns2:DescripcionErrorRegistro", ns)
                    Dim descripcionError As String = ""

                    ' Extraer el valor de la descripción si existe
                    If descripcionNode IsNot Nothing Then
                        Dim descripcion As String = descripcionNode.InnerText
                        descripcionError = descripcion
                    End If

                    If Not System.IO.Directory.Exists(Application.StartupPath & "\FACTURAS_ELECTRONICAS") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\FACTURAS_ELECTRONICAS")
                    My.Computer.FileSystem.CopyFile(rutaFacturasElectronicas_XmlFecha & nombreArchivoSinExtension & "_RV.xml", Application.StartupPath & "\FACTURAS_ELECTRONICAS\" & nombreArchivoSinExtension & "_RV.xml", True)

                    ' A second update on the same row carries only the registration-state segment,
                    ' with code and description joined by " - ", for example
                    ' "[ESTADO_REGISTRO]Incorrecto - text;".
                    mensajeError2 = "[ESTADO_REGISTRO]" & codigoEstadoHaciendaTrat & " - " & descripcionError & ";"
                    bd.Update_BD_Local("VENTA", mensajeError2, "", False, sql, False, "", "", "", -1)
                End If
            Else
                bd.GrabacionBD("LogVeriFactu")
                bd.GrabacionBD("LogVeriFactuErrores")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Requests a token using the credentials that crearEmisor loads from configuration. A failure
    ''' is shown to the user and then rethrown, so callers still receive the exception.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim tokenSifen As New TokenHaciendaPV()
            tokenSifen.GetTokenHacienda(usuMH, passMH)
            Return tokenSifen.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the single issuer configuration row, mapping each null column to "". Returns Nothing
    ''' when there is no row, which leaves the dependent fields at their defaults.
    ''' </summary>
    Private Function crearEmisor() As EmisorPV
        Dim salida As EmisorPV = Nothing
        Dim expr As String

        expr = "select nombrecompleto, razonsocial, codigoestablecimiento, departamento, provincia, numdoc, serieFact2, puntoVenta, idSifen, idSector, nombre_ApiSifen, password_ApiSifen, RutaCertificadoP12, passP12 from configuracionParametros"
        Dim dr1 As DataTableReader = bd.ConsultaBD_DataTableReader(expr)
        If dr1.Read Then
            salida = New EmisorPV(IIf(IsDBNull(dr1("nombrecompleto")), "", dr1("nombrecompleto")),
                                  IIf(IsDBNull(dr1("razonsocial")), "", dr1("razonsocial")),
                                  IIf(IsDBNull(dr1("codigoestablecimiento")), "", dr1("codigoestablecimiento")),
                                  IIf(IsDBNull(dr1("departamento")), "", dr1("departamento")),
                                  IIf(IsDBNull(dr1("provincia")), "", dr1("provincia")),
                                  IIf(IsDBNull(dr1("numdoc")), "", dr1("numdoc")),
                                  IIf(IsDBNull(dr1("serieFact2")), "", dr1("serieFact2")),
                                  IIf(IsDBNull(dr1("puntoVenta")), "", dr1("puntoVenta")),
                                  IIf(IsDBNull(dr1("idSifen")), "", dr1("idSifen")),
                                  IIf(IsDBNull(dr1("idSector")), "", dr1("idSector")))

            ' Side effects used later: the certificate path and password feed Procesa,
            ' serieFactura feeds the identifier prefix, and the API credentials feed getToken.
            actividadEmisor = IIf(IsDBNull(dr1("departamento")), "", dr1("departamento"))
            establecimiento = IIf(IsDBNull(dr1("codigoestablecimiento")), "", dr1("codigoestablecimiento"))
            nombreEmisor = IIf(IsDBNull(dr1("razonsocial")), "", dr1("razonsocial"))
            usuMH = IIf(IsDBNull(dr1("nombre_ApiSifen")), "", dr1("nombre_ApiSifen"))
            passMH = IIf(IsDBNull(dr1("password_ApiSifen")), "", dr1("password_ApiSifen"))
            rutaCertificado = IIf(IsDBNull(dr1("RutaCertificadoP12")), "", dr1("RutaCertificadoP12"))
            passCertificado = IIf(IsDBNull(dr1("passP12")), "", dr1("passP12"))
            serieFactura = IIf(IsDBNull(dr1("serieFact2")), "", dr1("serieFact2"))
            EmisorDocumento = IIf(IsDBNull(dr1("numdoc")), "", dr1("numdoc"))
        End If

        dr1.Close()

        Return salida
    End Function

    ''' <summary>
    ''' Looks up the client by the code loaded in DatosFactura. With no row it returns a generic
    ''' receiver named "Sin Nombre" and clears esConsumidorFinal.
    ''' </summary>
    Private Function crearReceptor() As ReceptorPV
        Dim R As ReceptorPV = Nothing
        Dim consulta As String = "select * from cliente_propie where codigo=" & cliente

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            ' A null clientetarjeta becomes "2" and sets esConsumidorFinal to True, while an empty
            ' string also becomes "2" but sets it to False.
            TipoDocReceptor = IIf(IsDBNull(dr("clientetarjeta")), "2", dr("clientetarjeta"))
            NumDocReceptor = "88885"
            esConsumidorFinal = True
            If (TipoDocReceptor.Length < 1) Then
                TipoDocReceptor = "2"
                esConsumidorFinal = False
            End If

            ' Joins name and zone with " - " and trims the result, so two null columns give "-".
            Dim datosCliente As String = IIf(IsDBNull(dr("nombrecompleto")), "", dr("nombrecompleto")) & " - " & IIf(IsDBNull(dr("zona_comercial")), "", dr("zona_comercial"))
            R = New ReceptorPV(datosCliente.Trim, NumDocReceptor, TipoDocReceptor, "88885",
                         IIf(IsDBNull(dr("direccion")), "CIUDAD", dr("direccion")),
                         IIf(IsDBNull(dr("pais")), "PARAGUAY", dr("pais")),
                         IIf(IsDBNull(dr("clientecorreo")), "", dr("clientecorreo")), IIf(IsDBNull(dr("clientetelefono")), "", dr("clientetelefono")), False, "")
        Else
            esConsumidorFinal = False
            R = New ReceptorPV("Sin Nombre", "1", "2", "88885", "CIUDAD", "PARAGUAY", "", "", False, "")
        End If

        Return R
    End Function

    ''' <summary>
    ''' Builds an "items" table of untyped columns from detalleventa, or from detalleboleto for
    ''' tickets, numbering lines from 1, and accumulates the class totals as a side effect.
    ''' </summary>
    Private Function obtenerTablaItems() As DataSet
        Dim tblTabla As String = "detalleventa"

        If esBoleta Then tblTabla = "detalleboleto"

        Dim dta As DataSet = New DataSet()
        Dim dts As DataTable = dta.Tables.Add("items")

        dts.Columns.Add("numDF")
        dts.Columns.Add("descripcion_Producto")
        dts.Columns.Add("cod_Producto")
        dts.Columns.Add("cantidad")
        dts.Columns.Add("tipo_Producto")
        dts.Columns.Add("descripcion")
        dts.Columns.Add("precio_Unit")
        dts.Columns.Add("importe")
        dts.Columns.Add("descuento")
        dts.Columns.Add("unidadMedida")
        dts.Columns.Add("subtotal")
        dts.Columns.Add("codigoImpuesto")
        dts.Columns.Add("aliacuota_Iva")
        dts.Columns.Add("montoImpuesto")
        dts.Columns.Add("totalLinea")
        dts.Columns.Add("codigoTarifa")

        Dim contador As Integer = 1
        Dim expr As String = "select * from " & tblTabla & " where numventa = " & numFactura
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(expr)
        While dr.Read
            Dim row As DataRow
            row = dts.NewRow()
            row("numDF") = contador  ' -->   Se enviará el correlativo
            row("descripcion_Producto") = ObtenerTipoProducto(dr("cod_producto"))
            row("cod_Producto") = dr("cod_producto")
            row("cantidad") = dr("CANTIDAD")
            row("tipo_Producto") = "C"
            row("descripcion") = dr("DESCRIPCIONPRODU")  '  -->  Descripción comercial del Producto
            row("precio_Unit") = dr("PRECIO")
            ' importe is price times quantity and subtotal subtracts REALBDTO, for example 10 × 3
            ' with discount 2 gives 30 and 28.
            row("importe") = dr("PRECIO") * dr("CANTIDAD")
            row("descuento") = dr("REALBDTO")
            row("unidadMedida") = "Unid"
            row("subtotal") = dr("PRECIO") * dr("CANTIDAD") - dr("REALBDTO")
            row("codigoImpuesto") = 2
            row("aliacuota_Iva") = dr("tasaIva")
            row("montoImpuesto") = FormatNumber(dr("cuotaIva"), 2)
            ' With tax included, the line total stays price times quantity, otherwise cuotaIva is
            ' added, for example 10 × 3 with quota 6.3 gives 30 or 36.3.
            row("totalLinea") = IIf(ImpuestoIncluido, dr("PRECIO") * dr("CANTIDAD"), dr("PRECIO") * dr("CANTIDAD") + dr("cuotaIva"))

            If dr("tipo") = "S" Then
                If dr("impuesto") > 0 Then
                    TSG += dr("IMPORTE")
                Else
                    TSE += dr("IMPORTE")
                End If
            Else
                If dr("impuesto") > 0 Then
                    TMG += dr("IMPORTE")
                Else
                    TME += dr("IMPORTE")
                End If
            End If

            ' A rate of 12 maps to tarifa 2 and 14 to tarifa 3; any other rate maps to 0.
            Select Case CDbl(dr("tasaIva"))
                Case 12
                    row("codigoTarifa") = 2
                Case 14
                    row("codigoTarifa") = 3
                Case Else
                    row("codigoTarifa") = 0
            End Select

            TDES += dr("REALBDTO")
            TIV += dr("cuotaIva")
            dts.Rows.Add(row)
            contador += 1
        End While
        dr.Close()

        ' Derived totals: with taxed 100, exempt 20, discounts 5 and VAT 21, TV is 120, TVN is 115
        ' and TC is 136.
        TG = TSG + TMG
        TE = TME + TSE
        TV = TG + TE
        TVN = TV - TDES
        TC = TVN + TIV
        Return dta
    End Function

    ''' <summary>
    ''' Groups the sale's lines by tax code and tax-included flag and returns one "ivas" row per
    ''' group with taxable base and quota formatted to 2 decimals.
    ''' </summary>
    Private Function obtenerTablaIVas() As DataSet
        Dim tblTabla As String = "detalleventa"
        Dim tablaVenta As String = "venta"
        Dim campoNumero As String = "numventa"

        If esBoleta Then
            tblTabla = "detalleboleto"
            tablaVenta = "boleto"
        End If

        Dim dta As DataSet = New DataSet()
        Dim dts As DataTable = dta.Tables.Add("ivas")

        dts.Columns.Add("rateImpositivo")
        dts.Columns.Add("valorGrava")
        dts.Columns.Add("codImpositivo")

        Dim consulta As String = "select " & tblTabla & ".codigo_Impuesto as tasaImpositiva, sum(" & tblTabla & ".cuotaIva) as totalCuota, ImpuestoIncluido, sum(importe) as importe from " & tblTabla & " inner join " & tablaVenta & " on " & tblTabla & "." & campoNumero & " = " & tablaVenta & ".numventa where " & tblTabla & "." & campoNumero & " = " & numFactura & " group by codigo_Impuesto, ImpuestoIncluido"

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        While dr.Read
            Dim row As DataRow
            row = dts.NewRow()
            Dim cuotaIva As Double = dr("totalCuota")
            Dim baseIva As Double
            ' When tax is included, the base removes the quota, for example importe 121 with quota
            ' 21 gives 100; otherwise importe is the base unchanged.
            If dr("ImpuestoIncluido") = 0 Then
                baseIva = dr("importe")
            Else
                baseIva = dr("importe") - cuotaIva
            End If
            ' rateImpositivo receives the grouped codigo_Impuesto value, and codImpositivo
            ' receives the quota amount.
            row("rateImpositivo") = dr("tasaImpositiva")
            row("valorGrava") = FormatNumber(baseIva, 2)
            row("codImpositivo") = FormatNumber(cuotaIva, 2)
            dts.Rows.Add(row)
        End While
        dr.Close()

        Return dta
    End Function

    ''' <summary>
    ''' Reads tipoProducto for the product code, defaulting to "05" when the product or value is
    ''' missing. Longer values are cut to their first two characters, for example "0712" gives "07".
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim salida As String = "05"
        Dim expr As String = "select * from producto_propie where codigo=" & cod
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(expr)
        If dr.Read Then
            salida = IIf(IsDBNull(dr("tipoProducto")), "05", dr("tipoProducto"))
        End If
        dr.Close()

        'Acortando el valor a solo dos dígitos 
        If salida.Length > 2 Then
            salida = salida.Substring(0, 2)
        End If
        Return salida
    End Function

    ''' <summary>
    ''' Same lookup pattern for Codigo_Impuesto with default "5", truncated to two characters when
    ''' longer.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim salida As String = "5"
        Dim expr As String = "select * from producto_propie where codigo=" & cod
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(expr)
        If dr.Read Then
            salida = IIf(IsDBNull(dr("Codigo_Impuesto")), "5", dr("Codigo_Impuesto"))
        End If
        dr.Close()

        'Acortando el valor a solo dos dígitos 
        If salida.Length > 2 Then
            salida = salida.Substring(0, 2)
        End If
        Return salida
    End Function

End Class
