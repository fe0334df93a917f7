' Builds and sends a correction record, with the prefix SUB, for a stored invoice or delivery-note
' ticket, then writes the reply status back to the database. The constructors load the document
' header and its FA_IDFiscales value through DatosFactura. Enviar then calls CrearFactura or
' CrearTicket, which load issuer settings through DatosEmisor, compose the record number, QR URL
' and SHA-256 fingerprint, build the XML with FacturaAnulacionReenvioVF, and hand it to Procesa.
' Procesa relies on fields that DatosEmisor sets (certificate file name, password, reception
' address), so DatosEmisor must run before it. The esTicket flag chooses the source tables, the T
' or F prefix letter, the _TK file suffix and the FA_Tipo value throughout.
Imports ThoughtWorks.QRCode.Codec
Imports System.Security.Cryptography
Imports System.IO

Imports System.Xml


Public Class SubsanacionAnulacionVF_F

    ''' <summary>
    ''' Document number as text; every query concatenates it unquoted into SQL and CLng converts it
    ''' later, so it must hold a numeric value.
    ''' </summary>
    Dim numFac As String
    Dim numFacturaTemp As String = ""
    Dim numFacPrefijoBD As String
    Dim numFacSufijoBD As String = ""
    Dim dirTbai As String = ""
    Dim usuarioRegistroTBAI As String = ""
    ''' <summary>
    ''' Certificate file name, resolved relative to Application.StartupPath; DatosEmisor fills it
    ''' from CE_PassVerifactuInt.
    ''' </summary>
    Dim numPrefijoRegistroFA As String
    Dim passwordCert As String
    ''' <summary>
    ''' Series code inserted between dashes in the record prefix; DatosEmisor fills it, and it stays
    ''' Nothing until then.
    ''' </summary>
    Dim idCodigoSeriePV As String
    ''' <summary>
    ''' These base and total fields are running sums that DatosDetalleXML adds to and never resets,
    ''' so they keep growing if it runs more than once on the same instance.
    ''' </summary>
    Dim BaseImpoServicios As Decimal
    Dim BaseExentaServicios As Decimal
    Dim BaseImpoBienes As Decimal
    Dim BaseExentaBienes As Decimal
    Dim TotalBaseImponible As Decimal
    Dim TotalBaseExenta As Decimal
    Dim Total As Decimal
    Dim TotalDescuento As Decimal
    Dim TotalSinImpuestos As Decimal
    Dim TotalImpuesto As Decimal
    Dim TotalFactura As Decimal
    Public ImpuestoIncluido As Boolean
    Dim numFacFecha As Date
    Dim numFacPrefijoTemp As String = ""
    Dim codigoImpuesto As String = "01"
    Dim codigoIVA As String = "01"
    Dim dpp_operacion As String = ""
    Dim emp_CIF As String = " "
    Dim emp_Email As String = " "
    Dim emp_Telefono As String = ""
    Dim emp_NombreComercial As String
    Dim IdClienteBD As Integer
    Dim cadenaNIF As String = "00000000X"
    Dim idCodigoSerieTBAI As String
    ''' <summary>
    ''' Working folder under the application directory where Procesa saves the request and reply XML
    ''' files.
    ''' </summary>
    Dim ruta As String = Application.StartupPath & "\FacturacionElectronica"
    ''' <summary>
    ''' True selects the NOTA_ENTREGA_N tables, the T prefix letter, the _TK file suffix and FA_Tipo
    ''' 2; False selects TRANSACCION, F and FA_Tipo 1.
    ''' </summary>
    Private esTicket As Boolean = False
    Private impresora As String
    Private numCaracteres As Integer
    Dim tipoImpresora As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorteFecha As String
    Dim decimales As Integer = 2
    Dim idTerminal As String
    Dim esReenvio As Boolean = False
    Dim nroCopias As Integer = 1
    Dim esSimplificada As Boolean = False
    Dim numFactura As Long = -1
    Dim numFacturaOrigen As String = ""
    Dim huellaAnterior As String = ""
    Dim tipo_Envio As String = ""
    Dim numeroTransaccion As String = " "
    Dim version As String = ""
    Dim esServidorPruebas As Boolean = False
    Dim direccionRecepcion As String = ""
    ''' <summary>
    ''' FA_IDFiscales value of the FACTURA_ANULADA row matching this number and type, or empty if
    ''' there is no such row or the column is null.
    ''' </summary>
    Dim IDFiscales As String = ""
    Dim strQRcode As String
    Dim huellaAnulacion As String

