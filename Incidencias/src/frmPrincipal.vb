' Sets up a main form from a database connection, a utility object, employee permissions, a client
' code and a suggestion flag, then runs its initialization. The values come either from the caller
' or from defaults built here. Closing the form stores frmMenuPrincipal in a shared field. The
' exit button clears codigo and returns Cancel.
Imports System.Drawing.Imaging
Imports PermisosEmpleado
Imports System.Runtime.InteropServices
Imports Utilidades


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    '******************************************VARIABLES*********************************************
    Dim menu_tactil As Boolean = False
    ''' <summary>
    ''' Public so the caller can read it after the dialog closes; the exit button resets it to 0.
    ''' </summary>
    Public codigo As Long = 0
    Dim intCodCliente As Long = 0
    Dim menu_tactil_window As Boolean = False
    Dim cerrarSesion As String = ""
    Private Shared frm_menu_principal As frmPrincipal

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "CONSTRUCTOR"
    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _codCliente As Long, ByVal _sugerencia As Boolean)

        gb = _bd
        ut = _ut
        Globales.sugerencia = _sugerencia
        empleadoAcceso = _empleadoAcceso
        intCodCliente = _codCliente
        ' Runs last, so incializar sees every value assigned above.
        Call incializar()
    End Sub
    Sub New()

        empleadoAcceso = New PermisosEmpleado.PermisosEmpleado(0, "frm_menu_principal")
        Me.intCodCliente = 0
        Globales.sugerencia = False
        ' The connection must be opened first, because the next line builds the utilities from
        ' gb.conexion.
        gb = ConexionBD.ConexionBD.AbrirConexion()
        ut = New Utilidades.Utilidades1(gb.conexion, "ODBC", "SqlServer", "Oracle", Application.StartupPath)

        Call incializar()
    End Sub
#End Region
    Private Sub frmPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, whatever the reason.
        frm_menu_principal = frmMenuPrincipal
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        codigo = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
