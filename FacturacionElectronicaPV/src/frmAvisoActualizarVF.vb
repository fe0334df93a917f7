''' <summary>
''' Shows an update notice whose constructor stores the connection and path, derives the database
''' name, and builds the coloring and resizing helpers. It then creates the controls through
''' lanzarPrincipal and translates them. That order matters: colorear and redimensionar must exist
''' before lanzarPrincipal uses them, and InitializeComponent must run before translation touches
''' any control. One button closes the form; the other opens a download page chosen from the
''' database name.
''' </summary>
Public Class frmAvisoActualizarVF
    Inherits System.Windows.Forms.Form
    Private colorear As ColorearNet
    Private conexionBD As OleDb.OleDbConnection
    Private conexionAux As OleDb.OleDbConnection
    Private redimensionar As RedimensionarNet
    Private discoBD As String
    Private procBD As String
    Private valor1 As Double
    Private valor2 As Double
    Private idioma As String
    Private rutaBD As String
    Private nombreBD As String
    Private idiomas As IdiomasNet

    Sub New(conexion As OleDb.OleDbConnection, disco As String, proc As String, idiomaTrad As String, posicion As Point, tamañofORM As Size)
        conexionBD = conexion
        discoBD = disco
        procBD = proc
        rutaBD = discoBD & procBD
        idioma = idiomaTrad
        ' Replaces the shared Principal.bd with a wrapper over this connection, so other code
        ' reading it afterwards uses this form's connection.
        Principal.bd = New ConexionNet(conexionBD)
        nombreBD = obtenerNombreBD()
        redimensionar = New RedimensionarNet(conexionBD, disco, proc)
        colorear = New ColorearNet(conexionBD, discoBD, procBD, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & ".PintarControles." & Me.GetType().ToString)
        lanzarPrincipal(tamañofORM, posicion)
        traducirFormulario()
    End Sub
    Private Sub traducirFormulario()
        ' Spanish texts are used as designed; any other language code loads translations through
        ' the connection.
        If idioma = "ES" Then
        Else
            idiomas = New IdiomasNet
            idiomas.TraducirFormulario(conexionBD, Me)
        End If

    End Sub

    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()
        colorear.ColorearFormulario(Me)
        ' Scales the form from its designer size to the size passed by the caller.
        redimensionar.CambiarTamaño(Me, Width, Height, tamaño.Width, tamaño.Height, False)
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombre = ""
        ' Takes the file name up to its first dot, e.g. "C:\datos\empresa.mdb" gives "empresa",
        ' returned as "EMPRESA".
        nombre = Split(IO.Path.GetFileName(conexionBD.DataSource), ".")(0)
        ' Connection strings with a catalog key name a server database, so its Database name
        ' replaces the file-derived one.
        If LCase(conexionBD.ConnectionString).Contains("initial catalog") Or LCase(conexionBD.ConnectionString).Contains("inicial catalog") Then
            nombre = (conexionBD.Database)
        End If
        Return UCase(nombre)
    End Function

    Private Sub frmPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = colorear.ObtenerColor_Barras
        Panel1.BackColor = Color.Yellow

    End Sub

    Private Sub bt_aceptar_Click(sender As Object, e As EventArgs) Handles bt_aceptar.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim enlace = "http://descargas.example"
        ' The first matching substring picks the page; any other name keeps the default.
        If nombreBD.ToUpper.Contains("VINOTECAS") Then
            enlace = "http://descargas-a.example/"
        ElseIf nombreBD.ToUpper.Contains("RETIF") Then
            enlace = "http://descargas-b.example/"
        End If
        System.Diagnostics.Process.Start(enlace)

    End Sub
End Class
