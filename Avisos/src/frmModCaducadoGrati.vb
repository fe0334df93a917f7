''' <summary>
''' Shows a notice form that records four frame colours and resizes itself to the primary screen's
''' working area when built. A timer then cycles those colours across three frames a fixed number of
''' times, and both buttons close the form, one after opening a web page.
''' </summary>
Public Class frmModCaducadoGrati
    ''' <summary>
    ''' The timer animates while this is below 7540, so starting at 7500 gives 40 rotations.
    ''' </summary>
    Dim contResalto As Integer = 7500
    Dim arrCambio(34) As System.Drawing.Color
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        CargarColores()
        ' Add any initialization after the InitializeComponent() call.
        'Solo se modifica el tamaño del formulario en tiempo de ejecución, no el del diseñador
        Dim res As New Redimensionar.Redimensionar
        res.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
    End Sub
    ''' <summary>
    ''' The rotation reads slots 0 to 3. frTPV supplies the fourth colour but is never repainted.
    ''' </summary>
    Private Sub CargarColores()
        arrCambio(0) = frPadre.BackColor
        arrCambio(1) = frhijo.BackColor
        arrCambio(2) = frNieto.BackColor
        arrCambio(3) = frTPV.BackColor
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each tick shifts the colours one slot left, so after the first tick frPadre shows frhijo's
    ''' original colour and frNieto shows frTPV's. Forty ticks are ten full cycles, so the frames
    ''' end on their starting colours.
    ''' </summary>
    Private Sub tmrResalto_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrResalto.Tick
        If contResalto < 7540 Then
            Dim aux As Drawing.Color = arrCambio(0)
            arrCambio(0) = arrCambio(1)
            arrCambio(1) = arrCambio(2)
            arrCambio(2) = arrCambio(3)
            arrCambio(3) = aux
            frPadre.BackColor = arrCambio(0)
            frhijo.BackColor = arrCambio(1)
            frNieto.BackColor = arrCambio(2)
            contResalto += 1
        Else
            tmrResalto.Enabled = False
        End If
    End Sub

    Private Sub cmdComprar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComprar.Click
        Dim url As String = "http://www.ofertasmovil.example/operador/movistar.htm"
        Dim proc As Process
        ' The address is opened by the system's default handler before the form closes.
        proc = Process.Start(url)
        Me.Close()
    End Sub


End Class
