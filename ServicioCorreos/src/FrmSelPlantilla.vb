''' <summary>
''' Lists the email templates stored in tf_plantilla_email in a grid and lets the user delete one or
''' continue with a chosen template. The form either uses the caller's connection and utilities or
''' opens its own, and the Instance property shares one live copy. Loading places the bottom panel,
''' fills the grid and shows the highest tf_id in correos_enviados. Clicking a template row's borrar
''' column deletes it after confirmation. Clicking any other cell passes the template name to the
''' client list form when clientes_grupo_tienda is set, or to the filter form otherwise, and then
''' closes this form.
''' </summary>
Public Class FrmSelPlantilla

    Dim db As ConexionBD.ConexionBD
    Dim _resizer As Redimensionar.Redimensionar
    Dim _colorizer As Redimensionar.Colorear
    Dim Utils As Utilidades.Utilidades1
    ''' <summary>
    ''' Starts as countries.España and changes only when a constructor finds one of the known
    ''' servers in the connection string.
    ''' </summary>
    Dim _databaseKind As String = countries.España
    ''' <summary>
    ''' Set only by the two-argument constructor, for connection strings containing "server=26.". It
    ''' decides which form a row click opens.
    ''' </summary>
    Private clientes_grupo_tienda As Boolean = False
    ''' <summary>
    ''' Shared by every call to Instance, so at most one live form is handed out through it.
    ''' </summary>
    Private Shared _frmInstance As FrmSelPlantilla

    ''' <summary>
    ''' Resizing and colouring come after InitializeComponent because they work on the controls and
    ''' the designer size it sets up.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)
        db = _bd
        Utils = _ut

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Añada cualquier inicialización después de la llamada a InitializeComponent().

        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        'Colorear el formulario
        Dim coloreador As New Redimensionar.Colorear(db.conexion, Utils.disco_num, Utils.proc)
        coloreador.ColorearFormulario(Me)

        ' Both sides are upper-case, so the server match ignores case. The first match wins, and
        ' an unmatched string keeps the España default.
        If UCase(db.conexion.ConnectionString).Contains("SERVER=DBCENTRAL.EXAMPLE") Then
            _databaseKind = countries.Garrevia
        ElseIf UCase(db.conexion.ConnectionString).Contains("SERVER=DBREGIONAL.EXAMPLE") Then
            _databaseKind = countries.Belvino
        ElseIf LCase(db.conexion.ConnectionString).Contains("server=26.") Then
            _databaseKind = countries.Garrevia
            clientes_grupo_tienda = True
        End If

        cargarBanderaIdioma()
    End Sub

    ''' <summary>
    ''' Opens its own connection and builds Utilidades with empty strings. It never sets
    ''' clientes_grupo_tienda, so row clicks always open the filter form.
    ''' </summary>
    Public Sub New()
        db = ConexionBD.ConexionBD.AbrirConexion()
        Utils = New Utilidades.Utilidades1(db.conexion, "", "", "", System.Windows.Forms.Application.StartupPath)

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Añada cualquier inicialización después de la llamada a InitializeComponent().

        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        'Colorear el formulario
        Dim coloreador As New Redimensionar.Colorear(db.conexion, Utils.disco_num, Utils.proc)
        coloreador.ColorearFormulario(Me)

        If UCase(db.conexion.ConnectionString).Contains("SERVER=DBCENTRAL.EXAMPLE") Then
            _databaseKind = countries.Garrevia
        ElseIf UCase(db.conexion.ConnectionString).Contains("SERVER=DBREGIONAL.EXAMPLE") Then
            _databaseKind = countries.Belvino
        End If

        cargarBanderaIdioma()
    End Sub

    ''' <summary>
    ''' Only the first call, or the first after the form is closed, builds the form. Later calls ignore _bd and _ut and just bring the
    ''' existing form to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1) As FrmSelPlantilla
        Get
            If (_frmInstance Is Nothing OrElse _frmInstance.IsDisposed) Then
                _frmInstance = New FrmSelPlantilla(_bd, _ut)
            Else
                _frmInstance.Activate()
            End If
            Return _frmInstance
        End Get
    End Property

    Private Sub cargarBanderaIdioma()
        ' Errors are skipped. The flag is cleared and hidden first, so any failed query, missing
        ' file or bad image leaves it hidden.
        On Error Resume Next
        Bandera.Image = Nothing
        Bandera.Visible = False
        Dim sql As String
        sql = "SELECT * FROM tf_fotos WHERE tf_grupo='Banderas'"
        ' The store filter is added only inside the client filter. For example, idCliente 5 with
        ' tienda -1 adds only "and tf_usuario=5".
        If db.idCliente > -1 Then
            sql = sql & " and tf_usuario=" & db.idCliente
            If db.tienda > -1 Then
                sql = sql & " And tf_tienda=" & db.tienda
            End If
        End If
        Dim lector As DataTableReader = db.ConsultaBD_DataTableReader(sql)
        ' Only the first matching photo row is used.
        If lector.Read() Then
            If IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Fotos\" & lector("tf_foto")) Then
                Bandera.Load(System.Windows.Forms.Application.StartupPath & "\Fotos\" & lector("tf_foto"))
                Bandera.Visible = Bandera.Image IsNot Nothing
            End If
        End If
        On Error GoTo 0
    End Sub

    Private Sub SelPlantilla_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Puts the separator 20 pixels above the bottom of the screen's working area, whatever the
        ' form's own height.
        SeparacionPanelInferior.Top = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - SeparacionPanelInferior.Size.Height - 20
        dgvPlantillas()
        CargarDatos()
    End Sub

    Public Sub CargarDatos()

        Dim sql As String = "SELECT MAX(tf_id) as ID FROM correos_enviados"
        Dim lector As DataTableReader = db.ConsultaBD_DataTableReader(sql)

        If lector.Read Then

            ' MAX returns one row even when the table is empty, with a NULL value, so the label
            ' becomes an empty string.
            lblID.Text = IIf(IsDBNull(lector("ID")), "", lector("ID"))

            lblDisponibles.Text = IIf(IsDBNull(lector("tr_disponibles")), "No disponibles", lector("tr_disponibles"))

            lblEnviados.Text = IIf(IsDBNull(lector("tr_enviados")), "No disponibles", lector("tr_enviados"))

            lblID.Visible = True
            lblDisponibles.Visible = True
            lblEnviados.Visible = True

            Label5.Visible = True
            Label7.Visible = True
            Label9.Visible = True

        End If

        lector.Close()
    End Sub

    Private Sub dgvPlantillas()
        Dim sql As String = "SELECT * from tf_plantilla_email"
        Dim dt As DataTable = db.ConsultaBD_DataTable(sql)
        grid_Plantillas.DataSource = dt
    End Sub

    Private Sub btnNuevo_Click(sender As Object, e As EventArgs) Handles btnNuevo.Click
        Dim _frmPlantillas As New frmPlantillas(db, Utils)
        _frmPlantillas.Show()
    End Sub

    Private Sub bt_salir_Click(sender As Object, e As EventArgs) Handles bt_salir.Click

        Me.Close()

    End Sub

    Private Sub grid_Plantillas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Plantillas.CellClick
        ' Header clicks arrive with RowIndex -1 and are ignored.
        If e.RowIndex >= 0 Then
            Dim row As DataGridViewRow = sender.Rows(e.RowIndex)
            If e.ColumnIndex = sender.Columns("borrar").Index Then
                Dim boton_borrarpulsado As MsgBoxResult = MsgBox("Estas seguro de borrar esta plilla ¿?", MsgBoxStyle.YesNo, "Borrar plantilla")
                If boton_borrarpulsado = MsgBoxResult.Yes Then
                    ' Single quotes are doubled, so O'Neil becomes O''Neil in the condition. Every
                    ' template with that name is deleted, and the grid is then reloaded.
                    db.Delete_BD_Local("tf_plantilla_email", "tf_nombre_plantilla='" & row.Cells("Nombre").Value.ToString.Replace("'", "''") & "'")
                    dgvPlantillas()
                End If
            Else
                If clientes_grupo_tienda = True Then

                    IrAListadoclientes(row.Cells("Nombre").Value.ToString, "ClientesSupermercado")

                Else
                    Dim filtro As New frmFiltro(db, Utils, row.Cells("Nombre").Value.ToString)
                    filtro.ShowDialog()
                End If

                ' Runs only after the modal form opened above has been closed, including the path
                ' that hides and reshows this form.
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the newest client by Numero_Cliente joined with any sent mails. It hides this form
    ''' while the modal client list is open and shows it again when that list is closed.
    ''' </summary>
    Public Sub IrAListadoclientes(nombre_plantilla As String, tipo As String)
        Dim mostraradvertencia As Boolean = False
        Dim condicionbusqueda As String = ""
        Dim existe_asunto As Boolean = False
        Dim existe_actividad_realizada As Boolean = False
        Dim sql As String = "SELECT * FROM `tf_listado_clientes_base_datos` " &
    "INNER JOIN tf_clientes ON tf_listado_clientes_base_datos.Columna_1 = tf_clientes.Numero_Cliente " &
    "LEFT JOIN correos_enviados ON tf_clientes.Correo = correos_enviados.tf_cliente_email"
        sql = sql & " ORDER BY tf_clientes.`Numero_Cliente` DESC LIMIT 1"
        mostraradvertencia = True
        If mostraradvertencia Then
            Me.Hide()
            Dim listadoClientes As New frmListadoClientesGestion(db, Utils, sql, existe_asunto, existe_actividad_realizada, condicionbusqueda, nombre_plantilla, tipo)
            listadoClientes.ShowDialog()
            Me.Show()
        End If
    End Sub
End Class
