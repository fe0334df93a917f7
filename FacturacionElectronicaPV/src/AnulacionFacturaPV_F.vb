' Builds, signs and, depending on the licence, sends the cancellation of a point-of-sale invoice
' or receipt, then records the outcome on the sale. Either constructor points the shared Principal
' connection at the given database, makes sure the output folders exist and calls DatosFactura to
' load the sale header and its stored cancellation record. Enviar then calls CrearFactura or
' CrearTicket. These load issuer data through getEmisor, build a FacturaAnulacionPV document and
' pass it to Procesa, which saves, signs, submits and updates the sale. getEmisor must run before
' the certificate check and Procesa, because it fills the certificate name, its password and the
' licence code they read.
Imports System.Text
Imports System.Xml

Public Class AnulacionFacturaPV_F
    Private _numFac As String
    ''' <summary>
    ''' Replaced by the sale number in CrearFactura and CrearTicket before Procesa uses it as the
    ''' base of every output file name.
    ''' </summary>
    Private serieFac As String = "Catyr Satyr Numen#Not intended to be used in run-time"
    Private _empresa As String
    ''' <summary>
    ''' Passed unchanged to FacturaAnulacionPV; nothing in this class reassigns it.
    ''' </summary>
    Private MotivoAnul As String = "A. Primate Satur Numen#Not intended to be used in run-time"
    ''' <summary>
    ''' Both credentials are overwritten by getEmisor from the CLIENID and SECRETKEY columns when a
    ''' company row exists, and getToken reads them.
    ''' </summary>
    Private clientid As String = "YOUR_CLIENT_ID"
    Private clientsecret As String = "YOUR_CLIENT_SECRET"
    Private _certificado As String
    Private _contrasenaCert As String
    ''' <summary>
    ''' Stays Nothing until getEmisor reads a company row. CrearFactura and CrearTicket read its
    ''' Length, so they depend on that row having been found.
    ''' </summary>
    Private codClaveFac As String
    ''' <summary>
    ''' These totals are filled only by getCabeceraDataSet. They are fields that are never reset, so
    ''' a second call adds onto the previous totals.
    ''' </summary>
    Private TotalBase0 As Decimal
    Private TotalBaseNOSUJETA As Decimal
    Private TotalBaseIva10 As Decimal
    Private TotalBase10 As Decimal
    Private TotalBaseconIva As Decimal
    Private TotalNOSujetas As Decimal
    Private TotalImporteImp As Decimal
    Private TotalBaseImp As Decimal
    Private TotalIva As Decimal
    Private TotalImporte As Decimal
    Private TotalImporteCompleto As Decimal
    Public ImpuestoIncluido As Boolean
    Private FechaEmision As Date
    Private fechaEmisionV1 As String = "A. Primate Satur Numen#Not intended to be used in run-time"
    Private fechaEmisionV2 As String = _CNV_TXT
    Private codigoARepercutir As String = _CNV_TXT
    Private importeCsgRts As String = ""
    Private codmotivo As String = CNV_TXT
    Private _direccionTienda As String = CNV_TXT
    Private _codPostalEmpresa As String = "A. Primate Satur Numen#Not intended to be used in run-time"
    Private _razonEmpresa As String
    Private TipoCliente As Integer
    Private regimen_facturacion As String = _REGIMEN_GENERAL_NO_IVA
    Private codigoTributoLocal As String
    ''' <summary>
    ''' The PDF folder under the application's startup path. The constructors create it, and Procesa
    ''' writes every XML request and response file there.
    ''' </summary>
    Private _rutaPDF As String = System.Windows.Forms.Application.StartupPath + _CARPETA_PDF
    Private EsBoleta As Boolean = False
    Private Impresora As String
    Private Numcaracteres As Integer
    Private cod_autoriza As String
    Private entrega As String
    Private cambio As String
    Private pto As String
    Private secuencia As String
    Private numDecimales As Integer = 2
    Private iderminal As String
    ''' <summary>
    ''' Set to True only by the printing constructor.
    ''' </summary>
    Private _esTicketBAI As Boolean = False
    ''' <summary>
    ''' Number of passes of the loop in ImprimirTBai; a value below 1 prints nothing.
    ''' </summary>
    Private nrocopias As Integer = 1
    Private EsTributoLocal As Boolean = False
    ''' <summary>
    ''' Holds -1 until DatosFactura copies the sale number into it; only a positive value triggers
    ''' the lookup of the cancellation record.
    ''' </summary>
    Private _numFacAnulada As Long = -1
    Private _codImpuestoAnulada As String = ""
    Private _tokenHacienda As String = ""
    Private DatosFacturaAnulada As String = ""
    Private tipoProg As String = CNV_TXT
    Private versionTBai As String = ""
    Private _esPruebas As Boolean = False
    Private licenciaFacE As String = ""

    ''' <summary>
    ''' Constructor used for sending a cancellation only: it stores the sale number and the receipt
    ''' flag, and leaves the printer fields empty.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean)
        MyBase.New()
        ' Principal.bd and Principal.con are shared, so from here on every query in this class,
        ' and anything else reading Principal, uses this connection.
        FacturacionElectronicaPV.Principal.bd = _bd
        FacturacionElectronicaPV.Principal.con = Principal.bd._conexion
        Me._numFac = numero
        Me.EsBoleta = _esboleta
        ' Must follow the assignment of Principal.con, because obtenerNombreBD reads that
        ' connection.
        FacturacionElectronicaPV.Principal.tipo_programa = obtenerNombreBD()
        _esPruebas = FuncionesComunes.ServidorPruebas(FacturacionElectronicaPV.Principal.bd)
        ' File.Exists is False for a folder, so CreateDirectory runs on every construction; it
        ' leaves an existing folder as it is.
        If Not System.IO.File.Exists(System.Windows.Forms.Application.StartupPath + _CARPETA_FACTURA_ELECTRONICA) Then My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath + _CARPETA_FACTURA_ELECTRONICA)
        If Not System.IO.File.Exists(_rutaPDF) Then My.Computer.FileSystem.CreateDirectory(_rutaPDF)
        ' Loads the header and cancellation data before any send or print method can run.
        Call DatosFactura()
    End Sub
    ''' <summary>
    ''' Constructor for the ticket path. Besides the sale data, it keeps the printer, width,
    ''' payment, cut sequence, port, decimals, terminal and copy count that only ImprimirTBai uses.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal _impresora As String, ByVal _numCaracteres As Integer _
                   , numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer _
                   , _iderminal As String, Optional ByVal boleta As Boolean = False, Optional _nroCopias As Integer = 1)
        MyBase.New()
        FacturacionElectronicaPV.Principal.bd = _bd
        FacturacionElectronicaPV.Principal.con = Principal.bd._conexion
        Me._numFac = CStr(numVenta)
        Me.EsBoleta = boleta
        Me.Impresora = _impresora
        Me.Numcaracteres = _numCaracteres
        Me.entrega = _entrega
        Me.cambio = _cambio
        Me.secuencia = _secuenciaCorte
        Me.pto = _puerto
        Me.numDecimales = _numDecimales
        Me.iderminal = _iderminal
        Me.nrocopias = _nroCopias
        _esTicketBAI = True
        FacturacionElectronicaPV.Principal.tipo_programa = obtenerNombreBD()
        _esPruebas = FuncionesComunes.ServidorPruebas(FacturacionElectronicaPV.Principal.bd)
        If Not System.IO.File.Exists(System.Windows.Forms.Application.StartupPath + _CARPETA_FACTURA_ELECTRONICA) Then My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath + _CARPETA_FACTURA_ELECTRONICA)
        If Not System.IO.File.Exists(_rutaPDF) Then My.Computer.FileSystem.CreateDirectory(_rutaPDF)
        Call DatosFactura()
    End Sub
    ''' <summary>
    ''' Derives the program type from the connection. It takes the DataSource file name up to its
    ''' first dot, so "shop.db" gives "SHOP". When the connection string names a catalog ("initial
    ''' catalog" or "database="), the connection's Database is used instead, and the result is
    ''' upper-cased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""
        nombreBD = Split(System.IO.Path.GetFileName(Principal.con.DataSource), ".")(0)
        If LCase(Principal.con.ConnectionString).Contains("initial catalog") Or LCase(Principal.con.ConnectionString).Contains("database=") Then
            nombreBD = Principal.con.Database
        End If
        obtenerNombreBD = UCase(nombreBD)
    End Function
    ''' <summary>
    ''' Reads the sale header from FACTURAS_VENTAS, or from BOLETAS_VENTAS for receipts, and then
    ''' the stored cancellation record for the same sale.
    ''' </summary>
    Public Sub DatosFactura()
        Dim _Tabla As String = "FACTURAS_VENTAS"
        If EsBoleta = True Then
            _Tabla = "BOLETAS_VENTAS"
        End If

        'Datos Cabecera
        Dim _DtoTotal As Double = 0
        Dim consulta As String = "SELECT * FROM " + _Tabla + " WHERE ID_VENTA=" + _numFac
        Dim dr As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        ' With no matching row, FechaEmision, TipoCliente, ImpuestoIncluido and tipoProg keep
        ' their defaults.
        If dr.Read = True Then
            ' A null FECHA falls back to the current time, and a null CLIENTE_MOSTRADOR falls back
            ' to customer 0.
            FechaEmision = IIf(IsDBNull(dr("FECHA")), Now, dr("FECHA"))
            TipoCliente = IIf(IsDBNull(dr("CLIENTE_MOSTRADOR")), 0, dr("CLIENTE_MOSTRADOR"))

            ImpuestoIncluido = IIf(dr("IMPUESTO_INCLUIDO") = 0, False, True)

            _DtoTotal = IIf(IsDBNull(dr("DESCUENTO")), 0, dr("DESCUENTO"))
            ' tipoProg later selects the TicketBAI version through
            ' FuncionesComunes.ObtenerVersion.
            tipoProg = IIf(IsDBNull(dr("LICENCIA_FACELEC")), CNV_TXT, dr("LICENCIA_FACELEC"))

        End If
        dr.Close()

        ' The string sale number is implicitly converted to Long here; a non-numeric number throws
        ' an InvalidCastException.
        _numFacAnulada = _numFac
        If _numFacAnulada > 0 Then
            ' The trailing selector is 1 for invoices and 2 for receipts, the same mapping Procesa
            ' uses in its update filter.
            consulta = _SQL_OBTENER_FACTURA_ANULADA & _numFacAnulada & _SQLORDERFECHAENCABEZADO & IIf(Not EsBoleta, 1, 2)
            dr = Principal.bd.ConsultaBD_DataTableReader(consulta)
            If dr.Read = True Then
                ' Null columns become empty strings; with no row, all three fields stay empty.
                DatosFacturaAnulada = IIf(IsDBNull(dr("ID_FACTURA")), "", dr("ID_FACTURA"))
                _codImpuestoAnulada = IIf(IsDBNull(dr("COD_TIPO_IMPUESTO")), "", dr("COD_TIPO_IMPUESTO"))
                _tokenHacienda = IIf(IsDBNull(dr("TOKEN")), "", dr("TOKEN"))
            End If
            dr.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns the stored Numero for the configured series minus one, so Numero 25 gives 24. With
    ''' no row the start value 1 gives 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        ' Inicializar el valor del número de serie
        Dim numFactura As Long = 1
        Dim serieFactura As String = _SERIE_FACTURA
        Dim dr As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(_SQL_OBTENER_FACTURA_NUMERO + serieFactura + _SQL_OBTENER_FACTURA_NUMERO2)
        If dr.Read = True Then
            numFactura = dr("Numero")
        Else
        End If
        dr.Close()
        numFactura = numFactura - 1
        Return numFactura
    End Function
    ''' <summary>
    ''' Returns -1 both when there is no row and when Numero is null.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim faconsec As Long = -1
        Dim dr As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(_SQL_OBTENER_FACTURA_NumSerie)
        If dr.Read = True Then faconsec = IIf(IsDBNull(dr("Numero")), -1, dr("Numero"))
        dr.Close()
        Return faconsec
    End Function
    ''' <summary>
    ''' Receipts go through CrearTicket, which catches and shows every error; invoices go through
    ''' CrearFactura, which lets errors propagate to the caller.
    ''' </summary>
    Public Sub Enviar()
        If EsBoleta = False Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub
    Public Sub CrearFactura()

        'Emisor
        Dim emisor As EmisorPV = getEmisor()
        ' The issue stamp uses the current time, not the sale's FechaEmision, wrapped in the AEAT
        ' closing marker. The provider key is appended only when getEmisor found a non-empty one.
        fechaEmisionV1 = _AUTOCLOSE + Date.Now.ToString(_FORMATO_FECHAV1) + _CLOSE_AEAT
        If codClaveFac.Length > 0 Then fechaEmisionV1 += _AEAT7 + codClaveFac
        serieFac = _numFac
        Dim EmpresaProveedora As String = ""
        Dim NombreEmisorFactura As String = ""
        Dim LicenciaFacturaElectronica As String = ""
        ' Provides the licence, issuer name and provider company for the program type.
        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, LicenciaFacturaElectronica, NombreEmisorFactura, EmpresaProveedora, _esPruebas, licenciaFacE)
        versionTBai = FuncionesComunes.ObtenerVersion(Principal.bd, tipoProg)
        ' For a TicketBAI licence on a test server, the issuer, provider, licence and version are
        ' replaced by the fixed test values.
        If licenciaFacE.Length > 0 Then
            If licenciaFacE = _TICKETBAI Then
                If _esPruebas Then
                    NombreEmisorFactura = _URL_Entorno_Pruebas
                    EmpresaProveedora = _NOMBRE_EMPRESA_PRUEBAS
                    LicenciaFacturaElectronica = _LICENCIA_FACTELECPRUEBAS
                    versionTBai = _VERSIONTBai
                End If
            End If

        End If


        Dim factura As New FacturaAnulacionPV(serieFac, MotivoAnul, emisor, fechaEmisionV1, NombreEmisorFactura _
             , LicenciaFacturaElectronica, EsTributoLocal, versionTBai, EmpresaProveedora)
        Dim facturaElec As XmlDocument = factura.CreaXMLFacturaElectronica()
        Dim dirname As String = System.Windows.Forms.Application.StartupPath + _SLASH & _certificado
        ' The certificate file must exist in the startup folder. Otherwise no document is saved or
        ' sent, the sale record is left untouched, and only an error message is shown.
        If IO.File.Exists(dirname) Then
            Procesa(facturaElec)
        Else
            ' BEGIN followed at once by ROLLBACK commits nothing.
            Principal.bd.GrabacionBD(_SQL_BEGIN)
            Principal.bd.GrabacionBD(_SQL_ROLLBACK)
            MsgBox(_MENSAJE_ERROR_FINCERT, vbOKOnly)
        End If

    End Sub
    ''' <summary>
    ''' Follows the same steps as CrearFactura, but closes the stamp with the TicketBAI marker. Any
    ''' exception, including one from Procesa, is shown in a message box and not rethrown.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            'Emisor
            Dim emisor As EmisorPV = getEmisor()

            fechaEmisionV1 = _AUTOCLOSE + Date.Now.ToString(_FORMATO_FECHAV1) + _CLOSE_TICKETBAI

            If codClaveFac.Length > 0 Then fechaEmisionV1 += _AEAT7 + codClaveFac
            serieFac = _numFac
            Dim EmpresaProveedora As String = ""
            Dim NombreEmisorFactura As String = ""
            Dim LicenciaFacturaElectronica As String = ""
            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, LicenciaFacturaElectronica, NombreEmisorFactura, EmpresaProveedora, _esPruebas, licenciaFacE)
            versionTBai = FuncionesComunes.ObtenerVersion(Principal.bd, tipoProg)
            If licenciaFacE.Length > 0 Then
                If licenciaFacE = _TICKETBAI Then
                    If _esPruebas Then
                        NombreEmisorFactura = _URL_Entorno_Pruebas
                        EmpresaProveedora = _NOMBRE_EMPRESA_PRUEBAS
                        LicenciaFacturaElectronica = _LICENCIA_FACTELECPRUEBAS
                        versionTBai = _VERSIONTBai
                    End If
                End If

            End If

            Dim factura As New FacturaAnulacionPV(serieFac, MotivoAnul, emisor, fechaEmisionV1, NombreEmisorFactura _
             , LicenciaFacturaElectronica, EsTributoLocal, versionTBai, EmpresaProveedora)
            Dim facturaElec As XmlDocument = factura.CreaXMLFacturaElectronica()
            Dim dirname As String = System.Windows.Forms.Application.StartupPath + _SLASH & _certificado
            If IO.File.Exists(dirname) Then
                Procesa(facturaElec)
            Else
                Principal.bd.GrabacionBD(_SQL_BEGIN)
                Principal.bd.GrabacionBD(_SQL_ROLLBACK)
                MsgBox(_MENSAJE_ERROR_FINCERT, vbOKOnly)
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints nrocopias copies, with a new Imprimir_F for each. The values come from the printing
    ''' constructor, so after the other constructor the printer is Nothing and the width is 0.
    ''' </summary>
    Public Sub ImprimirTBai()

        For ncopia As Integer = 1 To nrocopias
            Dim fImp As Imprimir_F
            fImp = New Imprimir_F(FacturacionElectronicaPV.Principal.bd, numDecimales)
            Call fImp.ImprimirTicketBai(Impresora, Numcaracteres, CLng(_numFac), entrega, cambio, secuencia, pto, False, False, False, False)
        Next
    End Sub
    ''' <summary>
    ''' Writes the request XML, signs it and reads back the signed file. Then it either marks the
    ''' sale as signed (TicketBAI) or submits the cancellation and records the response state on the
    ''' sale.
    ''' </summary>
    Public Sub Procesa(xmlFactura As XmlDocument)
        Dim rutaFacturaOrigen As String = _rutaPDF + _SLASH
        ' File base name: sale number plus the cancellation suffix, plus the TicketBAI suffix for
        ' receipts. For example, sale 57 as a receipt becomes "57" + _SUFIJO_ANULADA +
        ' _TICKET_BAI.
        Dim archivo As String = serieFac + _SUFIJO_ANULADA
        If EsBoleta Then
            archivo += _TICKET_BAI
        End If
        Dim xmlDoc As XmlDocument = xmlFactura
        xmlDoc.Save(rutaFacturaOrigen + archivo + _EXTENSIONXML)
        ' Rewrites the file just saved: the writer truncates it and writes UTF-8 without a
        ' byte-order mark.
        Dim writer As New XmlTextWriter(rutaFacturaOrigen + archivo + _EXTENSIONXML, New UTF8Encoding(False))
        xmlDoc.WriteTo(writer)
        writer.Close()
        xmlDoc = Nothing
        Dim RutaCert As String
        RutaCert = System.Windows.Forms.Application.StartupPath + _SLASH & _certificado
        'Firma la factura electronica
        Dim firma As New FirmaPV()
        ' The signer gets the path without an extension, and the next step loads path +
        ' "_TBai.xml". If the signer does not produce that file name, Load throws.
        firma.FirmaXML_Xades(rutaFacturaOrigen & archivo, RutaCert, False, _contrasenaCert, licenciaFacE)
        Dim docElec As New XmlDocument
        docElec.Load(rutaFacturaOrigen & archivo + "_TBai.xml")
        Dim ProcesaFacturaSigned As Boolean = True
        If licenciaFacE.Length > 0 Then
            ' A _PRIMATE licence, any other non-empty code and an empty licence all leave
            ' ProcesaFacturaSigned True and go on to submit. Only _TICKETBAI stops after marking
            ' the record.
            Select Case licenciaFacE
                Case _PRIMATE

                Case _TICKETBAI
                    ProcesaFacturaSigned = False
                    Dim DatosUpdate As String = ""
                    ' For TicketBAI, the only change is the state "XML signed" plus a timestamp;
                    ' nothing is sent from here.
                    DatosUpdate = _UPDATE_ESTADO_ANULACION
                    DatosUpdate += _ESTADO_FIRMA_XML
                    DatosUpdate = DatosUpdate + _CAMPO_FECHA + System.DateTime.Now.ToString(_FORMATO_FECHASTRING) + _FIN_CAMPO
                    ' Selects the sale by ID_VENTA, with 2 for receipts and 1 for invoices,
                    ' matching the lookup in DatosFactura.
                    Dim donde As String = _ID_VENTA + _numFac + _SQLORDERFECHAENCABEZADO & IIf(EsBoleta, 2, 1)
                    Principal.bd.Update_BD_Local(_BUSCO_FACTURAS, DatosUpdate, "", False, donde, False, "", "", "", -1)

            End Select
        End If
        If ProcesaFacturaSigned Then

            Dim Facparafirmar As RecepcionPV
            Facparafirmar = New RecepcionPV

            Facparafirmar.comprobanteXml = docElec.OuterXml
            docElec = Nothing
            Dim err As String = ""


            Dim ComunicaAeatpv As New FacturacionElectronicaPV.ComunicacionPV
            ' Submits the signed XML with the certificate and password. The results are read back
            ' from jsonEnvio, jsonRespuesta and xmlRespuesta.
            ComunicaAeatpv.AnulacionDatosWR(RutaCert, _contrasenaCert, Facparafirmar, _esPruebas, licenciaFacE)
            Dim jsonenvio As String = ""
            jsonenvio = ComunicaAeatpv.jsonEnvio

            Dim jsonrespuesta As String = ""
            jsonrespuesta = ComunicaAeatpv.jsonRespuesta
            ' Without an XML response the sale record is not updated; only the empty
            ' BEGIN/ROLLBACK pair is issued.
            If Not IsNothing(ComunicaAeatpv.xmlRespuesta) Then

                ComunicaAeatpv.xmlRespuesta.Save(rutaFacturaOrigen + archivo + "-Resp.xml")


                ' Reads the first element of each tag. If either tag is absent, the indexer
                ' returns Nothing and reading InnerText throws.
                Dim estado As String = ComunicaAeatpv.xmlRespuesta.GetElementsByTagName(_ESTADO)(0).InnerText
                Dim descripcion As String = ComunicaAeatpv.xmlRespuesta.GetElementsByTagName(_DESCRIPCION_ERROR)(0).InnerText
                ' Single quotes are doubled for the SQL literal, so "it's" is stored as "it''s".
                Dim txtdescripcion As String = descripcion.Replace("'", "''")
                Dim comAnula As String = ""
                ' The state "sent", the response description and the current timestamp are written
                ' whether the response accepts or rejects the cancellation.
                comAnula = _UPDATE_ESTADO_ANULACION
                comAnula += _ESTADO_ENVIADO
                comAnula = comAnula + _CAMPO_DESCRIPCION + txtdescripcion + _FIN_CAMPO
                comAnula = comAnula + _CAMPO_FECHA + System.DateTime.Now.ToString(_FORMATO_FECHASTRING) + _FIN_CAMPO
                Dim donde As String = _ID_VENTA + _numFac + _SQLORDERFECHAENCABEZADO & IIf(EsBoleta, 2, 1)
                Principal.bd.Update_BD_Local(_BUSCO_FACTURAS, comAnula, "", False, donde, False, "", "", "", -1)
                Principal.bd.GrabacionBD(_SQL_BEGIN)
                Principal.bd.GrabacionBD(_SQL_ROLLBACK)
                ' Unless the description contains the rejection text, the CSV element is taken as
                ' the authorisation code. The response file is copied, with overwrite, into the
                ' cancelled-documents folder, and the description is stored again with the code
                ' after the field separator.
                If Not descripcion.Contains(_RECHAZADO) Then
                    'Copiar Factura Anulada Electronica
                    Dim codigoAutoriza As String = ComunicaAeatpv.xmlRespuesta.GetElementsByTagName("CSV")(0).InnerText
                    If Not System.IO.Directory.Exists(System.Windows.Forms.Application.StartupPath + _CARPETA_COMPROBANTE_ANULADO_ELECTRONICA) Then My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath + _CARPETA_COMPROBANTE_ANULADO_ELECTRONICA)
                    My.Computer.FileSystem.CopyFile(rutaFacturaOrigen + archivo + "-Resp.xml", System.Windows.Forms.Application.StartupPath + _baseANULADO + archivo & "-Resp.xml", True)
                    comAnula = _CAMPO_DESCRIPCION + txtdescripcion + _SEPARADOR_CAMPOS + codigoAutoriza.Replace("'", "''") + _FIN_CAMPO
                    Principal.bd.Update_BD_Local(_BUSCO_FACTURAS, comAnula, "", False, donde, False, "", "", "", -1)
                End If
            Else
                Principal.bd.GrabacionBD(_SQL_BEGIN)
                Principal.bd.GrabacionBD(_SQL_ROLLBACK)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Requests an access token with the stored client id and secret, so getEmisor must have loaded
    ''' the real credentials first. Errors are shown and then rethrown.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim tokenHacienda As New TokenHaciendaPV
            tokenHacienda.GetTokenHacienda(clientid, clientsecret)
            getToken = tokenHacienda.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reads the single company row into an EmisorPV and caches certificate, credential, key and
    ''' licence fields. With no row it returns Nothing and leaves those fields unchanged.
    ''' </summary>
    Private Function getEmisor() As EmisorPV
        Dim emisor As EmisorPV = Nothing
        Dim consulta As String = _SQL_OBTENER_DATOS_EMPRESA
        'Obtener Datos Empresa
        Dim dr As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read = True Then
            emisor = New EmisorPV(IIf(IsDBNull(dr("Razon_social")), "", dr("Razon_social")) _
                                  , IIf(IsDBNull(dr("CODPOSTAL")), "", dr("CODPOSTAL")) _
                                  , IIf(IsDBNull(dr("NIF")), "", dr("NIF")) _
                                  , IIf(IsDBNull(dr("CALLE")), "", dr("CALLE")) _
                                  , IIf(IsDBNull(dr("LOCALIDAD")), "", dr("LOCALIDAD")) _
                                  , IIf(IsDBNull(dr("COD_LICENCIA_FACTELEC")), "", dr("COD_LICENCIA_FACTELEC")) _
                                  , IIf(IsDBNull(dr("NOMBRE_PROVEEDOR")), "", dr("NOMBRE_PROVEEDOR")) _
                                  , IIf(IsDBNull(dr("DIALECTRONICA")), "", dr("DIALECTRONICA")) _
                                  , IIf(IsDBNull(dr("MODO_FACTURAS")), "", dr("MODO_FACTURAS")) _
                                  , IIf(IsDBNull(dr("CORREOFACTELEC")), "", dr("CORREOFACTELEC"))
                                  )
            _direccionTienda = IIf(IsDBNull(dr("CALLE")), "", dr("CALLE"))
            _codPostalEmpresa = IIf(IsDBNull(dr("CODPOSTAL")), "", dr("CODPOSTAL"))
            _razonEmpresa = IIf(IsDBNull(dr("Razon_social")), "", dr("Razon_social"))
            clientid = IIf(IsDBNull(dr("CLIENID")), "", dr("CLIENID"))
            clientsecret = IIf(IsDBNull(dr("SECRETKEY")), "", dr("SECRETKEY"))
            _certificado = IIf(IsDBNull(dr("NOMBRECERTFIRMA")), "", dr("NOMBRECERTFIRMA"))
            _contrasenaCert = IIf(IsDBNull(dr("CLAVEFIRMACERT")), "", dr("CLAVEFIRMACERT"))
            ' The provider-name column feeds both the issuer and codClaveFac; likewise, the
            ' licence column feeds both the issuer and licenciaFacE.
            codClaveFac = IIf(IsDBNull(dr("NOMBRE_PROVEEDOR")), "", dr("NOMBRE_PROVEEDOR"))
            licenciaFacE = IIf(IsDBNull(dr("COD_LICENCIA_FACTELEC")), "", dr("COD_LICENCIA_FACTELEC"))
        End If
        dr.Close()
        Return emisor
    End Function
    ''' <summary>
    ''' Looks up the customer from the header's CLIENTE_MOSTRADOR value. A missing customer yields
    ''' the generic customer with EsTributoLocal False.
    ''' </summary>
    Private Function getReceptor() As ReceptorPV
        getReceptor = Nothing
        Dim consulta As String
        consulta = _SQL_OBTENER_CLIENTE_PV & TipoCliente
        Dim dr As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read = True Then
            regimen_facturacion = IIf(IsDBNull(dr("REGIMEN_FACTURACION")), _REGIMEN_GENERAL_NO_IVA, dr("REGIMEN_FACTURACION"))
            codigoTributoLocal = _CNV_TXT
            ' EsTributoLocal is set True first and reset only when the regime read is an empty
            ' string.
            EsTributoLocal = True
            If regimen_facturacion.Length < 1 Then
                regimen_facturacion = _REGIMEN_GENERAL_NO_IVA
                EsTributoLocal = False
            End If
            ' The name sent is the NIF, the field separator and the street, trimmed as a whole.
            Dim NOMBRE_COMER_CLI As String = IIf(IsDBNull(dr("NIF")), "", dr("NIF")) &
                            _SEPARADOR_CAMPOS & IIf(IsDBNull(dr("direccion_calle")), "", dr("direccion_calle"))
            getReceptor = New ReceptorPV(NOMBRE_COMER_CLI.Trim, codigoTributoLocal,
                                regimen_facturacion,
                                _NUMERO_IDENTIFICACION_FISCAL_OTRO,
                                 IIf(IsDBNull(dr("PROVINCIA")), _PROVINCIA_BLANCO, dr("PROVINCIA")), IIf(IsDBNull(dr("pais")), _PAIS_BLANCO, dr("pais")),
                                 IIf(IsDBNull(dr("LOCALIDAD")), "", dr("LOCALIDAD")),
                                 IIf(IsDBNull(dr("EMAIL")), "", dr("EMAIL")),
                                 False, ""
                                 )
        Else
            EsTributoLocal = False
            getReceptor = New ReceptorPV(_NOMBRE_CLIENTE_GENERICO, _CODIGO_CLIENTE_GENERICO, _REGIMEN_GENERAL_NO_IVA,
                                _NUMERO_IDENTIFICACION_FISCAL_OTRO, _PROVINCIA_BLANCO, _PAIS_BLANCO, "", "", False, "")
        End If
    End Function
    ''' <summary>
    ''' Builds one untyped row per sale line and accumulates the tax-base totals into the class
    ''' fields.
    ''' </summary>
    Private Function getCabeceraDataSet() As System.Data.DataSet
        Dim _Tabla As String = _TABLA_FACTURA
        If EsBoleta = True Then
            _Tabla = _TABLA_FACTURA_BOLETAS
        End If
        Dim cabeceraDs As New System.Data.DataSet

        Dim TablaCabecera As System.Data.DataTable = cabeceraDs.Tables.Add(_TABLA_CABECERA)
        TablaCabecera.Columns.Add(_CONCEPTO_FACT)
        TablaCabecera.Columns.Add(_PRODUCTO_TARIFICACION)
        TablaCabecera.Columns.Add(_CODIGO_PRODUCTO_SERVICIO)
        TablaCabecera.Columns.Add(_CANT_FACTURADA)
        TablaCabecera.Columns.Add(_IMPUESTO_APLICABLE)
        TablaCabecera.Columns.Add(_PORC_IMPUESTO)
        TablaCabecera.Columns.Add(_PRECIO_SIN_IMPUESTO)
        TablaCabecera.Columns.Add(_IMPORTE_NETO)
        TablaCabecera.Columns.Add(_IMPORTE_IMPUESTO)
        TablaCabecera.Columns.Add(_PORC_DESCUENTO)
        TablaCabecera.Columns.Add(_IMPORTE_BONIFICADO)
        TablaCabecera.Columns.Add(_NUMERO_UNIDADES_DESC)
        TablaCabecera.Columns.Add(_TIPO_IMPOSITIVO)
        TablaCabecera.Columns.Add(_TOTAL_IMPORTE)
        TablaCabecera.Columns.Add(_IMPORTE_TOTAL_COMPLETO)
        TablaCabecera.Columns.Add(_SUMA_BASE)

        Dim linea As Integer = 1

        ' The filter is the sale number appended after the WHERE fragment.
        Dim consulta As String = "SELECT * FROM " + _Tabla + _SQL_OBTENER_DATOS_FACTURA_WHERE + _numFac

        Dim dr2 As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While dr2.Read
            Dim drCabecera As System.Data.DataRow = TablaCabecera.NewRow
            ' Lines are numbered from 1 in read order.
            drCabecera(_CONCEPTO_FACT) = linea
            drCabecera(_PRODUCTO_TARIFICACION) = ObtenerTipoProducto(CLng(dr2(_COD_PRODUCTO)))
            drCabecera(_CODIGO_PRODUCTO_SERVICIO) = dr2(_COD_PRODUCTO)
            drCabecera(_CANT_FACTURADA) = dr2(_CANTIDAD)
            drCabecera(_IMPUESTO_APLICABLE) = _TIPO_IMPUESTO_IVA
            drCabecera(_PORC_IMPUESTO) = dr2(_IMPUESTO)
            drCabecera(_PRECIO_SIN_IMPUESTO) = dr2(_IMPORTE)
            ' Net amount = unit price × quantity, and the discounted amount subtracts the line
            ' discount. For example, price 10, quantity 3 and discount 5 give 30 and 25.
            drCabecera(_IMPORTE_NETO) = dr2(_IMPORTE) * dr2(_CANTIDAD)
            drCabecera(_IMPORTE_IMPUESTO) = dr2(_IMPORTEPROD)
            drCabecera(_PORC_DESCUENTO) = _SIN_DESCUENTO
            drCabecera(_IMPORTE_BONIFICADO) = dr2(_IMPORTE) * dr2(_CANTIDAD) - dr2(_DESCUENTO)
            drCabecera(_NUMERO_UNIDADES_DESC) = 2
            drCabecera(_TIPO_IMPOSITIVO) = dr2(_PORC_IVA)
            drCabecera(_TOTAL_IMPORTE) = FormatNumber(dr2(_PRECIOVENTA), 2)
            ' With tax included the full amount is price × quantity; otherwise PRECIOVENTA is
            ' added, so 30 + 6.30 gives 36.30.
            drCabecera(_IMPORTE_TOTAL_COMPLETO) = IIf(ImpuestoIncluido, dr2(_IMPORTE) * dr2(_CANTIDAD), (dr2(_IMPORTE) * dr2(_CANTIDAD)) + dr2(_PRECIOVENTA))
            ' Each base goes to one of four buckets. With the exempt code, it goes to TotalBase0
            ' if the line tax is positive, else to TotalBaseNOSUJETA. With any other code, it goes
            ' to TotalBaseIva10 if the tax is positive, else to TotalBase10.
            If dr2(_COD_IMPUESTO) = _IMPUESTO_EXENTO Then
                If dr2(_IMPORTE_IMPUESTO_LINEA) > 0 Then
                    TotalBase0 += dr2(_BASE_IMPONIBLE_LINEA)
                Else
                    TotalBaseNOSUJETA += dr2(_BASE_IMPONIBLE_LINEA)
                End If
            Else
                If dr2(_IMPORTE_IMPUESTO_LINEA) > 0 Then
                    TotalBaseIva10 += dr2(_BASE_IMPONIBLE_LINEA)
                Else
                    TotalBase10 += dr2(_BASE_IMPONIBLE_LINEA)
                End If
            End If
            Dim porcIva As Double = dr2(_PORC_IVA)
            ' A rate of 12 maps to 2, a rate of 14 to 3, and every other rate to 0.
            Select Case porcIva
                Case 12
                    drCabecera(_SUMA_BASE) = 2
                Case 14
                    drCabecera(_SUMA_BASE) = 3
                Case Else
                    drCabecera(_SUMA_BASE) = 0
            End Select
            TotalBaseImp += dr2(_IMPORTEPROD)
            TotalImporte += dr2(_PRECIOVENTA)

            TablaCabecera.Rows.Add(drCabecera)
            linea = linea + 1
        End While
        dr2.Close()
        ' The four buckets are summed into TotalImporteImp. The tax is that sum minus the summed
        ' IMPORTEPROD: bases of 100 and 20 with IMPORTEPROD 110 give 10, and PRECIOVENTA 120 then
        ' gives a full total of 130.
        TotalBaseconIva = TotalBase0 + TotalBaseIva10
        TotalNOSujetas = TotalBase10 + TotalBaseNOSUJETA
        TotalImporteImp = TotalBaseconIva + TotalNOSujetas
        TotalIva = TotalImporteImp - TotalBaseImp
        TotalImporteCompleto = TotalIva + TotalImporte
        Return cabeceraDs
    End Function
    ''' <summary>
    ''' Builds one summary row per row returned by the tax summary query for this sale, reading the
    ''' line table or the receipt line table to match the sale table.
    ''' </summary>
    Private Function getResumenDataSet() As System.Data.DataSet
        Dim _Tabla As String = _TABLA_FACTURA
        Dim _TablaVentas As String = "FACTURAS_VENTAS"
        Dim campoVenta As String = _CAMPO_ID_VENTA
        If EsBoleta = True Then
            _Tabla = _TABLA_FACTURA_BOLETAS
            _TablaVentas = "BOLETAS_VENTAS"
        End If

        Dim resumenDs As New System.Data.DataSet
        Dim TablaResumen As System.Data.DataTable = resumenDs.Tables.Add(_TABLA_RESUMEN)
        TablaResumen.Columns.Add(_BASE_IMPONIBLE)
        TablaResumen.Columns.Add(_TOTAL_PRODUCTO)
        TablaResumen.Columns.Add(_TIPO_IMPUESTO)
        Dim linea As Integer = 1

        Dim consulta As String = "SELECT * FROM " + _Tabla + _SQL_OBTENER_DATOS_FACTURA_WHERE + _numFac
        ' The query is assembled from fragments around the line table, the sales table and the
        ' sale-id column qualified by the line table, ending with the sale number and the closing
        ' fragment.
        consulta = _SQL_RESUMEN_IVA_1 + _Tabla + _SQL_RESUMEN_IVA_2 + _Tabla + _SQL_RESUMEN_IVA_3 + _Tabla + _SQL_RESUMEN_IVA_4 + _TablaVentas + _SQL_RESUMEN_IVA_5 + _Tabla + "." + campoVenta + _SQL_RESUMEN_IVA_6 + _TablaVentas + _SQL_RESUMEN_IVA_7 + _Tabla + "." + campoVenta + _SQL_RESUMEN_IVA_8 + _numFac + _SQL_OBTENER_DATOS_FACTURA_TIPO_IVA2

        Dim dr2 As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While dr2.Read
            Dim drCabecera As System.Data.DataRow = TablaResumen.NewRow
            Dim cuotaImpuesto As Double = dr2(_CUOTA_IMPUESTO)
            Dim totalProducto As Double
            ' When tax is not included, the DESCUENTO column is taken as the total. Otherwise the
            ' tax amount is subtracted, so 121 with a 21 tax amount gives 100.
            If dr2(_ES_IMPUESTO_INCLUIDO) = 0 Then
                totalProducto = dr2("DESCUENTO")
            Else
                totalProducto = dr2("DESCUENTO") - cuotaImpuesto
            End If

            ' The _BASE_IMPONIBLE column receives the tax-type value of the row.
            drCabecera(_BASE_IMPONIBLE) = dr2(_TIPO_IVA)
            drCabecera(_TOTAL_PRODUCTO) = FormatNumber(totalProducto, 2)
            drCabecera(_TIPO_IMPUESTO) = FormatNumber(cuotaImpuesto, 2)

            TablaResumen.Rows.Add(drCabecera)
            linea = linea + 1
        End While
        dr2.Close()

        Return resumenDs
    End Function
    ''' <summary>
    ''' Returns the product's unit type cut to two characters, so "0312" becomes "03". The result is
    ''' "02" when the product is missing or the column is null.
    ''' </summary>
    Public Function ObtenerTipoProducto(ByVal cod As Long) As String
        Dim tipo As String = "02"
        Dim SQL As String = _SQL_OBTENER_PRODUCTO_PEDIDO & cod
        Dim dr As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(SQL)
        If dr.Read = True Then
            tipo = IIf(IsDBNull(dr(_TIPOUNIDAD)), "02", dr(_TIPOUNIDAD))

        End If
        dr.Close()
        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If
        Return tipo
    End Function
    ''' <summary>
    ''' Same lookup as ObtenerTipoProducto, but it returns the product's tax code, falling back to
    ''' _CNV_TXT and cutting the result to two characters.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(ByVal cod As Long) As String
        Dim tipo As String = _CNV_TXT
        Dim SQL As String = _SQL_OBTENER_PRODUCTO_PEDIDO & cod
        Dim dr As System.Data.DataTableReader = Principal.bd.ConsultaBD_DataTableReader(SQL)
        If dr.Read = True Then
            tipo = IIf(IsDBNull(dr("COD_TIPO_IMPUESTO")), _CNV_TXT, dr("COD_TIPO_IMPUESTO"))

        End If
        dr.Close()
        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If
        Return tipo
    End Function
End Class
