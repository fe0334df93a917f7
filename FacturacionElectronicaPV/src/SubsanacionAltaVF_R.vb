Imports System.Xml
Imports FirmaXadesNet
Imports ComunicacionAlvatec

Public Class SubsanacionAltaVF_R

    ''' <summary>
    ''' Sale number as text. It is concatenated unquoted into the VENTA filters and quoted into the
    ''' LookUpCode3 filters, so it has to hold a numeric value for the SQL to run.
    ''' </summary>
    Dim txtNumFactura As String
    Dim cNumFactura As String = "FinVtaParcial"
    Dim NombreFactura As String
    Dim idTerminal As String = "NumFactura"
    Dim usuario As String = "POS"
    Dim contrasena As String = "Numfac"
    ''' <summary>
    ''' Both certificate fields are filled by ObtenerDatosEmisor and read by Procesa, so Procesa
    ''' needs ObtenerDatosEmisor to have run first in the same Enviar call.
    ''' </summary>
    Dim rutaCertificado As String
    Dim claveCertificado As String

    ''' <summary>
    ''' Running totals filled by ObtenerCabecera. They are only ever added to, never reset, so they
    ''' describe a single sale only when ObtenerCabecera runs once per instance.
    ''' </summary>
    Dim IVA_BASE As Decimal
    Dim IVA_CUOTA As Decimal
    Dim RE_BASE As Decimal
    Dim RE_CUOTA As Decimal
    Dim TOTAL_BASE As Decimal
    Dim TOTAL_CUOTA As Decimal
    Dim TOTAL_RE_CUOTA As Decimal
    Dim TOTAL_BASE_RE As Decimal
    Dim TOTAL_FACTURA As Decimal
    Dim TotalImpuesto As Decimal
    Dim TotalFactura As Decimal

    ''' <summary>
    ''' Set by DatosFactura: an ImpuestoIncluidoCliente value of 0 gives False and any other value
    ''' gives True. ObtenerCabecera reads it to choose how TotalImporteLinea is computed.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Dim fechaOperacion As DateTime
    Dim nombreFichXml As String = "ImpresaPOS"
    Dim documento As String = UtilidadesFacElectronica.LITERAL_DOS_SN
    Dim cabeceraVariosTexto As String = UtilidadesFacElectronica.LITERAL_DOS_SN
    Dim provisional As String = ""
    Dim Varios_R As String = UtilidadesFacElectronica.SERIE_BLANCO
    Dim provinciaEmpresa As String = UtilidadesFacElectronica.SERIE_BLANCO
    Dim poblacionEmpresa As String = "Eliminado"
    Dim clienteDomicilio As String
    Dim clienteCod As Integer
    Dim clienteNIF As String = UtilidadesFacElectronica.SERIE_BLANCO
    Dim clienteTipoDoc As String
    Dim directorioFacturas As String = UtilidadesFacElectronica.GetDirectorioFacturas
    Dim tipoFactura As Boolean = False
    Dim ImpresoraPOS As String
    Dim numCaracteresStandar As Integer
    Dim textoImprimir As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim numDecimales As Integer = 2
    Dim iderminal As String
    Dim imprimir As Boolean = False
    Dim nCopias As Integer = 1
    Dim clienteLiquidacion As Boolean = False
    ''' <summary>
    ''' Stays -1 unless obtenerUltimaFactura finds a matching factura row, and DatosFactura loads
    ''' the FacturaElectronica data only when it is above 0.
    ''' </summary>
    Dim idFactura As Long = -1
    Dim reconfirma As String = ""
    Dim cDocumento As String = ""
    Dim cNumSerieFactura As String = ""
    Dim tablaVenta As String = UtilidadesFacElectronica.TABLA_VENTA
    Dim numVentaRect As String
    Dim cSerieFac As String = UtilidadesFacElectronica.SERIE_BLANCO
    Dim versionApp As String = ""
    ''' <summary>
    ''' Set to True by CrearFactura or CrearTicket on any exception, and by Procesa when the send
    ''' reports a server error. Callers can read it after Enviar.
    ''' </summary>
    Public ErrorServidor As Boolean = False
    Dim servPruebas As Boolean = False
    Dim codigoEntidad As String = ""
    Dim codigoAplicacion As String = ""
    ''' <summary>
    ''' Only the first constructor sets this. With the printing constructor it stays empty when
    ''' passed to FacturaReenvioAlta.
    ''' </summary>
    Dim accionSubsanacion As String = ""
    ''' <summary>
    ''' Both values are overwritten by ObtenerDatosEmisor before they reach FacturaReenvioAlta, so
    ''' these initial values apply only if the Empresa query returns no row.
    ''' </summary>
    Dim numSerieFacTicketBai As String = UtilidadesFacElectronica.LITERAL_DOS_SN
    Dim numFacturaTicketBai As String = UtilidadesFacElectronica.N

    ''' <summary>
    ''' Constructor for resending without printing. It points the shared Principal.bd and
    ''' Principal.con at the given connection, so every later query in this class, and any other
    ''' code using Principal, runs on it.
    ''' </summary>
    Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean, _accion As String)
        txtNumFactura = numero
        tipoFactura = _esboleta
        accionSubsanacion = _accion
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion

        ' obtenerNombreBD reads Principal.con, so this call must come after Principal.con is
        ' assigned above.
        Principal.tipo_programa = obtenerNombreBD()
        servPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        ' Makes sure the template folder and the invoice folder exist before Procesa later saves
        ' files into directorioFacturas.
        If Not System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & UtilidadesFacElectronica.DIRECTORIO_PLANTILLAS) Then
            My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & UtilidadesFacElectronica.DIRECTORIO_PLANTILLAS)
        End If
        If Not System.IO.File.Exists(directorioFacturas) Then
            My.Computer.FileSystem.CreateDirectory(directorioFacturas)
        End If
        ' Loads the sale row and the earlier electronic record last, after the connection is in
        ' place.
        DatosFactura()
    End Sub

    ''' <summary>
    ''' Constructor used when the ticket will also be printed. It stores the printer, formatting and
    ''' copy settings that ImprimirTBai passes on, then does the same setup as the first
    ''' constructor.
    ''' </summary>
    Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1, Optional _imprimir As Boolean = False)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        txtNumFactura = CStr(numVenta)
        tipoFactura = boleta
        ImpresoraPOS = _impresora
        numCaracteresStandar = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        numDecimales = _numDecimales
        iderminal = _iderminal
        ' nCopias sets how many times ImprimirTBai loops; a value of 0 prints nothing.
        nCopias = _nroCopias

        imprimir = _imprimir

        Principal.tipo_programa = obtenerNombreBD()
        servPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & UtilidadesFacElectronica.DIRECTORIO_PLANTILLAS) Then
            My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & UtilidadesFacElectronica.DIRECTORIO_PLANTILLAS)
        End If
        If Not System.IO.File.Exists(directorioFacturas) Then
            My.Computer.FileSystem.CreateDirectory(directorioFacturas)
        End If

        DatosFactura()
    End Sub

    ''' <summary>
    ''' Derives a program name from the database file name: the part before the first underscore, in
    ''' upper case. For example, a DataSource of C:\datos\tienda_local.mdb gives TIENDA. When the
    ''' connection string contains either of the two checked substrings (compared in lower case),
    ''' the database name is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim tipo_programa As String = ""

        tipo_programa = Split(System.IO.Path.GetFileName(Principal.con.DataSource), "_")(0)
        If LCase(Principal.con.ConnectionString).Contains("prestashop") Or LCase(Principal.con.ConnectionString).Contains("woocomerce") Then
            tipo_programa = Principal.con.Database
        End If
        Return UCase(tipo_programa)
    End Function

    ''' <summary>
    ''' Reads the sale header from Boleta when tipoFactura is set and from Venta otherwise. If
    ''' several rows match, only the first is used, and if none match, the field defaults are kept.
    ''' </summary>
    Sub DatosFactura()

        Dim TextoSQL As String

        Dim txtVenta As String = "Venta"
        If tipoFactura Then
            txtVenta = "Boleta"
        End If

        Dim lectorP As System.Data.DataTableReader
        TextoSQL = "select * from " & txtVenta & " where VENTA = " & txtNumFactura
        Dim cPorIva As Double = 0

        lectorP = Principal.bd.ConsultaBD_DataTableReader(TextoSQL)
        If lectorP.Read Then

            ' A NULL FechaVenta falls back to the current time, and a NULL CLIENTE gives 0, which
            ' ObtenerInfoReceptor then looks up as client 0.
            fechaOperacion = IIf(IsDBNull(lectorP.Item("FechaVenta")), DateTime.Now, lectorP.Item("FechaVenta"))
            clienteCod = IIf(IsDBNull(lectorP.Item("CLIENTE")), 0, lectorP.Item("CLIENTE"))
            ImpuestoIncluido = IIf(lectorP.Item("ImpuestoIncluidoCliente") = 0, False, True)
            cPorIva = IIf(IsDBNull(lectorP.Item("IVA")), 0, lectorP.Item("IVA"))
            cSerieFac = IIf(IsDBNull(lectorP.Item("Serie")), UtilidadesFacElectronica.SERIE_BLANCO, lectorP.Item("Serie"))
            ' ClienteServidorDefinitivo = 1 selects LITERAL_DOS_SN and any other value selects
            ' SERIE_BLANCO. A NULL value leaves documento at its initial value.
            If Not IsDBNull(lectorP.Item("ClienteServidorDefinitivo")) Then
                Select Case lectorP.Item("ClienteServidorDefinitivo")
                    Case Is = 1
                        documento = UtilidadesFacElectronica.LITERAL_DOS_SN
                    Case Is = 2
                        documento = UtilidadesFacElectronica.SERIE_BLANCO
                    Case Else
                        documento = UtilidadesFacElectronica.SERIE_BLANCO
                End Select
            End If

        End If

        lectorP.Close()
        '-----------------
        idFactura = obtenerUltimaFactura()
        If idFactura > 0 Then
            TextoSQL = "select * from FacturaElectronica where ID = " & idFactura
            lectorP = Principal.bd.ConsultaBD_DataTableReader(TextoSQL)
            If lectorP.Read Then
                cNumSerieFactura = IIf(IsDBNull(lectorP.Item("FacturaJSON")), "", lectorP.Item("FacturaJSON"))
                reconfirma = IIf(IsDBNull(lectorP.Item("LookUpCode")), "", lectorP.Item("LookUpCode"))
                cDocumento = IIf(IsDBNull(lectorP.Item("Documento")), "", lectorP.Item("Documento"))
            End If
            lectorP.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns the Numeros counter stored under code 44, minus one. For example, a counter of 10
    ''' gives 9. With no row, the default 1 gives 0.
    ''' </summary>
    Function ObtenerNumFacConsecutivo() As Long

        Dim cID As Long = 1
        Dim codigo As String = "44"
        Dim lectorC As System.Data.DataTableReader

        lectorC = Principal.bd.ConsultaBD_DataTableReader("Select Numeros from numeraciones where Codigo = '" & codigo & "'")
        If lectorC.Read Then
            cID = lectorC.Item("Numeros")
        End If

        lectorC.Close()

        cID = cID - 1

        Return cID

    End Function

    ''' <summary>
    ''' Finds the factura row for this sale. LookUpCode3 holds the sale number and LookUpCode1 is 1
    ''' for a Venta and 2 for a Boleta, the same key that Procesa uses for its updates. Returns -1
    ''' when there is no row or the id is NULL.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long

        Dim vCodigo As Long = -1
        Dim lector As System.Data.DataTableReader

        lector = Principal.bd.ConsultaBD_DataTableReader("select facturaid from factura where LookUpCode3 = '" & txtNumFactura & "' and LookUpCode1 = " & IIf(Not tipoFactura, 1, 2))

        If lector.Read Then
            vCodigo = IIf(IsDBNull(lector.Item("FacturaId")), -1, lector.Item("FacturaId"))
        End If

        lector.Close()

        Return vCodigo
    End Function


    ''' <summary>
    ''' Entry point after construction. tipoFactura chooses between the invoice and ticket paths;
    ''' both build and send through the same steps.
    ''' </summary>
    Public Sub Enviar()
        If Not tipoFactura Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' The Obtener* calls must keep this order. ObtenerDatosEmisor fills numVentaRect,
    ''' codigoEntidad and the certificate fields used below and in Procesa. ObtenerInfoReceptor sets
    ''' clienteLiquidacion. ObtenerCabecera fills the totals passed to FacturaReenvioAlta.
    ''' </summary>
    Sub CrearFactura()
        Try
            Dim vEmisor As EmisorPV = ObtenerDatosEmisor()
            Dim vReceptor As ReceptorPV = ObtenerInfoReceptor()
            Dim dtsCabecera As System.Data.DataSet = ObtenerCabecera()
            Dim dtsDetalle As System.Data.DataSet = ObtenerDetalle()
            nombreFichXml = UtilidadesFacElectronica.NOMBRE_FICHERO_FACTURA_ELECTRONICA_XML & System.DateTime.Now.ToString(UtilidadesFacElectronica.FORMATO_FECHA_CARPETA_DOCUMENTOS) & UtilidadesFacElectronica.EXTENSION_XML

            ' numVentaRect is set by ObtenerDatosEmisor; when it is non-empty, it is appended to
            ' the file name after the separator.
            If numVentaRect.Length > 0 Then
                nombreFichXml = nombreFichXml & UtilidadesFacElectronica.SEPARADOR_NUMERO_VENTA_RECTIFICATIVA & numVentaRect
            End If

            ' Procesa names the saved XML after cNumFactura, so it has to be set before Procesa
            ' runs.
            cNumFactura = txtNumFactura
            Dim licencia As String = ""
            Dim entidad As String = ""
            Dim lugarProg As String = ""

            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, entidad, licencia, lugarProg, servPruebas, codigoEntidad)
            versionApp = FuncionesComunes.ObtenerVersion(Principal.bd, cSerieFac)
            ' When the entity code equals one specific value and the test server is in use, fixed
            ' test values replace the licence, place, entity and version.
            If codigoEntidad.Length > 0 Then
                If codigoEntidad = "Babel" Then
                    If servPruebas Then
                        licencia = "123456789"
                        lugarProg = "ES"
                        entidad = "TALLER"
                        versionApp = "A"
                    End If
                End If
            End If

            Dim objRVLFactura As FacturaReenvioAlta = New FacturaReenvioAlta(cNumFactura, idTerminal, vEmisor, vReceptor, cabeceraVariosTexto, provisional, documento, dtsCabecera, dtsDetalle, nombreFichXml, IVA_BASE, IVA_CUOTA, RE_BASE, RE_CUOTA, TOTAL_BASE, TOTAL_CUOTA, TOTAL_RE_CUOTA, TOTAL_BASE_RE, TOTAL_FACTURA, TotalImpuesto, TotalFactura,
                                                                             licencia, entidad, clienteLiquidacion, versionApp, fechaOperacion, lugarProg, codigoAplicacion, accionSubsanacion, numSerieFacTicketBai, numFacturaTicketBai)

            Dim xmlFactura As XmlDocument = objRVLFactura.CreaXMLFacturaElectronica
            ' Any exception thrown inside Procesa, including a reply missing an expected element,
            ' is caught here. It sets ErrorServidor and shows the message instead of propagating.
            Procesa(xmlFactura)
        Catch ex As Exception
            ErrorServidor = True
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as CrearFactura, but the file name ends with the ticket suffix and gets no
    ''' rectifying-sale suffix.
    ''' </summary>
    Sub CrearTicket()

        Try

            Dim vEmisor As EmisorPV = ObtenerDatosEmisor()
            Dim vReceptor As ReceptorPV = ObtenerInfoReceptor()
            Dim dtsCabecera As System.Data.DataSet = ObtenerCabecera()
            Dim dtsDetalle As System.Data.DataSet = ObtenerDetalle()
            nombreFichXml = UtilidadesFacElectronica.NOMBRE_FICHERO_FACTURA_ELECTRONICA_XML & System.DateTime.Now.ToString(UtilidadesFacElectronica.FORMATO_FECHA_CARPETA_DOCUMENTOS) & UtilidadesFacElectronica.NOMBRE_FICHERO_TICKET_ELECTRONICO_XML
            cNumFactura = txtNumFactura
            Dim licencia As String = ""
            Dim entidad As String = ""
            Dim lugarProg As String = ""

            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, entidad, licencia, lugarProg, servPruebas, codigoEntidad)
            versionApp = FuncionesComunes.ObtenerVersion(Principal.bd, cSerieFac)
            If codigoEntidad.Length > 0 Then
                If codigoEntidad = "Babel" Then
                    If servPruebas Then
                        licencia = "123456789"
                        lugarProg = "ES"
                        entidad = "TALLER"
                        versionApp = "A"
                    End If
                End If
            End If
            Dim objRVLFactura As FacturaReenvioAlta = New FacturaReenvioAlta(cNumFactura, idTerminal, vEmisor, vReceptor, cabeceraVariosTexto, provisional, documento, dtsCabecera, dtsDetalle, nombreFichXml, IVA_BASE, IVA_CUOTA, RE_BASE, RE_CUOTA, TOTAL_BASE, TOTAL_CUOTA, TOTAL_RE_CUOTA, TOTAL_BASE_RE, TOTAL_FACTURA, TotalImpuesto, TotalFactura,
                                                                             licencia, entidad, clienteLiquidacion, versionApp, fechaOperacion, lugarProg, codigoAplicacion, accionSubsanacion, numSerieFacTicketBai, numFacturaTicketBai)
            Dim xmlFactura As XmlDocument = objRVLFactura.CreaXMLFacturaElectronica
            Procesa(xmlFactura)


        Catch ex As Exception
            ErrorServidor = True
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Prints nCopias copies, creating a new Imprimir_R for each one. It relies on the printer
    ''' fields from the second constructor; with the first constructor those fields are unset.
    ''' </summary>
    Sub ImprimirTBai()


        Dim j As Integer

        For j = 1 To nCopias
            Dim objImprimir As New Imprimir_R(Principal.bd, iderminal, numDecimales)
            objImprimir.ImprimirTicket(ImpresoraPOS, numCaracteresStandar, txtNumFactura, entrega, cambio, secuenciaCorte, puerto, , , tipoFactura)

        Next

    End Sub

    ''' <summary>
    ''' Saves the XML as directorioFacturas\&lt;number&gt;.xml, or &lt;number&gt;_TBAI.xml for a
    ''' ticket. It then signs and sends it with the certificate found under the startup folder and
    ''' records the reply on the sale row.
    ''' </summary>
    Sub Procesa(xmlFactura As XmlDocument)
        Dim carpetaDest As String = directorioFacturas & UtilidadesFacElectronica.BARRA_INVERTIDA
        Dim carpFich As String = cNumFactura
        If tipoFactura Then
            carpFich = carpFich & "_TBAI"
        End If

        Dim xmlFact As XmlDocument = xmlFactura
        xmlFact.Save(carpetaDest & carpFich & UtilidadesFacElectronica.EXTENSION_XML)
        Dim certificado As String = System.Windows.Forms.Application.StartupPath & UtilidadesFacElectronica.BARRA_INVERTIDA & rutaCertificado
        Dim siFirmaXades As Boolean = True
        If siFirmaXades Then


            Dim recepFR As RecepcionPV = New RecepcionPV
            recepFR.comprobanteXml = xmlFact.OuterXml
            ' Only the OuterXml string is sent on, so the document reference is released once it
            ' has been copied into recepFR.
            xmlFact = Nothing
            Dim Jsonnn As String = ""
            Dim objCFR As New ComunicacionPV

            objCFR.ReenvioDatosWR(certificado, claveCertificado, recepFR, servPruebas, codigoEntidad)

            ' On a server error, the sale rows are left unchanged, ErrorServidor is raised and
            ' processing stops.
            If objCFR.errorServ Then
                Principal.bd.GrabacionBD("begin tran")
                Principal.bd.GrabacionBD("commit tran")
                ErrorServidor = True
                Exit Sub
            End If


            Dim jsonEnvio As String = ""
            jsonEnvio = objCFR.jsonEnvio
            Dim jsonRespuesta As String = ""
            jsonRespuesta = objCFR.jsonRespuesta
            ' A missing reply document is treated as neither success nor failure: nothing is
            ' written to the sale.
            If Not IsNothing(objCFR.xmlRespuesta) Then

                ' The reply is saved next to the sent XML before it is parsed, so a copy remains
                ' even if parsing fails.
                objCFR.xmlRespuesta.Save(carpetaDest & carpFich & UtilidadesFacElectronica.SUFIJO_RESPUESTA_TELETRABAJO_XML)
                'Busco la respuesa
                Dim codRespuesta As String = objCFR.xmlRespuesta.GetElementsByTagName("Codigo")(0).InnerText
                ' Only the first Codigo and Descripcion elements are read; if either is absent,
                ' the indexer yields Nothing and the resulting exception goes to the caller's
                ' Catch.
                Dim descRespuesta As String = objCFR.xmlRespuesta.GetElementsByTagName("Descripcion")(0).InnerText
                ' Single quotes are doubled because the text is placed inside a SQL string
                ' literal. For example, O'Neil becomes O''Neil.
                Dim respuesta As String = descRespuesta.Replace("'", "''")
                Dim tbaiXML As String = ""

                tbaiXML = "TicketBAIJson = '"
                tbaiXML = tbaiXML & UtilidadesFacElectronica.TBaiXML & respuesta & UtilidadesFacElectronica.SIMPLE_COMILLA_SQL

                ' The same key obtenerUltimaFactura uses: sale number in LookUpCode3, plus 1 for
                ' an invoice or 2 for a ticket in LookUpCode1.
                Dim clave As String = "LookUpCode3 = '" & txtNumFactura & "' and LookUpCode1 = " & IIf(Not tipoFactura, 1, 2)

                ' The reply text is stored first, whatever its outcome, before the acceptance
                ' check below.
                Principal.bd.Update_BD_Local(UtilidadesFacElectronica.TABLA_VENTA, tbaiXML, "", False, clave, False, "", "", "", -1)

                Principal.bd.GrabacionBD("begin tran")

                ' Only a description containing the valid literal counts as accepted. In that case
                ' the CodTbai value is stored as well, and the reply file is copied into the TBAI
                ' folder, overwriting any earlier copy with the same name.
                If descRespuesta.Contains(UtilidadesFacElectronica.LITERAL_VALOR_TBAI_VALIDO) Then
                    Dim vCodTBai As String = objCFR.xmlRespuesta.GetElementsByTagName("CodTbai")(0).InnerText.Replace("'", "''")
                    If Not System.IO.Directory.Exists(System.Windows.Forms.Application.StartupPath & UtilidadesFacElectronica.DIRECTORIO_TBAI) Then
                        My.Computer.FileSystem.CreateDirectory(System.Windows.Forms.Application.StartupPath & UtilidadesFacElectronica.DIRECTORIO_TBAI)
                    End If

                    My.Computer.FileSystem.CopyFile(carpetaDest & carpFich & UtilidadesFacElectronica.SUFIJO_RESPUESTA_TELETRABAJO_XML, System.Windows.Forms.Application.StartupPath & UtilidadesFacElectronica.DIRECTORIO_TBAI & UtilidadesFacElectronica.BARRA_INVERTIDA & carpFich & UtilidadesFacElectronica.SUFIJO_RESPUESTA_TELETRABAJO_XML, True)

                    ' This second update rewrites the stored reply together with the code, joined
                    ' by INSERT_BBDD_TBAI_COD.
                    tbaiXML = UtilidadesFacElectronica.TBaiXML & respuesta & UtilidadesFacElectronica.INSERT_BBDD_TBAI_COD & vCodTBai & UtilidadesFacElectronica.SIMPLE_COMILLA_SQL
                    Principal.bd.Update_BD_Local(UtilidadesFacElectronica.TABLA_VENTA, tbaiXML, "", False, clave, False, "", "", "", -1)

                End If
                Principal.bd.GrabacionBD("commit tran")

            Else

                Principal.bd.GrabacionBD("begin tran")
                Principal.bd.GrabacionBD("commit tran")


            End If
        End If

    End Sub


    ''' <summary>
    ''' Requests an access token using usuario and contrasena. These keep their initial values
    ''' unless ObtenerDatosEmisor has already run. Shows the error and rethrows it, so callers still
    ''' see the failure.
    ''' </summary>
    Function getToken() As String
        Try
            Dim objToken As New TokenHaciendaPV
            objToken.GetTokenHacienda(usuario, contrasena)
            Return objToken.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the issuer from the first Empresa row, replacing NULL text columns with empty
    ''' strings. It also fills the shared fields that later steps read: the certificate path and
    ''' password, the token credentials, codigoEntidad, numVentaRect and the two TBai flags. Returns
    ''' Nothing when the table is empty.
    ''' </summary>
    Private Function ObtenerDatosEmisor() As EmisorPV

        Dim vObjEmisor As EmisorPV = Nothing
        Dim cSQL As String = "select * from Empresa"
        Dim lectorE As System.Data.DataTableReader

        lectorE = Principal.bd.ConsultaBD_DataTableReader(cSQL)
        If lectorE.Read Then

            vObjEmisor = New EmisorPV(IIf(IsDBNull(lectorE.Item("Nombre")), "", lectorE.Item("Nombre")), IIf(IsDBNull(lectorE.Item("Calle")), "", lectorE.Item("Calle")), IIf(IsDBNull(lectorE.Item("Poblacion")), "", lectorE.Item("Poblacion")), IIf(IsDBNull(lectorE.Item("Provincia")), "", lectorE.Item("Provincia")), IIf(IsDBNull(lectorE.Item("cp")), "", lectorE.Item("cp")), IIf(IsDBNull(lectorE.Item("Telefono")), "", lectorE.Item("Telefono")), IIf(IsDBNull(lectorE.Item("Correo")), "", lectorE.Item("Correo")), IIf(IsDBNull(lectorE.Item("CalleNumero")), "", lectorE.Item("CalleNumero")), IIf(IsDBNull(lectorE.Item("idTerminal")), "", lectorE.Item("idTerminal")), IIf(IsDBNull(lectorE.Item("Nombre")), "", lectorE.Item("Nombre")))
            provinciaEmpresa = IIf(IsDBNull(lectorE.Item("Provincia")), "", lectorE.Item("Provincia"))
            poblacionEmpresa = IIf(IsDBNull(lectorE.Item("Poblacion")), "", lectorE.Item("Poblacion"))
            clienteDomicilio = IIf(IsDBNull(lectorE.Item("Calle")), "", lectorE.Item("Calle"))
            ' Usuario and ClaveCertificado are read again below for the two TBai flags, so
            ' changing these columns affects both the credentials and the flags.
            usuario = IIf(IsDBNull(lectorE.Item("Usuario")), "", lectorE.Item("Usuario"))
            contrasena = IIf(IsDBNull(lectorE.Item("ClaveCertificado")), "", lectorE.Item("ClaveCertificado"))
            rutaCertificado = IIf(IsDBNull(lectorE.Item("Certificado")), "", lectorE.Item("Certificado"))
            claveCertificado = IIf(IsDBNull(lectorE.Item("ClaveCertificado")), "", lectorE.Item("ClaveCertificado"))
            numVentaRect = IIf(IsDBNull(lectorE.Item("Correo")), "", lectorE.Item("Correo"))
            codigoEntidad = IIf(IsDBNull(lectorE.Item("Telefono")), "", lectorE.Item("Telefono"))
            numSerieFacTicketBai = IIf(IsDBNull(lectorE.Item("Usuario")), UtilidadesFacElectronica.LITERAL_DOS_SN, lectorE.Item("Usuario"))
            numFacturaTicketBai = IIf(IsDBNull(lectorE.Item("ClaveCertificado")), UtilidadesFacElectronica.N, lectorE.Item("ClaveCertificado"))
            ' Normalises the flag so that S stays S and every other value becomes N.
            If numFacturaTicketBai = UtilidadesFacElectronica.S Then
                numFacturaTicketBai = UtilidadesFacElectronica.S
            Else
                numFacturaTicketBai = UtilidadesFacElectronica.N
            End If
            ' When the series flag is exactly S or N, the invoice flag is forced to S. For
            ' example, with Usuario = N, the invoice flag ends as S whatever ClaveCertificado
            ' held.
            If numSerieFacTicketBai = UtilidadesFacElectronica.S Or numSerieFacTicketBai = UtilidadesFacElectronica.N Then
                numFacturaTicketBai = UtilidadesFacElectronica.S
            End If
        End If
        lectorE.Close()
        Return vObjEmisor
    End Function

    ''' <summary>
    ''' Builds the recipient from the client stored in clienteCod, which DatosFactura set. When no
    ''' client row exists, a generic recipient is used and clienteLiquidacion is False.
    ''' </summary>
    Private Function ObtenerInfoReceptor() As ReceptorPV

        Dim vInfoReceptor As ReceptorPV = Nothing
        Dim cSQL As String = "select * from Cliente where cliente = " & clienteCod
        Dim lectorC As System.Data.DataTableReader
        lectorC = Principal.bd.ConsultaBD_DataTableReader(cSQL)
        If lectorC.Read Then

            clienteNIF = IIf(IsDBNull(lectorC.Item("NIF")), UtilidadesFacElectronica.SERIE_BLANCO, lectorC.Item("NIF"))
            clienteTipoDoc = UtilidadesFacElectronica.LITERAL_DOS_SN
            ' clienteLiquidacion is True only for a client with a non-empty NIF. An empty NIF is
            ' replaced with SERIE_BLANCO and turns the flag off.
            clienteLiquidacion = True
            If clienteNIF.Length < 1 Then
                clienteNIF = UtilidadesFacElectronica.SERIE_BLANCO
                clienteLiquidacion = False
            End If

            ' The name is Nombre and Contacto joined by INSERT_BBDD_TBAI_COD. Trim then removes
            ' only the outer spaces.
            Dim nombre As String = IIf(IsDBNull(lectorC.Item("Nombre")), "", lectorC.Item("Nombre")) & UtilidadesFacElectronica.INSERT_BBDD_TBAI_COD & IIf(IsDBNull(lectorC.Item("Contacto")), "", lectorC.Item("Contacto"))
            vInfoReceptor = New ReceptorPV(nombre.Trim,
                                           clienteTipoDoc,
                                           clienteNIF,
                                           UtilidadesFacElectronica.SERIE_BLANCO,
                                           IIf(IsDBNull(lectorC.Item("idTerminal")), UtilidadesFacElectronica.SERIE_BLANCO, lectorC.Item("idTerminal")),
                                           IIf(IsDBNull(lectorC.Item("Provincia")), UtilidadesFacElectronica.SERIE_BLANCO, lectorC.Item("Provincia")),
                                           IIf(IsDBNull(lectorC.Item("Pais")), "", lectorC.Item("Pais")),
                                           IIf(IsDBNull(lectorC.Item("cp")), "", lectorC.Item("cp")), False,
                                           "")
        Else
            clienteLiquidacion = False
            vInfoReceptor = New ReceptorPV(UtilidadesFacElectronica.CLIENTE_GENERICO_WR, UtilidadesFacElectronica.SERIE_BLANCO, UtilidadesFacElectronica.SERIE_BLANCO, UtilidadesFacElectronica.SERIE_BLANCO, UtilidadesFacElectronica.SERIE_BLANCO, UtilidadesFacElectronica.SERIE_BLANCO, "", "", False, "")

        End If
        Return vInfoReceptor
    End Function

    ''' <summary>
    ''' Despite its name, this builds the per-line table, named Detalle, with one row per sale line
    ''' numbered from 1. While doing so, it accumulates the shared base, quota and total fields.
    ''' </summary>
    Private Function ObtenerCabecera() As System.Data.DataSet

        Dim tabla As String = "Venta"
        If tipoFactura Then
            tabla = "Boleta"
        End If

        Dim dts = New System.Data.DataSet
        Dim dt = dts.Tables.Add("Detalle")
        dt.Columns.Add("Codigo")
        dt.Columns.Add("TipoLinea")
        dt.Columns.Add("Concepto")
        dt.Columns.Add("Cantidad")
        dt.Columns.Add("Importe")
        dt.Columns.Add("PorcentajeDescuento")
        dt.Columns.Add("ImporteDescuento")
        dt.Columns.Add("CuotaImpuesto")
        dt.Columns.Add("CuotaRecargo")
        dt.Columns.Add("CodigoRecargo")
        dt.Columns.Add("TotalImporte")
        dt.Columns.Add("Decimales")
        dt.Columns.Add("CodigoImpuesto")
        dt.Columns.Add("ImporteImpuesto")
        dt.Columns.Add("TotalImporteLinea")
        dt.Columns.Add("TipoImpositivo")


        Dim fila = 1

        Dim Texto As String = "select * from " & tabla & " where Venta = " & txtNumFactura
        Dim lectorVD As System.Data.DataTableReader

        lectorVD = Principal.bd.ConsultaBD_DataTableReader(Texto)
        While lectorVD.Read

            ' Prices are converted to their value without tax through
            ' Principal.ObtenerValorImpuesto, using the line's PorIva.
            Dim cPrecioSinIva As Double = Principal.ObtenerValorImpuesto(True, lectorVD.Item("Precio"), lectorVD.Item("PorIva"))
            Dim cBaseSinIva As Double = Principal.ObtenerValorImpuesto(True, lectorVD.Item("BaseImponible"), lectorVD.Item("PorIva"))

            Dim objDts As Data.DataRow = dt.NewRow
            objDts.Item("Codigo") = fila
            objDts.Item("TipoLinea") = ObtenerTipoProducto(lectorVD.Item("articulo"))
            objDts.Item("Concepto") = lectorVD.Item("articulo")
            objDts.Item("Cantidad") = FormatNumber(lectorVD.Item("Cantidad"), 8)
            objDts.Item("Importe") = UtilidadesFacElectronica.FORMATO_IMPORTE_FACTURA_LINEA_NEO
            objDts.Item("PorcentajeDescuento") = lectorVD.Item("Descuento")
            objDts.Item("ImporteDescuento") = FormatNumber(lectorVD.Item("Precio") - cPrecioSinIva, 8)
            ' Tax quota per line, computed as gross amount minus base. For example, Precio 12.10 ×
            ' Cantidad 2 − BaseImponible 20 gives 4.20.
            objDts.Item("CuotaImpuesto") = FormatNumber(lectorVD.Item("Precio") * lectorVD.Item("Cantidad") - lectorVD.Item("BaseImponible"), 2)
            objDts.Item("CuotaRecargo") = FormatNumber(lectorVD.Item("BaseImponible") - cBaseSinIva, 2)
            objDts.Item("CodigoRecargo") = UtilidadesFacElectronica.CODIGO_RECARGO_ADUANERO
            objDts.Item("TotalImporte") = lectorVD.Item("Precio") * lectorVD.Item("Cantidad") - lectorVD.Item("ImporteSinImpuestos")
            objDts.Item("Decimales") = 2
            objDts.Item("CodigoImpuesto") = lectorVD.Item("PorIva")
            objDts.Item("ImporteImpuesto") = FormatNumber(lectorVD.Item("CuotaRepercutida"), 2)
            ' With tax included, the line total is Precio × Cantidad, for example 24.20. Otherwise
            ' CuotaRepercutida is added on top, for example 24.20 + 4.20 = 28.40.
            objDts.Item("TotalImporteLinea") = IIf(ImpuestoIncluido, lectorVD.Item("Precio") * lectorVD.Item("Cantidad"), (lectorVD.Item("Precio") * lectorVD.Item("Cantidad")) + lectorVD.Item("CuotaRepercutida"))
            ' Surcharge base and quota accumulate only for lines with PorRec above 0. For example,
            ' BaseRec 100 at PorRec 5.2 adds 100 to RE_BASE and 5.2 to RE_CUOTA.
            If lectorVD.Item("PorRec") > 0 Then
                RE_BASE = RE_BASE + lectorVD.Item("BaseRec")
                RE_CUOTA = RE_CUOTA + lectorVD.Item("BaseRec") * lectorVD.Item("PorRec") / 100
            End If

            ' PorIva 12 gives code 2, 14 gives code 3, and every other rate gives 0.
            Select Case CDbl(lectorVD.Item("PorIva"))
                Case Is = 12
                    objDts.Item("TipoImpositivo") = 2
                Case Is = 14
                    objDts.Item("TipoImpositivo") = 3
                Case Else
                    objDts.Item("TipoImpositivo") = 0
            End Select

            TOTAL_BASE_RE = TOTAL_BASE_RE + lectorVD.Item("BaseImponible")
            ' TotalImpuesto and IVA_CUOTA both add CuotaRepercutida, so they always end equal.
            TotalImpuesto = TotalImpuesto + lectorVD.Item("CuotaRepercutida")
            IVA_BASE = IVA_BASE + lectorVD.Item("BaseImponible")
            IVA_CUOTA = IVA_CUOTA + lectorVD.Item("CuotaRepercutida")

            dt.Rows.Add(objDts)


            fila = fila + 1
        End While
        lectorVD.Close()


        ' Example with IVA_BASE 100, IVA_CUOTA 21, RE_BASE 100 and RE_CUOTA 5.2: TOTAL_BASE is 200
        ' and TOTAL_CUOTA is 26.2. TOTAL_RE_CUOTA = 200 + 26.2 − 100 = 126.2, which is IVA_BASE +
        ' IVA_CUOTA + RE_CUOTA. TotalFactura then adds TotalImpuesto again, giving 147.2.
        TOTAL_BASE = IVA_BASE + RE_BASE
        TOTAL_CUOTA = RE_CUOTA + IVA_CUOTA
        TOTAL_RE_CUOTA = TOTAL_BASE + TOTAL_CUOTA - RE_BASE
        TOTAL_FACTURA = TOTAL_RE_CUOTA
        TotalFactura = TOTAL_FACTURA + TotalImpuesto

        Return dts


    End Function

    ''' <summary>
    ''' Builds the Desglose table with one row per tax rate. The sale lines are grouped by sale
    ''' number, date and PorIva, in ascending rate order. Each row's base is the sum of Precio ×
    ''' Cantidad for that rate.
    ''' </summary>
    Private Function ObtenerDetalle() As System.Data.DataSet
        Dim tabla As String = "Venta"
        If tipoFactura Then
            tabla = "Boleta"
        End If
        Dim dts As New System.Data.DataSet

        Dim dt = dts.Tables.Add("Desglose")
        dt.Columns.Add("Codigo")
        dt.Columns.Add("PorIva")
        dt.Columns.Add("BaseImponible")

        Dim fila = 1


        Dim Texto As String = "select * from " & tabla & " where Venta = " & txtNumFactura
        ' The grouping uses the table name as the sale-number column, so both Venta and Boleta
        ' need a column with their own table name.
        Texto = "Select " & tabla & " as Codigo, FechaVenta as FechaVenta, PorIva as PorIva, sum(Precio * Cantidad) as BaseImponible, sum(((Precio * Cantidad) * (PorIva/100.0))) as CuotaRepercutida, sum(IVA) as IVA from " & tabla & " Where " & tabla & " = " & txtNumFactura & " group by " & tabla & ", FechaVenta, PorIva order by PorIva asc"
        Dim lectorD As System.Data.DataTableReader


        lectorD = Principal.bd.ConsultaBD_DataTableReader(Texto)
        While lectorD.Read

            Dim objDts As Data.DataRow = dt.NewRow
            Dim cPorIva As Double = lectorD.Item("PorIva")
            Dim cCuotaRepercutida As Double

            ' A rate of 0 subtracts only the summed quota; other rates also subtract the rate
            ' itself.
            If lectorD.Item("PorIva") = 0 Then
                cCuotaRepercutida = lectorD.Item("IVA") - lectorD.Item("CuotaRepercutida")
            Else
                cCuotaRepercutida = lectorD.Item("IVA") - cPorIva - lectorD.Item("CuotaRepercutida")
            End If

            objDts.Item("Codigo") = lectorD.Item("Codigo")
            objDts.Item("PorIva") = FormatNumber(cPorIva, 2)
            objDts.Item("BaseImponible") = FormatNumber(lectorD.Item("BaseImponible"), 2)
            dt.Rows.Add(objDts)

            fila = fila + 1
        End While
        lectorD.Close()
        Return dts
    End Function

    ''' <summary>
    ''' Looks up the article's product type and keeps at most its first two characters. For example,
    ''' ABC becomes AB. A missing row or a NULL value keeps TIPO_PRODUCTO_NO_ESPECIFICADO.
    ''' </summary>
    Function ObtenerTipoProducto(cod As Long) As String
        Dim tProducto As String = UtilidadesFacElectronica.TIPO_PRODUCTO_NO_ESPECIFICADO
        Dim texSQL As String = UtilidadesFacElectronica.SQL_SELECT_TIPOPRODUCTO_ARTICULOS & cod
        Dim lector As System.Data.DataTableReader
        lector = Principal.bd.ConsultaBD_DataTableReader(texSQL)
        If lector.Read Then
            tProducto = IIf(IsDBNull(lector.Item("TipoProducto")), UtilidadesFacElectronica.TIPO_PRODUCTO_NO_ESPECIFICADO, lector.Item("TipoProducto"))

        End If

        lector.Close()
        If tProducto.Length > 2 Then
            tProducto = tProducto.Substring(0, 2)
        End If
        Return tProducto
    End Function

    ''' <summary>
    ''' Runs the same article query as ObtenerTipoProducto, but reads LookUpCode, truncated to two
    ''' characters in the same way, with LITERAL_DOS_SN as the fallback.
    ''' </summary>
    Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim cImp As String = UtilidadesFacElectronica.LITERAL_DOS_SN
        Dim texSQL As String = UtilidadesFacElectronica.SQL_SELECT_TIPOPRODUCTO_ARTICULOS & cod
        Dim lector As System.Data.DataTableReader
        lector = Principal.bd.ConsultaBD_DataTableReader(texSQL)
        If lector.Read Then
            cImp = IIf(IsDBNull(lector.Item("LookUpCode")), UtilidadesFacElectronica.LITERAL_DOS_SN, lector.Item("LookUpCode"))

        End If

        lector.Close()
        If cImp.Length > 2 Then
            cImp = cImp.Substring(0, 2)
        End If
        Return cImp
    End Function


End Class
