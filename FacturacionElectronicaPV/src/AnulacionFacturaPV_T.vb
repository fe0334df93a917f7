''' <summary>
''' Builds, signs and submits an annulment document for one point-of-sale sale, which is either an
''' invoice or a ticket (esBoleta), and records the outcome in venta_punto_meta. Both constructors
''' set the shared Principal.bd and Principal.con, then call DatosFactura to load the sale header
''' and promotion fields. Enviar sends invoices to CrearFactura and tickets to CrearTicket. Each of
''' these reads the issuer from empresa through ObtenerDatosEmisor, resolves licence values, builds
''' the XML with FacturaAnulacionPV and hands it to Procesa. Procesa depends on the certificate
''' path, certificate password and notas that ObtenerDatosEmisor stores in fields, so the emisor
''' data must be loaded before it runs.
''' </summary>
Public Class AnulacionFacturaPV_T
    Dim num_factura As String
    ''' <summary>
    ''' Stays "0" until CrearFactura sets it to the sale number or CrearTicket sets it to
    ''' ObtenerNumFacConsecutivo. Procesa uses it as the name of the output subfolder.
    ''' </summary>
    Dim numDocumento As String = "0"
    Dim claveAcceso As String
    Dim tipoAnulacion As String = "1"
    ''' <summary>
    ''' Overwritten by ObtenerDatosEmisor from usuario_mh and password_mh, becoming "" for a null
    ''' column. getToken sends whatever these hold at call time.
    ''' </summary>
    Dim usuarioMH As String = "USUARIO_MH"
    Dim passwordMH As String = "PASSWORD_MH"
    Dim rutaCertificado As String
    Dim passCertificado As String
    ''' <summary>
    ''' The totals from here down to MontoTotalOperacion are accumulated only by
    ''' ObtenerDetalleDocumento. They are never reset, so a second call adds the same lines again.
    ''' </summary>
    Dim TotalGravadoBienes As Decimal
    Dim TotalExentoBienes As Decimal
    Dim TotalGravadoServicios As Decimal
    Dim TotalExentoServicios As Decimal
    Dim TotalGravado As Decimal
    Dim TotalExento As Decimal
    Dim SumaTotalOperaciones As Decimal
    Dim TotalDescuento As Decimal
    Dim SubTotal As Decimal
    Dim TotalIva As Decimal
    Dim MontoTotalOperacion As Decimal
    ''' <summary>
    ''' Set by DatosFactura: a stored 0 gives False and any other value gives True.
    ''' ObtenerDetalleDocumento uses it to choose whether valor_impuesto is added to NUMERO_IMP2.
    ''' </summary>
    Public ImpuestoIncluido As Boolean
    Dim FechaVenta As Date
    ''' <summary>
    ''' Only CrearFactura builds this value. CrearTicket passes whatever it holds, which is ""
    ''' unless CrearFactura ran earlier on the same instance.
    ''' </summary>
    Dim nrControl As String = ""
    ''' <summary>
    ''' DatosFactura sets this to "2" only when grado_documento is 2, and to "1" otherwise.
    ''' </summary>
    Dim tipoGeneracion As String = "1"
    Dim tipoModelo As String = "1"
    Dim selloRecepcion As String = ""
    Dim codigoDepartamento As String = ""
    Dim departamento As String = ""
    Dim municipio As String = ""
    Dim direccionEmisor As String
    Dim Folio As Integer
    Dim tipoDocumentoReceptor As String = "01"
    Dim tipoReceptor As String
    ''' <summary>
    ''' Procesa adds a numDocumento subfolder below this path for each run, under
    ''' StartupPath\salidas\anulaciones.
    ''' </summary>
    Dim rutaSalida As String = Application.StartupPath & "\salidas\anulaciones"
    ''' <summary>
    ''' Selects the boleta_punto_venta and detalle_boleta_pv tables instead of venta_punto_venta and
    ''' detventa_pv. It also makes Enviar take the ticket path.
    ''' </summary>
    Dim esBoleta As Boolean = False
    Dim Impresora As String
    Dim numCaracteres As Integer
    Dim rutaTicket As String
    Dim entrega As String
    Dim cambio As String
    Dim puerto As String
    Dim secuenciaCorte As String
    Dim NumDecimales As Integer = 2
    Dim idTerminal As String
    ''' <summary>
    ''' Set to True only by the printing constructor, which is also the only constructor that fills
    ''' the printer, port and copy fields used by ImprimirTBai.
    ''' </summary>
    Dim imprime_TBAI As Boolean = False
    Dim nroCopias As Integer = 1
    ''' <summary>
    ''' Becomes True only inside ObtenerDatosReceptor. Until that runs, False is what
    ''' FacturaAnulacionPV receives.
    ''' </summary>
    Dim hayReceptor As Boolean = False
    Dim idPromocion As Long = -1
    Dim codigoPromocion As String = ""
    Dim nombrePromocion As String = ""
    Dim codigoReferencia As String = ""
    Dim codigoPuntoVenta As String
    Dim val_identificacion As String = ""
    Dim version As String = ""
    ''' <summary>
    ''' Filled once per instance by FuncionesComunes.ServidorPruebas. Together with notas it decides
    ''' the test credential substitution and is passed to ComunicacionPV.
    ''' </summary>
    Dim servidor_pruebas As Boolean = False
    ''' <summary>
    ''' Copied from empresa.notas by ObtenerDatosEmisor. The value "SVR100" swaps in fixed test
    ''' licence values (on the test server) and makes Procesa skip sending.
    ''' </summary>
    Dim notas As String = ""

    ''' <summary>
    ''' numero must be convertible by CLng, because DatosFactura puts CLng(num_factura) into its SQL
    ''' and a non-numeric value throws there. Principal.bd is assigned first because obtenerNombreBD
    ''' reads Principal.con.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, numero As String, _esboleta As Boolean)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        Me.num_factura = numero
        esBoleta = _esboleta
        Principal.tipo_programa = obtenerNombreBD()
        servidor_pruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        ' File.Exists returns False for a directory path, so CreateDirectory runs on every
        ' construction. It leaves an existing directory and its contents in place.
        If Not System.IO.File.Exists(Application.StartupPath & "\salidas") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\salidas")
        If Not System.IO.File.Exists(rutaSalida) Then My.Computer.FileSystem.CreateDirectory(rutaSalida)
        Me.DatosFactura()
    End Sub

    ''' <summary>
    ''' numVenta is a Long that is converted to text when stored in num_factura. The receipt
    ''' settings kept here are read only by ImprimirTBai, and each copy is printed with them.
    ''' </summary>
    Public Sub New(_bd As ConexionNet, _impresora As String, _numCaracteres As Integer, numVenta As Long, _entrega As String, _cambio As String, _secuenciaCorte As String, _puerto As String, _numDecimales As Integer, _iderminal As String, Optional boleta As Boolean = False, Optional _nroCopias As Integer = 1)
        Principal.bd = _bd
        Principal.con = Principal.bd._conexion
        num_factura = numVenta
        esBoleta = boleta
        Impresora = _impresora
        numCaracteres = _numCaracteres
        entrega = _entrega
        cambio = _cambio
        secuenciaCorte = _secuenciaCorte
        puerto = _puerto
        NumDecimales = _numDecimales
        idTerminal = _iderminal
        nroCopias = _nroCopias
        imprime_TBAI = True
        Principal.tipo_programa = obtenerNombreBD()
        servidor_pruebas = FuncionesComunes.ServidorPruebas(Principal.bd)
        If Not System.IO.File.Exists(Application.StartupPath & "\salidas") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\salidas")
        If Not System.IO.File.Exists(rutaSalida) Then My.Computer.FileSystem.CreateDirectory(rutaSalida)
        Me.DatosFactura()
    End Sub

    ''' <summary>
    ''' Takes the file name of the connection's DataSource and keeps the part before the first "_",
    ''' so a source ending in "abc_main" gives "ABC". The result is upper-cased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim resultado As String = ""
        'obtenemos el nombre del directorio actual
        resultado = Split(System.IO.Path.GetFileName(Principal.con.DataSource), "_")(0)
        ' If the connection string contains "test" or "pruebas" in any case, the database name is
        ' used instead of the DataSource prefix.
        If LCase(Principal.con.ConnectionString).Contains("test") Or LCase(Principal.con.ConnectionString).Contains("pruebas") Then resultado = Principal.con.Database
        Return UCase(resultado)
    End Function

    ''' <summary>
    ''' Reads at most one header row. If no row matches, FechaVenta, Folio, val_identificacion and
    ''' tipoGeneracion keep their earlier values.
    ''' </summary>
    Public Sub DatosFactura()
        Dim variableTabla As String = "venta_punto_venta"
        If esBoleta Then variableTabla = "boleta_punto_venta"
        Dim retencion As Double = 0
        Dim consulta As String = "select cuando, consecutivo, impuesto_incluido, total, estado, " & _
        " vpm.grado_documento from " & variableTabla & " vpp " & _
        " inner join venta_punto_meta vpm on vpp.numero=vpm.num_factura " & _
        " where vpp.numero=" & CLng(num_factura)
        Dim registro As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If registro.Read Then
            ' IIf evaluates both branches before choosing, so each column is read even when it is
            ' null. Only the choice of value depends on IsDBNull.
            FechaVenta = IIf(IsDBNull(registro.Item("cuando")), Date.Now, registro.Item("cuando"))
            Folio = IIf(IsDBNull(registro.Item("consecutivo")), 0, registro.Item("consecutivo"))
            ImpuestoIncluido = IIf(registro.Item("impuesto_incluido") = 0, False, True)
            retencion = IIf(IsDBNull(registro.Item("total")), 0, registro.Item("total"))
            ' The estado column goes into val_identificacion, which CrearFactura and CrearTicket
            ' later pass to FuncionesComunes.ObtenerVersion.
            val_identificacion = IIf(IsDBNull(registro.Item("estado")), "", registro.Item("estado"))
            If Not IsDBNull(registro.Item("grado_documento")) Then
                Select Case registro.Item("grado_documento")
                    Case 1
                        tipoGeneracion = "1"
                    Case 2
                        tipoGeneracion = "2"
                    Case Else
                        tipoGeneracion = "1"
                End Select
            End If
        End If
        registro.Close()

        'verificamos si hay promoción
        idPromocion = num_factura
        If idPromocion > 0 Then
            consulta = "select * From promo_mixta where id=" & idPromocion
            registro = Principal.bd.ConsultaBD_DataTableReader(consulta)
            If registro.Read Then
                codigoReferencia = IIf(IsDBNull(registro.Item("codigo_ref")), "", registro.Item("codigo_ref"))
                codigoPromocion = IIf(IsDBNull(registro.Item("codigo")), "", registro.Item("codigo"))
                nombrePromocion = IIf(IsDBNull(registro.Item("nombre")), "", registro.Item("nombre"))
            End If
            registro.Close()
        End If

    End Sub

    ''' <summary>
    ''' Returns the lowest id_venta among rows with PV_actual=0 and repuesta=0, minus one. For
    ''' example, a minimum of 57 gives 56. With no row or a null minimum, the result is 1 - 1 = 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim resultado As Long = 1
        'obtenemos la serie
        Dim obtenerSerie As String = "MIN"
        Dim datoSerie As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("select " & obtenerSerie & "(id_venta) as serie from secuencia_ventas_pv where PV_actual=0 and repuesta=0")
        If datoSerie.Read Then
            If Not IsDBNull(datoSerie("serie")) Then resultado = datoSerie("serie")
        Else
        End If
        datoSerie.Close()
        resultado = resultado - 1
        Return resultado
    End Function

    ''' <summary>
    ''' Same filter as ObtenerNumFacConsecutivo, but returns the highest id_venta with no
    ''' adjustment, or -1 when the table yields null.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim resultado As Long = -1
        Dim registro As DataTableReader = Principal.bd.ConsultaBD_DataTableReader("select max(id_venta) as serie from secuencia_ventas_pv where PV_actual=0 and repuesta=0")
        If registro.Read Then resultado = IIf(IsDBNull(registro.Item("serie")), -1, registro.Item("serie"))
        registro.Close()
        Return resultado
    End Function

    Public Sub Enviar()
        If Not esBoleta Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' Has no Try block, so any failure here, in the XML build or in Procesa reaches the caller.
    ''' CrearTicket shows its errors in a message box instead.
    ''' </summary>
    Public Sub CrearFactura()

        ' Must run before the codigoPuntoVenta check. If empresa has no row, codigoPuntoVenta
        ' stays Nothing and .Length throws a NullReferenceException.
        Dim Emisor As EmisorPV = ObtenerDatosEmisor()
        'Datos donde se emite
        Me.nrControl = "DTE-01-" & DateTime.Now.ToString("yssMM") & ""

        If codigoPuntoVenta.Length > 0 Then nrControl = nrControl & "-" & codigoPuntoVenta

        Me.numDocumento = num_factura
        Dim usuario_certificado As String = ""
        Dim serie_sucursal As String = ""
        Dim token As String = ""
        ' The three empty locals are passed in, and whatever they hold afterwards goes to
        ' FacturaAnulacionPV.
        FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, serie_sucursal, usuario_certificado, token, servidor_pruebas, notas)

        version = FuncionesComunes.ObtenerVersion(Principal.bd, val_identificacion)
        ' Fixed test credentials, series and version replace the licence values only when notas is
        ' exactly "SVR100" and the instance was built against the test server.
        If notas.Length > 0 Then
            If notas = "SVR100" Then
                If servidor_pruebas Then
                    usuario_certificado = "12345678"
                    token = "TOKEN_PRUEBAS"
                    serie_sucursal = "SVR100"
                    version = "FE FC v.1.4.4"
                End If

            End If
        End If
        Dim factura As New FacturaAnulacionPV(Me.numDocumento, Me.tipoAnulacion, Emisor, Me.nrControl, usuario_certificado, serie_sucursal, hayReceptor, version, token)
        Dim xml As Xml.XmlDocument = factura.CreaXMLFacturaElectronica()
        Me.Procesa(xml)
    End Sub

    ''' <summary>
    ''' Follows the same steps as CrearFactura with three differences. numDocumento comes from
    ''' ObtenerNumFacConsecutivo, nrControl is not rebuilt, and any exception, including one from
    ''' Procesa, is shown in a message box and not rethrown.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim Emisor As EmisorPV = ObtenerDatosEmisor()
            Me.numDocumento = ObtenerNumFacConsecutivo()

            Dim usuario_certificado As String = ""
            Dim serie_sucursal As String = ""
            Dim token As String = ""
            FuncionesComunes.ObtenerLicenciaPrograma(Principal.tipo_programa, serie_sucursal, usuario_certificado, token, servidor_pruebas, notas)

            version = FuncionesComunes.ObtenerVersion(Principal.bd, val_identificacion)

            If notas.Length > 0 Then
                If notas = "SVR100" Then
                    If servidor_pruebas Then
                        usuario_certificado = "12345678"
                        token = "TOKEN_PRUEBAS"
                        serie_sucursal = "SVR100"
                        version = "FE FC v.1.4.4"
                    End If
                End If
            End If

            Dim factura As New FacturaAnulacionPV(Me.numDocumento, Me.tipoAnulacion, Emisor, Me.nrControl, usuario_certificado, serie_sucursal, hayReceptor, version, token)

            Dim xml As Xml.XmlDocument = factura.CreaXMLFacturaElectronica()

            Me.Procesa(xml)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a fresh Imprimir_T for each copy and prints the same sale each time. If nroCopias is
    ''' 0 or less, nothing is printed.
    ''' </summary>
    Public Sub ImprimirTBai()
        For i As Integer = 1 To Me.nroCopias
            'generamos la impresion
            'recuperamos los datos para imprimir
            Dim imprimeTicket As New Imprimir_T(Principal.bd, idTerminal, NumDecimales)
            imprimeTicket.ImprimirTicketBai(Me.Impresora, Me.numCaracteres, Me.num_factura, Me.entrega, Me.cambio, Me.secuenciaCorte, Me.puerto, False, False, False)
        Next
    End Sub

    ''' <summary>
    ''' Works in a folder named after numDocumento, so running again for the same number overwrites
    ''' the earlier files. It writes the unsigned XML, has FirmaPV sign it, then sends the signed
    ''' file or only logs it, and records the reply.
    ''' </summary>
    Public Sub Procesa(xmlFactura As Xml.XmlDocument)
        Dim dirSalida As String = rutaSalida & "\"
        Dim folderSalida As String = Me.numDocumento & "\"
        If Not System.IO.Directory.Exists(dirSalida & folderSalida) Then My.Computer.FileSystem.CreateDirectory(dirSalida & folderSalida)

        Dim miDoc As Xml.XmlDocument = xmlFactura
        ' The XmlTextWriter just below writes the same file again as UTF-8 without a byte order
        ' mark (UTF8Encoding(False)). That later write is what remains on disk.
        miDoc.Save(dirSalida & folderSalida & "factura_sinFirma.xml")

        Dim strmWriter As New System.Xml.XmlTextWriter(dirSalida & folderSalida & "factura_sinFirma.xml", New System.Text.UTF8Encoding(False))
        miDoc.WriteTo(strmWriter)
        strmWriter.Close()
        miDoc = Nothing

        'firma el documento
        Dim rutaCertificadoCompleta As String = Application.StartupPath & "\" & Me.rutaCertificado

        Dim miFirma As New FirmaPV
        ' FirmaXML_Xades receives only the folder. The next Load expects factura_firmada.xml in
        ' that folder and throws FileNotFoundException if it is absent.
        miFirma.FirmaXML_Xades(dirSalida & folderSalida, rutaCertificadoCompleta, False, Me.passCertificado, notas)

        'enviamos la petición
        Dim miDocFirmado As New Xml.XmlDocument
        miDocFirmado.Load(dirSalida & folderSalida & "factura_firmada.xml")
        Dim enviar As Boolean = True
        ' With notas "SVR100", the document is signed but not sent. Only a timestamped history
        ' line is passed to Update_BD_Local for the venta_punto_meta rows of this sale.
        If notas.Length > 0 Then
            Select Case notas
                Case "SVR100"
                    enviar = False
                    Dim historial As String = ""
                    historial = "****************************" & vbCrLf
                    historial = historial & "Envio documento con firma digital. " & vbCrLf
                    historial = historial & "[F.GRAB.: " & DateTime.Now.ToString("yyyy-MM-dd hh:mm:ss.fff") & "]"

                    Dim condicion As String = "num_factura=" & CLng(Me.num_factura)
                    Principal.bd.Update_BD_Local("venta_punto_meta", historial, "", False, condicion, False, "", "", "", -1)
            End Select
        End If

        If enviar Then
            'generamos la estructura con el comprobante a enviar
            Dim comprobante As New RecepcionPV
            comprobante.comprobanteXml = miDocFirmado.OuterXml
            miDocFirmado = Nothing

            Dim Mensaje As String = ""
            Dim com As New ComunicacionPV

            ' After this call, the results are read from com's jsonEnvio, jsonRespuesta and
            ' xmlRespuesta fields, not from a return value.
            com.AnulacionDatosWR(rutaCertificadoCompleta, Me.passCertificado, comprobante, Me.servidor_pruebas, notas)
            Dim jsonEnvio As String = ""
            jsonEnvio = com.jsonEnvio
            Dim jsonRespuesta As String = ""
            jsonRespuesta = com.jsonRespuesta

            ' If the reply XML is Nothing, only the two GrabacionBD calls run. No reply file is
            ' saved and no observation is written.
            If Not IsNothing(com.xmlRespuesta) Then
                'grabamos la respuesta en el archivo de salida
                com.xmlRespuesta.Save(dirSalida & folderSalida & "factura_recepcion_MH.xml")

                ' GetElementsByTagName(...)(0) is Nothing when the tag is missing, and .InnerText
                ' then throws. The reply must therefore contain sello and clasificaMsg, and
                ' codigoGeneracion on the accepted path.
                Dim sello As String = com.xmlRespuesta.GetElementsByTagName("sello")(0).InnerText
                Dim estado As String = com.xmlRespuesta.GetElementsByTagName("clasificaMsg")(0).InnerText

                Dim codigoMsg As String = estado

                Dim observacion As String = ""
                observacion = "****************************" & vbCrLf
                observacion = observacion & "Revision MH anulacion "
                ' The observation records the clasificaMsg text under the CLA.MSG. label together
                ' with the current timestamp.
                observacion = observacion & "[CLA.MSG.: " & codigoMsg & "]"
                observacion = observacion & "[F.GRAB.: " & DateTime.Now.ToString("yyyy-MM-dd hh:mm:ss.fff") & "]"
                Dim condicion As String = "num_factura=" & CLng(Me.num_factura)
                Principal.bd.Update_BD_Local("venta_punto_meta", observacion, "", False, condicion, False, "", "", "", -1)

                Principal.bd.GrabacionBD("la comunicacion")
                ' Every clasificaMsg that does not contain "RECHAZADO" (case-sensitive) is treated
                ' as accepted. For those, the reply is copied to firmados and a second observation
                ' with the generation code is written.
                If Not estado.Contains("RECHAZADO") Then
                    Dim codigoGeneracion As String = com.xmlRespuesta.GetElementsByTagName("codigoGeneracion")(0).InnerText
                    If Not System.IO.Directory.Exists(Application.StartupPath & "\firmados") Then My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\firmados")
                    ' A copy already there from an earlier reply is replaced.
                    My.Computer.FileSystem.CopyFile(dirSalida & folderSalida & "factura_recepcion_MH.xml", Application.StartupPath & "\firmados\" & folderSalida & "factura_recepcion_MH.xml", True)

                    observacion = "[CLA.MSG.: " & codigoMsg & "][CODIGO.GEN.: " & codigoGeneracion & "]"

                    Principal.bd.Update_BD_Local("venta_punto_meta", observacion, "", False, condicion, False, "", "", "", -1)
                End If
            Else

                Principal.bd.GrabacionBD("la comunicacion")
                Principal.bd.GrabacionBD("el archivo")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Uses usuarioMH and passwordMH as they stand, which are the initial field values until
    ''' ObtenerDatosEmisor has run. The error is shown, then rethrown with its original stack trace.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim con As New TokenHaciendaPV
            con.GetTokenHacienda(Me.usuarioMH, Me.passwordMH)
            Return con.accessToken
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses only the first empresa row. If there is none, it returns Nothing and every emisor field
    ''' keeps its earlier value. Besides building EmisorPV, it stores the certificate, credential,
    ''' point-of-sale and notas values that Procesa and CrearFactura need.
    ''' </summary>
    Private Function ObtenerDatosEmisor() As EmisorPV
        Dim resultado As EmisorPV = Nothing
        Dim consulta As String
        consulta = "select * From empresa"

        Dim registros As DataTableReader
        registros = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If registros.Read Then
            ' EmisorPV takes the columns in this order: ruc, direccion1, municipio_desc,
            ' departamento_desc, nombre_comercial, notas, codigo_punto_venta, telefono, email,
            ' actividad_economica. Each null column becomes "".
            resultado = (New EmisorPV(IIf(IsDBNull(registros.Item("ruc")), "", registros.Item("ruc")),
                                      IIf(IsDBNull(registros.Item("direccion1")), "", registros.Item("direccion1")),
                                      IIf(IsDBNull(registros.Item("municipio_desc")), "", registros.Item("municipio_desc")),
                                      IIf(IsDBNull(registros.Item("departamento_desc")), "", registros.Item("departamento_desc")),
                                      IIf(IsDBNull(registros.Item("nombre_comercial")), "", registros.Item("nombre_comercial")),
                                      IIf(IsDBNull(registros.Item("notas")), "", registros.Item("notas")),
                                      IIf(IsDBNull(registros.Item("codigo_punto_venta")), "", registros.Item("codigo_punto_venta")),
                                      IIf(IsDBNull(registros.Item("telefono")), "", registros.Item("telefono")),
                                      IIf(IsDBNull(registros.Item("email")), "", registros.Item("email")),
                                      IIf(IsDBNull(registros.Item("actividad_economica")), "", registros.Item("actividad_economica"))
                                      ))
            Me.departamento = IIf(IsDBNull(registros.Item("departamento_desc")), "", registros.Item("departamento_desc"))
            Me.municipio = IIf(IsDBNull(registros.Item("municipio_desc")), "", registros.Item("municipio_desc"))

            Me.direccionEmisor = IIf(IsDBNull(registros.Item("direccion1")), "", registros.Item("direccion1"))
            Me.usuarioMH = IIf(IsDBNull(registros.Item("usuario_mh")), "", registros.Item("usuario_mh"))

            Me.passwordMH = IIf(IsDBNull(registros.Item("password_mh")), "", registros.Item("password_mh"))
            Me.rutaCertificado = IIf(IsDBNull(registros.Item("ruta_certificado")), "", registros.Item("ruta_certificado"))

            Me.passCertificado = IIf(IsDBNull(registros.Item("password_certificado")), "", registros.Item("password_certificado"))
            Me.codigoPuntoVenta = IIf(IsDBNull(registros.Item("codigo_punto_venta")), "", registros.Item("codigo_punto_venta"))

            Me.notas = IIf(IsDBNull(registros.Item("notas")), "", registros.Item("notas"))
        End If

        registros.Close()
        Return resultado

    End Function

    ''' <summary>
    ''' Looks up the moneda row whose moneda column equals Folio, which comes from the consecutivo
    ''' that DatosFactura loaded. Its main effect beyond the returned ReceptorPV is setting
    ''' hayReceptor.
    ''' </summary>
    Private Function ObtenerDatosReceptor() As ReceptorPV
        Dim resultado As ReceptorPV = Nothing

        Dim consulta As String = "select tipo_documento, ruc, isnull(numero_cif, '') as numero_cif," & _
                                          " dir1, idtelefono, correo, idusuario from moneda " & _
                                           " where moneda=" & Me.Folio
        Dim registros As DataTableReader
        registros = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If registros.Read Then
            ' A null tipo_documento becomes "01" and leaves hayReceptor True. Only a stored empty
            ' string falls back to "01" and clears hayReceptor.
            tipoDocumentoReceptor = IIf(IsDBNull(registros.Item("tipo_documento")), "01", registros.Item("tipo_documento"))
            tipoReceptor = "1"
            hayReceptor = True
            If tipoDocumentoReceptor.Length < 1 Then
                tipoDocumentoReceptor = "01"
                hayReceptor = False
            End If
            ' Joins ruc and numero_cif with the literal text between them, and Trim removes only
            ' the outer spaces. A null ruc or numero_cif contributes "".
            Dim numDocumentoReceptor As String = IIf(IsDBNull(registros.Item("ruc")), "", registros.Item("ruc")) & "][CODIGO.GEN.: " & IIf(IsDBNull(registros.Item("numero_cif")), "", registros.Item("numero_cif"))
            resultado = (New ReceptorPV(numDocumentoReceptor.Trim, tipoReceptor, tipoDocumentoReceptor, "SIN NOMBRE",
                                        IIf(IsDBNull(registros.Item("dir1")), "SIN DIRECCION", registros.Item("dir1")),
                                        IIf(IsDBNull(registros.Item("idtelefono")), "", registros.Item("idtelefono")),
                                        IIf(IsDBNull(registros.Item("correo")), "", registros.Item("correo")),
                                        IIf(IsDBNull(registros.Item("idusuario")), "", registros.Item("idusuario")),
                                        False, ""))
        Else
            hayReceptor = False
            ' Without a matching row, a generic receptor is returned with receiver type "2",
            ' document type "01" and no contact data.
            resultado = (New ReceptorPV("00000000000", "2", "01", "SIN NOMBRE", "SIN DIRECCION", "", "", "", False, ""))

        End If

        Return resultado
    End Function

    ''' <summary>
    ''' Each detail row of the sale becomes one row of a "detalle" table, numbered from 1 in reader
    ''' order. The method also accumulates the goods and services totals used for the summary
    ''' fields.
    ''' </summary>
    Private Function ObtenerDetalleDocumento() As System.Data.DataSet
        'obtenemos el detalle de la tabla de ventas TEMP
        Dim variableTabla As String = "detventa_pv"
        If esBoleta Then variableTabla = "detalle_boleta_pv"

        Dim dataDetalle As New DataSet
        Dim tableDetalle As DataTable = dataDetalle.Tables.Add("detalle")
        tableDetalle.Columns.Add("NUMERO_ITEM")
        tableDetalle.Columns.Add("TIPO_PRO_SER")
        tableDetalle.Columns.Add("CODIGO_PRO_SER")
        tableDetalle.Columns.Add("DESCRIPCION_PRO_SER") 'opcional
        tableDetalle.Columns.Add("UNIDAD_DE_MEDIDA")
        tableDetalle.Columns.Add("CANTIDAD")
        tableDetalle.Columns.Add("TIPO_PRECIO")
        tableDetalle.Columns.Add("PRECIO_UNITARIO")
        tableDetalle.Columns.Add("VALOR_DESCUENTO")
        tableDetalle.Columns.Add("VALOR_TOTAL")
        tableDetalle.Columns.Add("CODIGO_IMP1")
        tableDetalle.Columns.Add("PORCENTAJE_IMP1")
        tableDetalle.Columns.Add("VALOR_IMP1")
        tableDetalle.Columns.Add("CODIGO_IMP2")
        tableDetalle.Columns.Add("NUMERO_IMP2")
        tableDetalle.Columns.Add("VALOR_IMP2")

        Dim cont As Integer = 1
        Dim consulta As String = "select * from " & variableTabla & " where num_factura=" & CLng(num_factura)

        Dim registros As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While registros.Read
            Dim newDetalle As DataRow = tableDetalle.NewRow
            newDetalle("NUMERO_ITEM") = cont
            newDetalle("TIPO_PRO_SER") = ObtenerTipoProducto(registros.Item("tipo_producto"))
            newDetalle("CODIGO_PRO_SER") = registros.Item("tipo_producto")
            newDetalle("DESCRIPCION_PRO_SER") = registros.Item("cantidad")
            newDetalle("UNIDAD_DE_MEDIDA") = "59"
            newDetalle("CANTIDAD") = registros.Item("descripcion")
            newDetalle("TIPO_PRECIO") = registros.Item("precio_unitario")
            ' This is the line amount: precio_unitario 2.50 times cantidad 4 gives 10.
            newDetalle("PRECIO_UNITARIO") = registros.Item("precio_unitario") * registros.Item("cantidad")
            newDetalle("VALOR_DESCUENTO") = registros.Item("descuento")
            newDetalle("VALOR_TOTAL") = "0"
            ' This is the line amount minus monto_descuento: 10 - 1 = 9 in the example above.
            newDetalle("CODIGO_IMP1") = registros.Item("precio_unitario") * registros.Item("cantidad") - registros.Item("monto_descuento")
            newDetalle("PORCENTAJE_IMP1") = 2
            newDetalle("VALOR_IMP1") = registros.Item("porcentaje_impuesto")
            newDetalle("CODIGO_IMP2") = FormatNumber(registros.Item("valor_impuesto"), 2)
            ' With tax included, this is the line amount alone (10). Otherwise valor_impuesto is
            ' added, so 10 + 1.20 = 11.20.
            newDetalle("NUMERO_IMP2") = IIf(ImpuestoIncluido, registros.Item("precio_unitario") * registros.Item("cantidad"), registros.Item("precio_unitario") * registros.Item("cantidad") + registros.Item("valor_impuesto"))

            ' tipo_item "B" goes to the goods totals and any other value to the services totals. A
            ' tasa_impuesto above 0 counts the subtotal as taxed, and 0 or less counts it as
            ' exempt.
            If registros.Item("tipo_item") = "B" Then
                If registros.Item("tasa_impuesto") > 0 Then
                    TotalGravadoBienes += registros.Item("subtotal")
                Else
                    TotalExentoBienes += registros.Item("subtotal")
                End If
            Else
                If registros.Item("tasa_impuesto") > 0 Then
                    TotalGravadoServicios += registros.Item("subtotal")
                Else
                    TotalExentoServicios += registros.Item("subtotal")
                End If
            End If

            Dim porcentaje As Double = registros.Item("porcentaje_impuesto")
            ' A percentage of exactly 12 maps to 2 and exactly 14 maps to 3. Every other value,
            ' including 13, maps to 0.
            Select Case porcentaje
                Case 12
                    newDetalle("VALOR_IMP2") = 2
                Case 14
                    newDetalle("VALOR_IMP2") = 3
                Case Else
                    newDetalle("VALOR_IMP2") = 0
            End Select

            TotalDescuento += registros.Item("descuento")
            TotalIva += registros.Item("valor_impuesto")
            tableDetalle.Rows.Add(newDetalle)

            cont = cont + 1
        End While
        registros.Close()

        ' Example: taxed goods 100 and exempt services 20 give SumaTotalOperaciones 120. A
        ' discount of 5 gives SubTotal 115, and IVA of 12 gives MontoTotalOperacion 127.
        TotalGravado = TotalGravadoBienes + TotalGravadoServicios
        TotalExento = TotalExentoServicios + TotalExentoBienes
        SumaTotalOperaciones = TotalGravado + TotalExento
        SubTotal = SumaTotalOperaciones - TotalDescuento
        MontoTotalOperacion = SubTotal + TotalIva

        Return dataDetalle
    End Function

    ''' <summary>
    ''' Returns one row per codigo_tipo_impuesto, with the tax-code base and tax summed from the
    ''' sale's detail lines. These totals are queried again from the database and do not use the
    ''' fields that ObtenerDetalleDocumento accumulates.
    ''' </summary>
    Private Function ObtenerResumenImpuestos() As System.Data.DataSet
        Dim variableTabla As String = "detventa_pv"
        Dim tablaVenta As String = "venta_punto_venta"
        Dim campoFactura As String = "num_factura"
        If esBoleta Then
            variableTabla = "detalle_boleta_pv"
            tablaVenta = "boleta_punto_venta"
        End If

        Dim dataImpuestos As New DataSet
        Dim tableImpuestos As DataTable = dataImpuestos.Tables.Add("impuestos")
        tableImpuestos.Columns.Add("CODIGO")
        tableImpuestos.Columns.Add("BASE")
        tableImpuestos.Columns.Add("IMPUESTO")

        Dim cont As Integer = 1
        Dim consulta As String = "select * from " & variableTabla & " where num_factura=" & CLng(num_factura)
        ' Groups the detail lines joined to the sale header. MAX(impuesto_incluido) is needed
        ' because that column is not part of the grouping.
        consulta = "select " & variableTabla & ".codigo_tipo_impuesto as codigo, sum(" & variableTabla & ".valor_impuesto) as impuesto, sum(" & _
                   variableTabla & ".total) as total, max(impuesto_incluido) as incluido from " & variableTabla & _
                   " inner join " & tablaVenta & " on " & variableTabla & "." & campoFactura & "=" & tablaVenta & _
                   ".numero where " & variableTabla & "." & campoFactura & "=" & CLng(num_factura) & " group by codigo_tipo_impuesto"

        Dim registros As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While registros.Read
            Dim newImpuesto As DataRow = tableImpuestos.NewRow
            Dim impuesto As Double = registros.Item("impuesto")
            Dim baseImponible As Double
            ' If the tax is not included, the base is the summed total. If it is included, the tax
            ' is taken out: total 112 with tax 12 gives a base of 100.
            If registros.Item("incluido") = 0 Then
                baseImponible = registros.Item("total")
            Else
                baseImponible = registros.Item("total") - impuesto
            End If
            newImpuesto("CODIGO") = registros.Item("codigo")
            ' FormatNumber(..., 2) stores text rounded to two decimals, using the separators of
            ' the current culture.
            newImpuesto("BASE") = FormatNumber(baseImponible, 2)
            newImpuesto("IMPUESTO") = FormatNumber(impuesto, 2)
            tableImpuestos.Rows.Add(newImpuesto)

            cont = cont + 1
        End While
        registros.Close()

        Return dataImpuestos
    End Function

    ''' <summary>
    ''' Returns the codigo for the tipo_producto id, or "1" when there is no row or the code is
    ''' null. Only the first two characters are kept, so "0123" becomes "01".
    ''' </summary>
    Public Function ObtenerTipoProducto(cod As Long) As String
        Dim resultado As String = "1"
        Dim consulta As String = "select * from tipo_producto where id=" & cod
        Dim reg As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If reg.Read Then
            resultado = IIf(IsDBNull(reg.Item("codigo")), "1", reg.Item("codigo"))
        End If
        reg.Close()
        If resultado.Length > 2 Then resultado = resultado.Substring(0, 2)
        Return resultado
    End Function

    ''' <summary>
    ''' Runs the same query and truncation as ObtenerTipoProducto, so for any id both methods return
    ''' the same value.
    ''' </summary>
    Public Function ObtenerCodigoImpuesto(cod As Long) As String
        Dim resultado As String = "1"
        Dim consulta As String = "select * from tipo_producto where id=" & cod
        Dim reg As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        If reg.Read Then
            resultado = IIf(IsDBNull(reg.Item("codigo")), "1", reg.Item("codigo"))
        End If
        reg.Close()
        If resultado.Length > 2 Then resultado = resultado.Substring(0, 2)

        Return resultado
    End Function


End Class
