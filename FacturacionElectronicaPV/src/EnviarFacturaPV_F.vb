' Builds, signs and sends the electronic document for one sale, either an invoice or a ticket, and
' records the result in the sales tables. A constructor loads the sale header and the linked
' CABECERA_VENTAS row into fields. Enviar then calls CrearFactura or CrearTicket, which gather
' issuer, recipient, line and tax data, build the XML through a generator class and pass it to
' Procesa if the certificate file exists. Procesa saves and signs the XML, builds the QR string,
' writes the TBAI columns, can print, and for licences other than TBAIBASK submits the signed
' document and stores the reply codes. The instance fields carry totals and settings between these
' steps, so Emisor and DatosProductos must run before a generator is built, which the order inside
' CrearFactura and CrearTicket ensures.
Imports System.Globalization
Imports System.IO
Imports System.Xml
Imports ComprobacionQR

Public Class EnviarFacturaPV_F
    ''' <summary>
    ''' Sale number as given to the constructor; NumeroFacSql parses it as a Long, so it must hold
    ''' integer text.
    ''' </summary>
    Dim NumeroFac As String
    ''' <summary>
    ''' Copy of NumeroFac taken in CrearFactura or CrearTicket; Procesa uses it as the base name of
    ''' every file it writes.
    ''' </summary>
    Dim cnumfac As String
    Dim ctoken As String
    Dim cNifRepresentante As String = vbNullString
    ''' <summary>
    ''' Replaced by Emisor with the TIPO column, "" when null; read only by getToken.
    ''' </summary>
    Dim cusuarioSW As String = "USUARIO_PLACEHOLDER"
    ''' <summary>
    ''' Replaced by Emisor with the TIPO_OP column, "" when null; read only by getToken.
    ''' </summary>
    Dim cclaveSW As String = "CLAVE_PLACEHOLDER"
    ''' <summary>
    ''' File name of the signing certificate, relative to the application folder, filled by Emisor;
    ''' the build methods only call Procesa when this file exists.
    ''' </summary>
    Dim cCertificadoFirmante As String
    Dim ccontraseñaCertificado As String
    Dim cnombreAlmacen As String = ""
    ''' <summary>
    ''' The amount fields below are only added to by DatosProductos and never reset, so each
    ''' instance should build its product table once.
    ''' </summary>
    Dim aTotalImponible_00 As Decimal
    Dim aTotalImponible_04 As Decimal
    Dim aTotalImponible_10 As Decimal
    Dim aTotalImponible_21 As Decimal
    Dim aTotalTipoImpositivo_04 As Decimal
    Dim aTotalTipoImpositivo_10 As Decimal
    Dim aTotalTipoImpositivo_21 As Decimal
    Dim aTotalCuotasRepercutidas_04 As Decimal
    Dim aTotalCuotasRepercutidas_10 As Decimal
    Dim aTotalCuotasRepercutidas_21 As Decimal
    Dim aBaseImponibleFactura As Decimal
    Dim aTotalCuotasRepercutidasFactura As Decimal
    ''' <summary>
    ''' Read from the sale header in DatosFactura; decides whether line bases in DatosProductos have
    ''' the tax part subtracted or added.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    ''' <summary>
    ''' Captured once when the instance is built, so the emission text, QR date, FECHA_TBAI and
    ''' HORA_TBAI all come from the same moment.
    ''' </summary>
    Dim cFechaHoy As DateTime = DateTime.Now
    Dim cFechaEmisionFacturaXML As String = vbNullString
    Dim cSerieFactura As String = "ES"
    Dim ctipoFactura As String = "ES"
    Dim csubtipoFactura As String = ""
    Dim crectificativa As String = "No"
    Dim cLocalidadEmisor As String = "No"
    Dim cCifEmisor As String = vbNullString
    Dim cDireccionEmisor As String
    Dim icliente As Integer
    ''' <summary>
    ''' Fallback recipient NIF; Receptor sets it again when a customer row is found.
    ''' </summary>
    Dim cnifcliente As String = "99999999R"
    Dim cClienteNacionalidad As String
    ''' <summary>
    ''' Folder where the unsigned XML, the signed .xsig file and the server reply are written.
    ''' </summary>
    Dim rutaTBAI As String = Application.StartupPath & "\TBAI"
    ''' <summary>
    ''' True for a ticket: headers come from TIK and lines from LIT instead of CAB and LIN, and
    ''' CABECERA_VENTAS rows are matched with VENTA_ANIO=2 instead of 1.
    ''' </summary>
    Dim boletaTicket As Boolean = False
    Dim cimpresora As String
    Dim cnumCaracteres As Integer
    Dim cnumeroSerieFac2 As String
    Dim centrega As String
    Dim ccambio As String
    Dim cpuerto As String
    Dim csecuenciaCorte As String
    Dim cnumdecimales As Integer = 2
    Dim cidterminal As String
    Dim imprimir As Boolean = False
    ''' <summary>
    ''' Number of copies printed by ImprimirTBai.
    ''' </summary>
    Dim nvecescorte As Integer = 1
    ''' <summary>
    ''' Set by Receptor: True only when a customer row exists and has a non-empty CIF.
    ''' </summary>
    Dim cconfirmacionSI As Boolean = False
    ''' <summary>
    ''' Codigo_PV of the matching CABECERA_VENTAS row, or -1 when there is none or it is null.
    ''' </summary>
    Dim caIdVenta As Long = -1
    Dim cidUltimaFactura As String = ""
    Dim cidTicket As String = ""
    Dim cidSerieAutorizada As String = ""
    Dim tigic As String = "CABECERA_VENTAS"
    ''' <summary>
    ''' Header "importe" value; any value above 0 makes CrearFactura use FacturaElectronicaPV_RE and
    ''' fills the surcharge columns in DatosProductos and DatosTotImpuestos.
    ''' </summary>
    Dim cImporteRecargo As Double = 0
    ''' <summary>
    ''' Header "tipoimpositivoanterior" value, "No" when null; passed to
    ''' FuncionesComunes.ObtenerVersion to get the server root.
    ''' </summary>
    Dim cp As String = "No"
    Dim rutaservidorAux As String = ""
    ''' <summary>
    ''' Set to True only when the send in Procesa reports errorServ, so the caller can check it
    ''' after Enviar returns.
    ''' </summary>
    Public ErrorServidor As Boolean = False
    Dim cservidorPruebas As Boolean = False
    Dim licenciaTBAI As String = ""
    ''' <summary>
    ''' Signature type and option, filled by Emisor from TIPO and TIPO_OP and passed to the invoice
    ''' and ticket generators.
    ''' </summary>
    Dim cTipoFirmaWE As String = "ES"
    Dim iTipoFirmaWE_OP As String = "N"
    Dim caFechaVentasTBAI As DateTime

    ''' <summary>
    ''' Constructor for a sale that is not printed: the printer fields keep their defaults and
    ''' imprimir stays False, so Procesa skips ImprimirTBai.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal numero As String, ByVal _esboleta As Boolean)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        NumeroFac = numero
        boletaTicket = _esboleta
        ' Must come after Principal.con is set, because obtenerNombreBD reads the connection.
        Principal.tipo_programa = obtenerNombreBD()
        cservidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        ' Makes sure the PDF folder and the TBAI folder exist before Procesa writes files into
        ' them.
        If Not File.Exists(Application.StartupPath & "\PDF") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\PDF")
        End If
        If Not File.Exists(rutaTBAI) Then
            My.Computer.FileSystem.CreateDirectory(rutaTBAI)
        End If
        ' Runs last because it needs NumeroFac and boletaTicket to pick the header table and sale
        ' number.
        DatosFactura()
    End Sub
    ''' <summary>
    ''' Point-of-sale constructor: keeps the printer, change and cut settings for ImprimirTBai,
    ''' which runs once per copy in _nroCopias when _imprimir is True.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal _impresora As String, ByVal _numCaracteres As Integer, ByVal numVenta As Long, ByVal _entrega As String, ByVal _cambio As String, ByVal _secuenciaCorte As String, ByVal _puerto As String, ByVal _numDecimales As Integer, ByVal _iderminal As String, Optional ByVal boleta As Boolean = False, Optional ByVal _nroCopias As Integer = 1, Optional ByVal _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        NumeroFac = CType(numVenta, String)
        boletaTicket = boleta
        cimpresora = _impresora
        cnumCaracteres = _numCaracteres
        centrega = _entrega
        ccambio = _cambio
        csecuenciaCorte = _secuenciaCorte
        cpuerto = _puerto
        cnumdecimales = _numDecimales
        cidterminal = _iderminal
        nvecescorte = _nroCopias
        imprimir = _imprimir
        Principal.tipo_programa = obtenerNombreBD()
        cservidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not File.Exists(Application.StartupPath & "\PDF") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\PDF")
        End If
        If Not File.Exists(rutaTBAI) Then
            My.Computer.FileSystem.CreateDirectory(rutaTBAI)
        End If
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Name comes from the file part of DataSource up to the first dot, for example
    ''' "C:\data\TIENDA.mdf" gives "TIENDA", unless the connection string names a catalog or
    ''' database, as in "Database=ventas", which gives "VENTAS"; the result is always upper-cased.
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim nombre As String = ""
        nombre = Split(Path.GetFileName(Principal.con.DataSource), ".")(0)

        If LCase(Principal.con.ConnectionString).Contains("initial catalog") Or LCase(Principal.con.ConnectionString).Contains("database") Then
            nombre = Principal.con.Database
        End If
        Return UCase(nombre)
    End Function
    ''' <summary>
    ''' Loads the sale header into fields, with null columns given defaults, then finds the linked
    ''' CABECERA_VENTAS row through obtenerUltimaFactura.
    ''' </summary>
    Sub DatosFactura()
        Dim tigicaux As String = "CAB"
        If boletaTicket Then
            tigicaux = "TIK"
        End If
        Dim igic As Double = 0
        Dim consulta As String = "Select * From " & tigicaux & " Where numventa=" & NumeroFacSql()
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then
            icliente = IIf(IsDBNull(dr.Item("CLI")), 0, dr.Item("CLI"))
            ' This column has no null check, so it must have a value; any non-zero value means the
            ' prices already include tax.
            ImpuestoIncluido = IIf(dr.Item("impuestoincluido") = 0, False, True) 'SI esta seleccionado el impuesto incluido=1'
            igic = IIf(IsDBNull(dr.Item("IGIC")), 0, dr.Item("IGIC"))
            cImporteRecargo = IIf(IsDBNull(dr.Item("importe")), 0, dr.Item("importe"))
            cp = IIf(IsDBNull(dr.Item("tipoimpositivoanterior")), "No", dr.Item("tipoimpositivoanterior"))
            aTotalCuotasRepercutidasFactura = IIf(IsDBNull(dr.Item("TOTALP")), 0, dr.Item("TOTALP"))
            ' A null sale date falls back to the moment the instance was built.
            If Not IsDBNull(dr.Item("fecha")) Then
                caFechaVentasTBAI = dr.Item("FECHA")
            Else
                caFechaVentasTBAI = cFechaHoy
            End If
        End If
        dr.Close()
        ' When a Codigo_PV is found, the CABECERA_VENTAS row with that VENTA_ID supplies the
        ' series, tax and ticket codes; otherwise those three strings stay "".
        caIdVenta = obtenerUltimaFactura()
        If caIdVenta > 0 Then
            consulta = "Select * From CABECERA_VENTAS where VENTA_ID=" & caIdVenta & " and VENTA_ANIO=" & IIf(boletaTicket = False, 1, 2)
            dr = Principal.bd.ConsultaBD_DataTableReader(consulta)
            If dr.Read Then
                cidSerieAutorizada = IIf(IsDBNull(dr.Item("SERIE_ID")) = True, "", dr.Item("SERIE_ID")) 'Codigo QR de la serie autorizada
                cidUltimaFactura = IIf(IsDBNull(dr.Item("CODIGO_IMPUESTO")) = True, "", dr.Item("CODIGO_IMPUESTO"))
                cidTicket = IIf(IsDBNull(dr.Item("TICKET_ID")) = True, "", dr.Item("TICKET_ID")) 'Codigo qr del ticket una vez imprimido el tbai
            End If
            dr.Close()
        End If

    End Sub
    ''' <summary>
    ''' Reads the stored counter plus one, then takes one away, so it returns the stored counter: 41
    ''' gives 42, then 41. A null counter gives 0, and no row gives 1 - 1 = 0.
    ''' </summary>
    Function ObtenerNumFacConsecutivo() As Long
        Dim numerofactura As Long = 1
        Dim col As String = ""
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("Select isnull(" & col & "_CONSECUTIVO_FACTE_PV,0)+1 as numfac From CONF_EMPRESAS")
        If dr.Read Then
            numerofactura = dr.Item("numfac")
        End If
        dr.Close()
        numerofactura = numerofactura - 1 'Decrementamos uno para que el procedimiente del facturero incremente
        Return numerofactura
    End Function
    ''' <summary>
    ''' Returns -1 when no CABECERA_VENTAS row matches this sale number and document kind, or when
    ''' Codigo_PV is null.
    ''' </summary>
    Function obtenerUltimaFactura() As Long
        Dim numfacturacion As Long = -1
        Dim drlinea As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("Select Codigo_PV From CABECERA_VENTAS Where NUMERO_FACTURA=" & NumeroFacSql() & " and VENTA_ANIO=" & IIf(boletaTicket = False, 1, 2))
        If drlinea.Read Then
            numfacturacion = IIf(IsDBNull(drlinea.Item("Codigo_PV")) = True, -1, drlinea.Item("Codigo_PV"))

        End If
        drlinea.Close()

        Return numfacturacion
    End Function
    ''' <summary>
    ''' Parses and re-formats the number so only integer text goes into SQL; " 0042 " becomes "42",
    ''' and non-numeric text throws FormatException.
    ''' </summary>
    Private Function NumeroFacSql() As String
        Return Long.Parse(NumeroFac, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a SQL string literal, for example a'b
    ''' becomes a''b; Nothing gives "".
    ''' </summary>
    Private Shared Function ValorSql(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("'", "''")
    End Function
    Public Sub Enviar()
        If Not boletaTicket Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' Emisor runs first because it sets the certificate, password, licence and issuer CIF used
    ''' later; DatosProductos must run before the generator is built because it fills the totals
    ''' passed to it.
    ''' </summary>
    Sub CrearFactura()
        Dim emisorPVF As EmisorPV = Emisor()
        Dim receptorPVF As ReceptorPV = Receptor()
        Dim prod As System.Data.DataSet = DatosProductos()
        Dim dsTotImp As DataSet = DatosTotImpuestos()

        Dim aCTipoImpFactura As String
        Dim TipoImpuestoXML As String
        Dim VALORTIPO As String

        ' Added after DatosProductos has computed the grand total, so the surcharge is included in
        ' the total sent to the generator and to ObtenerWebQr.
        If cImporteRecargo > 0 Then
            'Solo añadimos a efecto contable por ahora.
            aTotalTipoImpositivo_21 += cImporteRecargo

        End If

        ' Emission text in day-month-year hour:minute:second form, with " | " and the warehouse
        ' name added when Emisor found one.
        cFechaEmisionFacturaXML = cFechaHoy.ToString("dd-MM-yyyy HH:mm:ss")
        If cnombreAlmacen.Length > 0 Then cFechaEmisionFacturaXML = cFechaEmisionFacturaXML & " | " & cnombreAlmacen

        cnumfac = NumeroFac

        aCTipoImpFactura = ""
        TipoImpuestoXML = ""
        VALORTIPO = ""
        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, TipoImpuestoXML, aCTipoImpFactura, VALORTIPO, cservidorPruebas, licenciaTBAI)
        rutaservidorAux = FuncionesComunes.ObtenerVersion(Principal.bd, cp)
        ' Only a TBAIBASK licence on the test server replaces the type values and the server root
        ' with fixed values.
        If licenciaTBAI.Length > 0 Then
            If licenciaTBAI = "TBAIBASK" Then
                If cservidorPruebas Then
                    aCTipoImpFactura = "Desarrollo"
                    VALORTIPO = "00000000T"
                    TipoImpuestoXML = "TBAI-LICENCIA-PLACEHOLDER"
                    'Añadimos el rootservidor
                    rutaservidorAux = "https://servidor-pruebas.example/servidorPV/"
                End If
            End If
        End If

        ' With a surcharge the _RE generator is used; its constructor takes neither the signature
        ' type nor the header TOTALP value.
        If cImporteRecargo > 0 Then
            Dim hambur As New FacturaElectronicaPV_RE(cnumfac, cNifRepresentante, emisorPVF, receptorPVF, ctipoFactura, csubtipoFactura, cSerieFactura, prod, dsTotImp, cFechaEmisionFacturaXML, aTotalImponible_00, aTotalImponible_04, aTotalImponible_10, aTotalImponible_21, aTotalTipoImpositivo_04, aTotalTipoImpositivo_10, aTotalTipoImpositivo_21, aTotalCuotasRepercutidas_04, aTotalCuotasRepercutidas_10, aTotalCuotasRepercutidas_21, aBaseImponibleFactura, aCTipoImpFactura, TipoImpuestoXML, cconfirmacionSI, caIdVenta, cidSerieAutorizada, cidUltimaFactura, cidTicket, rutaservidorAux, cFechaHoy, VALORTIPO, caFechaVentasTBAI)
            Dim xmlFactura As XmlDocument = hambur.CreaXMLFacturaElectronica()
            Dim rutaFirmante As String = Application.StartupPath & "\" & cCertificadoFirmante 'Recoger ruta del servidor
            ' When the certificate file is missing nothing is signed. Every CABECERA_VENTAS row
            ' still at ESTADO_TBAI 0, and every mail history row still at estado_rechazo 0, is set
            ' to -1, not only this sale.
            If File.Exists(rutaFirmante) Then
                Procesa(xmlFactura)
            Else
                Principal.bd.GrabacionBD("Update CABECERA_Ventas Set ESTADO_TBAI=-1 Where ESTADO_TBAI=0")
                Principal.bd.GrabacionBD("Update HISTORICO_ENVIOS_MAIL_TBAI_PV Set estado_rechazo=-1, fecha_estado_tbai=getdate() Where estado_rechazo=0")

                MsgBox("No se puede procesar esta factura por FALTA DE CERTIFICADO !!!")
            End If
        Else
            Dim hambur As New FacturaElectronicaPV(cnumfac, cNifRepresentante, emisorPVF, receptorPVF, ctipoFactura, csubtipoFactura, cSerieFactura, prod, dsTotImp, cFechaEmisionFacturaXML, aTotalImponible_00, aTotalImponible_04, aTotalImponible_10, aTotalImponible_21, aTotalTipoImpositivo_04, aTotalTipoImpositivo_10, aTotalTipoImpositivo_21, aTotalCuotasRepercutidas_04, aTotalCuotasRepercutidas_10, aTotalCuotasRepercutidas_21, aBaseImponibleFactura, aCTipoImpFactura, TipoImpuestoXML, cconfirmacionSI, caIdVenta, cidSerieAutorizada, cidUltimaFactura, cidTicket, rutaservidorAux, cFechaHoy, VALORTIPO, cTipoFirmaWE, iTipoFirmaWE_OP, aTotalCuotasRepercutidasFactura, caFechaVentasTBAI)
            Dim xmlFactura As XmlDocument = hambur.CreaXMLFacturaElectronica()

            Dim rutaFirmante As String = Application.StartupPath & "\" & cCertificadoFirmante 'Recoger ruta del servidor
            If File.Exists(rutaFirmante) Then
                Procesa(xmlFactura)
            Else
                Principal.bd.GrabacionBD("Update CABECERA_Ventas Set ESTADO_TBAI=-1 Where ESTADO_TBAI=0")
                Principal.bd.GrabacionBD("Update HISTORICO_ENVIOS_MAIL_TBAI_PV Set estado_rechazo=-1, fecha_estado_tbai=getdate() Where estado_rechazo=0")
                MsgBox("No se puede procesar esta factura por FALTA DE CERTIFICADO !!!")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same steps as CrearFactura, but always with TiqueteElectronicoPV, so there is no surcharge
    ''' variant. Any exception is shown in a message box and does not reach the caller.
    ''' </summary>
    Sub CrearTicket()
        Try
            Dim emisorPVF As EmisorPV = Emisor()
            Dim receptorPVF As ReceptorPV = Receptor()
            Dim prod As System.Data.DataSet = DatosProductos()
            Dim dsTotImp As DataSet = DatosTotImpuestos()
            Dim aCTipoImpFactura As String
            Dim TipoImpuestoXML As String
            Dim VALORTIPO As String
            ' As in CrearFactura, the surcharge is added to the grand total only after
            ' DatosProductos has computed it.
            If cImporteRecargo > 0 Then
                'Solo añadimos a efecto contable por ahora.
                aTotalTipoImpositivo_21 += cImporteRecargo

            End If

            cFechaEmisionFacturaXML = cFechaHoy.ToString("dd-MM-yyyy HH:mm:ss")
            If cnombreAlmacen.Length > 0 Then cFechaEmisionFacturaXML = cFechaEmisionFacturaXML & " | " & cnombreAlmacen

            cnumfac = NumeroFac

            aCTipoImpFactura = ""
            TipoImpuestoXML = ""
            VALORTIPO = ""
            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, TipoImpuestoXML, aCTipoImpFactura, VALORTIPO, cservidorPruebas, licenciaTBAI)
            rutaservidorAux = FuncionesComunes.ObtenerVersion(Principal.bd, cp)
            If licenciaTBAI.Length > 0 Then
                If licenciaTBAI = "TBAIBASK" Then
                    If cservidorPruebas Then
                        aCTipoImpFactura = "Desarrollo"
                        VALORTIPO = "00000000T"
                        TipoImpuestoXML = "TBAI-LICENCIA-PLACEHOLDER"
                        'Añadimos el rootservidor
                        rutaservidorAux = "https://servidor-pruebas.example/servidorPV/"
                    End If
                End If
            End If

            Dim ticket As New TiqueteElectronicoPV(cnumfac, cNifRepresentante, emisorPVF, receptorPVF, ctipoFactura, csubtipoFactura, cSerieFactura, prod, dsTotImp, cFechaEmisionFacturaXML, aTotalImponible_00, aTotalImponible_04, aTotalImponible_10, aTotalImponible_21, aTotalTipoImpositivo_04, aTotalTipoImpositivo_10, aTotalTipoImpositivo_21, aTotalCuotasRepercutidas_04, aTotalCuotasRepercutidas_10, aTotalCuotasRepercutidas_21, aBaseImponibleFactura, aCTipoImpFactura, TipoImpuestoXML, cconfirmacionSI, caIdVenta, cidSerieAutorizada, cidUltimaFactura, cidTicket, rutaservidorAux, cFechaHoy, VALORTIPO, cTipoFirmaWE, iTipoFirmaWE_OP)
            Dim xmlFacturaTBAI As XmlDocument = ticket.CreaXMLFacturaElectronica()

            Dim rutaFirmante As String = Application.StartupPath & "\" & cCertificadoFirmante 'Recoger ruta del servidor
            ' A missing certificate marks every pending row as -1, as in CrearFactura.
            If File.Exists(rutaFirmante) Then
                Procesa(xmlFacturaTBAI)
            Else
                Principal.bd.GrabacionBD("Update CABECERA_Ventas Set ESTADO_TBAI=-1 Where ESTADO_TBAI=0")
                Principal.bd.GrabacionBD("Update HISTORICO_ENVIOS_MAIL_TBAI_PV Set estado_rechazo=-1, fecha_estado_tbai=getdate() Where estado_rechazo=0")
                MsgBox("No se puede procesar esta factura por FALTA DE CERTIFICADO !!!")
            End If
        Catch EX As Exception
            MsgBox(EX.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new Imprimir_F for each copy; a copy count below 1 prints nothing.
    ''' </summary>
    Public Sub ImprimirTBai()
        'Imprime la cantidad de veces seleccionada en configuración.
        For i As Integer = 1 To nvecescorte
            Dim nimpresion As New Imprimir_F(Principal.bd, cnumdecimales)
            nimpresion.ImprimirTicketBai(cimpresora, cnumCaracteres, NumeroFac, centrega, ccambio, csecuenciaCorte, cpuerto, False, False, boletaTicket, False)
        Next
    End Sub
    ''' <summary>
    ''' File names come from the sale number, with "-TK" added for tickets: ticket 42 gives
    ''' TBAI\42-TK.xml, the signed TBAI\42-TK.xsig and the reply TBAI\42-TK-R.xml.
    ''' </summary>
    Sub Procesa(ByVal xmlFactura As XmlDocument)
        Dim rutaGuardarFacturaFirmada As String = rutaTBAI & "\"
        Dim nombreFichero As String = cnumfac

        If boletaTicket Then
            nombreFichero = nombreFichero & "-TK"
        End If

        Dim xml As XmlDocument = xmlFactura
        ' The same file is then written a second time through XmlTextWriter, which replaces it
        ' with UTF-8 text that has no byte order mark.
        xml.Save(rutaGuardarFacturaFirmada & nombreFichero & ".xml") 'Guardamos la factura generada sin firma inicialmente
        Dim writer As XmlTextWriter = New XmlTextWriter(rutaGuardarFacturaFirmada & nombreFichero & ".xml", New System.Text.UTF8Encoding(False))
        xml.WriteTo(writer)
        writer.Close()
        xml = Nothing

        Dim rutaCertificado As String = Application.StartupPath & "\" & cCertificadoFirmante

        Dim firmaFacturaPV As New FirmaPV
        ' The path is passed without an extension; the signed result is then read from the same
        ' path with ".xsig".
        firmaFacturaPV.FirmaXML_Xades(rutaGuardarFacturaFirmada & nombreFichero, rutaCertificado, False, ccontraseñaCertificado, licenciaTBAI)

        Dim xmlFirmado As New XmlDocument
        xmlFirmado.Load(rutaGuardarFacturaFirmada & nombreFichero & ".xsig") 'Recupera el xml de la ruta donde se ha firmado.

        ' Takes the first asx:NIF element of the signed document; its text must have at least 100
        ' characters, because it is cut to 13 for the QR string and to 100 for FIRMA_TBAI.
        Dim codificadoIDEMISORFACTURA As String = xmlFirmado.GetElementsByTagName("asx:NIF")(0).InnerText
        ' QR text joins the issuer CIF, the emission date as yyyyMMdd and the first 13 characters
        ' of the NIF text, each followed by " | ".
        Dim cadena_qr As String = "https://tbai.egoitza.gipuzkoa.eus/qr/?id=" & cCifEmisor & " | " & cFechaHoy.ToString("yyyyMMdd") & " | " & codificadoIDEMISORFACTURA.Substring(0, 13) & " | "
        ' Web is computed from the QR text before the checksum is added below.
        Dim Web As String = FuncionesComunes.ObtenerWebQr(cadena_qr, cFechaEmisionFacturaXML, NumeroFac, aTotalTipoImpositivo_21, licenciaTBAI, cservidorPruebas)

        ' A TBAIBASK licence disables the send, so no reply is saved and no reply codes are
        ' written; "H" and any other value leave it enabled.
        Dim crearPDF As Boolean = True
        If licenciaTBAI.Length > 0 Then
            Select Case licenciaTBAI
                Case "H" 'Alta
                Case "TBAIBASK"
                    crearPDF = False
            End Select
        End If
        ' The CRC8 value of the QR text is added to its end, and that longer text is what is
        ' stored in QR_TBAI.
        Dim valorSumaControl As String = CRC8.calculate(cadena_qr)
        cadena_qr = cadena_qr & valorSumaControl

        ' Marks the sale as confirmed and stores Web in MENSAJESTBAI; the update below then
        ' replaces MENSAJESTBAI with the emission text, so that is the value that remains.
        Principal.bd.GrabacionBD("Update CABECERA_VENTAS Set confirmado=1,MENSAJESTBAI='" & ValorSql(Web) & "' Where NUMERO_FACTURA=" & NumeroFacSql() & " And VENTA_ANIO=" & IIf(boletaTicket = False, 1, 2)) 'GRABO EN FACTURACIÓN EL ESTADO CONFIRMADO= 1 al crear el archivo xml

        ' Column list in the form Update_BD_Local takes, each item ending in ", "; every text
        ' value goes through ValorSql.
        Dim camposTBAI As String = "QR_TBAI='" & ValorSql(cadena_qr) & "', "
        camposTBAI = camposTBAI & "MENSAJESTBAI='" & ValorSql(cFechaEmisionFacturaXML) & "', "
        camposTBAI = camposTBAI & "FECHA_TBAI='" & cFechaHoy.ToString("dd/MM/yyyy") & "', "
        camposTBAI = camposTBAI & "FIRMA_TBAI='" & ValorSql(codificadoIDEMISORFACTURA.Substring(0, 100)) & "', "
        camposTBAI = camposTBAI & "HORA_TBAI='" & cFechaHoy.ToString("HH:mm:ss") & "', "
        camposTBAI = camposTBAI & "Codigo_PV='" & caIdVenta & "', "
        Dim consultaVentas As String = "NUMERO_FACTURA=" & NumeroFacSql() & " and VENTA_ANIO=" & IIf(boletaTicket = False, 1, 2)

        Principal.bd.Update_BD_Local("CABECERA_VENTAS", camposTBAI, "", False, consultaVentas, False, "", "", "", -1)

        ' Printing happens before the send, so the ticket is printed whatever the server replies.
        If imprimir = True Then
            ImprimirTBai() 'IMPRIMIMOS EN EL TICKET LA FACTURA
        End If
        If crearPDF = True Then
            Dim envio As New RecepcionPV()

            envio.comprobanteXml = xmlFirmado.OuterXml
            xmlFirmado = Nothing
            Dim adoRuta As String = ""
            Dim envioA As ComunicacionPV = New ComunicacionPV()
            envioA.EnvioDatosWR(rutaCertificado, ccontraseñaCertificado, envio, cservidorPruebas, licenciaTBAI)

            ' On a send error every pending row is set to -1 and the method exits before any reply
            ' is saved.
            If envioA.errorServ = True Then

                Principal.bd.GrabacionBD("Update CABECERA_Ventas Set ESTADO_TBAI=-1 Where ESTADO_TBAI=0")
                Principal.bd.GrabacionBD("Update HISTORICO_ENVIOS_MAIL_TBAI_PV Set estado_rechazo=-1, fecha_estado_tbai=getdate() Where estado_rechazo=0")
                ErrorServidor = True
                Exit Sub

            Else

                Dim json As String = ""
                Dim jsonRespuesta As String = ""
                json = envioA.jsonEnvio
                jsonRespuesta = envioA.jsonRespuesta

                ' A reply document must contain tbai:CodigoFactura and tbai:CodigoCSV, since the
                ' first element of each is read without a check.
                If Not IsNothing(envioA.xmlRespuesta) Then

                    envioA.xmlRespuesta.Save(rutaGuardarFacturaFirmada & nombreFichero & "-R.xml")

                    Dim codigoFacturaTBAI As String = envioA.xmlRespuesta.GetElementsByTagName("tbai:CodigoFactura")(0).InnerText
                    Dim codigoCSV As String = envioA.xmlRespuesta.GetElementsByTagName("tbai:CodigoCSV")(0).InnerText

                    Dim codigoTBAI As String = codigoCSV

                    Dim consultaxml As String = ""
                    consultaxml = "ESTADO_TBAI=2, "
                    consultaxml = consultaxml & "Codigo_PV='" & caIdVenta & "', "
                    consultaxml = consultaxml & "CVS_ENVIADO='" & ValorSql(codigoTBAI) & "', "
                    Dim consultaxml_validado As String = "NUMERO_FACTURA=" & NumeroFacSql() & " and VENTA_ANIO=" & IIf(boletaTicket = False, 1, 2)

                    ' Sets this sale to state 2 first, so the following update, which sets every
                    ' row still at 0 to -1, leaves it unchanged.
                    Principal.bd.Update_BD_Local("CABECERA_VENTAS", consultaxml, "", False, consultaxml_validado, False, "", "", "", -1)
                    Principal.bd.GrabacionBD("Update CABECERA_Ventas Set ESTADO_TBAI=-1 Where ESTADO_TBAI=0")

                    ' Only a CSV text without the validation-errors marker leads to reading
                    ' IdentificadorTBAI, copying the reply into the PDF folder and storing it as
                    ' emitido.
                    If Not codigoCSV.Contains("ERRORES DE VALIDACIÓN") Then
                        Dim codigoSerieTBAI As String = envioA.xmlRespuesta.GetElementsByTagName("tbai:IdentificadorTBAI")(0).InnerText

                        If Not Directory.Exists(Application.StartupPath & "\PDF") Then
                            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\PDF")
                        End If
                        ' A copy already there from an earlier reply is replaced.
                        My.Computer.FileSystem.CopyFile(rutaGuardarFacturaFirmada & nombreFichero & "-R.xml", Application.StartupPath & "\pdf\" & nombreFichero & "-R.xml", True)

                        consultaxml = "CVS_ENVIADO='" & ValorSql(codigoTBAI) & "', emitido='" & ValorSql(codigoSerieTBAI) & "', "
                        Principal.bd.Update_BD_Local("CABECERA_VENTAS", consultaxml, "", False, consultaxml_validado, False, "", "", "", -1)
                    End If
                Else

                    ' No reply document: pending rows are set to -1, but ErrorServidor stays
                    ' False.
                    Principal.bd.GrabacionBD("Update CABECERA_Ventas Set ESTADO_TBAI=-1 Where ESTADO_TBAI=0")
                    Principal.bd.GrabacionBD("Update HISTORICO_ENVIOS_MAIL_TBAI_PV Set estado_rechazo=-1, fecha_estado_tbai=getdate() Where estado_rechazo=0")
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Asks TokenHaciendaPV for a token with cusuarioSW and cclaveSW, which keep their initial
    ''' values unless Emisor has run; a failure is shown in a message box and then thrown again.
    ''' </summary>
    Function getToken() As String
        Try
            Dim token As New TokenHaciendaPV()
            token.GetTokenHacienda(cusuarioSW, cclaveSW)
            Return token.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Reads the single CONF_EMPRESAS row with serie=1. With no row it returns Nothing and leaves
    ''' every issuer, certificate and licence field as it was.
    ''' </summary>
    Private Function Emisor() As EmisorPV
        Dim infoEmisor As EmisorPV = Nothing
        Dim consulta As String = "Select RAZONSOCIAL,CIF,DIRECCION,CP,LOCALIDAD,PROVINCIA,IMAGENQR,MAILUSUARIO,MAILPASSWORD,nombrealmacen,TIPO,TIPO_OP,certificado_servidor,contraseña_cert_serv From CONF_EMPRESAS Where serie=1"
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If dr.Read = True Then
            ' The EmisorPV arguments include DIRECCION twice and IMAGENQR, the same column that
            ' becomes licenciaTBAI below.
            infoEmisor = New EmisorPV(IIf(IsDBNull(dr("RAZONSOCIAL")), "", dr("RAZONSOCIAL")), IIf(IsDBNull(dr("DIRECCION")), "", dr("DIRECCION")), IIf(IsDBNull(dr("CIF")), "", dr("CIF")), IIf(IsDBNull(dr("LOCALIDAD")), "", dr("LOCALIDAD")), IIf(IsDBNull(dr("PROVINCIA")), "", dr("PROVINCIA")), IIf(IsDBNull(dr("IMAGENQR")), "", dr("IMAGENQR")), IIf(IsDBNull(dr("nombrealmacen")), "", dr("nombrealmacen")), IIf(IsDBNull(dr("CP")), "", dr("CP")), IIf(IsDBNull(dr("direccion")), "", dr("direccion")), IIf(IsDBNull(dr("MAILUSUARIO")), "", dr("MAILUSUARIO")))
            cLocalidadEmisor = IIf(IsDBNull(dr("LOCALIDAD")), "", dr("LOCALIDAD"))
            cCifEmisor = IIf(IsDBNull(dr("CIF")), "", dr("CIF"))
            cDireccionEmisor = IIf(IsDBNull(dr("DIRECCION")), "", dr("DIRECCION"))
            cusuarioSW = IIf(IsDBNull(dr("TIPO")), "", dr("TIPO"))
            cclaveSW = IIf(IsDBNull(dr("TIPO_OP")), "", dr("TIPO_OP"))
            cCertificadoFirmante = IIf(IsDBNull(dr("certificado_servidor")), "", dr("certificado_servidor"))
            ccontraseñaCertificado = IIf(IsDBNull(dr("contraseña_cert_serv")), "", dr("contraseña_cert_serv"))
            cnombreAlmacen = IIf(IsDBNull(dr("nombrealmacen")), "", dr("nombrealmacen"))
            licenciaTBAI = IIf(IsDBNull(dr("IMAGENQR")), "", dr("IMAGENQR"))

            ' TIPO and TIPO_OP are read a second time with other defaults: here a null gives "ES"
            ' and "N", while the fields above get "".
            cTipoFirmaWE = IIf(IsDBNull(dr("TIPO")), "ES", dr("TIPO"))
            iTipoFirmaWE_OP = IIf(IsDBNull(dr("TIPO_OP")), "N", dr("TIPO_OP"))

            ' "S" becomes "SI" and any other value "NO"; then a TIPO of "01" or "02" forces "SI",
            ' so TIPO "02" with TIPO_OP "N" still gives "SI".
            If iTipoFirmaWE_OP = "S" Then
                iTipoFirmaWE_OP = "SI"
            Else
                iTipoFirmaWE_OP = "NO"
            End If
            If cTipoFirmaWE = "01" Or cTipoFirmaWE = "02" Then
                iTipoFirmaWE_OP = "SI"
            End If
        End If
        dr.Close()
        Return infoEmisor
    End Function
    ''' <summary>
    ''' The customer is found by CUENTA=icliente, which is 0 when the header CLI is null; with no
    ''' matching row a generic recipient is built and cconfirmacionSI is False.
    ''' </summary>
    Private Function Receptor() As ReceptorPV
        Dim receptorDatos As ReceptorPV = Nothing
        Dim query As String = "Select * From CLIENTES where CUENTA=" & icliente
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(query)
        If dr.Read() Then
            cnifcliente = IIf(IsDBNull(dr("CIF")), "", dr("CIF"))
            cClienteNacionalidad = "ES"
            cconfirmacionSI = True
            ' An empty CIF is replaced with the default NIF, and the recipient is then not treated
            ' as confirmed.
            If cnifcliente.Length < 1 Then
                cnifcliente = "99999999R"
                cconfirmacionSI = False
            End If
            Dim compruebaSino As Boolean = IIf(IsDBNull(dr("COMPRUEBA_NIF")), False, dr("COMPRUEBA_NIF"))
            Dim nombreFiscal As String = IIf(IsDBNull(dr("RAZONSOCIAL")), "", dr("RAZONSOCIAL"))
            Dim razonsocial As String = IIf(IsDBNull(dr("razonsocial")), "", dr("razonsocial"))
            ' Null address and locality columns get fixed fallback text, while postal code and
            ' province fall back to "".
            receptorDatos = New ReceptorPV(nombreFiscal.Trim, cClienteNacionalidad, cnifcliente, "33", IIf(IsDBNull(dr("direccion")), "Calle Principal 1", dr("direccion")), IIf(IsDBNull(dr("localidad")), "48001", dr("localidad")), IIf(IsDBNull(dr("cp")), "", dr("cp")), IIf(IsDBNull(dr("provincia")), "", dr("provincia")), compruebaSino, razonsocial)
        Else
            cconfirmacionSI = False
            receptorDatos = New ReceptorPV("Cliente Generico", "ES", "99999999R", "33", "Calle Principal 1", "48001", "", "", False, "")
        End If

        Return receptorDatos
    End Function

    ''' <summary>
    ''' The first argument is used as the tipimp key for the surcharge lookup, and callers pass the
    ''' line's "unidades" value. The result is amount × percent / 100, for example 100 at 5.2
    ''' percent gives 5.2, and 0 when no percentage is found.
    ''' </summary>
    Private Function ObtenerValorImporteRecargo(ByVal precio As Double, ByVal tipoIVA As Double) As Double
        Dim porcentajeRecargo As Double = RecuperaPorRecargo(CStr(precio))
        Dim importeRecargo As Double = 0

        If porcentajeRecargo > 0 Then
            importeRecargo = tipoIVA * (porcentajeRecargo / 100)
        End If
        Return importeRecargo
    End Function

    ''' <summary>
    ''' Builds the DETALLE table with one row per LIN or LIT line, numbered from 1. It also adds
    ''' each line into the amount fields and, after the loop, derives the grand totals passed to the
    ''' generators.
    ''' </summary>
    Private Function DatosProductos() As System.Data.DataSet
        Dim tigicaux As String = "LIN"
        If boletaTicket Then
            tigicaux = "LIT"
        End If
        Dim dtFactura As New DataSet

        Dim dt As DataTable = dtFactura.Tables.Add("DETALLE")
        dt.Columns.Add("NumLinea")
        dt.Columns.Add("CalificacionOperacion")
        dt.Columns.Add("TipoImpositivoSintetica")
        dt.Columns.Add("CantidadItems")
        dt.Columns.Add("PrecioUnitarioSinIva")
        dt.Columns.Add("DescripcionProducto")
        dt.Columns.Add("BaseImponibleProducto")
        dt.Columns.Add("CuotaTributariaProducto")
        dt.Columns.Add("BaseImponibleItem")
        dt.Columns.Add("CuotaRepercutidaItem")
        dt.Columns.Add("ImporteTotal")
        dt.Columns.Add("DetalleRecargoEq")
        dt.Columns.Add("PorcentajeRecargoEq")
        dt.Columns.Add("ImporteRecargoEq")
        dt.Columns.Add("PeriodoImputacionIva")
        dt.Columns.Add("DescuentosRecargosTicketBai")

        Dim numLinea As Integer = 1
        Dim dataprov As String = "Select * From " & tigicaux & " Where NUMVENTA=" & NumeroFacSql()
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(dataprov)
        While dr.Read
            Dim importedef As Double = 0
            ' These are the values Principal.ObtenerValorImpuesto gives for the line's cantidad
            ' and precio at its tipimp; with tax included they are subtracted to form the base
            ' columns.
            Dim importe As Double = Principal.ObtenerValorImpuesto(True, CDbl(dr.Item("cantidad")), CDbl(dr.Item("tipimp")))
            Dim nuevoImporte As Double = Principal.ObtenerValorImpuesto(True, CDbl(dr.Item("precio")), CDbl(dr.Item("tipimp")))

            ' A null description becomes " | ", and longer text is cut to 250 characters.
            Dim precio As String = IIf(IsDBNull(dr.Item("descripcionventa")), " | ", dr.Item("descripcionventa"))
            If precio.Length > 250 Then
                precio = precio.Substring(0, 250)
            End If

            Dim rowDetallada As DataRow = dt.NewRow
            rowDetallada("NumLinea") = numLinea
            rowDetallada("CalificacionOperacion") = ObtenerTipoProducto(dr.Item("codresumenempresa"))
            rowDetallada("TipoImpositivoSintetica") = dr.Item("codresumenempresa")
            ' FormatNumber writes text with the current culture's separators, 8 decimals here and
            ' 2 in the amount columns below.
            rowDetallada("CantidadItems") = FormatNumber(dr.Item("CantidadItems"), 8)
            rowDetallada("PrecioUnitarioSinIva") = "0"
            rowDetallada("DescripcionProducto") = precio

            If ImpuestoIncluido Then 'Si es false no lleva iva
                ' The surcharge amount is computed only when the header carries a surcharge;
                ' otherwise importedef stays 0.
                If cImporteRecargo > 0 Then importedef = ObtenerValorImporteRecargo(CDbl(dr.Item("unidades")), CDbl(FormatNumber((dr.Item("cantidad") * dr.Item("CantidadItems")) - dr.Item("dtoclientesimporte") - dr.Item("cuotatributaria"), 2)))
                rowDetallada("BaseImponibleProducto") = FormatNumber(dr.Item("cantidad") - importe, 8)
                rowDetallada("CuotaTributariaProducto") = FormatNumber((dr.Item("cantidad") * dr.Item("CantidadItems")) - dr.Item("dtoclientesimporte") + importedef, 8)
                rowDetallada("BaseImponibleItem") = FormatNumber(dr.Item("precio") - nuevoImporte, 8)
            Else
                If cImporteRecargo > 0 Then importedef = ObtenerValorImporteRecargo(CDbl(dr.Item("unidades")), CDbl(FormatNumber((dr.Item("cantidad") * dr.Item("CantidadItems")) - dr.Item("dtoclientesimporte"), 2)))
                rowDetallada("BaseImponibleProducto") = FormatNumber(dr.Item("cantidad"), 8)
                rowDetallada("CuotaTributariaProducto") = FormatNumber((dr.Item("cantidad") * dr.Item("CantidadItems")) - dr.Item("dtoclientesimporte") + dr.Item("cuotatributaria") + importedef, 8)
                rowDetallada("BaseImponibleItem") = FormatNumber(dr.Item("precio"), 8)
            End If
            rowDetallada("CuotaRepercutidaItem") = "E1"
            rowDetallada("ImporteTotal") = (dr.Item("cantidad") * dr.Item("CantidadItems")) - dr.Item("dtoclientesimporte")
            rowDetallada("DetalleRecargoEq") = 2
            rowDetallada("PorcentajeRecargoEq") = dr.Item("tipimp")
            rowDetallada("ImporteRecargoEq") = FormatNumber(dr.Item("cuotatributaria"), 2)
            rowDetallada("PeriodoImputacionIva") = IIf(ImpuestoIncluido, dr.Item("cantidad") * dr.Item("CantidadItems"), (dr.Item("cantidad") * dr.Item("CantidadItems")) + dr.Item("cuotatributaria"))

            ' Each line's importe goes into one of four amount fields, chosen by
            ' recargoequivalencia = "SI" and by unidades above 0. Without tax included,
            ' cuotatributaria is added first.
            If ImpuestoIncluido Then
                If dr.Item("recargoequivalencia") = "SI" Then
                    If dr.Item("unidades") > 0 Then
                        aTotalImponible_00 += dr.Item("importe")
                    Else
                        aTotalImponible_04 += dr.Item("importe")
                    End If
                Else
                    If dr.Item("unidades") > 0 Then
                        aTotalImponible_10 += dr.Item("importe")
                    Else
                        aTotalImponible_21 += dr.Item("importe")
                    End If
                End If
            Else 'No Incluido Impuesto
                If dr.Item("recargoequivalencia") = "SI" Then
                    If dr.Item("unidades") > 0 Then
                        aTotalImponible_00 += (dr.Item("importe") + dr.Item("cuotatributaria"))
                    Else
                        aTotalImponible_04 += (dr.Item("importe") + dr.Item("cuotatributaria"))
                    End If
                Else
                    If dr.Item("unidades") > 0 Then
                        aTotalImponible_10 += (dr.Item("importe") + dr.Item("cuotatributaria"))
                    Else
                        aTotalImponible_21 += (dr.Item("importe") + dr.Item("cuotatributaria"))
                    End If
                End If
            End If
            ' A tipimp of 12 gives 2, 14 gives 3, and any other rate gives 0.
            Select Case CDbl(dr.Item("tipimp"))
                Case 12
                    rowDetallada("DescuentosRecargosTicketBai") = 2
                Case 14
                    rowDetallada("DescuentosRecargosTicketBai") = 3
                Case Else
                    rowDetallada("DescuentosRecargosTicketBai") = 0
            End Select
            aTotalCuotasRepercutidas_04 += dr.Item("precio")
            aTotalCuotasRepercutidas_21 += dr.Item("cuotatributaria")

            dt.Rows.Add(rowDetallada)
            numLinea += 1
        End While
        dr.Close()
        ' Example with tax included: line A (SI, unidades 1, importe 100, precio 10, cuota 21) and
        ' line B (not SI, unidades 0, importe 50, precio 5, cuota 10.5) give _00=100 and _21=50.
        ' Then TipoImpositivo_04=100, _10=50, _21=150, Cuotas_04=15, Cuotas_10=135, Cuotas_21=31.5
        ' and a base of 166.5.
        aTotalTipoImpositivo_04 = aTotalImponible_00 + aTotalImponible_10
        aTotalTipoImpositivo_10 = aTotalImponible_21 + aTotalImponible_04
        aTotalTipoImpositivo_21 = aTotalTipoImpositivo_04 + aTotalTipoImpositivo_10
        aTotalCuotasRepercutidas_10 = aTotalTipoImpositivo_21 - aTotalCuotasRepercutidas_04
        aBaseImponibleFactura = aTotalCuotasRepercutidas_10 + aTotalCuotasRepercutidas_21
        Return dtFactura
    End Function

    ''' <summary>
    ''' Builds the IMPUESTOS table with one row per sale line, ordered by igic descending; lines
    ''' that share a rate are not merged.
    ''' </summary>
    Private Function DatosTotImpuestos() As System.Data.DataSet
        Dim tigicAux As String = "LIN"
        Dim tigicauxFac As String = "CAB"
        Dim campoVenta As String = "NUMVENTA"

        If boletaTicket Then
            tigicAux = "LIT"
            tigicauxFac = "TIK"
        End If
        Dim dtFactura As New DataSet
        Dim dt As DataTable = dtFactura.Tables.Add("IMPUESTOS")

        dt.Columns.Add("TipoImpositivoImpuestos")
        dt.Columns.Add("BaseImponibleImpuestos")
        dt.Columns.Add("CuotaRepercutidaImpuestos")
        dt.Columns.Add("PorcentajeRecargoEquivalencia")
        dt.Columns.Add("CuotaRecargoEquivalencia")

        Dim numLinea As Integer = 1
        Dim divisas As String = "Select * From " & tigicAux & " Where NUMVENTA=" & NumeroFacSql()
        divisas = "Select " & tigicAux & ".tipimp as por, " & tigicAux & ".total as IGIC, " & tigicAux & ".cuotatributaria as importe_real, impuestoincluido as incluido From " & tigicAux & " inner join " & tigicauxFac & " on " & tigicAux & "." & campoVenta & "=" & tigicauxFac & ".NUMVENTA Where " & tigicAux & "." & campoVenta & "=" & NumeroFacSql() & " Order By igic Desc"
        Dim drDivisas As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(divisas)

        While drDivisas.Read
            Dim rowDivisas As DataRow = dt.NewRow
            Dim cuota As Double = CDbl(drDivisas.Item("importe_real"))
            Dim base As Double
            ' A header incluido of 0 takes the line total as the base; otherwise the tax is
            ' removed first, so a total of 121 with a tax of 21 gives a base of 100.
            If drDivisas.Item("incluido") = 0 Then
                base = CDbl(drDivisas.Item("IGIC"))
            Else
                base = CDbl(drDivisas.Item("IGIC") - cuota)
            End If
            rowDivisas("TipoImpositivoImpuestos") = drDivisas.Item("por")
            rowDivisas("BaseImponibleImpuestos") = FormatNumber(base, 2)
            rowDivisas("CuotaRepercutidaImpuestos") = FormatNumber(cuota, 2)
            ' The surcharge columns are filled only when the header has a surcharge, for example a
            ' base of 100 at 5.2 percent gives 5.20; otherwise they stay empty.
            If cImporteRecargo > 0 Then
                Dim porRecargo As Double = RecuperaPorRecargo(drDivisas.Item("por"))
                rowDivisas("PorcentajeRecargoEquivalencia") = FormatNumber(porRecargo, 2)
                rowDivisas("CuotaRecargoEquivalencia") = FormatNumber(base * (porRecargo / 100), 2)
            End If

            dt.Rows.Add(rowDivisas)
            numLinea += 1
        End While
        drDivisas.Close()

        Return dtFactura
    End Function

    ''' <summary>
    ''' Same query and base rule as DatosTotImpuestos, but it always fills the surcharge percentage
    ''' and amount for each line.
    ''' </summary>
    Private Function DatosRecargos() As System.Data.DataSet
        Dim tigicAux As String = "LIN"
        Dim tigicauxFac As String = "CAB"
        Dim campoVenta As String = "NUMVENTA"

        If boletaTicket Then
            tigicAux = "LIT"
            tigicauxFac = "TIK"
        End If
        Dim dtFactura As New DataSet
        Dim dt As DataTable = dtFactura.Tables.Add("RECARGOS")

        dt.Columns.Add("PorcentajeRecargoEquivalencia")
        dt.Columns.Add("CuotaRecargoEquivalencia")

        Dim numLinea As Integer = 1
        Dim divisas As String = "Select * From " & tigicAux & " Where NUMVENTA=" & NumeroFacSql()
        divisas = "Select " & tigicAux & ".tipimp as por, " & tigicAux & ".total as IGIC, " & tigicAux & ".cuotatributaria as importe_real, impuestoincluido as incluido From " & tigicAux & " inner join " & tigicauxFac & " on " & tigicAux & "." & campoVenta & "=" & tigicauxFac & ".NUMVENTA Where " & tigicAux & "." & campoVenta & "=" & NumeroFacSql() & " Order By igic Desc"
        Dim drDivisas As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(divisas)

        While drDivisas.Read
            Dim rowDivisas As DataRow = dt.NewRow
            Dim cuota As Double = CDbl(drDivisas.Item("importe_real"))
            Dim base As Double
            If drDivisas.Item("incluido") = 0 Then
                base = CDbl(drDivisas.Item("IGIC"))
            Else
                base = CDbl(drDivisas.Item("IGIC") - cuota)
            End If
            Dim porRecargo As Double = RecuperaPorRecargo(drDivisas.Item("por"))
            rowDivisas("PorcentajeRecargoEquivalencia") = FormatNumber(porRecargo, 2)
            rowDivisas("CuotaRecargoEquivalencia") = FormatNumber(base * (porRecargo / 100), 2)

            dt.Rows.Add(rowDivisas)
            numLinea += 1
        End While
        drDivisas.Close()

        Return dtFactura
    End Function

    ''' <summary>
    ''' The comma is replaced with a dot so a rate written as "10,5" becomes the SQL number 10.5; no
    ''' matching row gives 0.
    ''' </summary>
    Private Function RecuperaPorRecargo(ByVal tipo As String) As Double
        Dim operacion As Double = 0
        Dim consulta As String = "SELECT isnull(porrecargo, 0) as porrecargo From porrecargo where tipimp=" & tipo.Replace(",", ".")
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)

        'Para ampliar los valores de total lin lo tenemos que hacer así
        If dr.Read Then
            operacion = IIf(IsDBNull(dr.Item("porrecargo")) = True, 0, dr.Item("PORRECARGO"))
        End If
        dr.Close()

        Return operacion
    End Function

    ''' <summary>
    ''' Returns the NORMATIVA of the tax code linked to the given summary id, cut to two characters,
    ''' so "S1X" gives "S1". A missing row or a null value gives "00".
    ''' </summary>
    Function ObtenerTipoProducto(ByVal cod As Long) As String
        Dim tipo As String = "00"
        Dim sql As String = "SELECT dbo.CODIGOS_IMPUESTOS.NORMATIVA, dbo.CODIGOS_IMPUESTOS.CODIGO_IMPUESTO FROM dbo.CODIGOS_IGIC INNER JOIN dbo.CODIGOS_IMPUESTOS ON dbo.CODIGOS_IGIC.CODIGO_IMPUESTO = dbo.CODIGOS_IMPUESTOS.NORMATIVA where  dbo.CODIGOS_IGIC.IDRESUMEN=" & cod
        Dim drT As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If drT.Read Then
            tipo = IIf(IsDBNull(drT.Item("NORMATIVA")) = True, "00", drT.Item("NORMATIVA"))

        End If
        drT.Close()
        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If

        Return tipo

    End Function

    ''' <summary>
    ''' Same join as ObtenerTipoProducto, but returns CODIGO_IMPUESTO cut to two characters, with
    ''' "ES" when the row is missing or the value is null.
    ''' </summary>
    Function ObtenerCodigoImpuesto(ByVal cod As Long) As String
        Dim tipo As String = "ES"
        Dim sql As String = "SELECT dbo.CODIGOS_IMPUESTOS.NORMATIVA, dbo.CODIGOS_IMPUESTOS.CODIGO_IMPUESTO FROM dbo.CODIGOS_IGIC INNER JOIN dbo.CODIGOS_IMPUESTOS ON dbo.CODIGOS_IGIC.CODIGO_IMPUESTO = dbo.CODIGOS_IMPUESTOS.NORMATIVA where  dbo.CODIGOS_IGIC.IDRESUMEN=" & cod
        Dim drT As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If drT.Read Then
            tipo = IIf(IsDBNull(drT.Item("CODIGO_IMPUESTO")) = True, "ES", drT.Item("CODIGO_IMPUESTO"))

        End If
        drT.Close()
        If tipo.Length > 2 Then
            tipo = tipo.Substring(0, 2)
        End If

        Return tipo

    End Function

End Class
