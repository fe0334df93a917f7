' Sends scheduled e-mail reminders (birthdays, appointments and expiring vouchers) to clients read
' from the database, and sends single messages over SMTP while tracking a credit balance held by a
' remote WCF service. enviarRecordatorios is the entry point: it checks the conf_recordatorios row
' for today, loads company data into fields, then runs the three reminder kinds in a fixed order.
' Each kind reads its own on/off flag and day offset, gathers valid addresses into a list field,
' and hands each message to enviarCorreos, which blocks on a worker thread.
' EnviarCorreoRecordatorio and EnviarSendGridPromo share one Shared lock, so only one of them runs
' at a time across all instances.
Imports System.Net
Imports System.Net.Mail
Imports System.ServiceModel
Imports System.Text.RegularExpressions
Imports System.Threading
Imports ConexionBD
Imports EnvioEmail.ServicioCorreos


Public Class EnviarRecordatorios
    Dim bd As ConexionBD.ConexionBD
    Private nombreremitente As String
    Private usuarioremitente As String
    Private claveremitente As String
    Private servidor As String
    Private lista_archivos As List(Of String)
    Private asunto As String
    Private cuerpo As String
    ''' <summary>
    ''' Many of these sender and message fields are read by the two SMTP methods below, but this
    ''' file does not assign them.
    ''' </summary>
    Private mailbacc As String

    Private Empresa As String = ""
    Public nomContacto As String = ""
    Public nomProveedor As String = ""
    Private remitente As String = ""
    Private responder As String = ""
    Private logo As String = ""
    Private saludo As String = ""
    Private firmar As String = ""
    Private subsaludo As String = ""
    Private pie1 As String = ""
    Private pie2 As String = ""
    Private estado_envio As Integer
    Private creditos_disponibles As Integer = 0
    Private imagen As String = ""
    Private tipo_envio As String
    ''' <summary>
    ''' Identifier passed to the mail service when asking for or spending credits; CargarDatos
    ''' replaces this starting value with the correoacargo column.
    ''' </summary>
    Private variable As String = "99452"
    ''' <summary>
    ''' Recipient lists are instance fields, so entries added by one run stay in them for later runs
    ''' on the same instance.
    ''' </summary>
    Private listarecordatorios As New List(Of Persona)
    Private listarecordatoriosCitas As New List(Of Persona)
    Private listarecordatoriosBonos As New List(Of Persona)
    ''' <summary>
    ''' Format pattern used to turn dates into the text compared in the appointment and voucher
    ''' queries; the constructor may replace this starting value.
    ''' </summary>
    Private formato_fecha As String = "109241"
    Dim enviocorreo As EnviarCorreo
    Friend WithEvents mThreadCarga As Thread
    ''' <summary>
    ''' Shared, so the SyncLock in the send methods serialises calls from every instance, not just
    ''' this one.
    ''' </summary>
    Private Shared sincronizar As Object = New Object

    Public Sub New(ByVal bd As ConexionBD.ConexionBD)
        Me.bd = bd
        ' The connection string is lowercased before the test, so a literal lowercase marker
        ' matches whatever case the string was written in. When neither marker is found, the
        ' starting pattern is kept.
        If LCase(Me.bd.conexion.ConnectionString).Contains(DaoConstantes.nomEmpresa1) Or LCase(Me.bd.conexion.ConnectionString).Contains("ixraria") Then
            formato_fecha = "dd/MM/yyyy"
        End If
    End Sub

    Public Sub enviarRecordatorios()
        Dim ejecutar As Boolean = False
        ' A row qualifies only when now falls between ThisPeriod and DateFinal, its ThisDay equals
        ' the day and month joined as text (5 March gives "53"), and DateFinal is not today's
        ' short date string.
        Dim sql = "Select 1 from `conf_recordatorios` where NOW() BETWEEN  ThisPeriod and DateFinal AND CONCAT(DAY(NOW()),MONTH(NOW()))=ThisDay AND DateFinal <> '" & DateTime.Now.ToShortDateString & "'"
        Dim dtreader = bd.ConsultaBD_DataTableReader(sql)

        If dtreader.Read Then
            ejecutar = True
        End If
        dtreader.Close()
        Dim i As Integer
        ' Runs whether or not a row qualified, and must come after the check above because it
        ' moves DateFinal to tomorrow for today's ThisDay rows. The date is written as
        ' culture-formatted text.
        i = bd.GrabacionBD("UPDATE `conf_recordatorios` SET DateFinal = '" & DateTime.Now.AddDays(1) & "' WHERE ThisDay = concat(day(now()), month(now())) ")

        If ejecutar Then
            ' Company name and reply text must be loaded first, because the message builders read
            ' Me.Empresa and Me.responder.
            cargarInformacionEmpresa()
            EnviarRecordatorioCumple()
            EnviarRecordatorioCitas()
            EnviarRecordatorioBonos()
        End If
    End Sub

    ''' <summary>
    ''' Reads the birthday flag and day offset from today's conf_recordatorios row and, only when
    ''' the flag is on, loads and mails the matching clients.
    ''' </summary>
    Public Sub EnviarRecordatorioCumple()
        Dim ejecutar As Boolean = False
        Dim cuando As Integer = 0

        Dim sql = "SELECT ncumple AS activo,cuando FROM `conf_recordatorios` WHERE ThisDay=Concat(day(now()),month(now()))"
        Dim dtreader = bd.ConsultaBD_DataTableReader(sql)

        If dtreader.Read Then
            ' The flag is compared with the text "True"; any other value, or no row at all, leaves
            ' this reminder off.
            If dtreader("activo") = "True" Then
                ejecutar = True
            End If

            ' A null offset becomes 0, meaning birthdays falling today.
            cuando = IIf(IsDBNull(dtreader("cuando")), 0, dtreader("cuando"))
        End If
        dtreader.Close()


        If ejecutar Then
            cargarCLientesCumple(cuando)
        End If
    End Sub
    ''' <summary>
    ''' Targets birthdays that fall cuando days from now, matching on month and day only, so the
    ''' birth year is ignored.
    ''' </summary>
    Public Sub cargarCLientesCumple(cuando As Integer)
        Dim cumpleaños As Boolean = False
        Dim dia, mes As Integer
        Dim fecha As Date = DateTime.Now
        ' Example: today 30 January with cuando = 3 gives 2 February, so dia = 2 and mes = 2; both
        ' parts come from the same shifted date, so month ends roll over correctly.
        fecha = fecha.AddDays(cuando)
        dia = fecha.Day
        fecha = DateTime.Now
        fecha = fecha.AddDays(cuando)
        mes = fecha.Month

        Dim sql = "select nombres,apellidos,email from ts_clientes where month(fechanac)=" & mes & " And day(fechanac)=" & dia & " "
        Dim dtreader = bd.ConsultaBD_DataTableReader(sql)
        Dim nombre As String
        Dim apellidos As String
        Dim email As String
        Do While dtreader.Read
            nombre = IIf(IsDBNull(dtreader("nombres")), "", dtreader("nombres"))
            apellidos = IIf(IsDBNull(dtreader("apellidos")), "", dtreader("apellidos"))
            email = IIf(IsDBNull(dtreader("email")), "", dtreader("email"))
            ' Null columns become empty strings; rows whose address fails VerificarEmail are
            ' dropped. The name is stored as first names and surnames joined by three spaces.
            If VerificarEmail(email) Then listarecordatorios.Add(New Persona(nombre & "   " & apellidos, email, "", ""))
        Loop
        dtreader.Close()

        Dim mensaje As String
        If listarecordatorios.Count > 0 Then
            ' Each message goes through enviarCorreos, which waits for its send thread, so
            ' messages go out one after another.
            For Each item In listarecordatorios
                mensaje = MensajeCumple(item.nombre)
                enviarCorreos(item.email, "Felicidades", mensaje)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Builds the birthday text around the client name; the company name and reply text are blank
    ''' unless cargarInformacionEmpresa has run.
    ''' </summary>
    Public Function MensajeCumple(nomCli As String) As String
        Dim mensaje As String = ""
        mensaje = vbCrLf & "Estimad@ ," & Me.Empresa & vbCrLf & "De parte de " & vbCrLf & "<b>" & vbCrLf & "Cliente: " & nomCli & vbCrLf & "</b>" & vbCrLf & "Es de gran agrado saludarle en esta fecha tan especial para usted, este es el mejor día para celebrar\n\n</b>" & vbCrLf & "" & Me.responder & ""
        Return mensaje
    End Function

    ''' <summary>
    ''' Same pattern as the birthday check, using the ncitas flag and the same cuando offset.
    ''' </summary>
    Public Sub EnviarRecordatorioCitas()
        Dim ejecutar As Boolean = False
        Dim cuando As Integer = 0

        Dim sql = "SELECT ncitas AS activo,cuando FROM `conf_recordatorios` WHERE ThisDay=Concat(day(now()),month(now()))"
        Dim dtreader = bd.ConsultaBD_DataTableReader(sql)

        If dtreader.Read Then
            If dtreader("activo") = "True" Then
                ejecutar = True
            End If

            cuando = IIf(IsDBNull(dtreader("cuando")), 0, dtreader("cuando"))
        End If
        dtreader.Close()

        'obtener las citas para hoy 
        If ejecutar Then
            cargarCLientesCitas(cuando)
        End If
    End Sub

    ''' <summary>
    ''' Collects clients with a non-cancelled appointment on the day cuando days from now.
    ''' </summary>
    Public Sub cargarCLientesCitas(cuando As Integer)
        Dim citas As Boolean = False
        ' The date is compared as text, so the fecha column only matches when it is stored in the
        ' same pattern as formato_fecha.
        Dim sql = "select * from ts_citas Where fecha ='" & Format(DateTime.Now.AddDays(cuando), formato_fecha) & "' And anular = 'NO' "
        Dim dtreader = bd.ConsultaBD_DataTableReader(sql)
        Dim nombre, email, fecha, hora As String
        Do While dtreader.Read
            ' Each appointment row triggers two more queries on ts_clientes, one for the name and
            ' one for the address.
            nombre = obtenernombreCliente(dtreader("ts_clientes_codigo"))
            email = obtenercorreoCliente(dtreader("ts_clientes_codigo"))
            fecha = IIf(IsDBNull(dtreader("fecha")), DateTime.Now.AddDays(cuando).ToShortDateString, dtreader("fecha"))
            hora = IIf(IsDBNull(dtreader("hora")), "9", dtreader("hora"))

            ' Only rows whose client address passes VerificarEmail are kept.
            If VerificarEmail(email) Then listarecordatoriosCitas.Add(New Persona(nombre, email, "", ""))
        Loop
        dtreader.Close()

        Dim mensaje As String
        ' The sending block runs only when the local citas flag is True.
        If citas Then
            If listarecordatoriosCitas.Count > 0 Then
                For Each item In listarecordatorios
                    mensaje = MensajeCitas(item.nombre, item.fecha, item.hora)
                    enviarCorreos(item.email, "RECORDATORIO DE HOY ES SU CITA ", mensaje)
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds the appointment text from the given date and time plus the company fields loaded by
    ''' cargarInformacionEmpresa.
    ''' </summary>
    Public Function MensajeCitas(nomcli As String, fecha As String, hora As String) As String
        Dim mensaje As String = ""
        mensaje = vbCrLf & "Estimad@ ," & Me.Empresa & vbCrLf & "De parte de " & vbCrLf & "<b>" & vbCrLf & "Cliente: " & vbCrLf & "</b>" & vbCrLf & "Es  el motivo de este correo recordarle que hoy tiene una cita programada como parte de su tratamiento. <b>" & vbCrLf & "-Fecha cita: " & fecha & vbCrLf & "-Hora de la cita: " & hora & vbCrLf & "</b>" & vbCrLf & "" & Me.responder & ""
        Return mensaje
    End Function

    ''' <summary>
    ''' Same pattern as the birthday check, using the nbonos flag and the same cuando offset.
    ''' </summary>
    Public Sub EnviarRecordatorioBonos()
        Dim ejecutar As Boolean = False
        Dim cuando As Integer = 0

        Dim sql = "SELECT nbonos AS activo,cuando FROM `conf_recordatorios` WHERE ThisDay=Concat(day(now()),month(now()))"
        Dim dtreader = bd.ConsultaBD_DataTableReader(sql)

        If dtreader.Read Then
            If dtreader("activo") = "True" Then
                ejecutar = True
            End If

            cuando = IIf(IsDBNull(dtreader("cuando")), 0, dtreader("cuando"))
        End If
        dtreader.Close()


        If ejecutar Then
            cargarCLientesBonos(cuando)
        End If
    End Sub

    ''' <summary>
    ''' Collects clients whose non-cancelled voucher expires cuando days from now and still has a
    ''' positive disponible value.
    ''' </summary>
    Public Sub cargarCLientesBonos(cuando As Integer)
        Dim bonos As Boolean = False
        ' As with appointments, vencimiento is compared as text formatted with formato_fecha.
        Dim sql = "select * from ts_bonos Where vencimiento ='" & Format(DateTime.Now.AddDays(cuando), formato_fecha) & "' And anular = 'NO' and disponible>0"
        Dim dtreader = bd.ConsultaBD_DataTableReader(sql)
        Dim nombre, email, fecha As String
        Do While dtreader.Read
            nombre = obtenernombreCliente(dtreader("ts_clientes_codigo"))
            email = obtenercorreoCliente(dtreader("ts_clientes_codigo"))
            fecha = IIf(IsDBNull(dtreader("vencimiento")), DateTime.Now.AddDays(cuando).ToShortDateString, dtreader("vencimiento"))
            ' The expiry date travels in the Persona fecha field so the voucher message can show
            ' it.
            If VerificarEmail(email) Then listarecordatoriosBonos.Add(New Persona(nombre, email, fecha, ""))
        Loop
        dtreader.Close()
        Dim mensaje As String

        ' The sending block runs only when the local bonos flag is True.
        If bonos Then
            If listarecordatoriosBonos.Count > 0 Then
                For Each item In listarecordatorios
                    mensaje = MensajeBonos(item.nombre, item.fecha)
                    enviarCorreos(item.email, "RECORDATORIO DE HOY VENCE SU BONO ", mensaje)
                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds the voucher-expiry text from the given expiry date plus the company fields.
    ''' </summary>
    Public Function MensajeBonos(nomcli As String, fecha As String) As String
        Dim mensaje As String = ""
        mensaje = vbCrLf & "Estimad@ ," & Me.Empresa & vbCrLf & "De parte de " & vbCrLf & "<b>" & vbCrLf & "Cliente: " & vbCrLf & "</b>" & vbCrLf & "Es  el motivo de este correo recordarle que hoy tiene Un bono proximo a vencer  <b>" & vbCrLf & "-Fecha de vencimiento: " & fecha & vbCrLf & "-Le recomendamos aproverche las sesiones disponibles antes de la fecha de su vencimiento.</b>" & vbCrLf & "" & Me.responder & ""
        Return mensaje
    End Function



    ''' <summary>
    ''' Looks the client up by code and returns the email column of the first row, or an empty
    ''' string when there is no row or the value is null.
    ''' </summary>
    Public Function obtenercorreoCliente(codigo As Long) As String
        Dim email As String = ""
        Dim sql = "select * from ts_clientes Where codigo =" & codigo

        Dim dtreader = bd.ConsultaBD_DataTableReader(sql)

        If dtreader.Read Then

            email = IIf(IsDBNull(dtreader("email")), "", dtreader("email"))
        End If
        Return email
    End Function

    ''' <summary>
    ''' Returns first names and surnames of the first matching client joined by three spaces, or an
    ''' empty string when no row matches.
    ''' </summary>
    Public Function obtenernombreCliente(codigo As Long) As String
        Dim nomcli As String = ""
        Dim sql = "select * from ts_clientes Where codigo =" & codigo

        Dim dtreader = bd.ConsultaBD_DataTableReader(sql)

        If dtreader.Read Then

            nomcli = dtreader("nombres") & "   " & dtreader("apellidos")
        End If
        Return nomcli
    End Function

    Private Function VerificarEmail(ByVal email As String) As Boolean
        Dim result As Boolean = False
        If email.Length > 0 Then
            If email.Contains("@") Then
                ' These locals hide the fields of the same names, so the check never changes the
                ' sender settings.
                Dim usuarioremitente As String = Split(email, "@")(0)
                Dim servidor As String = Split(email, "@")(1)
                If usuarioremitente.Length > 0 And servidor.Length > 0 Then
                    If servidor.Contains(".") Then
                        If Split(servidor, ".")(0).Length > 0 And Split(servidor, ".")(1).Length > 0 Then
                            result = True
                        End If
                    End If
                End If
            End If
        End If

        Return result
    End Function


    ''' <summary>
    ''' Loads the service account identifier into Me.variable before each send; a null value becomes
    ''' an empty string and a missing row keeps the previous value.
    ''' </summary>
    Public Sub CargarDatos()
        Dim res As DataTableReader
        Dim sql = "select correoacargo, restantes from ts_contactos_correos where id = '99452'"
        res = Me.bd.ConsultaBD_DataTableReader(sql)
        If res.Read Then
            Me.variable = IIf(IsDBNull(res("correoacargo")), "", res("correoacargo"))
        End If

        res.Close()
    End Sub



    ''' <summary>
    ''' Sends one message by building an EnviarCorreo for it and running its EnviarRecordatorio on a
    ''' worker thread, then blocks until that thread ends.
    ''' </summary>
    Private Sub enviarCorreos(ByVal daddress As String, ByVal _asunto As String, ByVal _cuerpo As String)
        enviocorreo = New EnviarCorreo(Me.bd, Me.Empresa, _asunto, _cuerpo, daddress, Nothing, Me.imagen, _asunto, "")
        Dim resp As Boolean
        Dim _mailSender As EnviarCorreo = enviocorreo
        ' The thread captures the local copy, so it keeps using this message even if the
        ' enviocorreo field is replaced later.
        mThreadCarga = New Thread(Sub() _mailSender.EnviarRecordatorio())
        ' Waits one second before every send, which spaces out consecutive messages.
        Thread.Sleep(1000)
        mThreadCarga.Start()
        resp = True
        ' Polls the thread and calls Application.DoEvents on each pass, so the caller blocks while
        ' the window message queue keeps being processed.
        Do
            resp = mThreadCarga.IsAlive
            Application.DoEvents()
            If resp = True Then
                'esperar
            Else

                'SALIR
            End If
        Loop While resp


    End Sub


    ''' <summary>
    ''' Sends the message held in the instance fields through SMTP if the remote service reports
    ''' credits, spends one credit, and logs the message in ts_correos.
    ''' </summary>
    Public Function EnviarCorreoRecordatorio() As Integer
        ' The lock is Shared, so this method and EnviarSendGridPromo never run at the same time,
        ' even from different instances.
        SyncLock sincronizar

            Dim valor As Boolean = True
            Try
                ' Refreshes Me.variable, which identifies the account in the credit calls below.
                CargarDatos()

                ' Builds a plain HTTP channel to the mail service address stored in the
                ' application settings.
                Dim servicio As New System.ServiceModel.BasicHttpBinding()
                Dim cert As System.ServiceModel.EndpointAddress = New System.ServiceModel.EndpointAddress(My.Settings.UrlServicioCorreosWCF)
                Dim cliente As New System.ServiceModel.ChannelFactory(Of ServicioCorreos.ServicioCorreosWCF.IService1)(servicio, cert)
                Dim canal As ServicioCorreos.ServicioCorreosWCF.IService1 = cliente.CreateChannel

                ' Only when the service reports itself active is the credit count refreshed;
                ' otherwise creditos_disponibles keeps its previous value, which starts at 0.
                If canal.EstaActivo Then
                    Me.creditos_disponibles = canal.CorreosDisponibles(Me.variable)
                    ' No WHERE clause, so every row of Ts_Contactos_Correos gets the remote count.
                    Dim i As Integer = Me.bd.GrabacionBD("update Ts_Contactos_Correos set restantes = " & Me.creditos_disponibles)
                End If

                Dim correo As MailMessage = New MailMessage()
                Dim configuracionSMTP As New SmtpClient
                ' 202 is the status recorded for a sent message; any failure below switches it to
                ' 400.
                Me.estado_envio = 202
                ' With zero or negative credits nothing is sent and the user is told through a
                ' message box.
                If Me.creditos_disponibles > 0 Then
                    Try

                        configuracionSMTP.Credentials = New NetworkCredential(usuarioremitente, claveremitente)
                        configuracionSMTP.Host = servidor
                        configuracionSMTP.Port = 587
                        configuracionSMTP.EnableSsl = True
                        ' This setting applies to the whole process, not only to this client.
                        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                        'agregar copia oculta
                        correo.Bcc.Add(mailbacc)

                        correo.From = New MailAddress(Me.usuarioremitente, Me.nombreremitente, System.Text.Encoding.UTF8)
                        correo.Subject = Me.asunto
                        correo.SubjectEncoding = System.Text.Encoding.UTF8
                        correo.Body = Me.cuerpo
                        correo.BodyEncoding = System.Text.Encoding.UTF8
                        correo.Priority = System.Net.Mail.MailPriority.Normal
                        correo.IsBodyHtml = True

                        If (Not IsNothing(Me.lista_archivos)) Then
                            For Each att As String In Me.lista_archivos

                                correo.Attachments.Add(New Attachment(att))

                            Next
                        End If

                        ' The image is embedded only when a path is set and the body contains the
                        ' placeholder DaoConstantes.cid.
                        If Me.imagen.Length > 0 Then
                            If Me.cuerpo.Contains(DaoConstantes.cid) Then
                                ' A fresh GUID-based id per message links the rewritten
                                ' placeholder in the body to the linked resource below, whose
                                ' ContentId must equal it.
                                Dim randomid As String = Guid.NewGuid().ToString().Replace("99452", "")
                                Me.cuerpo = Me.cuerpo.Replace(DaoConstantes.cid, Convert.ToString(DaoConstantes.cidaux) + randomid)
                                Dim vistaHtml As AlternateView = AlternateView.CreateAlternateViewFromString(Me.cuerpo, Nothing, DaoConstantes.plaintext)
                                Dim LinkedResource As New LinkedResource(Me.imagen, DaoConstantes.jperlin)
                                LinkedResource.ContentId = randomid
                                LinkedResource.TransferEncoding = Net.Mime.TransferEncoding.Base64
                                vistaHtml.LinkedResources.Add(LinkedResource)
                                correo.AlternateViews.Add(vistaHtml)
                            End If

                        End If


                        ' Send throws on failure, which skips the credit deduction and logging and
                        ' lands in the catch below.
                        configuracionSMTP.Send(correo) 'enviamos el correo 

                        'Descontar un credito del servidor 

                        Dim restantes As Integer = canal.ActualizarCreditos(Me.variable, 1)
                        ' The remote credit is spent first, then the local restantes count of
                        ' every row drops by one.
                        Dim i As Integer = Me.bd.GrabacionBD("update Ts_Contactos_Correos set restantes = restantes - 1")

                        ' Logged with the Bcc address in the recipient column and client code -1.
                        Me.GuardarRegistroCorreos(Me.nombreremitente, Me.mailbacc, Me.asunto, Me.cuerpo, Me.estado_envio, Me.tipo_envio, -1)

                    Catch ex As Exception
                        ' Failures keep valor True and only change the recorded status to 400.
                        valor = True
                        Me.estado_envio = 400
                    End Try
                Else

                    valor = True
                    Me.estado_envio = 400
                    ' MsgBox blocks until the user closes it, so this path needs an interactive
                    ' session.
                    MsgBox("No posee suficientes creditos para enviar en su cuenta  ", MsgBoxStyle.Information, "Error")
                End If

                ' The channel is closed on both the credit and no-credit paths; an exception
                ' earlier skips this and is swallowed by the outer catch.
                Dim prx As System.ServiceModel.IClientChannel = canal
                CType(prx, System.ServiceModel.IClientChannel).Close()

            Catch ex As Exception

            End Try

            ' valor is True on every path, and CInt(True) in Visual Basic gives -1, so this
            ' returns -1.
            Return CInt(valor)
        End SyncLock
    End Function

    ''' <summary>
    ''' Same steps as EnviarCorreoRecordatorio up to the SMTP send, under the same Shared lock, but
    ''' after sending it neither spends a remote credit, lowers restantes, nor writes a ts_correos
    ''' record.
    ''' </summary>
    Public Function EnviarSendGridPromo() As Integer
        SyncLock sincronizar


            Dim valor As Boolean = True
            Try
                CargarDatos()

                Dim servicio As New System.ServiceModel.BasicHttpBinding()
                Dim cert As System.ServiceModel.EndpointAddress = New System.ServiceModel.EndpointAddress(My.Settings.UrlServicioCorreosWCF)
                Dim cliente As New System.ServiceModel.ChannelFactory(Of ServicioCorreos.ServicioCorreosWCF.IService1)(servicio, cert)
                Dim canal As ServicioCorreos.ServicioCorreosWCF.IService1 = cliente.CreateChannel


                If canal.EstaActivo Then
                    Me.creditos_disponibles = canal.CorreosDisponibles(Me.variable)
                    Dim i As Integer = Me.bd.GrabacionBD("update Ts_Contactos_Correos set restantes = " & Me.creditos_disponibles)
                End If

                Dim correo As MailMessage = New MailMessage()
                Dim configuracionSMTP As New SmtpClient
                Me.estado_envio = 202
                If Me.creditos_disponibles > 0 Then
                    Try

                        configuracionSMTP.Credentials = New NetworkCredential(usuarioremitente, claveremitente)
                        configuracionSMTP.Host = servidor
                        configuracionSMTP.Port = 587
                        configuracionSMTP.EnableSsl = True
                        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

                        'agregar copia oculta
                        correo.Bcc.Add(mailbacc)

                        correo.From = New MailAddress(Me.usuarioremitente, Me.nombreremitente, System.Text.Encoding.UTF8)
                        correo.Subject = Me.asunto
                        correo.SubjectEncoding = System.Text.Encoding.UTF8
                        correo.Body = Me.cuerpo
                        correo.BodyEncoding = System.Text.Encoding.UTF8
                        correo.Priority = System.Net.Mail.MailPriority.Normal
                        correo.IsBodyHtml = True

                        If (Not IsNothing(Me.lista_archivos)) Then
                            For Each att As String In Me.lista_archivos

                                correo.Attachments.Add(New Attachment(att))

                            Next
                        End If

                        If Me.imagen.Length > 0 Then
                            If Me.cuerpo.Contains(DaoConstantes.cid) Then
                                Dim randomid As String = Guid.NewGuid().ToString().Replace("99452", "")
                                Me.cuerpo = Me.cuerpo.Replace(DaoConstantes.cid, Convert.ToString(DaoConstantes.cidaux) + randomid)
                                Dim vistaHtml As AlternateView = AlternateView.CreateAlternateViewFromString(Me.cuerpo, Nothing, DaoConstantes.plaintext)
                                Dim LinkedResource As New LinkedResource(Me.imagen, DaoConstantes.jperlin)
                                LinkedResource.ContentId = randomid
                                LinkedResource.TransferEncoding = Net.Mime.TransferEncoding.Base64
                                vistaHtml.LinkedResources.Add(LinkedResource)
                                correo.AlternateViews.Add(vistaHtml)
                            End If

                        End If


                        ' Success here leaves estado_envio at 202; exceptions set it to 400 and
                        ' are not rethrown.
                        configuracionSMTP.Send(correo) 'enviamos el correo

                    Catch ex As Exception
                        valor = True
                        Me.estado_envio = 400

                    End Try

                Else

                    valor = True
                    Me.estado_envio = 400
                    MsgBox("No posee suficientes creditos para enviar en su cuenta  ", MsgBoxStyle.Information, "Error")

                End If

                Dim prx As System.ServiceModel.IClientChannel = canal
                CType(prx, System.ServiceModel.IClientChannel).Close()

            Catch ex As Exception

            End Try

            ' As in EnviarCorreoRecordatorio, this returns CInt(True), which is -1.
            Return CInt(valor)
        End SyncLock
    End Function

    ''' <summary>
    ''' Writes one ts_correos row through Insert_BD_Local, which takes column=value pairs separated
    ''' by DaoConstantes.coln.
    ''' </summary>
    Public Sub GuardarRegistroCorreos(ByVal remitente As String, ByVal destinatario As String, ByVal asunto As String, ByVal mensaje As String, ByVal estado As Integer, Optional ByVal tipo As String = "Puntual", Optional ByVal cliente As Long = -1)
        ' The new code is one above the highest existing one, taken from ObtenerIDCorreo.
        Dim idc As Integer = Me.ObtenerIDCorreo
        ' Tags are stripped first, so the stored preview counts only text characters.
        Dim msj_temporal As String = Me.LimpiarHtml(mensaje)
        msj_temporal = msj_temporal.Replace(DaoConstantes.etiquetal_modificada, "   ")
        ' The preview is cut to 49 characters only when longer than 50; an 80-character text keeps
        ' its first 49, while a 50-character text stays whole.
        If msj_temporal.Length > 50 Then
            msj_temporal = msj_temporal.Substring(0, 49)
        End If

        Dim sql As String = ""

        ' Values are joined as raw text, so a value containing the separator would split into an
        ' extra pair.
        sql = "codigo=" & idc & DaoConstantes.coln
        sql &= "de=" & remitente & DaoConstantes.coln
        sql &= "para=" & destinatario & DaoConstantes.coln
        sql &= "asunto=" & asunto & DaoConstantes.coln
        sql &= "mensaje=" & msj_temporal & DaoConstantes.coln
        ' Date and time are stored as culture-formatted short strings.
        sql &= "fecha=" & DateTime.Now.ToShortDateString & DaoConstantes.coln
        sql &= "hora=" & DateTime.Now.ToShortTimeString & DaoConstantes.coln
        sql &= "estado=" & Me.estado_envio & DaoConstantes.coln
        sql &= "ts_clientes_codigo=" & cliente & DaoConstantes.coln
        sql &= "tipo=" & tipo & DaoConstantes.coln
        Dim i As Integer = Me.bd.Insert_BD_Local("ts_correos", sql, "")

    End Sub

    Public Function LimpiarHtml(ByVal html As String) As String

        Try
            ' Non-greedy match removes each tag by itself: "<b>Hola</b> mundo" becomes "Hola
            ' mundo". Any regex exception yields an empty string.
            Return Regex.Replace(html, "<.*?>", "")
        Catch
            Return String.Empty

        End Try

    End Function
    ''' <summary>
    ''' Reads codigo in descending order and returns the first value plus one: a top codigo of 41
    ''' gives 42, an empty table gives 1.
    ''' </summary>
    Private Function ObtenerIDCorreo() As Integer
        Dim id As Integer = 1
        Dim sql As String = "select codigo from ts_correos order by codigo desc"
        Dim dtreader As DataTableReader = Me.bd.ConsultaBD_DataTableReader(sql)

        If dtreader.Read Then
            If Not IsDBNull(dtreader("codigo")) Then
                id = IIf(IsDBNull(dtreader("codigo")), 1, Integer.Parse(dtreader("codigo").ToString) + 1)
            End If
        Else
            id = 1
        End If

        ' A result of 0 (from a top codigo of -1) is raised to 1, so the returned id is never 0.
        If id = 0 Then
            id = 1
        End If
        dtreader.Close()
        Return id
    End Function


    ''' <summary>
    ''' Loads company name, sender, signature, greetings, logo, reply text and footers from the
    ''' first configuracion row into fields; null columns become empty strings and a missing row
    ''' leaves every field unchanged.
    ''' </summary>
    Private Sub cargarInformacionEmpresa()
        Dim sql As String = "Select * from configuracion;"
        Dim dtreader = Me.bd.ConsultaBD_DataTableReader(sql)

        If dtreader.Read Then
            Me.Empresa = IIf(IsDBNull(dtreader("nombres")), "", dtreader("nombres"))
            Me.remitente = IIf(IsDBNull(dtreader("remitente")), "", dtreader("remitente"))
            Me.firmar = IIf(IsDBNull(dtreader("firmar")), "", dtreader("firmar"))
            Me.subsaludo = IIf(IsDBNull(dtreader("subsaludo")), "", dtreader("subsaludo"))
            Me.logo = IIf(IsDBNull(dtreader("logo")), "", dtreader("logo"))
            Me.saludo = IIf(IsDBNull(dtreader("saludo")), "", dtreader("saludo"))
            Me.responder = IIf(IsDBNull(dtreader("responder")), "", dtreader("responder"))
            Me.pie1 = IIf(IsDBNull(dtreader("pie1")), "", dtreader("pie1"))
            ' The second footer field is filled from the email column.
            Me.pie2 = IIf(IsDBNull(dtreader("email")), "", dtreader("email"))
        End If

        dtreader.Close()

    End Sub

    ''' <summary>
    ''' Returns the locally stored credit count, 0 when the row is missing or the value is null; it
    ''' does not ask the remote service.
    ''' </summary>
    Public Function CorreosDisponibles() As Integer
        Dim result As Integer = 0
        Dim res As DataTableReader
        Dim sql = "select correoacargo, restantes from ts_contactos_correos where id = '99452'"
        res = Me.bd.ConsultaBD_DataTableReader(sql)
        If res.Read Then
            result = IIf(IsDBNull(res("restantes")), 0, res("restantes"))
        End If

        res.Close()

        Return result
    End Function

    ''' <summary>
    ''' Returns the stored account identifier as text; a null value becomes 0, which is returned as
    ''' "0", and a missing row returns an empty string.
    ''' </summary>
    Public Function ObtenerIdentificadorCorreos() As String
        Dim result As String = ""
        Dim res As DataTableReader
        Dim sql = "select correoacargo, restantes from ts_contactos_correos where id = '99452'"
        res = Me.bd.ConsultaBD_DataTableReader(sql)
        If res.Read Then
            result = IIf(IsDBNull(res("correoacargo")), 0, res("correoacargo"))
        End If

        res.Close()

        Return result
    End Function
    ''' <summary>
    ''' Plain holder for one recipient; fecha and hora default to empty strings when the caller has
    ''' no date or time to show.
    ''' </summary>
    Public Class Persona

        Sub New(_nombre As String, _email As String, Optional _fecha As String = "", Optional _hora As String = "")
            email = _email
            nombre = _nombre
            fecha = _fecha
            hora = _hora
        End Sub
        Public Property email As String
        Public Property nombre As String
        Public Property hora As String
        Public Property fecha As String
    End Class

End Class
