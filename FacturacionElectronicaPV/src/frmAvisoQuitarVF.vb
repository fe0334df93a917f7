' A form whose shown handler closes it is built entirely in its constructor. The constructor
' stores the connection and path values, derives the database name, and creates the coloring and
' resizing helpers. It then initializes, colors and resizes the controls, and translates them
' last. On Load the back color is set again from the coloring helper.
Imports System.Data.OleDb
Public Class frmAvisoQuitarVF

    Private mía As ColorearNet
    Private con As OleDbConnection
    Private OleDbConnection2 As OleDbConnection
    Private mía2 As RedimensionarNet

    Private mi_disco, mi_proc, procDISCO As String
    Private ALTOFORM, ANCHOFORM As Double
    Private Idioma As String
    Private myTraducir As IdiomasNet
    Private miBD As String

    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, _
                   ByVal proc As String, ByVal idiomaTrad As String, _
                   ByVal posicion As Point, ByVal tamañofORM As Size)

        con = conexion
        mi_disco = disco
        mi_proc = proc
        procDISCO = mi_disco & mi_proc
        Idioma = idiomaTrad

        bd = New ConexionNet(con)
        miBD = obtenerNombreBD()
        Me.mía2 = New RedimensionarNet(con, disco, proc)

        Me.mía = New ColorearNet(con, mi_disco, mi_proc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & Chr(13) & Me.GetType.ToString)

        ' Must follow the creation of mía and mía2, since lanzarPrincipal calls both on the
        ' freshly initialized controls.
        lanzarPrincipal(tamañofORM, posicion)

        traducirFORM()
    End Sub

    Private Sub traducirFORM()
        ' Any language other than "ESP" is translated; "ESP" keeps the designer texts.
        If Idioma <> "ESP" Then
            myTraducir = New IdiomasNet
            myTraducir.TraducirFormulario(con, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)

        InitializeComponent()


        Me.mía.ColorearFormulario(Me)
        Me.mía2.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
    End Sub

    Public Function obtenerNombreBD() As String

        obtenerNombreBD = ""
        ' The name is the data source file name up to its first dot, e.g. "C:\datos\Ventas.mdb"
        ' gives "Ventas", uppercased below to "VENTAS".
        obtenerNombreBD = Split(IO.Path.GetFileName(con.DataSource), ".")(0)
        If LCase(con.ConnectionString).Contains("bd_bdp") Or LCase(con.ConnectionString).Contains("bd_pda") Then
            obtenerNombreBD = con.Database
        End If
        obtenerNombreBD = UCase(obtenerNombreBD)

    End Function

    Private Sub cmd_Salir_Click(sender As Object, e As System.EventArgs) Handles cmd_Salir.Click

        Me.Close()


    End Sub

    Private Sub frmAvisoQuitar_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Load runs after construction, so this color replaces the back color set during
        ' construction.
        Me.BackColor = mía.ObtenerColor_Barras()
    End Sub

End Class
