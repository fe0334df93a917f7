Public Class frmConfirmarEnvio


    Dim WinX As Double 'Porcentaje de la Anchura de ventana
    Dim WinY As Double 'Porcentaje de la Altura de ventana
    Dim bd As ConexionBD.ConexionBD
    Dim ut As Utilidades.Utilidades1
    Dim R As New Redimensionar.Redimensionar
    Dim C As Redimensionar.Colorear

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, ByVal posicion As Point, ByVal tamaño As Size, ByVal nomCliente As String, ByVal telefono As String, ByVal mensaje As String)
        bd = _bd
        ut = _ut
        Me.lanzarPrincipal(posicion, tamaño)
        ' Set after lanzarPrincipal because the labels do not exist before InitializeComponent.
        lblNomCliente.Text = nomCliente
        lblTelCliente.Text = telefono
        txtMensaje.Text = mensaje
        frConfirmacionIndividual.Visible = True

    End Sub

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, ByVal posicion As Point, ByVal tamaño As Size, ByVal numEnvios As Long)
        bd = _bd
        ut = _ut
        Me.lanzarPrincipal(posicion, tamaño)
        txtNumEnvios.Text = numEnvios
        frConfirmacionMasivo.Location = frConfirmacionIndividual.Location
        frConfirmacionMasivo.Visible = True

    End Sub

    ''' <summary>
    ''' Creates the controls, so it must run before any control is touched, and only once; a second
    ''' call would add another set of controls.
    ''' </summary>
    Public Sub lanzarPrincipal(ByVal posicion As Point, ByVal tamaño As Size)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Needs bd and ut, which is why both constructors assign them first.
        C = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        Call C.ColorearFormulario(Me)
        Dim redimensionador As New Redimensionar.Redimensionar
        ' Scales from the designed 1017x673 to tamaño before positioning. StartPosition is Manual,
        ' so Top and Left hold.
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        Me.Top = posicion.Y
        Me.Left = posicion.X

        'Pongo el texto del botón cancelar del mismo color que el título.
        App.DatabaseHelpers.AlternateColor = C.Obtenercolorletra
        'Pongo el color del botón cancelar, con el color que le tengo marcado por defecto, en el binario.
        App.DatabaseHelpers.HighlightColor = cmdCancelar.FlatAppearance.BorderColor
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.DialogResult = DialogResult.None
        Me.Close()
    End Sub

End Class
