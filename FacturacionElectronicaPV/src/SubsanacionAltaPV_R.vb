' Loads one sale, either an invoice or a ticket, from the local database and turns it into an
' electronic document. It sends that document to a web service and records the returned status.
' The constructors read the sale's incidence row and its latest ControlVersiones entry through
' DatosFactura. Enviar then picks CrearFactura or CrearTicket, which gather issuer, receiver, line
' and tax data into FacturaReenvioAlta, build XML from it and hand it to Procesa. Procesa saves
' the XML under logQR, sends it through ComunicacionPV, writes the result into ControlVersiones
' and clears RESPAEAT and FACHACIENDA on the failure paths. Many class fields are shared state:
' emisor_sql and cabecera_FE fill them before the document is built, so their call order matters.
Imports System.IO
Imports System.Xml

Public Class SubsanacionAltaPV_R
    ''' <summary>
    ''' Sale identifier, concatenated unquoted into every WHERE clause below, so it must hold a
    ''' plain number.
    ''' </summary>
    Dim num_FE As String
    Dim numFactura As String = "0"
    Dim emisor_nombre As String
    Dim datosIni As String = "1"
    ''' <summary>
    ''' Default credentials that emisor_sql overwrites from the EMISOR row's login and
    ''' IngresoWebServices columns; getToken uses whatever value is present when it runs.
    ''' </summary>
    Dim loginKey As String = "LOGIN_PLACEHOLDER"
    Dim keywordKey As String = "CLAVE_PLACEHOLDER"
    Dim archivo_crea As String
    Dim token As String
    ''' <summary>
    ''' baseImponibleIni and baseCeroIni are added into the totals in cabecera_FE; nothing in this
    ''' class assigns them, so they contribute zero unless set elsewhere.
    ''' </summary>
    Dim baseImponibleIni As Decimal
    Dim baseCeroIni As Decimal
    ''' <summary>
    ''' Running sums filled by cabecera_FE with +=, never reset, so a second cabecera_FE call on the
    ''' same instance would add every line again.
    ''' </summary>
    Dim baseImponible As Decimal
    Dim baseCero As Decimal
    Dim totalBaseImponible As Decimal
    Dim totalBaseCero As Decimal
    Dim totImponible As Decimal
    Dim totalLineas As Decimal
    Dim subtotal As Decimal
    Dim totImpuestos As Decimal
    Dim totalFactura As Decimal
    Public ImpuestoIncluido As Boolean
    Dim fechaFactura As Date
    Dim clave As String = "SIN-CLAVE"
    Dim mediosPago As String = "0"
    Dim tipoDocumento As String = "0"
    Dim observaciones As String = ""
    Dim programa As String = "PVNET"
    Dim emisor_codEstable As String = "PVNET"
    Dim emisor_direccion As String = "-"
    Dim emisor_dirCP As String
    Dim serie As Integer
    Dim receptor_nif As String = "9999999999999"
    Dim tipo_cliente As String
    ''' <summary>
    ''' Folder beside the executable where the outgoing XML and the service's response XML are saved
    ''' by Procesa.
    ''' </summary>
    Dim ruta_log_qr As String = Application.StartupPath() & "\logQR"
    Private esBoleta As Boolean = False
    '***********************************************
    Dim impresora As String
    Dim NumCaracteres As Integer
    Dim datosImpresion As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim Numdecimales As Integer = 2
    Dim idTerminal As String
    Dim imprimir As Boolean = False
    Dim nroCopias As Integer = 1
    Dim conDatosCliente As Boolean = False
    ''' <summary>
    ''' Highest ControlVersiones IdFactura for this sale and document type; -1 means there is none.
    ''' </summary>
    Dim ultFac As Long = -1
    Dim clave_regenerada As String = ""
    Dim numFacAnulado As String = ""
    Dim numFac_regenerada As String = ""
    Dim tablaControl As String = "ControlVersiones"
    Dim pathDirectorio As String
    Dim version_programa As String = "PVNET"
    Dim version As String = ""
    Public ErrorServidor As Boolean = False
    Dim ServidorPruebas As Boolean = False
    Dim Flexibilizacion As String = ""
    Dim QueTipoES As String = ""
    Dim accion As String = ""
    ''' <summary>
    ''' mostrar and renovar are worked out in emisor_sql and passed to FacturaReenvioAlta.
    ''' </summary>
    Dim mostrar As String = "0"
    Dim renovar As String = "SN"

    ''' <summary>
    ''' Constructor used for sending: keeps the sale number, document kind and action, prepares the
    ''' log folders and loads the sale header at once.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal numero As String, ByVal _esboleta As Boolean, ByVal _accion As String)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        num_FE = numero
        esBoleta = _esboleta
        accion = _accion
        Principal.tipo_programa = obtenerNombreBD()
        ServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        ' CreateDirectory does nothing when the folder already exists, so running it again does no
        ' harm.
        If Not System.IO.File.Exists(Application.StartupPath & "\LogError") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\LogError")
        End If
        If Not System.IO.File.Exists(ruta_log_qr) Then
            My.Computer.FileSystem.CreateDirectory(ruta_log_qr)
        End If
        DatosFactura()
    End Sub


    ''' <summary>
    ''' Constructor used when the sale may also be printed: it stores the printer settings
    ''' ImprimirTBai needs, and accion stays empty here.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, ByVal _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        num_FE = numVenta

        esBoleta = boleta
        impresora = _impresora
        NumCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        Numdecimales = _numDecimales
        idTerminal = _iderminal
        nroCopias = _nroCopias
        imprimir = _imprimir

        Principal.tipo_programa = obtenerNombreBD()
        ServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not System.IO.File.Exists(Application.StartupPath & "\LogError") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\LogError")
        End If
        If Not System.IO.File.Exists(ruta_log_qr) Then
            My.Computer.FileSystem.CreateDirectory(ruta_log_qr)
        End If
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Takes the data source's file name up to the first dot, e.g. a source ending in "caja.mdb"
    ''' gives "CAJA". A connection string that names a catalog or database replaces that with the
    ''' connection's Database. The result is upper-cased.
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim cadena = ""
        cadena = Split(Path.GetFileName(Principal.con.DataSource), ".")(0)

        If LCase(Principal.con.ConnectionString).Contains("initial catalog") Or LCase(Principal.con.ConnectionString).Contains("database") Then
            cadena = Principal.con.Database
        End If

        Return UCase(cadena)
    End Function

    ''' <summary>
    ''' Reads the incidence row of the sale from FACINCIDENCIAS or TICKETINCIDENCIAS and fills date,
    ''' series, tax-inclusion flag and user. It then looks up the related regenerated or cancelled
    ''' numbers.
    ''' </summary>
    Sub DatosFactura()

        Dim tabla = "FACINCIDENCIAS"

        If esBoleta Then
            tabla = "TICKETINCIDENCIAS"
        End If

        Dim devIva As Double = 0

        Dim sqlFac As String = "SELECT * FROM " & tabla & " WHERE Identificador= " & num_FE
        Dim dataFac As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sqlFac)

        If dataFac.Read Then
            ' Null date, series, rate and user columns fall back to now, 0, 0 and the default
            ' program name; ImpIncluido is read without a null check.
            fechaFactura = IIf(IsDBNull(dataFac("fechaHora")), Date.Now, dataFac("fechaHora"))
            serie = IIf(IsDBNull(dataFac("Serie")), 0, dataFac("Serie"))
            ImpuestoIncluido = IIf(dataFac("ImpIncluido") = 0, False, True)
            devIva = IIf(IsDBNull(dataFac("porcImpuesto")), 0, dataFac("porcImpuesto"))
            version_programa = IIf(IsDBNull(dataFac("Usuario")), "PVNET", dataFac("Usuario"))
            ' Serie drives the payment code: 1 gives "0", 2 gives "1", anything else "2". The same
            ' serie value is later used by receptor_sql as the client identifier.
            If Not IsDBNull(dataFac("serie")) Then
                Select Case dataFac("serie")
                    Case 1
                        mediosPago = "0"
                    Case 2
                        mediosPago = "1"
                    Case Else
                        mediosPago = "2"
                End Select
            End If
        End If
        dataFac.Close()

        ' The regenerated and cancelled numbers are always read from FACINCIDENCIAS, even when the
        ' sale is a ticket.
        ultFac = obtenerUltimaFactura()

        If ultFac > 0 Then
            sqlFac = "SELECT numfacRegenerada, ClaveRegenerada, numFacAnulada, ClaveAnulada, fechaAnulada, TotalFactura FROM FACINCIDENCIAS WHERE Identificador = " & ultFac
            dataFac = Principal.bd.ConsultaBD_DataTableReader(sqlFac)
            If dataFac.Read Then
                numFac_regenerada = IIf(IsDBNull(dataFac("numfacRegenerada")), "", dataFac("numfacRegenerada"))
                clave_regenerada = IIf(IsDBNull(dataFac("ClaveRegenerada")), "", dataFac("ClaveRegenerada"))
                numFacAnulado = IIf(IsDBNull(dataFac("numFacAnulada")), "", dataFac("numFacAnulada"))
            End If
            dataFac.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns the largest positive Identificador in FACRECHAZOS minus one. For example, a maximum
    ''' of 57 gives 56, and an empty table gives null, then 1, then 0.
    ''' </summary>
    Function ObtenerNumFacConsecutivo() As Long
        Dim num As Long = 1
        Dim tabla = "FACRECHAZOS"

        Dim dataFac As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT Max(Identificador) as Total FROM " & tabla & " WHERE Identificador > 0")
        If dataFac.Read Then
            num = IIf(IsDBNull(dataFac("Total")), 1, dataFac("Total"))
        Else

        End If
        dataFac.Close()

        num = num - 1

        Return num
    End Function


    ''' <summary>
    ''' idTipoDoc is 1 for invoices and 2 for tickets; the same filter is used when Procesa updates
    ''' ControlVersiones.
    ''' </summary>
    Function obtenerUltimaFactura() As Long
        Dim ultFac As Long = -1
        Dim dataFac As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT Max(IdFactura) as Ultima FROM ControlVersiones WHERE Factura = " & num_FE & " and idTipoDoc = " & IIf(Not esBoleta, 1, 2))
        If dataFac.Read Then
            ultFac = IIf(IsDBNull(dataFac("Ultima")), -1, dataFac("Ultima"))
        End If
        dataFac.Close()
        Return ultFac
    End Function

    ''' <summary>
    ''' Entry point for sending; the chosen builder catches its own errors and reports them through
    ''' ErrorServidor.
    ''' </summary>
    Sub Enviar()

        If Not esBoleta Then
            CrearFactura()
        Else
            CrearTicket()
        End If

    End Sub

    ''' <summary>
    ''' emisor_sql must run first because it sets pathDirectorio, Flexibilizacion, token and the
    ''' certificate name. cabecera_FE must run before the FacturaReenvioAlta constructor, since it
    ''' fills the totals passed to it.
    ''' </summary>
    Sub CrearFactura()

        Try

            Dim emisor As EmisorPV = Nothing
            emisor = emisor_sql()
            '************************

            Dim receptor As ReceptorPV = Nothing
            receptor = receptor_sql()

            ' cargar datos
            Dim dsCab As DataSet = Nothing
            dsCab = cabecera_FE()

            Dim dsLineas As DataSet = Nothing
            dsLineas = lineas_FE()

            ' The key is "PM-", the current time in the pattern shown and "FAC". The issuer's
            ' Directorio value is appended after a slash when it is set. If EMISOR has no row,
            ' pathDirectorio is still Nothing, the Length check throws and the Catch below handles
            ' it.
            clave = "PM-" & Date.Now.ToString("yyyyMMddHHssmm") & "FAC"


            If pathDirectorio.Length > 0 Then
                clave = clave & "/" & pathDirectorio
            End If

            numFactura = num_FE

            Dim _facturaReenvio As FacturaReenvioAlta
            Dim Nomfich As String = ""
            Dim licencia As String = ""
            Dim inst As String = ""

            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, licencia, Nomfich, inst, ServidorPruebas, Flexibilizacion)
            version = FuncionesComunes.ObtenerVersion(Principal.bd, version_programa)

            '************************************************************************************
            ' modificación para la tpvv2 para analizar flexibilización 2.5 y msi
            If Flexibilizacion.Length > 0 Then
                ' Only the demo flexibility setting combined with the test-server flag replaces
                ' the license, file name, install path and version with fixed values.
                If Flexibilizacion = "CLIENTE DEMO" Then
                    If ServidorPruebas Then
                        Nomfich = "WinPos3"
                        inst = "C:\WinPosV2\Tiquets\WinPos\"
                        licencia = "FREE"
                        version = "FLEXI"
                    End If
                End If

            End If
            '************************************************************************************

            _facturaReenvio = New FacturaReenvioAlta(numFactura, datosIni, emisor, receptor, tipoDocumento, observaciones, mediosPago, dsCab, dsLineas, clave, baseImponibleIni, baseCeroIni, baseImponible, baseCero, totalBaseImponible, totalBaseCero, totImponible, totalLineas, subtotal, totImpuestos, totalFactura, Nomfich, licencia, conDatosCliente, version, fechaFactura, inst, QueTipoES, accion, mostrar, renovar)
            Dim xmlFacturaReenvio As XmlDocument = _facturaReenvio.CreaXMLFacturaElectronica

            Procesa(xmlFacturaReenvio)

        Catch ex As Exception
            ' Any exception while building, saving or sending, including ones raised inside
            ' Procesa, ends here: it flags ErrorServidor for the caller and shows the message.
            ErrorServidor = True
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Same sequence as CrearFactura, except that the key ends in "TOTativos" and the issuer's
    ''' Directorio is not appended.
    ''' </summary>
    Sub CrearTicket()

        Try

            Dim emisor As EmisorPV = Nothing
            emisor = emisor_sql()
            '************************

            Dim receptor As ReceptorPV = Nothing
            receptor = receptor_sql()

            ' cargar datos
            Dim dsCab As DataSet = Nothing
            dsCab = cabecera_FE()

            Dim dsLineas As DataSet = Nothing
            dsLineas = lineas_FE()
            '************

            clave = "PM-" & Date.Now.ToString("yyyyMMddHHssmm") & "TOTativos"

            numFactura = num_FE

            Dim _facturaReenvio As FacturaReenvioAlta
            Dim Nomfich As String = ""
            Dim licencia As String = ""
            Dim inst As String = ""
            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, licencia, Nomfich, inst, ServidorPruebas, Flexibilizacion)

            version = FuncionesComunes.ObtenerVersion(Principal.bd, version_programa)

            '************************************************************************************
            ' modificación para la tpvv2 para analizar flexibilización 2.5 y msi
            If Flexibilizacion.Length > 0 Then
                If Flexibilizacion = "CLIENTE DEMO" Then
                    If ServidorPruebas Then
                        Nomfich = "WinPos3"
                        inst = "C:\WinPosV2\Tiquets\WinPos\"
                        licencia = "FREE"
                        version = "FLEXI"
                    End If
                End If

            End If

            _facturaReenvio = New FacturaReenvioAlta(numFactura, datosIni, emisor, receptor, tipoDocumento, observaciones, mediosPago, dsCab, dsLineas, clave, baseImponibleIni, baseCeroIni, baseImponible, baseCero, totalBaseImponible, totalBaseCero, totImponible, totalLineas, subtotal, totImpuestos, totalFactura, Nomfich, licencia, conDatosCliente, version, fechaFactura, inst, QueTipoES, accion, mostrar, renovar)
            Dim xmlFacturaReenvio As XmlDocument = _facturaReenvio.CreaXMLFacturaElectronica

            Procesa(xmlFacturaReenvio)
        Catch ex As Exception
            ErrorServidor = True
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Prints nroCopias copies, each through a fresh Imprimir_R; zero or fewer copies prints
    ''' nothing. It relies on the printer fields set by the second constructor.
    ''' </summary>
    Sub ImprimirTBai()

        For i As Integer = 1 To nroCopias

            Dim imprimir As New Imprimir_R(Principal.bd, idTerminal, Numdecimales, -1, 1)
            imprimir.ImprimirTicket(impresora, NumCaracteres, num_FE, entrega, cambio, secuenciaCorte, puerto, False, False, esBoleta)

        Next

    End Sub

    ''' <summary>
    ''' Saves the XML as &lt;numero&gt;.xml, or &lt;numero&gt;_B.xml for a ticket, under logQR; for
    ''' example ticket 1520 becomes 1520_B.xml. It then sends the XML and stores the service's
    ''' verdict.
    ''' </summary>
    Sub Procesa(xmlFactura As XmlDocument)

        Dim rutainstalacion As String
        Dim rutafact As String

        rutainstalacion = ruta_log_qr & "\"

        rutafact = numFactura

        If esBoleta Then
            rutafact = rutafact & "_B"
        End If

        xmlFactura.Save(rutainstalacion & rutafact & ".xml")

        ' The certificate is expected in the startup folder under the file name taken from
        ' EMISOR's Certificado column.
        Dim rutaCertificado = Application.StartupPath & "\" & archivo_crea

        Dim envio As Boolean = True

        If envio Then

            Dim facturaRecepcionada As New RecepcionPV
            ' Only the serialized text travels on; the local reference to the document is dropped
            ' after this.
            facturaRecepcionada.comprobanteXml = xmlFactura.OuterXml()
            xmlFactura = Nothing
            Dim jsonRecibido As String = ""


            ' Proceso de llamada al web service
            Dim metodosPV_R As New ComunicacionPV
            metodosPV_R.ReenvioDatosWR(rutaCertificado, token, facturaRecepcionada, ServidorPruebas, Flexibilizacion)

            ' On a communication error the temporary response tables are emptied and
            ' ControlVersiones is left as it was, so the sale keeps its earlier state.
            If metodosPV_R.errorServ Then

                Principal.bd.GrabacionBD("DELETE FROM RESPAEAT")
                Principal.bd.GrabacionBD("DELETE FROM FACHACIENDA")
                ErrorServidor = True
                Exit Sub

            End If

            Dim jsonEnvio As String = ""
            jsonEnvio = metodosPV_R.jsonEnvio

            Dim jsonRespuesta As String = ""
            jsonRespuesta = metodosPV_R.jsonRespuesta

            If Not IsNothing(metodosPV_R.xmlRespuesta) Then
                metodosPV_R.xmlRespuesta.Save(rutainstalacion & rutafact & "_XRES.xml")

                ' análisis de la respuesta
                Dim EstadoDatos As String = metodosPV_R.xmlRespuesta.GetElementsByTagName("Estado")(0).InnerText
                Dim sqlEstado As String = metodosPV_R.xmlRespuesta.GetElementsByTagName("resultado")(0).InnerText
                Dim estadoBBDD As String = sqlEstado

                Dim sqlUPDATE As String = ""
                sqlUPDATE = "Enviado = 1, "
                ' Single quotes are doubled so the status text can sit inside a SQL string
                ' literal.
                sqlUPDATE = sqlUPDATE & "Estado = '" & estadoBBDD.Replace("'", "''") & "'"
                ' Matches every ControlVersiones row for this sale and document type, so all of
                ' them are marked as sent.
                Dim condicion As String = "Factura = " & num_FE & " and idTipoDoc = " & IIf(Not esBoleta, 1, 2)

                Principal.bd.Update_BD_Local("ControlVersiones", sqlUPDATE, "", False, condicion, False, "", "", "", -1)

                ' On this path only RESPAEAT is cleared and FACHACIENDA is kept.
                Principal.bd.GrabacionBD("DELETE FROM RESPAEAT")

                ' Any resultado without the acceptance phrase counts as a rejection. The response
                ' is copied into Rechazos, overwriting an older copy, and Estado is rewritten as
                ' resultado, a space and the respuesta-error text; for example "Rechazado" and
                ' "NIF erroneo" give 'Rechazado NIF erroneo'.
                If Not sqlEstado.Contains("Recibido satisfactoriamente") Then
                    Dim respuestaError As String = metodosPV_R.xmlRespuesta.GetElementsByTagName("respuesta-error")(0).InnerText
                    If Not Directory.Exists(Application.StartupPath & "\Rechazos") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Rechazos")
                    End If
                    My.Computer.FileSystem.CopyFile(rutainstalacion & rutafact & "_XRES.xml", Application.StartupPath & "\Rechazos\" & rutafact & "_XRES.xml", True)
                    sqlUPDATE = "Estado = '" & estadoBBDD.Replace("'", "''") & " " & respuestaError.Replace("'", "''") & "'"
                    Principal.bd.Update_BD_Local("ControlVersiones", sqlUPDATE, "", False, condicion, False, "", "", "", -1)
                End If

            Else

                ' No response document: both temporary tables are cleared, but ControlVersiones is
                ' not touched and ErrorServidor stays unchanged.
                Principal.bd.GrabacionBD("DELETE FROM RESPAEAT")
                Principal.bd.GrabacionBD("DELETE FROM FACHACIENDA")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Requests an access token with the credentials loaded by emisor_sql. On failure it shows the
    ''' message and rethrows, so callers still see the exception.
    ''' </summary>
    Function getToken() As String
        Try
            Dim tokenH As New TokenHaciendaPV
            tokenH.GetTokenHacienda(loginKey, keywordKey)
            Return tokenH.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

    '************************************************************ FACTURA ******************************

    Private Function emisor_sql() As EmisorPV

        ' Reads the first EMISOR row into an EmisorPV and also copies several of its columns into
        ' fields used by the send. With no row it returns Nothing and those fields keep their
        ' defaults.
        Dim _emisorPV As EmisorPV = Nothing

        Dim sql_emisor As String = "SELECT * FROM EMISOR"
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql_emisor)
        If dr.Read Then
            _emisorPV = New EmisorPV(IIf(IsDBNull(dr("Empresa")), "", dr("Empresa")), _
                                     IIf(IsDBNull(dr("Dirt2")), "", dr("Dirt2")), _
                                     IIf(IsDBNull(dr("Dirt3")), "", dr("Dirt3")), _
                                     IIf(IsDBNull(dr("Departamento")), "", dr("Departamento")), _
                                     IIf(IsDBNull(dr("Dirt4")), "", dr("Dirt4")), _
                                     IIf(IsDBNull(dr("Flexibilizacion")), "", dr("Flexibilizacion")), _
                                     IIf(IsDBNull(dr("Directorio")), "", dr("Directorio")), _
                                     IIf(IsDBNull(dr("Telefono")), "", dr("Telefono")), _
                                     IIf(IsDBNull(dr("email")), "", dr("email")), _
                                     IIf(IsDBNull(dr("Cif")), "", dr("Cif")))

            emisor_codEstable = IIf(IsDBNull(dr("Departamento")), "", dr("Departamento"))
            emisor_direccion = IIf(IsDBNull(dr("Dirt3")), "", dr("Dirt3"))
            emisor_dirCP = IIf(IsDBNull(dr("Dirt2")), "", dr("Dirt2"))
            loginKey = IIf(IsDBNull(dr("login")), "", dr("login"))
            keywordKey = IIf(IsDBNull(dr("IngresoWebServices")), "", dr("IngresoWebServices"))
            archivo_crea = IIf(IsDBNull(dr("Certificado")), "", dr("Certificado"))
            token = IIf(IsDBNull(dr("Token")), "", dr("Token"))
            pathDirectorio = IIf(IsDBNull(dr("Directorio")), "", dr("Directorio"))
            Flexibilizacion = IIf(IsDBNull(dr("Flexibilizacion")), "", dr("Flexibilizacion"))
            ' login and IngresoWebServices are read a second time as display and renewal options.
            ' renovar becomes "S" only for "SI"; anything else, null included, gives "N". A
            ' mostrar of "1" or "2" forces "S", e.g. login "2" with IngresoWebServices "NO" still
            ' yields "S".
            mostrar = IIf(IsDBNull(dr("login")), "0", dr("login"))
            renovar = IIf(IsDBNull(dr("IngresoWebServices")), "SN", dr("IngresoWebServices"))
            If renovar = "SI" Then
                renovar = "S"
            Else
                renovar = "N"
            End If
            If mostrar = "1" Or mostrar = "2" Then
                renovar = "S"
            End If

        End If
        dr.Close()
        Return _emisorPV

    End Function

    ''' <summary>
    ''' Looks up the client whose Identificador equals the sale's serie; with no match a generic
    ''' final-consumer receiver with type "1" is built instead.
    ''' </summary>
    Private Function receptor_sql() As ReceptorPV

        Dim _receptorPV As ReceptorPV = Nothing

        Dim sql_receptor As String = "SELECT * FROM IncClientes WHERE IncClientes.Identificador=" & serie

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql_receptor)
        If dr.Read Then

            receptor_nif = IIf(IsDBNull(dr("nif")), "9999999999999", dr("nif"))
            tipo_cliente = "0"
            conDatosCliente = True

            ' A null or empty NIF becomes the placeholder number and marks the document as having
            ' no client data, even though a client row was found.
            If receptor_nif.Length < 1 Then
                receptor_nif = "9999999999999"
                conDatosCliente = False
            End If

            ' Empresa and Nombre are joined with a space and trimmed, so when only one of them is
            ' present no stray space remains.
            Dim nombreCliente As String = IIf(IsDBNull(dr("Empresa")), "", dr("Empresa")) & " " & IIf(IsDBNull(dr("Nombre")), "", dr("Nombre"))

            _receptorPV = New ReceptorPV(nombreCliente.Trim(), _
                                        tipo_cliente, _
                                        receptor_nif, _
                                        "NA", _
                                        IIf(IsDBNull(dr("email")), "sincorreo@correo.example", dr("email")), _
                                        IIf(IsDBNull(dr("domicilio")), "S/N", dr("domicilio")), _
                                        IIf(IsDBNull(dr("poblacion")), "", dr("poblacion")), _
                                        IIf(IsDBNull(dr("tel")), "", dr("tel")), _
                                        False, _
                                        "")
        Else
            conDatosCliente = False
            _receptorPV = New ReceptorPV("CONSUMIDOR FINAL", "1", "9999999999999", "NA", "sincorreo@correo.example", "S/N", "", "", False, "")
        End If


        Return _receptorPV
    End Function

    ''' <summary>
    ''' Builds one header row per sale line from FACTURAS or TICKETS and accumulates the base, line
    ''' and tax totals into the class fields.
    ''' </summary>
    Private Function cabecera_FE() As DataSet


        Dim tabla = "FACTURAS"

        If esBoleta Then
            tabla = "TICKETS"
        End If

        '*********************************************************

        Dim ta_cab As New DataSet
        Dim tb As DataTable = ta_cab.Tables.Add("cabecera")

        ' The columns are added without a type, so they hold text, and FormatNumber output keeps
        ' the current culture's group and decimal separators.
        tb.Columns.Add("Id")
        tb.Columns.Add("Producto")
        tb.Columns.Add("Descripcion")
        tb.Columns.Add("Cantidad")
        tb.Columns.Add("Unidad")
        tb.Columns.Add("Detalle")
        tb.Columns.Add("PrecioUnitario")
        tb.Columns.Add("Descuento")
        tb.Columns.Add("PrecioTotalSinImpuesto")
        tb.Columns.Add("CodigoImpuesto")
        tb.Columns.Add("BaseImponible")
        tb.Columns.Add("Codigo")
        tb.Columns.Add("Tarifa")
        tb.Columns.Add("Valor")
        tb.Columns.Add("TotalLinea")
        tb.Columns.Add("CodigoPorcentaje")

        Dim contador As Integer = 1

        Dim sql_cab As String = "SELECT * FROM " & tabla & " WHERE Factura = " & num_FE

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql_cab)

        While dr.Read

            ' The amounts ObtenerValorImpuesto returns for price and total are subtracted below to
            ' give the unit price and the line amount without tax.
            Dim impPrecio As Double = Principal.ObtenerValorImpuesto(True, dr("Precio"), dr("PorImpu"))
            Dim impTotal As Double = Principal.ObtenerValorImpuesto(True, dr("Total"), dr("PorImpu"))

            Dim fila As DataRow = tb.NewRow()
            fila("Id") = contador
            fila("Producto") = ObtenerTipoProducto(dr("IdArticulo"))
            fila("Descripcion") = dr("IdArticulo")
            fila("Cantidad") = FormatNumber(dr("cantidad"), 8)
            fila("Unidad") = "UNIDAD"
            fila("Detalle") = dr("Nombre")
            fila("PrecioUnitario") = FormatNumber(dr("Precio") - impPrecio, 8)
            ' Discount is list amount minus charged total, e.g. Precio 10 and cantidad 3 with
            ' Total 27 gives 3.00.
            fila("Descuento") = FormatNumber(dr("Precio") * dr("cantidad") - dr("Total"), 2)
            fila("PrecioTotalSinImpuesto") = FormatNumber(dr("Total") - impTotal, 2)
            fila("CodigoImpuesto") = "IVA"
            fila("BaseImponible") = dr("Precio") * dr("cantidad") - dr("Dto")
            fila("Codigo") = 2
            fila("Tarifa") = dr("PorImpu")
            fila("Valor") = FormatNumber(dr("Impuesto"), 2)
            ' With tax included the line total is price times quantity; otherwise the line's
            ' Impuesto is added, e.g. 30 plus 3.24 gives 33.24.
            fila("TotalLinea") = IIf(ImpuestoIncluido, dr("Precio") * dr("cantidad"), dr("Precio") * dr("cantidad") + dr("Impuesto"))

            ' Lines with a positive IdImpuesto add their Base to the taxable sum and the rest to
            ' the zero-rate sum.
            If dr("IdImpuesto") > 0 Then
                baseImponible += dr("Base")
            Else
                baseCero += dr("Base")
            End If

            Dim porcentaje As Double = dr("PorImpu")
            ' Only rates of exactly 12 and 14 get codes 2 and 3; every other rate, zero included,
            ' gets 0.
            Select Case porcentaje
                Case 12
                    fila("CodigoPorcentaje") = 2
                Case 14
                    fila("CodigoPorcentaje") = 3
                Case Else
                    fila("CodigoPorcentaje") = 0
            End Select

            totalLineas += dr("Total")
            totImpuestos += dr("Impuesto")

            tb.Rows.Add(fila)

            contador = contador + 1

        End While
        dr.Close()

        ' The invoice total is the two bases plus the summed tax, not the summed line totals. For
        ' example, bases of 100 and 20 with 12 of tax give a subtotal of 120 and a total of 132.
        totalBaseImponible = baseImponibleIni + baseImponible
        totalBaseCero = baseCero + baseCeroIni
        totImponible = totalBaseImponible + totalBaseCero
        subtotal = totImponible
        totalFactura = subtotal + totImpuestos

        Return ta_cab

    End Function

    ''' <summary>
    ''' Builds the per-tax summary rows from the sale table joined with its incidence table, ordered
    ''' by IdImpuesto.
    ''' </summary>
    Private Function lineas_FE() As DataSet

        Dim table As String = "FACTURAS"
        Dim tableInc As String = "FACINCIDENCIAS"
        Dim campoId As String = "Identificador"
        '************************
        If esBoleta Then
            table = "TICKETS"
            tableInc = "TICKETINCIDENCIAS"
        End If


        Dim ta_lines As New DataSet
        Dim tb As DataTable = ta_lines.Tables.Add("lineas")

        tb.Columns.Add("Codigo")
        tb.Columns.Add("Base")
        tb.Columns.Add("Impuesto")

        Dim contador As Integer = 1

        Dim sql_lineas As String = "SELECT * FROM " & table & " WHERE Factura = " & num_FE
        sql_lineas = "SELECT " & table & ".IdImpuesto, " & table & ".CuotaImpuesto, Incluido, porcImpuesto, Descuento FROM " & table & " INNER JOIN " & tableInc & " ON " & table & "." & campoId & "=" & tableInc & ".IdFactura WHERE " & table & "." & campoId & " = " & num_FE & " ORDER BY IdImpuesto"

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql_lineas)

        While dr.Read

            Dim fila As DataRow = tb.NewRow()
            Dim cuota As Double = dr("CuotaImpuesto")
            Dim baseLinea As Double

            ' porcImpuesto is used as an amount here. Without included tax the base is that amount
            ' minus Descuento; with included tax the quota is subtracted as well, e.g. 121 minus
            ' 21 minus 0 gives 100.
            If dr("Incluido") = 0 Then
                baseLinea = dr("porcImpuesto") - dr("Descuento")
            Else
                baseLinea = dr("porcImpuesto") - cuota - dr("Descuento")
            End If

            fila("Codigo") = dr("IdImpuesto")
            fila("Base") = FormatNumber(baseLinea, 2)
            fila("Impuesto") = FormatNumber(cuota, 2)

            tb.Rows.Add(fila)

            contador = contador + 1

        End While
        dr.Close()

        Return ta_lines

    End Function

    ''' <summary>
    ''' Returns the article's prodFac code, "01" when the article or value is missing, cut to its
    ''' first two characters, e.g. "0123" becomes "01".
    ''' </summary>
    Function ObtenerTipoProducto(ByVal cod As Long) As String

        Dim res As String = "01"
        Dim sql As String = "SELECT PAISARTIC.prodFac AS prodFac FROM PAISARTIC WHERE idArticu=" & cod
        Dim ta As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)

        If ta.Read Then
            res = IIf(IsDBNull(ta("ProdFac")), "01", ta("ProdFac"))

        End If
        ta.Close()

        If res.Length > 2 Then
            res = res.Substring(0, 2)
        End If


        Return res
    End Function


    ''' <summary>
    ''' Follows the same lookup and two-character cut as ObtenerTipoProducto, with "0" as the
    ''' fallback value.
    ''' </summary>
    Function ObtenerCodigoImpuesto(ByVal cod As Long) As String

        Dim res As String = "0"
        Dim sql As String = "SELECT PAISARTIC.prodFac AS prodFac FROM PAISARTIC WHERE idArticu=" & cod
        Dim ta As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)

        If ta.Read Then
            res = IIf(IsDBNull(ta("ClaveRegenerada")), "0", ta("ClaveRegenerada"))

        End If
        ta.Close()

        If res.Length > 2 Then
            res = res.Substring(0, 2)
        End If

        Return res
    End Function


End Class
