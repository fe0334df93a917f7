' Shows one incidence record, looked up by ID, and lets an employee with state permission move it
' to in progress or closed. The constructor builds a query limited to what the logged-in user may
' see. It fills the client fields and the state checkboxes with their timestamps. Each checkbox
' handler asks for confirmation, may email the client, and calls ModificaEstado to write the new
' state with the acting employee and the current date and time. ResultadoFormulario records the
' outcome, and cmdSi returns it as the dialog result when it closes the form.
Imports ConexionBD
Imports ClasesDeIncidencia
Imports Utilidades
Imports EnvioEmail
Public Class frmCambiaEstadoIncidencia
    'Variables para almacenar los datos del cliente de la incidencia

    Private nombreCliente As String
    Private empresaCliente As String
    Private telefonoCliente As String
    Private direccionCliente As String
    ''' <summary>
    ''' True only when the employee's ModificarEstado permission equals 1; it gates both checkbox
    ''' handlers and the Enabled state of the boxes.
    ''' </summary>
    Dim permitirCambiarEstado As Boolean = (PermisosEmpleado.PermisoEmpleado.ModificarEstado = 1)
    ''' <summary>
    ''' Friend so code outside the form can set attachment names before a state change; the value is
    ''' passed unchanged to the email call and defaults to empty.
    ''' </summary>
    Friend FicherosAdjuntos As String = ""
    ''' <summary>
    ''' Starts as Cancel; an in-progress change sets OK, closing sets Yes, and cmdSi hands it back
    ''' to the caller.
    ''' </summary>
    Dim ResultadoFormulario As System.Windows.Forms.DialogResult = DialogResult.Cancel
    Public Sub New(idIncidencia As Long)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' The label keeps the ID for later use, both in the UPDATE's WHERE clause and in the
        ' notification email.
        lblID.Text = idIncidencia
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        permitirCambiarEstado = (PermisosEmpleado.PermisoEmpleado.ModificarEstado = 1)

        ' With no client filter, any incidence matching the ID can be loaded.
        Dim sql As String = Consultas_SQL.t_Incidencia & idIncidencia

        ' idCliente above 0 means a client is logged in. For client 7 in store 3, the text becomes
        ' t_Incidencia, the ID, the idCliente fragment, 7, the tienda fragment, then 3.
        If (DatosUsuario.usuarioActual.idCliente > 0) Then
            'Si el que está logeado es un cliente, solo puede consultar las incidencias que tiene el mismo.
            sql = Consultas_SQL.t_Incidencia & idIncidencia & Consultas_SQL.t_Incidencia_and_idCliente & DatosUsuario.usuarioActual.idCliente

            If (DatosUsuario.usuarioActual.tienda > 0) Then
                'Obtenemos las incidencias de dicho cliente en esa tienda
                sql = Consultas_SQL.t_Incidencia & idIncidencia & Consultas_SQL.t_Incidencia_and_idCliente & DatosUsuario.usuarioActual.idCliente & Consultas_SQL.t_Incidencia_and_tienda & DatosUsuario.usuarioActual.tienda
            End If
        End If
        Dim datos As OleDb.OleDbDataReader
        datos = DatosUsuario.usuarioActual.ConsultaBD(sql)
        ' If no row matches the filtered query, the client fields stay unset and the checkboxes
        ' keep their designer state.
        If (datos.Read()) Then

            'Obtenemos datos del cliente


            nombreCliente = datos!nombre_cliente
            empresaCliente = datos!empresa
            telefonoCliente = datos!telefono_cliente
            direccionCliente = datos!direccion

            ' Observaciones is stored in shared DatosUsuario state, not on the form, and is resent
            ' in every notification email.
            DatosUsuario.Incidencia.observaciones = datos!observaciones

            ' These initial checks come from the stored state; the Abierto and EnProceso branches
            ' below may override them according to permission.
            Me.chkProceso.Checked = (datos!idEstadoIncidencia = EstadoIncidencia.EnProceso)
            Me.chkCerrado.Checked = (datos!idEstadoIncidencia = EstadoIncidencia.Cerrado)
            Me.chkCerrado.Enabled = permitirCambiarEstado

            Me.lblNotifProceso.Text = ""
            Me.lblNotifCerrada.Text = ""

            Me.lblNotifAbierto.Text = Textos.CreadoEl & datos!Fecha_creacion & Textos.A & datos!Hora_creacion

            If datos!idEstadoIncidencia = EstadoIncidencia.Abierto Then
                Me.lblNotifProceso.Text = Textos.CreadoEl & datos!Fecha_modificado_estado & Textos.A & datos!Hora_modificado_estado
                Me.chkProceso.Checked = permitirCambiarEstado
                Me.chkProceso.Enabled = permitirCambiarEstado
                Me.chkCerrado.Enabled = permitirCambiarEstado

            End If

            If datos!idEstadoIncidencia = EstadoIncidencia.EnProceso Then
                Me.lblNotifProceso.Text = Textos.CreadoEl & datos!Fecha_modificado_estado & Textos.A & datos!Hora_modificado_estado
                Me.lblNotifCerrada.Text = Textos.CreadoEl & datos!Fecha_modificado_estado_cerrada & Textos.A & datos!Hora_modificado_estado_cerrada
                Me.chkProceso.Checked = permitirCambiarEstado
                Me.chkProceso.Enabled = permitirCambiarEstado
                Me.chkCerrado.Checked = permitirCambiarEstado
                Me.chkCerrado.Enabled = permitirCambiarEstado

            End If

        End If

        ' Read again after loading so the handlers use the current permission value.
        permitirCambiarEstado = (PermisosEmpleado.PermisoEmpleado.ModificarEstado = 1)

    End Sub

    Private Sub chkProceso_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkProceso.CheckedChanged
        If (permitirCambiarEstado = True) Then
            If (chkProceso.Checked = True) Then

                Dim resp As Microsoft.VisualBasic.MsgBoxResult = MsgBox(Textos.ConfirmaEstablecer & Textos.En_proceso, vbYesNo, Textos.VentanaConfirmar)
                If (resp = MsgBoxResult.Yes) Then
                    Dim email As EnvioEmail.EnviarCorreo = New EnviarCorreo(DatosUsuario.usuarioActual, DatosUsuario.configuracion)
                    ' An email goes out only when a name or an address is known. The recipient
                    ' line is the name plus ", company" when a company exists, e.g. "Ana, Acme".
                    If (nombreCliente.Length > 0 Or direccionCliente.length > 0) Then
                        Dim infoCliente As String = nombreCliente & IIf(empresaCliente.Length > 0, ", " & empresaCliente, "")
                        email.EnviarCambioEstadoIncidenciaCliente(infoCliente, Textos.AsuntoCambioEstadoIncidencia & DatosUsuario.configuracion.NOMBRE_EMPRESA, telefonoCliente, Me.lblID.Text, direccionCliente, DatosUsuario.Incidencia.observaciones, FicherosAdjuntos, EstadoIncidencia.EnProceso)
                    End If
                End If
                ModificaEstado(EstadoIncidencia.EnProceso)
                ' OK marks that the record changed without being closed.
                ResultadoFormulario = DialogResult.OK
                Me.chkProceso.Text = Textos.En_proceso

                ' Re-applying permission keeps the close box usable after moving to in progress.
                Me.chkCerrado.Enabled = permitirCambiarEstado
                Me.chkProceso.Enabled = permitirCambiarEstado
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes an EstadoIncidencia value and writes it, with the employee code and time stamps
    ''' matching that state, to the row whose ID is in lblID.
    ''' </summary>
    Private Sub ModificaEstado(nuevoEstado As Integer)
        ' Builds only the SET list. Update_BD_Local adds the table name, and takes the condition below with its WHERE.
        Dim sql As String = "idEstadoIncidencia = " & Utilidades.Textos.Comillas & nuevoEstado & Utilidades.Textos.Comillas
        ' Moving to in progress stamps the general state-change columns: employee code, date in
        ' DatosUsuario.FormatoFecha, and short time.
        If (nuevoEstado = EstadoIncidencia.EnProceso) Then
            sql = sql & ", idEmpleado_modificado_estado = " & Utilidades.Textos.Comillas & DatosUsuario.empleadoActual.codigo & Utilidades.Textos.Comillas
            sql = sql & ", Fecha_modificado_estado = " & Utilidades.Textos.Comillas & Date.Now.ToString(DatosUsuario.FormatoFecha) & Utilidades.Textos.Comillas
            sql = sql & ", Hora_modificado_estado = " & Utilidades.Textos.Comillas & Date.Now.ToShortTimeString() & Utilidades.Textos.Comillas
            Me.lblNotifCerrada.Text = (Textos.CreadoEl & Date.Now.ToString(DatosUsuario.FormatoFecha) & Textos.A & Date.Now.ToShortTimeString())

        ElseIf (nuevoEstado = EstadoIncidencia.Cerrado) Then
            ' Closing writes to separate _cerrada columns, so the earlier in-progress stamp is
            ' kept in the row.
            sql = sql & ", idEmpleado_modificado_estado_cerrada = " & Utilidades.Textos.Comillas & DatosUsuario.empleadoActual.codigo & Utilidades.Textos.Comillas
            sql = sql & ", Fecha_modificado_estado_cerrada = " & Utilidades.Textos.Comillas & Date.Now.ToString(DatosUsuario.FormatoFecha) & Utilidades.Textos.Comillas
            sql = sql & ", Hora_modificado_estado_cerrada = " & Utilidades.Textos.Comillas & Date.Now.ToShortTimeString() & Utilidades.Textos.Comillas

            Me.lblNotifProceso.Text = (Textos.CreadoEl & Date.Now.ToString(DatosUsuario.FormatoFecha) & Textos.A & Date.Now.ToShortTimeString())
        End If

        ' The WHERE clause takes the ID from lblID.Text, which the constructor set from the
        ' numeric idIncidencia.
        DatosUsuario.usuarioActual.Update_BD_Local("t_Incidencia", sql, " WHERE ID=" & Me.lblID.Text)
        ResultadoFormulario = DialogResult.OK
    End Sub
    ''' <summary>
    ''' Only checking the box acts; unchecking it, or lacking permission, changes nothing in the
    ''' database.
    ''' </summary>
    Private Sub chkCerrado_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCerrado.CheckedChanged
        If (permitirCambiarEstado = True) Then
            If (Me.chkCerrado.Checked) Then
                'Si se quiere marcar como cerrada la incidencia, mostramos el mensaje de confirmación.

                Dim resp As Microsoft.VisualBasic.MsgBoxResult = MsgBox(Textos.ConfirmaEstablecer & Textos.Cerrada, vbYesNo, Textos.VentanaConfirmar)
                If (resp = MsgBoxResult.Yes) Then
                    Dim email As EnvioEmail.EnviarCorreo = New EnviarCorreo(DatosUsuario.usuarioActual, DatosUsuario.configuracion)
                    If (nombreCliente.Length > 0 Or direccionCliente.length > 0) Then
                        Dim infoCliente As String = nombreCliente & IIf(empresaCliente.Length > 0, ", " & empresaCliente, "")
                        email.EnviarCambioEstadoIncidenciaCliente(infoCliente, Textos.AsuntoCambioEstadoIncidencia & DatosUsuario.configuracion.NOMBRE_EMPRESA, telefonoCliente, Me.lblID.Text, direccionCliente, DatosUsuario.Incidencia.observaciones, FicherosAdjuntos, EstadoIncidencia.Cerrado)
                    End If
                End If
                ModificaEstado(EstadoIncidencia.Cerrado)

                ' Yes rather than OK lets the caller tell a closed incidence apart from other
                ' changes.
                ResultadoFormulario = DialogResult.Yes
                Me.chkCerrado.Text = Textos.Cerrada

                ' Only the close box is re-enabled here; the in-progress box keeps its current
                ' Enabled state.
                Me.chkCerrado.Enabled = permitirCambiarEstado

            End If

        End If

    End Sub

    Private Sub cmdSi_Click(sender As System.Object, e As System.EventArgs) Handles cmdSi.Click
        If (Me.chkCerrado.Checked = True) Then
            MsgBox("Para que se apliquen los cambios, la ventana se cerrará, ¿desea continuar?", vbOKCancel, "Aviso")
        End If
        ' Returns the accumulated result, Cancel if neither checkbox handler ran with permission.
        Me.DialogResult = ResultadoFormulario
        Me.Close()
    End Sub

    Private Sub Panel2_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub

End Class
