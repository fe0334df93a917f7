' Sends email for a client database in three ways and records sends in a local log table. The
' constructor stores the sender, SMTP account, recipients and attachments, then queries an image
' path and sets two client flags from the connection. EnviarCorreo and SendSubjectMail call
' CargarDatos to load the token, ask a WCF service over basic HTTP for the remaining credits,
' write that count to the database, and send through SmtpClient only while credits are above zero.
' Enviar hands the send to MailService.SendMail instead. GuardarRegistroCorreos builds each log
' row with ObtenIdCorreo, LimpiarHtml and EscaparSql.
Imports System.Data.SqlClient
Imports Utilidades.Utilidades
Imports System.IO
Imports System.ServiceModel
Imports System.Net.Mail
Imports CodeLookup
Public Class Envio

    Dim tReintento As Threading.Timer

    Dim usuario As String
    Dim password As String
    Dim servidor As String
    Dim archivosAdjuntos As List(Of String)
    Dim mensaje As String
    Dim asunto As String
    Dim destinatarios As String
    Dim nombreRemitente As String
    Dim conexion As ConexionBD.ConexionBD
    Dim correoRemitente As String
    ''' <summary>
    ''' Starts as a fixed table text; CargarDatos overwrites it when its query returns a row, and
    ''' the credit service calls pass the loaded value.
    ''' </summary>
    Dim token As String = StringTable2.c_cifrar(99452)
    ''' <summary>
    ''' Stays 0 on a new instance when the service reports inactive, so nothing is sent; on a reused
    ''' instance it keeps the last count read.
    ''' </summary>
    Dim creditosDisponibles As Integer = 0
    ''' <summary>
    ''' Set to 202 just before each send and written to the log as the status value.
    ''' </summary>
    Dim resEnvio As Integer
    ''' <summary>
    ''' Filled once by the constructor; empty when the query returns no row or a DBNull, which makes
    ''' SendSubjectMail use its default image.
    ''' </summary>
    Dim rutaImagen As String = ""
    Dim claveCliente As Boolean = False
    Dim baseDatosPropia As Boolean = False

    ''' <summary>
    ''' Fields are assigned before the last three calls because ImagenEmail and both checks read
    ''' conexion. Construction therefore already runs a database query.
    ''' </summary>
    Public Sub New(ByVal nomRemitente As String, ByVal usuario As String, ByVal password As String, ByVal servidor As String, ByVal asunto As String, ByVal mensaje As String, ByVal destinatarios As String, ByVal listaAdjuntos As List(Of String), ByVal bd As ConexionBD.ConexionBD, ByVal correoRemitente As String)
        Me.usuario = usuario
        Me.password = password
        Me.servidor = servidor
        Me.archivosAdjuntos = listaAdjuntos
        Me.mensaje = mensaje
        Me.asunto = asunto
        Me.destinatarios = destinatarios
        Me.nombreRemitente = nomRemitente
        Me.conexion = bd
        Me.correoRemitente = correoRemitente
        rutaImagen = ImagenEmail(conexion)
        claveCliente = comprobarCliente()
        baseDatosPropia = comprobarBaseDatosPropia()
    End Sub
    ''' <summary>
    ''' True only when idCliente is 1 and the lowercased connection string contains a fixed table
    ''' text, so it can be true only when comprobarCliente is also true.
    ''' </summary>
    Private Function comprobarBaseDatosPropia() As Boolean
        Dim enviar As Boolean = False
        If Me.conexion.idCliente = 1 And LCase(conexion.conexion.ConnectionString).Contains(StringTable2.c_cifrar(1290)) Then
            enviar = True
        End If
        Return enviar
    End Function
    Private Function comprobarCliente() As Boolean
        Dim enviar As Boolean = False
        If Me.conexion.idCliente = 1 Then
            enviar = True
        End If
        Return enviar
    End Function
    ''' <summary>
    ''' Reads only the first row of a fixed query and closes the reader before returning the column
    ''' value, or an empty string.
    ''' </summary>
    Public Function ImagenEmail(ByVal bd As ConexionBD.ConexionBD) As String
        Dim ruta As String = ""
        Dim consulta As String = StringTable2.c_cifrar(103275)
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            ruta = IIf(IsDBNull(dtr(StringTable2.c_cifrar(988))), "", dtr(StringTable2.c_cifrar(988)))
        End If
        dtr.Close()

        Return ruta
    End Function
    ''' <summary>
    ''' Sends mensaje as an HTML-style alternate view with an embedded image. Unlike
    ''' SendSubjectMail, it neither deducts a credit nor writes a log row. With zero credits it
    ''' shows a message box and still returns True; only exceptions make it return False.
    ''' </summary>
    Friend Function EnviarCorreo() As Boolean
        Dim enviado As Boolean = True
        Dim msg As MailMessage = New MailMessage()
        Dim smtp As SmtpClient = New SmtpClient()
        Try
            CargarDatos()
            Dim binding As BasicHttpBinding = New BasicHttpBinding()
            Dim endpoint As EndpointAddress = New EndpointAddress(StringTable2.c_cifrar(99254))
            Dim canal As ChannelFactory(Of ServicioCorreosWCF.IService1) = New ChannelFactory(Of ServicioCorreosWCF.IService1)(binding, endpoint)
            Dim icanal As ServicioCorreosWCF.IService1 = canal.CreateChannel()

            ' If the service is inactive, neither the credit count nor the database value is
            ' refreshed.
            If icanal.EstaActivo Then
                creditosDisponibles = icanal.CorreosDisponibles(token)
                Dim r = conexion.GrabacionBD(StringTable2.c_cifrar(102920) & creditosDisponibles)
            End If

            resEnvio = 202
            If creditosDisponibles > 0 Then
                smtp.Credentials = New System.Net.NetworkCredential(usuario, password)
                smtp.Host = servidor
                smtp.Port = 587
                smtp.EnableSsl = True

                ' This setting is process-wide, so it also applies to every later connection made
                ' through ServicePointManager.
                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

                ' MailAddressCollection.Add accepts a comma-separated list, so every recipient
                ' goes in Bcc and none sees the others.
                msg.Bcc.Add(destinatarios)
                msg.From = New System.Net.Mail.MailAddress(correoRemitente, nombreRemitente, System.Text.Encoding.UTF8)
                msg.Subject = asunto
                msg.SubjectEncoding = System.Text.Encoding.UTF8
                msg.Body = mensaje
                msg.BodyEncoding = System.Text.Encoding.UTF8

                ' The view body is mensaje with one table text replaced by another; msg.Body keeps
                ' the unmodified text.
                Dim mime As String = mensaje
                mime = mime.Replace(StringTable2.c_cifrar(103407), StringTable2.c_cifrar(103446))

                Dim plainView As System.Net.Mail.AlternateView = System.Net.Mail.AlternateView.CreateAlternateViewFromString(mime, Nothing, StringTable2.c_cifrar(99464))
                ' The image is linked by ContentId so the view's markup can reference it; a
                ' missing file raises FileNotFoundException, which the first handler catches.
                Dim imagen As System.Net.Mail.LinkedResource = New System.Net.Mail.LinkedResource(Application.StartupPath & StringTable2.c_cifrar(103487), StringTable2.c_cifrar(103526))
                imagen.ContentId = StringTable2.c_cifrar(103547)

                plainView.LinkedResources.Add(imagen)
                msg.AlternateViews.Add(plainView)
                msg.Priority = MailPriority.Normal
                Dim archivo As String

                ' Each Attachment is built from a file path, so a missing file also lands in the
                ' FileNotFoundException handler.
                If Not IsNothing(archivosAdjuntos) Then
                    For Each archivo In archivosAdjuntos
                        msg.Attachments.Add(New System.Net.Mail.Attachment(archivo))
                    Next

                End If

                ' Disposal and closing the channel happen only when no exception occurs before
                ' them.
                smtp.Send(msg)
                msg.Attachments.Dispose()
                msg.Dispose()
            Else
                Dim res = MsgBox(StringTable2.c_cifrar(103560), MsgBoxStyle.Information, StringTable2.c_cifrar(99850))
            End If
            Dim canalOBj = CType(icanal, IClientChannel)

            canalOBj.Close()
        Catch exArchivo As FileNotFoundException
            MsgBox(StringTable2.c_cifrar(103798), MsgBoxStyle.Information, StringTable2.c_cifrar(103940))
            enviado = False
        Catch excepcion As Exception
            Dim res = MsgBox(StringTable2.c_cifrar(103951), MsgBoxStyle.Information, StringTable2.c_cifrar(103940))
            enviado = False
        End Try
        Return enviado
    End Function
    ''' <summary>
    ''' Builds the body from asunto plus a fixed text and leaves msg.Body unset, so all content is
    ''' in the alternate view. After a successful send it deducts one credit through the service,
    ''' writes to the database and logs the send.
    ''' </summary>
    Friend Function SendSubjectMail() As Boolean
        Dim enviado As Boolean = True
        Dim msg As MailMessage = New MailMessage()
        Dim smtp As SmtpClient = New SmtpClient()
        Try
            CargarDatos()
            Dim binding As BasicHttpBinding = New BasicHttpBinding()
            Dim endpoint As EndpointAddress = New EndpointAddress(StringTable2.c_cifrar(99254))
            Dim canal As ChannelFactory(Of ServicioCorreosWCF.IService1) = New ChannelFactory(Of ServicioCorreosWCF.IService1)(binding, endpoint)
            Dim icanal As ServicioCorreosWCF.IService1 = canal.CreateChannel()

            If icanal.EstaActivo Then
                creditosDisponibles = icanal.CorreosDisponibles(token)
                Dim r = conexion.GrabacionBD(StringTable2.c_cifrar(102920) & creditosDisponibles)
            End If

            resEnvio = 202
            If creditosDisponibles > 0 Then
                smtp.Credentials = New System.Net.NetworkCredential(usuario, password)
                smtp.Host = servidor
                smtp.Port = 587
                smtp.EnableSsl = True

                System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

                msg.Bcc.Add(destinatarios)
                msg.From = New System.Net.Mail.MailAddress(correoRemitente, nombreRemitente, System.Text.Encoding.UTF8)
                msg.Subject = asunto
                msg.SubjectEncoding = System.Text.Encoding.UTF8
                msg.BodyEncoding = System.Text.Encoding.UTF8
                Dim mimeEnri As String = asunto & StringTable2.c_cifrar(104159)
                Dim plainViewEnri As System.Net.Mail.AlternateView = System.Net.Mail.AlternateView.CreateAlternateViewFromString(mimeEnri, Nothing, StringTable2.c_cifrar(99464))
                ' The default image from the startup folder is created first and replaced only
                ' when the client image exists.
                Dim imagenEnri As System.Net.Mail.LinkedResource = New System.Net.Mail.LinkedResource(Application.StartupPath & StringTable2.c_cifrar(104222), StringTable2.c_cifrar(103526))

                ' For example, when rutaImagen is empty, or the file under the startup path plus
                ' the fixed folder text is absent, the default image is kept.
                If rutaImagen.Length > 0 AndAlso File.Exists(Application.StartupPath & StringTable2.c_cifrar(104269) & rutaImagen) Then
                    imagenEnri = New System.Net.Mail.LinkedResource(Application.StartupPath & StringTable2.c_cifrar(104269) & rutaImagen, StringTable2.c_cifrar(103526))
                Else
                End If

                imagenEnri.ContentId = StringTable2.c_cifrar(103547)

                plainViewEnri.LinkedResources.Add(imagenEnri)
                msg.AlternateViews.Add(plainViewEnri)
                msg.Priority = MailPriority.Normal
                Dim archivo As String

                If Not IsNothing(archivosAdjuntos) Then
                    For Each archivo In archivosAdjuntos
                        msg.Attachments.Add(New System.Net.Mail.Attachment(archivo))
                    Next

                End If

                smtp.Send(msg)
                ' Runs only after Send returns, so a failed send never consumes a credit.
                Dim res = icanal.ActualizarCreditos(token, 1)
                Dim r = conexion.GrabacionBD(StringTable2.c_cifrar(103021))
                GuardarRegistroCorreos(nombreRemitente, destinatarios, asunto, mensaje, resEnvio, StringTable2.c_cifrar(104284))
                msg.Attachments.Dispose()
                msg.Dispose()
            Else
                Dim res = MsgBox(StringTable2.c_cifrar(103560), MsgBoxStyle.Information, StringTable2.c_cifrar(99850))
            End If
            Dim canalOBj = CType(icanal, IClientChannel)

            canalOBj.Close()
        Catch exArchivo As FileNotFoundException
            MsgBox(StringTable2.c_cifrar(103798), MsgBoxStyle.Information, StringTable2.c_cifrar(103940))
            enviado = False
        Catch excepcion As Exception
            Dim res = MsgBox(StringTable2.c_cifrar(103951), MsgBoxStyle.Information, StringTable2.c_cifrar(103940))
            enviado = False
        End Try
        Return enviado
    End Function
    ''' <summary>
    ''' Sends through MailService with the fixed table text the token field starts with, not the
    ''' value CargarDatos loads. A row is logged only when idCliente is not 1, because both flags
    ''' are false exactly then. Exceptions are swallowed, and the method returns False without a
    ''' message.
    ''' </summary>
    Public Function Enviar() As Boolean


        Dim enviado As Boolean = True
        Try
            CargarDatos()
            resEnvio = 202
            If MailService.SendMail(Me.correoRemitente, Me.nombreRemitente, Me.destinatarios, Me.asunto, Me.mensaje, Me.archivosAdjuntos, "", StringTable2.c_cifrar(99452)) Then

                If Not claveCliente And Not baseDatosPropia Then
                    GuardarRegistroCorreos(nombreRemitente, destinatarios, asunto, mensaje, resEnvio, StringTable2.c_cifrar(104329))
                End If

            Else
                enviado = False
            End If

        Catch ex As Exception
            enviado = False
        End Try
        Return enviado
    End Function

    ''' <summary>
    ''' The stored status comes from the resEnvio field; estado is not read. Each value is appended
    ''' after a table label and followed by the separator text, and cliente defaults to -1. Date and
    ''' time use the current culture's short formats.
    ''' </summary>
    Public Sub GuardarRegistroCorreos(ByVal remitente As String, ByVal destinatario As String, ByVal asunto As String, ByVal mensaje As String, ByVal estado As Integer, Optional ByVal tipo As String = "Puntual", Optional ByVal cliente As Long = -1)
        Dim idCorreo As Integer = ObtenIdCorreo()
        Dim msgSinHtml = LimpiarHtml(mensaje)
        msgSinHtml = msgSinHtml.Replace(StringTable2.c_cifrar(32763), StringTable2.c_cifrar(32760))

        ' Text longer than 50 characters is cut to 49: a 60-character message keeps 49, while one
        ' of exactly 50 stays at 50.
        If msgSinHtml.Length > 50 Then
            msgSinHtml = msgSinHtml.Substring(0, 49)
        End If
        Dim consulta As String = ""
        consulta = StringTable2.c_cifrar(99979) & idCorreo & StringTable2.c_cifrar(270)
        consulta &= StringTable2.c_cifrar(99994) & EscaparSql(remitente) & StringTable2.c_cifrar(270)
        consulta &= StringTable2.c_cifrar(100015) & EscaparSql(destinatario) & StringTable2.c_cifrar(270)
        consulta &= StringTable2.c_cifrar(100042) & EscaparSql(asunto) & StringTable2.c_cifrar(270)
        consulta &= StringTable2.c_cifrar(100057) & EscaparSql(msgSinHtml) & StringTable2.c_cifrar(270)
        consulta &= StringTable2.c_cifrar(100074) & Date.Now.ToShortDateString & StringTable2.c_cifrar(270)
        consulta &= StringTable2.c_cifrar(100087) & Date.Now.ToShortTimeString & StringTable2.c_cifrar(270)
        consulta &= StringTable2.c_cifrar(100098) & resEnvio & StringTable2.c_cifrar(270)
        consulta &= StringTable2.c_cifrar(100113) & cliente & StringTable2.c_cifrar(270)
        consulta &= StringTable2.c_cifrar(100130) & EscaparSql(tipo) & StringTable2.c_cifrar(270)
        consulta &= StringTable2.c_cifrar(100151) & 1 & StringTable2.c_cifrar(270)
        Dim r = conexion.Insert_BD_Local(StringTable2.c_cifrar(100162), consulta, "")
    End Sub
    ''' <summary>
    ''' Doubles each single quote, turning it's into it''s, so the value fits inside a quoted SQL
    ''' literal; Nothing is returned unchanged.
    ''' </summary>
    Private Function EscaparSql(ByVal valor As String) As String
        If valor Is Nothing Then Return valor
        Return valor.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Only the first row is read. If there is no row, token keeps its earlier value, and a DBNull
    ''' sets it to an empty string.
    ''' </summary>
    Public Sub CargarDatos()
        Dim dtr As DataTableReader
        Dim consulta As String = StringTable2.c_cifrar(99147)
        dtr = conexion.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            token = IIf(IsDBNull(dtr(StringTable2.c_cifrar(99214))), "", dtr(StringTable2.c_cifrar(99214)))
        End If
        dtr.Close()
    End Sub
    ''' <summary>
    ''' Returns the next log id: a stored 41 gives 42, no row or a DBNull gives 1, and a computed 0
    ''' from a stored -1 is raised to 1. Non-numeric text makes Integer.Parse throw to the caller.
    ''' </summary>
    Private Function ObtenIdCorreo() As Integer
        Dim total As Integer = 1
        Dim consulta As String = StringTable2.c_cifrar(100204)
        Dim dtr As DataTableReader = conexion.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            If Not IsDBNull(dtr(StringTable2.c_cifrar(100295))) Then
                total = IIf(IsDBNull(dtr(StringTable2.c_cifrar(100295))), 1, Integer.Parse(dtr(StringTable2.c_cifrar(100295)).ToString) + 1)
            End If

        Else
            total = 1
        End If
        If total = 0 Then
            total = 1
        End If
        dtr.Close()
        Return total
    End Function
    ''' <summary>
    ''' Applies a regex pattern from the table and returns an empty string on any exception, for
    ''' example when html is Nothing.
    ''' </summary>
    Public Function LimpiarHtml(ByVal html As String) As String
        Dim htmllimpio As String
        Try
            ' Extraer todo el texto de las etiquetas HTML
            htmllimpio = System.Text.RegularExpressions.Regex.Replace(html, StringTable2.c_cifrar(100193), "")
        Catch
            htmllimpio = String.Empty
        End Try
        Return htmllimpio
    End Function
End Class
