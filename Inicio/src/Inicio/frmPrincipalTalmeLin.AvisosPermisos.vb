' Part of the main form that reads queued email and SMS notices from the ConstanciaAvisosSMS_Email
' table, emails those still pending through SendGrid and deletes them, and counts pending balances
' and mobile installations. It also gates each module button on licence state and the signed-in
' employee's restrictions before opening that module's form. The employee set by PedirPassword in
' permisoEmp is shared state: ComprobarPermisos reads it, and the module forms receive it. Until a
' sign-in succeeds it is Nothing, and every permission check then passes.
Imports System.Threading
Imports System.Collections.Generic
Imports System.Web
Imports System.Windows
Imports System.Data.SqlClient
Imports PermisosEmpleado
Imports Utilidades
Imports Utilidades.Utilidades1
Imports ConexionBD
Imports ConexionBD.Conexion
Imports Configuracion

Namespace Inicio
Partial Public Class frmPrincipalTalmeLin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Signed-in employee set by PedirPassword; while it is Nothing, ComprobarPermisos lets every
    ''' button through.
    ''' </summary>
    Dim permisoEmp As PermisosEmpleado.PermisosEmpleado
    Dim util As Utilidades1
    ''' <summary>
    ''' Compared with 4 in cmdListados_Click to decide whether the licence state is checked.
    ''' </summary>
    Dim tipoSistema As String
    Dim boton_Ayuda As Object
    ''' <summary>
    ''' Compared with LICENCIA_CADUCADA in cmdListados_Click; when it matches, listings do not open.
    ''' </summary>
    Dim estadoLicencia As String

    ''' <summary>
    ''' Returns True if any active notice of type 1 or 2 is dated today, and deactivates each such
    ''' row by setting EstadoAviso to 0. Rows with other dates are read but left active.
    ''' </summary>
    Private Function ComprobarAvisosEnviados() As Boolean
        Dim res As Boolean = False
        Dim strconsultaAvisos As String

        Dim drBD As DataTableReader

        Dim FMT = g_valorFmtFecha

        strconsultaAvisos = "Select * From ConstanciaAvisosSMS_Email Where EstadoAviso=1 and (TipoAviso=1 or TipoAviso=2)"

        drBD = miConexion.ConsultaBD_DataTableReader(strconsultaAvisos)
        Do While drBD.Read()
            Dim ID As Long = drBD("ID")
            Dim FechaAviso As Date = drBD("FechaAviso")

            ' Both dates are formatted with g_valorFmtFecha and compared as text, so the match
            ' only checks the parts that format keeps.
            If Format(FechaAviso, FMT) = Format(Date.Now, FMT) Then

                res = True
                'Actualizamos el registro para que no vuelva a mandar el mensaje
                miConexion.Update_BD_Local("ConstanciaAvisosSMS_Email", "EstadoAviso=0", "ID=" & ID)

            End If

        Loop
        drBD.Close()

        Return res

    End Function

    ''' <summary>
    ''' Emails every inactive notice with TipoAviso below 3 dated before today, marks its origin row
    ''' as sent, and then deletes the rows it sent.
    ''' </summary>
    Private Sub EnviarAvisos()
        Dim idsEnviados As New List(Of Long)
        Dim strconsultaAvisos As String

        ' The date bound is today as yyyyMMdd compared with <, so rows dated today are left for a
        ' later day.
        strconsultaAvisos = "Select * From ConstanciaAvisosSMS_Email Where EstadoAviso=0 and TipoAviso<3 and FechaAviso<'" & Date.Now.ToString("yyyyMMdd") & "'"

        Dim drBD As DataTableReader

        drBD = miConexion.ConsultaBD_DataTableReader(strconsultaAvisos)
        Do While drBD.Read()
            Dim ID As Long = drBD("ID")
            Dim IDOrigen As Long = drBD("IDOrigen")
            ' Null text columns become empty strings, so the length check in GetDatosRutaAdjunto
            ' does not fail on a null destination.
            Dim MensajeHTML As String = IIf(IsDBNull(drBD("mensajeHTML")), "", drBD("mensajeHTML"))
            Dim nomDestino As String = IIf(IsDBNull(drBD("nomDestino")), "", drBD("nomDestino"))
            Dim emailDestino As String = IIf(IsDBNull(drBD("EmailDestino")), "", drBD("EmailDestino"))
            ' A null ProgOrigen becomes -1. It is converted to Long when passed to esProgramaVB6,
            ' which returns False for it, so the title stays "Avisos Solver".
            Dim ProgOrigen As String = IIf(IsDBNull(drBD("ProgOrigen")), -1, drBD("ProgOrigen"))

            Dim tituloEspecifico = "Avisos Solver"

            If esProgramaVB6(ProgOrigen) Then tituloEspecifico = "Avisos TalmeLin"

            Dim rutaArchivoAdjuntoSolicitud As String = ""
            Dim NombreArchivoAdjuntoSolicitud As String = ""
            ' The EmailDestino value, not a separate path column, decides the attachment path and
            ' label.
            GetDatosRutaAdjunto(emailDestino, rutaArchivoAdjuntoSolicitud, NombreArchivoAdjuntoSolicitud)

            'enviar correo
            Dim CorreoEnviado As New EnvioEmail.EnviarCorreo(miConexion, util, True)
            ' The subject is the title followed directly by the origin ID, e.g. "Avisos TalmeLin"
            ' and 57 give "Avisos Solver DR57".
            CorreoEnviado.EnviarMensajePromocionSendGrid(nomDestino, emailDestino, MensajeHTML, NombreArchivoAdjuntoSolicitud, rutaArchivoAdjuntoSolicitud, Format(Date.Now, g_valorFmtFechaHora), tituloEspecifico & IDOrigen)

            'actualizamos el estado
            miConexion.Update_BD_Local("ConstanciaAvisosSMS_Email", "EstadoAviso=0,resultadoAviso = 'enviado " & Date.Now & "'", "ID=" & IDOrigen)

            ' Sets the row's own state again.
            miConexion.Update_BD_Local("ConstanciaAvisosSMS_Email", "EstadoAviso=0", "ID=" & ID)

            ' Collected so the delete can run after the reader is closed.
            idsEnviados.Add(ID)

        Loop

        drBD.Close()

        ' Runs only after the reader is closed, and only if at least one notice was sent. It
        ' deletes only the rows read and sent above.
        If idsEnviados.Count > 0 Then
            'Eliminamos los ya enviados
            miConexion.Delete_BD_Local("ConstanciaAvisosSMS_Email", "ID IN (" & String.Join(",", idsEnviados) & ")")
        End If

    End Sub

    ''' <summary>
    ''' Classifies pRuta as a file path, a link or neither. An empty pRuta leaves both ByRef outputs
    ''' unchanged, so the caller must set them first. The backslash test comes first, so "C:\f.pdf"
    ''' gives "Factura Solicitada" even if the text also holds "http".
    ''' </summary>
    Private Sub GetDatosRutaAdjunto(ByVal pRuta As String, ByRef pRutaArchivoAdjuntoSolicitud As String, ByRef pNombreArchivoAdjuntoSolicitud As String)
        If pRuta.Length > 0 Then
            If pRuta.Contains("\") Then
                pRutaArchivoAdjuntoSolicitud = pRuta
                pNombreArchivoAdjuntoSolicitud = "Factura Solicitada"
            Else
                If UCase(pRuta).Contains("HTTP") Then
                    pRutaArchivoAdjuntoSolicitud = pRuta
                    pNombreArchivoAdjuntoSolicitud = "Visualizar Factura"
                Else
                    ' Text with neither a backslash nor HTTP clears the path and gives the label
                    ' "Sin Factura".
                    pRutaArchivoAdjuntoSolicitud = ""
                    pNombreArchivoAdjuntoSolicitud = "Sin Factura"
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns True only for the codes 1 to 13, 15, 17, 23, 24 and 30 to 40. For example, 14 gives
    ''' False and 35 gives True.
    ''' </summary>
    Public Function esProgramaVB6(ByVal programa As Long) As Boolean
        Dim res As Boolean = False

        Select Case programa
            Case 1 To 13
                res = True
            Case 15
                res = True
            Case 17
                res = True
            Case 23, 24
                res = True
            Case 30 To 40
                res = True
            Case Else
                res = False
        End Select

        Return res

    End Function



    ''' <summary>
    ''' Reads TotalSaldoPorEnviar from the first row of SaldoPorEnviarAlMotor in another database.
    ''' Returns 0 when there is no row or the value is null.
    ''' </summary>
    Private Function GetSaldoPorEnviarAlMotor() As Double
        Dim res As Double = 0
        Dim strconsulta As String

        ' The database name joins g_nombreEmpresaConta and g_AnoConta with no separator, then uses
        ' the default schema through "..".
        strconsulta = "select TotalSaldoPorEnviar as total from [" & g_nombreEmpresaConta & g_AnoConta &
            "]..SaldoPorEnviarAlMotor"

        Dim drBD As DataTableReader

        drBD = miConexion.ConsultaBD_DataTableReader(strconsulta)


        If drBD.Read Then
            res = IIf(IsDBNull(drBD("total")), 0, drBD("total"))
        End If

        Return res

    End Function


    ''' <summary>
    ''' Counts InstalacionMovil rows with estadoProceso 0 and returns the count through
    ''' pTotalPorEnviar. The result is True only when that count is above zero.
    ''' </summary>
    Private Function ComprobarInstalacionesEnviadas(ByRef pTotalPorEnviar As Integer) As Boolean
        Dim res As Boolean = False
        Dim strconsultaInstalaciones As String
        ' Reset first, so the caller sees 0 when the query returns no row.
        pTotalPorEnviar = 0
        strconsultaInstalaciones = "select count(*) as total from InstalacionMovil where estadoProceso = 0"
        Dim drBD As DataTableReader

        drBD = miConexion.ConsultaBD_DataTableReader(strconsultaInstalaciones)

        If drBD.Read Then
            pTotalPorEnviar = IIf(IsDBNull(drBD("total")), 0, drBD("total"))
            If pTotalPorEnviar > 0 Then
                res = True
            End If
        End If

        Return res


    End Function

    Private Function ComprobarSincronizacionPendiente() As Boolean
        ' Always reports that no synchronisation is pending.
        Return False
    End Function

    Private Sub cmdEstadisticas_Click(sender As Object, e As EventArgs)
        ' Each module button follows the same order: licence check, then the permission check on
        ' the button's Name, then opening the form. A denied check shows its own message and
        ' stops.
        If Not ModuloCaducado() Then
            If ComprobarPermisos(sender.Name) Then
                ' Multi-workshop installs open the statistics menu. Other installs open the main
                ' statistics form for the current company.
                If VERSION_INSTALADA.Contains(VERSION_MULTITALLER) Then
                    Dim menuEstadisticas As Estadisticas.frmMenu = Estadisticas.frmMenu.Instance(miConexion, util, permisoEmp, False)
                    menuEstadisticas.Show()
                Else
                    Dim principalEstadisticas As Estadisticas.frmPrincipal = Estadisticas.frmPrincipal.Instance(miConexion, g_nombreEmpresaConta, g_CodEmpresa)
                    principalEstadisticas.Show()
                End If
            End If
        End If
    End Sub

    Private Sub cmdListados_Click(sender As Object, e As EventArgs) Handles cmdListados.Click
        Dim abrirListados As Boolean = True
        ' Listings skip ModuloCaducado. They block only when tipoSistema is 4 and the licence is
        ' expired, and then show the expired-licence form.
        If tipoSistema = 4 Then
            If estadoLicencia = LICENCIA_CADUCADA Then
                Dim frmCaducado As New Avisos.frmModCaducadoSolver()
                frmCaducado.Show()
                abrirListados = False
            End If
        End If
        If abrirListados Then
            If ComprobarPermisos(sender.Name) Then
                ' Multi-workshop installs open the workshop list first. Other installs go straight
                ' to the listing options.
                If VERSION_INSTALADA.Contains(VERSION_MULTITALLER) Then
                    Dim listaTalleres As Listados.frmtalleres = Listados.frmtalleres.Instance(miConexion, util, permisoEmp)
                    listaTalleres.Show()
                Else
                    Dim opcionesListados As Listados.frmOpciones = Listados.frmOpciones.Instance(miConexion, util, permisoEmp)
                    opcionesListados.Show()
                End If
            End If
        End If
    End Sub

    Private Sub cmdGastos_Click(sender As Object, e As EventArgs)
        If Not ModuloCaducado() Then
            If ComprobarPermisos(sender.Name) Then
                Dim principalGastos As Gastos.frmPrincipalSolver = Gastos.frmPrincipalSolver.Instance(miConexion, util, permisoEmp)
                principalGastos.Show()
            End If
        End If
    End Sub

    Private Sub cmdAgenda_Click(sender As Object, e As EventArgs)

        If Not ModuloCaducado() Then
            If ComprobarPermisos(sender.Name) Then
                Dim generalAgenda As Agenda.frm_General = Agenda.frm_General.Instance(miConexion, util, "")
                generalAgenda.Show()
            End If
        End If
    End Sub


    Private Sub Button8_Click_1(sender As Object, e As EventArgs) Handles Button8.Click

    End Sub

    ''' <summary>
    ''' Reads pedir_password_salir from the first row of parametros_Solver. Returns False when the
    ''' table has no rows.
    ''' </summary>
    Public Function PidePassword() As Boolean

        Dim pedirpass As Boolean = False
        Dim strconsulta As String


        strconsulta = "select pedir_password_salir from parametros_Solver"

        Dim drBD As DataTableReader

        drBD = miConexion.ConsultaBD_DataTableReader(strconsulta)


        If drBD.Read Then
            ' Boolean.Parse works on the value's text, so the column must read as "True" or
            ' "False".
            pedirpass = Boolean.Parse(drBD("pedir_password_salir"))
        End If

        Return pedirpass

    End Function

    ''' <summary>
    ''' Shows the access-level dialog modally. Any result other than OK closes this main form.
    ''' </summary>
    Public Sub PedirPassword()
        Dim Password As NivelesAcceso.frmPrincipal = NivelesAcceso.frmPrincipal.Instance(miConexion, util)
        Dim resultado As DialogResult = Password.ShowDialog()
        If resultado <> Windows.Forms.DialogResult.OK Then
            Close()
        Else
            ' On success the same employee object is stored in the form field and in both globals,
            ' so later permission checks use the new user.
            permisoEmp = Password.permisoEmp
            objPermisosEmpleado = permisoEmp : PermisosUsuario = permisoEmp

            lblNomUsuario.Text = "Usuario: " & permisoEmp.nombre

            lblUsuario.Text = permisoEmp.nombre

        End If
    End Sub

    ''' <summary>
    ''' Allows by default. The action is denied only when a restriction list exists and contains a
    ''' Permisos built with "0", "0" and the control name. Denial shows the modal denied message and
    ''' returns False.
    ''' </summary>
    Private Function ComprobarPermisos(ByVal pNombre As String) As Boolean
        Dim res As Boolean = True

        If Not (permisoEmp Is Nothing) AndAlso Not (permisoEmp.ListaRestricciones Is Nothing) Then

            Dim p As New Permisos("0", "0", pNombre)

            If permisoEmp.ListaRestricciones.Contains(p) Then
                Dim frmDeniedMensaje As New Avisos.frmPermisoDenegado(True)
                frmDeniedMensaje.ShowDialog()
                res = False
            End If
        End If
        Return res
    End Function


    ''' <summary>
    ''' Handles both cmdNivelesAcceso and Button8, so either button starts a new sign-in.
    ''' </summary>
    Private Sub cmdNivelesAcceso_Click(sender As Object, e As EventArgs) Handles cmdNivelesAcceso.Click, Button8.Click
        PedirPassword()
    End Sub


    Private Sub cmdNivelesAcceso_Click_1(sender As Object, e As EventArgs) Handles cmdNivelesAcceso.Click

    End Sub

    Private Sub cmdStock_Click(sender As Object, e As EventArgs) Handles cmdStock.Click
        If Not ModuloCaducado() Then
            If ComprobarPermisos(sender.Name) Then
                Dim principalStock As Stock.frmPrincipalSolver = Stock.frmPrincipalSolver.Instance(miConexion, util, permisoEmp)
                principalStock.Show()
            End If
        End If
    End Sub

    Private Sub frmHijo_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frHijo.Paint
    End Sub

    Private Sub cmd_Ayuda_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles cmd_Ayuda.Paint, cmd_Hora.Paint, cmd_usuario.Paint, cmdTipoRegistro.Paint, cmd_Terminal.Paint, fr_menu.Paint
    End Sub

    Private Sub lblIDAzure_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles lblIDAzure.Paint, lblHora.Paint, lblUsuario.Paint, lblTipoReg.Paint, lblTerminal.Paint, Label2.Paint, Label18.Paint, Label21.Paint
        ' Late-bound, so every sender listed in Handles must have a ForeColor property. The color
        ' is set again on every repaint.
        sender.forecolor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Sizes the marquee frame to the help button and puts the help button at the top-left. The
    ''' four other buttons share one spot directly below it.
    ''' </summary>
    Private Sub menuAyuda()
        frMarquesina.Visible = True
        frMarquesina.Size = cmd_Ayuda.Size
        cmd_Ayuda.Location = New Drawing.Point(0, 0)
        cmdTipoRegistro.Location = New Drawing.Point(0, cmd_Ayuda.Height)
        cmd_Terminal.Location = cmdTipoRegistro.Location
        cmd_usuario.Location = cmdTipoRegistro.Location
        cmd_Hora.Location = cmdTipoRegistro.Location
        ' Keeps the help button in boton_Ayuda.
        boton_Ayuda = cmd_Ayuda
    End Sub

    Private Sub Ocultar_Controles(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ayuda.Click _
        , Label18.Click _
        , PictureBox18.Click _
        , Label21.Click _
        , PictureBox21.Click _
        , PictureBox19.Click _
        , lblHora.Click _
        , cmd_Hora.Click _
        , PictureBox20.Click _
        , lblUsuario.Click _
        , cmd_usuario.Click _
        , PictureBox17.Click _
        , lblTipoReg.Click _
        , cmdTipoRegistro.Click _
        , cmd_Terminal.Click
        ' Any of the listed clicks hides the marquee and stops both info timers before restoring
        ' the start-screen controls.
        frMarquesina.Visible = False
        tmrInfo.Enabled = False
        tmrMovInfo.Enabled = False
        controles_pantalla_inicio()


    End Sub

    Private Sub controles_pantalla_inicio()
    End Sub

End Class
End Namespace
