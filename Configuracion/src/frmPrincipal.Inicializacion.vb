' Sets up the main configuration form and its layout. Either constructor first stores the database
' connection and utilities, then builds the designer controls and resizes them to the primary
' screen's working area. It colours them, picks `_selectedPath` from text found in the connection
' string, and finally calls `InhabilitarControlesEmpleadosSinAcceso`. On Load, the panels are laid
' out, colours are taken from the colourizer and the configuration is loaded. One touch panel is
' built per row of `dbo.Bandera`, and `_selectedPath` then decides which buttons are shown or
' moved. On closing, an update search dialog appears on the 16th day of the month.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private _canSave As Boolean = False
    ''' <summary>
    ''' Background given to a number text box while it has focus.
    ''' </summary>
    Private _accentColor As Drawing.Color = Drawing.Color.Yellow
    Private _numeroDisco As String = ""
    Private _pendingText As String = ""
    Private _isEnabled As Boolean = False
    ''' <summary>
    ''' Kept as `CERRTPV` when no connection-string check matches; the Load handler only reacts to
    ''' `CERRA`, `DISTRIBUIDOR` and `CERRADURASCOM`.
    ''' </summary>
    Private _selectedPath As String = "CERRTPV"

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado)
        MyBase.New()

        _conexionBd = _bd
        _employeePermissions = _empleadoAcceso
        _utilities = _ut
        ' `_utilities` must be assigned just above, because the disk number and `proc` values are
        ' read from it here.
        _numeroDisco = _utilities.disco_num
        _pendingText = _utilities.proc
        InitializeComponent()
        _nombreBd = obtenerNombreBD()
        'Redimensiona el formulario
        Dim rd As New Redimensionar.Redimensionar
        ' Passes the form's designed size together with the working area, so the helper receives
        ' both the old and the target dimensions.
        rd.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        'PONEMOS EN COLOR LOS CONTROLES
        _colorizador = New Redimensionar.Colorear(_conexionBd.conexion, _utilities.disco_num, _utilities.proc)
        _colorizador.ColorearFormulario(Me)
        ' The checks run in order and the first match wins. A connection string containing both
        ' `CIME` and `MIRILLA` gives `CERRA`. `UCase` makes the test case-insensitive.
        If UCase(_conexionBd.conexion.ConnectionString).Contains("CIME") Then
            _selectedPath = "CERRA"
        ElseIf UCase(_conexionBd.conexion.ConnectionString).Contains("CERRADURASCOM") Then
            _selectedPath = "CERRADURASCOM"
        ElseIf UCase(_conexionBd.conexion.ConnectionString).Contains("MIRILLA") Then
            _selectedPath = "MIRILLA"
        ElseIf LCase(_conexionBd.conexion.ConnectionString).Contains("clientea") Or LCase(_conexionBd.conexion.ConnectionString).Contains("clienteb") Then
            _isEnabled = True
            _selectedPath = "CERRA"
        End If

        ' Runs last, so it works on controls that already exist, resized and coloured.
        InhabilitarControlesEmpleadosSinAcceso()
    End Sub

    ''' <summary>
    ''' Opens its own connection and builds the utilities with `C:` for both disk values and
    ''' `CERRTPV` as the path.
    ''' </summary>
    Sub New()
        MyBase.New()

        _conexionBd = ConexionBD.ConexionBD.AbrirConexion()
        _numeroDisco = "C:"
        _pendingText = "C:"
        _utilities = New Utilidades.Utilidades1(_conexionBd.conexion, _numeroDisco, _pendingText, "CERRTPV", Application.StartupPath)

        InitializeComponent()
        _nombreBd = obtenerNombreBD()
        'Redimensiona el formulario
        Dim rd As New Redimensionar.Redimensionar
        rd.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' Unlike the other constructor, there is no `MIRILLA` check, `_isEnabled` stays False, and
        ' the path is chosen before colouring.
        If UCase(_conexionBd.conexion.ConnectionString).Contains("CIME") Then
            _selectedPath = "CERRA"
        ElseIf UCase(_conexionBd.conexion.ConnectionString).Contains("CERRADURASCOM") Then
            _selectedPath = "CERRADURASCOM"
        ElseIf LCase(_conexionBd.conexion.ConnectionString).Contains("clientea") Or LCase(_conexionBd.conexion.ConnectionString).Contains("clienteb") Then
            _selectedPath = "CERRA"
        End If

        'PONEMOS EN COLOR LOS CONTROLES
        _colorizador = New Redimensionar.Colorear(_conexionBd.conexion, _utilities.disco_num, _utilities.proc)
        _colorizador.ColorearFormulario(Me)
        InhabilitarControlesEmpleadosSinAcceso()
    End Sub

    Private Sub AlCerrarFormulario(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim diaBuscar As Integer = 16
        ' Only on the 16th does closing show the modal update search, and closing waits until that
        ' dialog is dismissed.
        If Date.Now.Day = diaBuscar Then
            Dim Buscar As New Buscar_Actualizaciones.frmBuscar(_conexionBd, _utilities)
            Buscar.ShowDialog()
        End If
        ' Reset whether or not the dialog ran.
        _defaultInstance = Nothing
    End Sub

    Private Sub AlCargarFormulario(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must come before `DisponerPaneles`, which places `frConfiguracion2` at this label's Top.
        lb_localizacion.Top = Panel1.Height + 10

        ColorearInfoEspecial()
        DisponerPaneles()

        ' Relies on `_colorizador`, which both constructors create before Load.
        Me.BackColor = _colorizador.ObtenerColor_Barras
        txtHelp.BackColor = _colorizador.ObtenerColor_Foco

        LoadConfiguration()

        CargarBotones()
        ' `cmdYoutube` shares `cmdAyuda`'s spot; both are hidden for `CERRA` and `DISTRIBUIDOR`.
        cmdYoutube.Location = cmdAyuda.Location


        If _selectedPath = "CERRA" Then

            cmdAyuda.Visible = False
            cmdYoutube.Visible = False
        End If


        If _selectedPath = "DISTRIBUIDOR" Then

            cmdAyuda.Visible = False
            cmdYoutube.Visible = False
        End If

        'ESTA OPCION ES CAMBIADA A NIVEL INTERNO PARA PODER DESINSTALAR EN VERSIONES DE PRUEBA
        If _selectedPath = "CERRADURASCOM" Then
            ' Order matters: `cmdEliminarDatosPrueba` takes `cmdContratro`'s old position before
            ' `cmdContratro` is moved onto `cmdConfCajetin`'s.
            cmdEliminarDatosPrueba.Location = cmdContratro.Location
            cmdIncidencias.Location = cmdDisenoTicket.Location
            cmdContratro.Location = cmdConfCajetin.Location


            cmdDisenoTicket.Visible = True
            Button2.Visible = True
            cmdConfCajetin.Visible = True
        End If
    End Sub
    Private Sub DisponerPaneles()
        frConfiguracion1.Visible = True
        frConfiguracion2.Visible = True
        'DISTRIBUYE LOS CONTROLES
        frConfiguracion2.Top = lb_localizacion.Top
        frConfiguracion2.Left = lb_localizacion.Left


        ' `Panel2` starts below `Panel1`, a 40-pixel gap and the configuration panel. For example,
        ' 60 + 40 + 300 puts it at 400.
        Panel2.Top = Panel1.Height + 40 + frConfiguracion2.Height
        ' `frConfiguracion1` is laid exactly over `frConfiguracion2`, with the same location and
        ' size; both are made visible.
        frConfiguracion1.Location = frConfiguracion2.Location

        frConfiguracion2.Width = Me.ClientSize.Width
        frConfiguracion1.Size = frConfiguracion2.Size

        lb_facturas.Location = Lb_general.Location

        ' Places the label 10 pixels to the left of the invoice number box.
        lblInfoNumero.Left = txtNumFactura.Left - lblInfoNumero.Width - 10
        PicModFac2.Location = PicModFac1.Location
        ' Chains the info picture and then `lb_info` to the right edge of the control before each.
        picture_info.Left = chkDobleNumeracion.Width + chkDobleNumeracion.Left
        lb_info.Left = picture_info.Width + picture_info.Left
        'facturas normales a facturas especiales

        frInfoFactEspeciales.Size = Group_numeracion.Size
        ' Fixed position that does not depend on the resized form.
        frInfoFactEspeciales.Location = New Point(500, 160)
        frInfoFactEspeciales.Visible = True

    End Sub

    Private Sub ColorearInfoEspecial()

        frInfoFactEspeciales.BackColor = Drawing.Color.DarkRed
        Label28.ForeColor = Drawing.Color.WhiteSmoke
        Label29.ForeColor = Drawing.Color.WhiteSmoke


    End Sub

    Private Sub AbrirEnlaceExterno(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYoutube.Click
        Process.Start("https://www.youtube.com/watch?v=XXC17_Ez1t8")
    End Sub
    Private Sub CerrarDialogo(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub PintarControl(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCuenta.GotFocus, txtPresupuesto.GotFocus, txtAlbaran.GotFocus, txtNumFactura.GotFocus, txtEspecial3.GotFocus, txtEspecial2.GotFocus, txtEspecial1.GotFocus, txtBoleta.GotFocus, txtAbono.GotFocus
        ' `sender` is used late-bound, so this handler works for any of the listed text boxes.
        sender.BackColor = _accentColor
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub EstablecerFondoBlanco(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCuenta.LostFocus, txtPresupuesto.LostFocus, txtAlbaran.LostFocus, txtNumFactura.LostFocus, txtEspecial3.LostFocus, txtEspecial2.LostFocus, txtEspecial1.LostFocus, txtBoleta.LostFocus, txtAbono.LostFocus
        ' Only the background is restored; the blue text colour set on focus stays.
        sender.BackColor = Drawing.Color.White
    End Sub

    Private Sub CargarBotones()

        Dim lista As New List(Of Object)
        Dim existeConsulta As String = "Select * FROM dbo.Bandera"

        ' Each row yields one panel: `Nombre` becomes the label text and `Imagen` the file name
        ' looked up under `Recursos`.
        Dim dt As DataTable = _conexionBd.ConsultaBD_DataTable(existeConsulta)
        For Each datarow As DataRow In dt.Rows
            Dim bandera = New PanelData(datarow("Nombre").ToString, datarow("Imagen").ToString)

            objpanel_Bandera = New PanelTactil.ObjetoPanel
            objpanel_Bandera = Me.CrearObjetoPanel(bandera, 7)


            ' Every panel's click goes to `panelClickBoton_crearBoton`, carrying the `PanelData`
            ' stored in `Valor`.
            AddHandler objpanel_Bandera.ClickBoton, AddressOf panelClickBoton_crearBoton
            lista.Add(objpanel_Bandera)
        Next
    End Sub

    Public Function CrearObjetoPanel(ByVal valor As Object, ByVal tamLetra As Integer) As PanelTactil.ObjetoPanel
        Dim ObjPanel As New PanelTactil.ObjetoPanel
        ' `CType` throws if `valor` is not a `PanelData`.
        Dim bandera As PanelData = CType(valor, PanelData)
        ObjPanel = New PanelTactil.ObjetoPanel
        If IsDBNull(bandera.Value) = False Then
            If bandera.Value.Length > 0 Then
                ' The image is loaded only for a non-empty value whose file exists; otherwise the
                ' panel has no picture even though `MostrarImagen` is True.
                If IO.File.Exists(Application.StartupPath & "\Recursos\" & bandera.Value) Then ObjPanel.ImagenPictureBox = System.Drawing.Bitmap.FromFile(Application.StartupPath & "\Recursos\" & bandera.Value)
            End If
        End If
        ObjPanel.MostrarImagen = True
        ObjPanel.VisibleLabel = True
        ObjPanel.AlineacionTextoLabel = ContentAlignment.BottomCenter
        ObjPanel.ColorLetraLabel = Drawing.Color.Black
        ObjPanel.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
        ' Arial bold at `tamLetra` points; `CargarBotones` passes 7.
        ObjPanel.FuenteTextoBoton = New System.Drawing.Font("Arial", tamLetra, System.Drawing.FontStyle.Bold)
        ObjPanel.TextoLabel = bandera.Key
        ObjPanel.VisibleLabel = True
        ObjPanel.Anchor = AnchorStyles.Top
        ObjPanel.Padding = New System.Windows.Forms.Padding(0, 0, 0, 0)
        ObjPanel.Valor = bandera
        Return ObjPanel
    End Function

    Private Sub MostrarDuracion(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPresupuesto.Scroll
        ' `Tag` keeps the raw slider value. The text reads `desactivado` when the value equals
        ' `time_off_deshabilitada`; otherwise 30, for example, shows `30 segundos`.
        lblDuracion.Tag = tbPresupuesto.Value
        If tbPresupuesto.Value = time_off_deshabilitada Then
            lblDuracion.Text = "desactivado"
        Else
            lblDuracion.Text = tbPresupuesto.Value & " segundos"
        End If
        ' Any scroll reveals the save button so the change can be stored.
        cmdGuardar.Visible = True
    End Sub


End Class
