' Builds a cancellation resubmission for a stored invoice or delivery note, sends it through
' ComunicacionPV and writes the reply state back to the local database. A constructor normalises
' the document number and loads header data with DatosFactura. Enviar then calls CrearFactura for
' invoices or CrearTicket for notes. Both read issuer data through ObtenerEmisor, get licence
' credentials and a version, and build an XML document with a Factura class. They then hand that
' document to Procesa. Issuer, certificate and total fields are instance state that earlier steps
' fill and later steps read.
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports System.Xml
Imports FacturacionElectronicaPV.Conversor

''' <summary>
''' Holds all state for one document, so each instance is expected to process a single number from
''' construction to Procesa.
''' </summary>
Public Class SubsanacionAnulacionVF_R
    ''' <summary>
    ''' Digit string with no leading zeros, concatenated directly into SQL WHERE clauses on
    ''' num_factura throughout the class.
    ''' </summary>
    Dim numeroFactura As String
    Dim numFactura As String = ""
    Dim serieFactura As String
    Dim huellaReenvio As String = ""
    Dim clientId As String = ""
    Dim cliente_secret As String = ""
    Dim nombreCertificado As String
    Dim passwordP12 As String

    ''' <summary>
    ''' Running sums filled by LineasFactura and never reset, so they reflect only the first call on
    ''' an instance.
    ''' </summary>
    Dim importeSujetoPositivo As Decimal
    Dim importeSujetoNegativo As Decimal
    Dim importeNoSujetoPositivo As Decimal
    Dim importeNoSujetoNegativo As Decimal
    Dim importePositivo As Decimal
    Dim importeNegativo As Decimal
    Dim Importe As Decimal
    Dim cuotaIva As Decimal
    Dim base_imponible As Decimal
    Dim cuotaTotal As Decimal
    Dim importeTotal As Decimal

    Public ImpuestoIncluido As Boolean
    Dim fechaExpedicion As Date
    Dim Identificador As String = ""
    Dim tipoFactura As String = "F1"
    Dim tipoFacturaOriginal As String = "F1"
    Dim TipoComprobante As String = ""
    Dim versionQRDefecto As String = "QR_V1"
    Dim codPostalEmisor As String = "QR_V1"
    Dim domicilioEmisor As String = ""
    Dim razonSocial As String
    Dim idFacturacion As Integer
    ''' <summary>
    ''' Placeholder identifier used by ObtenerReceptor whenever the client has no NIF.
    ''' </summary>
    Dim idReceptorFactura_Nif As String = "00000000T"
    Dim tipoIdReceptor As String
    ''' <summary>
    ''' Base folder for the outgoing XML and the response files written by Procesa.
    ''' </summary>
    Dim pathDescargas As String = Application.StartupPath & "\Descargas"
    Dim esBoleta As Boolean = False

    Dim impresoraElegida As String
    Dim numeroCaracteres As Integer
    Dim serialNumber As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim numDecimales As Integer = 2
    Dim idTerminal As String
    Dim esSimplificada As Boolean = False
    Dim nroCopias As Integer = 1
    Dim receptorIdentificado As Boolean = False

    Dim numAlbaran As Long = -1
    Dim idProforma As String = ""
    Dim huellaAnterior As String = ""
    Dim idEntidad As String = ""
    Dim codSerieRectificativa As String

    Dim versionQR As String = "QR_V1"
    Dim versionVeriFactu As String = ""

    Dim esServidorPruebas As Boolean = False
    Dim primerUsoImprenta As String = ""
    Dim emailReceptor As String = ""

    Dim urlQR As String
    Dim huella As String

    ''' <summary>
    ''' Round-trips the number through Long.Parse with the invariant culture, so "007" becomes "7"
    ''' and a non-numeric value throws FormatException before any query runs.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean)
        bd = _bd
        con = bd._conexion

        ' Normalising here keeps the SQL built later from this value purely numeric.
        numeroFactura = Long.Parse(numero, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
        esBoleta = _esboleta
        tipo_programa = obtenerNombreBD()

        esServidorPruebas = FuncionesComunes.ServidorPruebas(bd)

        ' CreateDirectory leaves an existing folder untouched, so reaching it when the folder
        ' already exists changes nothing.
        If Not System.IO.File.Exists(Application.StartupPath & "\Documentos") Then
            Microsoft.VisualBasic.FileIO.FileSystem.CreateDirectory(Application.StartupPath & "\Documentos")
        End If
        If Not System.IO.File.Exists(pathDescargas) Then
            Microsoft.VisualBasic.FileIO.FileSystem.CreateDirectory(pathDescargas)
        End If

        'obtenemos datos generales que nos servirán mas delante
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Used from the point-of-sale path: stores the printer and terminal settings, marks the
    ''' document as simplified and then loads the same header data as the other constructor.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String,
                   _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1)
        bd = _bd
        con = bd._conexion
        ' Recojo registros a dar de alta
        numeroFactura = numVenta

        esBoleta = boleta
        impresoraElegida = _impresora
        numeroCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimales = _numDecimales
        idTerminal = _iderminal
        nroCopias = _nroCopias
        esSimplificada = True

        tipo_programa = obtenerNombreBD()

        esServidorPruebas = FuncionesComunes.ServidorPruebas(bd)

        If Not System.IO.File.Exists(Application.StartupPath & "\Documentos") Then
            Microsoft.VisualBasic.FileIO.FileSystem.CreateDirectory(Application.StartupPath & "\Documentos")
        End If
        If Not System.IO.File.Exists(pathDescargas) Then
            Microsoft.VisualBasic.FileIO.FileSystem.CreateDirectory(pathDescargas)
        End If

        DatosFactura()
    End Sub

    ''' <summary>
    ''' Derives the program name used for licence lookup. Example: DataSource "C:\datos\tienda.mdf"
    ''' gives "TIENDA". When the connection string names an initial catalog or user instance, the
    ''' Database name is used instead, upper-cased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""
        nombre = Split(Path.GetFileName(con.DataSource), ".")(0)
        If LCase(con.ConnectionString).Contains("initial catalog") Or LCase(con.ConnectionString).Contains("user instance") Then
            nombre = con.Database
        End If
        Return UCase(nombre)
    End Function

    ''' <summary>
    ''' Reads the header row from facturas, or from albaranes for a delivery note. A missing date
    ''' falls back to the current time. TbaiTipoFactura 1 maps to "F1" and any other non-null value
    ''' maps to "F2". With no row or a null type, tipoFactura keeps its default "F1".
    ''' </summary>
    Public Sub DatosFactura()
        Dim db As String = "facturas"
        If esBoleta Then
            db = "albaranes"
        End If
        Dim ImporteN As Double = 0
        Dim consulta As String = "select * from " & db & " where num_factura=" & numeroFactura

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            fechaExpedicion = IIf(IsDBNull(dr("fecha_factura")), Date.Now, dr("fecha_factura"))
            idFacturacion = IIf(IsDBNull(dr("idfacturacion")), 0, dr("idfacturacion"))
            ImpuestoIncluido = IIf(dr("tipoIva") = 0, False, True)
            ImporteN = IIf(IsDBNull(dr("importeVenta")), 0, dr("importeVenta"))
            versionQR = IIf(IsDBNull(dr("VersionQr")), "QR_V1", dr("VersionQr"))
            If Not IsDBNull(dr("TbaiTipoFactura")) Then
                Select Case dr("TbaiTipoFactura")
                    Case 1
                        tipoFactura = "F1"
                    Case 2
                        tipoFactura = "F2"
                    Case Else
                        tipoFactura = "F2"
                End Select
            End If
        End If
        dr.Close()

        ' Fetches the receptor email by joining clientes with usuariosLlaves; idEmpresa is 1 for
        ' invoices and 2 for delivery notes.
        consulta = "select * from clientes,usuariosLlaves where clientes.id_cliente = usuariosLlaves.idUsuario and num_cliente= (select num_cliente from " & db & " where num_factura=" & numeroFactura & ") and idEmpresa=" & IIf(Not esBoleta, 1, 2)
        dr = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            emailReceptor = IIf(IsDBNull(dr("Email")), "", dr("Email"))
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Counts non-cancelled invoices of the TBAI series dated in the current year and subtracts
    ''' one. With 5 rows it returns 4, and with no rows it returns -1.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim numrs As Long = 1
        Dim serieFac As String = "TBAI"
        Dim dr2 As DataTableReader = bd.ConsultaBD_DataTableReader("Select ifnull(count(num_factura),0) as numRs FROM facturas where serieFactura = """ & serieFac & """ and anulada=0 and year(fecha_factura) = year(now())")

        If dr2.Read Then

            numrs = dr2("numRs")
        Else

        End If
        dr2.Close()
        numrs = numrs - 1
        Return numrs

    End Function

    ''' <summary>
    ''' Returns the highest non-cancelled invoice number of the current year, or -1 when the year
    ''' has none.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim resultado As Long = -1
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("select ifnull(max(num_factura),-1) as max_factura from facturas where anulada=0 and year(fecha_factura)=year(now())")
        'El num max de factura
        If dr.Read Then
            resultado = IIf(IsDBNull(dr("max_factura")), -1, dr("max_factura"))
        End If
        dr.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Dispatches on the flag set at construction: invoices go through the VeriFactu-style chain,
    ''' and delivery notes go through the ticket path.
    ''' </summary>
    Public Sub Enviar()
        If Not esBoleta Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    Public Sub CrearFactura()
        ' ObtenerEmisor has to run first because it fills codSerieRectificativa, certificate and
        ' credential fields that the lines below and Procesa read.
        Dim Emisor As EmisorPV = ObtenerEmisor()
        Identificador = "TBAI" & System.DateTime.Now.ToString("yyyy-MM-dd") & "_"

        If codSerieRectificativa.Length > 0 Then
            Identificador = Identificador & "A" & codSerieRectificativa
        End If

        numFactura = numeroFactura
        ' The identifier ends as "ENVIORECT_<date>_A" or "ENVIORECT_<date>_A<code>A". numFactura
        ' is appended later, so with code "X" and number 123 the QR and chain use "..._AXA123".
        Identificador = "ENVIORECT_" & System.DateTime.Now.ToString("yyyy-MM-dd") & "_"

        If codSerieRectificativa.Length > 0 Then
            Identificador = Identificador & "A" & codSerieRectificativa & "A"
        Else
            Identificador += "A"
        End If
        numFactura = numeroFactura

        Dim usuario As String = ""
        Dim password As String = ""
        Dim ksoftware As String = ""

        ' The version is resolved before the licence call because it is passed to
        ' ObtenerLicenciaProgramaVeriFactu.
        versionVeriFactu = FuncionesComunes.ObtenerVersion(bd, versionQR)
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, password, usuario, ksoftware, versionVeriFactu)

        ' Called for its side effect: it fills Importe and cuotaTotal, which the QR URL and the
        ' chain string below need.
        LineasFactura()
        Dim generadorQR As New GenerarQr
        urlQR = generadorQR.GenerarURL(Emisor.Identificacion_Numero, Identificador & numFactura, fechaExpedicion.ToString("dd-MM-yyyy"), Importe, False, esServidorPruebas)

        ' Generamos la huella
        Dim generadorHuella As New GenerarHuella
        ' The chain combines issuer NIF, full identifier, issue date, invoice type, totals, the
        ' previous fingerprint and a timestamp formatted dd-MM-yyyy'T'HH:mm:ss. Its hash becomes
        ' huella.
        Dim cadenaBaseAlta As String = generadorHuella.GenerarCadenaBaseAlta(Emisor.Identificacion_Numero, Identificador & numFactura,
                                                                        fechaExpedicion.ToString("dd-MM-yyyy"), tipoFactura,
                                                                        cuotaTotal, Importe, huellaAnterior, System.DateTime.Now.ToString("dd-MM-yyyy'T'HH:mm:ss"))
        huella = generadorHuella.GenerarHuellaSHA256(cadenaBaseAlta)
        Dim factura As New FacturaAnulacionReenvioVF(numFactura, huella, Emisor, Identificador, usuario, password, receptorIdentificado, versionVeriFactu, ksoftware, CLng(numeroFactura), idProforma, idEntidad, emailReceptor)
        Dim CXML As XmlDocument = Nothing
        CXML = factura.CreaXMLFacturaElectronica()
        Procesa(CXML)
    End Sub

    ''' <summary>
    ''' Any exception is shown in a message box and swallowed here, unlike CrearFactura, which lets
    ''' errors reach the caller.
    ''' </summary>
    Public Sub CrearTicket()
        Try

            Dim Emisor As EmisorPV = ObtenerEmisor()
            numFactura = numeroFactura

            Dim usuario As String = ""
            Dim password As String = ""
            Dim ksoftware As String = ""

            FuncionesComunes.ObtenerLicenciaPrograma(tipo_programa, password, usuario, ksoftware, esServidorPruebas, primerUsoImprenta)

            versionVeriFactu = FuncionesComunes.ObtenerVersion(bd, versionQR)
            ' Only on the test server, and only when primerUsoImprenta equals one specific value,
            ' are the licence values replaced with fixed test credentials and version.
            If primerUsoImprenta.Length > 0 Then
                If primerUsoImprenta = "20250101" Then
                    If esServidorPruebas Then
                        usuario = "USUARIO_PRUEBAS"
                        ksoftware = "NIF_SOFTWARE"
                        password = "PASSWORD"
                        versionVeriFactu = "VeriFactuTest"
                    End If
                End If
            End If

            ' Identificador and huellaReenvio keep their initial field values on this path,
            ' because only CrearFactura assigns the identifier.
            Dim factura As New FacturaReenvioAnulacion(numFactura, huellaReenvio, Emisor, Identificador, usuario, password, receptorIdentificado, versionVeriFactu, ksoftware, emailReceptor)
            Dim CXML As XmlDocument = Nothing
            CXML = factura.CreaXMLFacturaElectronica()

            Procesa(CXML)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Public Sub ImprimirTBai()

    End Sub

    ''' <summary>
    ''' Saves the XML, sends it, then records the outcome. With number 123, the files are
    ''' Descargas\123.xml.tbai-enviar and Descargas\123.xml.respuesta.xml.
    ''' </summary>
    Public Sub Procesa(ByVal xmlFactura As XmlDocument)
        Dim pathFacturas = pathDescargas & "\"
        ' Guardamos el fichero
        Dim nombre = numFactura & ".xml"
        Dim doc As XmlDocument = xmlFactura
        doc.Save(pathFacturas & nombre & ".tbai-enviar")
        ' Varible para saber cuándo tenemos que firmar el fichero
        Dim rutaCertificado As String = Application.StartupPath & "\" & nombreCertificado
        ' Fixed to True, so the send branch below always runs.
        Dim firmarFichero As Boolean = True
        ' Hacemos el envío a la AEAT de la factura si es configuración así
        If firmarFichero Then

            ' Only the serialized text travels in RecepcionPV, so the local document reference is
            ' released right after.
            Dim empresa As New RecepcionPV
            empresa.comprobanteXml = doc.OuterXml
            doc = Nothing
            Dim rutaXMLFirmado As String = ""
            'Derivamos la comunicación a un servicioWR
            Dim com As New ComunicacionPV

            ' Sends using the certificate file named in the issuer row and its password, both
            ' loaded by ObtenerEmisor.
            com.ReenvioAnulacionDatosWR(rutaCertificado, passwordP12, empresa, esServidorPruebas, primerUsoImprenta)

            Dim jsonEnviado As String = ""
            jsonEnviado = com.jsonEnvio

            Dim jsonRespuesta As String = ""
            jsonRespuesta = com.jsonRespuesta
            If Not IsNothing(com.xmlRespuesta) Then

                com.xmlRespuesta.Save(pathFacturas & nombre & ".respuesta.xml")
                ' If the response lacks an EstadoRegistro element, indexing the empty node
                ' list gives Nothing and this line throws NullReferenceException.
                Dim nodoCsv As XmlNode = com.xmlRespuesta.GetElementsByTagName("Csv")(0)
                ' Csv is optional: a missing node yields an empty string.
                Dim csv As String = If(nodoCsv Is Nothing, "", nodoCsv.InnerText)
                Dim estado As String = com.xmlRespuesta.GetElementsByTagName("EstadoRegistro")(0).InnerText

                ' Single quotes are doubled so the state text can be placed inside the quoted SQL
                ' literal below.
                Dim estadoRegistro As String = estado.Replace("'", "''")
                Dim consulta As String = ""
                consulta = ""
                consulta += ""
                consulta = consulta & " estado_registro = '" & estadoRegistro & "', "
                consulta = consulta & " fecha_respuesta = '" & System.DateTime.Now.ToString("dd-MM-yyyy") & "', "
                ' Every update in this method targets the tbaifacturas row whose num_factura
                ' matches the normalised number.
                Dim condWhere As String = "num_factura=" & numeroFactura
                bd.Update_BD_Local("tbaifacturas", consulta, "", False, condWhere, False)

                bd.GrabacionBD("tbaivlfacturas")

                ' Any state not containing "Correcto" requires a NumLote element. The response is
                ' also copied into Descargas\TicketBai, and the batch number is stored with the
                ' state.
                If Not estado.Contains("Correcto") Then
                    Dim lote As String = com.xmlRespuesta.GetElementsByTagName("NumLote")(0).InnerText.Replace("'", "''")
                    If Not Directory.Exists(Application.StartupPath & "\Descargas\TicketBai") Then Microsoft.VisualBasic.FileIO.FileSystem.CreateDirectory(Application.StartupPath & "\Descargas\TicketBai")
                    Microsoft.VisualBasic.FileIO.FileSystem.CopyFile(pathFacturas & nombre & ".respuesta.xml", Application.StartupPath & "\Descargas\TicketBai\" & nombre & ".respuesta.xml", True)

                    consulta = " estado_registro = '" & estadoRegistro & "', num_lote = '" & lote & "', "
                    bd.Update_BD_Local("tbaifacturas", consulta, "", False, condWhere, False)

                End If
            Else
                ' Without a response document, both GrabacionBD calls run and no state is written.
                bd.GrabacionBD("tbaivlfacturas")
                bd.GrabacionBD("tbaivlfacturas_enviar")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows the error and then rethrows it, so callers still see the failure. clientId and
    ''' cliente_secret are only filled after ObtenerEmisor has run.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim token As TokenHaciendaPV = New TokenHaciendaPV()
            token.GetTokenHacienda(clientId, cliente_secret)
            Return token.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the issuer row for idempresa 1 and also stores credentials, certificate name and
    ''' password in fields. It returns Nothing and leaves those fields unchanged when the row is
    ''' missing. codSerieRectificativa is taken from the pais column and primerUsoImprenta from the
    ''' provincia column.
    ''' </summary>
    Private Function ObtenerEmisor() As EmisorPV
        Dim obj As EmisorPV = Nothing
        Dim consulta As String = "select * from tbai_empresa_emisora where idempresa=1"
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read() Then
            obj = New EmisorPV(IIf(IsDBNull(dr("nif")), "", dr("nif")),
                               IIf(IsDBNull(dr("nEmpresa")), "", dr("nEmpresa")),
                               IIf(IsDBNull(dr("domicilio")), "", dr("domicilio")),
                               IIf(IsDBNull(dr("codPostal")), "", dr("codPostal")),
                               IIf(IsDBNull(dr("poblacion")), "", dr("poblacion")),
                               IIf(IsDBNull(dr("provincia")), "", dr("provincia")),
                               IIf(IsDBNull(dr("pais")), "", dr("pais")),
                               IIf(IsDBNull(dr("registroMerc")), "", dr("registroMerc")),
                               IIf(IsDBNull(dr("telefonoEmpresa")), "", dr("telefonoEmpresa")),
                               IIf(IsDBNull(dr("emailEmpresa")), "", dr("emailEmpresa")))
            codPostalEmisor = IIf(IsDBNull(dr("codPostal")), "", dr("codPostal"))
            domicilioEmisor = IIf(IsDBNull(dr("domicilio")), "", dr("domicilio"))
            razonSocial = IIf(IsDBNull(dr("nEmpresa")), "", dr("nEmpresa"))
            clientId = IIf(IsDBNull(dr("clienteId")), "", dr("clienteId"))
            cliente_secret = IIf(IsDBNull(dr("claveSecreta")), "", dr("claveSecreta"))
            nombreCertificado = IIf(IsDBNull(dr("rutaCertificadoERP")), "", dr("rutaCertificadoERP"))
            passwordP12 = IIf(IsDBNull(dr("pwdCertificado")), "", dr("pwdCertificado"))
            codSerieRectificativa = IIf(IsDBNull(dr("pais")), "", dr("pais"))
            primerUsoImprenta = IIf(IsDBNull(dr("provincia")), "", dr("provincia"))
        End If
        dr.Close()
        Return obj
    End Function

    ''' <summary>
    ''' Looks the client up by idFacturacion. A null or empty NIF becomes the placeholder and leaves
    ''' receptorIdentificado False. With no row, it returns a receptor named "SIMPLIFICADA" with
    ''' identifier type "02".
    ''' </summary>
    Private Function ObtenerReceptor() As ReceptorPV
        Dim obj As ReceptorPV = Nothing
        Dim consulta As String = "select * from clientes WHERE num_cliente=" & idFacturacion

        ' hacemos la petición y obtenemos el reader para obtener los datos
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read() Then
            idReceptorFactura_Nif = IIf(IsDBNull(dr("NIF")), "00000000T", dr("NIF"))
            tipoIdReceptor = "01"
            receptorIdentificado = True
            If idReceptorFactura_Nif.Length < 1 Then
                idReceptorFactura_Nif = "00000000T"
                receptorIdentificado = False
            End If
            Dim nombreCompleto As String = IIf(IsDBNull(dr("Nombre")), "", dr("Nombre")) & " " & IIf(IsDBNull(dr("Apellidos")), "", dr("Apellidos"))
            obj = New ReceptorPV(nombreCompleto.Trim(), tipoIdReceptor, idReceptorFactura_Nif, "",
                                 IIf(IsDBNull(dr("CP")), "12526", dr("CP")),
                                 IIf(IsDBNull(dr("Poblacion")), "PAIS", dr("Poblacion")),
                                 IIf(IsDBNull(dr("Localidad")), "", dr("Localidad")),
                                 IIf(IsDBNull(dr("Direccion")), "", dr("Direccion")), False, "")
        Else
            receptorIdentificado = False
            obj = New ReceptorPV("SIMPLIFICADA", "02", "00000000T", "", "12526", "PAIS", "", "", False, "")
        End If
        Return obj
    End Function

    ''' <summary>
    ''' Every header row matching the number becomes one line. Column names start with a space, and
    ''' each row index must match that exact name.
    ''' </summary>
    Private Function LineasFactura() As DataSet
        'Factura consultar desdeo BD
        Dim db As String = "facturas"

        If esBoleta Then
            db = "albaranes"
        End If

        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("Lineas")

        dt.Columns.Add(" numLinea")
        dt.Columns.Add(" tipoProducto")
        dt.Columns.Add(" codProducto")
        dt.Columns.Add(" descripcion")
        dt.Columns.Add(" cantidad")
        dt.Columns.Add(" unidadMedida")
        dt.Columns.Add(" precio")
        dt.Columns.Add(" importeNeto")
        dt.Columns.Add(" importeBruto")
        dt.Columns.Add(" codImpuesto")
        dt.Columns.Add(" tipoImpositivo")
        dt.Columns.Add(" modelo145")
        dt.Columns.Add(" cuota")
        dt.Columns.Add(" tipoRetencion")
        dt.Columns.Add(" baseRetencionIRPF")
        dt.Columns.Add(" puntoVerde")
        dt.Columns.Add(" recargoEquivalencia")

        Dim li As Integer = 1

        Dim consulta As String = "select * from " & db & " where num_factura=" & numeroFactura

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        While dr.Read()
            Dim dri As DataRow = dt.NewRow
            dri(" numLinea") = li
            dri(" tipoProducto") = ObtenerTipoProducto(dr("idProducto"))
            dri(" codProducto") = dr("idProducto")
            dri(" descripcion") = "SERVICIOS"
            dri(" cantidad") = dr("cantidad")
            dri(" unidadMedida") = "59"
            dri(" precio") = dr("precio")
            ' Example: precio 10 and cantidad 2 give 20.
            dri(" importeNeto") = dr("precio") * dr("cantidad")

            dri(" codImpuesto") = "01"
            dri(" tipoImpositivo") = "22"
            dri(" recargoEquivalencia") = 2

            dri(" importeBruto") = FormatNumber(dr("importeVenta"), 2)

            ' With tax included the cuota is 20. Otherwise, with importeVenta 4.2, it is 20 + 4.2
            ' = 24.2.
            dri(" cuota") = IIf(ImpuestoIncluido, dr("precio") * dr("cantidad"), (dr("precio") * dr("cantidad")) + dr("importeVenta"))

            ' Amounts of zero or less go to the negative buckets, so importe 0 counts as negative.
            If dr("sujeta") = "S" Then
                If dr("importe") > 0 Then
                    importeSujetoPositivo += dr("baseImponible")
                Else
                    importeSujetoNegativo += dr("baseImponible")
                End If
            Else
                If dr("importe") > 0 Then
                    importeNoSujetoPositivo += dr("baseImponible")
                Else
                    importeNoSujetoNegativo += dr("baseImponible")
                End If
            End If

            ' descuento 12 maps to "2", 14 maps to "3", and any other value maps to "0".
            Select Case dr("descuento")
                Case 12
                    dri(" modelo145") = "2"
                Case 14
                    dri(" modelo145") = "3"
                Case Else
                    dri(" modelo145") = "0"
            End Select

            cuotaIva += dr("importeIva")
            cuotaTotal += dr("importeVenta")

            dt.Rows.Add(dri)
            li += 1
        End While
        dr.Close()

        ' Importe is the sum of baseImponible across all four buckets. Example: baseImponible 100,
        ' importeIva 21 and importeVenta 121 give Importe 100, base_imponible 79 and importeTotal
        ' 200.
        importePositivo = importeSujetoPositivo + importeNoSujetoPositivo
        importeNegativo = importeNoSujetoNegativo + importeSujetoNegativo
        Importe = importePositivo + importeNegativo
        base_imponible = Importe - cuotaIva
        importeTotal = base_imponible + cuotaTotal
        Return ds

    End Function

    ''' <summary>
    ''' Joins the line table to the header on line idventa = header numVenta, skipping idventa 0 and
    ''' cancelled headers. It returns one tax row per line.
    ''' </summary>
    Private Function Desglose_impuestos() As DataSet
        'Factura consultar desdeo BD
        Dim dbLineas As String = "facilindi"
        Dim db As String = "facturas"
        Dim di As String = "idventa"

        If esBoleta Then
            dbLineas = "albalindi"
            db = "albaranes"
        End If

        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("Impuestos")
        dt.Columns.Add(" TipoImpositivo")
        dt.Columns.Add(" Base")
        dt.Columns.Add(" Cuota")
        Dim li As Integer = 1

        Dim consulta As String = "select * from " & dbLineas & " where num_factura=" & numeroFactura

        consulta = "select " & dbLineas & ".porcentajeIva, " & dbLineas & ".importe, iva, tipoIva from " & dbLineas & " inner join " & db & " on " & dbLineas & "." & di & "=" & db & ".numVenta where " & dbLineas & "." & di & "<>0 and num_factura=" & numeroFactura & " and anulada=0"

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        While dr.Read()
            Dim dri As DataRow = dt.NewRow
            Dim Iva As Double = dr("Iva")
            Dim Base As Double
            ' tipoIva 0 treats the amount as base. Example: importe 121 with iva 21 gives base 121
            ' when tipoIva is 0 and base 100 otherwise; cuota is 21 in both cases.
            If dr("tipoIva") = 0 Then
                Base = dr("Importe")
            Else
                Base = dr("Importe") - Iva
            End If
            dri(" TipoImpositivo") = dr("porcentajeIva")
            ' FormatNumber produces a string with two decimals in the current culture, so the
            ' column holds text rather than numbers.
            dri(" Base") = FormatNumber(Base, 2)
            dri(" Cuota") = FormatNumber(Iva, 2)
            dt.Rows.Add(dri)
            li += 1
        End While
        dr.Close()
        Return ds

    End Function

    ''' <summary>
    ''' Defaults to "S5" when there is no article or the column is null. Longer values are cut to
    ''' two characters, so "S1 Servicio" becomes "S1".
    ''' </summary>
    Public Function ObtenerTipoProducto(ByVal cod As Long) As String
        Dim resultado As String = "S5"
        Dim consulta As String = "select * from articulos where num_cliente=" & cod
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read() Then
            resultado = IIf(IsDBNull(dr("TbaiClaveTipoProductoPredeterminada")), "S5", dr("TbaiClaveTipoProductoPredeterminada"))
        End If
        dr.Close()
        If resultado.Length > 2 Then
            resultado = resultado.Substring(0, 2)
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Same lookup pattern as ObtenerTipoProducto, defaulting to "01" and truncating codImp to two
    ''' characters.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(ByVal cod As Long) As String
        Dim resultado As String = "01"
        Dim consulta As String = "select * from articulos where num_cliente=" & cod
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read() Then
            resultado = IIf(IsDBNull(dr("codImp")), "01", dr("codImp"))
        End If
        dr.Close()
        If resultado.Length > 2 Then
            resultado = resultado.Substring(0, 2)
        End If
        Return resultado
    End Function

End Class
