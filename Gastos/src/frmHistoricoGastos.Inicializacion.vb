' Sets up the expense-history form. Each constructor takes or opens a database connection,
' rescales the form to the primary screen's working area, applies colouring and derives
' database-selection fields from the connection string. The two-argument constructor can also
' switch the form into a layout for choosing expenses to pay. A shared Instance property keeps one
' form per process: it creates it on first access and activates it afterwards. Dispose releases
' designer components before the base form.
Imports System.ComponentModel
Imports Redimensionar

Partial Public Class frmHistoricoGastos
    Inherits System.Windows.Forms.Form

    Private miBdTactil As String = ""
    Dim dsGastos As String = "Data Source=NORLEVIK\PROMOCION;Initial Catalog=Gastos;Integrated Security=True"

    Private bPagar As Boolean = False
    Private bPrevision As Boolean = False

    Private strDatabase As String = ""

    Private ut As Utilidades.Utilidades1
    Private cColorear As Colorear

    Private Shared _instance As frmHistoricoGastos
    Private bIniciado As Boolean = False
    Dim bd As ConexionBD.ConexionBD
    Private _Permisos As Integer = 2

    Private ColoresGrid() As System.Drawing.Color = {Color.Honeydew, Color.LightGreen, Color.MediumSpringGreen, Color.DarkSeaGreen}
    Dim nListado As Long = -1
    Dim bLimpiando As Boolean = False
    Dim Permiso As String = ""
    Dim nEmpleado As String = ""
    Private strServer As String = ""

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, Optional ByVal _Pagar As Boolean = False, Optional ByVal _Prevision As Boolean = False)

        bd = _bd
        ut = _ut
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Resizing runs after InitializeComponent because the controls must already exist to be
        ' rescaled from their designed size.
        Dim redimensionador As New Redimensionar.Redimensionar


        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width,
                              Screen.PrimaryScreen.WorkingArea.Height)

        cColorear = New Colorear(bd.conexion, ut.disco_num, ut.proc)
        cColorear.ColorearFormulario(Me)
        ' The match ignores case and finds any of the three substrings anywhere in the connection
        ' string, so a catalog or server name containing them also matches.
        If LCase(bd.conexion.ConnectionString).Contains("tactil") = True Or LCase(bd.conexion.ConnectionString).Contains(
            "decompras") = True Or LCase(bd.conexion.ConnectionString).Contains("calidad") = True Then
            miBdTactil = "base_prueba2"
            dsGastos = miBdTactil
        End If

        ' INFORMES is tested first, so a connection string containing both words sets strDatabase
        ' to INFORMES; if neither appears, it stays empty.
        If UCase(bd.conexion.ConnectionString).Contains("INFORMES") Then
            strDatabase = "INFORMES"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("PRUEBA") Then
            strDatabase = "GASTOS_PRUEBA"
        End If
        bPagar = _Pagar
        bPrevision = _Prevision
        ' The payment layout hides the actions frame and payment filters. cmdPagoGasto takes the
        ' frame's left edge, and its top is the frame's top plus cmdPagarGasto's offset, so it
        ' sits where that button appeared.
        If bPagar = True Then
            frAcciones.Visible = False
            cmdPagoGasto.Left = frAcciones.Left
            cmdPagoGasto.Top = frAcciones.Top + cmdPagarGasto.Top
            cmdPagoGasto.Visible = True
            lblTitulo.Text = "Seleccion de Gastos a pagar"
            Label24.Visible = False
            Panel9.Visible = False
            chkPagados.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Opens its own connection and colours with empty strings; it leaves ut unset and does not
    ''' check for PRUEBA.
    ''' </summary>
    Public Sub New()

        bd = ConexionBD.ConexionBD.AbrirConexion
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        Dim redimensionador As New Redimensionar.Redimensionar


        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width,
                              Screen.PrimaryScreen.WorkingArea.Height)

        cColorear = New Colorear(bd.conexion, "", "")
        cColorear.ColorearFormulario(Me)
        If LCase(bd.conexion.ConnectionString).Contains("tactil") = True Or LCase(bd.conexion.ConnectionString).Contains(
            "decompras") = True Or LCase(bd.conexion.ConnectionString).Contains("calidad") = True Then
            miBdTactil = "base_prueba2"
        End If

        If UCase(bd.conexion.ConnectionString).Contains("INFORMES") Then
            strDatabase = "INFORMES"
        End If
    End Sub

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1,
                                             Optional ByVal Pagar As Boolean = False, Optional ByVal _Prevision As Boolean = False) As frmHistoricoGastos
        Get
            ' Arguments only matter on first creation; later calls return the existing form
            ' unchanged.
            If _instance Is Nothing Then
                _instance = New frmHistoricoGastos(_bd, _ut, Pagar, _Prevision)
            Else
                _instance.Activate()
            End If

            Return _instance
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is released only when disposing is true; the base Dispose runs in every
            ' case through Finally.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
