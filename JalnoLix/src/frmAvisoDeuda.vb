' Shows a debt amount in a topmost popup that starts just below the bottom of the primary screen's
' working area and slides up into the bottom-right corner. The constructor places the popup and
' fills in the amount. tmrAparece moves it and, once it is fully visible, enables tmrCerrar, which
' closes it.
Imports System.Drawing.Drawing2D

Public Class frmAvisoDeuda
  Sub New(deuda As Double)

    ' Llamada necesaria para el diseñador.
    InitializeComponent()

    ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    Me.Top = Screen.PrimaryScreen.WorkingArea.Height

    ' Aligns the right edge with the right edge of the working area.
    Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
    lblImporte.Text = FormatNumber(deuda)
    TopMost = True

  End Sub


  Private Sub tmrAparece_Tick(sender As Object, e As EventArgs) Handles tmrAparece.Tick
    ' With a working area 1040 high and a form 200 high, the form rises 10 pixels per tick until
    ' Top reaches 840. The Else branch snaps it to exactly 840 in case a step overshoots.
    If Me.Top > Screen.PrimaryScreen.WorkingArea.Height - Me.Height Then
      Me.Top = Me.Top - 10
    Else
      tmrAparece.Enabled = False
      Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
      tmrCerrar.Enabled = True
    End If
  End Sub

  Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
    Close()
  End Sub

  Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
    Dim startY As Integer = 0
    Dim startX As Integer = 0
    Dim ancho As Integer = sender.width
    Dim alto As Integer = sender.height
    Dim color1 As Color = Color.White
    Dim color2 As Color = Panel1.BackColor
    ' The gradient runs vertically, from white at the top to the panel's BackColor at the bottom.
    Dim brush As New LinearGradientBrush(New Point(startX, startY),
                                         New Point(startX, startY + alto),
                                         color1,
                                         color2)

    e.Graphics.FillRectangle(brush, startX, startY, ancho, alto)
    brush.Dispose()
    startY = startY + (alto + 10)

  End Sub

  Private Sub Label66_Paint(sender As Object, e As PaintEventArgs) Handles Label66.Paint, lblImporte.Paint
    sender.BackColor = Color.Transparent
  End Sub

  Private Sub tmrCerrar_Tick(sender As Object, e As EventArgs) Handles tmrCerrar.Tick
    Close()
  End Sub

End Class
