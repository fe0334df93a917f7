' Sends a record's XML as the body of an HTTPS POST, authenticated with a client certificate, to
' one of four fixed SOAP addresses, and parses the reply into xmlRespuesta. The caller picks test
' or production and the certificate kind. The results are left in the object's properties, so
' callers read xmlRespuesta and errorServ after EnvioDatosWR returns. A failure is shown in a
' message box and flagged in errorServ; it is not thrown.
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.IO
Imports System.Text
Imports System.Xml

Public Class ComunicacionVF

    Public Property xmlRespuesta As XmlDocument
    Public Property jsonEnvio As String = "" 'JSON Envio
    Public Property jsonRespuesta As String = "" 'JSON Respuesta
    Public Property mensajeRespuesta As String = "" 'Mensaje Respuesta
    Public Property estadoFactura As String = "" 'Estado Factura
    Public Property statusCode As String = "" 'Estado Servidor
    Public Property errorServ As Boolean = False 'Error Servidor

    Public Sub EnvioDatosWR(ByVal certificado As String, ByVal clave As String, ByVal objRecepcion As RecepcionPV, ByVal UsarServidorPruebas As Boolean, ByVal tipoCertificadoSello As Boolean)
        ' Without an active licence the method returns before errorServ is reset, so errorServ and
        ' xmlRespuesta keep whatever the previous send left in them.
        If Not FuncionesComunes.licenciaActiva Then Exit Sub
        Try
            errorServ = False
            Dim URLServ As String

            ' The two flags select one of four hosts; for example, UsarServidorPruebas=True with
            ' tipoCertificadoSello=False selects the prewws10 address.
            If UsarServidorPruebas Then
                If tipoCertificadoSello Then
                    URLServ = "https://prewws2.aeat.es/wlpl/TIKE-CONT/ws/SistemaFacturacion/VerifactuSOAP"
                Else
                    URLServ = "https://prewws10.aeat.es/wlpl/TIKE-CONT/ws/SistemaFacturacion/VerifactuSOAP"
                End If
            Else
                If tipoCertificadoSello Then
                    URLServ = "https://www2.agenciatributaria.gob.es/wlpl/TIKE-CONT/ws/SistemaFacturacion/VerifactuSOAP"
                Else
                    URLServ = "https://www10.agenciatributaria.gob.es/wlpl/TIKE-CONT/ws/SistemaFacturacion/VerifactuSOAP"
                End If
            End If

            ' The chosen address is passed through Configuracion.DireccionServicio, and only its
            ' result is requested.
            URLServ = Configuracion.DireccionServicio(URLServ)

            Dim cert As New X509Certificate2(certificado, clave)
            Dim datos As Byte() = Encoding.UTF8.GetBytes(objRecepcion.comprobanteXml.ToString())
            ' This forces TLS 1.2 before the request is created; ServicePointManager is
            ' process-wide, so other connections in the process are affected too.
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

            Dim WR As HttpWebRequest = DirectCast(WebRequest.Create(URLServ), HttpWebRequest)
            WR.ClientCertificates.Add(cert)
            WR.Method = "POST"
            ' The timeout is in milliseconds: 10 seconds each for the request stream and the
            ' response.
            WR.Timeout = 10000
            WR.ContentType = "application/soap+xml; charset=utf-8"
            ' ContentLength is the UTF-8 byte count, not the character count, because accented
            ' characters take more than one byte.
            WR.ContentLength = datos.Length

            Dim Stream As Stream = WR.GetRequestStream()
            Stream.Write(datos, 0, datos.Length)
            Stream.Close()

            ' GetResponse throws WebException on an HTTP error status, so a fault returned with
            ' such a status ends in the Catch with xmlRespuesta unchanged.
            Dim WResponse As WebResponse = WR.GetResponse()
            Dim StreamResponse As Stream = WResponse.GetResponseStream()
            Dim StreamReader As StreamReader = New StreamReader(StreamResponse)
            Dim responseFromServer As String = StreamReader.ReadToEnd()
            StreamReader.Close()
            WResponse.Close()

            xmlRespuesta = FuncionesPV.StringToXML(responseFromServer)
        Catch ex As Exception
            ' errorServ is reset at the start of each send, so it reflects only this send.
            errorServ = True
            MsgBox("Error en el envío : " & ex.Message & "", MsgBoxStyle.OkOnly)
        End Try
    End Sub

End Class
