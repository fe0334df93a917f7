' Collects pending invoice, modification and cancellation records from the database and sends each
' kind as one XML batch through ComunicacionLROE. The constructor records which program variant is
' running in Principal.tipo_programa. Enviar reads that value to pick one of three collector
' methods. Each collector walks several queries and calls validarXMLGestionFacturas to find an
' already generated XML file per record. Records with a file are queued in one of three
' DataTables, and invoices without one are generated by the matching EnviarFacturaPV_* class
' instead. Enviar then passes each non-empty DataSet to EnviarAlta, EnviarModificacion or
' EnviarAnulaciones, which build, archive, send and save the reply.
Imports System.Xml
Imports System.Management
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Printing
Imports System.IO
Imports ServicioEnvioElectronicoAlvatec.EnvioElectronicoService
Imports System.Web
Imports Newtonsoft.Json
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel

''' <summary>
''' Use each instance for one Enviar pass. Every collector adds a table with the same name to the
''' DataSets created with the instance, and DataTableCollection.Add throws when a table of that name
''' already exists, so a second pass on the same instance fails.
''' </summary>
Public Class GenerarLROE
    ''' <summary>
    ''' Set once in the constructor and passed unchanged to every EnvioDatosWR call.
    ''' </summary>
    Private esServidorPruebas As Boolean = False
    ''' <summary>
    ''' Filled by getDatosEmisor. Enviar reads it afterwards, and the value "04" switches the batch
    ''' model and the company flag.
    ''' </summary>
    Private claveEmisor As String = ""
    Private claveFirmaApp As String = Robotic.CalculaCadena(15761)
    Private nombreEmpresaAEnviar As String
    Private nifEmpresaAEnviar As String
    ''' <summary>
    ''' Copied from the emitter row in getDatosEmisor and passed to every EnvioDatosWR call.
    ''' </summary>
    Private contentId As String = ""
    ''' <summary>
    ''' Copied into the second column of every queued row. It must therefore be loaded before any
    ''' collector runs.
    ''' </summary>
    Private textoValidacionXMLFianza As String = ""
    Private _bd As ConexionNet
    ''' <summary>
    ''' Each DataSet/DataTable pair shares one table: the DataTable field points into its DataSet,
    ''' and the whole DataSet is what the Esquema* builders receive. The empty tables created here
    ''' are replaced by whichever collector Enviar runs.
    ''' </summary>
    Private _dtsEnviarFactura As DataSet = New DataSet
    Private _dttEnviarFactura As DataTable = New DataTable
    Private _dtsAnularFacturas As DataSet = New DataSet
    Private _dttAnularFacturas As DataTable = New DataTable
    Private _dtsModificarFacturas As DataSet = New DataSet
    Private _dttModificarFacturas As DataTable = New DataTable

    ''' <summary>
    ''' Writing Principal.tipo_programa here changes shared state that Enviar branches on.
    ''' Constructing an instance over a different connection therefore changes the branch for any
    ''' later Enviar call.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet)
        Me._bd = _bd
        Principal.tipo_programa = obtenerNombreBD()

        esServidorPruebas = FuncionesComunes.ServidorPruebas(Me._bd)
    End Sub

    ''' <summary>
    ''' Takes the last path segment of the connection's DataSource and keeps the text before the
    ''' first "/". For example, "SRV\SQLEXPRESS" gives "SQLEXPRESS". When the connection string
    ''' contains "master" or "marsa" in any case, the database name is used instead. The result is
    ''' always lower case.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombre As String = ""
        nombre = Split(System.IO.Path.GetFileName(Me._bd._conexion.DataSource), "/")(0)
        If LCase(Me._bd._conexion.ConnectionString).Contains("master") Or LCase(Me._bd._conexion.ConnectionString).Contains("marsa") Then
            nombre = Me._bd._conexion.Database
        End If
        Return LCase(nombre)
    End Function

    ''' <summary>
    ''' Does nothing but show a message when there is no Internet connection. Otherwise it loads
    ''' emitter data, fills the three queues and sends each queue that has rows, in the order new
    ''' invoices, modifications, cancellations.
    ''' </summary>
    Public Sub Enviar()
        If FuncionesComunes.TieneConexionAInternet() Then
            ' This must run before the collector, because the collector copies
            ' textoValidacionXMLFianza into each row. It must also run before the modelo check,
            ' which reads claveEmisor. It returns Nothing when no emitter row exists.
            Dim datosEmisor As EmisorPV = getDatosEmisor()
            ' The tests run in this order, so a name containing "marsa" or "mars2r" takes the
            ' first branch even if it also contains "master". Any name matching neither group uses
            ' the tpv collector.
            If (Principal.tipo_programa.ToLower.Contains("marsa") Or Principal.tipo_programa.ToLower.Contains("marsa_prod") Or Principal.tipo_programa.ToLower.Contains("mars2r")) Then
                EnvioAutomaticoTicketbai()
            ElseIf (Principal.tipo_programa.ToLower.Contains("master") Or Principal.tipo_programa.ToLower.Contains("master_prod") Or Principal.tipo_programa.ToLower.Contains("masterp2r")) Then
                EnvioAutomaticoTicketbai_Facturacion()
            Else
                EnvioAutomaticoTicketbai_tpv()
            End If
            ' An empty or missing emitter key keeps "TIKE" with esEmpresa False. Only the exact
            ' key "04" gives "AGEE" with esEmpresa True.
            Dim modelo As String = "TIKE"
            Dim esEmpresa As Boolean = False
            If Me.claveEmisor.Length > 0 Then
                If Me.claveEmisor = "04" Then
                    modelo = "AGEE"
                    esEmpresa = True
                End If
            End If
            If _dttEnviarFactura.Rows.Count > 0 Then
                Dim existeError = EnviarAlta(datosEmisor, modelo, esEmpresa)

                ' EnviarAlta returns True only when a reply document came back and was saved. Only
                ' in that case are the queued invoice numbers marked through guardarEstadoEnviado.
                If existeError = True Then
                    'ACTUALIZAMOS LAS FACTURAS CON ERROR EN EL MODELO T FUNCIONALIDAD AÑADIDA 20/03/2023
                    Dim listaFacturasConErrorModeloT As List(Of Long) = New List(Of Long)
                    ' Rows whose num_factura is DBNull are skipped and never marked.
                    For Each f As DataRow In _dttEnviarFactura.Rows
                        If (Not IsDBNull(f("num_factura"))) Then
                            Dim numFactura As Long = CLng(f("num_factura"))
                            listaFacturasConErrorModeloT.Add(numFactura)
                        End If
                    Next
                    ' Distinct makes each number update the database once. For example, queued
                    ' numbers 101, 101 and 102 give two calls, for 101 and 102.
                    For Each n In listaFacturasConErrorModeloT.Distinct()
                        Me.guardarEstadoEnviado(n)
                    Next
                End If
            End If
            ' Modifications and cancellations are sent even when the new-invoice batch got no
            ' reply. Each batch is judged on its own reply.
            If _dttModificarFacturas.Rows.Count > 0 Then
                EnviarModificacion(datosEmisor, modelo, esEmpresa)
            End If
            If _dttAnularFacturas.Rows.Count > 0 Then
                EnviarAnulaciones(datosEmisor, modelo, esEmpresa)
            End If
        Else
            MsgBox("No tiene conexión a Internet. Revise su conexión.", MsgBoxStyle.Information, Robotic.CalculaCadena(83009)) 'ERROR SIN INTERNET
        End If
    End Sub

    ''' <summary>
    ''' Builds one XML document for every row in _dtsEnviarFactura and keeps a copy on disk. It then
    ''' sends a trimmed copy of the XML text and saves any reply next to it. The returned flag is
    ''' True only when ComunicacionLROE exposed a reply document.
    ''' </summary>
    Public Function EnviarAlta(ByVal emisor As EmisorPV, ByVal modelo As String, ByVal esEmpresa As Boolean) As Boolean
        Dim existeError As Boolean = False
        Dim esquema As New EsquemaLROE(emisor, Me._dtsEnviarFactura, modelo, Robotic.CalculaCadena(2504), Robotic.CalculaCadena(79474), Robotic.CalculaCadena(83040), Robotic.CalculaCadena(5715), Date.Now.Year, esEmpresa)
        Dim xmlDoc As XmlDocument = esquema.CreaXMLFacturaElectronica
        ' Day and month are not zero-padded; 5 March 2024 gives the folder "5_3_2024".
        ' XmlDocument.Save does not create folders, so this dated folder must already exist.
        Dim ruta As String = Application.StartupPath & "\Pruebas\LROE\" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & "\Alta.xml"
        ' If the plain name is already taken, numbered names built from rutaSin are tried in turn,
        ' with "_1.xml" first, then "_2.xml", until a free one is found. Earlier files are never
        ' overwritten.
        If File.Exists(ruta) Then
            Dim rutaSin As String = Application.StartupPath & "\Pruebas\LROE\" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & Robotic.CalculaCadena(83113)
            Dim i As Integer = 1
            Do
                ruta = rutaSin & "_" & i & ".xml"
                i = i + 1
            Loop While File.Exists(ruta)
        End If
        xmlDoc.Save(ruta)
        Dim peticion As RecepcionPV = New RecepcionPV
        ' The request receives the serialized XML after Trim and after removing every occurrence
        ' of one fixed substring. The archived file on disk keeps the unmodified document.
        peticion.comprobanteXml = xmlDoc.OuterXml.Trim.Replace(Robotic.CalculaCadena(50067), "")
        xmlDoc = Nothing
        Dim respuesta As String = ""
        Dim comunicacion As New ComunicacionLROE
        Dim rutaPrivada As String = Application.StartupPath & Robotic.CalculaCadena(11819) + Me.nombreEmpresaAEnviar
        ' An empty name or NIF simply yields the bare prefix path or an empty value, because VB
        ' string concatenation treats Nothing as "".
        comunicacion.EnvioDatosWR(rutaPrivada, Me.nifEmpresaAEnviar, peticion, Me.esServidorPruebas, Me.contentId, emisor, esEmpresa)
        ' Success is judged only by whether xmlRespuesta was set. No reply means nothing is saved,
        ' and False is returned.
        If Not IsNothing(comunicacion.xmlRespuesta) Then
            ruta = Application.StartupPath & "\Pruebas\LROE\" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & "\AltaRespuesta.xml"
            If File.Exists(ruta) Then
                Dim rutaSin As String = Application.StartupPath & "\Pruebas\LROE\" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & Robotic.CalculaCadena(83168)
                Dim i As Integer = 1
                Do
                    ruta = rutaSin & "_" & i & ".xml"
                    i = i + 1
                Loop While File.Exists(ruta)
            End If
            comunicacion.xmlRespuesta.Save(ruta)
            existeError = True
        Else
            'ERROR NO ENVIADO
        End If
        Return existeError
    End Function

    ''' <summary>
    ''' Follows the same build, archive, send and save-reply sequence as EnviarAlta, using the
    ''' modification builder and its own file names. A reply here also triggers a database update
    ''' instead of returning a flag.
    ''' </summary>
    Public Sub EnviarModificacion(ByVal emisor As EmisorPV, ByVal modelo As String, ByVal esEmpresa As Boolean)
        Dim esquema As New EsquemaModificacionLROE(emisor, Me._dtsModificarFacturas, modelo, Robotic.CalculaCadena(2504), Robotic.CalculaCadena(79474), Robotic.CalculaCadena(83040), Robotic.CalculaCadena(5715), Date.Now.Year, esEmpresa)
        Dim xmlDoc As XmlDocument = esquema.CreaXMLFacturaElectronica
        Dim ruta As String = Application.StartupPath & "\Pruebas\LROE\" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & "\Modificacion.xml"
        If File.Exists(ruta) Then
            Dim rutaSin As String = Application.StartupPath & "\Pruebas\LROE\" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & Robotic.CalculaCadena(83222)
            Dim i As Integer = 1
            Do
                ruta = rutaSin & "_" & i & ".xml"
                i = i + 1
            Loop While File.Exists(ruta)
        End If
        xmlDoc.Save(ruta)
        Dim peticion As RecepcionPV = New RecepcionPV
        peticion.comprobanteXml = xmlDoc.OuterXml.Trim.Replace(Robotic.CalculaCadena(50067), "")
        xmlDoc = Nothing
        Dim respuesta As String = ""
        Dim comunicacion As New ComunicacionLROE
        Dim rutaPrivada As String = Application.StartupPath & Robotic.CalculaCadena(11819) + Me.nombreEmpresaAEnviar
        comunicacion.EnvioDatosWR(rutaPrivada, Me.nifEmpresaAEnviar, peticion, Me.esServidorPruebas, Me.contentId, emisor, esEmpresa)
        If Not IsNothing(comunicacion.xmlRespuesta) Then
            ruta = Application.StartupPath & "\Pruebas\LROE\" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & "\ModificacionRespuesta.xml"
            If File.Exists(ruta) Then
                Dim rutaSin As String = Application.StartupPath & "\Pruebas\LROE\" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & Robotic.CalculaCadena(83284)
                Dim i As Integer = 1
                Do
                    ruta = rutaSin & "_" & i & ".xml"
                    i = i + 1
                Loop While File.Exists(ruta)
            End If
            comunicacion.xmlRespuesta.Save(ruta)

            'ACTUALIZAMOS LA TABLA IT_EVENTOS CON EL ESTADO ENVIADO
            Dim condicionEnviado As String = Robotic.CalculaCadena(83319)
            Dim sql As String = ""
            sql = Robotic.CalculaCadena(12756)
            sql += Robotic.CalculaCadena(12775)
            sql += Robotic.CalculaCadena(12800) & condicionEnviado & Robotic.CalculaCadena(2307)
            Dim where As String = Robotic.CalculaCadena(83336)

            ' This runs only when a reply arrived. The update is written with Update_BD_Local and
            ' committed by the GrabacionBD call that follows, so both calls belong together.
            ' Without a reply the database is left untouched.
            Me._bd.Update_BD_Local(Robotic.CalculaCadena(12678), sql, "", False, where)
            Me._bd.GrabacionBD(Robotic.CalculaCadena(11822))
        Else
            'ERROR NO ENVIADO
        End If
    End Sub

    ''' <summary>
    ''' Mirrors EnviarModificacion for cancellations. It passes a different fourth string to the
    ''' builder, and its update omits the leading SQL fragment used there and uses its own WHERE
    ''' text.
    ''' </summary>
    Public Sub EnviarAnulaciones(ByVal emisor As EmisorPV, ByVal modelo As String, ByVal esEmpresa As Boolean)
        Dim esquema As New EsquemaAnulacionLROE(emisor, Me._dtsAnularFacturas, modelo, Robotic.CalculaCadena(2504), Robotic.CalculaCadena(79474), Robotic.CalculaCadena(83389), Robotic.CalculaCadena(5715), Date.Now.Year, esEmpresa)
        Dim xmlDoc As XmlDocument = esquema.CreaXMLFacturaElectronica
        Dim ruta As String = Application.StartupPath & "\Pruebas\LROE\" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & "\Anulacion.xml"
        If File.Exists(ruta) Then
            Dim rutaSin As String = Application.StartupPath & "\Pruebas\LROE\" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & Robotic.CalculaCadena(83425)
            Dim i As Integer = 1
            Do
                ruta = rutaSin & "_" & i & ".xml"
                i = i + 1
            Loop While File.Exists(ruta)
        End If
        xmlDoc.Save(ruta)
        Dim peticion As RecepcionPV = New RecepcionPV
        peticion.comprobanteXml = xmlDoc.OuterXml.Trim.Replace(Robotic.CalculaCadena(50067), "")
        xmlDoc = Nothing
        Dim respuesta As String = ""
        Dim comunicacion As New ComunicacionLROE
        Dim rutaPrivada As String = Application.StartupPath & Robotic.CalculaCadena(11819) + Me.nombreEmpresaAEnviar
        comunicacion.EnvioDatosWR(rutaPrivada, Me.nifEmpresaAEnviar, peticion, Me.esServidorPruebas, Me.contentId, emisor, esEmpresa)
        If Not IsNothing(comunicacion.xmlRespuesta) Then
            ruta = Application.StartupPath & "\Pruebas\LROE\" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & "\AnulacionRespuesta.xml"
            If File.Exists(ruta) Then
                Dim rutaSin As String = Application.StartupPath & "\Pruebas\LROE\" & Date.Now.Day & "_" & Date.Now.Month & "_" & Date.Now.Year & Robotic.CalculaCadena(83491)
                Dim i As Integer = 1
                Do
                    ruta = rutaSin & "_" & i & ".xml"
                    i = i + 1
                Loop While File.Exists(ruta)
            End If
            comunicacion.xmlRespuesta.Save(ruta)

            'ACTUALIZAMOS LA TABLA IT_EVENTOS CON EL ESTADO ENVIADO
            Dim condicionEnviado As String = Robotic.CalculaCadena(83319)
            Dim sql As String = ""
            sql += Robotic.CalculaCadena(12775)
            sql += Robotic.CalculaCadena(12800) & condicionEnviado & Robotic.CalculaCadena(2307)
            Dim where As String = Robotic.CalculaCadena(83528)

            Me._bd.Update_BD_Local(Robotic.CalculaCadena(12678), sql, "", False, where)
            Me._bd.GrabacionBD(Robotic.CalculaCadena(11822))
        Else
            'ERROR NO ENVIADO
        End If
    End Sub

    ''' <summary>
    ''' Reads only the first row of the emitter query. Every column that is DBNull becomes "". When
    ''' the query returns no rows, the result is Nothing and all the instance fields below keep
    ''' their previous values.
    ''' </summary>
    Private Function getDatosEmisor() As EmisorPV
        Dim res As EmisorPV = Nothing
        Dim sql As String = Robotic.CalculaCadena(12934)
        Dim dtr As DataTableReader = Me._bd.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            ' Two of the columns read here are read again below, the one that feeds claveEmisor
            ' and the one that feeds contentId. The instance fields therefore hold the same values
            ' that the EmisorPV was built with.
            res = New EmisorPV(IIf(IsDBNull(dtr(Robotic.CalculaCadena(12995))), "", dtr(Robotic.CalculaCadena(12995))), IIf(IsDBNull(dtr(Robotic.CalculaCadena(13008))), "", dtr(Robotic.CalculaCadena(13008))), IIf(IsDBNull(dtr(Robotic.CalculaCadena(13021))), "", dtr(Robotic.CalculaCadena(13021))), IIf(IsDBNull(dtr(Robotic.CalculaCadena(13038))), "", dtr(Robotic.CalculaCadena(13038))), IIf(IsDBNull(dtr(Robotic.CalculaCadena(13057))), "", dtr(Robotic.CalculaCadena(13057))), IIf(IsDBNull(dtr(Robotic.CalculaCadena(13082))), "", dtr(Robotic.CalculaCadena(13082))), IIf(IsDBNull(dtr(Robotic.CalculaCadena(13113))), "", dtr(Robotic.CalculaCadena(13113))), IIf(IsDBNull(dtr(Robotic.CalculaCadena(13124))), "", dtr(Robotic.CalculaCadena(13124))), IIf(IsDBNull(dtr(Robotic.CalculaCadena(13139))), "", dtr(Robotic.CalculaCadena(13139))), IIf(IsDBNull(dtr(Robotic.CalculaCadena(13156))), "", dtr(Robotic.CalculaCadena(13156))))
            Me.claveEmisor = IIf(IsDBNull(dtr(Robotic.CalculaCadena(13008))), "", dtr(Robotic.CalculaCadena(13008)))
            Me.claveFirmaApp = IIf(IsDBNull(dtr(Robotic.CalculaCadena(13198))), "", dtr(Robotic.CalculaCadena(13198)))
            Me.nombreEmpresaAEnviar = IIf(IsDBNull(dtr(Robotic.CalculaCadena(13221))), "", dtr(Robotic.CalculaCadena(13221)))
            Me.nifEmpresaAEnviar = IIf(IsDBNull(dtr(Robotic.CalculaCadena(13256))), "", dtr(Robotic.CalculaCadena(13256)))
            Me.contentId = IIf(IsDBNull(dtr(Robotic.CalculaCadena(13082))), "", dtr(Robotic.CalculaCadena(13082)))
            Me.textoValidacionXMLFianza = IIf(IsDBNull(dtr(Robotic.CalculaCadena(83545))), "", dtr(Robotic.CalculaCadena(83545)))
        End If
        ' The reader is closed before returning so the next query on _bd starts clean. An
        ' exception inside the block would skip this Close.
        dtr.Close()
        Return res
    End Function

    ''' <summary>
    ''' Returns "" unless both the base folder and the expected file exist. Otherwise it returns the
    ''' file's whole XML as Base64. Collectors use the empty/non-empty result to decide between
    ''' generating an invoice and queuing it.
    ''' </summary>
    Private Function validarXMLGestionFacturas(ByVal nombreFichero As String, ByVal tipoFichero As String, ByVal esBoleta As Boolean) As String
        Dim resValidacion As String = ""
        If Directory.Exists(Application.StartupPath & Robotic.CalculaCadena(83574)) Then
            Dim nombreFicheroAdaptado As String = nombreFichero
            Dim rutaXml As String
            ' The name gets one of two suffixes depending on tipoFichero, and any other type adds
            ' none. For boletas a further suffix is appended. Then the folder prefix and extension
            ' are added around it. Numeric callers rely on implicit conversion of the number to
            ' text.
            Select Case tipoFichero
                Case Robotic.CalculaCadena(83619)
                    nombreFicheroAdaptado += Robotic.CalculaCadena(12254)
                Case Robotic.CalculaCadena(83626)
                    nombreFicheroAdaptado += Robotic.CalculaCadena(16043)
            End Select
            If esBoleta Then
                nombreFicheroAdaptado += Robotic.CalculaCadena(12263)
            End If
            rutaXml = Application.StartupPath & Robotic.CalculaCadena(83047) & nombreFicheroAdaptado & Robotic.CalculaCadena(12289)
            If File.Exists(rutaXml) Then
                Dim xmlDoc As New XmlDocument
                ' A file that exists but is not well-formed XML makes Load throw. That exception
                ' propagates to the collector and to Enviar.
                xmlDoc.Load(rutaXml)
                resValidacion = FuncionesPV.EncodeStrToBase64(xmlDoc.OuterXml)
            End If
        End If
        Return resValidacion
    End Function

    ''' <summary>
    ''' Collector for the first program variant. New invoices without a stored XML are generated
    ''' through EnviarFacturaPV_R. Modifications and cancellations are only queued, never generated,
    ''' and only when their XML file already exists.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai()
        ' All three queues get the same three-column layout: Base64 XML, validation text and
        ' invoice number. The Esquema* builders receive these DataSets.
        _dttEnviarFactura = _dtsEnviarFactura.Tables.Add(Robotic.CalculaCadena(6861))
        _dttEnviarFactura.Columns.Add(Robotic.CalculaCadena(6932))
        _dttEnviarFactura.Columns.Add(Robotic.CalculaCadena(7799))
        _dttEnviarFactura.Columns.Add(Robotic.CalculaCadena(82606))

        _dttAnularFacturas = _dtsAnularFacturas.Tables.Add(Robotic.CalculaCadena(6861))
        _dttAnularFacturas.Columns.Add(Robotic.CalculaCadena(6932))
        _dttAnularFacturas.Columns.Add(Robotic.CalculaCadena(7799))
        _dttAnularFacturas.Columns.Add(Robotic.CalculaCadena(82606))

        _dttModificarFacturas = _dtsModificarFacturas.Tables.Add(Robotic.CalculaCadena(6861))
        _dttModificarFacturas.Columns.Add(Robotic.CalculaCadena(6932))
        _dttModificarFacturas.Columns.Add(Robotic.CalculaCadena(7799))
        _dttModificarFacturas.Columns.Add(Robotic.CalculaCadena(82606))

        Dim sql As String = Robotic.CalculaCadena(83635)

        Dim dtr As DataTableReader = Me._bd.ConsultaBD_DataTableReader(sql)
        Dim sqlDel, sqlAdd As String
        While dtr.Read
            ' Rows with a DBNull invoice number are skipped entirely.
            If Not IsDBNull(dtr(Robotic.CalculaCadena(82606))) Then
                Dim datosXml As String = Me.validarXMLGestionFacturas(dtr(Robotic.CalculaCadena(82606)), Robotic.CalculaCadena(84839), False)
                ' datosXml is not re-read after Enviar generates the invoice, so a freshly
                ' generated invoice is not queued in this pass. The two If blocks are mutually
                ' exclusive for each row.
                If datosXml.Length = 0 Then
                    'creo la factura en texto
                    Dim _facturar As New EnviarFacturaPV_R(Me._bd, dtr(Robotic.CalculaCadena(82606)), False)
                    _facturar.Enviar()
                End If
                If datosXml.Length > 0 Then
                    'PARA ALVATEC METER EN TABLA PARA VALIDAR EN FIANZA
                    Dim drFactura As DataRow = _dttEnviarFactura.NewRow
                    drFactura(Robotic.CalculaCadena(6932)) = datosXml
                    drFactura(Robotic.CalculaCadena(7799)) = Me.textoValidacionXMLFianza
                    drFactura(Robotic.CalculaCadena(82606)) = dtr(Robotic.CalculaCadena(82606))
                    _dttEnviarFactura.Rows.Add(drFactura)
                End If
            End If
        End While
        dtr.Close()

        sqlDel = Robotic.CalculaCadena(84846)

        dtr = Me._bd.ConsultaBD_DataTableReader(sqlDel)
        While dtr.Read
            ' Both columns must be non-null. The XML file is looked up by one column, while the
            ' queued row stores the other column as its invoice number.
            If Not IsDBNull(dtr(Robotic.CalculaCadena(85176))) And Not IsDBNull(dtr(Robotic.CalculaCadena(73573))) Then
                Dim datosXml As String = Me.validarXMLGestionFacturas(dtr(Robotic.CalculaCadena(73573)), Robotic.CalculaCadena(83619), False)
                If datosXml.Length > 0 Then
                    'meter en tabla para validar en fianza
                    Dim drFactura As DataRow = _dttModificarFacturas.NewRow
                    drFactura(Robotic.CalculaCadena(6932)) = datosXml
                    drFactura(Robotic.CalculaCadena(7799)) = Me.textoValidacionXMLFianza
                    drFactura(Robotic.CalculaCadena(82606)) = dtr(Robotic.CalculaCadena(85176))
                    _dttModificarFacturas.Rows.Add(drFactura)
                End If
            End If
        End While
        dtr.Close()

        ' In the cancellation pass the same column supplies both the file lookup and the stored
        ' invoice number.
        sqlAdd = Robotic.CalculaCadena(85203)

        dtr = Me._bd.ConsultaBD_DataTableReader(sqlAdd)
        While dtr.Read
            If Not IsDBNull(dtr(Robotic.CalculaCadena(85176))) Then
                Dim datosXml As String = Me.validarXMLGestionFacturas(dtr(Robotic.CalculaCadena(85176)), Robotic.CalculaCadena(83626), False)
                If datosXml.Length > 0 Then
                    'meter en tabla para validar en fianza
                    Dim drFactura As DataRow = _dttAnularFacturas.NewRow
                    drFactura(Robotic.CalculaCadena(6932)) = datosXml
                    drFactura(Robotic.CalculaCadena(7799)) = Me.textoValidacionXMLFianza
                    drFactura(Robotic.CalculaCadena(82606)) = dtr(Robotic.CalculaCadena(85176))
                    _dttAnularFacturas.Rows.Add(drFactura)
                End If
            End If
        End While
        dtr.Close()

    End Sub

    ''' <summary>
    ''' Collector for the invoicing variant. It adds second passes with esBoleta True for new
    ''' invoices, modifications and cancellations. For modifications it looks up the XML by the
    ''' number from ObtenerNumAbonoRectificativo, and it generates missing modification or credit
    ''' documents instead of skipping them.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai_Facturacion()
        _dttEnviarFactura = _dtsEnviarFactura.Tables.Add(Robotic.CalculaCadena(6861))
        _dttEnviarFactura.Columns.Add(Robotic.CalculaCadena(6932))
        _dttEnviarFactura.Columns.Add(Robotic.CalculaCadena(7799))
        _dttEnviarFactura.Columns.Add(Robotic.CalculaCadena(82606))

        _dttAnularFacturas = _dtsAnularFacturas.Tables.Add(Robotic.CalculaCadena(6861))
        _dttAnularFacturas.Columns.Add(Robotic.CalculaCadena(6932))
        _dttAnularFacturas.Columns.Add(Robotic.CalculaCadena(7799))
        _dttAnularFacturas.Columns.Add(Robotic.CalculaCadena(82606))


        _dttModificarFacturas = _dtsModificarFacturas.Tables.Add(Robotic.CalculaCadena(6861))
        _dttModificarFacturas.Columns.Add(Robotic.CalculaCadena(6932))
        _dttModificarFacturas.Columns.Add(Robotic.CalculaCadena(7799))
        _dttModificarFacturas.Columns.Add(Robotic.CalculaCadena(82606))

        Dim sql As String = Robotic.CalculaCadena(83635)

        Dim dtr As DataTableReader = Me._bd.ConsultaBD_DataTableReader(sql)
        Dim sqlDel, sqlAdd As String
        While dtr.Read
            If Not IsDBNull(dtr(Robotic.CalculaCadena(82606))) Then
                Dim datosXml As String = Me.validarXMLGestionFacturas(dtr(Robotic.CalculaCadena(82606)), Robotic.CalculaCadena(84839), False)
                If datosXml.Length = 0 Then
                    'creo la factura en texto
                    Dim _facturar As New EnviarFacturaPV_F(Me._bd, dtr(Robotic.CalculaCadena(82606)), False)
                    _facturar.Enviar()
                End If
                If datosXml.Length > 0 Then
                    'PARA ALVATEC METER EN TABLA PARA VALIDAR EN FIANZA
                    Dim drFactura As DataRow = _dttEnviarFactura.NewRow
                    drFactura(Robotic.CalculaCadena(6932)) = datosXml
                    drFactura(Robotic.CalculaCadena(7799)) = Me.textoValidacionXMLFianza
                    drFactura(Robotic.CalculaCadena(82606)) = dtr(Robotic.CalculaCadena(82606))
                    _dttEnviarFactura.Rows.Add(drFactura)
                End If
            End If
        End While
        dtr.Close()

        sql = Robotic.CalculaCadena(85501)


        dtr = Me._bd.ConsultaBD_DataTableReader(sql)
        While dtr.Read
            If Not IsDBNull(dtr(Robotic.CalculaCadena(82606))) Then
                ' Same as the first pass, but the boleta suffix is added to the file name and the
                ' generator receives True.
                Dim datosXml As String = Me.validarXMLGestionFacturas(dtr(Robotic.CalculaCadena(82606)), Robotic.CalculaCadena(84839), True)
                If datosXml.Length = 0 Then
                    'creo la factura en texto
                    Dim _facturar As New EnviarFacturaPV_F(Me._bd, dtr(Robotic.CalculaCadena(82606)), True)
                    _facturar.Enviar()
                End If
                If datosXml.Length > 0 Then
                    'PARA ALVATEC METER EN TABLA PARA VALIDAR EN FIANZA
                    Dim drFactura As DataRow = _dttEnviarFactura.NewRow
                    drFactura(Robotic.CalculaCadena(6932)) = datosXml
                    drFactura(Robotic.CalculaCadena(7799)) = Me.textoValidacionXMLFianza
                    drFactura(Robotic.CalculaCadena(82606)) = dtr(Robotic.CalculaCadena(82606))
                    _dttEnviarFactura.Rows.Add(drFactura)
                End If
            End If
        End While
        dtr.Close()

        sqlDel = Robotic.CalculaCadena(84846)

        dtr = Me._bd.ConsultaBD_DataTableReader(sqlDel)
        While dtr.Read
            If Not IsDBNull(dtr(Robotic.CalculaCadena(85176))) And Not IsDBNull(dtr(Robotic.CalculaCadena(73573))) Then

                ' The file is looked up by this derived number rather than by either column of the
                ' row. The queued row still stores the first column's value.
                Dim numAbonoRectificativo As Long = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Me._bd, dtr(Robotic.CalculaCadena(85176)), False)
                Dim datosXml As String = Me.validarXMLGestionFacturas(numAbonoRectificativo, Robotic.CalculaCadena(83619), False)
                If datosXml.Length = 0 Then
                    ' When no XML exists, esAbono decides the generator. Note the argument order:
                    ' AbonoFacturaPV_F receives the two columns in the opposite order from
                    ' ModificacionFacturaPV_F.
                    If esAbono(dtr(Robotic.CalculaCadena(73573)), False) Then
                        Dim abonar As New AbonoFacturaPV_F(Me._bd, dtr(Robotic.CalculaCadena(73573)), dtr(Robotic.CalculaCadena(85176)), False)
                        abonar.Enviar()
                    Else
                        Dim _facturar As New ModificacionFacturaPV_F(Me._bd, dtr(Robotic.CalculaCadena(85176)), dtr(Robotic.CalculaCadena(73573)), False)
                        _facturar.Enviar()
                    End If
                End If
                If datosXml.Length > 0 Then
                    'meter en tabla para validar en fianza
                    Dim drFactura As DataRow = _dttModificarFacturas.NewRow
                    drFactura(Robotic.CalculaCadena(6932)) = datosXml
                    drFactura(Robotic.CalculaCadena(7799)) = Me.textoValidacionXMLFianza
                    drFactura(Robotic.CalculaCadena(82606)) = dtr(Robotic.CalculaCadena(85176))
                    _dttModificarFacturas.Rows.Add(drFactura)
                End If
            End If
        End While
        dtr.Close()

        ' Repeats the modification pass for boletas, with True passed to every helper and
        ' generator.
        sqlDel = Robotic.CalculaCadena(86683)


        dtr = Me._bd.ConsultaBD_DataTableReader(sqlDel)
        While dtr.Read
            If Not IsDBNull(dtr(Robotic.CalculaCadena(85176))) And Not IsDBNull(dtr(Robotic.CalculaCadena(73573))) Then

                Dim numAbonoRectificativo As Long = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Me._bd, dtr(Robotic.CalculaCadena(85176)), True)
                Dim datosXml As String = Me.validarXMLGestionFacturas(numAbonoRectificativo, Robotic.CalculaCadena(83619), True)
                If datosXml.Length = 0 Then
                    If esAbono(dtr(Robotic.CalculaCadena(73573)), True) Then
                        Dim abonar As New AbonoFacturaPV_F(Me._bd, dtr(Robotic.CalculaCadena(73573)), dtr(Robotic.CalculaCadena(85176)), True)
                        abonar.Enviar()
                    Else
                        Dim _facturar As New ModificacionFacturaPV_F(Me._bd, dtr(Robotic.CalculaCadena(85176)), dtr(Robotic.CalculaCadena(73573)), True)
                        _facturar.Enviar()
                    End If
                End If
                If datosXml.Length > 0 Then
                    'meter en tabla para validar en fianza
                    Dim drFactura As DataRow = _dttModificarFacturas.NewRow
                    drFactura(Robotic.CalculaCadena(6932)) = datosXml
                    drFactura(Robotic.CalculaCadena(7799)) = Me.textoValidacionXMLFianza
                    drFactura(Robotic.CalculaCadena(82606)) = dtr(Robotic.CalculaCadena(85176))
                    _dttModificarFacturas.Rows.Add(drFactura)
                End If
            End If
        End While
        dtr.Close()

        sqlAdd = Robotic.CalculaCadena(85203)


        dtr = Me._bd.ConsultaBD_DataTableReader(sqlAdd)
        While dtr.Read
            If Not IsDBNull(dtr(Robotic.CalculaCadena(85176))) Then
                Dim datosXml As String = Me.validarXMLGestionFacturas(dtr(Robotic.CalculaCadena(85176)), Robotic.CalculaCadena(83626), False)
                If datosXml.Length > 0 Then
                    'meter en tabla para validar en fianza
                    Dim drFactura As DataRow = _dttAnularFacturas.NewRow
                    drFactura(Robotic.CalculaCadena(6932)) = datosXml
                    drFactura(Robotic.CalculaCadena(7799)) = Me.textoValidacionXMLFianza
                    drFactura(Robotic.CalculaCadena(82606)) = dtr(Robotic.CalculaCadena(85176))
                    _dttAnularFacturas.Rows.Add(drFactura)
                End If
            End If
        End While
        dtr.Close()

        ' Repeats the cancellation pass for boletas. As in the non-boleta pass, records without an
        ' XML file are skipped, not generated.
        sqlAdd = Robotic.CalculaCadena(87013)


        dtr = Me._bd.ConsultaBD_DataTableReader(sqlAdd)
        While dtr.Read
            If Not IsDBNull(dtr(Robotic.CalculaCadena(85176))) Then
                Dim datosXml As String = Me.validarXMLGestionFacturas(dtr(Robotic.CalculaCadena(85176)), Robotic.CalculaCadena(83626), True)
                If datosXml.Length > 0 Then
                    'meter en tabla para validar en fianza
                    Dim drFactura As DataRow = _dttAnularFacturas.NewRow
                    drFactura(Robotic.CalculaCadena(6932)) = datosXml
                    drFactura(Robotic.CalculaCadena(7799)) = Me.textoValidacionXMLFianza
                    drFactura(Robotic.CalculaCadena(82606)) = dtr(Robotic.CalculaCadena(85176))
                    _dttAnularFacturas.Rows.Add(drFactura)
                End If
            End If
        End While
        dtr.Close()

    End Sub

    ''' <summary>
    ''' Marks one invoice by appending its number directly to a fixed WHERE text, then commits with
    ''' GrabacionBD. Enviar calls it once per distinct queued number.
    ''' </summary>
    Public Sub guardarEstadoEnviado(ByVal numeroFactura As Long)
        Dim condicionEnviado As String = Robotic.CalculaCadena(83319)

        Dim sql As String = ""
        sql = Robotic.CalculaCadena(16752)
        sql += Robotic.CalculaCadena(12800) & condicionEnviado & Robotic.CalculaCadena(2307)
        Dim where As String = Robotic.CalculaCadena(87311) & numeroFactura

        Me._bd.Update_BD_Local(Robotic.CalculaCadena(12678), sql, "", False, where)
        Me._bd.GrabacionBD(Robotic.CalculaCadena(11822))
    End Sub

    ''' <summary>
    ''' Collector for every other variant. It matches the invoicing collector but uses the _T
    ''' generator classes and has no boleta passes. Its cancellation pass, like the first
    ''' collector's, only queues existing XML.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai_tpv()
        _dttEnviarFactura = _dtsEnviarFactura.Tables.Add(Robotic.CalculaCadena(6861))
        _dttEnviarFactura.Columns.Add(Robotic.CalculaCadena(6932))
        _dttEnviarFactura.Columns.Add(Robotic.CalculaCadena(7799))
        _dttEnviarFactura.Columns.Add(Robotic.CalculaCadena(82606))

        _dttAnularFacturas = _dtsAnularFacturas.Tables.Add(Robotic.CalculaCadena(6861))
        _dttAnularFacturas.Columns.Add(Robotic.CalculaCadena(6932))
        _dttAnularFacturas.Columns.Add(Robotic.CalculaCadena(7799))
        _dttAnularFacturas.Columns.Add(Robotic.CalculaCadena(82606))

        _dttModificarFacturas = _dtsModificarFacturas.Tables.Add(Robotic.CalculaCadena(6861))
        _dttModificarFacturas.Columns.Add(Robotic.CalculaCadena(6932))
        _dttModificarFacturas.Columns.Add(Robotic.CalculaCadena(7799))
        _dttModificarFacturas.Columns.Add(Robotic.CalculaCadena(82606))

        Dim sql As String = Robotic.CalculaCadena(83635)

        Dim dtr As DataTableReader = Me._bd.ConsultaBD_DataTableReader(sql)
        Dim sqlDel, sqlAdd As String
        While dtr.Read
            If Not IsDBNull(dtr(Robotic.CalculaCadena(82606))) Then
                Dim datosXml As String = Me.validarXMLGestionFacturas(dtr(Robotic.CalculaCadena(82606)), Robotic.CalculaCadena(84839), False)
                If datosXml.Length = 0 Then
                    'creo la factura en texto
                    Dim _facturar As New EnviarFacturaPV_T(Me._bd, dtr(Robotic.CalculaCadena(82606)), False)
                    _facturar.Enviar()
                End If
                If datosXml.Length > 0 Then
                    'PARA ALVATEC METER EN TABLA PARA VALIDAR EN FIANZA
                    Dim drFactura As DataRow = _dttEnviarFactura.NewRow
                    drFactura(Robotic.CalculaCadena(6932)) = datosXml
                    drFactura(Robotic.CalculaCadena(7799)) = Me.textoValidacionXMLFianza
                    drFactura(Robotic.CalculaCadena(82606)) = dtr(Robotic.CalculaCadena(82606))
                    _dttEnviarFactura.Rows.Add(drFactura)
                End If
            End If
        End While
        dtr.Close()

        sqlDel = Robotic.CalculaCadena(84846)

        dtr = Me._bd.ConsultaBD_DataTableReader(sqlDel)
        While dtr.Read
            If Not IsDBNull(dtr(Robotic.CalculaCadena(85176))) And Not IsDBNull(dtr(Robotic.CalculaCadena(73573))) Then
                ' As in the invoicing collector, the XML is looked up by the derived credit number
                ' and generation is chosen by esAbono. The generator argument orders differ in the
                ' same way.
                Dim numAbonoRectificativo As Long = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Me._bd, dtr(Robotic.CalculaCadena(85176)), False)
                Dim datosXml As String = Me.validarXMLGestionFacturas(numAbonoRectificativo, Robotic.CalculaCadena(83619), False)
                If datosXml.Length = 0 Then
                    If esAbono(dtr(Robotic.CalculaCadena(73573)), False) Then
                        Dim abonar As New AbonoFacturaPV_T(Me._bd, dtr(Robotic.CalculaCadena(73573)), dtr(Robotic.CalculaCadena(85176)), False)
                        abonar.Enviar()
                    Else
                        Dim _facturar As New ModificacionFacturaPV_T(Me._bd, dtr(Robotic.CalculaCadena(85176)), dtr(Robotic.CalculaCadena(73573)), False)
                        _facturar.Enviar()
                    End If
                End If
                If datosXml.Length > 0 Then
                    'meter en tabla para validar en fianza
                    Dim drFactura As DataRow = _dttModificarFacturas.NewRow
                    drFactura(Robotic.CalculaCadena(6932)) = datosXml
                    drFactura(Robotic.CalculaCadena(7799)) = Me.textoValidacionXMLFianza
                    drFactura(Robotic.CalculaCadena(82606)) = dtr(Robotic.CalculaCadena(85176))
                    _dttModificarFacturas.Rows.Add(drFactura)
                End If
            End If
        End While
        dtr.Close()

        sqlAdd = Robotic.CalculaCadena(85203)


        dtr = Me._bd.ConsultaBD_DataTableReader(sqlAdd)
        While dtr.Read
            If Not IsDBNull(dtr(Robotic.CalculaCadena(85176))) Then
                Dim datosXml As String = Me.validarXMLGestionFacturas(dtr(Robotic.CalculaCadena(85176)), Robotic.CalculaCadena(83626), False)
                If datosXml.Length > 0 Then
                    'meter en tabla para validar en fianza
                    Dim drFactura As DataRow = _dttAnularFacturas.NewRow
                    drFactura(Robotic.CalculaCadena(6932)) = datosXml
                    drFactura(Robotic.CalculaCadena(7799)) = Me.textoValidacionXMLFianza
                    drFactura(Robotic.CalculaCadena(82606)) = dtr(Robotic.CalculaCadena(85176))
                    _dttAnularFacturas.Rows.Add(drFactura)
                End If
            End If
        End While
        dtr.Close()

    End Sub


    ''' <summary>
    ''' Runs one of two queries, chosen by esBoleta, with numRet appended. It returns True only when
    ''' the first row has the checked column both non-null and non-empty. No row, DBNull and "" all
    ''' give False.
    ''' </summary>
    Public Function esAbono(ByVal numRet As Long, ByVal esBoleta As Boolean) As Boolean
        Dim res As Boolean = False
        Dim sql As String = Robotic.CalculaCadena(87410) & numRet
        If esBoleta Then
            sql = Robotic.CalculaCadena(87550) & numRet
        End If
        Dim dtr As DataTableReader = Me._bd.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            If Not IsDBNull(dtr(Robotic.CalculaCadena(87688))) Then
                If dtr(Robotic.CalculaCadena(87688)).ToString.Length > 0 Then
                    res = True
                End If
            End If
        End If
        dtr.Close()
        Return res
    End Function

End Class
