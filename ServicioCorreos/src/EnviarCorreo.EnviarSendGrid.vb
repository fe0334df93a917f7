' Sends one HTML e-mail over SMTP, using credits tracked by a remote WCF service, and includes
' helpers that build notification text. EnviarSendGrid drives the flow: CargarDatos loads the
' client id and sender address from the database, the WCF service reports the available credits,
' and the message is sent only when credits remain. After a successful send, one credit is
' charged, and the event is logged and recorded. The outcome is left in ResultStatus: 202 on
' success, 400 on failure or when no credits remain. A lock serializes concurrent sends because
' the class-level fields are shared.
Imports ServicioCorreos.ServicioCorreosWCF
Imports Utilidades
Imports System.Data.SqlClient
Imports System.Text
Imports System.Net.Mail
Imports ConexionBD
Imports System.Data.OleDb
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.ComponentModel.Design
Imports System.Web.Script.Serialization
Imports Redimensionar
Imports System.Net
Imports System.Security.Cryptography
Imports LiveSwitch.TextControl
Imports EnvioEmail


Partial Public Class EnviarCorreo


#Region "Declaración Variables"

#End Region

#Region "Funciones Auxiliares"

    ''' <summary>
    ''' Upper-cases the input and maps it through a Select Case; an input that matches no Case
    ''' returns ProveedorDestino's initial value.
    ''' </summary>
    Private Function LookupTemplate(ByVal ProveedorOrigen As String) As String
        Dim ProveedorDestino As String = ""

        Select Case UCase(ProveedorOrigen)
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
            Case ""
                ProveedorDestino = ""
        End Select

        Return ProveedorDestino

    End Function

    Private Function BuildNotificationBody(ByVal cliente As String, ByVal limit As String, ByVal PDTS As String, ByVal tit As String) As String
        Dim body As String = ""

        ' PDTS and limit each appear twice in the concatenation. GetDefaultValue() is appended
        ' after tit.
        body = "" & cliente & "" & PDTS & "" & limit & "" & PDTS & "" & limit & "" & tit & "" & GetDefaultValue() & "" & "" & ""
        Return body
    End Function

    Private Function BuildShortNotification(ByVal cliente As String, ByVal limit As String, ByVal PDTS As String, ByVal tit As String) As String
        Dim tablaDatos As String = ""
        ' Only cliente, tit and GetDefaultValue() go into the result; the other two parameters are
        ' not used.
        tablaDatos = "" & cliente & "" & tit & "" & GetDefaultValue() & "" & "" & ""
        Return tablaDatos
    End Function


    Private Function BuildPrefixedNotification(ByVal tituloCol1 As String, ByVal tituloCol2 As String, ByVal dato1 As String, ByVal tit As String) As String
        ' The prefix is added only when tituloCol2 is non-empty. tituloCol2 must not be Nothing,
        ' or .Length throws.
        If tituloCol2.Length > 0 Then tituloCol2 = "" & tituloCol2
        Dim tablaDatos As String = ""

        ' tituloCol2 comes before tituloCol1 in the output, then dato1 and tit.
        tablaDatos = "" & tituloCol2 & "" & tituloCol1 & "" & dato1 & "" & tit & "" & GetDefaultValue() & "" & "" & ""
        Return tablaDatos
    End Function


#End Region

#Region "Métodos Subs"

    Public Sub CargarDatos()
        Dim respuesta As DataTableReader
        Dim query_string As String

        ' Reads the single configuration row with ID_EMAIL = 0.
        query_string = "SELECT * FROM SELRILIA_MAIL WHERE ID_EMAIL=0"
        respuesta = _database.ConsultaBD_DataTableReader(query_string)

        ' When no row exists, ClientId and Attachments keep their previous values. A DBNull column
        ' becomes an empty string.
        If respuesta.Read Then
            ClientId = IIf(IsDBNull(respuesta("CORREO")), "", respuesta("CORREO"))
            ' Attachments holds the address that EnviarSendGrid later uses as the From address.
            Attachments = IIf(IsDBNull(respuesta("CORREO_ENVIO")), "", respuesta("CORREO_ENVIO"))
        End If

        respuesta.Close()

    End Sub

#End Region

#Region "Métodos Enviar"

