' Scales the form to the primary screen's working area and briefly cycles the background colors of
' three controls on a timer. Its buttons either close the form or open a web address in the
' default browser and then close.
Imports Redimensionar
Imports ConexionBD
Imports Utilidades


Public Class frmModCaducado
    Private Sub cambiaColor(sender As Object, e As EventArgs)
        Dim url As [String] = "http://www.proveedor-software.example"
        System.Diagnostics.Process.Start(url)
        Me.Close()
    End Sub

    Private colorRandom As Integer = 0

    ''' <summary>
    ''' An upper bound of 3 gives four slots, 0 to 3, filled from the controls' starting colors.
    ''' </summary>
    Private arrayColores(3) As Color
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub


    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        CargaColor()


        Dim redimensionador As New Redimensionar.Redimensionar()

        ' Scales from the form's designed size to the primary screen's working area.
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

    End Sub

    Private Sub CargaColor()
        ' Guardamos el color que ya existe en el sistema
        arrayColores(0) = frPadre.BackColor
        arrayColores(1) = frhijo.BackColor
        arrayColores(2) = frNieto.BackColor
        arrayColores(3) = frTPV.BackColor

    End Sub

    Private Sub tmrResalto_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick

        ' Counts completed rotations, so the animation runs for 20 ticks and then stops.
        If colorRandom < 20 Then
            ' resaltar el color
            Dim tempColor As Color
            ' Shifts every color one slot left and wraps the first to the end, so after four ticks
            ' the order repeats.
            tempColor = arrayColores(0)
            arrayColores(0) = arrayColores(1)
            arrayColores(1) = arrayColores(2)
            arrayColores(2) = arrayColores(3)
            arrayColores(3) = tempColor

            frPadre.BackColor = arrayColores(0)
            frhijo.BackColor = arrayColores(1)
            frNieto.BackColor = arrayColores(2)
            colorRandom += 1
        Else
            ' The controls keep the colors from the last rotation.
            tmrResalto.Enabled = False
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim url As [String] = "http://www.proveedor-software.example"
        System.Diagnostics.Process.Start(url)
        Me.Close()
    End Sub

End Class
