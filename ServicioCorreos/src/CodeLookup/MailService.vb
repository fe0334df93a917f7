' Sends one e-mail by posting a JSON request to the HTTP service set in the application settings.
' SendMail reads the first attachment and an optional logo from disk and encodes them as Base64.
' It points a {{LOGO}} placeholder in the body at the embedded image, fills a MailRequest,
' serializes it and posts it. It returns True on an OK or Accepted reply and throws on every
' failure, so callers never see False.
Imports ServicioCorreos
Imports System.IO
Imports System.Web.Script.Serialization
Imports System.Net

Namespace Global.CodeLookup
Module MailService
    Public Function SendMail(ByVal fromAddress As String, ByVal fromName As String, ByVal toAddress As String, ByVal subject As String, ByVal body As String, ByVal attachments As List(Of String), Optional ByVal logoPath As String = "", Optional ByVal license As String = "-") As Boolean
        Try
            Dim serviceUrl As String = ServicioCorreos.My.Settings.UrlServicioCorreo
            Dim clientToken As String = "YOUR_CLIENT_TOKEN"
            Dim attachmentPath As String = ""
            Dim pdfBase64 As String = ""
            Dim pdfName As String = ""
            ' A null list makes the comparison Nothing, which the If treats as false. Only the
            ' first path is sent; any later paths are ignored.
            If attachments?.Count > 0 Then
                attachmentPath = attachments(0)
            End If
            If Not String.IsNullOrWhiteSpace(attachmentPath) Then
                ' A missing attachment aborts the send. A missing logo is skipped silently further
                ' down.
                If Not File.Exists(attachmentPath) Then Throw New Exception("No se encontró el archivo adjunto: " & attachmentPath)
                Dim attachmentBytes As Byte() = File.ReadAllBytes(attachmentPath)
                pdfBase64 = Convert.ToBase64String(attachmentBytes)
                pdfName = Path.GetFileName(attachmentPath)
            End If
            Dim htmlBody As String = body
            Dim imageBase64 As String = ""
            Dim imageName As String = ""
            Dim imageType As String = ""
            Dim imageContentId As String = ""
            ' The image fields stay empty unless the logo file exists and the body contains the
            ' placeholder.
            If Not String.IsNullOrWhiteSpace(logoPath) AndAlso File.Exists(logoPath) Then
                If htmlBody.Contains("{{LOGO}}") Then
                    imageContentId = Guid.NewGuid().ToString().Replace("-", "")
                    ' Every occurrence of the placeholder gets the same content id. The Base64
                    ' image is sent with this id so the HTML can refer to it.
                    htmlBody = htmlBody.Replace("{{LOGO}}", "cid:" & imageContentId)
                    Dim imageBytes As Byte() = File.ReadAllBytes(logoPath)
                    imageBase64 = Convert.ToBase64String(imageBytes)
                    imageName = Path.GetFileName(logoPath)
                    ' Lowercasing makes ".PNG" match ".png". Any extension not listed, such as
                    ' ".bmp", is sent as image/jpeg.
                    Dim extension As String = Path.GetExtension(logoPath).ToLower()
                    Select Case extension
                        Case ".jpg", ".jpeg"
                            imageType = "image/jpeg"
                        Case ".png"
                            imageType = "image/png"
                        Case ".gif"
                            imageType = "image/gif"
                        Case Else
                            imageType = "image/jpeg"
                    End Select
                End If
            End If
            ' cuerpo keeps the caller's body with any placeholder still in it, while cuerpoHtml
            ' carries the cid reference.
            Dim request = New MailService.MailRequest With {
                .licencia = license,
                .tokenCliente = clientToken,
                .remitente = fromAddress,
                .nombreRemitente = fromName,
                .destinatario = toAddress,
                .asunto = subject,
                .cuerpo = body,
                .cuerpoHtml = htmlBody,
                .nombrePdf = pdfName,
                .pdfBase64 = pdfBase64,
                .imagenBase64 = imageBase64,
                .nombreImagen = imageName,
                .tipoImagen = imageType,
                .contentIdImagen = imageContentId
                }
            Dim serializer As New JavaScriptSerializer()
            ' The Base64 attachment and logo can exceed the serializer's default length limit, so
            ' the limit is raised to the maximum.
            serializer.MaxJsonLength = Int32.MaxValue
            Dim json As String = serializer.Serialize(request)
            Dim data As Byte() = Text.Encoding.UTF8.GetBytes(json)
            ' This setting is process-wide, so it also affects every later request in the
            ' application.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Dim webRequest As HttpWebRequest = DirectCast(Net.WebRequest.Create(serviceUrl), HttpWebRequest)
            webRequest.Method = "POST"
            webRequest.ContentType = "application/json; charset=utf-8"
            webRequest.Accept = "application/json"
            webRequest.Timeout = 60000
            webRequest.ReadWriteTimeout = 60000
            ' The length comes from the UTF-8 bytes, not the string. For "ñ" that is 2 bytes
            ' against 1 character, so accented text would otherwise be cut short.
            webRequest.ContentLength = data.Length
            Using requestStream As Stream = webRequest.GetRequestStream()
                requestStream.Write(data, 0, data.Length)
            End Using
            Using response As HttpWebResponse = DirectCast(webRequest.GetResponse(), HttpWebResponse)
                ' Other success codes, such as 201, are turned into an exception with the numeric
                ' code.
                If response.StatusCode = HttpStatusCode.OK OrElse response.StatusCode = HttpStatusCode.Accepted Then
                    Return True
                Else
                    Throw New Exception("Correo no enviado. Código HTTP: " & CInt(response.StatusCode).ToString())
                End If
            End Using
        Catch we As WebException
            ' Errors with a response, such as a server rejection, give the server's body text.
            ' Errors without one, such as a timeout, fall back to the exception message. Either
            ' way the WebException is kept as the inner exception.
            Dim errorText As String = ""
            If we.Response IsNot Nothing Then
                Using errorResponse As HttpWebResponse = DirectCast(we.Response, HttpWebResponse)
                    Using reader As New StreamReader(errorResponse.GetResponseStream())
                        errorText = reader.ReadToEnd()
                    End Using
                End Using
            End If
            If errorText.Length > 0 Then
                Throw New Exception("Error al enviar correo: " & errorText, we)
            Else
                Throw New Exception("Error al enviar correo: " & we.Message, we)
            End If
        End Try
    End Function
    ''' <summary>
    ''' JavaScriptSerializer uses these property names as the JSON keys, so renaming one changes the
    ''' payload the service receives.
    ''' </summary>
    Public Class MailRequest
        Public Property licencia As String
        Public Property tokenCliente As String
        Public Property remitente As String
        Public Property nombreRemitente As String
        Public Property destinatario As String
        Public Property asunto As String
        Public Property cuerpo As String
        Public Property cuerpoHtml As String
        Public Property nombrePdf As String
        Public Property pdfBase64 As String
        Public Property imagenBase64 As String
        Public Property nombreImagen As String
        Public Property tipoImagen As String
        Public Property contentIdImagen As String
    End Class
End Module
End Namespace
