' Sends email through a MailSender built from the stored SMTP server, user and password. The
' ticket, registration file, Abono and Pedido senders attach the file at nomArchivo, while the
' confirmation and simple senders send HTML with no attachment. Every public sender first checks
' that all three SMTP settings are non-empty, and otherwise only opens the frmOpciones dialog. The
' attachment senders wait for the file to exist, run SendMail on a worker thread that they poll
' while pumping UI messages, delete the file, and report through MostrarResultadoEnvio. The fields
' destinatario, nomArchivo, _correoActual and _hiloEnvio are reused across calls.
Imports Utilidades
Imports System.Threading
Imports ServicioCorreos
Imports ConexionBD
Imports App.Mailing
Partial Public Class EnviarCorreo
    ''' <summary>
    ''' Holds the "¡Correo enviado!" notice. MostrarResultadoEnvio replaces it with a new form after
    ''' each successful threaded send.
    ''' </summary>
    Dim _ventanaEspera As Utilidades.frmEspera
    ''' <summary>
    ''' In this file, _conexionBD and _utilidades are only passed on to frmOpciones when the SMTP
    ''' settings are incomplete.
    ''' </summary>
    Dim _conexionBD As ConexionBD.ConexionBD
    ' Callers set nomArchivo and destinatario (inherited) before calling the attachment senders.
    ' The file at nomArchivo is removed once the send thread ends.
    Dim _servidorSmtp As String
    Dim _usuarioSmtp As String
    Dim _claveSmtp As String
    ''' <summary>
    ''' Display name given to MailSender and prefix of every subject except the registration mail,
    ''' which uses nomRemitente instead.
    ''' </summary>
    Dim SenderName As String
    Dim _utilidades As Utilidades.Utilidades1
    ''' <summary>
    ''' Last MailSender built by a threaded or simple send. Workers bind their own copy (a local or
    ''' the AddressOf target), so reassigning this field does not change a send already running.
    ''' </summary>
    Dim _correoActual As MailSender
    ''' <summary>
    ''' Worker thread of the latest send. Each threaded sender replaces it, and the attachment
    ''' senders poll its IsAlive until it ends.
    ''' </summary>
    Dim _hiloEnvio As Thread
    ''' <summary>
    ''' tipoVenta selects the body through BuildNotificationBody and the wording of the subject.
    ''' </summary>
    Public Sub EnviarTicketDigital(tipoVenta As String)
        Dim selecConfiguracion As Boolean = False
        If _servidorSmtp.Length = 0 Or _usuarioSmtp.Length = 0 Or _claveSmtp.Length = 0 Then
            ' In this branch selecConfiguracion stays False, so after the modal dialog closes and
            ' is disposed, this call ends without sending.
            Dim FormEnvioEmail As New frmOpciones(_conexionBD, _utilidades, True)
            If FormEnvioEmail.ShowDialog = Windows.Forms.DialogResult.OK Then
            End If
            FormEnvioEmail.Dispose()
        Else
            selecConfiguracion = True
        End If
        If selecConfiguracion Then
            If IsValidEmail(destinatario) Then
                Dim contador As Long = 0
                ' Spins through up to 100000 File.Exists checks waiting for the attachment. If it
                ' is still missing after that, the empty Else branch below runs and no mail is
                ' sent.
                While contador < 100000 And Not System.IO.File.Exists(nomArchivo)
                    contador += 1
                End While
                If System.IO.File.Exists(nomArchivo) Then
                    Dim mensaje As String = BuildNotificationBody(tipoVenta)
                    ' For example, tipoVenta "Venta" gives "<SenderName> - Envio de ticket de
                    ' venta", while "Pedido" is rewritten below to "<SenderName> - Envio de
                    ' pedido".
                    Dim asuntoCorreo As String = SenderName & " - Envio de ticket de " & LCase(tipoVenta)
                    If tipoVenta = "Pedido" Or tipoVenta = "Abono" Then
                        asuntoCorreo = SenderName & " - Envio de " & LCase(tipoVenta)
                    End If
                    Dim listAdjunto As New List(Of String)
                    listAdjunto.Add(nomArchivo)
                    _correoActual = New MailSender(SenderName, _servidorSmtp, _usuarioSmtp, _claveSmtp, asuntoCorreo, mensaje, destinatario, listAdjunto)
                    ' SendMail runs through a ThreadStart that keeps its result in envioCorrecto, and
                    ' the thread is only polled until it ends.
                    Dim correoTicket As MailSender = _correoActual
                    Dim envioCorrecto As Boolean = False
                    ' envioCorrecto is written by the worker and read only after IsAlive has
                    ' returned False, so the value read is SendMail's final result.
                    _hiloEnvio = New Thread(New ThreadStart(Sub() envioCorrecto = correoTicket.SendMail()))
                    _hiloEnvio.Start()
                    ' ToggleWaitForm is called with False right after the thread starts and with
                    ' True once the thread is seen finished, bracketing the wait.
                    ToggleWaitForm(False)
                    Dim esperaHilo As Boolean = True
                    Do
                        esperaHilo = _hiloEnvio.IsAlive
                        ' DoEvents processes pending window messages on each pass, so the UI keeps
                        ' responding while this loop spins on IsAlive.
                        Application.DoEvents()
                        If esperaHilo = False Then
                            ToggleWaitForm(True)
                        End If
                    Loop While esperaHilo
                    ' The attachment is deleted whether the send succeeded or not. A failed delete
                    ' is swallowed so the result is still shown.
                    If System.IO.File.Exists(nomArchivo) Then
                        Try
                            System.IO.File.Delete(nomArchivo)
                        Catch ex As Exception

                        End Try
                    End If
                    MostrarResultadoEnvio(envioCorrecto)
                Else

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same flow as EnviarTicketDigital, but the sender name is nomRemitente and the
    ''' body comes from nomCliente, nomPrograma and webEmpresa. For example, nomPrograma "Caja"
    ''' gives the subject "Registro del programa Caja".
    ''' </summary>
    Public Sub EnviarFicheroRegistro(nomCliente As String, nomPrograma As String, webEmpresa As String, nomRemitente As String)
        Dim selecConfiguracion As Boolean = False
        If _servidorSmtp.Length = 0 Or _usuarioSmtp.Length = 0 Or _claveSmtp.Length = 0 Then
            Dim FormEnvioEmail As New frmOpciones(_conexionBD, _utilidades, True)
            If FormEnvioEmail.ShowDialog = Windows.Forms.DialogResult.OK Then
            End If
            FormEnvioEmail.Dispose()
        Else
            selecConfiguracion = True
        End If
        If selecConfiguracion Then
            If IsValidEmail(destinatario) Then
                Dim contador As Long = 0
                While contador < 100000 And Not System.IO.File.Exists(nomArchivo)
                    contador += 1
                End While
                If System.IO.File.Exists(nomArchivo) Then
                    Dim mensaje As String = BuildMessageHeader(nomCliente, nomPrograma, webEmpresa)
                    Dim asuntoCorreo As String = "Registro del programa " & nomPrograma
                    Dim listAdjunto As New List(Of String)
                    listAdjunto.Add(nomArchivo)
                    _correoActual = New MailSender(nomRemitente, _servidorSmtp, _usuarioSmtp, _claveSmtp, asuntoCorreo, mensaje, destinatario, listAdjunto)
                    Dim correoEnvio As MailSender = _correoActual
                    Dim envioCorrecto As Boolean = False
                    _hiloEnvio = New Thread(New ThreadStart(Sub() envioCorrecto = correoEnvio.SendMail()))
                    _hiloEnvio.Start()
                    Dim texto As String = "Enviando archivo de registro"
                    ToggleWaitForm(False)
                    Dim esperaHilo As Boolean = True
                    Do
                        esperaHilo = _hiloEnvio.IsAlive
                        Application.DoEvents()
                        If esperaHilo = False Then
                            ToggleWaitForm(True)
                        End If
                    Loop While esperaHilo
                    If System.IO.File.Exists(nomArchivo) Then
                        Try
                            System.IO.File.Delete(nomArchivo)
                        Catch ex As Exception

                        End Try
                    End If
                    MostrarResultadoEnvio(envioCorrecto)
                Else

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same flow as EnviarTicketDigital, with the BuildAccountRequestText body and a
    ''' fixed subject prefixed by SenderName.
    ''' </summary>
    Public Sub EnviarAbono()
        Dim selecConfiguracion As Boolean = False
        If _servidorSmtp.Length = 0 Or _usuarioSmtp.Length = 0 Or _claveSmtp.Length = 0 Then
            Dim FormEnvioEmail As New frmOpciones(_conexionBD, _utilidades, True)
            If FormEnvioEmail.ShowDialog = Windows.Forms.DialogResult.OK Then
            End If
            FormEnvioEmail.Dispose()
        Else
            selecConfiguracion = True
        End If
        If selecConfiguracion Then
            If IsValidEmail(destinatario) Then
                Dim contador As Long = 0
                While contador < 100000 And Not System.IO.File.Exists(nomArchivo)
                    contador += 1
                End While
                If System.IO.File.Exists(nomArchivo) Then
                    Dim mensaje As String = BuildAccountRequestText()
                    Dim asuntoCorreo As String = SenderName & " - Envio de estado de abono a terminar el pago."
                    Dim listAdjunto As New List(Of String)
                    listAdjunto.Add(nomArchivo)
                    _correoActual = New MailSender(SenderName, _servidorSmtp, _usuarioSmtp, _claveSmtp, asuntoCorreo, mensaje, destinatario, listAdjunto)
                    Dim correoEnvio As MailSender = _correoActual
                    Dim envioCorrecto As Boolean = False
                    _hiloEnvio = New Thread(New ThreadStart(Sub() envioCorrecto = correoEnvio.SendMail()))
                    _hiloEnvio.Start()
                    ToggleWaitForm(False)
                    Dim esperaHilo As Boolean = True
                    Do
                        esperaHilo = _hiloEnvio.IsAlive
                        Application.DoEvents()
                        If esperaHilo = False Then
                            ToggleWaitForm(True)
                        End If
                    Loop While esperaHilo
                    If System.IO.File.Exists(nomArchivo) Then
                        Try
                            System.IO.File.Delete(nomArchivo)
                        Catch ex As Exception

                        End Try
                    End If
                    MostrarResultadoEnvio(envioCorrecto)
                Else

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same flow as EnviarTicketDigital, with the BuildSupplierContactText body and the
    ''' subject "&lt;SenderName&gt; - Envio de pedido.".
    ''' </summary>
    Public Sub EnviarPedido()
        Dim selecConfiguracion As Boolean = False
        If _servidorSmtp.Length = 0 Or _usuarioSmtp.Length = 0 Or _claveSmtp.Length = 0 Then
            Dim FormEnvioEmail As New frmOpciones(_conexionBD, _utilidades, True)
            If FormEnvioEmail.ShowDialog = Windows.Forms.DialogResult.OK Then
            End If
            FormEnvioEmail.Dispose()
        Else
            selecConfiguracion = True
        End If
        If selecConfiguracion Then
            If IsValidEmail(destinatario) Then
                Dim contador As Long = 0
                While contador < 100000 And Not System.IO.File.Exists(nomArchivo)
                    contador += 1
                End While
                If System.IO.File.Exists(nomArchivo) Then
                    Dim mensaje As String = BuildSupplierContactText()
                    Dim asuntoCorreo As String = SenderName & " - Envio de pedido."
                    Dim listAdjunto As New List(Of String)
                    listAdjunto.Add(nomArchivo)
                    _correoActual = New MailSender(SenderName, _servidorSmtp, _usuarioSmtp, _claveSmtp, asuntoCorreo, mensaje, destinatario, listAdjunto)
                    Dim correoEnvio As MailSender = _correoActual
                    Dim envioCorrecto As Boolean = False
                    _hiloEnvio = New Thread(New ThreadStart(Sub() envioCorrecto = correoEnvio.SendMail()))
                    _hiloEnvio.Start()
                    ToggleWaitForm(False)
                    Dim esperaHilo As Boolean = True
                    Do
                        esperaHilo = _hiloEnvio.IsAlive
                        Application.DoEvents()
                        If esperaHilo = False Then
                            ToggleWaitForm(True)
                        End If
                    Loop While esperaHilo
                    ' This delete has no Try, so an exception from it leaves the method before
                    ' MostrarResultadoEnvio runs.
                    If System.IO.File.Exists(nomArchivo) Then
                        System.IO.File.Delete(nomArchivo)
                    End If
                    MostrarResultadoEnvio(envioCorrecto)
                Else

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends an HTML message with no attachment, and sends it synchronously instead of through
    ''' _hiloEnvio.
    ''' </summary>
    Public Sub EnviarMensajeConfirmacion(direccion As String, asunto As String, mensaje As String, nomEmpleado As String)
        Dim selecConfiguracion As Boolean = False
        If _servidorSmtp.Length = 0 Or _usuarioSmtp.Length = 0 Or _claveSmtp.Length = 0 Then
            Dim FormEnvioEmail As New frmOpciones(_conexionBD, _utilidades, True)
            If FormEnvioEmail.ShowDialog = Windows.Forms.DialogResult.OK Then
            End If
            FormEnvioEmail.Dispose()
        Else
            selecConfiguracion = True
        End If
        If selecConfiguracion Then
            ' The shared destinatario is set before validation, so it keeps direccion even when
            ' IsValidEmail rejects it and nothing is sent.
            destinatario = direccion
            If IsValidEmail(direccion) Then
                ' Employee data for nomEmpleado is substituted into the body before the MailSender
                ' is built.
                mensaje = ReemplazarDatosEmpleado(mensaje, nomEmpleado)
                Dim DatosCorreo As New MailSender(SenderName, _servidorSmtp, _usuarioSmtp, _claveSmtp, asunto, mensaje, direccion, TiposEnvio.Html)
                ' SendMail runs on the calling thread, so the UI blocks until it returns. Only a
                ' failure is reported; success shows nothing.
                If DatosCorreo.SendMail() = False Then
                    Dim mensajeError As String = "El envío del correo no ha terminado con éxito." & ControlChars.NewLine &
                        "Por favor, revise la configuraciń del vendedor o el asistente de conexión si tiene asignado una dirección de correo saliente."
                    MsgBox(mensajeError, vbOKOnly + vbCritical, "Información no enviada")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the confirmation sender, this one neither validates direccion nor changes
    ''' destinatario.
    ''' </summary>
    Public Sub EnviarMensajeSimple(direccion As String, asunto As String, mensaje As String, nomEmpleado As String)
        Dim selecConfiguracion As Boolean = False
        If _servidorSmtp.Length = 0 Or _usuarioSmtp.Length = 0 Or _claveSmtp.Length = 0 Then
            Dim FormEnvioEmail As New frmOpciones(_conexionBD, _utilidades, True)
            If FormEnvioEmail.ShowDialog = Windows.Forms.DialogResult.OK Then
            End If
            FormEnvioEmail.Dispose()
        Else
            selecConfiguracion = True
        End If
        If selecConfiguracion Then
            mensaje = ReemplazarDatosEmpleado(mensaje, nomEmpleado)
            _correoActual = New MailSender(SenderName, _servidorSmtp, _usuarioSmtp, _claveSmtp, asunto, mensaje, direccion, TiposEnvio.Html)
            ' The Boolean result of SendMail is dropped by the ThreadStart delegate, so success is
            ' not recorded here. The thread is created unstarted and reaches IniciarEnvioSimple
            ' through _hiloEnvio.
            Me._hiloEnvio = New Thread(New ThreadStart(AddressOf _correoActual.SendMail))
            IniciarEnvioSimple()
        End If
    End Sub
    ''' <summary>
    ''' Shows the sent notice when the send thread reported success, or the failure message otherwise.
    ''' </summary>
    Private Sub MostrarResultadoEnvio(envioCorrecto As Boolean)
        If envioCorrecto Then
            ' Show is non-modal, so the method returns while the notice is still open.
            _ventanaEspera = New frmEspera("¡Correo enviado!")
            _ventanaEspera.Espera_Retardo()
            _ventanaEspera.Show()
        Else
            Dim mensajeError As String = "El envío del correo no ha terminado con éxito." & ControlChars.NewLine &
                "Por favor, revise la configuración del vendedor o el asistente de conexión si tiene asignado una dirección de correo saliente."
            MsgBox(mensajeError, vbOKOnly + vbCritical, "Información no enviada")
        End If
    End Sub
End Class
