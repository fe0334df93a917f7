' Shows a summary of mail statistics, with the ID and the available and sent counts, read from the
' first row of a database query. It also shows a logo image chosen by client and store, and opens
' a date-range dialog that leads to a statistics form, or a chart form. Both constructors set up
' resizing and colouring, pick the table name from the connection string, and load the logo. The
' Load event then positions the bottom panel and fills the labels. A shared instance lets callers
' reuse one open form.
Imports Redimensionar
Imports System.Data.SqlClient
Imports System.IO

Public Class FrmOpcionesEstadisticas

    Private _bd As ConexionBD.ConexionBD
    Private _ut As Utilidades.Utilidades1
    Private redimensionador As Redimensionar.Redimensionar
    Private coloreador As Redimensionar.Colorear
    ''' <summary>
    ''' Single form kept by Instance; it is replaced once disposed.
    ''' </summary>
    Private Shared _instance As FrmOpcionesEstadisticas
    ''' <summary>
    ''' Default table name, overwritten in the constructors when the connection string matches one
    ''' of the checked resources.
    ''' </summary>
    Private tabla_maestros As String = My.Resources.correo_maestros

    Private Sub CargarImagen()
        ' Any failure here (query, column, file load) is skipped silently; because the image was
        ' cleared and hidden first, the logo simply stays hidden.
        On Error Resume Next
        Bandera.Image = Nothing
        Bandera.Visible = False


        Dim miSql As String = My.Resources.imagenes_logos_seleccionar
        ' The client filter is added only for idCliente above -1, and the store filter only inside
        ' it. For example, idCliente 3 and tienda -1 give the base query plus the client clause
        ' ending in 3.
        If _bd.idCliente > -1 Then
            miSql = miSql & My.Resources.Where_cliente & _bd.idCliente

            ' Si estamos en un dominio puenta se buscara la imagen de la tienda asignada al dominio.
            If _bd.tienda > -1 Then
                miSql = miSql & My.Resources.And_tienda & _bd.tienda
            End If

        End If
        Dim dIma As DataTableReader = _bd.ConsultaBD_DataTableReader(miSql)
        ' Only the first returned row is used, and the image loads only if the file exists under
        ' the startup folder.
        If dIma.Read Then
            If File.Exists(Application.StartupPath & My.Resources.Barra & dIma(My.Resources.imagenes_foto)) Then
                Bandera.Load(Application.StartupPath & My.Resources.Barra & dIma(My.Resources.imagenes_foto))
                Bandera.Visible = (Bandera.Image IsNot Nothing)
            End If
        End If

        On Error GoTo 0

    End Sub


    ''' <summary>
    ''' The arguments matter only when a new form is built; a live instance is activated and
    ''' returned as is.
    ''' </summary>
    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1) As FrmOpcionesEstadisticas
        Get

            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New FrmOpcionesEstadisticas(_bd, _ut)
            Else
                _instance.Activate()
            End If
            Return _instance

        End Get
    End Property
    ''' <summary>
    ''' The fields are set before anything else because CargarImagen, called last, queries through
    ''' _bd.
    ''' </summary>
    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)

        Me._bd = _bd
        Me._ut = _ut

        ' Llamada requerida por el diseñador.
        InitializeComponent()

        'Redimensionamiento del form
        redimensionador = New Redimensionar.Redimensionar()
        redimensionador.CambiarTamaño(Me, MyBase.Width, MyBase.Height, Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)

        'Coloreado del form
        coloreador = New Redimensionar.Colorear(_bd.conexion, _ut.disco_num, _ut.proc)
        coloreador.ColorearFormulario(Me)

        ' The uppercased connection string is checked for the localhost resource first, so a
        ' string matching both resources gets the test table.
        If UCase(_bd.conexion.ConnectionString).Contains(My.Resources.localhost) Then
            tabla_maestros = My.Resources.correo_maestro_prueba
        ElseIf UCase(_bd.conexion.ConnectionString).Contains(My.Resources.DominioBueno) Then
            tabla_maestros = My.Resources.correo_maestro_demo
        End If

        CargarImagen()
    End Sub
    ''' <summary>
    ''' Opens its own connection and builds the utilities from resource table names, then repeats
    ''' the same setup as the other constructor.
    ''' </summary>
    Sub New()

        _bd = ConexionBD.ConexionBD.AbrirConexion
        _ut = New Utilidades.Utilidades1(_bd.conexion, My.Resources.tabla_ajustes, My.Resources.nombre_tabla, My.Resources.concepto_tabla, Application.StartupPath)

        ' Llamada requerida por el diseñador.
        InitializeComponent()

        'Redimensionamiento del form
        redimensionador = New Redimensionar.Redimensionar()
        redimensionador.CambiarTamaño(Me, MyBase.Width, MyBase.Height, Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)

        'Coloreado del form
        coloreador = New Redimensionar.Colorear(_bd.conexion, _ut.disco_num, _ut.proc)
        coloreador.ColorearFormulario(Me)

        If UCase(_bd.conexion.ConnectionString).Contains(My.Resources.localhost) Then
            tabla_maestros = My.Resources.correo_maestro_prueba
        ElseIf UCase(_bd.conexion.ConnectionString).Contains(My.Resources.DominioBueno) Then
            tabla_maestros = My.Resources.correo_maestro_demo
        End If

        CargarImagen()
    End Sub

    ''' <summary>
    ''' Only the first row is read. A null ID shows empty text and null counts show the default
    ''' text. The values and their captions become visible only when a row exists.
    ''' </summary>
    Public Sub CargarDatos()
        Dim Sql As String = My.Resources.select_estadisticas_fechas
        Dim dData As DataTableReader = _bd.ConsultaBD_DataTableReader(Sql)

        If dData.Read Then
            lblID.Text = IIf(IsDBNull(dData(My.Resources.estadisticas_id)), "", dData(My.Resources.estadisticas_id))
            lblDisponibles.Text = IIf(IsDBNull(dData(My.Resources.estadisticas_correos_dispo)), My.Resources.textoDefecto, dData(My.Resources.estadisticas_correos_dispo))

            lblEnviados.Text = IIf(IsDBNull(dData(My.Resources.estadisticas_correos_enviad)), My.Resources.textoDefecto, dData(My.Resources.estadisticas_correos_enviad))

            lblID.Visible = True
            lblDisponibles.Visible = True
            lblEnviados.Visible = True

            Label5.Visible = True
            Label7.Visible = True
            Label9.Visible = True

        End If

        ' The reader is closed whether or not a row was found.
        dData.Close()

    End Sub

    Private Sub FrmOpcionesEstadisticas_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Places the panel so its bottom edge sits 20 pixels above the bottom of the screen's
        ' working area.
        SeparacionPanelInferior.Top = Screen.PrimaryScreen.WorkingArea.Height - SeparacionPanelInferior.Size.Height - 20


        'Carga
        Call CargarDatos()

    End Sub

    ''' <summary>
    ''' The statistics form opens non-modally with the chosen dates only when the dialog returns OK;
    ''' the dialog is disposed in both cases.
    ''' </summary>
    Private Sub btnCorreosEnviados_Click(sender As Object, e As EventArgs) Handles lblCorreosEnviados.Click, btnCorreosEnviados.Click

        Dim nuevo As New FrmFechas(_bd, _ut)
        If nuevo.ShowDialog = DialogResult.OK Then
            Dim nuevaCop As New FrmEstadisticas(_bd, _ut, nuevo.fechaDesde, nuevo.fechaHasta)
            nuevaCop.Show()
        End If
        nuevo.Dispose()


    End Sub

    Private Sub bt_salir_Click(sender As Object, e As EventArgs) Handles bt_salir.Click
        Me.Close()

    End Sub

    Private Sub btnGrafico_Click(sender As Object, e As EventArgs) Handles btnGrafico.Click, lblGrafico.Click
        ' Each click creates and shows a new chart form.
        Dim g As New FrmGrafico(_bd, _ut)
        g.Show()
    End Sub
End Class
