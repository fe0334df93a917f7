' A form for writing and sending one email to a client on behalf of the signed-in employee. The
' constructor keeps the database, utilities and employee references, colours the form, then
' prefills the address, subject and body. Pressing send checks the three fields in turn. Only when
' all are filled does it send the message through one of two mail classes, chosen by a module
' flag, and record the send in the client's history before closing.
Imports ConexionBD
Imports Utilidades
Imports PermisosEmpleado
Public Class frmEnviarEmail
    Dim db As ConexionBD.ConexionBD
    Dim ut As Utilidades.Utilidades1
    Dim usuario As PermisosEmpleado.PermisosEmpleado
    Dim codigoCliente As Long

    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, ByVal codCliente As Long, ByVal email As String, Optional ByVal Asunto As String = "", Optional ByVal texto As String = "")

        db = _bd
        ut = _ut
        usuario = _empleadoAcceso

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim coloreador As New Redimensionar.Colorear(db.conexion, ut.disco_num, ut.proc)
        ' Runs after InitializeComponent so the form's controls already exist when Me is passed
        ' for colouring.
        coloreador.ColorearFormulario(Me)

        codigoCliente = codCliente
        txtDirEnvio.Text = email
        txtAsunto.Text = Asunto
        txtMensajeCorreo.Text = texto

    End Sub

    Private Sub cmdCancelarEmail_Click(sender As Object, e As EventArgs) Handles cmdCancelarEmail.Click
        Me.Close()
    End Sub

    Private Sub cmdEnviarEmail_Click(sender As Object, e As EventArgs) Handles cmdEnviarEmail.Click

        ' Stays False unless all three checks pass; only the first empty field is reported and
        ' focused, e.g. with address and subject both empty, only the address message appears.
        Dim EnviarEmail As Boolean = False

        If txtDirEnvio.Text.Length > 0 Then

            If txtAsunto.Text.Length > 0 Then
                If txtMensajeCorreo.Text.Length > 0 Then
                    EnviarEmail = True
                Else
                    MsgBox("El mensaje esta vacío.", MsgBoxStyle.Information, "Enviar Correo")
                    txtMensajeCorreo.Focus()
                End If
            Else
                MsgBox("El Asunto esta vacío.", MsgBoxStyle.Information, "Enviar Correo")
                txtAsunto.Focus()

            End If

        Else
            MsgBox("No se ha definido ninguna dirección de Email.", MsgBoxStyle.Information, "Enviar Correo")
            txtDirEnvio.Focus()

        End If

        If EnviarEmail = True Then

            ' Both branches make the same two calls; the history entry is tagged "CL" with the
            ' client code and the subject prefixed by "Enviado Correo: ".
            If modServidorCorreo.ServicioCorreosActivado = True Then
                Dim sc As New ServicioCorreos.EnviarCorreo(db, ut)
                sc.EnviarMensajeSimple(txtDirEnvio.Text, txtAsunto.Text, txtMensajeCorreo.Text, usuario.nombre)
                sc.GuardarHistoricoEnvios(codigoCliente, "CL", txtDirEnvio.Text, "Enviado Correo: " + txtAsunto.Text, usuario.codigo)
            Else

                Dim sc As New EnvioEmail.EnviarCorreo(db, ut)
                sc.EnviarMensajeSimple(txtDirEnvio.Text, txtAsunto.Text, txtMensajeCorreo.Text, usuario.nombre)
                sc.GuardarHistoricoEnvios(codigoCliente, "CL", txtDirEnvio.Text, "Enviado Correo: " + txtAsunto.Text, usuario.codigo)
            End If
            ' Reached only after a send attempt, so a failed validation leaves the form open for
            ' correction.
            Me.Close()

        End If


    End Sub

    Private Sub frmEnviarEmail_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' With the GotFocus handler below, activating the form selects all of the body text, so
        ' typing replaces any prefilled message.
        txtMensajeCorreo.Focus()
    End Sub

    Private Sub txtMensajeCorreo_GotFocus(sender As Object, e As EventArgs) Handles txtMensajeCorreo.GotFocus
        txtMensajeCorreo.SelectAll()
    End Sub
End Class
