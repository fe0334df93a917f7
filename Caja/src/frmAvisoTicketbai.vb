''' <summary>
''' Shows a notice form that takes the shared colour scheme, scales itself to the size passed in,
''' and closes on its exit button.
''' </summary>
Public Class frmAvisoTicketbai


    Public Sub New(posicion As Point, tamaño As Size)

        lanzarPrincipal(tamaño, posicion)

    End Sub
    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Colorear.ColorearFormulario(Me)
        ' Scales from the designer's Width and Height, so it must follow InitializeComponent.
        Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
    End Sub




    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmAvisoTicketbai_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Load runs after the constructor, so this background replaces any colour set earlier.
        Me.BackColor = Colorear.ObtenerColor_Barras
    End Sub
End Class
