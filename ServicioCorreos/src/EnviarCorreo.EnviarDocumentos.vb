' Emails documents and messages through Envio objects, but only when a client is already logged
' in. The file-based senders (EnviarVenta, EnviarTicketDigital, EnviarFicheroRegistro,
' EnviarAbono, EnviarPedido) follow the same steps. Each waits up to five seconds for nomArchivo
' to appear, runs Envio.Enviar on a background thread while pumping Windows messages behind a wait
' form, deletes the file, and then reports the result through MostrarResultadoEnvio. The message
' senders build a body and then either send on the calling thread or give a prepared thread to
' StartThreadAndWait. All of them share the class fields destinatario, nomArchivo, Shipment and
' _sendThread, so callers must set destinatario and nomArchivo before calling the file-based
' methods.
Imports EnvioEmail.Envio
Imports System.Threading
Imports Utilidades
Imports ConexionBD
Imports System.IO


Partial Public Class EnviarCorreo

    ''' <summary>
    ''' Sends nomArchivo as a document of the kind tipoVenta. Calling CargarTexto(tipoVenta) before
    ''' the file wait is the only step that sets this method apart from EnviarTicketDigital.
    ''' </summary>
    Sub EnviarVenta(ByVal tipoVenta As String)
        ' login becomes True only when ClientId already has characters. When it is empty, the
        ' login form is shown modally and the method then ends without sending, whatever the
        ' dialog returned, so the caller has to invoke it again after logging in.
        Dim login As Boolean = False

        ' comprobamos si esta logeado
        If ClientId.Length = 0 Then
            ' abrimos el forumulario login
            Dim frmPrincipal As New frmPrincipal(_database, _utilities)
            frmPrincipal.ShowDialog()
        Else
            login = True
        End If

        If login = True Then  'iniciar sesion
            ' An address that fails IsWellFormed ends the method silently, with no message to the
            ' user.
            If IsWellFormed(destinatario) Then  ' Si se ha identificado correctamente el correo del destinatario

                CargarTexto(tipoVenta)

                ' Esperar un tiempo a que se cree el archivo (si se renderiza el fichero)
                Dim contador As Long = 0
                ' The limit is in milliseconds; the loop pauses briefly between File.Exists checks.
                Const tiempoEspera As Long = 5000
                Dim reloj As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

                ' Both operands of And are evaluated on every pass. With 10 ms sleeps, the 5000 ms
                ' limit allows roughly 500 checks at most. contador comes from the Stopwatch
                ' rather than from counting sleeps, so slow wake-ups do not stretch the total
                ' wait.
                While contador < tiempoEspera And Not File.Exists(nomArchivo)
                    System.Threading.Thread.Sleep(10)
                    contador = reloj.ElapsedMilliseconds
                End While

                ' If the file is still missing after the wait, the empty Else branch runs and the
                ' user sees nothing.
                If File.Exists(nomArchivo) Then
                    Dim asunto As String = BuildSubjectLine(tipoVenta)
                    ' nombre joins CompanyName, m01, the lower-cased tipoVenta and m02. For
                    ' example, with tipoVenta equal to m16, the check below replaces the trailing
                    ' m02 with m03.
                    Dim nombre As String = CompanyName & m01 & LCase(tipoVenta) & m02
                    ' Or evaluates both comparisons. Only these two kinds get the m03 ending.
                    If tipoVenta = m04 Or tipoVenta = m16 Then
                        nombre = CompanyName & m01 & LCase(tipoVenta) & m03
                    End If

                    ' Envio takes a list even though only one file is attached here.
                    Dim listaArchivos As New List(Of String)
                    listaArchivos.Add(nomArchivo)

                    'creamos el objeto envio

                    Shipment = New Envio(CompanyName, SmtpServer, SmtpUser, SmtpPassword2, nombre, asunto, destinatario, listaArchivos, _database, Attachments)
                    ' The lambda captures the local envioActual rather than the Shipment field. A
                    ' later reassignment of Shipment, for instance by a handler that runs during
                    ' DoEvents, therefore cannot change which object this thread sends.
                    Dim envioActual As Envio = Shipment
                    ' enviado starts False and is written by the background thread. It is read
                    ' only after IsAlive turns False, so the value shown is the one Enviar
                    ' returned on that thread.
                    Dim enviado As Boolean = False
                    _sendThread = New System.Threading.Thread(New System.Threading.ThreadStart(Sub() enviado = envioActual.Enviar()))
                    _sendThread.Start()

                    Dim etiqueta As String = m37 & tipoVenta
                    ToggleWaitForm(True)

                    Dim isAlive As Boolean = True
                    ' DoEvents keeps the UI thread responsive and lets the wait form paint while
                    ' the send runs. Because it also processes queued input, other event handlers
                    ' can run inside this loop, and they share _sendThread, Shipment and
                    ' nomArchivo with this method.
                    Do
                        isAlive = _sendThread.IsAlive
                        Application.DoEvents()

                        If Not isAlive Then
                            ToggleWaitForm(False)

                        End If
                    Loop While isAlive


                    ' The file is removed after every attempt, successful or not, so the next
                    ' call's wait loop cannot pick up a stale copy. A failed delete, such as on a
                    ' locked file, is ignored and leaves the file on disk.
                    If File.Exists(nomArchivo) Then
                        Try
                            File.Delete(nomArchivo)
                        Catch ex As Exception
                        End Try
                    End If

                    'activamos la espera

                    MostrarResultadoEnvio(enviado)

                Else
                    'cancelar y salir
                End If


            End If
        End If


    End Sub

    ''' <summary>
    ''' Follows the same flow as EnviarVenta, except that CargarTexto is never called, so nothing is
    ''' loaded for tipoVenta before the file wait.
    ''' </summary>
    Sub EnviarTicketDigital(ByVal tipoVenta As String)
        Dim login As Boolean = False

        ' comprobamos si esta logeado
        If ClientId.Length = 0 Then
            ' abrimos el forumulario login
            Dim frmPrincipal As New frmPrincipal(_database, _utilities)
            ' respuesta is never examined. As in the other senders, an empty ClientId ends the
            ' call once the dialog closes.
            Dim respuesta As DialogResult = frmPrincipal.ShowDialog()
        Else
            login = True
        End If

        If login = True Then  'iniciar sesion
            If IsWellFormed(destinatario) Then
                ' Esperar un tiempo a que se cree el archivo (si se renderiza el fichero)
                Dim contador As Long = 0
                Const tiempoEspera As Long = 5000
                Dim reloj As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

                ' If the file appears after 1.2 seconds, the loop exits at the next check, with
                ' contador around 1200. Otherwise it stops once contador reaches 5000.
                While contador < tiempoEspera And Not File.Exists(nomArchivo)
                    System.Threading.Thread.Sleep(10)
                    contador = reloj.ElapsedMilliseconds
                End While

                If File.Exists(nomArchivo) Then
                    Dim asunto As String = BuildSubjectLine(tipoVenta)
                    Dim nombre As String = CompanyName & m01 & LCase(tipoVenta) & m02
                    ' Uses the same naming rule as EnviarVenta: only m04 and m16 end in m03, and
                    ' every other kind ends in m02.
                    If tipoVenta = m04 Or tipoVenta = m16 Then
                        nombre = CompanyName & m01 & LCase(tipoVenta) & m03
                    End If



                    Dim listaArchivos As New List(Of String)
                    listaArchivos.Add(nomArchivo)


                    'creamos el objeto envio

                    Shipment = New Envio(CompanyName, SmtpServer, SmtpUser, SmtpPassword2, nombre, asunto, destinatario, listaArchivos, _database, Attachments)
                    Dim envioActual As Envio = Shipment
                    Dim enviado As Boolean = False
                    ' The local envioActual is captured for the same reason as in EnviarVenta.
                    _sendThread = New System.Threading.Thread(New System.Threading.ThreadStart(Sub() enviado = envioActual.Enviar()))
                    _sendThread.Start()

                    Dim etiqueta As String = m37 & tipoVenta
                    ToggleWaitForm(True)

                    Dim isAlive As Boolean = True
                    Do
                        isAlive = _sendThread.IsAlive
                        Application.DoEvents()

                        If Not isAlive Then
                            ToggleWaitForm(False)

                        End If
                    Loop While isAlive


                    ' Deletion happens whatever enviado holds, and exceptions from File.Delete are
                    ' swallowed.
                    If File.Exists(nomArchivo) Then
                        Try
                            File.Delete(nomArchivo)
                        Catch ex As Exception
                        End Try
                    End If
                    'lo siguiente que se ejecuta es de pantalla
                    'activamos la espera
                    MostrarResultadoEnvio(enviado)
                Else
                    'cancelar y salir
                End If


            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends the file nomArchivo with the subject m61 followed by nomPrograma and a body from
    ''' ComposeNotice. The sender name is nomRemitente rather than CompanyName.
    ''' </summary>
    Sub EnviarFicheroRegistro(ByVal nomCliente As String, ByVal nomPrograma As String, webEmpresa As String, nomRemitente As String)
        Dim login As Boolean = False

        ' comprobamos si esta logeado
        If ClientId.Length = 0 Then
            ' abrimos el forumulario login
            Dim frmPrincipal As New frmPrincipal(_database, _utilities)
            Dim respuesta As DialogResult = frmPrincipal.ShowDialog()
        Else
            login = True
        End If

        If login = True Then  'iniciar sesion
            ' The recipient is the destinatario field, not a parameter, so the caller must set it
            ' before calling.
            If IsWellFormed(destinatario) Then
                ' Esperar un tiempo a que se cree el archivo (si se renderiza el fichero)
                Dim contador As Long = 0
                Const tiempoEspera As Long = 5000
                Dim reloj As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

                While contador < tiempoEspera And Not File.Exists(nomArchivo)
                    System.Threading.Thread.Sleep(10)
                    contador = reloj.ElapsedMilliseconds
                End While

                If File.Exists(nomArchivo) Then
                    ' Here asunto is the fifth Envio argument and Cuerpo the sixth. EnviarVenta
                    ' puts nombre fifth and its asunto sixth, so the same slots carry differently
                    ' built values across the two methods.
                    Dim Cuerpo As String = ComposeNotice(nomCliente, nomPrograma, webEmpresa)
                    Dim asunto As String = m61 & nomPrograma


                    Dim listaArchivos As New List(Of String)
                    listaArchivos.Add(nomArchivo)


                    'creamos el objeto envio

                    Shipment = New Envio(nomRemitente, SmtpServer, SmtpUser, SmtpPassword2, asunto, Cuerpo, destinatario, listaArchivos, _database, Attachments)
                    ' The send, wait, delete and report steps below match the other file-based
                    ' senders.
                    Dim envioActual As Envio = Shipment
                    Dim enviado As Boolean = False
                    _sendThread = New System.Threading.Thread(New System.Threading.ThreadStart(Sub() enviado = envioActual.Enviar()))
                    _sendThread.Start()

                    Dim etiqueta As String = m92
                    ToggleWaitForm(True)

                    Dim isAlive As Boolean = True
                    Do
                        isAlive = _sendThread.IsAlive
                        Application.DoEvents()

                        If Not isAlive Then
                            ToggleWaitForm(False)

                        End If
                    Loop While isAlive


                    If File.Exists(nomArchivo) Then
                        Try
                            File.Delete(nomArchivo)
                        Catch ex As Exception
                        End Try
                    End If
                    'lo siguiente que se ejecuta es de pantalla
                    'activamos la espera
                    MostrarResultadoEnvio(enviado)
                Else
                    'cancelar y salir
                End If


            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends nomArchivo with a subject from BuildSummary and a name fixed to the m05 kind. It takes
    ''' no tipoVenta, so the m03 ending never applies.
    ''' </summary>
    Sub EnviarAbono()
        Dim login As Boolean = False

        ' comprobamos si esta logeado
        If ClientId.Length = 0 Then
            ' abrimos el forumulario login
            Dim frmPrincipal As New frmPrincipal(_database, _utilities)
            frmPrincipal.ShowDialog()
        Else
            login = True
        End If

        If login = True Then  'iniciar sesion

            If IsWellFormed(destinatario) Then
                ' Esperar un tiempo a que se cree el archivo (si se renderiza el fichero)
                Dim contador As Long = 0
                Const tiempoEspera As Long = 5000
                Dim reloj As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

                While contador < tiempoEspera And Not File.Exists(nomArchivo)
                    System.Threading.Thread.Sleep(10)
                    contador = reloj.ElapsedMilliseconds
                End While


                If File.Exists(nomArchivo) Then
                    Dim asunto As String = BuildSummary()
                    ' nombre is always CompanyName & m01 & LCase(m05) & m02.
                    Dim nombre As String = CompanyName & m01 & LCase(m05) & m02
                    Dim listaArchivos As New List(Of String)
                    listaArchivos.Add(nomArchivo)

                    'creamos el objeto envio

                    Shipment = New Envio(CompanyName, SmtpServer, SmtpUser, SmtpPassword2, nombre, asunto, destinatario, listaArchivos, _database, Attachments)
                    Dim envioActual As Envio = Shipment
                    Dim enviado As Boolean = False
                    _sendThread = New System.Threading.Thread(New System.Threading.ThreadStart(Sub() enviado = envioActual.Enviar()))
                    _sendThread.Start()

                    Dim etiqueta As String = m34 & m05
                    ToggleWaitForm(True)

                    Dim isAlive As Boolean = True
                    Do
                        isAlive = _sendThread.IsAlive
                        Application.DoEvents()

                        If Not isAlive Then
                            ToggleWaitForm(False)
                        End If
                    Loop While isAlive


                    If File.Exists(nomArchivo) Then
                        Try
                            File.Delete(nomArchivo)
                        Catch ex As Exception
                        End Try
                    End If
                    'lo siguiente que se ejecuta es de pantalla
                    'activamos la espera
                    MostrarResultadoEnvio(enviado)
                Else
                    'cancelar y salir
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sends nomArchivo with a body from BuildContactSummary and the subject CompanyName &amp; m96.
    ''' </summary>
    Sub EnviarPedido()
        Dim login As Boolean = False

        ' comprobamos si esta logeado
        If ClientId.Length = 0 Then
            ' abrimos el forumulario login
            Dim frmPrincipal As New frmPrincipal(_database, _utilities)
            Dim respuesta As DialogResult = frmPrincipal.ShowDialog()
        Else
            login = True
        End If

        If login = True Then  'iniciar sesion

            If IsWellFormed(destinatario) Then

                ' Esperar un tiempo a que se cree el archivo (si se renderiza el fichero)
                Dim contador As Long = 0
                Const tiempoEspera As Long = 5000
                Dim reloj As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()

                While contador < tiempoEspera And Not File.Exists(nomArchivo)
                    System.Threading.Thread.Sleep(10)
                    contador = reloj.ElapsedMilliseconds
                End While

                If File.Exists(nomArchivo) Then
                    ' Cuerpo and asunto go in the sixth and fifth Envio positions, the same layout
                    ' EnviarFicheroRegistro uses.
                    Dim Cuerpo As String = BuildContactSummary()
                    Dim asunto As String = CompanyName & m96

                    Dim listaArchivos As New List(Of String)
                    listaArchivos.Add(nomArchivo)


                    'creamos el objeto envio

                    Shipment = New Envio(CompanyName, SmtpServer, SmtpUser, SmtpPassword2, asunto, Cuerpo, destinatario, listaArchivos, _database, Attachments)
                    Dim envioActual As Envio = Shipment
                    Dim enviado As Boolean = False
                    _sendThread = New System.Threading.Thread(New System.Threading.ThreadStart(Sub() enviado = envioActual.Enviar()))
                    _sendThread.Start()

                    Dim etiqueta As String = m97
                    ToggleWaitForm(True)

                    Dim isAlive As Boolean = True
                    Do
                        isAlive = _sendThread.IsAlive
                        Application.DoEvents()

                        If Not isAlive Then
                            ToggleWaitForm(False)

                        End If
                    Loop While isAlive


                    If File.Exists(nomArchivo) Then
                        Try
                            File.Delete(nomArchivo)
                        Catch ex As Exception
                        End Try
                    End If
                    'lo siguiente que se ejecuta es de pantalla
                    'activamos la espera
                    MostrarResultadoEnvio(enviado)
                Else
                    'cancelar y salir
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sends on the calling thread, so the UI is blocked until Enviar returns and no wait form
    ''' appears. Only failure is reported, through the m48 box; success is silent.
    ''' </summary>
    Sub EnviarMensajeConfirmacion(direccion As String, asunto As String, mensaje As String, nomEmpleado As String)
        Dim login As Boolean = False
        ' comprobamos si esta logeado
        If ClientId.Length = 0 Then
            ' abrimos el forumulario login
            Dim frmPrincipal As New frmPrincipal(_database, _utilities)
            frmPrincipal.ShowDialog()
        Else
            login = True
        End If

        If login = True Then  'iniciar sesion

            ' destinatario is overwritten with direccion before validation, so the shared field
            ' keeps this address even when IsWellFormed rejects it and nothing is sent.
            destinatario = direccion

            If IsWellFormed(direccion) Then

                ' The body replaces the ByVal parameter mensaje, so the caller's string is left
                ' unchanged.
                mensaje = BuildHtmlBody(mensaje, nomEmpleado)

                ' Passing Nothing for the file list means nomArchivo is neither waited for,
                ' attached nor deleted.
                Dim envioPersonalizado = New Envio(CompanyName, SmtpServer, SmtpUser, SmtpPassword2, asunto, mensaje, direccion, Nothing, _database, Attachments)

                If envioPersonalizado.Enviar Then
                Else
                    Dim CadAviso As String = m48
                    MsgBox(CadAviso, MsgBoxStyle.Information, Warning)
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other message senders, this one does not check direccion with IsWellFormed and
    ''' does not write destinatario, so the address reaches Envio exactly as given.
    ''' </summary>
    Sub EnviarMensajeSimple(direccion As String, asunto As String, mensaje As String, nomEmpleado As String)
        Dim login As Boolean = False
        ' comprobamos si esta logeado
        If ClientId.Length = 0 Then
            ' abrimos el forumulario login

            Dim frmPrincipal As New frmPrincipal(_database, _utilities)

            Dim respuesta As DialogResult = frmPrincipal.ShowDialog()
        Else
            login = True
        End If

        If login = True Then  'iniciar sesion

            mensaje = BuildHtmlBody(mensaje, nomEmpleado)

            Shipment = New Envio(CompanyName, SmtpServer, SmtpUser, SmtpPassword2, asunto, mensaje, direccion, Nothing, _database, Attachments)

            ' AddressOf binds to the Shipment instance that is current at this line. The
            ' ThreadStart delegate discards the Boolean that Enviar returns, so the result
            ' StartThreadAndWait reports depends only on whether the thread was aborted, not on
            ' Enviar's outcome.
            _sendThread = New System.Threading.Thread(AddressOf Shipment.Enviar)
            StartThreadAndWait()
        End If

    End Sub

    ''' <summary>
    ''' firma is optional and defaults to an empty string.
    ''' </summary>
    Sub EnviarMensajeAsistencia(direccion As String, asunto As String, pregunta As String, respuesta As String, Optional firma As String = "")
        Dim login As Boolean = False
        ' comprobamos si esta logeado
        If ClientId.Length = 0 Then
            ' abrimos el forumulario login

            Dim frmPrincipal As New frmPrincipal(_database, _utilities)


            Dim respuestaF As DialogResult = frmPrincipal.ShowDialog()
        Else
            login = True
        End If

        If login = True Then  'iniciar sesion

            destinatario = direccion

            If IsWellFormed(direccion) Then

                Dim nombre As String = CompanyName
                ' When firma equals LineaEnBlanco, the sender is m75 alone; otherwise it is m75
                ' followed by CompanyName.
                If firma = LineaEnBlanco Then
                    nombre = ""
                End If
                ' Mensaje is a class member, not a parameter, so the built body remains in shared
                ' state after the call.
                Mensaje = BuildMailBody(pregunta, respuesta, firma)

                Shipment = New Envio(m75 & nombre, SmtpServer, SmtpUser, SmtpPassword2, asunto, Mensaje, direccion, Nothing, _database, Attachments)

                _sendThread = New System.Threading.Thread(AddressOf Shipment.Enviar)
                StartThreadAndWait()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Precondition: _sendThread must hold a new, unstarted thread, because calling Start on one
    ''' that has already started throws ThreadStateException. The caller stays inside a
    ''' message-pumping loop until the thread ends.
    ''' </summary>
    Private Sub StartThreadAndWait()
        Dim cancelado As Boolean = False


        _sendThread.Start()

        Dim etiqueta As String = m94
        ToggleWaitForm(True)

        Dim isAlive As Boolean = True
        Do
            isAlive = _sendThread.IsAlive
            ' ThreadState is a flags value: Aborted is 256 and AbortRequested is 128, so the mask
            ' is 384. A normally finished thread reports Stopped (16), and 16 And 384 is 0, which
            ' leaves cancelado False.
            If (_sendThread.ThreadState And (System.Threading.ThreadState.AbortRequested Or System.Threading.ThreadState.Aborted)) <> 0 Then cancelado = True
            Application.DoEvents()

            ' ToggleWaitForm(False) can run twice. It runs once when the state reads Aborted or
            ' Stopped while isAlive still holds True from the earlier read, and again on the next
            ' pass once IsAlive turns False, so ToggleWaitForm has to tolerate being asked to hide
            ' more than once.
            If Not isAlive Then
                ToggleWaitForm(False)
            Else
                ' These equality tests match only when the state is exactly Aborted or Stopped,
                ' with no other flag such as Background combined.
                If _sendThread.ThreadState = System.Threading.ThreadState.Aborted Then
                    ToggleWaitForm(False)

                ElseIf _sendThread.ThreadState = System.Threading.ThreadState.Stopped Then
                    ToggleWaitForm(False)

                End If
            End If


        Loop While isAlive

        ' cancelado is set when the thread was asked to abort or has aborted. Every other ending
        ' shows the m72 form instead of the m48 warning.
        MostrarResultadoEnvio(Not cancelado)


    End Sub

    ''' <summary>
    ''' Sends from remitente with the subject m107 &amp; nombrePrograma and a body from
    ''' BuildStatusMessage that includes codPrograma. It reports success unless the thread was
    ''' aborted.
    ''' </summary>
    Sub EnviarMensajeActualizacion(direccion As String, nombrePrograma As String, nombreCliente As String, remitente As String, codPrograma As Long)
        Dim login As Boolean = False
        ' comprobamos si esta logeado
        If ClientId.Length = 0 Then
            ' abrimos el forumulario login

            Dim frmPrincipal As New frmPrincipal(_database, _utilities)


            Dim respuestaF As DialogResult = frmPrincipal.ShowDialog()
        Else
            login = True
        End If

        If login = True Then  'iniciar sesion
            destinatario = direccion

            If IsWellFormed(direccion) Then

                ' The body is stored in the shared Mensaje member before Envio receives it.
                Mensaje = BuildStatusMessage(codPrograma, nombrePrograma, nombreCliente)

                Shipment = New Envio(remitente, SmtpServer, SmtpUser, SmtpPassword2, m107 & nombrePrograma, Mensaje, direccion, Nothing, _database, Attachments)


                _sendThread = New System.Threading.Thread(AddressOf Shipment.Enviar)
                StartThreadAndWait()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The subject joins descripcion, m01 and nombrePrograma, and descripcion is also passed to
    ''' BuildDetailedStatusMessage along with enlace and pregunta.
    ''' </summary>
    Sub EnviarEnlace(direccion As String, nombrePrograma As String, nombreCliente As String, remitente As String, codPrograma As Long, ByVal descripcion As String, ByVal enlace As String, ByVal pregunta As String)
        Dim login As Boolean = False
        ' comprobamos si esta logeado
        If ClientId.Length = 0 Then
            ' abrimos el forumulario login

            Dim frmPrincipal As New frmPrincipal(_database, _utilities)


            Dim respuestaF As DialogResult = frmPrincipal.ShowDialog()
        Else
            login = True
        End If

        If login = True Then  'iniciar sesion
            destinatario = direccion

            If IsWellFormed(direccion) Then

                ' As in EnviarMensajeActualizacion, the result goes to the shared Mensaje member.
                Mensaje = BuildDetailedStatusMessage(codPrograma, nombrePrograma, nombreCliente, descripcion, enlace, pregunta)
                Shipment = New Envio(remitente, SmtpServer, SmtpUser, SmtpPassword2, descripcion & m01 & nombrePrograma, Mensaje, direccion, Nothing, _database, Attachments)


                _sendThread = New System.Threading.Thread(AddressOf Shipment.Enviar)
                StartThreadAndWait()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the m72 form non-modally when Enviar succeeded; otherwise the m48 warning.
    ''' </summary>
    Private Sub MostrarResultadoEnvio(enviado As Boolean)
        ' Success is shown non-modally, so this method returns at once and leaves the form open in
        ' _waitForm, replacing whatever that field held. Failure uses a modal MsgBox with the
        ' Warning caption, which blocks until the user dismisses it.
        If enviado Then
            _waitForm = New Utilidades.frmEspera(m72)
            _waitForm.Espera_Retardo()
            _waitForm.Show()
        Else
            MsgBox(m48, MsgBoxStyle.Information, Warning)
        End If
    End Sub
End Class
