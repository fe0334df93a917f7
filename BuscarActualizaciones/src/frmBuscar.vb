' A small form placed at the bottom-right of the primary screen's working area that fills a
' progress bar on a timer once shown, then creates a CompruebaAz with its connection and
' Utilidades1 object and closes. It either opens and configures its own connection and utilities
' or reuses ones passed in.
Imports ConexionBD
Imports Utilidades
Imports System.ServiceModel

Public Class frmBuscar
    Private _bd As ConexionBD.ConexionBD
    Private _ut As Utilidades.Utilidades1
    Private _CodigoEmpresa As Int32
    Private _NombreEmpresa As String
    Private _versionPrograma As String

    ''' <summary>
    ''' Used standalone: opens its own connection and sets the program type and process name on the
    ''' utilities object.
    ''' </summary>
    Sub New()

        Me.InitializeComponent()
        _bd = ConexionBD.ConexionBD.AbrirConexion()
        _ut = New Utilidades.Utilidades1(_bd.conexion, "Administración", "Buscar_Actualizaciones", "Visual VB 010", Application.StartupPath)
        _ut.cod_tipo_programa = Constantes.Administración
        _ut.tipo_programa = "Administración"
        _ut.procAzure = "Buscar_Actualizaciones"
        Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width

    End Sub

    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)

        Me.InitializeComponent()
        Me._bd = _bd
        Me._ut = _ut
        Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
    End Sub
    Private Sub tmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr.Tick
        ' Value rises by 2 per tick, so with Maximum 100 and a start at 0 this matches on the 51st
        ' tick.
        If pgbProgreso.Value = pgbProgreso.Maximum Then
            pgbProgreso.Value = 0
            ' The timer is stopped before the check so no later tick repeats it.
            tmr.Enabled = False

            Dim actualiza As New CompruebaAz(_bd, _ut, "")
            Me.Close()
            Return
        End If
        pgbProgreso.Value += 2
    End Sub


    Private Sub frmBuscar_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' Progress starts only once the form is visible.
        tmr.Enabled = True
    End Sub
End Class
