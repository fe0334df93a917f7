''' <summary>
''' Shows a waiting form whose progress bar cycles without end: at 100 it resets to 0 and the same
''' tick raises it to 1. A non-empty title replaces the label text. Espera_Retardo starts both
''' timers, and the first tmrRetardo tick stops them and closes the form, as Cerrar does on demand.
''' </summary>
Public Class frmEspera_Facturacion

    Sub New(Optional titulo As String = "")
        InitializeComponent()
        If titulo.Length > 0 Then
            lblTitulo.Text = titulo
        End If

    End Sub
    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        If ProgressBar1.Value = 100 Then
            ProgressBar1.Value = 0
        End If
        ProgressBar1.Value = ProgressBar1.Value + 1
    End Sub

    Public Sub Cerrar()
        tmrEspera.Enabled = False
        Me.Close()
    End Sub
    Public Sub Espera_Retardo()
        tmrRetardo.Enabled = True
        tmrEspera.Enabled = True
        frEspera.BackColor = Color.LightSteelBlue
    End Sub
    Private Sub tmrRetardo_Tick(sender As Object, e As EventArgs) Handles tmrRetardo.Tick
        tmrRetardo.Enabled = False
        tmrEspera.Enabled = False
        Me.Close()
    End Sub
End Class
