Public Class frmSelTipoImpresora
    Private con As OleDb.OleDbConnection
    Private conexionInformes As OleDb.OleDbConnection
    Private tam As Redimensionar.Redimensionar
    Private col As Redimensionar.Colorear

    Dim disco_num As String
    Dim procesador As String
    Private anchoOrigen As Double
    Private altoOrigen As Double
    Private idioma As String
    Public Property PrinterType As Integer
    Private Idterminal As String

    Dim tipo_programa As String
    ''' <summary>
    ''' Keeps the shared connection and the disk and processor values, then builds the resize and
    ''' colour helpers before lanzarPrincipal, because lanzarPrincipal calls both of them.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _disco As String, _proc As String, posicion As Point, tamaño As Size) 'Ancho y alto inicial del formulario
        con = _bd.conexion

        disco_num = _disco
        procesador = _proc
        tam = New Redimensionar.Redimensionar
        col = New Redimensionar.Colorear(_bd.conexion, disco_num, procesador)
        lanzarPrincipal(tamaño, posicion)

    End Sub
    ''' <summary>
    ''' InitializeComponent runs first so the controls exist before ColorearFormulario and
    ''' CambiarTamaño act on them. CambiarTamaño gets the current Width and Height together with the
    ''' requested size, and the form is then placed at the given point.
    ''' </summary>
    Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()

        col.ColorearFormulario(Me)
        tam.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        Me.Top = posicion.Y
        Me.Left = posicion.X

    End Sub
    ''' <summary>
    ''' Sets PrinterType from a looked-up number and DialogResult from another one, then closes the
    ''' form. A caller that uses ShowDialog can read PrinterType once the dialog returns. The other
    ''' two buttons follow the same pattern.
    ''' </summary>
    Private Sub btnImpresionGeerica_Click(sender As Object, e As EventArgs) Handles btnImpresionGeerica.Click
        PrinterType = Lookups.NumericConstants.GetInteger(4844)
        Me.DialogResult = CType(Lookups.NumericConstants.GetInteger(4848), System.Windows.Forms.DialogResult)
        Me.Close()
    End Sub

    Private Sub btnOtros_Click(sender As Object, e As EventArgs) Handles btnOtros.Click
        PrinterType = Lookups.NumericConstants.GetInteger(4852)
        Me.DialogResult = CType(Lookups.NumericConstants.GetInteger(4856), System.Windows.Forms.DialogResult)
        Me.Close()
    End Sub

    Private Sub frmSelTipoImpresora_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Panel1 takes its bar colour from the same Colorear instance that coloured the whole
        ' form.
        Panel1.BackColor = col.ObtenerColor_Barras
    End Sub

    Private Sub btnPowerPacks_Click(sender As Object, e As EventArgs) Handles btnPowerPacks.Click
        PrinterType = Lookups.NumericConstants.GetInteger(4860)
        Me.DialogResult = CType(Lookups.NumericConstants.GetInteger(4864), System.Windows.Forms.DialogResult)
        Me.Close()
    End Sub

End Class
