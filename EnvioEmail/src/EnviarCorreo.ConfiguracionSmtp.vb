Imports System.Threading

Partial Public Class EnviarCorreo

    ''' <summary>
    ''' Takes the database and utilities, and the outgoing mail account that frmOpciones keeps in
    ''' configuracion_correo. With no account saved the three SMTP values stay empty, and every
    ''' sender opens frmOpciones first.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        MyBase.New(_bd, _ut)
        _conexionBD = _bd
        _utilidades = _ut
        _servidorSmtp = ""
        _usuarioSmtp = ""
        _claveSmtp = ""
        SenderName = ""
        Dim datos As DataTable = _bd.ConsultaBD_DataTable("SELECT servidor_smtp, usuario_smtp, clave_smtp, nombre_remitente FROM configuracion_correo")
        If datos IsNot Nothing AndAlso datos.Rows.Count > 0 Then
            Dim fila As DataRow = datos.Rows(0)
            _servidorSmtp = IIf(IsDBNull(fila("servidor_smtp")), "", fila("servidor_smtp"))
            _usuarioSmtp = IIf(IsDBNull(fila("usuario_smtp")), "", fila("usuario_smtp"))
            _claveSmtp = IIf(IsDBNull(fila("clave_smtp")), "", fila("clave_smtp"))
            SenderName = IIf(IsDBNull(fila("nombre_remitente")), "", fila("nombre_remitente"))
        End If
        SenderEmail = _usuarioSmtp
    End Sub

    ''' <summary>
    ''' The message as HTML, its line breaks as &lt;br /&gt;, signed with the employee's name.
    ''' </summary>
    Private Function ReemplazarDatosEmpleado(ByVal mensaje As String, ByVal nomEmpleado As String) As String
        Return Replace(Replace(mensaje, vbCrLf, vbLf), vbLf, "<br />") & "<br /><br />" & nomEmpleado
    End Function

    ''' <summary>
    ''' Starts the send thread that EnviarMensajeSimple left in _hiloEnvio and keeps the wait window
    ''' up until it ends.
    ''' </summary>
    Private Sub IniciarEnvioSimple()
        _hiloEnvio.Start()
        ToggleWaitForm(False)
        Do While _hiloEnvio.IsAlive
            Application.DoEvents()
        Loop
        ToggleWaitForm(True)
    End Sub

End Class
