' Holds the state for a form tied to a single sale. Both constructors fill the same fields
' (database, utilities, terminal id, sale number, window size and position, closed flag) and then
' call lanzarPrincipal, so that method can read every field they set. The first constructor takes
' all of these from the caller. The parameterless one obtains its own connection and uses fixed
' values: sale 148, marked closed.
Imports System.Data.OleDb
Imports ConexionBD
Imports Utilidades
Imports System.Windows.Forms.DialogResult
Imports System.Drawing
Imports Configuracion
Imports System.Drawing.Printing
Imports FacturacionElectronicaPV
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTicketRegalo
    Inherits System.Windows.Forms.Form

#Region "Variables"
    Private Utilities As Utilidades1
    Dim Connection As OleDbConnection
    Dim col As Redimensionar.Colorear
    Dim Resizer As Redimensionar.Redimensionar
    Private Database As ConexionBD.ConexionBD
    Public Const t_Arreglo As String = "S"   'Para validar tickets
    ''' <summary>
    ''' The first constructor copies this from the caller, and the parameterless one sets it to
    ''' True.
    ''' </summary>
    Private yaCerrada As Boolean = False

    Private idTerminal As String
    Private numVenta As Long
    Private disco_num As String
    Private procesador As String
    Private TipoPrograma As String
    Private colorletralabel As Color
    Private colorMarcoBoton As Color
    Private tamaño As Size
    Private posicion As Point
    Private esBoleta As Boolean = False
    ''' <summary>
    ''' Neither constructor changes it, so it starts at 2.
    ''' </summary>
    Private numDecimales As Integer = 2

    Public listaProductos As List(Of String)
#End Region

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdAceptar As Button
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label16 As Label
    Friend WithEvents txtComentario As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As Label

    ''' <summary>
    ''' When _esBoleta is omitted it is False, matching the field default.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades1, _tamaño As Size, _posicion As Point, _numVenta As Long, _yaCerrada As Boolean, Optional _esBoleta As Boolean = False)
        tamaño = _tamaño
        posicion = _posicion

        Utilities = _ut
        disco_num = Utilities.disco_num
        procesador = Utilities.proc
        ' The disk serial and processor id are joined with no separator; for example "A1" and "B2"
        ' give "A1B2".
        idTerminal = disco_num & procesador
        Database = _bd
        numVenta = _numVenta
        yaCerrada = _yaCerrada
        esBoleta = _esBoleta

        lanzarPrincipal()
    End Sub

    Public Sub New()
        ' Fills the primary screen's working area, excluding the taskbar, starting from the
        ' top-left corner.
        tamaño = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Size
        posicion = New Point(0, 0)

        Database = ConexionBD.ConexionBD.AbrirConexion
        disco_num = "SERIE_DISCO"
        procesador = "ID_PROCESADOR"
        ' Utilities gets the same literal disk and processor values that idTerminal is built from
        ' on the next line.
        Utilities = New Utilidades1(Database.conexion, disco_num, procesador, "DESCRIPCION_APLICACION", Application.StartupPath)
        idTerminal = disco_num & procesador
        numVenta = 148
        yaCerrada = True

        lanzarPrincipal()
    End Sub

End Class
