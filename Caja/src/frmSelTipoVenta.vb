' Dialog for choosing the sale type: the caller shows it, then reads tipo, which holds "Factura"
' or "Boleta" when DialogResult is OK, while the exit button closes with Abort.
Imports CajaHelpers

Public Class frmSelTipoVenta
    ''' <summary>
    ''' Stays empty unless a sale button was pressed.
    ''' </summary>
    Public tipo As String = ""

    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size)

        lanzarPrincipal(tamaño, posicion)
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first, since coloring and resizing act on the controls it
    ''' creates.
    ''' </summary>
    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()


        AppState.ColorSettings.ColorearFormulario(Me)
        AppState.RedimensionarFormulario.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        Me.Top = posicion.Y
        Me.Left = posicion.X

    End Sub
    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub cmdFacturas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFacturas.Click
        Me.tipo = "Factura"
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdBoletas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBoletas.Click
        Me.tipo = "Boleta"
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmSelTipoVenta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If AppState.tiendaEspecializada = True Then
            ' Only the caption changes; pressing this button still sets tipo to "Boleta".
            Me.cmdBoletas.Text = "Boleta ESPECIALIZADA"
        End If
    End Sub
End Class
