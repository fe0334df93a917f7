' Shows a notice form whose message comes from FuncionesComunes.ObtenerFTbai, and offers a
' clickable label that opens a web page. The constructor writes the disk and processor identifiers
' into shared Principal fields and reuses or creates the shared database wrapper. It then builds,
' colours and resizes the controls, and translates them. The program type, taken from the database
' name, is stored in Principal and later chooses which page the label opens.
Imports System.Data.OleDb
Public Class frmAvisoCaducidad
    Dim con As OleDbConnection
    Dim _ColoresNet As ColorearNet
    Dim recursos As String = ""
    Private _Idiomas As IdiomasNet
    Dim _RedimensionarNet As RedimensionarNet
    Public Sub New(ByVal _con As OleDbConnection, disco_num As String, procesador As String, _idioma As String, posicion As Point, tamaño As Size)
        Principal.disco_num = disco_num
        Principal.procesador = procesador
        con = _con
        ' Principal.bd is shared, so it is created only once and reused by later forms.
        If Principal.bd Is Nothing Then
            Principal.bd = New ConexionNet(con)
        End If
        recursos = _idioma
        _ColoresNet = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType.ToString)

        _RedimensionarNet = New RedimensionarNet(con, disco_num, procesador)
        ' Must run before TraducirFormulario and the title assignment, because InitializeComponent
        ' inside it creates lblTitulo; the window title copies the already translated label text.
        lanzarPrincipal(tamaño, posicion)
        TraducirFormulario()

        Me.Text = lblTitulo.Text
    End Sub
    Private Sub TraducirFormulario()

        ' An empty language string leaves the designer texts untranslated.
        If recursos <> "" Then
            _Idiomas = New IdiomasNet
            _Idiomas.TraducirFormulario(con, Me)
        End If
    End Sub
    Public Sub lanzarPrincipal(ByVal tamaño As Size, posicion As Point)

        InitializeComponent()
        _ColoresNet.ColorearFormulario(Me)
        ' Scales the designer size (Me.Width, Me.Height) to the requested size.
        _RedimensionarNet.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        Principal.tipo_programa = obtenerNombreBD()
        Principal.tipo_programa = Principal.tipo_programa.ToLower
    End Sub
    Function obtenerNombreBD() As String
        Dim path_servidor As String = ""
        ' Takes the file name up to its first dot, e.g. "C:\data\Tienda.mdb" gives "Tienda".
        path_servidor = Split(IO.Path.GetFileName(con.DataSource), ".")(0)
        'comprobamos que estamos recuperando correctamente el nombre de la BD
        If LCase(con.ConnectionString).Contains("ventas") Or LCase(con.ConnectionString).Contains("c:\tempo") Then
            path_servidor = con.Database
        End If
        Return UCase(path_servidor)

    End Function

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()

    End Sub

    Private Sub frmAvisoCaducidad_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.BackColor = _ColoresNet.ObtenerColor_Barras
        lblCaducidad.Text = FuncionesComunes.ObtenerFTbai(Principal.bd, Principal.disco_num, Principal.procesador)
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
        Dim web As String = "https://www.proveedor-software.example/formularios?q=renovacion-certificado-electronico/renovacion-certificado-electronico"

        ' Branches are checked in order, so "ventas" or "frontoffice" win over "erp"; any other
        ' type keeps the default page.
        If Principal.tipo_programa.ToUpper.Contains("VENTAS") Or Principal.tipo_programa.ToUpper.Contains("FRONTOFFICE") Then
            web = "https://es.proveedor-software.example/formularios?q=renovacion-certificado-electronico/renovacion-certificado-electronico"
        ElseIf Principal.tipo_programa.ToUpper.Contains("ERP") Then
            web = "https://es.proveedor-software.example/formularios?q=renovacion-certificado-electronico/aes"
        End If

        Process.Start(web)
    End Sub
End Class
