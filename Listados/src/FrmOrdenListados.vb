''' <summary>
''' Sort-order dialog. After OK, the caller reads the column name from orden; after Cancel it should
''' ignore it.
''' </summary>
Public Class frmOrdenListados
    'DECLARAMOS LAS VARIABLES CON ALCANCE EN TODO EL FORMULARIO
    Private clsPermisosEmpleado As PermisosEmpleado.PermisosEmpleado            'VARIABLE PARA LOS PERMISOS DE ACCESO
    Private EsServidor As Boolean = False                                       'INDICA SI EL SERVIDOR ES EL EQUIPO ACTUAL
    Private clsUtilidades As Utilidades.Utilidades1                             'VARIABLE PARA LAS UTILIDADES
    Private clsColores As Redimensionar.Colorear                                'VARIABLE PARA COLOREAR
    Private sNombreBD As String                                                 'NOMBRE DE LA BASE DE DATOS
    Private imagenNegocio As String = "\logoTrans.jpg"
    Private Shared instancia As frmOrdenListados
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado)
        clsBD = _bd
        clsUtilidades = _ut
        clsPermisosEmpleado = _empAcceso
        prCargarDatos()
    End Sub

    ''' <summary>
    ''' Opens its own connection. The form is only built when that connection is open.
    ''' </summary>
    Public Sub New()
        Try
            clsBD = ConexionBD.ConexionBD.AbrirConexion
        Catch exCnx As Exception

        End Try
        If clsBD IsNot Nothing AndAlso clsBD.conexion.State = ConnectionState.Open Then
            clsUtilidades = New Utilidades.Utilidades1(clsBD.conexion, "", "", "", Application.StartupPath)     'VARIABLE PARA LAS UTILIDADES      
            clsPermisosEmpleado = New PermisosEmpleado.PermisosEmpleado(2, "")        'DAMOS PERMISOS DE NIVEL 2
            prCargarDatos()
        End If
    End Sub

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado) As frmOrdenListados
        Get
            If (instancia Is Nothing) Then
                instancia = New frmOrdenListados(_bd, _ut, _empAcceso)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    ''' <summary>
    ''' InitializeComponent must run first, because resizing and colouring walk the created
    ''' controls. clsUtilidades must already be set for Colorear.
    ''' </summary>
    Private Sub prCargarDatos()
        'INICIALIZAMOS EL FORMULARIO Y CARGAMOS LOS COLORES CORPORATIVOS DE ESTE FORMULARIO
        InitializeComponent()
        sNombreBD = obtenerNombreBD()
        Dim clsRed As New Redimensionar.Redimensionar()
        ' Scales from the designer size (client 1016x741) to the primary screen's working area.
        clsRed.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        clsColores = New Redimensionar.Colorear(clsBD.conexion, clsUtilidades.disco_num, clsUtilidades.proc)
        clsColores.ColorearFormulario(Me)
        'COMPROBAMOS SI ES CONEXION AL SERVIDOR 
        If Not LCase(clsBD.conexion.ConnectionString).Contains("server") Then
            EsServidor = True   'ES SERVIDOR PORQUE NO TIENE SERVER EN EL STRING DE CONEXION
        Else
            If LCase(clsBD.conexion.ConnectionString).Contains("127.0.0.1") Or LCase(clsBD.conexion.ConnectionString).Contains("localhost") Or LCase(clsBD.conexion.ConnectionString).Contains("::1") Then
                EsServidor = True
            End If
        End If

        'Se elimina ya que la manera de ajustar las sentencias SQL es diferente y por esta comparación ponía mal el SQL para convertirlo
        If clsBD.conexion.ConnectionString.Contains("GO") Then

        End If

        prCargarImagen()
    End Sub

    ''' <summary>
    ''' Example: DataSource "C:\datos\tienda.mdb" gives "TIENDA". Only the text before the first dot
    ''' is kept, so "tienda.v2.mdb" also gives "TIENDA".
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim nombre As String = ""
        'PARA MODO LOCAL TOMAMOS EL NOMBRE DE LA BD DESDE EL FICHERO .MDB SIN EXTENSION 
        nombre = Split(System.IO.Path.GetFileName(clsBD.conexion.DataSource), ".")(0)  'CON DELIMITACION DE PUNTO
        If LCase(clsBD.conexion.ConnectionString).Contains("127.0.0.1") Or LCase(clsBD.conexion.ConnectionString).Contains("providerfactory") Then
            'TOMAMOS EL NOMBRE DE LA BD DESDE LA PROPIEDAD DATABASE DE LA CONEXION
            nombre = clsBD.conexion.Database
        End If

        Return UCase(nombre)
    End Function

    Private Sub prCargarImagen()
        ' Any failure here leaves the logo hidden instead of stopping the form from loading.
        On Error Resume Next
        Bandera.Image = Nothing       'INICIALIZAR IMAGEN
        Bandera.Visible = False
        Dim sSQL As String = "select e.Imagen, e.Nombre from Empresas e "
        ' -1 means no filter. The shop filter is only added together with the client filter.
        If clsBD.idCliente > -1 Then
            sSQL &= " where e.idCliente = " & clsBD.idCliente
            If clsBD.tienda > -1 Then
                sSQL &= " and e.idTienda = " & clsBD.tienda
            End If
        End If
        Dim dt As DataTableReader = clsBD.ConsultaBD_DataTableReader(sSQL)
        ' Only the first matching row is used.
        If dt.Read Then
            ' The logo is shown only when its file exists under the icon folder next to the
            ' executable.
            If System.IO.File.Exists(Application.StartupPath & "\icon\" & dt("Imagen")) Then
                Bandera.Load(Application.StartupPath & "\icon\" & dt("Imagen"))
                Bandera.Visible = True
            End If
            If Not IsDBNull(dt("Nombre")) Then
                imagenNegocio = dt("Nombre")
            End If
        End If
        dt.Close()
        On Error GoTo 0
    End Sub

    Private Sub frmSelectImpresora_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
    Dim clsBD As ConexionBD.ConexionBD
    ''' <summary>
    ''' The default must match optNombre being checked in the designer, since no CheckedChanged
    ''' fires for the initial state.
    ''' </summary>
    Public orden As String = "Nombre"
    Friend bMarca1 As Boolean = False
    Friend bMarca2 As Boolean = False
    Friend bMarca3 As Boolean = False
    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optNombre_CheckedChanged(sender As Object, e As EventArgs) Handles optNombre.CheckedChanged
        ' CheckedChanged fires for both the button losing the check and the one gaining it. Only
        ' the newly checked one writes orden.
        If sender.checked = True Then
            orden = "Nombre"
        End If
    End Sub

    Private Sub optApellidos_CheckedChanged(sender As Object, e As EventArgs) Handles optApellidos.CheckedChanged
        If sender.checked = True Then
            orden = "Apellidos"
        End If
    End Sub

    Private Sub optAlta_CheckedChanged(sender As Object, e As EventArgs) Handles optAlta.CheckedChanged
        If sender.checked = True Then
            orden = "FechaAlta"
        End If
    End Sub

    Private Sub optCumple_CheckedChanged(sender As Object, e As EventArgs) Handles optCumple.CheckedChanged
        If sender.checked = True Then
            orden = "FechaCumple"
        End If
    End Sub

    Private Sub optUltimaVisita_CheckedChanged(sender As Object, e As EventArgs) Handles optUltimaVisita.CheckedChanged
        If sender.checked = True Then
            orden = "FechaV"
        End If
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
