' Sets up the invoice form: its state fields, the ways to build it, and the shared accessors that
' hand out one instance at a time. Each public constructor stores the database connection, the
' utilities object and the sale or customer data in fields, then calls Constructor. Constructor
' builds the controls, scales and colours the form, and picks a logo and grid styling from the
' text of the connection string. The Instance properties create the shared form on the first
' request and otherwise activate the existing one.
Imports Redimensionar
Imports PermisosEmpleado
Partial Public Class frmFactura
    Inherits System.Windows.Forms.Form

    Private codCliente As Long
    Private bdConsulta As ConexionBD.ConexionBD
    Private clasesUt As Utilidades.Utilidades1
    Private tipo As String
    Private codVenta As Long
    Private numFactura As Long
    Private fechaVta As Date
    Private ivaIncluido As Boolean
    Private nomEmpresa As String
    ''' <summary>
    ''' Holds the single shared form returned by every Instance property; once set it is reused
    ''' rather than rebuilt, so arguments passed to later Instance calls are ignored.
    ''' </summary>
    Private Shared instanciaform As frmFactura
    Private verEnVisor As Boolean
    Friend codFPago As Long
    Private codRealizador As Long
    Private ImportePR As Double
    Private bsLineas As New BindingSource
    Private bsTotales As New BindingSource
    Private SimboloMoneda As String 'Símbolo de la moneda
    Private codSerieCli As Long
    Private prefSerieCli As String = ""
    Private colorSeleccion As Color = Color.Khaki
    Private colorAviso As Color = Color.Yellow
    Private prefSerieTicket As String
    Private numDecimales As Integer
    Private GeneraTicket As Boolean
    Private EsFactura As Boolean
    Private EsDuplicado As Boolean
    Private MuestraMoneda As Boolean
    Private Seccion As String 'variable utilizada para recoger la sección de un ticket para visualizar el logo
    Private ItemDesc As Boolean 'Mostrar el detalle de artes
    Private ImporteTotCompra As Double
    Private numTicket As Long
    Private importeEntregado As Double
    Private panelActivo As Panel = Nothing
    Private colorCabecera As Color
    Private muestraImagen As Boolean
    Private importeCambio As Double
    Private bsDetalle As New BindingSource
    Private frmalta As Boolean

    ''' <summary>
    ''' Stores the sale number, connection, utilities, type, customer and vehicle, and publishes the
    ''' permissions through the shared Principal.empAcceso, all before Constructor runs, because
    ''' Constructor reads bdConsulta and clasesUt.
    ''' </summary>
    Public Sub New(ByVal _numVenta As Long, ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _tipo As String, ByVal _codCliente As Long, ByVal _codVehiculo As Long)

        codVenta = _numVenta
        bdConsulta = _bd
        clasesUt = _ut
        tipo = _tipo
        Principal.empAcceso = _empAcceso
        codCliente = _codCliente
        vehiculoSeleccionado = _codVehiculo
        Constructor()
    End Sub

    ''' <summary>
    ''' Builds the form with defaults: type "Ventas", customer 0, a fixed permissions object, and a
    ''' connection and utilities object created here instead of passed in.
    ''' </summary>
    Public Sub New()
        tipo = "Ventas"
        codCliente = 0
        Principal.empAcceso = New PermisosEmpleado.PermisosEmpleado(1, "Facturación")

        bdConsulta = ConexionBD.ConexionBD.AbrirConexion
        ' The utilities object is built on the connection opened just above, so AbrirConexion has
        ' to succeed first.
        clasesUt = New Utilidades.Utilidades1(bdConsulta.conexion, "1", "1", "1", Application.StartupPath)

        Constructor()
    End Sub

    ''' <summary>
    ''' Create-or-activate pattern: while the shared field is Nothing a new form is built; otherwise
    ''' the existing form is activated and the same object is returned.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _tipo As String, ByVal _codCliente As Long) As frmFactura
        Get
            If instanciaform Is Nothing Then
                instanciaform = New frmFactura(_bd, _ut, _empAcceso, _tipo, _codCliente, 0, Nothing)
            Else
                instanciaform.Activate()
            End If

            Return instanciaform
        End Get
    End Property

    ''' <summary>
    ''' Same create-or-activate pattern, with the vehicle code also passed on when the form is first
    ''' built.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _tipo As String, ByVal _codCliente As Long, ByVal _codVehiculo As Long) As frmFactura
        Get
            If instanciaform Is Nothing Then
                instanciaform = New frmFactura(_bd, _ut, _empAcceso, _tipo, _codCliente, _codVehiculo)
            Else
                instanciaform.Activate()
            End If

            Return instanciaform
        End Get
    End Property
    ''' <summary>
    ''' Same pattern, with the sale number and vehicle code passed on when the form is first built.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _numVenta As Long, ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _tipo As String, ByVal _codCliente As Long, _codVehiculo As Long) As frmFactura
        Get
            If instanciaform Is Nothing Then

                instanciaform = New frmFactura(_numVenta, _bd, _ut, _empAcceso, _tipo, _codCliente, _codVehiculo)
            Else
                instanciaform.Activate()
            End If

            Return instanciaform
        End Get
    End Property

    ''' <summary>
    ''' Same pattern, built from a sale number without customer or vehicle.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _numVenta As Long, ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _tipo As String) As frmFactura
        Get
            If instanciaform Is Nothing Then
                instanciaform = New frmFactura(_numVenta, _bd, _ut, _empAcceso, _tipo)
            Else
                instanciaform.Activate()
            End If

            Return instanciaform
        End Get
    End Property

    ''' <summary>
    ''' Common tail of the constructors; InitializeComponent must come first because the resizing,
    ''' colouring and grid styling below all use the controls it creates.
    ''' </summary>
    Private Sub Constructor()
        InitializeComponent()

        'Obtenemos el tamaño del formulario
        Dim Redimensionar As New Redimensionar.Redimensionar
        'Redimensionamos el formulario Fcriterios en función de la resolución de pantalla con que estemos trabajando
        Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' Colours the form using the open connection and the disco_num and proc values of the
        ' utilities object, then fixes the grid height once colouring is done.
        colorear = New Colorear(bdConsulta.conexion, clasesUt.disco_num, clasesUt.proc)
        colorear.ColorearFormulario(Me)
        ArreglarAlturaGrid()

        ' The terminal key is disco_num followed directly by proc, with no separator.
        Principal.ObtenerTerminal(bdConsulta, clasesUt.disco_num & clasesUt.proc)
        ' UCase and LCase make each name match case-insensitive; branches are tested in order, so
        ' a connection string containing several names follows only the first matching branch.
        If (UCase(bdConsulta.conexion.ConnectionString).Contains("ZENVAVIA")) Then
            'MODIFICAR LOGO
            Principal.logoEmpresa = "ZENVAVIA"
            'Poner el color del Grid, DataGridView1, Observaciones e IrpfREquiv
            gridTotales.BackgroundColor = Panel3.BackColor
            gridTotales.DefaultCellStyle.BackColor = Color.White
            ' With the selection colour equal to the normal cell colour, selected cells look the
            ' same as unselected ones.
            gridTotales.DefaultCellStyle.SelectionBackColor = Color.White
            DataGridView1.BackgroundColor = Panel3.BackColor
            DataGridView1.DefaultCellStyle.BackColor = Color.White
            DataGridView1.DefaultCellStyle.SelectionBackColor = Color.White
            frObservaciones.BackColor = Panel3.BackColor
            frIrpfREquiv.BackColor = Panel3.BackColor

        ElseIf LCase(bdConsulta.conexion.ConnectionString).Contains("inmobapi") Or LCase(bdConsulta.conexion.ConnectionString).Contains("welmevia01") Or LCase(bdConsulta.conexion.ConnectionString).Contains("brisavia") Then
            'MODIFICAR LOGO
            Principal.esNorma34 = True
            ' Together with esNorma34 above, sets the shared point of sale to "1" and copies it to
            ' puntoventaSegSocial so both hold the same value.
            Principal.puntoventa = "1"
            Principal.puntoventaSegSocial = Principal.puntoventa
            Principal.logoEmpresa = "ZENVAVIA"

            'Poner el color del Grid, DataGridView1, Observaciones e IrpfREquiv
            gridTotales.BackgroundColor = Panel3.BackColor
            gridTotales.DefaultCellStyle.BackColor = Color.White
            gridTotales.DefaultCellStyle.SelectionBackColor = Color.White
            DataGridView1.BackgroundColor = Panel3.BackColor
            DataGridView1.DefaultCellStyle.BackColor = Color.White
            DataGridView1.DefaultCellStyle.SelectionBackColor = Color.White
            frObservaciones.BackColor = Panel3.BackColor
            frIrpfREquiv.BackColor = Panel3.BackColor
        Else

            ' Here only the logo changes, and only when one of two further names appears; with
            ' neither, Principal.logoEmpresa keeps whatever value it already had.
            If (UCase(bdConsulta.conexion.ConnectionString).Contains("ALLETRA")) Then Principal.logoEmpresa = "ALLETRA" Else If (UCase(bdConsulta.conexion.ConnectionString).Contains("TORRATIX")) Then Principal.logoEmpresa = "TORRATIX"
        End If
        ' Keeps the form from staying above other windows.
        Me.TopMost = False
    End Sub

    <DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose runs even if releasing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
