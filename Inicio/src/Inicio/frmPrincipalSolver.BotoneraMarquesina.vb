' Runs the toolbar side of the main menu form. A login dialog loads the employee's permissions,
' each toolbar button passes license and permission checks before opening the client or stock
' window, and a vertical marquee cycles five info buttons inside a one-button-high frame. Marquee
' state lives in _activeItem, whose Name picks the branch OnMoveTick runs, and in two timers:
' tmrMovInfo moves controls one pixel per tick and switches itself off after each hand-over, while
' every tmrInfo tick switches it back on. The move timer does nothing until _activeItem is set by
' LayoutMenuButtons or OnInfoTick.
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Web
Imports Redimensionar
Imports ConexionBD.ConexionBD
Imports Licensing

Namespace Inicio
Partial Public Class frmPrincipalSolver
    Inherits System.Windows.Forms.Form

    Public Sub PedirPassword()
        Dim frm As NivelesAcceso.frmPrincipal = NivelesAcceso.frmPrincipal.Instance(StartupModule.Database, _utilities)
        Dim respuesta As DialogResult = frm.ShowDialog()

        ' A login that ends other than OK (cancelled, or Abort on the third wrong password) closes
        ' the main menu. OK replaces the permissions used by every later CheckPermission call.
        If respuesta <> Windows.Forms.DialogResult.OK Then
            Me.Close()
        Else
            _employeePermissions = frm.permisoEmp
            ' gs_Conex is used as a prefix to the user name. lblUsuario is also one of the marquee
            ' labels, so the marquee shows the newly logged-in user.
            lblNomUsuario.Text = gs_Conex & _employeePermissions.nombre

            lblUsuario.Text = _employeePermissions.nombre


        End If
    End Sub
#Region "Funciones generales"
    ''' <summary>
    ''' Allows by default: a missing permissions object or a missing restriction list both give
    ''' True. A False result has already shown the denied dialog, so callers only need to skip
    ''' opening the window.
    ''' </summary>
    Private Function CheckPermission(menuitem_name As String) As Boolean
        CheckPermission = True
        If _employeePermissions IsNot Nothing Then
            If _employeePermissions.ListaRestricciones IsNot Nothing Then
                ' Builds a probe entry for the "Opciones barra" group named after the clicked
                ' control; Contains then matches it against the stored restrictions using the
                ' equality Permisos defines.
                Dim rest As New PermisosEmpleado.Permisos("", "Opciones barra", menuitem_name)
                If _employeePermissions.ListaRestricciones.Contains(rest) Then
                    Dim frm As New Avisos.frmPermisoDenegado(False)
                    frm.ShowDialog()
                    Return False
                End If
            End If

        End If

    End Function

#End Region
#Region "Botonera"
    Private Sub OpenClientes(sender As Object, e As EventArgs) Handles cmdClientes.Click
        If CheckLicenseState() Then
            ' sender is an Object, so Name is read late-bound, and the button's design-time Name
            ' is the key matched against restrictions; renaming the button changes which
            ' restriction applies.
            If CheckPermission(sender.Name) Then
                Dim abierto As Boolean = False
                Dim frm As Clientes.frmClientes = Clientes.frmClientes.Instance(StartupModule.Database, _utilities, _employeePermissions, False, 0, "")
                frm.Show()

            End If
        End If
    End Sub
    ''' <summary>
    ''' Both buttons re-run the login, so cancelling it from either one closes the whole form.
    ''' </summary>
    Private Sub OnPasswordClick(sender As Object, e As EventArgs) Handles cmdNivelesAcceso.Click, Button8.Click
        PedirPassword()
    End Sub
    Private Sub OnUnusedClick(sender As Object, e As EventArgs) Handles cmdNivelesAcceso.Click
    End Sub
    Private Sub OpenStock(sender As Object, e As EventArgs) Handles cmdStock.Click
        If CheckLicenseState() Then
            If CheckPermission(sender.Name) Then
                Dim frm As Stock.frmPrincipalSolver = Stock.frmPrincipalSolver.Instance(StartupModule.Database, _utilities, _employeePermissions)

                frm.Show()
            End If
        End If
    End Sub
#End Region
    Private Sub OnMarqueePaint(sender As Object, e As PaintEventArgs) Handles ChildPanel.Paint

    End Sub
