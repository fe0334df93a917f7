' Builds and resends a sale's electronic invoice or receipt to the tax web service, then records
' the service's answer against the sale. Construction loads the sale header (DatosFactura), and
' Enviar picks CrearFactura or CrearTicket by esBoleta. Each of those loads the issuer, customer,
' detail lines and tax totals from the database, passes them with license keys to
' FacturaReenvioAlta to build the XML, and hands it to Procesa. Procesa saves the request and
' response files, sends through ComunicacionPV and writes the result text and QR path to
' PRVCOMPANIAS. The running totals are instance fields that are never reset, so one instance
' should build one document.
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Imports ComunicacionAlvatec
Imports FacturacionElectronicaPV.ClasesPV
Public Class SubsanacionAltaPV_T
    ''' <summary>
    ''' Sale number as text. It is joined straight into every SQL WHERE clause and used as the saved
    ''' XML file name, so it must be numeric.
    ''' </summary>
    Dim txtNum_venta As String
    Dim numFactura As String = "0"
    Dim txtrazon_social As String
    Dim txtcif_cliente As String = "00000000T"
    Dim Emisor_cliente As String = "CLIENT_ID_PLACEHOLDER"
    Dim Emisor_key As String = "CLIENT_SECRET_PLACEHOLDER"
    Dim ficheroEnvio As String
    Dim servicioWeb As String
    ''' <summary>
    ''' Running totals filled only by ObtenerDatosFactura and passed as they stand to
    ''' FacturaReenvioAlta. They are added to and never cleared, so a second Enviar on the same
    ''' instance adds the same lines again.
    ''' </summary>
    Dim cuotaRepercutidaAcumuladaFuturo As Decimal
    Dim cuotaRepercuAfecInfuturo As Decimal
    Dim cuotaRepercutidaAcumulada1 As Decimal
    Dim cuotaRepercuAfecIn1 As Decimal
    Dim cuotaRepercutidaAcumutadaTotal As Decimal
    Dim cuotaRepercuAfecInTotal As Decimal
    Dim cuotaAcumuladaTotal As Decimal
    Dim baseImponibleAcumuladaFuturo As Decimal
    Dim baseImponibleAcumulada1 As Decimal
    Dim baseImponibleAcumuladaTotal As Decimal
    Dim totalAcumulado As Decimal
    ''' <summary>
    ''' Set by DatosFactura from IMPUESTOS_INCLUIDOS. In ObtenerDatosFactura it decides whether
    ''' VAL_PRECIO is added to the line amounts and the totals.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Dim dUltimaFecha As DateTime
    Dim fecha As String = " "
    Dim cod_empresa As String = "01"
    Dim serieReceptor As String = "01"
    Dim infoAdicional As String = ""
    Dim impuestoIncluidoLinea As String = "N"
    Dim calleEmisor As String = "N"
    Dim nombreComercialEmisor As String = "SIN NOMBRE"
    Dim razonSocialEmisor As String
    Dim codCliente As Integer
    Dim numSerieFacCliente As String = "PRV"
    Dim tipoReceptor As String
    ''' <summary>
    ''' Root folder for the saved request and response XML. Procesa adds the Facturas_Rechazadas
    ''' subfolder to it.
    ''' </summary>
    Dim dirEntradaPV As String = Application.StartupPath & "\EntradaPV"
    Dim esBoleta As Boolean = False
    Dim impresora As String
    Dim nombreColumnas As Integer
    Dim datos_factura As String
    Dim importeEntrega As String
    Dim importeCambio As String
    Dim url As String
    Dim secuenciaCorte As String
    ''' <summary>
    ''' Number of decimals from the printing constructor, passed to Imprimir_T. The first
    ''' constructor leaves it at 2.
    ''' </summary>
    Dim cuenta As Integer = 2
    Dim terminal As String
    Dim ImprimirTicket As Boolean = False
    Dim nroCopiasImpresion As Integer = 1
    Dim cambioEnFacturas As Boolean = False
    Dim numVentaInicial As Long = -1
    Dim unidadProducto As String = ""
    Dim licPrograma As String = ""
    Dim webCompaniaPV As String = ""
    Dim tablaCompania As String = "PRVCOMPANIAS"
    Dim infocliente As String
    Dim s_entregado As String = "N"
    Dim VersionBaseDatos As String = ""
    ''' <summary>
    ''' Raised by Procesa when ComunicacionPV reports a server error. The caller can then tell a
    ''' failed send from one that got a response.
    ''' </summary>
    Public ErrorServidor As Boolean = False
    Dim servidorPruebas As Boolean = False
    Dim licTipoPrograma As String = ""
    Dim d_nro_venta As String = ""
    Dim modo As String = ""
    Dim regimenImpuesto As String = "01"
    ''' <summary>
    ''' Replaced in ObtenerEmisorPV by S1 or S2 before the document is built. This starting value
    ''' only remains if SEGEMPR has no row.
    ''' </summary>
    Dim tipo_IVA_factura As String = "STANDARD"

    ''' <summary>
    ''' Constructor for resending without printing. _accion is stored in modo and passed to
    ''' FacturaReenvioAlta. The printer fields stay unset, so ImprimirTBai needs the other
    ''' constructor. DatosFactura runs last because it needs the shared connection already in
    ''' Principal.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean, _accion As String)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        txtNum_venta = numero
        esBoleta = _esboleta
        modo = _accion
        Principal.tipo_programa = obtenerNombreBD()

        servidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        If Not File.Exists(Application.StartupPath & "\BD\") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\BD\")
        If Not File.Exists(dirEntradaPV) Then My.Computer.FileSystem.CreateDirectory(dirEntradaPV)
        DatosFactura()
    End Sub
    ''' <summary>
    ''' Constructor used when a ticket may also be printed. It stores the printer, layout and cash
    ''' values that ImprimirTBai later passes to Imprimir_T. The Long sale number becomes text in
    ''' txtNum_venta.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        txtNum_venta = numVenta

        esBoleta = boleta

        impresora = _impresora
        nombreColumnas = _numCaracteres
        importeEntrega = _entrega
        importeCambio = _cambio
        secuenciaCorte = _secuenciaCorte
        url = _puerto
        cuenta = _numDecimales
        terminal = _iderminal
        nroCopiasImpresion = _nroCopias
        ImprimirTicket = _imprimir

        Principal.tipo_programa = obtenerNombreBD()

        servidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        If Not File.Exists(Application.StartupPath & "\BD\") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\BD\")
        If Not File.Exists(dirEntradaPV) Then My.Computer.FileSystem.CreateDirectory(dirEntradaPV)
        DatosFactura()
    End Sub
    ''' <summary>
    ''' Returns the upper-cased database name, used as Principal.tipo_programa when looking up the
    ''' program license.
    ''' </summary>
    Public Function obtenerNombreBD() As String ' FUNCION QUE OBTIENE EL NOMBRE DE LA BASE DE DATOS
        Dim nombreDB As String = ""
        ' Default is the DataSource file name up to its first dot, so C:\data\Ventas.mdf gives
        ' Ventas.
        nombreDB = Split(Path.GetFileName(Principal.con.DataSource), ".")(0)
        ' The check ignores case. If the connection string names a database or uses DataDirectory,
        ' the connection's Database property replaces the file-based name.
        If LCase(Principal.con.ConnectionString).Contains("datadirectory") Or LCase(Principal.con.ConnectionString).Contains("database") Then
            nombreDB = Principal.con.Database
        End If
        Return UCase(nombreDB)
    End Function
    ''' <summary>
    ''' Loads the sale header that later steps depend on. codCliente picks the customer in
    ''' ObtenerReceptorPV, ImpuestoIncluido shapes the detail amounts, s_entregado goes to
    ''' ObtenerVersion, and dUltimaFecha, cod_empresa and d_nro_venta go into the XML. If no row
    ''' matches, all of these keep their field defaults.
    ''' </summary>
    Public Sub DatosFactura()
        Dim compania As String = "PRVCOMPANIAS"
        ' Receipts live in the PRVCOMPANIASR tables and invoices in PRVCOMPANIAS. The same switch
        ' is repeated in ObtenerDatosFactura and obtenerSumasTotales.
        If esBoleta Then compania = "PRVCOMPANIASR"
        Dim imp As Double = 0
        Dim sql As String = "SELECT * FROM " & compania & " WHERE NUM_VENTA = " & txtNum_venta
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            dUltimaFecha = IIf(IsDBNull(dr("FECHA_HORA")), DateTime.Now, dr("FECHA_HORA"))
            codCliente = IIf(IsDBNull(dr("NUM_VECES_FACTURADO")), 0, dr("NUM_VECES_FACTURADO"))
            ImpuestoIncluido = IIf(dr("IMPUESTOS_INCLUIDOS") = 0, False, True)
            imp = IIf(IsDBNull(dr("VAL_IMPUESTOS")), 0, dr("VAL_IMPUESTOS"))
            s_entregado = IIf(IsDBNull(dr("S_ENTREGADO")), "N", dr("S_ENTREGADO"))
            ' Maps COD_EMPRESA to the series code: 2 gives DAT, and 1 or any other value gives
            ' PRV. A null value keeps the field default.
            If Not IsDBNull(dr("COD_EMPRESA")) Then
                Select Case dr("COD_EMPRESA")
                    Case 1
                        cod_empresa = "PRV"
                    Case 2
                        cod_empresa = "DAT"
                    Case Else
                        cod_empresa = "PRV"
                End Select

            End If
        End If
        dr.Close()

        ' T_LINEA is 1 for invoices and 2 for receipts. Only the first matching detail row is
        ' read, and its COD_DELEGACION becomes d_nro_venta.
        sql = "SELECT * FROM PRVCOMPANIAS_DET WHERE NUM_VENTA = " & txtNum_venta & " AND T_LINEA = " & IIf(Not esBoleta, 1, 2)
        dr = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            d_nro_venta = IIf(IsDBNull(dr("COD_DELEGACION")), "", dr("COD_DELEGACION"))
        End If

        dr.Close()
    End Sub
    ''' <summary>
    ''' Returns the stored CONSECST counter of series PRV minus one. For example, CONSECST 15 gives
    ''' 14. With no row it starts from 1 and returns 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim num As Long = 1
        Dim compania As String = "PRVCONSECST"
        Dim dr As DataTableReader
        dr = Principal.bd.ConsultaBD_DataTableReader("SELECT * FROM " & compania & " WHERE SERIE = 'PRV'")
        If dr.Read Then
            num = dr!CONSECST
        End If
        dr.Close()
        num = num - 1
        Return num
    End Function

    ''' <summary>
    ''' Returns the NUM_FACTURA already recorded for this sale and line type. It returns -1 if there
    ''' is no row or the column is null.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim NumFactura As Long = -1
        Dim dr As DataTableReader
        dr = Principal.bd.ConsultaBD_DataTableReader("SELECT * FROM PRVCOMPANIAS WHERE NUM_VENTA=" & txtNum_venta & " AND T_LINEA = " & IIf(Not esBoleta, 1, 2))
        If dr.Read Then
            NumFactura = IIf(IsDBNull(dr("NUM_FACTURA")), -1, dr("NUM_FACTURA"))
        End If
        dr.Close()
        Return NumFactura
    End Function
    ''' <summary>
    ''' Entry point after construction. CrearTicket catches its own exceptions and shows them in a
    ''' message box, while exceptions from CrearFactura reach the caller.
    ''' </summary>
    Public Sub Enviar()
        If Not esBoleta Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub
    ''' <summary>
    ''' ObtenerEmisorPV must run first because it fills infocliente, licTipoPrograma, servicioWeb,
    ''' ficheroEnvio, regimenImpuesto and tipo_IVA_factura, which are read below.
    ''' ObtenerDatosFactura must run before the FacturaReenvioAlta constructor because it fills the
    ''' totals passed to it.
    ''' </summary>
    Public Sub CrearFactura()
        Dim emisor As EmisorPV = ObtenerEmisorPV()
        Dim receptor As ReceptorPV = ObtenerReceptorPV()
        Dim detalleFac As DataSet = ObtenerDatosFactura()
        Dim sumasTotales As DataSet = obtenerSumasTotales()

        ' Free-text header for the document, stamped with today's date rather than the sale's
        ' FECHA_HORA. The invoice path adds the issuer's PROVINCIA text after a pipe when it is
        ' not empty.
        fecha = "Fecha de factura: " & DateTime.Now.ToString("dd/MM/yyyy") & " , Salón(mesa): 57899      , Pax: 1"
        If infocliente.Length > 0 Then fecha = fecha & " | " & infocliente

        ' The sale number doubles as the invoice number, and Procesa uses it as the file name.
        numFactura = txtNum_venta

        Dim claveLicencia As String = ""
        Dim keyEmpresa As String = ""
        Dim keyGer As String = ""
        ' Looks up the license keys for this database name and the test-server flag. The results
        ' are passed on to FacturaReenvioAlta.
        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, keyEmpresa, claveLicencia, keyGer, servidorPruebas, licTipoPrograma)
        VersionBaseDatos = FuncionesComunes.ObtenerVersion(Principal.bd, s_entregado)
        ' Only on the test server and for this one license type, fixed keys and a fixed version
        ' name replace what was looked up.
        If licTipoPrograma.Length > 0 Then
            If licTipoPrograma = "FAC_V.13" Then
                If servidorPruebas Then
                    claveLicencia = "LICENSE_KEY_PLACEHOLDER"
                    keyGer = "KEY_GER_PLACEHOLDER"
                    keyEmpresa = "COMPANY_KEY_PLACEHOLDER"
                    VersionBaseDatos = "COFFEETICKETS"
                End If
            End If
        End If

        ' The argument order must match FacturaReenvioAlta's constructor exactly. The totals are
        ' plain Decimal values, so they must be computed before this call.
        Dim gest As New FacturaReenvioAlta(numFactura, txtcif_cliente, emisor, receptor, serieReceptor, infoAdicional, cod_empresa, detalleFac, sumasTotales, fecha,
                                           cuotaRepercutidaAcumuladaFuturo, cuotaRepercuAfecInfuturo, cuotaRepercutidaAcumulada1, cuotaRepercuAfecIn1,
                                           cuotaRepercutidaAcumutadaTotal, cuotaRepercuAfecInTotal, cuotaAcumuladaTotal, baseImponibleAcumuladaFuturo,
                                           baseImponibleAcumulada1, baseImponibleAcumuladaTotal, totalAcumulado,
                                           claveLicencia, keyEmpresa, cambioEnFacturas, VersionBaseDatos, dUltimaFecha, keyGer,
                                           d_nro_venta, modo, regimenImpuesto, tipo_IVA_factura)
        Dim documento As XmlDocument = gest.CreaXMLFacturaElectronica()

        ' Sending, logging and database updates all happen in Procesa. This method itself writes
        ' nothing to the database.
        Procesa(documento)


    End Sub

    ''' <summary>
    ''' Same steps as CrearFactura, except that infocliente is not added to the header text. Any
    ''' exception from loading, building or sending is caught and shown, not thrown.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim emisor As EmisorPV = ObtenerEmisorPV()
            Dim receptor As ReceptorPV = ObtenerReceptorPV()
            Dim detalleFac As DataSet = ObtenerDatosFactura()
            Dim sumasTotales As DataSet = obtenerSumasTotales()
            fecha = "Fecha de factura: " & DateTime.Now.ToString("dd/MM/yyyy") & " , Salón(mesa): 57899      , Pax: 1"

            numFactura = txtNum_venta
            Dim claveLicencia As String = ""
            Dim keyEmpresa As String = ""
            Dim keyGer As String = ""
            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, keyEmpresa, claveLicencia, keyGer, servidorPruebas, licTipoPrograma)
            VersionBaseDatos = FuncionesComunes.ObtenerVersion(Principal.bd, s_entregado)
            If licTipoPrograma.Length > 0 Then
                If licTipoPrograma = "FAC_V.13" Then
                    If servidorPruebas Then
                        claveLicencia = "LICENSE_KEY_PLACEHOLDER"
                        keyGer = "KEY_GER_PLACEHOLDER"
                        keyEmpresa = "COMPANY_KEY_PLACEHOLDER"
                        VersionBaseDatos = "COFFEETICKETS"
                    End If
                End If
            End If
            Dim gest As New FacturaReenvioAlta(numFactura, txtcif_cliente, emisor, receptor, serieReceptor, infoAdicional, cod_empresa, detalleFac, sumasTotales, fecha,
                                               cuotaRepercutidaAcumuladaFuturo, cuotaRepercuAfecInfuturo, cuotaRepercutidaAcumulada1, cuotaRepercuAfecIn1,
                                               cuotaRepercutidaAcumutadaTotal, cuotaRepercuAfecInTotal, cuotaAcumuladaTotal, baseImponibleAcumuladaFuturo,
                                               baseImponibleAcumulada1, baseImponibleAcumuladaTotal, totalAcumulado,
                                               claveLicencia, keyEmpresa, cambioEnFacturas, VersionBaseDatos, dUltimaFecha, keyGer,
                                               d_nro_venta, modo, regimenImpuesto, tipo_IVA_factura)
            Dim documento As XmlDocument = gest.CreaXMLFacturaElectronica()
            Procesa(documento)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints nroCopiasImpresion copies, with a new Imprimir_T for each copy. If the count is 0 or
    ''' less, nothing prints. The printer settings come only from the printing constructor.
    ''' </summary>
    Public Sub ImprimirTBai()
        For i As Integer = 1 To nroCopiasImpresion
            Dim imprimir_T As New Imprimir_T(Principal.bd, terminal, cuenta)
            imprimir_T.ImprimirTicketBai(impresora, nombreColumnas, CLng(txtNum_venta), importeEntrega, importeCambio, secuenciaCorte, url, False, False, esBoleta)
        Next
    End Sub
    ''' <summary>
    ''' The request is saved before sending, so a copy exists even if the send fails. A null
    ''' response and a server error both end with COMMIT and CONSECST_ANTERIOR, but only a server
    ''' error sets ErrorServidor.
    ''' </summary>
    Public Sub Procesa(ByVal xmlFactura As XmlDocument)
        Dim direcGuardar As String = dirEntradaPV & "/Facturas_Rechazadas/"
        Dim fe As String = numFactura
        ' Receipts get a -ERR suffix, so sale 120 is saved as 120-ERR.xml. Invoices are saved as
        ' 120.xml.
        If esBoleta Then fe = fe & "-ERR"

        Dim documento As XmlDocument = xmlFactura
        ' Save needs the Facturas_Rechazadas folder to exist already.
        documento.Save(direcGuardar & fe & ".xml")
        Dim archivoFactura As String = Application.StartupPath & "/Facturas_Rechazadas/" & ficheroEnvio

        Dim enviado As Boolean = True

        If enviado Then

            Dim rec As New RecepcionPV()
            rec.comprobanteXml = documento.OuterXml
            documento = Nothing
            Dim archivoErr As String = ""
            Dim com As New ComunicacionPV()

            ' Sends the XML held in rec. The file path is built from the startup folder and
            ' licenciaFEF, not from dirEntradaPV.
            com.ReenvioDatosWR(archivoFactura, servicioWeb, rec, servidorPruebas, licTipoPrograma)
            ' On a server error it commits, runs CONSECST_ANTERIOR and flags ErrorServidor. It
            ' returns before any response handling.
            If com.errorServ Then
                Principal.bd.GrabacionBD("COMMIT")
                Principal.bd.GrabacionBD("CONSECST_ANTERIOR")
                ErrorServidor = True
                Return
            End If
            Dim json As String = ""
            json = com.jsonEnvio
            Dim jsonRespuesta As String = ""
            jsonRespuesta = com.jsonRespuesta
            If Not IsNothing(com.xmlRespuesta) Then
                com.xmlRespuesta.Save(direcGuardar & fe & "_Respuesta.xml")
                ' Only the first estadoRegistro and descripcionResultado elements are read. If
                ' either tag is missing, indexing the empty list throws.
                Dim estado As String = com.xmlRespuesta.GetElementsByTagName("estadoRegistro")(0).InnerText
                Dim descripcion As String = com.xmlRespuesta.GetElementsByTagName("descripcionResultado")(0).InnerText
                Dim error1 As String = descripcion

                Dim sql As String = ""
                sql = "cambioEstadoFac = 1, "
                ' Single quotes are doubled so the description fits inside the SQL string literal.
                sql = sql & "descripcionError = '" & error1.Replace("'", "''") & "'"
                Dim condicionWHERE As String = "NUM_VENTA = " & txtNum_venta & " AND T_LINEA = " & IIf(Not esBoleta, 1, 2)

                ' Marks the sale as changed and stores the service's description. The update is
                ' committed at once, before the QR step.
                Principal.bd.Update_BD_Local("PRVCOMPANIAS", sql, "", False, condicionWHERE, False, "", "", "", -1)
                Principal.bd.GrabacionBD("COMMIT")


                ' A response saying the record is already registered is not expected to carry a qr
                ' element, so the QR copy and rutaQR update are skipped. Any other description
                ' requires the qr tag.
                If Not descripcion.Contains("ya se encuentra registrada") Then
                    Dim qr1 As String = com.xmlRespuesta.GetElementsByTagName("qr")(0).InnerText
                    If Not Directory.Exists(Application.StartupPath & "\QR") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\QR")
                    ' Overwrites any earlier copy in the QR folder, so resending the same sale
                    ' replaces its response file.
                    My.Computer.FileSystem.CopyFile(direcGuardar & fe & "_Respuesta.xml", Application.StartupPath & "\QR\" & fe & "_Respuesta.xml", True)
                    sql = "descripcionError = '" & error1.Replace("'", "''") & "',rutaQR='" & qr1.Replace("'", "''") & "'"
                    Principal.bd.Update_BD_Local("PRVCOMPANIAS", sql, "", False, condicionWHERE, False, "", "", "", -1)
                End If
            Else
                ' No XML response but no server error either: commit and run CONSECST_ANTERIOR.
                Principal.bd.GrabacionBD("COMMIT")
                Principal.bd.GrabacionBD("CONSECST_ANTERIOR")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gets an access token using Emisor_cliente and Emisor_key. Emisor_key is replaced by
    ''' ObtenerEmisorPV when that runs first. Errors are shown and then thrown again.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim tok As New TokenHaciendaPV()
            tok.GetTokenHacienda(Emisor_cliente, Emisor_key)
            Return tok.accessToken

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Reads the first SEGEMPR row. Besides building EmisorPV, it sets several instance fields that
    ''' CrearFactura, CrearTicket and Procesa use later. If there is no row, it returns Nothing and
    ''' leaves those fields unchanged.
    ''' </summary>
    Private Function ObtenerEmisorPV() As EmisorPV 'Cargar datos del emisor de la facura
        Dim emisor As EmisorPV = Nothing
        Dim sql As String = "SELECT TOP 1 NIF,RAZON_SOCIAL,NOMBRE_COMERCIAL,CALLE_AV,POBLACION,COD_POSTAL,PROVINCIA,COD_NACION,contacto,REGIMENIMP,clave_regimen,licencia_programa,licenciaFEF,servicioWeb,empresa,versionBD,CENTRO_COSTE, tipo_IVA, tipo_punto_venta FROM SEGEMPR "
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            emisor = New EmisorPV(IIf(IsDBNull(dr("NIF")), "", dr("NIF")),
                                                        IIf(IsDBNull(dr("RAZON_SOCIAL")), "", dr("RAZON_SOCIAL")),
                                                        IIf(IsDBNull(dr("NOMBRE_COMERCIAL")), "", dr("NOMBRE_COMERCIAL")),
                                                        IIf(IsDBNull(dr("CALLE_AV")), "", dr("CALLE_AV")),
                                                        IIf(IsDBNull(dr("POBLACION")), "", dr("POBLACION")),
                                                        IIf(IsDBNull(dr("COD_POSTAL")), "", dr("COD_POSTAL")),
                                                        IIf(IsDBNull(dr("PROVINCIA")), "", dr("PROVINCIA")),
                                                        IIf(IsDBNull(dr("COD_NACION")), "", dr("COD_NACION")),
                                                        IIf(IsDBNull(dr("contacto")), "", dr("contacto")),
                                                        IIf(IsDBNull(dr("REGIMENIMP")), "", dr("REGIMENIMP")))
            calleEmisor = IIf(IsDBNull(dr("CALLE_AV")), "", dr("CALLE_AV"))
            nombreComercialEmisor = IIf(IsDBNull(dr("NOMBRE_COMERCIAL")), "", dr("NOMBRE_COMERCIAL"))
            razonSocialEmisor = IIf(IsDBNull(dr("RAZON_SOCIAL")), "", dr("RAZON_SOCIAL"))
            ' Emisor_key, used by getToken, is replaced here with the licencia_programa value, or
            ' an empty string.
            Emisor_key = IIf(IsDBNull(dr("licencia_programa")), "", dr("licencia_programa"))
            ficheroEnvio = IIf(IsDBNull(dr("licenciaFEF")), "", dr("licenciaFEF"))
            servicioWeb = IIf(IsDBNull(dr("servicioWeb")), "", dr("servicioWeb"))
            infocliente = IIf(IsDBNull(dr("PROVINCIA")), "", dr("PROVINCIA"))
            licTipoPrograma = IIf(IsDBNull(dr("COD_POSTAL")), "", dr("COD_POSTAL"))
            ' A null clave_regimen keeps the default regime 01.
            regimenImpuesto = IIf(IsDBNull(dr("clave_regimen")), "01", dr("clave_regimen"))
            ' Only the text 1 maps to S1. Any other value, including a null read as STANDARD, maps
            ' to S2.
            tipo_IVA_factura = IIf(IsDBNull(dr("licencia_programa")), "STANDARD", dr("licencia_programa"))
            If tipo_IVA_factura = "1" Then
                tipo_IVA_factura = "S1"
            Else
                tipo_IVA_factura = "S2"
            End If
            ' Regimes 02 and 03 force S1 whatever the value above was.
            If regimenImpuesto = "02" Or regimenImpuesto = "03" Then tipo_IVA_factura = "S1"
        End If
        dr.Close()
        Return emisor
    End Function

    ''' <summary>
    ''' Looks up the customer by the codCliente that DatosFactura loaded. With no match, it returns
    ''' a generic consumer receptor and leaves cambioEnFacturas False.
    ''' </summary>
    Private Function ObtenerReceptorPV() As ReceptorPV 'Cargar datos del receptor
        Dim receptor As ReceptorPV = Nothing
        Dim sql As String = "SELECT COD_CLIENTE,trim(RAZON_SOCIAL)RAZON_SOCIAL,TRIM(CIF)NIF,NOMBRE_COMERCIAL,CALLE_AV,NUM_CALLE,POBLACION,COD_POSTAL,PROVINCIA,COD_PAIS,CONTACTO, COD_EMPRESA, EXENTO " &
                            "FROM PRVCLIENT WHERE COD_CLIENTE=" & codCliente

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            numSerieFacCliente = IIf(IsDBNull(dr("COD_EMPRESA")), "PRV", dr("COD_EMPRESA"))
            tipoReceptor = "01"
            cambioEnFacturas = True
            ' An empty COD_EMPRESA falls back to series PRV and clears cambioEnFacturas. Any other
            ' value sets cambioEnFacturas to True.
            If numSerieFacCliente.Length < 1 Then
                numSerieFacCliente = "PRV"
                cambioEnFacturas = False
            End If
            Dim codPostal As String = IIf(IsDBNull(dr("COD_POSTAL")), "", dr("COD_POSTAL"))
            Dim exento As Boolean = IIf(IsDBNull(dr("EXENTO")), False, dr("EXENTO"))
            ' The receptor id is the NIF and NUM_CALLE joined by a hyphen, then trimmed. A NIF of
            ' 123 with NUM_CALLE 7 gives 123-7, and an empty NUM_CALLE leaves a trailing hyphen.
            Dim nif As String = IIf(IsDBNull(dr("NIF")), "", dr("NIF")) & "-" & IIf(IsDBNull(dr("NUM_CALLE")), "", dr("NUM_CALLE"))
            receptor = New ReceptorPV(nif.Trim, tipoReceptor, numSerieFacCliente, "Consumidor final",
                                                        IIf(IsDBNull(dr("NOMBRE_COMERCIAL")), ".", dr("NOMBRE_COMERCIAL")),
                                                        IIf(IsDBNull(dr("CALLE_AV")), " ", dr("CALLE_AV")),
                                                        IIf(IsDBNull(dr("POBLACION")), "", dr("POBLACION")),
                                                        IIf(IsDBNull(dr("PROVINCIA")), "", dr("PROVINCIA")),
                                                        exento,
                                                        codPostal)
        Else
            ' Customer not found, so fixed receptor values are used instead.
            cambioEnFacturas = False
            receptor = New ReceptorPV("X0000000T", "PRV", "PRV", "Consumidor final", ".", " ", "", "", False, "")
        End If
        Return receptor
    End Function
    ''' <summary>
    ''' Builds the detail table for FacturaReenvioAlta and fills the running totals as a side
    ''' effect. Columns added by name alone are typed as String, so every value is stored as text.
    ''' </summary>
    Private Function ObtenerDatosFactura() As DataSet
        Dim compania As String = "PRVCOMPANIAS"
        If esBoleta Then compania = "PRVCOMPANIASR"
        Dim datosFactura As New DataSet
        Dim tabla As DataTable = datosFactura.Tables.Add("DetalleFactura")
        tabla.Columns.Add("Posicion_factura")
        tabla.Columns.Add("producto")
        tabla.Columns.Add("cantidad")
        tabla.Columns.Add("descripcion")
        tabla.Columns.Add("precio_uni")
        tabla.Columns.Add("tipo_unidad_medida")
        tabla.Columns.Add("tipo_impuesto")
        tabla.Columns.Add("precio_unitarioCantidad")
        tabla.Columns.Add("tipo_de_impuesto")
        tabla.Columns.Add("Unidad_medida")
        tabla.Columns.Add("ImporteUnitario")
        tabla.Columns.Add("contador_lineas")
        tabla.Columns.Add("tipo_IVA_det")
        tabla.Columns.Add("clave_regimen_det")
        tabla.Columns.Add("codpostal_det")
        tabla.Columns.Add("Impuesto")
        ' Line positions start at 1 and go up by one for each row returned, in FECHA and
        ' HORA_VENTA order.
        Dim i As Integer = 1
        ' The inner joins drop any line whose tax key or article has no match. Lines with a
        ' quantity of 0 or less are also left out.
        Dim sqlDetalles As String = "SELECT det.COD_ARTICULO,det.DESCRIPCION,det.HORA_VENTA,det.FECHA,det.TIPO_UNIDAD,det.CANTIDAD,det.VAL_IMPUESTOS_P,det.PRECIO_UNIDAD,det.VAL_PRECIO,det.DTO_IMPORTE,det.BASE_IMPONIBLE,bi.VALOR,art.COD_IMPUESTO " &
                                    "FROM " & compania & "_DET det " &
                                    "inner join PRVTABIVA bi on trim(bi.LLAVE)=det.COD_IVA INNER JOIN PRVARTICULOS art ON art.IDARTICULO=det.COD_ARTICULO  WHERE NUM_VENTA = " & txtNum_venta & " AND  cantidad > 0 and T_LINEA = '" & IIf(Not esBoleta, 1, 2) & "' ORDER BY FECHA,HORA_VENTA"

        Dim drLinDet As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sqlDetalles)
        While drLinDet.Read()
            ' Both values come from Principal.ObtenerValorImpuesto with the flag set to True. They
            ' are only used in the tax-included branch.
            Dim valorImpuesto As Double = Principal.ObtenerValorImpuesto(True, drLinDet("VALOR"), drLinDet("VAL_IMPUESTOS_P"))
            Dim impBaseConIVa As Double = Principal.ObtenerValorImpuesto(True, drLinDet("DTO_IMPORTE"), drLinDet("VAL_IMPUESTOS_P"))

            Dim fila As DataRow = tabla.NewRow()
            fila!Posicion_factura = i
            fila!producto = ObtenerTipoProducto(drLinDet("COD_ARTICULO"))
            fila!cantidad = drLinDet("COD_ARTICULO")
            fila!descripcion = FormatNumber(drLinDet("PRECIO_UNIDAD"), 8)
            fila!precio_uni = "Unidad"
            fila!tipo_unidad_medida = drLinDet("CANTIDAD")
            ' When tax is included, the computed tax values are subtracted. Otherwise VAL_PRECIO
            ' is added instead.
            If ImpuestoIncluido Then
                fila!tipo_impuesto = FormatNumber(drLinDet("BASE_IMPONIBLE") - valorImpuesto, 8)
                fila!precio_unitarioCantidad = FormatNumber((drLinDet("BASE_IMPONIBLE") * drLinDet("PRECIO_UNIDAD")) - drLinDet("DTO_IMPORTE"), 2)
                fila!tipo_de_impuesto = FormatNumber(drLinDet("DTO_IMPORTE") - impBaseConIVa, 2)
            Else
                fila!tipo_impuesto = FormatNumber(drLinDet("BASE_IMPONIBLE"), 8)
                fila!precio_unitarioCantidad = FormatNumber((drLinDet("BASE_IMPONIBLE") * drLinDet("PRECIO_UNIDAD")) - drLinDet("DTO_IMPORTE") + drLinDet("VAL_PRECIO"), 2)
                fila!tipo_de_impuesto = FormatNumber(drLinDet("DTO_IMPORTE"), 2)
            End If
            fila!Unidad_medida = "BASE PARA APLICAR EL DESCUENTO"
            fila!ImporteUnitario = ((drLinDet("BASE_IMPONIBLE") * drLinDet("PRECIO_UNIDAD")) - drLinDet("VAL_IMPUESTOS_P"))
            fila!contador_lineas = 2
            fila!clave_regimen_det = FormatNumber(drLinDet("DTO_IMPORTE"), 2)
            fila!tipo_IVA_det = drLinDet("VAL_IMPUESTOS_P")
            fila!codpostal_det = If(ImpuestoIncluido, (drLinDet("BASE_IMPONIBLE") * drLinDet("PRECIO_UNIDAD")), (drLinDet("BASE_IMPONIBLE") * drLinDet("PRECIO_UNIDAD") + drLinDet("DTO_IMPORTE")))

            ' Each line adds to one of four buckets, chosen by whether VALOR is 0 and whether
            ' BASE_IMPONIBLE is above 0. With tax not included, a line with VALOR 0,
            ' BASE_IMPONIBLE 2, DTO_IMPORTE 1.50 and VAL_PRECIO 10 adds 11.50 to
            ' cuotaRepercutidaAcumuladaFuturo. With tax included, the same line adds only 1.50.
            If ImpuestoIncluido Then
                If drLinDet("VALOR") = 0 Then
                    If drLinDet("BASE_IMPONIBLE") > 0 Then
                        cuotaRepercutidaAcumuladaFuturo += drLinDet("DTO_IMPORTE")
                    Else
                        cuotaRepercuAfecInfuturo += drLinDet("DTO_IMPORTE")
                    End If
                Else
                    If drLinDet("BASE_IMPONIBLE") > 0 Then
                        cuotaRepercutidaAcumulada1 += drLinDet("DTO_IMPORTE")
                    Else
                        cuotaRepercuAfecIn1 += drLinDet("DTO_IMPORTE")
                    End If
                End If
            Else
                If drLinDet("VALOR") = 0 Then
                    If drLinDet("BASE_IMPONIBLE") > 0 Then
                        cuotaRepercutidaAcumuladaFuturo += drLinDet("DTO_IMPORTE") + drLinDet("VAL_PRECIO")
                    Else
                        cuotaRepercuAfecInfuturo += drLinDet("DTO_IMPORTE") + drLinDet("VAL_PRECIO")
                    End If
                Else
                    If drLinDet("BASE_IMPONIBLE") > 0 Then
                        cuotaRepercutidaAcumulada1 += drLinDet("DTO_IMPORTE") + drLinDet("VAL_PRECIO")
                    Else
                        cuotaRepercuAfecIn1 += drLinDet("DTO_IMPORTE") + drLinDet("VAL_PRECIO")
                    End If
                End If
            End If

            ' Maps VAL_IMPUESTOS_P to an Impuesto code: 12 gives 2, 14 gives 3, and any other
            ' value gives 0.
            Dim imp As Double = drLinDet("VAL_IMPUESTOS_P")
            Select Case imp ' Select de los distintos tipos de impuesto
                Case 12
                    fila!Impuesto = 2
                Case 14
                    fila!Impuesto = 3
                Case Else ' Otro tipo de impuesto
                    fila!Impuesto = 0
            End Select
            ' These two totals grow on every line, whatever bucket the line fell into above.
            baseImponibleAcumuladaFuturo += drLinDet("VAL_PRECIO")
            baseImponibleAcumuladaTotal += drLinDet("VAL_IMPUESTOS_P")

            tabla.Rows.Add(fila)

            i = i + 1

        End While
        drLinDet.Close()

        ' Totals are derived after the loop. Using the single line above (11.50 in Futuro,
        ' VAL_PRECIO 10, VAL_IMPUESTOS_P 12): the cuota totals are 11.50, baseImponibleAcumulada1
        ' is 11.50 minus 10, or 1.50, and totalAcumulado is 1.50 plus 12, or 13.50.
        cuotaRepercutidaAcumutadaTotal = cuotaRepercutidaAcumuladaFuturo + cuotaRepercutidaAcumulada1
        cuotaRepercuAfecInTotal = cuotaRepercuAfecIn1 + cuotaRepercuAfecInfuturo
        cuotaAcumuladaTotal = cuotaRepercutidaAcumutadaTotal + cuotaRepercuAfecInTotal
        baseImponibleAcumulada1 = cuotaAcumuladaTotal - baseImponibleAcumuladaFuturo
        totalAcumulado = baseImponibleAcumulada1 + baseImponibleAcumuladaTotal
        Return datosFactura
    End Function

    ''' <summary>
    ''' Builds one row per tax rate and tax-included flag. Each row holds the rate, the base and the
    ''' summed tax, rounded to two decimals.
    ''' </summary>
    Private Function obtenerSumasTotales() As DataSet
        Dim compania As String = "PRVCOMPANIAS_DET"
        Dim compania2 As String = "PRVCOMPANIAS"
        Dim condicion As String = "NUM_VENTA"
        If esBoleta Then
            compania = "PRVCOMPANIASR_DET"
            compania2 = "PRVCOMPANIASR"
        End If
        Dim datosImpuestos As New DataSet
        Dim tabla As DataTable = datosImpuestos.Tables.Add("DatosImpuestos")
        tabla.Columns.Add("Valor_impuesto")
        tabla.Columns.Add("base_imponible")
        tabla.Columns.Add("Total_impuesto")

        Dim contlin As Integer = 1
        Dim sql As String = "SELECT * FROM " & compania & " WHERE NUM_VENTA=" & txtNum_venta
        ' Sums VAL_PRECIO as VAL_IMPUESTOS and DTO_IMPORTE as CUOTA_IMPUESTO over the sale's
        ' detail lines, grouped by rate and tax-included flag.
        sql = "SELECT SUM(" & compania & ".VAL_PRECIO)VAL_IMPUESTOS, SUM(" & compania & ".DTO_IMPORTE)CUOTA_IMPUESTO, VAL_IMPUESTOS_P, IMPUESTOS_INCLUIDOS FROM " & compania &
              " INNER JOIN " & compania2 & " ON " & compania & "." & condicion & " = " & compania2 & ".NUM_VENTA WHERE " & compania & "." & condicion & " = " & txtNum_venta &
              " GROUP BY VAL_IMPUESTOS_P, IMPUESTOS_INCLUIDOS"
        Dim drSegDet As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        While drSegDet.Read()
            Dim fila As DataRow = tabla.NewRow()
            Dim cuota As Double = drSegDet("CUOTA_IMPUESTO")
            Dim baseImponible As Double
            ' When tax is included, the tax is taken out of the summed amount. For example, 112
            ' with a tax of 12 gives a base of 100. Otherwise the sum is already the base.
            If drSegDet("IMPUESTOS_INCLUIDOS") = 0 Then
                baseImponible = drSegDet("VAL_IMPUESTOS")
            Else
                baseImponible = drSegDet("VAL_IMPUESTOS") - cuota
            End If
            fila!Valor_impuesto = drSegDet!VAL_IMPUESTOS_P
            fila!base_imponible = FormatNumber(baseImponible, 2)
            fila!Total_impuesto = FormatNumber(cuota, 2)

            tabla.Rows.Add(fila)
            contlin = contlin + 1

        End While
        drSegDet.Close()

        Return datosImpuestos
    End Function

    ''' <summary>
    ''' Returns at most the first two characters of the article's TIPO_UNIDAD. A missing article or
    ''' null value falls back to goods, which is cut to go.
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim tipo_producto As String = "goods"
        Dim sql As String = "SELECT TIPO_UNIDAD,COD_IMPUESTO FROM PRVARTICULOS WHERE IDARTICULO=" & cod
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            tipo_producto = IIf(IsDBNull(dr!TIPO_UNIDAD), "goods", dr!TIPO_UNIDAD)
        End If
        dr.Close()
        If tipo_producto.Length > 2 Then
            tipo_producto = tipo_producto.Substring(0, 2)
        End If
        Return tipo_producto
    End Function

    ''' <summary>
    ''' Returns at most the first two characters of COD_IMPUESTO, or 01 when the article is missing
    ''' or the value is null.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim tipo_producto As String = "01"
        Dim sql As String = "SELECT TIPO_UNIDAD,COD_IMPUESTO FROM PRVARTICULOS WHERE IDARTICULO=" & cod
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            tipo_producto = IIf(IsDBNull(dr!COD_IMPUESTO), "01", dr!COD_IMPUESTO)
        End If
        dr.Close()
        If tipo_producto.Length > 2 Then
            tipo_producto = tipo_producto.Substring(0, 2)
        End If
        Return tipo_producto
    End Function

End Class
