' Posts the XML held in a RecepcionPV to remote HTTP endpoints and records the latest exchange in
' the public properties, which callers read after each call instead of a return value. The WR
' methods share one pattern: they pick a URL from the provincia and the test/production flag, load
' a client certificate from file, POST over TLS 1.2 through EnviarYLeer, and then store the raw
' reply and its parsed XML. EnvioDatos and ConsultaEstatus use HttpClient and let errors reach the
' caller. The WR methods catch errors, set errorServ and show message boxes. ConsultarEC posts a
' text body built around an access key and copies fields of the XML reply into a DatosTributarios.
Imports System.Net
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports System.Text

''' <summary>
''' An instance keeps mutable state from its calls, and each call overwrites only the properties it
''' touches, so a reused instance can still hold values from an earlier call.
''' </summary>
Public Class ComunicacionPV
    ''' <summary>
    ''' Parsed reply of the last successful call. It is left unchanged when a WR method fails or
    ''' when ConsultaEstatus receives no XML.
    ''' </summary>
    Public Property xmlRespuesta As Xml.XmlDocument
    Public Property jsonEnvio As String = ""
    Public Property jsonRespuesta As String = ""
    Public Property mensajeRespuesta As String = ""
    Public Property estadoFactura As String = ""
    Public Property statusCode As String = ""
    ''' <summary>
    ''' The catch blocks of the WR methods set this to True, and nothing in this class sets it back
    ''' to False, so a caller that reuses the instance must reset it itself.
    ''' </summary>
    Public Property errorServ As Boolean = False
    ''' <summary>
    ''' PostAsync does not throw for error status codes, so any reply body is parsed. Transport
    ''' failures surface from .Result wrapped in an AggregateException and are rethrown unchanged.
    ''' </summary>
    Public Sub EnvioDatos(TK As String, objRecepcion As RecepcionPV)
        Try
            Dim UrlServicio As String = Strings.Encrypt(78605)                    'Script para pruebas
            Dim client As New Net.Http.HttpClient()

            Dim param As New JObject
            param.Add(New JProperty(Strings.Encrypt(78805), objRecepcion.comprobanteXml))
            ' jsonEnvio is filled before the request here, so it holds the payload even if the
            ' send later throws. What is actually sent is the raw XML text, not this JSON.
            jsonEnvio = param.ToString
            Dim content = New Net.Http.StringContent(objRecepcion.comprobanteXml.ToString, Text.Encoding.UTF8, Strings.Encrypt(78834))
            ' MsgBox is modal, so the POST starts only after the user closes the dialog.
            MsgBox(Strings.Encrypt(78865))
            Dim response = client.PostAsync(UrlServicio, content).Result
            Dim res As String = response.Content.ReadAsStringAsync().Result
            mensajeRespuesta = Strings.Encrypt(78902) & response.StatusCode & Strings.Encrypt(47428)

            jsonRespuesta = res.ToString
            ' The body is parsed whatever the status code was, so StringToXML receives error
            ' bodies too.
            xmlRespuesta = FuncionesPV.StringToXML(res.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub EnvioDatosWR(certificado As String, clave As String, objRecepcion As RecepcionPV, UsarServidorPruebas As Boolean, provincia As String)
        ' When the licence flag is off, the method returns without touching any property, so the
        ' caller still sees the previous call's values and errorServ.
        If Not FuncionesComunes.licenciaActiva Then Exit Sub
        Try
            Dim UrlServicio As String = Strings.Encrypt(78605)                    'Script para pruebas
            ' The URL is chosen in layers: a test default, then a provincia override, then both
            ' are replaced when production is requested. For example, with UsarServidorPruebas
            ' False and provincia equal to Strings.Encrypt(12382), the final URL is
            ' Strings.Encrypt(79244). A provincia matching neither case keeps the default of the
            ' selected mode.
            Select Case provincia
                Case Strings.Encrypt(12382)                               'GUAYAS
                    UrlServicio = Strings.Encrypt(78923)                 'Script para pruebas
                Case Strings.Encrypt(11677)                               'AZUAY
                    UrlServicio = Strings.Encrypt(79040)            'Esta opcion es ficticio activar cuando sea otra provincia
            End Select

            If UsarServidorPruebas = False Then
                UrlServicio = Strings.Encrypt(79145)                       'Script de servidor normal
                Select Case provincia
                    Case Strings.Encrypt(12382)      'GUAYAS
                        UrlServicio = Strings.Encrypt(79244)          'GUAYAS
                    Case Strings.Encrypt(11677)                       'AZUAY
                        UrlServicio = Strings.Encrypt(79345)    'Esta opcion es ficticio activar cuando sea otra provincia
                End Select
            End If

            ' The (String, String) constructor loads a certificate file using the password. A
            ' wrong path or password throws here and lands in the catch, so nothing is sent.
            Dim certificate As New System.Security.Cryptography.X509Certificates.X509Certificate2(certificado, clave)
            Dim postBytes As Byte() = Text.Encoding.UTF8.GetBytes(objRecepcion.comprobanteXml.ToString)
            ' This is a process-wide setting. It restricts every later connection made through
            ' ServicePointManager to TLS 1.2, not only this request.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim request As HttpWebRequest = WebRequest.Create(UrlServicio)
            request.ClientCertificates.Add(certificate)
            request.Method = Strings.Encrypt(4932)
            ' 10000 ms is 10 seconds, and it applies to GetRequestStream and GetResponse.
            ' Exceeding it raises a WebException that the catch below handles.
            request.Timeout = 10000
            request.ContentType = Strings.Encrypt(80803)
            request.ContentLength = postBytes.Length
            ' ContentLength was set from postBytes, the same array EnviarYLeer writes, so the
            ' declared and written lengths match.
            Dim res As String = EnviarYLeer(request, postBytes)

            ' The JSON is built only after a reply has arrived. If the send fails, jsonEnvio keeps
            ' the payload of an earlier call.
            Dim param As New JObject
            param.Add(New JProperty(Strings.Encrypt(78805), objRecepcion.comprobanteXml))
            jsonEnvio = param.ToString

            jsonRespuesta = res.ToString
            xmlRespuesta = FuncionesPV.StringToXML(res.ToString)
        Catch ex As Exception
            ' The exception text is shown first, followed by a fixed message.
            errorServ = True
            MsgBox(ex.Message)
            MsgBox(Strings.Encrypt(80862))
        End Try

    End Sub
    ''' <summary>
    ''' Resend variant with its own URL strings. Its test default and production default are the
    ''' same string (88514), so for a provincia that matches neither case the flag does not change
    ''' the URL.
    ''' </summary>
    Public Sub ReenvioDatosWR(certificado As String, clave As String, objRecepcion As RecepcionPV, UsarServidorPruebas As Boolean, provincia As String)
        If Not FuncionesComunes.licenciaActiva Then Exit Sub
        Try
            Dim UrlServicio As String = Strings.Encrypt(88514)                        'Script para pruebas
            Select Case provincia
                Case Strings.Encrypt(12382)                               'GUAYAS
                    UrlServicio = Strings.Encrypt(88629)                 'Script para pruebas
                Case Strings.Encrypt(11677)                               'AZUAY
                    UrlServicio = Strings.Encrypt(79040)            'Esta opcion es ficticio activar cuando sea otra provincia
            End Select

            If UsarServidorPruebas = False Then
                UrlServicio = Strings.Encrypt(88514)                 'Script de servidor normal
                Select Case provincia
                    Case Strings.Encrypt(12382)      'GUAYAS
                        UrlServicio = Strings.Encrypt(88781)          'GUAYAS
                    Case Strings.Encrypt(11677)                       'AZUAY
                        UrlServicio = Strings.Encrypt(79345)    'Esta opcion es ficticio activar cuando sea otra provincia
                End Select
            End If

            Dim certificate As New System.Security.Cryptography.X509Certificates.X509Certificate2(certificado, clave)
            Dim postBytes As Byte() = Text.Encoding.UTF8.GetBytes(objRecepcion.comprobanteXml.ToString)
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim request As HttpWebRequest = WebRequest.Create(UrlServicio)
            request.ClientCertificates.Add(certificate)
            request.Method = Strings.Encrypt(4932)
            request.Timeout = 10000
            request.ContentType = Strings.Encrypt(80803)
            request.ContentLength = postBytes.Length
            Dim res As String = EnviarYLeer(request, postBytes)

            Dim param As New JObject
            param.Add(New JProperty(Strings.Encrypt(78805), objRecepcion.comprobanteXml))
            jsonEnvio = param.ToString

            jsonRespuesta = res.ToString
            xmlRespuesta = FuncionesPV.StringToXML(res.ToString)
        Catch ex As Exception
            errorServ = True
            MsgBox(ex.Message)
            MsgBox(Strings.Encrypt(80862))
        End Try

    End Sub
    ''' <summary>
    ''' Cancellation variant. Its catch shows only the fixed message, without ex.Message.
    ''' </summary>
    Public Sub AnulacionDatosWR(certificado As String, clave As String, objRecepcion As RecepcionPV, UsarServidorPruebas As Boolean, provincia As String)
        If Not FuncionesComunes.licenciaActiva Then Exit Sub
        Try
            Dim UrlServicio As String = Strings.Encrypt(80264)                        'Script para pruebas
            Select Case provincia
                Case Strings.Encrypt(12382)                               'GUAYAS
                    UrlServicio = Strings.Encrypt(80474)                 'Script para pruebas
                Case Strings.Encrypt(11677)                               'AZUAY
                    UrlServicio = Strings.Encrypt(79040)            'Esta opcion es ficticio activar cuando sea otra provincia
            End Select

            If UsarServidorPruebas = False Then
                UrlServicio = Strings.Encrypt(80597)                 'Script de servidor normal
                Select Case provincia
                    Case Strings.Encrypt(12382)      'GUAYAS
                        UrlServicio = Strings.Encrypt(80696)          'GUAYAS
                    Case Strings.Encrypt(11677)                       'AZUAY
                        UrlServicio = Strings.Encrypt(79345)    'Esta opcion es ficticio activar cuando sea otra provincia
                End Select
            End If

            Dim certificate As New System.Security.Cryptography.X509Certificates.X509Certificate2(certificado, clave)
            Dim postBytes As Byte() = Text.Encoding.UTF8.GetBytes(objRecepcion.comprobanteXml.ToString)
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim request As HttpWebRequest = WebRequest.Create(UrlServicio)
            request.ClientCertificates.Add(certificate)
            request.Method = Strings.Encrypt(4932)
            ' No Timeout is set for this request, so HttpWebRequest's default of 100 seconds
            ' applies.
            request.ContentType = Strings.Encrypt(80803)
            request.ContentLength = postBytes.Length
            Dim res As String = EnviarYLeer(request, postBytes)

            Dim param As New JObject
            param.Add(New JProperty(Strings.Encrypt(78805), objRecepcion.comprobanteXml))
            jsonEnvio = param.ToString

            jsonRespuesta = res.ToString
            xmlRespuesta = FuncionesPV.StringToXML(res.ToString)
        Catch ex As Exception
            errorServ = True
            MsgBox(Strings.Encrypt(80862))
        End Try
    End Sub
    ''' <summary>
    ''' Resend-of-cancellation variant. Both modes default to 88917, and its catch shows only the
    ''' fixed message.
    ''' </summary>
    Public Sub ReenvioAnulacionDatosWR(certificado As String, clave As String, objRecepcion As RecepcionPV, UsarServidorPruebas As Boolean, provincia As String)
        If Not FuncionesComunes.licenciaActiva Then Exit Sub
        Try
            Dim UrlServicio As String = Strings.Encrypt(88917)                        'Script para pruebas
            Select Case provincia
                Case Strings.Encrypt(12382)                               'GUAYAS
                    UrlServicio = Strings.Encrypt(89032)                 'Script para pruebas
                Case Strings.Encrypt(11677)                               'AZUAY
                    UrlServicio = Strings.Encrypt(79040)            'Esta opcion es ficticio activar cuando sea otra provincia
            End Select

            If UsarServidorPruebas = False Then
                UrlServicio = Strings.Encrypt(88917)                 'Script de servidor normal
                Select Case provincia
                    Case Strings.Encrypt(12382)      'GUAYAS
                        UrlServicio = Strings.Encrypt(89164)          'GUAYAS
                    Case Strings.Encrypt(11677)                       'AZUAY
                        UrlServicio = Strings.Encrypt(79345)    'Esta opcion es ficticio activar cuando sea otra provincia
                End Select
            End If

            Dim certificate As New System.Security.Cryptography.X509Certificates.X509Certificate2(certificado, clave)
            Dim postBytes As Byte() = Text.Encoding.UTF8.GetBytes(objRecepcion.comprobanteXml.ToString)
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim request As HttpWebRequest = WebRequest.Create(UrlServicio)
            request.ClientCertificates.Add(certificate)
            request.Method = Strings.Encrypt(4932)
            request.ContentType = Strings.Encrypt(80803)
            request.ContentLength = postBytes.Length
            Dim res As String = EnviarYLeer(request, postBytes)

            Dim param As New JObject
            param.Add(New JProperty(Strings.Encrypt(78805), objRecepcion.comprobanteXml))
            jsonEnvio = param.ToString

            jsonRespuesta = res.ToString
            xmlRespuesta = FuncionesPV.StringToXML(res.ToString)
        Catch ex As Exception
            errorServ = True
            MsgBox(Strings.Encrypt(80862))
        End Try
    End Sub
    ''' <summary>
    ''' Besides storing the reply, this method returns it, and it returns Nothing on any failure, so
    ''' callers must check for Nothing. Unlike the other WR methods, it does not check the licence
    ''' flag.
    ''' </summary>
    Public Function ConsultaDatosWR(certificado As String, clave As String, objRecepcion As RecepcionPV, UsarServidorPruebas As Boolean, provincia As String) As Xml.XmlDocument
        Try
            ' The test default differs from EnvioDatosWR, but both provincia overrides and all
            ' production URLs are the same as there.
            Dim UrlServicio As String = Strings.Encrypt(89279)                        'Script para pruebas
            Select Case provincia
                Case Strings.Encrypt(12382)                               'GUAYAS
                    UrlServicio = Strings.Encrypt(78923)                 'Script para pruebas
                Case Strings.Encrypt(11677)                               'AZUAY
                    UrlServicio = Strings.Encrypt(79040)            'Esta opcion es ficticio activar cuando sea otra provincia
            End Select

            If UsarServidorPruebas = False Then
                UrlServicio = Strings.Encrypt(79145)                 'Script de servidor normal
                Select Case provincia
                    Case Strings.Encrypt(12382)      'GUAYAS
                        UrlServicio = Strings.Encrypt(79244)          'GUAYAS
                    Case Strings.Encrypt(11677)                       'AZUAY
                        UrlServicio = Strings.Encrypt(79345)    'Esta opcion es ficticio activar cuando sea otra provincia
                End Select
            End If

            Dim certificate As New System.Security.Cryptography.X509Certificates.X509Certificate2(certificado, clave)
            Dim postBytes As Byte() = Text.Encoding.UTF8.GetBytes(objRecepcion.comprobanteXml.ToString)
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim request As HttpWebRequest = WebRequest.Create(UrlServicio)
            request.ClientCertificates.Add(certificate)
            request.Method = Strings.Encrypt(4932)
            request.Timeout = 10000
            request.ContentType = Strings.Encrypt(80803)
            request.ContentLength = postBytes.Length
            Dim res As String = EnviarYLeer(request, postBytes)
            Dim param As New JObject
            param.Add(New JProperty(Strings.Encrypt(78805), objRecepcion.comprobanteXml))
            jsonEnvio = param.ToString

            jsonRespuesta = res.ToString
            xmlRespuesta = FuncionesPV.StringToXML(res.ToString)

            Return xmlRespuesta
        Catch ex As Exception
            errorServ = True
            MsgBox(ex.Message)
            MsgBox(Strings.Encrypt(80862))
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Status query by GET. Errors, including a reply that cannot be deserialized, are rethrown to
    ''' the caller.
    ''' </summary>
    Public Sub ConsultaEstatus(TK As String, claveConsultar As String)
        Try
            Dim UrlServicio As String = Strings.Encrypt(81300)                        'Script para pruebas
            Using client As New Net.Http.HttpClient()
                ' The header value is a fixed prefix followed by TK.
                client.DefaultRequestHeaders.Add(Strings.Encrypt(81430), Strings.Encrypt(81457) & TK)
                ' claveConsultar is appended to the URL after a fixed separator. The Using blocks
                ' dispose the response and the client when the block ends.
                Using response = client.GetAsync(UrlServicio & Strings.Encrypt(81472) & claveConsultar).Result
                    Dim res As String = response.Content.ReadAsStringAsync().Result
                    Dim codigoHttp = response.StatusCode
                    jsonRespuesta = res.ToString
                    Dim objRespuesta As RespuestaHaciendaPV
                    ' DeserializeObject returns Nothing for an empty body, and reading
                    ' respuesta_xml then throws a NullReferenceException, which is rethrown.
                    objRespuesta = JsonConvert.DeserializeObject(Of RespuestaHaciendaPV)(res)
                    ' In VB, Nothing compares equal to "", so a missing or empty respuesta_xml
                    ' skips decoding and xmlRespuesta keeps its previous value.
                    If objRespuesta.respuesta_xml <> "" Then
                        xmlRespuesta = FuncionesPV.DecodeBase64ToXML(objRespuesta.respuesta_xml)
                    End If
                    estadoFactura = objRespuesta.ind_estado
                    statusCode = response.StatusCode
                    mensajeRespuesta = Strings.Encrypt(81493) & statusCode & Strings.Encrypt(50067)
                    mensajeRespuesta &= Strings.Encrypt(81522) & estadoFactura
                End Using
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' There is no Try here, so network, parsing and missing-element errors all propagate to the
    ''' caller.
    ''' </summary>
    Public Function ConsultarEC(claveAcceso As String) As DatosTributarios
        Dim salida As String = String.Empty
        Dim estado As DatosTributarios = Nothing
        Dim url As String = Strings.Encrypt(81539)

        Dim data As String = Strings.Encrypt(81703)
        data &= Strings.Encrypt(81947)
        data &= Strings.Encrypt(81982)
        data &= Strings.Encrypt(82011)
        data &= Strings.Encrypt(82068) & claveAcceso & Strings.Encrypt(82117)
        data &= Strings.Encrypt(82168)
        data &= Strings.Encrypt(82227)
        data &= Strings.Encrypt(82258)

        ' Encoding.ASCII replaces any non-ASCII character in claveAcceso with '?'.
        Dim postBytes As Byte() = Encoding.ASCII.GetBytes(data)
        Dim request As HttpWebRequest = CType(HttpWebRequest.Create(url), HttpWebRequest)
        request.Method = Strings.Encrypt(4932)
        request.ContentLength = postBytes.Length
        request.ContentType = Strings.Encrypt(82297)

        Dim requestStream As Stream = request.GetRequestStream()
        requestStream.Write(postBytes, 0, postBytes.Length)
        requestStream.Close()
        Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)

        ' GetResponse already throws for error statuses, so this test only skips reading on other
        ' success codes. In that case salida stays empty and the Remove below throws.
        If response.StatusCode = HttpStatusCode.OK Then
            Dim responseStream As Stream = response.GetResponseStream()
            Dim responseStreamReader As New StreamReader(responseStream)
            salida = responseStreamReader.ReadToEnd
        End If

        ' HtmlDecode turns escaped markup such as &lt; back into characters, so that the embedded
        ' document can be loaded as XML.
        salida = WebUtility.HtmlDecode(salida)

        response.Close()
        ' The removal spans from one character before the first '?' through one character after
        ' the last '?'. For example, with '?' at indexes 5 and 40, pos1 is 4 and pos2 is 42, so
        ' Remove(4, 38) deletes characters 4 to 41. If no '?' is present, pos1 is -2 and Remove
        ' throws ArgumentOutOfRangeException.
        Dim pos1 As Integer = salida.IndexOf("?"c) - 1
        Dim pos2 As Integer = salida.LastIndexOf("?"c) + 2
        salida = salida.Remove(pos1, pos2 - pos1)

        ' A fixed prefix is put in front of the trimmed text before it is loaded.
        salida = Strings.Encrypt(82314) & salida

        Dim doc As New Xml.XmlDocument
        doc.LoadXml(salida)

        Dim nodo As Xml.XmlNode = doc.SelectSingleNode(Strings.Encrypt(82391))

        estado = New DatosTributarios
        ' Each field takes the first element with that tag name. If the element is absent, the
        ' indexer yields Nothing and .InnerText throws NullReferenceException.
        estado.claveAcceso = doc.GetElementsByTagName(Strings.Encrypt(82428))(0).InnerText
        estado.numeroAutorizacion = doc.GetElementsByTagName(Strings.Encrypt(82391))(0).InnerText
        ' Convert.ToDateTime uses the current culture and throws FormatException for text it
        ' cannot parse. Because the field is a String, the parsed DateTime is turned back into
        ' text in the current culture's format.
        estado.FechaAutorizacion = Convert.ToDateTime(doc.GetElementsByTagName(Strings.Encrypt(82451))(0).InnerText)
        estado.Estado = doc.GetElementsByTagName(Strings.Encrypt(82486))(0).InnerText

        Return estado

    End Function
    ''' <summary>
    ''' Plain data holder that ConsultarEC fills from the authorization reply.
    ''' </summary>
    Public Class DatosTributarios
        Public claveAcceso As String
        Public numeroAutorizacion As String
        Public FechaAutorizacion As String
        Public Estado As String
    End Class

    ''' <summary>Writes the body, reads the whole reply as text, and closes the request and reply streams.</summary>
    Private Function EnviarYLeer(request As HttpWebRequest, postBytes As Byte()) As String
        ' Opening the request stream sends the headers, so ContentLength must already equal the
        ' number of bytes written.
        Using requestStream As Stream = request.GetRequestStream
            requestStream.Write(postBytes, 0, postBytes.Length)
        End Using
        ' GetResponse throws a WebException for 4xx and 5xx replies, so error bodies reach callers
        ' only through that exception, never as the returned string.
        Using response As WebResponse = request.GetResponse
            Using responseReader As New StreamReader(response.GetResponseStream)
                Return responseReader.ReadToEnd
            End Using
        End Using
    End Function

End Class
