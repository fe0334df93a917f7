' Acts as the maintenance main menu: each button checks the current employee's menu restrictions
' and, if allowed, opens one catalog window. Both constructors first set a connection, a utilities
' object and a permissions object, then resize and color the form. The same objects are passed on
' to every child window. A shared field keeps one live instance, which Instance hands out and
' FormClosing clears, so the menu is created once and only reactivated after that.
Imports Buscar_Actualizaciones
Namespace Mantenimiento
Public Class frmPrincipalSolver
    Private bd As ConexionBD.ConexionBD
    Private empAcceso As PermisosEmpleado.PermisosEmpleado
    Private ut As Utilidades.Utilidades1

    ''' <summary>
    ''' Single cached menu form read by Instance. FormClosing resets it to Nothing, so a closed,
    ''' disposed form is never returned again.
    ''' </summary>
    Private Shared _frmpr As frmPrincipalSolver
    ''' <summary>
    ''' Used when the caller already holds the connection, utilities and permissions. They are
    ''' stored as given, not rebuilt, and later forwarded to the child forms.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, _
                    ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado)

        Me.bd = _bd
        Me.ut = _ut
        Me.empAcceso = _empAcceso

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'Redimensiona todos los componentes del formulario
        Dim redimensionador As New Redimensionar.Redimensionar()
        ' Must run after InitializeComponent, since it rescales the existing controls from the
        ' designed size (Me.Width, Me.Height) to the primary screen's working area.
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        'Inicio a colorear
        Dim cf As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        ' Coloring reads bd.conexion, ut.disco_num and ut.proc, so both fields must already be
        ' set.
        cf.ColorearFormulario(Me)
        'Fin a colorear
        InicializarFormulario()
    End Sub
    ''' <summary>
    ''' Standalone entry: builds its own connection, permissions and utilities instead of receiving
    ''' them.
    ''' </summary>
    Public Sub New()

        ' The connection is opened first because loading restrictions and building Utilidades1
        ' both use it.
        Me.bd = ConexionBD.ConexionBD.AbrirConexion()

        ' The permissions are keyed by "FrmClientes" and the startup path. The list loaded on the
        ' next line is what validarAcceso searches.
        empAcceso = New PermisosEmpleado.PermisosEmpleado("FrmClientes", Application.StartupPath())
        empAcceso.ObtenerListaRestricciones(bd)
        Me.ut = New Utilidades.Utilidades1(bd.conexion, "<CLAVE_1>", "<CLAVE_2>", _
        "<CLAVE_3>", Application.StartupPath())

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Redimensiona todos los componentes del formulario
        Dim redimensionador As New Redimensionar.Redimensionar()
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        'Inicio a colorear
        Dim cf As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        cf.ColorearFormulario(Me)
        'Fin a colorear
        InicializarFormulario()

    End Sub
    ''' <summary>
    ''' The first call creates the form with the given objects. Later calls ignore the arguments and
    ''' only bring the existing window forward with Activate. Instance never shows the form; the
    ''' caller has to call Show.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, _
                    ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado) As frmPrincipalSolver
        Get
            If _frmpr Is Nothing Then
                _frmpr = New frmPrincipalSolver(_bd, _ut, _empAcceso)
            Else
                _frmpr.Activate()
            End If

            Return _frmpr
        End Get
    End Property


    Private Sub Panel3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint, Panel4.Paint

    End Sub


    Private Sub Label1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label1.Paint
        ' sender is typed Object, so BackColor is resolved late, at run time, and set to
        ' transparent on every paint.
        sender.BackColor = Color.Transparent
    End Sub


    Private Sub frmPrincipalSolver_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only on the fifth day of any month, a modal frmBuscar opens with the same connection and
        ' utilities before closing goes on. Using disposes it afterwards.
        If (Date.Now.Day = 5) Then
            Using b As New frmBuscar(bd, ut)
                b.ShowDialog()
            End Using

        End If
        ' Clearing the cache lets the next Instance call build a fresh form.
        _frmpr = Nothing


    End Sub

    Private Sub frmPrincipalSolver_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

   

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Me.Close()

    End Sub

   
    Private Sub cmdProductos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProductos.Click
        ' The clicked button's Tag names the menu being checked. Every menu button follows this
        ' pattern: validate, then get the child form's Instance and Show it.
        If validarAcceso(sender.Tag) Then
            Dim f = Productos.frmPrincipal.Instance(bd, ut, empAcceso, False)
            f.Show()
        End If

    End Sub

    Private Sub cmdServicios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServicios.Click
        If validarAcceso(sender.Tag) Then
            Dim f = Servicios.frmPrincipal.Instance(bd, ut, False)
            f.Show()
        End If

    End Sub

    Private Sub cmdProveedores_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProveedores.Click
        If validarAcceso(sender.Tag) Then
            Dim frm = Proveedores.frmPrincipal.Instance(bd, ut, empAcceso, False)
            frm.Show()
        End If
    End Sub

    Private Sub cmdEmpleados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEmpleados.Click
        If validarAcceso(sender.Tag) Then
            Dim f = Empleados.frmPrincipal.Instance(bd, ut, False)
            f.Show()
        End If
    End Sub

    Private Sub cmdSecciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSecciones.Click
        If validarAcceso(sender.Tag) Then
            Dim f = Secciones.frmPrincipal.Instance(bd, ut)
            f.Show()
        End If
    End Sub


    ''' <summary>
    ''' Access defaults to allowed. It is denied only when the permissions object and its
    ''' restriction list both exist and the list contains an entry equal to a Permisos built from "
    ''' ", "Menu" and the menu name. Example: a button tagged "X" is blocked only if the list holds
    ''' a matching Menu entry for "X". With no list loaded, every button opens its form.
    ''' </summary>
    Private Function validarAcceso(ByVal nombreMenu As String) As Boolean
        Dim acceso = True
        If (empAcceso Is Nothing) = False Then
            If empAcceso.ListaRestricciones Is Nothing = False Then
                Dim restriccionBuscada As New PermisosEmpleado.Permisos(" ", "Menu", nombreMenu)
                If empAcceso.ListaRestricciones.Contains(restriccionBuscada) Then
                    ' The denial dialog is modal, so the click handler waits here and then opens
                    ' nothing.
                    Using mens As New Avisos.frmPermisoDenegado(False)
                        mens.ShowDialog()
                    End Using
                    acceso = False
                End If
            End If
        End If

        Return acceso
    End Function

    Private Sub cmdClientes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClientes.Click
        If validarAcceso(sender.Tag) Then
            Dim f = Clientes.frmClientes.Instance(bd, ut, empAcceso, False, 0, "")
            f.Show()
        End If
    End Sub

    Private Sub cmdFPago_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFPago.Click
        If validarAcceso(sender.Tag) Then
            Dim f = FormasPago.frmPrincipal.Instance(bd, ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdBancos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBancos.Click
        If validarAcceso(sender.Tag) Then
            ' The banks form receives only the connection, unlike the other child forms.
            Dim f = Bancos.frmPrincipal.Instance(bd)
            f.Show()
        End If
    End Sub

    Private Sub Label2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label2.Paint
        sender.BackColor = Color.Transparent
    End Sub

    Private Sub cmdCambioPrecios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCambioPrecios.Click
        If validarAcceso(sender.Tag) Then
            Dim f = CambioPrecios.frmCambioPrecios.Instance(bd, ut)
            f.Show()
        End If
    End Sub

    Private Sub cmdTarifas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTarifas.Click
        If validarAcceso(sender.Tag) Then
            Dim f = Tarifas.frmPrincipal.Instance(bd, ut, empAcceso)
            f.Show()
        End If
    End Sub

    Private Sub cmdTipodeCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTipodeCliente.Click
        If validarAcceso(sender.Tag) Then
            Dim frm = TipoCliente.frmPrincipal.Instance(bd, ut)
            frm.Show()
        End If
    End Sub

    Private Sub cmdZonas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZonas.Click
        If validarAcceso(sender.Tag) Then
            Dim frm = Zonas.frmPrincipal.Instance(bd, ut)
            frm.Show()
        End If
    End Sub

    Private Sub cmdPaises_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPaises.Click
        If validarAcceso(sender.Tag) Then
            Dim frm = Paises.frmPrincipal.Instance(bd, ut)
            frm.Show()
        End If
    End Sub

    Private Sub cmdSubSecciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubSecciones.Click
        If validarAcceso(sender.Tag) Then
            Dim frm = SubSecciones.frmPrincipal.Instance(bd, ut)
            ' If validarAcceso has already shown the denial dialog, Instance is not called and no
            ' subsections form is created or activated.
            frm.Show()
        End If
    End Sub

End Class
End Namespace
