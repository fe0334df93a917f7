' Shows a notice form that adapts itself to the caller's database connection, screen size and
' language. The constructor stores the connection and builds the colour and resize helpers. It
' then calls lanzarPrincipal, which creates the controls and sets the shared
' Principal.tipo_programa from the database name. After that it translates the form and copies the
' title label into the caption.
Imports System.Data.OleDb
Public Class frmAvisoTicketbai
    Dim BD As OleDbConnection
    Dim Colores As ColorearNet
    Dim Resolucion As RedimensionarNet
    Dim Modo As String = Reglas.DesEncriptar("¿%##+A+++")
    Dim Idioma_Usuario As IdiomasNet
    Public Sub New(ByVal _con As OleDbConnection, ByVal disco_num As String, ByVal procesador As String, ByVal _idioma As String, ByVal posicion As Point, ByVal tamaño As Size)

        BD = _con
        ' The caller's language replaces the field's default; cargar_idioma compares against that
        ' same decrypted default.
        Modo = _idioma
        Colores = New ColorearNet(BD, disco_num, procesador, Reflection.Assembly.GetExecutingAssembly.GetName.Name & "/" & Me.GetType.ToString)
        Resolucion = New RedimensionarNet(BD, disco_num, procesador)
        ' Must run first: it calls InitializeComponent, so translating or reading lblTitulo
        ' earlier would find no controls.
        lanzarPrincipal(tamaño, posicion)
        cargar_idioma()
        Me.Text = lblTitulo.Text
    End Sub

    Private Sub cargar_idioma()
        If Modo <> Reglas.DesEncriptar("¿%##+A+++") Then
            Idioma_Usuario = New IdiomasNet
            Idioma_Usuario.TraducirFormulario(BD, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()
        Colores.ColorearFormulario(Me)

        Resolucion.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)

        ' Shared state: "CAJA" becomes "caja" here.
        Principal.tipo_programa = obtenerNombreBD()
        Principal.tipo_programa = Principal.tipo_programa.ToLower
    End Sub


    Public Function obtenerNombreBD() As String
        Dim Db As String = ""
        ' Keeps the file name up to its first dot, e.g. "caja.sdf" gives "caja"; server
        ' connections, whose data source is not a file, use Database instead.
        Db = Split(IO.Path.GetFileName(BD.DataSource), ".")(0)
        If Not IO.File.Exists(BD.DataSource) Then
            Db = BD.Database
        End If
        Return UCase(Db)
    End Function

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub

    Private Sub frmAvisoTicketbai_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs after ColorearFormulario, so the bar colour overrides the form background.
        Me.BackColor = Colores.ObtenerColor_Barras
    End Sub
End Class
