' Sends single HTML emails over SMTP while keeping a credit balance in step between a remote WCF
' service and the local Creditos_Correo table, and logs each sent message in Correos_Enviados. The
' two SMTP senders hold LockObject and call CargarDatos first. When the remote service reports
' itself active, they fetch its credit count and copy it into the local table, then send only if
' credits are positive. After a successful send they take one credit off remotely and locally and
' write a log row through GuardarRegistroCorreos, which uses NextLogId and LimpiarHtml.
' ResultStatus ends at 202 on success and 400 when there are no credits or a send step throws.
Imports System.Net
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Text
Imports System.Text.RegularExpressions
Imports Utilidades.Funciones
Imports System.Drawing
Imports System.ServiceModel
Imports Utilidades
Imports Comprobaciones
Imports System.Data
Imports ConexionBD
Imports System.Web.Script.Serialization
Imports System.Windows.Forms.TextBox
Imports System.Windows.Forms

Partial Public Class EnviarCorreo

#Region "PROPIETARIOS"
    ''' <summary>
    ''' The whole body runs under LockObject, so callers sharing that lock cannot interleave the
    ''' shared fields such as MessageBody and ResultStatus. Callers should read ResultStatus for the
    ''' outcome. Any exception outside the inner Try, including one from closing the channel, is
    ''' swallowed by the outer Catch.
    ''' </summary>
    Public Function EnviarRecordatorio() As Integer


        SyncLock LockObject

            Dim ret As Boolean = True

            Try

                ' Runs before anything below reads the sender, SMTP, message or attachment fields.
                CargarDatos()

                Dim binding As New BasicHttpBinding()

                Dim endpoint As New EndpointAddress(My.Settings.UrlServicioCorreosWCF)

                Dim channelFactory As New System.ServiceModel.ChannelFactory(Of ServicioCorreosWCF.IService1)(binding, endpoint)

                Dim prueba As ServicioCorreosWCF.IService1

                prueba = channelFactory.CreateChannel()

                ' AvailableCredits is refreshed only when the service is active; otherwise the
                ' check below uses whatever value the field already held.
                If prueba.EstaActivo Then

                    AvailableCredits = prueba.CorreosDisponibles(ClientId)

                    ' Mirrors the remote count into the local table as a literal select, e.g. 12
                    ' credits gives "select 12 as Credito".
                    Dim strSQL As String = "select " & AvailableCredits.ToString() & " as Credito"

                    Dim ok = _database.Update_BD_Local("Creditos_Correo", strSQL, "")

                End If

                Dim email As New MailMessage()
                Dim smtpClient As New SmtpClient()

                ' Starts at 202 and is changed only on the failure paths; the log row written
                ' after sending records this value.
                ResultStatus = 202

                If AvailableCredits > 0 Then

                    Try

                        smtpClient.Credentials = New System.Net.NetworkCredential(_smtpUser, SmtpPassword)
                        smtpClient.Host = SmtpHost
                        ' Port 587 with EnableSsl upgrades the connection through STARTTLS. The
                        ' TLS 1.2 setting is process-wide, so it also affects other connections
                        ' made by the process.
                        smtpClient.Port = 587
                        smtpClient.EnableSsl = True

                        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                        'añadimos copia oculta al Administrador
                        email.Bcc.Add(BccRecipient)

                        ' The From address is taken from Attachments, with _senderName as a UTF-8
                        ' display name.
                        email.From = New MailAddress(Attachments, _senderName, Encoding.UTF8)
                        email.Subject = MessageSubject
                        email.SubjectEncoding = Encoding.UTF8

                        email.Body = MessageBody

                        email.BodyEncoding = Encoding.UTF8

                        email.Priority = MailPriority.Normal

                        email.IsBodyHtml = True '' se puede enviar en formato html

                        ' Each entry is opened as a file path. A missing file throws before Send,
                        ' giving 400 with no credit spent and no log row.
                        If Not IsNothing(Attachments2) Then
                            For Each Str As String In Attachments2
                                email.Attachments.Add(New Attachment(Str))
                            Next
                        End If

                        ' The image is embedded only when an image path is set and the body
                        ' contains the fixed marker string.
                        If _imagePath.Length > 0 Then

                            If MessageBody.Contains("id_f77e9944f79b4469b24e8b7e61c2bd3d") Then

                                Dim id As String = Guid.NewGuid().ToString().Replace("-", "")
                                ' Every occurrence of the marker becomes "cid:" plus the GUID in
                                ' 32 hex digits without dashes. The MessageBody field keeps this
                                ' change, but email.Body was set earlier and still holds the
                                ' unreplaced text.
                                MessageBody = MessageBody.Replace("id_f77e9944f79b4469b24e8b7e61c2bd3d", Convert.ToString("cid:") + id)

                                Dim view As AlternateView = AlternateView.CreateAlternateViewFromString(MessageBody, Nothing, MediaTypeNames.Text.Html)
                                Dim resource As LinkedResource = New LinkedResource(_imagePath, MediaTypeNames.Image.Gif)
                                ' The content id matches the cid reference in the HTML view, so
                                ' mail clients show the image inline. It is labelled image/gif and
                                ' sent base64-encoded.
                                resource.ContentId = id
                                resource.TransferEncoding = System.Net.Mime.TransferEncoding.Base64
                                view.LinkedResources.Add(resource)

                                email.AlternateViews.Add(view)

                            End If

                        End If

                        ' Send is synchronous. If it throws, the credit updates and the log row
                        ' below are skipped.
                        smtpClient.Send(email)


                        Dim ok = prueba.ActualizarCreditos(ClientId, 1)

                        ' With the single row the table normally holds, the subquery takes one off
                        ' the current value, e.g. 12 becomes 11.
                        Dim strSQL As String = "update Creditos_Correo set"
                        strSQL = strSQL & " Credito= ( select Credito from Creditos_Correo)-1"


                        _database.Update_BD_Local("Creditos_Correo", strSQL, "")

                        ' BccRecipient is logged as the recipient, with client -1.
                        GuardarRegistroCorreos(_senderName, BccRecipient, MessageSubject, MessageBody, ResultStatus, MailType, -1)

                    Catch ex As Exception

                        ret = True
                        ' On failure no credit is taken off and nothing is logged.
                        ResultStatus = 400

                    End Try
                Else

                    ret = True
                    ResultStatus = 400

                End If

                Dim chanEnv As IClientChannel

                ' The channel from CreateChannel also implements IClientChannel; the cast is what
                ' allows Close.
                chanEnv = prueba

                chanEnv.Close()

            Catch ex As Exception

            End Try

            Return ret

        End SyncLock

    End Function
    ''' <summary>
    ''' Follows the same steps as EnviarRecordatorio. The only difference is a message box shown
    ''' when no credits remain.
    ''' </summary>
    Public Function EnviarSendGridPromo() As Integer


        SyncLock LockObject

            Dim ret As Boolean = True

            Try

                CargarDatos()

                Dim binding As New BasicHttpBinding()

                Dim endpoint As New EndpointAddress(My.Settings.UrlServicioCorreosWCF)

                Dim channelFactory As New System.ServiceModel.ChannelFactory(Of ServicioCorreosWCF.IService1)(binding, endpoint)

                Dim prueba As ServicioCorreosWCF.IService1

                prueba = channelFactory.CreateChannel()

                If prueba.EstaActivo Then

                    AvailableCredits = prueba.CorreosDisponibles(ClientId)

                    Dim strSQL As String = "select " & AvailableCredits.ToString() & " as Credito"

                    Dim ok = _database.Update_BD_Local("Creditos_Correo", strSQL, "")

                End If

                Dim email As New MailMessage()
                Dim smtpClient As New SmtpClient()

                ResultStatus = 202
                If AvailableCredits > 0 Then

                    Try

                        smtpClient.Credentials = New System.Net.NetworkCredential(_smtpUser, SmtpPassword)
                        smtpClient.Host = SmtpHost
                        smtpClient.Port = 587
                        smtpClient.EnableSsl = True

                        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                        'añadimos copia oculta al Administrador
                        email.Bcc.Add(BccRecipient)
                        email.From = New MailAddress(Attachments, _senderName, Encoding.UTF8)
                        email.Subject = MessageSubject
                        email.SubjectEncoding = Encoding.UTF8

                        email.Body = MessageBody

                        email.BodyEncoding = Encoding.UTF8

                        email.Priority = MailPriority.Normal

                        email.IsBodyHtml = True '' se puede enviar en formato html

                        If Not IsNothing(Attachments2) Then
                            For Each Str As String In Attachments2
                                email.Attachments.Add(New Attachment(Str))
                            Next
                        End If

                        If _imagePath.Length > 0 Then

                            If MessageBody.Contains("id_f77e9944f79b4469b24e8b7e61c2bd3d") Then

                                Dim id As String = Guid.NewGuid().ToString().Replace("-", "")
                                MessageBody = MessageBody.Replace("id_f77e9944f79b4469b24e8b7e61c2bd3d", Convert.ToString("cid:") + id)

                                Dim view As AlternateView = AlternateView.CreateAlternateViewFromString(MessageBody, Nothing, MediaTypeNames.Text.Html)
                                Dim resource As LinkedResource = New LinkedResource(_imagePath, MediaTypeNames.Image.Gif)
                                resource.ContentId = id
                                resource.TransferEncoding = System.Net.Mime.TransferEncoding.Base64
                                view.LinkedResources.Add(resource)

                                email.AlternateViews.Add(view)

                            End If

                        End If

                        smtpClient.Send(email)


                        Dim ok = prueba.ActualizarCreditos(ClientId, 1)

                        Dim strSQL As String = "update Creditos_Correo set"
                        strSQL = strSQL & " Credito= ( select Credito from Creditos_Correo)-1"


                        _database.Update_BD_Local("Creditos_Correo", strSQL, "")

                        GuardarRegistroCorreos(_senderName, BccRecipient, MessageSubject, MessageBody, ResultStatus, MailType, -1)

                    Catch ex As Exception

                        ret = True
                        ResultStatus = 400

                    End Try
                Else

                    ret = True
                    ResultStatus = 400
                    ' The modal box is shown while LockObject is held, so other senders wait until
                    ' it is dismissed.
                    Dim resultado = MsgBox("No quedan correos disponibles", MsgBoxStyle.Information, "Error")

                End If

                Dim chanEnv As IClientChannel

                chanEnv = prueba

                chanEnv.Close()

            Catch ex As Exception

            End Try

            Return ret

        End SyncLock

    End Function
    ''' <summary>
    ''' Runs without LockObject and without any credit check or log row. Its result and any
    ''' exception are discarded, and ResultStatus is left unchanged.
    ''' </summary>
    Public Sub EnviarAsistencia()

        Dim resultado As Boolean

        Try


            ' If Attachments is empty it is set to a fixed address, and that value stays in the
            ' field for later sends.
            If Attachments.Length = 0 Then

                Attachments = "contacto@correo.example"

            End If

            resultado = CodeLookup.MailService.SendMail(_senderName,
                                 PromoCode,
                                 BccRecipient,
                                 MessageSubject,
                                 MessageBody,
                                 Attachments2,
                                 _imagePath, "-")

        Catch ex As Exception


        End Try


    End Sub
    ''' <summary>
    ''' The estado column is filled from the ResultStatus field, not from the estado parameter.
    ''' </summary>
    Public Sub GuardarRegistroCorreos(ByVal remitente As String, ByVal destinatario As String, ByVal asunto As String, ByVal mensaje As String, ByVal estado As Integer, Optional tipo As String = "Puntual", Optional cliente As Long = -1)

        Dim id As Integer = NextLogId()

        ' The preview is stripped of tags and has its quotes removed, not doubled as in the other
        ' fields. Text longer than 50 characters keeps its first 49, e.g. 60 characters become 49.
        Dim mensajeCorto As String = LimpiarHtml(mensaje)
        mensajeCorto = mensajeCorto.Replace("'", "")
        If mensajeCorto.Length > 50 Then

            mensajeCorto = mensajeCorto.Substring(0, 49)

        End If

        Dim Sql As String = ""

        Sql = "select " & id & " as Id"
        Sql = Sql & ",'" & Replace(remitente, "'", "''") & "' as Remitente"
        Sql = Sql & ",'" & Replace(destinatario, "'", "''") & "' as Destinatario"
        Sql = Sql & ",'" & Replace(asunto, "'", "''") & "' as Asunto"
        Sql = Sql & ",'" & mensajeCorto & "' as Mensaje"
        ' Date and time are stored as short strings in the current culture's format.
        Sql = Sql & ",'" & Date.Now.ToShortDateString & "' as Fecha"
        Sql = Sql & ",'" & Date.Now.ToShortTimeString & "' as Hora"
        Sql = Sql & "," & ResultStatus & " as estado"
        Sql = Sql & "," & cliente & " as Cliente"
        Sql = Sql & ",'" & Replace(tipo, "'", "''") & "' as Tipo"
        Sql = Sql & "," & 1 & " as Gestor"

        Dim ok = _database.Insert_BD_Local("Correos_Enviados", Sql, "")

    End Sub
    Public Function LimpiarHtml(ByVal html As String) As String

        ' The lazy pattern removes each <...> span, including spans across newlines, e.g.
        ' "<p>Hola</p>" gives "Hola". A null input throws inside Regex.Replace and ends as an
        ' empty string.
        Dim pattern As String = "<(.|\n)*?>"

        Try

            Return Regex.Replace(html, pattern, String.Empty)

        Catch ex As Exception
            Return String.Empty
        End Try


    End Function
    ''' <summary>
    ''' Returns max(Id)+1. An empty table (null max) or a max of 0 gives 1, and a max of 41 gives
    ''' 42.
    ''' </summary>
    Private Function NextLogId() As Integer

        Dim numero As Integer = 1

        Dim Sql As String = " select max(Id) as numero from Correos_Enviados"

        Dim Datareader As DataTableReader = _database.ConsultaBD_DataTableReader(Sql)

        If Datareader.Read Then

            If Not IsDBNull(Datareader("numero")) Then
                numero = IIf(IsDBNull(Datareader("numero")), 1, Integer.Parse(Datareader("numero").ToString()) + 1)
            End If

        Else
            numero = 1

        End If

        If numero = 0 Then

            numero = 1

        End If


        Datareader.Close()


        Return numero

    End Function
    ''' <summary>
    ''' Reads the local mirror of the credit count, not the remote service. It takes the first row's
    ''' Credito, and gives 0 when there is no row or the value is null.
    ''' </summary>
    Public Function CorreosDisponibles() As Integer

        Dim varCreditos As Integer = 0

        Dim Datareader As DataTableReader

        Dim Sql As String = "select Credito as creditos, Identificador from Creditos_Correo"

        Datareader = _database.ConsultaBD_DataTableReader(Sql)

        If Datareader.Read Then

            varCreditos = IIf(IsDBNull(Datareader("creditos")), 0, Datareader("creditos"))


        End If

        Datareader.Close()
        Return varCreditos

    End Function

    Public Function ObtenerIdentificadorCorreos() As String

        Dim varIdentificador As String = ""

        Dim Datareader As DataTableReader

        Dim Sql As String = "select Credito as creditos, Identificador from Creditos_Correo"

        Datareader = _database.ConsultaBD_DataTableReader(Sql)

        If Datareader.Read Then
            ' A null Identificador gives "0"; no row at all gives an empty string.
            varIdentificador = IIf(IsDBNull(Datareader("Identificador")), 0, Datareader("Identificador"))
        End If

        Datareader.Close()
        Return varIdentificador

    End Function
    ''' <summary>
    ''' Hands the message to CodeLookup.MailService.SendMail with PromoCode as the second argument.
    ''' It takes no credit, writes no log row and ignores the result. ResultStatus becomes 400 only
    ''' if the call throws.
    ''' </summary>
    Public Function EnviarSendGridPromoGestion() As Integer


        SyncLock LockObject

            Dim ret As Boolean = True

            Try
                Dim ok As Boolean = CodeLookup.MailService.SendMail(_senderName, PromoCode, BccRecipient, MessageSubject, MessageBody, Attachments2, _imagePath, "-")


            Catch ex As Exception

                ret = True
                ResultStatus = 400

            End Try

            Return ret

        End SyncLock

    End Function
#End Region

End Class
