''' <summary>
''' Shows a permission-denied form scaled to the primary screen's working area and briefly animates
''' three panel colors. Pintar copies four designer colors into ArrayColor, so it must run after
''' InitializeComponent; each tmrResalto tick then rotates that array.
''' </summary>
Public Class frmPermisoDenegado
  ''' <summary>
  ''' Ticks count up from 9000 and rotate only while below 9003, so exactly three rotations occur
  ''' before a tick disables the timer.
  ''' </summary>
  Private Contador As Integer = 9000
  Dim ArrayColor(3) As Drawing.Color

  Sub New()

    ' Llamada necesaria para el Diseñador de Windows Forms.
    InitializeComponent()
    Pintar()
    ' Luego, realice cualquier inicialización en InitializeComponent().
    Dim redimensionador As New Redimensionar.Redimensionar
    redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
  End Sub

  Sub New(ByVal solver As Boolean)

    ' Llamada necesaria para el Diseñador de Windows Forms.
    InitializeComponent()
    Pintar()
    ' Luego, realice cualquier inicialización en InitializeComponent().
    Dim redimensionador As New Redimensionar.Redimensionar
    redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
    ' When true, frGarravio takes Panel5's place.
    If solver = True Then
      frGarravio.Location = Panel5.Location
      frGarravio.Visible = True : Panel5.Visible = False
    End If
  End Sub

  Private Sub Pintar()
    ArrayColor(0) = frPadre.BackColor
    ArrayColor(1) = frhijo.BackColor
    ArrayColor(2) = frNieto.BackColor
    ArrayColor(3) = frTPV.BackColor
  End Sub

  Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
    Me.Close()
  End Sub

  Private Sub tmrResalto_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick
    If Contador < 9003 Then
      ' Example: colors P,H,N,T become frPadre T, frhijo N, frNieto P; frTPV keeps its color while
      ' slot 3 holds H.
      Dim aux As Drawing.Color = ArrayColor(1)
      ArrayColor(1) = ArrayColor(2)
      ArrayColor(2) = ArrayColor(0)
      ArrayColor(0) = ArrayColor(3)
      ArrayColor(3) = aux
      frPadre.BackColor = ArrayColor(0)
      frhijo.BackColor = ArrayColor(1)
      frNieto.BackColor = ArrayColor(2)
      Contador += 1
    Else
      tmrResalto.Enabled = False
    End If
  End Sub

End Class
