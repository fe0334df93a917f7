''' <summary>
''' A filter form that, when built, scales itself to the primary screen's working area, applies
''' colours from Colorear, sets tipoBD from the connection string and shows a flag image read from
''' the database. On Load it reads the initial data and the number of decimals. The section buttons
''' pass their own caption as the type to IrAListadoclientes, which hides this form, shows
''' frmListadoClientesGestion modally with a filter built from that caption, and shows this form
''' again when the list closes. The connection and Utilidades1 object are either passed in or
''' created by the parameterless constructor.
''' </summary>
Public Class frmFiltroGestion
    Friend ColorFondo As Color
    Friend ColorTexto As Color
    ''' <summary>
    ''' Starts at 2 until CargarDatosIniciales replaces it, and becomes 0 if the stored value is
    ''' null; txt_un_Numerico_KeyPress reads it on each key press.
    ''' </summary>
    Friend NumeroDecimales As Integer = 2
    Friend DatoInicial As String

    Private _redimensionar As Redimensionar.Redimensionar
    Private coloreador As Redimensionar.Colorear
    Private utiles As Utilidades.Utilidades1
    ''' <summary>
    ''' Initial value, kept only when neither connection-string check in the constructor matches.
    ''' </summary>
    Private tipoBD As String = StringTable2.GetString(105639)
    ''' <summary>
    ''' Shared form kept by Instance and cleared by cmd_Salir_Click.
    ''' </summary>
    Shared instancia As frmFiltro


    Private bd As Global.ConexionBD.ConexionBD
    Private nomPlantilla As String

    Public Sub New(ByVal _bd As Global.ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _nomplantila As String)

        ' These fields must be set before the colouring and flag steps below, which read bd and
        ' utiles.
        Me.bd = _bd
        Me.utiles = _ut
        Me.nomPlantilla = _nomplantila

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ''Funciones para redimensionar el formulario
        Dim Redimensionador As New Redimensionar.Redimensionar()
        ' Scales the form from its designed width and height to the working area of the primary
        ' screen.
        Redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        coloreador = New Redimensionar.Colorear(Me.bd.conexion, Me.utiles.disco_num, Me.utiles.proc)
        Me.coloreador.ColorearFormulario(Me)
        ' The connection string is upper-cased before each Contains check, and the first check
        ' that matches decides tipoBD.
        If UCase(Me.bd.conexion.ConnectionString).Contains(StringTable2.GetString(105664)) Then
            tipoBD = StringTable2.GetString(105705)
        ElseIf UCase(Me.bd.conexion.ConnectionString).Contains(StringTable2.GetString(105734)) Then
            tipoBD = StringTable2.GetString(107289)
        End If

        Me.CargarBandera()

    End Sub

    Public Sub New()

        ' Opens its own connection rather than receiving one, then builds Utilidades1 over it.
        Me.bd = Global.ConexionBD.ConexionBD.AbrirConexion()
        Me.utiles = New Utilidades.Utilidades1(Me.bd.conexion, StringTable2.GetString(107300), StringTable2.GetString(107321), StringTable2.GetString(107342), Application.StartupPath)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ''Funciones para redimensionar el formulario
        Dim Redimensionador As New Redimensionar.Redimensionar()
        Redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        coloreador = New Redimensionar.Colorear(Me.bd.conexion, Me.utiles.disco_num, Me.utiles.proc)
        Me.coloreador.ColorearFormulario(Me)
        If UCase(Me.bd.conexion.ConnectionString).Contains(StringTable2.GetString(105664)) Then
            tipoBD = StringTable2.GetString(105705)
        ElseIf UCase(Me.bd.conexion.ConnectionString).Contains(StringTable2.GetString(105734)) Then
            tipoBD = StringTable2.GetString(107289)
        End If

        Me.CargarBandera()

    End Sub

    Shared ReadOnly Property Instance(ByVal _bd As Global.ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _nomplantila As String) As frmFiltro
        Get
            ' A new form is built when none exists or the last one was disposed; otherwise the
            ' existing one is brought to the front and the arguments are ignored.
            If instancia Is Nothing OrElse instancia.IsDisposed Then
                instancia = New frmFiltro(_bd, _ut, _nomplantila)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    Private Sub CargarBandera()

        ' Any error in the query or the image load moves on to the next statement, so the flag
        ' stays hidden unless an image is actually loaded.
        On Error Resume Next


        Me.Bandera.Image = Nothing
        Me.Bandera.Visible = False

        Dim ls_sql As String

        ls_sql = StringTable2.GetString(105816)
        ' The client condition is added only when idCliente is 0 or more, and the store condition
        ' only inside it; for example idCliente 5 with tienda -1 adds the client condition alone.
        If Me.bd.idCliente > -1 Then
            ls_sql = ls_sql & StringTable2.GetString(105873) & CStr(Me.bd.idCliente)
            If Me.bd.tienda > -1 Then
                ls_sql = ls_sql & StringTable2.GetString(963) & CStr(Me.bd.tienda)
            End If
        End If
        Dim dRead As DataTableReader = Me.bd.ConsultaBD_DataTableReader(ls_sql)
        ' Only the first row is used.
        If dRead.Read = True Then
            ' The path is the startup folder, a fixed text and the row's column value; the image
            ' is loaded only when that file exists.
            If System.IO.File.Exists(Application.StartupPath & StringTable2.GetString(105908) & dRead(StringTable2.GetString(105941))) Then
                Bandera.Load(Application.StartupPath & StringTable2.GetString(105908) & dRead(StringTable2.GetString(105941)))
                Bandera.Visible = Bandera.Image IsNot Nothing
            End If
        End If

        ' Restores normal error handling for the rest of the method.
        On Error GoTo 0


    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Clearing the shared field makes the next Instance call build a new form.
        instancia = Nothing
        Me.Close()


    End Sub

    Private Sub frmFiltro_Load(sender As Object, e As EventArgs) Handles Me.Load
        PantallaInicial()
        Me.CargarDatosIniciales()

    End Sub

    Public Sub PantallaInicial()

    End Sub

    ''' <summary>
    ''' Invocamos el formulario del listado de clientes
    ''' </summary>
    Public Sub IrAListadoclientes(ByVal tipo As String)
        Dim contCliente As Boolean = False
        Dim nif_cliente As String = StringTable2.GetString(117905)

        Dim enviar As Boolean = False
        Dim animacion As Boolean = False


        ' The type is joined directly into the filter text between fixed pieces.
        Dim ls_sqlWhere As String = StringTable2.GetString(120540) & tipo & StringTable2.GetString(929)


        ls_sqlWhere = ls_sqlWhere & StringTable2.GetString(120736)


        contCliente = True

        If contCliente = True Then
            ' The form is hidden while the list is shown modally and becomes visible again once
            ' the dialog closes.
            Me.Hide()
            Dim frm As New frmListadoClientesGestion(Me.bd, Me.utiles, ls_sqlWhere, enviar, animacion, nif_cliente, Me.nomPlantilla, tipo)
            frm.ShowDialog()
            Me.Show()
        End If

    End Sub


    Private Sub cmdAceptarSeccion_Click(sender As Object, e As EventArgs) Handles cmdAceptarSeccion.Click
        ' The button caption is the type sent to the client list.
        Me.IrAListadoclientes(cmdAceptarSeccion.Text)

    End Sub
    Private Sub TabControl1_DrawItem(sender As Object, e As EventArgs)

        sender.BackColor = Me.coloreador.ObtenerColor_Foco


    End Sub
    Private Sub txt_un_soloNumeros_KeyPress(ByVal sender As Object, e As KeyPressEventArgs)
        Dim Mi_comprobador As New Comprobaciones.Comprobaciones

        e.KeyChar = Mi_comprobador.textoSoloNumeros(e.KeyChar)
    End Sub

    'Para introducir datos numericas
    Private Sub txt_un_Numerico_KeyPress(ByVal sender As Object, e As KeyPressEventArgs)
        Dim Mi_comprobador As New Comprobaciones.Comprobaciones

        ' The decimal limit follows the NumeroDecimales value loaded in CargarDatosIniciales.
        e.KeyChar = Mi_comprobador.textoNumerico(e.KeyChar, sender, Me.NumeroDecimales)
    End Sub

    Private Sub TabControl1_MouseEnter(sender As Object, e As EventArgs)

        sender.BackColor = Me.coloreador.ObtenercolorTextBox


    End Sub
    Public Sub CargarDatosIniciales()
        ' Only the first row is read; null values fall back to empty text and 0 decimals.
        Dim drMSG As DataTableReader = Me.bd.ConsultaBD_DataTableReader(StringTable2.GetString(120250))

        If drMSG.Read Then
            DatoInicial = IIf(IsDBNull(drMSG(StringTable2.GetString(1173))), "", drMSG(StringTable2.GetString(1173)))
            NumeroDecimales = IIf(IsDBNull(drMSG(StringTable2.GetString(120333))), 0, drMSG(StringTable2.GetString(120333)))
        End If
    End Sub
    Private Sub frmFiltroGestion_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The caption of this button is the type passed on.
        Me.IrAListadoclientes(Button2.Text)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.IrAListadoclientes(Button3.Text)
    End Sub
End Class
