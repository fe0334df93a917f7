' Builds a resized, recolored and optionally translated form over a shared OleDb connection. The
' constructor stores its inputs, sets Principal.bd, resolves the central database name, then
' creates the resizer and color helper before calling lanzarPrincipal, which needs both.
' Translation runs last, once InitializeComponent has created the controls.
Imports System.Data.OleDb
Imports System.Windows.Forms

Public Class frmAvisoIRPF

    Dim cColores As ColorearNet
    Dim conexion As OleDbConnection
    Dim bdcentral As OleDbConnection 'Conexión a la central
    Dim RedimensionarNet As RedimensionarNet
    Dim disco_redimen As String
    Dim proc_redimen As String
    Dim altura_orig As Double
    Dim anchura_orig As Double
    Dim DiscoProc_Redimen As String
    Dim bd_central As String
    Dim IdiomaTraducir As IdiomasNet
    Dim idiomaTrad As String

    Public Sub New(ByVal conexion As OleDbConnection, disco As String, proc As String, idiomaTrad As String, posicion As Point, tamañofORM As Size)
        Me.conexion = conexion
        Me.disco_redimen = disco
        Me.proc_redimen = proc
        Me.DiscoProc_Redimen = disco_redimen & proc_redimen
        Me.idiomaTrad = idiomaTrad
        'Sacar la base de datos central
        Principal.bd = New ConexionNet(conexion)
        bd_central = obtenerNombreBD()
        RedimensionarNet = New RedimensionarNet(conexion, disco_redimen, proc_redimen)
        ' The color helper identifies this form by assembly name plus its full type name.
        cColores = New ColorearNet(conexion, disco_redimen, proc_redimen, Reflection.Assembly.GetExecutingAssembly.GetName.Name + "." + Me.GetType.ToString())
        Me.lanzarPrincipal(tamañofORM, posicion)
        TraducirFormulario()

    End Sub

    Private Sub TraducirFormulario()
        ' Any language code other than ESP triggers a translation pass over the form through the
        ' connection.
        If Me.idiomaTrad <> "ESP" Then
            IdiomaTraducir = New IdiomasNet
            IdiomaTraducir.TraducirFormulario(Me.conexion, Me)
        End If

    End Sub
    Public Sub lanzarPrincipal(ByVal tamaño As Size, posicion As Point)
        InitializeComponent()

        cColores.ColorearFormulario(Me)
        'Redimenionar todo 
        RedimensionarNet.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)


    End Sub
    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""
        ' Keeps the DataSource file name up to any backslash; C:\datos\empresa.mdb gives
        ' EMPRESA.MDB unless the provider check below replaces it.
        nombreBD = Split(IO.Path.GetFileName(conexion.DataSource), "\")(0)

        If LCase(conexion.ConnectionString).Contains("foxpro") Or LCase(conexion.ConnectionString).Contains("ace.oledb.12.0") Then
            nombreBD = conexion.Database
        End If
        Return UCase(nombreBD)
    End Function

    Private Sub Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click

        Me.Close()

    End Sub

    Private Sub frmGetnet_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Runs after the constructor's coloring and sets the form background to the bar color.
        Me.BackColor = cColores.ObtenerColor_Barras()
    End Sub




End Class
