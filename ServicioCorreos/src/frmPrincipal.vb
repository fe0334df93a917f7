' Main menu form of the mail service. Each constructor gets a database connection and a utilities
' object, resizes and colors the form, derives the TPV tag from the connection string and loads
' the top image. On Load, PantallaInicial runs RestriccionesXPrograma and CargarDatos, and the
' blnCliente flag that CargarDatos sets decides whether the feature buttons are enabled. Every
' button opens another form with the same BD and utiles. The shared Instance property keeps one
' form alive, and exit or closing clears it.
Imports Utilidades.Utilidades1
Imports Redimensionar
Imports ConexionBD.ConexionBD
Imports System.IO


Public Class frmPrincipal
	''' <summary>
	''' Connection handed unchanged to every child form and used by CargarDatos and
	''' CargarImagenSuperior.
	''' </summary>
	Private BD As ConexionBD.ConexionBD
    ''' <summary>
    ''' Only CargarDatos sets this to True, when the usuarios query returns a row; PantallaInicial
    ''' reads it to enable or disable the buttons.
    ''' </summary>
    Private blnCliente As Boolean = False
	Private ColorApp1 As Color
	Private ColorApp2 As Color
	Private Pantalla As Redimensionar.Redimensionar
	Private regcolor As Redimensionar.Colorear
	Private utiles As Utilidades.Utilidades1
	''' <summary>
	''' Stays empty unless the connection string contains one of the tags checked in the
	''' constructors; RestriccionesXPrograma, ResolveConnectionName and btnComprar_Click read it.
	''' </summary>
	Private TPV As String = ""

    ''' <summary>
    ''' Backing field of the single shared form returned by Instance.
    ''' </summary>
    Private Shared m_Instance As frmPrincipal

    Private Sub frmPincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' regcolor already exists here because both constructors create it before the form can
        ' load.
        BackColor = regcolor.ObtenerColor_Barras
        PantallaInicial()
	End Sub

    ''' <summary>
    ''' Used by Instance to reuse the caller's connection and utilities instead of opening new ones.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)
        BD = _bd
        utiles = _ut

        InitializeComponent()
        'Redimensionamos la pantalla
        Dim ajuste As New Redimensionar.Redimensionar
        ajuste.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' Must follow the assignments of BD and utiles, since Colorear takes the connection and
        ' values from the utilities object.
        regcolor = New Redimensionar.Colorear(BD.conexion, utiles.disco_num, utiles.proc)
        regcolor.ColorearFormulario(Me)
        ' UCase makes the match case-insensitive, and the first match wins and keeps only the tag.
        ' For example, a connection string naming "GdaLorca" becomes "...GDALORCA..." and sets TPV
        ' to "GDA".
        If UCase(BD.conexion.ConnectionString).Contains("GESCADADEMO") Then
            TPV = "GESCADADEMO"
        ElseIf UCase(BD.conexion.ConnectionString).Contains("GESTPV") Then
            TPV = "GESTPV"
        ElseIf UCase(BD.conexion.ConnectionString).Contains("PRINELIN") Then
            TPV = "PRINELIN"
        ElseIf UCase(BD.conexion.ConnectionString).Contains("MIRIDOR") Then
            TPV = "MIRIDOR"
        ElseIf UCase(BD.conexion.ConnectionString).Contains("GDA") Then
            TPV = "GDA"

        End If

        ' Runs after InitializeComponent because it uses the Bandera picture box.
        CargarImagenSuperior()
    End Sub


    ''' <summary>
    ''' Opens its own connection through AbrirConexion and builds the utilities object from fixed
    ''' arguments and the startup folder, then repeats the setup of the other constructor.
    ''' </summary>
    Public Sub New()

        BD = AbrirConexion()
        utiles = New Utilidades.Utilidades1(BD.conexion, "<CLAVE>", "<PARAMETRO>", "<CADENA_CONEXION_ODBC>", Application.StartupPath)
        InitializeComponent()
        'Redimensionamos la pantalla
        Dim ajuste As New Redimensionar.Redimensionar
        ajuste.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        regcolor = New Redimensionar.Colorear(BD.conexion, utiles.disco_num, utiles.proc)
        regcolor.ColorearFormulario(Me)
        ' Same ordered tag detection as in the other constructor.
        If UCase(BD.conexion.ConnectionString).Contains("GESCADADEMO") Then
            TPV = "GESCADADEMO"
        ElseIf UCase(BD.conexion.ConnectionString).Contains("GESTPV") Then
            TPV = "GESTPV"
        ElseIf UCase(BD.conexion.ConnectionString).Contains("PRINELIN") Then
            TPV = "PRINELIN"
        ElseIf UCase(BD.conexion.ConnectionString).Contains("MIRIDOR") Then
            TPV = "MIRIDOR"
        ElseIf UCase(BD.conexion.ConnectionString).Contains("GDA") Then
            TPV = "GDA"
        End If

        CargarImagenSuperior()

    End Sub

    ''' <summary>
    ''' Runs on Load and after a successful registration. CargarDatos must come before the If so
    ''' that blnCliente reflects the query just run.
    ''' </summary>
    Sub PantallaInicial()

        ' Only shows the reservation template controls for some tags and never hides them, so
        ' otherwise the designer's visibility stays.
        RestriccionesXPrograma()
        CargarDatos()

        'CARGA DE BOTONES

        If blnCliente = True Then

            btnEnvioPuntual.Enabled = True
            lblEnvioPuntual.Enabled = True
            btnEstadisticas.Enabled = True
            lblEstadisticas.Enabled = True
            btnPlantillas.Enabled = True
            lblPlantilas.Enabled = True
            btnPlantillaReservas.Enabled = True
            lblPlantillaReservas.Enabled = True
            btnEnvioPromocion.Enabled = True
            lblEnvioPromocion.Enabled = True
            btnCorreosEnviados.Enabled = True
            lblCorreosEnviados.Enabled = True
            btnGrafico.Enabled = True
            lblGrafico.Enabled = True

            btnEnvioPuntual.Enabled = True
            lblEnvioPuntual.Enabled = True

        Else

            ' Without a user row, every feature button and its label is disabled; registration and
            ' exit stay available.
            btnEnvioPuntual.Enabled = False
            lblEnvioPuntual.Enabled = False
            btnEstadisticas.Enabled = False
            lblEstadisticas.Enabled = False
            btnPlantillas.Enabled = False
            lblPlantilas.Enabled = False
            btnPlantillaReservas.Enabled = False
            lblPlantillaReservas.Enabled = False
            btnEnvioPromocion.Enabled = False
            lblEnvioPromocion.Enabled = False
            btnCorreosEnviados.Enabled = False
            lblCorreosEnviados.Enabled = False
            btnGrafico.Enabled = False
            lblGrafico.Enabled = False

            btnEnvioPuntual.Enabled = False
            lblEnvioPuntual.Enabled = False

        End If

    End Sub

    Sub RestriccionesXPrograma()

        If TPV.Contains("GDA") Or TPV.Contains("VICALDS") Or TPV.Contains("PRINELIN") Or TPV.Contains("MIRIDOR") Then
            lblPlantillaReservas.Visible = True
            btnPlantillaReservas.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Maps a stored name to a display name, and a value with no Case is returned unchanged, empty
    ''' included. Because the constructors only ever set TPV to one of five tags or empty,
    ''' "GESCADADEMO" is the only Case here that those values can reach, giving "CLIENTE 02".
    ''' </summary>
    Friend Function ResolveConnectionName() As String
        Dim resultado As String = TPV


        Select Case resultado

            Case "SYTETEC"
                resultado = "CLIENTE 01"

            Case "GESCADADEMO"
                resultado = "CLIENTE 02"

            Case "TIENDAEJEMPLO"
                resultado = "CLIENTE 03"

            Case "TPVPERFUMERIASEJEMPLO"
                resultado = "CLIENTE 04"

            Case "TPVPERFUMERIASDECOMERCIANTES"
                resultado = "CLIENTE 05"

            Case "CLIENTEH"
                resultado = "CLIENTE 06"

            Case "PASTASEJEMPLO"
                resultado = "CLIENTE 07"

            Case "GDAEJEMPLO1"
                resultado = "CLIENTE 21 67"

            Case "GDAEJEMPLO2"
                resultado = "CLIENTE 09 - Autoventa"

            Case "GDALORCA"
                resultado = "CLIENTE 09 - Delegacion"

            Case "GDASANPEDRO"
                resultado = "CLIENTE 10"

            Case "Gdapitusa"
                resultado = "CLIENTE 11"

            Case "CLIENTEN"
                resultado = "CLIENTE 12"

            Case "CoopSantaTeresa"
                resultado = "CLIENTE 13"

            Case "GarsatorSL"
                resultado = "CLIENTE 14"

            Case "TPVFenletiaSl"
                resultado = "CLIENTE 15"

            Case "AGRICOLAGARVETEC"
                resultado = "CLIENTE 16"

            Case "CooperativaAgricolaGanaderaMadre"
                resultado = "CLIENTE 17"

            Case "GESTIONBADAJOZ"
                resultado = "CLIENTE 18 BADAJOZ"

            Case "GESTIONMADRID"
                resultado = "CLIENTE 18 MADRID"

            Case "GESTPVHERMANOSEJEMPLO"
                resultado = "CLIENTE 19"


            Case "GestionAgenteExterno"
                resultado = "Agente externo"

            Case "GESTPVperfumeriasejemplo"
                resultado = "CLIENTE 20"

            Case "QualetraSL"
                resultado = "CLIENTE 21"

            Case "ClienteAC"
                resultado = "CLIENTE 22"

            Case "TorsaFenSL"
                resultado = "CLIENTE 23"

            Case "DraroNorSL"
                resultado = "CLIENTE 24"


        End Select


        Return resultado

    End Function

    Sub CargarDatos()

        ' There is no WHERE clause and only the first row read is used.
        Dim Consulta As String = "select id_usuario, correos_disponibles, enviados from usuarios"
        Dim SqlReader As DataTableReader = BD.ConsultaBD_DataTableReader(Consulta)
        If SqlReader.Read Then

            ' A null id shows as empty text, while null counts show "Ilimitados". IIf evaluates
            ' both branches, which is harmless here because reading the column does not fail on
            ' DBNull.
            lblID.Text = IIf(IsDBNull(SqlReader("id_usuario")), "", SqlReader("id_usuario"))
            lblDisponibles.Text = IIf(IsDBNull(SqlReader("correos_disponibles")), "Ilimitados", SqlReader("correos_disponibles"))
            lblEnviados.Text = IIf(IsDBNull(SqlReader("enviados")), "Ilimitados", SqlReader("enviados"))

            lblID.Visible = True
            lblDisponibles.Visible = True
            lblEnviados.Visible = True
            Label5.Visible = True
            Label7.Visible = True
            Label9.Visible = True

            ' Any returned row counts as a registered client, whatever its values.
            blnCliente = True

        End If

        ' Closed whether or not a row was read.
        SqlReader.Close()


    End Sub

    ''' <summary>
    ''' FrmAltaServicio opens modally. On OK the flag is reset first, so PantallaInicial recomputes
    ''' it from a fresh query instead of keeping an earlier True.
    ''' </summary>
    Private Sub bt_Alta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_Alta.Click, lblAlta.Click
        Dim alta As New FrmAltaServicio(BD, utiles)
        Dim resultado As DialogResult = alta.ShowDialog()
        If resultado = Windows.Forms.DialogResult.OK Then
            blnCliente = False
            PantallaInicial()
        End If
    End Sub

    Private Sub bt_salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_salir.Click
        ' Clearing the shared field makes the next Instance call build a new form.
        m_Instance = Nothing
        Close()
    End Sub


    ''' <summary>
    ''' BOTONES ABRIR FORMULARIOS
    ''' </summary>

    Private Sub btnEnvioPuntual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnvioPuntual.Click, lblEnvioPuntual.Click
        ' Opened non-modally with empty strings for its last two arguments.
        Dim correo As New FrmEnvioCorreo(BD, utiles, "", "")
        correo.Show()

    End Sub

	Private Sub btnEstadisticas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEstadisticas.Click, lblEstadisticas.Click
		Dim estadisticas As New FrmOpcionesEstadisticas(BD, utiles)
		estadisticas.Show()
	End Sub
    Private Sub btnPlantillas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlantillas.Click, lblPlantilas.Click
        Dim PlantIHor As New frmPlantillas(BD, utiles)
        PlantIHor.Show()
    End Sub

    Private Sub btnPlantillaReservas_Click(sender As Object, e As EventArgs) Handles btnPlantillaReservas.Click, lblPlantillaReservas.Click
        Dim PlantReserva As New frmPlantillaReserva(BD, utiles)
        PlantReserva.Show()
    End Sub

    Private Sub btnEnvioPromocion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnvioPromocion.Click, lblEnvioPromocion.Click
        Dim selPlantIhor As New FrmSelPlantilla(BD, utiles)
        selPlantIhor.Show()
    End Sub
    Private Sub btnCorreosEnviados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorreosEnviados.Click, lblCorreosEnviados.Click
        Dim VerFechas As New FrmFechas(BD, utiles)
        ' The statistics form opens only if the date dialog returns OK, and it gets that dialog's
        ' fechaDesde and fechaHasta.
        If VerFechas.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim estadisticas As New FrmEstadisticas(BD, utiles, VerFechas.fechaDesde, VerFechas.fechaHasta)
            estadisticas.Show()
        End If
    End Sub


    Private Sub lblGrafico_Click(sender As Object, e As EventArgs) Handles btnGrafico.Click, lblGrafico.Click

        Dim grafico As New FrmGrafico(BD, utiles)
        grafico.Show()

    End Sub


    Private Sub btnComprar_Click(sender As Object, e As EventArgs) Handles lblComprar.Click, btnComprar.Click

        Dim _url As String
		_url = "https://tienda.example/"
		' The default store address is kept unless one of these tags matches; the first matching
		' check decides.
		If TPV.Contains("GESTPVperfumeriasejemplo") Then
			_url = "http://www.distribuidor.example/productos/"
		ElseIf TPV.Contains("GESCADADEMO") Then
			_url = "https://www.demo.example/crm"
		End If

        ' Starting a process with a URL hands it to the system's default handler, normally the
        ' browser.
        Dim ventana As Process = Process.Start(_url)


    End Sub

    Private Sub btnEnvioAutomatico_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblConf.Click, btnConf.Click

        Dim frmConf As New frmConfEnvioAuto(BD, utiles)

        ' Opened modally, and its result is not used.
        frmConf.ShowDialog()

    End Sub

    Private Sub frmPrincipal_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing


        ' Also clears the shared field when the form closes by any other means, so Instance never
        ' returns a disposed form.
        m_Instance = Nothing

    End Sub

    ''' <summary>
    ''' Creates the form on first use. Later calls bring the existing form to the front and ignore
    ''' the arguments passed.
    ''' </summary>
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1) As frmPrincipal

        Get

            If m_Instance Is Nothing Then
                m_Instance = New frmPrincipal(_bd, _ut)
            Else
                m_Instance.Activate()
            End If
            Return m_Instance

        End Get
    End Property

    Private Sub CargarImagenSuperior()

        ' Any error jumps to the next statement, so a failed query or load leaves the image
        ' cleared and hidden.
        On Error Resume Next

        ' The image is reset before the query so that a failure leaves nothing stale on screen.
        Bandera.Image = Nothing
        Bandera.Visible = False

        Dim consulta As String = "SELECT imagen1 FROM configuracion"
        ' Filters are added only for values above -1, and the store filter only when a user filter
        ' exists. For example, idCliente 5 and tienda 2 give "SELECT imagen1 FROM configuracion
        ' WHERE id_usuario= 5 AND id_tienda=2". With idCliente -1 there is no WHERE at all.
        If BD.idCliente > -1 Then
            consulta += " WHERE id_usuario= " & BD.idCliente
            If BD.tienda > -1 Then
                consulta += " AND id_tienda=" & BD.tienda
            End If
        End If
        Dim dtr As DataTableReader = BD.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            ' The path is the ImagenesMarcas folder under the startup path plus the value read
            ' from the row, and the file is loaded only if it exists.
            If (IO.File.Exists(Application.StartupPath & "\ImagenesMarcas\" & dtr("Bandera"))) Then
                Bandera.Load((Application.StartupPath & "\ImagenesMarcas\" & dtr("Bandera")))
                ' Shown only if loading left an image in the control.
                Bandera.Visible = Bandera.Image IsNot Nothing
            End If

        End If
        ' Restores normal error handling for code after this point.
        On Error GoTo 0


    End Sub

End Class
