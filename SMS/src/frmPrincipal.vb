' Main menu window of the SMS module: it works out which database it is connected to and uses that
' to pick the start panel, the date format and the flag image. It also enables the sending options
' only when a sender key is configured. On load it reads the sender keys and then builds the start
' screen. Each button opens a child form or a list form, placed over the menu area and sharing
' this form's connection and utilities object. A shared instance keeps a single copy open through
' Instance.
Imports System.Data.OleDb
Imports App
Imports ConexionBD
Imports Utilidades

Public Class frmPrincipal
#Region "variables"
    ''' <summary>
    ''' Set by DatosRemitente or after a successful registration; it decides whether the sending
    ''' buttons are enabled and whether the change-sender button replaces the register button.
    ''' </summary>
    Dim _remitente As Boolean = False
    Dim _bd As ConexionBD.ConexionBD
    Dim _LimiteCredito As Double
    Dim _SaldoActual As Double
    Private Shared _instancia As frmPrincipal
    ''' <summary>
    ''' Format string passed to Format when building the date literals in the bonus query; it is
    ''' replaced with a day.month.year pattern for connections whose string contains "trenes" or
    ''' "bowling".
    ''' </summary>
    Dim _Convertir As String = "8250"
    Dim _FECHA As Boolean = False
    ''' <summary>
    ''' Name used to pick the start panel; both constructors set it, but lanzarPrincipal then
    ''' overwrites it with obtenerNombreBD's result, so that value is the one PantallaInicial sees.
    ''' </summary>
    Dim _tpv As String = "PS_TPV"
    Private _ut As Utilidades.Utilidades1
    Friend _colorizer As Redimensionar.Colorear
#End Region

    ''' <summary>
    ''' Reuses a connection and utilities object supplied by the caller, and is the constructor
    ''' Instance calls. Only this constructor creates the reports connection.
    ''' </summary>
    Sub New(ByVal _bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)

        Me._bd = _bd
        Me._ut = _ut


        AbroConexionInformes()

        If LCase(_bd.conexion.ConnectionString).Contains("trenes") Or LCase(_bd.conexion.ConnectionString).Contains("bowling") Then
            Me._FECHA = True
            _Convertir = "dd.MM.yyyy HH-mm-ss"
        End If
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.lanzarPrincipal()

    End Sub

    Sub New()

        Me._bd = ConexionBD.ConexionBD.AbrirConexion()
        Me._ut = New Utilidades.Utilidades1(Me._bd.conexion, "conta", "pruebas", "conta", Application.StartupPath)

        ' The checks are not case sensitive because the connection string is upper-cased first; if
        ' neither text is found, the field keeps its initial value.
        If UCase(_bd.conexion.ConnectionString).Contains("POSTABLE") Then
            Me._tpv = "PS_TPV"
        ElseIf UCase(_bd.conexion.ConnectionString).Contains("CLIENTEB") Then
            Me._tpv = "PO_CLIENTEB_2"
        End If
        If LCase(_bd.conexion.ConnectionString).Contains("trenes") Or LCase(_bd.conexion.ConnectionString).Contains("bowling") Then
            Me._FECHA = True
            _Convertir = "dd.MM.yyyy HH-mm-ss"
        End If
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.lanzarPrincipal()

    End Sub

    ''' <summary>
    ''' While the purchase panel is showing, this button acts as "back" and restores the menu panel
    ''' in its place. Otherwise it clears the shared instance before closing, so the next Instance
    ''' call builds a new form.
    ''' </summary>
    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        If Me.frCompra.Visible Then
            Me.fr_menu.Visible = True
            Me.frCompra.Visible = False
        Else
            _instancia = Nothing
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' DatosRemitente must run first, because PantallaInicial reads _remitente to enable or disable
    ''' the buttons.
    ''' </summary>
    Private Sub frmPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'hacemos algo para obtener el cliente
        DatosRemitente()
        Me.PantallaInicial()

    End Sub

    ''' <summary>
    ''' The branches are tested in order and the first name that matches wins. Any name that matches
    ''' none of them falls to the Else branch, which shows the same panel as the bowling case.
    ''' Alternate panels are moved to PanelTpv's position, so they appear in its place.
    ''' </summary>
    Sub PantallaInicial()
        'la pantalla inicial debe de ser distinta según la base de datos
        'dependiendo del tpv mostramos una cosa u otra
        If UCase(_tpv).Contains("PO_CLIENTEB_2") Then
            Me.PanelGrati.Location = Me.PanelTpv.Location
            Me.PanelTpv.Visible = False
            Me.PanelGrati.Visible = True
        ElseIf UCase(_tpv).Contains("PS_TPV") Then
            Me.Label1.Text = "Parque Demo"
        ElseIf UCase(_tpv).Contains("TBOWLING") Then
            Me.PanelSolver.Location = Me.PanelTpv.Location
            Me.PanelTpv.Visible = False
            Me.PanelSolver.Visible = True
            Me.PanelSolver.Visible = True
        ElseIf UCase(_tpv).Contains("TRENES SOLVER") Then
            Me.Label1.Text = "Ferrocarril Demo"
            Me.PictureBox4.Location = Me.PictureBox3.Location
            Me.PictureBox3.Visible = False
            Me.PictureBox4.Visible = True
        ElseIf UCase(_tpv).Contains("LAS GERUNDRARAS") Then
            Me.PanelGrati.Location = Me.PanelTpv.Location
            Me.PanelTpv.Visible = False
            Me.PanelGrati.Visible = True
        ElseIf UCase(_tpv).Contains("ZOORAMA") Then
            Me.PanelGrati.Location = Me.PanelTpv.Location
            Me.PanelTpv.Visible = False
            Me.PanelGrati.Visible = True
        ElseIf UCase(_tpv).Contains("KART RACER") Then
            Me.Label1.Text = "Karting Demo"
        Else
            Me.PanelSolver.Location = Me.PanelTpv.Location
            Me.PanelTpv.Visible = False
            Me.PanelSolver.Visible = True
            Me.PanelSolver.Visible = True
        End If

        ' With a sender configured, the change-sender button takes the register button's place and
        ' every send option is enabled. Without one, all of them are disabled and the user box is
        ' cleared.
        If Me._remitente Then
            cmdCambioRemitente.Location = cmdAlta.Location
            cmdCambioRemitente.Visible = True
            cmdAlta.Visible = False
            Me.txtUser.Text = DatabaseHelpers.CurrentSendKey
            Me.cmdComprar.Enabled = True
            Me.cmdInformes.Enabled = True
            Me.cmdEnvioIndividual.Enabled = True
            Me.cmdPlantillas.Enabled = True
            Me.cmdPromos.Enabled = True
            Me.cmdCitas.Enabled = True
            Me.cmdCumples.Enabled = True
            Me.cmdDeudas.Enabled = True
            Me.cmdCadBonos.Enabled = True
            Me.cmdGenericos.Enabled = True
        Else
            Me.txtUser.Text = ""
            Me.cmdComprar.Enabled = False
            Me.cmdInformes.Enabled = False
            Me.cmdEnvioIndividual.Enabled = False
            Me.cmdPlantillas.Enabled = False
            Me.cmdPromos.Enabled = False
            Me.cmdCitas.Enabled = False
            Me.cmdCumples.Enabled = False
            Me.cmdDeudas.Enabled = False
            Me.cmdCadBonos.Enabled = False
            Me.cmdGenericos.Enabled = False
        End If
        DatabaseHelpers.ResetPanel(Me.Frame4)

        ' These two buttons end up hidden whether or not a sender is configured.
        Me.cmdCitas.Visible = False
        Me.cmdCadBonos.Visible = False

    End Sub

    Private Sub lblTitulo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitulo.Click

        ' Removes "Backup" from the title and lower-cases the rest to find a shortcut in the
        ' startup folder. For example, "MensajesBackup" gives "mensajes.url". Replace is case
        ' sensitive here and runs before LCase, so a lower-case "backup" is not removed. Nothing
        ' happens if the file does not exist.
        If IO.File.Exists(Application.StartupPath & "\" & LCase(Replace(Me.lblTitulo.Text, "Backup", "")) & ".url") Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\" & LCase(Replace(Me.lblTitulo.Text, "Backup", "")) & ".url")
        End If
    End Sub

    Private Sub Bandera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bandera.Click

    End Sub

    Private Sub fr_cabecera_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.backcolor = _colorizer.ObtenerColor_Foco
    End Sub

    Private Sub fr_cabecera_BackgroundImageChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.backcolor = _colorizer.ObtenercolorTextBox
    End Sub

    Private Sub cmdAlta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlta.Click
        'hay que recoger los datos del usuario
        'primero hay que darle de alta en la tabla de clientes y después añadir los datos como remitente
        'lo que es aniversario tb los dejamos en blanco o el propio día de hoy
        Dim loc As New Point(Me.Left + frHijo.Left + fr_menu.Left + 3, Me.Top + frHijo.Top + fr_menu.Top + 23)
        Dim sz As Size = fr_menu.Size
        sz.Height = frHijo.Height - fr_menu.Top
        Dim frm As New frmAlta(_bd, _ut, loc, sz)

        ' Only an OK result marks the sender as registered and rebuilds the start screen, which
        ' enables the send buttons.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtUser.Text = DatabaseHelpers.CurrentSendKey
            cmdCambioRemitente.Location = cmdAlta.Location
            cmdCambioRemitente.Visible = True
            cmdAlta.Visible = False
            Me._remitente = True
            Me.PantallaInicial()
        End If
    End Sub

    Private Sub cmdComprar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComprar.Click
        'habrá que llamar al formulario de compra de mensajes extras
        If Me._remitente And DatabaseHelpers.IsServerReachable() Then
            Me.frCompra.Location = Me.fr_menu.Location
            Me.fr_menu.Visible = False
            Me.frCompra.Visible = True
        Else
            MsgBox("Opción disponible solo para clientes dados de alta para el envío de SMS.", vbInformation, "SMS")
        End If

    End Sub

    Private Sub DatosRemitente()
        'aquí miramos una función que nos relleno las variables remitente 
        DatabaseHelpers.LoadCurrentSendKey(_bd)
        DatabaseHelpers.LoadConfigSendKey(_bd)


        ' Both keys must be non-empty; otherwise _remitente stays False, because this method never
        ' sets it back to False.
        If DatabaseHelpers.CurrentSendKey.Length > 0 And DatabaseHelpers.ConfigSendKey.Length > 0 Then
            Me._remitente = True
        End If


    End Sub

    Private Sub cmdInformes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInformes.Click
        'AQUI LLAMARIAMOS A UN FORMULARIO DESDE DONDE SELECCIONAREMOS EL INFORME DESEADO.
        Dim _loc As Point = New Point(Me.Left + frHijo.Left + fr_menu.Left + 3, Me.Top + frHijo.Top + fr_menu.Top + 23)
        Dim _sz As Size = fr_menu.Size
        _sz.Height = frHijo.Height - fr_menu.Top
        ' The reports and change-sender forms are shown without a modal dialog and are obtained
        ' through their own Instance properties, while the individual send form below is shown as
        ' a dialog.
        Dim frm As frmInformes = frmInformes.Instance(_bd, _ut, _loc, _sz)
        frm.Show()

    End Sub

    Private Sub cmdCambioRemitente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCambioRemitente.Click
        'llamamos a un formulario de cambio de remitente.
        Dim _loc As Point = New Point(Me.Left + frHijo.Left + fr_menu.Left + 3, Me.Top + frHijo.Top + fr_menu.Top + 23)
        Dim _sz As Size = fr_menu.Size
        _sz.Height = frHijo.Height - fr_menu.Top
        Dim frmC As frmCambioRemitente = frmCambioRemitente.Instance(_bd, _ut, _loc, _sz)
        frmC.Show()

    End Sub

    Private Sub cmdEnvioIndividual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnvioIndividual.Click
        'llamada al formulario de envío de mensaje individual.


        Dim _loc As Point = New Point(Me.Left + frHijo.Left + fr_menu.Left + 3, Me.Top + frHijo.Top + fr_menu.Top + 23)
        Dim _sz As Size = fr_menu.Size
        _sz.Height = frHijo.Height - fr_menu.Top
        Dim frm As frmEnvioIndividual = frmEnvioIndividual.Instance(_bd, _ut, _loc, _sz, -1, "")
        frm.ShowDialog()

    End Sub

    Private Sub cmdPlantillas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlantillas.Click
        'LANZAMOS EL FORMULARIO DE PLANTILLAS
        Dim frP As frmPlantillas = frmPlantillas.Instance(_bd, _ut, False)
        frP.Show()
    End Sub

    Private Sub cmdPromos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPromos.Click
        Dim frm As frmPromociones = frmPromociones.Instance(_bd, _ut)
        frm.Show()
    End Sub

    Private Sub cmdCitas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCitas.Click
        Dim frm As frmCitas = frmCitas.Instance(_bd, _ut)
        frm.Show()
    End Sub

    Private Sub cmdCumples_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCumples.Click
        'vamos a sacar los datos de los clientes que cumplen años

        Dim _datos As DataSet = DatabaseHelpers.GetDailyDataSet(_bd)

        ' The button's text is passed twice, presumably as the list form's title and as the kind
        ' of list it shows.
        Dim frm As frmListaClientesPromos = frmListaClientesPromos.Instance(_bd, _ut, cmdCumples.Text, _datos, cmdCumples.Text)

        frm.ShowDialog
    End Sub


    Private Sub cmdDeudas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeudas.Click
        'vamos a sacar acá los clientes que tienen deudas
        Dim _datos As New DataSet
        ' Each of these list buttons builds a new list form, shows it as a dialog and disposes of
        ' it once it closes.
        Dim strSQL As String = "SELECT na AS Nombre, apellido1 AS Apellido1,telef AS Telefono FROM sms_deudas "
        Dim da As New OleDbDataAdapter(strSQL, _bd.conexion)
        da.Fill(_datos, "sms_deudas")
        Dim frmC As frmListaClientesPromos = New frmListaClientesPromos(_bd, _ut, cmdDeudas.Text, _datos, cmdDeudas.Text)
        frmC.ShowDialog
        frmC.Dispose()
    End Sub

    Private Sub cmdCadBonos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCadBonos.Click
        'vamos a listar los bonos próximos a expirar
        Dim _datos As New DataSet
        ' Selects bonuses whose fval lies between now and 30 days from now. Both dates are
        ' formatted with _Convertir and wrapped in # delimiters as date literals for the OLE DB
        ' query.
        Dim strSQL As String = "SELECT * FROM sms_bonos WHERE fval BETWEEN #" & Format(Date.Now, _Convertir) & "# AND #" & Format(Date.Now.AddDays(30), _Convertir) & "# "
        Dim da As New OleDbDataAdapter(strSQL, _bd.conexion)
        ' The result table is named "sms_deudas" here as well, the same name used by the debts and
        ' generic lists.
        da.Fill(_datos, "sms_deudas")
        Dim frm As New frmListaClientesPromos(_bd, _ut, cmdCadBonos.Text, _datos, cmdCadBonos.Text)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub cmdGenericos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGenericos.Click
        'vamos a poder enviar a los genéricos
        Dim _datos As New DataSet
        Dim strSQL As String = "SELECT * FROM sms_generica"
        Dim da As New OleDbDataAdapter(strSQL, _bd.conexion)
        da.Fill(_datos, "sms_deudas")
        Dim frmC As frmListaClientesPromos = New frmListaClientesPromos(_bd, _ut, cmdGenericos.Text, _datos, cmdGenericos.Text)
        frmC.ShowDialog
        frmC.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'SACAMOS UNA PAGINA DESDE DONDE COMPRAREMOS MENSAJES Y ME LLEVARA A LA PAGUINA CORRESPONDIENTE
        System.Diagnostics.Process.Start("http://www.tienda-mensajes.example/compra/")
    End Sub

    ''' <summary>
    ''' Returns the open form if there is one, bringing it to the front. A new form is built when
    ''' there is none yet or the old one has been disposed.
    ''' </summary>
    Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1) As frmPrincipal
        Get
            If _instancia Is Nothing OrElse _instancia.IsDisposed Then
                _instancia = New frmPrincipal(_bd, _ut)
            Else
                _instancia.Activate()
            End If
            Return _instancia
        End Get
    End Property

    ''' <summary>
    ''' InitializeComponent must run before resizing and colouring, because both work on the
    ''' controls it creates. Both constructors end by calling this method.
    ''' </summary>
    Public Sub lanzarPrincipal()
        'aquí creamos el color y demas
        InitializeComponent()
        Dim oRedimensionar As New Redimensionar.Redimensionar
        oRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        _colorizer = New Redimensionar.Colorear(_bd.conexion, _ut.disco_num, _ut.proc)
        _colorizer.ColorearFormulario(Me)

        ' This assignment replaces any _tpv value set earlier in the constructor. DameImagen then
        ' runs on the same connection to load the flag.
        Me._tpv = obtenerNombreBD()
        DameImagen()

        DatabaseHelpers.AlternateColor = Me._colorizer.Obtenercolorletra
        DatabaseHelpers.HighlightColor = Me.cmd_Salir.FlatAppearance.BorderColor
        Me.txtUser.ForeColor = Color.Red
    End Sub

    ''' <summary>
    ''' Takes the database file name up to its first dot and upper-cases it. For example, a data
    ''' source of ps_tpv.mdb gives "PS_TPV". For "trenes" or "bowling" connections, the connection's
    ''' Database property is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim _tpv As String = ""
        'dependiendo de la base de datos de la que procedamos mandaremos uno u otro
        _tpv = Split(IO.Path.GetFileName(Me._bd.conexion.DataSource), ".")(0)

        If LCase(Me._bd.conexion.ConnectionString).Contains("trenes") Or LCase(Me._bd.conexion.ConnectionString).Contains("bowling") Then
            _tpv = Me._bd.conexion.Database
        End If
        Return UCase(_tpv)
    End Function

    Private Sub DameImagen()
        ' Any error from the query, the reader or the image load skips to the next statement, so
        ' the flag simply stays hidden.
        On Error Resume Next
        'debemos de abrir la tienda y ver qué imagen devuelve...
        Bandera.Image = Nothing
        Bandera.Visible = False
        Dim sql As String = "SELECT * FROM sms_configuracion"
        ' The configuration table name is suffixed with the client id and then the store. For
        ' example, idCliente 3 and tienda 2 give sms_configuracion_3_2. The store is added only
        ' when a client id is present.
        If _bd.idCliente > -1 Then
            sql = sql & "_" & _bd.idCliente
            If _bd.tienda > -1 Then
                sql = sql & "_" & _bd.tienda
            End If
        End If

        Dim dr As DataTableReader = _bd.ConsultaBD_DataTableReader(sql)


        If dr.Read() Then
            ' Only the first row's Bandera column is used, as a file name relative to the startup
            ' folder. The flag becomes visible only if the image actually loaded.
            If IO.File.Exists(Application.StartupPath & "\" & dr("Bandera")) Then

                Bandera.Load(Application.StartupPath & "\" & dr("Bandera"))
                Bandera.Visible = (Bandera.Image IsNot Nothing)
            End If
        End If
        On Error GoTo 0
    End Sub

    Sub AbroConexionInformes()
        ' Builds a Jet 4.0 connection to sms_informes.mdb in the startup folder and stores it on
        ' DatabaseHelpers. The connection is created here but not opened.
        Dim _cadConIF As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\sms_informes.mdb"
        DatabaseHelpers.SharedConnection = New OleDbConnection(_cadConIF)
    End Sub
End Class
