''' <summary>
''' Builds an XML record for one sale or ticket through FacturaReenvioAnulacion, sends it with
''' ComunicacionPV using a certificate configured in the empresa table, and writes the reply's
''' status into FAC_ELECT_TBAI_PV. Each constructor stores the sale number and mode, makes sure the
''' output folders exist, and calls DatosFactura to load the sale header and its EntregasCuenta
''' coefficient. Enviar then runs CrearFactura or CrearTicket. Each of these first calls
''' obtenerDatosEmisor, which fills the series, certificate path, certificate password and licence
''' count. Only after that does it build the XML and hand it to Procesa. Procesa saves the XML,
''' sends it, saves the reply and updates the status row.
''' </summary>
Public Class SubsanacionAnulacionPV_F
    Private numFactura As String
    Private numFacCliente As String = """EsNIF"""
    Private numFacturaOriginal As String
    Private numFacConsecutivo As String = """ES"""
    Private PasswordTBAI As String = """F1"""
    Private UsuarioTBAI As String = """Factura"""
    Private RutaPFX As String
    Private ClavePFX As String
    Private SerieTbai As String
    ''' <summary>
    ''' Running totals filled only by obtenerDatosFacturaLinea; they are never reset, so a second
    ''' call on the same instance adds onto the previous totals.
    ''' </summary>
    Private ImporteAPositivo As Decimal
    Private ImporteANegativo As Decimal
    Private ImporteBPositivo As Decimal
    Private ImporteBNegativo As Decimal
    Private SumaPositivos As Decimal
    Private SumaNegativos As Decimal
    Private SumaImporteBruto As Decimal
    Private SumaImporteSinImpuesto As Decimal
    Private BaseImponible As Decimal
    Private Impuestos As Decimal
    Private ImporteTotal As Decimal
    ''' <summary>
    ''' Set in DatosFactura from the Impuestos_incluidos column; obtenerDatosFacturaLinea uses it to
    ''' decide whether ImporteIva is added to a line's ClaveRegimen value.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Private Fecha_Fac As Date
    Private tbaiHash As String = """ES"""
    Private CodTipoImpuesto As String = "02"
    Private CodTipoProducto As String = "02"
    Private FirmaEmisor As String = ""
    Private NifEmisor As String = ""
    Private Nombre_Fiscal_Emisor As String = ""
    Private CodigoComercio As String = """ES"""
    Private LicenciaEmisor As String
    Private tipo_cliente As Integer
    Private CodigoCliente As String = """EsNIF"""
    Private TipoPersonaReceptor As String
    ''' <summary>
    ''' Fixed when the instance is created; Procesa writes the sent XML and the reply here.
    ''' </summary>
    Private rutaFicherosFTP As String = System.Windows.Forms.Application.StartupPath & "\FicherosTBai\SubAnulacion"
    ''' <summary>
    ''' Chooses the tables: Ventas/VentasLineas when False, VentasTickets/VentasTicketsLineas when
    ''' True. It also sets the EsTicket filter value, 1 for sales and 2 for tickets.
    ''' </summary>
    Private esTicketBai As Boolean = False
    Private impresora As String
    Private NumCaracteres As Integer
    Private nombrePrograma As String
    Private Entrega As String
    Private Cambio As String
    Private puerto As String
    Private SecuenciaCorte As String
    Private numDecimales As Integer = 2
    Private idTerminal As String
    Private esBoleta As Boolean = False
    ''' <summary>
    ''' Loop count for ImprimirTBai; 0 or less prints nothing.
    ''' </summary>
    Private nroCopias As Integer = 1
    Private SimplificadaTBAI As Boolean = False
    Private conexionVentasPrincipal As Long = -1
    Private jsonEnvio As String = ""
    Private jsonRespuesta As String = ""
    Private RespuestaHacienda As String = ""
    Private TipoIVADefecto As String = ""
    Private _versionLicencia As String = ""
    Private _servidorPrueba As Boolean = False
    ''' <summary>
    ''' Filled from empresa.numlicencias_tpv by obtenerDatosEmisor; the value "1" on a test server
    ''' switches CrearFactura and CrearTicket to fixed test licence values.
    ''' </summary>
    Private numLicencias As String = ""
    ''' <summary>
    ''' Stays empty when DatosFactura finds no EntregasCuenta row for the sale.
    ''' </summary>
    Private CoeficienteMultip As String = ""

    Sub New(ByVal _bd As ConexionNet, ByVal numero As String,
            ByVal _esboleta As Boolean)
        bd = _bd
        ' con must be set before obtenerNombreBD runs, because that method reads con.DataSource
        ' and con.ConnectionString.
        con = bd._conexion
        numFactura = numero
        esTicketBai = _esboleta
        tipo_programa = obtenerNombreBD()
        _servidorPrueba = FuncionesComunes.ServidorPruebas(bd)
        ' IO.File.Exists returns False for a folder, so CreateDirectory runs on every
        ' construction; it does nothing when the folder already exists.
        If Not (IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\FicherosTBai")) Then
            My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\FicherosTBai")
        End If
        If Not (IO.File.Exists(Me.rutaFicherosFTP)) Then
            My.Computer.FileSystem.CreateDirectory(Me.rutaFicherosFTP)
        End If
        ' Must come last, since it reads numFactura and esTicketBai to pick the table and row.
        DatosFactura()
    End Sub

    Sub New(ByVal _bd As ConexionNet, ByVal _impresora As String, ByVal _numCaracteres As Integer, ByVal numVenta As Long, ByVal _entrega As String,
            ByVal _cambio As String, ByVal _secuenciaCorte As String, ByVal _puerto As String, ByVal _numDecimales As Integer, ByVal _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1)
        bd = _bd
        con = bd._conexion
        ' The Long sale number is converted to text here and later concatenated into SQL and file
        ' names.
        numFactura = numVenta
        esTicketBai = boleta
        impresora = _impresora
        NumCaracteres = _numCaracteres
        Entrega = _entrega
        Cambio = _cambio
        SecuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimales = _numDecimales
        idTerminal = _iderminal
        nroCopias = _nroCopias
        ' Always True for this constructor, independent of the boleta argument, which goes to
        ' esTicketBai instead.
        esBoleta = True
        tipo_programa = obtenerNombreBD()
        _servidorPrueba = FuncionesComunes.ServidorPruebas(bd)
        If Not (IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\FicherosTBai")) Then
            My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & "\FicherosTBai")
        End If
        If Not (IO.File.Exists(Me.rutaFicherosFTP)) Then
            My.Computer.FileSystem.CreateDirectory(Me.rutaFicherosFTP)
        End If
        ' Same header load as the other constructor; the printer fields set above are only needed
        ' by ImprimirTBai.
        DatosFactura()
    End Sub


    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""
        'primero = cogemos si contamos con una  licencia para saber que nombre tenemos que enviar
        nombreBD = Split(IO.Path.GetFileName(con.DataSource), "_")(0)
        ' Lower-casing makes the server-name check case-insensitive; on a match the database name
        ' replaces the file-derived name before upper-casing.
        If LCase(con.ConnectionString).Contains("servidoresbus") Or LCase(con.ConnectionString).Contains("servidoresdes") Then
            nombreBD = con.Database
        End If
        Return UCase(nombreBD)
    End Function

    Public Sub DatosFactura()
        Dim cabTablaVenta As String = "Ventas"
        If Me.esTicketBai = True Then
            cabTablaVenta = "VentasTickets"
        End If
        Dim importePropina As Double = 0
        ' numFactura is concatenated straight into the SQL, so it must hold numeric text.
        Dim NumeroFactura As String = "select * from " + cabTablaVenta + " where Numero=" + numFactura
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(NumeroFactura)
        ' Only the first matching row is read; with no row, every field keeps its previous value
        ' and tipo_cliente stays 0.
        If (dr.Read) Then
            Me.Fecha_Fac = IIf(IsDBNull(dr("Fecha")), Date.Now, dr("Fecha"))
            Me.tipo_cliente = IIf(IsDBNull(dr("idCliente")), 0, dr("idCliente"))
            Me.ImpuestoIncluido = IIf(dr("Impuestos_incluidos") = 0, False, True)
            importePropina = IIf(IsDBNull(dr("ImportePropina")), 0, dr("ImportePropina"))
            Me.TipoIVADefecto = IIf(IsDBNull(dr("TipoIva1Defecto")), "", dr("TipoIva1Defecto"))
        End If
        dr.Close()

        ' Same EsTicket mapping as Procesa uses: 1 for a sale, 2 for a ticket.
        NumeroFactura = "SELECT * FROM EntregasCuenta WHERE NumVenta=" + numFactura + " AND EsTicket=" & IIf(Me.esTicketBai = False, 1, 2)

        dr = bd.ConsultaBD_DataTableReader(NumeroFactura)
        If (dr.Read) Then
            Me.CoeficienteMultip = IIf(IsDBNull(dr("CoeficienteMultip")), "", dr("CoeficienteMultip"))
        End If
        dr.Close()
    End Sub

    Public Function ObtenerNumFacConsecutivo() As Long
        Dim NumFacConsecutivo As Long = 1
        Dim cabTablaVenta As String = "Ventas"
        ' Always queries Ventas; cabTablaVenta is never switched to the ticket table here.
        Dim dr2 As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT top 1 NumTBai FROM " + cabTablaVenta + " WHERE NumTBai is not null ORDER BY NumTBai desc")
        If (dr2.Read) Then
            NumFacConsecutivo = dr2("NumTBai")
        End If
        dr2.Close()
        ' Returns the highest NumTBai minus one, for example 57 gives 56; with no numbered row the
        ' start value 1 gives 0.
        NumFacConsecutivo = NumFacConsecutivo - 1
        Return NumFacConsecutivo
    End Function

    Public Function obtenerUltimaFactura() As Long
        Dim num As Long = -1
        ' Takes the row with the largest NumFactura and returns its NumTBai; -1 when the table is
        ' empty or that value is null.
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT TOP 1 * FROM FAC_ELECT_TBAI_PV ORDER BY NumFactura DESC")
        If (dr.Read) Then
            num = IIf(IsDBNull(dr("NumTBai")), -1, dr("NumTBai"))
        End If
        dr.Close()
        Return num
    End Function

    Public Sub Enviar()
        ' CrearFactura lets exceptions reach the caller, while CrearTicket shows the message first
        ' and then lets the exception reach the caller.
        If Me.esTicketBai = False Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    Public Sub CrearFactura()
        Dim mEmisor As EmisorPV = obtenerDatosEmisor()
        ' Starts from today's date as yyyy-MM-dd followed by a literal T; a non-empty series is
        ' appended directly after it.
        Me.tbaiHash = "" + Date.Now.ToString("yyyy-MM-ddT") + ""
        ' SerieTbai is assigned only by obtenerDatosEmisor; if the empresa table has no row it
        ' stays Nothing and this Length call throws.
        If Me.SerieTbai.Length > 0 Then
            Me.tbaiHash = Me.tbaiHash + "" + Me.SerieTbai
        End If
        ' From here numFacCliente holds the sale number, which Procesa uses to name the saved
        ' files.
        Me.numFacCliente = numFactura

        'licencia
        Dim tipoLicencia As String = ""
        Dim licenciaPadre As String = ""
        Dim usuarioPadre As String = ""
        ' Receives the program name that the constructor derived from the database file or server
        ' name.
        FuncionesComunes.ObtenerLicenciaPrograma(tipo_programa, licenciaPadre, tipoLicencia, usuarioPadre, _servidorPrueba, numLicencias)

        'miramos las versiones que tienen
        Me._versionLicencia = FuncionesComunes.ObtenerVersion(bd, Me.TipoIVADefecto)
        ' numLicencias is only known after obtenerDatosEmisor above, so that call has to come
        ' first.
        If Me.numLicencias.Length > 0 Then
            If Me.numLicencias = "1" Then
                If _servidorPrueba Then
                    'activamos el usuario prefijado de pruebas
                    tipoLicencia = "TICKETBAI_2017"
                    usuarioPadre = "Pruebas"
                    licenciaPadre = "BrareLor"

                    Me._versionLicencia = "IMPRIMIR_PDF"
                End If
            End If
        End If
        ' numFacConsecutivo is passed as declared; ObtenerNumFacConsecutivo returns a number but
        ' nothing in this class stores it in the field.
        Dim mFactura As New FacturaReenvioAnulacion(Me.numFacCliente, Me.numFacConsecutivo, mEmisor, Me.tbaiHash, tipoLicencia, licenciaPadre, Me.SimplificadaTBAI, Me._versionLicencia, usuarioPadre, Me.CoeficienteMultip)
        Dim mXMLFacElect As System.Xml.XmlDocument = mFactura.CreaXMLFacturaElectronica()
        ' Certificate path is relative to the program folder; with an empty pfx column it becomes
        ' the program folder itself, File.Exists is False and the error branch runs.
        Dim _rutaPFX As String = System.Windows.Forms.Application.StartupPath & "\" & Me.RutaPFX
        If IO.File.Exists(_rutaPFX) Then
            Procesa(mXMLFacElect)
        Else
            ' The error branch returns normally after the message, so the caller gets no exception
            ' for a missing certificate.
            bd.GrabacionBD("Update FAC_ELECT_TBAI_PV SET Estado='ERROR' WHERE NumPedido=''")
            bd.GrabacionBD("Update Ventas SET MensajeTBai='Simp: falta crear el pfx' WHERE Numero=''")
            MsgBox("Debe colocar el Certificado en el punto de venta")
        End If
    End Sub

    Public Sub CrearTicket()
        ' Same steps as CrearFactura, but inside Try so the message is shown before the exception
        ' is rethrown.
        Try
            Dim mEmisor As EmisorPV = obtenerDatosEmisor()
            Me.tbaiHash = "" + Date.Now.ToString("yyyy-MM-ddT") + ""
            If Me.SerieTbai.Length > 0 Then
                Me.tbaiHash = Me.tbaiHash + "" + Me.SerieTbai
            End If
            Me.numFacCliente = numFactura

            'licencia
            Dim tipoLicencia As String = ""
            Dim licenciaPadre As String = ""
            Dim usuarioPadre As String = ""
            FuncionesComunes.ObtenerLicenciaPrograma(tipo_programa, licenciaPadre, tipoLicencia, usuarioPadre, _servidorPrueba, numLicencias)

            'miramos las versiones que tienen
            Me._versionLicencia = FuncionesComunes.ObtenerVersion(bd, Me.TipoIVADefecto)
            If Me.numLicencias.Length > 0 Then
                If Me.numLicencias = "1" Then
                    If _servidorPrueba Then
                        'activamos el usuario prefijado de pruebas
                        tipoLicencia = "TICKETBAI_2017"
                        usuarioPadre = "Pruebas"
                        licenciaPadre = "BrareLor"

                        Me._versionLicencia = "IMPRIMIR_PDF"
                    End If
                End If
            End If
            Dim mFactura As New FacturaReenvioAnulacion(Me.numFacCliente, Me.numFacConsecutivo, mEmisor, Me.tbaiHash, tipoLicencia, licenciaPadre, Me.SimplificadaTBAI, Me._versionLicencia, usuarioPadre, Me.CoeficienteMultip)
            Dim mXMLFacElect As System.Xml.XmlDocument = mFactura.CreaXMLFacturaElectronica()
            Dim _rutaPFX As String = System.Windows.Forms.Application.StartupPath & "\" & Me.RutaPFX
            If IO.File.Exists(_rutaPFX) Then
                Procesa(mXMLFacElect)
            Else
                bd.GrabacionBD("Update FAC_ELECT_TBAI_PV SET Estado='ERROR' WHERE NumPedido=''")
                bd.GrabacionBD("Update Ventas SET MensajeTBai='Simp: falta crear el pfx' WHERE Numero=''")
                MsgBox("Debe colocar el Certificado en el punto de venta")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' A bare Throw rethrows the original exception with its stack trace.
            Throw
        End Try
    End Sub

    Public Sub ImprimirTBai()
        ' Creates a new Imprimir_F for each copy; the printer settings come only from the second
        ' constructor and are Nothing after the first.
        For i As Integer = 1 To nroCopias
            Dim mImprimir As New Imprimir_F(bd, Me.numDecimales)
            mImprimir.ImprimirTicketBai(Me.impresora, Me.NumCaracteres, Me.numFactura, Me.Entrega, Me.Cambio, Me.SecuenciaCorte, Me.puerto, False, False, False, False)
        Next
    End Sub

    Public Sub Procesa(ByVal xmlFactura As System.Xml.XmlDocument)
        Dim ruta As String = Me.rutaFicherosFTP & "\"
        ' Save below appends ".xml" again, so sale 125 is written as "125_result.xml.xml" and its
        ' reply as "125_result.xml_AEAT.xml".
        Dim nombreFichero As String = Me.numFacCliente & "_" & "result.xml"
        If Me.esTicketBai Then
            nombreFichero &= ""
        End If
        Dim mXML As System.Xml.XmlDocument = xmlFactura
        ' Save overwrites an earlier file with the same name, so sending the same sale again
        ' replaces its saved XML.
        mXML.Save(ruta & nombreFichero & ".xml")
        Dim _rutaPFX As String = System.Windows.Forms.Application.StartupPath & "\" & Me.RutaPFX
        Dim generarTicketBai As Boolean = True
        If Me.numLicencias.Length > 0 Then
        End If
        If generarTicketBai = True Then
            Dim mRecepcion As New RecepcionPV()
            ' The XML is serialized to text before the document reference is dropped.
            mRecepcion.comprobanteXml = mXML.OuterXml
            mXML = Nothing ' /*La nullamos para que no nos pudiese producir una violacion de hilo*/
            Dim mJsonEnvio As String = ""
            Dim _comPV As New ComunicacionPV()
            ' Uses the certificate path and password set by obtenerDatosEmisor; afterwards the
            ' sent and received JSON and the reply XML are read back from the same object.
            _comPV.ReenvioAnulacionDatosWR(_rutaPFX, Me.ClavePFX, mRecepcion, Me._servidorPrueba, Me.numLicencias)
            Dim _jsonEnvio As String = ""
            _jsonEnvio = _comPV.jsonEnvio
            Dim _jsonRespuesta As String = ""
            _jsonRespuesta = _comPV.jsonRespuesta

            ' No reply XML means the status row is not updated with a reply state; only the fixed
            ' error updates run.
            If Not IsNothing(_comPV.xmlRespuesta) Then
                _comPV.xmlRespuesta.Save(ruta & nombreFichero & "_AEAT.xml")

                'Damos el valor a las variables que nos pide para despues actualizar la factura en el XML
                Dim _estado As String = _comPV.xmlRespuesta.GetElementsByTagName("n1:CodigoRespuesta")(0).InnerText
                Dim texto As String = _comPV.xmlRespuesta.GetElementsByTagName("n1:EstadoRegistro")(0).InnerText
                ' Doubling single quotes lets the reply text sit inside a SQL string literal.
                Dim _estadoRegistro As String = texto.Replace("'", "''")
                Dim strSQL As String = ""
                strSQL = ""
                strSQL += ""
                strSQL = strSQL + "Estado = '" + _estadoRegistro + "'"
                ' The SET clause becomes Estado = 'state',MensajeTBai = 'Fecha: dd/MM/yyyy' with
                ' today's date.
                strSQL = strSQL + ",MensajeTBai = '" + "Fecha: " + DateTime.Now.ToString("dd/MM/yyyy") + "'"
                ' Selects the row for this sale number, with EsTicket 2 for tickets and 1 for
                ' sales, matching DatosFactura.
                Dim condWhere As String = "NumPedido=" + numFactura + " AND EsTicket=" & IIf(Me.esTicketBai, 2, 1)
                bd.Update_BD_Local("FAC_ELECT_TBAI_PV", strSQL, "", False, condWhere, False, "", "", "", -1)

                bd.GrabacionBD("Update FAC_ELECT_TBAI_PV SET Estado='ERROR' WHERE NumPedido=''")
                ' Success is judged only by the absence of the substring "Incorrecto" in the
                ' registration state; any other text counts as accepted.
                If Not texto.Contains("Incorrecto") Then
                    Dim csignatureValue As String = _comPV.xmlRespuesta.GetElementsByTagName("n4:Id")(0).InnerText.Replace("'", "''")
                    ' This folder differs from rutaFicherosFTP, so an accepted reply ends up in
                    ' both places.
                    If Not IO.Directory.Exists(System.Windows.Forms.Application.StartupPath + "\FicherosTBai" + "\SubsanacionAnulacion") Then
                        My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath + "\FicherosTBai" + "\SubsanacionAnulacion")
                    End If
                    ' The last argument True lets the copy overwrite an earlier reply for the same
                    ' sale.
                    My.Computer.FileSystem.CopyFile(ruta & nombreFichero & "_AEAT.xml", System.Windows.Forms.Application.StartupPath + "\FicherosTBai" + "\SubsanacionAnulacion\" + nombreFichero + "_AEAT.xml", True)
                    ' Replaces Estado with the state followed by the reply Id, for example
                    ' "Correcto X1"; MensajeTBai keeps the value from the first update.
                    strSQL = "Estado = '" & _estadoRegistro & " " & csignatureValue & "'"
                    bd.Update_BD_Local("FAC_ELECT_TBAI_PV", strSQL, "", False, condWhere, False, "", "", "", -1)
                End If

            Else
                bd.GrabacionBD("Update FAC_ELECT_TBAI_PV SET Estado='ERROR' WHERE NumPedido=''")
                bd.GrabacionBD("Update Ventas SET MensajeTBai='Simp: falta crear el pfx' WHERE Numero=''")
            End If
        End If

    End Sub


    Public Function getToken() As String
        Try
            Dim tokenHacienda As New TokenHaciendaPV()
            ' PasswordTBAI and UsuarioTBAI hold their declared values until obtenerDatosEmisor
            ' copies LicenciaTBAI and CodigoComercio into them.
            tokenHacienda.GetTokenHacienda(Me.PasswordTBAI, Me.UsuarioTBAI)
            Return tokenHacienda.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

    'devolvemos los datos de la empresa
    Private Function obtenerDatosEmisor() As EmisorPV
        ' Reads the first empresa row, turning null columns into empty strings; with no row it
        ' returns Nothing and leaves every field unchanged.
        Dim _emisor As EmisorPV = Nothing
        Dim str_datos_emisor = "select * from empresa"
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(str_datos_emisor)
        If (dr.Read) Then
            _emisor = New EmisorPV(IIf(IsDBNull(dr("Nombre_Fiscal")), "", dr("Nombre_Fiscal")), IIf(IsDBNull(dr("LicenciaTBAI")), "", dr("LicenciaTBAI")), IIf(IsDBNull(dr("Nif")), "", dr("Nif")), IIf(IsDBNull(dr("Nombre_Empresa")), "", dr("Nombre_Empresa")),
                                   IIf(IsDBNull(dr("CodigoComercio")), "", dr("CodigoComercio")), IIf(IsDBNull(dr("numlicencias_tpv")), "", dr("numlicencias_tpv")),
                                   IIf(IsDBNull(dr("CodyserieTbai")), "", dr("CodyserieTbai")), IIf(IsDBNull(dr("cp")), "", dr("cp")), IIf(IsDBNull(dr("poblacion")), "", dr("poblacion")), IIf(IsDBNull(dr("domicilio")), "", dr("domicilio")))
            ' The stored issuer name comes from Nombre_Empresa, not from Nombre_Fiscal.
            Me.Nombre_Fiscal_Emisor = IIf(IsDBNull(dr("Nombre_Empresa")), "", dr("Nombre_Empresa"))
            Me.CodigoComercio = IIf(IsDBNull(dr("CodigoComercio")), "", dr("CodigoComercio"))
            Me.LicenciaEmisor = IIf(IsDBNull(dr("LicenciaTBAI")), "", dr("LicenciaTBAI"))
            Me.PasswordTBAI = IIf(IsDBNull(dr("LicenciaTBAI")), "", dr("LicenciaTBAI"))
            Me.UsuarioTBAI = IIf(IsDBNull(dr("CodigoComercio")), "", dr("CodigoComercio"))
            ' RutaPFX and ClavePFX are what CrearFactura, CrearTicket and Procesa use to find and
            ' open the certificate.
            Me.RutaPFX = IIf(IsDBNull(dr("pfx")), "", dr("pfx"))
            Me.ClavePFX = IIf(IsDBNull(dr("PasswordPfx")), "", dr("PasswordPfx"))
            Me.SerieTbai = IIf(IsDBNull(dr("CodyserieTbai")), "", dr("CodyserieTbai"))
            Me.numLicencias = IIf(IsDBNull(dr("numlicencias_tpv")), "", dr("numlicencias_tpv"))
        End If
        dr.Close()
        Return _emisor
    End Function

    'devolvemos los datos del cliente
    Private Function obtenerDatosReceptor() As ReceptorPV
        Dim _receptor As ReceptorPV = Nothing
        ' tipo_cliente is the idCliente loaded by DatosFactura, 0 when it was null.
        Dim strSQL As String = "select * from clientes where idclientes=" + CStr(tipo_cliente)
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strSQL)
        If (dr.Read) Then
            ' A null code is replaced by the default literal, which is not empty, so
            ' SimplificadaTBAI stays True; only an empty code sets it back to False below.
            Me.CodigoCliente = IIf(IsDBNull(dr("CodigoCliente")), """EsNIF""", dr("CodigoCliente"))
            Me.TipoPersonaReceptor = "02"
            Me.SimplificadaTBAI = True
            If Me.CodigoCliente.Length < 1 Then
                Me.CodigoCliente = """EsNIF"""
                Me.SimplificadaTBAI = False
            End If
            ' Joins fiscal name and trade letter with a space; the Trim below removes the extra
            ' space when either part is empty.
            Dim strNombreCliente As String = IIf(IsDBNull(dr("Nombre_Fiscal")), "", dr("Nombre_Fiscal")) & " " & IIf(IsDBNull(dr("Letra_comercio")), "", dr("Letra_comercio"))
            _receptor = New ReceptorPV(strNombreCliente.Trim, Me.TipoPersonaReceptor, Me.CodigoCliente, """ES""",
                                       IIf(IsDBNull(dr("CIF_Facturar_a")), """ES""", dr("CIF_Facturar_a")),
                                       IIf(IsDBNull(dr("Nombre_Fiscal")), """ES""", dr("Nombre_Fiscal")), IIf(IsDBNull(dr("Direccion_Comercio")), "", dr("Direccion_Comercio")),
                                       IIf(IsDBNull(dr("Poblacion_localidad")), "", dr("Poblacion_localidad")), False, "")
        Else
            ' With no client row, SimplificadaTBAI is False; CrearFactura and CrearTicket pass
            ' this flag on, so it only counts if this method ran before them.
            Me.SimplificadaTBAI = False
            _receptor = New ReceptorPV("""EsNIF""", "", """EsNIF""", """ES""", """ES""", """ES""", "", "", False, "")
        End If
        Return _receptor
    End Function

    Private Function obtenerDatosFacturaLinea() As DataSet
        Dim cabTablaVentaLinea As String = "VentasLineas"
        If Me.esTicketBai = True Then
            cabTablaVentaLinea = "VentasTicketsLineas"
        End If
        Dim ds As New DataSet
        ' The sixteen columns are added without a type, so they are String columns and every value
        ' below is stored as text.
        Dim dt As DataTable = ds.Tables.Add("lineas")
        dt.Columns.Add("LineaDetalleBaseImponible")
        dt.Columns.Add("Descripcion")
        dt.Columns.Add("Cantidad")
        dt.Columns.Add("CodUnidadMedida")
        dt.Columns.Add("FechaEntregaBien")
        dt.Columns.Add("PrecioUnitario")
        dt.Columns.Add("CodigoImpuesto")
        dt.Columns.Add("ImporteImpuesto")
        dt.Columns.Add("ImporteSinImpuesto")
        dt.Columns.Add("TipoImpuesto")
        dt.Columns.Add("ImporteIGIC")
        dt.Columns.Add("BaseImponibleCoste")
        dt.Columns.Add("CuotaIVA")
        dt.Columns.Add("FechaImputacion")
        dt.Columns.Add("ClaveRegimen")
        dt.Columns.Add("ClaveCausa")
        Dim numLinea As Integer = 1
        ' Reads every line of the sale from VentasLineas or VentasTicketsLineas, depending on
        ' esTicketBai.
        Dim sSQL As String = "select * from " + cabTablaVentaLinea + " WHERE Numero=" + numFactura
        Dim drLineas As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)
        While drLineas.Read
            Dim newRow As DataRow = dt.NewRow()
            newRow.Item("LineaDetalleBaseImponible") = numLinea
            ' ObtenerTipoProducto takes a Long, so a Referencia value that cannot be converted
            ' throws here.
            newRow.Item("Descripcion") = ObtenerTipoProducto(drLineas("Referencia"))
            newRow.Item("Cantidad") = drLineas("Referencia")
            newRow.Item("CodUnidadMedida") = drLineas("PrecioUnitario")
            newRow.Item("FechaEntregaBien") = "01"
            newRow.Item("PrecioUnitario") = drLineas("PrecioTotal")
            newRow.Item("CodigoImpuesto") = drLineas("Cantidad")
            ' Quantity times unit price, for example 3 × 2.50 = 7.50.
            newRow.Item("ImporteImpuesto") = drLineas("Cantidad") * drLineas("PrecioUnitario")
            newRow.Item("ImporteSinImpuesto") = drLineas("ImporteSinImpuesto")
            newRow.Item("TipoImpuesto") = "2"
            ' The same product minus the line discount: 7.50 − 0.50 = 7.00.
            newRow.Item("ImporteIGIC") = (drLineas("Cantidad") * drLineas("PrecioUnitario")) - drLineas("importe_descuento")
            newRow.Item("BaseImponibleCoste") = 2
            newRow.Item("CuotaIVA") = drLineas("TipoIVA")
            newRow.Item("FechaImputacion") = FormatNumber(drLineas("ImporteIva"), 2)
            ' With tax included this is the plain product (7.50); otherwise ImporteIva is added,
            ' for example 7.50 + 1.58 = 9.08.
            newRow.Item("ClaveRegimen") = IIf(ImpuestoIncluido, drLineas("Cantidad") * drLineas("PrecioUnitario"), (drLineas("Cantidad") * drLineas("PrecioUnitario")) + drLineas("ImporteIva"))
            Dim tipoIva As Double
            ' Lines whose FechaEntregaBien is "04" go to the A totals and all others to the B
            ' totals; a Precio_Total of zero or less counts as negative.
            If drLineas("FechaEntregaBien") = "04" Then
                If drLineas("Precio_Total") > 0 Then
                    ImporteAPositivo += drLineas("Precio_Total_Sin_Descuentos")
                Else
                    ImporteANegativo += drLineas("Precio_Total_Sin_Descuentos")
                End If
            Else
                If drLineas("Precio_Total") > 0 Then
                    ImporteBPositivo += drLineas("Precio_Total_Sin_Descuentos")
                Else
                    ImporteBNegativo += drLineas("Precio_Total_Sin_Descuentos")
                End If
            End If
            tipoIva = CDbl(drLineas("TipoIVA"))
            ' A VAT rate of 12 maps to 2, 14 to 3, and any other rate to 0.
            Select Case tipoIva
                Case 12
                    newRow.Item("ClaveCausa") = 2
                Case 14
                    newRow.Item("ClaveCausa") = 3
                Case Else
                    newRow.Item("ClaveCausa") = 0
            End Select
            SumaImporteSinImpuesto += drLineas("ImporteSinImpuesto")
            Impuestos += drLineas("ImporteIva")
            dt.Rows.Add(newRow)
            numLinea = numLinea + 1
        End While
        drLineas.Close()
        ' Example: A+ 100, B+ 50, A− −20 give SumaPositivos 150, SumaNegativos −20 and a gross of
        ' 130; with SumaImporteSinImpuesto 100 and Impuestos 21, BaseImponible is 30 and
        ' ImporteTotal is 51.
        Me.SumaPositivos = Me.ImporteAPositivo + Me.ImporteBPositivo
        Me.SumaNegativos = Me.ImporteBNegativo + Me.ImporteANegativo
        Me.SumaImporteBruto = Me.SumaPositivos + Me.SumaNegativos
        Me.BaseImponible = Me.SumaImporteBruto - Me.SumaImporteSinImpuesto
        Me.ImporteTotal = Me.BaseImponible + Me.Impuestos
        Return ds
    End Function


    Private Function obtenerDatosImpuestos() As DataSet
        Dim cabTablaVenta As String = "VentasLineas"
        Dim cabTablaFactura As String = "Ventas"
        Dim sufijoTabla As String = ""

        If Me.esTicketBai = True Then
            cabTablaVenta = "VentasTicketsLineas"
            cabTablaFactura = "VentasTickets"
        End If
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("impuestos")
        dt.Columns.Add("CodigoImpuesto")
        dt.Columns.Add("SumavalorNeto")
        dt.Columns.Add("SumaImportePorCuota")
        Dim numLinea As Integer = 1
        Dim strSQL As String = "select * from " + cabTablaVenta + " WHERE Numero=" + numFactura
        strSQL = "" + cabTablaVenta + "" + cabTablaVenta + "" + cabTablaVenta + "" + cabTablaFactura + "" + cabTablaVenta + "_" + sufijoTabla + "" + cabTablaFactura + "" + cabTablaVenta + "_" + sufijoTabla + "" + numFactura + ""
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(strSQL)
        While dr.Read
            Dim newRow As DataRow = dt.NewRow()
            Dim importeCuota As Double = CDbl(dr("importeCuota"))
            Dim importeBase As Double
            ' With Iva_Incluido 0 the base is ImportePropina as is; otherwise the cuota is taken
            ' out, for example 121 − 21 = 100.
            If dr("Iva_Incluido") = 0 Then
                importeBase = CDbl(dr("ImportePropina"))
            Else
                importeBase = CDbl(dr("ImportePropina") - importeCuota)
            End If
            newRow.Item("CodigoImpuesto") = dr("CodigoImpuesto")
            ' FormatNumber rounds to two decimals and applies the current culture's separators, so
            ' the columns hold display text.
            newRow.Item("SumavalorNeto") = FormatNumber(importeBase, 2)
            newRow.Item("SumaImportePorCuota") = FormatNumber(importeCuota, 2)
            dt.Rows.Add(newRow)
            numLinea = numLinea + 1
        End While
        dr.Close()
        Return ds
    End Function

    Public Function ObtenerTipoProducto(ByVal cod As Long) As String
        Dim _tipoProducto As String = "02"
        Dim str_datos_TipoProducto = "select * from TiposProducto where id_Tipo=" & cod
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(str_datos_TipoProducto)
        If (dr.Read) Then
            ' Defaults to "02" when no TiposProducto row matches or the code is null.
            _tipoProducto = IIf(IsDBNull(dr("Codigo_FacE")), "02", dr("Codigo_FacE"))
        End If
        dr.Close()
        ' Only the first two characters are kept, so "015X" becomes "01"; shorter codes are
        ' returned unchanged.
        If _tipoProducto.Length > 2 Then
            _tipoProducto = _tipoProducto.Substring(0, 2)
        End If
        Return _tipoProducto
    End Function

    Public Function ObtenerCodigoImpuesto(ByVal cod As Long) As String
        ' Same lookup as ObtenerTipoProducto, but reads CodigoFacturaElectronica and also defaults
        ' to "02".
        Dim _CodigoImpuesto As String = "02"
        Dim str_datos_Iva = "select * from TiposProducto where id_Tipo=" & cod
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(str_datos_Iva)
        If (dr.Read) Then
            _CodigoImpuesto = IIf(IsDBNull(dr("CodigoFacturaElectronica")), "02", dr("CodigoFacturaElectronica"))
        End If
        dr.Close()
        ' Longer codes are cut to their first two characters, so "031" becomes "03".
        If _CodigoImpuesto.Length > 2 Then
            _CodigoImpuesto = _CodigoImpuesto.Substring(0, 2)
        End If
        Return _CodigoImpuesto
    End Function
End Class
