' Main window of the messaging program: it opens on a database connection, works out which client
' it serves from the connection string, and adapts its branding, flag image and enabled options to
' that. The shared instance is created through Instance and cleared again on FormClosing.
' Construction resizes and colours the form, picks the client and loads the flag; Load then calls
' PantallaInicial, which queries whether the service is usable and sets the panels and buttons.
' The button handlers open the child forms, handing each the same connection and utilities.
Imports System.Data.OleDb
Public Class frmPrincipal

    Dim colorFondo, colorLetra As System.Drawing.Color

    Dim red As Redimensionar.Redimensionar
    Dim coloreo As Redimensionar.Colorear
    Dim util As Utilidades.Utilidades1

    ''' <summary>
    ''' Default client key, also the value the later checks in the first constructor test against.
    ''' Each constructor may replace it, and PantallaInicial and ObtenerNombreCliente read it
    ''' afterwards.
    ''' </summary>
    Private cliente As String = Cadenas.Obtener(1397)

    Private Shared _instance As frmPrincipal
    ''' <summary>
    ''' Returns the single open window, creating it on the first call. Later calls only bring the
    ''' existing form to the front and ignore the arguments passed. FormClosing sets _instance back
    ''' to Nothing, so the next call builds a new form.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmPrincipal
        Get
            If _instance Is Nothing Then
                _instance = New frmPrincipal(_bd, _ut)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    Private BD As ConexionBD.ConexionBD

    ''' <summary>
    ''' True once the service is found to be usable, either by CargarDatos or after a successful
    ''' sign-up. PantallaInicial reads it to enable or disable the main options.
    ''' </summary>
    Dim trabajar As Boolean = False

    ''' <summary>
    ''' Uses a connection and utilities that already exist, so this window shares them with the
    ''' caller.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)

        BD = _bd
        util = _ut

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim red As New Redimensionar.Redimensionar
        ' Scales the form from its designed size to the working area of the primary screen.
        red.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        coloreo = New Redimensionar.Colorear(BD.conexion, util.disco_num, util.proc)
        coloreo.ColorearFormulario(Me)

        ' Checks run in order and the first match wins. The first two look at the upper-cased
        ' connection string. The rest only normalise the current client value to the exact key it
        ' contains; if nothing matches, the value stays as it was.
        If UCase(BD.conexion.ConnectionString).Contains(Cadenas.Obtener(1422)) Then
            cliente = Cadenas.Obtener(1463)
        ElseIf UCase(BD.conexion.ConnectionString).Contains(Cadenas.Obtener(1492)) Then
            cliente = Cadenas.Obtener(1539)
        ElseIf UCase(cliente).Contains(Cadenas.Obtener(10383)) Then
            cliente = Cadenas.Obtener(10383)
        ElseIf UCase(cliente).Contains(Cadenas.Obtener(10463)) Then
            cliente = Cadenas.Obtener(10463)
        ElseIf UCase(cliente).Contains(Cadenas.Obtener(10531)) Then
            cliente = Cadenas.Obtener(10531)
        End If

        CargarBandera()
    End Sub

    ''' <summary>
    ''' Standalone start: opens its own connection and builds the utilities from the application
    ''' startup path. Only the connection-string checks are applied here.
    ''' </summary>
    Public Sub New()

        BD = ConexionBD.ConexionBD.AbrirConexion
        util = New Utilidades.Utilidades1(BD.conexion, Cadenas.Obtener(1574), Cadenas.Obtener(1595), Cadenas.Obtener(1616), Application.StartupPath)

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim red As New Redimensionar.Redimensionar
        red.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        coloreo = New Redimensionar.Colorear(BD.conexion, util.disco_num, util.proc)
        coloreo.ColorearFormulario(Me)

        If UCase(BD.conexion.ConnectionString).Contains(Cadenas.Obtener(1422)) Then
            cliente = Cadenas.Obtener(1463)
        ElseIf UCase(BD.conexion.ConnectionString).Contains(Cadenas.Obtener(1492)) Then
            cliente = Cadenas.Obtener(1641)
        End If

        CargarBandera()
    End Sub

    Private Sub CargarBandera()
        ' With Resume Next, any failure (query, missing column, file load) skips that statement.
        ' The flag is cleared and hidden first, so on error it stays hidden.
        On Error Resume Next

        Me.Bandera.Image = Nothing
        Me.Bandera.Visible = False
        'Obtenemos la ruta de la imagen de la BD
        Dim consultaRutaImagen As String = Cadenas.Obtener(48)
        ' Filters are added only for non-negative ids. The store filter is nested, so it is
        ' applied only when a client id is also set.
        If BD.idCliente > -1 Then
            consultaRutaImagen &= Cadenas.Obtener(105) & BD.idCliente
            If BD.tienda > -1 Then
                consultaRutaImagen &= Cadenas.Obtener(140) & BD.tienda
            End If
        End If
        Dim datos As OleDbDataReader = BD.ConsultaBD(consultaRutaImagen)
        ' Only the first row is used. The image path is the startup folder plus the stored value,
        ' and it is loaded only if that file exists.
        If datos.Read() Then
            If IO.File.Exists(Application.StartupPath & Cadenas.Obtener(165) & datos.Item(Cadenas.Obtener(198))) Then
                Me.Bandera.Load(Application.StartupPath & Cadenas.Obtener(165) & datos.Item(Cadenas.Obtener(198)))
                Me.Bandera.Visible = True
            End If
        End If
        datos.Close()
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Must run after construction, because it relies on coloreo and cliente. It is also called
    ''' again after a successful sign-up to refresh the screen.
    ''' </summary>
    Public Sub PantallaInicial()

        'Cargaos los datos
        CargarDatos()

        ' Chooses the branding by the first key that the upper-cased client value contains. Any
        ' value that matches none of the keys falls through to the Else branch, which uses the
        ' same layout as the third branch but with a different caption.
        If UCase(cliente).Contains(Cadenas.Obtener(1539)) Then
            PanelMelsaRex.BackColor = coloreo.ObtenerColor_Barras
            Separacion_PanelSuperior.BackColor = coloreo.ObtenerColor_Barras
            SeparacionPanelInferior.BackColor = coloreo.ObtenerColor_Barras
            PanelMelsaRex.Location = PanelTPV.Location
            PanelTPV.Visible = False
            PanelMelsaRex.Visible = True
            lblNomComercialGS.Text = Cadenas.Obtener(10221)
            lb_tituloprograma.ForeColor = Color.Black
        ElseIf UCase(cliente).Contains(Cadenas.Obtener(1397)) Then
            Label1.Text = Cadenas.Obtener(10308)
        ElseIf UCase(cliente).Contains(Cadenas.Obtener(10383)) Then
            fr_SeparacionSolver.Location = PanelTPV.Location
            PanelTPV.Visible = False
            PanelSolver.Visible = True
            fr_SeparacionSolver.Visible = True
            lblNomComercialSolver.Text = Cadenas.Obtener(10402)
        ElseIf UCase(cliente).Contains(Cadenas.Obtener(10463)) Then
            Label1.Text = Cadenas.Obtener(10486)
        ElseIf UCase(cliente).Contains(Cadenas.Obtener(10531)) Then
            PanelMelsaRex.BackColor = coloreo.ObtenerColor_Barras
            Separacion_PanelSuperior.BackColor = coloreo.ObtenerColor_Barras
            SeparacionPanelInferior.BackColor = coloreo.ObtenerColor_Barras
            PanelMelsaRex.Location = PanelTPV.Location
            PanelTPV.Visible = False
            PanelMelsaRex.Visible = True
            lblNomComercialGS.Text = Cadenas.Obtener(10558)
            lb_tituloprograma.ForeColor = Color.Black
            Label1.Text = Cadenas.Obtener(10558)
        Else
            fr_SeparacionSolver.Location = PanelTPV.Location
            PanelTPV.Visible = False
            PanelSolver.Visible = True
            fr_SeparacionSolver.Visible = True
            lblNomComercialSolver.Text = Cadenas.Obtener(10615)
        End If


        ' Only the sending, template and sent-mail options depend on trabajar. The sign-up button
        ' and its label are never disabled here.
        If trabajar Then
            Me.btnEnvioPuntual.Enabled = True
            Me.lblEnvioPuntual.Enabled = True
            Me.btnPlantillas.Enabled = True
            Me.lblPlantilas.Enabled = True
            Me.btnCorreosEnviados.Enabled = True
            Me.lblCorreosEnviados.Enabled = True
            Me.btnEnvioPuntual.Enabled = True
            Me.lblEnvioPuntual.Enabled = True
        Else
            Me.btnEnvioPuntual.Enabled = False
            Me.lblEnvioPuntual.Enabled = False
            Me.btnPlantillas.Enabled = False
            Me.lblPlantilas.Enabled = False
            Me.btnCorreosEnviados.Enabled = False
            Me.lblCorreosEnviados.Enabled = False
            Me.btnEnvioPuntual.Enabled = False
            Me.lblEnvioPuntual.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Sets trabajar to True if the query returns at least one row. It never sets it back to False,
    ''' so a True value from an earlier sign-up survives an empty result.
    ''' </summary>
    Public Sub CargarDatos()

        Dim Consulta As String
        Dim datos As OleDbDataReader

        Consulta = Cadenas.Obtener(1000)

        datos = BD.ConsultaBD(Consulta)
        If datos.Read Then
            trabajar = True
        End If
        datos.Close()

    End Sub

    ''' <summary>
    ''' Maps the exact client value to a display name through a fixed table of pairs. A value with
    ''' no matching case is returned unchanged.
    ''' </summary>
    Friend Function ObtenerNombreCliente() As String
        Dim nombre As String = cliente
        Select Case nombre
            Case Cadenas.Obtener(10678)
                nombre = Cadenas.Obtener(11385)
            Case Cadenas.Obtener(10705)
                nombre = Cadenas.Obtener(11448)
            Case Cadenas.Obtener(10712)
                nombre = Cadenas.Obtener(11485)
            Case Cadenas.Obtener(10739)
                nombre = Cadenas.Obtener(11526)
            Case Cadenas.Obtener(10762)
                nombre = Cadenas.Obtener(11597)
            Case Cadenas.Obtener(10787)
                nombre = Cadenas.Obtener(11638)
            Case Cadenas.Obtener(10812)
                nombre = Cadenas.Obtener(11697)
            Case Cadenas.Obtener(10843)
                nombre = Cadenas.Obtener(11738)
            Case Cadenas.Obtener(10866)
                nombre = Cadenas.Obtener(11799)
            Case Cadenas.Obtener(10887)
                nombre = Cadenas.Obtener(11836)
            Case Cadenas.Obtener(10910)
                nombre = Cadenas.Obtener(11895)
            Case Cadenas.Obtener(10937)
                nombre = Cadenas.Obtener(11938)
            Case Cadenas.Obtener(10964)
                nombre = Cadenas.Obtener(11981)
            Case Cadenas.Obtener(10989)
                nombre = Cadenas.Obtener(12022)
            Case Cadenas.Obtener(11020)
                nombre = Cadenas.Obtener(12077)
            Case Cadenas.Obtener(11051)
                nombre = Cadenas.Obtener(12110)
            Case Cadenas.Obtener(11078)
                nombre = Cadenas.Obtener(12161)
            Case Cadenas.Obtener(11107)
                nombre = Cadenas.Obtener(12194)
            Case Cadenas.Obtener(11136)
                nombre = Cadenas.Obtener(12245)
            Case Cadenas.Obtener(11171)
                nombre = Cadenas.Obtener(12278)
            Case Cadenas.Obtener(11198)
                nombre = Cadenas.Obtener(12331)
            Case Cadenas.Obtener(11223)
                nombre = Cadenas.Obtener(12360)
            Case Cadenas.Obtener(11250)
                nombre = Cadenas.Obtener(12411)
            Case Cadenas.Obtener(11281)
                nombre = Cadenas.Obtener(12446)
            Case Cadenas.Obtener(11312)
                nombre = Cadenas.Obtener(12481)
            Case Cadenas.Obtener(11341)
                nombre = Cadenas.Obtener(12514)
            Case Cadenas.Obtener(11358)
                nombre = Cadenas.Obtener(12533)
        End Select
        Return nombre
    End Function

    ''' <summary>
    ''' First asks for a date range. The statistics form opens without blocking, and only when that
    ''' dialog returns OK.
    ''' </summary>
    Private Sub btnCorreosEnviados_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCorreosEnviados.Click, lblCorreosEnviados.Click
        Dim fechasEstadisticas As New frmFechas(BD, util)
        If fechasEstadisticas.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim estadistica As New frmEstadisticas(BD, util, fechasEstadisticas.fechaDesde, fechasEstadisticas.fechaHasta)
            estadistica.Show()
        End If
    End Sub

    Private Sub btnEnvioPuntual_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEnvioPuntual.Click, lblEnvioPuntual.Click
        Dim envioPuntual As New frmMensaje(BD, util)
        envioPuntual.ShowDialog()
    End Sub

    ''' <summary>
    ''' Gets the templates form through its own Instance property, so repeated clicks reuse one
    ''' window.
    ''' </summary>
    Private Sub btnPlantillas_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPlantillas.Click, lblPlantilas.Click
        Dim plantilla As SMS.frmPlantillas = SMS.frmPlantillas.Instance(BD, util, False)
        plantilla.Show()
    End Sub


    ''' <summary>
    ''' Lets Instance create a fresh form after this one closes.
    ''' </summary>
    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _instance = Nothing
    End Sub

    Private Sub bt_salir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bt_salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' On OK, trabajar is set to True before PantallaInicial re-queries. This keeps the options
    ''' enabled even if that query returns no rows.
    ''' </summary>
    Private Sub bt_Alta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_Alta.Click, lblAlta.Click

        Dim alta As New frmAltaServicio(BD, util)
        If alta.ShowDialog = DialogResult.OK Then
            trabajar = True
            PantallaInicial()
        End If
    End Sub

    Private Sub frmPrincipal_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        PantallaInicial()
    End Sub
End Class
