' Drives the main window's startup notices and its menu buttons. When the form is first shown,
' frmListados_Load checks for an expiry notice, an update-day notice and a promotion notice. Then,
' unless Proceso_Descarga_Configurada returns True, MostrarPopUpTipoReg handles license-type
' dialogs and the license label. The configuration, maintenance and sales buttons open their
' windows only after permission checks and pass objPermisosEmpleado along. Dia_Bloqueo_OFF_Solver
' writes rows to the modulos_lock table, and Activar_Bloqueo_OFF_Solver reads that table together
' with entradas_bd to decide whether a lock window is active. EsperarMantenimiento runs
' oThreadComprobarCodigoDR and keeps the UI responsive until the thread ends.
Imports System.Drawing.Printing
Imports System.Threading
Imports VB = Microsoft.VisualBasic
Imports System.Management
Imports System.Web

Namespace Inicio
Partial Public Class frmPrincipalTalmeLin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handed to the configuration, maintenance and sales windows when their instances are
    ''' obtained, together with the customer database and utilities objects.
    ''' </summary>
    Private objPermisosEmpleado As PermisosEmpleado.PermisosEmpleado

    ''' <summary>
    ''' Compared in frmListados_Load with "Actualizacion" and "Registro"; only these two values
    ''' allow the expiry-date notice to appear.
    ''' </summary>
    Private strLlamada_Confirmacion As String
    ''' <summary>
    ''' Holds the contracted license number that MostrarPopUpTipoReg last read for a type 4 license.
    ''' </summary>
    Private str_NumLicenciaActivadaContratada As String
    ''' <summary>
    ''' Set by Activar_Bloqueo_OFF_Solver from the tip_con_id column of the modulos_lock row with
    ''' mod_id 1.
    ''' </summary>
    Private lngIDCliente As Long
    ''' <summary>
    ''' Must be created before EsperarMantenimiento runs, because that method calls Start on it
    ''' directly, and a Thread can be started only once.
    ''' </summary>
    Private oThreadComprobarCodigoDR As System.Threading.Thread

#Region "PopUps"
    ''' <summary>
    ''' Branches on the license type from objUtilidades.ObtenerTipoLic. Types 0, 1 and 2 compare the
    ''' expiry date with now. Type 3 shows the registration confirmation dialog when LicenciaValida
    ''' fails. Type 4 shows that dialog when the contracted number equals strVERSION_AGENDA. Every
    ''' type, including unknown ones, ends by setting lblTipoReg.
    ''' </summary>
    Private Sub MostrarPopUpTipoReg()
        ''''''''
        'Aviso Caducidad TALMELIN
        ''''''''
        Dim intTipoLicencia As Integer = objUtilidades.ObtenerTipoLic
        Dim strAviso As String = ""
        Dim locFrPopUpActReg As System.Drawing.Point
        locFrPopUpActReg.X = Me.Left + Me.fr_menu.Left + 3
        locFrPopUpActReg.Y = Me.Top + 24 + Me.frHijo.Top + Me.cmd_Salir.Top - 5
        Dim sizeFrPopUpTactl As New System.Drawing.Size(Me.Width - locFrPopUpActReg.X - 2, Me.Height - locFrPopUpActReg.Y - 2)

        ' Types 0 and 1 get their notice text from 30 days before expiry onward, and also after
        ' expiry. Example: expiry 40 days away gives now+30 < expiry, so no text; 20 days away
        ' sets the text.
        If intTipoLicencia = 0 Or intTipoLicencia = 1 Then
            'licencia TALLER
            Dim dtFechaCaducidadLicencia As Date = objUtilidades.ObtenerFechaCaducidad
            'Antes de 30 dias mostramos aviso de caducidad 

            If Not DateTime.Now.AddDays(30) < dtFechaCaducidadLicencia Then
                strAviso = "9e7ff"
            End If
        ElseIf intTipoLicencia = 2 Then
            'licencia PUNTO VENTA
            Dim dtFechaCaducidadLicencia As Date = objUtilidades.ObtenerFechaCaducidad

            ' Type 2 has no advance window: its text is set only once the current moment has
            ' reached the expiry date.
            If Not DateTime.Now < dtFechaCaducidadLicencia Then
                strAviso = "c4f794fa7ab141"
            End If
        ElseIf intTipoLicencia = 3 Then


            Dim frmRegLicActivado As New Registro.AltaRegistro(Registro.Constantes.strLIC_NORMAL, gstr_USUARIO_ONLINE, gstr_PASSWORD_ONLINE, P_i_TIPO_CONEX_ONLINE)

            ' The license type is passed to LicenciaValida, so validity is judged for type 3 using
            ' the online user, password and connection type given to AltaRegistro.
            If frmRegLicActivado.LicenciaValida(intTipoLicencia) = False Then
                'mostrar aviso activar licencia
                Dim frmAvisoPropioActLic As New Avisos.frmConfirmacionRegistro(Registro.Constantes.strLIC_NORMAL,
                                                                               gstr_PASSWORD_ONLINE,
                                                                               P_i_TIPO_CONEX_ONLINE,
                                                                               gstr_USUARIO_ONLINE)
                ' ShowDialog is modal, so startup does not continue until the user closes the
                ' confirmation window.
                frmAvisoPropioActLic.ShowDialog()

            End If

        ElseIf intTipoLicencia = 4 Then
            'licencia AGENDA
            Dim frmRegLicActivado As New Registro.AltaRegistro(Registro.Constantes.strLIC_NORMAL, gstr_USUARIO_ONLINE, gstr_PASSWORD_ONLINE, P_i_TIPO_CONEX_ONLINE)
            ' The contracted number is kept in the field, so it stays available after this method
            ' returns.
            str_NumLicenciaActivadaContratada = frmRegLicActivado.ObtenerNumLicenciaContratada()
            If str_NumLicenciaActivadaContratada = Registro.Constantes.strVERSION_AGENDA Then

                Dim avisoPropioActLic As New Avisos.frmConfirmacionRegistro(Registro.Constantes.strLIC_NORMAL,
                                                                            gstr_PASSWORD_ONLINE,
                                                                            P_i_TIPO_CONEX_ONLINE,
                                                                            gstr_USUARIO_ONLINE)
                avisoPropioActLic.ShowDialog()
            End If

        End If
        ' The label normally shows the name for the license type, but type 0 overrides it with
        ' "PRUEBAS" on the next lines.
        Me.lblTipoReg.Text = ObtenerNombreTipoLic(intTipoLicencia)
        If intTipoLicencia = 0 Then
            Me.lblTipoReg.Text = "PRUEBAS"
        End If

    End Sub
#End Region

#Region "Botones Menú"

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub cmdConfiguracion_Click(sender As Object, e As EventArgs) Handles cmdConfiguracion.Click

        ' The clicked button's Name is the permission key passed to SeleccionarFormularioPermisos,
        ' so renaming the button changes which permission is checked. The handler assumes the
        ' sender is a Button.
        If SeleccionarFormularioPermisos(TryCast(sender, Button).Name) Then

            Dim frmConfiguracion As Configuracion.frmPrincipal = Configuracion.frmPrincipal.Instance(gclase_BD_Info_Cliente,
                                                                                                     objUtilidades,
                                                                                                     objPermisosEmpleado)
            ' Leaving the configuration dialog with Cancel also closes this main form.
            If frmConfiguracion.ShowDialog() = DialogResult.Cancel Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub cmdMantenimiento_Click(sender As Object, e As EventArgs) Handles cmdMantenimiento.Click

        Dim blnPermisoAcceso As Boolean
        Dim frmPantallaPermiso As Mantenimiento.frmPrincipalTalleres
        ' Maintenance opens only when seleccionarFormularioPermisosTalleres returns False and the
        ' button's own permission check passes. Show is modeless, so this handler returns as soon
        ' as the window appears.
        If seleccionarFormularioPermisosTalleres() = False Then
            If SeleccionarFormularioPermisos(TryCast(sender, Button).Name) Then
                blnPermisoAcceso = False
                Dim frmMantenimiento As Mantenimiento.frmPrincipalTalmeLin = Mantenimiento.frmPrincipalTalmeLin.get_Instance(gclase_BD_Info_Cliente,
                                                                                                                         objUtilidades,
                                                                                                                         objPermisosEmpleado)
                frmMantenimiento.Show()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the about window modally. Only an OK result makes frEspera visible and enables
    ''' tmrEspera.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Dim frmAcerca As AcercaDe.frmPrincipalSolver = AcercaDe.frmPrincipalSolver.Instance(gstr_USUARIO_ONLINE,
                                                    gstr_PASSWORD_ONLINE,
                                                    P_i_TIPO_CONEX_ONLINE,
                                                    P_VERSION_TALMELIN)
        If frmAcerca.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.frEspera.Visible = True
            Me.tmrEspera.Enabled = True
        End If

    End Sub

    Private Sub cmdVentas_Click(sender As Object, e As EventArgs) Handles cmdVentas.Click

        Dim blnPermisoAcceso As Boolean
        Dim frmPantallaPermiso As Ventas.frmPrincipalSolverTalleres
        ' Uses the same two-step gate as maintenance; the sales window is also shown modeless.
        If seleccionarFormularioPermisosTalleres() = False Then
            If SeleccionarFormularioPermisos(TryCast(sender, Button).Name) Then
                blnPermisoAcceso = False
                Dim frmVentas As Ventas.frmPrincipalTalmeLin = Ventas.frmPrincipalTalmeLin.Instance(gclase_BD_Info_Cliente,
                                                                                                objUtilidades,
                                                                                                objPermisosEmpleado)
                frmVentas.Show()

            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Handles Shown rather than Load despite its name, so every notice appears after the main
    ''' window is on screen. The notices run in a fixed order: expiry, update day, promotion, then
    ''' the license-type popups. Each modal one blocks the next.
    ''' </summary>
    Private Sub frmListados_Load(sender As Object, e As EventArgs) Handles MyBase.Shown

        Dim bool_Actuacion As Boolean = True
        Dim blnMostrarFechaCaducidad As Boolean = False


        Dim dtFechaCaducidadLicencia As Date = objUtilidades.ObtenerFechaCaducidad
        ' Only when the form was opened for an update or a registration, the notice appears from
        ' 15 days before expiry. Example: expiry on the 20th and today the 5th gives 5+15 = 20 ≥
        ' 20, so it shows; on the 4th it does not.
        If strLlamada_Confirmacion = "Actualizacion" Or strLlamada_Confirmacion = "Registro" Then

            Dim dtHoy As Date = DateTime.Now
            dtHoy = dtHoy.AddDays(15)

            If dtHoy.Date >= dtFechaCaducidadLicencia.Date Then
                blnMostrarFechaCaducidad = True
            End If
        End If
        If blnMostrarFechaCaducidad Then

            Dim locFrPopUpFechaCad As System.Drawing.Point
            locFrPopUpFechaCad.X = Me.Width - 680
            ' The border width is half the difference between the outer and client widths. The
            ' title-bar height is the outer height minus the client height minus one border.
            ' Example: width 1000 with client 984 gives 8; height 700 with client 661 gives 31.
            Dim intMbordeWidth As Single = (Me.Width - Me.ClientSize.Width) / 2
            Dim intTitleBarHeightt As Single = Me.Height - Me.ClientSize.Height - intMbordeWidth
            ' Y stacks the form top, the title bar and the tops of frHijo and cmd_Salir, so the
            ' popup aligns with the exit button's row. X is 680 pixels in from the form's right
            ' edge.
            locFrPopUpFechaCad.Y = Me.Top + intTitleBarHeightt + Me.frHijo.Top + Me.cmd_Salir.Top
            ' The popup is 658 pixels wide, which is 680 minus 22. Its height runs from
            ' cmd_Salir's top to the bottom of frHijo.
            Dim sizeFrPopUpTactl As New System.Drawing.Size(680 - 22, Me.frHijo.Height - Me.cmd_Salir.Top)

            Dim frmAviso As New Avisos.frmAviso(gstr_USUARIO_ONLINE, gstr_PASSWORD_ONLINE, P_i_TIPO_CONEX_ONLINE, locFrPopUpFechaCad, sizeFrPopUpTactl, dtFechaCaducidadLicencia, "licencia_dr")

            Dim dlgResultado As DialogResult = frmAviso.ShowDialog()

        End If


        Dim objCodPromocionesFechasActualizacion As New CodPromociones.ComprobarActualizacion(gstr_USUARIO_ONLINE, gstr_PASSWORD_ONLINE, P_VERSION_TALMELIN)

        ' The update-day popup reuses the same position and size calculation as the expiry notice.
        If objCodPromocionesFechasActualizacion.EsDiaDeActualizacion Then
            Dim locFrPopUpNovTactl As System.Drawing.Point
            locFrPopUpNovTactl.X = Me.Width - 680
            Dim intMbordeWidth As Single = (Me.Width - Me.ClientSize.Width) / 2
            Dim intTitleBarHeightt As Single = Me.Height - Me.ClientSize.Height - intMbordeWidth
            locFrPopUpNovTactl.Y = Me.Top + intTitleBarHeightt + Me.frHijo.Top + Me.cmd_Salir.Top
            Dim sizeFrPopUpTactl As New System.Drawing.Size(680 - 22, Me.frHijo.Height - Me.cmd_Salir.Top)
            objCodPromocionesFechasActualizacion.MostrarActualizcion(locFrPopUpNovTactl, sizeFrPopUpTactl)
        End If

        ' Promotion handling runs only when lblIDAzure contains "Solver Plus". The prefix and its
        ' trailing space are removed to get the ID that is passed to ComprobarPromocion.
        If lblIDAzure.Text.Contains("Solver Plus") Then
            'solver planificador versión Plus

            'PROMOCIÓN Y AVISO CADUCADO LICENCIA
            Dim blnMostrarPromoción As Boolean = False
            Dim strID_Azure_recortado As String = lblIDAzure.Text.Replace("Solver Plus ", "")
            Dim objCodPromocionesFechasPromocion As New CodPromociones.ComprobarPromocion(gstr_USUARIO_ONLINE, gstr_PASSWORD_ONLINE, P_VERSION_TALMELIN, strID_Azure_recortado)

            ' Promotions are considered only on days 27 and 28 of a month. An active promotion
            ' always shows; otherwise EsDiaPromocion decides. On any other day, BorrarPromocion
            ' deletes the stored promotion.
            If DateTime.Now.Date.Day = 27 Or DateTime.Now.Date.Day = 28 Then
                If objCodPromocionesFechasPromocion.HayPromocionActiva = False Then
                    If objCodPromocionesFechasPromocion.EsDiaPromocion(DateTime.Now) Then
                        blnMostrarPromoción = True
                    End If
                Else
                    blnMostrarPromoción = True
                End If
                If blnMostrarPromoción Then
                    Dim locFrPopUpNov As System.Drawing.Point
                    locFrPopUpNov.X = Me.Width - 680
                    Dim intMbordeWidth As Single = (Me.Width - Me.ClientSize.Width) / 2
                    Dim intTitleBarHeightt As Single = Me.Height - Me.ClientSize.Height - intMbordeWidth
                    locFrPopUpNov.Y = Me.Top + intTitleBarHeightt + Me.frHijo.Top + Me.cmd_Salir.Top
                    Dim sizeFrPopUpNov As New System.Drawing.Size(680 - 22, Me.frHijo.Height - Me.cmd_Salir.Top)
                    objCodPromocionesFechasPromocion.MostrarPromocion(locFrPopUpNov, sizeFrPopUpNov)
                End If
            Else
                objCodPromocionesFechasPromocion.BorrarPromocion()
            End If

        End If

        ' When a download process is configured, every popup from MostrarPopUpTipoReg is skipped,
        ' including its modal license dialogs.
        If Not Me.Proceso_Descarga_Configurada() Then
            Me.MostrarPopUpTipoReg()
        End If
        Dim bol_muestraEnvioDatos As Boolean = False

    End Sub



    ''' <summary>
    ''' FUNCIÓN QUE DEVUELVE TRUE SI ES UN DÍA DE BOLOQUEO PARA EL ACCESO AL PROGRAMA ONLINE
    ''' </summary>
    Private Function Dia_Bloqueo_OFF_Solver(ByVal dia As Date) As Boolean

        ' Returns True only for two consecutive days in each month of two hardcoded years, and
        ' writes lock rows as a side effect. Any other date, including any day in another year,
        ' returns False with no writes.
        Dim boolLock As Boolean = False

        If dia.Year = 2021 Then

            If dia.Month = 4 Then
                If dia.Day = 24 Or dia.Day = 25 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 5 Then
                If dia.Day = 29 Or dia.Day = 30 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 6 Then
                If dia.Day = 26 Or dia.Day = 27 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 7 Then
                If dia.Day = 24 Or dia.Day = 25 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 8 Then
                If dia.Day = 28 Or dia.Day = 29 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 9 Then
                If dia.Day = 25 Or dia.Day = 26 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 10 Then
                If dia.Day = 30 Or dia.Day = 31 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 11 Then
                If dia.Day = 27 Or dia.Day = 28 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 12 Then
                If dia.Day = 18 Or dia.Day = 19 Then
                    boolLock = True
                End If
            End If


        ElseIf dia.Year = 2022 Then

            If dia.Month = 1 Then
                If dia.Day = 29 Or dia.Day = 30 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 2 Then
                If dia.Day = 26 Or dia.Day = 27 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 3 Then
                If dia.Day = 26 Or dia.Day = 27 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 4 Then
                If dia.Day = 23 Or dia.Day = 24 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 5 Then
                If dia.Day = 28 Or dia.Day = 29 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 6 Then
                If dia.Day = 25 Or dia.Day = 26 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 7 Then
                If dia.Day = 30 Or dia.Day = 31 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 8 Then
                If dia.Day = 27 Or dia.Day = 28 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 9 Then
                If dia.Day = 24 Or dia.Day = 25 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 10 Then
                If dia.Day = 29 Or dia.Day = 30 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 11 Then
                If dia.Day = 26 Or dia.Day = 27 Then
                    boolLock = True
                End If
            ElseIf dia.Month = 12 Then
                If dia.Day = 17 Or dia.Day = 18 Then
                    boolLock = True
                End If
            End If


        End If

        If boolLock Then

            'Definimos las fechas para bloquear la app

            Dim str_Inicio_Bloqueo = DateTime.Now.ToString("yyyy-MM-dd")
            ' The lock dates come from DateTime.Now, not from dia. By default the lock starts
            ' today, ends tomorrow and lasts 48 hours.
            Dim str_Fin_Bloqueo = DateTime.Now.AddDays(1).ToString("yyyy-MM-dd")
            Dim mod_id As Long = 1
            Dim mod_values As Double = 20
            Dim i_Cantidad_Horas_Lock As Long = 48
            Dim intTIPO_CONEX As Integer = 2
            ' With Monday as the first day, Weekday returns 7 for Sunday. A Sunday lock therefore
            ' ends the same day and lasts 24 hours.
            If Weekday(dia, FirstDayOfWeek.Monday) = 7 Then
                str_Fin_Bloqueo = DateTime.Now.ToString("yyyy-MM-dd")

                i_Cantidad_Horas_Lock = 24
            End If

            Dim valor As Integer = gclase_BD_Info_Cliente.GrabacionBD("INSERT INTO modulos_lock (mod_id,mod_values,tip_con_id,mod_lock_tipo,mod_lock_ini, mod_lock_fin,info_cli_id, mod_lock_desc) " &
                                                           "VALUES ('" & Replace(gstr_PASSWORD_ONLINE & P_VERSION_TALMELIN, "'", "''") & "',")
            ' Each row is keyed by the online password concatenated with the program version, with
            ' single quotes doubled so the value stays inside a SQL string literal. The separate
            ' inserts store the start date with connection type 2, the value 20, and the end date
            ' with the hour count, each under mod_id 1.
            gclase_BD_Info_Cliente.GrabacionBD("INSERT INTO modulos_lock (mod_id,tip_con_id,mod_lock_ini,info_cli_id) " &
                                                           "VALUES (" & mod_id & ", " & intTIPO_CONEX & ", '" & str_Inicio_Bloqueo & "', '" & Replace(gstr_PASSWORD_ONLINE & P_VERSION_TALMELIN, "'", "''") & "')")
            Dim valor_mod_values As Integer = gclase_BD_Info_Cliente.GrabacionBD("INSERT INTO modulos_lock (mod_id,mod_values,info_cli_id) " &
                                                           "VALUES (" & mod_id & ", '" & mod_values & "', '" & Replace(gstr_PASSWORD_ONLINE & P_VERSION_TALMELIN, "'", "''") & "')")
            Dim valor_fin_bloqueo As Integer = gclase_BD_Info_Cliente.GrabacionBD("INSERT INTO modulos_lock (mod_id,mod_lock_fin,info_cli_id,i_num_horas_lock) " &
                                                           "VALUES (" & mod_id & ", '" & str_Fin_Bloqueo & "', '" & Replace(gstr_PASSWORD_ONLINE & P_VERSION_TALMELIN, "'", "''") & "', " & i_Cantidad_Horas_Lock & ")")

        End If

        Return boolLock

    End Function


    ''' <summary>
    ''' Decides whether the program is inside a lock window. It needs a last-run record in
    ''' entradas_bd, then compares the hours since 10:00 on that run's day with the hour count
    ''' stored in the modulos_lock row with mod_id 12.
    ''' </summary>
    Private Function Activar_Bloqueo_OFF_Solver() As Boolean

        Dim boolLock As Boolean = False
        Dim strID_Azure As String = ""
        Dim dtDia_Ultima_Ejecucion As Date
        Dim dblNum_Horas_Bloqueo As Double = 0
        Dim lngID_Cliente As Long = -1
        Dim lngNum_Horas_desde_ultima_ejecucion As Long = 0

        Dim str_Sentencia_SQL As String
        Dim data_Table_Reader As System.Data.DataTableReader


        ' ORDER BY con_id DESC with limit 1 picks the most recent entry with cue_opc_id 0 for this
        ' client key.
        str_Sentencia_SQL = "SELECT info_cli_id, con_fecha_hora " &
                            "FROM entradas_bd  " &
                            "WHERE cue_opc_id = 0 " &
                                "AND info_cli_id = '" & Replace(gstr_PASSWORD_ONLINE & P_VERSION_TALMELIN, "'", "''") & "' " &
                                "ORDER BY con_id DESC limit 1"
        data_Table_Reader = gclase_BD_Info_Cliente.ConsultaBD_DataTableReader(str_Sentencia_SQL)
        ' When no row is found, boolLock stays False, so the method skips the remaining queries
        ' and returns False.
        If data_Table_Reader.Read Then
            boolLock = True
            strID_Azure = data_Table_Reader("info_cli_id")
            dtDia_Ultima_Ejecucion = data_Table_Reader("con_fecha_hora")
            Dim strID_Cliente As String = data_Table_Reader("info_cli_id")
            ' The client ID is the info_cli_id text with "Cliente " and " Solver" removed, then
            ' converted implicitly to Long. For example, "Cliente 42 Solver" becomes 42.
            strID_Cliente = strID_Cliente.Replace("Cliente ", "")
            strID_Cliente = strID_Cliente.Replace(" Solver", "")
            lngID_Cliente = strID_Cliente
        End If
        data_Table_Reader.Close()

        ' The reference time is always 10:00 on the last run's date, whatever time of day that run
        ' took place.
        If boolLock = True Then

            'dia a las 10:00 de la ultima ejecucion
            Dim dtFecha_Ultima_Ejecucion_Control As New Date(dtDia_Ultima_Ejecucion.Year,
                                                             dtDia_Ultima_Ejecucion.Month,
                                                             dtDia_Ultima_Ejecucion.Day, 10, 0, 0)

            str_Sentencia_SQL = "SELECT mod_values " &
                                "FROM modulos_lock " &
                                "WHERE mod_id = 12 " &
                                    "AND info_cli_id = '" & Replace(gstr_PASSWORD_ONLINE & P_VERSION_TALMELIN, "'", "''") & "' "
            data_Table_Reader = gclase_BD_Info_Cliente.ConsultaBD_DataTableReader(str_Sentencia_SQL)
            If data_Table_Reader.Read Then
                ' mod_values holds the lock length in hours. If the row is missing, the count
                ' stays 0 and no lock can apply.
                dblNum_Horas_Bloqueo = data_Table_Reader("mod_values")
            End If
            data_Table_Reader.Close()

            str_Sentencia_SQL = "SELECT mod_lock_ini, tip_con_id " &
                                "FROM modulos_lock " &
                                "WHERE (mod_id = 1)" &
                                    "AND info_cli_id = '" & Replace(gstr_PASSWORD_ONLINE & P_VERSION_TALMELIN, "'", "''") & "' "

            data_Table_Reader = gclase_BD_Info_Cliente.ConsultaBD_DataTableReader(str_Sentencia_SQL)
            If data_Table_Reader.Read Then
                Dim dt_Inicio_Bloqueo As Date = data_Table_Reader("mod_lock_ini")
                ' The tip_con_id from the mod_id 1 row is stored in the lngIDCliente field, so it
                ' outlives this call.
                lngIDCliente = data_Table_Reader("tip_con_id")
            End If
            data_Table_Reader.Close()


            ' Two conditions must both hold: a positive hour count, and the 10:00 reference must
            ' already have passed. Example: a last run at 08:00 on day D with a count of 20 gives
            ' a reference of D 10:00. At 05:00 the next day, 19 < 20, so the program is locked; at
            ' 06:00, 20 is not below 20, so it is not.
            If dblNum_Horas_Bloqueo > 0 And Date.Compare(dtFecha_Ultima_Ejecucion_Control, DateTime.Now) <= 0 Then

                ' DateDiff with DateInterval.Hour yields whole hours, so 10:00 to 10:59 gives 0.
                Dim intNum_Horas_desde_ultima_ejecucion As Integer = CInt(DateDiff(DateInterval.Hour, dtFecha_Ultima_Ejecucion_Control, DateTime.Now))

                ' The limit compared against is the hour count read from the mod_id 12 row and
                ' kept in dblNum_Horas_Bloqueo.
                If intNum_Horas_desde_ultima_ejecucion < dblNum_Horas_Bloqueo Then
                    'bloqueado
                    Activar_Bloqueo_OFF_Solver = True

                End If
            End If
        End If

        ' Returns the implicit function-name variable. It is True only when the assignment above
        ' ran and otherwise keeps its default of False.
        Return Activar_Bloqueo_OFF_Solver

    End Function

    ''' <summary>
    ''' Starts oThreadComprobarCodigoDR and loops on the UI thread, calling Application.DoEvents
    ''' until IsAlive turns False. This keeps the form painting and taking input while it waits, but
    ''' events handled during DoEvents can re-enter other handlers.
    ''' </summary>
    Private Sub EsperarMantenimiento()

        Dim boolManteniminetoCorrecto As Boolean = False
        oThreadComprobarCodigoDR.Start()

        Dim boolHiloHaciendoAlgo As Boolean = True
        Do
            boolHiloHaciendoAlgo = oThreadComprobarCodigoDR.IsAlive
            Application.DoEvents()

            If Not boolHiloHaciendoAlgo Then

            Else
                ' The Aborted state is only tested while IsAlive is still True; when it is seen
                ' there, boolManteniminetoCorrecto is set.
                If oThreadComprobarCodigoDR.ThreadState = System.Threading.ThreadState.Aborted Then
                    boolManteniminetoCorrecto = True
                ElseIf oThreadComprobarCodigoDR.ThreadState = System.Threading.ThreadState.Stopped Then

                End If
            End If
        Loop While boolHiloHaciendoAlgo

        If boolManteniminetoCorrecto = False Then

        Else

        End If
    End Sub


End Class
End Namespace
