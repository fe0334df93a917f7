''' <summary>
''' Elige el año del gráfico de envíos de frmInformes; se abre sobre la pantalla que lo llama.
''' </summary>
Public Class frmSelAño
    Private bd As ConexionBD.ConexionBD
    Private ut As Utilidades.Utilidades1

    ''' <summary>El año elegido, al cerrar con Aceptar.</summary>
    Public Property anyo As Integer = Date.Now.Year

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal posicion As Point, ByVal tamaño As Size)
        bd = _bd
        ut = _ut
        InitializeComponent()
        Dim color As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        color.ColorearFormulario(Me)
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(posicion.X + (tamaño.Width - Me.Width) \ 2, posicion.Y + (tamaño.Height - Me.Height) \ 2)
        For año As Integer = Date.Now.Year To Date.Now.Year - 9 Step -1
            cbAño.Items.Add(año)
        Next
        cbAño.SelectedIndex = 0
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        anyo = CInt(cbAño.SelectedItem)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
