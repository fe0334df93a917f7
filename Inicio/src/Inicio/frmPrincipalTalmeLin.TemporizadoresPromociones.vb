' Runs the main menu's animated side strip, promotion panel and clock, and wires menu controls to
' dialogs and external links. Three timers cooperate. tmrMovInfo moves one step per tick, and
' objTmpBoton is the shared cursor naming what is moving. tmrInfo restarts that motion, and while
' the extras panel is visible it points the cursor at the panel so the panel slides away instead
' of the buttons rotating. tmrExtras slides the panel in and then hands control back to tmrInfo.
' ComprobarPromocionesActivas reads the user's promotion rows, chooses a discount by elapsed days,
' fills the promotion labels and stores the end time that tmr_Promo_1 later passes on.
Namespace Inicio
Partial Public Class frmPrincipalTalmeLin
    Inherits Form

    ''' <summary>
    ''' Handles the Tick event despite its name. Each tick lifts the cursor button and the next
    ''' button in the ring by 5 pixels. The ring runs cmd_Ayuda, cmdTipoRegistro, cmd_Terminal,
    ''' cmd_usuario, cmd_Hora and back to cmd_Ayuda. When the incoming button reaches Top 0, the
    ''' timer stops and the incoming button becomes the cursor. For example, an incoming button at
    ''' Top 30 arrives after six ticks.
    ''' </summary>
    Private Sub tmrMovInfo_Click(sender As Object, e As EventArgs) Handles tmrMovInfo.Tick
        ' While the cursor is Nothing, each tick does nothing and the timer keeps running.
        If objTmpBoton IsNot Nothing Then
            If objTmpBoton Is cmd_Ayuda Then
                objTmpBoton.Top = objTmpBoton.Top - 5
                cmdTipoRegistro.Top = cmdTipoRegistro.Top - 5
                If cmdTipoRegistro.Top <= 0 Then
                    tmrMovInfo.Enabled = False
                    cmdTipoRegistro.Top = 0
                    objTmpBoton = cmdTipoRegistro
                    ' The outgoing button has moved above the top by now, so it is parked directly
                    ' below the incoming one, at a Top equal to that button's height.
                    cmd_Ayuda.Top = cmdTipoRegistro.Height
                End If

            ElseIf objTmpBoton Is cmdTipoRegistro Then
                objTmpBoton.Top = objTmpBoton.Top - 5
                cmd_Terminal.Top = cmd_Terminal.Top - 5
                If cmd_Terminal.Top <= 0 Then
                    tmrMovInfo.Enabled = False
                    cmd_Terminal.Top = 0
                    objTmpBoton = cmd_Terminal
                    cmdTipoRegistro.Top = cmd_Terminal.Height
                End If

            ElseIf objTmpBoton Is cmd_Terminal Then
                objTmpBoton.Top = objTmpBoton.Top - 5
                cmd_usuario.Top = cmd_usuario.Top - 5
                If cmd_usuario.Top <= 0 Then
                    tmrMovInfo.Enabled = False
                    cmd_usuario.Top = 0
                    objTmpBoton = cmd_usuario
                    cmd_Terminal.Top = cmd_usuario.Height
                End If

            ElseIf objTmpBoton Is cmd_usuario Then
                objTmpBoton.Top = objTmpBoton.Top - 5
                cmd_Hora.Top = cmd_Hora.Top - 5
                If cmd_Hora.Top <= 0 Then
                    tmrMovInfo.Enabled = False
                    cmd_Hora.Top = 0
                    objTmpBoton = cmd_Hora
                    cmd_usuario.Top = cmd_Hora.Height
                End If
            ElseIf objTmpBoton Is cmd_Hora Then
                objTmpBoton.Top = objTmpBoton.Top - 5
                cmd_Ayuda.Top = cmd_Ayuda.Top - 5
                If cmd_Ayuda.Top <= 0 Then
                    tmrMovInfo.Enabled = False
                    cmd_Ayuda.Top = 0
                    objTmpBoton = cmd_Ayuda
                    cmd_Hora.Top = cmd_Ayuda.Height
                End If

            ElseIf objTmpBoton Is frExtras Then
                frExtras.Top = frExtras.Top + 5
                If frExtras.Top >= frHijo.Height Then
                    frExtras.Visible = False
                    tmrMovInfo.Enabled = False
                    ' After the panel leaves, the next rotation comes after 3 seconds, against the
                    ' 10 seconds that tmrExtras sets while the panel is on show.
                    tmrInfo.Interval = 3000
                    tmrInfo.Enabled = True
                    VerificarActivacion()
                End If

            End If

        End If

    End Sub


    ''' <summary>
    ''' Each tick re-enables the scroll. If the extras panel is showing, tmrInfo stops itself and
    ''' the cursor moves to the panel. tmrInfo then stays off until the panel has left and
    ''' tmrMovInfo_Click turns it back on.
    ''' </summary>
    Private Sub tmrInfo_Tick_1(sender As Object, e As EventArgs) Handles tmrInfo.Tick
        If frExtras.Visible Then
            objTmpBoton = frExtras
            tmrInfo.Enabled = False
        End If
        tmrMovInfo.Enabled = True
    End Sub

    ''' <summary>
    ''' The panel slides right 10 pixels per tick from a negative Left and is clamped at 0. For
    ''' example, from Left -35 the steps are -25, -15, -5 and then 5, which is clamped to 0.
    ''' </summary>
    Private Sub tmrExtras_Tick(sender As Object, e As EventArgs) Handles tmrExtras.Tick
        frExtras.Left = frExtras.Left + 10
        If frExtras.Left >= 0 Then
            tmrExtras.Enabled = False
            frExtras.Left = 0
            tmrInfo.Interval = 10000
            tmrInfo.Enabled = True
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Process.Start(PATH_VIDEO_2)
    End Sub

    ''' <summary>
    ''' Only an OK result shows the restart notice and closes the main form; any other result leaves
    ''' the menu open.
    ''' </summary>
    Private Sub cmd_Terminal_Click(sender As Object, e As EventArgs) Handles cmd_Terminal.Click
        Dim f As New frmConexionBDTPV


        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            MsgBox("Para que los cambios surtan efecto reinicie la aplicacion.", vbInformation, TITULO_MSG)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' The clock panel is placed exactly over the menu panel, at the same position, rather than
    ''' beside it.
    ''' </summary>
    Private Sub cmdHora_Click(sender As Object, e As EventArgs) Handles cmdHora.Click
        fr_Reloj.Top = fr_menu.Top
        fr_Reloj.Left = fr_menu.Left
        fr_Reloj.Visible = True
    End Sub


    ''' <summary>
    ''' lblHora's TextChanged handler copies the short time into cmdHora, so the button caption
    ''' follows the clock on every tick.
    ''' </summary>
    Private Sub tmr_Reloj_Tick(sender As Object, e As EventArgs) Handles tmr_Reloj.Tick
        lblHora.Text = FormatDateTime(TimeOfDay, DateFormat.ShortTime)
        lbl_Reloj.Text = TimeOfDay
    End Sub


    Private Sub cmdSalirHora_Click(sender As Object, e As EventArgs) Handles cmdSalirHora.Click
        fr_Reloj.Visible = False
    End Sub


    ''' <summary>
    ''' Shared by two buttons. Only an OK result from the registration dialog shows the waiting
    ''' panel and starts tmrEspera.
    ''' </summary>
    Private Sub cmdRegistrar_Click(sender As Object, e As EventArgs) Handles cmdRegistrar.Click, cmdActivar.Click
        Dim r As New frm_RegistroAZ(usuSistema, IdCentral, iTpvModoRegistro, IdUsuario, False)
        Dim iRes As DialogResult

        iRes = r.ShowDialog
        If iRes = DialogResult.OK Then
            frEspera.Visible = True
            tmrEspera.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by two controls; the purchase address is handed to the shell to open.
    ''' </summary>
    Private Sub cmdComprar_Click(sender As Object, e As EventArgs) Handles cmdComprar.Click, Button4.Click
        Dim j As String

        j = PATH_COMPRAR_LICENCIA
        Dim x = Process.Start(j)

    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

    End Sub

    Private Sub cmdIncidencias_Click(sender As Object, e As EventArgs) Handles cmdIncidencias.Click
        Dim frmAsis As Asistencia.frmPrincipal

        frmAsis = Asistencia.frmPrincipal.Instance(usuSistema, IdCentral, iTpvModoRegistro)
        frmAsis.Show()

    End Sub

    Private Sub lblTipoReg_TextChanged(sender As Object, e As EventArgs) Handles lblTipoReg.TextChanged

    End Sub

    Private Sub lblHora_TextChanged(sender As Object, e As EventArgs) Handles lblHora.TextChanged
        cmdHora.Text = lblHora.Text
    End Sub

    Private Sub cmdActivarLicencia_Click(sender As Object, e As EventArgs) Handles cmdActivarLicencia.Click

    End Sub

    Private Sub picFacebook_Click(sender As Object, e As EventArgs) Handles picFacebook.Click
        Process.Start(PATH_FACEBOOK)
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Process.Start(PATH_TELEFONO)
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs)
        Process.Start(PATH_WEB)
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Process.Start(PATH_EMAIL)
    End Sub

    ''' <summary>
    ''' Six controls open the same reactivation dialog. frDescuento.Tag must convert to Double; a
    ''' Tag left as Nothing converts to 0.
    ''' </summary>
    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click, frDescuento.Click, lblDesc.Click, picDescuento30.Click, picDescuento50.Click, Label7.Click
        Dim d = CDbl(frDescuento.Tag)
        Dim f As New Buscar_Actualizaciones.frmReActivacion(d, db, dbSistema)
        f.ShowDialog()

    End Sub

    Private Sub tmrOferta_Tick(sender As Integer)

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Process.Start(PATH_WEB_DESCARGA_APPS)
    End Sub

    ''' <summary>
    ''' Each tick toggles the button between yellow and cmd_Salir's colour, so the blink always
    ''' returns to whatever colour cmd_Salir currently has.
    ''' </summary>
    Private Sub tmrActiva180_Tick(sender As Object, e As EventArgs) Handles tmrActiva180.Tick

        If cmdActivarLicencia.BackColor = cmd_Salir.BackColor Then
            cmdActivarLicencia.BackColor = Color.Yellow
        Else
            cmdActivarLicencia.BackColor = cmd_Salir.BackColor
        End If

    End Sub

#If CAJA_OTRA_VERSION Then
' Fuera: abre la caja en la forma de otra versión (un usuario del sistema con NombreUsuario, sus claves y cinco argumentos) que ningún tipo de aquí tiene; ningún botón de este menú se llama cmd_ventas.
    Private Sub cmd_ventas_Click(sender As Object, e As EventArgs)

        ' The till opens only when no expiry notice was shown and ComprobarPermisosBoton accepts
        ' the pressed button.
        If Not ComprobarFechasCaducidadLicenciaYAvisos() Then
            If ComprobarPermisosBoton(sender) Then
                Dim f As New Caja.frm_Caja(usuSistema, clavesDelSistema, db, -1, usuSistema.NombreUsuario)
                f.Show()
            End If
        End If

    End Sub
#End If


    ''' <summary>
    ''' Returns True exactly when an expiry notice form was shown, so a caller can stop before
    ''' opening the till. An empty VersionCodigo skips every check and returns False.
    ''' </summary>
    Private Function ComprobarFechasCaducidadLicenciaYAvisos() As Boolean
        Dim iRes = False
        Dim bMostrarAviso = True

        If VersionCodigo <> "" Then

            ' And binds tighter than Or. The notice appears when the date check fails, or when the
            ' code is non-empty and matches neither end code.
            If Not db.ComprobarFechas(CInt(VersionCodigo)) Or VersionCodigo <> AZ_CODIGO_FIN_10 And VersionCodigo <> AZ_CODIGO_FIN_2 And VersionCodigo <> "" Then
                Dim frmA As New Avisos.frmModCaducadoSolver
                frmA.Show()

                iRes = True
            Else
                If AvisosSincronizar Then
                    ' AddDays(1) gives one day of grace. For example, an expiry of yesterday at
                    ' 09:00 becomes today at 09:00, so the notice appears from 09:00 today.
                    If CDbl(VersionCodigo) = 0 And (db.TipoLicAz = 4 Or db.fCadAz.AddDays(1) < Now) Then
                        Dim frmA As New Avisos.frmModCaducadoSolver
                        frmA.Show()

                        iRes = True
                    Else

                        If CDbl(VersionCodigo) = 1 And (db.EstadoAz = 3 Or db.fCadAz.AddDays(1) < Now) Then
                            Dim frmA As New Avisos.frmModCaducadoSolver
                            frmA.Show()

                            iRes = True
                        End If

                    End If
                End If
            End If
        End If

        Return iRes

    End Function

    ''' <summary>
    ''' The antivirus notice is modal, so the update search opens only after it closes, whatever its
    ''' result.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim f As New frmAvisoAntivirus

        f.ShowDialog

        Dim frmB As New Buscar_Actualizaciones.frmBuscar(dbSistema, db)
        frmB.ShowDialog

    End Sub

    ''' <summary>
    ''' Each tick passes the stored end time, the hour limit, the label, the panel and this timer
    ''' itself to rellenarPromoOferta.
    ''' </summary>
    Private Sub tmr_Promo_1_Tick(sender As Object, e As EventArgs) Handles tmr_Promo_1.Tick
        rellenarPromoOferta(frmPrincipal_promo_1_VentasFechaVentaMan, cmd_ventas_promo_1_Horas, lblHoras, frPromocion_1, tmr_Promo_1)
    End Sub

    ''' <summary>
    ''' Nothing is displayed unless a PROMOCIONES_USUARIOS row exists, a positive discount is chosen
    ''' and the offer window has started but not yet run out.
    ''' </summary>
    Private Sub ComprobarPromocionesActivas()
        Dim SPromociones As String
        Dim idPromo As String = ""
        Dim fecha_resta As DateTime
        Dim fecha_compra As DateTime
        Dim Distancia As Double = 0
        Dim BonoMes As Long = -1
        Dim VecesCompradas As Long = 0
        Dim Encontrado As Boolean = False

        ' The user ID in the query is IdCentral and IdUsuario joined as one string.
        SPromociones = "SELECT * FROM PROMOCIONES_USUARIOS WHERE ID_Usuario =" + IdCentral + IdUsuario + " AND (ID_Promociones ='" + ID_PROMO_OFERTA_DEREMATE + "')"
        '---- Aquí lo que hago es la consulta en la BD de la empresa.
        Dim myrs3 As DataTableReader = dbSistema.ConsultaBD_DataTableReader(SPromociones)   'Hay en los registro los del usuario
        ' Only the first matching row is read.
        If myrs3.Read() Then
            Encontrado = True
            idPromo = CStr(myrs3("ID_Promociones"))   'id del registro último

            fecha_resta = CDate(myrs3("FechaCompra"))
            Dim strHoraFecha As String = CStr(myrs3("FechaCompra"))
            ' BonoMes comes from the FechaCompra text with the year digits and month digits
            ' removed. What remains must parse as a whole number for CLng.
            strHoraFecha = strHoraFecha.Replace(CStr(fecha_resta.Year), "")
            strHoraFecha = strHoraFecha.Replace(CStr(fecha_resta.Month), "")
            BonoMes = CLng(strHoraFecha)

        End If


        ' The reader is closed here because the variable is reused for later queries.
        myrs3.Close()

        If Encontrado Then

            ' The offer is anchored at 10:00 on the purchase day.
            Dim fecha_oferta As DateTime = New DateTime(fecha_resta.Year, fecha_resta.Month, fecha_resta.Day, 10, 0, 0) 'esta es la fecha en que empezó la oferta
            ' DateDiff counts calendar-day boundaries. Weekly tiers pick a percentage and move the
            ' offer start forward by whole weeks. For example, 12 days gives 5 percent and a start
            ' 14 days later. From 39 days on, Distancia stays 0 and nothing is shown.
            If idPromo = ID_PROMO_GRATIS Then
                cmd_ventas_promo_1_Horas = 72
                Dim iRes As Integer = DateDiff(DateInterval.Day, fecha_oferta, Now)
                If iRes <= 3 Then
                    Distancia = 15  'Si no ha pasado ni un más de 3 días
                Else
                    If iRes <= 10 Then  '1ª semana
                        Distancia = 10  'Si no ha pasado ni una semana
                        fecha_oferta = fecha_oferta.AddDays(7)
                    Else
                        If iRes <= 17 Then  '2ª semana
                            Distancia = 5  'Si no ha pasado ni dos semana
                            fecha_oferta = fecha_oferta.AddDays(14)
                        Else
                            If iRes <= 24 Then  '3ª semana
                                Distancia = 10  'Si no ha pasado ni tres semana
                                fecha_oferta = fecha_oferta.AddDays(21)
                            Else
                                If iRes <= 31 Then  '4ª semana
                                    Distancia = 20  'Si no ha pasado ni un mes
                                    fecha_oferta = fecha_oferta.AddDays(28)
                                Else
                                    If iRes <= 38 Then  '5ª semana
                                        Distancia = 30  'Si no ha pasado ni dos mes
                                        fecha_oferta = fecha_oferta.AddDays(35)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            Else
                ' For other promotions, the percentage is read from PROMOCIONES and the hour limit
                ' from the user's row, while the 10:00 anchor is left unshifted.
                SPromociones = "SELECT * FROM PROMOCIONES WHERE ID_Usuario =" + IdCentral + IdUsuario + " AND (ID_Promociones ='" + ID_PROMO_OFERTA_DEREMATE + "')"
                myrs3 = dbSistema.ConsultaBD_DataTableReader(SPromociones)   'Hay en los registro los del usuario
                If myrs3.Read() Then

                    Distancia = CDbl(myrs3("FechaCompra"))
                End If
                myrs3.Close()

                SPromociones = "SELECT * FROM PROMOCIONES_USUARIOS WHERE ID_Usuario =" + IdCentral + IdUsuario + " AND (ID_Promociones ='" + ID_PROMO_OFERTA_DEREMATE + "')"
                myrs3 = dbSistema.ConsultaBD_DataTableReader(SPromociones)   'Hay en los registro los del usuario
                If myrs3.Read() Then
                    fecha_compra = CDate(myrs3("FechaCompra"))
                    cmd_ventas_promo_1_Horas = CLng(myrs3("ID_Promociones"))
                End If
                myrs3.Close()
            End If

            ' Tracing the 72-hour case: after 9 days, the start moves 7 days forward to 2 days
            ' ago, giving 48 hours, below 72, so the offer shows. After 5 days, the moved start is
            ' still in the future, so nothing shows.
            If Distancia > 0 And fecha_oferta <= Now Then
                Dim iRes As Integer = DateDiff(DateInterval.Hour, fecha_oferta, Now)
                If iRes < cmd_ventas_promo_1_Horas Then

                    ' Counts how many discounted purchases this user has made for the promotion.
                    SPromociones = "SELECT COUNT(FechaCompra) as Veces FROM PROMOCIONES_USUARIOS_DESC WHERE ID_Usuario = " + IdCentral + IdUsuario + " AND (ID_Promociones ='" + ID_PROMO_OFERTA_DEREMATE + "')"
                    '---- Aquí lo que hago es la consulta en la BD.
                    myrs3 = dbSistema.ConsultaBD_DataTableReader(SPromociones)   'Hay en los registro los del usuario
                    If myrs3.Read Then
                        If Not IsDBNull(myrs3("ID_Promociones")) Then
                            VecesCompradas = CLng(myrs3("Veces"))   'CADA VEZ QUE LO COMPRA
                        End If
                    End If
                    myrs3.Close()

                    gc_VECES_COMPRADA(BonoMes)

                    ' The count appears as "n of 3" only once it reaches 3; below that the label
                    ' is cleared.
                    If VecesCompradas >= 3 Then
                        lblComprados.Text = VecesCompradas & " de 3"    'SON LAS VECES QUE PUEDE COMPRAR EN UNA SEMANA
                    Else
                        lblComprados.Text = ""
                    End If

                    ' The "ID: " prefix is removed so the bare ID can be inserted into the
                    ' activation text.
                    Dim IDAzure As String = lblIDAzure.Text.Replace("ID: ", "")
                    lblDescuento.Text = Distancia.ToString & " %"
                    lblDescuento.Tag = BonoMes
                    Label13.Text = "Es el código que se utilizará para cuando desee activar la licencia (ID: " & IDAzure

                    'ESTO ES PARA CUANDO ACABA EL DESCUENTO
                    frmPrincipal_promo_1_VentasFechaVentaMan = fecha_oferta
                    ' The end time is stored before this call, and tmr_Promo_1_Tick passes the
                    ' same field to rellenarPromoOferta on every tick.
                    CalcularTemporizadorCaja()


                End If
            End If
        End If

    End Sub


End Class
End Namespace
