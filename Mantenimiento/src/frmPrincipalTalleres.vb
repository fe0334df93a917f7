' Main maintenance menu form whose buttons each open one catalogue form through that form's shared
' Instance property, passing along this form's connection, utilities object and, for some targets,
' the employee permissions. Each click first goes through PermisoAcceso, which looks the
' restriction up by module "Mantenimiento", this form's Name and the clicked button's Name. The
' constructors fill the shared state in a set order: connection, utilities, designer controls,
' database name, resizing, then colouring. The Load handler reads the colour and database name
' prepared there. A shared field keeps a single live instance, and FormClosing clears it.
Namespace Mantenimiento
Public Class frmPrincipalTalleres

    ''' <summary>
    ''' Handed to every child form, and its conexion supplies the DataSource, ConnectionString and
    ''' Database values read by obtenerNombreBD and Colorea.
    ''' </summary>
    Dim conn As ConexionBD.ConexionBD
    ''' <summary>
    ''' Left Nothing by the parameterless constructor, and in that case PermisoAcceso lets every
    ''' button through.
    ''' </summary>
    Dim permiso As PermisosEmpleado.PermisosEmpleado
    Dim _ut As Utilidades.Utilidades1
    Dim Colorea As Redimensionar.Colorear
    Dim nombreBD As String
    ''' <summary>
    ''' Holds the one instance returned by Instance until FormClosing resets it.
    ''' </summary>
    Private Shared mInstance As frmPrincipalTalleres

    ''' <summary>
    ''' conn is assigned before InitializeComponent and obtenerNombreBD because obtenerNombreBD
    ''' reads conn.conexion and would fail on a Nothing connection.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado)
        ' This call is required by the designer. 
        conn = _bd
        Me._ut = _ut
        Me.permiso = _empAcceso
        InitializeComponent()
        ' Computed only once, here, and later read by frmPrincipalTalleres_Load.
        nombreBD = obtenerNombreBD()
        ' Add any initialization after the InitializeComponent() call. 
        Dim oRedimensionar As New Redimensionar.Redimensionar()
        ' CambiarTamaño receives the form's designed size and the primary screen's working area,
        ' so the layout is scaled to the current screen.
        oRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' Colorea needs the open connection and _ut; frmPrincipalTalleres_Load reads the bar colour from it.
        Colorea = New Redimensionar.Colorear(conn.conexion, _ut.disco_num, _ut.proc)
        Colorea.ColorearFormulario(Me)
        CompletarInicializacion()
    End Sub

    ''' <summary>
    ''' Opens its own connection and builds _ut from it, but permiso stays Nothing, so PermisoAcceso
    ''' restricts no button. Unlike the other constructor it builds Colorea without calling
    ''' ColorearFormulario, though Load still takes the back colour from it.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer. 
        conn = ConexionBD.ConexionBD.AbrirConexion()
        _ut = New Utilidades.Utilidades1(conn.conexion, "<DATO1>", "<DATO2>", "<DATO3>", Application.StartupPath)
        InitializeComponent()
        nombreBD = obtenerNombreBD()
        ' Add any initialization after the InitializeComponent() call. 
        Dim oRedimensionar As New Redimensionar.Redimensionar()
        oRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        Colorea = New Redimensionar.Colorear(conn.conexion, _ut.disco_num, _ut.proc)
        CompletarInicializacion()
    End Sub

    ''' <summary>
    ''' The first call creates the form with the given arguments. Later calls ignore their arguments
    ''' and only activate the existing form, so the caller still has to call Show.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado) As frmPrincipalTalleres
        Get
            If mInstance Is Nothing Then
                mInstance = New frmPrincipalTalleres(_bd, _ut, _empAcceso)
            Else
                Call mInstance.Activate()
            End If
            Return mInstance
        End Get
    End Property

    ''' <summary>
    ''' Takes the DataSource file name up to its first dot, for example "C:\Datos\TallerMS.mdf"
    ''' gives "TallerMS" and then "TALLERMS". If the connection string contains "demo" or "prueba"
    ''' in any casing, the Database name is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nom = ""
        ' A file name with no dot comes back whole as element 0 of the Split result.
        nom = Split(System.IO.Path.GetFileName(conn.conexion.DataSource), ".")(0)
        If LCase(conn.conexion.ConnectionString).Contains("demo") Or LCase(conn.conexion.ConnectionString).Contains("prueba") Then
            nom = conn.conexion.Database
        End If
        ' Upper-cased so the "MS" test in frmPrincipalTalleres_Load matches regardless of the stored casing.
        Return UCase(nom)
    End Function

    Private Sub Panel3_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint

    End Sub

    Private Sub Label1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Label1.Paint
        ' sender is typed Object, so BackColor is set through late binding. The label is made
        ' transparent on every repaint.
        sender.BackColor = System.Drawing.Color.Transparent
    End Sub

    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        Close()
    End Sub

    Private Sub frmPrincipalTalleres_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Now.Day = 169 Then
            Using f As New Buscar_Actualizaciones.frmBuscar(Me.conn, _ut)
                f.ShowDialog()
            End Using
        End If
        ' Resetting the shared field makes the next Instance call build a new form instead of
        ' returning this closed one.
        mInstance = Nothing
    End Sub

    Private Sub frmPrincipalTalleres_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Relies on Colorea having been created by the constructor before Load fires.
        Me.BackColor = Colorea.ObtenerColor_Barras
        ' When the name contains "MS", PanelGrati is moved onto Panel5's spot and shown in its
        ' place, and Panel5 is hidden.
        If nombreBD.Contains("MS") Then
            PanelGrati.Location = Panel5.Location
            Panel5.Visible = False
            PanelGrati.Visible = True
        End If
    End Sub

    Private Sub cmdProductos_Click(sender As System.Object, e As System.EventArgs) Handles cmdProductos.Click
        ' The button's Name is the third part of the restriction key, so renaming a button in the
        ' designer changes which restriction applies to it.
        If PermisoAcceso(sender.Name) Then
            ' Every button handler follows this pattern: get the child's single instance, then
            ' Show it. The arguments differ per child form, and here permiso and True are passed
            ' as well.
            Dim f As Productos.frmPrincipal = Productos.frmPrincipal.Instance(Me.conn, _ut, Me.permiso, True)
            f.Show()
        End If
    End Sub

    Private Sub cmdServicios_Click(sender As System.Object, e As System.EventArgs) Handles cmdServicios.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As Servicios.frmPrincipal = Servicios.frmPrincipal.Instance(Me.conn, _ut, True)
            f.Show()
        End If
    End Sub

    Private Sub cmdProveedores_Click(sender As System.Object, e As System.EventArgs) Handles cmdProveedores.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As Proveedores.frmPrincipal = Proveedores.frmPrincipal.Instance(Me.conn, _ut, Me.permiso, True)
            f.Show()
        End If
    End Sub

    Private Sub Panel4_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint

    End Sub

    Private Sub cmdEmpleados_Click(sender As System.Object, e As System.EventArgs) Handles cmdEmpleados.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As Empleados.frmPrincipal = Empleados.frmPrincipal.Instance(Me.conn, _ut, True)
            f.Show()
        End If
    End Sub

    Private Sub cmdSecciones_Click(sender As System.Object, e As System.EventArgs) Handles cmdSecciones.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As Secciones.frmPrincipal = Secciones.frmPrincipal.Instance(Me.conn, _ut)
            f.Show()
        End If
    End Sub

    ''' <summary>
    ''' Returns True unless permiso and its ListaRestricciones are both set and the list contains
    ''' the Permisos built from module, form name and button name. On a match it shows the denial
    ''' dialog modally and returns False.
    ''' </summary>
    Private Function PermisoAcceso(ByVal nombreBoton As String) As Boolean
        Dim dev = True
        If permiso Is Nothing = False Then
            If permiso.ListaRestricciones Is Nothing = False Then
                Dim p = New PermisosEmpleado.Permisos("Mantenimiento", Me.Name, nombreBoton)
                ' The modal ShowDialog blocks until the user dismisses the notice, and only then
                ' is False returned to the click handler.
                If permiso.ListaRestricciones.Contains(p) Then
                    Using f As New Avisos.frmPermisoDenegado(False)
                        f.ShowDialog()
                    End Using
                    dev = False
                End If
            End If

        End If
        Return dev
    End Function

    Private Sub cmdClientes_Click(sender As System.Object, e As System.EventArgs) Handles cmdClientes.Click
        If PermisoAcceso(sender.Name) Then
            ' This is the only child that gets permiso together with the extra 0 and "" arguments.
            Dim f As Clientes.frmClientesTalleres = Clientes.frmClientesTalleres.Instance(Me.conn, _ut, permiso, True, 0, "")
            f.Show()
        End If
    End Sub

    Private Sub cmdFPago_Click(sender As System.Object, e As System.EventArgs) Handles cmdFPago.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As FormasPago.frmPrincipal = FormasPago.frmPrincipal.Instance(Me.conn, _ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdCambioPrecios_Click(sender As System.Object, e As System.EventArgs) Handles cmdCambioPrecios.Click
        ' The licence type is checked before any permission. When ObtenerTipoLic returns 3,
        ' frmModCaducado is shown modelessly and PermisoAcceso is never consulted.
        If _ut.ObtenerTipoLic() = 3 Then
            Dim fAviso As New Avisos.frmModCaducado
            fAviso.Show()
        Else
            If PermisoAcceso(sender.Name) Then
                Dim f As CambioPrecios.frmCambioPrecios = CambioPrecios.frmCambioPrecios.Instance(Me.conn, _ut)
                f.Show()
            End If

        End If
    End Sub

    Private Sub cmdTarifas_Click(sender As System.Object, e As System.EventArgs) Handles cmdTarifas.Click
        ' Same licence gate as cmdCambioPrecios_Click. Only when it passes does the Tarifas form
        ' open, with permiso.
        If _ut.ObtenerTipoLic() = 3 Then
            Dim fAviso As New Avisos.frmModCaducado
            fAviso.Show()
        Else
            If PermisoAcceso(sender.Name) Then
                Dim f As Tarifas.frmPrincipal = Tarifas.frmPrincipal.Instance(Me.conn, _ut, Me.permiso)
                f.Show()
            End If
        End If
    End Sub

    Private Sub cmdBancos_Click(sender As System.Object, e As System.EventArgs) Handles cmdBancos.Click
        If PermisoAcceso(sender.Name) Then
            ' Bancos receives only the connection, not _ut or permiso.
            Dim f As Bancos.frmPrincipal = Bancos.frmPrincipal.Instance(Me.conn)
            f.Show()
        End If

    End Sub

    Private Sub cmdTipodeCliente_Click(sender As System.Object, e As System.EventArgs) Handles cmdTipodeCliente.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As TipoCliente.frmPrincipal = TipoCliente.frmPrincipal.Instance(Me.conn, _ut)
            f.Show()
        End If

    End Sub

    Private Sub cmdZonas_Click(sender As System.Object, e As System.EventArgs) Handles cmdZonas.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As Zonas.frmPrincipal = Zonas.frmPrincipal.Instance(Me.conn, _ut)
            f.Show()
        End If

    End Sub

    Private Sub cmdPaises_Click(sender As System.Object, e As System.EventArgs) Handles cmdPaises.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As Paises.frmPrincipal = Paises.frmPrincipal.Instance(Me.conn, _ut)
            f.Show()
        End If

    End Sub

    Private Sub cmdSubSecciones_Click(sender As System.Object, e As System.EventArgs) Handles cmdSubSecciones.Click
        If PermisoAcceso(sender.Name) Then
            ' Like Secciones, Zonas and the other simple catalogues, SubSecciones receives only
            ' the connection and _ut.
            Dim f As SubSecciones.frmPrincipal = SubSecciones.frmPrincipal.Instance(Me.conn, _ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdModelos_Click(sender As System.Object, e As System.EventArgs) Handles cmdModelos.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As Modelos.frmPrincipal = Modelos.frmPrincipal.Instance(Me.conn, _ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdMarcas_Click(sender As System.Object, e As System.EventArgs) Handles cmdMarcas.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As Marcas.frmPrincipal = Marcas.frmPrincipal.Instance(Me.conn, _ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdTipoVehiculo_Click(sender As System.Object, e As System.EventArgs) Handles cmdTipoVehiculo.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As TipoVehiculo.frmPrincipal = TipoVehiculo.frmPrincipal.Instance(Me.conn, _ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdTipoCambio_Click(sender As System.Object, e As System.EventArgs) Handles cmdTipoCambio.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As TipoCambio.frmPrincipal = TipoCambio.frmPrincipal.Instance(Me.conn, _ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdTipoCombustible_Click(sender As System.Object, e As System.EventArgs) Handles cmdTipoCombustible.Click
        If PermisoAcceso(sender.Name) Then
            Dim f As TipoCombustible.frmPrincipal = TipoCombustible.frmPrincipal.Instance(Me.conn, _ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdAseguradoras_Click(sender As System.Object, e As System.EventArgs) Handles cmdAseguradoras.Click
        If PermisoAcceso(sender.Name) Then
            ' Like Productos and Proveedores, Aseguradoras also receives permiso and True.
            Dim f As Aseguradoras.frmPrincipal = Aseguradoras.frmPrincipal.Instance(Me.conn, _ut, Me.permiso, True)
            f.Show()
        End If
    End Sub

End Class
End Namespace
