' Builds the distribution-history window from a database connection, a utilities object, a sale
' type and employee permissions, and keeps a single shared copy that callers get through Instance.
' The constructor stores its arguments and then runs inicializarPantalla, which creates the
' controls, scales and colours them, sets shared Principal values from the connection string, and
' adapts the titles to the sale type. When the conversion flag is set, the constructor then
' replaces the title and hides the actions frame, showing a convert button in its place.
Partial Public Class frmHistoricoDistribucion
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

    Private bd As ConexionBD.ConexionBD
    Private ut As Utilidades.Utilidades1
    Private vieneFrmFactura As Boolean = False
    Private tipoVenta As String
    Private ConvertirPresupuestoenFactura As Boolean = False
    ''' <summary>
    ''' Holds the one form that Instance hands out, so all callers share it.
    ''' </summary>
    Private Shared frmInstance As frmHistoricoDistribucion

    'Requerido por el Diseñador de Windows Forms

    Private idDocumento As Long = 0
    Private CamposNumericosRedondearAbajo As String = ""
    Private CamposNumericosRedondearArriba As String = ""
    Friend idCliente As Long = 0
    Private bindingSource As New BindingSource()
    Private idLinea As Long = 0
    Dim redondearCamposNumericos As Boolean = False

#End Region

    ''' <summary>
    ''' The fields must be set before inicializarPantalla runs, because it reads bd, ut and
    ''' tipoVenta.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _tipoVenta As String, _empAcceso As PermisosEmpleado.PermisosEmpleado, _vieneFrmFactura As Boolean, Optional ByVal ConvertirPresupuestoenFactura As Boolean = False)
        Me.bd = _bd
        Me.ut = _ut
        Me.tipoVenta = _tipoVenta
        Me.vieneFrmFactura = _vieneFrmFactura
        Principal.empAcceso = _empAcceso
        inicializarPantalla()
        ' This runs after inicializarPantalla, so its title overrides the one chosen there for the
        ' sale type.
        If ConvertirPresupuestoenFactura Then
            Me.ConvertirPresupuestoenFactura = True
            lblTitulo.Text = "Documentos de distribucion convertidos"
            frAcciones.Visible = False
            ' The button takes the frame's left edge, and its top is the frame's top plus
            ' cmdEnviar's Top.
            cmdConvertir.Left = frAcciones.Left
            cmdConvertir.Top = frAcciones.Top + cmdEnviar.Top
            cmdConvertir.Visible = True
        End If
    End Sub

    Public Shared ReadOnly Property Instance(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _tipoVenta As String, _empAcceso As PermisosEmpleado.PermisosEmpleado, _vieneFrmFactura As Boolean, Optional ByVal ConvertirPresupuestoenFactura As Boolean = False) As frmHistoricoDistribucion
        Get
            If frmInstance Is Nothing Then
                frmInstance = New frmHistoricoDistribucion(_bd, _ut, _tipoVenta, _empAcceso, _vieneFrmFactura, ConvertirPresupuestoenFactura)
            Else
                ' When a form already exists, the new arguments are ignored and that form is only
                ' brought to the front.
                frmInstance.Activate()
            End If
            Return frmInstance
        End Get
    End Property

    ''' <summary>Cargar la pantalla con los datos que le pasamos.</summary>
    Private Sub inicializarPantalla()

        InitializeComponent()
        ' InitializeComponent has to run first, because resizing, colouring and the label edits
        ' below all need the controls to exist.
        Dim rd As New Redimensionar.Redimensionar
        rd.CambiarTamaño(Me, Me.Width, Me.Height, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)
        Dim clase_colorear As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        clase_colorear.ColorearFormulario(Me)


        ' The upper-casing and lower-casing make each match case-insensitive. Only the first
        ' matching branch applies, and if none matches the Principal values stay as they were.
        If UCase(Me.bd.conexion.ConnectionString).Contains("ALSARA_C2") Then
            Principal.GrupoTrabajo = "TALLER2"
        ElseIf UCase(Me.bd.conexion.ConnectionString).Contains("ALSARA_C1") Then
            Principal.GrupoTrabajo = "TALLER3"
        ElseIf LCase(Me.bd.conexion.ConnectionString).Contains("jalrilin") _
            Or LCase(Me.bd.conexion.ConnectionString).Contains("raldalia") _
            Or LCase(Me.bd.conexion.ConnectionString).Contains("renmevo") Then
            Principal.usaCentrales = True
            Principal.nombreCentral = "Jalrilin Physicochemical SL"
            Principal.CentralActual = Principal.nombreCentral
            Principal.GrupoTrabajo = "TALLER2"
        End If

        ' For developers, "Notas" always becomes "Pedidos", whatever tipoVenta is.
        If Principal.EsProgramadorOrDeveloper(Me.bd) Then
            Me.lblTitulo.Text = Me.lblTitulo.Text.Replace("Notas", "Pedidos")
            Me.lblSubTitulo.Text = Me.lblSubTitulo.Text.Replace("Notas", "Pedidos")
        Else
            If Me.tipoVenta = "Pedido" Then
                Me.lblTitulo.Text = "Pedidos de distribucion convertidos"
                Me.lblSubTitulo.Text = "Pedidos de distribucion convertidos"
            ElseIf Me.tipoVenta = "Albaran" Then
                Me.lblTitulo.Text = Me.lblTitulo.Text.Replace("Notas", "Albaranes")
                Me.lblSubTitulo.Text = Me.lblSubTitulo.Text.Replace("Notas", "Albaranes")
            Else
                ' Any other type is inserted as given. For example, "Factura" turns "Notas" in the
                ' designer text into "Factura".
                Me.lblTitulo.Text = Me.lblTitulo.Text.Replace("Notas", Me.tipoVenta)
                Me.lblSubTitulo.Text = Me.lblSubTitulo.Text.Replace("Notas", Me.tipoVenta)
            End If
        End If
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
