' Sends the program's notification emails: purchase confirmations, annual-licence and maintenance
' notices, licence registrations, promotions, user manuals, incident messages and bank receipts.
' Every public sender first requires a non-empty ClientId. It then builds an HTML body into the
' shared Mensaje field and wraps it, with the SMTP settings and Attachments, in an Envio stored in
' Shipment. Shipment.EnviarCorreo then runs on the _sendThread worker. Because Mensaje, Shipment
' and _sendThread are class fields, each call overwrites the previous call's values, so the body
' has to be built before the Envio is created. The incident senders share EnsureLicense and
' StartSending instead of repeating those steps inline.
Imports ConexionBD

Partial Public Class EnviarCorreo

#Region "Atributos"
#End Region

#Region "Hilos"
#End Region

#Region "Metodos internos de envio de mensajes"
    Public Sub EnviarMensajeConfirmacionCompra(direccion As String, nombrePrograma As String, nombreCliente As String, webEmpresa As String, remitente As String)
        ' aceptado becomes True only when ClientId already has text. If ClientId is empty,
        ' frmPrincipal is shown modally with _database and _utilities and its result is discarded,
        ' so this call ends without building or sending anything.
        Dim aceptado As Boolean = False
        'PROTOCOLO PARA INTRODUCIR DATOS DE CONEXIÓN.
        If ClientId.Length = 0 Then
            Dim frmPrinc As New frmPrincipal(_database, _utilities)
            Dim Resp As DialogResult = frmPrinc.ShowDialog
        Else
            aceptado = True
        End If
        If aceptado = True Then
            ' A badly formed address is skipped silently: no body is built, Shipment is not
            ' replaced and no thread starts.
            If IsWellFormed(direccion) Then
                Mensaje = BuildSubjectLine(nombreCliente, nombrePrograma, webEmpresa)
                ' The subject is the localized purchase-confirmation prefix followed by
                ' nombrePrograma. The eighth argument is Nothing, and attachments come from the
                ' shared Attachments field.
                Shipment = New ServicioCorreos.Envio(remitente, SmtpServer, SmtpUser, SmtpPassword2, Idioma.S_PQ_Asunto_Confirmacion_Pedido & nombrePrograma, Mensaje, direccion, Nothing, _database, Attachments)
                ' The worker runs EnviarCorreo on the Envio just stored, so Shipment must be
                ' assigned before the thread is created.
                _sendThread = New Threading.Thread(AddressOf Shipment.EnviarCorreo)
                Call StartThreadAndWait()
            End If
        End If
    End Sub

    Public Sub EnviarMensajeNotificacionLicAnual(direccion As String, nombrePrograma As String, nombreCliente As String, webEmpresa As String, remitente As String)
        Dim aceptado As Boolean = False
        'PROTOCOLO PARA INTRODUCIR DATOS DE CONEXIÓN.
        If ClientId.Length = 0 Then
            Dim frmPrinc As New frmPrincipal(_database, _utilities)
            Dim Resp As DialogResult = frmPrinc.ShowDialog
        Else
            aceptado = True
        End If
        If aceptado = True Then
            If IsWellFormed(direccion) Then
                ' Same steps as the purchase confirmation, but the body comes from
                ' BuildConditionalLine and the subject uses the annual-licence prefix.
                Mensaje = BuildConditionalLine(nombreCliente, nombrePrograma, webEmpresa)
                Shipment = New ServicioCorreos.Envio(remitente, SmtpServer, SmtpUser, SmtpPassword2, Idioma.S_PQ_Asunto_Notificacion_Licencia_Anual & nombrePrograma, Mensaje, direccion, Nothing, _database, Attachments)
                _sendThread = New Threading.Thread(AddressOf Shipment.EnviarCorreo)
                Call StartThreadAndWait()
            End If
        End If
    End Sub

    Public Sub EnviarMensajeNotificacionCaducidadMantenimiento(direccion As String, nombrePrograma As String, nombreCliente As String, webEmpresa As String, remitente As String)
        Dim aceptado As Boolean = False
        'PROTOCOLO PARA INTRODUCIR DATOS DE CONEXIÓN.
        If ClientId.Length = 0 Then
            Dim frmPrinc As New frmPrincipal(_database, _utilities)
            Dim Resp As DialogResult = frmPrinc.ShowDialog
        Else
            aceptado = True
        End If
        If aceptado = True Then
            If IsWellFormed(direccion) Then
                ' The maintenance-expiry notice uses BuildSimpleLine for the body and the
                ' maintenance subject prefix.
                Mensaje = BuildSimpleLine(nombreCliente, nombrePrograma, webEmpresa)
                Shipment = New ServicioCorreos.Envio(remitente, SmtpServer, SmtpUser, SmtpPassword2, Idioma.S_PQ_Asunto_Notificacion_Mantenimiento & nombrePrograma, Mensaje, direccion, Nothing, _database, Attachments)
                _sendThread = New Threading.Thread(AddressOf Shipment.EnviarCorreo)
                Call StartThreadAndWait()
            End If
        End If
    End Sub

    Public Sub EnviarMensajeRegistroLicencia(direccion As String, nombrePrograma As String, nombreCliente As String, webEmpresa As String, remitente As String, numRegistro As String)
        Dim aceptado As Boolean = False
        'PROTOCOLO PARA INTRODUCIR DATOS DE CONEXIÓN.
        If ClientId.Length = 0 Then
            Dim frmPrinc As New frmPrincipal(_database, _utilities)
            Dim Resp As DialogResult = frmPrinc.ShowDialog
        Else
            aceptado = True
        End If
        If aceptado = True Then
            If IsWellFormed(direccion) Then
                ' Registration bodies also take numRegistro, which is passed to the builder
                ' between the client and program names.
                Mensaje = BuildNotificationBody(nombreCliente, numRegistro, nombrePrograma, webEmpresa)
                ' Unlike the confirmation and notice subjects, this one starts with the sender
                ' text. For example, remitente followed by the localized registration text and
                ' nombrePrograma.
                Shipment = New ServicioCorreos.Envio(remitente, SmtpServer, SmtpUser, SmtpPassword2, remitente & Idioma.S_PQ_Asunto_Registro_de_Licencia & nombrePrograma, Mensaje, direccion, Nothing, _database, Attachments)
                _sendThread = New Threading.Thread(AddressOf Shipment.EnviarCorreo)
                Call StartThreadAndWait()
            End If
        End If
    End Sub

    Public Sub EnviarMensajeRegistroLicencia_ConLicTemporal(direccion As String, nombrePrograma As String, nombreCliente As String, webEmpresa As String, remitente As String, numRegistro As String)
        Dim aceptado As Boolean = False
        'PROTOCOLO PARA INTRODUCIR DATOS DE CONEXIÓN.
        If ClientId.Length = 0 Then
            Dim frmPrinc As New frmPrincipal(_database, _utilities)
            frmPrinc.ShowDialog()
        Else
            aceptado = True
        End If
        If aceptado = True Then
            If IsWellFormed(direccion) Then
                ' The temporary-licence variant differs only in using BuildShortNotification; its
                ' subject is the same as the plain registration.
                Mensaje = BuildShortNotification(nombreCliente, numRegistro, nombrePrograma, webEmpresa)
                Shipment = New ServicioCorreos.Envio(remitente, SmtpServer, SmtpUser, SmtpPassword2, remitente & Idioma.S_PQ_Asunto_Registro_de_Licencia & nombrePrograma, Mensaje, direccion, Nothing, _database, Attachments)
                _sendThread = New Threading.Thread(AddressOf Shipment.EnviarCorreo)
                Call StartThreadAndWait()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The parameter order differs from the other senders: nombreCliente comes before direccion, so
    ''' callers must not pass them positionally in the usual order.
    ''' </summary>
    Public Sub EnviarMensajePromocion(nombreCliente As String, direccion As String, programa As String, numPromocion As String, webEmpresa As String, remitente As String)
        Dim aceptado As Boolean = False
        'PROTOCOLO PARA INTRODUCIR DATOS DE CONEXIÓN.
        If ClientId.Length = 0 Then
            Dim frmPrinc As New frmPrincipal(_database, _utilities)
            Dim Resp As DialogResult = frmPrinc.ShowDialog
        Else
            aceptado = True
        End If
        If aceptado = True Then
            If IsWellFormed(direccion) Then
                Mensaje = BuildPrefixedNotification(nombreCliente, programa, numPromocion, webEmpresa)
                ' The promotion subject is remitente plus the localized promotion text, with no
                ' program name. numPromocion only reaches the body.
                Shipment = New ServicioCorreos.Envio(remitente, SmtpServer, SmtpUser, SmtpPassword2, remitente & Idioma.S_PQ_Promocion, Mensaje, direccion, Nothing, _database, Attachments)
                _sendThread = New Threading.Thread(AddressOf Shipment.EnviarCorreo)
                Call StartThreadAndWait()
            End If
        End If
    End Sub

    Public Sub EnviarMensajeManualDeUso(direccion As String, nombrePrograma As String, nombreCliente As String, remitente As String, codPrograma As Long)
        Dim aceptado As Boolean = False
        'PROTOCOLO PARA INTRODUCIR DATOS DE CONEXIÓN.
        If ClientId.Length = 0 Then
            Dim frmPrinc As New frmPrincipal(_database, _utilities)
            frmPrinc.ShowDialog()
        Else
            aceptado = True
        End If
        If aceptado = True Then
            If IsWellFormed(direccion) Then
                ' The manual body is built from codPrograma and the two names. No webEmpresa is
                ' taken by this sender.
                Mensaje = BuildMessage(codPrograma, nombrePrograma, nombreCliente)
                Shipment = New ServicioCorreos.Envio(remitente, SmtpServer, SmtpUser, SmtpPassword2, Idioma.S_PQ_Asunto_Manual_de_Uso & nombrePrograma, Mensaje, direccion, Nothing, _database, Attachments)
                _sendThread = New Threading.Thread(AddressOf Shipment.EnviarCorreo)
                Call StartThreadAndWait()
            End If
        End If
    End Sub

    'Ordena a chequear el protocolo e introduccion de las datos de conexión a base de datos del protocolo
    Private Function EnsureLicense() As Boolean
        ' Returns True only when ClientId is non-empty. On an empty ClientId it shows frmPrincipal
        ' and still returns False, so the caller skips sending on that call.
        Dim devolver As Boolean = False
        'PROTOCOLO PARA INTRODUCIR DATOS DE CONEXIÓN.
        If ClientId.Length = 0 Then
            Dim frmPrinc As New frmPrincipal(_database, _utilities)
            Dim Resp As DialogResult = frmPrinc.ShowDialog
        Else
            devolver = True
        End If

        Return devolver
    End Function
    'Cuerpo del aviso al administrador de una nueva incidencia o aviso
    Private Function generarMensajeEnvioNuevaIncidenciaAdministrador(pregunta As String, fechaIncidencia As Date, horaIncidencia As Date, empleadoIncidencia As String, idIncidencia As String, esIncidencia As Boolean, nomCliente As String, emailCliente1 As String, emailCliente2 As String) As String
        ' IIf picks the label by esIncidencia: True gives "Incidencia" and False gives "Aviso".
        Dim tipo As String = IIf(esIncidencia, "Incidencia", "Aviso")
        ' Produces HTML lines joined by <br/>, and turns each Chr(10) in pregunta into <br/> while
        ' carriage returns stay. For example, True, id "42" and pregunta "a" & Chr(10) & "b" gives
        ' "Incidencia 42<br/>date time - employee<br/>client emails<br/><br/>a<br/>b".
        Return tipo & " " & idIncidencia & "<br/>" & fechaIncidencia.ToShortDateString & " " & horaIncidencia.ToShortTimeString & " - " & empleadoIncidencia _
            & "<br/>" & nomCliente & " " & emailCliente1 & " " & emailCliente2 & "<br/><br/>" & pregunta.Replace(Chr(10), "<br/>")
    End Function
    'Establece el objeto y el hilo de envio de correo asignando todas las propiedades y dirección de los correos
    Private Sub StartSending(asunto As String, direccion As String)
        ' The sender here is always CompanyName, not a caller-supplied remitente. The current
        ' Mensaje field is used, so it must be set just before this call.
        Shipment = New Envio(CompanyName, SmtpServer, SmtpUser, SmtpPassword2, asunto, Mensaje, direccion, Nothing, _database, Attachments)
        _sendThread = New Threading.Thread(AddressOf Shipment.EnviarCorreo)
        Call StartThreadAndWait()
    End Sub
    'Envio un nuevo mensaje de incidencia o aviso
    Public Sub EnviarMensajeIncidencia(direccion As String, asunto As String, pregunta As String, fechaIncidencia As Date, horaIncidencia As Date, empleadoIncidencia As String, idIncidencia As String, esIncidencia As Boolean, nomCliente As String, emailCliente1 As String, emailCliente2 As String)
        ' The incident senders do not run IsWellFormed on direccion; the address goes to Envio as
        ' given.
        Dim aceptado As Boolean = EnsureLicense()
        'PROTOCOLO PARA INTRODUCIR DATOS DE CONEXIÓN.
        If aceptado = True Then
            Mensaje = generarMensajeEnvioNuevaIncidenciaAdministrador(pregunta, fechaIncidencia, horaIncidencia, empleadoIncidencia, idIncidencia, esIncidencia, nomCliente, emailCliente1, emailCliente2)
            StartSending(asunto, direccion)
        End If
    End Sub
    'Envio un aviso al cliente por email de una incidencia creada por el, para mantenerlo informado
    Public Sub EnviarNotificacionIncidenciaCliente(direccion As String, asunto As String, pregunta As String, idIncidencia As String, numCliente As String, nomCliente As String, tipoCliente As String)
        Dim aceptado As Boolean = EnsureLicense()
        'PROTOCOLO PARA INTRODUCIR DATOS DE CONEXIÓN.
        If aceptado = True Then
            Mensaje = BuildEmailMessage(pregunta, idIncidencia, nomCliente, numCliente, tipoCliente)
            StartSending(asunto, direccion)
        End If
    End Sub
    'Envio un email al cliente para avisarle de un cambio de estado de una incidencia
    Public Sub EnviarCambioEstadoIncidenciaCliente(direccion As String, asunto As String, pregunta As String, idIncidencia As String, numCliente As String, nomCliente As String, tipoCliente As String, estado As Integer)
        Dim aceptado As Boolean = EnsureLicense()
        'PROTOCOLO PARA INTRODUCIR DATOS DE CONEXIÓN.
        If aceptado = True Then
            ' estado 1 and 2 select between two body builders before the shared sending step.
            If estado = 1 Then
                Mensaje = BuildEmailBody(pregunta, idIncidencia, nomCliente, numCliente, tipoCliente)
            ElseIf estado = 2 Then
                Mensaje = BuildEmailCopyMessage(pregunta, idIncidencia, nomCliente, numCliente, tipoCliente)
            End If
            StartSending(asunto, direccion)
        End If
    End Sub

    Private Function BuildHtmlBody(comentario As String, empresa As String) As String
        ' Replaces the localized line-break marker in the comment with the localized break text
        ' before it is embedded in the page.
        comentario = comentario.Replace(Idioma.S_PQ_Salto_de_linea, Idioma.S_PQ_Salto)

        'CABECERA DEL MENSAJE
        Dim CabeceraHtml As String = ""
        ' The header is assembled with CompanyName and the current long date and time, then
        ' empresa and the comment. It ends with the company's contact block: support email, phone,
        ' website, legal notice, address and footer, each followed by its localized HTML fragment.
        CabeceraHtml = Idioma.S_PQ_Cabecera_Formulario_1 & CompanyName & Idioma.S_PQ_Cabecera_Formulario_2 & Date.Now.ToLongDateString & Idioma.S_PQ_Cabecera_Formulario_3 & Date.Now.ToLongTimeString _
            & Idioma.S_PQ_Marca_Empresa_1 & empresa & Idioma.S_PQ_Marca_Empresa_2 _
            & comentario & Idioma.S_PQ_Estatico_Detalle_Empresa_2 _
            & CompanyName & Idioma.S_PQ_Horario_de_Contacto_1 _
            & SupportEmail & Idioma.S_PQ_Horario_de_Contacto_2 _
            & SupportPhone & Idioma.S_PQ_Horario_de_Contacto_2 _
            & WebSite & Idioma.S_PQ_Telefono_Contacto_1 _
            & LegalNotice & Idioma.S_PQ_Telefono_Contacto_2 _
            & Address & Idioma.S_PQ_Telefono_Contacto_3 _
            & Address & Idioma.S_PQ_Pie_Formulario_1 _
            & Footer & Idioma.S_PQ_Pie_Formulario_2
        Return CabeceraHtml
    End Function

    Public Sub EnviarMensajeReciboBancario(direccion As String, asunto As String, cuenta As String, importe As String, concepto As String, nomEmpleado As String)
        Dim aceptado As Boolean = False
        'PROTOCOLO PARA INTRODUCIR DATOS DE CONEXIÓN.
        If ClientId.Length = 0 Then
            Dim frmPrinc As New frmPrincipal(_database, _utilities)
            Dim Resp As DialogResult = frmPrinc.ShowDialog
        Else
            aceptado = True
        End If
        If aceptado = True Then
            ' This sender has no IsWellFormed check and uses CompanyName as the sender, like
            ' StartSending, but manages its own thread and wait form.
            Mensaje = BuildBankReceiptBody(cuenta, importe, concepto, nomEmpleado)
            Shipment = New Envio(CompanyName, SmtpServer, SmtpUser, SmtpPassword2, asunto, Mensaje, direccion, Nothing, _database, Attachments)
            _sendThread = New Threading.Thread(AddressOf Shipment.EnviarCorreo)
            ' Starts the worker directly instead of calling StartThreadAndWait, so the waiting
            ' loop below runs here.
            _sendThread.Start()
            Dim c As String = Idioma.S_PQ_E_Mail_Box
            ToggleWaitForm(True)
            Dim hiloVivo As Boolean = True
            ' Polls the worker while Application.DoEvents keeps the UI responsive. The wait form
            ' is hidden once the thread is no longer alive or reports Stopped, and the loop exits
            ' when IsAlive turns False.
            Do
                hiloVivo = _sendThread.IsAlive
                Application.DoEvents()
                If hiloVivo = False Then
                    ToggleWaitForm(False)
                Else
                    If _sendThread.ThreadState = Threading.ThreadState.Stopped Then ToggleWaitForm(False)
                End If
            Loop While hiloVivo
            ' After the worker finishes, a new frmEspera carrying the localized finished-sending
            ' text is created, Espera_Retardo is called on it, and then it is shown. This replaces
            ' the _waitForm reference.
            _waitForm = New Utilidades.frmEspera(Idioma.S_PQ_envio_de_email_terminado)
            _waitForm.Espera_Retardo()
            _waitForm.Show()
        End If
    End Sub

    Private Function BuildBankReceiptBody(cuenta As String, importe As String, concepto As String, nomEmpleado As String) As String
        Dim Contenido As String = ""
        ' Same frame as BuildHtmlBody, but the middle carries the employee name, account, amount
        ' and reason, each introduced by its localized marker, before the company contact block.
        Contenido = Idioma.S_PQ_Cabecera_Formulario_1 & CompanyName & Idioma.S_PQ_Cabecera_Formulario_2 & Date.Now.ToLongDateString & Idioma.S_PQ_Cabecera_Formulario_3 & Date.Now.ToLongTimeString _
            & Idioma.S_PQ_Marca_Empresa_1 & nomEmpleado & Idioma.S_PQ_Marca_Empresa_3 _
            & cuenta & Idioma.S_PQ_Marca_Cliente _
            & importe _
            & Idioma.S_PQ_Marca_Motivo _
            & concepto _
            & Idioma.S_PQ_Marca_Servidor_Cuerpo _
            & CompanyName & Idioma.S_PQ_Horario_de_Contacto_1 _
            & SupportEmail & Idioma.S_PQ_Horario_de_Contacto_2 _
            & SupportPhone & Idioma.S_PQ_Horario_de_Contacto_2 _
            & WebSite & Idioma.S_PQ_Telefono_Contacto_1 _
            & LegalNotice & Idioma.S_PQ_Telefono_Contacto_2 _
            & Address & Idioma.S_PQ_Telefono_Contacto_3 _
            & Address & Idioma.S_PQ_Pie_Formulario_1 _
            & Footer & Idioma.S_PQ_Pie_Formulario_2
        Return Contenido
    End Function
#End Region

End Class
