Partial Class frmOrdenTrabajo
    Inherits System.Windows.Forms.Form

    Private codCliente As Long = 0
    Private bd As ConexionBD.ConexionBD
    Private ut As Utilidades.Utilidades1
    Private tipo As String
    Private numVenta As Long = 0
    Private numAlbaranOrigen As Long = -1
    Private fechaAlbaranOrigen As Date = #1/1/1900#
    Private cambiosPendientes As Boolean = False
    Private coloreador As Redimensionar.Colorear
    Private Shared _instancia As frmOrdenTrabajo

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Private formularioCargado As Boolean = False
    Friend numOrden As Long = 0
    Private codEmpleado As Long = 0
    Private totalOrden As Double = 0
    Private formatoNumero As String = ""
    Private bsLineas As New BindingSource
    Private bsTotales As New BindingSource
    Private formatoCantidad As String = ""
    Private codTarifa As Long = 0
    Private textoBusqueda As String = ""
    Private colorResaltado As Color = Color.Khaki
    Private colorSeleccion As Color = Color.Yellow
    Private simboloMoneda As String = ""
    Private filaActual As Integer = 0
    Private esPresupuesto As Boolean = False
    Private editandoCelda As Boolean = False
    Private imprimirAlGuardar As Boolean = False
    Private columnaActual As Integer = 0
    Private filaVehiculo As Integer = -1

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents frObservaciones As System.Windows.Forms.Panel
    Friend WithEvents frIrpfREquiv As System.Windows.Forms.Panel
    Friend WithEvents gridTotales As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _tipo As String, ByVal _codCliente As Long, Optional ByVal _filaVehiculo As Long = -1, Optional ByVal _numAlbaranOrigen As Long = -1, Optional ByVal _fechaAlbaranOrigen As Date = #1/1/1900#)
        bd = _bd
        ut = _ut
        tipo = _tipo
        Principal.empAcceso = _empAcceso
        codCliente = _codCliente
        numAlbaranOrigen = _numAlbaranOrigen
        fechaAlbaranOrigen = _fechaAlbaranOrigen
        filaVehiculo = CInt(_filaVehiculo)
        Inicializar()
    End Sub

    Public Sub New(ByVal _numVenta As Long, ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _tipo As String)
        numVenta = _numVenta
        bd = _bd
        ut = _ut
        tipo = _tipo
        Principal.empAcceso = _empAcceso
        Inicializar()
    End Sub

    Public Sub New()
        tipo = ""
        codCliente = 0
        Principal.empAcceso = New PermisosEmpleado.PermisosEmpleado(CStr(1), "")
        bd = ConexionBD.ConexionBD.AbrirConexion()
        ut = New Utilidades.Utilidades1(bd.conexion, "", "", "", Application.StartupPath)
        Inicializar()
    End Sub

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _tipo As String, ByVal _codCliente As Long, Optional ByVal _filaVehiculo As Long = -1) As frmOrdenTrabajo
        Get
            If _instancia Is Nothing Then
                _instancia = New frmOrdenTrabajo(_bd, _ut, _empAcceso, _tipo, _codCliente, _filaVehiculo)
            Else
                _instancia.Activate()
            End If
            Return _instancia
        End Get
    End Property

    Public Shared ReadOnly Property Instance(ByVal _numVenta As Long, ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _tipo As String) As frmOrdenTrabajo
        Get
            If _instancia Is Nothing Then
                _instancia = New frmOrdenTrabajo(_numVenta, _bd, _ut, _empAcceso, _tipo)
            Else
                _instancia.Activate()
            End If
            Return _instancia
        End Get
    End Property

    Private Sub Inicializar()
        InitializeComponent()
        Dim ajuste As New Redimensionar.Redimensionar
        ajuste.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        coloreador = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        coloreador.ColorearFormulario(Me)
        CargarConfiguracion()
        If UCase(bd.conexion.ConnectionString).Contains("") Then
            Principal.nombreEmpresa = ""
            gridTotales.BackgroundColor = Panel3.BackColor
            gridTotales.DefaultCellStyle.BackColor = Color.White
            gridTotales.DefaultCellStyle.SelectionBackColor = Color.White
            DataGridView1.BackgroundColor = Panel3.BackColor
            DataGridView1.DefaultCellStyle.BackColor = Color.White
            DataGridView1.DefaultCellStyle.SelectionBackColor = Color.White
            frObservaciones.BackColor = Panel3.BackColor
            frIrpfREquiv.BackColor = Panel3.BackColor
        ElseIf LCase(bd.conexion.ConnectionString).Contains("") Or LCase(bd.conexion.ConnectionString).Contains("") Or LCase(bd.conexion.ConnectionString).Contains("") Then
            Principal.configuracionEspecial = True
            Principal.rutaInformes = ""
            Principal.rutaInformesVentas = Principal.rutaInformes
            Principal.nombreEmpresa = ""
            gridTotales.BackgroundColor = Panel3.BackColor
            gridTotales.DefaultCellStyle.BackColor = Color.White
            gridTotales.DefaultCellStyle.SelectionBackColor = Color.White
            DataGridView1.BackgroundColor = Panel3.BackColor
            DataGridView1.DefaultCellStyle.BackColor = Color.White
            DataGridView1.DefaultCellStyle.SelectionBackColor = Color.White
            frObservaciones.BackColor = Panel3.BackColor
            frIrpfREquiv.BackColor = Panel3.BackColor
        End If
        TopMost = False
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
