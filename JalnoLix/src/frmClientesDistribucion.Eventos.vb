' Event handlers for a distribution-client form: surcharge and credit options, email composition
' and sending, the send-history and observations grids, social-profile links, the calls grid and
' several timer animations. Most handlers only switch panels and labels on or off. The surcharge,
' credit and due-date handlers also call ModoCambios when permisosEmpleado is set. Data reaches
' the grids through miConexion.ConsultaBD_DataTable, and rows are deleted through Delete_BD_Local,
' after which the matching grid is queried again. Fields shared between handlers include
' botonClicado (set by cmdHistEnvio_Click and blinked by tmrResaltoBoton), mensajeSaliendo
' (direction of the sliding message) and codigo (the current client record, used in history
' queries and logging).
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Utilidades
Imports System.Net.Mail
Imports Ventas
Imports Redimensionar
Imports GestionConocimiento
Imports Agenda.Administracion
Imports EnvioMensajes
Imports ImpresionVentas

Partial Public Class frmClientesDistribucion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' sender is read late-bound, so Checked, Left and Width are resolved at run time. The controls
    ''' are laid out left to right: the label 2 px after the radio, the textbox right after the
    ''' label, and the no-surcharge option 2 px after the textbox. For example, a radio at Left 10
    ''' with Width 80 puts the label at 92, and a label 60 wide puts the textbox at 152.
    ''' </summary>
    Private Sub radioRecargo_CheckedChanged(sender As Object, e As EventArgs)
        ajusteRecargo()
        lblRecargo.Visible = sender.Checked
        txtRecargo.Visible = sender.Checked

        lblRecargo.Left = sender.Left + sender.Width + 2
        txtRecargo.Left = lblRecargo.Left + lblRecargo.Width

        optNingunRecargo.Left = txtRecargo.Left + txtRecargo.Width + 2

        ' The label's Tag works as a string flag: "False" resets the amount to 0.00, and any other
        ' value restores the amount kept in the textbox's Tag.
        If lblRecargo.Tag = "False" Then
            txtRecargo.Text = "0.00"
        Else
            txtRecargo.Text = txtRecargo.Tag
        End If

        If permisosEmpleado Then
            ModoCambios()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of radioRecargo: it only hides or shows the surcharge fields and does not move them
    ''' or reset the amount.
    ''' </summary>
    Private Sub optNingunRecargo_CheckedChanged(sender As Object, e As EventArgs)
        ajusteRecargo()
        lblRecargo.Visible = Not optNingunRecargo.Checked
        txtRecargo.Visible = Not optNingunRecargo.Checked

        If permisosEmpleado Then
            ModoCambios()
        End If
    End Sub

    ''' <summary>
    ''' Stops itself when no button has been clicked. Otherwise each tick toggles the clicked button
    ''' between Gainsboro and the frLlamadas background. On the same tick cmdNuevoPresupuesto
    ''' switches between the focus colour and Gainsboro, so both blink together.
    ''' </summary>
    Private Sub tmrResaltoBoton_Tick(sender As Object, e As EventArgs)
        If botonClicado Is Nothing Then
            tmrResaltoBoton.Enabled = False
        Else
            If botonClicado.BackColor = Color.Gainsboro Then
                botonClicado.BackColor = frLlamadas.BackColor
                cmdNuevoPresupuesto.BackColor = misColores.ObtenerColor_Foco
            Else
                botonClicado.BackColor = Color.Gainsboro
                cmdNuevoPresupuesto.BackColor = Color.Gainsboro
            End If
        End If
    End Sub

    Private Sub tmrMensajes_Tick(sender As Object, e As EventArgs)

        ' Bounces frMensaje inside Panel3: touching the right edge sets the direction to left,
        ' reaching Left 0 sets it to right. With Panel3 500 wide and frMensaje 100 wide at Left
        ' 400, the sum 500 sends it back to 396.
        If frMensaje.Left + frMensaje.Width >= Panel3.Width Then
            mensajeSaliendo = False
        ElseIf frMensaje.Left <= 0 Then
            mensajeSaliendo = True
        End If

        frMensaje.Left += IIf(mensajeSaliendo = True, 4, -4)
    End Sub

    Private Sub tmrComprobaciones_Tick(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub

    ''' <summary>
    ''' Blinks cmdNuevo between yellow and whatever colour cmdSalir has.
    ''' </summary>
    Private Sub tmrTitulo_Tick(sender As Object, e As EventArgs)
        If cmdNuevo.BackColor = cmdSalir.BackColor Then
            cmdNuevo.BackColor = Color.Yellow
        Else
            cmdNuevo.BackColor = cmdSalir.BackColor
        End If
    End Sub

    ''' <summary>
    ''' botonClicado must be stored here for tmrResaltoBoton to have a button to blink. Panel6 and
    ''' the lower button bar are hidden so the history frame takes their place.
    ''' </summary>
    Private Sub cmdHistEnvio_Click(sender As Object, e As EventArgs)
        restaurarBotones()
        botonClicado = sender

        frHistEnvios.Visible = True
        Panel6.Visible = False
        frBotonraInferior.Visible = False

        consultaHistorialEnvios()

        CambiarTamañoBoton(sender)
        lblTituloMenu.Text = "Historial de envíos de " & txtNombre.Text
        frTitulo.Visible = True
    End Sub

    ''' <summary>
    ''' Always filters by the current client record (codRegCli), then adds one parenthesised
    ''' client/store condition. With idCliente 5, verTodosClientes False and tienda 7 the tail is
    ''' "(idCliente=5 and idTienda=5 or idCliente=7 and idTienda=7)". SQL binds AND before OR, so
    ''' each pair groups on its own. A negative idCliente gives "(1=1)", which removes the client
    ''' filter.
    ''' </summary>
    Private Sub consultaHistorialEnvios()
        Dim sql As String = ""

        sql = "select codigo, fecha_hora, nombre_usuario, tipo, destino, asunto from [HISTORICO_ENVIOS] where codRegCli=" & codigo & " and "

        If miConexion.idCliente > -1 Then
            If verTodosClientes Then
                sql &= "(idCliente=" & miConexion.idCliente
            Else
                sql &= "(idCliente=" & miConexion.idCliente & " and idTienda=" & miConexion.idCliente
            End If

            If miConexion.tienda > -1 Then
                sql &= " or idCliente=" & miConexion.tienda & " and idTienda=" & miConexion.tienda
            End If
        Else
            sql &= "(1=1"
        End If

        ' This closes the parenthesis opened in the idCliente branch or in its Else.
        sql &= ") order by fecha_hora desc"

        Dim dtbHist As DataTable = miConexion.ConsultaBD_DataTable(sql)
        gridHistEnvios.DataSource = dtbHist
    End Sub


    ''' <summary>
    ''' RowIndex -1 is the header row, so only data-row clicks in the delete column count. The row
    ''' is deleted only after the user confirms with OK. The grid is then reloaded from the
    ''' database.
    ''' </summary>
    Private Sub gridObservaciones_CellClick(sender As Object, e As DataGridViewCellEventArgs)
        If e.RowIndex > -1 Then
            If e.ColumnIndex = gridObservaciones.Columns("objetoEliminar").Index Then

                Dim resp As MsgBoxResult = MsgBox("Vas a borrar el registro. Esta acción es irreversible", MsgBoxStyle.OkCancel, "Realmente deseas borrar esta observación?")
                If resp = MsgBoxResult.Ok Then
                    Dim vals = miConexion.Delete_BD_Local("observaciones", "cod=" & gridObservaciones.CurrentRow.Cells("codigoObservacion").Value)
                    consultaObservaciones()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A click in the delete column removes the history row by its codigoEnvio value at once and
    ''' requeries the grid. A click in the view column shows the stored message body.
    ''' </summary>
    Private Sub gridHistEnvios_CellClick(sender As Object, e As DataGridViewCellEventArgs)
        If e.RowIndex > -1 Then
            If e.ColumnIndex = gridHistEnvios.Columns("permisoBorrarHist").Index Then
                Dim valsHistEnvio = miConexion.Delete_BD_Local("HISTORICO_ENVIOS", "codigo=" & gridHistEnvios.CurrentRow.Cells("codigoEnvio").Value)
                consultaHistorialEnvios()

            Else
                'He pulsado en la columna para visualizar el cuerpo del mensaje
                If e.ColumnIndex = gridHistEnvios.Columns("objetoVerCuerpo").Index Then
                    Dim punto As Point = New Point(0, 0)
                    Dim locacion As Integer = (Me.Width - ClientSize.Width) / 2
                    Dim locacionY As Integer = Me.Height - ClientSize.Height

                    punto.X = Me.Left + locacion + gridHistEnvios.Left + gridHistEnvios.Columns(0).Width + gridHistEnvios.Columns(1).Width + gridHistEnvios.Columns(2).Width + gridHistEnvios.Columns(3).Width + gridHistEnvios.Columns(4).Width + gridHistEnvios.Columns(5).Width
                    punto.Y = Me.Top + locacionY + Panel2.Top + Panel3.Top + frTab.Top + frHistEnvios.Top + gridHistEnvios.Top + ((gridHistEnvios.CurrentCell.RowIndex + 1) * gridHistEnvios.CurrentCell.Size.Height)

                    'Para compensar el tamaño de la figura del mensaje:
                    punto.Y = punto.Y - 302


                    ' A DBNull mail code means no body was saved. Otherwise recuperarCuerpoMensaje
                    ' fetches the text, which is shown in a message box.
                    If (Not IsDBNull(gridHistEnvios.Rows(e.RowIndex).Cells("codigoCorreoEnvio").Value)) Then
                        Dim mensaje As String = recuperarCuerpoMensaje(gridHistEnvios.Rows(e.RowIndex).Cells("codigoCorreoEnvio").Value)
                        Dim rst As MsgBoxResult = MsgBox(mensaje, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Contenido del mensaje")
                    Else
                        Dim rst As MsgBoxResult = MsgBox("No hay ningún mensaje guardado.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Contenido del mensaje")
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A SelectedValue of -1 means no employee is chosen. Otherwise frMasDatos is widened to Panel3
    ''' and the client-list frame replaces the other frames.
    ''' </summary>
    Private Sub cmdEnviarListaClientes_Click(sender As Object, e As EventArgs)
        If cbEmpleados.SelectedValue <> -1 Then
            lblnomEmp.Text = cbEmpleados.Text
            frMasDatos.Width = Panel3.Width
            Panel1.Visible = False
            frEnviarEmail.Visible = False
            frListaClientes.Visible = True
            consultaClientesXEmpleado()
        Else
            MsgBox("Debes primero seleccionar un empleado.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Error")
            Dim rst = cbEmpleados.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Lists only active clients (estado=1) of the selected employee, adding the employee's name as
    ''' nomEmp.
    ''' </summary>
    Private Sub consultaClientesXEmpleado()
        Dim sql As String
        sql = "SELECT c.*, e.nombre as nomEmp FROM [CLIENTES] c inner join empleados e on c.idEmpleado=e.cod where c.estado=1 and c.idEmpleado=" & cbEmpleados.SelectedValue
        Dim dtbHist As DataTable = miConexion.ConsultaBD_DataTable(sql)
        gridClientes.DataSource = dtbHist
    End Sub


    ''' <summary>
    ''' Process.Start with a URL string opens it through the shell's default handler.
    ''' </summary>
    Private Sub cmdVisitarWeb_Click(sender As Object, e As EventArgs)
        If txtWeb.Text.Length > 0 Then
            Dim nav = System.Diagnostics.Process.Start(txtWeb.Text)
        End If
    End Sub

    ''' <summary>
    ''' Shared by two buttons, told apart by Name. cmdEnvioEmail2 uses the second address. Any other
    ''' sender uses the first address, hides frBotonera and first opens the more-data panel by
    ''' calling cmdMasDatos_Click directly.
    ''' </summary>
    Private Sub cmdEnvioEmail_Click(sender As Object, e As EventArgs)
        Dim dirDestino As String = txtEmail.Text
        Dim menDestino As TextBox = txtEmail

        If sender.Name = "cmdEnvioEmail2" Then
            dirDestino = txtEmail2.Text
            menDestino = txtEmail2
        Else
            frBotonera.Visible = False
            cmdMasDatos_Click(cmdMasDatos, Nothing)
        End If

        ' With an address present, the compose panel is shown with subject and body cleared. Only
        ' the destination is prefilled.
        If dirDestino.Length > 0 Then
            txtDirEnvio.Text = dirDestino
            txtAsunto.Text = ""
            txtMensajeCorreo.Text = ""
            frMasDatos.Width = Panel3.Width
            Panel1.Visible = False
            frEnviarEmail.Visible = True
            frListaClientes.Visible = False
            GroupBox6.Visible = False
            Dim rst = txtAsunto.Focus()
        Else
            MsgBox("No hay ningún mensaje al que responder.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Error")
            menDestino.Focus()
        End If
    End Sub

    Private Sub cmdCancelarEmail_Click(sender As Object, e As EventArgs)
        frEnviarEmail.Visible = False
    End Sub

    ''' <summary>
    ''' Checks run in order: address, then subject, then body. The first failure shows its message
    ''' and focuses that field, and continuar becomes True only when all three pass.
    ''' </summary>
    Private Sub cmdEnviarEmail_Click(sender As Object, e As EventArgs)
        Dim continuar As Boolean = False

        If esEmailValido(txtDirEnvio.Text) Then
            If txtAsunto.Text.Length > 0 Then
                If txtMensajeCorreo.Text.Length > 0 Then
                    continuar = True
                Else
                    MsgBox("El campo Mensaje de Correo no puede estar vacío.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Error")
                    txtMensajeCorreo.Focus()
                End If
            Else
                Dim resp = MsgBox("El campo Asunto no puede estar vacío.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Error")
                Dim rst = txtAsunto.Focus()
            End If
        Else
            MsgBox("Debes escribir una dirección de correo válida.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Error")
            txtDirEnvio.Focus()
        End If

        ' locacion is half the gap between outer and client width, which is the side border: Width
        ' 1016 and ClientSize.Width 1000 give 8. locacionY is the title bar plus borders. Both are
        ' added so the wait window lands over Panel6 on screen.
        If continuar Then
            'Calculo la posicion de la ventana de espera: ajuste de la ventana
            Dim locacion As Integer = (CInt(Me.Width) - ClientSize.Width) / 2
            Dim locacionY As Integer = (Me.Height - ClientSize.Height)

            'calculo la posición de la ventana de espera en la pantalla para que siempre salga en el mismo lugar
            Dim punto As Point = New Point(0, 0)
            punto.Y = Me.Top + Panel6.Top + locacion + locacionY
            punto.X = Me.Left + Me.ClientRectangle.Left + Panel6.Left + locacion

            ' The class used depends on conectadoInternet: ServicioCorreos when connected,
            ' EnvioEmail otherwise. Both branches pass the same position and size, send the
            ' message, log it to history as type "DR" with the subject prefixed "Email: ", and
            ' close the compose panel.
            If miConexion.conectadoInternet Then
                Dim enviodeEmail As New ServicioCorreos.EnviarCorreo(miConexion, GbDatosDelServidor)
                'Aqui le damos el valor a las segundas propiedades(objeto local)
                enviodeEmail.posicionEspera = punto
                enviodeEmail.tamEspera = Panel6.Size

                enviodeEmail.EnviarMensajeSimple(txtDirEnvio.Text, txtAsunto.Text, txtMensajeCorreo.Text, usuarioSistema.nombre)
                enviodeEmail.GuardarHistoricoEnvios(codigo, "DR", txtDirEnvio.Text, "Email: " & txtAsunto.Text, usuarioSistema.codigo)
                frEnviarEmail.Visible = False
            Else
                Dim enviodeEmail As New EnvioEmail.EnviarCorreo(miConexion, GbDatosDelServidor)
                'Aqui le damos el valor a las segundas propiedades(objeto local)
                enviodeEmail.posicionEspera = punto
                enviodeEmail.tamEspera = Panel6.Size


                enviodeEmail.EnviarMensajeSimple(txtDirEnvio.Text, txtAsunto.Text, txtMensajeCorreo.Text, usuarioSistema.nombre)
                enviodeEmail.GuardarHistoricoEnvios(codigo, "DR", txtDirEnvio.Text, "Email: " & txtAsunto.Text, usuarioSistema.codigo)
                frEnviarEmail.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Remaining-character counter against 600: a 450-character body shows 150.
    ''' </summary>
    Private Sub txtMensajeCorreo_TextChanged(sender As Object, e As EventArgs)
        lblCaracteres.Text = 600 - txtMensajeCorreo.Text.Length
    End Sub

    ''' <summary>
    ''' Opens the stored profile, or when the field is empty, a web search for distributors on that
    ''' network; the Twitter and YouTube handlers below work the same way.
    ''' </summary>
    Private Sub irFacebook_Click(sender As Object, e As EventArgs)
        If txtFacebook.Text.Length > 0 Then
            navegarConInternetExplorer(txtFacebook.Text)
        Else
            navegarConInternetExplorer("https://www.google.es/webhp?sourceid=chrome-instant&ion=1&espv=2&ie=UTF-8#q=distribuidor+facebook")
        End If
    End Sub

    Private Sub irTwitter_Click(sender As Object, e As EventArgs)
        If txtTwitter.Text.Length > 0 Then
            navegarConInternetExplorer(txtTwitter.Text)
        Else
            navegarConInternetExplorer("https://www.google.es/webhp?sourceid=chrome-instant&ion=1&espv=2&ie=UTF-8#q=distribuidor+twitter")
        End If
    End Sub

    Private Sub navegarConInternetExplorer(web As String)
        If web.Length > 0 Then
            If web.Length < 4 OrElse LCase(web).Substring(0, 4) <> "http" Then
                Dim resp As MsgBoxResult = MsgBox("Debes rellenar el campo web con el formato http://..... ó https://....", MsgBoxStyle.OkOnly)
            Else
                Dim nav = System.Diagnostics.Process.Start(web)
            End If
        End If
    End Sub

    Private Sub irYoutube_Click(sender As Object, e As EventArgs)
        If txtYoutube.Text.Length > 0 Then
            navegarConInternetExplorer(txtYoutube.Text)
        Else
            navegarConInternetExplorer("https://www.google.es/webhp?sourceid=chrome-instant&ion=1&espv=2&ie=UTF-8#q=distribuidor+youtube")
        End If
    End Sub


    ''' <summary>
    ''' Credit payment marks bank and account as required, shows the due-date frame, highlights
    ''' GroupBox1 in yellow and focuses the first due date. Unchecking reverses all of this except
    ''' the focus.
    ''' </summary>
    Private Sub optCredito_CheckedChanged(sender As Object, e As EventArgs)
        lblObligatorioBanco.Visible = optCredito.Checked
        lblObligatorioCuenta.Visible = optCredito.Checked

        frVencimientos.Visible = optCredito.Checked

        If optCredito.Checked Then
            Dim rst As Boolean = txtVenc1.Focus()
            GroupBox1.BackColor = Color.Yellow
        Else
            GroupBox1.BackColor = Color.Transparent
        End If

        If permisosEmpleado Then
            ModoCambios()
        End If
    End Sub

    Private Sub vencimientos_checkedChange(sender As Object, e As EventArgs)
        If permisosEmpleado Then
            ModoCambios()
        End If
    End Sub

    ''' <summary>
    ''' Each keystroke is replaced by whatever Comprobaciones.textoSoloNumeros returns for it.
    ''' </summary>
    Private Sub soloNumenericoVencimiento(sender As Object, e As KeyPressEventArgs)
        Dim soloNumeros As New Comprobaciones.Comprobaciones
        e.KeyChar = soloNumeros.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub tmrValoresLlamadas_Tick(sender As Object, e As EventArgs)
        ' Each tick recolours every call row. contestada False gives the frLlamamos colour with
        ' "SI". Any other value gives the frLlamaCliente colour with "No".
        For Each row As DataGridViewRow In gridLlamadas.Rows
            Dim texto As String = "No"
            If row.Cells("contestada").Value = False Then
                row.DefaultCellStyle.BackColor = frLlamamos.BackColor
                texto = "SI"
            Else
                row.DefaultCellStyle.BackColor = frLlamaCliente.BackColor
                texto = "No"
            End If
            row.Cells("lblContestada").Value = texto
        Next

    End Sub

    ''' <summary>
    ''' Runs on any visibility change of frPagos. It hides frPagos, the delivery-note frame and the
    ''' pending amount, and brings back Panel6 and the lower button bar. When frPagos had just
    ''' become visible, setting it False raises the event again, and the body runs once more with
    ''' the same result.
    ''' </summary>
    Private Sub frPagos_VisibleChanged(sender As Object, e As EventArgs)
        lblInfoPendiente.Visible = False
        txtPendiente.Visible = False

        frPagos.Visible = False
        frRegistroAlbaranes.Visible = False

        Panel6.Visible = True
        frBotonraInferior.Visible = True
    End Sub


End Class
