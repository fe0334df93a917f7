' First-installation form that launches two external setup programs, one for configuration and one
' for the company, from the application folder. Each button starts its program, hides itself so it
' cannot be started twice, and creates a default marker file if it does not already exist. On
' load, the colour palette is picked from colorDefecto and applied to the form. If defectoConfig
' reports that configuration is already done, the configuration button stays hidden. The four
' colour fields are filled at load and reused by the timer, which makes Label2 blink in the
' palette's background colour.
Namespace Inicio
Public Class frmPrimeraInstalacion

    Dim BG As Color = Color.FromArgb(99, 134, 161)
    Dim FLAParea As Color = Color.FromArgb(198, 217, 227)
    Dim BL2 As Color = Color.FromArgb(255, 255, 255)
    Dim BL As Color = Color.FromArgb(234, 242, 248)

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.Top = 0
        ' Places the form at the top edge, centred horizontally in the primary screen's working
        ' area; for example, a 1920-wide area and a 600-wide form give Left = 660.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2)

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim configuracion As New Process()
        configuracion.StartInfo.FileName = BRINETRO.Empresa.rutaAplicacion & BRINETRO.Configuracion.configuracionExe
        configuracion.Start()

        Button5.Enabled = False
        Button5.Visible = False

        ' Process.Start returns without waiting, so the marker file may be written while the
        ' configuration program is still running.
        If Not IO.File.Exists(BRINETRO.Empresa.rutaAplicacion & BRINETRO.configuracionConsultar.defectoEn) Then
            BRINETRO.consultas.guardarenOpcion(BRINETRO.Empresa.rutaAplicacion & BRINETRO.configuracionConsultar.defectoEn)
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim cnf As New Process()
        cnf.StartInfo.FileName = BRINETRO.Empresa.rutaAplicacion & BRINETRO.Empresa.empresaExe
        Dim empres = cnf.Start()

        Button1.Enabled = False
        Button1.Visible = False

        If Not IO.File.Exists(BRINETRO.Empresa.rutaAplicacion & BRINETRO.Empresa.defectoEn) Then
            BRINETRO.consultas.guardarenOpcion(BRINETRO.Empresa.rutaAplicacion & BRINETRO.Empresa.defectoEn)
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub frmPrimeraInstalacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Rojo is tested first, so a value containing both names takes this branch; any value
        ' matching neither branch keeps the field initializer colours.
        If BRINETRO.Constantes.colorDefecto.Contains("Rojo") Then

            BG = Color.FromArgb(111, 168, 126)
            FLAParea = Color.FromArgb(235, 245, 236)
            BL2 = Color.FromArgb(152, 194, 163)
            BL = Color.FromArgb(255, 255, 255)

        ElseIf BRINETRO.Constantes.colorDefecto = "" Or BRINETRO.Constantes.colorDefecto.Contains("Gris") Then

            BG = Color.FromArgb(183, 179, 26)
            FLAParea = Color.FromArgb(244, 240, 191)
            BL2 = Color.FromArgb(197, 197, 124)
            BL = Color.FromArgb(255, 255, 255)

        End If

        Panel3.BackColor = FLAParea

        Me.BackColor = BG

        Button5.BackColor = BL
        Button1.BackColor = BL
        Button2.BackColor = BL

        Button5.FlatAppearance.BorderColor = BL2
        Button1.FlatAppearance.BorderColor = BL2
        Button2.FlatAppearance.BorderColor = BL2


        Me.Label1.Text = BRINETRO.Empresa.Empresa

        ' When configuration already counts as done, the marker is still made sure to exist, and
        ' Exit Sub skips the enabling below.
        If BRINETRO.consultas.defectoConfig() Then

            Button5.Enabled = False
            Button5.Visible = False

            If Not IO.File.Exists(BRINETRO.Empresa.rutaAplicacion & BRINETRO.configuracionConsultar.defectoEn) Then
                BRINETRO.consultas.guardarenOpcion(BRINETRO.Empresa.rutaAplicacion & BRINETRO.configuracionConsultar.defectoEn)
            End If

            Exit Sub

        End If

        Button5.Enabled = True

    End Sub

    Private Sub tmrResalto_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick

        ' Toggles on each tick.
        If Label2.ForeColor = Color.Black Then

            Label2.ForeColor = BG

        Else

            Label2.ForeColor = Color.Black

        End If

    End Sub
End Class
End Namespace
