' Runs part of the main form: it shows and animates a promotion panel, scrolls a banner text and
' opens other modules' windows from its buttons. Several handlers return early when VarSistema
' returns True, and some open their window only when ComprobarPermisoUsuario accepts the sender's
' Tag. The promotion panel rests 5 px below Panel3's bottom edge, and a move timer slides it back
' up to that spot. FactElectronicaActiva chooses which invoicing window opens and whether closing
' the form checks for pending sends.
Imports System.Security.Cryptography
Imports System.Management
Imports System.Drawing.Printing
Imports System.Web
Imports System.Data.SqlClient
Imports PermisosEmpleado
Imports Ventas.ModuloPanelTactil

Namespace Inicio
Partial Public Class frmPrincipalTalmeLin
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "

    ''' <summary>
    ''' User permissions, handed to the work-order and promotions windows.
    ''' </summary>
    Dim PermisosUsuario As PermisosEmpleado.PermisosEmpleado
    Dim idioma As Utilidades.Utilidades1
    ''' <summary>
    ''' Together with TotalComprado, passed to Mostrar_Tiempo_Restante_Promo when the promotion is
    ''' shown.
    ''' </summary>
    Dim HoraFinEspera As DateTime
    Dim TotalComprado As Long
    ''' <summary>
    ''' Rotated by one character on each TmrBanner tick.
    ''' </summary>
    Dim txtBanner As String
    ''' <summary>
    ''' Picks the electronic-invoicing options window over InicioFactura.Form1, and turns on the
    ''' pending-sends check at closing.
    ''' </summary>
    Dim FactElectronicaActiva As Boolean

