' Builds the ticket-design form from a database connection and a utilities object, either passed
' in or created from defaults. Both constructors set the terminal identifier and then call
' lanzarPrincipal, which builds the controls, picks the program type from the connection string,
' scales the form and applies colours.
Partial Public Class frm_DiseñoTicket
    Inherits System.Windows.Forms.Form

    Private _formResizer As New Redimensionar.Redimensionar()

    Private TipoPrograma As String = "VENTAS"


    Private etiqueta As TextBox = frmrestaurar.etiqueta
    Private impresora As String = ""

    Private secuenciacorte As String = "", puerto As String = ""
    ''' <summary>
    ''' Read once when the form is created, so later changes to the timer form's flag are not seen
    ''' here.
    ''' </summary>
    Private Cargando As Boolean = My.Forms.frm_Temporizador.Cargando

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        bd = _bd
        _utilities = _ut
        Me.disco_num = _utilities.disco_num
        Me.procesador = _utilities.proc

        ' The terminal identifier is the disk value and processor value joined as strings.
        Idterminal = disco_num + procesador
        lanzarPrincipal()
    End Sub

    Public Sub New()
        bd = ConexionBD.ConexionBD.AbrirConexion
        disco_num = "VOLUMEN"
        procesador = "PROCESADOR"

        _utilities = New Utilidades.Utilidades1(bd.conexion, disco_num, procesador, "IMPRESORA", Application.StartupPath)
        Idterminal = _utilities.disco_num + _utilities.proc

        lanzarPrincipal()

    End Sub
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frm_DiseñoTicket
        Get
            ' A new form is built only when none exists or the last one was closed; otherwise the
            ' arguments are ignored and the open form is brought forward.
            If singleInstance Is Nothing OrElse singleInstance.IsDisposed Then
                singleInstance = New frm_DiseñoTicket(_bd, _ut)
            Else
                singleInstance.Activate()
            End If
            Return singleInstance
        End Get
    End Property
    Public Sub lanzarPrincipal()
        InitializeComponent()

        ' If no keyword matches, TipoPrograma keeps its default of VENTAS.
        If UCase(bd.conexion.ConnectionString).Contains("VENTAS") Then
            TipoPrograma = "VENTAS"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("HOSTELERIA") Then
            TipoPrograma = "HOSTELERIA"
        ElseIf LCase(bd.conexion.ConnectionString).Contains("factura") Or LCase(bd.conexion.ConnectionString).Contains("pago") Or LCase(bd.conexion.ConnectionString).Contains("compra") Then
            TipoPrograma = "VENTAS"
        End If

        Dim tam As New Redimensionar.Redimensionar

        ' Must follow InitializeComponent, because the designed Width and Height are what get
        ' scaled to the screen's working area.
        tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        col = New Redimensionar.Colorear(bd.conexion, _utilities.disco_num, _utilities.proc)
        col.ColorearFormulario(Me)
        colorletralabel = col.Obtenercolorletra

        ' Read after ColorearFormulario, so it holds the border colour as left by that step.
        colorMarcoBoton = cmd_Salir.FlatAppearance.BorderColor


    End Sub


End Class
