' A notice form that takes a shared database connection and utilities object, colours itself
' through Colorear, scales its controls to a requested size, and closes on the exit button.
Imports ConexionBD.ConexionBD
Imports Redimensionar.Colorear
Imports Utilidades.Utilidades1

Public Class frmAvisoDobleNumeracion

    Private conBD As ConexionBD.ConexionBD
    Dim identificador As String = "1019"
    Private miColoreado As Redimensionar.Colorear
    Private mUtilidades As Utilidades.Utilidades1
    Dim comentario As String
    Dim Ventas As String
    Dim miRedimensionado As New Redimensionar.Redimensionar

    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, posicion As Point, tamaño As Size)
        conBD = _bd
        mUtilidades = _ut
        lanzarPrincipal(tamaño, posicion)
    End Sub

    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()
        ' Must be created here, before the form is shown, because the Load handler reads its bar
        ' colour.
        miColoreado = New Redimensionar.Colorear(conBD.conexion, mUtilidades.disco_num, mUtilidades.proc)
        miColoreado.ColorearFormulario(Me)
        ' Width and Height still hold the designer size here, so they are the base scaled to the
        ' requested size.
        miRedimensionado.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmAvisoDobleNumeracion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs after ColorearFormulario, so the bar colour replaces whatever background that call
        ' set.
        Me.BackColor = miColoreado.ObtenerColor_Barras
    End Sub
End Class