#Region "Enviar emails por SENDGRID"
    ''' <summary>
    ''' The result is set to True on each path that assigns it; stored in an Integer, that is -1 in
    ''' VB. The real outcome is in ResultStatus.
    ''' </summary>
    Public Function EnviarSendGrid() As Integer

        ' Serializes sends so concurrent callers cannot interleave their use of MessageBody,
        ' ResultStatus and AvailableCredits.
        SyncLock LockObject

            EnviarSendGrid = True

            Try

                ' Must run first: ClientId is needed for the credit calls, and Attachments is
                ' needed for the sender address.
                CargarDatos()

                Dim binding As New ServiceModel.BasicHttpBinding()
                Dim endPoint As New ServiceModel.EndpointAddress(My.Settings.UrlServicioCorreosWCF)
                Dim service As ServiceModel.ChannelFactory(Of IService1) = New ServiceModel.ChannelFactory(Of IService1)(binding, endPoint)
                Dim wsProxy As IService1 = service.CreateChannel()

                ' When the service is inactive, AvailableCredits keeps whatever value it already
                ' had.
                If wsProxy.EstaActivo Then

                    AvailableCredits = wsProxy.CorreosDisponibles(ClientId)

                    Dim querylog As String = "Correos disponibles para usar con SendGrid: " & CType(AvailableCredits, String) & ". "

                    _database.Update_BD_Local("INSERT INTO LOG_EVENTS (INFO)", querylog, "")

                End If

                Dim oMailMessage As New System.Net.Mail.MailMessage
                Dim oSmtpClient As New System.Net.Mail.SmtpClient

                ' Default CORRECTO
                ResultStatus = 202

                ' A value of zero or less skips sending and sets status 400.
                If AvailableCredits > 0 Then
                    Try

                        oSmtpClient.Credentials = New System.Net.NetworkCredential(_smtpUser, SmtpPassword)

                        'Connect to sendgrid.net on port 587 (for TLS/STARTTLS); have your SMTP username/password ready
                        oSmtpClient.Host = SmtpHost
                        ' Port 587 with EnableSsl uses STARTTLS. Setting SecurityProtocol to TLS
                        ' 1.2 affects the whole process, not just this client.
                        oSmtpClient.Port = 587

                        'To use TLS 1.2 set System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

                        oSmtpClient.EnableSsl = True
                        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

                        ' The message has no To recipients; BccRecipient is its only addressee.
                        oMailMessage.Bcc.Add(BccRecipient)

                        oMailMessage.From = New System.Net.Mail.MailAddress(Attachments, _senderName, System.Text.Encoding.UTF8)      ' Dirección REMITENTE
                        oMailMessage.Subject = MessageSubject ' Asunto
                        oMailMessage.SubjectEncoding = System.Text.Encoding.UTF8
                        oMailMessage.Body = MessageBody   ' Cuerpo MSG

                        oMailMessage.BodyEncoding = System.Text.Encoding.UTF8

                        oMailMessage.Priority = System.Net.Mail.MailPriority.Normal 'Acá ponga la prioridad
                        oMailMessage.IsBodyHtml = True

                        If Not (IsNothing(Attachments2)) Then

                            ' Each entry is treated as a file path. A missing file throws, which
                            ' lands in the catch and gives status 400.
                            For Each fichero As String In Attachments2
                                oMailMessage.Attachments.Add(New Attachment(fichero))
                            Next


                        End If

                        If _imagePath.Length > 0 Then

                            If MessageBody.Contains("cid:CO") Then

                                ' The GUID without hyphens is 32 hex characters. It makes the
                                ' inline image id unique for each send.
                                Dim id_imagen As String = System.Guid.NewGuid().ToString().Replace("-", "")
                                ' Every "cid:CO" becomes "cid:CO" followed by the id. For example,
                                ' "cid:CO" with id "ab12…" becomes "cid:COab12…".
                                Me.MessageBody = MessageBody.Replace("cid:CO", System.Convert.ToString("cid:CO") + id_imagen)

                                Dim avHTML As AlternateView = System.Net.Mail.AlternateView.CreateAlternateViewFromString(MessageBody, Nothing, System.Net.Mime.MediaTypeNames.Text.Html)
                                Dim lr As _
                                    New LinkedResource(_imagePath, _
                                                       System.Net.Mime.MediaTypeNames.Image.Gif)
                                ' The ContentId is set to the bare id.
                                lr.ContentId = id_imagen
                                lr.TransferEncoding = (System.Net.Mime.TransferEncoding.Base64)

                                avHTML.LinkedResources.Add(lr)
                                oMailMessage.AlternateViews.Add(avHTML)
                            End If


                        End If

                        oSmtpClient.Send(oMailMessage)


                        ' Runs only after Send succeeds, so a failed send is not charged.
                        Dim actualiza_creditos As Integer = wsProxy.ActualizarCreditos(ClientId, 1)

                        Dim querylog As String = "Servicio Activo: "
                        querylog += "Correos Consumidos: 1. "

                        _database.Update_BD_Local("INSERT INTO LOG_EVENTS (INFO)", querylog, "")

                        'Guardar_registro
                        GuardarRegistroCorreos(_senderName, BccRecipient, MessageSubject, MessageBody, ResultStatus, MailType, -1)

                    Catch ex As Exception

                        ' Any exception after this point, including one raised during the credit
                        ' update or logging after a successful send, changes the status to 400.
                        EnviarSendGrid = True
                        ResultStatus = 400

                    End Try

                Else
                    EnviarSendGrid = True
                    ResultStatus = 400

                    ' Shows a modal dialog, which blocks this thread while the lock is still held.
                    MsgBox("Créditos insuficientes para el envío del e-mail", MsgBoxStyle.Information, "Créditos insuficientes")

                End If

                Dim proxy As IClientChannel = DirectCast(wsProxy, IClientChannel)
                ' Reached whenever the inner steps' exceptions are caught. An exception in the
                ' channel setup or the credit query skips the close, and the outer catch swallows
                ' it silently.
                proxy.Close()


            Catch ex As Exception

            End Try

        End SyncLock

    End Function
#End Region


#End Region

End Class
