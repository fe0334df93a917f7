Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.IO
Imports System.Text

Public Class WhatsAppAzurePrueba

    Public Async Function EnviarFacturaWhatsappAsync(rutaPdf As String, telefonoCliente As String, nombreCliente As String, numeroFactura As String) As Task(Of Boolean)
        ' This setting is process-wide, so every later HTTPS call in the application is limited to
        ' TLS 1.2, not just this one.
        Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
        ' 1. Verificar que el archivo exista
        If Not IO.File.Exists(rutaPdf) Then
            Throw New Exception("Archivo PDF no encontrado: " & rutaPdf)
        End If

        ' --- CONFIGURACIÓN MANUAL DE AZURE (HARDCODED) ---
        Dim apiUrl As String = "https://workflow.example/webhook/sbx-whatsapp"
        Dim apiKey As String = "YOUR_API_KEY"
        ' ------------------------------------------------

        ' 2. Convertir archivo a Base64
        Dim bytesArchivo As Byte() = IO.File.ReadAllBytes(rutaPdf)
        ' The whole file is held in memory, and Base64 adds a third, so a 3 MB PDF becomes a 4 MB
        ' string.
        Dim base64Archivo As String = Convert.ToBase64String(bytesArchivo)

        ' 3. Crear el objeto que enviaremos a Azure
        Dim envioData = New With {
            .telefono = telefonoCliente,
            .nombre = nombreCliente,
            .codigo = numeroFactura,
            .nombreArchivo = IO.Path.GetFileName(rutaPdf),
            .base64 = base64Archivo
        }

        ' 4. Serializar a JSON
        Dim jsonContent As String = JsonConvert.SerializeObject(envioData)

        ' 5. Realizar la llamada HTTP
        Using client As New HttpClient()
            ' Timeout de 60 segundos (más margen para archivos grandes)
            client.Timeout = TimeSpan.FromSeconds(60)

            ' AGREGAR LA API KEY A LOS ENCABEZADOS (HEADERS)
            client.DefaultRequestHeaders.Add("ApiKey", apiKey)

            Dim content As New StringContent(jsonContent, Encoding.UTF8, "application/json")

            ' Hacemos el POST sin el parámetro de la Key en la URL
            Dim response As HttpResponseMessage = Await client.PostAsync(apiUrl, content)
            ' The body is read before the status check so that a failure carries the service's own
            ' reply in its message.
            Dim responseString As String = Await response.Content.ReadAsStringAsync()

            If Not response.IsSuccessStatusCode Then
                ' Si da 401 Unauthorized, es porque Azure rechazó la Key.
                Throw New Exception("Error en API Azure: " & responseString)
            End If

            ' Failures throw instead of returning, so this only ever yields True.
            Return True
        End Using
    End Function

End Class
