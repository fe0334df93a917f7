''' <summary>
''' Ventana de espera: muestra el mensaje y una barra que avanza mientras dura el trabajo; Cerrar la
''' quita, y con Espera_Retardo se cierra sola al llenarse la barra.
''' </summary>
Public Class frmEspera
    Private cerrarAlTerminar As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal mensaje As String)
        InitializeComponent()
        lblMensaje.Text = mensaje
    End Sub

    ''' <summary>La ventana se cerrará sola cuando la barra llegue al final.</summary>
    Public Sub Espera_Retardo()
        cerrarAlTerminar = True
    End Sub

    Public Sub Cerrar()
        tmrEspera.Enabled = False
        Close()
    End Sub

    Private Sub tmrEspera_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrEspera.Tick
        If progreso.Value >= progreso.Maximum Then
            If cerrarAlTerminar Then
                Cerrar()
            Else
                progreso.Value = 0
            End If
        Else
            progreso.Value += 5
        End If
    End Sub
End Class