#Region "Constructores"

    ''' <summary>
    ''' Builds an instance for sending only: it stores the number and the ticket flag, leaves the
    ''' print settings empty, and loads the header at once.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean)
        bd = _bd
        con = bd._conexion
        numFac = numero
        esTicket = _esboleta
        tipo_programa = obtenerNombreBD()
        esServidorPruebas = FuncionesComunes.ServidorPruebas(bd)
        ' File.Exists returns False for a folder path, so CreateDirectory runs on every
        ' construction; it leaves an existing folder unchanged.
        If Not System.IO.File.Exists(Application.StartupPath & "\Certificados_FA") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Certificados_FA")

        End If
        If Not System.IO.File.Exists(ruta) Then
            My.Computer.FileSystem.CreateDirectory(ruta)
        End If

        ' Runs last because it needs bd, numFac and esTicket, which are assigned above.
        DatosFactura()
    End Sub
    ''' <summary>
    ''' Also keeps printer, cash and copy-count settings for ImprimirTBai, and sets esReenvio;
    ''' numVenta is converted implicitly to the numFac string.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1)
        bd = _bd
        con = bd._conexion
        numFac = numVenta
        esTicket = boleta
        impresora = _impresora
        numCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorteFecha = _secuenciaCorte
        puerto = _puerto
        decimales = _numDecimales
        idTerminal = _iderminal
        nroCopias = _nroCopias
        esReenvio = True
        tipo_programa = obtenerNombreBD()
        esServidorPruebas = FuncionesComunes.ServidorPruebas(bd)
        If Not System.IO.File.Exists(Application.StartupPath & "\Certificados_FA") Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Certificados_FA")

        End If
        If Not System.IO.File.Exists(ruta) Then
            My.Computer.FileSystem.CreateDirectory(ruta)
        End If
        DatosFactura()
    End Sub
#End Region

