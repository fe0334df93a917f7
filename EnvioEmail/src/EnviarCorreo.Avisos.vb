Imports App.Mailing

''' <summary>
''' Los avisos que el menú TalmeLin manda por correo (ConstanciaAvisosSMS_Email): un envío automático, que
''' sin cuenta de correo guardada no abre la configuración (el aviso se queda sin mandar).
''' </summary>
Partial Public Class EnviarCorreo

    Private ReadOnly _automatico As Boolean

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal automatico As Boolean)
        Me.New(_bd, _ut)
        _automatico = automatico
    End Sub

    ''' <summary>
    ''' Manda el aviso en HTML a la dirección, con el asunto y la fecha del envío al pie. Lo que lo acompaña
    ''' (una ruta de archivo, o una dirección web) va adjunto o enlazado con su nombre. Devuelve si salió.
    ''' </summary>
    Public Function EnviarMensajePromocionSendGrid(ByVal nombre As String, ByVal direccion As String, ByVal mensajeHtml As String,
                                                   ByVal nombreAdjunto As String, ByVal rutaAdjunto As String, ByVal fecha As String,
                                                   ByVal asunto As String) As Boolean
        If _servidorSmtp.Length = 0 Or _usuarioSmtp.Length = 0 Or _claveSmtp.Length = 0 Then
            If Not _automatico Then
                Using FormEnvioEmail As New frmOpciones(_conexionBD, _utilidades, True)
                    FormEnvioEmail.ShowDialog()
                End Using
            End If
            Return False
        End If
        If Not IsValidEmail(direccion) Then Return False
        Dim adjuntos As List(Of String) = Nothing
        Dim cuerpo As String = mensajeHtml
        If UCase(rutaAdjunto).StartsWith("HTTP") Then
            cuerpo &= "<br /><a href=""" & rutaAdjunto & """>" & nombreAdjunto & "</a>"
        ElseIf rutaAdjunto.Length > 0 AndAlso IO.File.Exists(rutaAdjunto) Then
            adjuntos = New List(Of String) From {rutaAdjunto}
        End If
        cuerpo &= "<br /><br />" & nombre & "<br />" & fecha
        Return New MailSender(SenderName, _servidorSmtp, _usuarioSmtp, _claveSmtp, asunto, cuerpo, direccion, adjuntos).SendMail()
    End Function
End Class
