' Shows an information window that takes a connection, stores its underlying connection on
' Principal, then initializes, colors and resizes itself to the primary screen's working area. On
' load, it sets the background from the coloring object, and some labels open web or mail targets
' through the shell. A separate routine reads disk and processor values from a local Access
' database.
Imports System.Data.OleDb
Imports System.Data.Odbc
Public Class frmInfoRE
    Private cont_tam As Double
    Private cont_tam2 As Double
    
    Protected col As ColorearNet
    Public Sub New(ByVal bd As ConexionNet)
        Principal.con = bd._conexion
        lanzarPrincipal()
    End Sub
    Public Sub lanzarPrincipal()
        InitializeComponent()
        ' The coloring object is keyed by the assembly name, a dash and the form's full type name.
        col = New ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "-" & Me.GetType.ToString())
        col.ColorearFormulario(Me)
        tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
    End Sub
    ''' <summary>
    ''' Both outputs are cleared first, so they stay empty when the table has no rows or the read
    ''' fails.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim direc As String
        direc = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\inicio\emanager.mdb"
        Try

            Using bd As OleDbConnection = New OleDbConnection(direc)
            bd.Open()
            Dim cn As New ConexionNet(bd)
            Dim dr As DataTableReader
            dr = cn.ConsultaBD_DataTableReader("select * from datos")
            ' Only the first row of datos is used.
            If dr.Read = True Then
                disco = dr("disco")
                procesador = dr("pc")
            End If
            bd.Close()
            End Using
        Catch ex As Exception
            ' Any failure, such as a missing database file, opens the text file in the same folder
            ' instead of raising.
            Process.Start(Application.StartupPath & "\inicio\emanager.txt")
        End Try


    End Sub
    
    Private Sub frmInfoRE_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The constructor has already created col by the time this runs.
        Me.BackColor = col.ObtenerColor_Barras
    End Sub
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub Label13_Click(sender As Object, e As EventArgs) Handles Label13.Click
        Process.Start("http://www.empresa-cliente.example")
    End Sub

    Private Sub Label17_Click(sender As Object, e As EventArgs) Handles Label17.Click
        Process.Start("mailto:contacto@soporte.example")
    End Sub

    Private Sub Label18_Click(sender As Object, e As EventArgs) Handles Label18.Click
        Process.Start("http://www.empresa-cliente.example")
    End Sub

    
End Class
