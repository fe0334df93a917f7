' A permissions screen built on Windows Forms, with panels for a permission tree, a password
' change and employee selection. Both constructors first obtain a database connection and a
' utilities object, either from the caller or by opening their own, and then call lanzarPrincipal.
' lanzarPrincipal builds the controls, scales them to the primary screen, colours the form and
' picks _databaseKind from the connection string. Instance hands out one shared form.
Imports PermisosEmpleado
Imports ConexionBD
Imports Utilidades
Imports Redimensionar
Imports PanelTactil

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPermisos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as the application value for key sHOTEL and is kept only when no branch in
    ''' lanzarPrincipal overrides it.
    ''' </summary>
    Private _databaseKind As String = LeerInfoAplicacion("sHOTEL")
    Private _utilities As Utilidades1
    Private _colorizer As Redimensionar.Colorear
    ''' <summary>
    ''' Holds the form returned by Instance. Being Shared, it is the same for every caller.
    ''' </summary>
    Private Shared _instance As frmPermisos

    'Requerido por el Diseñador de Windows Forms
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The controls are created in InitializeComponent. WithEvents lets handlers attach through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents frPermisos As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmdAyuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents trvPermisos As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAplicarCambios As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblCambios As System.Windows.Forms.Label
    Friend WithEvents cmdCambiarContraseña As System.Windows.Forms.Button
    Friend WithEvents frCambioContraseñas As System.Windows.Forms.Panel
    Friend WithEvents txtAntigua As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtConfirmacion As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNueva As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents frSelEmpleado As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents cmdYoutube As System.Windows.Forms.Button

    Dim _database As ConexionBD.ConexionBD
    Dim _marcandoNodos As Boolean
    Dim _userName As String
    Private _hasPermission As Boolean
    Dim _employee As Empleado = Nothing

    ''' <summary>
    ''' Reuses the caller's connection and utilities. Both fields must be set before
    ''' lanzarPrincipal, because colouring reads _database.conexion and _utilities.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1)
        Me._database = _bd
        Me._utilities = _ut
        Me.lanzarPrincipal()
    End Sub

    Public Sub New()
        ' Opens a dedicated connection. The utilities object is then built on it, with two empty
        ' strings, the sHOTEL value and the startup path.
        Me._database = ConexionBD.ConexionBD.AbrirConexion()
        Me._utilities = New Utilidades.Utilidades1(Me._database.conexion, "", "", LeerInfoAplicacion("sHOTEL"), Application.StartupPath)
        Me.lanzarPrincipal()
    End Sub

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1) As frmPermisos
        Get
            ' Only the first call uses its arguments to build the form. Later calls ignore them
            ' and just bring the existing form to the front.
            If (_instance Is Nothing) Then
                _instance = New frmPermisos(_bd, _ut)
            Else
                _instance.Activate()

            End If
            Return _instance
        End Get
    End Property

    Public Sub lanzarPrincipal()
        InitializeComponent()

        Dim red As New Redimensionar.Redimensionar
        ' Rescales every control from the designed size to the primary screen's working area,
        ' which excludes the taskbar.
        red.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        'RESOLUCION DEL FORMULARIO

        'COLOREAR DEL FORMULARIO
        _colorizer = New Redimensionar.Colorear(Me._database.conexion, Me._utilities.disco_num, Me._utilities.proc)
        ' Needs the connection plus disco_num and proc from the utilities, so it only works after
        ' the constructor has assigned both fields.
        _colorizer.ColorearFormulario(Me)
        ' The checks run in order and the first match wins. A string matching both the sBDHotel
        ' and sBDSeguro values gets the sMenu resource. The first three tests upper-case the
        ' connection string, and the last one lower-cases it.
        If UCase(_database.conexion.ConnectionString).Contains(LeerInfoAplicacion("sBDHotel")) Then
            _databaseKind = My.Resources.sMenu
        ElseIf UCase(_database.conexion.ConnectionString).Contains(LeerInfoAplicacion("sBDSeguro")) Then
            _databaseKind = LeerInfoAplicacion("sSeguro")
        ElseIf UCase(_database.conexion.ConnectionString).Contains(LeerInfoAplicacion("sBDAgro")) Then
            ' This branch stores the database name value itself as the kind, not a separate label.
            _databaseKind = LeerInfoAplicacion("sBDAgro")
        ElseIf LCase(_database.conexion.ConnectionString).Contains(LeerInfoAplicacion("sBDInmobiliaria")) Or LCase(_database.conexion.ConnectionString).Contains(LeerInfoAplicacion("sBDLuz")) Then
            ' Here _databaseKind keeps its earlier value. Instead, UseLocalImages is set to True
            ' whenever the embedded integer read at 2208 is nonzero.
            EmbeddedResources.PanelLoader.UseLocalImages = (EmbeddedResources.EmbeddedDataReader.ReadInt32(2208) <> 0)
        End If
    End Sub
End Class
