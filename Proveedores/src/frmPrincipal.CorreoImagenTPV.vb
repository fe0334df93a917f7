' Keeps a single shared instance of the supplier form, sends a short e-mail from an on-form panel
' and lets the user pick a background colour and a JPEG image for the TPV. Sending checks the
' address, subject and message, works out the screen position of Panel2 for a waiting indicator,
' then uses one of two mail senders depending on whether the Gestion table has any row, and logs
' the send against the current supplier code. The colour and image pickers store the chosen value
' in the clicked control's Tag and, when _canShowOptions is set, switch the form into editing
' state.
Imports ConexionBD
Imports System.Data.OleDb
Imports Utilidades
Imports Redimensionar
Imports EnvioEmail


Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form


    Public Shared ReadOnly Property _
 Instance(ByVal _bd As ConexionBD.ConexionBD,
 ByVal _ut As Utilidades.Utilidades1,
  ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado,
 Optional ByVal vieneDeGastos As Boolean = False) As frmPrincipal
        Get
            ' Only the first call builds the form from the arguments; later calls ignore them,
            ' vieneDeGastos included, and just bring the existing form to the front.
            If _instance Is Nothing Then
                _instance = New frmPrincipal(_bd, _ut, _empleadoAcceso, vieneDeGastos)
            Else
                _instance.Activate()
            End If


            Return _instance
        End Get
    End Property

    Private Sub OnSendEmailClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEnviarEmail.Click
        Dim enviar As Boolean
        enviar = True
        If txtDirEnvio.Text.Length <= 0 Then
            MsgBox("Tiene que especificar la dirección a la que desea enviar el mensaje.")
            txtDirEnvio.Focus()
            enviar = False
        ElseIf txtAsunto.Text.Length <= 0 Then
            ' An empty subject only asks for confirmation, so answering Yes leaves enviar True and
            ' the mail goes out without a subject.
            Dim resp As MsgBoxResult = MsgBox("El asunto del mensaje está vacío. ¿Desea continuar?", MsgBoxStyle.YesNo, "Enviar correo")
            txtAsunto.Focus()
            enviar = (resp = MsgBoxResult.Yes)
        ElseIf txtMensajeCorreo.Text.Length <= 0 Then
            MsgBox("No ha indicado mensaje, no es necesario hacer nada mas")
            txtMensajeCorreo.Focus()
            enviar = False
        End If

        If enviar Then
            'Cojo el borde de los formularios al que estan
            'ganados los controles.
            Dim bordes As Integer = (Me.Width - Me.ClientSize.Width) / 2
            ' bordes is half the width difference between the window and its client area, so one
            ' side border: a Width of 816 with a client width of 800 gives 8. paneltitulos is the
            ' whole height difference, meaning the title bar plus the frame.
            Dim paneltitulos As Integer = Me.Height - Me.ClientSize.Height
            Dim posEspera As New Point(0, 0)
            ' Turns Panel2's position into screen coordinates so the waiting indicator shown by
            ' the sender lies over the panel.
            posEspera.Y = Me.Top + Panel2.Top + bordes + paneltitulos
            posEspera.X = Me.Left + Me.ClientRectangle.Left + Panel2.Left + bordes

            ' Both branches make the same calls and differ only in the sender class.
            If UsaCorreoPago() Then
                Dim ec As New ServicioCorreos.EnviarCorreo(_database, _utilities)
                ec.posicionEspera = posEspera
                ec.tamEspera = Panel2.Size
                ec.EnviarMensajeSimple(txtDirEnvio.Text, txtAsunto.Text,
                                       txtMensajeCorreo.Text, _employeePermissions.nombre)

                ' The history entry uses the form's codigo and the employee's code, and the panel
                ' is hidden only after the send call returns.
                ec.GuardarHistoricoEnvios(codigo, "Proveedores", txtDirEnvio.Text, "Proveedores: " & txtAsunto.Text, _employeePermissions.codigo)
                frEnviarEmail.Visible = False
            Else
                Dim ec As New EnvioEmail.EnviarCorreo(_database, _utilities)
                ec.posicionEspera = posEspera
                ec.tamEspera = Panel2.Size
                ec.EnviarMensajeSimple(txtDirEnvio.Text, txtAsunto.Text,
                                       txtMensajeCorreo.Text, _employeePermissions.nombre)

                ec.GuardarHistoricoEnvios(codigo, "Proveedores", txtDirEnvio.Text, "Proveedores: " & txtAsunto.Text, _employeePermissions.codigo)
                frEnviarEmail.Visible = False

            End If

        End If
    End Sub
    Public Function UsaCorreoPago()
        Dim pago As Boolean
        pago = False
        Dim consulta As String
        Dim rs As OleDbDataReader

        consulta = "SELECT * FROM Gestion"
        rs = _database.ConsultaBD(consulta)

        ' The result is True as soon as Gestion returns any row; no column is read.
        If rs.Read Then
            pago = True
        End If
        rs.Close()
        Return pago
    End Function

    Private Sub OnMessageTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMensajeCorreo.TextChanged
        ' Shows how many of a 500-character budget are left, so it goes negative past the limit:
        ' 520 characters display -20.
        lblCaracteres.Text = 500 - txtMensajeCorreo.Text.Length
    End Sub

    Private Function HasPendingPayment() As Boolean
        Dim usa As Boolean
        usa = False
        Dim consulta As String
        Dim rs As OleDbDataReader
        ' Only the first tiendas row for this supplier is checked, and the result is True only
        ' when its imagen value is present and greater than zero.
        consulta = "SELECT * FROM tiendas WHERE prov_codigo = " & codigo

        rs = _database.ConsultaBD(consulta)
        If rs.Read Then
            If IsDBNull(rs("imagen")) = False Then
                If rs("imagen") > 0 Then
                    usa = True
                End If
            End If

        End If

        rs.Close()
        Return usa
    End Function


    Private Sub OnOpenMessageClick(sender As System.Object, e As System.EventArgs) Handles PictureBox3.Click
        Dim ventanaMensaje = New EnvioMensajes.frmMensaje(_database, _utilities, 1, "")
        ventanaMensaje.ShowDialog()

    End Sub

    Private Sub OnChooseColorClick(sender As System.Object, e As System.EventArgs) Handles picColorTPV.Click
        Dim ventanaColor As New ColorDialog
        If ventanaColor.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The colour is kept in the Tag as the ARGB integer in text form, so opaque red
            ' becomes "-65536".
            Dim valor As String = ventanaColor.Color.ToArgb
            If valor.Length > 0 Then
                sender.Tag = valor
                sender.BackColor = ventanaColor.Color
                If _canShowOptions Then
                    SetEditingState(True)
                End If
            End If
        End If
    End Sub
    Private Sub OnBrowseFileClick(sender As System.Object, e As System.EventArgs) Handles picImagenTPV.Click

        Dim ventanaFoto = New OpenFileDialog

        ventanaFoto.Title = "Seleccione imagen de fondo de " & txtNombre.Text
        ventanaFoto.InitialDirectory = Application.StartupPath & "\fotos"
        ventanaFoto.Filter = "imagen (jpg,jpeg) |*.jpg;*.jpeg"
        ventanaFoto.FilterIndex = 1
        ventanaFoto.RestoreDirectory = True

        If ventanaFoto.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim valor As String = ventanaFoto.FileName

            If valor.Length > 0 Then
                ' The size is checked before the picture is loaded, so an oversized file never
                ' replaces the shown image or its Tag.
                If IsFileSizeValid(valor) Then
                    sender.Tag = valor
                    sender.Load(valor)

                    If _canShowOptions Then
                        SetEditingState(True)
                    End If
                Else
                    MsgBox("Se ha superado el tamaño máximo para la imagen, hay que reducirla sin modificar la proporción.", MsgBoxStyle.Information + MsgBoxStyle.DefaultButton1, "ATENCION")
                End If
            End If
        End If
    End Sub

    Private Function IsFileSizeValid(ByVal archivo As String) As Boolean
        Dim tam As Long
        tam = FileLen(archivo)
        ' The limit is strict, so a file of exactly 500000 bytes is accepted.
        If (tam > 500000) Then
            'Mayor de 500 KBytes
            Return False
        Else
            Return True
        End If

    End Function
End Class
