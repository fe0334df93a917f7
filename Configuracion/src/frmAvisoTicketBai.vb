' Notice form built from a shared database connection and utilities: the constructor creates the
' controls, colors them from connection-based settings and rescales them to the caller's size, and
' on load the background takes the bar color.
Imports ConexionBD
Imports Redimensionar
Imports Utilidades

Public Class frmAvisoTicketBai
    Private BD As ConexionBD.ConexionBD
    Dim Texto0 As String = "3.- Marca bien la opción " & Chr(34) & "tikeBai" & Chr(34) & " porque sino no podrá iniciar el puerto acéstico."

    Dim Col As Redimensionar.Colorear

    Dim ut As Utilidades1

    Dim NombreArchivo_Municipio As String
    Dim CarpetaMunicipio As String
    Dim redimensionador As Redimensionar.Redimensionar = New Redimensionar.Redimensionar

    ''' <summary>
    ''' Stores the connection and utilities before lanzarPrincipal runs, because the coloring step
    ''' there reads both.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1,
         ByVal posicion As Drawing.Point, ByVal tamaño As Drawing.Size)

        BD = _bd
        ut = _ut


        lanzarPrincipal(tamaño, posicion)

    End Sub

    Sub lanzarPrincipal(ByVal tamaño As Drawing.Size, ByVal posicion As Drawing.Point)

        InitializeComponent()
        ' Must follow InitializeComponent so the controls exist to be colored.
        Col = New Colorear(BD.conexion, ut.disco_num, ut.proc)
        Col.ColorearFormulario(Me)

        ' Scales from the designer's width and height to the requested size.
        Me.redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmAvisoTicketBai_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load fires after the constructor, so Col is already set here.
        Me.BackColor = Col.ObtenerColor_Barras
    End Sub

End Class
