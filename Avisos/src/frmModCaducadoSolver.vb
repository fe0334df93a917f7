' Shows a form whose panels flash and which links to a shop page. The constructor records the
' starting back colors of four panels and then scales the form to the primary screen's working
' area. Each timer tick rotates those colors among three panels until five ticks have passed. The
' buy button opens a web page and closes the form.
Partial Public Class frmModCaducadoSolver

    Inherits System.Windows.Forms.Form

    Dim nContBlink As Integer = 0
    ''' <summary>
    ''' Starting colors in rotation order; slot 3 feeds the cycle but is never painted onto a panel.
    ''' </summary>
    Dim vColores(3) As Color

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        IniciarArrayFrame()

        Dim CambioTamaño As New Redimensionar.Redimensionar

        CambioTamaño.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

    End Sub

    Private Sub IniciarArrayFrame()
        'Panel Padre
        vColores(0) = frPadre.BackColor
        'Panel Hijo
        vColores(1) = frhijo.BackColor
        'Panel Nieto
        vColores(2) = frNieto.BackColor
        'Panel TPV
        vColores(3) = frTPV.BackColor
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub tmrResalto_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrResalto.Tick
        ' On the first tick, frPadre takes frhijo's original color, frhijo takes frNieto's, and
        ' frNieto takes frTPV's.
        If nContBlink < 5 Then

            Dim cambioColor As Color
            'Cambio de colores cíclico 0 --> 1 --> 2 --> 3 --> 0
            cambioColor = vColores(0)
            vColores(0) = vColores(1)
            vColores(1) = vColores(2)
            vColores(2) = vColores(3)
            vColores(3) = cambioColor
            'Se aplican estos colores a los frames que resaltan
            Me.frPadre.BackColor = vColores(0)
            Me.frhijo.BackColor = vColores(1)
            Me.frNieto.BackColor = vColores(2)

            nContBlink += 1

        Else
            ' Stopping the timer leaves the panels on the fifth rotation's colors.
            Me.tmrResalto.Enabled = False
        End If
    End Sub

    Private Sub cmdComprar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComprar.Click

        Dim link As String = "http://www.tienda.example/clasificaciones/clasificacion-seguridad-informatica/"

        Dim prc As System.Diagnostics.Process
        ' Opens the address with the system's default handler before the form closes.
        prc = System.Diagnostics.Process.Start(link)

        Me.Close()

    End Sub

End Class
