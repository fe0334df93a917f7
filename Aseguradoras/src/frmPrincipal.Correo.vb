' Envío de correo a la aseguradora, como en la ficha de proveedores: con servicio de correo
' contratado (tabla Gestion) por ServicioCorreos, si no por EnvioEmail; el envío queda en el histórico.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The address and the message body are checked first. If either is empty, a message is shown,
    ''' focus moves to that box and nothing is sent.
    ''' </summary>
    Private Sub cmdEnviarEmail_Click(sender As Object, e As EventArgs) Handles cmdEnviarEmail.Click
        If txtDirEnvio.Text.Length = 0 Then
            MsgBox("Tiene que especificar la dirección a la que desea enviar el mensaje.")
            txtDirEnvio.Focus()
            Exit Sub
        End If
        If txtMensajeCorreo.Text.Length = 0 Then
            MsgBox("No ha indicado mensaje, no es necesario hacer nada mas")
            txtMensajeCorreo.Focus()
            Exit Sub
        End If
        ' Half the gap between outer and client width gives one side border. For example, a Width
        ' of 816 and a ClientSize.Width of 800 give 8. The wait window then sits over Panel2 in
        ' screen coordinates, lowered by the outer height minus the client height.
        Dim bordes As Integer = (Me.Width - Me.ClientSize.Width) / 2
        Dim posEspera As New Point(Me.Left + Panel2.Left + bordes, Me.Top + Panel2.Top + bordes + Me.Height - Me.ClientSize.Height)
        Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT * FROM Gestion")
        ' Any row in Gestion means the contracted mail service is used. A null reader or an empty
        ' table sends the mail through EnvioEmail.
        Dim pago As Boolean = dr IsNot Nothing AndAlso dr.Read
        If pago Then
            Dim ec As New ServicioCorreos.EnviarCorreo(_database, _utilities)
            ec.posicionEspera = posEspera
            ec.tamEspera = Panel2.Size
            ec.EnviarMensajeSimple(txtDirEnvio.Text, txtAsunto.Text, txtMensajeCorreo.Text, _employeePermissions.nombre)
            ' Both branches record the send against the loaded insurer's codigo and the signed-in
            ' employee.
            ec.GuardarHistoricoEnvios(codigo, "Aseguradoras", txtDirEnvio.Text, "Aseguradoras: " & txtAsunto.Text, _employeePermissions.codigo)
        Else
            Dim ec As New EnvioEmail.EnviarCorreo(_database, _utilities)
            ec.posicionEspera = posEspera
            ec.tamEspera = Panel2.Size
            ec.EnviarMensajeSimple(txtDirEnvio.Text, txtAsunto.Text, txtMensajeCorreo.Text, _employeePermissions.nombre)
            ec.GuardarHistoricoEnvios(codigo, "Aseguradoras", txtDirEnvio.Text, "Aseguradoras: " & txtAsunto.Text, _employeePermissions.codigo)
        End If
        frEnviarEmail.Visible = False
    End Sub
End Class
