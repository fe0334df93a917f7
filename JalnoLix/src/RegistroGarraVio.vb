#Region "Español"
#Region "Namespaces "

Imports Utilidades.ValidarDatos
Imports System.Media


#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RegistroGarraVio
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when no part of the control needs a container, so it is
            ' checked before disposing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base class is released in Finally, so its handle and child controls are freed
            ' even if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

#Region "Declaraciones"

    Private Colordetexto_Normal As Color
    Private IndicaSalvarUltimoUsuario As Boolean = False
    Private k_PalabraClave As String
    Private k_Boton As String

    ' Variable con la que se inicializan el resto
    Friend CnBD As ConexionBD.ConexionBD

    Friend D As Utilidades.Utilidades1

    Friend PE As PermisosEmpleado.PermisosEmpleado

    ''' <summary>
    ''' Only 1 and 2 are given a meaning; the field starts at 1, so the first mode applies until
    ''' something changes it.
    ''' </summary>
    Private iRegistroSolver As Integer = 1 ' 1 Medias, 2 Completa

    ''' <summary>
    ''' Starts at -1 rather than 0, so an unassigned code can be told apart from any non-negative
    ''' one.
    ''' </summary>
    Friend cCodVehiculo As Long = -1
    ''' <summary>
    ''' These Friend strings start as "" so a caller reading them before assignment gets an empty
    ''' string, never Nothing.
    ''' </summary>
    Friend cNumSerie As String = ""

    Friend cNumCores As String = ""
    Friend cLecturaDatos5024 As String = ""
    Friend cVersion As String = ""
    Friend cNumLicencia As String = ""

    ''' <summary>
    ''' Starts False; nothing shown here sets it.
    ''' </summary>
    Private bFinalizando As Boolean = False

    ''' <summary>
    ''' Private state starts cleared, with bProgramaCorrecto False, until set elsewhere.
    ''' </summary>
    Private sClaveProg As String = ""
    Private sCodesEntrados As String = ""
    Private bProgramaCorrecto As Boolean = False

    'Aviso Servicio realizado
    Public Event CierraRegistro(ByVal sLocal As String)
    ''' <summary>
    ''' Declared WithEvents, so handlers bound with Handles attach when the field is assigned and
    ''' detach when it is replaced or set to Nothing.
    ''' </summary>
    Friend WithEvents objpanel_Programa As PanelTactil.ObjetoPanel

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist; any further setup in New belongs
    ''' after this call.
    ''' </summary>
    Public Sub New()
        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()
    End Sub


#End Region

End Class
#End Region
