' Rebuilds and resubmits the electronic registration record of an existing sale, either a full
' invoice from VENTA/VENT_DET or a ticket from BOLETA/BOLT_DET. Construction stores the sale
' number and loads the header and the stored chain value through DatosFactura. Enviar then picks
' CrearFactura or CrearTicket, which gather issuer, customer, line and discount data, compute a QR
' string and a SHA-256 fingerprint, and build an XML document. Procesa writes, signs and records
' that XML, prints it if asked, and either marks it as handled offline or sends it and stores the
' reply status. Most data passes through fields, so the lookups that fill them must run before
' those fields are read.
Imports System.IO
Imports System.Xml

Public Class SubsanacionAltaVF_T

    ''datos de la factura original'''''
    Dim NumFactura As String
    ''' <summary>
    ''' Set from NumFactura when the record is built; it is the suffix of the invoice id and the
    ''' base name of every XML file Procesa writes.
    ''' </summary>
    Dim IdControlPV As String = ""
    Dim NombreRazon As String
    Dim CodigoActividad As String = "01"
    ''' <summary>
    ''' Endpoint read only by getToken, together with TerminalVF.
    ''' </summary>
    Dim UrlBaseToken As String = "https://verifactu.example/token"
    ''' <summary>
    ''' Filled from EMPRESA.VF_TERMINAL by ObtenerEmisor; it stays empty until that lookup has run.
    ''' </summary>
    Dim TerminalVF As String = ""
    ''' <summary>
    ''' Certificate file name relative to the application folder, and its password; both are read
    ''' from EMPRESA by ObtenerEmisor and used by Procesa for signing and sending.
    ''' </summary>
    Dim Certificado As String
    Dim PasswCertificado As String

    ''' <summary>
    ''' Running totals that DatosComponentesYDescuentos adds to with +=. They start at zero for each
    ''' new instance and feed the QR, the fingerprint and the XML builders.
    ''' </summary>
    Dim TotalServGravados As Decimal
    Dim TotalServExentos As Decimal
    Dim TotalMercGravadas As Decimal
    Dim TotalMercExentas As Decimal
    Dim TotalGravado As Decimal
    Dim TotalExento As Decimal
    Dim TotalVenta As Decimal
    Dim TotalDescuentos As Decimal
    Dim TotalBase As Decimal
    Dim CuotaFactura As Decimal
    Dim TotalFactura As Decimal

    ''' <summary>
    ''' True when the sale header's imp_incluido is non-zero. It decides whether line prices are
    ''' treated as already containing tax.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Dim FechaFactura As Date
    Dim NumFacConsecutivo As String = ""
    Dim Serie As String = "TPV"
    Dim TipoVenta As String = "TPV"
    Dim Observaciones As String = ""
    Dim CodigoPostal As String = ""
    Dim NumeroCalle As String = ""
    Dim Calle As String = ""
    Dim NombreEmisor As String
    Dim CodCliente As Integer
    Dim IdReceptor As String = ""
    Dim TipoIdReceptor As String
    ''' <summary>
    ''' Local folder under the application path where the unsigned, signed and response XML files
    ''' are written.
    ''' </summary>
    Dim path_gurfact_local As String = Application.StartupPath & "\Verifactu\Envios"

    ''' <summary>
    ''' Chooses the ticket tables (BOLETA/BOLT_DET) and the ES_BOLETA value 2 instead of the invoice
    ''' tables and value 1.
    ''' </summary>
    Dim esBoleta As Boolean = False
    Dim Impresora As String
    Dim NumCaracteres As Integer
    Dim NumVentaTicket As String
    Dim Entrega As String
    Dim Cambio As String
    Dim Puerto As String
    Dim SecuenciaCorte As String
    Dim NumDecimales As Integer = 2
    Dim idTerminal As String
    Dim imprimir As Boolean = False
    Dim NroCopias As Integer = 1
    Dim TieneReceptor As Boolean = False
    ''' <summary>
    ''' Stays -1 in this class and is written as num_venta_rect on every update Procesa makes.
    ''' </summary>
    Dim Numventa_rect As Long = -1
    Dim NumFacturaRectificada As String = ""
    ''' <summary>
    ''' Chained into the fingerprint input; this class never assigns it, so it keeps its initial
    ''' value.
    ''' </summary>
    Dim HuellaAnterior As String = ""
    Dim TipoRectificativa As String = ""
    Dim TablaVF As String = "NUM_Factura_VF"
    ''' <summary>
    ''' Taken from EMPRESA.VF_COD_POSTAL by ObtenerEmisor and inserted into NumFacConsecutivo when
    ''' it is not empty.
    ''' </summary>
    Dim idFactura As String
    Dim idDispositivo As String = ""
    Dim Version As String = ""
    Public ErrorServidor As Boolean = False
    Dim ServidorPruebas As Boolean = False
    Dim Provincia As String = ""
    ''' <summary>
    ''' Value of NUM_Factura_VF.cadena read in DatosFactura. Procesa writes the current fingerprint
    ''' into that column, so a later instance for the same sale reads the fingerprint stored by the
    ''' previous send.
    ''' </summary>
    Dim Cadena As String = ""
    Dim Accion As String = ""
    Dim TipoSistema As String = "TPV"
    ''' <summary>
    ''' Initial value before ObtenerEmisor maps it to "S" or "N".
    ''' </summary>
    Dim FirmaNifPrestador As String = "1"
    Dim qr_cadena As String = "" ' recibe la cadena que se le pasa al método generar_qr()
    Dim HuellaActual As String = ""
    ''' <summary>
    ''' Online flag read in DatosFactura. When False, Procesa records the sale locally and skips the
    ''' network send.
    ''' </summary>
    Dim VF_Habilitado As Boolean = True

    ''' <summary>
    ''' Constructor for resending a known sale with a given action string. Principal.bd and
    ''' Principal.con must be assigned first, because obtenerNombreBD and DatosFactura query through
    ''' them.
    ''' </summary>
    Sub New(ByVal _bd As ConexionNet, ByVal numero As String, ByVal _esboleta As Boolean, ByVal _accion As String)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        Me.NumFactura = numero
        Me.esBoleta = _esboleta
        Me.Accion = _accion
        Principal.tipo_programa = obtenerNombreBD()
        Me.ServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not File.Exists(Application.StartupPath & "\Verifactu") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Verifactu")
        If Not File.Exists(Me.path_gurfact_local) Then My.Computer.FileSystem.CreateDirectory(Me.path_gurfact_local)
        Me.DatosFactura()
    End Sub
    ''' <summary>
    ''' Constructor used when a receipt may also be printed: it stores the printer settings used by
    ''' ImprimirVerifactu, and the sale number arrives as a Long and is kept as text.
    ''' </summary>
    Sub New(ByVal _bd As ConexionNet, ByVal _impresora As String, ByVal _numCaracteres As Integer, ByVal numVenta As Long,
            ByVal _entrega As String, ByVal _cambio As String, ByVal _secuenciaCorte As String, ByVal _puerto As String,
            ByVal _numDecimales As Integer, ByVal _iderminal As String, Optional ByVal boleta As Boolean = False, Optional ByVal _nroCopias As Integer = 1, Optional ByVal _imprimir As Boolean = False)

        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        Me.NumFactura = CStr(numVenta)
        Me.esBoleta = boleta
        Me.Impresora = _impresora
        Me.NumCaracteres = _numCaracteres
        Me.Entrega = _entrega
        Me.Cambio = _cambio
        Me.SecuenciaCorte = _secuenciaCorte
        Me.Puerto = _puerto
        Me.NumDecimales = _numDecimales
        Me.idTerminal = _iderminal
        Me.NroCopias = _nroCopias
        Me.imprimir = _imprimir
        Principal.tipo_programa = obtenerNombreBD()
        Me.ServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not File.Exists(Application.StartupPath & "\Verifactu") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Verifactu")
        If Not File.Exists(Me.path_gurfact_local) Then My.Computer.FileSystem.CreateDirectory(Me.path_gurfact_local)
        Me.DatosFactura()
    End Sub

    ''' <summary>
    ''' Uses the database file name without its ".gdb" part, upper-cased; for example a data source
    ''' path ending in "shop.gdb" gives "SHOP". When the connection string contains either of two
    ''' specific markers, the connection's Database name is used instead. The result becomes
    ''' Principal.tipo_programa, which drives the licence lookup.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim db As String = ""
        db = Split(IO.Path.GetFileName(Principal.con.DataSource), ".gdb")(0)
        If LCase(Principal.con.ConnectionString).Contains("alvatec") Or LCase(Principal.con.ConnectionString).Contains("gartatro") Then
            db = Principal.con.Database
        End If
        Return UCase(db)
    End Function

    ''' <summary>
    ''' Loads the sale header and the stored chain value. Fields that are null in the database get
    ''' defaults: the current date for fecha and customer code 0.
    ''' </summary>
    Sub DatosFactura()

        Dim TABLA As String = "VENTA"
        If Me.esBoleta Then TABLA = "BOLETA"
        Dim ImpuestoFactura As Double = 0.0

        Dim sql As String = "SELECT * FROM " & TABLA & " a WHERE num_venta = " & NumVentaSql()
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then

            Me.FechaFactura = IIf(IsDBNull(dr("fecha")), Date.Now, dr("fecha"))
            ' The customer code for ObtenerDatoreceptor is taken from the forma_pago column of the
            ' header.
            Me.CodCliente = IIf(IsDBNull(dr("forma_pago")), 0, dr("forma_pago"))

            Me.ImpuestoIncluido = IIf(dr("imp_incluido") = 0, False, True)
            ImpuestoFactura = IIf(IsDBNull(dr("tasa_impuesto")), 0, dr("tasa_impuesto"))

            ' The header's NUM_FACTURA value is kept as the device id passed to ObtenerVersion.
            Me.idDispositivo = IIf(IsDBNull(dr("NUM_FACTURA")), "", dr("NUM_FACTURA"))
            If Not IsDBNull(dr("serie")) Then
                Select Case dr("serie")
                    Case 1
                        Me.Serie = "TPV"
                    Case 2
                        Me.Serie = "TPV"
                    Case Else
                        Me.Serie = "TPV"
                End Select
            End If

        End If
        dr.Close()

        ' NUM_Factura_VF tells the two sources apart with ES_BOLETA: 1 for invoices and 2 for
        ' tickets, the same pairing used by every later query and update.
        sql = "SELECT  isnull(cadena,'') as cadena " &
            "FROM NUM_Factura_VF where Num_venta = " & NumVentaSql() &
            " AND ES_BOLETA = " & IIf(Not Me.esBoleta, 1, 2)
        dr = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            Me.Cadena = IIf(IsDBNull(dr("cadena")), "", dr("cadena"))
        End If
        dr.Close()

        Me.VF_Habilitado = FuncionesComunes.VeriFactuModoOnline(Principal.bd)

    End Sub

    ''' <summary>
    ''' Returns the highest num_factura_g among rows of type 'Normal' minus one. A maximum of 57
    ''' gives 56, and a null maximum gives 1 - 1 = 0.
    ''' </summary>
    Function ObtenerNumFacConsecutivo() As Long

        Dim NumFac As Long = 1
        Dim filtro_tipo As String = "Normal"

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT max(num_factura_g) as NumFactura from NUM_Factura_VF" &
                                                     " WHERE tipo = '" & filtro_tipo & "'")

        If dr.Read Then
            NumFac = IIf(IsDBNull(dr("NumFactura")), 1, dr("NumFactura"))
        Else

        End If
        dr.Close()
        NumFac = NumFac - 1

        Return NumFac

    End Function

    ''' <summary>
    ''' Returns the num_factura_g stored for this sale and source, or -1 when there is no row or the
    ''' value is null.
    ''' </summary>
    Function obtenerUltimaFactura() As Long

        Dim NumFac As Long = -1

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("SELECT num_factura_g FROM NUM_Factura_VF WHERE num_venta = " & NumVentaSql() &
                                                     " AND ES_BOLETA = " & IIf(Not Me.esBoleta, 1, 2))
        If dr.Read Then
            NumFac = IIf(IsDBNull(dr("num_factura_g")), -1, dr("num_factura_g"))
        End If
        dr.Close()

        Return NumFac

    End Function

    ''' <summary>
    ''' Entry point after construction: invoices go through CrearFactura and tickets through
    ''' CrearTicket, and both end in Procesa.
    ''' </summary>
    Public Sub Enviar()
        If Me.esBoleta = False Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    Sub CrearFactura()

        ' These four lookups must run first and in this order of effect. ObtenerEmisor fills
        ' idFactura and the certificate fields, ObtenerDatoreceptor sets TieneReceptor, and
        ' DatosComponentesYDescuentos fills the totals used below.
        Dim dempresa As EmisorPV = ObtenerEmisor()
        Dim dcliente As ReceptorPV = ObtenerDatoreceptor()
        Dim dt_facturas As DataSet = DatosComponentesYDescuentos()
        Dim dt_descuentos As DataSet = ObtenerDescuentos()

        ' Builds the invoice id prefix. With idFactura "ABC" it becomes "Factura_" plus a 14-digit
        ' timestamp plus "__ABC_"; with an empty idFactura it ends in "__". The sale number is
        ' appended wherever the id is used.
        Me.NumFacConsecutivo = "Factura_" & System.DateTime.Now.ToString("yyyyMMddHHmmss") & "_"

        If Me.idFactura.Length > 0 Then
            Me.NumFacConsecutivo = Me.NumFacConsecutivo & "_" & Me.idFactura & "_"
        Else
            Me.NumFacConsecutivo = Me.NumFacConsecutivo & "_"
        End If

        Me.IdControlPV = Me.NumFactura

        Dim nombre_programa As String = ""
        Dim licencia_programa As String = ""
        Dim versionXadesNet As String = ""

        Me.Version = FuncionesComunes.ObtenerVersion(Principal.bd, Me.idDispositivo)

        '''''''''''obtenemos la licencia
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, licencia_programa, nombre_programa, versionXadesNet, Me.Version)
        Dim nombreSoftware As String = "01"
        ' Databases whose name contains "gartatro" use software code "02" and a fixed XAdES
        ' version, replacing what the licence lookup returned.
        If Principal.tipo_programa.ToLower.Contains("gartatro") Then
            nombreSoftware = "02"
            versionXadesNet = "3.1.0.1"
        End If

        Dim generarQr As New GenerarQr
        ' The QR string uses the issuer id, the full invoice id, the date as dd-MM-yyyy, the sales
        ' total, and the online and test-server flags. It is stored later by Procesa.
        Me.qr_cadena = generarQr.GenerarURL(dempresa.Identificacion_Numero, Me.NumFacConsecutivo & Me.IdControlPV, Me.FechaFactura.ToString("dd-MM-yyyy"), Me.TotalVenta, Me.VF_Habilitado, Me.ServidorPruebas)

        Dim hash As New GenerarHuella
        ' The invoice type is "F1" when a customer id was found and "F2" otherwise. The generation
        ' timestamp carries its UTC offset, so the fingerprint changes on every run even for the
        ' same sale.
        Dim cadenaHash As String = hash.GenerarCadenaBaseAlta(dempresa.Identificacion_Numero, Me.NumFacConsecutivo & Me.IdControlPV, Me.FechaFactura.ToString("dd-MM-yyyy"),
                                                                                 CStr(IIf(Me.TieneReceptor, "F1", "F2")), Me.CuotaFactura, Me.TotalVenta, Me.HuellaAnterior, System.DateTime.Now.ToString("yyyy-MM-dd'T'HH:mm:sszzz"))

        Me.HuellaActual = hash.GenerarHuellaSHA256(cadenaHash)

        ''''''''enviamos los datos del xml para su generación y envío
        Dim objFacturaReenvio As FacturaReenvioAltaVF = New FacturaReenvioAltaVF(Me.IdControlPV, Me.HuellaActual, dempresa, dcliente, nombreSoftware, dt_facturas, dt_descuentos,
                                   Me.NumFacConsecutivo, Me.TotalServGravados, Me.TotalServExentos, Me.TotalMercGravadas, Me.TotalMercExentas, Me.TotalGravado, Me.TotalExento,
                                   Me.TotalVenta, Me.TotalDescuentos, Me.TotalBase, Me.CuotaFactura, Me.TotalFactura, nombre_programa, licencia_programa, Me.TieneReceptor,
                                   Me.Numventa_rect, Me.TipoRectificativa, Me.NumFacturaRectificada, Me.HuellaAnterior, Me.Version,
                                   Me.FechaFactura, versionXadesNet, Me.TipoSistema, Me.FirmaNifPrestador, Decimal.Zero, DateTime.MinValue)
        Dim xmlFactura As XmlDocument = objFacturaReenvio.CreaXMLFacturaElectronica
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Procesa(xmlFactura)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    End Sub
    ''' <summary>
    ''' Ticket variant of CrearFactura: the QR is built with the online flag fixed to False, the
    ''' type is always "F2", and no software-code override is applied. The ticket builder also
    ''' receives the stored chain value and the action string.
    ''' </summary>
    Sub CrearTicket()
        ' Any exception here is shown in a message box and then rethrown, so the caller still
        ' sees the failure. CrearFactura has no such handler, so its exceptions
        ' propagate.
        Try
            Dim dempresa As EmisorPV = ObtenerEmisor()
            Dim dcliente As ReceptorPV = ObtenerDatoreceptor()
            Dim dt_facturas As DataSet = DatosComponentesYDescuentos()
            Dim dt_descuentos As DataSet = ObtenerDescuentos()

            ' Same id prefix rule as in CrearFactura.
            Me.NumFacConsecutivo = "Factura_" & System.DateTime.Now.ToString("yyyyMMddHHmmss") & "_"

            If Me.idFactura.Length > 0 Then
                Me.NumFacConsecutivo = Me.NumFacConsecutivo & "_" & Me.idFactura & "_"
            Else
                Me.NumFacConsecutivo = Me.NumFacConsecutivo & "_"
            End If

            Me.IdControlPV = Me.NumFactura

            Dim nombre_programa As String = ""
            Dim licencia_programa As String = ""
            Dim versionXadesNet As String = ""

            Me.Version = FuncionesComunes.ObtenerVersion(Principal.bd, Me.idDispositivo)

            '''''''''''obtenemos la licencia
            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, licencia_programa, nombre_programa, versionXadesNet, Me.Version)

            Dim generarQr As New GenerarQr
            Me.qr_cadena = generarQr.GenerarURL(dempresa.Identificacion_Numero, Me.NumFacConsecutivo & Me.IdControlPV, Me.FechaFactura.ToString("dd-MM-yyyy"), Me.TotalVenta, False, Me.ServidorPruebas)

            Dim huella As New GenerarHuella
            Dim cadenaHash As String = huella.GenerarCadenaBaseAlta(dempresa.Identificacion_Numero, Me.NumFacConsecutivo & Me.IdControlPV, Me.FechaFactura.ToString("dd-MM-yyyy"),
                                                             "F2", Me.CuotaFactura, Me.TotalVenta, Me.HuellaAnterior, System.DateTime.Now.ToString("yyyy-MM-dd'T'HH:mm:sszzz"))

            Me.HuellaActual = huella.GenerarHuellaSHA256(cadenaHash)

            ''''''''enviamos los datos del xml para su generación y envío
            Dim objFacturaReenvio As FacturaReenvioAlta = New FacturaReenvioAlta(Me.IdControlPV, Me.CodigoActividad, dempresa, dcliente, Me.TipoVenta, Me.Observaciones, Me.Serie,
                                       dt_facturas, dt_descuentos, Me.NumFacConsecutivo, Me.TotalServGravados, Me.TotalServExentos, Me.TotalMercGravadas, Me.TotalMercExentas, Me.TotalGravado, Me.TotalExento,
                                       Me.TotalVenta, Me.TotalDescuentos, Me.TotalBase, Me.CuotaFactura, Me.TotalFactura, nombre_programa, licencia_programa, Me.TieneReceptor,
                                       Me.Version, Me.FechaFactura, versionXadesNet, Me.Cadena, Me.Accion, Me.TipoSistema, Me.FirmaNifPrestador)
            Dim xmlFactura As XmlDocument = objFacturaReenvio.CreaXMLFacturaElectronica
            Procesa(xmlFactura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Creates a fresh printer object for each copy; with NroCopias 0 or less the loop body never
    ''' runs.
    ''' </summary>
    Public Sub ImprimirVerifactu()
        For i = 1 To Me.NroCopias
            Dim _imprimir As New ImprimirVF_T(Principal.bd, Me.idTerminal, Me.NumDecimales)
            _imprimir.ImprimirVeriFactu(Me.Impresora, Me.NumCaracteres, CLng(Me.NumFactura), Me.Entrega, Me.Cambio, Me.SecuenciaCorte, Me.Puerto, False, False, Me.esBoleta)
        Next
    End Sub
    ''' <summary>
    ''' Order matters here: the XML is written to disk and signed, the QR string and the fingerprint
    ''' are recorded, the receipt is printed, and only then is the record sent or marked as offline.
    ''' Because printing comes before the send, a receipt is printed even when sending fails.
    ''' </summary>
    Sub Procesa(ByVal xmlFactura As XmlDocument)

        '####### Guardar el XML
        Dim path_documento_xml_local As String = Me.path_gurfact_local & "\"

        Dim nombre_archivo As String = Me.IdControlPV
        ' Ticket files get a "_ticket" suffix, so an invoice and a ticket with the same number do
        ' not overwrite each other's files.
        If Me.esBoleta Then nombre_archivo = nombre_archivo & "_ticket"

        Dim xmlFacturalocal As XmlDocument = xmlFactura
        xmlFacturalocal.Save(path_documento_xml_local & nombre_archivo & ".xml")

        ' Rewrites the same file through a UTF-8 encoding without a byte-order mark, replacing
        ' what Save produced just before.
        Dim writer = New XmlTextWriter(path_documento_xml_local & nombre_archivo & ".xml", New System.Text.UTF8Encoding(False))
        xmlFacturalocal.WriteTo(writer)
        writer.Close()
        xmlFacturalocal = Nothing
        Dim path_certificado As String = Application.StartupPath & "\" & Me.Certificado

        ''''''''''''''''''''''''''''''''''''''''''''''
        '###### Firmar el XML
        ''''''''''''''''''''''''''''''''''''''''''''''

        Dim firma_verifactu As New FirmaVF
        ' The signer is given the unsigned file path, and the next step expects a sibling file
        ' with the "-signed.xml" suffix to exist.
        firma_verifactu.FirmaXML_Verifactu(path_documento_xml_local & nombre_archivo & ".xml", path_certificado, False, Me.PasswCertificado)

        Dim XmlFacturalocal_firmado As New Xml.XmlDocument
        XmlFacturalocal_firmado.Load(path_documento_xml_local & nombre_archivo & "-signed.xml")
        Dim resultadoRecepcion As Boolean = True

        ' TextoSql doubles single quotes, so a QR string containing an apostrophe still forms a
        ' valid literal.
        Principal.bd.GrabacionBD("UPDATE NUM_Factura_VF SET qr_string = '" & TextoSql(Me.qr_cadena) & "' WHERE num_venta = " & NumVentaSql() & " AND es_boleta = " & IIf(Not Me.esBoleta, 1, 2))

        ''''''''''''marcamos la factura con la huella y la fecha
        Dim campos As String = "huella='" & TextoSql(Me.HuellaActual) & "',"
        campos = campos & "num_factura='" & TextoSql(Me.NumFacConsecutivo) & "',"
        campos = campos & "fecha='" & System.DateTime.Now.ToString("dd-MM-yyyy") & "',"
        campos = campos & "cadena='" & TextoSql(Me.HuellaActual) & "',"
        ' fecha is stored as dd-MM-yyyy, while fecha_generacion_registro uses dd.MM.yyyy HH:mm:ss.
        campos = campos & "fecha_generacion_registro='" & System.DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss") & "',"
        campos = campos & "num_venta_rect='" & CStr(Me.Numventa_rect) & "',"
        Dim condicion As String = "num_venta=" & NumVentaSql() & " AND ES_BOLETA = " & IIf(Not Me.esBoleta, 1, 2)
        Principal.bd.Update_BD_Local("NUM_Factura_VF", campos, "", False, condicion, False, "", "", "", -1)

        If Me.imprimir Then
            Me.ImprimirVerifactu()
        End If

        ' Offline mode: the row is marked processed with a fixed message and a log entry is
        ' written, and nothing is sent.
        If Me.VF_Habilitado = False Then

            Dim error_db As String = "0-Control PV"

            Dim msg As String = ""

            msg = "procesado='S',"
            msg = msg & "num_venta_rect='" & CStr(Me.Numventa_rect) & "',"
            msg = msg & "mensaje='" & error_db & "',"
            Dim condicion_msg As String = "num_venta=" & NumVentaSql() & " AND ES_BOLETA = " & IIf(Not Me.esBoleta, 1, 2)
            Principal.bd.Update_BD_Local("NUM_Factura_VF", msg, "", False, condicion_msg, False, "", "", "", -1)

            Principal.bd.GrabacionBD("log_FacturaVF")

        Else

            '''''''''''''' 3.- Recepcioón de Facturas''''''''''' ---> No llevan firma xades
            Dim RecepcionFact As New RecepcionPV
            RecepcionFact.comprobanteXml = XmlFacturalocal_firmado.OuterXml()
            XmlFacturalocal_firmado = Nothing

            Dim ResultadoRecepcionFact As String = ""

            Dim com_veri As New ComunicacionVF
            ' Sends the signed XML with the client certificate. Success or failure is then read
            ' from com_veri's errorServ flag and its response objects, not from a return value.
            com_veri.EnvioDatosWR(path_certificado, Me.PasswCertificado, RecepcionFact, Me.ServidorPruebas, False)

            ' On a server error the attempt goes to both logs, and ErrorServidor tells the caller
            ' the send failed; the NUM_Factura_VF row is not marked processed.
            If (com_veri.errorServ) Then
                'guardamos el error en el historificador

                Principal.bd.GrabacionBD("log_FacturaVF")
                Principal.bd.GrabacionBD("log_FacturaVF_error")
                Me.ErrorServidor = True
            Else

                Dim jsonEnvio As String = ""
                jsonEnvio = com_veri.jsonEnvio

                Dim jsonRespuesta As String = ""
                '''''''guardamos el json
                jsonRespuesta = com_veri.jsonRespuesta

                '''''''''''''''''''''''''''''''''''''''''''''''''''
                'gurdamos la respuesta con el mensaje
                '''''''''''''''''''''''''''''''''''''''''''''''''''

                If Not IsNothing(com_veri.xmlRespuesta) Then

                    com_veri.xmlRespuesta.Save(path_documento_xml_local & nombre_archivo & "_respuesta.xml")

                    Dim doc As New XmlDocument
                    ' The response is reloaded into a new document so that a namespace manager
                    ' bound to its name table can resolve the ns2 prefix used in the XPath
                    ' queries.
                    doc.LoadXml(com_veri.xmlRespuesta.InnerXml)
                    Dim nsmgr_fact_elect As New XmlNamespaceManager(doc.NameTable)
                    nsmgr_fact_elect.AddNamespace("ns2", "https://www2.agenciatributaria.gob.es/static_files/common/internet/dep/aplicaciones/es/aeat/tikeV1.0/cont/ws/SuministroInformacion.xsd")

                    Dim nodoEstadoEnvio As XmlNode = doc.SelectSingleNode("//ns2:EstadoEnvio", nsmgr_fact_elect)
                    Dim estado_envio As String = ""
                    ' A missing EstadoEnvio node leaves the status empty, which the check below
                    ' treats the same as an accepted status.
                    If Not nodoEstadoEnvio Is Nothing Then
                        estado_envio = nodoEstadoEnvio.InnerText
                    Else
                        estado_envio = ""
                    End If
                    Dim consulta As String = ""

                    consulta = "procesado='S',"
                    consulta = consulta & "num_venta_rect='" & CStr(Me.Numventa_rect) & "',"
                    consulta = consulta & "mensaje='" & TextoSql(estado_envio) & "',"
                    Dim condicion_consulta As String = "num_venta=" & NumVentaSql() & " AND ES_BOLETA = " & IIf(Not Me.esBoleta, 1, 2)

                    Principal.bd.Update_BD_Local("NUM_Factura_VF", consulta, "", False, condicion_consulta, False, "", "", "", -1)

                    Principal.bd.GrabacionBD("log_FacturaVF")

                    ' For an empty status or one containing "correcto" in any letter case, the
                    ' presentation timestamp is appended. For example, status "Correcto" with
                    ' timestamp T makes the message "Correcto|T". The response file is also copied
                    ' to the parent Verifactu folder, overwriting any earlier copy.
                    If estado_envio = "" OrElse estado_envio.ToLower.Contains("correcto") Then

                        Dim nodoFecha As XmlNode = doc.SelectSingleNode("//ns2:TimestampPresentacion", nsmgr_fact_elect)
                        Dim csv As String = ""
                        If Not nodoFecha Is Nothing Then
                            csv = nodoFecha.InnerText
                        End If

                        If Not Directory.Exists(Application.StartupPath & "\Verifactu") Then
                            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Verifactu")
                        End If

                        My.Computer.FileSystem.CopyFile(path_documento_xml_local & nombre_archivo & "_respuesta.xml", Application.StartupPath & "\Verifactu\" & nombre_archivo & "_respuesta.xml", True)

                        consulta = "mensaje='" & TextoSql(estado_envio & "|" & csv) & "',"
                        Principal.bd.Update_BD_Local("NUM_Factura_VF", consulta, "", False, condicion_consulta, False, "", "", "", -1)

                    End If

                Else

                    ' A reply with no XML body is logged as an error, but ErrorServidor stays
                    ' False and the row keeps its earlier state.
                    Principal.bd.GrabacionBD("log_FacturaVF")
                    Principal.bd.GrabacionBD("log_FacturaVF_error")

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the access token for UrlBaseToken and TerminalVF. TerminalVF is empty until
    ''' ObtenerEmisor has run. Errors are shown in a message box and then rethrown.
    ''' </summary>
    Function getToken() As String

        Try
            Dim datosToken As New TokenHaciendaPV
            datosToken.GetTokenHacienda(Me.UrlBaseToken, Me.TerminalVF)
            Return datosToken.accessToken

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads only the first EMPRESA row and returns Nothing when the table is empty. As a side
    ''' effect it fills the address, terminal, certificate, idFactura, province and system-type
    ''' fields that later steps read.
    ''' </summary>
    Private Function ObtenerEmisor() As EmisorPV

        Dim emisor As EmisorPV = Nothing

        Dim sql As String = "SELECT * FROM EMPRESA"
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then

            emisor = New EmisorPV(IIf(IsDBNull(dr("VF_IDENTIFICACION_VERIFACTU")), "", dr("VF_IDENTIFICACION_VERIFACTU")),
                                  IIf(IsDBNull(dr("VF_NOMBRE")), "", dr("VF_NOMBRE")),
                                  IIf(IsDBNull(dr("VF_CALLE")), "", dr("VF_CALLE")),
                                  IIf(IsDBNull(dr("VF_CALLE_NRO")), "", dr("VF_CALLE_NRO")),
                                  IIf(IsDBNull(dr("VF_POBLACION")), "", dr("VF_POBLACION")),
                                  IIf(IsDBNull(dr("VF_PROVINCIA")), "", dr("VF_PROVINCIA")),
                                  IIf(IsDBNull(dr("VF_COD_POSTAL")), "", dr("VF_COD_POSTAL")),
                                  IIf(IsDBNull(dr("VF_PAIS")), "", dr("VF_PAIS")),
                                  IIf(IsDBNull(dr("VF_TELEFONO")), "", dr("VF_TELEFONO")),
                                  IIf(IsDBNull(dr("VF_EMAIL")), "", dr("VF_EMAIL")))

            Me.NumeroCalle = IIf(IsDBNull(dr("VF_CALLE_NRO")), "", dr("VF_CALLE_NRO"))
            Me.Calle = IIf(IsDBNull(dr("VF_CALLE")), "", dr("VF_CALLE"))
            Me.NombreEmisor = IIf(IsDBNull(dr("VF_NOMBRE")), "", dr("VF_NOMBRE"))
            Me.TerminalVF = IIf(IsDBNull(dr("VF_TERMINAL")), "", dr("VF_TERMINAL"))
            Me.Certificado = IIf(IsDBNull(dr("VF_CERTIFICADO")), "", dr("VF_CERTIFICADO"))
            Me.PasswCertificado = IIf(IsDBNull(dr("VF_PASSW_CERTIFICADO")), "", dr("VF_PASSW_CERTIFICADO"))
            Me.idFactura = IIf(IsDBNull(dr("VF_COD_POSTAL")), "", dr("VF_COD_POSTAL"))
            Me.Provincia = IIf(IsDBNull(dr("VF_PROVINCIA")), "", dr("VF_PROVINCIA"))
            Me.TipoSistema = IIf(IsDBNull(dr("VF_TIPO_FACTURACION")), "TPV", dr("VF_TIPO_FACTURACION"))
            ' The signer flag comes from VF_TERMINAL: "0" maps to "S", and any other value,
            ' including the null default "1", maps to "N". The two system types checked below
            ' force "S" regardless.
            Me.FirmaNifPrestador = IIf(IsDBNull(dr("VF_TERMINAL")), "1", dr("VF_TERMINAL"))

            If Me.FirmaNifPrestador = "0" Then
                Me.FirmaNifPrestador = "S"
            Else
                Me.FirmaNifPrestador = "N"
            End If

            If Me.TipoSistema = "No_Software" Or Me.TipoSistema = "Facturacion_Multi-OT" Then Me.FirmaNifPrestador = "S"

        End If
        dr.Close()

        Return emisor

    End Function

    ''' <summary>
    ''' Looks up the customer by CodCliente. A customer without a country id still gets a full
    ''' record but is treated as having no receptor ("F2"). When no row exists, a generic
    ''' cash-customer record with Spanish defaults is returned.
    ''' </summary>
    Private Function ObtenerDatoreceptor() As ReceptorPV
        Dim receptor As ReceptorPV = Nothing

        Dim sql As String = "select * from clientes where cod_cliente = " & CStr(Me.CodCliente)
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then

            Me.IdReceptor = IIf(IsDBNull(dr("VF_Identificacion_PaisID")), "", dr("VF_Identificacion_PaisID"))
            Me.TipoIdReceptor = "TPV"
            Me.TieneReceptor = True
            If Me.IdReceptor.Length < 1 Then
                Me.IdReceptor = ""
                Me.TieneReceptor = False
            End If

            Dim email As String = IIf(IsDBNull(dr("email")), "", dr("email"))
            Dim extranjero As Boolean = IIf(IsDBNull(dr("extranjero")), False, dr("extranjero"))
            ' The name is the customer's identification and apellidos joined by "|", for example
            ' "X|Y"; with both null it is "|", which Trim leaves unchanged.
            Dim nombre As String = IIf(IsDBNull(dr("VF_IDENTIFICACION_VERIFACTU")), "", dr("VF_IDENTIFICACION_VERIFACTU")) & "|" & IIf(IsDBNull(dr("apellidos")), "", dr("apellidos"))

            receptor = New ReceptorPV(nombre.Trim(), Me.TipoIdReceptor, Me.IdReceptor, "NIF",
                                      IIf(IsDBNull(dr("pais")), "ES", dr("pais")),
                                      IIf(IsDBNull(dr("tipo_id_fiscal")), "07", dr("tipo_id_fiscal")),
                                      IIf(IsDBNull(dr("direccion")), "", dr("direccion")),
                                      IIf(IsDBNull(dr("poblacion")), "", dr("poblacion")),
                                      extranjero, email)

        Else
            Me.TieneReceptor = False

            receptor = New ReceptorPV("CLIENTE CONTADO", "TPV", "", "NIF", "ES", "07", "", "", False, "")

        End If

        Return receptor

    End Function

    ''' <summary>
    ''' Turns each detail line into a row of COMPONENTES_FACTURA and adds its amounts to the class
    ''' totals. Since the totals use +=, this must run only once per instance, or the lines are
    ''' counted twice.
    ''' </summary>
    Private Function DatosComponentesYDescuentos() As DataSet

        Dim TABLA As String = "VENT_DET"
        If Me.esBoleta Then TABLA = "BOLT_DET"

        Dim dt As New DataSet
        Dim dtPlato As DataTable = dt.Tables.Add("COMPONENTES_FACTURA")
        dtPlato.Columns.Add("IDLineaDetalle")                   '''''''linea_documento
        dtPlato.Columns.Add("IDTipo")                           '''''''tipo_producto_imp
        dtPlato.Columns.Add("IDProducto")
        dtPlato.Columns.Add("Cantidad")                         '''''''numero_unidades,
        dtPlato.Columns.Add("Pais")
        dtPlato.Columns.Add("ImporteImponibleIva")              '''''''imponible_iva
        dtPlato.Columns.Add("PrecioBase")
        dtPlato.Columns.Add("PrecioBaseImponible")
        dtPlato.Columns.Add("ImporteTotalBaseImponible")
        dtPlato.Columns.Add("NumVale")
        dtPlato.Columns.Add("ImporteSinIvaConDescuento")
        dtPlato.Columns.Add("TipoDescuento")
        dtPlato.Columns.Add("IDTipoIVA")                        '''''''tasa_iva
        dtPlato.Columns.Add("Cuota_IVA")
        dtPlato.Columns.Add("ImporteProducto")                  '''''''IMPORTE
        dtPlato.Columns.Add("TipoImpuesto")

        Dim numLinea As Integer = 1

#Region "transaccion_0_1_2_3"
        Dim sql As String = "SELECT * FROM " & TABLA & " WHERE num_venta = " & NumVentaSql()

        Dim productos As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)

        While productos.Read

            ' Tax portions of the unit price and of the discount, as returned by
            ' Principal.ObtenerValorImpuesto for the line's rate. They are subtracted only when
            ' prices include tax.
            Dim ImpuestoBase As Double = Principal.ObtenerValorImpuesto(True, productos("precio"), productos("TasaImpuesto"))
            Dim ImpuestoDescuento As Double = Principal.ObtenerValorImpuesto(True, productos("Dto_ImporteSinIVA"), productos("TasaImpuesto"))

            Dim filaPlato As DataRow = dtPlato.NewRow
            filaPlato("IDLineaDetalle") = numLinea
            filaPlato("IDTipo") = Me.ObtenerTipoProducto(productos("IDProducto"))
            filaPlato("IDProducto") = productos("IDProducto")
            filaPlato("Cantidad") = FormatNumber(productos("uds"), 8)
            filaPlato("Pais") = "ES"
            filaPlato("ImporteImponibleIva") = productos("imponible_iva")

            If ImpuestoIncluido Then
                filaPlato("PrecioBase") = FormatNumber(productos("precio") - ImpuestoBase, 8)
                ' Worked example without included tax: precio 10, uds 2, Dto_ImporteSinIVA 1 and
                ' iva 4 give 20 - 1 + 4 = 23 for PrecioBaseImponible; with tax included the iva
                ' term is left out.
                filaPlato("PrecioBaseImponible") = FormatNumber((productos("precio") * productos("uds")) - productos("Dto_ImporteSinIVA"), 2)
                filaPlato("ImporteTotalBaseImponible") = FormatNumber(productos("Dto_ImporteSinIVA") - ImpuestoDescuento, 2)
            Else
                filaPlato("PrecioBase") = FormatNumber(productos("precio"), 8) 'sin impuesto
                filaPlato("PrecioBaseImponible") = FormatNumber((productos("precio") * productos("uds")) - productos("Dto_ImporteSinIVA") + productos("iva"), 2)  ''''precio sin iva - descuento + iva
                filaPlato("ImporteTotalBaseImponible") = FormatNumber(productos("Dto_ImporteSinIVA"), 2)
            End If

            filaPlato("NumVale") = "" ''''no se usa
            filaPlato("ImporteSinIvaConDescuento") = (productos("precio") * productos("uds")) - productos("descuento")
            filaPlato("TipoDescuento") = 2
            filaPlato("IDTipoIVA") = productos("TasaImpuesto")
            filaPlato("Cuota_IVA") = FormatNumber(productos("iva"), 2)
            filaPlato("ImporteProducto") = IIf(ImpuestoIncluido, productos("precio") * productos("uds"), (productos("precio") * productos("uds")) + productos("iva"))

            ' Lines with tipo_linea "S" count as services and all others as goods; a
            ' codigo_impuesto above zero counts as taxed. Without included tax, the line's iva is
            ' added to neto so each bucket holds tax-inclusive amounts.
            If ImpuestoIncluido Then
                If productos("tipo_linea") = "S" Then
                    If productos("codigo_impuesto") > 0 Then
                        Me.TotalServGravados += productos("neto")
                    Else
                        Me.TotalServExentos += productos("neto")
                    End If
                Else
                    If productos("codigo_impuesto") > 0 Then
                        Me.TotalMercGravadas += productos("neto")
                    Else
                        Me.TotalMercExentas += productos("neto")
                    End If
                End If
            Else
                If productos("tipo_linea") = "S" Then
                    If productos("codigo_impuesto") > 0 Then
                        Me.TotalServGravados += productos("neto") + productos("iva")
                    Else
                        Me.TotalServExentos += productos("neto") + productos("iva")
                    End If
                Else
                    If productos("codigo_impuesto") > 0 Then
                        Me.TotalMercGravadas += productos("neto") + productos("iva")
                    Else
                        Me.TotalMercExentas += productos("neto") + productos("iva")
                    End If
                End If
            End If

            ' Only rates 12 and 14 map to tax types 2 and 3; every other rate, including 21 or 0,
            ' gives 0.
            Select Case CDbl(productos("TasaImpuesto"))
                Case 12
                    filaPlato("TipoImpuesto") = 2
                Case 14
                    filaPlato("TipoImpuesto") = 3
                Case Else
                    filaPlato("TipoImpuesto") = 0
            End Select

            Me.TotalDescuentos += productos("Dto_ImporteSinIVA")
            Me.CuotaFactura += productos("iva")

            dtPlato.Rows.Add(filaPlato)
            numLinea += 1

        End While
        productos.Close()

        Me.TotalGravado = Me.TotalServGravados + Me.TotalMercGravadas
        Me.TotalExento = Me.TotalMercExentas + Me.TotalServExentos
        ' Worked example with tax not included: a taxed line with neto 100 and iva 21, an exempt
        ' line with neto 50, and discounts of 10. TotalGravado is 121, TotalExento 50, TotalVenta
        ' 171, TotalBase 161 and TotalFactura 161, since the tax is already in the totals.
        Me.TotalVenta = Me.TotalGravado + Me.TotalExento
        Me.TotalBase = Me.TotalVenta - Me.TotalDescuentos
        Me.TotalFactura = Me.TotalBase

#End Region

        Return dt

    End Function

    ''' <summary>
    ''' Builds a DESCUENTOS table with one row for each detail line whose descuento is not zero,
    ''' joining each line to its sale header to get the tax flag and rate. porcentaje holds the
    ''' line's descuento rounded to two decimals.
    ''' </summary>
    Private Function ObtenerDescuentos() As DataSet
        Dim TABLA As String = "VENT_DET"
        Dim TABLA_CAB As String = "VENTA"
        Dim CAMPO_VENTA As String = "num_venta"
        If Me.esBoleta Then
            TABLA = "BOLT_DET"
            TABLA_CAB = "BOLETA"
        End If

        Dim dt As New DataSet
        Dim dtDescuentos As DataTable = dt.Tables.Add("DESCUENTOS")
        dtDescuentos.Columns.Add("codigo")
        dtDescuentos.Columns.Add("total")
        dtDescuentos.Columns.Add("porcentaje")

        Dim numLinea As Integer = 1
        Dim sql As String = "SELECT * FROM " & TABLA & " WHERE num_venta = " & NumVentaSql()
        sql = "SELECT " & TABLA & ".cod_concepto AS codigo, " & TABLA & ".descuento AS descuento, imp_incluido, tasa_impuesto FROM " & TABLA &
              " INNER JOIN " & TABLA_CAB & " ON " & TABLA & "." & CAMPO_VENTA & " = " & TABLA_CAB & ".num_venta WHERE " & TABLA & "." & CAMPO_VENTA &
              " = " & NumVentaSql() & " AND descuento <> 0"
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        While dr.Read

            Dim fila As DataRow = dtDescuentos.NewRow
            Dim descuento As Double = dr("descuento")
            Dim total As Double
            If dr("imp_incluido") = 0 Then
                total = dr("tasa_impuesto")
            Else
                total = dr("tasa_impuesto") - descuento
            End If

            fila("codigo") = dr("codigo")
            fila("total") = FormatNumber(total, 2)
            fila("porcentaje") = FormatNumber(descuento, 2)

            dtDescuentos.Rows.Add(fila)
            numLinea += 1

        End While
        dr.Close()

        Return dt

    End Function

    ''' <summary>
    ''' Returns the concept's tipo_servicio cut to its first two characters (for example "0123"
    ''' becomes "01"), or "01" when the concept is missing or the value is null.
    ''' </summary>
    Public Function ObtenerTipoProducto(ByVal cod As Long) As String

        Dim tipo As String = "01" 'servicios

        Dim sql As String = "SELECT * FROM CONCEPTOS WHERE cod_concepto=" & CStr(cod)
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            tipo = IIf(IsDBNull(dr("tipo_servicio")), "01", dr("tipo_servicio"))
        End If
        dr.Close()

        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If

        Return tipo

    End Function
    ''' <summary>
    ''' Same lookup as ObtenerTipoProducto but on tipo_impuesto: the default is "IVA", and any value
    ''' longer than two characters is shortened to its first two.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(ByVal cod As Long) As String

        Dim tipo As String = "IVA"

        Dim sql As String = "SELECT * FROM CONCEPTOS WHERE cod_concepto=" & CStr(cod)
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            tipo = IIf(IsDBNull(dr("tipo_impuesto")), "IVA", dr("tipo_impuesto"))
        End If
        dr.Close()

        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If

        Return tipo

    End Function

    ''' <summary>
    ''' Goes through Long so the sale number enters SQL as a plain integer: "0042" becomes "42", and
    ''' non-numeric text throws an InvalidCastException.
    ''' </summary>
    Private Function NumVentaSql() As String
        Return CStr(CLng(Me.NumFactura))
    End Function

    ''' <summary>
    ''' Doubles single quotes for use inside SQL string literals, so "O'Neil" becomes "O''Neil";
    ''' Nothing yields an empty string.
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("'", "''")
    End Function
End Class
