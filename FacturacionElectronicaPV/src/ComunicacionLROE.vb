' Sends electronic invoice documents to remote HTTP services, cancels them and queries their
' status, keeping the outcome of the latest call in the public properties of ComunicacionLROE.
' Callers create an instance, call one of the sending or query methods with a RecepcionPV or a
' document key, then read xmlRespuesta, jsonRespuesta, mensajeRespuesta, estadoFactura, statusCode
' or errorServ. EnvioDatos and ConsultaEstatus rethrow failures, while EnvioDatosWR and
' AnulacionDatosWR catch them, show a message box and set errorServ instead. EnvioDatosWR gzips
' the invoice with Zip and carries issuer metadata in a header. ConsultarEC posts a SOAP envelope
' and maps the first matching elements of the reply into a DatosTributarios.
Imports System.Web
Imports System.Net
Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports System.Net.Http.Headers
Imports FacturacionElectronicaPV.RespuestaHaciendaPV
Imports System.Data.SqlClient
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.ServiceModel
Imports System.Xml
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO.Compression

Public Class ComunicacionLROE
    ''' <summary>
    ''' Parsed reply of the last call. EnvioDatosWR leaves it unchanged when the reply body is
    ''' empty, and ConsultaEstatus leaves it unchanged when respuesta_xml is empty.
    ''' </summary>
    Public Property xmlRespuesta As System.Xml.XmlDocument
    Public Property jsonEnvio As String = ""
    Public Property jsonRespuesta As String = ""
    Public Property mensajeRespuesta As String = ""
    Public Property estadoFactura As String = ""
    ''' <summary>
    ''' Holds the numeric HTTP code as text, so 200 becomes "200". Only ConsultaEstatus sets it.
    ''' </summary>
    Public Property statusCode As String = ""
    ''' <summary>
    ''' Set to True by the catch blocks of EnvioDatosWR and AnulacionDatosWR, which do not rethrow.
    ''' No method here resets it, so a reused instance stays flagged after one failure.
    ''' </summary>
    Public Property errorServ As Boolean = False

    ''' <summary>
    ''' Plain holder that ConsultarEC fills from the first claveAcceso, numeroAutorizacion,
    ''' fechaAutorizacion and estado elements of its reply.
    ''' </summary>
    Public Class DatosTributarios

        Public claveAcceso As String
        Public numeroAutorizacion As String
        ''' <summary>
        ''' Stored as text after a round trip through Convert.ToDateTime, so its format follows the
        ''' current culture rather than the reply.
        ''' </summary>
        Public FechaAutorizacion As String
        Public Estado As String

    End Class


    ''' <summary>
    ''' Posts the invoice with HttpClient and blocks on .Result until the reply arrives. Any
    ''' exception is rethrown to the caller.
    ''' </summary>
    Public Sub EnvioDatos(TK As String, objRecepcion As RecepcionPV)

        Try

            Dim UrlPeticion As String = "https://servicio-facturas.example/api/ComprobantesElectronicos"

            Dim ClienteHttp As New HttpClient()

            Dim objBodyRequest As New JObject()

            ' jsonEnvio records the invoice wrapped under ComprobanteElectronico, while the
            ' request body below is the invoice text itself, sent with a JSON content type.
            objBodyRequest.Add(New JProperty("ComprobanteElectronico", objRecepcion.comprobanteXml))

            jsonEnvio = objBodyRequest.ToString()

            Dim ContentPeticion = New StringContent(objRecepcion.comprobanteXml.ToString(), Encoding.UTF8, "application/json")

            ' The modal message box blocks this thread until the user dismisses it, so the post
            ' only starts after that.
            MsgBox("Enviando...")

            Dim Mensaje As HttpResponseMessage = ClienteHttp.PostAsync(UrlPeticion, ContentPeticion).Result

            Dim ContentoRespuesta As String = Mensaje.Content.ReadAsStringAsync().Result

            ' Example: a 404 reply yields "Respuesta: 404 enviado". The code is recorded whatever
            ' it is, since PostAsync does not throw on error statuses.
            mensajeRespuesta = "Respuesta: " & CInt(Mensaje.StatusCode) & " enviado"

            jsonRespuesta = ContentoRespuesta.ToString()

            xmlRespuesta = FuncionesPV.StringToXML(ContentoRespuesta.ToString())

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Compresses the UTF-8 bytes of str into gzip format. The inner Using disposes the GZipStream
    ''' before mso.ToArray, so the final block and gzip footer are written first; otherwise the
    ''' array would be truncated.
    ''' </summary>
    Public Shared Function Zip(ByVal str As String) As Byte()
        Dim bytes = Encoding.UTF8.GetBytes(str)
        Using msi = New MemoryStream(bytes), mso = New MemoryStream()
            Using gs = New GZipStream(mso, CompressionMode.Compress)
                msi.CopyTo(gs)
            End Using
            Return mso.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Inverse of Zip: it inflates gzip bytes and decodes them as UTF-8. Input that is not gzip
    ''' data makes the GZipStream throw.
    ''' </summary>
    Public Shared Function Unzip(bytes As Byte()) As String
        Using msi = New MemoryStream(bytes), mso = New MemoryStream()
            Using gs = New GZipStream(msi, CompressionMode.Decompress)
                gs.CopyTo(mso)
            End Using
            Return Encoding.UTF8.GetString(mso.ToArray())
        End Using
    End Function


    ''' <summary>
    ''' Sends the gzip-compressed invoice through HttpWebRequest with a client certificate and puts
    ''' issuer data in a Factura header. Failures end in errorServ plus a message box, so callers
    ''' must check errorServ rather than catch.
    ''' </summary>
    Public Sub EnvioDatosWR(certificado As String, clave As String, objRecepcion As RecepcionPV, UsarServidorPruebas As Boolean, provincia As String, emisor As EmisorPV, Optional esEmpresa As Boolean = True)

        Try

            Dim UrlPeticion As String = "https://servicio-facturas.example/api/ComprobantesElectronicos"

            ' provincia is read with .Length, so it must not be Nothing; an empty string keeps the
            ' default address. The second block repeats the same province mapping after replacing
            ' the base address. As a result, a recognized province ends on the same address
            ' whatever UsarServidorPruebas is, and the flag only changes the result for other
            ' provinces.
            If provincia.Length > 0 Then
                Select Case provincia
                    Case "HERNANDEZ"
                        UrlPeticion = "http://10.0.4.204/EnvioTercerosPV.General.Services.Web/api/services/app/FacturaELectronica/EnviarFactura"
                    Case "SUBAWI"
                        UrlPeticion = "http://10.0.9.122/EnvioTercerosPV.General.Services.Web/api/services/app/FacturaELectronica/EnviarFactura"
                    Case Else

                End Select
            End If


            If UsarServidorPruebas = False Then

                UrlPeticion = "http://10.0.0.90/EnvioTercerosPV.General.Services.Web/api/services/app/FacturaELectronica/EnviarFactura"

                If provincia.Length > 0 Then
                    Select Case provincia
                        Case "HERNANDEZ"
                            UrlPeticion = "http://10.0.4.204/EnvioTercerosPV.General.Services.Web/api/services/app/FacturaELectronica/EnviarFactura"
                        Case "SUBAWI"
                            UrlPeticion = "http://10.0.9.122/EnvioTercerosPV.General.Services.Web/api/services/app/FacturaELectronica/EnviarFactura"
                        Case Else

                    End Select
                End If
            End If

            ' The address chosen above is passed through Configuracion.DireccionServicio, and its
            ' result is the one actually requested.
            UrlPeticion = Configuracion.DireccionServicio(UrlPeticion)

            ' Loads the certificate file at certificado with password clave. A bad path or
            ' password throws and ends in the catch block.
            Dim cert As X509Certificate2 = New X509Certificate2(certificado, clave)

            Dim plainTextBytes As Byte() = Zip(objRecepcion.comprobanteXml.ToString())

            'Creación del Web Resquest para el envío.
            ServicePointManager.Expect100Continue = True
            ' ServicePointManager settings are process-wide, so they also apply to later requests
            ' made elsewhere in the application.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            Dim objWr As HttpWebRequest = HttpWebRequest.Create(UrlPeticion)

            objWr.ClientCertificates.Add(cert)

            objWr.Method = "POST"

            ' 10000 ms, so the request gives up after 10 seconds.
            objWr.Timeout = 10000 'Tiempo de espera que debe esperar

            objWr.AutomaticDecompression = DecompressionMethods.GZip

            ' Content-Encoding gzip tells the service the body is the output of Zip. ContentLength
            ' below is therefore the compressed length, not the XML length.
            objWr.Headers.Add(HttpRequestHeader.ContentEncoding, "gzip")
            objWr.Headers.Add(HttpRequestHeader.AcceptEncoding, "gzip")

            Dim objBodyRequest As JObject

            ' Company issuers send RazonSocial with the full name. Otherwise the name is split
            ' into a first name and two surnames.
            If esEmpresa = True Then
                ' Anio is the current year from the local clock, not a date taken from the
                ' invoice.
                objBodyRequest = New JObject(
                        New JProperty("DocumentLROE",
                            New JObject(
                                New JProperty("Tipo_Documento", "FE"),
                                New JProperty("Codigo_Contable", "CC"),
                                New JProperty("Emisor",
                                    New JObject(
                                        New JProperty("Ruc", emisor.Identificacion_Numero),
                                        New JProperty("Tipo_Identificacion_Emisor", "02"),
                                        New JProperty("RazonSocial", emisor.Nombre)
                                    )
                                ),
                                New JProperty("Atributos",
                                    New JObject(
                                        New JProperty("Validar", True),
                                        New JProperty("Anio", DateTime.Now.Year.ToString())
                                    )
                                )
                            )
                        )
                    )
            Else
                Dim separador() As String
                Dim num As Integer = 0
                Dim apellido1 As String = ""
                Dim apellido2 As String = ""
                Dim nombre1 As String = emisor.Nombre

                ' Words are read from last to first: the last becomes apellido1, the one before it
                ' apellido2, and each further word overwrites nombre1, which therefore ends as the
                ' first word. For "A B C D": apellido1 = D, apellido2 = C, nombre1 = A, and B is
                ' dropped. For "A D": apellido1 = D, apellido2 = A, and nombre1 stays the whole
                ' name. Consecutive spaces yield empty entries that count as words.
                separador = emisor.Nombre.Split(" ")
                For i As Integer = separador.GetUpperBound(0) To separador.GetLowerBound(0) Step -1

                    If num = 0 Then
                        apellido1 = separador(i)
                    ElseIf num = 1 Then
                        apellido2 = separador(i)
                    Else
                        nombre1 = separador(i)
                    End If

                    num += 1

                Next

                objBodyRequest = New JObject(
                        New JProperty("DocumentLROE",
                            New JObject(
                                New JProperty("Tipo_Documento", "FE"),
                                New JProperty("Codigo_Contable", "CC"),
                                New JProperty("Emisor",
                                    New JObject(
                                        New JProperty("Ruc", emisor.Identificacion_Numero),
                                        New JProperty("Tipo_Identificacion_Emisor", "02"),
                                        New JProperty("PrimerNombre", nombre1),
                                        New JProperty("PrimerApellido", apellido1),
                                        New JProperty("SegundoApellido", apellido2)
                                    )
                                ),
                                New JProperty("Atributos",
                                    New JObject(
                                        New JProperty("Validar", True),
                                        New JProperty("Anio", DateTime.Now.Year.ToString())
                                    )
                                )
                            )
                        )
                    )

            End If


            ' AppId and Basic authorization are fixed values sent on every call, alongside the
            ' client certificate.
            objWr.Headers.Add("AppId", "<APP_ID>")

            objWr.Headers.Add("Authorization", "Basic <CREDENCIALES_BASE64>")

            ' The invoice metadata travels in a header, not the body; the line breaks of the indented
            ' JSON (CR LF on Windows) are removed so it fits one header value.
            objWr.Headers.Add("Factura", objBodyRequest.ToString().Replace(vbCr, "").Replace(vbLf, ""))

            objWr.ContentType = "application/json; charset=utf-8"

            objWr.ContentLength = plainTextBytes.Length

            ' GetRequestStream starts the request, so all headers and ContentLength must already
            ' be set here; changing them afterwards throws.
            objWr.GetRequestStream().Write(plainTextBytes, 0, plainTextBytes.Length)

            Dim contentoRespuesta As String = ""

            'Lectura de la respuesta.
            Using webResponse As HttpWebResponse = objWr.GetResponse()
                Dim responseStream As Stream = webResponse.GetResponseStream()
                ' If the reply reports gzip or deflate, the stream is wrapped so it is inflated
                ' before reading.
                If webResponse.ContentEncoding.ToLower().Contains("gzip") Then
                    responseStream = New GZipStream(responseStream, CompressionMode.Decompress)
                ElseIf webResponse.ContentEncoding.ToLower().Contains("deflate") Then
                    responseStream = New DeflateStream(responseStream, CompressionMode.Decompress)
                End If
                ' The reply is decoded with Encoding.Default, not the UTF-8 used to build the
                ' request.
                Dim sr As StreamReader = New StreamReader(responseStream, System.Text.Encoding.Default)
                Dim respuesta As String = sr.ReadToEnd()
                responseStream.Close()
                contentoRespuesta = respuesta
            End Using

            ' An empty reply leaves xmlRespuesta as it was from any earlier call.
            If contentoRespuesta.Length > 0 Then

                xmlRespuesta = FuncionesPV.StringToXML(contentoRespuesta.ToString())

            End If

        Catch ex As Exception
            errorServ = True
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Posts the invoice as uncompressed UTF-8 to an address chosen from provincia and
    ''' UsarServidorPruebas. Certificate loading and error handling match EnvioDatosWR.
    ''' </summary>
    Public Sub AnulacionDatosWR(certificado As String, clave As String, objRecepcion As RecepcionPV, UsarServidorPruebas As Boolean, provincia As String)

        Try

            Dim UrlPeticion As String = "https://servicio-facturas-certificacion.example/api/ComprobantesElectronicos"

            ' Unlike EnvioDatosWR, each recognized province maps to a different address depending
            ' on UsarServidorPruebas. The result is used directly, without
            ' Configuracion.DireccionServicio.
            If provincia.Length > 0 Then
                Select Case provincia
                    Case "HERNANDEZ"
                        UrlPeticion = "https://servicio-facturas.example/api/ComprobantesElectronicos"
                    Case "SUBAWI"
                        UrlPeticion = "https://servicio-facturas-sucursal.example/api/ComprobantesElectronicos"
                    Case Else

                End Select
            End If


            If UsarServidorPruebas = False Then

                UrlPeticion = "https://servicio-facturas-pruebas.example/api/ComprobantesElectronicos"

                If provincia.Length > 0 Then
                    Select Case provincia
                        Case "HERNANDEZ"
                            UrlPeticion = "https://servicio-facturas-pruebas.example/api/ComprobantesElectronicos"
                        Case "SUBAWI"
                            UrlPeticion = "https://servicio-facturas-sucursal-pruebas.example/api/ComprobantesElectronicos"
                        Case Else

                    End Select
                End If
            End If

            Dim cert As X509Certificate2 = New X509Certificate2(certificado, clave)

            Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(objRecepcion.comprobanteXml.ToString())

            'Creación del Web Resquest para el envío.
            ServicePointManager.Expect100Continue = True
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            Dim objWr As HttpWebRequest = HttpWebRequest.Create(UrlPeticion)

            objWr.ClientCertificates.Add(cert)

            objWr.Method = "POST"
            objWr.ContentType = "application/json; encoding='utf-8'"
            objWr.ContentLength = plainTextBytes.Length
            objWr.GetRequestStream().Write(plainTextBytes, 0, plainTextBytes.Length)

            'Lectura de la respuesta.
            Dim webResponse As WebResponse = objWr.GetResponse()
            Dim strReader = webResponse.GetResponseStream()
            Dim sr As StreamReader = New StreamReader(strReader)
            Dim result As String = sr.ReadToEnd()

            ' jsonEnvio and jsonRespuesta are set only after a successful reply, so a failed call
            ' leaves their earlier values.
            Dim objJSonEnvio As New JObject()

            objJSonEnvio.Add(New JProperty("ComprobanteElectronico", objRecepcion.comprobanteXml))

            jsonEnvio = objJSonEnvio.ToString()

            jsonRespuesta = result.ToString()

            xmlRespuesta = FuncionesPV.StringToXML(result.ToString())

        Catch ex As Exception
            errorServ = True
            MsgBox(ex.Message)

        End Try

    End Sub


    ''' <summary>
    ''' Queries one document's status by GET with a bearer token, appending claveConsultar as-is as
    ''' the Documento query value. It fills estadoFactura, statusCode and mensajeRespuesta from the
    ''' JSON reply and rethrows errors.
    ''' </summary>
    Public Sub ConsultaEstatus(TK As String, claveConsultar As String)

        Try
            Dim UrlPeticion As String = "https://servicio-facturas.example/api/ComprobantesElectronicos"

            Dim ClienteHttp As New HttpClient()

            ClienteHttp.DefaultRequestHeaders.Add("Authorization", "Bearer " & TK)

            Dim Mensaje As HttpResponseMessage = ClienteHttp.GetAsync(UrlPeticion + "?Documento=" + claveConsultar).Result

            Dim ContentoRespuesta As String = Mensaje.Content.ReadAsStringAsync().Result

            Dim estatusHTTP As HttpStatusCode = Mensaje.StatusCode

            jsonRespuesta = ContentoRespuesta.ToString()

            ' A reply body of null deserializes to Nothing, and reading objResp.respuesta_xml on
            ' the next line then throws.
            Dim objResp As RespuestaHaciendaPV = JsonConvert.DeserializeObject(Of RespuestaHaciendaPV)(ContentoRespuesta)

            ' respuesta_xml carries the XML reply as Base64. In VB, comparing with "" also treats
            ' Nothing as empty, so no decode happens then.
            If objResp.respuesta_xml <> "" Then

                xmlRespuesta = FuncionesPV.DecodeBase64ToXML(objResp.respuesta_xml)


            End If

            estadoFactura = objResp.ind_estado

            ' CInt gives the numeric code, which is stored as text in the String property.
            statusCode = CInt(Mensaje.StatusCode)

            ' Example: status 200 and ind_estado X give two lines, "Consulta HTTPStatusCode: 200"
            ' and "Consulta estado: X".
            mensajeRespuesta = "Consulta HTTPStatusCode: " & statusCode & vbCrLf

            mensajeRespuesta = mensajeRespuesta & "Consulta estado: " & estadoFactura

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Looks up an access key through a hand-built SOAP envelope and returns the first claveAcceso,
    ''' numeroAutorizacion, fechaAutorizacion and estado found in the reply. Unlike the other
    ''' methods, it has no catch and sets none of the class properties.
    ''' </summary>
    Public Function ConsultarEC(ByVal claveAcceso As String) As DatosTributarios

        Dim RespuestaServer As String = String.Empty
        Dim objDatosTributarios As DatosTributarios = Nothing

        Dim laURL As String = "http://portal-consultas.example/ApiRecepcionSriIntegrado/ConsultaClaveAcceso.aspx?wsdl"
        Dim datos_post As String = ""
        datos_post = datos_post + "<soapenv:Envelope xmlns:soapenv=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:Seg=""http://portal-consultas.example/Seguridad.AutenticacionAplicacionCliente"">"
        datos_post = datos_post + "<soapenv:Header/>"
        datos_post = datos_post + "<soapenv:Body>"
        datos_post = datos_post + "<Seg:ConsultaClaveAcceso>"
        ' claveAcceso is inserted without XML escaping and the envelope is encoded as ASCII, so
        ' the key must be plain ASCII without markup characters.
        datos_post = datos_post + "<Seg:sClaveAcceso>" & claveAcceso & "</Seg:sClaveAcceso>"
        datos_post = datos_post + "</Seg:ConsultaClaveAcceso>"
        datos_post = datos_post + "</soapenv:Body>"
        datos_post = datos_post + "</soapenv:Envelope>"

        Dim byteArray As Byte() = System.Text.ASCIIEncoding.ASCII.GetBytes(datos_post)
        Dim request As System.Net.HttpWebRequest
        request = DirectCast(WebRequest.Create(laURL), System.Net.HttpWebRequest)
        request.Method = "POST"
        request.ContentLength = byteArray.Length
        request.ContentType = "text/xml"
        Dim dataStream As Stream = request.GetRequestStream()
        dataStream.Write(byteArray, 0, byteArray.Length)
        dataStream.Close()
        Dim response As System.Net.HttpWebResponse
        response = CType(request.GetResponse(), HttpWebResponse)

        ' For a non-OK success code the body is not read and RespuestaServer stays empty, so the
        ' '?' search below finds nothing.
        If (response.StatusCode = HttpStatusCode.OK) Then
            Dim datastream1 As Stream = response.GetResponseStream()
            Dim reader As New StreamReader(datastream1)
            RespuestaServer = reader.ReadToEnd()
        End If

        ' HtmlDecode turns entity-escaped markup such as &lt; into real tags, so XML sent as
        ' escaped text inside the envelope becomes parseable elements.
        RespuestaServer = System.Net.WebUtility.HtmlDecode(RespuestaServer)

        response.Close()

        ' Removes everything from one character before the first '?' to one character after the
        ' last '?', which strips declarations such as <?xml ...?> and all text between them.
        ' Example: in "<?xml v?><a/>" the '?' are at 1 and 7, so First = 0 and Last = 9, and 9
        ' characters are removed, leaving "<a/>". With no '?', First is -2 and Remove throws.
        Dim First As Integer = RespuestaServer.IndexOf("?"c) - 1
        Dim Last As Integer = RespuestaServer.LastIndexOf("?"c) + 2
        Dim CarsToWipe As Integer = Last - First

        RespuestaServer = RespuestaServer.Remove(First, CarsToWipe)

        ' A fresh declaration is prepended, and the remaining text must form one well-formed
        ' document or LoadXml throws.
        RespuestaServer = "<?xml  version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "UTF-8" & Chr(34) & "?>" & RespuestaServer

        Dim document As XmlDocument = New XmlDocument()
        document.LoadXml(RespuestaServer)
        Dim root As XmlNode = document.SelectSingleNode("numeroAutorizacion")

        objDatosTributarios = New DatosTributarios()

        Dim Encontrado As Boolean = True

        ' GetElementsByTagName matches the qualified name anywhere in the document. When no
        ' element matches, (0) is Nothing and .InnerText throws.
        objDatosTributarios.claveAcceso = document.GetElementsByTagName("claveAcceso")(0).InnerText
        objDatosTributarios.numeroAutorizacion = document.GetElementsByTagName("numeroAutorizacion")(0).InnerText
        objDatosTributarios.FechaAutorizacion = Convert.ToDateTime(document.GetElementsByTagName("fechaAutorizacion")(0).InnerText)
        objDatosTributarios.Estado = document.GetElementsByTagName("estado")(0).InnerText

        Return objDatosTributarios

    End Function


End Class
