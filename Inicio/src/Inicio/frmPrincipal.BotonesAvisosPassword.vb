' Event handlers behind the main window's buttons, timer and Shown event, plus the password step
' that loads the employee's permissions. The handlers share the form's _codigoLicencia,
' _utilidades and _permisosEmpleado fields and the values held in StartupModule. Module buttons
' first pass CheckLicenseState where it is called, then CheckAccess, and open the module only when
' CheckAccess returns False. When the form is shown, the expiry notice comes first, then the
' promotion, then the update notice, which may close the window. PedirPassword fills
' _permisosEmpleado, which the Estadisticas, Listados, Gastos and Stock forms receive.
Imports System.Data.OleDb
Imports Licensing

Namespace Inicio
    Partial Public Class frmPrincipal
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Both buttons open one address: the default entry, swapped for a second entry when the
        ''' upper-cased text of entry 2683 contains entry 2756. The returned Process is not used
        ''' afterwards.
        ''' </summary>
        Private Sub OpenHelp(sender As System.Object, e As System.EventArgs) Handles cmdTienda.Click, cmdInfoGratuita.Click
            Dim url As String = StringTable.ReadEncodedString(6600)

            If UCase(StringTable.ReadEncodedString(2683)).Contains(StringTable.ReadEncodedString(2756)) Then
                url = StringTable.ReadEncodedString(6655)
            End If
            Dim p As Process
            p = Process.Start(url)

        End Sub

        ''' <summary>
        ''' Shows the activation dialog modally with the startup values; the last argument is the
        ''' negation of ValidaConAny, and the dialog result is not inspected.
        ''' </summary>
        Private Sub OpenRegistro(sender As System.Object, e As System.EventArgs) Handles cmdActivarLicencia.Click
            Dim FActivarLicencia As New frm_RegistroAZ(StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId, StartupModule.ProcessorKey, Not StartupModule.ValidaConAny)
            Dim r As DialogResult = FActivarLicencia.ShowDialog
        End Sub


        ''' <summary>
        ''' Opens the terms form without blocking, using the database object's connection rather
        ''' than StartupModule.Connection.
        ''' </summary>
        Private Sub OpenCondicionesUso(sender As System.Object, e As System.EventArgs) Handles cmdCondicionesUso.Click
            Dim f As New CondicionesUso.frmPrincipalTPV(StartupModule.Database.conexion)
            f.Show()
        End Sub

        ''' <summary>
        ''' Only a Cancel result warns and closes the main window; any other result leaves it open
        ''' with whatever the dialog configured.
        ''' </summary>
        Private Sub ConfigureConnection(sender As Object, e As System.EventArgs) Handles cmdConectarEnRed.Click
            Dim f As New frmConexionBDTPV
            Dim rs As System.Windows.Forms.DialogResult = f.ShowDialog()
            If rs = Windows.Forms.DialogResult.Cancel Then
                MsgBox(StringTable.ReadEncodedString(6706), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, StringTable.ReadEncodedString(2545))
                Me.Close()
            End If
        End Sub


        ''' <summary>
        ''' Starts a license session before showing the terms modally, then calls OnExitClick with
        ''' the same sender and arguments whatever the terms dialog returned.
        ''' </summary>
        Private Sub OpenTerminalAfterTerms(sender As System.Object, e As System.EventArgs) Handles cmdPasarBasica.Click, cmdPasarBasicoInfo.Click
            Dim conn As New LicenseManager(StringTable.ReadEncodedString(2683), StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId)
            conn.StartSession()
            Dim f As New CondicionesUso.frmPrincipalTPV(StartupModule.Database.conexion)
            Dim rs As DialogResult = f.ShowDialog
            OnExitClick(sender, e)
        End Sub

        ''' <summary>
        ''' Each tick flips every element between two colours, so together they blink. The label
        ''' starts from Black, so a label with any other colour becomes Black on the first tick.
        ''' </summary>
        Private Sub ToggleHighlight(sender As System.Object, e As System.EventArgs) Handles tmrResaltoTipoLicencia.Tick
            If lblTipoLicencia.ForeColor = Color.Black Then
                lblTipoLicencia.ForeColor = Color.LightSteelBlue
            Else
                lblTipoLicencia.ForeColor = Color.Black
            End If
            If cmdPasarBasica.BackColor = Color.LightSteelBlue Then
                cmdPasarBasica.BackColor = Color.White
            Else
                cmdPasarBasica.BackColor = Color.LightSteelBlue
            End If
            If cmdInfoGratuita.BackColor = Color.LightSteelBlue Then
                cmdInfoGratuita.BackColor = Color.White
            Else
                cmdInfoGratuita.BackColor = Color.LightSteelBlue
            End If
            ' Copied after the toggle so both basic-version buttons always show the same colour.
            cmdPasarBasicoInfo.BackColor = cmdPasarBasica.BackColor

        End Sub
        ''' <summary>
        ''' Keeps the info button shown or hidden together with the basic-version button.
        ''' </summary>
        Private Sub SyncInfoButtonVisibility(sender As Object, e As System.EventArgs) Handles cmdPasarBasica.VisibleChanged
            cmdPasarBasicoInfo.Visible = cmdPasarBasica.Visible
        End Sub

        Private Sub CheckExpirationNotices(sender As System.Object, e As System.EventArgs) Handles Me.Shown
            Dim AvisarFinSoporte As Boolean = True
            Dim mostrarAviso As Boolean = True
            ' The expiry date is read once and handed to the notice form.
            Dim fc As DateTime = _utilidades.ObtenerFechaCaducidad
            If _codigoLicencia = StringTable.ReadEncodedString(3571) Then
                ' Example: with the expiry 90 days away, today plus 60 is still earlier, so the
                ' notice is skipped; with it 30 days away, the notice shows.
                Dim finsoporte As DateTime = Date.Now
                finsoporte = finsoporte.AddDays(60)
                If finsoporte.Date < fc.Date Then
                    mostrarAviso = False ' No mostramos aviso si aún no lleva ni 60 días sin soporte
                End If
            ElseIf _codigoLicencia = StringTable.ReadEncodedString(3568) Then
                ' For the other license code, a stored value above zero suppresses the notice.
                Dim Az As New LicenseManager(StringTable.ReadEncodedString(2683), StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId)
                If Az.ReadStoredValue(StringTable.ReadEncodedString(3226)) > 0 Then
                    mostrarAviso = False
                End If
            End If
            If mostrarAviso = True Then
                ' The notice sits 3 pixels right of Panel3 and 33 pixels below the form's top, 955
                ' wide and as tall as Panel1.
                Dim pos As New Point With {.X = Me.Left + Panel3.Width + 3, .Y = Me.Top + 33}
                Dim tam As New Size(955, Panel1.Height)
                Dim modal As Boolean = True

                Dim av As New Avisos.frmAvisoCaducidadGrati(StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId, pos, tam, fc)
                av.ShowDialog()
            End If
            ' The notice is modal, so the promotion loads only after it closes; the update notice
            ' runs last because it can close this window.
            LoadPromotion()
            ShowUpdateNotice()
        End Sub

        ''' <summary>
        ''' The update dialog appears only on Monday, Thursday or Friday, and an OK result closes
        ''' the main window. The result is True on every path, and CheckExpirationNotices discards
        ''' it.
        ''' </summary>
        Private Function ShowUpdateNotice() As Boolean
            Dim hayactualizacion As Boolean = True
            If Date.Now.DayOfWeek = System.DayOfWeek.Monday Or Date.Now.DayOfWeek = System.DayOfWeek.Thursday Or Date.Now.DayOfWeek = System.DayOfWeek.Friday Then
                Dim pos As New Point With {.X = Me.Left + Panel3.Width + 3, .Y = Me.Top + 33}
                Dim tam As New Size(955, Panel1.Height)
                Dim avCadTPV As New Actualizaciones.frmAviso(StartupModule.Database, _utilidades, pos, tam)
                If avCadTPV.ShowDialog = Windows.Forms.DialogResult.OK Then
                    hayactualizacion = True
                    Me.Close()
                End If
            End If
            Return hayactualizacion
        End Function

        ''' <summary>
        ''' A failed CheckLicenseState has already shown its own notice, so nothing more happens
        ''' here. CStr(sender.Name) is late-bound and needs Option Strict Off.
        ''' </summary>
        Private Sub OpenStatistics(sender As System.Object, e As System.EventArgs) Handles cmdEstadisticas.Click
            If CheckLicenseState() Then
                If _codigoLicencia = StringTable.ReadEncodedString(3568) Then
                    Dim f As New Avisos.frmModCaducado
                    f.Show()
                Else
                    If Not CheckAccess(CStr(sender.Name)) Then
                        ' The contains test on the string table entries chooses between the
                        ' menu-style statistics form, which gets the employee permissions, and the
                        ' general one, which gets product and processor values.
                        If StringTable.ReadEncodedString(2683).Contains(StringTable.ReadEncodedString(2767)) Then
                            Dim f As Estadisticas.frmMenu = Estadisticas.frmMenu.Instance(StartupModule.Database, _utilidades, _permisosEmpleado)
                            f.Show()
                        Else
                            Dim f As Estadisticas.frmPrincipal = Estadisticas.frmPrincipal.Instance(StartupModule.Database, StartupModule.ProductCode, StartupModule.ProcessorId)
                            f.Show()
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Listings skip the license check; the same contains test picks the workshops form or the
        ''' general listing form.
        ''' </summary>
        Private Sub OpenWorkshops(sender As System.Object, e As System.EventArgs) Handles cmdListados.Click
            If Not CheckAccess(CStr(sender.Name)) Then
                If StringTable.ReadEncodedString(2683).Contains(StringTable.ReadEncodedString(2767)) Then
                    Dim f As Listados.frmtalleres = Listados.frmtalleres.Instance(StartupModule.Database, _utilidades, _permisosEmpleado)
                    f.Show()
                Else
                    Dim f As Listados.frmPrincipal = Listados.frmPrincipal.Instance(StartupModule.Database, _utilidades, _permisosEmpleado)
                    f.Show()
                End If
            End If
        End Sub


        ''' <summary>
        ''' Expenses require both the license check and the access check.
        ''' </summary>
        Private Sub OpenExpenses(sender As System.Object, e As System.EventArgs) Handles cmdGastos.Click
            If CheckLicenseState() Then
                If Not CheckAccess(CStr(sender.Name)) Then
                    Dim f As Gastos.frmPrincipal = Gastos.frmPrincipal.Instance(StartupModule.Database, _utilidades, _permisosEmpleado)
                    f.Show()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Each repaint sets the label's background to transparent through late binding on sender.
        ''' </summary>
        Private Sub ApplyTransparentBackground(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles lblGratuita.Paint
            sender.BackColor = Color.Transparent
        End Sub

        ''' <summary>
        ''' Returns True unless one of three checks fails; each failure opens the non-modal expired
        ''' notice and returns False. The last two checks run only when ShowMainForm is set.
        ''' </summary>
        Private Function CheckLicenseState() As Boolean
            Dim msg As Boolean = True
            If _codigoLicencia <> StringTable.ReadEncodedString(3568) And _codigoLicencia <> StringTable.ReadEncodedString(3571) Then
                Dim f As New Avisos.frmModCaducadoGrati
                f.Show()
                msg = False
            ElseIf StartupModule.ShowMainForm Then
                If _codigoLicencia = NumericConstants.ReadDouble(2720) And _utilidades.TipoLicAz = 2 Then
                    Dim f As New Avisos.frmModCaducadoGrati
                    f.Show()
                    msg = False
                ElseIf _codigoLicencia = NumericConstants.ReadDouble(2740) And (_utilidades.EstadoAz = 2 Or _utilidades.fCadAz.AddDays(365) < Date.Now) Then
                    Dim f As New Avisos.frmModCaducadoGrati
                    f.Show()
                    msg = False
                End If
            End If
            Return msg
        End Function

        Private Sub OpenAgenda(sender As System.Object, e As System.EventArgs) Handles cmdAgenda.Click
            ' The agenda opens only for one license code; every other code gets the expired-module
            ' notice before any access check.
            If _codigoLicencia <> StringTable.ReadEncodedString(3571) Then
                Dim f As New Avisos.frmModCaducado
                f.Show()
            Else
                If Not CheckAccess(CStr(sender.Name)) Then
                    Dim f As Agenda.frm_General = Agenda.frm_General.Instance(StartupModule.Database, _utilidades, "")
                    f.Show()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Stock is gated only by the access check.
        ''' </summary>
        Private Sub OpenStock(sender As System.Object, e As System.EventArgs) Handles cmdStockFacturacion.Click
            If Not CheckAccess(CStr(sender.Name)) Then
                Dim f As Stock.frmPrincipal = Stock.frmPrincipal.Instance(StartupModule.Database, _utilidades, _permisosEmpleado)
                f.Show()
            End If
        End Sub

        ''' <summary>
        ''' Reads the first row of a fixed query and parses one column as a Boolean; with no row it
        ''' returns True. Boolean.Parse throws unless the text is True or False in any letter case.
        ''' </summary>
        Public Function PidePassword(ByVal tipolic As Integer) As Boolean
            Dim pass As Boolean = True
            Dim cad As String = StringTable.ReadEncodedString(6882)

            Dim rs As OleDbDataReader = StartupModule.Database.ConsultaBD(cad)
            If rs.Read Then
                pass = Boolean.Parse(CStr(rs(StringTable.ReadEncodedString(6955))))
            End If
            Return pass
        End Function

        Public Sub PedirPassword()
            ' The access-level dialog is shown modally and its outcome decides whether the window
            ' stays open.
            Dim f As NivelesAcceso.frmPrincipal = NivelesAcceso.frmPrincipal.Instance(StartupModule.Database, _utilidades)
            Dim r As DialogResult = f.ShowDialog()
            ' A login that ends other than OK (cancelled, or Abort on the third wrong password) closes
            ' the main window and leaves _permisosEmpleado unchanged.
            ' Exit Sub stops before the null result is used.
            If r <> Windows.Forms.DialogResult.OK Then Me.Close() : Exit Sub
            ' The permissions taken here are passed on by the module openers and used for the user
            ' label.
            _permisosEmpleado = f.permisoEmp


            'Mostramos datos de usuario
            lblNomUsuario.Text = StringTable.ReadEncodedString(6986) & _permisosEmpleado.nombre

        End Sub

    End Class
End Namespace
