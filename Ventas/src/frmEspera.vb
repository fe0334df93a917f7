''' <summary>
''' Waiting form, sized and positioned to the given bounds. Its timer steps a progress bar by 2 per
''' tick. At 100, it closes the form when the constructor flag is True, or restarts the bar
''' otherwise.
''' </summary>
Public Class frmEspera
    Dim mantener As Boolean
    Sub New(posicion As Point, tamaño As Size, _fin As Boolean, titulo As String)
        mantener = _fin
        lanzarPrincipal(tamaño, posicion)
        lblTitulo.Text = titulo
    End Sub
    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()
        Dim enlace As New Redimensionar.Redimensionar
        'Redimensionamos el formulario al tamaño indicado
        enlace.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        'Posicionamos el formulario indicado
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub

    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        ' From zero, steps of 2 land exactly on 100 after 50 ticks.
        If progreso.Value = 100 Then

            If mantener Then
                tmrEspera.Enabled = False
                Close()
            Else
                progreso.Value = 0
            End If

        Else
            progreso.Value += 2
        End If
    End Sub
    Friend Sub cerrar()
        tmrEspera.Enabled = False
        Close()
    End Sub

End Class
