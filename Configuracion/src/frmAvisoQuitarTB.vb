' Notice dialog that, when constructed, builds its controls, colours them through a Colorear made
' from the connection and utility values, and rescales itself to a given size. Loading sets the
' background to the bar colour, and the exit button closes it.
Imports ConexionBD
Imports Utilidades
Imports Redimensionar

Public Class frmAvisoQuitarTB
    Dim _bd As ConexionBD.ConexionBD
    Dim strNombreForm As String = "AVISO_EN_ANULAR_COMPRA_TB"
    Dim _redimensionar As New Redimensionar.Redimensionar
    Dim _colorear As Redimensionar.Colorear
    Dim _utilidades As Utilidades.Utilidades1
    Dim _almacen As String
    Dim _proc As String

    ''' <summary>
    ''' Both fields are stored before lanzarPrincipal, because it reads _bd.conexion and
    ''' _utilidades.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, posicion As Point, tamaño As Size)
        Me._bd = _bd
        _utilidades = _ut

        'Establecemos los valores del formulavio principal.
        Call lanzarPrincipal(tamaño, posicion)
    End Sub

    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        'Mostramos los valores configurados para el formulario principal.
        _colorear = New Redimensionar.Colorear(_bd.conexion, _utilidades.disco_num, _utilidades.proc)
        _colorear.ColorearFormulario(Me)
        ' The current Width and Height are the designer's size, which CambiarTamaño uses as the
        ' source for scaling to the requested size.
        Call _redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmAvisoQuitarTB_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs after the constructor, so _colorear is already set here.
        Me.BackColor = _colorear.ObtenerColor_Barras
    End Sub
End Class