#Region "Funciones"

    ''' <summary>
    ''' Derives an upper-case program name from the connection. For example, a DataSource of
    ''' HOST\SQLEXPRESS gives SQLEXPRESS. If the connection string contains restaurante or
    ''' peluqueria, in any case, the database name is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nom_bd = ""
        nom_bd = Split(IO.Path.GetFileName(con.DataSource), "\")(0)
        If LCase(con.ConnectionString).Contains("restaurante") Or LCase(con.ConnectionString).Contains("peluqueria") Then
            nom_bd = con.Database
        End If
        Return UCase(nom_bd)
    End Function

    ''' <summary>
    ''' Reads one header row from TRANSACCION or NOTA_ENTREGA_N, falling back to the current time,
    ''' client 0, discount 0 and a single-space transaction number on nulls. It then reads
    ''' FA_IDFiscales. Fields keep their defaults when either row is missing.
    ''' </summary>
    Public Sub DatosFactura()
        '-  NOMBRE TABLA Y CAMPOS EN FUNCION DE TICKET O NOTA DE ENTREGA
        Dim tabla As String = "TRANSACCION"
        If esTicket Then
            tabla = "NOTA_ENTREGA_N"
        End If
        Dim a_desc As Double = 0

        Dim consultaSQL As String = "select * from " & tabla & " where Num_Fac=" & numFac

        Dim dt As DataTableReader
        dt = bd.ConsultaBD_DataTableReader(consultaSQL)
        If dt.Read Then
            numFacFecha = IIf(IsDBNull(dt.Item("T_fecha_hora")), Date.Now, dt.Item("T_fecha_hora"))
            IdClienteBD = IIf(IsDBNull(dt.Item("T_id_cliente")), 0, dt.Item("T_id_cliente"))
            ' A T_impuesto_incluido value of 0 means prices exclude tax; any other value sets
            ' ImpuestoIncluido.
            ImpuestoIncluido = IIf(dt.Item("T_impuesto_incluido") = 0, False, True)
            a_desc = IIf(IsDBNull(dt.Item("T_descuento")), 0, dt.Item("T_descuento"))
            numeroTransaccion = IIf(IsDBNull(dt.Item("T_nroTrans")), " ", dt.Item("T_nroTrans"))
        End If
        dt.Close()

        ' FA_Tipo is 1 for invoices and 2 for tickets; Procesa uses the same mapping when updating
        ' the row.
        consultaSQL = "select FA_IDFiscales from FACTURA_ANULADA where FA_Num_Fac=" & numFac & " and FA_Tipo=" & IIf(Not esTicket, 1, 2)

        dt = bd.ConsultaBD_DataTableReader(consultaSQL)
        If dt.Read Then
            IDFiscales = IIf(IsDBNull(dt.Item("FA_IDFiscales")), "", dt.Item("FA_IDFiscales"))
        End If
        dt.Close()
    End Sub

    ''' <summary>
    ''' Returns the highest fa_numerador in TOTALES. For example, a maximum of 41 is read back as 42
    ''' and reduced to 41. With no non-null values, valor stays 1 and the result is 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim valor As Long
        valor = 1
        Dim aliastotales = "TOTALES"
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT CAST(MAX(fa_numerador)+1 as decimal(15,0)) as numeroActual FROM " & aliastotales & " WHERE fa_numerador is not null")
        If dt.Read Then
            If Not IsDBNull(dt.Item("numeroActual")) Then
                valor = dt.Item("numeroActual")
            End If
        Else

        End If
        dt.Close()
        valor = valor - 1

        Return valor

    End Function

    ''' <summary>
    ''' Joins the SYSTEM_TABLE text for ST_ID 83 with the largest TRANSACCION number into one string
    ''' and converts it to Long. A null result gives -1. A non-numeric result makes the conversion
    ''' throw.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim valor As Long = -1
        Dim dt2 As DataTableReader = bd.ConsultaBD_DataTableReader("select top 1 (select ST_TEXTO from SYSTEM_TABLE where ST_ID = 83) +  convert(varchar(10), (select max(cast(Num_Fac as bigint)) from TRANSACCION)) as numeroActual")
        If dt2.Read Then
            valor = IIf(IsDBNull(dt2.Item("numeroActual")), -1, dt2.Item("numeroActual"))
        End If
        dt2.Close()
        Return valor
    End Function

    ''' <summary>
    ''' Single entry point for sending: it chooses the invoice or ticket path from esTicket.
    ''' </summary>
    Sub Enviar()
        If Not esTicket Then
            CrearFactura()
        Else
            CrearTicket()

        End If
    End Sub
    ''' <summary>
    ''' Has no Try block, so database, conversion or network exceptions reach the caller;
    ''' CrearTicket catches them instead.
    ''' </summary>
    Public Sub CrearFactura()
        ' Must run first: it fills idCodigoSeriePV, the certificate name and password, and the
        ' reception address used below and in Procesa. If PARAMETROS_EMPRESA has no row,
        ' idCodigoSeriePV stays Nothing and the Length check throws.
        Dim emp_VF As EmisorPV = DatosEmisor()
        ' Prefix is SUB plus the two-digit year and F. With series A and number 1057, the full
        ' number becomes SUB<yy>F-A-1057; with no series it becomes SUB<yy>F-1057.
        numFacPrefijoTemp = "SUB" & Date.Now.ToString("yy") & "F"
        If idCodigoSeriePV.Length > 0 Then
            numFacPrefijoTemp = numFacPrefijoTemp & "-" & idCodigoSeriePV & "-"
        Else
            numFacPrefijoTemp = numFacPrefijoTemp & "-"
        End If
        numFacturaTemp = numFac
        Dim serie As String = ""
        Dim urlAnul As String = ""
        Dim entorno As String = ""
        ' serie, urlAnul and entorno start empty and are passed on to FacturaAnulacionReenvioVF as
        ' they stand after this licence call.
        version = FuncionesComunes.ObtenerVersion(bd, numeroTransaccion)
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, urlAnul, serie, entorno, version)


        Dim generarqr As New GenerarQr()
        ' The QR URL uses the issuer NIF, the full prefixed number, the header date as dd-MM-yyyy,
        ' Total and the test-server flag; the result is kept in strQRcode.
        strQRcode = generarqr.GenerarURL(emp_VF.Identificacion_Numero, numFacPrefijoTemp & numFacturaTemp,
                                                  numFacFecha.ToString("dd-MM-yyyy"),
                                                  Total,
                                                  False,
                                                  esServidorPruebas)

        Dim huella As New GenerarHuella
        ' The chain string takes the current time with its UTC offset, so the fingerprint changes
        ' on each send even for the same document and amounts.
        Dim cadena_string As String = huella.GenerarCadenaBaseAlta(emp_VF.Identificacion_Numero,
                                                      numFacPrefijoTemp & numFacturaTemp,
                                                      numFacFecha.ToString("dd-MM-yyyy"),
                                                      "",
                                                      TotalImpuesto,
                                                      Total,
                                                      huellaAnterior, Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzzz"))
        huellaAnulacion = huella.GenerarHuellaSHA256(cadena_string)

        ' CLng(numFac) throws if the number is not numeric, before any XML is built.
        Dim xmlAnulacionReenvio As New FacturaAnulacionReenvioVF(numFacturaTemp, huellaAnulacion, emp_VF, numFacPrefijoTemp, serie, urlAnul, esSimplificada, version, entorno, CLng(numFac), numFacturaOrigen, tipo_Envio, IDFiscales)
        Dim xmlDocumento As XmlDocument = xmlAnulacionReenvio.CreaXMLFacturaElectronica()
        Dim ficheroCertificado As String = Application.StartupPath & "\" & numPrefijoRegistroFA
        ' Sending happens only when the certificate file exists; otherwise the failure is recorded
        ' and shown.
        Dim existeCert As Boolean = System.IO.File.Exists(ficheroCertificado)
        If existeCert Then

            Procesa(xmlDocumento)
        Else
            ' This update covers every TRANSACCION row whose T_estado is null, not only this
            ' document; the log row uses code -7777 with an empty invoice id.
            bd.GrabacionBD("UPDATE TRANSACCION set T_estado='E' where T_estado is null")
            bd.GrabacionBD("INSERT INTO LOG_ERRORES_FA (le_iderror,le_idfactura,le_fecha_hora,le_descripcion) VALUES ('-7777','',getdate(),'Certificado Electrónico no encontrado.')")
            MsgBox("Certificado electrónico no encontrado.")
        End If
    End Sub

    ''' <summary>
    ''' Same steps as CrearFactura with T in the prefix, but any exception is shown in a message box
    ''' and is not passed to the caller.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim emp_VF As EmisorPV = DatosEmisor()
            numFacPrefijoTemp = "SUB" & Date.Now.ToString("yy") & "T"
            If idCodigoSeriePV.Length > 0 Then
                numFacPrefijoTemp = numFacPrefijoTemp & "-" & idCodigoSeriePV & "-"
            Else
                numFacPrefijoTemp = numFacPrefijoTemp & "-"
            End If
            numFacturaTemp = numFac
            Dim serie As String = ""
            Dim urlAnul As String = ""
            Dim entorno As String = ""
            version = FuncionesComunes.ObtenerVersion(bd, numeroTransaccion)
            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(tipo_programa, urlAnul, serie, entorno, version)


            Dim generarqr As New GenerarQr()
            strQRcode = generarqr.GenerarURL(emp_VF.Identificacion_Numero, numFacPrefijoTemp & numFacturaTemp,
                                                  numFacFecha.ToString("dd-MM-yyyy"),
                                                  Total,
                                                  False,
                                                  esServidorPruebas)

            Dim huella As New GenerarHuella
            Dim cadena_string As String = huella.GenerarCadenaBaseAlta(emp_VF.Identificacion_Numero,
                                                      numFacPrefijoTemp & numFacturaTemp,
                                                      numFacFecha.ToString("dd-MM-yyyy"),
                                                      "",
                                                      TotalImpuesto,
                                                      Total,
                                                      huellaAnterior, Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzzz"))
            huellaAnulacion = huella.GenerarHuellaSHA256(cadena_string)


            Dim xmlSubsanacion As New FacturaAnulacionReenvioVF(numFacturaTemp, huellaAnulacion, emp_VF, numFacPrefijoTemp, serie, urlAnul, esSimplificada, version, entorno, CLng(numFac), numFacturaOrigen, tipo_Envio, IDFiscales)
            Dim xmlDocumento As XmlDocument = xmlSubsanacion.CreaXMLFacturaElectronica()
            Dim ficheroCertificado As String = Application.StartupPath & "\" & numPrefijoRegistroFA
            Dim existeCert As Boolean = System.IO.File.Exists(ficheroCertificado)
            If existeCert Then

                Procesa(xmlDocumento)
            Else
                bd.GrabacionBD("UPDATE TRANSACCION set T_estado='E' where T_estado is null")
                bd.GrabacionBD("INSERT INTO LOG_ERRORES_FA (le_iderror,le_idfactura,le_fecha_hora,le_descripcion) VALUES ('-7777','',getdate(),'Certificado Electrónico no encontrado.')")
                MsgBox("Certificado electrónico no encontrado.")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prints nroCopias copies with a new Imprimir_F each time. It needs the print settings from
    ''' the second constructor, and a copy count below 1 prints nothing.
    ''' </summary>
    Public Sub ImprimirTBai()
        For i = 1 To nroCopias
            Dim imp As New Imprimir_F(bd, decimales)
            imp.ImprimirTicketBai(impresora, numCaracteres, CLng(numFac), entrega, cambio, secuenciaCorteFecha, puerto, False, False, False, False)
        Next
    End Sub
    ''' <summary>
    ''' Saves the request XML, sends it with the certificate and password, and stores the reply. The
    ''' file name is the number plus _SUB, and _TK for tickets, so number 1057 as a ticket gives
    ''' 1057_SUB_TK.xml and 1057_SUB_TK_respuesta.xml.
    ''' </summary>
    Public Sub Procesa(ByVal xmlFactura As XmlDocument)
        Dim path_carpeta As String = ruta & "\"
        Dim nombre_ficheroAnulacion As String = numFacturaTemp & "_SUB"
        If esTicket Then
            nombre_ficheroAnulacion = nombre_ficheroAnulacion & "_TK"
        End If
        Dim xmlDocumento As XmlDocument = xmlFactura
        xmlDocumento.Save(path_carpeta & nombre_ficheroAnulacion & ".xml")
        Dim ficheroCertificado As String = Application.StartupPath & "\" & numPrefijoRegistroFA
        Dim resutadoFirma As Boolean = True

        If direccionRecepcion.Length > 0 Then
        End If

        If resutadoFirma Then

            Dim datos As New RecepcionPV

            ' Only the serialized text is sent; the document reference is dropped after that.
            datos.comprobanteXml = xmlDocumento.OuterXml
            xmlDocumento = Nothing

            Dim clave As String = ""
            Dim sistema As New ComunicacionPV

            ' direccionRecepcion and passwordCert come from DatosEmisor; the call leaves
            ' xmlRespuesta as Nothing when no reply is parsed, which leads to the error branch
            ' below.
            sistema.ReenvioAnulacionDatosWR(ficheroCertificado, passwordCert, datos, esServidorPruebas, direccionRecepcion)
            Dim Nombre_Archivo_jsonEnvio As String = ""
            Nombre_Archivo_jsonEnvio = sistema.jsonEnvio
            Dim Nombre_Archivo_jsonRespuesta As String = ""
            Nombre_Archivo_jsonRespuesta = sistema.jsonRespuesta

            If Not IsNothing(sistema.xmlRespuesta) Then
                sistema.xmlRespuesta.Save(path_carpeta & nombre_ficheroAnulacion & "_respuesta.xml")

                ' Reads the first element of each name and expects both to be present; indexing a
                ' missing tag yields Nothing, and reading InnerText then throws.
                Dim estadoenvio As String = sistema.xmlRespuesta.GetElementsByTagName("EstadoEnvio")(0).InnerText
                Dim estadoRegistro As String = sistema.xmlRespuesta.GetElementsByTagName("EstadoRegistro")(0).InnerText

                Dim estado As String = estadoRegistro
                Dim sql As String = ""
                sql = "FA_Descripcion='OK ENVIO'"
                sql = sql & ", "
                sql = sql & "FA_estado='" & LiteralSQL(estado) & "'"
                sql = sql & ", FA_ultimafecha_envio='" & Date.Now.ToString("dd/MM/yyyy HH:mm:ss") & "'"
                ' The count query identifies this document's FACTURA_ANULADA row by number and
                ' type for Update_BD_Local.
                Dim consulta As String = "select count(*) from FACTURA_ANULADA where FA_Num_Fac=" & numFac & " and FA_Tipo=" & IIf(esTicket, 2, 1)
                bd.Update_BD_Local("FACTURA_ANULADA", sql, "", False, consulta, False, "", "", "", -1)
                bd.GrabacionBD("UPDATE TRANSACCION set T_estado='E' where T_estado is null")
                ' The check is a case-sensitive substring match, so any registration status that
                ' contains Incorrecto skips the timestamp step, while the status written above
                ' stays.
                If Not estadoRegistro.Contains("Incorrecto") Then
                    Dim fechaHoraVerifactu = sistema.xmlRespuesta.GetElementsByTagName("TimestampPresentacion")(0).InnerText


                    If Not System.IO.Directory.Exists(Application.StartupPath & "\Facturas") Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Facturas")
                    End If

                    ' Copies the reply into the Facturas folder, overwriting a file of the same
                    ' name.
                    My.Computer.FileSystem.CopyFile(path_carpeta & nombre_ficheroAnulacion & "_respuesta.xml", Application.StartupPath & "\Facturas\" & nombre_ficheroAnulacion & "_respuesta.xml", True)
                    ' Rewrites FA_estado as the status, a space and the presentation timestamp;
                    ' LiteralSQL doubles any quotes so the literal stays intact.
                    sql = "FA_estado='" & LiteralSQL(estado & " " & fechaHoraVerifactu) & "'"
                    bd.Update_BD_Local("FACTURA_ANULADA", sql, "", False, consulta, False, "", "", "", -1)
                End If

            Else
                bd.GrabacionBD("UPDATE TRANSACCION set T_estado='E' where T_estado is null")
                bd.GrabacionBD("INSERT INTO LOG_ERRORES_FA (le_iderror,le_idfactura,le_fecha_hora,le_descripcion) VALUES ('-7777','',getdate(),'No se ha recibido respuesta del envío.')")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Requests an access token with the address and user that DatosEmisor loads, so DatosEmisor
    ''' must run first. Errors are shown, then rethrown with Throw, which keeps the original stack
    ''' trace.
    ''' </summary>
    Public Function getToken() As String


        Try
            Dim tokenHacienda As New TokenHaciendaPV
            tokenHacienda.GetTokenHacienda(dirTbai, usuarioRegistroTBAI)
            Return tokenHacienda.accessToken
        Catch ex As Exception

            MsgBox(ex.Message)
            Throw

        End Try

    End Function
    ''' <summary>
    ''' Builds the issuer from the first PARAMETROS_EMPRESA row, with ten columns and nulls turned
    ''' into empty strings, and also stores connection and certificate settings in fields. It
    ''' returns Nothing and leaves those fields unchanged when the table is empty.
    ''' </summary>
    Private Function DatosEmisor() As EmisorPV
        Dim empresa_VF As EmisorPV = Nothing

        Dim sSQL As String = "Select * from PARAMETROS_EMPRESA "
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)
        If dt.Read Then
            empresa_VF = New EmisorPV(
                IIf(IsDBNull(dt.Item("CE_Razon_Social")), "", dt.Item("CE_Razon_Social")),
                IIf(IsDBNull(dt.Item("CE_Nombre_Comercial")), "", dt.Item("CE_Nombre_Comercial")),
                IIf(IsDBNull(dt.Item("CE_NIF")), "", dt.Item("CE_NIF")),
                IIf(IsDBNull(dt.Item("CE_Email")), "", dt.Item("CE_Email")),
                IIf(IsDBNull(dt.Item("CE_Web")), "", dt.Item("CE_Web")),
                IIf(IsDBNull(dt.Item("CE_Direccion")), "", dt.Item("CE_Direccion")),
                IIf(IsDBNull(dt.Item("CE_Poblacion")), "", dt.Item("CE_Poblacion")),
                IIf(IsDBNull(dt.Item("CE_Provincia")), "", dt.Item("CE_Provincia")),
                IIf(IsDBNull(dt.Item("CE_Telefono")), "", dt.Item("CE_Telefono")),
                IIf(IsDBNull(dt.Item("CE_Codigo_Postal")), "", dt.Item("CE_Codigo_Postal"))
                )
            emp_Email = IIf(IsDBNull(dt.Item("CE_Email")), "", dt.Item("CE_Email"))
            emp_Telefono = IIf(IsDBNull(dt.Item("CE_Telefono")), "", dt.Item("CE_Telefono"))
            emp_NombreComercial = IIf(IsDBNull(dt.Item("CE_Nombre_Comercial")), "", dt.Item("CE_Nombre_Comercial"))
            dirTbai = IIf(IsDBNull(dt.Item("CE_DirVerifactuInt")), "", dt.Item("CE_DirVerifactuInt"))
            usuarioRegistroTBAI = IIf(IsDBNull(dt.Item("CE_UserVerifactuInt")), "", dt.Item("CE_UserVerifactuInt"))
            numPrefijoRegistroFA = IIf(IsDBNull(dt.Item("CE_PassVerifactuInt")), "", dt.Item("CE_PassVerifactuInt"))
            passwordCert = IIf(IsDBNull(dt.Item("CE_PassCertVerifactuInt")), "", dt.Item("CE_PassCertVerifactuInt"))
            idCodigoSeriePV = IIf(IsDBNull(dt.Item("CE_Poblacion")), "", dt.Item("CE_Poblacion"))
            direccionRecepcion = IIf(IsDBNull(dt.Item("CE_Direccion")), "", dt.Item("CE_Direccion"))
        End If
        dt.Close()
        Return empresa_VF
    End Function



    ''' <summary>
    ''' Builds the receiver from CLIENTE for IdClienteBD. A null fiscal id becomes 00000000X and
    ''' keeps esSimplificada True. An empty one also becomes 00000000X but sets it False. A missing
    ''' client gives a generic receiver with esSimplificada False.
    ''' </summary>
    Private Function DatosReceptor() As ReceptorPV
        Dim receptor_VF As ReceptorPV = Nothing

        Dim sSQL As String = "Select * from CLIENTE WHERE id_cliente=" & IdClienteBD
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sSQL)
        If dt.Read Then
            cadenaNIF = IIf(IsDBNull(dt.Item("Identificacion_Fiscal")), "00000000X", dt.Item("Identificacion_Fiscal"))
            idCodigoSerieTBAI = "01"
            esSimplificada = True
            If cadenaNIF.Length < 1 Then
                cadenaNIF = "00000000X"
                esSimplificada = False
            End If

            Dim nombreCompleto As String = IIf(IsDBNull(dt.Item("CE_Razon_Social")), "", dt.Item("CE_Razon_Social")) & " " & IIf(IsDBNull(dt.Item("Apellidos")), "", dt.Item("Apellidos"))

            receptor_VF = New ReceptorPV(nombreCompleto.Trim(),
                                             idCodigoSerieTBAI,
                                        cadenaNIF,
                                        "00000000X",
                                        IIf(IsDBNull(dt.Item("Razon_Social")), "Cliente de contado", dt.Item("Razon_Social")),
                                        IIf(IsDBNull(dt.Item("Email")), "cliente@dominio.example", dt.Item("Email")),
                                        IIf(IsDBNull(dt.Item("Direccion")), "", dt.Item("Direccion")),
                                        IIf(IsDBNull(dt.Item("Pais")), "", dt.Item("Pais")),
                                        False, "")
        Else
            esSimplificada = False
            receptor_VF = New ReceptorPV("V1", "0", "00000000X", "00000000X", "Cliente de contado", "cliente@dominio.example", "", "", False, "")
        End If

        Return receptor_VF
    End Function
    ''' <summary>
    ''' Turns each line of the document into a LineasFactura row numbered from 1 and adds its base
    ''' to one of four sums. Example: a service line with VAT 21 and base 100, plus an exempt goods
    ''' line with base 50, discounts 10 and tax 21, give Total 150, TotalSinImpuestos 140 and
    ''' TotalFactura 161.
    ''' </summary>
    Private Function DatosDetalleXML() As DataSet

        Dim tabla = "TRANSACCION_LINEAS"
        If esTicket Then
            tabla = "NOTA_ENTREGA_N_LINEAS"
        End If

        Dim dataset As New DataSet
        Dim tb_lineas As DataTable = dataset.Tables.Add("LineasFactura")
        tb_lineas.Columns.Add("Codigo")
        tb_lineas.Columns.Add("DescTipoProducto")
        tb_lineas.Columns.Add("CodigoCategoria")
        tb_lineas.Columns.Add("Cantidad")
        tb_lineas.Columns.Add("CodigoImpuesto")
        tb_lineas.Columns.Add("DescripcionArticulo")
        tb_lineas.Columns.Add("PrecioUnitario")
        tb_lineas.Columns.Add("Subtotal")
        tb_lineas.Columns.Add("Descuento")
        tb_lineas.Columns.Add("TipoOperacionCodigo")
        tb_lineas.Columns.Add("PrecioSinIVA")
        tb_lineas.Columns.Add("CodigoIVA")
        tb_lineas.Columns.Add("TipoImpositivo")
        tb_lineas.Columns.Add("ValorIVA")
        tb_lineas.Columns.Add("Total")
        tb_lineas.Columns.Add("CodigoPorcentaje")

        Dim contador As Integer = 1

        Dim consulta_lineas As String = "select * from " & tabla & " where CM_Num_Fac=" & numFac

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consulta_lineas)
        While dt.Read

            Dim row As DataRow = tb_lineas.NewRow

            row("Codigo") = contador
            row("DescTipoProducto") = ObtenerTipoProducto(dt.Item("id_categoria_show"))
            row("CodigoCategoria") = dt.Item("id_categoria_show")
            row("Cantidad") = dt.Item("cantidad")
            row("CodigoImpuesto") = "2"
            row("DescripcionArticulo") = dt.Item("nombre")
            row("PrecioUnitario") = dt.Item("precio_unit_show")
            row("Subtotal") = dt.Item("precio_unit_show") * dt.Item("cantidad")
            row("Descuento") = dt.Item("descuento_show")
            row("TipoOperacionCodigo") = "1"
            row("PrecioSinIVA") = dt.Item("precio_unit_show") * dt.Item("cantidad") - dt.Item("descuento_calculo_show")
            row("CodigoIVA") = 2
            row("TipoImpositivo") = dt.Item("iva_show")
            row("ValorIVA") = FormatNumber(dt.Item("valor_iva"), 2)
            ' With tax included the line total is price times quantity; otherwise valor_iva is
            ' added to it.
            row("Total") = IIf(ImpuestoIncluido, dt.Item("precio_unit_show") * dt.Item("cantidad"), dt.Item("precio_unit_show") * dt.Item("cantidad") + dt.Item("valor_iva"))

            ' Tipo_Bien_Servicio S counts as a service and any other value as goods; a
            ' porcentaje_iva above 0 counts as taxable, and 0 or below as exempt.
            If dt.Item("Tipo_Bien_Servicio") = "S" Then
                If dt.Item("porcentaje_iva") > 0 Then
                    BaseImpoServicios += dt.Item("base_imponible")
                Else
                    BaseExentaServicios += dt.Item("base_imponible")
                End If
            Else
                If dt.Item("porcentaje_iva") > 0 Then
                    BaseImpoBienes += dt.Item("base_imponible")
                Else
                    BaseExentaBienes += dt.Item("base_imponible")
                End If
            End If

            Dim tarifa As Double = dt.Item("iva_show")
            ' Maps the rate to a code: 12 gives 2, 14 gives 3, and any other rate gives 0.
            Select Case tarifa
                Case 12
                    row("CodigoPorcentaje") = 2
                Case 14
                    row("CodigoPorcentaje") = 3
                Case Else
                    row("CodigoPorcentaje") = 0
            End Select

            TotalDescuento += dt.Item("descuento_show")
            TotalImpuesto += dt.Item("valor_iva")

            tb_lineas.Rows.Add(row)

            contador += 1
        End While

        dt.Close()
        TotalBaseImponible = BaseImpoServicios + BaseImpoBienes
        TotalBaseExenta = BaseExentaBienes + BaseExentaServicios
        Total = TotalBaseImponible + TotalBaseExenta
        TotalSinImpuestos = Total - TotalDescuento
        TotalFactura = TotalSinImpuestos + TotalImpuesto
        Return dataset
    End Function

    ''' <summary>
    ''' Builds one Detalle row per VAT-rate row joined to the header, in rate order. The query names
    ''' its columns after the line table: for invoices they are TRANSACCION_LINEAS_TIPO_IVA and the
    ''' join table is TRANSACCION_LINEAS_IVA.
    ''' </summary>
    Private Function DatosDesgloseIVA() As DataSet

        Dim tabla = "TRANSACCION_LINEAS"
        Dim tablaCabecera = "TRANSACCION"
        Dim campoRelacion = "IVA"
        If esTicket Then
            tabla = "NOTA_ENTREGA_N_LINEAS"
            tablaCabecera = "NOTA_ENTREGA_N"
        End If
        Dim dataset As New DataSet
        Dim tb_lineas As DataTable = dataset.Tables.Add("Detalle")
        tb_lineas.Columns.Add("Cod")
        tb_lineas.Columns.Add("BaseImponible")
        tb_lineas.Columns.Add("ImporteTotal")

        Dim contador As Integer = 1

        Dim consulta_detalle As String = "select * from " & tabla & " where CM_Num_Fac=" & numFac
        ' Replaces the plain line query above, so only this join runs.
        consulta_detalle = "SELECT T_descuento, " & tabla & "_TIPO_IVA as iva, " & tabla & "_CUOTA as cuota, " & tabla & "_INCLUIDO as impuesto_incluido FROM " & tablaCabecera & " INNER JOIN " & tabla & "_" & campoRelacion & " ON " & tablaCabecera & ".Num_Fac = " & tabla & "_" & campoRelacion & ".Num_Fac WHERE T_Num_Fac = " & numFac & " ORDER BY iva"

        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consulta_detalle)
        While dt.Read

            Dim row As DataRow = tb_lineas.NewRow
            Dim cuota As Double = dt.Item("cuota")
            Dim baseImponible As Double
            ' With tax included the base is the amount less the quota. For example, 121 with a
            ' quota of 21 gives a base of 100; otherwise the amount is used as the base unchanged.
            If dt.Item("impuesto_incluido") = 0 Then
                baseImponible = dt.Item("T_descuento")
            Else
                baseImponible = dt.Item("T_descuento") - cuota
            End If

            row("Cod") = dt.Item("iva")
            ' FormatNumber uses the current culture, so the stored text may include grouping
            ' separators and a locale decimal mark.
            row("BaseImponible") = FormatNumber(baseImponible, 2)
            row("ImporteTotal") = FormatNumber(cuota, 2)

            tb_lineas.Rows.Add(row)

            contador += 1
        End While
        dt.Close()
        Return dataset
    End Function

    ''' <summary>
    ''' Returns the first two characters of the category ID_TIPO. A missing row or a null value
    ''' gives Producto, which is cut to Pr.
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim descripcion As String = "Producto"

        Dim consulta As String = "select * from CATEGORIA where ID_CATEGORIA=" & cod
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dt.Read Then

            descripcion = IIf(IsDBNull(dt.Item("ID_TIPO")), "Producto", dt.Item("ID_TIPO"))

        End If
        dt.Close()
        If descripcion.Length > 2 Then
            descripcion = descripcion.Substring(0, 2)
        End If
        Return descripcion
    End Function


    ''' <summary>
    ''' Returns the category ID_IMPUESTO cut to two characters, or 01 when the row or value is
    ''' missing.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim descripcion As String = "01"

        Dim consulta As String = "select * from CATEGORIA where ID_CATEGORIA=" & cod
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dt.Read Then

            descripcion = IIf(IsDBNull(dt.Item("ID_IMPUESTO")), "01", dt.Item("ID_IMPUESTO"))

        End If
        dt.Close()
        If descripcion.Length > 2 Then
            descripcion = descripcion.Substring(0, 2)
        End If
        Return descripcion
    End Function

    ''' <summary>
    ''' Escapes a value for a quoted SQL literal by doubling single quotes, so d'x becomes d''x;
    ''' Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function LiteralSQL(valor As String) As String
        If valor Is Nothing Then
            Return ""
        End If
        Return valor.Replace("'", "''")
    End Function



#End Region
End Class
