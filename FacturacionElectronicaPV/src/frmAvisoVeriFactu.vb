' A notice form whose colours, size and language are set from the connection and machine values it
' receives. Its constructor builds the colour and resize helpers before calling lanzarPrincipal,
' which creates the controls. Translation and the caption copy from lblTitulo then run on those
' controls. It also stores the lowercased database name in tipo_programa, which is declared
' outside this class.
Imports System.Data.OleDb
Imports FacturacionElectronicaPV.Principal

Public Class frmAvisoVeriFactu
    Private _con As OleDbConnection
    Private _ColorearFormulario As ColorearNet
    Private _idioma As String = "CAST"
    Private traduccion As IdiomasNet
    Private _Redimensionar As RedimensionarNet
    Sub New(ByVal _con As OleDbConnection, ByVal disco_num As String, ByVal procesador As String, ByVal _idioma As String, ByVal posicion As Drawing.Point, ByVal tamaño As Size)
        Me._con = _con
        Me._idioma = _idioma
        _ColorearFormulario = New ColorearNet(_con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
        _Redimensionar = New RedimensionarNet(_con, disco_num, procesador)
        ' Translation and the caption both need the controls that InitializeComponent creates
        ' here, so they must follow this call.
        lanzarPrincipal(tamaño, posicion)
        TraducirFormulario()
        Me.Text = lblTitulo.Text
    End Sub
    Private Sub TraducirFormulario()
        If _idioma <> "CAST" Then
            traduccion = New IdiomasNet
            traduccion.TraducirFormulario(_con, Me)
        End If
    End Sub
    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()
        _ColorearFormulario.ColorearFormulario(Me)

        _Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)

        tipo_programa = obtenerNombreBD()
        tipo_programa = tipo_programa.ToLower
    End Sub

    Function obtenerNombreBD() As String
        Dim nombre_bd As String = ""

        ' For example, a DataSource of "C:\datos\Empresa.mdb" gives "Empresa".
        nombre_bd = Split(System.IO.Path.GetFileName(_con.DataSource), ".")(0)

        ' Connections that are not Access providers or drivers use the Database name instead.
        If Not (LCase(_con.ConnectionString).Contains("provider=microsoft.") Or LCase(_con.ConnectionString).Contains("driver=microsoft access driver")) Then
            nombre_bd = _con.Database
        End If

        Return UCase(nombre_bd)
    End Function
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmAvisoVeriFactu_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' This runs after the constructor's colouring, so the bar colour becomes the final
        ' background.
        Me.BackColor = _ColorearFormulario.ObtenerColor_Barras
    End Sub
End Class
