' Main stock menu form, kept to one open copy through a shared Instance property that is cleared
' when the form closes. Both constructors fill the shared AppState with the connection, utilities
' and employee permissions, then resize and colour the form. Menu buttons call TienePermiso before
' opening their child forms, and those forms receive the same AppState objects. The entrada button
' only reveals the frEntrada panel, whose own buttons then open the entry screens, and Button15
' acts as a back button that hides that panel before it ever closes the form.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports PanelTactil
Imports ConexionBD
Imports Globals

Public Class frmPrincipalSolver

    ''' <summary>
    ''' Holds the single live form, set by Instance and reset to Nothing in FormClosing so that the
    ''' next call builds a fresh form.
    ''' </summary>
    Private Shared UnicaInstancia As frmPrincipalSolver 'UNA SOLA INSTANCIA DEL FORMULARIO

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado)

        ' Llamada necesaria para inicializar el diseñador.

        AppState.Database = _bd
        ' AppState is shared, so building this form replaces the connection, utilities and
        ' permissions that every other screen reads from AppState.
        AppState.Utilities = _ut
        AppState.Permissions = _empAcceso

        InitializeComponent()
        'Redimensionar formulario y todos sus controles
        Dim [Redim] As New Redimensionar.Redimensionar
        ' Scales the form from its designed size to the primary screen's working area, so it must
        ' run after InitializeComponent has created the controls.
        [Redim].CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        'Colorea formulario y todos sus controles
        Dim c As New Redimensionar.Colorear(AppState.Database.conexion, AppState.Utilities.disco_num, AppState.Utilities.proc)
        ' Colouring reads AppState.Database and AppState.Utilities, so those must be assigned
        ' before this line.
        c.ColorearFormulario(Me)

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        ComprobarPermisosSegunEmpleado()

    End Sub

    Public Sub New()

        ' Llamada necesaria para inicializar el diseñador.

        'LOS VALORES DE ABAJO LOS CARGAMOS PORQUE NO PASAMOS VALORES EN EL CONSTRUCTOR PORQUE LLAMAN A OTRO QUE SI LOS
        'PASA.
        AppState.Database = ConexionBD.ConexionBD.AbrirConexion
        ' With no arguments given, this form opens its own connection and builds default utilities
        ' and permissions itself.
        AppState.Utilities = New Utilidades.Utilidades1(AppState.Database.conexion, "Me", "MDIPrincipal", "lbl_Telefonos", Application.StartupPath)
        AppState.Permissions = New PermisosEmpleado.PermisosEmpleado("STOCKPC", "SERVER-PC")


        InitializeComponent()
        'Redimensionar formulario y todos sus controles
        Dim [Redim] As New Redimensionar.Redimensionar
        [Redim].CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        'Colorea formulario y todos sus controles
        Dim c As New Redimensionar.Colorear(AppState.Database.conexion, AppState.Utilities.disco_num, AppState.Utilities.proc)
        c.ColorearFormulario(Me)

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        ComprobarPermisosSegunEmpleado()

    End Sub

    ''' <summary>
    ''' The arguments are used only when no form exists yet; if one exists they are ignored and the
    ''' existing form is just activated. The property never shows the form, so callers must call
    ''' Show.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado) As frmPrincipalSolver
        Get
            If UnicaInstancia Is Nothing Then
                UnicaInstancia = New frmPrincipalSolver(_bd, _ut, _empAcceso)
            Else
                UnicaInstancia.Activate()
            End If
            Return UnicaInstancia
        End Get
    End Property

    Private Sub Panel3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint, Panel4.Paint

    End Sub

    Private Sub Label1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label1.Paint
        ' Uses late binding on sender, which needs Option Strict Off, and sets the label
        ' transparent on every repaint.
        sender.BackColor = Color.Transparent
    End Sub

    Private Sub Button15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' While the entrada sub-panel is open, this button closes only the panel, so a second
        ' press is needed to close the form.
        If frEntrada.Visible Then
            frEntrada.Visible = False
        Else
            Close()
        End If
    End Sub

    Private Sub frmPrincipalSolver_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        UnicaInstancia = Nothing
    End Sub

    Private Sub frmPrincipalSolver_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Places the hidden frEntrada panel over Panel6 so that it covers that area whenever it is
        ' shown.
        frEntrada.Location = Panel6.Location
    End Sub

    ''' <summary>
    ''' Returns True unless a restriction list exists and holds an entry for the STOCK module with
    ''' this button name. With no permissions object or no list, everything is allowed. A match also
    ''' shows the access-denied dialog before returning False.
    ''' </summary>
    Private Function TienePermiso(ByVal nombreBoton As String) As Boolean
        Dim permitido As Boolean = True
        If (AppState.Permissions Is Nothing) = False Then
            If (AppState.Permissions.ListaRestricciones Is Nothing) = False Then
                Dim permiso As New PermisosEmpleado.Permisos("                                                                             " & _
    "  ", "STOCK", nombreBoton)
                ' A match depends on how Permisos instances compare as equal, since a new instance
                ' is built here instead of looking up an existing one.
                If AppState.Permissions.ListaRestricciones.Contains(permiso) Then
                    Dim aviso As New Avisos.frmPermisoDenegado(True)
                    aviso.ShowDialog()
                    permitido = False
                End If
            End If
        End If
        Return permitido
    End Function

    Private Sub Label2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label2.Paint
        sender.BackColor = Color.Transparent
    End Sub

    Private Sub cmdRegularizacion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRegularizacion.Click
        ' The button's own Name is the permission key, so renaming the control changes which
        ' restriction applies.
        If TienePermiso(CStr(sender.Name)) Then
            ' The number passed to frmStockBase picks its mode: 1 here, 2 for inventory and 3 for
            ' Button9.
            Using f As New frmStockBase(1, cmdRegularizacion.Text)
                f.ShowDialog()
            End Using
        End If
    End Sub

    Private Sub cmdInventario_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInventario.Click
        If TienePermiso(CStr(sender.Name)) Then
            Dim f As New frmStockBase(2, cmdInventario.Text)
            f.ShowDialog()
        End If
    End Sub

    Private Sub cmdEntrada_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEntrada.Click
        ' Does no permission check itself. The buttons inside the panel check the cmdEntrada
        ' permission instead.
        frEntrada.Location = Panel6.Location
        frEntrada.Visible = True
    End Sub

    Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Checks under the name cmdEntrada, not Button9, so one restriction on entrada blocks
        ' every entry option.
        If TienePermiso("cmdEntrada") Then
            Dim f As New frmStockBase(3, Button9.Text)
            f.ShowDialog()
        End If
    End Sub

    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        If TienePermiso("cmdEntrada") Then
            ' Uses the shared instance of the order-entry form, so a second click brings back the
            ' open form instead of a new one.
            Dim f As Pedidos.frmEntradaPedido = Pedidos.frmEntradaPedido.Instance(AppState.Database, AppState.Utilities, AppState.Permissions, 0)
            f.Show()
        End If
    End Sub

    Private Sub cmdPedidos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPedidos.Click
        If TienePermiso("cmdPedidos") Then
            Dim f As Pedidos.frmPedidos = Pedidos.frmPedidos.Instance(AppState.Database, AppState.Utilities, AppState.Permissions, 0, Nothing)
            f.Show()
        End If
    End Sub

    Private Sub cmdHistorico_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHistorico.Click
        If TienePermiso("cmdHistorico") Then
            Dim f As Pedidos.frmHistorico = Pedidos.frmHistorico.Instance(AppState.Database, AppState.Utilities, AppState.Permissions, Nothing)
            f.Show()
        End If
    End Sub

    Private Sub cmdMovimientos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMovimientos.Click
        If TienePermiso("cmdMovimientos") Then
            Dim f As frmMovimientos = frmMovimientos.Instance
            f.Show()
        End If
    End Sub

    Private Sub cmdDevVentas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDevVentas.Click
        If TienePermiso("cmdDevVentas") Then
            Dim f As New Ventas.frmBuscarVentas("BUSCAR VENTAS", AppState.Database, AppState.Utilities, "VENTAS", True)
            ' A cancelled search opens nothing. On OK, the selected sale number and customer code
            ' are passed to the refund form.
            If f.ShowDialog() = DialogResult.OK Then
                Dim numVenta As Long = f.numSeleccionado
                Dim codCliente As Long = f.codCliente
                Dim abono As New Ventas.frmAbono(AppState.Database, AppState.Utilities, numVenta, codCliente, "ABONO", AppState.Permissions)
                abono.ShowDialog()
            End If
        End If
    End Sub

    Private Sub cmdDevolucionAProveedor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDevolucionAProveedor.Click

    End Sub

    Private Sub Button11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Runs with no permission check and builds the product listing from the shared connection
        ' and utilities.
        Dim listado As New Listados.CrearListadoExternos
        listado.CrearListadoProductos(AppState.Database, AppState.Utilities)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

End Class
