' Opens other modules' windows from the main form's buttons, runs a timed promotion panel, scrolls
' a banner and opens messaging windows. Several open handlers first require CheckLicenseState to
' be True and CheckAccess to be False; CheckAccess shows a denial dialog when the clicked control
' is restricted. LoadPromotion reads today's active promotion, derives a discount and an end date,
' and stores them in _fechaPromocion and _elapsedTicks. ApplyPromoStyle then shows the frame and
' starts tmr_Promo_1, whose ticks refresh the remaining-time label from that shared state.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing 'Para Imprimir
Imports Redimensionar 'Para Redimensionar Pantalla'

Imports PermisosEmpleado 'Para los diferentes permisos

Imports System.Web
Imports System.Security.Cryptography
Imports Inicio
Imports Utilidades

Imports ConexionBD
Imports InicioFactura
Imports EnvioMensajes
Imports Licensing

Namespace Inicio
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Promociones"

#End Region

#Region "Funciones"

    ''' <summary>
    ''' sender.Name is resolved at run time, so any control wired here must expose a Name property
    ''' for CheckAccess.
    ''' </summary>
    Private Sub OpenClientes(sender As Object, e As EventArgs) Handles cmdClientes.Click
        If CheckLicenseState() = True Then
            If Not CheckAccess(sender.Name) Then

                Dim FrmClientes As Clientes.frmClientes
                Dim TipoClientesFrm As Boolean
                TipoClientesFrm = True

                FrmClientes = Clientes.frmClientes.Instance(StartupModule.Database, _utilidades, _permisosEmpleado, TipoClientesFrm, 1, "")
                FrmClientes.Show()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the caller must cancel. A Nothing permissions object or a Nothing
    ''' restriction list allows everything.
    ''' </summary>
    Private Function CheckAccess(ByVal nombre As String) As Boolean
        'Este Metodo comprueba los permisos que tiene el usuario

        Dim Cancelar As Boolean = False
        If _permisosEmpleado Is Nothing Then
            Cancelar = False
        Else

            If _permisosEmpleado.ListaRestricciones Is Nothing Then
                Cancelar = False
            Else

                ' For the stock button the triple is the employee Id, this form's Name and
                ' "cmdStock". Because a fresh Permisos is built, a match depends on how Contains
                ' compares Permisos values.
                Dim PermisofrmActual = New Permisos(_permisosEmpleado.Id, Me.Name(), nombre)
                If _permisosEmpleado.ListaRestricciones.Contains(PermisofrmActual) Then
                    Dim FrmPermiso As Avisos.frmPermisoDenegado
                    FrmPermiso = New Avisos.frmPermisoDenegado
                    FrmPermiso.ShowDialog()
                    Cancelar = True

                End If

            End If
        End If

        Return Cancelar
    End Function

#End Region

    Private Sub RequestPassword(sender As Object, e As EventArgs) Handles cmdNivelesAcceso.Click

        PedirPassword()

    End Sub

    Private Sub OnUnusedClick(sender As Object, e As EventArgs) Handles cmdNivelesAcceso.Click

    End Sub

