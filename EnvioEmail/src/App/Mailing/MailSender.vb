' Sends one email through an authenticated SMTP server, using the sender, host, subject, body, Bcc
' and optional attachment paths that a constructor stores once. Both send methods build a
' MailMessage and an SmtpClient from those fields and take the port, SSL, priority and similar
' flags from ConstantResolver. They report the outcome as a Boolean instead of throwing. SendMail
' sends the body as it is set, while SendHtmlMailWithLogo adds an HTML alternate view with an
' embedded logo and shows a message box on failure. ReadSetting does not use the stored fields and
' reads one value from a database query.
Imports EnvioEmail
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO
Imports System.Net.Mail

Namespace Global.App.Mailing
Friend Class MailSender
    ''' <summary>
    ''' These settings are stored by the constructor and read by both send methods, so a single
    ''' instance sends one fixed message.
    ''' </summary>
    Private senderAddress As String
    Private senderPassword As String
    Private smtpHost As String
    Private attachmentPaths As Generic.List(Of String)
    Private messageBody As String
    Private messageSubject As String
    Private senderName As String
    Private bccAddress As String
    Private unusedValue As String

    Friend Sub New(displayName As String, host As String, userAddress As String, password As String, subject As String, body As String, bcc As String, attachments As Generic.List(Of String))
        senderAddress = userAddress
        senderPassword = password
        smtpHost = host
        attachmentPaths = attachments
        messageBody = body
        messageSubject = subject
        bccAddress = bcc
        senderName = displayName
    End Sub

    ''' <summary>
    ''' An HTML message (TiposEnvio.Html) goes without attachments.
    ''' </summary>
    Friend Sub New(displayName As String, host As String, userAddress As String, password As String, subject As String, body As String, bcc As String, tipo As TiposEnvio)
        ' Chains to the main constructor with Nothing as the attachment list, so attachmentPaths
        ' is Nothing for every object built this way.
        Me.New(displayName, host, userAddress, password, subject, body, bcc, CType(Nothing, Generic.List(Of String)))
    End Sub

#Region " Obtención de datos "

    Public Function ReadSetting(ByVal connection As ConexionBD.ConexionBD) As String
        Dim result As String = ""
        ' Only the first row of the query result is read; if there is no row or the column is
        ' DBNull, the method returns an empty string.
        Dim reader As OleDb.OleDbDataReader = connection.ConsultaBD(Literals.GetString(92383))
        If reader.Read() Then
            result = IIf(IsDBNull(reader(Literals.GetString(752))), "", reader(Literals.GetString(752)))
        End If
        reader.Close()
        Return result
    End Function

#End Region

#Region " Envío de correos "

    Friend Function SendMail() As Boolean
        Dim result As Boolean = ConstantResolver.GetValue(2436) 'No hay errores
        Dim message As New MailMessage
        Dim client As New SmtpClient

        Try
            ' The sender address serves as both the SMTP login and the From address.
            client.Credentials = New Net.NetworkCredential(Me.senderAddress, Me.senderPassword)
            client.Host = Me.smtpHost
            client.Port = ConstantResolver.GetValue(2440)
            client.EnableSsl = ConstantResolver.GetValue(2444)

            ' MailAddressCollection.Add throws on a null, empty or malformed address, and the
            ' Catch below turns that into a failure result.
            message.Bcc.Add(Me.bccAddress)
            message.From = New MailAddress(Me.senderAddress, Me.senderName, Encoding.UTF8)
            message.Subject = Me.messageSubject
            message.SubjectEncoding = Encoding.UTF8
            message.Body = Me.messageBody
            message.BodyEncoding = Encoding.UTF8
            message.Priority = ConstantResolver.GetValue(2448)
            message.IsBodyHtml = ConstantResolver.GetValue(2452)
            ' A missing list maps to 1 and a present list to 0, and the result is compared with a
            ' resolved constant; each path is opened as a file attachment only when they match.
            If If(IsNothing(Me.attachmentPaths), 1, 0) = ConstantResolver.GetValue(2456) Then 'Hay Adjuntos
                For Each attachmentPath As String In Me.attachmentPaths
                    message.Attachments.Add(New Net.Mail.Attachment(attachmentPath))
                Next
            End If
            client.Send(message)
            ' Disposing after Send releases the attachment file handles.
            message.Attachments.Dispose()
            message.Dispose()
        Catch ex As Exception
            ' Any failure, whether from SMTP, an address or an attachment file, returns this value
            ' immediately.
            Return ConstantResolver.GetValue(2460) 'Error al enviar el mensaje
        End Try
        Return result
    End Function

    Friend Function SendHtmlMailWithLogo() As Boolean
        Dim result As Boolean = ConstantResolver.GetValue(2464) 'No hay errores
        Dim message As New MailMessage
        Dim client As New SmtpClient

        Try
            client.Credentials = New Net.NetworkCredential(Me.senderAddress, Me.senderPassword)
            client.Host = Me.smtpHost
            client.Port = ConstantResolver.GetValue(2468)
            client.EnableSsl = ConstantResolver.GetValue(2472)

            message.Bcc.Add(Me.bccAddress)
            message.From = New MailAddress(Me.senderAddress, Me.senderName, Encoding.UTF8)
            message.Subject = Me.messageSubject
            message.SubjectEncoding = Encoding.UTF8
            message.Body = Me.messageBody
            message.BodyEncoding = Encoding.UTF8

            'Objeto de html
            Dim htmlBody As String = Me.messageBody
            htmlBody = htmlBody.Replace(Literals.GetString(92515), Literals.GetString(92554))
            ' The rewritten body becomes a separate alternate view, so the linked logo can travel
            ' with it.
            Dim htmlView As AlternateView = AlternateView.CreateAlternateViewFromString(htmlBody, Nothing, Literals.GetString(92595))
            ' The logo is loaded from a file beside the executable, so a missing file raises
            ' FileNotFoundException, which is handled separately below.
            Dim logo As LinkedResource = New LinkedResource(String.Concat(Application.StartupPath, Literals.GetString(92614)), Literals.GetString(92653))
            ' This ContentId must match the image reference in the HTML for mail clients to show
            ' the logo inline.
            logo.ContentId = Literals.GetString(92674)
            htmlView.LinkedResources.Add(logo)
            message.AlternateViews.Add(htmlView)

            message.Priority = ConstantResolver.GetValue(2476)
            If If(IsNothing(Me.attachmentPaths), 1, 0) = ConstantResolver.GetValue(2480) Then 'Hay Adjuntos
                For Each attachmentPath As String In Me.attachmentPaths
                    message.Attachments.Add(New Net.Mail.Attachment(attachmentPath))
                Next
            End If
            client.Send(message)
            message.Attachments.Dispose()
            message.Dispose()
        Catch ex As System.IO.FileNotFoundException
            ' Unlike SendMail, both handlers tell the user through a message box and set the
            ' result, then fall through to the single Return.
            MsgBox(Literals.GetString(92687), ConstantResolver.GetValue(2484), Literals.GetString(92829))
            result = ConstantResolver.GetValue(2488)
        Catch ex As Exception
            MsgBox(Literals.GetString(92840), ConstantResolver.GetValue(2492), Literals.GetString(92829))
            result = ConstantResolver.GetValue(2496)
        End Try
        Return result
    End Function

#End Region

End Class
End Namespace