#End Region


    ''' <summary>
    ''' Positions and colours the panel, resets the label colours, fills the remaining-time label,
    ''' then starts tmr_Promo_1 and only afterwards makes the panel visible.
    ''' </summary>
    Private Sub Mostrar_Promo_1()
        frPromocion_1.Top = Panel3.Top + Panel3.Height + 5
        ' Keeps the separator's RGB but sets alpha to 100 of 255, so the panel gets a translucent
        ' tint of the same colour.
        Dim colorFondo As Color = Color.FromArgb(100, fr_SeparacionH2.BackColor)
        frPromocion_1.BackColor = colorFondo
        Label14.ForeColor = Color.DimGray
        lblDescuento.ForeColor = Color.DimGray
        lblDescuento.ForeColor = Color.DimGray
        Label8.ForeColor = Color.DimGray
        Label13.ForeColor = Color.DimGray
        Label11.ForeColor = Color.DimGray
        lblHoras.ForeColor = Color.DimGray
        Label3.ForeColor = Color.DimGray

        ' Transparent label backgrounds let the panel's tint show through behind the text.
        Label14.BackColor = Color.Transparent
        lblDescuento.BackColor = Color.Transparent
        lblDescuento.BackColor = Color.Transparent
        Label11.BackColor = Color.Transparent
        Label13.BackColor = Color.Transparent
        Label8.BackColor = Color.Transparent
        lblHoras.BackColor = Color.Transparent
        lblComprados.BackColor = Color.Transparent
        Label3.BackColor = Color.Transparent

        ' The label, panel and timer are passed in so that routine can write the time text and act
        ' on the panel and timer itself.
        Mostrar_Tiempo_Restante_Promo(HoraFinEspera, TotalComprado, lblHoras, frPromocion_1, tmr_Promo_1)
        tmr_Promo_1.Enabled = True
        frPromocion_1.Visible = True

    End Sub

    ''' <summary>
    ''' Moves 5 px per tick and may overshoot before snapping. With the target at 200 and Top at
    ''' 212, Top goes to 207, 202, then 197; on the next tick 197 is not above 200, so Top is set to
    ''' 200 and the timer stops.
    ''' </summary>
    Private Sub tmr_Promo_Mov_Tick(sender As Object, e As EventArgs) Handles tmr_Promo_Mov.Tick
        If frPromocion_1.Top > Panel3.Top + Panel3.Height + 5 Then
            frPromocion_1.Top -= 5
        Else
            frPromocion_1.Top = Panel3.Top + Panel3.Height + 5
            tmr_Promo_Mov.Enabled = False
        End If

    End Sub


    Private Sub cmdComprarPromo_Click(sender As Object, e As EventArgs) Handles cmdComprarPromo.Click
        ' cmdComprar is passed as the sender, and the product id is read from lblDescuento.Tag.
        ' CLng throws if that Tag is Nothing or not numeric.
        Ejecuta_Promo_1(cmdComprar, Nothing)
        ComprarNuevoProducto(CLng(lblDescuento.Tag))

    End Sub



    Private Sub TmrBanner_Tick(sender As Object, e As EventArgs) Handles TmrBanner.Tick
        ' Moves the first character to the end, so "abc" becomes "bca". An empty banner stays
        ' empty.
        txtBanner = Mid(txtBanner, 2) & Strings.Left(txtBanner, 1)
        lblBanner.Text = txtBanner
    End Sub

    Private Sub cmdFacturaE_Click(sender As Object, e As EventArgs) Handles cmdFacturaE.Click

        If VarSistema() Then Return

        If FactElectronicaActiva = True Then
            ' Built from the same connection, address and port as the options form, and handed to
            ' it.
            Dim objRedimensionarNet As New FacturacionElectronicaPV.RedimensionarNet(Conexion.conexion, DireccionNegocio, PuertoServer)

            Dim frm As New FacturacionElectronicaPV.frmOpciones(Conexion.conexion, DireccionNegocio, PuertoServer, objRedimensionarNet, idioma.ObtenerTextoTraducido(11782))
            frm.ShowDialog()
        Else
            Dim frm As New InicioFactura.Form1
            frm.ShowDialog()

        End If

    End Sub


    Private Sub bt_controlhorario_Click(sender As Object, e As EventArgs) Handles bt_controlhorario.Click
        ' sender is typed Object, so reading .Tag is late-bound. The Tag holds the key checked by
        ' ComprobarPermisoUsuario.
        If ComprobarPermisoUsuario(sender.Tag) Then
            Dim frm As Control_Horario.frmControl_Horario = Control_Horario.frmControl_Horario.Instance(Conexion)
            frm.Show()
        End If

    End Sub


    ''' <summary>
    ''' Has no Handles clause, so it runs only when attached to an event with AddHandler.
    ''' </summary>
    Private Sub SMS_Click(sender As Object, e As EventArgs)

        If VarSistema() Then Return


        If ComprobarPermisoUsuario(sender.Tag) Then
            Dim frm As SMS.frmPrincipal = SMS.frmPrincipal.Instance(Conexion, idioma)
            frm.Show()
        End If


    End Sub



    Private Sub EnvioEmail_Click(sender As Object, e As EventArgs)
        Dim frm As New EnvioEmail.frmOpciones(Conexion, idioma, False)
        frm.ShowDialog()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim frm As New frmConexionBDTPV
        ' On OK the form shows a confirmation message and closes itself.
        Dim resul As DialogResult = frm.ShowDialog()
        If resul = DialogResult.OK Then
            MsgBox(idioma.ObtenerTextoTraducido(9756), MsgBoxStyle.Information, idioma.ObtenerTextoTraducido(2637))
            Me.Close()
        End If


    End Sub

    Private Sub frmPrincipal_Email_Click(sender As Object, e As EventArgs)
        Dim frm As EnvioMensajes.frmPrincipal = EnvioMensajes.frmPrincipal.Instance(Conexion, idioma)
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens a work order for a found client. If no client is chosen (id -1 or lower) and Nuevo is
    ''' True after the search, it creates a client and opens the work order for that one.
    ''' </summary>
    Private Sub bt_clientes_Click(sender As Object, e As EventArgs)


        If VarSistema() Then Return

        If ComprobarPermisoUsuario(sender.Tag) Then

            Dim frmClientes As New Ventas_Clientes.AbreClientes
            Dim Nuevo As Boolean = False
            Dim idCli As Long = frmClientes.BuscarCliente(Conexion, idioma, Nuevo)
            If idCli > -1 Then
                Dim frmSolver As Ventas.frmOrdenTrabajo = Ventas.frmOrdenTrabajo.Instance(Conexion, idioma, PermisosUsuario, idioma.ObtenerTextoTraducido(29031), idCli, -1)
                ' The dialog result is ignored.
                If frmSolver.ShowDialog = DialogResult.OK Then
                End If
            Else
                If Nuevo Then
                    Dim frmClientesN As New Ventas_Clientes.AbreClientes
                    idCli = frmClientesN.CrearCliente(Conexion, idioma, PermisosUsuario)
                    If idCli > -1 Then
                        Dim frmSolver As Ventas.frmOrdenTrabajo = Ventas.frmOrdenTrabajo.Instance(Conexion, idioma, PermisosUsuario, idioma.ObtenerTextoTraducido(29031), idCli, -1)
                        If frmSolver.ShowDialog = DialogResult.OK Then
                        End If

                    End If
                End If
            End If
        End If
    End Sub

    Private Sub imgQrSolver_Click(sender As Object, e As EventArgs) Handles imgQrSolver.Click
        Dim cadenaAcceso As String = idioma.ObtenerTextoTraducido(28568)
        ' The translated text with id 28568 is handed to the shell as the target to open.
        Process.Start(cadenaAcceso)
    End Sub

    Private Sub VersionSistema_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub Bt_promociones_Click(sender As Object, e As EventArgs)
        Dim frm As Promociones.frm_Principal = Promociones.frm_Principal.Instance(Conexion, idioma, PermisosUsuario)
        frm.Show()


    End Sub

    ''' <summary>
    ''' One-shot: the first tick hides the wait panel and disables its own timer.
    ''' </summary>
    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        frEspera.Visible = False
        tmrEspera.Enabled = False
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim cadenaAcceso As String = idioma.ObtenerTextoTraducido(29056)
        Process.Start(cadenaAcceso)
    End Sub


    ''' <summary>
    ''' A non-empty emitter province is compared with translated text 12047. On a match with pending
    ''' sends, the pending-sends window opens modally before closing goes on. Its result is not used
    ''' and the close is never cancelled.
    ''' </summary>
    Private Sub FrmPrincipal_Solver_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If FactElectronicaActiva = True Then
            Dim conexionFE As New FacturacionElectronicaPV.ConexionNet(conBUFE)
            Dim sProvincia As String = FacturacionElectronicaPV.FuncionesComunes.ObtenerProvinciaEmisor(conexionFE)
            If sProvincia.Length > 0 Then
                If sProvincia = idioma.ObtenerTextoTraducido(12047) Then
                    Dim pendientes = FacturacionElectronicaPV.FuncionesComunes.NumeroEnviosPendientes(conexionFE)
                    If pendientes > 0 Then
                        Dim location As New Point(0, 0)
                        Dim size As New Size(645, 384)
                        Dim result As DialogResult
                        Dim frm As New FacturacionElectronicaPV.frmEnviosPendientes(Conexion.conexion, DireccionNegocio, ConexionWEB, idioma.ObtenerTextoTraducido(9954), location, size)
                        result = frm.ShowDialog
                    End If
                End If
            End If
        End If


    End Sub


End Class
End Namespace
