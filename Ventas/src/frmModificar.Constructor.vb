' Constructor logic for frmModificar that prepares the form for one sale. It stores the database
' connection, utilities, sale type and sale number, then calls InitCmbForma. It picks the
' VentasPerdidas value and the lblVenta caption from the sale type, optionally installs the given
' employee as Principal.EmpleadoActual, and fills the number, customer and date labels.
' InitializeComponent must run first so the labels exist, and bd must be assigned before
' Principal.EsPaisPeruChile and the connection-string check use it.
Imports System
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Utilidades.Funciones1
Imports ConexionBD
Imports System.Windows
Imports System.Windows.Forms.Screen
Imports System.Drawing
Imports Utilidades
Imports ImpresionVentas

Partial Public Class frmModificar

  ''' <summary>
  ''' Keeps the customer name passed to the constructor; stays empty until then.
  ''' </summary>
  Dim nombreCliente As String = ""
  ' variable para saber con que programa se está ejecutando
  Public tipoPrograma As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(59378)
  ''' <summary>
  ''' Each flag here is true only when the returned number is nonzero.
  ''' </summary>
  Public Property HaModificado As Boolean = (A.c6cce473baeeae476c9cb7a06e78e132a.cd6d6f34d2c82c9c9b04e8336c1ee6609(106492) <> 0)
  Public Property AbreMovimientos As Boolean = (A.c6cce473baeeae476c9cb7a06e78e132a.cd6d6f34d2c82c9c9b04e8336c1ee6609(106496) <> 0)
  ''' <summary>
  ''' Recomputed in the constructor only when an employee is supplied.
  ''' </summary>
  Dim EsRapido As Boolean = (A.c6cce473baeeae476c9cb7a06e78e132a.cd6d6f34d2c82c9c9b04e8336c1ee6609(106500) <> 0)
  ''' <summary>
  ''' Default kept when tipoVentas matches none of the five cases in the constructor.
  ''' </summary>
  Dim VentasPerdidas As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(85203)

#Region "variables-definiciones TPV"

  Private bd As ConexionBD.ConexionBD
  Private ut As Utilidades1

  Private tipoVentas As String
  Private numVenta As Long

#End Region

  Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1, ByVal _tipoVenta As String, ByVal _numVenta As Long, ByVal fecha As Date, ByVal cliente As String, Optional _empAcceso As PermisosEmpleado.PermisosEmpleado = Nothing)

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    bd = _bd
    ut = _ut
    tipoVentas = _tipoVenta
    numVenta = _numVenta
    ' Runs after the fields are stored and the designer controls exist.
    InitCmbForma()

    ' With no matching case, lblVenta keeps its designer text.
    Select Case tipoVentas
      Case A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(11733)
        VentasPerdidas = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(36057)
        lblVenta.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(118806)
      Case A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(5168)
        VentasPerdidas = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(10693)
        lblVenta.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(118819)
      Case A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(5202)
        VentasPerdidas = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(11512)
        ' Needs bd assigned above; the caption depends on the country check.
        If Principal.EsPaisPeruChile(bd) Then
          lblVenta.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(118836)
        Else
          lblVenta.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(118851)
        End If
      Case A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(7096)
        VentasPerdidas = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(11435)
        lblVenta.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(118866)
      Case A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(19978)
        VentasPerdidas = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(25467)
        lblVenta.Text = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(118883)
    End Select
    ' Writes a shared value on Principal that other forms can read, not just this one.
    If _empAcceso IsNot Nothing Then
      Principal.EmpleadoActual = _empAcceso
      EsRapido = (A.c6cce473baeeae476c9cb7a06e78e132a.cd6d6f34d2c82c9c9b04e8336c1ee6609(106528) <> 0)
    End If
    ' Implicit Long-to-String conversion, so 1234 shows as "1234".
    lblNumVenta.Text = _numVenta
    lblCliente.Text = cliente
    ' Formatted with the current culture's short date pattern.
    lblFecha.Text = fecha.ToShortDateString
    nombreCliente = cliente


    ' Only the connection string is upper-cased, so the searched text must already be in upper
    ' case to match.
    If UCase(bd.conexion.ConnectionString).Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14788)) Then
      tipoPrograma = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(14788)
    End If
  End Sub

End Class