#Region "Codigo Definitivo"
    Private Sub OnExtrasPaint(sender As Object, e As PaintEventArgs) Handles fr_menu.Paint, cmd_Terminal.Paint, cmd_usuario.Paint, cmd_Hora.Paint, cmd_Ayuda.Paint, cmdTipoRegistro.Paint

    End Sub

    Private Sub MakeBackgroundTransparent(sender As Object, e As PaintEventArgs) Handles lblTerminal.Paint, Label2.Paint, Label21.Paint, lblUsuario.Paint, lblHora.Paint, Label18.Paint, lblTipoReg.Paint, lblIDAzure.Paint
        ' A late-bound property set that runs on every paint of the listed labels, so they stay
        ' transparent even if their colour is changed elsewhere.
        sender.BackColor = System.Drawing.Color.Transparent
    End Sub
    Private Sub LayoutMenuButtons()
        frMarquesina.Visible = True
        ' The frame is exactly one button high, so only the button at Top 0 shows and the others
        ' wait just below the visible area.
        frMarquesina.Size = cmd_Ayuda.Size
        cmd_Ayuda.Location = New Point(0, 0)
        ' Every other button shares the spot one button height down; OnMoveTick later moves each
        ' into view in turn.
        cmdTipoRegistro.Location = New Point(0, cmd_Ayuda.Height)
        cmd_Terminal.Location = cmdTipoRegistro.Location
        cmd_usuario.Location = cmdTipoRegistro.Location
        cmd_Hora.Location = cmdTipoRegistro.Location
        'añadimos a una marque

        _activeItem = cmd_Ayuda

    End Sub
    ''' <summary>
    ''' Clicking any button, label or picture in the marquee shows the frame and starts both timers.
    ''' </summary>
    Private Sub OnLoadTimers(sender As Object, e As EventArgs) Handles cmd_Terminal.Click, Label21.Click, PictureBox21.Click, cmd_usuario.Click, lblUsuario.Click, PictureBox20.Click, cmd_Hora.Click, lblHora.Click, PictureBox19.Click, cmd_Ayuda.Click, Label18.Click, PictureBox18.Click, cmdTipoRegistro.Click, lblTipoReg.Click, PictureBox17.Click

        frMarquesina.Visible = True
        tmrInfo.Enabled = True
        tmrMovInfo.Enabled = True

        'Agregando información actualizada
        ResetMarquee()
    End Sub
    Private Sub ResetMarquee()
    End Sub

    Private Sub OnMoveTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrMovInfo.Tick

        If _activeItem IsNot Nothing Then
            ' Cases compare control names as strings, so renaming any of these controls silently
            ' drops it from the cycle. Each case moves the active button and one other up
            ' together; the order is cmd_Ayuda, cmd_Hora, cmd_usuario, cmd_Terminal,
            ' cmdTipoRegistro, then back to cmd_Ayuda.
            Select Case _activeItem.Name
                Case "cmd_Terminal"
                    _activeItem.Top = _activeItem.Top - 1

                    cmdTipoRegistro.Top = cmdTipoRegistro.Top - 1

                    ' All cases use cmdTipoRegistro.Height for the limit. With a height of 30, a
                    ' button starting at Top 30 climbs until Top reaches -90, which takes 120
                    ' ticks.
                    If cmdTipoRegistro.Top > -cmdTipoRegistro.Height * 3 Then

                    Else
                        tmrMovInfo.Enabled = False
                        ' The button is parked three heights down, below the frame, so it is
                        ' hidden until its turn comes again.
                        cmdTipoRegistro.Top = 0 + cmdTipoRegistro.Height * 3   'Sacamos el boton de la cola


                        _activeItem = cmdTipoRegistro
                        ' The next button in the cycle waits one height below, so the following
                        ' step scrolls it in directly under the current one.
                        cmd_Ayuda.Top = cmdTipoRegistro.Height ' Nos situamos un panel más arriba para mover ente panel
                    End If
                Case "cmd_usuario"
                    _activeItem.Top = _activeItem.Top - 1

                    cmd_Terminal.Top = cmd_Terminal.Top - 1

                    If cmd_Terminal.Top > -cmdTipoRegistro.Height * 3 Then

                    Else
                        tmrMovInfo.Enabled = False
                        cmd_Terminal.Top = 0 + cmd_Terminal.Height * 3   'Sacamos el boton de la cola
                        _activeItem = cmd_Terminal
                        cmdTipoRegistro.Top = cmd_Terminal.Height ' Nos situamos un panel más arriba para mover este mismo panel
                    End If
                Case "cmd_Hora"
                    _activeItem.Top = _activeItem.Top - 1

                    cmd_usuario.Top = cmd_usuario.Top - 1

                    If cmd_usuario.Top > -cmdTipoRegistro.Height * 3 Then

                    Else
                        tmrMovInfo.Enabled = False
                        cmd_usuario.Top = 0 + cmd_usuario.Height * 3   'Sacamos el boton de la cola
                        _activeItem = cmd_usuario
                        cmd_Terminal.Top = cmd_usuario.Height ' Nos situamos un panel más arriba para mover este mismo panel
                    End If
                Case "cmd_Ayuda"
                    _activeItem.Top = _activeItem.Top - 1

                    cmd_Hora.Top = cmd_Hora.Top - 1

                    If cmd_Hora.Top > -cmdTipoRegistro.Height * 3 Then

                    Else
                        tmrMovInfo.Enabled = False
                        cmd_Hora.Top = 0 + cmd_Hora.Height * 3   'Sacamos el boton de la cola

                        'Hacemos iniciar el marquee con la animación
                        _activeItem = cmd_Hora
                        cmd_usuario.Top = cmd_Hora.Height ' Nos situamos un panel más arriba para mover ente panels
                    End If
                Case "cmdTipoRegistro"
                    _activeItem.Top = _activeItem.Top - 1

                    cmd_Ayuda.Top = cmd_Ayuda.Top - 1

                    If cmd_Ayuda.Top > -cmdTipoRegistro.Height * 3 Then

                    Else
                        tmrMovInfo.Enabled = False
                        cmd_Ayuda.Top = 0 + cmd_Ayuda.Height * 3   'Sacamos el boton de la cola

                        _activeItem = cmd_Ayuda
                        cmd_Hora.Top = cmd_Ayuda.Height ' Nos situamos un panel más arriba para mover este mismo panel  
                    End If
                Case "frExtras"
                    frExtras.Top = frExtras.Top + 5

                    ' Each tick moves frExtras down 5 pixels. While it is still above the panel's
                    ' bottom edge, it stays shown, the timers restart and LayoutMenuButtons sets
                    ' _activeItem back to cmd_Ayuda. Once Top reaches ChildPanel.Height this
                    ' branch stops running.
                    If frExtras.Top < ChildPanel.Height Then
                        'Se puede subir más
                        frExtras.Visible = True
                        tmrMovInfo.Enabled = True
                        tmrInfo.Interval = 1
                        tmrInfo.Enabled = True


                        LayoutMenuButtons()
                    End If
            End Select
        End If

    End Sub
    Private Sub OnInfoTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrInfo.Tick
        ' While frExtras is visible, tmrInfo hands it the marquee and stops. Otherwise tmrInfo
        ' stays on and its interval sets the pause before tmrMovInfo resumes after each hand-over.
        If frExtras.Visible Then
            _activeItem = frExtras

            tmrInfo.Enabled = False

        End If

        tmrMovInfo.Enabled = True
    End Sub
    Private Sub OnExtrasSlideTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrExtras.Tick
        ' Moves 10 pixels right per tick. If the frame is still left of 0 after the move (for
        ' example -100 becomes -90), it jumps to 820 and tmrInfo restarts at a 1 ms interval.
        frExtras.Left = frExtras.Left + 10

        If frExtras.Left < 0 Then
            tmrExtras.Enabled = True
            frExtras.Left = 820

            tmrInfo.Interval = 1
            tmrInfo.Enabled = True


            'Adicional para que vuelva al banner automáticamente

        Else

        End If

    End Sub
    Private Sub OpenHelp(sender As Object, e As EventArgs) Handles Button3.Click
        ' Process.Start with a web address lets the system open it in its associated program.
        Process.Start("http://www.facebook.com/EmpresaEjemplo")

    End Sub

#End Region

End Class
End Namespace
