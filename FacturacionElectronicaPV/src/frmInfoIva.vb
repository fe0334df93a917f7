' Picks which of three overlapping images the form shows, based on whether VeriFactu is active and
' whether the form was created for Canarias. The constructor stores the connection and shares it
' through Principal.con, then builds the controls, colours them and fits them to the primary
' screen's working area. ObtenerDisco_Procesador separately reads two configuration values from a
' local Access file.
Imports System.Data.OleDb

Public Class frmInfoIva

    Dim EsCanarias As Boolean
    Sub New(_bd As ConexionNet, Optional _EsCanarias As Boolean = False)

        Me.conexionBd = _bd
        EsCanarias = _EsCanarias
        ' Principal.con must be set before lanzarPrincipal runs, because the ColorearNet instance
        ' is built from it.
        Principal.con = _bd._conexion
        lanzarPrincipal()


    End Sub

    Private conexionBd As ConexionNet

    Public Sub lanzarPrincipal()

        InitializeComponent()

        col = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        col.ColorearFormulario(Me)

        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height, True)


    End Sub

    Protected col As ColorearNet

    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim strcon As String
        ' The Access file pvdisc.MDB is expected in the application's startup folder.
        strcon = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source =" & Application.StartupPath & "\pvdisc.MDB"
        ' Any failure while opening or reading launches generador_pvrgt.exe instead of raising an
        ' error, and both outputs stay empty.
        Try
            Dim conexion As OleDbConnection
            conexion = New OleDbConnection(strcon)
            conexion.Open()
            Dim bd As ConexionNet = New ConexionNet(conexion)
            Dim drread As DataTableReader
            drread = bd.ConsultaBD_DataTableReader("SELECT [texto],[valor] FROM valores_configuracion where [codigo]=0")
            ' Only the first row with codigo 0 is read; if there is none, both outputs stay empty.
            If drread.Read Then
                disco = drread("texto")
                procesador = drread("valor")
            End If
            conexion.Close()
        Catch ex As Exception
            'Lanzaremos el formulario para registrar el producto
            Process.Start(Application.StartupPath & "\generador_pvrgt.exe")
        End Try

    End Sub

    Private Sub frmInfoIva_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Seleccionar imagen
        ' Configurar imágene sin tamaño (autosize con zoom)
        picVF.Location = picTB.Location
        picIgic.Location = picTB.Location

        ' With VeriFactu active, Canarias shows picIgic and any other case shows picVF; picTB is
        ' hidden in both cases.
        If FuncionesComunes.TieneActivadoVeriFactu(Me.conexionBd) Then
            If EsCanarias Then
                picIgic.Visible = True
            Else
                picVF.Visible = True
            End If
            picTB.Visible = False
        Else
            picTB.Visible = True
            picVF.Visible = False
        End If
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub
End Class