#Region "Menu_Facturas"
    ''' <summary>
    ''' Only the permission check applies here; no license state is required.
    ''' </summary>
    Private Sub OpenStock2(sender As Object, e As EventArgs) Handles cmdStock.Click

        If Not CheckAccess(sender.Name) Then

            Dim FrmStock As Stock.frmPrincipal
            FrmStock = Stock.frmPrincipal.Instance(StartupModule.Database, _utilidades, _permisosEmpleado)
            FrmStock.Show()
        End If

    End Sub

    ''' <summary>
    ''' Launches the news page through the shell's default handler, without any license or
    ''' permission check.
    ''' </summary>
    Private Sub OpenWebsite(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        System.Diagnostics.Process.Start("http://www.software-comercio.example/novedades.htm")

    End Sub

    Private Sub OpenCaja(sender As Object, e As EventArgs) Handles cmdTPV.Click
        If CheckLicenseState() = True Then

            If Not CheckAccess(sender.Name) Then

                Dim FrCaja As Caja.frm_Caja = Caja.frm_Caja.Instance(StartupModule.Database, _utilidades, _permisosEmpleado, -1, "", True)
                FrCaja.Show()
            End If

        End If

    End Sub


#End Region

#Region "PromocionesInicio"

    Private Sub OnPlaceholderClick(sender As Object, e As EventArgs) Handles Button6.Click

    End Sub

    ''' <summary>
    ''' Each tick passes the shared end date and _elapsedTicks to the same refresh call that
    ''' ApplyPromoStyle makes before enabling this timer.
    ''' </summary>
    Private Sub RefreshPromo(sender As Object, e As EventArgs) Handles tmr_Promo_1.Tick
        StartupModule.UpdateRemainingTimeLabel(_fechaPromocion, _elapsedTicks, lblHoras, PromoFrame, tmr_Promo_1)
    End Sub

    Private Sub LoadPromotion()
        Dim TienePromocionActiva As Boolean = False
        Dim CodPromocion As String = ""
        Dim FechaAcabado As Date
        Dim FechaInicio As Date
        ' 100 and the -1 values are starting values: in the GRA path Descuento stays 100 when no
        ' GRA row is found, and ComprasPromocion stays -1 unless a purchase limit is read.
        Dim Descuento As Double = 100
        Dim Id_Promocion As Long = -1
        Dim ComprasPromocion As Long = -1

        ' Matches promotions whose Inicio to Fin range covers today and sorts by descuento
        ' descending, so the single Read takes the highest-discount row. Dates go inside #
        ' delimiters as date literals.
        Dim ComandoID_FACTPromocion As String = "SELECT id, CodPromocion, FechaAcabado, Descuento FROM " & StartupModule.ProductCode & StartupModule.ProcessorKey & " WHERE Inicio<=#" & Date.Now.ToString("yyyy/MM/dd") & "# and Fin>=#" & Date.Now.ToString("yyyy/MM/dd") & "# and Es_Anual=true order by descuento desc"
        Dim lector As OleDbDataReader = StartupModule.Database.ConsultaBD(ComandoID_FACTPromocion)
        If lector.Read() Then
            TienePromocionActiva = True
            CodPromocion = lector.Item("CodPromocion")

            FechaAcabado = lector.Item("FechaAcabado")

            ' The id arrives as text and is cleaned before conversion: "1,234.00" loses ".00" to
            ' give "1,234", then the comma to give "1234", which becomes 1234.
            Dim Textofecha As String = lector.Item("id")
            Textofecha = Textofecha.Replace(".00", "")
            Textofecha = Textofecha.Replace(",", "")

            Id_Promocion = CLng(Textofecha)

        End If
        lector.Close()

        If TienePromocionActiva = True Then

            ' Drops the time of day so later comparisons start from midnight of the end date.
            Dim fechview As New Date(FechaAcabado.Year, FechaAcabado.Month, FechaAcabado.Day, 0, 0, 0) 'Permite que coja las horas y no la hora del propio cliente

            ' In this branch the discount steps down the more calendar months lie between now and
            ' the end date. With the end two months ahead, DateDiff gives -2, which reaches the ">
            ' -3" case: 5% and the end moved three days later. At -5 or below no case applies, so
            ' Descuento stays 100 and the date is unchanged.
            If CodPromocion <> "GRA" = True Then
                _elapsedTicks = 0
                Dim Difsemana As Integer = DateDiff(Microsoft.VisualBasic.DateInterval.Month, fechview, Date.Now, Microsoft.VisualBasic.FirstDayOfWeek.System, Microsoft.VisualBasic.FirstWeekOfYear.System)
                If Difsemana > 0 Then
                    Descuento = 15
                ElseIf Difsemana > -1 Then
                    Descuento = 15
                    fechview = fechview.AddDays(1)
                ElseIf Difsemana > -2 Then
                    Descuento = 10
                    fechview = fechview.AddDays(2)
                ElseIf Difsemana > -3 Then
                    Descuento = 5
                    fechview = fechview.AddDays(3)
                ElseIf Difsemana > -4 Then
                    Descuento = 3
                    fechview = fechview.AddDays(4)
                ElseIf Difsemana > -5 Then
                    Descuento = 1
                    fechview = fechview.AddDays(5)
                End If
            Else
                ' The GRA row's Fin value becomes Descuento. Then Duracion, when found, becomes
                ' _elapsedTicks; otherwise _elapsedTicks keeps its previous value.
                Dim comandoPromociones As String = "SELECT Fin FROM " & StartupModule.ProductCode & StartupModule.ProcessorKey & " WHERE Inicio<=#" & Date.Now.ToString("yyyy/MM/dd") & "# and Fin>=#" & Date.Now.ToString("yyyy/MM/dd") & "# and codpromocion='GRA'"
                lector = StartupModule.Database.ConsultaBD(comandoPromociones)
                If lector.Read() Then
                    Descuento = lector.Item("Fin")
                End If
                lector.Close()

                comandoPromociones = "SELECT Inicio, Duracion FROM " & StartupModule.ProductCode & StartupModule.ProcessorKey & " WHERE id=" & Id_Promocion & " and codpromocion <>'GRA'"
                lector = StartupModule.Database.ConsultaBD(comandoPromociones)
                If lector.Read() Then
                    FechaInicio = lector.Item("Inicio")
                    _elapsedTicks = CLng(lector.Item("Duracion"))
                End If
                lector.Close()

            End If

            ' The frame is shown only for a positive discount whose possibly shifted end is still
            ' in the future.
            If Descuento > 0 And fechview > Date.Now Then
                Dim Difsemana As Integer = DateDiff(Microsoft.VisualBasic.DateInterval.Month, fechview, Date.Now, Microsoft.VisualBasic.FirstDayOfWeek.System, Microsoft.VisualBasic.FirstWeekOfYear.System)
                ' After the non-GRA branch _elapsedTicks is 0, so the end must fall in a later
                ' calendar month than now. An end later in the current month gives 0, which is not
                ' below 0, and nothing is shown.
                If Difsemana < _elapsedTicks Then
                    ' Single quotes in the user name are doubled so it stays one SQL string
                    ' literal.
                    Dim ComandoComprada As String = "SELECT FechaCompra, LimiteCompras FROM " & StartupModule.ProductCode & StartupModule.ProcessorKey & " WHERE id_facturas_talleresusuarios_txt='" & Replace(_Tablas.Usuario, "'", "''") & "'"
                    lector = StartupModule.Database.ConsultaBD(ComandoComprada)
                    If lector.Read Then
                        ' LimiteCompras is used only when FechaCompra is null. Otherwise
                        ' ComprasPromocion stays -1 and the label at 212 is cleared.
                        If IsDBNull(lector("FechaCompra")) = True Then
                            ComprasPromocion = CLng(lector("LimiteCompras"))
                        End If
                    End If
                    lector.Close()

                    StartupModule.SaveStatusMessage(Id_Promocion)
                    If Not (ComprasPromocion < 0) Then
                        lblComprados.Text = CStr(ComprasPromocion) & " comprados"
                    Else
                        lblComprados.Text = ""
                    End If

                    ' With lblIDAzure "Codigo promocion: ABC" the clean code is "ABC", and "codigo
                    ' ABC" in lblCodPromocion becomes "ABC".
                    Dim CodPromo_Limpio As String = lblIDAzure.Text.Replace("Codigo promocion: ", "")
                    lblDescuento.Text = Descuento.ToString & " % "
                    ' OpenTienda reads this Tag back as the promotion id.
                    lblDescuento.Tag = Id_Promocion
                    lblCodPromocion.Text = lblCodPromocion.Text.Replace("codigo " & CodPromo_Limpio, CodPromo_Limpio)

                    ' This must be set before ApplyPromoStyle, which passes it to the label
                    ' refresh.
                    _fechaPromocion = fechview
                    ApplyPromoStyle()
                End If

            End If
        End If
    End Sub

    Private Sub ApplyPromoStyle()
        ' Places the frame 3 pixels below lblGratuita and gives its labels black text on a
        ' transparent background over Panel5's colour.
        PromoFrame.Top = lblGratuita.Top + lblGratuita.Height + 3

        Dim Color1 As Color = Panel5.BackColor

        PromoFrame.BackColor = Color1

        Label19.ForeColor = Color.Black
        lblDescuento.ForeColor = Label19.ForeColor
        lblCodPromocion.ForeColor = Label19.ForeColor
        Label17.ForeColor = Label19.ForeColor
        Label16.ForeColor = Label19.ForeColor
        lblHoras.ForeColor = Label19.ForeColor
        lblComprados.ForeColor = Label19.ForeColor

        Label19.BackColor = Color.Transparent
        lblDescuento.BackColor = Color.Transparent
        lblCodPromocion.BackColor = Color.Transparent
        Label17.BackColor = Color.Transparent
        Label16.BackColor = Color.Transparent
        lblHoras.BackColor = Color.Transparent
        lblComprados.BackColor = Color.Transparent

        ' The label is refreshed once immediately, so it is correct before the first timer tick.
        StartupModule.UpdateRemainingTimeLabel(_fechaPromocion, _elapsedTicks, lblHoras, PromoFrame, tmr_Promo_1)
        tmr_Promo_1.Enabled = True
        PromoFrame.Visible = True
    End Sub

    ''' <summary>
    ''' Reuses the help handler with cmdTienda as sender. If LoadPromotion never set the Tag,
    ''' CLng(Nothing) yields 0.
    ''' </summary>
    Private Sub OpenTienda(sender As Object, e As EventArgs) Handles cmdComprarPromo.Click
        OpenHelp(cmdTienda, Nothing)
        StartupModule.SaveErrorMessage(CLng(lblDescuento.Tag))
    End Sub

#End Region

#Region "Banner_Informativo"

    Private Sub ScrollBanner(sender As Object, e As EventArgs) Handles TmrBanner.Tick

        ' Moves the first character to the end on each tick, so "ABC" becomes "BCA". An empty text
        ' stays empty.
        _textoBanner = Mid(_textoBanner, 2) + Strings.Left(_textoBanner, 1)
        lblBanner.Text = _textoBanner
    End Sub
#End Region

#Region "Mensajeria"

    Private Sub OpenFacturas(sender As Object, e As EventArgs) Handles cmdFacturaE.Click

        ' Opens as a modal dialog, without license or permission checks.
        Dim Factura As New InicioFactura.Form1
        Factura.ShowDialog()
    End Sub

    Private Sub OpenHorario(sender As Object, e As EventArgs) Handles bt_controlhorario.Click

        If Not CheckAccess(sender.Name) Then

            Dim Frm_Config_Horario As Control_Horario.frmControl_Horario = Control_Horario.frmControl_Horario.Instance(StartupModule.Database)

            ' Opens modally after only the permission check.
            Dim Result As DialogResult = Frm_Config_Horario.ShowDialog
            If Result = Windows.Forms.DialogResult.OK Then
            End If

        End If

    End Sub

    Private Sub OpenSms(sender As Object, e As EventArgs) Handles cmdSMS.Click

        If CheckLicenseState() = True Then

            If Not CheckAccess(sender.Name) Then

                Dim FrmSMS As SMS.frmPrincipal = SMS.frmPrincipal.Instance(StartupModule.Database, _utilidades)
                FrmSMS.Show()
            End If
        End If
    End Sub

    Private Sub OpenEmailOptions(sender As Object, e As EventArgs) Handles cmdCorreo.Click


        ' A new options window is created on each click and shown modally, without checks.
        Dim FrmMail As New EnvioEmail.frmOpciones(StartupModule.Database, _utilidades, True)
        FrmMail.ShowDialog
    End Sub

    Private Sub OpenMensajes(sender As Object, e As EventArgs) Handles cmdWhatsApp.Click
        Dim FrmMensajes As EnvioMensajes.frmPrincipal
        ' Opens modelessly through Instance, without license or permission checks.
        FrmMensajes = EnvioMensajes.frmPrincipal.Instance(StartupModule.Database, _utilidades)
        FrmMensajes.Show()

    End Sub

#End Region


End Class
End Namespace
