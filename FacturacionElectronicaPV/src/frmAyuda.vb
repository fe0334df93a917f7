' Help window: constructing it with a ConexionNet stores that connection in the shared
' Principal.con, builds the controls, colours them through ColorearNet and scales the form to the
' primary screen's working area. Label click handlers open fixed web addresses in the default
' handler, and cmd_Salir closes the form. ObtenerDisco_Procesador separately reads Disco and
' Procesador from the Config table of Enlace.mdb beside the executable.
Imports System.Data.OleDb

Partial Public Class frmAyuda
    Dim AltoForm As Double
    Dim AnchoForm As Double
    Protected col As ColorearNet

    Public Sub New(ByVal bd As ConexionNet)
        MyBase.New()
        ' Must run before lanzarPrincipal, because ColorearNet is built from Principal.con there.
        Principal.con = bd._conexion
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        InitializeComponent()
        ' The colouring key is the assembly name, a dot, then the form's full type name.
        col = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        col.ColorearFormulario(Me)
        ' Rescales from the designer width and height to the primary screen's working area.
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)
    End Sub

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Cleared first so callers get empty strings when Config has no row.
        disco = ""
        procesador = ""
        Dim CADENA As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Enlace.mdb"

        Try
            Dim BD As ConexionNet
            Dim DE As DataTableReader
            Dim BDenlaces As New OleDbConnection(CADENA)
            BDenlaces.Open()
            BD = New ConexionNet(BDenlaces)
            DE = BD.ConsultaBD_DataTableReader("Select * From [Config]")
            ' Only the first Config row is read.
            If DE.Read = True Then
                disco = DE("Disco")
                procesador = DE("Procesador")
            End If
            BDenlaces.Close()
            'Este control salta cuando no está el enlace 
        Catch ex As Exception
            ' Any failure, including a missing Enlace.mdb, starts Desmontaje.exe from the startup
            ' folder, and the outputs keep whatever was assigned before the error.
            Process.Start(Application.StartupPath & "\Desmontaje.exe")
        End Try
    End Sub

    Private Sub Etiqueta_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label13_Click(sender As Object, e As EventArgs) Handles Label13.Click
        Process.Start("https://www.youtube.com/channel/UCe3Vvfmmscf7vUxeq6lp--Q")

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub Label17_Click(sender As Object, e As EventArgs) Handles Label17.Click
        Process.Start("https://www.youtube.com/embed/YENzkgl-g74?rel=0")
    End Sub

    Private Sub Label18_Click(sender As Object, e As EventArgs) Handles Label18.Click
        Process.Start("https://www.youtube.com/embed/kRpNTm7eOr8?rel=0")
    End Sub

    Private Sub frmAyuda_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' col already exists here, since the constructor created it in lanzarPrincipal before the
        ' form loads.
        BackColor = col.ObtenerColor_Barras
    End Sub

    Private Sub Panel3_Paint(sender As Object, e As PaintEventArgs) Handles Panel3.Paint

    End Sub
End Class
