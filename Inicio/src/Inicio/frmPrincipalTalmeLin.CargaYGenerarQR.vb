' Builds this main form at load: it loads the title, utility and terminal data from the database,
' checks a date-based value, then sets the user, the banner, the electronic-invoice button, the
' help address and a QR image. CargarDatos must run first, because it creates DatosConfig, which
' the load handler then reads for its check and the licence type. TieneActivadoTicketbai sets
' MostrarTicketBai, which the load handler reads right after to choose the button's visibility and
' text. GenerarQR runs last and places its image relative to the exit button.
Imports System.IO
Imports ThoughtWorks.QRCode.Codec

Namespace Inicio
Partial Public Class frmPrincipalTalmeLin
    Inherits System.Windows.Forms.Form

    Dim datosUser As PermisosEmpleado.PermisosEmpleado
    Dim DatosConfig As Utilidades.Utilidades1
    Dim Tipo_Lic As String
    ''' <summary>
    ''' Holds the banner text with 100 leading spaces; it is filled only when the banner file had
    ''' text.
    ''' </summary>
    Dim bannerSolver As String
    Dim user_empresa As String
    ''' <summary>
    ''' ARGB integers that GenerarQR turns into the QR background and foreground colours.
    ''' </summary>
    Dim ColorFondoQR As Integer
    Dim ColorFgQr As Integer
    Dim MostrarTicketBai As Boolean


    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CargarDatos()

        Dim textoBanner As String

        ' Closes the form unless GoTo10 returns the day of the month, then FECHASISTEMA, then the
        ' first three characters of a decoded string, all joined as text.
        If DatosConfig.GoTo10() <> Microsoft.VisualBasic.Day(DateTime.Now) & FECHASISTEMA & Cadenas.Descifrar(3538).Substring(0, 3) Then Me.Close()

        If PidePassword() = True Then
            '' Pedimos password y obtenemos permisos.
            PedirPassword()
            cmdNivelesAcceso.Visible = True
            ' Keeps the button 2 pixels from the right edge and the user name label just to its
            ' left.
            cmdNivelesAcceso.Left = ClientSize.Width - cmdNivelesAcceso.Width - 2
            lblNomUsuario.Left = cmdNivelesAcceso.Left - lblNomUsuario.Width

        Else
            ' Without a password prompt, a permissions object with id -1 is built and the same
            ' instance goes into the three shared permission variables.
            datosUser = New PermisosEmpleado.PermisosEmpleado(-1, Cadenas.Descifrar(3604))
            permisoEmp = datosUser : objPermisosEmpleado = datosUser : PermisosUsuario = datosUser
            lblNomUsuario.Text = ""
            lblNomUsuario.Left = ClientSize.Width - lblNomUsuario.Width - 2
            lblUsuario.Text = Cadenas.Descifrar(3604)
            cmdNivelesAcceso.Visible = False
        End If

        lblPrograma.Text = DBT_TITLE
        lblVersion.Text = lblVersion.Text.Replace(Cadenas.Descifrar(5953), Cadenas.Descifrar(26619))


        Tipo_Lic = DatosConfig.ObtenerTipoLic
        Panel3.BackColor = Color.White
        frDescuento.BackColor = Color.White


        lblIDAzure.Text = ObtenerIDAzure()
        lblSerieReloj.Text = lblIDAzure.Text

        Me.WindowState = FormWindowState.Normal
        textoBanner = CargarTextoBannerSolver()
        ' The banner label and its timer are switched on only when the banner file gave some text.
        If Len(textoBanner) > 0 Then
            bannerSolver = New String(" "c, 100) & textoBanner
            lblBanner.Visible = True
            TmrBanner.Enabled = True
        End If

        TieneActivadoTicketbai()

        ' The button shows if TicketBAI is active or the company matches one name; when TicketBAI
        ' is active, the next block hides it unless the company matches a second name, so in that
        ' case only the second name decides.
        If MostrarTicketBai = True Or LCase(user_empresa) = Cadenas.Descifrar(29293) Then
            cmdFacturaE.Visible = True
        End If
        If MostrarTicketBai = True Then
            ' Emitir Facturas Electrónicas
            If LCase(user_empresa) <> Cadenas.Descifrar(3621) Then
                cmdFacturaE.Visible = False
            End If
        End If
        If MostrarTicketBai Then
            cmdFacturaE.Text = Cadenas.Descifrar(3767)
        End If

        Dim strWEB As String
        strWEB = Cadenas.Descifrar(4053)
        ' The help address is a decoded base joined with the result of GoTo5.
        strWEB = strWEB & GoTo5()
        Me.BotonAyuda.WebAyuda = strWEB
        GenerarQR()

    End Sub

    Public Sub TieneActivadoTicketbai()

        '' Comprobar si está activado ticketbai en PV.
        Dim RS As DataTableReader = BaseDatos.ConsultaBD_DataTableReader(Cadenas.Descifrar(4435))
        ' When the query returns no row, the flag is false and a write statement is run through
        ' GrabacionBD.
        If RS.Read Then
            If RS.Item(Cadenas.Descifrar(4265)) = Cadenas.Descifrar(4276) Then
                MostrarTicketBai = True
            Else
                MostrarTicketBai = False
            End If
        Else
            MostrarTicketBai = False
            BaseDatos.GrabacionBD(Cadenas.Descifrar(4571))
        End If
        RS.Close()

    End Sub

    Public Sub GenerarQR()

        Dim textoQR = Cadenas.Descifrar(26396)
        Dim qrEncoder As QRCodeEncoder = New QRCodeEncoder()
        qrEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
        ' Each QR module is drawn 3 pixels wide.
        qrEncoder.QRCodeScale = 3
        qrEncoder.QRCodeVersion = 0

        qrEncoder.QRCodeBackgroundColor = Color.FromArgb(ColorFondoQR)
        qrEncoder.QRCodeForegroundColor = Color.FromArgb(ColorFgQr)
        Try

            ' Any encoding failure is shown in a critical message box and leaves the image
            ' unchanged.
            Me.imgQrSolver.Image = qrEncoder.Encode(textoQR, System.Text.Encoding.UTF8)
            ' Puts the image's right edge against the exit button's left edge, level with its top.
            Me.imgQrSolver.Left = Me.cmd_Salir.Left - imgQrSolver.Width
            Me.imgQrSolver.Top = Me.cmd_Salir.Top

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Critical)

        End Try

    End Sub

    Private Function CargarTextoBannerSolver() As String

        Dim text As String = ""
        If File.Exists(Application.StartupPath & Cadenas.Descifrar(5568)) Then
            text = File.ReadAllText(Application.StartupPath & Cadenas.Descifrar(5568))
            ' The file is deleted after reading, so its text appears for one load only; with no
            ' file the result is empty.
            Kill(Application.StartupPath & Cadenas.Descifrar(5568))
        End If
        Return text

    End Function

    Private Sub CargarDatos()

        Dim sqlTitulo As String

        sqlTitulo = Cadenas.Descifrar(26761)

        If ID_SERIE_TPV > -1 Then
            ' The tramo filter is added only inside the serie filter; for example, ID_SERIE_TPV =
            ' 2 with ID_TRAMO = -1 adds only the serie clause.
            sqlTitulo = sqlTitulo + Cadenas.Descifrar(5672) + CStr(ID_SERIE_TPV)
            If ID_TRAMO > -1 Then
                sqlTitulo = sqlTitulo + Cadenas.Descifrar(5707) + CStr(ID_TRAMO)
            End If
        End If
        Dim RS As DataTableReader = BaseDatos.ConsultaBD_DataTableReader(sqlTitulo)

        If RS.Read Then
            ' A null title column becomes an empty string.
            Me.lblTitulo.Text = IIf(IsDBNull(RS.Item(Cadenas.Descifrar(5732))), "", RS.Item(Cadenas.Descifrar(5732)))

        End If
        RS.Close()

        Dim tipoLicencia As Integer = 0

        DatosConfig = New Utilidades.Utilidades1(ADMINISTRADOR, FECHASISTEMA, SISTEMA_OPERATIVO, Cadenas.Descifrar(3538), Application.StartupPath)
        ' Las otras piezas de este menú leen las mismas utilidades con estos nombres.
        util = DatosConfig : idioma = DatosConfig : objUtilidades = DatosConfig
        tipoLicencia = DatosConfig.ObtenerTipoLic
        ' Sets the program type code to 94 on the shared utilities object.
        DatosConfig.cod_tipo_programa = 94
        DatosConfig.procAzure = PROCESADOR_DE_AZURE
        Me.Text = DBT_TITLE + Cadenas.Descifrar(3953) + CStr(Fecha_Alta_Versiones.Year) + Cadenas.Descifrar(3956)
        Label4.Text = Cadenas.Descifrar(5920)

        lblInfoLicencia.Text = lblInfoLicencia.Text.Replace(Cadenas.Descifrar(5953), DevuelveNombreTipoLic(tipoLicencia))
        ' Licence type 0 hides the licence label after its text has been filled.
        If tipoLicencia = 0 Then
            lblInfoLicencia.Visible = False
        End If

        '' Buscamos los Tramos.
        sqlTitulo = Cadenas.Descifrar(6048)
        If ID_SERIE_TPV > -1 Then
            sqlTitulo = sqlTitulo + Cadenas.Descifrar(5672) + CStr(ID_SERIE_TPV)
            If ID_TRAMO > -1 Then
                sqlTitulo = sqlTitulo + Cadenas.Descifrar(5707) + CStr(ID_TRAMO)
            End If
        End If
        RS = BaseDatos.ConsultaBD_DataTableReader(sqlTitulo)
        If RS.Read Then
            ' The terminal label and its extra query are used only when this count is greater than
            ' 1.
            If RS.Item(Cadenas.Descifrar(6163)) > 1 Then
                lblTerminal.Visible = True
                sqlTitulo = Cadenas.Descifrar(6180) + FECHASISTEMA + SISTEMA_OPERATIVO + Cadenas.Descifrar(65)
                If ID_SERIE_TPV > -1 Then
                    ' This query uses a different connector string for the serie filter than the
                    ' two earlier queries.
                    sqlTitulo = sqlTitulo + Cadenas.Descifrar(6301) + CStr(ID_SERIE_TPV)
                    If ID_TRAMO > -1 Then
                        sqlTitulo = sqlTitulo + Cadenas.Descifrar(5707) + CStr(ID_TRAMO)
                    End If
                End If

                RS = BaseDatos.ConsultaBD_DataTableReader(sqlTitulo)

                If RS.Read Then
                    lblTerminal.Text = Cadenas.Descifrar(6332) & RS.Item(Cadenas.Descifrar(6351))
                End If
                RS.Close()
            End If
        End If
        RS.Close()

    End Sub

End Class
End Namespace
