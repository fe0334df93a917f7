' Rebuilds an invoice or ticket that was already issued, identified by its NUM_TICKET, resends it
' to the tax agency, records the agency's answer and can print receipt copies. Either constructor
' stores the connection in the shared Principal.bd and Principal.con, makes sure the TEMP and XML
' folders exist, and calls DatosFactura to load the header and the earlier send state. Enviar then
' picks CrearFactura or CrearTicket. These call Emisor, Receptor, cargarLineas and cargaTotales in
' that order, because each one fills instance fields (company settings, the receiver's NIF flag,
' the running tax bases) that the document builders read next. The built XML goes to Procesa,
' which saves it, sends it through ComunicacionPV and writes the answer to FACTURA_CAB, or marks
' TBAI_CONFIG for review when the send cannot be made.
Imports System.IO
Imports System.Xml

Public Class SubsanacionAltaPV_F
    ''' <summary>
    ''' Ticket number as text. It is joined straight into every SQL filter and becomes the base of
    ''' the saved XML file names.
    ''' </summary>
    Private numFactura As String
    ''' <summary>
    ''' Set to numFactura just before a document is built. Procesa uses it as the file name, so it
    ''' must be set before Procesa runs.
    ''' </summary>
    Private cfd_numfactura As String = "1"
    Private estadoBaja As String
    ''' <summary>
    ''' Passed as the version argument to both document builders.
    ''' </summary>
    Private versionLr19 As String = "1.2"
    ''' <summary>
    ''' Starts with a fixed value. Emisor overwrites it, and secretDemo, from the company row's
    ''' XFB_TOKENTBAI and XFB_SECRETKEY columns, so getToken only sends database credentials after
    ''' Emisor has run.
    ''' </summary>
    Private tokenDemo As String = "<TOKEN_DEMO>"
    Private secretDemo As String = "<SECRET_DEMO>"
    Private nombrePrograma As String
    Private tokenTbai As String
    Private obsEmpresa As String = ""
    ''' <summary>
    ''' Running sums filled by cargarLineas. They start at zero only once per instance and are added
    ''' to, never reset, so each instance should build one document.
    ''' </summary>
    Private baseImp1, baseExenta1, baseImp2, baseExenta2, baseSujetaTotal, baseExentaTotal, ImpTotal, baseRet, baseNeta, cuotaTotal, totalImporte As Decimal
    Public ImpuestoIncluido As Boolean
    Private fechaFactura As Date
    Private descripcionFactura As String = "Venta"
    Private codigoDIR3D19 As String = "0"
    Private codigoFactD19 As String = "0"
    Private obsD19 As String = ""
    Private codImp As String = " "
    Private CodEmpresa As String = " "
    Private serie As String = "A"
    Private RazonSocial As String
    Private codCliente As Integer
    Private tipoIdReceptor As String = "OTR"
    Private codPaisReceptor As String
    ''' <summary>
    ''' Folder for the outgoing XML and the saved answers. Procesa appends the file name to it.
    ''' </summary>
    Private rutaFacturaXML As String = Application.StartupPath & "\XML"
    Private esboleta As Boolean = False
    Private impresora As String
    Private numCaracteres As Integer
    Private rep As String
    Private porte_linea As String
    Private cambio As String
    Private puerto As String
    Private secuenciaCorte As String
    Private numDecimales As Integer = 2
    Private ideTerminal As String
    Private ImprimeTicket As Boolean = False
    Private nroCopias As Integer = 1
    Private tieneNif As Boolean = False
    ''' <summary>
    ''' Passed as the return-invoice number to the credit-note builder. Nothing in this class
    ''' changes it from -1.
    ''' </summary>
    Private numFacDevolucion As Long = -1
    Private prefijoAnulada As String = ""
    Private FacDevTbai19 As String = ""
    Private facturaTBai As String = ""
    Private tablaGrabacionBD As String = "FACTURA_CAB"
    Private descuentoProducto As Double = 0
    Private Cif As String = " "
    Private version As String = ""
    ''' <summary>
    ''' Public so the caller can tell, after Procesa returns, that the send itself failed rather
    ''' than being answered.
    ''' </summary>
    Public ErrorServidor As Boolean = False
    Private servidorPr As Boolean = False
    Private licenciasPrograma As String = ""
    Private EstOrigen As String = ""
    Private accion As String = ""
    ''' <summary>
    ''' Defaults used when Emisor finds no company row. When a row exists, both are recomputed from
    ''' the same columns that feed tokenDemo and secretDemo.
    ''' </summary>
    Private modoEnvio As String = "0"
    Private produccion As String = "1"

    ''' <summary>
    ''' Constructor for resending without printing. The printer fields stay unset, so ImprimirTBai
    ''' is meant for the other constructor.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, numero As String, _esboleta As Boolean, _accion As String)
        ' Shared connection used by every query in this class and by the helpers in
        ' FuncionesComunes.
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        numFactura = numero
        esboleta = _esboleta
        accion = _accion
        Principal.tipo_programa = Me.obtenerNombreBD()
        servidorPr = FuncionesComunes.ServidorPruebas(Principal.bd)
        ' File.Exists is False for a folder, so CreateDirectory runs each time. CreateDirectory
        ' does nothing when the folder is already there.
        If Not File.Exists(Application.StartupPath & "\TEMP") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\TEMP")
        End If
        If Not File.Exists(rutaFacturaXML) Then
            My.Computer.FileSystem.CreateDirectory(rutaFacturaXML)
        End If
        ' Loads the header fields that Receptor (codCliente), cargarLineas (ImpuestoIncluido,
        ' descuentoProducto) and the builders (EstOrigen) depend on.
        Me.DatosFactura()
    End Sub

    ''' <summary>
    ''' Constructor for the point-of-sale flow. It also stores the printer settings used by
    ''' ImprimirTBai, and leaves accion empty.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String,
                   _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        ' The Long ticket number is converted implicitly to the String field.
        numFactura = numVenta
        esboleta = boleta


        impresora = _impresora
        numCaracteres = _numCaracteres


        porte_linea = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte

        puerto = _puerto
        numDecimales = _numDecimales
        ideTerminal = _iderminal
        nroCopias = _nroCopias
        ImprimeTicket = _imprimir
        Principal.tipo_programa = Me.obtenerNombreBD()
        servidorPr = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not File.Exists(Application.StartupPath & "\TEMP") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\TEMP")
        End If
        If Not File.Exists(rutaFacturaXML) Then
            My.Computer.FileSystem.CreateDirectory(rutaFacturaXML)
        End If
        Me.DatosFactura()
    End Sub

    ''' <summary>
    ''' Gets the program type from the database name. Example: a DataSource of C:\datos\TIENDA.mdf
    ''' gives TIENDA. If the connection string names an initial catalog or database (checked
    ''' case-insensitively), con.Database is used instead. The result is upper-cased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim title As String = ""
        title = Split(IO.Path.GetFileName(Principal.con.DataSource), ".")(0)
        If LCase(Principal.con.ConnectionString).Contains("initial") Or LCase(Principal.con.ConnectionString).Contains("database") Then
            title = Principal.con.Database
        End If
        Return UCase(title)
    End Function

    ''' <summary>
    ''' Reads the header row from factura_cab, or boleta_cab for tickets. If no row matches, every
    ''' field keeps its declared default.
    ''' </summary>
    Public Sub DatosFactura()
        Dim tabla As String = "factura_cab"

        If esboleta Then tabla = "boleta_cab"
        Dim x As Double = 0
        Dim sqlFactura As String = "Select * From " & tabla & " Where NUM_TICKET = " & numFactura
        Dim lector As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sqlFactura)
        If lector.Read Then
            ' A missing date falls back to the current time. A missing client becomes 0, which
            ' Receptor then treats as a client to look up.
            fechaFactura = IIf(IsDBNull(lector("FEC_FAC")), Date.Now, lector("FEC_FAC"))
            codCliente = IIf(IsDBNull(lector("CLIENTE")), 0, lector("CLIENTE"))
            ImpuestoIncluido = IIf(lector("IMP_INCLUIDO") = 0, False, True)
            x = IIf(IsDBNull(lector("IMPORTE")), 0, lector("IMPORTE"))
            ' A positive descuentoSobreTotal switches CrearFactura to the credit-note builder and
            ' adds the discount lines in cargarLineas and cargaTotales.
            descuentoProducto = IIf(IsDBNull(lector("descuentoSobreTotal")), 0, lector("descuentoSobreTotal"))
            Cif = IIf(IsDBNull(lector("NIF20")), " ", lector("NIF20"))
        End If
        lector.Close()

        'Estado de origen de la factura
        sqlFactura = "Select ESTADO From TBAI_ENVIOS Where NUM_TICKET=" & numFactura & " And TIPO_DOC=" & IIf(esboleta = False, 1, 2)
        lector = Principal.bd.ConsultaBD_DataTableReader(sqlFactura)
        If lector.Read Then EstOrigen = IIf(IsDBNull(lector("ESTADO")), "", lector("ESTADO"))
        lector.Close()
    End Sub

    ''' <summary>
    ''' Returns the active MAXKEYVALUE for Factura_cab minus one. Example: 125 gives 124. With no
    ''' active key row it gives 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim consecutivo As Long = 1
        Dim tabla As String = "Factura_cab"
        Dim lector As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("Select MAXKEYVALUE from SERIALIDBUSSLOGKEY WHERE ACTIVE =1 And CODIGOTABLA='" & tabla & "'")
        If lector.Read Then
            consecutivo = lector("MAXKEYVALUE")
        End If
        lector.Close()

        'Recuperamos el ultimo consecutivo para enviar la anterior a hacienda
        consecutivo = consecutivo - 1

        Return consecutivo
    End Function

    ''' <summary>
    ''' Filters on the instance's own number, so it returns that number when a FACTURA_CAB row with
    ''' the matching TIPO_DOC exists. Otherwise MAX yields NULL and the result is -1.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim num As Long = -1
        Dim lectorFact As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("select max(NUM_TICKET) as NUM_TICKET from FACTURA_CAB where NUM_TICKET=" & numFactura & " And TIPO_DOC=" & IIf(esboleta = False, 1, 2))
        If lectorFact.Read Then
            num = IIf(IsDBNull(lectorFact("NUM_TICKET")), -1, lectorFact("NUM_TICKET"))

        End If
        lectorFact.Close()
        Return num
    End Function

    ''' <summary>
    ''' Tickets always go through CrearTicket. Only invoices can take the credit-note path.
    ''' </summary>
    Public Sub Enviar()
        If Not esboleta Then
            Me.CrearFactura()
        Else
            Me.CrearTicket()
        End If
    End Sub


    Public Sub CrearFactura()
        ' Call order matters: Emisor sets obsEmpresa, nombrePrograma, tokenTbai,
        ' licenciasPrograma, modoEnvio and produccion; Receptor sets tieneNif; cargarLineas fills
        ' the bases used in the constructor call below.
        Dim elEmisor As EmisorPV = Me.Emisor()
        Dim elReceptor As ReceptorPV = Me.Receptor()
        Dim dtLineasAnteriorImpuesto As DataSet = Me.cargarLineas()
        Dim dsTotales As DataSet = Me.cargaTotales()


        ' Added after cargarLineas has already derived baseNeta and totalImporte, so only ImpTotal
        ' carries the discount.
        If descuentoProducto > 0 Then
            Me.ImpTotal = ImpTotal + descuentoProducto
        End If

        ' The description uses today's date, not fechaFactura. The company observations from
        ' Emisor are appended when present.
        descripcionFactura = "Venta " & Date.Now.ToString("dd/MM/yyyy") & " - Subsanación de factura"
        If obsEmpresa.Length > 0 Then descripcionFactura = descripcionFactura & " " & obsEmpresa
        cfd_numfactura = numFactura

        Dim LicenciaPrograma As String = ""
        ' This local shadows the field of the same name. The local value filled by
        ' ObtenerLicenciaPrograma goes into the document, while Me.nombrePrograma (XFB_PROGRAMA)
        ' names the file that is checked and sent further down.
        Dim nombrePrograma As String = ""
        Dim fecha As String = ""

        ' Fills the local licence, program name and date by reference, based on the program type,
        ' the test-server flag and the company's licence list.
        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, nombrePrograma, LicenciaPrograma, fecha, servidorPr, licenciasPrograma)
        version = FuncionesComunes.ObtenerVersion(Principal.bd, Me.Cif)
        If licenciasPrograma.Length > 0 Then

            ' Only for this exact licence list and only on the test server, the licence, date,
            ' program name and version are replaced with fixed values before the document is
            ' built.
            If licenciasPrograma = "ALBEVEL" Then
                If servidorPr Then
                    LicenciaPrograma = "<LICENCIA_PRUEBAS>"
                    fecha = "42636"
                    nombrePrograma = "F140"
                    version = "18001"
                End If

            End If
        End If

        'FACTURA ABONO
        If descuentoProducto > 0 Then
            ' Credit-note builder. Unlike the resend builder, it receives the return fields and
            ' Date.MinValue, but not EstOrigen, accion, modoEnvio or produccion.
            Dim facturaLR19 As FacturaElectronicaPV_RE
            facturaLR19 = New FacturaElectronicaPV_RE(cfd_numfactura, versionLr19, elEmisor, elReceptor, codigoFactD19, obsD19, codigoDIR3D19, dtLineasAnteriorImpuesto, dsTotales, descripcionFactura,
                                         baseImp1, baseExenta1, baseImp2, baseExenta2, baseSujetaTotal, baseExentaTotal, ImpTotal, baseRet, baseNeta, cuotaTotal, totalImporte,
                                         LicenciaPrograma, nombrePrograma, tieneNif, numFacDevolucion, facturaTBai, prefijoAnulada, FacDevTbai19, version, Me.fechaFactura, fecha, Date.MinValue)

            Dim xmlFactura As XmlDocument = facturaLR19.CreaXMLFacturaElectronica()
            ' The send only goes ahead if a file named after the company's XFB_PROGRAMA exists in
            ' the application folder. With an empty XFB_PROGRAMA the path is the folder itself,
            ' which File.Exists reports as False.
            Dim ruta_fichero As String = Application.StartupPath & "\" & Me.nombrePrograma

            'INICIO CREACION DE FACTURA
            If File.Exists(ruta_fichero) Then
                Me.Procesa(xmlFactura)
            Else
                ' Without that file, TBAI_CONFIG is marked for review with the current server date
                ' and the user is pointed to the help section. No XML is saved in this case.
                Principal.bd.GrabacionBD("Update TBAI_CONFIG Set REVISAR_ENVIOS=1")
                Principal.bd.GrabacionBD("Update TBAI_CONFIG Set FECHA_REVISION=GETDATE()")
                MsgBox("Compruebe los pasos a seguir en la ayuda del programa, punto: (#4 Proceso de envio a hacienda)")
            End If
        Else
            ' Resend builder. It also carries the earlier ESTADO, the action given to the
            ' constructor, and the send mode and production flag derived in Emisor.
            Dim factura19 As FacturaReenvioAlta
            factura19 = New FacturaReenvioAlta(cfd_numfactura, versionLr19, elEmisor, elReceptor, codigoFactD19, obsD19, codigoDIR3D19, dtLineasAnteriorImpuesto, dsTotales, descripcionFactura,
                                               baseImp1, baseExenta1, baseImp2, baseExenta2, baseSujetaTotal, baseExentaTotal, ImpTotal, baseRet, baseNeta, cuotaTotal, totalImporte,
                                               LicenciaPrograma, nombrePrograma, tieneNif, version, Me.fechaFactura, fecha, EstOrigen, accion, modoEnvio, produccion)
            Dim xmlFactura As XmlDocument = factura19.CreaXMLFacturaElectronica()
            Dim ruta_fichero As String = Application.StartupPath & "\" & Me.nombrePrograma

            'INICIO CREACION DE FACTURA
            If File.Exists(ruta_fichero) Then
                Me.Procesa(xmlFactura)
            Else
                Principal.bd.GrabacionBD("Update TBAI_CONFIG Set REVISAR_ENVIOS=1")
                Principal.bd.GrabacionBD("Update TBAI_CONFIG Set FECHA_REVISION=GETDATE()")
                MsgBox("Compruebe los pasos a seguir en la ayuda del programa, punto: (#4 Proceso de envio a hacienda)")
            End If
        End If
        'FIN CREACION DE FACTURA

    End Sub

    ''' <summary>
    ''' Same sequence as CrearFactura but always uses the resend builder. Any exception is shown to
    ''' the user and not passed on, so callers cannot tell from this call that it failed.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim elEmisor As EmisorPV = Me.Emisor()
            Dim elReceptor As ReceptorPV = Me.Receptor()
            Dim dtLineasAnteriorImpuesto As DataSet = Me.cargarLineas()
            Dim dsTotales As DataSet = Me.cargaTotales()


            If descuentoProducto > 0 Then
                Me.ImpTotal = ImpTotal + descuentoProducto
            End If

            ' Same description as for invoices, with the ticket wording.
            descripcionFactura = "Venta " & Date.Now.ToString("dd/MM/yyyy") & " - Subsanación de ticket"
            If obsEmpresa.Length > 0 Then descripcionFactura = descripcionFactura & " " & obsEmpresa
            cfd_numfactura = numFactura

            Dim LicenciaPrograma As String = ""
            Dim nombrePrograma As String = ""
            Dim fecha As String = ""

            ' As in CrearFactura, the local nombrePrograma goes into the document and the field
            ' names the file checked below.
            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, nombrePrograma, LicenciaPrograma, fecha, servidorPr, licenciasPrograma)
            version = FuncionesComunes.ObtenerVersion(Principal.bd, Me.Cif)
            If licenciasPrograma.Length > 0 Then

                If licenciasPrograma = "ALBEVEL" Then
                    If servidorPr Then
                        LicenciaPrograma = "<LICENCIA_PRUEBAS>"
                        fecha = "42636"
                        nombrePrograma = "F140"
                        version = "18001"
                    End If

                End If
            End If
            Dim factura19 As FacturaReenvioAlta
            factura19 = New FacturaReenvioAlta(cfd_numfactura, versionLr19, elEmisor, elReceptor, codigoFactD19, obsD19, codigoDIR3D19, dtLineasAnteriorImpuesto, dsTotales, descripcionFactura,
                                               baseImp1, baseExenta1, baseImp2, baseExenta2, baseSujetaTotal, baseExentaTotal, ImpTotal, baseRet, baseNeta, cuotaTotal, totalImporte,
                                               LicenciaPrograma, nombrePrograma, tieneNif, version, Me.fechaFactura, fecha, EstOrigen, accion, modoEnvio, produccion)
            Dim xmlFactura As XmlDocument = factura19.CreaXMLFacturaElectronica()
            Dim ruta_fichero As String = Application.StartupPath & "\" & Me.nombrePrograma

            'INICIO CREACION DE FACTURA
            If File.Exists(ruta_fichero) Then
                Me.Procesa(xmlFactura)
            Else
                Principal.bd.GrabacionBD("Update TBAI_CONFIG Set REVISAR_ENVIOS=1")
                Principal.bd.GrabacionBD("Update TBAI_CONFIG Set FECHA_REVISION=GETDATE()")
                MsgBox("Compruebe los pasos a seguir en la ayuda del programa, punto: (#4 Proceso de envio a hacienda)")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Prints nroCopias copies with a new Imprimir_F each time. A count of 0 or less prints
    ''' nothing. CLng throws if numFactura is not numeric.
    ''' </summary>
    Public Sub ImprimirTBai()
        Dim impresiones As Integer = Me.nroCopias 'Seran las veces que se va a imprimir
        For i As Integer = 1 To impresiones
            Dim imprimir As New Imprimir_F(Principal.bd, numDecimales)
            imprimir.ImprimirTicketBai(impresora, numCaracteres, CLng(Me.numFactura), porte_linea, cambio, secuenciaCorte, puerto, False, False, esboleta, False)
        Next
    End Sub

    ''' <summary>
    ''' Saves the document, sends it, and writes the answer to the header row. ErrorServidor is the
    ''' only signal left for the caller when the send fails.
    ''' </summary>
    Public Sub Procesa(xmlFactura As XmlDocument)
        Dim rutaFactura As String = rutaFacturaXML & "\"
        Dim nombreFichero As String = cfd_numfactura

        ' Tickets get a _ticket suffix so an invoice and a ticket with the same number do not
        ' overwrite each other's files. Example: 57 becomes 57_ticket.xml.
        If esboleta Then
            nombreFichero = nombreFichero & "_ticket"
        End If

        Dim xml As XmlDocument = xmlFactura
        xml.Save(rutaFactura & nombreFichero & ".xml")
        Dim ruta_fichero As String = Application.StartupPath & "\" & nombrePrograma

        ' The flag is set to True right here, so the send block always runs.
        Dim error_envio As Boolean = True
        If error_envio Then
            Dim fact As New RecepcionPV
            fact.comprobanteXml = xml.OuterXml
            xml = Nothing

            'Comunicación con hacienda
            Dim accessToken As String = ""
            Dim clientPv As New ComunicacionPV
            ' Sends the XML using the program file path and the stored access token from
            ' XFB_ACCESSTOKEN. The results are read back from clientPv's properties.
            clientPv.ReenvioDatosWR(ruta_fichero, tokenTbai, fact, servidorPr, licenciasPrograma)
            ' On a communication error, TBAI_CONFIG is marked for review with a date and
            ' processing stops before any answer is written.
            If clientPv.errorServ Then
                Principal.bd.GrabacionBD("Update TBAI_CONFIG Set REVISAR_ENVIOS=1")
                Principal.bd.GrabacionBD("Update TBAI_CONFIG Set FECHA_REVISION=GETDATE()")
                ErrorServidor = True
                Return
            End If
            Dim jsonEnvio As String = ""
            jsonEnvio = clientPv.jsonEnvio
            Dim jsonRespuesta As String = ""
            jsonRespuesta = clientPv.jsonRespuesta
            If Not IsNothing(clientPv.xmlRespuesta) Then
                ' The answer is kept next to the sent XML with a _respuesta suffix. Only the first
                ' descripcion and estado elements are read.
                clientPv.xmlRespuesta.Save(rutaFactura & nombreFichero & "_respuesta.xml")
                Dim respuestaHacienda As String = clientPv.xmlRespuesta.GetElementsByTagName("descripcion")(0).InnerText
                Dim estadoRespuesta As String = clientPv.xmlRespuesta.GetElementsByTagName("estado")(0).InnerText
                Dim aux As String = estadoRespuesta
                Dim respHaciendaAbrev As String = ""
                respHaciendaAbrev = "Subsanación - "
                respHaciendaAbrev = respHaciendaAbrev & "Respuesta: " & aux & "."
                ' FACTURA_CAB holds both document kinds, told apart by TIPO_DOC (1 invoice, 2
                ' ticket), so this filter targets one row.
                Dim sql As String = "NUM_TICKET=" & numFactura & " And TIPO_DOC=" & IIf(esboleta = False, 1, 2)
                ' First write of the answer, for example "Subsanación - Respuesta: Aceptada." It
                ' is kept only when the state contains "Aceptada con errores".
                Principal.bd.Update_BD_Local("FACTURA_CAB", respHaciendaAbrev, "", False, sql, False, "", "", "", -1)
                ' Review is flagged after every answer, but here FECHA_REVISION is not updated.
                Principal.bd.GrabacionBD("Update TBAI_CONFIG Set REVISAR_ENVIOS=1")
                ' For any other state, the certificate text is read, the answer file is copied to
                ' the QR folder (replacing an earlier copy) for later printing, and the stored
                ' text becomes, for example, "Respuesta: Aceptada, Csv: X1." instead of the first
                ' message.
                If estadoRespuesta.Contains("Aceptada con errores") = False Then
                    Dim cadBarrasBD As String = clientPv.xmlRespuesta.GetElementsByTagName("agencia-tributaria-certificado")(0).InnerText
                    'Copiamos los qr para imprimirlos posteriormente
                    If Not System.IO.Directory.Exists(Application.StartupPath & "\QR") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\QR")
                    End If
                    My.Computer.FileSystem.CopyFile(rutaFactura & nombreFichero & "_respuesta.xml", Application.StartupPath & "\QR\" & nombreFichero & "_respuesta.xml", True)
                    respHaciendaAbrev = "Respuesta: " & aux & ", Csv: " & cadBarrasBD & "."
                    Principal.bd.Update_BD_Local("FACTURA_CAB", respHaciendaAbrev, "", False, sql, False, "", "", "", -1)

                End If
            Else
                ' With no answer document, the send is marked for review with a date and nothing
                ' is written to FACTURA_CAB.
                Principal.bd.GrabacionBD("Update TBAI_CONFIG Set REVISAR_ENVIOS=1")
                Principal.bd.GrabacionBD("Update TBAI_CONFIG Set FECHA_REVISION=GETDATE()")
            End If
        End If


    End Sub

    'FUNCION QUE DEVUELVE EL TOKEN PARA TICKETBAI
    Public Function getToken() As String
        ' Asks TokenHaciendaPV for an access token using the credentials held in tokenDemo and
        ' secretDemo. Errors are shown to the user and then rethrown.
        Try
            Dim TokenHacienda As New TokenHaciendaPV()
            TokenHacienda.GetTokenHacienda(tokenDemo, secretDemo)
            Return TokenHacienda.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Función que carga los DATOS DEL EMISOR de la factura electronica
    ''' </summary>
    ''' <returns></returns>
    Private Function Emisor() As EmisorPV
        ' Reads only the first row of the company join. With no row it returns Nothing and every
        ' company-derived field keeps its default.
        Dim elEmisor As EmisorPV = Nothing
        'Tabla de empresa para recoger los datos de la misma
        Dim sql As String = "Select * From EMPRESA e Inner Join EMPRESABUSS eB On eB.DATAAREAID=e.DATAAREAID"
        Dim lector As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            elEmisor = New EmisorPV(IIf(IsDBNull(lector("RAZON_SOCIAL")), "", lector("RAZON_SOCIAL")), IIf(IsDBNull(lector("SERIE")), "", lector("SERIE")),
                                    IIf(IsDBNull(lector("NIF20")), "", lector("NIF20")), IIf(IsDBNull(lector("XFB_CODEMPRESA")), "", lector("XFB_CODEMPRESA")),
                                    IIf(IsDBNull(lector("XFB_IDFACTURACION")), "", lector("XFB_IDFACTURACION")), IIf(IsDBNull(lector("XFB_LICENCIA")), "", lector("XFB_LICENCIA")),
                                    IIf(IsDBNull(lector("XFB_OBSERVACIONES")), "", lector("XFB_OBSERVACIONES")), IIf(IsDBNull(lector("TELEFONO")), "", lector("TELEFONO")),
                                    IIf(IsDBNull(lector("NOMBRE_COMPLE")), "", lector("NOMBRE_COMPLE")), IIf(IsDBNull(lector("XFB_IDDISPOSITIVO")), "", lector("XFB_IDDISPOSITIVO")))
            CodEmpresa = IIf(IsDBNull(lector("XFB_CODEMPRESA")), "", lector("XFB_CODEMPRESA"))
            serie = IIf(IsDBNull(lector("SERIE")), "", lector("SERIE"))
            RazonSocial = IIf(IsDBNull(lector("RAZON_SOCIAL")), "", lector("RAZON_SOCIAL"))
            ' XFB_TOKENTBAI and XFB_SECRETKEY each feed two fields: the token request credentials
            ' here and modoEnvio and produccion below.
            tokenDemo = IIf(IsDBNull(lector("XFB_TOKENTBAI")), "", lector("XFB_TOKENTBAI"))
            secretDemo = IIf(IsDBNull(lector("XFB_SECRETKEY")), "", lector("XFB_SECRETKEY"))
            nombrePrograma = IIf(IsDBNull(lector("XFB_PROGRAMA")), "", lector("XFB_PROGRAMA"))
            tokenTbai = IIf(IsDBNull(lector("XFB_ACCESSTOKEN")), "", lector("XFB_ACCESSTOKEN"))
            obsEmpresa = IIf(IsDBNull(lector("XFB_OBSERVACIONES")), "", lector("XFB_OBSERVACIONES"))
            licenciasPrograma = IIf(IsDBNull(lector("XFB_LICENCIA")), "", lector("XFB_LICENCIA"))
            modoEnvio = IIf(IsDBNull(lector("XFB_TOKENTBAI")), "0", lector("XFB_TOKENTBAI"))
            produccion = IIf(IsDBNull(lector("XFB_SECRETKEY")), "1", lector("XFB_SECRETKEY"))
            ' Only the exact text "True" gives S. Anything else, including the "1" default for
            ' NULL, gives N. Send modes 2 and 3 then force S whatever the column says.
            If produccion = "True" Then
                produccion = "S"
            Else
                produccion = "N"
            End If
            If modoEnvio = "3" Or modoEnvio = "2" Then produccion = "S"
        End If
        lector.Close()
        Return elEmisor
    End Function

    ''' <summary>
    ''' Función que carga los DATOS DEL RECEPTOR de la factura electronica
    ''' </summary>
    ''' <returns></returns>
    Private Function Receptor() As ReceptorPV
        ' Looks up the client loaded by DatosFactura. It also sets tieneNif, which the builders
        ' receive.
        Dim elReceptor As ReceptorPV = Nothing
        Dim sql As String = "Select * From CLIENTES Where COD_CLIENT=" & codCliente
        Dim lector As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If lector.Read() Then
            ' An empty LKB_AEAT_A_CL_NAC means the client has no usable ID type, so it becomes OTR
            ' and tieneNif is False. Any other value is passed through as the ID type.
            tipoIdReceptor = IIf(IsDBNull(lector("LKB_AEAT_A_CL_NAC")), "", lector("LKB_AEAT_A_CL_NAC"))
            codPaisReceptor = "0"
            tieneNif = True
            If tipoIdReceptor.Length < 1 Then
                tipoIdReceptor = "OTR"
                tieneNif = False
            End If
            Dim nif20 As String = IIf(IsDBNull(lector("NIF20")), "", lector("NIF20"))
            Dim verificado As Boolean = IIf(IsDBNull(lector("LKB_COD_CLI_VERI")), False, lector("LKB_COD_CLI_VERI"))
            Dim email1 As String = IIf(IsDBNull(lector("EMAIL1")), "", lector("EMAIL1"))
            ' The receiver country is always ES. A missing name or address gets generic text, and
            ' the NIF is trimmed.
            elReceptor = New ReceptorPV(nif20.Trim(), codPaisReceptor, tipoIdReceptor, "ES", IIf(IsDBNull(lector("NOMBRE_COMPLE")), "Cliente genérico", lector("NOMBRE_COMPLE")),
                                        IIf(IsDBNull(lector("DOMICILIO")), "Sin dirección", lector("DOMICILIO")), IIf(IsDBNull(lector("LOCALIDAD")), "", lector("LOCALIDAD")),
                                        IIf(IsDBNull(lector("EMAIL")), "", lector("EMAIL")), verificado, email1)
        Else
            'En caso de no haber null
            tieneNif = False
            ' When the client row is not found (for example codCliente 0 with no client 0), a
            ' generic receiver with fixed identity values is used and tieneNif is False.
            elReceptor = New ReceptorPV("999999999", "Extranjero", "OTR", "ES", "Cliente genérico", "Sin dirección", "", "", False, "")
        End If
        Return elReceptor
    End Function

    ''' <summary>
    ''' Looks up the rate for the given tax type and returns that share of the amount. Example: rate
    ''' 21 on 50 gives 10.5. An unknown type or a rate of 0 gives 0.
    ''' </summary>
    Private Function CalcularDescuento(ByVal porcentaje As Double, ByVal importe As Double) As Double
        Dim porcIva As Double = ObtenerPorcentajeIva(porcentaje)
        Dim resultado As Double = 0
        If porcIva > 0 Then
            resultado = importe * (porcIva / 100)
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Builds the "Compras" line table that the document builders receive and, as a side effect,
    ''' adds every line's amounts to the instance tax bases. Columns are added without a type, so
    ''' every value is stored as text.
    ''' </summary>
    Private Function cargarLineas() As System.Data.DataSet
        Dim tablaLineas As String = "FACTURA_LIN"
        If esboleta Then tablaLineas = "BOLETA_LIN"

        ' Creamos un DataSet
        Dim dsCompras As New DataSet

        ' Generamos el contenido de la Tabla
        Dim dtCompras As DataTable = dsCompras.Tables.Add("Compras")
        dtCompras.Columns.Add("numLinea")
        dtCompras.Columns.Add("codArticulo")
        dtCompras.Columns.Add("DesArticulo")
        dtCompras.Columns.Add("Cantidad")
        dtCompras.Columns.Add("tipoImpuesto")
        dtCompras.Columns.Add("Descripcion")
        dtCompras.Columns.Add("importeImpuesto")
        dtCompras.Columns.Add("baseImponible")
        dtCompras.Columns.Add("cuota")
        dtCompras.Columns.Add("tipoOperacion")
        dtCompras.Columns.Add("totalLinea")
        dtCompras.Columns.Add("ClaveReg")
        dtCompras.Columns.Add("porcImpuesto")
        dtCompras.Columns.Add("cuotaImpuesto")
        dtCompras.Columns.Add("totalConImpuesto")
        dtCompras.Columns.Add("codImpuesto")

        Dim linea As Integer = 1
        'Seleccionamos las lineas de compras
        Dim sql As String = "Select * From " & tablaLineas & " Where NUM_TICKET=" & numFactura
        Dim lerCompras As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        While lerCompras.Read
            Dim descuentoLinea As Double = 0
            ' Both values come from Principal.ObtenerValorImpuesto with the line rate in Valor. In
            ' the tax-included branch they are subtracted from Precio and Recargo to get the tax
            ' part.
            Dim precioSinImpuesto As Double = Principal.ObtenerValorImpuesto(True, lerCompras("Precio"), lerCompras("Valor"))
            Dim recargoSinImpuesto As Double = Principal.ObtenerValorImpuesto(True, lerCompras("Recargo"), lerCompras("Valor"))
            Dim descripcion As String = IIf(IsDBNull(lerCompras("nom_product")), " ", lerCompras("nom_product"))
            ' Descriptions are capped at 250 characters.
            If descripcion.Length > 250 Then descripcion = descripcion.Substring(0, 250)

            ' Fila
            Dim drCompras As DataRow = dtCompras.NewRow
            drCompras("numLinea") = linea
            ' The line id is used both to look up the two-character product type and, as is, as
            ' DesArticulo.
            drCompras("codArticulo") = Me.ObtenerTipoProducto(lerCompras("id"))
            drCompras("DesArticulo") = lerCompras("id")
            ' FormatNumber follows the current regional settings and groups thousands. Example: in
            ' a Spanish locale 1234.5 becomes "1.234,50000000".
            drCompras("Cantidad") = FormatNumber(lerCompras("Cantidad"), 8)
            drCompras("tipoImpuesto") = "01"
            drCompras("Descripcion") = descripcion

            'TAX BASE
            'Si se trata de dto sobre producto
            If ImpuestoIncluido Then
                If descuentoProducto > 0 Then
                    descuentoLinea = CalcularDescuento(lerCompras("PorcImponib"), FormatNumber(lerCompras("Precio") * lerCompras("Cantidad") - lerCompras("Descuento") - lerCompras("ImporteImpuesto"), 2))
                End If
                drCompras("importeImpuesto") = FormatNumber(lerCompras("Precio") - precioSinImpuesto, 8)
                drCompras("baseImponible") = FormatNumber(lerCompras("Precio") * lerCompras("Cantidad") - lerCompras("Descuento") + descuentoLinea, 2)
                drCompras("cuota") = FormatNumber(lerCompras("Recargo") - recargoSinImpuesto, 2)
            Else

                ' Tax-excluded prices: the base adds the line tax. Example: Precio 10, Cantidad 3,
                ' Descuento 2, ImporteImpuesto 5.88 with no total discount give 33.88.
                If descuentoProducto > 0 Then
                    descuentoLinea = CalcularDescuento(lerCompras("PorcImponib"), FormatNumber(lerCompras("Precio") * lerCompras("Cantidad") - lerCompras("Descuento"), 2))
                End If
                drCompras("importeImpuesto") = FormatNumber(lerCompras("Precio"), 8)
                drCompras("baseImponible") = FormatNumber(lerCompras("Precio") * lerCompras("Cantidad") - lerCompras("Descuento") + lerCompras("ImporteImpuesto") + descuentoLinea, 2)
                drCompras("cuota") = FormatNumber(lerCompras("Recargo"), 2)
            End If

            ' Operation type, regime key and tax type are the same constants for every line.
            drCompras("tipoOperacion") = "S1"
            drCompras("totalLinea") = lerCompras("Precio") * lerCompras("Cantidad") - lerCompras("Descuento")
            drCompras("ClaveReg") = 2
            drCompras("porcImpuesto") = lerCompras("Valor")
            drCompras("cuotaImpuesto") = FormatNumber(lerCompras("ImporteImpuesto"), 2)
            ' The gross total is the price times quantity when tax is included, and that plus
            ' ImporteImpuesto otherwise. The line discount is not subtracted here, unlike in
            ' totalLinea.
            drCompras("totalConImpuesto") = IIf(ImpuestoIncluido, lerCompras("Precio") * lerCompras("Cantidad"), lerCompras("Precio") * lerCompras("Cantidad") + lerCompras("ImporteImpuesto"))

            ' Each line goes into one of four bases: Sujeto "S" picks the 1 pair, anything else
            ' the 2 pair; a PorcImponib above 0 picks the taxed base, otherwise the exempt base.
            ' Without included tax, ImporteImpuesto is added to imponible.
            If ImpuestoIncluido Then
                If lerCompras("Sujeto") = "S" Then
                    If lerCompras("PorcImponib") > 0 Then
                        Me.baseImp1 = Me.baseImp1 + lerCompras("imponible")
                    Else
                        Me.baseExenta1 = Me.baseExenta1 + lerCompras("imponible")
                    End If
                Else
                    If lerCompras("PorcImponib") > 0 Then
                        Me.baseImp2 = Me.baseImp2 + lerCompras("imponible")
                    Else
                        Me.baseExenta2 = Me.baseExenta2 + lerCompras("imponible")
                    End If
                End If
            Else
                If lerCompras("Sujeto") = "S" Then
                    If lerCompras("PorcImponib") > 0 Then
                        Me.baseImp1 = Me.baseImp1 + (lerCompras("imponible") + lerCompras("ImporteImpuesto"))
                    Else
                        Me.baseExenta1 = Me.baseExenta1 + (lerCompras("imponible") + lerCompras("ImporteImpuesto"))
                    End If
                Else
                    If lerCompras("PorcImponib") > 0 Then
                        Me.baseImp2 = Me.baseImp2 + (lerCompras("imponible") + lerCompras("ImporteImpuesto"))
                    Else
                        Me.baseExenta2 = Me.baseExenta2 + (lerCompras("imponible") + lerCompras("ImporteImpuesto"))
                    End If
                End If
            End If

            Dim valorImpuesto As Double = lerCompras("Valor")
            ' Only rates 12 and 14 get their own codes. Every other rate, including the usual
            ' ones, gets 0.
            Select Case valorImpuesto
                Case 12
                    drCompras("codImpuesto") = 2
                Case 14
                    drCompras("codImpuesto") = 3
                Case Else
                    drCompras("codImpuesto") = 0
            End Select

            ' Recargo and ImporteImpuesto are summed over all lines for the totals below.
            Me.baseRet = Me.baseRet + lerCompras("Recargo")
            Me.cuotaTotal = Me.cuotaTotal + lerCompras("ImporteImpuesto")

            dtCompras.Rows.Add(drCompras)
            linea += 1
        End While
        lerCompras.Close()

        'Totales
        Me.baseSujetaTotal = Me.baseImp1 + Me.baseImp2
        Me.baseExentaTotal = Me.baseExenta2 + Me.baseExenta1
        Me.ImpTotal = Me.baseSujetaTotal + Me.baseExentaTotal
        Me.baseNeta = Me.ImpTotal - Me.baseRet
        Me.totalImporte = Me.baseNeta + Me.cuotaTotal

        Return dsCompras
    End Function

    ''' <summary>
    ''' Builds the "Totales" table with one row per TIPO_IVA from a grouped query joined to the
    ''' header.
    ''' </summary>
    Private Function cargaTotales() As System.Data.DataSet
        Dim tablaLineas As String = "FACTURA_LIN"
        Dim tablaGrabacion As String = "factura_cab"
        Dim campoTicket As String = "NUM_TICKET"
        If esboleta Then
            tablaLineas = "BOLETA_LIN"
            tablaGrabacion = "boleta_cab"
        End If

        ' Creamos un DataSet
        Dim dsCompras As New DataSet

        ' Generamos el contenido de la Tabla
        Dim dtCompras As DataTable = dsCompras.Tables.Add("Totales")

        ' Columnas
        dtCompras.Columns.Add("tipo")
        dtCompras.Columns.Add("Base")
        dtCompras.Columns.Add("importe")
        dtCompras.Columns.Add("base2")
        dtCompras.Columns.Add("porc2")

        ' Listamos
        Dim linea As Integer = 1
        Dim sql As String = "Select * From " & tablaLineas & " Where NUM_TICKET=" & numFactura
        ' Query para obtener los datos de las bases imponibles
        sql = "Select " & tablaLineas & ".TIPO_IVA, Sum(" & tablaLineas & ".IMPORTE) as IMPORTE, Sum(IMPORTE_DTO) as IMPORTE_DTO, Max(DESCUENTO) as DESCUENTO From " & tablaLineas &
            " Inner Join " & tablaGrabacion & " On " & tablaLineas & "." & campoTicket & " = " & tablaGrabacion & ".NUM_TICKET Where " & tablaLineas & "." & campoTicket & "=" & numFactura & " Group By TIPO_IVA"
        Dim lerCompras As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        While lerCompras.Read
            ' Fila
            Dim drCompras As DataRow = dtCompras.NewRow

            Dim importeDescuento As Double = lerCompras("IMPORTE_DTO")
            Dim baseImponible As Double

            ' The discount amount is subtracted only when some line of that tax type has a nonzero
            ' DESCUENTO. Example: IMPORTE 100, IMPORTE_DTO 10 and DESCUENTO 5 give Base "90.00"
            ' and importe "10.00".
            If lerCompras("DESCUENTO") = 0 Then
                baseImponible = lerCompras("IMPORTE")
            Else
                baseImponible = lerCompras("IMPORTE") - importeDescuento
            End If

            drCompras("tipo") = lerCompras("TIPO_IVA")
            drCompras("Base") = FormatNumber(baseImponible, 2)
            drCompras("importe") = FormatNumber(importeDescuento, 2)

            'Para crear etiqueta Descuentos
            If descuentoProducto > 0 Then
                Dim mBaseImp As Double = ObtenerPorcentajeIva(lerCompras("TIPO_IVA"))
                drCompras("base2") = FormatNumber(mBaseImp, 2)
                drCompras("porc2") = FormatNumber(baseImponible * (mBaseImp / 100), 2)

            End If

            dtCompras.Rows.Add(drCompras)
            linea += 1
        End While
        lerCompras.Close()

        Return dsCompras
    End Function

    ''' <summary>
    ''' Same grouped query as cargaTotales, but it always fills base2 (rate) and porc2 (tax on the
    ''' base) in a "DescuentoSobreTotal" table.
    ''' </summary>
    Private Function cargaDescuentos() As System.Data.DataSet
        Dim tablaLineas As String = "FACTURA_LIN"
        Dim tablaGrabacion As String = "factura_cab"
        Dim campoTicket As String = "NUM_TICKET"
        If esboleta Then
            tablaLineas = "BOLETA_LIN"
            tablaGrabacion = "boleta_cab"
        End If

        ' Creamos un DataSet
        Dim dsCompras As New DataSet

        ' Generamos el contenido de la Tabla
        Dim dtCompras As DataTable = dsCompras.Tables.Add("DescuentoSobreTotal")

        ' Columnas
        dtCompras.Columns.Add("base2")
        dtCompras.Columns.Add("porc2")

        ' Listamos
        Dim linea As Integer = 1
        Dim sql As String = "Select * From " & tablaLineas & " Where NUM_TICKET=" & numFactura
        ' Query para obtener los datos de las bases imponibles
        sql = "Select " & tablaLineas & ".TIPO_IVA, Sum(" & tablaLineas & ".IMPORTE) as IMPORTE, Sum(IMPORTE_DTO) as IMPORTE_DTO, Max(DESCUENTO) as DESCUENTO From " & tablaLineas &
            " Inner Join " & tablaGrabacion & " On " & tablaLineas & "." & campoTicket & " = " & tablaGrabacion & ".NUM_TICKET Where " & tablaLineas & "." & campoTicket & "=" & numFactura & " Group By TIPO_IVA"
        Dim lerCompras As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        While lerCompras.Read
            ' Fila
            Dim drCompras As DataRow = dtCompras.NewRow

            Dim importeDescuento As Double = lerCompras("IMPORTE_DTO")
            Dim baseImponible As Double

            If lerCompras("DESCUENTO") = 0 Then
                baseImponible = lerCompras("IMPORTE")
            Else
                baseImponible = lerCompras("IMPORTE") - importeDescuento
            End If

            'Para crear etiqueta Descuentos
            Dim mBaseImp As Double = ObtenerPorcentajeIva(lerCompras("TIPO_IVA"))
            drCompras("base2") = FormatNumber(mBaseImp, 2)
            drCompras("porc2") = FormatNumber(baseImponible * (mBaseImp / 100), 2)

            dtCompras.Rows.Add(drCompras)
            linea += 1
        End While
        lerCompras.Close()

        Return dsCompras
    End Function

    ''' <summary>
    ''' The tax type arrives as text converted from a number, so a decimal comma from the regional
    ''' settings is turned into a point to keep the SQL literal numeric. Example: "21,5" becomes
    ''' 21.5. No row or NULL gives 0.
    ''' </summary>
    Private Function ObtenerPorcentajeIva(ByVal tipoIva As String) As Double
        Dim porcentaje As Double = 0
        Dim sql As String = "select porcentaje_iva from porciva where tipimpos_iva=" & tipoIva.Replace(",", ".")
        Dim lector As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If lector.Read Then
            porcentaje = IIf(IsDBNull(lector("PORCENTAJE_IVA")), 0, lector("porcentaje_iva"))
        End If
        lector.Close()
        Return porcentaje
    End Function

    ''' <summary>
    ''' Returns the product type code for the id, defaulting to "01" when there is no row or the
    ''' value is NULL, and cut to two characters. Example: "0123" becomes "01".
    ''' </summary>
    Public Function ObtenerTipoProducto(ByVal cod As Long) As String
        Dim tprod As String = "01"
        Dim sqlProd As String = "Select * From tb_Tbai_TipoProductos tl where tl.id_Tbai_TipoProducto=" & cod
        Dim lectorProd As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sqlProd)
        If lectorProd.Read Then
            tprod = IIf(IsDBNull(lectorProd("COD_TIPO_PROD")), "01", lectorProd("COD_TIPO_PROD"))
        End If
        lectorProd.Close()
        If tprod.Length > 2 Then tprod = tprod.Substring(0, 2)

        Return tprod
    End Function

    ''' <summary>
    ''' Same lookup as ObtenerTipoProducto but reads COD_IMP_TBAI, defaulting to "0" and cut to two
    ''' characters.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(ByVal cod As Long) As String
        Dim tprod As String = "0"
        Dim sqlProd As String = "Select * From tb_Tbai_TipoProductos tl where tl.id_Tbai_TipoProducto=" & cod
        Dim lectorProd As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sqlProd)
        If lectorProd.Read Then
            tprod = IIf(IsDBNull(lectorProd("COD_IMP_TBAI")), "0", lectorProd("COD_IMP_TBAI"))
        End If
        lectorProd.Close()
        If tprod.Length > 2 Then tprod = tprod.Substring(0, 2)
        Return tprod
    End Function

End Class
