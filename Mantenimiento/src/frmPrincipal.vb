' Main menu of the maintenance area. Each button first passes its caption to ActivarVentanas,
' which checks it against the employee's restriction list. Only if that check passes does the
' button open the matching child form through that form's shared Instance accessor, handing on the
' shared connection and utilities. This form is kept as a single copy in a shared field that
' Instance fills and FormClosing clears. The constructors size and colour the form and read the
' database name, which Load uses to swap Panel5 for PanelGrati when the name contains RECEPCION.
Imports System.IO
Namespace Mantenimiento
Public Class frmPrincipal

    ''' <summary>
    ''' bd is passed to the child forms and read by obtenerNombreBD, so both constructors assign it
    ''' before anything else.
    ''' </summary>
    Dim bd As ConexionBD.ConexionBD
    ''' <summary>
    ''' Stays Nothing when the parameterless constructor is used, and then ActivarVentanas lets
    ''' every button through.
    ''' </summary>
    Dim empAcceso As PermisosEmpleado.PermisosEmpleado
    Dim ut As Utilidades.Utilidades1
    Dim coloreador As Redimensionar.Colorear
    ''' <summary>
    ''' Upper-cased name from obtenerNombreBD; Load checks it for RECEPCION.
    ''' </summary>
    Dim NombreBD As String

    ''' <summary>
    ''' Single open copy of this form; Instance creates it on demand and FormClosing resets it to
    ''' Nothing.
    ''' </summary>
    Private Shared instancia As frmPrincipal

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado)

        ' Llamada necesaria para el Diseñador.
        bd = _bd
        ut = _ut
        empAcceso = _empAcceso
        InitializeComponent()
        ' Must follow the assignment of bd, since obtenerNombreBD reads bd.conexion.
        NombreBD = obtenerNombreBD()

        Dim redimensionador As New Redimensionar.Redimensionar
        ' Runs after InitializeComponent so the controls being resized already exist; the target
        ' size is the primary screen's working area.
        redimensionador.CambiarTamaño((Me), Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' coloreador is created in the constructor rather than in Load because Load reads its bar
        ' colour.
        coloreador = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        coloreador.ColorearFormulario(Me)
        CambiarColorGrati()

    End Sub
    ''' <summary>
    ''' Opens its own connection and utilities and leaves empAcceso unset; unlike the other
    ''' constructor it does not call ColorearFormulario.
    ''' </summary>
    Public Sub New()


        ' Llamada necesaria para el Diseñador.
        bd = ConexionBD.ConexionBD.AbrirConexion
        ut = New Utilidades.Utilidades1(bd.conexion, cifrar.False_S, cifrar.Si_S, cifrar.No_S, Application.StartupPath)
        InitializeComponent()
        NombreBD = obtenerNombreBD()
        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño((Me), Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        coloreador = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        CambiarColorGrati()

    End Sub

    Private Sub Panel3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint

    End Sub

    Private Sub Label1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label1.Paint
        ' sender is late bound here, so setting BackColor works only because the handler is wired
        ' to a control that has that property.
        sender.BackColor = Color.Transparent

    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' Closing runs frmPrincipal_FormClosing, which may show the update dialog and always
        ' resets the shared instance.
        Me.Close()
    End Sub

    Private Sub frmPrincipal_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' On day 8 of any month, closing this form first shows frmBuscar modally and disposes it
        ' at End Using.
        If Date.Now.Day = 8 Then
            Using fb As New Buscar_Actualizaciones.frmBuscar(bd, ut)
                fb.ShowDialog()
            End Using
        End If

        ' Clearing the shared field makes the next Instance call build a fresh form instead of
        ' activating a closed one.
        instancia = Nothing
    End Sub

    Private Sub frmPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = coloreador.ObtenerColor_Barras

        ' Example: a data source file named Recepcion.db yields RECEPCION, so PanelGrati takes
        ' Panel5's position and replaces it on screen.
        If NombreBD.Contains("RECEPCION") Then
            PanelGrati.Location = Panel5.Location

            Panel5.Visible = False
            PanelGrati.Visible = True
        End If
    End Sub


    Private Sub cmdProductos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProductos.Click
        ' The button caption is the key matched against the restrictions, so changing a caption
        ' changes which restriction applies.
        If ActivarVentanas(CType(sender, Button).Text) Then
            Dim f As Productos.frmPrincipal = Productos.frmPrincipal.Instance(bd, ut, empAcceso, Concesionario)
            f.Show()
        End If
    End Sub

    Private Sub cmdServicios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServicios.Click
        If ActivarVentanas(CType(sender, Button).Text) Then
            Dim f As Servicios.frmPrincipal = Servicios.frmPrincipal.Instance(bd, ut, Concesionario)
            f.Show()
        End If
    End Sub

    Private Sub cmdProveedores_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProveedores.Click
        If ActivarVentanas(CType(sender, Button).Text) Then
            Dim f As Proveedores.frmPrincipal = Proveedores.frmPrincipal.Instance(bd, ut, empAcceso, Concesionario)
            f.Show()
        End If
    End Sub

    Private Sub Panel4_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint

    End Sub

    Private Sub cmdEmpleados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEmpleados.Click
        If ActivarVentanas(CType(sender, Button).Text) Then
            Dim f As Empleados.frmPrincipal = Empleados.frmPrincipal.Instance(bd, ut, Concesionario)
            f.Show()
        End If
    End Sub

    Private Sub cmdSecciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSecciones.Click
        If ActivarVentanas(CType(sender, Button).Text) Then
            Dim f As Secciones.frmPrincipal = Secciones.frmPrincipal.Instance(bd, ut)
            f.Show()
        End If
    End Sub

    ''' <summary>
    ''' Returns True unless a restriction matches; a missing permissions object or a missing
    ''' restriction list counts as no restriction.
    ''' </summary>
    Private Function ActivarVentanas(ByVal textoBoton As String) As Boolean
        Dim temp As Boolean = True
        If empAcceso Is Nothing = False Then
            If empAcceso.ListaRestricciones Is Nothing = False Then
                ' The key combines the module constant, this form's Name and the button text;
                ' Contains compares keys using the Permisos type's own equality.
                Dim per = New PermisosEmpleado.Permisos(cifrar.Mantenimiento_S, Me.Name, textoBoton)
                If empAcceso.ListaRestricciones.Contains(per) Then
                    ' The dialog is modal, so the click handler waits here before it receives
                    ' False.
                    Using aviso As New Avisos.frmPermisoDenegado(Concesionario)
                        aviso.ShowDialog()
                    End Using
                    temp = False
                End If

            End If
        End If
        Return temp
    End Function


    Private Sub cmdClientes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClientes.Click
        If ActivarVentanas(CType(sender, Button).Text) Then
            Dim f As Clientes.frmClientes = Clientes.frmClientes.Instance(bd, ut, empAcceso, Concesionario)
            f.Show()
        End If
    End Sub

    Private Sub cmdFPago_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFPago.Click
        If ActivarVentanas(CType(sender, Button).Text) Then
            Dim f As FormasPago.frmPrincipal = FormasPago.frmPrincipal.Instance(bd, ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdCambioPrecios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCambioPrecios.Click
        ' The licence check comes before the permission check; when ObtenerTipoLic equals
        ' Disco.SC, the notice is shown non-modally and neither the permission check nor the form
        ' is reached.
        If ut.ObtenerTipoLic = Disco.SC Then
            Dim f As New Avisos.frmModCaducado
            f.Show()
        Else

            If ActivarVentanas(CType(sender, Button).Text) Then
                Dim f As CambioPrecios.frmCambioPrecios = CambioPrecios.frmCambioPrecios.Instance(bd, ut)
                f.Show()
            End If
        End If

    End Sub

    Private Sub cmdTarifas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTarifas.Click
        ' Same licence gate as cmdCambioPrecios, applied before the permission check.
        If ut.ObtenerTipoLic = Disco.SC Then
            Dim f As New Avisos.frmModCaducado
            f.Show()
        Else

            If ActivarVentanas(CType(sender, Button).Text) Then
                Dim f As Tarifas.frmPrincipal = Tarifas.frmPrincipal.Instance(bd, ut, empAcceso)
                f.Show()
            End If
        End If
    End Sub

    Private Sub cmdBancos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBancos.Click
        If ActivarVentanas(CType(sender, Button).Text) Then
            Dim f As Bancos.frmPrincipal = Bancos.frmPrincipal.Instance(bd)
            f.Show()
        End If
    End Sub

    Private Sub cmdTipodeCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTipodeCliente.Click
        If ActivarVentanas(CType(sender, Button).Text) Then
            Dim f As TipoCliente.frmPrincipal = TipoCliente.frmPrincipal.Instance(bd, ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdZonas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZonas.Click
        If ActivarVentanas(CType(sender, Button).Text) Then
            Dim f As Zonas.frmPrincipal = Zonas.frmPrincipal.Instance(bd, ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdPaises_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPaises.Click
        If ActivarVentanas(CType(sender, Button).Text) Then
            Dim f As Paises.frmPrincipal = Paises.frmPrincipal.Instance(bd, ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdSubSecciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubSecciones.Click
        If ActivarVentanas(CType(sender, Button).Text) Then
            Dim f As SubSecciones.frmPrincipal = SubSecciones.frmPrincipal.Instance(bd, ut)
            f.Show()
        End If
    End Sub

    ''' <summary>
    ''' The arguments are used only when no instance exists; an existing form is activated and
    ''' returned unchanged, and the new arguments are ignored.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado) As frmPrincipal
        Get
            If (instancia Is Nothing) Then
                instancia = New frmPrincipal(_bd, _ut, _empAcceso)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property
    Function obtenerNombreBD() As String
        Dim temp As String = ""
        ' Takes the file name of DataSource and keeps the part before the first dot; for example,
        ' C:\Datos\Recepcion.v2.db gives Recepcion.
        temp = Split(Path.GetFileName(bd.conexion.DataSource), ".")(0)
        ' When the connection string contains catalogo or actualizaciones in any letter case, the
        ' Database name replaces the file-based name; Or evaluates both tests.
        If LCase(bd.conexion.ConnectionString).Contains("catalogo") Or LCase(bd.conexion.ConnectionString).Contains("actualizaciones") Then
            temp = bd.conexion.Database
        End If

        ' Upper-casing makes the RECEPCION check in Load independent of the source name's case.
        Return UCase(temp)
    End Function
End Class
End Namespace
