' Asks the user for an amount in a modal dialog and hands it back through the importe property.
' Callers either pass in a connection, utilities, permissions and client code, or use the
' parameterless constructor, which opens its own connection with fixed values. Both constructors
' apply the coloring only after InitializeComponent, when the controls exist. Loading resets the
' amount to 0. Accept parses the text and closes with OK, and Cancel closes with Cancel.
Imports Comprobaciones
Imports ConexionBD
Imports PermisosEmpleado
Imports Redimensionar
Imports Utilidades

Public Class frmImportePresupuesto
    Private bd As ConexionBD.ConexionBD
    Private empleadoAcceso As PermisosEmpleado.PermisosEmpleado
    Private codCliente As Long
    Private ut As Utilidades1
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades1, _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, _codCliente As Long)

        bd = _bd
        ut = _ut
        codCliente = _codCliente
        empleadoAcceso = _empleadoAcceso
        Call InitializeComponent()
        Call New Colorear(bd.conexion, ut.disco_num, ut.proc).ColorearFormulario(Me)
    End Sub
    Public Sub New()
        codCliente = 1893L
        empleadoAcceso = New PermisosEmpleado.PermisosEmpleado(1, 178537)
        bd = ConexionBD.ConexionBD.AbrirConexion()
        ut = New Utilidades1(bd.conexion, 167256, 167277, 167298, Application.StartupPath)
        Call InitializeComponent()
        Call New Colorear(bd.conexion, ut.disco_num, ut.proc).ColorearFormulario(Me)
    End Sub
    Public Property importe As Double
    Private Sub frmImportePresupuesto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Panel1.BackColor = Color.Khaki
        txtImporte.Text = ""
        ' Clearing the amount on each load means an empty entry accepted later returns 0.
        importe = 0
    End Sub

    Private Sub txtImporte_GotFocus(sender As Object, e As EventArgs) Handles txtImporte.GotFocus
        txtImporte.BackColor = Color.Yellow
    End Sub

    Private Sub txtImporte_LostFocus(sender As Object, e As EventArgs) Handles txtImporte.LostFocus
        txtImporte.BackColor = Color.White
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click

        ' Empty text skips parsing, so Accept still returns OK with importe left at 0.
        If txtImporte.Text.Length > 0 Then
            Try
                ' CDbl follows the current culture. If it fails, focus returns to the box and the
                ' dialog stays open.
                importe = CDbl(txtImporte.Text)
            Catch ex As Exception
                txtImporte.Focus()
                Exit Sub
            End Try
        End If
        DialogResult = DialogResult.OK
    End Sub


    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress
        Dim comprobar As Comprobaciones.Comprobaciones = New Comprobaciones.Comprobaciones
        ' The character returned by the check replaces the one typed.
        e.KeyChar = comprobar.textoNumerico(e.KeyChar, sender, 2)
    End Sub

End Class
