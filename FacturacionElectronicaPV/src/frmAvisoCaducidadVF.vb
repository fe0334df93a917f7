' Shows a value from FuncionesComunes.ObtenerFVeriFactu in a colored, resized and optionally
' translated form, and opens a web page that depends on the program type when Label2 is clicked.
' The constructor stores the connection and machine identifiers in the shared Principal fields,
' builds and styles the controls, and derives Principal.tipo_programa from the database name. The
' Load and click handlers then read that shared state.
Imports System.IO

Public Class frmAvisoCaducidadVF
    Private _con As OleDb.OleDbConnection
    Dim _color As ColorearNet
    Dim _idioma As String = "Castellano"
    Dim _IdiomasNet As IdiomasNet
    Dim _Redimensionar As RedimensionarNet


    ''' <summary>
    ''' Order matters here: lanzarPrincipal uses _color and _Redimensionar, so they must exist
    ''' first. Translation needs the controls that InitializeComponent creates. The title is copied
    ''' from lblTitulo after translation, so it shows the translated text.
    ''' </summary>
    Public Sub New(ByVal _con As OleDb.OleDbConnection, ByVal disco_num As String, ByVal procesador As String, ByVal _idioma As String, posicion As Point, tamaño As Size)

        'para obtener el disco duro
        Principal.disco_num = disco_num
        Principal.procesador = procesador

        'asigna la conexion
        Me._con = _con
        ' The shared wrapper is created only on first use, and later forms reuse it.
        If Principal.bd Is Nothing Then Principal.bd = New ConexionNet(Me._con)
        Me._idioma = _idioma
        _color = New ColorearNet(Me._con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName.Name & "-" & Me.GetType.ToString)
        _Redimensionar = New RedimensionarNet(Me._con, disco_num, procesador)
        Call lanzarPrincipal(tamaño, posicion)

        Call TraducirFormulario()
        Me.Text = lblTitulo.Text

    End Sub

    '========PROCEDIMIENTOS DE CARGA=========

    Private Sub TraducirFormulario()
        ' Castellano is the untranslated default, so only other languages load IdiomasNet.
        If _idioma <> "Castellano" Then
            _IdiomasNet = New IdiomasNet
            _IdiomasNet.TraducirFormulario(Me._con, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()
        _color.ColorearFormulario(Me)
        _Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)

        'carga los datos
        Principal.tipo_programa = obtenerNombreBD()
        ' The name is stored in lowercase, and lblContrato_Click uppercases it again before
        ' comparing.
        Principal.tipo_programa = Principal.tipo_programa.ToLower

    End Sub

    Public Function obtenerNombreBD() As String

        Dim _BD As String = ""

        ' Example: a DataSource of C:\datos\Gestion.mdb gives "Gestion". If the connection string
        ' names a database or initial catalog, Database replaces it.
        _BD = Split(Path.GetFileName(Me._con.DataSource), ".")(0)
        If LCase(Me._con.ConnectionString).Contains("database") Or LCase(Me._con.ConnectionString).Contains("initial catalog") Then
            _BD = Me._con.Database
        End If

        Return UCase(_BD)

    End Function

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub AvisoBBDD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = _color.ObtenerColor_Barras

        lblCaducidad.Text = CStr(FuncionesComunes.ObtenerFVeriFactu(Principal.bd, Principal.disco_num, Principal.procesador))

    End Sub

    Private Sub lblContrato_Click(sender As Object, e As EventArgs) Handles Label2.Click
        Dim ejecutar As String = "https://www.proveedor-uno.example"

        ' The branches are checked in order, so the first match wins. If neither matches, the page
        ' set above is opened.
        If Principal.tipo_programa.ToUpper.Contains("VARI") Or Principal.tipo_programa.ToUpper.Contains("CAFE") Then
            ejecutar = "https://www.proveedor-dos.example"
        ElseIf Principal.tipo_programa.ToUpper.Contains("GESTION") Then
            ejecutar = "https://www.proveedor-tres.example/fac/pruebas"
        End If
        System.Diagnostics.Process.Start(ejecutar)
    End Sub


End Class
