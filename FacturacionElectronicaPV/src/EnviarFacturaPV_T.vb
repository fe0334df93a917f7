' Builds, signs, records and optionally submits an electronic invoice or ticket for one sale
' number stored in the database. A constructor sets the shared connection, loads the header and
' the chaining data of the previous document, and Enviar then picks the invoice or ticket path.
' Both paths gather issuer, customer, line and discount data, feed them with the accumulated
' totals into a document builder, and hand the XML to Procesa. Procesa writes the unsigned file,
' has it signed, derives the transaction code and QR text, updates FACTURAELECTRONICA, prints if
' asked and posts the signed XML unless the licence code blocks it. Totals and issuer settings
' live in fields filled as side effects, so the query methods must run before the builder is
' created.
Imports ComprobacionQR

Public Class EnviarFacturaPV_T

    Dim numeroFactura As String
    ''' <summary>
    ''' Overwritten with numeroFactura by CrearFactura and CrearTicket before Procesa, where it
    ''' becomes the base of every XML file name.
    ''' </summary>
    Dim numeroDocumento As String = "00100001"     ' EnviocodigoQR
    Dim prefNumeroFactura As String
    ''' <summary>
    ''' Passed unchanged to both document builders.
    ''' </summary>
    Dim CodigoUnicoDocumento As String = "964HS108SC9SFSADS"
    Dim codigoClientID As String = "<CLIENT_ID>"
    ''' <summary>
    ''' EmisorDatos replaces this with the UC column of the company configuration whenever a
    ''' configuration row exists, so getToken sends that value once issuer data has been read.
    ''' </summary>
    Dim codigoClientSecret As String = "<CLIENT_SECRET>"
    ''' <summary>
    ''' Certificate file name, relative to the startup folder, and its password; both stay Nothing
    ''' until EmisorDatos reads them, and Procesa uses them for signing and for the submission.
    ''' </summary>
    Dim archivoCertificado As String
    Dim passCert As String

    ''' <summary>
    ''' Running totals added to line by line in DatosPVPreventa_xml and combined at its end; they
    ''' are never reset, so one instance builds one document.
    ''' </summary>
    Dim totalServGravados As Decimal
    Dim totalServExentos As Decimal
    Dim totalMercanciasGravadas As Decimal
    Dim totalMercanciasExentas As Decimal
    Dim totalGravados As Decimal
    Dim totalExentos As Decimal
    Dim totalVenta As Decimal
    Dim totalDescuentos As Decimal
    Dim totalVentaneta As Decimal
    Dim totalImpuestos As Decimal
    Dim totalComprobante As Decimal

    ''' <summary>
    ''' Read from the header by DatosFactura; it decides whether line prices are treated as
    ''' tax-inclusive when the detail rows and totals are built.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    ''' <summary>
    ''' Captured once at construction, so the identifier date, the transaction code date and the
    ''' stored send date and time all come from the same instant.
    ''' </summary>
    Dim _fechaEmision As DateTime = Date.Now
    Dim Identificador As String = ""
    Dim tipoDocumento As String = "01"
    Dim sucursal As String = "01"
    Dim terminal As String = ""
    Dim EmisorNumeroIdentificacion As String = ""
    Dim EmisorTipoIdentificacion As String = ""
    Dim codigoTransaction As String = ""
    Dim EmisorNombreComercial As String
    Dim codcliente As Integer
    Dim ReceptorNumIdentificacion As String = "00000000"
    Dim ReceptorTipoIdentificacion As String
    ''' <summary>
    ''' Working folder for the unsigned, signed and response XML files written by Procesa.
    ''' </summary>
    Dim rutaFirmaTBai As String = Application.StartupPath & "\FirmaTBai"
    Dim boleta As Boolean = False
    Dim impresora As String
    Dim numCaracteres As Integer
    Dim nombreTicket As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim decimales As Integer = 2 ' Decimales a visualizar en el ticket
    Dim idterminal As String ' ID del TerminalMovil
    Dim imprimir_factura As Boolean = False
    Dim nroCopias As Integer = 1
    ''' <summary>
    ''' Set by ReceptorPVDatos: True for a found customer unless the national code is an empty
    ''' string.
    ''' </summary>
    Dim esqrPrueba As Boolean = False
    ''' <summary>
    ''' -1 means no previous document is chained; DatosFactura only looks up the prior invoice when
    ''' this is greater than zero, and Procesa stores the value back into NumFacRectificada.
    ''' </summary>
    Dim ultimoNumFac As Long = -1
    ''' <summary>
    ''' Date, time and TicketBai code of the previous invoice, left empty when there is none, passed
    ''' to the builders for chaining.
    ''' </summary>
    Dim horaUltimaFactura As String = ""
    Dim firmaUltimaFactura As String = ""
    Dim fechaUltimaFactura As String = ""
    Dim bd_factura As String = "FACTURAELECTRONICA"
    ''' <summary>
    ''' Filled from the Provincia column by EmisorDatos and appended to the invoice identifier when
    ''' non-empty.
    ''' </summary>
    Dim case_key As String
    Dim versionApp As String = ""
    Dim versionJava As String = ""

    ''' <summary>
    ''' Set True by Procesa when the submission reports a server error, so the caller can check it
    ''' after Enviar returns.
    ''' </summary>
    Public ErrorServidor As Boolean = False

    Dim entorno_pruebas As Boolean = False
    ''' <summary>
    ''' Licence code read from the IdentificacionExtranjero column; the value SERVICIO TECNICO
    ''' switches on fixed test values in test mode and suppresses the submission.
    ''' </summary>
    Dim lcodigoLicenciaTBai As String = ""
    ''' <summary>
    ''' Defaults kept when EmisorDatos finds no configuration row; otherwise recomputed there.
    ''' </summary>
    Dim codigoRegimen As String = "01"
    Dim codigoUnidad As String = "TNA"

    ''' <summary>
    ''' Constructor de la clase
    ''' </summary>
    ''' <param name="_bd">Conexion a la Base de datos SQL</param>
    ''' <param name="numero">Numero de la factura</param>
    ''' <param name="_esboleta">Indica si es una Factura o Boleta</param>
    Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean)
        'Inicializamos bd
        Principal.bd = _bd
        ' The connection lives in shared fields of Principal, so it must be set before
        ' obtenerNombreBD, the test server check and DatosFactura, which all query through it.
        Principal.con = Principal.bd._conexion

        Me.numeroFactura = numero
        boleta = _esboleta
        tipo_programa = obtenerNombreBD()
        entorno_pruebas = FuncionesComunes.ServidorPruebas(bd)

        If Not System.IO.File.Exists(Application.StartupPath & "\Firma") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Firma")
        End If

        If Not System.IO.File.Exists(rutaFirmaTBai) Then
            My.Computer.FileSystem.CreateDirectory(rutaFirmaTBai)
        End If

        ' Loads the header and the previous document's chaining data; the instance is ready for
        ' Enviar only after this.
        DatosFactura()

    End Sub

    ''' <summary>
    ''' Constructor de la clase para crear el ticketBai
    ''' </summary>
    ''' <param name="_bd"></param>
    ''' <param name="_impresora"></param>
    ''' <param name="_numCaracteres"></param>
    ''' <param name="numVenta"></param>
    ''' <param name="_entrega"></param>
    ''' <param name="_cambio"></param>
    ''' <param name="_secuenciaCorte"></param>
    ''' <param name="_puerto"></param>
    ''' <param name="_numDecimales"></param>
    ''' <param name="_iderminal"></param>
    ''' <param name="boleta"></param>
    ''' <param name="_nroCopias"></param>
    ''' <param name="_imprimir"></param>
    Sub New(_bd As ConexionNet,
            _impresora As String, ByVal _numCaracteres As Integer, ByVal numVenta As Long, ByVal _entrega As String, ByVal _cambio As String,
            ByVal _secuenciaCorte As String, ByVal _puerto As String, ByVal _numDecimales As Integer, ByVal _iderminal As String,
            Optional ByVal boleta As Boolean = False, Optional ByVal _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)

        'Inicializamos bd
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        ' The sale number is kept as text; NumeroFacturaConsulta turns it back into a numeric
        ' literal for queries.
        Me.numeroFactura = CStr(numVenta)
        ' Me is needed because the optional boleta parameter hides the field of the same name.
        Me.boleta = boleta
        impresora = _impresora
        numCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        decimales = _numDecimales
        idterminal = _iderminal
        nroCopias = _nroCopias
        ' When True, Procesa prints nroCopias tickets after the database updates.
        imprimir_factura = _imprimir

        tipo_programa = obtenerNombreBD()
        entorno_pruebas = FuncionesComunes.ServidorPruebas(bd)

        If Not System.IO.File.Exists(Application.StartupPath & "\Firma") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Firma")
        End If

        If Not System.IO.File.Exists(rutaFirmaTBai) Then
            My.Computer.FileSystem.CreateDirectory(rutaFirmaTBai)
        End If

        DatosFactura()
    End Sub

    ''' <summary>
    ''' Funcion para obtener el nombre de la base de datos
    ''' </summary>
    ''' <returns></returns>
    Function obtenerNombreBD() As String
        Dim valor As String = ""

        ' Takes the last path segment of the data source and keeps the part before the first dot,
        ' e.g. a data source ending in \tienda.mdf gives tienda and srv.local gives srv.
        valor = Split(IO.Path.GetFileName(con.DataSource), ".", -1)(0)

        ' Connection strings containing gran or pruebasof, in any letter case, use the catalog
        ' name instead; the result is upper-cased, so tienda becomes TIENDA.
        If LCase(con.ConnectionString).Contains("gran") Or LCase(con.ConnectionString).Contains("pruebasof") Then
            valor = con.Database
        End If

        Return UCase(valor)
    End Function

    ''' <summary>
    ''' Obtenemos la informacion de la factura para poder generar el XML
    ''' </summary>
    Sub DatosFactura()
        Dim bd_origen = "FACTURA"

        ' Tickets read their header from the preventa table, invoices from FACTURA.
        If boleta Then
            bd_origen = "FACTURAPREVENTA"
        End If
        Dim porcentajeIva As Double = 0.0
        Dim consulta As String = "select * from " & bd_origen & " where NumeroFactura=" & NumeroFacturaConsulta()
        Dim dt_consulta As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        ' Only the first matching row is read; with no row the fields keep their defaults and
        ' codcliente stays 0.
        If dt_consulta.Read Then
            codcliente = IIf(IsDBNull(dt_consulta("CodCliente")), 0, dt_consulta("CodCliente"))
            ImpuestoIncluido = IIf(dt_consulta("ImpuestoIncluido") = 0, False, True)
            porcentajeIva = IIf(IsDBNull(dt_consulta("IvaPorDefecto")), 0, dt_consulta("IvaPorDefecto"))
            ' versionApp is filled from the UltimoNumeroFactura column and later passed to
            ' ObtenerVersion.
            versionApp = IIf(IsDBNull(dt_consulta("UltimoNumeroFactura")), "", dt_consulta("UltimoNumeroFactura"))

            If Not IsDBNull(dt_consulta("Decimales")) Then
                ' Maps the Decimales value to the document type: 1 gives 01, 2 gives 02, anything
                ' else 03; a null keeps the default 01.
                Select Case dt_consulta("Decimales")
                    Case 1
                        tipoDocumento = "01"
                    Case 2
                        tipoDocumento = "02"
                    Case Else
                        tipoDocumento = "03"
                End Select
            End If
        End If

        dt_consulta.Close()

        ' Runs after the header read and filters by the same number and by boleta.
        ultimoNumFac = obtenerUltimaFactura()

        ' Datos de la factura anterior para el encadenamiento
        If ultimoNumFac > 0 Then
            ' The previous document is looked up in FACTURA for tickets too; null columns become
            ' empty strings.
            consulta = "Select FechaEmision, HoraEmision, TicketBai from FACTURA where NumeroFactura=" & ultimoNumFac

            dt_consulta = bd.ConsultaBD_DataTableReader(consulta)
            If dt_consulta.Read Then
                fechaUltimaFactura = IIf(IsDBNull(dt_consulta("FechaEmision")), "", dt_consulta("FechaEmision"))
                horaUltimaFactura = IIf(IsDBNull(dt_consulta("HoraEmision")), "", dt_consulta("HoraEmision"))
                firmaUltimaFactura = IIf(IsDBNull(dt_consulta("TicketBai")), "", dt_consulta("TicketBai"))
            End If
            dt_consulta.Close()
        End If

    End Sub

    ''' <summary>
    ''' Obtiene el siguiente numero de factura
    ''' </summary>
    ''' <returns></returns>
    Function ObtenerNumFacConsecutivo() As Long
        Dim num_fact As Long = 1
        Dim table As String = "NUMFACTCONSEC"

        ' The query adds one and the method later subtracts one, so a stored counter of 57 comes
        ' back as 57; updlock asks SQL Server to hold an update lock on the counter row for the
        ' current transaction.
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("Select UltimoNumFactura+1 as ultima_factura from " & table & " with (updlock)")

        ' With no counter row num_fact stays 1 and the result is 0.
        If dt.Read Then
            num_fact = dt("ultima_factura")
        Else

        End If
        dt.Close()

        '###############################################################
        ' De esta manera tanto para el ticket como para la factura numeramos correctamente
        num_fact = num_fact - 1
        '###############################################################

        Return num_fact
    End Function

    Function obtenerUltimaFactura() As Long
        Dim num_factura As Long = -1

        ' Looks up the chained number saved by an earlier Procesa run for this number;
        ' TipoDocumento is 1 for invoices and 2 for tickets, matching the conditions used in
        ' Procesa.
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("Select NumFacRectificada as ultima_factura from FACTURAELECTRONICA WHERE Numero =" & NumeroFacturaConsulta() & " AND TipoDocumento=" & IIf(boleta = False, 1, 2))
        If dt.Read Then
            ' A missing row and a null column both give -1.
            num_factura = IIf(IsDBNull(dt("ultima_factura")), -1, dt("ultima_factura"))
        End If
        dt.Close()

        Return num_factura
    End Function

    ''' <summary>
    ''' Devuelve el numero de factura como literal numerico para las consultas.
    ''' </summary>
    ''' <returns></returns>
    Private Function NumeroFacturaConsulta() As String
        ' NumberStyles.Integer accepts surrounding spaces and a leading sign, so " 0042 " becomes
        ' 42; text that is not an integer or exceeds the Long range throws, so no query is built
        ' from it.
        Return Long.Parse(numeroFactura, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function


    ''' <summary>
    ''' Funcion para enviar la factura
    ''' </summary>
    Sub Enviar()
        ' The boleta flag set at construction picks the path; both end in Procesa.
        If boleta = False Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' Funcion para generar la factura.
    ''' </summary>
    Sub CrearFactura()
        ' These four calls must come first: EmisorDatos sets case_key, the licence code, the
        ' certificate and the transaction code, and DatosPVPreventa_xml fills the totals that the
        ' builder receives.
        Dim emisor As EmisorPV = EmisorDatos()
        Dim receptor As ReceptorPV = ReceptorPVDatos()
        Dim dts As DataSet = DatosPVPreventa_xml()
        Dim dt_impuestos As DataSet = DatosTiposImpuestos()

        ' Gives TB, the eight digit emission date and F, with an underscore and case_key appended
        ' when present, e.g. case_key XYZ ends the identifier in F_XYZ.
        Identificador = "TB" & _fechaEmision.ToString("yyyyMMdd") & "F"
        If case_key.Length > 0 Then
            Identificador = Identificador & "_" & case_key
        End If
        ' The XML file names in Procesa are derived from this.
        numeroDocumento = numeroFactura

        Dim pro As String = ""
        Dim lic As String = ""
        Dim ver As String = ""

        ' The lic, pro and ver locals start empty and are handed to ObtenerLicenciaPrograma
        ' together with the program name and the test flag.
        Call FuncionesComunes.ObtenerLicenciaPrograma(tipo_programa, lic, pro, ver, entorno_pruebas, lcodigoLicenciaTBai)
        versionJava = FuncionesComunes.ObtenerVersion(bd, versionApp)

        ' Only the SERVICIO TECNICO licence in the test environment replaces product, version and
        ' licence with fixed test values and forces versionJava to 1.1.0.
        If lcodigoLicenciaTBai.Length > 0 Then
            If lcodigoLicenciaTBai = "SERVICIO TECNICO" Then
                If entorno_pruebas Then
                    pro = "<PRODUCTO_PRUEBAS>"
                    ver = "<VERSION_PRUEBAS>"
                    lic = "<LICENCIA_PRUEBAS>"
                    versionJava = "1.1.0"
                End If
            End If
        End If

        Dim FacElectronica As FacturaElectronicaPV = New FacturaElectronicaPV(numeroDocumento, CodigoUnicoDocumento, emisor, receptor, sucursal, terminal, tipoDocumento, dts, dt_impuestos, Identificador, totalServGravados, totalServExentos, totalMercanciasGravadas, totalMercanciasExentas, totalGravados, totalExentos, totalVenta, totalDescuentos, totalVentaneta, totalImpuestos, totalComprobante, pro, lic, esqrPrueba, ultimoNumFac, fechaUltimaFactura, horaUltimaFactura, firmaUltimaFactura, versionJava, _fechaEmision, ver, codigoRegimen, codigoUnidad)
        ' Unlike CrearTicket, exceptions from here or from Procesa propagate to the caller.
        Dim xmlSalida As Xml.XmlDocument = FacElectronica.CreaXMLFacturaElectronica()
        Procesa(xmlSalida)

    End Sub

    ''' <summary>
    ''' Funcion para Crear el Ticket
    ''' </summary>
    Sub CrearTicket()

        Try
            Dim emisor As EmisorPV = EmisorDatos()
            Dim receptor As ReceptorPV = ReceptorPVDatos()
            Dim dts As DataSet = DatosPVPreventa_xml()
            Dim dt_impuestos As DataSet = DatosTiposImpuestos()

            ' Tickets use suffix S and never append case_key.
            Identificador = "TB" & _fechaEmision.ToString("yyyyMMdd") & "S"

            numeroDocumento = numeroFactura

            Dim pro As String = ""
            Dim lic As String = ""
            Dim ver As String = ""

            Call FuncionesComunes.ObtenerLicenciaPrograma(tipo_programa, lic, pro, ver, entorno_pruebas, lcodigoLicenciaTBai)
            versionJava = FuncionesComunes.ObtenerVersion(bd, versionApp)

            If lcodigoLicenciaTBai.Length > 0 Then
                If lcodigoLicenciaTBai = "SERVICIO TECNICO" Then
                    If entorno_pruebas Then
                        pro = "<PRODUCTO_PRUEBAS>"
                        ver = "<VERSION_PRUEBAS>"
                        lic = "<LICENCIA_PRUEBAS>"
                        versionJava = "1.1.0"
                    End If
                End If
            End If
            Dim FacElectronica As TiqueteElectronicoPV = New TiqueteElectronicoPV(numeroDocumento, CodigoUnicoDocumento, emisor, receptor, sucursal, terminal, tipoDocumento, dts, dt_impuestos, Identificador, totalServGravados, totalServExentos, totalMercanciasGravadas, totalMercanciasExentas, totalGravados, totalExentos, totalVenta, totalDescuentos, totalVentaneta, totalImpuestos, totalComprobante, pro, lic, esqrPrueba, ultimoNumFac, fechaUltimaFactura, horaUltimaFactura, firmaUltimaFactura, versionJava, _fechaEmision, ver, codigoRegimen, codigoUnidad)

            Dim xmlSalida As Xml.XmlDocument = FacElectronica.CreaXMLFacturaElectronica()
            Procesa(xmlSalida)
        Catch ex As Exception
            ' Any failure, including one inside Procesa, is only shown in a message box and Enviar
            ' returns normally, so ErrorServidor can stay False.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Imprimir ticketBai
    ''' </summary>
    Sub ImprimirTBai()
        ' A fresh printer object is made for each copy; with nroCopias of zero or less the loop
        ' body never runs.
        For idx = 1 To nroCopias
            Dim imprimir As Imprimir_T = New Imprimir_T(bd, idterminal, decimales)
            imprimir.ImprimirTicketBai(impresora, numCaracteres, numeroFactura, entrega, cambio, secuenciaCorte, puerto, False, False, boleta)
        Next
    End Sub

    ''' <summary>
    ''' Runs after a builder produced the XML; the order is sign, derive codes, update the row,
    ''' print, then submit.
    ''' </summary>
    Sub Procesa(ByVal xmlFactura As Xml.XmlDocument)
        Dim rutaXMLsinFirmar As String = rutaFirmaTBai & "\"
        ' Tickets get _T added, so invoice and ticket files with the same number do not collide,
        ' e.g. 42_SinFirma.xml versus 42_T_SinFirma.xml.
        Dim nombreXML As String = numeroDocumento

        If boleta Then
            nombreXML = nombreXML & "_T"
        End If

        ' Grabamos XML sin firmar.
        Dim ObjXML As Xml.XmlDocument = xmlFactura

        ObjXML.Save(rutaXMLsinFirmar & nombreXML & "_SinFirma.xml")

        Dim writer As New Xml.XmlTextWriter(rutaXMLsinFirmar & nombreXML & "_SinFirma.xml", New System.Text.UTF8Encoding(False))
        ObjXML.WriteTo(writer)
        writer.Close()

        ObjXML = Nothing

        ' archivoCertificado comes from EmisorDatos, so CrearFactura or CrearTicket must have run
        ' first.
        Dim rutaCertificado As String = System.Windows.Forms.Application.StartupPath & "\" & archivoCertificado

        Dim FirmaP12 As FirmaPV = New FirmaPV
        ' The signer receives the base path without suffix; the next step expects it to have
        ' written the _Firmado.xml file beside it.
        FirmaP12.FirmaXML_Xades(rutaXMLsinFirmar & nombreXML, rutaCertificado, False, passCert, lcodigoLicenciaTBai)

        'Cargamos el xml firmado
        Dim xmlFir As New Xml.XmlDocument
        ' Load throws if the signed file is absent.
        xmlFir.Load(rutaXMLsinFirmar & nombreXML & "_Firmado.xml")

        ' GetElementsByTagName matches names case-sensitively; if no element matches, the indexer
        ' returns Nothing and InnerText throws.
        Dim signaturevalue As String = xmlFir.GetElementsByTagName("signaturevalue")(0).InnerText
        ' Joins saft_, the Central code, the emission date, the first 13 signature characters and
        ' a trailing underscore, e.g. Central B1 and a signature starting ABCDEFGHIJKLMNOP give
        ' saft_B1_, the date digits, _ABCDEFGHIJKLM_; a signature shorter than 13 characters
        ' throws.
        Dim xmlTransacion As String = "saft_" & codigoTransaction & "_" & _fechaEmision.ToString("yyyyMMdd") & "_" & signaturevalue.Substring(0, 13) & "_"

        'Cargamos el código WebQr vinculado a esta transacción.
        Dim qrHacienda As String = FuncionesComunes.ObtenerWebQr(xmlTransacion, Identificador, numeroFactura, totalVenta, lcodigoLicenciaTBai, entorno_pruebas)

        Dim enviarAhacienda As Boolean = True

        ' TICKETTTTT leaves sending on, SERVICIO TECNICO turns it off, and every other value keeps
        ' it on; the row is still updated and printing still happens either way.
        If lcodigoLicenciaTBai.Length > 0 Then
            Select Case lcodigoLicenciaTBai
                Case "TICKETTTTT"
                Case "SERVICIO TECNICO"
                    enviarAhacienda = False
            End Select
        End If

        ' The checksum is appended only after the QR text was requested, so the QR call receives
        ' the code without it while the TicketBai column stores it with the CRC8 value computed
        ' over the code including its trailing underscore.
        Dim checksum As String = CRC8.calculate(xmlTransacion)
        xmlTransacion = xmlTransacion & checksum

        ' Stores the QR text in the ID column; single quotes are doubled so the text stays inside
        ' the SQL literal.
        bd.GrabacionBD("UPDATE FACTURAELECTRONICA SET ID='" & qrHacienda.Replace("'", "''") & "' WHERE Numero=" & NumeroFacturaConsulta() & " AND TipoDocumento=" & IIf(boleta = False, 1, 2))

        ' The columns are assembled as a SET fragment, with quotes doubled in the free text
        ' values.
        Dim xmlConsult As String = "TicketBai='" & xmlTransacion.Replace("'", "''") & "', "
        xmlConsult = xmlConsult & "Identificador='" & Identificador.Replace("'", "''") & "', "
        ' Date as dd-MM-yyyy and time as HH:mm:ss, both from the emission instant.
        xmlConsult = xmlConsult & "FechaEnvio='" & _fechaEmision.ToString("dd-MM-yyyy") & "', "
        ' Keeps the first 100 characters of the signature value; a shorter signature throws here,
        ' after the ID update above has already been sent.
        xmlConsult = xmlConsult & "Firma='" & signaturevalue.Substring(0, 100) & "', "
        xmlConsult = xmlConsult & "HoraEnvio='" & _fechaEmision.ToString("HH:mm:ss") & "', "
        xmlConsult = xmlConsult & "NumFacRectificada='" & ultimoNumFac & "', "

        ' Same number and type filter as obtenerUltimaFactura, so the row read there is the one
        ' updated here.
        Dim xmlCondicion As String = "Numero=" & NumeroFacturaConsulta() & " AND TipoDocumento=" & IIf(boleta = False, 1, 2)

        bd.Update_BD_Local("FACTURAELECTRONICA", xmlConsult, "", False, xmlCondicion, False, "", "", "", -1)

        ' - La variable xmlTransacion contiene el identificador que se graba en la base de datos como TicketBai
        ' - La columna ID de la tabla FACTURAELECTRONICA corresponde al código Qr que permite la consulta del Ticket en la Web.

        If imprimir_factura Then ImprimirTBai()

        ' Printing has already happened at this point, so tickets come out even when the server
        ' later fails.
        If enviarAhacienda Then
            Dim ObjRecepcion As New RecepcionPV

            ' The signed XML text is handed over and the document reference released.
            ObjRecepcion.comprobanteXml = xmlFir.OuterXml
            xmlFir = Nothing

            Dim localizacion As String = ""

            Dim objTcom As New ComunicacionPV
            ' Uses the same certificate and password as the signing step.
            objTcom.EnvioDatosWR(rutaCertificado, passCert, ObjRecepcion, entorno_pruebas, lcodigoLicenciaTBai)

            ' On a server error ErrorServidor is raised and the method returns before the Enviado
            ' update, so the row stays unmarked.
            If objTcom.errorServ = True Then

                bd.GrabacionBD("COMMIT TRAN")

                bd.GrabacionBD("")

                ErrorServidor = True
                Exit Sub
            End If

            Dim enviadoJson As String = ""
            enviadoJson = objTcom.jsonEnvio

            Dim recibidoJson As String = ""
            recibidoJson = objTcom.jsonRespuesta

            ' A missing response document skips the status updates.
            If Not IsNothing(objTcom.xmlRespuesta) Then

                ' The response is kept as _Respuesta.xml next to the other files.
                objTcom.xmlRespuesta.Save(rutaXMLsinFirmar & nombreXML & "_Respuesta.xml")
                Dim section_alert As String = objTcom.xmlRespuesta.GetElementsByTagName("section_alert")(0).InnerText
                ' c_status becomes the observation text; as with the signature, a missing element
                ' makes InnerText throw.
                Dim c_status As String = objTcom.xmlRespuesta.GetElementsByTagName("c_status")(0).InnerText
                Dim signaturevalue_ As String = c_status

                Dim consultaXml_ As String = ""

                ' Marks the row as sent, repeats the chained number and stores the status.
                consultaXml_ = "Enviado=1, "
                consultaXml_ = consultaXml_ & "NumFacRectificada='" & ultimoNumFac & "', "
                consultaXml_ = consultaXml_ & "OBSERVACIONES='" & signaturevalue_.Replace("'", "''") & "', "

                Dim consultaCondicion_ As String = "Numero=" & NumeroFacturaConsulta() & " AND TipoDocumento=" & IIf(boleta = False, 1, 2)

                bd.Update_BD_Local("FACTURAELECTRONICA", consultaXml_, "", False, consultaCondicion_, False, "", "", "", -1)

                bd.GrabacionBD("COMMIT TRAN")

                ' Contains is case-sensitive, so only statuses containing Informado exactly skip
                ' the acknowledgement copy and the unique_id.
                If Not c_status.Contains("Informado") Then
                    Dim UUID As String = objTcom.xmlRespuesta.GetElementsByTagName("unique_id")(0).InnerText

                    ' The TicketBai_acuse folder is created on first use.
                    If Not IO.Directory.Exists(Application.StartupPath & "\TicketBai_acuse") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\TicketBai_acuse")
                    End If
                    ' A copy already there from an earlier reply is replaced.
                    My.Computer.FileSystem.CopyFile(rutaXMLsinFirmar & nombreXML & "_Respuesta.xml", Application.StartupPath & "\TicketBai_acuse\" & nombreXML & "_Respuesta.xml", True)

                    ' Rewrites the observation as status, a space and the unique_id, e.g. status
                    ' ERR and id 77 give ERR 77.
                    consultaXml_ = "OBSERVACIONES='" & signaturevalue_.Replace("'", "''") & " " & UUID.Replace("'", "''") & "', "

                    bd.Update_BD_Local("FACTURAELECTRONICA", consultaXml_, "", False, consultaCondicion_, False, "", "", "", -1)

                End If

            Else
                bd.GrabacionBD("COMMIT TRAN")

                bd.GrabacionBD("")

            End If
        End If

    End Sub

    ''' <summary>
    ''' Funcion para obtener el token para hacienda.
    ''' </summary>
    ''' <returns></returns>
    Function getToken() As String
        Try
            ' Uses the client secret field, which EmisorDatos may already have replaced with the
            ' UC column.
            Dim accessToken As New TokenHaciendaPV
            accessToken.GetTokenHacienda(codigoClientID, codigoClientSecret)
            Return accessToken.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Throw without an argument rethrows the same exception after the message box, keeping
            ' its stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Obtiene los datos del emisor en base a la información encontrada en la Base de Datos.
    ''' </summary>
    ''' <returns></returns>
    Private Function EmisorDatos() As EmisorPV
        Dim emi As EmisorPV = Nothing

        ' Only the first configuration row is used; without a row the method returns Nothing and
        ' every field below keeps its earlier value.
        Dim sconsulta As String = "Select * from CONFIGURACIONEMPRESA"

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sconsulta)
        If dt.Read Then
            ' Null columns become empty strings before the issuer object is built.
            emi = New EmisorPV(IIf(IsDBNull(dt("Nombre")), "", dt("Nombre")), IIf(IsDBNull(dt("NombreComercial")), "", dt("NombreComercial")), IIf(IsDBNull(dt("Central")), "", dt("Central")), IIf(IsDBNull(dt("TipoIdentificacion")), "", dt("TipoIdentificacion")), IIf(IsDBNull(dt("NumeroIdentificacion")), "", dt("NumeroIdentificacion")), IIf(IsDBNull(dt("IdentificacionExtranjero")), "", dt("IdentificacionExtranjero")), IIf(IsDBNull(dt("Provincia")), "", dt("Provincia")), IIf(IsDBNull(dt("Canton")), "", dt("Canton")), IIf(IsDBNull(dt("Distrito")), "", dt("Distrito")), IIf(IsDBNull(dt("Barrio")), "", dt("Barrio")))

            EmisorTipoIdentificacion = IIf(IsDBNull(dt("TipoIdentificacion")), "", dt("TipoIdentificacion"))
            ' Several columns feed more than one setting: Central becomes the transaction code,
            ' Provincia the case key, IdentificacionExtranjero the licence code, and UC both the
            ' client secret and the unit code.
            codigoTransaction = IIf(IsDBNull(dt("Central")), "", dt("Central"))
            EmisorNombreComercial = IIf(IsDBNull(dt("NombreComercial")), "", dt("NombreComercial"))
            codigoClientSecret = IIf(IsDBNull(dt("UC")), "", dt("UC"))
            archivoCertificado = IIf(IsDBNull(dt("Certificado")), "", dt("Certificado"))
            passCert = IIf(IsDBNull(dt("PassCertificado")), "", dt("PassCertificado"))
            case_key = IIf(IsDBNull(dt("Provincia")), "", dt("Provincia"))
            lcodigoLicenciaTBai = IIf(IsDBNull(dt("IdentificacionExtranjero")), "", dt("IdentificacionExtranjero"))
            ' A null regime column keeps 01.
            codigoRegimen = IIf(IsDBNull(dt("CodigoPaisTel")), "01", dt("CodigoPaisTel"))
            codigoUnidad = IIf(IsDBNull(dt("UC")), "TNA", dt("UC"))

            ' The unit code becomes S only when UC equals 1 and N otherwise, a null UC included
            ' since its TNA default is not 1.
            If codigoUnidad = "1" Then
                codigoUnidad = "S"
            Else
                codigoUnidad = "N"
            End If

            ' Regimes 02 and 03 force S, e.g. a null UC with regime 03 goes TNA, then N, then S.
            If codigoRegimen = "02" Or codigoRegimen = "03" Then
                codigoUnidad = "S"
            End If
        End If
        dt.Close()

        Return emi
    End Function

    ''' <summary>
    ''' Obtiene los datos del cliente para el cual se está elaborando la factura electrónica.
    ''' </summary>
    ''' <returns></returns>
    Private Function ReceptorPVDatos() As ReceptorPV
        Dim receptorDatos As ReceptorPV = Nothing

        ' codcliente comes from the header read in DatosFactura.
        Dim sconsulta As String = "Select * from CLIENTE where codcliente=" & codcliente
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sconsulta)
        If dt.Read Then

            ' A null national code gives 00000000 and keeps esqrPrueba True; only an empty string
            ' resets it to False.
            ReceptorNumIdentificacion = IIf(IsDBNull(dt("CodigoNacional")), "00000000", dt("CodigoNacional"))
            ReceptorTipoIdentificacion = "01"
            esqrPrueba = True

            If ReceptorNumIdentificacion.Length < 1 Then
                ReceptorNumIdentificacion = "00000000"
                esqrPrueba = False
            End If

            Dim emailCliente As String = IIf(IsDBNull(dt("email")), "", dt("email"))

            ' A null flag counts as False.
            Dim noFacElect As Boolean = IIf(IsDBNull(dt("no_factura_electronica")), False, dt("no_factura_electronica"))

            ' Name and first surname joined by a space, trimmed when one is missing.
            Dim NomCli As String = IIf(IsDBNull(dt("Nombre")), "", dt("Nombre")) & " " & IIf(IsDBNull(dt("Apellido1")), "", dt("Apellido1"))
            ' Null address and postal code fall back to Sin direccion and 00000; the country is
            ' always ES.
            receptorDatos = New ReceptorPV(NomCli.Trim, ReceptorTipoIdentificacion, ReceptorNumIdentificacion, "ES", IIf(IsDBNull(dt("Direccion")), "Sin direccion", dt("Direccion")), IIf(IsDBNull(dt("CodigoPostal")), "00000", dt("CodigoPostal")), IIf(IsDBNull(dt("Telefono")), "", dt("Telefono")), IIf(IsDBNull(dt("Movil")), "", dt("Movil")), noFacElect, emailCliente)
        Else
            ' With no customer row a generic cash customer with identification type 02 is used and
            ' esqrPrueba is False.
            esqrPrueba = False
            receptorDatos = New ReceptorPV("Cliente Contado", "02", "00000000", "ES", "Sin direccion", "00000", "", "", False, "")
        End If

        Return receptorDatos

    End Function

    ''' <summary>
    ''' Metodo para completar la información de detalle de producto "det" en el archivo XML.
    ''' </summary>
    ''' <returns>Retorna un conjunto de datos estructurados en un Data Set</returns>
    Private Function DatosPVPreventa_xml() As DataSet
        Dim bd_detalle = "DETALLEFACTURA"

        If boleta Then
            bd_detalle = "DETALLEFACTURAPREVENTA"
        End If

        Dim dataSetDatosFactura_1 As DataSet = New DataSet
        ' Columns added by name alone are strings, so the formatted numbers below are stored as
        ' text.
        Dim DT_DetalleFactura As DataTable = dataSetDatosFactura_1.Tables.Add("DET")
        DT_DetalleFactura.Columns.Add("numLinea")
        DT_DetalleFactura.Columns.Add("codigoComercial")
        DT_DetalleFactura.Columns.Add("codigo")
        DT_DetalleFactura.Columns.Add("cantidad")
        DT_DetalleFactura.Columns.Add("unidadMedida")
        DT_DetalleFactura.Columns.Add("detalle")
        DT_DetalleFactura.Columns.Add("precioUnitario")
        DT_DetalleFactura.Columns.Add("montoTotal")
        DT_DetalleFactura.Columns.Add("subtotal")
        DT_DetalleFactura.Columns.Add("impuesto_codigo")
        DT_DetalleFactura.Columns.Add("baseImponible")
        DT_DetalleFactura.Columns.Add("impuesto_codigoTarifa")
        DT_DetalleFactura.Columns.Add("impuesto_tarifa")
        DT_DetalleFactura.Columns.Add("impuesto_monto")
        DT_DetalleFactura.Columns.Add("montoTotalLinea")
        DT_DetalleFactura.Columns.Add("impuesto_tipo")

        ' Lines are numbered from 1 in reading order.
        Dim numLinea As Integer = 1
        Dim Desglose_FAC As String = "select * from " & bd_detalle & " where NumeroFactura=" & NumeroFacturaConsulta()

        Dim dt_consulta_D As DataTableReader = bd.ConsultaBD_DataTableReader(Desglose_FAC)
        While dt_consulta_D.Read
            ' ObtenerValorImpuesto is called on the unit price and on the discount with the same
            ' rate; only the tax-inclusive branch uses the results.
            Dim porcentaje_Iva = Principal.ObtenerValorImpuesto(True, dt_consulta_D("PrecioVenta1"), dt_consulta_D("Impuesto1"))
            Dim porcentaje_Irpf = Principal.ObtenerValorImpuesto(True, dt_consulta_D("Descuento"), dt_consulta_D("Impuesto1"))

            Dim DR_DetalleFactura As DataRow = DT_DetalleFactura.NewRow
            DR_DetalleFactura("numLinea") = numLinea
            DR_DetalleFactura("codigoComercial") = ObtenerTipoProducto(dt_consulta_D("codProducto"))
            DR_DetalleFactura("codigo") = dt_consulta_D("codProducto")
            ' FormatNumber follows the machine's regional settings, so decimal and group
            ' separators in these strings vary with culture.
            DR_DetalleFactura("cantidad") = FormatNumber(dt_consulta_D("Unidades"), 8)
            DR_DetalleFactura("unidadMedida") = "NIU"
            DR_DetalleFactura("detalle") = dt_consulta_D("Nombre")

            ' Example with price 10, units 3, discount 2 and line tax 5.88: without included tax
            ' montoTotal is 33.88 and montoTotalLinea 35.88; with included tax montoTotal is 28
            ' and montoTotalLinea 30.
            If ImpuestoIncluido Then
                DR_DetalleFactura("precioUnitario") = FormatNumber(dt_consulta_D("PrecioVenta1") - porcentaje_Iva, 8)
                DR_DetalleFactura("montoTotal") = FormatNumber(dt_consulta_D("PrecioVenta1") * dt_consulta_D("Unidades") - dt_consulta_D("Descuento"), 8)
                DR_DetalleFactura("subtotal") = FormatNumber(dt_consulta_D("Descuento") - porcentaje_Irpf, 8)
            Else
                DR_DetalleFactura("precioUnitario") = FormatNumber(dt_consulta_D("PrecioVenta1"), 8)
                DR_DetalleFactura("montoTotal") = FormatNumber(dt_consulta_D("PrecioVenta1") * dt_consulta_D("Unidades") - dt_consulta_D("Descuento") + dt_consulta_D("ComisionLinea"), 8)
                DR_DetalleFactura("subtotal") = FormatNumber(dt_consulta_D("Descuento"), 8)
            End If

            DR_DetalleFactura("impuesto_codigo") = "01"
            ' The taxable base subtracts Suplidos from the gross line amount and is not passed
            ' through FormatNumber.
            DR_DetalleFactura("baseImponible") = dt_consulta_D("PrecioVenta1") * dt_consulta_D("Unidades") - dt_consulta_D("Suplidos")
            ' Tax code 01, tariff code 2 and unit NIU are the same for every line.
            DR_DetalleFactura("impuesto_codigoTarifa") = 2
            DR_DetalleFactura("impuesto_tarifa") = dt_consulta_D("Impuesto1")
            DR_DetalleFactura("impuesto_monto") = FormatNumber(dt_consulta_D("ComisionLinea"), 2)
            DR_DetalleFactura("montoTotalLinea") = IIf(ImpuestoIncluido, dt_consulta_D("PrecioVenta1") * dt_consulta_D("Unidades"), dt_consulta_D("PrecioVenta1") * dt_consulta_D("Unidades") + dt_consulta_D("ComisionLinea"))

            ' Each line goes into one of four buckets: Servicio S means service, anything else
            ' goods; TipoIva above 0 means taxed, otherwise exempt. Without included tax the line
            ' tax ComisionLinea is added to the net price.
            If ImpuestoIncluido Then
                If dt_consulta_D("Servicio") = "S" Then
                    If dt_consulta_D("TipoIva") > 0 Then
                        totalServGravados += dt_consulta_D("PrecioVentaNeto")
                    Else
                        totalServExentos += dt_consulta_D("PrecioVentaNeto")
                    End If
                Else
                    If dt_consulta_D("TipoIva") > 0 Then
                        totalMercanciasGravadas += dt_consulta_D("PrecioVentaNeto")
                    Else
                        totalMercanciasExentas += dt_consulta_D("PrecioVentaNeto")
                    End If
                End If
            Else
                If dt_consulta_D("Servicio") = "S" Then
                    If dt_consulta_D("TipoIva") > 0 Then
                        totalServGravados += dt_consulta_D("PrecioVentaNeto") + dt_consulta_D("ComisionLinea")
                    Else
                        totalServExentos += dt_consulta_D("PrecioVentaNeto") + dt_consulta_D("ComisionLinea")
                    End If
                Else
                    If dt_consulta_D("TipoIva") > 0 Then
                        totalMercanciasGravadas += dt_consulta_D("PrecioVentaNeto") + dt_consulta_D("ComisionLinea")
                    Else
                        totalMercanciasExentas += dt_consulta_D("PrecioVentaNeto") + dt_consulta_D("ComisionLinea")
                    End If
                End If
            End If

            Dim tarifaImpuesto As Double = dt_consulta_D("Impuesto1")
            ' Rate 12 maps to type 2, 14 to 3, any other rate to 0.
            Select Case tarifaImpuesto
                Case 12
                    DR_DetalleFactura("impuesto_tipo") = 2
                Case 14
                    DR_DetalleFactura("impuesto_tipo") = 3
                Case Else
                    DR_DetalleFactura("impuesto_tipo") = 0
            End Select

            ' Discounts and line taxes are summed over all lines regardless of bucket.
            totalDescuentos += dt_consulta_D("Descuento")
            totalImpuestos += dt_consulta_D("ComisionLinea")

            DT_DetalleFactura.Rows.Add(DR_DetalleFactura)
            numLinea = numLinea + 1
        End While
        dt_consulta_D.Close()

        'Calculamos los totales del comprobante
        totalGravados = totalServGravados + totalMercanciasGravadas
        ' Example: taxed goods 100, exempt service 20, discounts 5 and taxes 21 give totalVenta
        ' 120, totalVentaneta 115 and totalComprobante 136.
        totalExentos = totalMercanciasExentas + totalServExentos
        totalVenta = totalGravados + totalExentos
        totalVentaneta = totalVenta - totalDescuentos
        totalComprobante = totalVentaneta + totalImpuestos

        Return dataSetDatosFactura_1
    End Function

    ''' <summary>
    ''' Metodo para construir el conjunto de descuentos con los datos almacenados en detalle factura.
    ''' </summary>
    ''' <returns>Retorna un conjunto de datos estructurados en un Data Set</returns>
    Private Function DatosTiposImpuestos() As DataSet
        Dim bd_detalle = "DETALLEFACTURA"
        Dim bd_origen = "FACTURA"
        Dim campoNumero = "NumeroFactura"

        If boleta Then
            bd_detalle = "DETALLEFACTURAPREVENTA"
            bd_origen = "FACTURAPREVENTA"
        End If

        Dim dataSetDatosFactura_1 As DataSet = New DataSet
        ' The table is named efecto and gets one row per detail line with a positive discount; a
        ' sale without such lines yields an empty table.
        Dim DT_DetalleFactura As DataTable = dataSetDatosFactura_1.Tables.Add("efecto")
        DT_DetalleFactura.Columns.Add("precio_unidad")
        DT_DetalleFactura.Columns.Add("base_imponible")
        DT_DetalleFactura.Columns.Add("base_descuento")

        Dim numLinea As Integer = 1
        Dim Desglose_FAC As String = "select * from " & bd_detalle & " where NumeroFactura=" & NumeroFacturaConsulta()

        ' Joins the detail rows to their header so each row carries the header's IvaPorDefecto.
        Desglose_FAC = "select " & bd_detalle & ".Descuento, " & bd_detalle & ".ComisionLinea, PrecioVentaNeto, IvaPorDefecto from " & bd_detalle & ", " & bd_origen & " where " & bd_detalle & "." & campoNumero & "=" & bd_origen & ".NumeroFactura and " & bd_detalle & "." & campoNumero & "=" & NumeroFacturaConsulta() & " and Descuento > 0"

        Dim dt_consulta_D As DataTableReader = bd.ConsultaBD_DataTableReader(Desglose_FAC)
        While dt_consulta_D.Read
            Dim DR_DetalleFactura As DataRow = DT_DetalleFactura.NewRow

            Dim descuento As Double = dt_consulta_D("Descuento")
            Dim base As Double

            ' With zero line tax the header value is used as base; otherwise the discount is
            ' subtracted, e.g. 50 with discount 5 gives 45.00.
            If dt_consulta_D("ComisionLinea") = 0 Then
                base = dt_consulta_D("IvaPorDefecto")
            Else
                base = dt_consulta_D("IvaPorDefecto") - descuento
            End If

            DR_DetalleFactura("precio_unidad") = dt_consulta_D("PrecioVentaNeto")
            DR_DetalleFactura("base_imponible") = FormatNumber(base, 2)
            DR_DetalleFactura("base_descuento") = FormatNumber(descuento, 2)

            DT_DetalleFactura.Rows.Add(DR_DetalleFactura)
            numLinea = numLinea + 1
        End While
        dt_consulta_D.Close()

        Return dataSetDatosFactura_1
    End Function

    ''' <summary>
    ''' Obtiene el tipo de producto (dos caracteres) a partir de su codigo.
    ''' </summary>
    ''' <param name="cod">Codigo del producto</param>
    ''' <returns></returns>
    Public Function ObtenerTipoProducto(cod As Long) As String
        ' The 000 default is also cut to 00 below.
        Dim tipo As String = "000"
        Dim sconsulta As String = "Select * from PRODUCTO where codProducto=" & cod

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sconsulta)
        If dt.Read Then
            tipo = IIf(IsDBNull(dt("TipoProducto")), "000", dt("TipoProducto"))
        End If
        dt.Close()

        ' Values longer than two characters keep the first two, e.g. ABCD gives AB; shorter ones
        ' pass unchanged.
        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If

        Return tipo
    End Function

    ''' <summary>
    ''' Obtiene el codigo de impuesto (dos caracteres) a partir del codigo del producto.
    ''' </summary>
    ''' <param name="cod">Codigo del producto</param>
    ''' <returns></returns>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim codigo As String = "01"
        Dim sconsulta As String = "Select * from PRODUCTO where codProducto=" & cod

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sconsulta)
        If dt.Read Then
            ' Reads the HoraEmision column of the product row; no row or a null value keeps 01,
            ' and longer values are cut to two characters.
            codigo = IIf(IsDBNull(dt("HoraEmision")), "01", dt("HoraEmision"))
        End If
        dt.Close()

        If codigo.Length > 2 Then
            codigo = codigo.Substring(0, 2)
        End If

        Return codigo
    End Function

End Class
