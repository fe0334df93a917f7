' Shows a limit warning dialog whose caption depends on a table code, and scales it to the primary
' screen's working area when it is built. Both constructors fill the four-entry palette before any
' timer tick reads it. A timer then rotates those colors across four nested frames for a fixed
' number of ticks. One button closes the dialog, and the other opens a web page and then closes
' it.
Imports Redimensionar
Public Class frmAvisoLimite
    Private Contador As Integer = 0
    ''' <summary>
    ''' Palette rotated by the timer. Its order decides which frame gets which shade.
    ''' </summary>
    Private Arr_Color(3) As Color
    Public Sub New(ByVal _tabla As String)
        InitializeComponent()
        CargarColor()
        Dim Redimensionar As New Redimensionar.Redimensionar
        ' Passes the form's current size and the primary screen's working area to the resizer.
        Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' The code is compared in uppercase, so a code with no matching case leaves Label1 with
        ' its designer text.
        Select Case UCase(_tabla)
            Case "SPVP"
                Label1.Text = "Agrupamiento Propio Plurinominal"
                Exit Sub
            Case "SSS"
                Label1.Text = "Agrupamiento Propio Plurinominal"
                Exit Sub
            Case "C4D"
                Label1.Text = "Agrupamiento Propio Plurinominal"
                Exit Sub
            Case "passport"
                Label1.Text = "Licencias Passport (${cantm})"
                Exit Sub
            Case "prod"
                Label1.Text = "Licencias Productor (${cantm})"
                Exit Sub
            Case "USUARIOS"
                Label1.Text = "Usuarios (${cantm})"
                Exit Sub
            Case "cuo"
                Label1.Text = "Cuits Operados (${cantm})"
                Exit Sub
            Case "ctc"
                Label1.Text = "Socios Asociados (${cantm})"
                Exit Sub
            Case "REF2"
                Label1.Text = "Subcuentas Genéricas (${cantm})"
                Exit Sub
            Case "BD"
                Label1.Text = "Empresas Agrupamiento Plurinominal"
                Exit Sub

        End Select
    End Sub
    Public Sub New()
        InitializeComponent()
        CargarColor()
        Dim Redimensionar As New Redimensionar.Redimensionar
        Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
    End Sub
    Private Sub CargarColor()
        Arr_Color(0) = Color.FromArgb(33, 103, 185)
        Arr_Color(1) = Color.FromArgb(28, 86, 153)
        Arr_Color(2) = Color.FromArgb(21, 66, 120)
        Arr_Color(3) = Color.FromArgb(17, 51, 93)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    
    ''' <summary>
    ''' Each tick shifts the palette one place, so entries 0,1,2,3 become 3,0,1,2, and the shade on
    ''' frPadre moves to frhijo next. After 175 ticks the timer disables itself and the last
    ''' arrangement stays.
    ''' </summary>
    Private Sub tmrResalto_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrResalto.Tick
        If Contador < 175 Then
            Dim Temporal As System.Drawing.Color = Arr_Color(0)
            Arr_Color(0) = Arr_Color(3)
            Arr_Color(3) = Arr_Color(2)
            Arr_Color(2) = Arr_Color(1)
            Arr_Color(1) = Temporal
            frPadre.BackColor = Arr_Color(0)
            frhijo.BackColor = Arr_Color(1)
            frNieto.BackColor = Arr_Color(2)
            frbisnieto.BackColor = Arr_Color(3)
            Contador += 1
        Else
            tmrResalto.Enabled = False
        End If
    End Sub
    
    Private Sub cmdComprar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComprar.Click
        Dim wey As String = "http://www.tienda.example/p/"
        ' Opens the address with the system's default handler before the dialog closes.
        Process.Start(wey)
        Me.Close()
    End Sub
End Class
