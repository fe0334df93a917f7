' Dialog that shows an existing email address, lets the user edit it, and returns the trimmed
' result through correoNuevo. The caller reads correoNuevo only after the dialog closes with
' DialogResult.OK; Cancel leaves it blank.
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades1
Imports Redimensionar

Public Class frmActualizarCorreo
    Private RedimensionarlForm As Redimensionar.Redimensionar
    Private daColores As Redimensionar.Colorear
    Private ut As Utilidades.Utilidades1
    Private bd As ConexionBD.ConexionBD
    Private EsOracle As String = "N"
    Private CorreoViejo As String = ""
    Public Property correoNuevo As String = ""

    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _correoViejo As String)
        bd = _bd
        ut = _ut
        CorreoViejo = _correoViejo
        InitializeComponent()

        ' Coloring runs after InitializeComponent so the controls it colors already exist.
        daColores = New Colorear(bd.conexion, ut.disco_num, ut.proc)
        daColores.ColorearFormulario(Me)

        ' The check ignores case: a connection string containing PROVIDER sets EsOracle to "S",
        ' and any other string leaves it "N".
        If UCase(bd.conexion.ConnectionString()).Contains("PROVIDER") Then
            EsOracle = "S"
        ElseIf (UCase(bd.conexion.ConnectionString()).Contains("DRIVER")) Then
            EsOracle = "N"
        End If

    End Sub

    Private Sub frmActualizarCorreo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The old address stays fixed in the label and pre-fills the editable box.
        lblCorreoViejo.Text = CorreoViejo
        txtEmail.Text = CorreoViejo
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        ' Blank or whitespace-only input is rejected and the dialog stays open.
        If txtEmail.Text.Trim = "" Then
            MessageBox.Show("Debes teclear el nuevo correo!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        correoNuevo = txtEmail.Text.Trim
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
