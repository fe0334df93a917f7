' Procesa saves the invoice XML it receives into the electronic receipts folder, has FirmaPV write
' a signed copy, and records the capture in ventas_facturaselectronicas. It then either marks the
' row as pending or sends the signed XML through ComunicacionVF right away, stores the reply file
' and writes the reply's message and state back to the same row. Every step reads the shared
' fields, so they must be set before Procesa runs. DatosEmisor fills the configuration fields from
' the first configuraciones row, and getToken reads the stored credentials.
Imports System.Xml
Imports System.Text
Imports System.IO

Partial Public Class AbonoFacturaVF_F

    ''' <summary>
    ''' Key of the ventas_facturaselectronicas row that every update targets; its apostrophes are
    ''' doubled before it goes into SQL.
    ''' </summary>
    Dim id_FRQ As String
    Dim numero_comprobante_ As String
    Dim usuarioATVVF_ As String
    Dim passATVVF_ As String
    Dim pathAyudas_ As String
    Dim codigoSistema_ As String
    Dim codCanton_ As String
    Dim loginUsuario_ As String
    Dim razonSocial_ As String
    Dim nombreComercial_ As String
    Dim tipoIdentificacion_ As String
    Dim pathComprobantesElectronicos_ As String
    ''' <summary>
    ''' When True, this changes the file name suffix and makes the update filters test
    ''' consecutivo_proforma instead of consecutivo_hacienda.
    ''' </summary>
    Dim esCRProforma As Boolean
    Dim esCRSic As Boolean
    Dim CodigoSeguridadFEL_ As String
    Dim TipoComprobanteFEL_ As String
    Dim ConSinInternetFEL_ As String
    Dim numeroConsecutivo_ As String
    Dim tipoCaja_ As String
    ''' <summary>
    ''' False only marks the row as pending; True sends the signed document at once and processes
    ''' the reply.
    ''' </summary>
    Dim modoPrebasTribu_ As Boolean

    Public Sub Procesa(ByVal xmlFactura As XmlDocument)
        Dim PathParaGuardarArchivos As String = pathComprobantesElectronicos_ & "\"
        ' Example: numero "123" gives "123.Xml", or "123.Xml.proforma" for a proforma, and the
        ' file is written as "123.Xml.proforma.xml".
        Dim nombreComprobante As String = numero_comprobante_ & ".Xml"
        If esCRProforma = True Then
            nombreComprobante &= ".proforma"
        End If

        xmlFactura.Save(PathParaGuardarArchivos & nombreComprobante & ".xml")
        ' The writer reopens the same file and replaces what Save wrote, so the file on disk is
        ' UTF-8 without a byte order mark.
        Dim Xw As XmlTextWriter = New XmlTextWriter(PathParaGuardarArchivos & nombreComprobante & ".xml", New UTF8Encoding(False))
        xmlFactura.WriteTo(Xw)
        Xw.Close()
        ' This only clears the local parameter; the caller's document is untouched.
        xmlFactura = Nothing

        Dim xmlPAth As String = Application.StartupPath & "\" & pathAyudas_

        Dim firma As New FirmaPV
        ' The signer gets the base name without the ".xml" ending, and the next Load expects
        ' "<base>.firmado.xml"; if that file is not there, Load throws.
        firma.FirmaXML_Xades(PathParaGuardarArchivos & nombreComprobante, xmlPAth, False, codigoSistema_, CodigoSeguridadFEL_)

        Dim xmlFirmadoAux As New XmlDocument
        xmlFirmadoAux.Load(PathParaGuardarArchivos & nombreComprobante & ".firmado.xml")

        Dim aplicaIVAIncluido As Boolean = True

        ' SET clause for the capture record; date and time come from two separate Date.Now calls
        ' and are stored as dd/MM/yyyy and HH:mm:ss text.
        Dim sqlSCE As String = "impuesto_fel_sce=1, impuesto_fel_colecturia='" & Replace(tipoCaja_, "'", "''") & "'"
        sqlSCE = sqlSCE & ", impuesto_fel_login='" & Replace(loginUsuario_, "'", "''") & "'"
        sqlSCE = sqlSCE & ", impuesto_fel_cFecha='" & Date.Now.ToString("dd/MM/yyyy") & "'"
        sqlSCE = sqlSCE & ", impuesto_fel_mcolecturia='" & Replace(tipoCaja_, "'", "''") & "'"
        sqlSCE = sqlSCE & ", impuesto_fel_cHora='" & Date.Now.ToString("HH:mm:ss") & "'"

        ' Only rows still lacking a consecutive match, so once a consecutive is stored every
        ' update below changes nothing.
        Dim sqlWhereSCE As String = "impuesto_fel_numero_factura='" & Replace(id_FRQ, "'", "''") & "' and (consecutivo_hacienda='' or consecutivo_hacienda is null)"
        If esCRProforma Then sqlWhereSCE = "impuesto_fel_numero_factura='" & Replace(id_FRQ, "'", "''") & "' and (consecutivo_proforma='' or consecutivo_proforma is null)"

        Principal.bd.Update_BD_Local("ventas_facturaselectronicas", sqlSCE, "", False, sqlWhereSCE, False, "", "", "", -1)
        Principal.bd.GrabacionBD("Grabacion sce para factura " & numeroConsecutivo_ & " realizada en BD =" & sqlWhereSCE)

        ' Queued mode: estado_hacienda gets a fixed pending text and detalle_mensaje_hacienda is
        ' emptied.
        If modoPrebasTribu_ = False Then
            Dim mensajePendiente As String = "Pendiente de envio a Hacienda"
            Dim sqlPendiente As String = ""
            sqlPendiente = "detalle_mensaje_hacienda=''"
            sqlPendiente &= ", "
            sqlPendiente = sqlPendiente & "estado_hacienda='" & mensajePendiente & "'"

            Dim sqlWherePendiente As String = "impuesto_fel_numero_factura='" & Replace(id_FRQ, "'", "''") & "' and (consecutivo_hacienda='' or consecutivo_hacienda is null)"
            If esCRProforma Then sqlWherePendiente = "impuesto_fel_numero_factura='" & Replace(id_FRQ, "'", "''") & "' and (consecutivo_proforma='' or consecutivo_proforma is null)"

            Principal.bd.Update_BD_Local("ventas_facturaselectronicas", sqlPendiente, "", False, sqlWherePendiente, False, "", "", "", -1)
            Principal.bd.GrabacionBD("Grabacion estado hacienda realizada en BD")
        Else
            Dim RecepcionFactura As New RecepcionPV
            RecepcionFactura.comprobanteXml = xmlFirmadoAux.OuterXml

            xmlFirmadoAux = Nothing

            Dim mensajeResultadoHacienda As String = ""
            Dim com As New ComunicacionVF
            ' EnvioDatosWR fills jsonEnvio, jsonRespuesta and xmlRespuesta on com; xmlRespuesta
            ' stays Nothing when no reply arrived.
            com.EnvioDatosWR(xmlPAth, codigoSistema_, RecepcionFactura, esCRSic, False)

            Dim _jsonEnvio As String = ""
            _jsonEnvio = com.jsonEnvio

            Dim _jsonRespuesta As String = ""
            _jsonRespuesta = com.jsonRespuesta

            If IsNothing(com.xmlRespuesta) = False Then

                com.xmlRespuesta.Save(PathParaGuardarArchivos & nombreComprobante & ".xml.respuesta.xml")

                Dim xmlResp As XmlDocument = New XmlDocument()
                ' The reply is parsed again from its InnerXml so the namespace manager below can
                ' be built on this document's name table.
                xmlResp.LoadXml(com.xmlRespuesta.InnerXml)

                Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlResp.NameTable)
                ' Both lookups search under this namespace; a reply in any other namespace yields
                ' Nothing, leaving detMensaje and estado empty.
                nsmgr.AddNamespace("ns", "https://cdn.comprobanteselectronicos.go.cr/xml-schemas/v4.3/facturaElectronica")
                Dim nodeMensaje As XmlNode = xmlResp.SelectSingleNode("//ns:DetalleMensaje", nsmgr)
                Dim detMensaje As String = ""
                Dim sql As String
                Dim sqlWhere As String
                If (Not nodeMensaje Is Nothing) Then
                    Dim contenedorTextoNode = nodeMensaje
                    Dim textoNode As String = contenedorTextoNode.InnerText
                    detMensaje = textoNode
                Else
                    detMensaje = ""
                End If

                ' First update: the reply message goes to estado_hacienda and the detail column is
                ' emptied, whatever the message says.
                sql = ""
                sql = "detalle_mensaje_hacienda=''"
                sql &= ", "
                sql = sql & "estado_hacienda='" & Replace(detMensaje, "'", "''") & "'"

                sqlWhere = "impuesto_fel_numero_factura='" & Replace(id_FRQ, "'", "''") & "' and (consecutivo_hacienda='' or consecutivo_hacienda is null)"
                If esCRProforma Then sqlWhere = "impuesto_fel_numero_factura='" & Replace(id_FRQ, "'", "''") & "' and (consecutivo_proforma='' or consecutivo_proforma is null)"

                Principal.bd.Update_BD_Local("ventas_facturaselectronicas", sql, "", False, sqlWhere, False, "", "", "", -1)
                Principal.bd.GrabacionBD("Grabacion estado hacienda realizada en BD")

                ' The case-insensitive test lets "Comprobante recibido" through; any other
                ' non-empty message stops after the first update.
                If detMensaje = "" OrElse detMensaje.ToLower.Contains("recibido") Then

                    Dim nodeEstado As XmlNode = xmlResp.SelectSingleNode("//ns:ind-estado", nsmgr)
                    Dim estado As String = ""
                    If (Not nodeEstado Is Nothing) Then
                        Dim contenedorTextoNode = nodeEstado
                        Dim textoNode As String = contenedorTextoNode.InnerText
                        estado = textoNode
                    End If

                    ' The respuestas folder under the startup path is created on first use.
                    If Directory.Exists(Application.StartupPath & "\respuestas") = False Then
                        My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\respuestas")
                    End If

                    ' CopyFile replaces any reply copy already saved for this number.
                    My.Computer.FileSystem.CopyFile(PathParaGuardarArchivos & nombreComprobante & ".xml.respuesta.xml", Application.StartupPath & "\respuestas\R" & nombreComprobante & ".xml.respuesta.xml", True)

                    ' Second update: the message stays in estado_hacienda and the ind-estado text
                    ' goes into detalle_mensaje_hacienda, replacing the empty value written above.
                    sql = "estado_hacienda='" & Replace(detMensaje, "'", "''") & "',detalle_mensaje_hacienda='" & Replace(estado, "'", "''") & "'"

                    If estado.Length > 0 Then
                        Dim motivo As String = ""
                        Dim estadoNumerico As Integer
                        ' pendiente_envio is set only when the state text parses as an integer and
                        ' DebeMarcarPendienteEnvio approves it; "abc" fails TryParse and adds
                        ' nothing, and motivo is not used here.
                        If Integer.TryParse(estado, estadoNumerico) AndAlso FuncionesComunes.DebeMarcarPendienteEnvio(estadoNumerico, motivo) Then
                            sql &= ", pendiente_envio=1"
                        End If
                    End If

                    ' This reuses the filter from the first update, so the same still-unnumbered
                    ' row is changed.
                    Principal.bd.Update_BD_Local("ventas_facturaselectronicas", sql, "", False, sqlWhere, False, "", "", "", -1)
                End If

            Else
                ' With no reply, only log lines are written and the row keeps the capture values.
                Principal.bd.GrabacionBD("Grabacion estado hacienda realizada en BD")
                Principal.bd.GrabacionBD("No se recibio respuesta de Hacienda")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gets a token from TokenHaciendaPV with the stored credentials; on failure the message is
    ''' shown in a box and the same exception is thrown on to the caller.
    ''' </summary>
    Public Function getToken() As String
        Try
            Dim accessToken As New TokenHaciendaPV
            accessToken.GetTokenHacienda(usuarioATVVF_, passATVVF_)
            Return accessToken.accessToken

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads only the first configuraciones row and returns Nothing if there is none; each database
    ''' null becomes "" or the default given.
    ''' </summary>
    Private Function DatosEmisor() As EmisorPV
        Dim emisor As EmisorPV = Nothing
        Dim sql = "select * FROM configuraciones"

        Dim dataSet = Principal.bd.ConsultaBD_DataTableReader(sql)

        If dataSet.Read Then
            ' Ten columns are passed in the order the EmisorPV constructor takes them.
            emisor = New EmisorPV(IIf(IsDBNull(dataSet("razon_social")), "", dataSet("razon_social")),
                                      IIf(IsDBNull(dataSet("identificacion_tipo_id")), "", dataSet("identificacion_tipo_id")),
                                      IIf(IsDBNull(dataSet("identificacion_numero")), "", dataSet("identificacion_numero")),
                                      IIf(IsDBNull(dataSet("nombre_comercial")), "", dataSet("nombre_comercial")),
                                      IIf(IsDBNull(dataSet("ubicacion_provincia")), "", dataSet("ubicacion_provincia")),
                                      IIf(IsDBNull(dataSet("codigo_seguridad")), "", dataSet("codigo_seguridad")),
                                      IIf(IsDBNull(dataSet("ubicacion_canton")), "", dataSet("ubicacion_canton")),
                                      IIf(IsDBNull(dataSet("ubicacion_distrito")), "", dataSet("ubicacion_distrito")),
                                      IIf(IsDBNull(dataSet("ubicacion_barrio")), "", dataSet("ubicacion_barrio")),
                                      IIf(IsDBNull(dataSet("ubicacion_otras_senas")), "", dataSet("ubicacion_otras_senas")))

            ' These copies feed Procesa and getToken, which read the fields rather than the
            ' returned EmisorPV.
            razonSocial_ = IIf(IsDBNull(dataSet("razon_social")), "", dataSet("razon_social"))
            nombreComercial_ = IIf(IsDBNull(dataSet("nombre_comercial")), "", dataSet("nombre_comercial"))
            tipoIdentificacion_ = IIf(IsDBNull(dataSet("identificacion_tipo_id")), "", dataSet("identificacion_tipo_id"))
            usuarioATVVF_ = IIf(IsDBNull(dataSet("usuario_atv")), "", dataSet("usuario_atv"))
            passATVVF_ = IIf(IsDBNull(dataSet("password_atv")), "", dataSet("password_atv"))
            pathAyudas_ = IIf(IsDBNull(dataSet("path_ayudas")), "", dataSet("path_ayudas"))
            codigoSistema_ = IIf(IsDBNull(dataSet("codigo_sistema")), "", dataSet("codigo_sistema"))
            codCanton_ = IIf(IsDBNull(dataSet("ubicacion_canton")), "", dataSet("ubicacion_canton"))
            CodigoSeguridadFEL_ = IIf(IsDBNull(dataSet("codigo_seguridad")), "", dataSet("codigo_seguridad"))
            ' Null values default to "01" and "0" here.
            TipoComprobanteFEL_ = IIf(IsDBNull(dataSet("usuario_atv")), "01", dataSet("usuario_atv"))
            ConSinInternetFEL_ = IIf(IsDBNull(dataSet("password_atv")), "0", dataSet("password_atv"))
            ' Any value but "1", including the "0" default, becomes "N".
            If ConSinInternetFEL_ = "1" Then
                ConSinInternetFEL_ = "S"
            Else
                ConSinInternetFEL_ = "N"
            End If
            ' Type "04" or "09" forces "S" whatever the flag held, so "04" with "0" still ends as
            ' "S".
            If TipoComprobanteFEL_ = "04" Or TipoComprobanteFEL_ = "09" Then ConSinInternetFEL_ = "S"
        End If
        ' The reader is closed whether or not a row was found.
        dataSet.Close()

        Return emisor

    End Function

End Class
