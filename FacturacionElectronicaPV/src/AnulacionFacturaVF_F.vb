' Builds, fingerprints, signs and submits the cancellation record for one invoice or ticket, then
' writes the outcome into CabeceraFacturas. A constructor stores the connection in Principal and
' calls DatosFactura. DatosFactura reads the document header and the hash chain data of the
' previous cancellation. Enviar then calls CrearFactura or CrearTicket, which load the issuer from
' Empresa_F, chain a SHA-256 hash onto the previous one and build the XML through
' FacturaAnulacionVF. Procesa saves and signs that XML and either records it locally (offline) or
' sends it and stores the response status. The chain fields must be set by DatosFactura, and the
' certificate fields by datosEmisor, before Procesa runs.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports ComunicacionAlvatec
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Math
Public Class AnulacionFacturaVF_F

    ''' <summary>
    ''' Number of the document being cancelled. It is placed unquoted in SQL WHERE clauses, so it
    ''' must be numeric text; the second constructor converts its Long argument into it.
    ''' </summary>
    Private numfra As String
    ''' <summary>
    ''' Set to numfra in CrearFactura/CrearTicket and used to name files in Procesa, e.g. "154"
    ''' gives 154_anulacion.xml, 154_anulacion_firmado.xml and 154_anulacion_respuesta.xml.
    ''' </summary>
    Private NumAnulacionModificado As String = ""
    Private idSucursal As String
    Private codigoSucursal As String = ""
    ''' <summary>
    ''' Overwritten by datosEmisor from Empresa_F.TokenPais; getToken passes whatever value is
    ''' current at call time.
    ''' </summary>
    Private tokenPais As String = "TOKEN_PAIS_PLACEHOLDER"
    Private secretoPais As String = "SECRETO_PAIS_PLACEHOLDER"
    ''' <summary>
    ''' Certificate file name relative to the startup folder; stays Nothing until datosEmisor reads
    ''' FicheroP12.
    ''' </summary>
    Private ficherop12 As String
    Private passwordp12 As String
    ''' <summary>
    ''' Filled from the Empresa_F.Pais column by datosEmisor. If Empresa_F has no row it stays
    ''' Nothing, and TBAI.Length in CrearFactura/CrearTicket raises a NullReferenceException.
    ''' </summary>
    Private TBAI As String

    ''' <summary>
    ''' Running totals are only added to in dataSetLineas and never reset, so calling it twice on
    ''' the same instance doubles them.
    ''' </summary>
    Private totalNeto As Decimal
    Private totalBaseImponible As Decimal
    Private totalIVA As Decimal
    Private totalIVAEsp As Decimal
    Private totalMediosPago As Decimal
    Private totalNeto21 As Decimal
    Private totalNoDetalle As Decimal
    Private totalCaja As Decimal
    Private TotalDevolucion As Decimal
    Private TotalVales As Decimal
    Private TotalEntrega As Decimal
    ''' <summary>
    ''' Loaded from TipoImpConIncluido in DatosFactura: 0 means False, any other value True;
    ''' dataSetLineas uses it to choose importeImpuesto.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Private fechaFactura As Date
    Private idXml As String = ""
    Private tipoDocumento As String = "01"
    Private claveRegimen As String = "01"
    Private descripcionCompleta As String = ""
    Private fechaVencimiento As String = " "
    Private nifEmisor As String = " "
    Private tipoIdentificacionEmisor As String = ""
    Private razonSocialEmisor As String
    Private idCliente As Integer
    Private nifCliente As String = ""
    Private tipoIdentificacionReceptor As String
    ''' <summary>
    ''' Folder where Procesa writes the unsigned, signed and response XML files.
    ''' </summary>
    Private ruta_facturas As String = Application.StartupPath & "\AnulacionFacturas"
    Private esBoleta As Boolean = False
    Private Impresora As String
    Private numcaracteres As Integer
    Private entrada As String
    Private Entrega As String
    Private Cambio As String
    Private Puerto As String
    Private secueciaCorte As String
    Private NumDecimales As Integer = 2
    Private IdTerminal2 As String
    Private esImprimirNormal As Boolean = False
    Private NroCopias As Integer = 1
    ''' <summary>
    ''' Passed to FacturaAnulacionVF; only datosReceptor changes it, so it stays False unless that
    ''' method runs.
    ''' </summary>
    Private esInmediata As Boolean = False
    ''' <summary>
    ''' -1 means no earlier valid cancellation was found; DatosFactura fills it from
    ''' obtenerUltimaFactura.
    ''' </summary>
    Private numAnulacion As Long = -1
    ''' <summary>
    ''' These three values hold the previous cancellation's number, hash and timestamp. They remain
    ''' empty when numAnulacion is not positive, and the hash base then gets an empty previous hash.
    ''' </summary>
    Private numAnulacionAnterior As String = ""
    Private HuellaAnulacionAnterior As String = ""
    Private FechaHoraHusoHorarioAnterior As String = ""
    Private versionPrograma As String = " "
    Private versionSoftware As String = ""
    ''' <summary>
    ''' Passed to EnvioDatosWR to pick the test or production endpoint.
    ''' </summary>
    Private esServidorPrueba As Boolean = False
    Private idTicketBai As String = ""
    Private salida As String
    ''' <summary>
    ''' SHA-256 computed in CrearFactura/CrearTicket; Procesa writes it into every status text it
    ''' records.
    ''' </summary>
    Private huella As String
    ''' <summary>
    ''' Defaults to True and is replaced at the end of DatosFactura; False makes Procesa record the
    ''' record locally without sending it.
    ''' </summary>
    Private modoOnline As Boolean = True

    ''' <summary>
    ''' Sets the shared Principal connection, which is global for any other code using Principal.
    ''' Principal.con must be assigned before obtenerNombreBD, because that method reads con.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal numero As String, ByVal _esboleta As Boolean)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        numfra = numero
        esBoleta = _esboleta

        ' tipo_programa is uppercase here; CrearFactura/CrearTicket lower-case it before matching
        ' a program name.
        tipo_programa = obtenerNombreBD()
        esServidorPrueba = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not System.IO.File.Exists(Application.StartupPath & "\Logs") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Logs")
        End If
        If Not System.IO.File.Exists(ruta_facturas) Then
            My.Computer.FileSystem.CreateDirectory(ruta_facturas)
        End If

        ' Called from the constructor so the header and chain fields are ready before Enviar is
        ' called.
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Variant that also stores the printing parameters used by ImprimirTBai. With the first
    ''' constructor those fields keep their defaults.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal _impresora As String, ByVal _numCaracteres As Integer, ByVal numVenta As Long, ByVal _entrega As String, ByVal _cambio As String, ByVal _secuenciaCorte As String,
                   ByVal _puerto As String, ByVal _numDecimales As Integer, ByVal _iderminal As String, Optional ByVal boleta As Boolean = False, Optional ByVal _nroCopias As Integer = 1)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        numfra = numVenta
        esBoleta = boleta
        Impresora = _impresora
        numcaracteres = _numCaracteres
        Entrega = _entrega
        Cambio = _cambio
        secueciaCorte = _secuenciaCorte
        Puerto = _puerto
        NumDecimales = _numDecimales
        IdTerminal2 = _iderminal
        NroCopias = _nroCopias
        esImprimirNormal = True

        tipo_programa = obtenerNombreBD()
        esServidorPrueba = FuncionesComunes.ServidorPruebas(Principal.bd)

        If Not System.IO.File.Exists(Application.StartupPath & "\Logs") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Logs")
        End If

        If Not System.IO.File.Exists(ruta_facturas) Then
            My.Computer.FileSystem.CreateDirectory(ruta_facturas)
        End If
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Takes the DataSource file name up to its first underscore, e.g. "C:\datos\TIENDA_X" gives
    ''' "TIENDA". If the lower-cased connection string contains "01" or "borrar", the database name
    ''' is used instead. The result is upper-cased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombrePrograma As String = ""

        nombrePrograma = Split(System.IO.Path.GetFileName(con.DataSource), "_")(0)
        If LCase(Principal.con.ConnectionString).Contains("01") Or LCase(Principal.con.ConnectionString).Contains("borrar") Then
            nombrePrograma = con.Database
        End If
        Return UCase(nombrePrograma)
    End Function

    ''' <summary>
    ''' Reads the header from CabeceraFacturas or CabeceraTickets. With no matching row,
    ''' fechaFactura, idCliente, ImpuestoIncluido and versionPrograma keep their defaults.
    ''' </summary>
    Public Sub DatosFactura()
        Dim tablaFacturas As String = "CabeceraFacturas"

        If esBoleta Then
            tablaFacturas = "CabeceraTickets"
        End If
        Dim poscontador_PagosA2 As Double = 0

        Dim sqlAux As String = "SELECT * FROM " & tablaFacturas & " WHERE Numfra=" & numfra
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sqlAux)
        If dr.Read Then
            ' A missing CreationDate falls back to the current time. IIf evaluates both branches,
            ' which is harmless here because reading the column has no side effect.
            fechaFactura = IIf(IsDBNull(dr("CreationDate")), Date.Now, dr("CreationDate"))
            idCliente = IIf(IsDBNull(dr("IdCliente")), 0, dr("IdCliente"))
            ImpuestoIncluido = IIf(dr("TipoImpConIncluido") = 0, False, True)
            poscontador_PagosA2 = IIf(IsDBNull(dr("PosContado")), 0, dr("PosContado"))
            versionPrograma = IIf(IsDBNull(dr("IdComercial")), " ", dr("IdComercial"))
        End If
        dr.Close()
        ' Done before GuardarAnulacionFacturaElectronica, so the previous cancellation is picked
        ' before that call runs.
        numAnulacion = obtenerUltimaFactura()

        FuncionesComunes.GuardarAnulacionFacturaElectronica(Principal.bd, numfra)


        If numAnulacion > 0 Then
            ' Serie 1 is used for invoices and 2 for tickets, both in CabeceraFacturas. E.g.
            ' numAnulacion 37 for an invoice gives "...WHERE NumVenta=37 AND Serie=1 AND
            ' TipoComprobanteAnulacion='AN'".
            sqlAux = "SELECT NumVentaAnulacion, HuellaAnulacion, FechaHoraHusoHorario FROM CabeceraFacturas WHERE NumVenta=" & numAnulacion & " AND Serie=" & IIf(Not esBoleta, 1, 2) & " AND TipoComprobanteAnulacion='AN'"
            dr = Principal.bd.ConsultaBD_DataTableReader(sqlAux)
            If dr.Read Then
                FechaHoraHusoHorarioAnterior = IIf(IsDBNull(dr("FechaHoraHusoHorario")), "", dr("FechaHoraHusoHorario"))
                numAnulacionAnterior = IIf(IsDBNull(dr("NumVentaAnulacion")), "", dr("NumVentaAnulacion"))
                HuellaAnulacionAnterior = IIf(IsDBNull(dr("HuellaAnulacion")), "", dr("HuellaAnulacion"))
            End If
            dr.Close()
        End If


        'Determinar el modo en el que funciona Verifactu
        modoOnline = FuncionesComunes.VeriFactuModoOnline(Principal.bd)

    End Sub
    ''' <summary>
    ''' Returns MAX(Numfra) minus one, e.g. 120 gives 119, always from CabeceraFacturas. On an empty
    ''' table MAX is NULL and assigning it to a Long throws.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim numFactura As Long = 1
        Dim tablaFacturas As String = "CabeceraFacturas"

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT MAX(Numfra) as 'Numfra' from " & tablaFacturas & "")
        If dr.Read Then
            numFactura = dr.Item("Numfra")
        Else
        End If
        dr.Close()
        numFactura = numFactura - 1

        Return numFactura
    End Function

    'Obtener el numero de NumVenta de la última factura correcta
    Public Function obtenerUltimaFactura() As Long
        ' The previous link must have lines (SinLineas=0), a TipoFactura without "RE", the same
        ' Serie, type AN, and non-empty CodigoVerificacion and Versiontbai. A NULL MAX, when
        ' nothing qualifies, becomes -1.
        Dim numVentaUltimaFactura As Long = -1
        Dim consulta As String = "SELECT MAX(NumVenta) as 'UltimaFactura' from CabeceraFacturas WHERE SinLineas=0 And TipoFactura Not Like '%RE%' And Serie=" & IIf(Not esBoleta, 1, 2) & " AND TipoComprobanteAnulacion='AN'"

        consulta &= " AND CodigoVerificacion <> '' AND Versiontbai<> ''"

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            numVentaUltimaFactura = IIf(IsDBNull(dr("UltimaFactura")), -1, dr("UltimaFactura"))
        End If
        dr.Close()

        Return numVentaUltimaFactura
    End Function


    ''' <summary>
    ''' esBoleta decides the path; both paths end in Procesa when the certificate file exists.
    ''' </summary>
    Public Sub Enviar()
        If esBoleta = False Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' Has no Try, so any exception here reaches the caller, unlike in CrearTicket.
    ''' </summary>
    Public Sub CrearFactura()
        ' Must run first: it fills TBAI, ficherop12 and passwordp12, which are read below and in
        ' Procesa.
        Dim emisor = datosEmisor()
        ' Example: Pais "ES" gives "<timestamp>-FC|ES|", and an empty Pais gives
        ' "<timestamp>-FC|". The number is appended later, giving e.g. "<timestamp>-FC|ES|154" in
        ' the hash base.
        idXml = "" & Date.Now.ToString("yyyy-MM-ddTHH:mm:ss") & "-FC"

        If TBAI.Length > 0 Then
            idXml = idXml & "|" & TBAI & "|"
        Else
            idXml = idXml & "|"
        End If
        NumAnulacionModificado = numfra
        Dim Version As String = ""
        Dim Marca As String = ""
        Dim NombreVeriFactu As String = ""
        ' versionPrograma comes from IdComercial in the header. Marca, Version and NombreVeriFactu
        ' start empty and go through ObtenerLicenciaProgramaVeriFactu before being given to
        ' FacturaAnulacionVF.
        versionSoftware = FuncionesComunes.ObtenerVersion(Principal.bd, versionPrograma)
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, Marca, Version, NombreVeriFactu, versionSoftware)
        Dim indicadorSimplificada As String = CodigosVF.SinIdentificarDestinatario
        ' tipo_programa was upper-cased by obtenerNombreBD, so it is lowered before comparing. A
        ' match changes both the indicator and the program name.
        If tipo_programa.ToLower.Contains("dispaycafe multiusa") Then
            indicadorSimplificada = CodigosVF.FacturaSinBloque
            NombreVeriFactu = "DISPAYCAFE MULTIUSAJM"
        End If

        Dim generador As New GenerarHuella
        ' The base joins the issuer NIF, id plus number, two timestamps and the previous hash. "K"
        ' and "zzz" both add the local offset for Date.Now. The two Date.Now calls are separate,
        ' so they can differ if a second ticks between them.
        Dim cadenaBase As String = generador.GenerarCadenaBaseAnulacion(emisor.Identificacion_Numero, idXml & NumAnulacionModificado,
                                                                        Date.Now.ToString("yyyy-MM-ddTHH:mm:ssK"), HuellaAnulacionAnterior,
                                                                        Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
        huella = generador.GenerarHuellaSHA256(cadenaBase)

        Dim xmlAnulacionFactura As New FacturaAnulacionVF(NumAnulacionModificado, huella, emisor, idXml,
                                                          Version, Marca, esInmediata, versionSoftware, NombreVeriFactu, numAnulacion,
                                                          FechaHoraHusoHorarioAnterior, numAnulacionAnterior, HuellaAnulacionAnterior, indicadorSimplificada, modoOnline)
        Dim xmlFactura As XmlDocument = xmlAnulacionFactura.CreaXMLFacturaElectronica()

        ' The file's existence alone decides whether Procesa signs and sends; otherwise only a
        ' message is shown.
        Dim rutaCertificado As String = Application.StartupPath & "\" & ficherop12

        If System.IO.File.Exists(rutaCertificado) Then
            Procesa(xmlFactura)
        Else
            Principal.bd.GrabacionBD("SET Idperfil = 10")
            Principal.bd.GrabacionBD("SET SinLineas = 0, SalidaManual = 1")

            MsgBox("No se ha encontrado el certificado. No se puede Firmar y enviar la factura", MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as CrearFactura with the "-TK" suffix. It is wrapped in Try, so failures, such as
    ''' a Nothing TBAI when Empresa_F is empty, end in a message box instead of propagating.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim emisor = datosEmisor()

            idXml = "" & Date.Now.ToString("yyyy-MM-ddTHH:mm:ss") & "-TK"

            If TBAI.Length > 0 Then
                idXml = idXml & "|" & TBAI & "|"
            Else
                idXml = idXml & "|"
            End If

            NumAnulacionModificado = numfra

            Dim Version As String = ""
            Dim Marca As String = ""
            Dim NombreVeriFactu As String = ""
            versionSoftware = FuncionesComunes.ObtenerVersion(Principal.bd, versionPrograma)
            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, Marca, Version, NombreVeriFactu, versionSoftware)

            Dim indicadorSimplificada As String = CodigosVF.SinIdentificarDestinatario
            If tipo_programa.ToLower.Contains("dispaycafe multiusa") Then
                indicadorSimplificada = CodigosVF.FacturaSinBloque
                NombreVeriFactu = "DISPAYCAFE MULTIUSAJM"
            End If
            Dim generador As New GenerarHuella
            Dim cadenaBase As String = generador.GenerarCadenaBaseAnulacion(emisor.Identificacion_Numero, idXml & NumAnulacionModificado,
                                                                            Date.Now.ToString("yyyy-MM-ddTHH:mm:ssK"), HuellaAnulacionAnterior,
                                                                            Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
            huella = generador.GenerarHuellaSHA256(cadenaBase)

            Dim xmlAnulacionFactura As New FacturaAnulacionVF(NumAnulacionModificado, huella, emisor, idXml,
                                                              Version, Marca, esInmediata, versionSoftware, NombreVeriFactu, numAnulacion,
                                                              FechaHoraHusoHorarioAnterior, numAnulacionAnterior, HuellaAnulacionAnterior, indicadorSimplificada, modoOnline)
            Dim xmlFactura As XmlDocument = xmlAnulacionFactura.CreaXMLFacturaElectronica()

            Dim rutaCertificado As String = Application.StartupPath & "\" & ficherop12
            If System.IO.File.Exists(rutaCertificado) Then
                Procesa(xmlFactura)
            Else
                Principal.bd.GrabacionBD("SET Idperfil = 10")
                Principal.bd.GrabacionBD("SET SinLineas = 0, SalidaManual = 1")
                MsgBox("No se ha encontrado el certificado. No se puede Firmar y enviar la factura", MsgBoxStyle.OkOnly)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints NroCopias copies, creating a new Imprimir_F for each one, using the printer fields
    ''' set by the second constructor.
    ''' </summary>
    Public Sub ImprimirTBai()
        For i = 1 To NroCopias
            Dim imprime_TBAI As New Imprimir_F(Principal.bd, NumDecimales)
            imprime_TBAI.ImprimirTicketBai(Impresora, numcaracteres, numfra, Entrega, Cambio, secueciaCorte, Puerto, False, False, False, False)
        Next
    End Sub
    ''' <summary>
    ''' Saves the unsigned XML, has FirmaVF sign it into a "_firmado.xml" file, reloads it, then
    ''' records locally or sends depending on modoOnline.
    ''' </summary>
    Public Sub Procesa(xmlFactura As XmlDocument)
        Dim rutaGuardado As String = ruta_facturas & "\"
        Dim nombreFichero As String = NumAnulacionModificado & "_anulacion"

        Dim rutaFichero = System.IO.Path.Combine(rutaGuardado, nombreFichero & ".xml")

        ' Up to 5 attempts 200 ms apart, so a briefly locked file does not stop the process.
        FuncionesComunes.SaveXmlWithRetry(xmlFactura, rutaFichero, retries:=5, delayMs:=200)

        Dim rutaCertificado As String = System.IO.Path.Combine(Application.StartupPath, ficherop12)

        ' FIRMAR EL XML
        Dim firma_xades_net As New FirmaVF
        ' Receives the path without extension; the signed output is then read from the same base
        ' name plus "_firmado.xml".
        firma_xades_net.FirmaXML_Verifactu(System.IO.Path.Combine(rutaGuardado, nombreFichero), rutaCertificado, False, passwordp12)

        Dim rutaFicheroFirmado = System.IO.Path.Combine(rutaGuardado, nombreFichero & "_firmado.xml")
        Dim docFacturaElectronicaFirmado = FuncionesComunes.LoadXmlWithRetry(rutaFicheroFirmado, retries:=5, delayMs:=200)

        'ENVIO DEL XML A VERIFACTU
        Dim ok As Boolean = True
        ' Offline: the record is marked GENERADA with Errores 'ERR' and nothing is sent.
        ' Update_BD_Local receives the status as a run of 'Key': 'value', pairs.
        If modoOnline = False Then
            Dim resultado As String = "ERR"
            Dim informacion As String = ""

            informacion = "Anulación de factura"
            informacion &= " 'Estado': 'GENERADA',"
            informacion = informacion & " 'Huella': '" & huella & "',"
            informacion = informacion & " 'Huella registro': '" & huella & "',"
            informacion = informacion & " 'Errores': '" & resultado & "',"
            informacion = informacion & " 'Fecha de operación': '" & Date.Now.ToString("dd/MM/yyyy HH:mm:ss") & "',"
            ' E.g. numfra 154 as an invoice gives "NumVenta=154 AND Serie=1".
            Dim condicionFactura As String = "NumVenta=" & numfra & " AND Serie=" & IIf(esBoleta, 2, 1)

            Principal.bd.Update_BD_Local("CabeceraFacturas", informacion, "", False, condicionFactura, False, "", "", "", -1)
            Principal.bd.GrabacionBD("SET Idperfil = 10")
        Else
            ' The signed XML travels as text in RecepcionPV; the local document reference is
            ' dropped once the text is copied.
            Dim envioPW As New RecepcionPV
            envioPW.comprobanteXml = docFacturaElectronicaFirmado.OuterXml
            docFacturaElectronicaFirmado = Nothing

            Dim codigoReenviado As String = ""

            Dim comunicacion As New ComunicacionVF
            ' The reply is left in xmlRespuesta; if it is Nothing, the branch at the end updates
            ' without any status text.
            comunicacion.EnvioDatosWR(rutaCertificado, passwordp12, envioPW, esServidorPrueba, False)

            If IsNothing(comunicacion.xmlRespuesta) = False Then
                ' rutaGuardado already ends in "\", so plain concatenation yields a valid path.
                comunicacion.xmlRespuesta.Save(rutaGuardado & nombreFichero & "_respuesta.xml")


                ' Validar si es una respuesta SOAP Fault
                Dim xmlDoc As New XmlDocument()
                ' Re-parsed into its own document so fault detection and XPath queries work on a
                ' separate copy.
                xmlDoc.LoadXml(comunicacion.xmlRespuesta.InnerXml)
                Dim faultString As String = Nothing
                Dim faultCode As Integer? = Nothing

                ' Detectar y extraer SOAP Fault desde cualquier proveedor
                If FuncionesComunes.TryGetSoapFault(xmlDoc, faultString, faultCode) Then
                    ' Es un SOAP Fault
                    Dim mensaje As String = ""

                    ' A fault records the error state with faultString, copies the reply to
                    ' PASARPC and exits before resultadoTBAI is parsed.
                    mensaje = "Anulación de factura"
                    mensaje &= " 'Estado': 'ERROR AL EMITIR FACTURA ELECTRÓNICA',"
                    mensaje = mensaje & " 'Huella': '" & huella & "',"
                    mensaje = mensaje & " 'Huella registro': '" & huella & "',"
                    mensaje = mensaje & " 'Errores': '" & faultString & "',"
                    mensaje = mensaje & " 'Fecha de operación': '" & Date.Now.ToString("dd/MM/yyyy HH:mm:ss") & "',"
                    Dim condicionAnulacion As String = "NumVenta=" & numfra & " AND Serie=" & IIf(esBoleta, 2, 1)

                    Principal.bd.Update_BD_Local("CabeceraFacturas", mensaje, "", False, condicionAnulacion, False, "", "", "", -1)

                    If IO.Directory.Exists(Application.StartupPath & "\PASARPC") = False Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\PASARPC")
                    End If
                    ' Overwrite is True, so a repeated cancellation replaces an older copy of the
                    ' same name.
                    My.Computer.FileSystem.CopyFile(rutaGuardado & nombreFichero & "_respuesta.xml", Application.StartupPath & "\PASARPC\" & nombreFichero & "_respuesta.xml", True)

                    Principal.bd.GrabacionBD("SET Idperfil = 10")
                    Exit Sub
                End If

                ' The XPath queries below match only elements in this namespace; nodes with the
                ' same name in another namespace are not found.
                Dim namespaces As New XmlNamespaceManager(xmlDoc.NameTable)
                namespaces.AddNamespace("tikR", "urn:Alvatec.PCS.AutoFactura.WS")

                ' Selecciona el nodo 'resultadoTBAI'
                Dim nodeResultadoTBAI As XmlNode = xmlDoc.SelectSingleNode("//tikR:resultadoTBAI", namespaces)
                Dim resultadoTBAI As String = ""
                If Not nodeResultadoTBAI Is Nothing Then
                    Dim resultado = nodeResultadoTBAI.InnerText
                    resultadoTBAI = resultado
                Else
                    resultadoTBAI = ""
                End If

                ' The GENERADA status is written before the result is checked; the failure branch
                ' below then rewrites Errores only.
                Dim erroresTBAI As String = ""

                erroresTBAI = "Anulación de factura"
                erroresTBAI &= " 'Estado': 'GENERADA',"
                erroresTBAI = erroresTBAI & " 'Huella': '" & huella & "',"
                erroresTBAI = erroresTBAI & " 'Huella registro': '" & huella & "',"
                erroresTBAI = erroresTBAI & " 'Errores': '" & resultadoTBAI & "',"
                erroresTBAI = erroresTBAI & " 'Fecha de operación': '" & Date.Now.ToString("dd/MM/yyyy HH:mm:ss") & "',"

                Dim datosFacturas As String = "NumVenta=" & numfra & " AND Serie=" & IIf(esBoleta, 2, 1)
                Principal.bd.Update_BD_Local("CabeceraFacturas", erroresTBAI, "", False, datosFacturas, False, "", "", "", -1)
                Principal.bd.GrabacionBD("SET Idperfil = 10")

                ' A missing result node counts as failure. The checks are case-sensitive, so
                ' "ERROR" and "RECHAZ" match only in upper case.
                If resultadoTBAI = "" OrElse resultadoTBAI.Contains("ERROR") OrElse resultadoTBAI.Contains("RECHAZ") Then
                    Dim nodeDescripcion As XmlNode = xmlDoc.SelectSingleNode("//tikR:descripcionError", namespaces)
                    Dim descripcionError As String = ""
                    If nodeDescripcion IsNot Nothing Then
                        Dim textoError = nodeDescripcion.InnerText
                        descripcionError = textoError
                    End If

                    If IO.Directory.Exists(Application.StartupPath & "\PASARPC") = False Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\PASARPC")
                    End If
                    My.Computer.FileSystem.CopyFile(rutaGuardado & nombreFichero & "_respuesta.xml", Application.StartupPath & "\PASARPC\" & nombreFichero & "_respuesta.xml", True)

                    ' E.g. result "RECHAZADO" with description "X" gives " 'Errores': 'RECHAZADO
                    ' X',".
                    erroresTBAI = " 'Errores': '" & resultadoTBAI & " " & descripcionError & "',"
                    Principal.bd.Update_BD_Local("CabeceraFacturas", erroresTBAI, "", False, datosFacturas, False, "", "", "", -1)
                End If

                ' Liberación de memoria del XmlDoc
                xmlDoc.RemoveAll()
                xmlDoc = Nothing
            Else
                Principal.bd.GrabacionBD("SET Idperfil = 10")
                Principal.bd.GrabacionBD("SET SinLineas = 0, SalidaManual = 1")
            End If
        End If
        Return
    End Sub

#Region "CONSULTAS BBDD"

    ''' <summary>
    ''' Uses the current tokenPais/secretoPais values; any exception is shown in a message box and
    ''' then re-thrown to the caller.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim token As New TokenHaciendaPV
            token.GetTokenHacienda(tokenPais, secretoPais)
            Return token.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Reads the first Empresa_F row, turns NULL columns into "" and also fills the certificate,
    ''' token and TBAI fields. With no row it returns Nothing and leaves those fields untouched.
    ''' </summary>
    Private Function datosEmisor() As EmisorPV
        Dim emisor As EmisorPV = Nothing

        Dim _sql As String = "select * from Empresa_F"
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(_sql)
        If dr.Read Then
            emisor = New EmisorPV(IIf(IsDBNull(dr("NombreComercial")), "", dr("NombreComercial")),
                                  IIf(IsDBNull(dr("RazonSocial1")), "", dr("RazonSocial1")),
                                  IIf(IsDBNull(dr("NIF")), "", dr("NIF")),
                                  IIf(IsDBNull(dr("TipoIdentificacion")), "", dr("TipoIdentificacion")),
                                  IIf(IsDBNull(dr("nombreATV")), "", dr("nombreATV")),
                                  IIf(IsDBNull(dr("idTicketBai")), "", dr("idTicketBai")),
                                  IIf(IsDBNull(dr("Pais")), "", dr("Pais")),
                                  IIf(IsDBNull(dr("Direccion")), "", dr("Direccion")),
                                  IIf(IsDBNull(dr("CodigoPostal")), "", dr("CodigoPostal")),
                                  IIf(IsDBNull(dr("Poblacion")), "", dr("Poblacion"))
                                  )
            nifEmisor = IIf(IsDBNull(dr("NIF")), "", dr("NIF"))
            tipoIdentificacionEmisor = IIf(IsDBNull(dr("TipoIdentificacion")), "", dr("TipoIdentificacion"))
            razonSocialEmisor = IIf(IsDBNull(dr("RazonSocial1")), "", dr("RazonSocial1"))
            tokenPais = IIf(IsDBNull(dr("TokenPais")), "", dr("TokenPais"))
            secretoPais = IIf(IsDBNull(dr("SecretoPais")), "", dr("SecretoPais"))
            ficherop12 = IIf(IsDBNull(dr("FicheroP12")), "", dr("FicheroP12"))
            passwordp12 = IIf(IsDBNull(dr("PasswordP12")), "", dr("PasswordP12"))
            ' The same Pais value is passed to EmisorPV and becomes the TBAI segment of idXml.
            TBAI = IIf(IsDBNull(dr("Pais")), "", dr("Pais"))
            idTicketBai = IIf(IsDBNull(dr("idTicketBai")), "", dr("idTicketBai"))
        End If
        dr.Close()
        Return emisor
    End Function

    ''' <summary>
    ''' esInmediata ends True only when the client row exists and has a non-empty Nif. No row,
    ''' including idCliente 0, gives a generic unregistered receptor.
    ''' </summary>
    Private Function datosReceptor() As ReceptorPV
        Dim receptor As ReceptorPV = Nothing

        Dim _sql As String = "select * from ClientesB where IdCliente=" & idCliente
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(_sql)
        If dr.Read Then

            nifCliente = IIf(IsDBNull(dr("Nif")), "", dr("Nif"))
            tipoIdentificacionReceptor = "01"
            esInmediata = True
            ' Only length is checked, so a Nif of " " still counts as present.
            If nifCliente.Length < 1 Then
                nifCliente = ""
                esInmediata = False
            End If
            ' E.g. Nombre "Ana" and a NULL Nombre2 give "Ana ", which Trim below reduces to "Ana".
            Dim nombreCompleto As String = IIf(IsDBNull(dr("Nombre")), "", dr("Nombre")) & " " & IIf(IsDBNull(dr("Nombre2")), "", dr("Nombre2"))

            receptor = New ReceptorPV(nombreCompleto.Trim(),
                                      tipoIdentificacionReceptor,
                                      nifCliente,
                                      "",
                                      IIf(IsDBNull(dr("CalleFranquiciado")), "", dr("CalleFranquiciado")),
                                      IIf(IsDBNull(dr("PaisFranquiciado")), "ES", dr("PaisFranquiciado")),
                                      IIf(IsDBNull(dr("CPFranquiciado")), "", dr("CPFranquiciado")),
                                      IIf(IsDBNull(dr("ProvinciaFranquiciado")), "", dr("ProvinciaFranquiciado")),
                                      False, "")
        Else
            esInmediata = False
            receptor = New ReceptorPV("Cliente no registrado", "General", "", "", "", "ES", "", "", False, "")
        End If

        Return receptor
    End Function

    ''' <summary>
    ''' Builds one Lineas row per line of the document, with IdLinea counted from 1, and adds to the
    ''' class totals as it goes.
    ''' </summary>
    Private Function dataSetLineas() As DataSet
        Dim tablaLineas As String = "LineasFacturas"
        If esBoleta Then
            tablaLineas = "LineasTickets"
        End If
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("Lineas")
        dt.Columns.Add("IdLinea")
        dt.Columns.Add("ClaveTipo")
        dt.Columns.Add("codigoInterno")
        dt.Columns.Add("unidades")
        dt.Columns.Add("ClaveRegimen")
        dt.Columns.Add("descripcion")
        dt.Columns.Add("precioSinImpuesto")
        dt.Columns.Add("totalLineaSinImp")
        dt.Columns.Add("cuotaImpuesto")
        dt.Columns.Add("calificacionOperacion")
        dt.Columns.Add("baseImponible")
        dt.Columns.Add("codigoImpuesto")
        dt.Columns.Add("codigoRegimen")
        dt.Columns.Add("porcentajeTas")
        dt.Columns.Add("importeImpuesto")
        dt.Columns.Add("ClaveImpuesto")
        Dim numlinea As Integer = 1
        Dim Consulta As String = "SELECT * FROM " & tablaLineas & " WHERE NumfraFacturada=" & numfra
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(Consulta)
        While dr.Read
            Dim newrow As DataRow = dt.NewRow
            newrow("IdLinea") = numlinea
            newrow("ClaveTipo") = ObtenerTipoProducto(dr("CodigoInterno"))
            newrow("codigoInterno") = dr("CodigoInterno")
            newrow("unidades") = dr("Cantidad")
            newrow("ClaveRegimen") = "01"
            newrow("descripcion") = dr("Descripcion")
            newrow("precioSinImpuesto") = dr("PrecioUnidad")
            ' E.g. PrecioUnidad 10, Cantidad 3 and Descuento 5 give totalLineaSinImp 30 and
            ' baseImponible 25.
            newrow("totalLineaSinImp") = dr("PrecioUnidad") * dr("Cantidad")
            newrow("cuotaImpuesto") = dr("CuotaIva")
            newrow("calificacionOperacion") = "S1"
            newrow("baseImponible") = dr("PrecioUnidad") * dr("Cantidad") - dr("Descuento")
            newrow("codigoImpuesto") = 2
            newrow("codigoRegimen") = dr("Iva")
            newrow("porcentajeTas") = FormatNumber(dr("Impuesto"), 2)
            ' IIf evaluates both products, so both must be computable even though only one is
            ' kept.
            newrow("importeImpuesto") = IIf(ImpuestoIncluido, dr("PrecioUnidad") * dr("Cantidad"), dr("PrecioUnidad") * dr("Cantidad") + dr("Impuesto"))
            ' TipoLinea "S" versus any other value, and Unidades above zero versus not, send
            ' TotalLinea into one of four totals.
            If dr("TipoLinea") = "S" Then
                If dr("Unidades") > 0 Then
                    totalNeto += dr("TotalLinea")
                Else
                    totalBaseImponible += dr("TotalLinea")
                End If
            Else
                If dr("Unidades") > 0 Then
                    totalIVA += dr("TotalLinea")
                Else
                    totalIVAEsp += dr("TotalLinea")
                End If
            End If
            ' Iva 12 maps to ClaveImpuesto 2, Iva 14 to 3, and any other rate to 0.
            Select Case CDbl(dr("Iva"))
                Case 12
                    newrow("ClaveImpuesto") = 2
                Case 14
                    newrow("ClaveImpuesto") = 3
                Case Else
                    newrow("ClaveImpuesto") = 0
            End Select
            totalCaja += dr("CuotaIva")
            TotalVales += dr("Impuesto")
            dt.Rows.Add(newrow)
            numlinea += 1
        End While
        dr.Close()

        ' E.g. totalNeto 100, totalIVA 21, totalIVAEsp 0, totalBaseImponible -10, totalCaja 21 and
        ' TotalVales 5 give 121, -10, 111, 90 and 95 for the five derived totals.
        totalMediosPago = totalNeto + totalIVA
        totalNeto21 = totalIVAEsp + totalBaseImponible
        totalNoDetalle = totalMediosPago + totalNeto21
        TotalDevolucion = totalNoDetalle - totalCaja
        TotalEntrega = TotalDevolucion + TotalVales

        Return ds
    End Function

    ''' <summary>
    ''' Groups lines by Iva and sums ImporteIva. The base comes from the header's PosContado: the
    ''' whole amount when SinDesglose is 0, otherwise PosContado minus the tax, e.g. 121 - 21 = 100.
    ''' </summary>
    Private Function dataSetDesgloseIVA() As DataSet
        Dim tablaLineas As String = "LineasFacturas"
        Dim tablaFacturas As String = "CabeceraFacturas"
        Dim campoNumFra As String = "NumFraFacturada"
        If esBoleta Then
            tablaLineas = "LineasTickets"
            tablaFacturas = "CabeceraTickets"
        End If

        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("Impuestos")
        dt.Columns.Add("porcentajeTas")
        dt.Columns.Add("baseImponible")
        dt.Columns.Add("importeImpuesto")


        Dim numlinea As Integer = 1
        Dim Consulta As String = "SELECT " & tablaLineas & ".Iva AS 'IvaTasa', SUM(" & tablaLineas & ".ImporteIva) AS 'MontoImpuesto', MAX(SinDesglose) AS 'SinDesglose', MAX(PosContado) AS 'PosContado' FROM " & tablaLineas &
               " INNER JOIN " & tablaFacturas & " ON " & tablaLineas & "." & campoNumFra & " = " & tablaFacturas & ".NumVenta WHERE " & tablaLineas & "." & campoNumFra & " = " & numfra & " GROUP BY Iva"
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(Consulta)

        While dr.Read
            Dim newrow As DataRow = dt.NewRow
            Dim montoImpuesto As Double = dr("MontoImpuesto")
            Dim baseimpon As Double

            If dr("SinDesglose") = 0 Then
                baseimpon = dr("PosContado")
            Else
                baseimpon = dr("PosContado") - montoImpuesto
            End If

            newrow("porcentajeTas") = dr("IvaTasa")
            ' FormatNumber yields culture-formatted text with two decimals, not a number.
            newrow("baseImponible") = FormatNumber(baseimpon, 2)
            newrow("importeImpuesto") = FormatNumber(montoImpuesto, 2)
            dt.Rows.Add(newrow)
            numlinea += 1
        End While
        dr.Close()

        Return ds
    End Function

    ''' <summary>
    ''' Returns at most the first two characters of respuesta1 for the product, e.g. "S2 texto"
    ''' gives "S2". It falls back to "S1" when there is no row or the column is NULL; an empty
    ''' string stays empty.
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim valor As String = "S1"
        Dim consulta As String = "SELECT respuesta1, Respuesta2 FROM Preguntas Where numero=" & cod
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            valor = IIf(IsDBNull(dr("respuesta1")), "S1", dr("respuesta1"))
        End If
        dr.Close()
        If valor.Length > 2 Then
            valor = valor.Substring(0, 2)
        End If
        Return valor
    End Function

    ''' <summary>
    ''' Same lookup as ObtenerTipoProducto but on Respuesta2, with "01" as the fallback.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim valor As String = "01"
        Dim consulta As String = "SELECT respuesta1, Respuesta2 FROM Preguntas Where numero=" & cod
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            valor = IIf(IsDBNull(dr("Respuesta2")), "01", dr("Respuesta2"))
        End If
        dr.Close()
        If valor.Length > 2 Then
            valor = valor.Substring(0, 2)
        End If
        Return valor
    End Function


#End Region

End Class
