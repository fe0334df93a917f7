' Shows a waiting form whose progress bar advances one step per timer tick and closes the form at
' 100, or sooner through Cerrar. The constructor builds the form, styles it through the shared
' colour and sizing helpers, places it at the given point, and translates its texts only when the
' language is not Español.
Imports System.Windows.Forms
Public Class frmEspera
    Private cols As ColorearNet
    Private tams As RedimensionarNet
    Private idi As String

    Sub New(ByVal con As OleDb.OleDbConnection, ByVal posicion As Point, ByVal tamaño As Size, _col As ColorearNet, _tam As RedimensionarNet, _idioma As String)
        cols = _col
        tams = _tam
        idi = _idioma
        ' lanzarPrincipal runs InitializeComponent, so the controls exist before the form is
        ' handed to translation.
        lanzarPrincipal(tamaño, posicion)
        Traducir(con)
    End Sub
    Private Sub Traducir(ByVal cn As Object)
        If idi <> "Español" Then
            Dim prueba As New IdiomasNet
            prueba.TraducirFormulario(cn, Me)
        End If

    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()
        cols.ColorearFormulario(Me)
        tams.CambiarTamaño(Me, Width, Height, tamaño.Width, tamaño.Height, False)
        'Pasamos parametros al formulario
        Top = posicion.Y
        Left = posicion.X

    End Sub

    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        If progreso.Value = 100 Then
            ' Stopping the timer before Close keeps further ticks from firing while the form
            ' closes.
            tmrEspera.Enabled = False
            Me.Close()
        Else
            progreso.Value = progreso.Value + 1
        End If
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub frmSplash_Load(sender As Object, e As EventArgs) Handles Me.Load
        Panel1.BackColor = cols.ObtenerColor_Barras
    End Sub
    Public Sub Cerrar()
        tmrEspera.Enabled = False
        Me.Close()
    End Sub
End Class
